''' <summary>
''' NONE is the only member and has the implicit value 0.
''' </summary>
Public Enum STDNORM_FLOW_UNITS
    NONE
End Enum
