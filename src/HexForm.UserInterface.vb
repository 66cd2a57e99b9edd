' Sets up and wires the spec window for one junction type. ArrangeForm hides and moves controls
' depending on automated sizing, the cost calculation mode and ComplexityLevel. SetFormObj creates
' a temporary CJctCommon, and it must run before LoadTubeData or TransferOptimizationData, because
' both read FormJctObj.JHeatExch. LoadTubeData copies tube values from that object into text
' boxes, and TransferOptimizationData writes the chosen cost option back into it. The remaining
' properties implement three junction interfaces so shared code can reach the form's controls and
' data. Most of them return the form's own fields, but some return a new radio button on every
' call.
Partial Friend Class HexForm
  Inherits System.Windows.Forms.Form
  Implements JUNCTION.iCommonJunctionForm, JUNCTION.iSpecWinCurveData, JUNCTION.iSpecWinOptimization

  ''' <summary>
  ''' These design alert controls are declared WithEvents so that handlers with Handles clauses can
  ''' attach to their events.
  ''' </summary>
  Public WithEvents _FRM_DesignAlerts As System.Windows.Forms.Panel
  Public WithEvents Label3 As System.Windows.Forms.Label
  Public WithEvents BTN_DAInvert As System.Windows.Forms.Button
  Public WithEvents BTN_DAAll As System.Windows.Forms.Button
  Public WithEvents BTN_DANone As System.Windows.Forms.Button
  Public WithEvents BTN_DAManager As System.Windows.Forms.Button

  ''' <summary>
  ''' Disposes the form's controls as it closes. Any exception is caught and ignored, so a failure
  ''' during disposal never stops the close.
  ''' </summary>
  Private Sub FrmClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    Try
      DisposeControls(Me)
    Catch ex As Exception

    End Try

  End Sub

  ''' <summary>
  ''' Builds the default layout. It hides the outlet elevation and tube fields, packs the loss model
  ''' frame upward, and picks the visible tabs from the sizing and cost settings. A ComplexityLevel
  ''' of 100 or more strips the form down further.
  ''' </summary>
  Private Sub ArrangeForm()

    SetGridMaxRows(GRD_LossMultiplier, 1)

    Call SetFormStyles(Me, 0)

    ' The K constant model is checked first because the tube configuration option is hidden below.
    ' That way the starting selection is always a visible option.
    Me.OPT_Loss_KConstant.Checked = True

    ' Only one elevation box stays visible. It and its units combo move left, and the frame
    ' shrinks to 51 so no empty row is left.
    Me.LBL_ElevationIn.Visible = False
    Me.LBL_ElevationOut.Visible = False
    Me.TXT_ElevationOut.Visible = False
    Me.CHK_ElevationSame.Visible = False
    Me.TXT_Elevation.Left = 18
    Me.CMB_ElevationUnits.Left = 85
    Me.FRM_Elevation.Height = 51
    Me.FRM_TubeMaterial.Visible = False
    Me.FRM_Friction.Visible = False

    ' Relayout after hiding the tube configuration option. If the K constant top is 20 and the
    ' button is 23 high, the resistance curve goes to 41 and the button to 65. The frame height
    ' becomes 65 + 23 + 8 = 96, and the base area frame sits 6 below the loss model frame.
    Me.OPT_Loss_TubeConfiguration.Visible = False
    Me.OPT_Loss_ResistanceCurve.Top = Me.OPT_Loss_KConstant.Top + 21
    Me.BTN_Constants.Top = Me.OPT_Loss_ResistanceCurve.Top + 24
    Me.FRM_LossModel.Height = Me.BTN_Constants.Top + Me.BTN_Constants.Height + 8
    Me.FRM_BaseAreaType.Top = Me.FRM_LossModel.Top + Me.FRM_LossModel.Height + 6
    ' Bottom-aligns the base area text box with the base area frame: frame top plus frame height
    ' minus the box height.
    Me.TXT_BaseArea.Top = Me.FRM_BaseAreaType.Top + Me.FRM_BaseAreaType.Height - Me.TXT_BaseArea.Height

    Me.OPT_InitialPressure_Head.Visible = False
    Me.OPT_InitialPressure_Pressure.Visible = False

    ' Used only in the ComplexityLevel branch to shift controls up.
    Dim sngDiff As Single

    ' The Sizing tab stays visible only when no automated sizing is used and the mode is full
    ' cost; then it becomes a two-choice Cost tab. The loss multiplier tab is hidden whenever
    ' automated sizing is not used.
    If Not IsAutomatedSizingUsedAny() Then
      If FORMMDI.costcalcMode = costcalcmodeEnum.costcalcFullCost Then
        Me.TAB_Sizing.Text = "Cost"
        Me.OPT_IncludeCost_DoNotInclude.Text = "Do Not Inclu&de Cost in &Report"
        Me.OPT_IncludeCost_CostReportOnly.Text = "Include Cost in &Report"
        Me.OPT_IncludeCost_All.Visible = False
        ' Removes the 20 units left empty by hiding the third cost option.
        Me.FRM_Sizing.Height = Me.FRM_Sizing.Height - 20
        Me.FRM_Sizing.Text = "Cost Report"
      Else 'cost calc is not enabled
        Me.TAB_Sizing.TabVisible = False
      End If
      Me.TAB_Curve_LossMultipliers.TabVisible = False
    Else
      'hide sizing and cost tab
      Me.TAB_Sizing.TabVisible = False
    End If

    Dim intRetval As Integer
    ' Sets one tab stop at 50 in the cost info list. The returned value is stored but not read
    ' afterwards.
    intRetval = SetTabStopsInAFTListBox(Me.LST_CostsInfo, New Integer() {50})

    ' This second packing pass runs after the first one, so its positions build on the values set
    ' above.
    If ComplexityLevel >= 100 Then
      'first fix upper frames
      Me.OPT_Loss_TubeConfiguration.Visible = False

      ' sngDiff is the current gap between the resistance curve option and the hidden tube
      ' configuration option. For example, tops of 41 and 30 give 11, so the option moves to 30,
      ' the button rises 11 and the frame loses 11 of height. Equal tops give 0 and nothing moves.
      sngDiff = Me.OPT_Loss_ResistanceCurve.Top - Me.OPT_Loss_TubeConfiguration.Top
      Me.OPT_Loss_ResistanceCurve.Top = Me.OPT_Loss_ResistanceCurve.Top - sngDiff
      Me.BTN_Constants.Top = Me.BTN_Constants.Top - sngDiff
      Me.FRM_LossModel.Height = Me.FRM_LossModel.Height - sngDiff
      ' The gap is 8 here instead of the 6 used earlier, and the text box is top-aligned instead
      ' of bottom-aligned.
      Me.FRM_BaseAreaType.Top = Me.FRM_LossModel.Top + Me.FRM_LossModel.Height + 8
      Me.TXT_BaseArea.Top = Me.FRM_BaseAreaType.Top

      ' Hides the secondary heat transfer, design alerts, sizing, special condition and initial
      ' temperature controls.
      Me.CHK_HeatTransferSecondary.Visible = False
      Me.CMB_HeatTransferSecondary.Visible = False
      Me.TAB_DesignAlerts.TabVisible = False
      Me.TAB_Sizing.TabVisible = False
      Me.FRM_SpecialCondition.Visible = False
      ' Forcing None on means a hidden special condition option cannot stay selected.
      Me.OPT_SpecialCondition_None.Checked = True
      Me.LBL_DesignFactorHeatTransfer.Visible = False
      Me.TXT_DesignFactorHeatTransfer.Visible = False
      Me.LBL_InitialTemperature.Visible = False
      Me.TXT_InitialTemperature.Visible = False
      Me.CMB_InitialTemperatureUnits.Visible = False
      ' Moves the pressure box and its units down 5 and makes the pressure frame as tall as the
      ' display frame. The icon frame then moves to 7 below it, into the space the hidden design
      ' frame used.
      Me.TXT_InitialPressure.Top = Me.TXT_InitialPressure.Top + 5
      Me.CMB_InitialPressureUnits.Top = Me.CMB_InitialPressureUnits.Top + 5
      Me.FRM_InitialPressure.Height = Me.FRM_Display.Height
      Me.FRM_Design.Visible = False
      Me.FRM_Icon.Top = Me.FRM_InitialPressure.Top + Me.FRM_InitialPressure.Height + 7
    End If

    'select first tab as default
    Me.TAB_Specs.SelectedIndex = 0

  End Sub

  ''' <summary>
  ''' The setter only ever hides the Status tab, for global edit. Setting any other usage afterwards
  ''' does not show it again.
  ''' </summary>
  Public Property FormUsage() As specwinUsageEnum
    Get
      Return Me.mvarFormUsage
    End Get
    Set(ByVal value As specwinUsageEnum)
      Me.mvarFormUsage = value
      'reconfigure the form
      If Me.mvarFormUsage = specwinUsageEnum.specwinUsageGlobalEdit Then
        Me.TAB_Status.TabVisible = False
      End If
    End Set
  End Property

  ''' <summary>
  ''' Copies tube values from FormJctObj.JHeatExch into the tube text boxes, so FormJctObj must
  ''' already be set.
  ''' </summary>
  Private Sub LoadTubeData()
    'INPUT: NONE - existing FormJctObj
    'OUTPUT: initializes all tube data regarding material, friction, corrosion, etc
    'MODIFIES: all tube data portions of the form
    '**********************************************************
    If EXE_Mode Then
      ' In EXE_Mode an error skips only the failing statement and the later fields still load.
      ' Outside that mode, errors propagate to the caller.
      On Error Resume Next
    End If

    Dim boolFound As Boolean

    Me.LoadMSTandFrictionData(Me.FormJctObj.JHeatExch, True, 0)
    With Me.FormJctObj.JHeatExch

      ' Zero or negative stored values are shown as "0". For example, a ScaleFactor of -2 displays
      ' "0".
      If .ScaleFactor > 0 Then
        Me.TXT_ScaleFactor.Text = ToSTR(.ScaleFactor)
      Else
        Me.TXT_ScaleFactor.Text = "0"
      End If

      Me.TXT_Length.Text = ""
      ' The length is filled in only when the stored unit is found in the units combo. Otherwise
      ' the box stays blank, so a number is never shown against the wrong unit.
      boolFound = Change_ComboBox_ListIndex(CMB_LengthUnits, .TubeLengthUnits, False, False, False)
      If boolFound = True Then Me.TXT_Length.Text = ToSTR(.TubeLengthPerPass)

      If .TotalNumTubes > 0 Then
        Me.TXT_NumTubes.Text = ToSTR(.TotalNumTubes)
      Else
        Me.TXT_NumTubes.Text = "0"
      End If

      If .NumPasses > 0 Then
        Me.TXT_NumPasses.Text = ToSTR(.NumPasses)
      Else
        Me.TXT_NumPasses.Text = "0"
      End If

      If .PctBlockedTubes > 0 Then
        Me.TXT_PctBlocked.Text = ToSTR(.PctBlockedTubes)
      Else
        Me.TXT_PctBlocked.Text = "0"
      End If

      If .AdditionalLossFactor > 0 Then
        Me.TXT_AddLoss.Text = ToSTR(.AdditionalLossFactor)
      Else
        Me.TXT_AddLoss.Text = "0"
      End If

    End With 'Me.FormJctObj.JHeatExch


  End Sub

  ''' <summary>
  ''' Replaces the form's data object with a new temporary CJctCommon, flagged with ThisIsATempObj
  ''' and initialized as junction type 15. Edits go to this object, not to any object passed in.
  ''' </summary>
  Private Sub SetFormObj()
    '****************************************************************
    'DESCRIPTION: sets a junction data object for the form
    '****************************************************************

    'desc: junction data object
    Me.FormJctObj = Nothing

    Me.FormJctObj = New CJctCommon
    Me.FormJctObj.ThisIsATempObj = True
    Me.FormJctObj.InitializeJctType(15)

  End Sub

  ''' <summary>
  ''' Maps the cost option buttons to OptimizeFlag values: Do Not Include gives 0, Report Only gives
  ''' 2 and All gives 3. If none is checked, the flag keeps its old value, and this method never
  ''' writes 1.
  ''' </summary>
  Private Sub TransferOptimizationData()
    'MODIFIES: Me.FormJctObj.JHeatExch()
    '****************************************************************
    If EXE_Mode Then
      ' Same EXE_Mode error handling as LoadTubeData.
      On Error Resume Next
    End If
    With Me.FormJctObj.JHeatExch

      If OPT_IncludeCost_DoNotInclude.Checked Then
        .OptimizeFlag = 0
      ElseIf OPT_IncludeCost_CostReportOnly.Checked Then
        .OptimizeFlag = 2
      ElseIf OPT_IncludeCost_All.Checked Then
        .OptimizeFlag = 3
      End If

    End With 'Me.FormJctObj.JHeatExch

  End Sub

  ''' <summary>
  ''' Turns the form into a viewer. OK is hidden, Cancel becomes Close, and jump, same-as and custom
  ''' list selection are disabled.
  ''' </summary>
  Private Sub SetupReadOnly()

    Me.BTN_OK.Visible = False
    Me.BTN_Cancel.Text = "Close"

    'disable jump feature

    Me.BTN_Jump.Enabled = False

    'disable "same as lists"
    Me.CMB_SameAs.Enabled = False
    Me.LBL_SameAs.Enabled = False

    Me.CMB_CustomList.Enabled = False
    Me.LBL_CustomList.Enabled = False

    'display message
    Me.LBL_ReadOnly.Left = Me.BTN_OK.Left
    Me.LBL_ReadOnly.Top = Me.BTN_OK.Top
    Me.LBL_ReadOnly.Visible = True

  End Sub

#Region "Junction Methods"

  ''' <summary>
  ''' Forwards the interface call to the form's own SetupFormBeforeLoad.
  ''' </summary>
  Public Sub cSetupFormBeforeLoad() Implements JUNCTION.iCommonJunctionForm.cSetupFormBeforeLoad

    SetupFormBeforeLoad()

  End Sub

  ''' <summary>
  ''' This and the following index and file name properties pass straight through to form fields.
  ''' Setting them only stores the value.
  ''' </summary>
  Public Property cJumpToPipeIndex() As Integer Implements JUNCTION.iCommonJunctionForm.cJumpToPipeIndex
    'DESC: index of the node in collection that will be selected upon closure of form
    'Allows direct access from other forms without showing this form
    '*******************************************************************************
    Get
      Return Me.JumpToPipeIndex
    End Get
    Set(ByVal Value As Integer)

      Me.JumpToPipeIndex = Value

    End Set
  End Property

  Public Property cJumpToJctIndex() As Integer Implements JUNCTION.iCommonJunctionForm.cJumpToJctIndex
    'DESC: index of the junction to be displayed upon startup
    'Does not allow direct access from other forms
    '*********************************************************
    Get
      Return Me.JumpToJctIndex
    End Get
    Set(ByVal Value As Integer)

      Me.JumpToJctIndex = Value

    End Set
  End Property

  ''' <summary>
  ''' The control accessors return the form's own controls, so changes made through the interface
  ''' show up on this form.
  ''' </summary>
  Public ReadOnly Property cCMB_CustomList() As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_CustomList
    Get

      Return Me.CMB_CustomList

    End Get
  End Property

  Public ReadOnly Property cCMB_Name() As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_Name
    Get

      Return Me.CMB_Name

    End Get
  End Property

  Public Property cCurrentJctIndex() As Integer Implements JUNCTION.iCommonJunctionForm.cCurrentJctIndex
    '*************************************************
    Get
      Return Me.CurrentJctIndex
    End Get
    Set(ByVal Value As Integer)
      Me.CurrentJctIndex = Value
    End Set
  End Property

  Public Property cFormUsage() As specwinUsageEnum Implements JUNCTION.iCommonJunctionForm.cFormUsage
    Get
      Return Me.FormUsage
    End Get
    Set(ByVal Value As specwinUsageEnum)

      Me.FormUsage = Value

    End Set
  End Property

  Public Property cRawDataFileName() As String Implements JUNCTION.iCommonJunctionForm.cRawDataFileName
    '**************************************************************
    'DESC: raw data file used to create the form
    '**************************************************************
    Get
      Return Me.RawDataFileName
    End Get
    Set(ByVal Value As String)
      Me.RawDataFileName = Value
    End Set
  End Property

  Public ReadOnly Property cTXT_JctNumber() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_JctNumber
    Get

      Return Me.TXT_JctNumber

    End Get
  End Property

  Public ReadOnly Property cCHK_DefaultIconSize() As System.Windows.Forms.CheckBox Implements JUNCTION.iCommonJunctionForm.cCHK_DefaultIconSize
    Get

      Return Me.CHK_DefaultIconSize

    End Get
  End Property

  Public ReadOnly Property cCHK_DisplayName() As System.Windows.Forms.CheckBox Implements JUNCTION.iCommonJunctionForm.cCHK_DisplayName
    Get

      Return Me.CHK_DisplayName

    End Get
  End Property

  Public ReadOnly Property cCHK_DisplayNumber() As System.Windows.Forms.CheckBox Implements JUNCTION.iCommonJunctionForm.cCHK_DisplayNumber
    Get

      Return Me.CHK_DisplayNumber

    End Get
  End Property

  Public ReadOnly Property cCHK_ElevationSame() As System.Windows.Forms.CheckBox Implements JUNCTION.iCommonJunctionForm.cCHK_ElevationSame
    Get

      Return Me.CHK_ElevationSame

    End Get
  End Property

  Public ReadOnly Property cCMB_ElevationUnits() As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_ElevationUnits
    Get

      Return Me.CMB_ElevationUnits

    End Get
  End Property

  Public ReadOnly Property cCMB_IconSize() As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_IconSize
    Get

      Return Me.CMB_IconSize

    End Get
  End Property

  Public ReadOnly Property cCMB_InitialPressureUnits() As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_InitialPressureUnits
    Get

      Return Me.CMB_InitialPressureUnits

    End Get
  End Property

  Public ReadOnly Property cCMB_InitialTemperatureUnits() As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_InitialTemperatureUnits
    Get

      Return Me.CMB_InitialTemperatureUnits

    End Get
  End Property

  Public ReadOnly Property cFRM_Icon() As System.Windows.Forms.GroupBox Implements JUNCTION.iCommonJunctionForm.cFRM_Icon
    Get

      Return Me.FRM_Icon

    End Get
  End Property

  Public ReadOnly Property cIMG_Icon() As System.Windows.Forms.PictureBox Implements JUNCTION.iCommonJunctionForm.cIMG_Icon
    Get

      Return Me.IMG_Icon

    End Get
  End Property

  Public ReadOnly Property cLBL_IconSize() As System.Windows.Forms.Label Implements JUNCTION.iCommonJunctionForm.cLBL_IconSize
    Get

      Return Me.LBL_IconSize

    End Get
  End Property

  Public ReadOnly Property cLBL_InitialTemperature() As System.Windows.Forms.Label Implements JUNCTION.iCommonJunctionForm.cLBL_InitialTemperature
    Get

      Return Me.LBL_InitialTemperature

    End Get
  End Property

  ''' <summary>
  ''' Callers using this member receive the Notes tab page.
  ''' </summary>
  Public ReadOnly Property cTab_Specs() As RENVEVIATabPage Implements JUNCTION.iCommonJunctionForm.cTab_Specs
    Get

      Return Me.TAB_Notes

    End Get
  End Property


  Public ReadOnly Property cTXT_DesignFactorJct() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_DesignFactorJct
    Get

      Return Me.TXT_DesignFactorJct

    End Get
  End Property


  Public ReadOnly Property cTXT_Elevation() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_Elevation
    Get

      Return Me.TXT_Elevation

    End Get
  End Property

  Public ReadOnly Property cTXT_ElevationOut() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_ElevationOut
    Get

      Return Me.TXT_ElevationOut

    End Get
  End Property

  Public ReadOnly Property cTXT_InitialPressure() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_InitialPressure
    Get

      Return Me.TXT_InitialPressure

    End Get
  End Property

  Public ReadOnly Property cTXT_InitialTemperature() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_InitialTemperature
    Get

      Return Me.TXT_InitialTemperature

    End Get
  End Property

  Public ReadOnly Property cTXT_Notes() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_Notes
    Get

      Return Me.TXT_Notes

    End Get
  End Property

  Public ReadOnly Property cOPT_InitialPressureHead() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_InitialPressureHead
    Get

      Return Me.OPT_InitialPressure_Head

    End Get
  End Property

  Public ReadOnly Property cOPT_InitialPressurePressure() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_InitialPressurePressure
    Get

      Return Me.OPT_InitialPressure_Pressure

    End Get
  End Property

  ''' <summary>
  ''' Each call returns a new RadioButton that is not on the form. A state set on one result is lost
  ''' by the next call and is never displayed.
  ''' </summary>
  Public ReadOnly Property cOPT_ApplyTransientIgnore() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_ApplyTransientIgnore
    Get

      Dim OPT_ApplyTransientIgnore As New System.Windows.Forms.RadioButton

      Return OPT_ApplyTransientIgnore

    End Get
  End Property

  Public ReadOnly Property cOPT_ApplyTransientNone() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_ApplyTransientNone
    Get

      Dim OPT_ApplyTransientNone As New System.Windows.Forms.RadioButton

      Return OPT_ApplyTransientNone

    End Get
  End Property

  Public ReadOnly Property cOPT_ApplyTransientInfinitePipe() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_ApplyTransientInfinitePipe
    Get

      Dim OPT_ApplyTransientInfinitePipe As New System.Windows.Forms.RadioButton

      Return OPT_ApplyTransientInfinitePipe

    End Get
  End Property

  Public ReadOnly Property cOPT_SpecialCondition_None() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_SpecialCondition_None
    Get

      Return Me.OPT_SpecialCondition_None

    End Get
  End Property

  ''' <summary>
  ''' Each call creates a new unattached button, like the transient accessors above. Alt2 below
  ''' instead maps to the form's no heat transfer option.
  ''' </summary>
  Public ReadOnly Property cOPT_SpecialCondition_Alt1() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_SpecialCondition_Alt1
    Get

      Dim OPT_SpecialCondition_Alt1 As New System.Windows.Forms.RadioButton

      Return OPT_SpecialCondition_Alt1

    End Get
  End Property

  Public ReadOnly Property cOPT_SpecialCondition_Alt2() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_SpecialCondition_Alt2
    Get

      ' Alt2 is the no heat transfer option, which ArrangeForm hides, with its frame, at high
      ' complexity.
      Return Me.OPT_SpecialCondition_NoHeatTransfer

    End Get
  End Property


#End Region

#Region "Pipe Methods"


  ''' <summary>
  ''' The base area accessors expose the controls that ArrangeForm positions under the loss model
  ''' frame.
  ''' </summary>
  Public ReadOnly Property cCMB_BaseAreaType() As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_BaseAreaType
    Get

      Return Me.CMB_BaseAreaType

    End Get
  End Property

  Public ReadOnly Property cTXT_UserBaseArea() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_UserBaseArea
    Get

      Return Me.TXT_UserBaseArea

    End Get
  End Property

  Public ReadOnly Property cCMB_UserBaseAreaUnits() As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_UserBaseAreaUnits
    Get

      Return Me.CMB_UserBaseAreaUnits

    End Get
  End Property

  Public ReadOnly Property cTXT_BaseArea() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_BaseArea
    Get

      Return Me.TXT_BaseArea

    End Get
  End Property

  Public ReadOnly Property cLBL_ConnectedPipe_Upstream() As System.Windows.Forms.Label Implements JUNCTION.iCommonJunctionForm.cLBL_ConnectedPipe_Upstream
    Get

      Return Me.LBL_ConnectedPipe_Upstream

    End Get
  End Property

  Public ReadOnly Property cLBL_ConnectedPipe_Downstream() As System.Windows.Forms.Label Implements JUNCTION.iCommonJunctionForm.cLBL_ConnectedPipe_Downstream
    Get

      Return Me.LBL_ConnectedPipe_Downstream

    End Get
  End Property

  Public ReadOnly Property cBTN_Constants() As System.Windows.Forms.Button Implements JUNCTION.iCommonJunctionForm.cBTN_Constants
    Get

      Return Me.BTN_Constants

    End Get
  End Property


  Public ReadOnly Property cTXT_Loss() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_Loss
    Get

      Return Me.TXT_Loss

    End Get
  End Property

  Public ReadOnly Property cLBL_Loss() As System.Windows.Forms.Label Implements JUNCTION.iCommonJunctionForm.cLBL_Loss
    Get

      Return Me.LBL_Loss

    End Get
  End Property

  ''' <summary>
  ''' The curve data interface members give shared curve code the graph, the loss model frame, the
  ''' equation image, the axis and update controls, and the constants grid.
  ''' </summary>
  Public ReadOnly Property cGRA_Curve() As RENVEVIAGraph Implements JUNCTION.iSpecWinCurveData.cGRA_Curve
    Get

      Return Me.GRA_Curve

    End Get
  End Property

  ''' <summary>
  ''' Holds the raw data object used during conversion. The form only stores and returns it.
  ''' </summary>
  Public Property cTempRawDataObj() As CRawDataSet Implements JUNCTION.iSpecWinCurveData.cTempRawDataObj
    '**************************************************************
    'DESC: Temporary Raw Data Object holder used for conversion
    '**************************************************************
    Get
      Return Me.TempRawDataObj
    End Get
    Set(ByVal Value As CRawDataSet)
      Me.TempRawDataObj = Value
    End Set
  End Property

  Public ReadOnly Property cFRM_LossModel() As System.Windows.Forms.GroupBox Implements JUNCTION.iSpecWinCurveData.cFRM_LossModel
    Get

      Return Me.FRM_LossModel

    End Get
  End Property

  Public ReadOnly Property cIMG_Equation() As System.Windows.Forms.PictureBox Implements JUNCTION.iSpecWinCurveData.cIMG_Equation
    Get

      Return Me.IMG_Equation

    End Get
  End Property

  Public ReadOnly Property cTXT_MaxAxisValue() As System.Windows.Forms.TextBox Implements JUNCTION.iSpecWinCurveData.cTXT_MaxAxisValue
    Get

      Return Me.TXT_MaxAxisValue

    End Get
  End Property

  Public ReadOnly Property cBTN_UpdateGraph() As System.Windows.Forms.Button Implements JUNCTION.iSpecWinCurveData.cBTN_UpdateGraph
    Get

      Return Me.BTN_UpdateGraph

    End Get
  End Property

  ''' <summary>
  ''' One property implements the data object member of both interfaces, so both always see the same
  ''' FormJctObj that SetFormObj created.
  ''' </summary>
  ReadOnly Property cFormJctObj() As CJctCommon Implements JUNCTION.iSpecWinCurveData.cFormJctObj, JUNCTION.iCommonJunctionForm.cFormJCTObj
    Get

      Return Me.FormJctObj

    End Get
  End Property

  Public ReadOnly Property cGRD_Constants() As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic Implements JUNCTION.iSpecWinCurveData.cGRD_Constants
    Get

      Return Me.GRD_Constants

    End Get
  End Property

  ''' <summary>
  ''' This is the same grid that ArrangeForm limits with SetGridMaxRows and whose tab it hides when
  ''' no automated sizing is used.
  ''' </summary>
  Public ReadOnly Property cGRD_LossMultiplier() As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic Implements JUNCTION.iSpecWinOptimization.cGRD_LossMultiplier
    Get

      Return Me.GRD_LossMultiplier

    End Get
  End Property

#End Region

#Region "Optimization Methods"


  ''' <summary>
  ''' The setter changes which object the form field refers to. It does not add the new combo to the
  ''' form or remove the old one.
  ''' </summary>
  Public Property cCMB_MultiplierDiameterUnits() As AFTComboBox Implements JUNCTION.iSpecWinOptimization.cCMB_MultiplierDiameterUnits
    Get

      Return Me.CMB_MultiplierDiameterUnits

    End Get
    Set(ByVal value As AFTComboBox)

      Me.CMB_MultiplierDiameterUnits = value


    End Set
  End Property

  ''' <summary>
  ''' Same pattern as above: assigning replaces the field reference only.
  ''' </summary>
  Public Property cLBL_OptionalColor() As System.Windows.Forms.Label Implements JUNCTION.iSpecWinOptimization.cLBL_OptionalColor
    Get

      Return Me.LBL_OptionalColor

    End Get
    Set(ByVal value As System.Windows.Forms.Label)

      Me.LBL_OptionalColor = value

    End Set
  End Property

  ''' <summary>
  ''' Private, so it can be reached only through the optimization interface. It reads and writes the
  ''' same field as the common junction interface's upstream pipe label, so a set here changes what
  ''' both return.
  ''' </summary>
  Private Property iSpecWinOptimization_cLBL_ConnectedPipe_Upstream() As System.Windows.Forms.Label Implements JUNCTION.iSpecWinOptimization.cLBL_ConnectedPipe_Upstream
    Get

      Return Me.LBL_ConnectedPipe_Upstream

    End Get
    Set(ByVal value As System.Windows.Forms.Label)

      Me.LBL_ConnectedPipe_Upstream = value
    End Set
  End Property

#End Region

End Class
