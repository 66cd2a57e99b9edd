''' <summary>
''' COMPLEXITY_ENABLED_TEXT is the only member. It is numbered 0, the value an unset variable holds.
''' </summary>
Public Enum ComplexityModeEnum
    COMPLEXITY_ENABLED_TEXT
End Enum
