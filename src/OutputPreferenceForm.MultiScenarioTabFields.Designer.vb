Partial Class OutputPreferenceForm
    Inherits System.Windows.Forms.Form

    Public WithEvents OPT_ScenarioNameFormat_AncestralName As System.Windows.Forms.RadioButton
    Public WithEvents FRM_NameFormat As System.Windows.Forms.GroupBox
    Public WithEvents OPT_DisplayCurrentScenario_FirstInList As System.Windows.Forms.RadioButton
    Public WithEvents OPT_DisplayCurrentScenario_OrderListed As System.Windows.Forms.RadioButton
    Public WithEvents OPT_DisplayCurrentScenario_Both As System.Windows.Forms.RadioButton
    Public WithEvents FRM_DisplayCurrentScenario As System.Windows.Forms.GroupBox
    Public WithEvents BTN_SelectScenarios As System.Windows.Forms.Button
    Public WithEvents GRD_ScenarioColors As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Public WithEvents LBL_ScenarioColor As System.Windows.Forms.Label
    Public WithEvents LBL_InOutDescription As System.Windows.Forms.Label
    Public WithEvents _FRM_TabFolder_5 As System.Windows.Forms.Panel
    Public WithEvents TAB_MultiScenario As CodeBase.RENVEVIATabPage
    Public WithEvents TAB_Output As CodeBase.RENVEVIATabControl
    Public WithEvents CHK_DB As System.Windows.Forms.CheckBox
    Public WithEvents BTN_SaveControlFormat As System.Windows.Forms.Button
    Public WithEvents BTN_LoadControlFormat As System.Windows.Forms.Button
    Public WithEvents BTN_OK As System.Windows.Forms.Button
    Public WithEvents BTN_Cancel As System.Windows.Forms.Button
    Public WithEvents BTN_Help As System.Windows.Forms.Button
    Public WithEvents BTN_AppDefaults As System.Windows.Forms.Button
    Public WithEvents BTN_SaveAsDefaults As System.Windows.Forms.Button
    Public WithEvents BTN_UserDefault As System.Windows.Forms.Button
End Class
