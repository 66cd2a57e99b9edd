' Constants that the code of MDI_Form uses.
Partial Class MDI_Form
    Private Const ChkListFluidIndex As Integer = 0
    Private Const ChkListWorkspaceIndex As Integer = 1
    Private Const ChkListTransientIndex As Integer = 2
    Private Const HLP_SET_LOCATIONS_TO_PARENT As Integer = 0
    Private Const HLP_SET_LABEL_LOCATIONS_DEFAULT As Integer = 1
End Class
