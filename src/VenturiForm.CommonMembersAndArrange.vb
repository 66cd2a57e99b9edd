' Connects the venturi junction's specification window to shared junction code. Properties
' implementing three interfaces return this form's controls and state, so shared routines can read
' and fill them without knowing the concrete form type. ArrangeForm adapts the shared layout for a
' venturi: one elevation, no choice between head and pressure, and sizing and cost tabs shown or
' hidden by mode. SetFormObj builds the temporary junction object that the load, cost and
' optimization routines read and write. LoadDataFromCustomObj copies a stored custom junction and
' its raw curve data into that object, then refills the controls.
Partial Class VenturiForm
    Inherits System.Windows.Forms.Form
    Implements CodeBase.JUNCTION.iCommonJunctionForm
    Implements JUNCTION.iSpecWinCurveData
    Implements JUNCTION.iSpecWinOptimization

    ''' <summary>
    ''' Design-alert panel, list and its invert/all/none/manager buttons; declared WithEvents so
    ''' Handles clauses elsewhere in the class can attach to their events.
    ''' </summary>
    Public WithEvents _FRM_DesignAlerts As System.Windows.Forms.Panel
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents BTN_DAInvert As System.Windows.Forms.Button
    Public WithEvents BTN_DAAll As System.Windows.Forms.Button
    Public WithEvents BTN_DANone As System.Windows.Forms.Button
    Public WithEvents BTN_DAManager As System.Windows.Forms.Button
    Public WithEvents LST_DesignAlerts As CodeBase.AFTCheckedListBox

    ''' <summary>
    ''' Lets shared junction code start the form's pre-load setup through the interface without
    ''' knowing it is a venturi form.
    ''' </summary>
    Public Sub cSetupFormBeforeLoad() Implements CodeBase.JUNCTION.iCommonJunctionForm.cSetupFormBeforeLoad
        SetupFormBeforeLoad()
    End Sub

    ''' <summary>
    ''' The c-prefixed properties below are thin pass-throughs: each getter returns the matching
    ''' control or field, and each setter writes straight to it, with no validation or conversion.
    ''' </summary>
    Public Property cJumpToPipeIndex As Integer Implements CodeBase.JUNCTION.iCommonJunctionForm.cJumpToPipeIndex
        Get
            Return JumpToPipeIndex
        End Get
        Set(value As Integer)
            JumpToPipeIndex = value
        End Set
    End Property

    Public Property cJumpToJctIndex As Integer Implements CodeBase.JUNCTION.iCommonJunctionForm.cJumpToJctIndex
        Get
            Return JumpToJctIndex
        End Get
        Set(value As Integer)
            JumpToJctIndex = value
        End Set
    End Property

    Public ReadOnly Property cCMB_CustomList As CodeBase.AFTComboBox Implements CodeBase.JUNCTION.iCommonJunctionForm.cCMB_CustomList
        Get
            Return CMB_CustomList
        End Get
    End Property

    Public ReadOnly Property cCMB_Name As CodeBase.AFTComboBox Implements CodeBase.JUNCTION.iCommonJunctionForm.cCMB_Name
        Get
            Return CMB_Name
        End Get
    End Property

    Public Property cCurrentJctIndex As Integer Implements CodeBase.JUNCTION.iCommonJunctionForm.cCurrentJctIndex
        Get
            Return CurrentJctIndex
        End Get
        Set(value As Integer)
            CurrentJctIndex = value
        End Set
    End Property

    ''' <summary>
    ''' Writing through this interface goes through the FormUsage setter below, so global-edit mode
    ''' hides the status tab here too.
    ''' </summary>
    Public Property cFormUsage As CodeBase.GlobalMod.specwinUsageEnum Implements CodeBase.JUNCTION.iCommonJunctionForm.cFormUsage
        Get
            Return FormUsage
        End Get
        Set(value As CodeBase.GlobalMod.specwinUsageEnum)
            FormUsage = value
        End Set
    End Property

    Public Property cRawDataFileName As String Implements CodeBase.JUNCTION.iCommonJunctionForm.cRawDataFileName
        Get
            Return RawDataFileName
        End Get
        Set(value As String)
            RawDataFileName = value
        End Set
    End Property

    Public ReadOnly Property cTXT_JctNumber As System.Windows.Forms.TextBox Implements CodeBase.JUNCTION.iCommonJunctionForm.cTXT_JctNumber
        Get
            Return TXT_JctNumber
        End Get
    End Property

    Public ReadOnly Property cCHK_DefaultIconSize As System.Windows.Forms.CheckBox Implements CodeBase.JUNCTION.iCommonJunctionForm.cCHK_DefaultIconSize
        Get
            Return CHK_DefaultIconSize
        End Get
    End Property

    Public ReadOnly Property cCHK_DisplayName As System.Windows.Forms.CheckBox Implements CodeBase.JUNCTION.iCommonJunctionForm.cCHK_DisplayName
        Get
            Return CHK_DisplayName
        End Get
    End Property

    Public ReadOnly Property cCHK_DisplayNumber As System.Windows.Forms.CheckBox Implements CodeBase.JUNCTION.iCommonJunctionForm.cCHK_DisplayNumber
        Get
            Return CHK_DisplayNumber
        End Get
    End Property

    Public ReadOnly Property cCHK_ElevationSame As System.Windows.Forms.CheckBox Implements CodeBase.JUNCTION.iCommonJunctionForm.cCHK_ElevationSame
        Get
            Return CHK_ElevationSame
        End Get
    End Property

    Public ReadOnly Property cCMB_ElevationUnits As CodeBase.AFTComboBox Implements CodeBase.JUNCTION.iCommonJunctionForm.cCMB_ElevationUnits
        Get
            Return CMB_ElevationUnits
        End Get
    End Property

    Public ReadOnly Property cCMB_IconSize As CodeBase.AFTComboBox Implements CodeBase.JUNCTION.iCommonJunctionForm.cCMB_IconSize
        Get
            Return CMB_IconSize
        End Get
    End Property

    Public ReadOnly Property cCMB_InitialPressureUnits As CodeBase.AFTComboBox Implements CodeBase.JUNCTION.iCommonJunctionForm.cCMB_InitialPressureUnits
        Get
            Return CMB_InitialPressureUnits
        End Get
    End Property

    Public ReadOnly Property cCMB_InitialTemperatureUnits As CodeBase.AFTComboBox Implements CodeBase.JUNCTION.iCommonJunctionForm.cCMB_InitialTemperatureUnits
        Get
            Return CMB_InitialTemperatureUnits
        End Get
    End Property

    Public ReadOnly Property cFormJCTObj As CJctCommon Implements JUNCTION.iCommonJunctionForm.cFormJCTObj
        Get
            Return FormJctObj
        End Get
    End Property

    Public ReadOnly Property cFRM_Icon As System.Windows.Forms.GroupBox Implements CodeBase.JUNCTION.iCommonJunctionForm.cFRM_Icon
        Get
            Return FRM_Icon
        End Get
    End Property

    Public ReadOnly Property cIMG_Icon As System.Windows.Forms.PictureBox Implements CodeBase.JUNCTION.iCommonJunctionForm.cIMG_Icon
        Get
            Return IMG_Icon
        End Get
    End Property

    Public ReadOnly Property cLBL_IconSize As System.Windows.Forms.Label Implements CodeBase.JUNCTION.iCommonJunctionForm.cLBL_IconSize
        Get
            Return LBL_IconSize
        End Get
    End Property

    Public ReadOnly Property cLBL_InitialTemperature As System.Windows.Forms.Label Implements CodeBase.JUNCTION.iCommonJunctionForm.cLBL_InitialTemperature
        Get
            Return LBL_InitialTemperature
        End Get
    End Property

    Public ReadOnly Property cTab_Specs As CodeBase.RENVEVIATabPage Implements CodeBase.JUNCTION.iCommonJunctionForm.cTab_Specs
        Get
            ' Returns the notes tab page, not the specs tab control, to callers of the interface.
            Return TAB_Notes
        End Get
    End Property

    Public ReadOnly Property cTXT_DesignFactorJct As System.Windows.Forms.TextBox Implements CodeBase.JUNCTION.iCommonJunctionForm.cTXT_DesignFactorJct
        Get
            Return TXT_DesignFactorJct
        End Get
    End Property

    Public ReadOnly Property cTXT_Elevation As System.Windows.Forms.TextBox Implements CodeBase.JUNCTION.iCommonJunctionForm.cTXT_Elevation
        Get
            Return TXT_Elevation
        End Get
    End Property

    Public ReadOnly Property cTXT_ElevationOut As System.Windows.Forms.TextBox Implements CodeBase.JUNCTION.iCommonJunctionForm.cTXT_ElevationOut
        Get
            Return TXT_ElevationOut
        End Get
    End Property

    Public ReadOnly Property cTXT_InitialPressure As System.Windows.Forms.TextBox Implements CodeBase.JUNCTION.iCommonJunctionForm.cTXT_InitialPressure
        Get
            Return TXT_InitialPressure
        End Get
    End Property

    Public ReadOnly Property cTXT_InitialTemperature As System.Windows.Forms.TextBox Implements CodeBase.JUNCTION.iCommonJunctionForm.cTXT_InitialTemperature
        Get
            Return TXT_InitialTemperature
        End Get
    End Property

    Public ReadOnly Property cTXT_Notes As System.Windows.Forms.TextBox Implements CodeBase.JUNCTION.iCommonJunctionForm.cTXT_Notes
        Get
            Return TXT_Notes
        End Get
    End Property

    Public ReadOnly Property cOPT_InitialPressureHead As System.Windows.Forms.RadioButton Implements CodeBase.JUNCTION.iCommonJunctionForm.cOPT_InitialPressureHead
        Get
            Return OPT_InitialPressure_Head
        End Get
    End Property

    Public ReadOnly Property cOPT_InitialPressurePressure As System.Windows.Forms.RadioButton Implements CodeBase.JUNCTION.iCommonJunctionForm.cOPT_InitialPressurePressure
        Get
            Return OPT_InitialPressure_Pressure
        End Get
    End Property

    Public ReadOnly Property cOPT_ApplyTransientIgnore As System.Windows.Forms.RadioButton Implements CodeBase.JUNCTION.iCommonJunctionForm.cOPT_ApplyTransientIgnore
        Get
            ' Each read creates a new RadioButton that is not placed on this form, so whatever a
            ' caller sets on it shows nowhere and is gone after the call; the same holds for the
            ' other transient and special-condition options below.
            Return New RadioButton()
        End Get
    End Property

    Public ReadOnly Property cOPT_ApplyTransientNone As System.Windows.Forms.RadioButton Implements CodeBase.JUNCTION.iCommonJunctionForm.cOPT_ApplyTransientNone
        Get
            Return New RadioButton()
        End Get
    End Property

    Public ReadOnly Property cOPT_ApplyTransientInfinitePipe As System.Windows.Forms.RadioButton Implements CodeBase.JUNCTION.iCommonJunctionForm.cOPT_ApplyTransientInfinitePipe
        Get
            Return New RadioButton()
        End Get
    End Property

    Public ReadOnly Property cOPT_SpecialCondition_None As System.Windows.Forms.RadioButton Implements CodeBase.JUNCTION.iCommonJunctionForm.cOPT_SpecialCondition_None
        Get
            Return New RadioButton()
        End Get
    End Property

    Public ReadOnly Property cOPT_SpecialCondition_Alt1 As System.Windows.Forms.RadioButton Implements CodeBase.JUNCTION.iCommonJunctionForm.cOPT_SpecialCondition_Alt1
        Get
            Return New RadioButton()
        End Get
    End Property

    Public ReadOnly Property cOPT_SpecialCondition_Alt2 As System.Windows.Forms.RadioButton Implements CodeBase.JUNCTION.iCommonJunctionForm.cOPT_SpecialCondition_Alt2
        Get
            Return New RadioButton()
        End Get
    End Property

    Public ReadOnly Property cCMB_BaseAreaType As AFTComboBox Implements CodeBase.JUNCTION.iCommonJunctionForm.cCMB_BaseAreaType
        Get
            Return CMB_BaseAreaType
        End Get
    End Property

    Public ReadOnly Property cTXT_UserBaseArea As TextBox Implements CodeBase.JUNCTION.iCommonJunctionForm.cTXT_UserBaseArea
        Get
            Return TXT_UserBaseArea
        End Get
    End Property

    Public ReadOnly Property cCMB_UserBaseAreaUnits As AFTComboBox Implements CodeBase.JUNCTION.iCommonJunctionForm.cCMB_UserBaseAreaUnits
        Get
            Return CMB_UserBaseAreaUnits
        End Get
    End Property

    Public ReadOnly Property cTXT_BaseArea As TextBox Implements CodeBase.JUNCTION.iCommonJunctionForm.cTXT_BaseArea
        Get
            Return TXT_BaseArea
        End Get
    End Property


    ''' <summary>
    ''' One property implements the upstream-pipe label member of two interfaces, so both views get
    ''' and replace the same label field.
    ''' </summary>
    Public Property cLBL_ConnectedPipe_Upstream As System.Windows.Forms.Label Implements CodeBase.JUNCTION.iSpecWinOptimization.cLBL_ConnectedPipe_Upstream, JUNCTION.iCommonJunctionForm.cLBL_ConnectedPipe_Upstream
        Get
            Return LBL_ConnectedPipe_Upstream
        End Get
        Set(value As System.Windows.Forms.Label)
            LBL_ConnectedPipe_Upstream = value
        End Set
    End Property

    Public ReadOnly Property cLBL_ConnectedPipe_Downstream As System.Windows.Forms.Label Implements CodeBase.JUNCTION.iCommonJunctionForm.cLBL_ConnectedPipe_Downstream
        Get
            Return LBL_ConnectedPipe_Downstream
        End Get
    End Property

    Public ReadOnly Property cBTN_Constants As System.Windows.Forms.Button Implements CodeBase.JUNCTION.iCommonJunctionForm.cBTN_Constants
        Get
            Return BTN_Constants
        End Get
    End Property

    Public ReadOnly Property cTXT_Loss As System.Windows.Forms.TextBox Implements CodeBase.JUNCTION.iCommonJunctionForm.cTXT_Loss
        Get
            Return TXT_Loss
        End Get
    End Property

    Public ReadOnly Property cLBL_Loss As System.Windows.Forms.Label Implements CodeBase.JUNCTION.iCommonJunctionForm.cLBL_Loss
        Get
            Return LBL_Loss
        End Get
    End Property

    Public ReadOnly Property cGRA_Curve As RENVEVIAGraph Implements iSpecWinCurveData.cGRA_Curve
        Get
            Return GRA_Curve
        End Get
    End Property

    Public Property cTempRawDataObj As CRawDataSet Implements iSpecWinCurveData.cTempRawDataObj
        Get
            Return TempRawDataObj
        End Get
        Set(ByVal value As CRawDataSet)
            TempRawDataObj = value
        End Set
    End Property

    Public ReadOnly Property cFRM_LossModel As System.Windows.Forms.GroupBox Implements CodeBase.JUNCTION.iSpecWinCurveData.cFRM_LossModel
        Get
            Return FRM_LossModel
        End Get
    End Property

    Public ReadOnly Property cIMG_Equation As System.Windows.Forms.PictureBox Implements CodeBase.JUNCTION.iSpecWinCurveData.cIMG_Equation
        Get
            Return IMG_Equation
        End Get
    End Property

    Public ReadOnly Property cTXT_MaxAxisValue As System.Windows.Forms.TextBox Implements CodeBase.JUNCTION.iSpecWinCurveData.cTXT_MaxAxisValue
        Get
            Return TXT_MaxAxisValue
        End Get
    End Property

    Public ReadOnly Property cBTN_UpdateGraph As System.Windows.Forms.Button Implements CodeBase.JUNCTION.iSpecWinCurveData.cBTN_UpdateGraph
        Get
            Return BTN_UpdateGraph
        End Get
    End Property

    ''' <summary>
    ''' Private, but still reachable through the curve-data interface; it hands back the same
    ''' FormJctObj as cFormJCTObj.
    ''' </summary>
    Private ReadOnly Property cFormJctObj1 As CJctCommon Implements iSpecWinCurveData.cFormJctObj
        Get
            Return FormJctObj
        End Get
    End Property

    Public ReadOnly Property cGRD_Constants As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic Implements iSpecWinCurveData.cGRD_Constants
        Get
            Return GRD_Constants
        End Get
    End Property


    Public ReadOnly Property cGRD_LossMultiplier As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic Implements JUNCTION.iSpecWinOptimization.cGRD_LossMultiplier
        Get
            Return GRD_LossMultiplier
        End Get
    End Property

    Public Property cCMB_MultiplierDiameterUnits As AFTComboBox Implements iSpecWinOptimization.cCMB_MultiplierDiameterUnits
        Get
            Return CMB_MultiplierDiameterUnits
        End Get
        Set(value As AFTComboBox)
            CMB_MultiplierDiameterUnits = value
        End Set
    End Property

    Public Property cLBL_OptionalColor As System.Windows.Forms.Label Implements iSpecWinOptimization.cLBL_OptionalColor
        Get
            Return LBL_OptionalColor
        End Get
        Set(value As System.Windows.Forms.Label)
            LBL_OptionalColor = value
        End Set
    End Property

    ''' <summary>
    ''' Disposes the form's controls on closing; any exception from that is caught and dropped, so
    ''' closing continues even if disposal fails partway.
    ''' </summary>
    Private Sub FrmClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            CommonControls.DisposeControls(Me)
        Catch ex As Exception

        End Try
    End Sub

#Region "Arrange Form"
    Private Sub ArrangeForm()

        ' Caps the loss-multiplier grid at a single row before the common form styles are applied.
        CommonControls.SetGridMaxRows(GRD_LossMultiplier, 1)
        CommonControls.SetFormStyles(Me, 0)

        ' A venturi has one elevation, so the inlet/outlet labels, the outlet box and the 'same'
        ' checkbox are hidden, the remaining box and its units combo move left, and the frame
        ' shrinks to 51 to fit one row.
        LBL_ElevationIn.Visible = False
        LBL_ElevationOut.Visible = False
        TXT_ElevationOut.Visible = False
        CHK_ElevationSame.Visible = False
        TXT_Elevation.Left = 18
        CMB_ElevationUnits.Left = 85
        FRM_Elevation.Height = 51

        FRM_LossModel.Text = "Subsonic Loss Model"
        FRM_RestrictedArea.Text = "Cd&A (for Sonic Choking - Optional)"

        ' Both head/pressure choices are hidden, so the user cannot switch the initial-pressure
        ' mode on this form.
        OPT_InitialPressure_Head.Visible = False
        OPT_InitialPressure_Pressure.Visible = False

        ' Without automated sizing, full-cost mode keeps the tab renamed Cost with a two-option
        ' report choice and a frame 20 shorter; any other cost mode hides the tab. With sizing in
        ' use, the sizing tab is hidden as well.
        If IsAutomatedSizingUsedAny() = False Then
            If FORMMDI.costcalcMode = costcalcmodeEnum.costcalcFullCost Then
                TAB_Sizing.Text = "Cost"
                OPT_IncludeCost_DoNotInclude.Text = "Do Not Inclu&de Cost in &Report"
                OPT_IncludeCost_CostReportOnly.Text = "Include Cost in &Report"
                OPT_IncludeCost_All.Visible = False

                FRM_Sizing.Height = FRM_Sizing.Height - 20
                FRM_Sizing.Text = "Cost Report"

            Else
                TAB_Sizing.TabVisible = False
            End If
            ' The constraint controls are hidden and the cost list is moved down 8 and set to
            ' height 212; the set-cost button then sits 6 below the list. For example, a list top
            ' of 40 becomes 48, which puts the button at 48 + 212 + 6 = 266.
            LST_Constraints.Visible = False
            LBL_Constraints.Visible = False
            BTN_SizingSummary.Visible = False
            BTN_Constraints.Visible = False
            BTN_SelectConstraint_All.Visible = False
            BTN_SelectConstraint_None.Visible = False
            BTN_SelectConstraint_Invert.Visible = False
            LBL_CostDBDesc.Top = LBL_CostDBDesc.Top + 8
            LST_CostsInfo.Top = LST_CostsInfo.Top + 8
            LST_CostsInfo.Height = 212
            BTN_SetJctCost.Top = LST_CostsInfo.Top + LST_CostsInfo.Height + 6

            ' The loss-multiplier tab is hidden only on the branch where no automated sizing is
            ' used.
            TAB_Curve_LossMultipliers.TabVisible = False
        Else
            TAB_Sizing.TabVisible = False
        End If

        ' Sets one tab stop at 50 in the cost list so its columns line up; the form then opens on
        ' the loss-model tab.
        CommonControls.SetTabStopsInAFTListBox(LST_CostsInfo, New Integer() {50})
        TAB_Specs.SelectedTab = TAB_LossModel


    End Sub

#End Region
#Region "Specwin UI modes"

    ''' <summary>
    ''' The getter returns the backing field. The setter hides the status tab only for global edit,
    ''' and choosing another usage later does not show the tab again.
    ''' </summary>
    Public Property FormUsage() As GlobalMod.specwinUsageEnum
        Get
            FormUsage = mvarFormUsage
        End Get
        Set(ByVal Value As GlobalMod.specwinUsageEnum)
            mvarFormUsage = Value
            If mvarFormUsage = specwinUsageEnum.specwinUsageGlobalEdit Then
                TAB_Status.TabVisible = False
            End If
        End Set
    End Property

#End Region

#Region "form variables and references"

    ''' <summary>
    ''' Replaces the form's junction object with a new one flagged as temporary and typed as a
    ''' venturi. The load, cost and optimization routines all act on this instance, so it must run
    ''' before them.
    ''' </summary>
    Private Sub SetFormObj()

        FormJctObj = Nothing
        FormJctObj = New CJctCommon
        FormJctObj.ThisIsATempObj = True
        FormJctObj.InitializeJctType(eFieldDataType.VenturiType)

    End Sub

#End Region


    ''' <summary>
    ''' Maps the cost radio buttons to the junction's OptimizeFlag. The first checked option in the
    ''' order shown wins, and if none is checked the flag keeps its previous value.
    ''' </summary>
    Private Sub TransferOptimizationData()
        ' The block is empty, so EXE_Mode changes nothing here and errors are not suppressed; the
        ' same applies to the matching blocks below.
        If EXE_Mode = True Then
            ' On Error Resume Next
        End If
        With FormJctObj.JVenturi
            If OPT_IncludeCost_DoNotInclude.Checked = True Then
                .OptimizeFlag = JCTOPTIMIZE.DOTNOTINCLUDECOST
            ElseIf OPT_IncludeCost_CostReportOnly.Checked = True Then
                .OptimizeFlag = JCTOPTIMIZE.INCLUDECOST_ONLYFORREPORT
            ElseIf OPT_IncludeCost_All.Checked = True Then
                .OptimizeFlag = JCTOPTIMIZE.INCLUDECOST_ALL
            End If
        End With
    End Sub


#Region "Load and unload data"

    ''' <summary>
    ''' Read-only mode drops OK and turns Cancel into Close, disables jump and the same-as and
    ''' custom-list pickers, and puts the read-only label where the OK button was.
    ''' </summary>
    Private Sub SetupReadOnly()
        BTN_OK.Visible = False
        BTN_Cancel.Text = "Close"
        BTN_Jump.Enabled = False
        CMB_SameAs.Enabled = False
        LBL_SameAs.Enabled = False
        CMB_CustomList.Enabled = False
        LBL_CustomList.Enabled = False
        With LBL_ReadOnly
            .Left = BTN_OK.Left
            .Top = BTN_OK.Top
            .Visible = True
        End With
    End Sub

    ''' <summary>
    ''' CustomIndex is passed ByRef but is only read in this routine. LoadFlag stays True from the
    ''' first copy until Load_VenturiData has filled the controls.
    ''' </summary>
    Private Sub LoadDataFromCustomObj(ByRef CustomIndex As Integer)
        Dim garbagevariable As Integer
        Dim Index As Integer
        Dim tempstring As String
        Dim WarningMessage As String = ""

        If EXE_Mode = True Then
            ' On Error Resume Next
        End If

        LoadFlag = True
        With CustomJctObj(CustomIndex)
            ' The custom entry is expanded with SetUpCustomData, copied into the form object, and
            ' released with UnloadCustomData at the end of the With block. Its count output and
            ' warning text are not used.
            Call .SetUpCustomData(garbagevariable, WarningMessage)
            FormJctObj.SetInternalToCustomJct(CustomJctObj(CustomIndex))
            FormJctObj.CustomName = CustomJctObj(CustomIndex).CustomName
            ' This runs after the copy, so the form's current cost radio choice overwrites the
            ' OptimizeFlag that came from the custom entry.
            Call TransferOptimizationData()
            ' If the custom entry has raw data in slot 1, a fresh raw data set is made by writing
            ' that slot out to text and parsing it back from position 1. Its file name and key are
            ' set to "None" because the data has no file behind it.
            If CustomJctObj(CustomIndex).IsThereRawData(1) = True Then
                TempRawDataObj = Nothing
                TempRawDataObj = New CRawDataSet
                FormJctObj.RawDataFileName = "None"
                tempstring = CustomJctObj(CustomIndex).Item(1).BuildDataSetData(True)
                Index = 1
                TempRawDataObj.ParseDataSetData(tempstring, Index, True)
                TempRawDataObj.RefKey = "None"
            End If
            Call .UnloadCustomData()

        End With


        Load_VenturiData()
        LoadFlag = False
        ' If highlighting is on (HighlightOn = -1), it is toggled twice so the highlight is
        ' redrawn for the newly loaded values.
        If HighlightOn = -1 Then
            ToggleHighlightTwice()
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Opens the optimization dialog modally, then rebuilds the constraint list while keeping the
    ''' user's checks on items that still exist.
    ''' </summary>
    Private Sub BTN_Constraints_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Constraints.Click
        Dim tempform As GeneralJunctionOptimizationForm
        Dim TempConstraintList As String() = New String(1) {}
        Dim Index As Integer
        Dim NumConstraints As Integer
        Dim Index1 As Integer

        If EXE_Mode = True Then
            ' On Error Resume Next
        End If

        tempform = New GeneralJunctionOptimizationForm
        tempform.ShowDialog(Me)

        ' Saves the checked names before the list is reloaded, in a 1-based array with slot 0
        ' unused that grows one slot per check. For example, checks at positions 0 and 3 give
        ' NumConstraints = 2, with the names in slots 1 and 2.
        With LST_Constraints
            NumConstraints = 0
            For Index = 0 To .AFTList.Count - 1
                If .GetItemChecked(Index) = True Then
                    NumConstraints = NumConstraints + 1
                    ReDim Preserve TempConstraintList(NumConstraints)
                    TempConstraintList(NumConstraints) = LST_Constraints.AFTList(Index).Name
                End If
            Next
        End With
        ' Reloads the list for this junction type, since the dialog may have added or removed
        ' constraints; this clears the previous checks.
        JctConstraints.LoadConstraintList(LST_Constraints, FormJctObj.JctType)

        ' The select all/none/invert buttons are enabled only when the reloaded list has at least
        ' one item.
        BTN_SelectConstraint_All.Enabled = (LST_Constraints.AFTList.Count > 0)
        BTN_SelectConstraint_None.Enabled = (LST_Constraints.AFTList.Count > 0)
        BTN_SelectConstraint_Invert.Enabled = (LST_Constraints.AFTList.Count > 0)


        ' Checks each saved name again only if it is still in the list; names of removed
        ' constraints are skipped.
        If NumConstraints > 0 Then
            For Index1 = 1 To NumConstraints
                If CommonControls.ItemIsInList(LST_Constraints, TempConstraintList(Index1)) = True Then
                    CommonControls.SelectItemInList(LST_Constraints, TempConstraintList(Index1), 0, True)
                End If
            Next
        End If
        Return
    End Sub

    Private Sub BTN_SizingSummary_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SizingSummary.Click
        Dim tempform As OptSummaryForm
        tempform = New OptSummaryForm
        tempform.ShowDialog(Me)
        Return
    End Sub

    ''' <summary>
    ''' Junction slot 0 serves as the exchange object for the cost manager. When CurrentJctIndex is
    ''' above 0, the form object is copied into a fresh slot 0 with mode 9 first; otherwise slot 0
    ''' keeps whatever it held.
    ''' </summary>
    Private Sub BTN_SetJctCost_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SetJctCost.Click
        Dim ReturnCode As System.Windows.Forms.DialogResult
        Dim tempform As CostApplyMgrForm

        If CurrentJctIndex > 0 Then
            JctObj(0) = Nothing
            JctObj(0) = New CJctCommon
            JctObj(0).InitializeJctType(FormJctObj.JctType)
            JctObj(0).CopyMeFrom(FormJctObj, 9)
        End If

        tempform = New CostApplyMgrForm
        Call tempform.SetupForm(objtypesEnum.objtypeJct, 0)
        ' Only OK copies slot 0 back into the form object and refills the cost list; any other
        ' result leaves the form unchanged. The dialog is disposed either way.
        ReturnCode = tempform.ShowDialog(Me)
        If ReturnCode = System.Windows.Forms.DialogResult.OK Then
            FormJctObj.CopyMeFrom(JctObj(0), 9)
            With LST_CostsInfo
                FillJctCostInfo(LST_CostsInfo, FormJctObj)
            End With
        End If
        tempform.Dispose()
    End Sub

    ''' <summary>
    ''' ArrangeForm hides this checkbox and the outlet box, so the focus step below is skipped while
    ''' they are hidden. An indeterminate state matches neither case and changes nothing.
    ''' </summary>
    Private Sub CHK_ElevationSame_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_ElevationSame.CheckStateChanged
        ' if the box is checked, set the other elevation = this elevation
        Select Case CHK_ElevationSame.CheckState
            Case System.Windows.Forms.CheckState.Checked
                ' When checked, the outlet box is disabled and cleared, and it takes the form's
                ' cursor and back color so it looks inactive.
                TXT_ElevationOut.Enabled = False
                TXT_ElevationOut.Cursor = Cursor
                TXT_ElevationOut.BackColor = BackColor
                TXT_ElevationOut.Text = ""
            Case System.Windows.Forms.CheckState.Unchecked
                ' if the box is unchecked, then unset 'same as' text
                TXT_ElevationOut.Enabled = True
                TXT_ElevationOut.Cursor = System.Windows.Forms.Cursors.IBeam
                TXT_ElevationOut.BackColor = TXT_Elevation.BackColor
                TXT_ElevationOut.Text = TXT_Elevation.Text

                With TXT_ElevationOut
                    If .Enabled = True And .Visible = True Then
                        .Focus()
                    End If
                End With
        End Select
    End Sub

End Class
