''' <summary>
''' TANK_AREA is 0 and VOLUME_VS_ELEVATION is 1, numbered implicitly.
''' </summary>
Public Enum TankVolumeSourceEnum
    TANK_AREA
    VOLUME_VS_ELEVATION
End Enum
