' Junction output parameter IDs: the index into JctOutputParams (1 to 66). Each value is the ID whose literal
' case computes that quantity in SolveMod.GetJctOutputVars (31 and 32 in GetFluidPipeJctOutputVars; 37 and
' 39-41 are the text columns of GetJctInputVars, 40 the name as in VisualOptionsForm). 59-63 and 66 are
' literal cases in OutputMain.SetUpOutputParamObjects.
Public Enum OP_JCT
    PStaticIn = 1
    PStaticOut = 2
    PStagIn = 3
    PStagOut = 4
    PLossStaticTotal = 5
    PLossStagTotal = 6
    TempStaticIn = 12
    TempStaticOut = 13
    TempStagIn = 14
    TempStagOut = 15
    TempLossStag = 16
    EnthalpyStaticIn = 17
    EnthalpyStaticOut = 18
    EnthalpyStagIn = 19
    EnthalpyStagOut = 20
    EnthalpyLossStag = 21
    MassFlowRateNetAtJunc = 27
    MassFlowRateThruJct = 29
    ConcMass = 31
    ConcMole = 32
    AOutlet = 34
    HeatRateNetIn = 35
    ElevInlet = 36
    typeNumber = 37
    K = 38
    PipeIDArray = 39
    nameIn = 40
    statuss = 41
    PStaticRestriction = 45
    TStaticRestriction = 46
    EnthalpyStaticRestriction = 47
    RhoStaticRestriction = 48
    VelRestriction = 49
    MachRestriction = 50
    ElevOutlet = 51
    PLossFriction = 52
    CostNoOut = 43
    FrictionDF = 54
    MassFlowAccumNetIn = 55
    VolFlowAccumNetIn = 56
    TotalMassFlowThruAccum = 57
    TotalVolFlowThruAccum = 58
    PAmbIn = 64
    PAmbOut = 65
End Enum
