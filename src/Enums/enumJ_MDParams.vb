' Numbered from 1 as the pipe's parameters are: 0 marks a header row in the check box grids (CheckboxGrid_ routines).
Public Enum enumJ_MDParams
    JctName = 1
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
