' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
Public Enum ParameterTypeEnum
    PARAMETER_VELOCITY
    PARAMETER_PRESSURE
    PARAMETER_ABSSTATICPRESSURE
    PARAMETER_TEMPERATURE
    ParameterTypeTime
End Enum
