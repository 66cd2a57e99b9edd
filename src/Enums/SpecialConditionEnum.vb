' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
Public Enum SpecialConditionEnum
    tNone
    tFailClosed
    tFailOpen
    Ignore_Transients
    specialconditionNone
    specialconditionOff
    specialconditionOffWithFlowThru
    psSpecialConditionNone
    psSpecialConditionClosedEnd
    psSpecialConditionOpenEnd
    specialconditionStuckValveClosed
    REALJCT_MIXTURE_SOURCE
End Enum
