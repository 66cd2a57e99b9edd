Public Enum enumJ_MDParams
    JctName
    ElevPresent
    Elev
    DesignFactor
    InitPres
    InitTemp
    Connections
    jct_CostDBUsed
    jct_NumDesignAlerts
    ShowNumberName
    ShowOnWorkspace
    jct_ShowInOutput
    ShowOnVisRep
    ExitElev
    jct_SpecialCond
End Enum
