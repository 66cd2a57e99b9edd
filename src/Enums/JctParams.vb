''' <summary>
''' JctPTotal is 0 and the default; JctPStatic is 1.
''' </summary>
Public Enum JctParams
    JctPTotal
    JctPStatic
End Enum
