''' <summary>
''' OUTLET is 0 and INLET is 1, so the outlet is the default value.
''' </summary>
Public Enum PIPEEND
    OUTLET
    INLET
End Enum
