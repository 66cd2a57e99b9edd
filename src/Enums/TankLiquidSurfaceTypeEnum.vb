''' <summary>
''' SPECIFIED_PRESSURE is the only member and has the implicit value 0.
''' </summary>
Public Enum TankLiquidSurfaceTypeEnum
    SPECIFIED_PRESSURE
End Enum
