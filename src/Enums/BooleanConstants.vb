' The flags they set read 1 as true and 0 as false (a CheckState is stored in
' OutputData.WrapHeaders; "TemperatureEnthalpyType = 1 'boolean convert to true"), and ElevationSpecified's
' third choice is 2.
Public Enum BooleanConstants
    BC_TRUE = 1
    BC_FALSE = 0
    BC_TRUE2 = 2
End Enum
