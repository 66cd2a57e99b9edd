Partial Class SprayForm
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        MyBase.New()
        AFTComboBoxesInitialized = False
        AFTListBoxesInitialized = False
        GridWidth = New Single(4) {}
        GridLeft = New Single(4) {}
        RowOnFocus = New Integer(2) {}
        ColOnFocus = New Integer(2) {}
        ModelSavedStateAfterClose = GlobalMod.ModelSavedFlag
        InitializeComponent()
        CMB_EventFirstObject_FirstEvent.BindStart()
        CMB_EventFirstObject_FirstEvent.BindEnd()
        CMB_EventFirstLocation_FirstEvent.BindStart()
        CMB_EventFirstLocation_FirstEvent.BindEnd()
        CMB_EventSecondObject_FirstEvent.BindStart()
        CMB_EventSecondObject_FirstEvent.BindEnd()
        CMB_EventSecondLocation_FirstEvent.BindStart()
        CMB_EventSecondLocation_FirstEvent.BindEnd()
        CMB_EventFirstObject_SecondEvent.BindStart()
        CMB_EventFirstObject_SecondEvent.BindEnd()
        CMB_EventFirstLocation_SecondEvent.BindStart()
        CMB_EventFirstLocation_SecondEvent.BindEnd()
        CMB_EventSecondObject_SecondEvent.BindStart()
        CMB_EventSecondObject_SecondEvent.BindEnd()
        CMB_EventSecondLocation_SecondEvent.BindStart()
        CMB_EventSecondLocation_SecondEvent.BindEnd()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not dq Then
                dq = True
            End If
            If components IsNot Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    Public WithEvents TIM_ButtonFlash As System.Windows.Forms.Timer
    Public WithEvents CMB_SameAs As CodeBase.AFTComboBox
    Public WithEvents BTN_Jump As System.Windows.Forms.Button
    Public WithEvents CMB_Name As CodeBase.AFTComboBox
    Public WithEvents BTN_OK As System.Windows.Forms.Button
    Public WithEvents BTN_Cancel As System.Windows.Forms.Button
    Public WithEvents BTN_Help As System.Windows.Forms.Button
    Public WithEvents TXT_JctNumber As System.Windows.Forms.TextBox
    Public WithEvents CMB_CustomList As CodeBase.AFTComboBox
    Public WithEvents CMB_ElevationUnits As CodeBase.AFTComboBox
    Public WithEvents TXT_Elevation As System.Windows.Forms.TextBox
    Public WithEvents FRM_Elevation As System.Windows.Forms.GroupBox
    Public WithEvents CMB_SprinklerPressureUnits As CodeBase.AFTComboBox
    Public WithEvents OPT_Geometry_Sparger As System.Windows.Forms.RadioButton
    Public WithEvents OPT_Geometry_SprayNozzle As System.Windows.Forms.RadioButton
    Public WithEvents FRM_Geometry As System.Windows.Forms.GroupBox
    Public WithEvents CMB_BackTemperatureUnits As CodeBase.AFTComboBox
    Public WithEvents TXT_BackTemperature As System.Windows.Forms.TextBox
    Public WithEvents TXT_BackPressure As System.Windows.Forms.TextBox
    Public WithEvents CMB_BackPressureUnits As CodeBase.AFTComboBox
    Public WithEvents OPT_BackPressureType_Head As System.Windows.Forms.RadioButton
    Public WithEvents OPT_BackPressureType_Pressure As System.Windows.Forms.RadioButton
    Public WithEvents LBL_BackPressure As System.Windows.Forms.Label
    Public WithEvents LBL_BackTemperature As System.Windows.Forms.Label
    Public WithEvents FRM_ExitValve As System.Windows.Forms.GroupBox
    Public WithEvents TXT_SpargerHoles As System.Windows.Forms.TextBox
    Public WithEvents TXT_Loss As System.Windows.Forms.TextBox
    Public WithEvents TXT_FlowArea As System.Windows.Forms.TextBox
    Public WithEvents CMB_FlowAreaUnits As CodeBase.AFTComboBox
    Public WithEvents BTN_Constants As System.Windows.Forms.Button
    Public WithEvents OPT_Loss_KFireSprinkler As System.Windows.Forms.RadioButton
    Public WithEvents OPT_Loss_CdSpray As System.Windows.Forms.RadioButton
    Public WithEvents OPT_Loss_ResistanceCurve As System.Windows.Forms.RadioButton
    Public WithEvents FRM_LossModel As System.Windows.Forms.GroupBox
    Public WithEvents CMB_SprinklerFlowUnits As CodeBase.AFTComboBox
    Public WithEvents LBL_MaxAxis As System.Windows.Forms.Label
    Public WithEvents BTN_UpdateGraph As System.Windows.Forms.Button
    Public WithEvents TXT_MaxAxisValue As System.Windows.Forms.TextBox
    Public WithEvents TAB_Curve_Graph As CodeBase.RENVEVIATabPage
    Public WithEvents GRD_Constants As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Public WithEvents IMG_Equation As System.Windows.Forms.PictureBox
    Public WithEvents TAB_Curve_ParametersAndConstants As CodeBase.RENVEVIATabPage
    Public WithEvents TAB_Curve As CodeBase.RENVEVIATabControl
    Public WithEvents TXT_RestrictedArea As System.Windows.Forms.TextBox
    Public WithEvents CMB_RestrictedAreaUnits As CodeBase.AFTComboBox
    Public WithEvents FRM_RestrictedArea As System.Windows.Forms.GroupBox
    Public WithEvents LBL_Sparger As System.Windows.Forms.Label
    Public WithEvents LBL_Loss As System.Windows.Forms.Label
    Public WithEvents LBL_FlowArea As System.Windows.Forms.Label
    Public WithEvents LBL_SprinklerPer As System.Windows.Forms.Label
    Public WithEvents _FRM_TabFolder_0 As System.Windows.Forms.Panel
    Public WithEvents TAB_LossModel As CodeBase.RENVEVIATabPage
    Public WithEvents CMB_ElevDeltaUnits As CodeBase.AFTComboBox
    Public WithEvents BTN_MakePipesSame As System.Windows.Forms.Button
End Class
