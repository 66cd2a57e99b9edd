' Pipe internal output columns (OUTPUT.SetPipeInternalOutputs): IDs from 1, Pipe ID first; 0 means
' "no internal column"; NumPipeInternalOutputParamConsts is one past the last ID.
Public Enum PipeInternalOutputParamConst
    PipeID = 1
    FlowOth
    FlowLfl
    FlowSnd
    Vel
    Pres
    Critical
    ICAV_IGS
    X
    Phi
    Alpha
    Supercav_S
    Supercav_Kn
    FlowClosedGasParam
    FlowClosedGasPres
    Region
    ClosedTotVol
    CavFlag
    VentedFlow
    Quality
    FlowLin
    VelTAvg
    FlowTAvg
    PresAvg
    PresTAvg
    dTdelX
    NumPipeInternalOutputParamConsts
End Enum
