''' <summary>
''' SCHEME_VISUAL_REPORT is the only member and has the implicit value 0.
''' </summary>
Public Enum MenuSchemeEnum
    SCHEME_VISUAL_REPORT
End Enum
