''' <summary>
''' The twelve members are numbered 0 to 11 in declaration order, so tNone is 0 and
''' REALJCT_MIXTURE_SOURCE is 11; this numbering is separate from SpecialConditionType's.
''' </summary>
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
