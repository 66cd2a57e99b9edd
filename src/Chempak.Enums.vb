Partial Module Chempak
    ' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
    Public Enum PROPFLAG
        MOLECULAR_WEIGHT
    End Enum
End Module
