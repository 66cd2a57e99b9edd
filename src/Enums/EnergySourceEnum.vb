''' <summary>
''' energyFromCostDatabase is 0 and the default; energyFromThisInformation is 1.
''' </summary>
Public Enum EnergySourceEnum
    energyFromCostDatabase
    energyFromThisInformation
End Enum
