' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
Public Enum SolutionStatusEnum
    StatusXfer
    StatusComputedByNonAFT
    StatusSaturated
    solstatusNormal
    solstatus_Subcritical
    Flow_Into_Unset_Pres_BC_And_Blockage
    Flow_Into_Blockage
    Flow_Out_Of_Blockage
End Enum
