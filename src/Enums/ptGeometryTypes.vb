''' <summary>
''' Single geometry member, eDuct, which takes the default value 0 here.
''' </summary>
Public Enum ptGeometryTypes
    eDuct
End Enum
