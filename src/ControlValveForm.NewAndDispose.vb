' Builds the control-valve dialog and later tears it down. The constructor first records
' GlobalMod.ModelSavedFlag in ModelSavedStateAfterClose, then runs InitializeComponent, then calls
' BindStart followed by BindEnd on each of eight event combo boxes, four for each event. Dispose
' sets au to True and releases the components container only when Disposing is True, and it always
' hands off to the base Form afterward. The public WithEvents fields hold the controls that
' InitializeComponent creates and lays out.
Partial Class ControlValveForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each combo's BindStart and BindEnd calls sit next to each other, and one combo's pair
    ''' finishes before the next combo's starts. Keep that pattern if you add or remove a combo from
    ''' the event groups.
    ''' </summary>
    Public Sub New()
        ' Captured first, before any control is built, so it holds the model's saved state from
        ' when the dialog opened.
        ModelSavedStateAfterClose = GlobalMod.ModelSavedFlag
        InitializeComponent()
        ' These calls must follow InitializeComponent; the fields are declared without New and
        ' stay Nothing until set there.
        CMB_EventFirstObject_FirstEvent.BindStart()
        CMB_EventFirstObject_FirstEvent.BindEnd()
        CMB_EventFirstLocation_FirstEvent.BindStart()
        CMB_EventFirstLocation_FirstEvent.BindEnd()
        CMB_EventSecondObject_FirstEvent.BindStart()
        CMB_EventSecondObject_FirstEvent.BindEnd()
        CMB_EventSecondLocation_FirstEvent.BindStart()
        CMB_EventSecondLocation_FirstEvent.BindEnd()
        ' Same four object and location pairs, this time for the second event.
        CMB_EventFirstObject_SecondEvent.BindStart()
        CMB_EventFirstObject_SecondEvent.BindEnd()
        CMB_EventFirstLocation_SecondEvent.BindStart()
        CMB_EventFirstLocation_SecondEvent.BindEnd()
        CMB_EventSecondObject_SecondEvent.BindStart()
        CMB_EventSecondObject_SecondEvent.BindEnd()
        CMB_EventSecondLocation_SecondEvent.BindStart()
        CMB_EventSecondLocation_SecondEvent.BindEnd()
    End Sub

    ''' <summary>
    ''' When Disposing is False, such as from a finalizer, neither au nor components is touched;
    ''' only the base call runs.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Managed cleanup runs only on an explicit Dispose call, when the components container and
        ' au can still be touched.
        If Disposing Then
            ' After any disposing call au is True, however many times Dispose runs.
            If Not au Then
                au = True
            End If
            ' The Nothing check lets Dispose finish even if components was never assigned. Without
            ' it, that case would throw before MyBase.Dispose runs, and the form's own resources
            ' would not be released.
            If components IsNot Nothing Then
                components.Dispose()
            End If
        End If
        ' Runs for both Disposing values so the base Form always releases its own resources.
        MyBase.Dispose(Disposing)
    End Sub

    ''' <summary>
    ''' WithEvents means any method whose Handles clause names one of these fields is attached when
    ''' InitializeComponent assigns the control. It is detached again if the field is set to another
    ''' control or to Nothing.
    ''' </summary>
    Public WithEvents TXT_Elevation As System.Windows.Forms.TextBox
    Public WithEvents CMB_ElevationUnits As CodeBase.AFTComboBox
    Public WithEvents TXT_ElevationOut As System.Windows.Forms.TextBox
    Public WithEvents CHK_ElevationSame As System.Windows.Forms.CheckBox
    Public WithEvents LBL_ElevationIn As System.Windows.Forms.Label
    Public WithEvents LBL_ElevationOut As System.Windows.Forms.Label
    ''' <summary>
    ''' Fields from here down are Public. Code outside the form can read them and can also replace
    ''' them, and replacing one moves its Handles-based event wiring to the new object.
    ''' </summary>
    Public WithEvents FRM_Elevation As System.Windows.Forms.GroupBox
    Public WithEvents LBL_ConnectedPipe_Downstream As System.Windows.Forms.Label
    Public WithEvents LBL_ConnectedPipe_Upstream As System.Windows.Forms.Label
    Public WithEvents LBL_DownstreamPipe As System.Windows.Forms.Label
    Public WithEvents LBL_UpstreamPipe As System.Windows.Forms.Label
    Public WithEvents FRM_Pipes As System.Windows.Forms.GroupBox
    Public WithEvents CMB_Name As CodeBase.AFTComboBox
    Public WithEvents BTN_Help As System.Windows.Forms.Button
    Public WithEvents TXT_JctNumber As System.Windows.Forms.TextBox
    Public WithEvents OPT_OverrideStagnation_Stagnation As System.Windows.Forms.RadioButton
    Public WithEvents OPT_OverrideStagnation_Static As System.Windows.Forms.RadioButton
    Public WithEvents FRM_OverrideStagnation As System.Windows.Forms.Panel
    Public WithEvents TXT_OverrideValue As System.Windows.Forms.TextBox
    Public WithEvents CMB_OverrideUnits As CodeBase.AFTComboBox
    Public WithEvents OPT_OverrideType_Head As System.Windows.Forms.RadioButton
    Public WithEvents OPT_OverrideType_Pressure As System.Windows.Forms.RadioButton
    Public WithEvents CMB_OverrideFunction As CodeBase.AFTComboBox
    Public WithEvents CHK_OverrideAtSteady As System.Windows.Forms.CheckBox
    Public WithEvents LBL_OverrideSetting As System.Windows.Forms.Label
    Public WithEvents FRM_Override As System.Windows.Forms.GroupBox
    Public WithEvents OPT_ControlType_Pressure As System.Windows.Forms.RadioButton
    Public WithEvents OPT_ControlType_Head As System.Windows.Forms.RadioButton
    Public WithEvents OPT_Stagnation_Static As System.Windows.Forms.RadioButton
    Public WithEvents OPT_Stagnation_Stagnation As System.Windows.Forms.RadioButton
    Public WithEvents FRM_Stag As System.Windows.Forms.Panel
    Public WithEvents CMB_ControlUnits As CodeBase.AFTComboBox
    Public WithEvents TXT_Control As System.Windows.Forms.TextBox
    Public WithEvents LBL_Control As System.Windows.Forms.Label
    Public WithEvents FRM_Control As System.Windows.Forms.GroupBox
    Public WithEvents BTN_AlwaysControlInfo As System.Windows.Forms.Button
    Public WithEvents CHK_AlwaysControl As System.Windows.Forms.CheckBox
    Public WithEvents OPT_FailureInlet_OpenFully As System.Windows.Forms.RadioButton
    Public WithEvents OPT_FailureInlet_Close As System.Windows.Forms.RadioButton
    Public WithEvents FRM_FailureInlet As System.Windows.Forms.GroupBox
    Public WithEvents OPT_FailureOutlet_OpenFully As System.Windows.Forms.RadioButton
    Public WithEvents OPT_FailureOutlet_Close As System.Windows.Forms.RadioButton
    Public WithEvents FRM_FailureOutlet As System.Windows.Forms.GroupBox
    Public WithEvents CHK_DefaultFailure As System.Windows.Forms.CheckBox
    Public WithEvents FRM_Action As System.Windows.Forms.GroupBox
    Public WithEvents TXT_ID As System.Windows.Forms.TextBox
    Public WithEvents BTN_IDInfo As System.Windows.Forms.Button
End Class
