Public Enum jctElementsConnectedEnum
    jctTypePump
    jctTypeDeadend
    jctTypeTankJct
    jctTypeQTee
    jctTypePressureUnknown
    jctTypePressureKnown
    jctTypeValve
    jctTypeOrifice
End Enum
