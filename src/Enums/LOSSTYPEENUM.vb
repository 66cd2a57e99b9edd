''' <summary>
''' Twenty-six loss types are numbered 0 to 25 in declaration order, and no value repeats. K_LOSS is
''' 0 and so the default, and lossTypeLossK is 25.
''' </summary>
Public Enum LOSSTYPEENUM
    K_LOSS
    CV_LOSS
    KC_LOSS_SOURCE
    LOSS_VS_VELOCITY
    LOSS_VS_FLOW
    SPECIALLOSS
    AREARATIO_FROMGEOMETRY
    JctLossCv
    JctLossKv
    JctLossK
    JctLossCvVariableF
    JctLossCvVariableP
    lossCvKvData
    lossKv
    lossKArrow
    ValveCoef
    ManualCoefCv
    Pressure
    NoLimitKv
    ManualCoefKv
    ManualCoefK
    KvValue
    KvXT
    CvFL
    FlowSolveLossK
    lossTypeLossK
End Enum
