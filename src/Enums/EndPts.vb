''' <summary>
''' InletEndPt is the only member and is numbered 0, the default.
''' </summary>
Public Enum EndPts
    InletEndPt
End Enum
