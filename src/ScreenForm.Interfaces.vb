' Implements three JUNCTION interfaces so shared junction code can drive this form: most members
' are thin properties that hand out its controls and state fields (junction indices, usage,
' raw-data file name, the working junction object), and a few radio-button properties hand out new
' unattached buttons. The rest lays out the form, sets up read-only mode, loads a custom junction
' entry and refreshes the constraint list. SetFormObj must run before TransferOptimizationData or
' LoadDataFromCustomObj, because both read FormJctObj.JScreen from the temporary CJctCommon it
' builds. LoadDataFromCustomObj fills FormJctObj and, when raw data exists, TempRawDataObj before
' Load_ScreenData reads the form state.
Partial Friend Class ScreenForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm, JUNCTION.iSpecWinCurveData, JUNCTION.iSpecWinOptimization

    Private WithEvents TXT_Notes As System.Windows.Forms.TextBox
    Public WithEvents _FRM_DesignAlerts As System.Windows.Forms.Panel
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents BTN_DAInvert As System.Windows.Forms.Button
    Public WithEvents BTN_DAAll As System.Windows.Forms.Button
    Public WithEvents BTN_DANone As System.Windows.Forms.Button
    Public WithEvents BTN_DAManager As System.Windows.Forms.Button
    Public WithEvents LST_DesignAlerts As AFTCheckedListBox

    ''' <summary>
    ''' Interface entry point that forwards to the form's own SetupFormBeforeLoad so callers holding
    ''' only the interface can prepare the form.
    ''' </summary>
    Sub cSetupFormBeforeLoad() Implements JUNCTION.iCommonJunctionForm.cSetupFormBeforeLoad
        SetupFormBeforeLoad()
    End Sub
    'connect iCommonJunctionForm
    Property cJumpToPipeIndex As Integer Implements JUNCTION.iCommonJunctionForm.cJumpToPipeIndex
        Get
            ' Each property in this block reads and writes the form's own field directly, so a
            ' value set through the interface is the same one the form's code sees.
            cJumpToPipeIndex = JumpToPipeIndex
        End Get
        Set(ByVal Value As Integer)
            JumpToPipeIndex = Value
        End Set
    End Property
    Property cJumpToJctIndex As Integer Implements JUNCTION.iCommonJunctionForm.cJumpToJctIndex
        Get
            cJumpToJctIndex = JumpToJctIndex
        End Get
        Set(ByVal Value As Integer)
            JumpToJctIndex = Value
        End Set
    End Property
    ReadOnly Property cCMB_CustomList As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_CustomList
        Get
            cCMB_CustomList = CMB_CustomList
        End Get
    End Property

    ReadOnly Property cCMB_Name As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_Name
        Get
            cCMB_Name = CMB_Name
        End Get
    End Property

    Property cCurrentJctIndex As Integer Implements JUNCTION.iCommonJunctionForm.cCurrentJctIndex
        Get
            cCurrentJctIndex = CurrentJctIndex
        End Get
        Set(ByVal Value As Integer)
            CurrentJctIndex = Value
        End Set
    End Property

    Property cFormUsage As specwinUsageEnum Implements JUNCTION.iCommonJunctionForm.cFormUsage
        Get
            cFormUsage = FormUsage
        End Get
        Set(ByVal Value As specwinUsageEnum)
            FormUsage = Value
        End Set
    End Property
    Property cRawDataFileName As String Implements JUNCTION.iCommonJunctionForm.cRawDataFileName
        Get
            cRawDataFileName = RawDataFileName
        End Get
        Set(ByVal Value As String)
            RawDataFileName = Value
        End Set
    End Property

    ReadOnly Property cTXT_JctNumber As TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_JctNumber
        Get
            cTXT_JctNumber = TXT_JctNumber
        End Get
    End Property
    ReadOnly Property cCHK_DefaultIconSize As CheckBox Implements JUNCTION.iCommonJunctionForm.cCHK_DefaultIconSize
        Get
            cCHK_DefaultIconSize = CHK_DefaultIconSize
        End Get
    End Property
    ReadOnly Property cCHK_DisplayName As CheckBox Implements JUNCTION.iCommonJunctionForm.cCHK_DisplayName
        Get
            cCHK_DisplayName = CHK_DisplayName
        End Get
    End Property
    ReadOnly Property cCHK_DisplayNumber As CheckBox Implements JUNCTION.iCommonJunctionForm.cCHK_DisplayNumber
        Get
            cCHK_DisplayNumber = CHK_DisplayNumber
        End Get
    End Property
    ReadOnly Property cCHK_ElevationSame As CheckBox Implements JUNCTION.iCommonJunctionForm.cCHK_ElevationSame
        Get
            cCHK_ElevationSame = CHK_ElevationSame
        End Get
    End Property
    ReadOnly Property cCMB_ElevationUnits As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_ElevationUnits
        Get
            cCMB_ElevationUnits = CMB_ElevationUnits
        End Get
    End Property
    ReadOnly Property cCMB_IconSize As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_IconSize
        Get
            cCMB_IconSize = CMB_IconSize
        End Get
    End Property
    ReadOnly Property cCMB_InitialPressureUnits As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_InitialPressureUnits
        Get
            cCMB_InitialPressureUnits = CMB_InitialPressureUnits
        End Get
    End Property
    ReadOnly Property cCMB_InitialTemperatureUnits As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_InitialTemperatureUnits
        Get
            cCMB_InitialTemperatureUnits = CMB_InitialTemperatureUnits
        End Get
    End Property
    ReadOnly Property cFRM_Icon As GroupBox Implements JUNCTION.iCommonJunctionForm.cFRM_Icon
        Get
            cFRM_Icon = FRM_Icon
        End Get
    End Property
    ReadOnly Property cIMG_Icon As PictureBox Implements JUNCTION.iCommonJunctionForm.cIMG_Icon
        Get
            cIMG_Icon = IMG_Icon
        End Get
    End Property
    ReadOnly Property cLBL_IconSize As Label Implements JUNCTION.iCommonJunctionForm.cLBL_IconSize
        Get
            cLBL_IconSize = LBL_IconSize
        End Get
    End Property
    ReadOnly Property cLBL_InitialTemperature As Label Implements JUNCTION.iCommonJunctionForm.cLBL_InitialTemperature
        Get
            cLBL_InitialTemperature = LBL_InitialTemperature
        End Get
    End Property
    ReadOnly Property cTab_Specs As RENVEVIATabPage Implements JUNCTION.iCommonJunctionForm.cTab_Specs
        Get
            ' The page handed out under the specs name is TAB_Notes, so interface callers that use
            ' cTab_Specs act on that page.
            cTab_Specs = TAB_Notes
        End Get
    End Property
    ReadOnly Property cTXT_DesignFactorJct As TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_DesignFactorJct
        Get
            cTXT_DesignFactorJct = TXT_DesignFactorJct
        End Get
    End Property

    ReadOnly Property cTXT_Elevation As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_Elevation
        Get
            cTXT_Elevation = TXT_Elevation
        End Get
    End Property
    ReadOnly Property cTXT_ElevationOut As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_ElevationOut
        Get
            cTXT_ElevationOut = TXT_ElevationOut
        End Get
    End Property
    ReadOnly Property cTXT_InitialPressure As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_InitialPressure
        Get
            cTXT_InitialPressure = TXT_InitialPressure
        End Get
    End Property
    ReadOnly Property cTXT_InitialTemperature As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_InitialTemperature
        Get
            cTXT_InitialTemperature = TXT_InitialTemperature
        End Get
    End Property
    ReadOnly Property cTXT_Notes As TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_Notes
        Get
            cTXT_Notes = TXT_Notes
        End Get
    End Property
    ReadOnly Property cOPT_InitialPressureHead As RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_InitialPressureHead
        Get
            cOPT_InitialPressureHead = OPT_InitialPressure_Head
        End Get
    End Property
    ReadOnly Property cOPT_InitialPressurePressure As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_InitialPressurePressure
        Get
            cOPT_InitialPressurePressure = OPT_InitialPressure_Pressure
        End Get
    End Property
    ReadOnly Property cOPT_ApplyTransientIgnore As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_ApplyTransientIgnore
        Get
            ' Each read builds a fresh RadioButton that is never added to the form, so a caller
            ' gets a different object on every access; values it sets show nowhere, and reads see
            ' only a new button's defaults. The next five properties behave the same way.
            cOPT_ApplyTransientIgnore = New RadioButton()
        End Get
    End Property
    ReadOnly Property cOPT_ApplyTransientNone As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_ApplyTransientNone
        Get
            cOPT_ApplyTransientNone = New RadioButton()
        End Get
    End Property
    ReadOnly Property cOPT_ApplyTransientInfinitePipe As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_ApplyTransientInfinitePipe
        Get
            cOPT_ApplyTransientInfinitePipe = New RadioButton
        End Get
    End Property
    ReadOnly Property cOPT_SpecialCondition_None As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_SpecialCondition_None
        Get
            cOPT_SpecialCondition_None = New RadioButton()
        End Get
    End Property
    ReadOnly Property cOPT_SpecialCondition_Alt1 As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_SpecialCondition_Alt1
        Get
            cOPT_SpecialCondition_Alt1 = New RadioButton()
        End Get
    End Property
    ReadOnly Property cOPT_SpecialCondition_Alt2 As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_SpecialCondition_Alt2
        Get
            cOPT_SpecialCondition_Alt2 = New RadioButton()
        End Get
    End Property
    ReadOnly Property cCMB_BaseAreaType As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_BaseAreaType
        Get
            cCMB_BaseAreaType = CMB_BaseAreaType
        End Get
    End Property
    ReadOnly Property cTXT_UserBaseArea As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_UserBaseArea
        Get
            cTXT_UserBaseArea = TXT_UserBaseArea
        End Get
    End Property
    ReadOnly Property cCMB_UserBaseAreaUnits As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_UserBaseAreaUnits
        Get
            cCMB_UserBaseAreaUnits = CMB_UserBaseAreaUnits
        End Get
    End Property
    ReadOnly Property cTXT_BaseArea As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_BaseArea
        Get
            cTXT_BaseArea = TXT_BaseArea
        End Get
    End Property
    ''' <summary>
    ''' One property serves both iSpecWinOptimization and iCommonJunctionForm; the setter swaps the
    ''' field only, so a label passed in is not placed on the form by this code.
    ''' </summary>
    Property cLBL_ConnectedPipe_Upstream As Windows.Forms.Label Implements JUNCTION.iSpecWinOptimization.cLBL_ConnectedPipe_Upstream, JUNCTION.iCommonJunctionForm.cLBL_ConnectedPipe_Upstream
        Get
            cLBL_ConnectedPipe_Upstream = LBL_ConnectedPipe_Upstream
        End Get
        Set(value As Windows.Forms.Label)
            LBL_ConnectedPipe_Upstream = value
        End Set
    End Property
    ReadOnly Property cLBL_ConnectedPipe_Downstream As Windows.Forms.Label Implements JUNCTION.iCommonJunctionForm.cLBL_ConnectedPipe_Downstream
        Get
            cLBL_ConnectedPipe_Downstream = LBL_ConnectedPipe_Downstream
        End Get
    End Property
    ReadOnly Property cBTN_Constants As Button Implements JUNCTION.iCommonJunctionForm.cBTN_Constants
        Get
            cBTN_Constants = BTN_Constants
        End Get
    End Property
    ReadOnly Property cTXT_Loss As TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_Loss
        Get
            cTXT_Loss = TXT_Loss
        End Get
    End Property
    ReadOnly Property cLBL_Loss As Label Implements JUNCTION.iCommonJunctionForm.cLBL_Loss
        Get
            cLBL_Loss = LBL_Loss
        End Get
    End Property
    'connect iSpecWinCurveData
    ReadOnly Property cGRA_Curve As RENVEVIAGraph Implements JUNCTION.iSpecWinCurveData.cGRA_Curve
        Get
            cGRA_Curve = GRA_Curve
        End Get
    End Property
    Property cTempRawDataObj As CRawDataSet Implements JUNCTION.iSpecWinCurveData.cTempRawDataObj
        Get
            cTempRawDataObj = TempRawDataObj
        End Get
        Set(Value As CRawDataSet)
            TempRawDataObj = Value
        End Set
    End Property
    ReadOnly Property cFRM_LossModel As GroupBox Implements JUNCTION.iSpecWinCurveData.cFRM_LossModel
        Get
            cFRM_LossModel = FRM_LossModel
        End Get
    End Property
    ReadOnly Property cIMG_Equation As PictureBox Implements JUNCTION.iSpecWinCurveData.cIMG_Equation
        Get
            cIMG_Equation = IMG_Equation
        End Get
    End Property
    ReadOnly Property cTXT_MaxAxisValue As TextBox Implements JUNCTION.iSpecWinCurveData.cTXT_MaxAxisValue
        Get
            cTXT_MaxAxisValue = TXT_MaxAxisValue
        End Get
    End Property
    ReadOnly Property cBTN_UpdateGraph As Button Implements JUNCTION.iSpecWinCurveData.cBTN_UpdateGraph
        Get
            cBTN_UpdateGraph = BTN_UpdateGraph
        End Get
    End Property
    ''' <summary>
    ''' Both interfaces get the same FormJctObj reference, so changes made through either are seen
    ''' by the other and by the form; it is Nothing until SetFormObj runs.
    ''' </summary>
    ReadOnly Property cFormJctObj As CJctCommon Implements JUNCTION.iSpecWinCurveData.cFormJctObj, JUNCTION.iCommonJunctionForm.cFormJCTObj
        Get
            cFormJctObj = FormJctObj
        End Get
    End Property
    ReadOnly Property cGRD_Constants As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic Implements JUNCTION.iSpecWinCurveData.cGRD_Constants
        Get
            cGRD_Constants = GRD_Constants
        End Get
    End Property

    'connect iSpecWinOptimization
    ReadOnly Property cGRD_LossMultiplier As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic Implements JUNCTION.iSpecWinOptimization.cGRD_LossMultiplier
        Get
            cGRD_LossMultiplier = GRD_LossMultiplier
        End Get
    End Property
    Public Property cCMB_MultiplierDiameterUnits As AFTComboBox Implements JUNCTION.iSpecWinOptimization.cCMB_MultiplierDiameterUnits
        Get
            cCMB_MultiplierDiameterUnits = CMB_MultiplierDiameterUnits
        End Get
        Set(value As AFTComboBox)
            CMB_MultiplierDiameterUnits = value
        End Set
    End Property
    Public Property cLBL_OptionalColor As Windows.Forms.Label Implements JUNCTION.iSpecWinOptimization.cLBL_OptionalColor
        Get
            cLBL_OptionalColor = LBL_OptionalColor
        End Get
        Set(value As Windows.Forms.Label)
            LBL_OptionalColor = value
        End Set
    End Property
    ''' <summary>
    ''' Any exception from DisposeControls is swallowed so that closing the form is never stopped by
    ''' a failure during cleanup.
    ''' </summary>
    Private Sub FrmClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            DisposeControls(Me)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Adjusts the designer layout by hiding controls that do not apply, moving others to close the
    ''' gaps, and showing or hiding tabs by sizing use and complexity level. Later position changes
    ''' depend on earlier ones, so the order of the steps matters.
    ''' </summary>
    Private Sub ArrangeForm()
        Dim i As Integer


        ' Caps GRD_LossMultiplier at a single row, then applies the common form styles with style
        ' 0.
        SetGridMaxRows(GRD_LossMultiplier, 1)
        SetFormStyles(Me, 0)

        ' A single elevation is used, so the in/out labels, the outlet box and the "same" check
        ' box are hidden and the elevation box and units are moved left into the smaller frame.
        LBL_ElevationIn.Visible = False
        LBL_ElevationOut.Visible = False
        TXT_ElevationOut.Visible = False
        CHK_ElevationSame.Visible = False


        TXT_Elevation.Left = 18
        CMB_ElevationUnits.Left = 85

        FRM_Elevation.Height = 51

        FRM_LossModel.Text = "Subsonic Loss Model"
        FRM_RestrictedArea.Text = "C&dA (for Sonic Choking - optional)"
        OPT_InitialPressure_Head.Visible = False
        OPT_InitialPressure_Pressure.Visible = False

        ' When no automated sizing is in use, the sizing tab either becomes a cost-only tab (full
        ' cost mode) or is hidden, and the constraint controls are hidden either way; when sizing
        ' is in use the tab is hidden instead.
        If IsAutomatedSizingUsedAny() = False Then
            If FORMMDI.costcalcMode = costcalcmodeEnum.costcalcFullCost Then
                TAB_Sizing.Text = "Cost"
                OPT_IncludeCost_DoNotInclude.Text = "Do Not Inclu&de Cost in &Report"
                OPT_IncludeCost_CostReportOnly.Text = "Include Cost in &Report"
                OPT_IncludeCost_All.Visible = False
                ' The frame shrinks by 20 to take up the space of the hidden OPT_IncludeCost_All
                ' option.
                FRM_Optimize.Height = FRM_Optimize.Height - 20
                FRM_Optimize.Text = "Cost Report"
            Else
                TAB_Sizing.TabVisible = False
            End If
            LST_Constraints.Visible = False
            LBL_Constraints.Visible = False
            BTN_SizingSummary.Visible = False
            BTN_Constraints.Visible = False

            BTN_SelectConstraint_All.Visible = False
            BTN_SelectConstraint_None.Visible = False
            BTN_SelectConstraint_Invert.Visible = False

            ' Moves the cost list down, fixes its height and places the set-cost button 6 below
            ' it; for example, a list that starts at Top 40 moves to 48 and the button goes to 48
            ' + 212 + 6 = 266.
            LBL_CostDBDesc.Top = LBL_CostDBDesc.Top + 8
            LST_CostsInfo.Top = LST_CostsInfo.Top + 8
            LST_CostsInfo.Height = 212
            BTN_SetJctCost.Top = LST_CostsInfo.Top + LST_CostsInfo.Height + 6

            TAB_Curve_LossMultipliers.TabVisible = False

        Else
            TAB_Sizing.TabVisible = False

        End If


        ' SetTabStopsInAFTListBox sets a single tab stop at 50 for the cost list; its return value
        ' goes into i and is not read again.
        i = SetTabStopsInAFTListBox(LST_CostsInfo, New Integer() {50})
        ' At a complexity level of 100 or more the design alerts and sizing tabs and the
        ' temperature inputs are hidden, the pressure inputs move down 5, and the design and icon
        ' frames are stacked 7 apart below the resized pressure frame; FRM_Design is placed first
        ' because FRM_Icon's Top is computed from it.
        If ComplexityLevel >= 100 Then
            TAB_DesignAlerts.TabVisible = False
            TAB_Sizing.TabVisible = False
            LBL_InitialTemperature.Visible = False
            TXT_InitialTemperature.Visible = False
            CMB_InitialTemperatureUnits.Visible = False
            TXT_InitialPressure.Top = TXT_InitialPressure.Top + 5
            CMB_InitialPressureUnits.Top = CMB_InitialPressureUnits.Top + 5
            FRM_InitialPressure.Height = FRM_Display.Height
            FRM_Design.Top = FRM_InitialPressure.Top + FRM_InitialPressure.Height + 7
            FRM_Icon.Top = FRM_Design.Top + FRM_Design.Height + 7

        End If

        ' Sets the first tab as selected after the layout changes so the form opens on it.
        TAB_Specs.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Stored in mvarFormUsage; setting global-edit usage hides the status tab, and setting any
    ''' other value afterwards leaves that tab hidden.
    ''' </summary>
    Property FormUsage() As specwinUsageEnum
        Get
            FormUsage = mvarFormUsage
        End Get
        Set(ByVal Value As specwinUsageEnum)
            mvarFormUsage = Value
            If mvarFormUsage = specwinUsageEnum.specwinUsageGlobalEdit Then
                TAB_Status.TabVisible = False
            End If
        End Set
    End Property
    ''' <summary>
    ''' Replaces the working junction object with a new temporary CJctCommon set up for type code
    ''' 14; whatever FormJctObj held before is dropped, not copied.
    ''' </summary>
    Private Sub SetFormObj()
        FormJctObj = Nothing

        FormJctObj = New CJctCommon
        FormJctObj.ThisIsATempObj = True
        FormJctObj.InitializeJctType(14)

    End Sub
    ''' <summary>
    ''' Copies the chosen cost option into the screen part of FormJctObj as OptimizeFlag 0, 2 or 3.
    ''' The options are tested in order and the first checked one wins; if none is checked the flag
    ''' keeps its prior value.
    ''' </summary>
    Private Sub TransferOptimizationData()
        Dim JScreen As CJctScreen
        ' In EXE_Mode each failing statement is skipped and the method carries on, so with no
        ' FormJctObj the flag is simply not written; in other modes the error reaches the caller.
        If EXE_Mode Then
            On Error Resume Next
        End If
        JScreen = FormJctObj.JScreen
        If OPT_IncludeCost_DoNotInclude.Checked = True Then
            JScreen.OptimizeFlag = 0
        ElseIf OPT_IncludeCost_CostReportOnly.Checked Then
            JScreen.OptimizeFlag = 2
        ElseIf OPT_IncludeCost_All.Checked = True Then
            JScreen.OptimizeFlag = 3
        End If
        ' Only the local reference is cleared; the screen object stays owned by FormJctObj.
        JScreen = Nothing


    End Sub
    ''' <summary>
    ''' Turns the form into a view: OK is hidden, Cancel becomes Close, jumping and the same-as and
    ''' custom-list pickers are disabled.
    ''' </summary>
    Private Sub SetupReadOnly()
        BTN_OK.Visible = False
        BTN_Cancel.Text = "Close"
        BTN_Jump.Enabled = False

        CMB_SameAs.Enabled = False
        LBL_SameAs.Enabled = False
        CMB_CustomList.Enabled = False
        LBL_CustomList.Enabled = False

        ' The read-only label is put where the hidden OK button was so it fills the same place in
        ' the button row.
        With LBL_ReadOnly
            .Left = BTN_OK.Left
            .Top = BTN_OK.Top
            .Visible = True
        End With

    End Sub
    ''' <summary>
    ''' Interface entry point for editing a custom junction entry; the index is passed on by
    ''' reference to LoadDataFromCustomObj.
    ''' </summary>
    Friend Sub ShowCustomJctEdit(ByRef CustomIndex As Integer) Implements JUNCTION.iCommonJunctionForm.cShowCustomJctEdit
        If EXE_Mode Then
            On Error Resume Next
        End If
        LoadDataFromCustomObj(CustomIndex)
    End Sub

    ''' <summary>
    ''' Fills the form from the custom junction entry at CustomIndex: FormJctObj takes the entry's
    ''' data and custom name, the cost option is written into it, raw data is parsed into
    ''' TempRawDataObj if any, and then Load_ScreenData fills the controls.
    ''' </summary>
    Private Sub LoadDataFromCustomObj(ByRef CustomIndex As Integer)
        Dim Columns As Integer
        Dim RowCount As Integer
        Dim TempStr As String

        If EXE_Mode Then
            On Error Resume Next
        End If

        ' LoadFlag stays True while the controls are being filled and is cleared only after
        ' Load_ScreenData returns.
        LoadFlag = True

        With CustomJctObj(CustomIndex)
            ' Columns is passed while still 0, with an empty string; SetUpCustomData is paired
            ' with UnloadCustomData at the end of this With block.
            .SetUpCustomData(Columns, "")
            FormJctObj.SetInternalToCustomJct(CustomJctObj(CustomIndex))
            FormJctObj.CustomName = CustomJctObj(CustomIndex).CustomName
            ' Runs after SetInternalToCustomJct so the current cost option is written into the
            ' newly loaded data rather than being replaced by it.
            TransferOptimizationData()

            ' Only when the entry has raw data is TempRawDataObj replaced by a new set built by
            ' parsing the entry's dataset text; without raw data the previous TempRawDataObj is
            ' kept. The file name and RefKey are both set to "None".
            If .IsThereRawData(1) Then
                TempRawDataObj = Nothing
                TempRawDataObj = New CRawDataSet
                FormJctObj.RawDataFileName = "None"
                TempStr = CustomJctObj(CustomIndex)(1).BuildDataSetData(True) 'get the rawdata import file
                ' Parsing starts at RowCount 1; the variable is passed by reference to
                ' ParseDataSetData.
                RowCount = 1
                TempRawDataObj.ParseDataSetData(TempStr, RowCount, True)
                TempRawDataObj.RefKey = "None"
            End If

            .UnloadCustomData()
        End With

        Load_ScreenData()
        LoadFlag = False
        ' When the highlight state is -1, ToggleHighlightTwice is called after the new values are
        ' in the controls.
        If HighlightOn = -1 Then
            ToggleHighlightTwice()
        End If

    End Sub
    ''' <summary>
    ''' Opens the constraint dialog modally, then rebuilds LST_Constraints for this junction type
    ''' and checks again every previously checked constraint that is still in the new list.
    ''' </summary>
    Private Sub BTN_Constraints_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Constraints.Click
        Dim i As Integer
        Dim formSelect As GeneralJunctionOptimizationForm
        Dim TempStr(1) As String
        Dim j As Integer
        Dim TempCount As Integer
        If EXE_Mode Then
            On Error Resume Next
        End If

        ' ShowDialog blocks until the dialog closes, and the form is disposed right after because
        ' a dialog shown this way is not disposed on close.
        formSelect = New GeneralJunctionOptimizationForm
        formSelect.ShowDialog(Me)
        formSelect.Dispose()

        ' Saves the names of the checked items before the list is reloaded. TempStr is filled from
        ' index 1 and index 0 is never used; for example, if items 0 and 3 are checked, TempCount
        ' ends at 2 with their names in TempStr(1) and TempStr(2).
        TempCount = 0
        With LST_Constraints
            For i = 0 To .AFTList.Count - 1
                If .GetItemChecked(i) Then
                    TempCount = TempCount + 1
                    ReDim Preserve TempStr(TempCount)
                    TempStr(TempCount) = LST_Constraints.AFTList(i).Name
                End If
            Next i
        End With


        ' Reloading replaces the list contents, so the select all/none/invert buttons are enabled
        ' only when at least one constraint is listed.
        Optimization.JctConstraints.LoadConstraintList(LST_Constraints, FormJctObj.JctType)
        BTN_SelectConstraint_All.Enabled = LST_Constraints.AFTList.Count > 0
        BTN_SelectConstraint_None.Enabled = LST_Constraints.AFTList.Count > 0
        BTN_SelectConstraint_Invert.Enabled = LST_Constraints.AFTList.Count > 0

        ' Names no longer in the reloaded list are skipped, so only constraints that are still in
        ' the list are checked again.
        If TempCount > 0 Then
            For j = 1 To TempCount
                If ItemIsInList(LST_Constraints, TempStr(j)) Then
                    SelectItemInList(LST_Constraints, TempStr(j), 0, True)
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Shows the sizing summary modally and disposes it once it closes.
    ''' </summary>
    Private Sub BTN_SizingSummary_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SizingSummary.Click
        Dim formSize As OptSummaryForm
        formSize = New OptSummaryForm
        formSize.ShowDialog(Me)
        formSize.Dispose()
    End Sub

End Class
