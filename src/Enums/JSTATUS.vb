''' <summary>
''' FOWARDS is 0, CLOSED 1 and BACKWARDS 2, so the default 0 is FOWARDS, not CLOSED.
''' </summary>
Public Enum JSTATUS
    FOWARDS
    CLOSED
    BACKWARDS
End Enum
