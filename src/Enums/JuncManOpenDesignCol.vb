''' <summary>
''' flow is the only member and is numbered 0, the default.
''' </summary>
Public Enum JuncManOpenDesignCol
    flow
End Enum
