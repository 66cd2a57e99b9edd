''' <summary>
''' TimeSecID is the only member and has the implicit value 0.
''' </summary>
Public Enum ParamEnum
    TimeSecID
End Enum
