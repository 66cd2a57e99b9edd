' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
Public Enum VARIABLE
    lrFIXED_SPEED_MASS_FLOW
    lrFIXED_SPEED_FLOW
    lrFIXED_SPEED_PRESSURE_RISE
    lrFIXED_SPEED_HEAD_RISE
End Enum
