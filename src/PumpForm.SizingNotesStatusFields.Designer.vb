Partial Class PumpForm
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "

    Public WithEvents LBL_OptionalColor As System.Windows.Forms.Label
    Public WithEvents FRM_AddEfficiencyData As System.Windows.Forms.GroupBox
    Public WithEvents CHK_ViscosityCorrection As System.Windows.Forms.CheckBox
    Public WithEvents OPT_SpecialCondition_OffWithFlow As System.Windows.Forms.RadioButton
    Public WithEvents OPT_SpecialCondition_None As System.Windows.Forms.RadioButton
    Public WithEvents OPT_SpecialCondition_OffNoFlow As System.Windows.Forms.RadioButton
    Public WithEvents FRM_SpecialCondition As System.Windows.Forms.GroupBox
    Public WithEvents TXT_MinImpellerDia As System.Windows.Forms.TextBox
    Public WithEvents TXT_MaxImpellerDia As System.Windows.Forms.TextBox
    Public WithEvents CMB_ImpellerDiaUnits As AFTComboBox
    Public WithEvents LBL_MinImpellerDia As System.Windows.Forms.Label
    Public WithEvents LBL_MaxImpellerDia As System.Windows.Forms.Label
    Public WithEvents FRM_ImpellerDia As System.Windows.Forms.GroupBox
    Public WithEvents _FRM_TabFolder_5 As System.Windows.Forms.Panel
    Public WithEvents TAB_Optional As RENVEVIATabPage
    Public WithEvents OPT_Linking_LinkTo As System.Windows.Forms.RadioButton
    Public WithEvents OPT_Linking_LinkBasis As System.Windows.Forms.RadioButton
    Public WithEvents OPT_Linking_NoLink As System.Windows.Forms.RadioButton
    Public WithEvents CMB_LinkToPump As AFTComboBox
    Public WithEvents FRM_Linking As System.Windows.Forms.GroupBox
    Public WithEvents LST_Constraints As AFTCheckedListBox
    Public WithEvents OPT_Optimize_Optimize As System.Windows.Forms.RadioButton
    Public WithEvents OPT_Optimize_DoNotOptimize As System.Windows.Forms.RadioButton
    Public WithEvents OPT_IncludeCost_All As System.Windows.Forms.RadioButton
    Public WithEvents OPT_IncludeCost_CostReportOnly As System.Windows.Forms.RadioButton
    Public WithEvents OPT_IncludeCost_DoNotInclude As System.Windows.Forms.RadioButton
    Public WithEvents FRM_Sizing As System.Windows.Forms.GroupBox
    Public WithEvents LST_PumpList As AFTListBox
    Public WithEvents BTN_SetJctCost As System.Windows.Forms.Button
    Public WithEvents LST_CostsInfo As AFTListBox
    Public WithEvents BTN_SelectConstraint_Invert As System.Windows.Forms.Button
    Public WithEvents BTN_SelectConstraint_All As System.Windows.Forms.Button
    Public WithEvents BTN_SelectConstraint_None As System.Windows.Forms.Button
    Public WithEvents BTN_SizingSummary As System.Windows.Forms.Button
    Public WithEvents BTN_Constraints As System.Windows.Forms.Button
    Public WithEvents LBL_Constraints As System.Windows.Forms.Label
    Public WithEvents LBL_PumpList As System.Windows.Forms.Label
    Public WithEvents LBL_CostDBDesc As System.Windows.Forms.Label
    Public WithEvents _FRM_TabFolder_6 As System.Windows.Forms.Panel
    Public WithEvents TAB_Sizing As RENVEVIATabPage
    Public WithEvents BTN_ClearText As System.Windows.Forms.Button
    Public WithEvents TXT_Notes As System.Windows.Forms.TextBox
    Public WithEvents _FRM_TabFolder_7 As System.Windows.Forms.Panel
    Public WithEvents TAB_Notes As RENVEVIATabPage
    Public WithEvents LST_Undefined As AFTListBox
    Public WithEvents LBL_Undefined As System.Windows.Forms.Label
    Public WithEvents _FRM_TabFolder_8 As System.Windows.Forms.Panel
    Public WithEvents TAB_Status As RENVEVIATabPage
    Public WithEvents TAB_Specs As RENVEVIATabControl
    Public WithEvents CMB_SameAs As AFTComboBox
    Public WithEvents BTN_Jump As System.Windows.Forms.Button
    Public WithEvents CMB_Name As AFTComboBox
    Public WithEvents BTN_OK As System.Windows.Forms.Button
    Public WithEvents BTN_Cancel As System.Windows.Forms.Button
    Public WithEvents BTN_Help As System.Windows.Forms.Button
    Public WithEvents TXT_JctNumber As System.Windows.Forms.TextBox
    Public WithEvents CMB_CustomList As AFTComboBox
    Public WithEvents LBL_ReadOnly As System.Windows.Forms.Label
    Public WithEvents LBL_JctNumber As System.Windows.Forms.Label
    Public WithEvents LBL_SameAs As System.Windows.Forms.Label
    Public WithEvents LBL_Name As System.Windows.Forms.Label
    Public WithEvents LBL_CustomList As System.Windows.Forms.Label
#End Region
End Class
