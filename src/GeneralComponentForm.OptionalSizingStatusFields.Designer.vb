Imports AFT
Imports DevExpress.XtraTab

Partial Friend Class GeneralComponentForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm, JUNCTION.iSpecWinCurveData, JUNCTION.iSpecWinOptimization

    Public WithEvents LBL_DesignFactorJct As System.Windows.Forms.Label
    Public WithEvents FRM_Design As System.Windows.Forms.GroupBox
    Public WithEvents CHK_DefaultIconSize As CheckBox
    Public WithEvents CMB_IconSize As AFTComboBox
    Public WithEvents BTN_ChangeIcon As Button
    Public WithEvents LBL_IconSize As Label
    Public WithEvents IMG_Icon As PictureBox
    Public WithEvents FRM_Icon As GroupBox
    Public WithEvents _FRM_TabFolder_1 As Panel
    Public WithEvents TAB_Optional As RENVEVIATabPage
    Public WithEvents BTN_Constraints As Button
    Public WithEvents BTN_SizingSummary As Button
    Public WithEvents BTN_SelectConstraint_None As Button
    Public WithEvents BTN_SelectConstraint_All As Button
    Public WithEvents BTN_SelectConstraint_Invert As Button
    Public WithEvents LST_Constraints As AFTCheckedListBox
    Public WithEvents BTN_SetJctCost As Button
    Public WithEvents LST_CostsInfo As AFTListBox
    Public WithEvents OPT_IncludeCost_All As RadioButton
    Public WithEvents OPT_IncludeCost_CostReportOnly As RadioButton
    Public WithEvents OPT_IncludeCost_DoNotInclude As RadioButton
    Public WithEvents FRM_Sizing As GroupBox
    Public WithEvents LBL_Constraints As Label
    Public WithEvents LBL_CostDBDesc As Label
    Public WithEvents _FRM_TabFolder_2 As Panel
    Public WithEvents TAB_Sizing As RENVEVIATabPage
    Public WithEvents BTN_ClearText As Button
    Public WithEvents TXT_Notes As TextBox
    Public WithEvents _FRM_TabFolder_3 As Panel
    Public WithEvents TAB_Notes As RENVEVIATabPage
    Public WithEvents LST_Undefined As AFTListBox
    Public WithEvents LBL_Undefined As Label
    Public WithEvents _FRM_TabFolder_4 As Panel
    Public WithEvents TAB_Status As RENVEVIATabPage
    Public WithEvents TAB_Specs As RENVEVIATabControl
    Public WithEvents LBL_ReadOnly As Label
    Public WithEvents LBL_JctNumber As Label
    Public WithEvents LBL_SameAs As Label
    Public WithEvents LBL_Name As Label
    Public WithEvents LBL_CustomList As Label
End Class
