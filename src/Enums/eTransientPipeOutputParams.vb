' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
Public Enum eTransientPipeOutputParams
    MAX_HGL
    HGL_DNSTREAM
    MIN_HGL
    HGL_UPSTREAM
End Enum
