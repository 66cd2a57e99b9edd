Public Enum CJunctionTypeEnum
    jctypePump
    jctypeControlValve
    jctypeNone
    jctypePSV
    jctypePRV
End Enum
