''' <summary>
''' jtAppWQAnalyzer is the only member and is numbered 0, the default.
''' </summary>
Public Enum JunctionAppNum
    jtAppWQAnalyzer
End Enum
