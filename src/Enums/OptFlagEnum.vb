' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
Public Enum OptFlagEnum
    OPT_NONE
    OPT_CAN_BE_CHANGED
    OPT_LINK_TO_STOCKPLANT
    OPT_DIAMETER
End Enum
