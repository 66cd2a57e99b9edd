Partial Class ScreenForm
  Inherits System.Windows.Forms.Form
  Implements JUNCTION.iCommonJunctionForm
  Implements JUNCTION.iSpecWinCurveData
  Implements JUNCTION.iSpecWinOptimization

  Public WithEvents LBL_UpstreamPipe As System.Windows.Forms.Label
  Public WithEvents FRM_Pipes As System.Windows.Forms.GroupBox
  Public WithEvents CMB_SameAs As CodeBase.AFTComboBox
  Public WithEvents BTN_Jump As System.Windows.Forms.Button
  Public WithEvents CMB_Name As CodeBase.AFTComboBox
  Public WithEvents BTN_OK As System.Windows.Forms.Button
  Public WithEvents BTN_Cancel As System.Windows.Forms.Button
  Public WithEvents BTN_Help As System.Windows.Forms.Button
  Public WithEvents TXT_JctNumber As System.Windows.Forms.TextBox
  Public WithEvents CMB_CustomList As CodeBase.AFTComboBox
  Public WithEvents TXT_RestrictedArea As System.Windows.Forms.TextBox
  Public WithEvents CMB_RestrictedAreaUnits As CodeBase.AFTComboBox
  Public WithEvents FRM_RestrictedArea As System.Windows.Forms.GroupBox
  Public WithEvents CMB_BaseAreaType As CodeBase.AFTComboBox
  Public WithEvents TXT_UserBaseArea As System.Windows.Forms.TextBox
  Public WithEvents CMB_UserBaseAreaUnits As CodeBase.AFTComboBox
  Public WithEvents FRM_BaseAreaType As System.Windows.Forms.GroupBox
  Public WithEvents OPT_ScreenType_User As System.Windows.Forms.RadioButton
  Public WithEvents OPT_ScreenType_Standard As System.Windows.Forms.RadioButton
  Public WithEvents CMB_StandardTypeScreens As CodeBase.AFTComboBox
  Public WithEvents FRM_ScreenType As System.Windows.Forms.GroupBox
  Public WithEvents TXT_Loss As System.Windows.Forms.TextBox
  Public WithEvents BTN_Constants As System.Windows.Forms.Button
  Public WithEvents OPT_Loss_ResistanceCurve As System.Windows.Forms.RadioButton
  Public WithEvents OPT_Loss_KConstant As System.Windows.Forms.RadioButton
  Public WithEvents FRM_LossModel As System.Windows.Forms.GroupBox
  Public WithEvents TXT_R_D As System.Windows.Forms.TextBox
  Public WithEvents CMB_FlowAreaUnits As CodeBase.AFTComboBox
  Public WithEvents TXT_FlowArea As System.Windows.Forms.TextBox
  Public WithEvents LBL_R_D As System.Windows.Forms.Label
  Public WithEvents LBL_FlowArea As System.Windows.Forms.Label
  Public WithEvents LBL_AreaRatioUpstreamHeader As System.Windows.Forms.Label
  Public WithEvents LBL_AreaRatioUpstream As System.Windows.Forms.Label
  Public WithEvents FRM_ScreenDimensions As System.Windows.Forms.GroupBox
  Public WithEvents CMB_MultiplierDiameterUnits As CodeBase.AFTComboBox
  Public WithEvents TXT_Check As System.Windows.Forms.TextBox
  Public WithEvents BTN_ScaleMultiplier As System.Windows.Forms.Button
  Public WithEvents BTN_GetNominalID As System.Windows.Forms.Button
  Public WithEvents GRD_LossMultiplier As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
  Public WithEvents LBL_MultiplierDiameterUnits As System.Windows.Forms.Label
  Public WithEvents LBL_OptionalColor As System.Windows.Forms.Label
  Public WithEvents TAB_Curve_LossMultipliers As CodeBase.RENVEVIATabPage
  Public WithEvents LBL_MaxAxis As System.Windows.Forms.Label
  Public WithEvents TXT_MaxAxisValue As System.Windows.Forms.TextBox
  Public WithEvents BTN_UpdateGraph As System.Windows.Forms.Button
  Public WithEvents TAB_Curve_Graph As CodeBase.RENVEVIATabPage
  Public WithEvents GRD_Constants As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
  Public WithEvents IMG_Equation As System.Windows.Forms.PictureBox
  Public WithEvents TAB_Curve_ParametersAndConstants As CodeBase.RENVEVIATabPage
End Class
