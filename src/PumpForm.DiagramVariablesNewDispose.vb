' Supplies the pump form's diagram state, its constructor and disposal, and the WithEvents control
' fields. Field initializers run after MyBase.New() and before the constructor body, so every
' flag, counter and bitmap below exists before InitializeComponent builds the controls. The
' animation counters, hover flags and preloaded bitmaps are per-form state shared with the drawing
' and event code of the same partial class. The constructor runs InitializeComponent, then
' CommonControls.InitListControls, then sets a fixed size; Dispose releases the designer's
' component container before handing off to the base form.
Imports DevExpress.XtraEditors
Imports DevExpress.Utils
Imports DevExpress.Spreadsheet
Imports System.Runtime.CompilerServices

Partial Class PumpForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm, JUNCTION.iSpecWinCurveData, JUNCTION.iCommonJunctionTransientform

    ''' <summary>
    ''' Read once when the form object is constructed, so this keeps the saved flag as it stood at
    ''' creation; later changes to GlobalMod.ModelSavedFlag do not reach it.
    ''' </summary>
    Dim ModelSavedStateAfterClose As Boolean = GlobalMod.ModelSavedFlag


   ''' <summary>
   ''' Each form instance gets its own two CRawDataSet objects, so nothing held here is shared
   ''' between open pump forms.
   ''' </summary>
   Private temp4QData As New CRawDataSet
   Private previous4QData As New CRawDataSet
    Dim FourQuadSSOPOnEntry As Boolean = False
    Dim SetTrackbarToSSOP As Boolean = True

#Region "Diagram Variables"

#Region "Diagram Animations Variables"

    Private fourQuadEntryParams As FourQuadEntryInfo = New FourQuadEntryInfo()
    ''' <summary>
    ''' Members without an explicit value take the previous value plus one, so transientTypevTime is
    ''' 5, transientTypeTrip is 6 and transientTypeStartup is 7; inserting a member above them would
    ''' shift those numbers.
    ''' </summary>
    Enum pumpformTransientTypeEnum
        transientTypeNone = 0
        TransientTypeSelectRange = 1
        transientTypePumpinertia = 2
        transientTypeRPMOreDirStart = 3
        TransientTypeRPMOreStarted = 4
        transientTypevTime
        transientTypeTrip
        transientTypeStartup
    End Enum
    ''' <summary>
    ''' A new form starts with no transient type selected (value 0).
    ''' </summary>
    Private currentTransientType As pumpformTransientTypeEnum = pumpformTransientTypeEnum.transientTypeNone

    Dim renderAnim As Boolean = False


    'Four Quadrants Diagram fade
    Dim _4qIsAsc As Boolean = True
    ''' <summary>
    ''' These counters start at zero, and the direction flag starts ascending, on every new form, so
    ''' the fade begins from the same point each time the form opens.
    ''' </summary>
    Dim _4qHiliteCycles As Integer = 0
    Dim _4qRedBoxHilite As Integer = 0
    Dim _4qRecentOptionChange As Boolean = True
    Dim animCycles As Integer = 0

    'ARROW transparency fade and location animation variables
    Dim animStepTranslate As Integer = 0
    ''' <summary>
    ''' The starting values differ per animation: the arrow fade step begins at 250 and the rotation
    ''' fade step at 70 below, while the other steps begin at 0.
    ''' </summary>
    Dim animStepArrowFade As Integer = 250
    Dim animDurArrowShowHide As Integer = 0
    Dim isAscArr As Boolean = True
    Dim isArrForward As Boolean = True

    'ROTATION TRANSPARENCY FADE
    Dim animStepRot As Integer = 0
    Dim animStepRotFade As Integer = 70
    Dim animDurRotShowHide As Integer = 0
    Dim isAscRot As Boolean = True
    Dim isRotForward As Boolean = True

    'SUBMERGED PUMP RPM
    Dim animStepSlowRot As Integer = 0
    Dim animStepRotTranslate As Integer = 0
    Dim animStepSubRotFade As Integer = 0
    Dim animStepSubShaftRot As Integer = 0
#End Region

    ''' <summary>
    ''' All hover flags start False, so nothing is drawn as hovered until the mouse handlers set
    ''' them.
    ''' </summary>
    Dim hoverTank As Boolean = False
    Dim hoverValve As Boolean = False
    Dim hoverImpeller As Boolean = False
    Dim hoverSubPress As Boolean = False

#Region "Variables"
    ''' <summary>
    ''' GraphicsArrow is a type nested in PumpForm; each form owns one instance.
    ''' </summary>
    Dim arrow As New PumpForm.GraphicsArrow()

    ''' <summary>
    ''' Each New Bitmap(...) makes a separate bitmap copy of the resource image for this form
    ''' instance, so drawing code can use these fields without re-reading My.Resources on every
    ''' paint.
    ''' </summary>
    Dim pump As New Bitmap(My.Resources.pmpfrm_diagramPump)
    Dim pumpCover As New Bitmap(My.Resources.pmpfrm_diagramPumpCover)
    Dim pumpSub As New Bitmap(My.Resources.pmpfrm_diagramSubmerged)

    Dim SubCover As New Bitmap(My.Resources.pmpfrm_diagramSubmergedCover)
    Dim SubGauge As New Bitmap(My.Resources.pmpfrm_diagramSubGauge)
    Dim SubGaugeActive As New Bitmap(My.Resources.pmpfrm_diagramSubGaugeActive)
    Dim SubHGL As New Bitmap(My.Resources.pmpfrm_diagramSubHead)
    Dim SubValve As New Bitmap(My.Resources.pmpfrm_diagramSubValve)
    Dim SubValveDash As New Bitmap(My.Resources.pmpfrm_diagramSubValveDash)
    Dim SubShaft As New Bitmap(My.Resources.pmpfrm_diagramSubShaft)
    Dim SubShaftRot As New Bitmap(My.Resources.pmpfrm_diagramSubShaftRot)

    Dim valve As New Bitmap(My.Resources.pmpfrm_diagramValve)
    Dim valveDash As New Bitmap(My.Resources.pmpfrm_diagram_ValveDash)

    Dim tank As New Bitmap(My.Resources.pmpfrm_diagramTank)
    Dim tankDash As New Bitmap(My.Resources.pmpfrm_diagramTankDash)

    Dim impeller As New Bitmap(My.Resources.pmpfrm_diagram_impellerTrimDash)
    Dim impellerDash As New Bitmap(My.Resources.pmpfrm_diagram_impellerTrim)
    Dim impellerFull As New Bitmap(My.Resources.pmpfrm_diagram_impellerFull)


    ''' <summary>
    ''' Reference and upper-reference images come in normal and Active pairs, so a hovered element
    ''' can be drawn by switching to the matching Active bitmap.
    ''' </summary>
    Dim reference As New Bitmap(My.Resources.pmpfrm_diagramReferenceDatum)
    Dim arrowRef As New Bitmap(My.Resources.pmpfrm_diagramRef)
    Dim arrowRefActive As New Bitmap(My.Resources.pmpfrm_diagramRefActive)

    Dim hoverInletElev As Boolean = False
    Dim hoverOutletElev As Boolean = False

    Dim refUpperHead As New Bitmap(My.Resources.pmpfrm_diagramRefUpperHead)
    Dim refUpperHeadActive As New Bitmap(My.Resources.pmpfrm_diagramRefUpperHeadActive)
    Dim refUpperIn As New Bitmap(My.Resources.pmpfrm_diagramRefUpperInlet)
    Dim refUpperInActive As New Bitmap(My.Resources.pmpfrm_diagramRefUpperInletActive)
    Dim refUpperSubIn As New Bitmap(My.Resources.pmpfrm_diagramRefUpperInletSub)
    Dim refUpperSubInActive As New Bitmap(My.Resources.pmpfrm_diagramRefUpperInletSubActive)
    Dim refUpperOut As New Bitmap(My.Resources.pmpfrm_diagramRefUpperOutlet)
    Dim refUpperOutActive As New Bitmap(My.Resources.pmpfrm_diagramRefUpperOutletActive)


    ''' <summary>
    ''' Three graph images are preloaded here: one for each resource named for a curve graph with
    ''' deadhead, one without extrapolation, and a four-quadrant graph.
    ''' </summary>
    Dim manuCurveGraph As New Bitmap(My.Resources.pmpfrm_graphMCDeadhead)
    Dim manuCurveNoExtrapGraph As New Bitmap(My.Resources.pmpfrm_graphMC)
    Dim FourQuadGraph As New Bitmap(My.Resources.pmpfrm_graph4Q)


    ''' <summary>
    ''' Tooltip-style images are also created up front, one bitmap per resource, alongside the start
    ''' and pause images below.
    ''' </summary>
    Dim ImpellerRatio As New Bitmap(My.Resources.pmpfrm_tipImpellerRatio)
    Dim ImpellerDiam As New Bitmap(My.Resources.pmpfrm_tipImpellerDiameter)
    Dim subPress As New Bitmap(My.Resources.pmpfrm_tipSubmergedPressure)
    Dim subHead As New Bitmap(My.Resources.pmpfrm_tipSubmergedHead)
    Dim valveTip As New Bitmap(My.Resources.pmpfrm_tipValve)
    Dim FlowReverseYes As New Bitmap(My.Resources.pmpfrm_tipReverseFlowYes)
    Dim FlowReverseNo As New Bitmap(My.Resources.pmpfrm_tipReverseFlowNo)
    Dim RotReverse As New Bitmap(My.Resources.pmpfrm_tipReverseRotation)

    Dim impTip As New Bitmap(My.Resources.pmpfrm_tipImpeller)
    Dim subTip As New Bitmap(My.Resources.pmpfrm_tipSubmerged)

    Dim animStart As New Bitmap(My.Resources.pmpfrm_animStart)
    Dim animPause As New Bitmap(My.Resources.pmpfrm_animStop)
#End Region

#End Region

    ''' <summary>
    ''' The DebuggerNonUserCode attribute makes the debugger step over this constructor.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' Runs after InitializeComponent because it is passed the form after the designer has
        ' created its controls.
        CommonControls.InitListControls(Me)
        ' Set last so the 868 by 737 size overrides whatever size the designer code assigned.
        Me.Size = New System.Drawing.Size(868, 737)
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Disposing is True only on an explicit Dispose call, so the component container is
        ' released then and not during finalization.
        If Disposing Then
            If ch = False Then ch = True
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' Called on both paths, whether Disposing is True or False, so the base form always runs
        ' its own cleanup.
        MyBase.Dispose(Disposing)
    End Sub

    ''' <summary>
    ''' WithEvents lets handler methods in this partial class attach to these controls through
    ''' Handles clauses; the fields are Public, so other code can reach the controls directly.
    ''' </summary>
    Public WithEvents TIM_ButtonFlash As System.Windows.Forms.Timer
    Public WithEvents TXT_NPSHRefElevation As System.Windows.Forms.TextBox
    Public WithEvents TXT_Elevation As System.Windows.Forms.TextBox
    Public WithEvents CMB_ElevationUnits As AFTComboBox
    Public WithEvents TXT_ElevationOut As System.Windows.Forms.TextBox
    Public WithEvents CHK_ElevationSame As System.Windows.Forms.CheckBox
    Public WithEvents LBL_NPSHElevation As System.Windows.Forms.Label
    Public WithEvents LBL_ElevationIn As System.Windows.Forms.Label
    Public WithEvents LBL_ElevationOut As System.Windows.Forms.Label
    Public WithEvents FRM_Elevation As System.Windows.Forms.GroupBox
    Public WithEvents LBL_ConnectedPipe_Downstream As System.Windows.Forms.Label
    Public WithEvents LBL_ConnectedPipe_Upstream As System.Windows.Forms.Label
    Public WithEvents LBL_DownstreamPipe As System.Windows.Forms.Label
    Public WithEvents LBL_UpstreamPipe As System.Windows.Forms.Label
    Public WithEvents FRM_Pipes As System.Windows.Forms.GroupBox
    Public WithEvents CHK_PreventBackRotation As System.Windows.Forms.CheckBox
    Public WithEvents TXT_SubmergedPressure As System.Windows.Forms.TextBox
    Public WithEvents CMB_SubmergedPressureUnits As AFTComboBox
    ''' <summary>
    ''' The two submerged-pressure option buttons choose between entering the value as head or as
    ''' pressure.
    ''' </summary>
    Public WithEvents OPT_SubmergedPressureType_Head As System.Windows.Forms.RadioButton
    Public WithEvents OPT_SubmergedPressureType_Pressure As System.Windows.Forms.RadioButton
    Public WithEvents LBL_SubmergedPressure As System.Windows.Forms.Label
    Public WithEvents FRM_SubmergedPump As RENVEVIACheckedGroupBox
    Public WithEvents OPT_Stagnation_Stagnation As System.Windows.Forms.RadioButton
    Public WithEvents OPT_Stagnation_Static As System.Windows.Forms.RadioButton
    Public WithEvents FRM_Stagnation As System.Windows.Forms.GroupBox
    Public WithEvents BTN_PumpConfig As System.Windows.Forms.Button
    ''' <summary>
    ''' These option buttons pick how the pump is specified: a fixed pressure rise, a fixed head
    ''' rise, a pump curve, a fixed volumetric flow or a fixed mass flow.
    ''' </summary>
    Public WithEvents OPT_Type_PressureRiseFixed As System.Windows.Forms.RadioButton
    Public WithEvents OPT_Type_HeadRiseFixed As System.Windows.Forms.RadioButton
    Public WithEvents OPT_Type_PumpCurve As System.Windows.Forms.RadioButton
    Public WithEvents OPT_Type_VolumetricFlowFixed As System.Windows.Forms.RadioButton
    Public WithEvents OPT_Type_MassFlowFixed As System.Windows.Forms.RadioButton
    Public WithEvents CMB_PumpConfig_RPM As AFTComboBox
    Public WithEvents CMB_PumpConfig_Impeller As AFTComboBox
End Class
