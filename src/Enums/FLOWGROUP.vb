' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
Public Enum FLOWGROUP
    FLOWVAR
    FLOWDEP
    FLOWDEPSTAG_IN
    FLOWDEPSTAG_OUT
    CLOSEDEPEND
End Enum
