' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
Public Enum WarnTypeENUM
    WARN_TYPE_WARNING
    WARN_TYPE_CRITICAL_WARNING
    WARN_TYPE_CAUTION
End Enum
