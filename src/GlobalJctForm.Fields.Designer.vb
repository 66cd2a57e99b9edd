' The controls that InitializeComponent creates and no piece of GlobalJctForm declared.
Partial Class GlobalJctForm
    Private components As System.ComponentModel.IContainer
    Friend WithEvents BTN_ApplyChanges As System.Windows.Forms.Button
    Friend WithEvents BTN_Cancel As System.Windows.Forms.Button
    Friend WithEvents BTN_Help As System.Windows.Forms.Button
    Friend WithEvents BTN_OK As System.Windows.Forms.Button
    Friend WithEvents BTN_OpenSpecWindow As System.Windows.Forms.Button
    Friend WithEvents BTN_Select_All As System.Windows.Forms.Button
    Friend WithEvents BTN_Select_Invert As System.Windows.Forms.Button
    Friend WithEvents BTN_Select_None As System.Windows.Forms.Button
    Friend WithEvents BTN_Select_Special As System.Windows.Forms.Button
    Friend WithEvents BTN_Select_Workspace As System.Windows.Forms.Button
    Friend WithEvents BTN_SelectData_All As System.Windows.Forms.Button
    Friend WithEvents BTN_SelectData_Invert As System.Windows.Forms.Button
    Friend WithEvents BTN_SelectData_None As System.Windows.Forms.Button
    Friend WithEvents FRM_ShowGEParams As System.Windows.Forms.Panel
    Friend WithEvents LBL_GridHidden As System.Windows.Forms.Label
    Friend WithEvents OPT_DisplayJcts_All As System.Windows.Forms.RadioButton
    Friend WithEvents OPT_DisplayJcts_Selected As System.Windows.Forms.RadioButton
    Friend WithEvents OPT_JunctionTypes_Common As System.Windows.Forms.RadioButton
    Friend WithEvents OPT_ShowGEParams_All As System.Windows.Forms.RadioButton
    Friend WithEvents OPT_ShowGEParams_CollapseAll As System.Windows.Forms.RadioButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
End Class
