Partial Class ValveForm
    Inherits System.Windows.Forms.Form

    Public WithEvents GRD_Constants As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Public WithEvents IMG_Equation As System.Windows.Forms.PictureBox
    Public WithEvents TAB_Curve_ParametersAndConstants As RENVEVIATabPage
    Public WithEvents TAB_Curve As RENVEVIATabControl
    Public WithEvents CMB_UserBaseAreaUnits As AFTComboBox
    Public WithEvents TXT_UserBaseArea As System.Windows.Forms.TextBox
    Public WithEvents CMB_BaseAreaType As AFTComboBox
    Public WithEvents FRM_BaseAreaType As System.Windows.Forms.GroupBox
    Public WithEvents CMB_GenericValves As AFTComboBox
    Public WithEvents OPT_ValveSource_User As System.Windows.Forms.RadioButton
    Public WithEvents OPT_ValveSource_Handbook As System.Windows.Forms.RadioButton
    Public WithEvents FRM_ValveSource As System.Windows.Forms.GroupBox
    Public WithEvents BTN_CVInfo As System.Windows.Forms.Button
    Public WithEvents BTN_Constants As System.Windows.Forms.Button
    Public WithEvents OPT_Loss_CvConstant As System.Windows.Forms.RadioButton
    Public WithEvents OPT_Loss_KConstant As System.Windows.Forms.RadioButton
    Public WithEvents OPT_Loss_ResistanceCurve As System.Windows.Forms.RadioButton
    Public WithEvents FRM_LossModel As System.Windows.Forms.GroupBox
    Public WithEvents TXT_BackTemperature As System.Windows.Forms.TextBox
    Public WithEvents CMB_BackTemperatureUnits As AFTComboBox
    Public WithEvents CMB_BackPressureUnits As AFTComboBox
    Public WithEvents TXT_BackPressure As System.Windows.Forms.TextBox
    Public WithEvents OPT_BackPressureType_Pressure As System.Windows.Forms.RadioButton
    Public WithEvents OPT_BackPressureType_Head As System.Windows.Forms.RadioButton
    Public WithEvents LBL_BackTemperature As System.Windows.Forms.Label
    Public WithEvents LBL_BackPressure As System.Windows.Forms.Label
    Public WithEvents FRM_ExitValve As System.Windows.Forms.GroupBox
    Public WithEvents LBL_Abbreviations_Abbreviations As System.Windows.Forms.Label
    Public WithEvents LBL_Abbreviations_Dia As System.Windows.Forms.Label
    Public WithEvents LBL_Abbreviations_PctOpen As System.Windows.Forms.Label
    Public WithEvents LBL_Abbreviations_AreaRatio As System.Windows.Forms.Label
    Public WithEvents LBL_Abbreviations_Degrees As System.Windows.Forms.Label
    Public WithEvents LBL_Abbreviations_Crane As System.Windows.Forms.Label
    Public WithEvents LBL_Abbreviations_Idelchik As System.Windows.Forms.Label
    Public WithEvents FRM_ValveDef As System.Windows.Forms.GroupBox
    Public WithEvents LBL_IDOptional As System.Windows.Forms.Label
    Public WithEvents LBL_ID As System.Windows.Forms.Label
    Public WithEvents LBL_FDOptional As System.Windows.Forms.Label
    Public WithEvents LBL_FLOptional As System.Windows.Forms.Label
    Public WithEvents LBL_FD As System.Windows.Forms.Label
    Public WithEvents LBL_FL As System.Windows.Forms.Label
    Public WithEvents LBL_xt As System.Windows.Forms.Label
    Public WithEvents LBL_PctOpen As System.Windows.Forms.Label
    Public WithEvents LBL_GenericValveMessage As System.Windows.Forms.Label
    Public WithEvents LBL_Loss As System.Windows.Forms.Label


    Public WithEvents _FRM_TabFolder_0 As System.Windows.Forms.Panel
    Public WithEvents TAB_LossModel As RENVEVIATabPage
    Public WithEvents OPT_ApplyTransient_None As System.Windows.Forms.RadioButton
    Public WithEvents OPT_ApplyTransient_Ignore As System.Windows.Forms.RadioButton
    Public WithEvents FRM_ApplyTransient As System.Windows.Forms.GroupBox
    Public WithEvents OPT_StartTransient_DualCyclic As System.Windows.Forms.RadioButton
    Public WithEvents OPT_StartTransient_Time As System.Windows.Forms.RadioButton
    Public WithEvents OPT_StartTransient_Single As System.Windows.Forms.RadioButton
    Public WithEvents OPT_StartTransient_DualSequential As System.Windows.Forms.RadioButton
    Public WithEvents CMB_EventParameter_FirstEvent As AFTComboBox
    Public WithEvents CMB_EventValueUnits_FirstEvent As AFTComboBox
    Public WithEvents TXT_EventValue_FirstEvent As System.Windows.Forms.TextBox
    Public WithEvents CMB_EventFirstLocation_FirstEvent As AFTComboBox
    Public WithEvents CMB_EventFirstObject_FirstEvent As AFTComboBox
    Public WithEvents CMB_EventSecondLocation_FirstEvent As AFTComboBox

End Class
