''' <summary>
''' SimilarTerminalVelocity is the only member and has the implicit value 0.
''' </summary>
Public Enum SlurryDerateMethodOptions
    SimilarTerminalVelocity
End Enum
