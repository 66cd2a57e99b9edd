Partial Class OrificeForm
    Inherits System.Windows.Forms.Form

    Public WithEvents LBL_ConnectedPipe_Downstream As System.Windows.Forms.Label
    Public WithEvents LBL_ConnectedPipe_Upstream As System.Windows.Forms.Label
    Public WithEvents LBL_DownstreamPipe As System.Windows.Forms.Label
    Public WithEvents LBL_UpstreamPipe As System.Windows.Forms.Label
    Public WithEvents FRM_Pipes As System.Windows.Forms.GroupBox
    Public WithEvents CMB_SameAs As AFTComboBox
    Public WithEvents BTN_Jump As System.Windows.Forms.Button
    Public WithEvents CMB_Name As AFTComboBox
    Public WithEvents BTN_OK As System.Windows.Forms.Button
    Public WithEvents BTN_Cancel As System.Windows.Forms.Button
    Public WithEvents BTN_Help As System.Windows.Forms.Button
    Public WithEvents TXT_JctNumber As System.Windows.Forms.TextBox
    Public WithEvents CMB_CustomList As AFTComboBox
    Public WithEvents TXT_RestrictedArea As System.Windows.Forms.TextBox
    Public WithEvents CMB_RestrictedAreaUnits As AFTComboBox
    Public WithEvents FRM_RestrictedArea As System.Windows.Forms.GroupBox
    Public WithEvents CHK_ExitOrifice As System.Windows.Forms.CheckBox
    Public WithEvents CMB_UserBaseAreaUnits As AFTComboBox
    Public WithEvents TXT_UserBaseArea As System.Windows.Forms.TextBox
    Public WithEvents CMB_BaseAreaType As AFTComboBox
    Public WithEvents FRM_BaseAreaType As System.Windows.Forms.GroupBox
    Public WithEvents OPT_FlowAreaType_Diameter As System.Windows.Forms.RadioButton
    Public WithEvents OPT_FlowAreaType_Area As System.Windows.Forms.RadioButton
    Public WithEvents TXT_FlowArea As System.Windows.Forms.TextBox
    Public WithEvents CMB_FlowAreaUnits As AFTComboBox
    Public WithEvents TXT_R_D As System.Windows.Forms.TextBox
    Public WithEvents LBL_AreaRatioDownstream As System.Windows.Forms.Label
    Public WithEvents LBL_AreaRatioUpstream As System.Windows.Forms.Label
    Public WithEvents LBL_PipeGeometry As System.Windows.Forms.Label
    Public WithEvents LBL_AreaRatioUpstreamHeader As System.Windows.Forms.Label
    Public WithEvents LBL_AreaRatioDownstreamHeader As System.Windows.Forms.Label
    Public WithEvents LBL_PipeGeometryHeader As System.Windows.Forms.Label
    Public WithEvents LBL_R_D As System.Windows.Forms.Label
    Public WithEvents FRM_OrificeDimensions As System.Windows.Forms.GroupBox
    Public WithEvents OPT_OrificeType_Sharp As System.Windows.Forms.RadioButton
    Public WithEvents OPT_OrificeType_Round As System.Windows.Forms.RadioButton
    Public WithEvents OPT_OrificeType_User As System.Windows.Forms.RadioButton
    Public WithEvents FRM_OrificeType As System.Windows.Forms.GroupBox
    Public WithEvents BTN_Constants As System.Windows.Forms.Button
    Public WithEvents OPT_Loss_ResistanceCurve As System.Windows.Forms.RadioButton
    Public WithEvents OPT_Loss_KConstant As System.Windows.Forms.RadioButton
    Public WithEvents OPT_Loss_Cd As System.Windows.Forms.RadioButton
    Public WithEvents FRM_LossModel As System.Windows.Forms.GroupBox
    Public WithEvents TXT_Loss As System.Windows.Forms.TextBox
    Public WithEvents LBL_MultiplierDiameterUnits As System.Windows.Forms.Label
    Public WithEvents LBL_OptionalColor As System.Windows.Forms.Label

End Class
