''' <summary>
''' Refprop is the only member and is 0, not the 6 that FluidDataBaseEnum.REFPROP holds.
''' </summary>
Public Enum FluidDatabaseTypeEnum
    Refprop
End Enum
