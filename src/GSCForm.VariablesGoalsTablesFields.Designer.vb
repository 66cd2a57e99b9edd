Partial Class GSCForm
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    Public WithEvents GRD_Variables As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Public WithEvents LBL_VariableInfo As System.Windows.Forms.Label
    Public WithEvents LBL_Variables As System.Windows.Forms.Label
    Public WithEvents _FRM_TabFolder_0 As System.Windows.Forms.Panel
    Public WithEvents TAB_Variables As CodeBase.RENVEVIATabPage
    Public WithEvents OPT_DisplayGoals_Selected As System.Windows.Forms.RadioButton
    Public WithEvents OPT_DisplayGoals_All As System.Windows.Forms.RadioButton
    Public WithEvents BTN_DuplicateGoal As System.Windows.Forms.Button
    Public WithEvents BTN_DeleteAllGoals As System.Windows.Forms.Button
    Public WithEvents BTN_SelectGridGoal_Invert As System.Windows.Forms.Button
    Public WithEvents BTN_SelectGridGoal_None As System.Windows.Forms.Button
    Public WithEvents BTN_SelectGridGoal_All As System.Windows.Forms.Button
    Public WithEvents BTN_NewGoal As System.Windows.Forms.Button
    Public WithEvents BTN_DeleteGoal As System.Windows.Forms.Button
    Public WithEvents GRD_Goals As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Public WithEvents LBL_GoalInfo As System.Windows.Forms.Label
    Public WithEvents LBL_Goals As System.Windows.Forms.Label
    Public WithEvents _FRM_TabFolder_1 As System.Windows.Forms.Panel
    Public WithEvents TAB_Goals As CodeBase.RENVEVIATabPage
    Public WithEvents BTN_AddScaleTable As System.Windows.Forms.Button
    Public WithEvents CMB_ScaleTableUnits As CodeBase.AFTComboBox
    Public WithEvents BTN_DeleteScaleTable As System.Windows.Forms.Button
    Public WithEvents BTN_RenameScaleTable As System.Windows.Forms.Button
    Public WithEvents BTN_ScaleMultiplier As System.Windows.Forms.Button
    Public WithEvents BTN_GetNominalID As System.Windows.Forms.Button
    Public WithEvents LVW_ScaleTables As System.Windows.Forms.ListView
    Public WithEvents GRD_ScaleTable As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Public WithEvents LBL_TableUnits As System.Windows.Forms.Label
    Public WithEvents LBL_OptionalColor As System.Windows.Forms.Label
    Public WithEvents LBL_Tables As System.Windows.Forms.Label
    Public WithEvents _FRM_TabFolder_2 As System.Windows.Forms.Panel
    Public WithEvents TAB_TransientTables As CodeBase.RENVEVIATabPage
    Public WithEvents OPT_GoalWeighting_Normalize As System.Windows.Forms.RadioButton
    Public WithEvents OPT_GoalWeighting_DoNotNormalize As System.Windows.Forms.RadioButton
    Public WithEvents LBL_GoalWeighting As System.Windows.Forms.Label
    Public WithEvents FRM_GoalWeighting As System.Windows.Forms.GroupBox
    Public WithEvents BTN_UserDefault As System.Windows.Forms.Button
    Public WithEvents BTN_SetAsDefault As System.Windows.Forms.Button
    Public WithEvents TXT_DVScaledValue As System.Windows.Forms.TextBox
    Public WithEvents TXT_ObjScaledValue As System.Windows.Forms.TextBox
    Public WithEvents LBL_DVScaledValue As System.Windows.Forms.Label
    Public WithEvents LBL_ObjScaledValue As System.Windows.Forms.Label
    Public WithEvents FRM_Scaling As System.Windows.Forms.GroupBox
    Public WithEvents BTN_Defaults As System.Windows.Forms.Button
    Public WithEvents CMB_IPRINT As CodeBase.AFTComboBox
    Public WithEvents CMB_DebugSeparator As CodeBase.AFTComboBox
    Public WithEvents CHK_IPRINT As System.Windows.Forms.CheckBox
    Public WithEvents CHK_TextDebug As System.Windows.Forms.CheckBox
    Public WithEvents FRM_Print As System.Windows.Forms.GroupBox
#End Region
End Class
