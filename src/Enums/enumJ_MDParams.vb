' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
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
