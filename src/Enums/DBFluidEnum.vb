''' <summary>
''' Five members are numbered 0 to 4, from Mixture 0 to SETTINGS 4.
''' </summary>
Public Enum DBFluidEnum
    Mixture
    PPDS
    PundCovLib
    OLDPASTE
    SETTINGS
End Enum
