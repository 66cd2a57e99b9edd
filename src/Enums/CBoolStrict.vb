''' <summary>
''' One member, booleanF, which takes the first implicit value, 0.
''' </summary>
Public Enum CBoolStrict
    booleanF
End Enum
