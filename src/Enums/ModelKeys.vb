' The tank's own model data parameters, numbered from 101 as the other junction types number theirs
' (the generic parameters, enumJ_MDParams, take the numbers below 101).
Public Enum ModelKeys
    iJCT_TYPE_FLUID = 101
    iJCT_TYPE_SPRES
    iJCT_TYPE_TEMP
    iJCT_TYPE_BALENG
    iJCT_TYPE_BALCON
    iJCT_TYPE_PIPE_K
    iJCT_TYPE_TRANS_MODEL
    iJCT_TYPE_FSTTRANSOUTFLOW
    iJCT_TYPE_SNDTRANSQIN
    iJCT_TYPE_TRANSPCTDEPEND
    iJCT_TYPE_TRANSCONDSPCL
    iJCT_TYPE_REPEAT_TRANSIENT
    iJCT_TYPE_TRANSTIMEISABS
    iJCT_TYPE_EVENT_1
    iJCT_TYPE_EVENT_2
    iJCT_TYPE_COST_OPTIM
    iJCT_TYPE_COST_DATABASE
End Enum
