''' <summary>
''' LiquidCentrifugal is the only member and has the implicit value 0.
''' </summary>
Public Enum PumpTypeOptions
    LiquidCentrifugal
End Enum
