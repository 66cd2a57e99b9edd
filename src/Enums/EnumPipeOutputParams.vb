''' <summary>
''' flow is the only member. It is numbered 0, the default.
''' </summary>
Public Enum EnumPipeOutputParams
    flow
End Enum
