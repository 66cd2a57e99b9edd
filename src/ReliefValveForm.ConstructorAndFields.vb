' Holds the construction, disposal and control fields of a Windows Forms dialog that implements
' iCommonJunctionForm, iSpecWinCurveData and iSpecWinOptimization. The constructor sets its
' starting state and then calls InitializeComponent, which builds the controls declared below.
' Dispose frees the designer's components container only when called with Disposing True. It
' always passes the call on to the base Form afterwards.
Imports JUNCTION

Partial Friend Class ReliefValveForm
    Inherits System.Windows.Forms.Form
    Implements iCommonJunctionForm
    Implements iSpecWinCurveData
    Implements iSpecWinOptimization

#Region "Region - Constructor"
    Public Sub New()
        MyBase.New()
        ' These flags are assigned before InitializeComponent runs. Any handler that fires while
        ' the designer creates and fills the controls therefore already sees them as False rather
        ' than a leftover value.
        RENVEVIAComboBoxesInitialized = False
        AFTListBoxesInitialized = False
        ' This copies GlobalMod.ModelSavedFlag as it is when the form is constructed. The value
        ' read at open time stays in this field even if the global flag changes while the form is
        ' open.
        ModelSavedStateAfterClose = GlobalMod.ModelSavedFlag
        SetProfileDefaultSettings = True
        '
        ' This call is required by the Windows Form Designer.
        '
        InitializeComponent()
    End Sub
#End Region

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Managed resources are released only on an explicit Dispose call (Disposing True). A
        ' finalizer call with False skips this block and touches no other managed objects.
        If Disposing Then
            ' On any disposing call, eb ends up True whatever value it had before.
            If Not eb Then
                eb = True
            End If
            ' The components container can be Nothing, so the guard stops a null reference during
            ' disposal.
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        ' The base call runs in both the True and the False path, so the Form always gets to
        ' release its own resources.
        MyBase.Dispose(Disposing)
    End Sub

    ''' <summary>
    ''' Every field is declared WithEvents. Assigning a different control to one of them moves its
    ''' Handles-clause handlers from the old control to the new one.
    ''' </summary>
    Public WithEvents TIM_ButtonFlash As System.Windows.Forms.Timer
    Public WithEvents TXT_Elevation As System.Windows.Forms.TextBox
    Public WithEvents CMB_ElevationUnits As AFTComboBox
    Public WithEvents TXT_ElevationOut As System.Windows.Forms.TextBox
    Public WithEvents CHK_ElevationSame As System.Windows.Forms.CheckBox
    Public WithEvents LBL_ElevationIn As System.Windows.Forms.Label
    Public WithEvents LBL_ElevationOut As System.Windows.Forms.Label
    Public WithEvents FRM_Elevation As System.Windows.Forms.GroupBox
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
    Public WithEvents TXT_Loss As System.Windows.Forms.TextBox
    Public WithEvents TXT_xt As System.Windows.Forms.TextBox
    Public WithEvents TXT_FL As System.Windows.Forms.TextBox
    Public WithEvents TXT_FD As System.Windows.Forms.TextBox
    Public WithEvents TXT_ID As System.Windows.Forms.TextBox
    Public WithEvents CMB_IDUnits As AFTComboBox
    Public WithEvents BTN_FLInfo As System.Windows.Forms.Button
    Public WithEvents BTN_FDInfo As System.Windows.Forms.Button
    Public WithEvents BTN_IDInfo As System.Windows.Forms.Button
    Public WithEvents BTN_CVGuide As System.Windows.Forms.Button
    Public WithEvents LBL_Loss As System.Windows.Forms.Label
    Public WithEvents LBL_xt As System.Windows.Forms.Label
    Public WithEvents LBL_FL As System.Windows.Forms.Label
    Public WithEvents LBL_FD As System.Windows.Forms.Label
    Public WithEvents LBL_ID As System.Windows.Forms.Label
    Public WithEvents LBL_FLOptional As System.Windows.Forms.Label
    Public WithEvents LBL_FDOptional As System.Windows.Forms.Label
    Public WithEvents LBL_IDOptional As System.Windows.Forms.Label
    Public WithEvents FRM_Loss As System.Windows.Forms.Panel
    Public WithEvents CMB_RestrictedAreaUnits As AFTComboBox
    Public WithEvents TXT_RestrictedArea As System.Windows.Forms.TextBox
    Public WithEvents FRM_RestrictedArea As System.Windows.Forms.GroupBox
    Public WithEvents CMB_BaseAreaType As AFTComboBox
    Public WithEvents TXT_UserBaseArea As System.Windows.Forms.TextBox
    Public WithEvents CMB_UserBaseAreaUnits As AFTComboBox
    Public WithEvents FRM_BaseAreaType As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Pressure and back pressure each have their own units combo box, so the two values can be
    ''' entered in different units.
    ''' </summary>
    Public WithEvents TXT_BackPressure As System.Windows.Forms.TextBox
    Public WithEvents CMB_BackPressureUnits As AFTComboBox
    Public WithEvents CMB_PressureUnits As AFTComboBox
    Public WithEvents TXT_Pressure As System.Windows.Forms.TextBox
    Public WithEvents LBL_BackPressure As System.Windows.Forms.Label
    Public WithEvents LBL_PressureControl As System.Windows.Forms.Label
    Public WithEvents FRM_CrackingPressures As System.Windows.Forms.Panel
    Public WithEvents FRM_Pressure As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' The three valve-type radio buttons are separate fields, so each one's Checked state is read
    ''' on its own.
    ''' </summary>
    Public WithEvents OPT_ValveType_InlineExit As System.Windows.Forms.RadioButton
    Public WithEvents OPT_ValveType_Internal As System.Windows.Forms.RadioButton
    Public WithEvents OPT_ValveType_Exit As System.Windows.Forms.RadioButton
    Public WithEvents LBL_MultiplierDiameterUnits As System.Windows.Forms.Label
    Public WithEvents LBL_OptionalColor As System.Windows.Forms.Label
End Class
