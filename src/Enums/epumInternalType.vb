''' <summary>
''' Single internal pump kind, NODEPUMP, which takes the default value 0.
''' </summary>
Public Enum epumInternalType
    NODEPUMP
End Enum
