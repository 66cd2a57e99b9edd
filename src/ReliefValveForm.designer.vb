Partial Class ReliefValveForm
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "


    Public WithEvents GRD_LossMultiplier As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Public WithEvents CMB_MultiplierDiameterUnits As AFTComboBox
    Public WithEvents TXT_Check As TextBox
    Public WithEvents BTN_ScaleMultiplier As Button
    Public WithEvents BTN_GetNominalID As Button
    Public WithEvents TAB_Curve_LossMultipliers As RENVEVIATabPage
    Public WithEvents LBL_MaxXValue As Label
    Public WithEvents TXT_MaxAxisValue As TextBox
    Public WithEvents BTN_UpdateGraph As Button
    Public WithEvents TAB_Curve_Graph As RENVEVIATabPage
    Public WithEvents IMG_Equation As PictureBox
    Public WithEvents GRD_Constants As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Public WithEvents TAB_Curve_ParametersAndConstants As RENVEVIATabPage
    Public WithEvents TAB_Curve As RENVEVIATabControl
    Public WithEvents _FRM_TabFolder_0 As Panel
    Public WithEvents TAB_ValveModel As RENVEVIATabPage
    Public WithEvents OPT_ApplyTransient_None As RadioButton
    Public WithEvents OPT_ApplyTransient_Ignore As RadioButton
    Public WithEvents FRM_ApplyTransient As GroupBox
    Public WithEvents OPT_AbsoluteTransient_Absolute As RadioButton
    Public WithEvents OPT_AbsoluteTransient_Relative As RadioButton
    Public WithEvents BTN_ShowGraph_OpeningTransient As Button
    Public WithEvents GRD_TransientData_OpeningTransient As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Public WithEvents FRM_TransientTab_OpeningTransient As Panel
    Public WithEvents TAB_TransientData_OpeningTransient As RENVEVIATabPage
    Public WithEvents BTN_ShowGraph_ClosingTransient As Button
    Public WithEvents GRD_TransientData_ClosingTransient As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Public WithEvents FRM_TransientTab_ClosingTransient As Panel
    Public WithEvents TAB_TransientData_ClosingTransient As RENVEVIATabPage
    Public WithEvents TAB_TransientData As RENVEVIATabControl
    Public WithEvents FRM_TransientData As GroupBox
    Public WithEvents _FRM_TabFolder_1 As Panel
    Public WithEvents TAB_Transient As RENVEVIATabPage
    Public WithEvents OPT_SpecialCondition_Ignore As RadioButton
    Public WithEvents OPT_SpecialCondition_FailedOpen As RadioButton
    Public WithEvents OPT_SpecialCondition_None As RadioButton
    Public WithEvents FRM_SpecialCondition As GroupBox
    Public WithEvents CHK_DisplayName As CheckBox
    Public WithEvents CHK_DisplayNumber As CheckBox
    Public WithEvents FRM_Display As GroupBox
    Public WithEvents OPT_InitialPressure_Head As RadioButton
    Public WithEvents OPT_InitialPressure_Pressure As RadioButton
    Public WithEvents TXT_InitialPressure As TextBox
#End Region

End Class
