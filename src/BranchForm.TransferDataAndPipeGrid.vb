' Part of the branch junction specification form: it lays out the controls, moves data between the
' on-screen controls and the working junction FormJctObj, and handles the buttons and the pipe
' grid. Loading a custom template copies it into FormJctObj, and Load_BranchData is then called
' for the controls. Closing or jumping goes through UnloadJctData, which calls
' Transfer_Branch_Data and then copies FormJctObj into the global JctObj array at CurrentJctIndex.
' Slot 0 of JctObj serves as a scratch junction for the cost dialog. LoadFlag must be True while
' controls are filled so that ToggleHighlightTwice does nothing until loading ends.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms

Partial Friend Class BranchForm
    Inherits System.Windows.Forms.Form
    Implements iCommonJunctionTransientform

    Implements iCommonJunctionForm

    ''' <summary>
    ''' Each Get returns a newly created grid that is never placed on the form, so
    ''' transient-interface callers receive a blank, detached control for the opening-transient
    ''' failure data.
    ''' </summary>
    Public ReadOnly Property cGRD_FailureTransientData_OpeningTransient() As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic Implements iCommonJunctionTransientform.cGRD_FailureTransientData_OpeningTransient
        Get
            Return New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        End Get
    End Property

    ''' <summary>
    ''' Like the grid property, every read gives a fresh Button that is not shown on the form.
    ''' </summary>
    Public ReadOnly Property cBTN_EditFailureTransGrid_OpeningTransient() As System.Windows.Forms.Button Implements iCommonJunctionTransientform.cBTN_EditFailureTransGrid_OpeningTransient
        Get
            Return New Button
        End Get
    End Property

    Public ReadOnly Property cBTN_ShowFailureGraph_OpeningTransient() As System.Windows.Forms.Button Implements iCommonJunctionTransientform.cBTN_ShowFailureGraph_OpeningTransient
        Get
            Return New Button
        End Get
    End Property

    ''' <summary>
    ''' Sets visibility, positions and tab state for this branch form, with fixed pixel coordinates
    ''' for the flow and boundary temperature fields. Later blocks can override earlier ones: the
    ''' complexity check at the end hides the sizing and transient tabs again, whatever the license
    ''' and cost checks decided.
    ''' </summary>
    Private Sub ArrangeForm()

        CommonControls.SetFormStyles(Me, 0)

        ' Flow fields start disabled; CHK_ImposedFlow_CheckStateChanged enables them again when
        ' imposed flow is checked.
        CommonControls.EnableControlsInContainer(Me, FRM_Flow, False, False, True)
        CMB_ElevDeltaUnits.Visible = False
        OPT_Flow_Volumetric.Visible = False
        OPT_Flow_Mass.Visible = False
        OPT_InitialPressure_Head.Visible = False
        OPT_InitialPressure_Pressure.Visible = False
        LBL_BoundaryTemperature.Visible = False
        LBL_InitialPressure.Visible = True
        LBL_Fluid.Visible = True
        CMB_Fluid.Visible = True
        OPT_Temperature_Temperature.Visible = True
        OPT_Temperature_Enthalpy.Visible = True
        LBL_Flow.Top = 16
        LBL_Flow.Left = 16
        TXT_Flow.Top = 37
        TXT_Flow.Left = 54
        CMB_FlowUnits.Top = 37
        CMB_FlowUnits.Left = 127

        TXT_BoundaryTemperature.Top = CMB_BoundaryTemperatureUnits.Top
        TXT_BoundaryTemperature.Left = 111
        CMB_BoundaryTemperatureUnits.Left = 184

        ' In settling slurry mode the checkbox caption gains a parenthesized suffix, so the
        ' control is widened to fit the longer text.
        If SlurryMode() = GlobalMod.slurrymodeEnum.slurrymodeSettling Then
            CHK_ImposedFlow.Text = CHK_ImposedFlow.Text & " " & AddParen("Slurry", False)
            CHK_ImposedFlow.Width = 154
        End If

        TAB_Event.SelectedIndex = 0
        TAB_TransientData.SelectedIndex = 0
        TAB_Event_FirstEvent.Image = My.Resources.aft16_Flag_Blue
        TAB_Event_SecondEvent.Image = My.Resources.aft16_Flag_Green
        TAB_TransientData_FirstTransient.Image = My.Resources.aft16_Flag_Blue
        TAB_TransientData_SecondTransient.Image = My.Resources.aft16_Flag_Green

        'Eliminate Transient TAB if necessary
        If Not XTSEnabled Then
            TAB_Transient.TabVisible = False
        End If

        ' The Sizing tab survives only as a cost tab, and only when no automated sizing is in use
        ' and the model runs full cost calculation; every other combination hides it.
        If IsAutomatedSizingUsedAny() = False Then
            If FORMMDI.costcalcMode = GlobalMod.costcalcmodeEnum.costcalcFullCost Then
                TAB_Sizing.Text = "Cost"
                OPT_IncludeCost_DoNotInclude.Text = "Do Not Inclu&de Cost in &Report"
                OPT_IncludeCost_CostReportOnly.Text = "Include Cost in &Report"
                OPT_IncludeCost_All.Visible = False
                ' The optimize option is hidden here, so the frame is shortened by 20 pixels to
                ' close the gap it leaves.
                FRM_Sizing.Height = FRM_Sizing.Height - 20
                FRM_Sizing.Text = "Cost Report"
            Else
                TAB_Sizing.TabVisible = False
            End If
        Else
            TAB_Sizing.TabVisible = False
        End If

        Dim HoldTab As Integer = SetTabStopsInAFTListBox(LST_CostsInfo, {50})

        ' At a complexity level of 100 or more the form is cut down. The pressure fields drop 5
        ' pixels, and the icon frame moves to sit 7 pixels below the resized pressure frame.
        If ComplexityLevel >= 100 Then
            CHK_ImposedFlow.Visible = False
            FRM_Flow.Visible = False
            TAB_DesignAlerts.TabVisible = False
            TAB_Sizing.TabVisible = False
            TAB_Transient.TabVisible = False
            LBL_InitialTemperature.Visible = False
            TXT_InitialTemperature.Visible = False
            CMB_InitialTemperatureUnits.Visible = False
            TXT_InitialPressure.Top = TXT_InitialPressure.Top + 5
            CMB_InitialPressureUnits.Top = CMB_InitialPressureUnits.Top + 5
            FRM_InitialPressure.Height = FRM_Display.Height
            FRM_Design.Visible = False
            FRM_Icon.Top = FRM_InitialPressure.Top + FRM_InitialPressure.Height + 7

        End If
        TAB_Specs.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Marks the transient tab with image 1 when the first transient grid's data varies, and clears
    ''' the image otherwise. The grid is read into a throwaway CRawDataSet with one Y group, so
    ''' FormJctObj is not touched. When the None option is not checked, Varies is set to False and
    ''' the image is removed.
    ''' </summary>
    Private Sub CheckTransientOnTab()

        Dim CheckTab As RENVEVIATabPage = TAB_Transient
        Dim Varies As Boolean

        If OPT_ApplyTransient_None.Checked Then
            With New CRawDataSet
                .ResetNumYGroups(1)
                .XUnits = ParameterData.PreferredUnits(24)
                .YUnits(1) = "None"
                .TransferDataFromGrid(GRD_TransientData_FirstTransient, 1, 1, 1, 0)
                Varies = .YDataVaries(1)
            End With
        Else
            Varies = False
        End If
        ' Reassigning the trimmed text refreshes the caption together with the image change.
        CheckTab.Text = TAB_Transient.Text.Trim
        If Varies Then
            CheckTab.ImageIndex = 1
        Else
            CheckTab.ImageIndex = -1
        End If

    End Sub

    ''' <summary>
    ''' Setting the usage to global edit also hides the Status tab. Any other value leaves the tab's
    ''' visibility as it was, so the hide is one-way.
    ''' </summary>
    Public Property FormUsage() As GlobalMod.specwinUsageEnum
        Get

            FormUsage = mvarFormUsage

        End Get
        Set(ByVal Value As GlobalMod.specwinUsageEnum)

            mvarFormUsage = Value
            If mvarFormUsage = GlobalMod.specwinUsageEnum.specwinUsageGlobalEdit Then
                TAB_Status.Visible = False 'Eliminate Status TAB when form used for global edits (not true edits!)
            End If

        End Set
    End Property


    ''' <summary>
    ''' Fills the form from a custom junction template. The template is set up and copied into
    ''' FormJctObj, and a build string of the combined data is kept in OriginalCustomData. The
    ''' optimization and transient settings currently in the controls are then written over
    ''' FormJctObj. After that the template's custom data is unloaded and Load_BranchData is called.
    ''' </summary>
    Private Sub LoadDataFromCustomObj(ByRef CustomIndex As Integer)

        ' In EXE_Mode, errors are skipped line by line so a failed step does not abort the load;
        ' otherwise they propagate.
        If EXE_Mode Then
            On Error Resume Next
        End If
        ' While LoadFlag is True, ToggleHighlightTwice returns at once, so control events raised
        ' during loading do not redraw highlights.
        LoadFlag = True 'Prevent unnecessary calculations
        With CustomJctObj(CustomIndex)
            Dim tempIndex As Integer
            .SetUpCustomData(tempIndex)

            FormJctObj.SetInternalToCustomJct(CustomJctObj(CustomIndex))
            'Create a BLENDED string which includes BOTH custom data and modeled objects
            OriginalCustomData = FormJctObj.JBranch.BuildJctTypeData(True)
            FormJctObj.CustomName = CustomJctObj(CustomIndex).CustomName

            Call TransferOptimizationData()
            TransferTransientData()
            .UnloadCustomData()
        End With
        Call Load_BranchData()

        LoadFlag = False
        ' A value of -1 means highlighting is on; toggling twice redraws it for the newly loaded
        ' values.
        If HighlightOn = -1 Then
            ToggleHighlightTwice()
        End If

    End Sub

    ''' <summary>
    ''' Commits the form's edits to the global junction and returns True, or returns False to keep
    ''' the form open. The order matters: controls are transferred into FormJctObj, then validated,
    ''' then compared with the stored junction for graphics changes. Only after that is the global
    ''' object overwritten.
    ''' </summary>
    Private Function UnloadJctData() As Boolean

        Dim SkipIcon(COMPDATA.ScenarioMgr.NumParentJcts) As Boolean
        Dim Msg As String

        If EXE_Mode Then
            On Error Resume Next
        End If

        ' A DataOnCloseOK of 0 refuses the close before anything is transferred.
        If DataOnCloseOK = 0 Then
            UnloadJctData = False
            Exit Function
        End If
        Call Transfer_Branch_Data(True)

        ' The steady/transient consistency check runs only for normal use, not for global edits. A
        ' failure shows Msg and keeps the form open.
        If FormUsage = specwinUsageEnum.specwinUsageNormal Then
            If Not FormJctObj.JBranch.SteadyTransientConsistent(FormJctObj, Msg) Then
                COMMON.ShowMessage(Msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
                UnloadJctData = False
                Exit Function
            End If
        End If
        ' GraphicsChange is set in two cases: the first branch's transient data changes between
        ' varying and not varying, or the icon size changes on a selected junction.
        If FormJctObj.JBranch(0).YDataVaries(1) <> JctObj(CurrentJctIndex).JBranch(0).YDataVaries(1) Then
            GraphicsChange = True
        End If
        If FormJctObj.ImageSize <> JctObj(CurrentJctIndex).ImageSize And JctObj(CurrentJctIndex).Selected Then
            GraphicsChange = True
        End If
        If FormUsage() = specwinUsageEnum.specwinUsageNormal Then
            ' The result is both the new saved state and a signal. A value of -999 aborts the
            ' close and restores ModelSavedFlag, so nothing is copied to the global junction.
            ModelSavedStateAfterClose = FormJctObj.GetSaveStateAndCheckForClearOutput_JunctionPropertyChanges(OutputDependentBuildStringUponEntry, FullBuildStringUponFormEntry)
            If ModelSavedStateAfterClose = -999 Then
                ModelSavedStateAfterClose = ModelSavedFlag
                UnloadJctData = False
                Exit Function
            End If
        End If
        ' From here on the global junction holds the edited data; DoFinalJctSpecXfer runs only for
        ' normal use.
        JctObj(CurrentJctIndex).CopyMeFrom(FormJctObj, 2) 'copy form object to global object
        If FormUsage() = GlobalMod.specwinUsageEnum.specwinUsageNormal Then
            DoFinalJctSpecXfer(CurrentJctIndex)
        End If
        With JctObj(CurrentJctIndex)
            ' When elevation is being remembered, this junction's elevation and units become the
            ' stored last values.
            If ParameterData.ElevationSpecified = registryintEnum.registryintTrue Then
                ParameterData.LastElevation = .Elevation
                ParameterData.LastElevationUnits = .ElevationUnits
            End If
        End With

        UnloadJctData = True

    End Function

    ''' <summary>
    ''' Maps the three cost radio buttons onto OptimizeFlag; if none is checked, the flag keeps its
    ''' previous value.
    ''' </summary>
    Private Sub TransferOptimizationData()

        If EXE_Mode Then
            On Error Resume Next
        End If
        With FormJctObj.JBranch
            If OPT_IncludeCost_DoNotInclude.Checked Then
                .OptimizeFlag = CostOptimizationEnum.costoptimizationNone
            ElseIf OPT_IncludeCost_CostReportOnly.Checked Then
                .OptimizeFlag = CostOptimizationEnum.costoptimizationCostReport
            ElseIf OPT_IncludeCost_All.Checked Then
                .OptimizeFlag = CostOptimizationEnum.costoptimizationOptimize
            End If
        End With

    End Sub


    ''' <summary>
    ''' Puts the form in view-only mode. OK is hidden, Cancel becomes Close, and the jump and
    ''' template selectors are disabled. The read-only label appears where OK was.
    ''' </summary>
    Private Sub SetupReadOnly()

        With LBL_ReadOnly 'Replace OK button with read-Only Label
            BTN_OK.Visible = False
            BTN_Cancel.Text = "Close"
            BTN_Jump.Enabled = False
            CMB_SameAs.Enabled = False
            LBL_SameAs.Enabled = False
            CMB_CustomList.Enabled = False
            LBL_CustomList.Enabled = False
            .Left = BTN_OK.Left
            .Top = BTN_OK.Top
            .Visible = True
        End With

    End Sub

    ''' <summary>
    ''' Interface entry point for editing a custom junction template; all the work is done in
    ''' LoadDataFromCustomObj.
    ''' </summary>
    Public Sub cShowCustomJctEdit(ByRef CustomIndex As Integer) Implements iCommonJunctionForm.cShowCustomJctEdit

        If EXE_Mode Then
            On Error Resume Next
        End If

        Call LoadDataFromCustomObj(CustomIndex)

    End Sub

    ''' <summary>
    ''' Writes both transient tables and their event settings from the controls into
    ''' FormJctObj.JBranch. Returns at once when XTSEnabled is False, so the branch keeps whatever
    ''' transient data it had.
    ''' </summary>
    Private Sub TransferTransientData()

        If XTSEnabled = False Then
            Exit Sub
        End If

        Dim BaseUnits As String

        With FormJctObj.JBranch
            For i As Integer = 0 To 1
                Select Case i
                    Case 0
                        ' Each transient slot is cleared before its grid is read, so rows deleted
                        ' from the grid do not survive in the object.
                        .ClearAllTransientData(i)
                        .TransientData(i).TransferDataFromGrid(GRD_TransientData_FirstTransient, 1, 1, 1)
                        ' CBool of a CheckState is True for Checked and for Indeterminate, and
                        ' False only for Unchecked.
                        .RepeatTransient(i) = CBool(CHK_RepeatTransient_FirstTransient.CheckState)
                    Case 1
                        .ClearAllTransientData(i)
                        .TransientData(i).TransferDataFromGrid(GRD_TransientData_SecondTransient, 1, 1, 1)
                        .RepeatTransient(i) = CBool(CHK_RepeatTransient_SecondTransient.CheckState)
                End Select
            Next

            If OPT_AbsoluteTransient_Absolute.Checked Then
                .PctDependentValues = AbsoluteEnum.absoluteAbsolute
            ElseIf OPT_AbsoluteTransient_Relative.Checked Then
                .PctDependentValues = AbsoluteEnum.absoluteRelative
            End If
            If OPT_StartTransient_Time.Checked Then
                .AbsoluteTime = AbsoluteTimeEnum.absoluteTimeAbsolute
            ElseIf OPT_StartTransient_Single.Checked Then
                .AbsoluteTime = AbsoluteTimeEnum.absoluteTimeRelativeSingleEvent
            ElseIf OPT_StartTransient_DualCyclic.Checked Then
                .AbsoluteTime = AbsoluteTimeEnum.absoluteTimeRelativeDualCyclicEvents
            ElseIf OPT_StartTransient_DualSequential.Checked Then
                .AbsoluteTime = AbsoluteTimeEnum.absoluteTimeRelativeDualSequentialEvents
            End If
            ' Absolute values use the branch's boundary flow units when those exist and otherwise
            ' the flow units combo; relative values use Percent. Both transients always share the
            ' same Y units.
            If .PctDependentValues = AbsoluteEnum.absoluteAbsolute Then
                If UnitsExist(.BoundaryFlowUnits) Then
                    BaseUnits = .BoundaryFlowUnits
                Else
                    BaseUnits = CMB_FlowUnits.Text
                End If
                .TransientData(0).YUnits(1) = BaseUnits
                .TransientData(1).YUnits(1) = BaseUnits
            Else
                .TransientData(0).YUnits(1) = "Percent"
                .TransientData(1).YUnits(1) = "Percent"
            End If

            ' Events are read only when the start mode needs them. The first event is read for
            ' modes at or above the single-event value, and the second for modes at or above the
            ' dual cyclic value.
            For i As Integer = 0 To 1
                If (i = 0 And .AbsoluteTime >= AbsoluteTimeEnum.absoluteTimeRelativeSingleEvent) Or (i = 1 And .AbsoluteTime >= AbsoluteTimeEnum.absoluteTimeRelativeDualCyclicEvents) Then
                    Select Case i
                        Case 0
                            .EventParameter(i) = CInteger(CMB_EventParameter_FirstEvent.AFTListSelectedValue)
                            ' Parameter 31 takes its condition from the EventMultiCondition_UC
                            ' stored in the event frame's Tag. The operator is that control's
                            ' current ID with its first character dropped, so "C5" gives 5.
                            ' Locations and objects are fixed at 0 for the first pair and -1 for
                            ' the unused second pair.
                            If .EventParameter(i) = 31 Then
                                .EventOperator(i) = CInteger(CType(FRM_EventTab_FirstEvent.Tag, EventMultiCondition_UC).EventMultiConditionCurrentID.Substring(1))
                                .EventValueUnits(i) = "sec"
                                .EventFirstLocation(i) = 0 'Boundary
                                .EventFirstObject(i) = 0 'Pressure
                                .EventSecondLocation(i) = -1 ' indicates not-defined
                                .EventSecondObject(i) = -1
                            Else
                                .EventOperator(i) = CInteger(CMB_EventOperator_FirstEvent.AFTListSelectedValue)
                                ' A blank value box stores 0 with units "None".
                                If Not String.IsNullOrEmpty(TXT_EventValue_FirstEvent.Text) Then
                                    .EventValue(i) = CSingle(TXT_EventValue_FirstEvent.Text)
                                    .EventValueUnits(i) = CMB_EventValueUnits_FirstEvent.Text.Trim
                                Else
                                    .EventValue(i) = 0
                                    .EventValueUnits(i) = "None"
                                End If
                                ' Combos with no selection leave the branch's existing location
                                ' and object values in place instead of resetting them.
                                If CMB_EventFirstLocation_FirstEvent.SelectedIndex >= 0 Then .EventFirstLocation(i) = CInteger(CMB_EventFirstLocation_FirstEvent.AFTListSelectedValue)
                                If CMB_EventFirstObject_FirstEvent.SelectedIndex >= 0 Then .EventFirstObject(i) = CInteger(CMB_EventFirstObject_FirstEvent.AFTListSelectedValue)
                                If CMB_EventSecondLocation_FirstEvent.SelectedIndex >= 0 Then .EventSecondLocation(i) = CInteger(CMB_EventSecondLocation_FirstEvent.AFTListSelectedValue)
                                If CMB_EventSecondObject_FirstEvent.SelectedIndex >= 0 Then .EventSecondObject(i) = CInteger(CMB_EventSecondObject_FirstEvent.AFTListSelectedValue)
                            End If
                        Case 1
                            .EventParameter(i) = CInteger(CMB_EventParameter_SecondEvent.AFTListSelectedValue)
                            ' Same handling as the first event, using the second event's controls.
                            If .EventParameter(i) = 31 Then
                                .EventOperator(i) = CInteger(CType(FRM_EventTab_SecondEvent.Tag, EventMultiCondition_UC).EventMultiConditionCurrentID.Substring(1))
                                .EventValueUnits(i) = "sec"
                                .EventFirstLocation(i) = 0 'Boundary
                                .EventFirstObject(i) = 0 'Pressure
                                .EventSecondLocation(i) = -1 ' indicates not-defined
                                .EventSecondObject(i) = -1
                            Else
                                .EventOperator(i) = CInteger(CMB_EventOperator_SecondEvent.AFTListSelectedValue)
                                If Not String.IsNullOrEmpty(TXT_EventValue_SecondEvent.Text) Then
                                    .EventValue(i) = CSingle(TXT_EventValue_SecondEvent.Text)
                                    .EventValueUnits(i) = CMB_EventValueUnits_SecondEvent.Text.Trim
                                Else
                                    .EventValue(i) = 0
                                    .EventValueUnits(i) = "None"
                                End If
                                If CMB_EventFirstLocation_SecondEvent.SelectedIndex >= 0 Then .EventFirstLocation(i) = CInteger(CMB_EventFirstLocation_SecondEvent.AFTListSelectedValue)
                                If CMB_EventFirstObject_SecondEvent.SelectedIndex >= 0 Then .EventFirstObject(i) = CInteger(CMB_EventFirstObject_SecondEvent.AFTListSelectedValue)
                                If CMB_EventSecondLocation_SecondEvent.SelectedIndex >= 0 Then .EventSecondLocation(i) = CInteger(CMB_EventSecondLocation_SecondEvent.AFTListSelectedValue)
                                If CMB_EventSecondObject_SecondEvent.SelectedIndex >= 0 Then .EventSecondObject(i) = CInteger(CMB_EventSecondObject_SecondEvent.AFTListSelectedValue)
                            End If
                    End Select
                End If
            Next

            ' Global edits skip this step. Otherwise a special transient condition is reset to 0
            ' when both transient tables have no data points.
            Select Case FormUsage
                Case specwinUsageEnum.specwinUsageGlobalEdit
                Case Else
                    'Set up special conditions
                    If .TransientSpecialCondition > 0 Then
                        If .TransientData(0).NumDataPoints = 0 And .TransientData(1).NumDataPoints = 0 Then
                            .TransientSpecialCondition = 0
                        End If
                    End If
            End Select
        End With

    End Sub

    ''' <summary>
    ''' Opens the cost dialog against JctObj slot 0. When an existing junction is being edited, slot
    ''' 0 is first replaced by a fresh junction of the same type carrying this form's cost data. On
    ''' OK the cost data flows back from slot 0 into FormJctObj and the cost list is refilled; on
    ''' cancel FormJctObj is unchanged.
    ''' </summary>
    Private Sub BTN_SetJctCost_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SetJctCost.Click

        Dim SaveCostInfo As Boolean
        Dim JctTypeValue As Integer

        If CurrentJctIndex > 0 Then 'Reset JCTCostInfo Without touching previous template
            JctObj(0) = Nothing
            JctObj(0) = New CJctCommon
            JctTypeValue = FormJctObj.JctType
            Call JctObj(0).InitializeJctType(JctTypeValue)
            JctObj(0).CopyMeFrom(FormJctObj, 9)
        End If

        With New CostApplyMgrForm
            .SetupForm(objtypesEnum.objtypeJct, 0)
            SaveCostInfo = .ShowDialog(Me) = System.Windows.Forms.DialogResult.OK
            If SaveCostInfo Then
                FormJctObj.CopyMeFrom(JctObj(0), 9)
                Call FillJctCostInfo(LST_CostsInfo, FormJctObj)
            End If
            .Dispose()
        End With

    End Sub

    ''' <summary>
    ''' Checking imposed flow enables the flow frame and makes sure a temperature option is
    ''' selected, defaulting to Temperature. It then calls that option's handler directly, so
    ''' dependent controls are set even if the option's checked state did not change. Finally it
    ''' reloads the flow units and the transient grid headers.
    ''' </summary>
    Private Sub CHK_ImposedFlow_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_ImposedFlow.CheckStateChanged

        Select Case CHK_ImposedFlow.CheckState
            Case CheckState.Checked
                CommonControls.EnableControlsInContainer(Me, FRM_Flow, True, True, True)
                If OPT_Temperature_Temperature.Checked = False And OPT_Temperature_Enthalpy.Checked = False Then
                    OPT_Temperature_Temperature.Checked = True
                End If
                If OPT_Temperature_Temperature.Checked Then
                    OPT_Temperature_Temperature_CheckedChanged(OPT_Temperature_Temperature, New System.EventArgs())
                ElseIf OPT_Temperature_Enthalpy.Checked Then
                    OPT_Temperature_Enthalpy_CheckedChanged(OPT_Temperature_Enthalpy, New System.EventArgs())
                End If
                LoadFlowRateUnits(1, CMB_FlowUnits)

                LoadTransientGridHeaders()
            Case CheckState.Unchecked
                'Clear out flow fields
                CommonControls.EnableControlsInContainer(Me, FRM_Flow, False, False, True)
        End Select

        ' Redraws the required-field highlight after the flow frame has been enabled or disabled.
        ToggleHighlightTwice()

    End Sub

    Private Sub CMB_FlowUnits_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_FlowUnits.SelectedIndexChanged

        ' An index of -1 means no selection; headers are rebuilt only for a real selection.
        If CMB_FlowUnits.SelectedIndex >= 0 Then
            Call LoadTransientGridHeaders()
        End If

    End Sub

    ''' <summary>
    ''' Clears the stored focus cell once an edit ends.
    ''' </summary>
    Private Sub GRD_PipeData_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_PipeData.AfterEdit

        RowOnFocus = 0
        ColOnFocus = 0

    End Sub

    Private Sub GRD_PipeData_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_PipeData.BeforeEdit

        ' Columns 0 and 1 cannot be edited; the edit is cancelled and the stored focus cell is
        ' cleared.
        If e.Col < 2 Then
            ColOnFocus = 0
            RowOnFocus = 0
            e.Cancel = True
        End If

    End Sub

    Private Sub GRD_PipeData_ClientSizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GRD_PipeData.ClientSizeChanged

    End Sub

    ''' <summary>
    ''' Double-clicking a pipe row jumps to that pipe. This happens only for an existing junction
    ''' (index above 0) and when GridLeftShow is no larger than the first column's width.
    ''' </summary>
    Private Sub GRD_PipeData_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles GRD_PipeData.DoubleClick
        Dim TempPipeIndex As Integer

        If CurrentJctIndex = 0 Then Exit Sub
        If GridLeftShow <= GRD_PipeData.ColWidth(0) Then
            With GRD_PipeData
                ' RowData holds the pipe's tag, and 0 means the row has no pipe. PipeIndexFromTag
                ' turns the tag into the index that BTN_Jump_Click reads from JumpToPipeIndex.
                TempPipeIndex = CInt(.RowData(.Row))
            End With
            If TempPipeIndex = 0 Then Exit Sub
            JumpToPipeIndex = PipeIndexFromTag(TempPipeIndex)
            Call BTN_Jump_Click(BTN_Jump, New System.EventArgs())
        End If

    End Sub

    Private Sub GRD_PipeData_KeyDownEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.KeyEditEventArgs) Handles GRD_PipeData.KeyDownEdit

    End Sub

    Private Sub GRD_PipeData_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_PipeData.MouseDown
        Dim PipeIndex As Integer

        If e.Button = MouseButtons.Right Then
            Try
                ' A right-click in the first column below the header row, on an existing junction,
                ' shows that pipe's data popup. GridPipeNumber finds the pipe from the Y position,
                ' and any exception is ignored.
                If e.X < GRD_PipeData.ColWidth(0) And e.Y > GRD_PipeData.RowHeight(0) And CurrentJctIndex > 0 Then
                    PipeIndex = GridPipeNumber(GRD_PipeData, e.Y)
                    globalToolTipShow(objtypesEnum.objtypePipe, PipeIndex, GRD_PipeData, GlobalMod.PopUpConstants.popupSelectData, False)
                End If
            Catch excep As System.Exception
            End Try
        End If

    End Sub

    Private Sub GRD_PipeData_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_PipeData.MouseUp

        If EXE_Mode Then
            On Error Resume Next
        End If
        ' Releasing the right button hides the popup shown by MouseDown.
        If e.Button = MouseButtons.Right Then
            globalToolTip.Hide()
        End If

    End Sub

    Private Sub GRD_PipeData_SelChange(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GRD_PipeData.SelChange

        If EXE_Mode Then
            On Error Resume Next
        End If
        ' A Popup value of -1 suppresses the button update.
        If Popup = -1 Then Exit Sub 'Error encountered when changing screenwidth 
        ' The make-same button follows the selected column. Columns 2 and 3 offer the K factor,
        ' column 4 the elevation, and any other column disables the button.
        Select Case GRD_PipeData.Col
            Case 2, 3
                BTN_MakePipesSame.Text = "Make All Pipes Same &K Factor"
                BTN_MakePipesSame.Enabled = True
            Case 4
                BTN_MakePipesSame.Text = "Ma&ke All Pipes Same Elevation"
                BTN_MakePipesSame.Enabled = True
            Case Else
                BTN_MakePipesSame.Enabled = False
        End Select

    End Sub

    ''' <summary>
    ''' Cancel discards the form's edits. For an existing junction it also restores the design
    ''' alerts held in SaveDAIDs.
    ''' </summary>
    Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click

        Cancelled = True
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        SuppressClearOutput = False
        If CurrentJctIndex > 0 Then JctObj(CurrentJctIndex).RestoreDesignAlerts(SaveDAIDs, NumSaveDAIDs)
        Me.Close()

    End Sub

    Private Sub BTN_ClearText_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ClearText.Click

        ' Clearing the notes also updates the Notes tab marker through CheckNotesOnTab.
        TXT_Notes.Text = ""
        CheckNotesOnTab(TAB_Notes, TXT_Notes.Text)

    End Sub

    Private Sub TXT_Notes_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_Notes.Leave

        CheckNotesOnTab(TAB_Notes, TXT_Notes.Text)

    End Sub

    Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click

        Get_Help(505)

    End Sub

    ''' <summary>
    ''' Commits the current edits, then moves to another object. With no preset target the find
    ''' dialog is shown; a target preset by the pipe grid double-click is handed to the finder
    ''' without showing it. The form then stays, reloads itself for another junction of the same
    ''' type, or closes with OK, leaving the target in FORMInput.
    ''' </summary>
    Private Sub BTN_Jump_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Jump.Click

        Dim RetIndex As Integer

        With New FindFrm

            If EXE_Mode Then
                On Error Resume Next
            End If

            ' If the edits cannot be committed, pending targets are cleared and the form stays on
            ' the current junction.
            If Not UnloadJctData Then
                JumpToJctIndex = 0
                JumpToPipeIndex = 0
                .Dispose()
                Exit Sub
            End If

            RetIndex = CurrentJctIndex

            If JumpToPipeIndex = 0 And JumpToJctIndex = 0 Then
                .ShowJump(Me)
                .ShowDialog(Me)
            ElseIf JumpToPipeIndex > 0 Then
                .JumpToPipeIndex = JumpToPipeIndex
                .JumpToJctIndex = 0
            ElseIf JumpToJctIndex > 0 Then
                .JumpToPipeIndex = 0
                .JumpToJctIndex = JumpToJctIndex
            End If
            ' Cancelling or picking the current junction keeps the form open. The edits are
            ' already in the global junction at this point, so Cancel is disabled.
            If .DialogResult = System.Windows.Forms.DialogResult.Cancel Or .JumpToJctIndex = RetIndex Then
                BTN_Cancel.Enabled = False
                JumpToPipeIndex = 0
                JumpToJctIndex = 0
            Else
                If .JumpToJctIndex > 0 Then
                    ' A junction of the same type reuses this form: SetFormObj is called,
                    ' CurrentJctIndex changes, and New_JctLoad reloads the controls in place.
                    If JctObj(.JumpToJctIndex).JctType = JctObj(RetIndex).JctType Then 'Non-Modal reopen form of same type
                        SetFormObj()
                        CurrentJctIndex = .JumpToJctIndex
                        FORMInput.JumpToJctIndex = CurrentJctIndex
                        SelectObjectGraphics(CurrentJctIndex)
                        Call New_JctLoad()
                        JumpToPipeIndex = 0
                        JumpToJctIndex = 0
                    Else 'Modal reopen form of new type
                        ' For a junction of a different type, the target is stored in FORMInput
                        ' and the form closes with OK.
                        JumpToJctIndex = .JumpToJctIndex
                        JumpToPipeIndex = .JumpToPipeIndex
                        FORMInput.JumpToJctIndex = JumpToJctIndex
                        SelectObjectGraphics(JumpToJctIndex)
                        DialogResult = System.Windows.Forms.DialogResult.OK
                        Me.Close()
                    End If
                Else 'Modal reopen form 
                    JumpToJctIndex = .JumpToJctIndex
                    JumpToPipeIndex = .JumpToPipeIndex
                    FORMInput.JumpToPipeIndex = JumpToPipeIndex
                    ' Pipes are selected in the drawing by passing their index negated.
                    SelectObjectGraphics(-JumpToPipeIndex)
                    DialogResult = System.Windows.Forms.DialogResult.OK
                    Me.Close()
                End If
            End If
            .Dispose()

        End With


    End Sub


    ''' <summary>
    ''' ChangeJctIcon receives both IMG_Icon and FormJctObj, so the icon choice applies to the
    ''' picture and the junction.
    ''' </summary>
    Private Sub BTN_ChangeIcon_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ChangeIcon.Click

        ChangeJctIcon(IMG_Icon, FormJctObj)

    End Sub
    'F2 toggles the highlight of the required fields; twice redraws it in the state it had.
    Private Sub ToggleHighlightTwice()
        ' Nothing happens while LoadFlag is set, so no redraw occurs while controls are being
        ' filled.
        If Not LoadFlag Then
            OnKeyDown(New KeyEventArgs(Keys.F2))
            OnKeyDown(New KeyEventArgs(Keys.F2))
        End If
    End Sub
End Class
