''' <summary>
''' Valve states numbered by place, from eStateNormal at 0 to eStateVFPOpen at 9.
''' </summary>
Public Enum VALVESTATUS
    eStateNormal
    eStateClosedUser
    eStateOpenedUser
    eStateVOpen
    eStateClosed
    eStateVClosed
    eStateVFOpen
    eStateVCOpen
    eStateVUndefined
    eStateVFPOpen
End Enum
