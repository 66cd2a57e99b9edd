''' <summary>
''' Its one member, RPM, takes the default value 0.
''' </summary>
Public Enum eTransientPumpSumOutputs
    RPM
End Enum
