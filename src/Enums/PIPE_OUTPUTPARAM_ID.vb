' Pipe output parameter IDs that SetPipeInternalOutputs maps onto along-pipe columns. PipeID is the
' first along-pipe column, the length x (PipeInternalParams ID 1), so it takes its units from the
' pipe length output (ID 102, GetPipeOutputVars' "Length") when that is shown. The others are no
' pipe output of this program (PipeOutputParams holds IDs 1 to 172), so they are numbered past that
' table; NumOutputParams is one past the last ID.
Public Enum PIPE_OUTPUTPARAM_ID
    PipeID = 102
    FlowOthMinPres = 173
    FlowOthMaxVel
    FlowOthMaxPres
    FlowLflMinPres
    FlowLflMaxVel
    FlowLflMaxPres
    FlowSndMinPres
    FlowSndMaxVel
    FlowSndMaxPres
    VelMaxNeg
    VelMaxPos
    VelMaxAbs
    PresMaxNeg
    PresMaxPos
    PresMaxAbs
    Crit_CritCavFlowMinPos
    CritForceFlowMaxVel
    CritForceFlowMaxPres
    ICAV_IGS_ME
    ICAV_IGS_Min
    ICAV_IGS_Max
    ICAV_X_Min
    ICAV_X_Max
    ICAV_Phi_Min
    ICAV_Phi_Max
    ICAV_Alpha_Min
    ICAV_Alpha_Max
    GPC_S_ME
    GPC_S_Min
    GPC_S_Max
    GPC_Kn_ME
    GPC_Kn_Min
    GPC_Kn_Max
    FlowClosedGasParam
    FlowClosedGasGasPressure
    Region
    FlowClosedTotalVolumeRatio
    CavFlag
    VentedFlow
    Quality
    FlowLin
    VelWavg
    FlowWavg
    PresAvg
    PresTavg
    dTdeltaX
    NumOutputParams
End Enum
