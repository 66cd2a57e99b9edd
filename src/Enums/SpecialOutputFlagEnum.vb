''' <summary>
''' flagNAReturnNumber is 0 and flagNAReturnBlank is 1, numbered implicitly.
''' </summary>
Public Enum SpecialOutputFlagEnum
    flagNAReturnNumber
    flagNAReturnBlank
End Enum
