' Constants that the code of MDI_Form uses and no file declares. A value the code shows (a comment, the junction
' type table of GlobalMod.JunctionTypeEnum, the unit family table of UNITS.SetUpUnitArray.vb, a table size) is given with its
' reason; the others are numbered in order of first use within their family (the routine they are passed to,
' or their common prefix).
Partial Class MDI_Form
    Private Const ChkListFluidIndex As Integer = 0
    Private Const ChkListWorkspaceIndex As Integer = 1
    Private Const ChkListTransientIndex As Integer = 2
    Private Const HLP_SET_LOCATIONS_TO_PARENT As Integer = 0
    Private Const HLP_SET_LABEL_LOCATIONS_DEFAULT As Integer = 1
End Class
