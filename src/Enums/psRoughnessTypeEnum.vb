''' <summary>
''' Eleven roughness input kinds numbered 0 to 10 in declared order, from psRoughnessDB at 0 to
''' psRoughnessPanhandle at 10.
''' </summary>
Public Enum psRoughnessTypeEnum
    psRoughnessDB
    psRoughnessAbsolute
    psRoughnessEpsOverD
    psRoughnessSmooth
    psRoughnessHazenWilliams
    psRoughnessExplicitF
    psRoughnessFrictionless
    psRoughnessMITCrudeOil
    psRoughnessMillerTurbulent
    psRoughnessWeymouth
    psRoughnessPanhandle
End Enum
