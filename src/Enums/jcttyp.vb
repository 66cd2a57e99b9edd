' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
Public Enum jcttyp
    OpenChannel
End Enum
