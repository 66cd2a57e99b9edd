' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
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
