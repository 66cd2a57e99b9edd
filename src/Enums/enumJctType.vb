Public Enum enumJctType
    jctValve
    JctPump
    jctSurgeTank
    jctStaticK
    jctFCV
    jctFRD
    jctHydrant
    jctDemand
    jctMeter
    jctSource
    JctRelief
    jctProTreatment
    jctOrifice
    jctGeneralLoss
    jctGateValve
    jctEntranceLoss
    jctExitLoss
    jctTee
    jctBendGeneric
    JctBendLbn
End Enum
