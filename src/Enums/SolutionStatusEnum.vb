' The pipe statuses take the numbers SolveMod.MaxFlowAndPrintBatch's static pressure
' range checks test (8 computed elsewhere, 9 saturated, 10 transfer); a junction's 0 is normal
' (SolveMod.DetermineLegStatus sets 0 for an open leg).
Public Enum SolutionStatusEnum
    StatusXfer = 10
    StatusComputedByNonAFT = 8
    StatusSaturated = 9
    solstatusNormal = 0
    solstatus_Subcritical
    Flow_Into_Unset_Pres_BC_And_Blockage
    Flow_Into_Blockage
    Flow_Out_Of_Blockage
End Enum
