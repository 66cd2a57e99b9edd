' Supplies the junction spec window's transient, event, cost, tab-flag and graph handling for a
' junction whose flow is specified. The flow from form to data goes like this:
' TransferTransientData and UpdateTransGraph read the two transient grids and the event controls
' into FormJctObj.JFlowKnown, and LoadTransientGridHeaders builds the grid headers that
' UpdateTransGraph later reads back as axis units. CheckTransientOnTab and CheckOptionalDataOnTab
' only set tab icons from the current control values. LoadDataFromCustomObj ties several of these
' steps together in a fixed order around LoadFlag. The transient-form interface properties build a
' new control on every read, so nothing set through them is kept.
Option Compare Text
Option Strict Off
Option Explicit On

Imports EGIS.ShapeFileLib
Imports C1.Win.C1FlexGrid.Classic
Imports System.Windows.Forms.Clipboard
Imports Northwoods.Go

Partial Friend Class FlowJctForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm
    Implements JUNCTION.iCommonJunctionTransientform

    ''' <summary>
    ''' Like each interface property below it, the getter builds a fresh control on every call, so
    ''' two reads never return the same instance and changes made through one are lost.
    ''' </summary>
    Public ReadOnly Property cOPT_AbsoluteTransientFailure_Relative As RadioButton Implements JUNCTION.iCommonJunctionTransientform.cOPT_AbsoluteTransientFailure_Relative
        Get
            Return New System.Windows.Forms.RadioButton
        End Get
    End Property

    Public ReadOnly Property cTAB_FailureTransientData_ClosingTransient As RENVEVIATabPage Implements JUNCTION.iCommonJunctionTransientform.cTAB_FailureTransientData_ClosingTransient
        Get
            Return New RENVEVIATabPage
        End Get
    End Property

    Public ReadOnly Property cFRM_FailureTransientTab_ClosingTransient As Panel Implements JUNCTION.iCommonJunctionTransientform.cFRM_FailureTransientTab_ClosingTransient
        Get
            Return New System.Windows.Forms.Panel
        End Get
    End Property

    Public ReadOnly Property cGRD_FailureTransientData_ClosingTransient As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic Implements JUNCTION.iCommonJunctionTransientform.cGRD_FailureTransientData_ClosingTransient
        Get
            Return New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        End Get
    End Property

    Public ReadOnly Property cBTN_EditFailureTransGrid_ClosingTransient As Button Implements JUNCTION.iCommonJunctionTransientform.cBTN_EditFailureTransGrid_ClosingTransient
        Get
            Return New System.Windows.Forms.Button
        End Get
    End Property

    Public ReadOnly Property cBTN_ShowFailureGraph_ClosingTransient As Button Implements JUNCTION.iCommonJunctionTransientform.cBTN_ShowFailureGraph_ClosingTransient
        Get
            Return New System.Windows.Forms.Button
        End Get
    End Property

    Public ReadOnly Property cTAB_FailureTransientData_OpeningTransient As RENVEVIATabPage Implements JUNCTION.iCommonJunctionTransientform.cTAB_FailureTransientData_OpeningTransient
        Get
            Return New RENVEVIATabPage
        End Get
    End Property

    Public ReadOnly Property cFRM_FailureTransientTab_OpeningTransient As Panel Implements JUNCTION.iCommonJunctionTransientform.cFRM_FailureTransientTab_OpeningTransient
        Get
            Return New System.Windows.Forms.Panel
        End Get
    End Property

    Public ReadOnly Property cGRD_FailureTransientData_OpeningTransient As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic Implements JUNCTION.iCommonJunctionTransientform.cGRD_FailureTransientData_OpeningTransient
        Get
            Return New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        End Get
    End Property

    Public ReadOnly Property cBTN_EditFailureTransGrid_OpeningTransient As Button Implements JUNCTION.iCommonJunctionTransientform.cBTN_EditFailureTransGrid_OpeningTransient
        Get
            Return New System.Windows.Forms.Button
        End Get
    End Property

    Public ReadOnly Property cBTN_ShowFailureGraph_OpeningTransient As Button Implements JUNCTION.iCommonJunctionTransientform.cBTN_ShowFailureGraph_OpeningTransient
        Get
            Return New System.Windows.Forms.Button
        End Get
    End Property

    ''' <summary>
    ''' DisposeControls runs as the form closes, and any exception it throws is swallowed so the
    ''' close still goes ahead.
    ''' </summary>
    Private Sub FrmClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            Call DisposeControls(Me)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Lays out the form for this junction type by hiding unused flow, pressure and reference
    ''' options and pairing tab icons. The Sizing tab is shown, renamed "Cost", only when no
    ''' automated sizing is used and the cost mode is full cost. A complexity level of 100 or more
    ''' trims the form further.
    ''' </summary>
    Private Sub ArrangeForm()

        Call SetFormStyles(Me, 0)

        OPT_Flow_Volumetric.Visible = False
        OPT_Flow_Mass.Visible = False

        ' The flow frame is set to a fixed width once its two flow-type options are hidden.
        FRM_Flow.Width = 386

        OPT_InitialPressure_Head.Visible = False
        OPT_InitialPressure_Pressure.Visible = False

        CHK_ReferencePressure.Visible = False
        FRM_ReferencePressure.Visible = False

        ' Blue marks the first event and green the second, and the transient data tabs use the
        ' same pairing so each event matches its transient.
        TAB_Event_FirstEvent.Image = My.Resources.aft16_Flag_Blue
        TAB_Event_SecondEvent.Image = My.Resources.aft16_Flag_Green

        TAB_TransientData_FirstTransient.Image = My.Resources.aft16_Flag_Blue
        TAB_TransientData_SecondTransient.Image = My.Resources.aft16_Flag_Green

        ' The transient tab is hidden here, while CheckTransientOnTab still keeps its text and
        ' icon up to date.
        TAB_Transient.TabVisible = False

        'New mar 3 2016

        If (Not IsAutomatedSizingUsedAny()) Then

            If FORMMDI.costcalcMode = costcalcmodeEnum.costcalcFullCost Then
                TAB_Sizing.Text = "Cost"
                OPT_IncludeCost_DoNotInclude.Text = "Do Not Inclu&de Cost in &Report"
                OPT_IncludeCost_CostReportOnly.Text = "Include Cost in &Report"
                OPT_IncludeCost_All.Visible = False

                ' The frame is shortened by 20 right after its third option is hidden.
                FRM_Sizing.Height = FRM_Sizing.Height - 20
                FRM_Sizing.Text = "Cost Report"
            Else
                TAB_Sizing.TabVisible = False
            End If
        Else
            TAB_Sizing.TabVisible = False

        End If

        ' One tab stop at 50 is set on the cost list box so that tab-separated entries line up in
        ' columns.
        Dim TabStops() As Integer = {50}
        Dim RetVal As Integer = SetTabStopsInAFTListBox(LST_CostsInfo, TabStops)

        CMB_FlowTypeSlurry.Visible = False

        ' Hides the design alert, sizing and initial temperature controls. It then stretches the
        ' initial pressure frame to the display frame's height and moves the icon frame 7 below
        ' the new bottom edge of the pressure frame.
        If ComplexityLevel >= 100 Then
            TAB_DesignAlerts.TabVisible = False
            TAB_Sizing.TabVisible = False
            LBL_InitialTemperature.Visible = False
            TXT_InitialTemperature.Visible = False
            CMB_InitialTemperatureUnits.Visible = False
            FRM_InitialPressure.Height = FRM_Display.Height
            FRM_Design.Visible = False
            FRM_Icon.Top = FRM_InitialPressure.Top + FRM_InitialPressure.Height + 7

        End If

        TAB_Specs.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Writes both transient tables, their repeat flags, the absolute/relative and start-mode
    ''' choices, and up to two event definitions into FormJctObj.JFlowKnown. When XTSEnabled is off
    ''' it returns at once and the stored data is left untouched.
    ''' </summary>
    Private Sub TransferTransientData()

        Dim Index As Integer
        Dim CurrentUnitName As String

        If Not XTSEnabled Then
            Exit Sub
        End If

        With FormJctObj.JFlowKnown

            For Index = 0 To 1

                ' Each slot is cleared before it is refilled, so rows deleted from a grid do not
                ' survive in the stored data.
                .ClearAllTransientData(Index, False, 1)

                Select Case Index

                    Case 0
                        .TransientData(Index).TransferDataFromGrid(GRD_TransientData_FirstTransient, 1, 1, 1, 0)
                        .RepeatTransient(Index) = CHK_RepeatTransient_FirstTransient.CheckState <> 0

                    Case 1
                        .TransientData(Index).TransferDataFromGrid(GRD_TransientData_SecondTransient, 1, 1, 1, 0)
                        .RepeatTransient(Index) = CHK_RepeatTransient_SecondTransient.CheckState <> 0

                End Select

            Next Index

            'Can not set based on Current ID - this is not necissarily the same as the last active transient
            If OPT_AbsoluteTransient_Absolute.Checked Then
                ' If neither option is checked, the earlier PctDependentValues is kept.
                .PctDependentValues = 0
            ElseIf OPT_AbsoluteTransient_Relative.Checked Then
                .PctDependentValues = 1
            End If

            'new mar 28 2016
            If OPT_StartTransient_Time.Checked Then
                ' AbsoluteTime drives the event loop below. 0 (time) fills no event, 1 (single)
                ' fills only the first, and 2 or 3 (dual) fill both. If no option is checked, the
                ' previous code is kept and decides instead.
                .AbsoluteTime = 0
            ElseIf OPT_StartTransient_Single.Checked Then
                .AbsoluteTime = 1
            ElseIf OPT_StartTransient_DualCyclic.Checked Then
                .AbsoluteTime = 2
            ElseIf OPT_StartTransient_DualSequential.Checked Then
                .AbsoluteTime = 3
            End If

            'New Jan 14 2016
            'Check and correct for units only data :
            If .PctDependentValues = 0 Then
                ' In absolute mode both transients take the stored flow units if they exist, and
                ' otherwise the units combo text. In relative mode both are labelled "Percent".
                If UnitsExist(.FlowUnits) Then
                    CurrentUnitName = .FlowUnits
                Else
                    CurrentUnitName = CMB_FlowUnits.Text
                End If

                .TransientData(0).YUnits(1) = CurrentUnitName
                .TransientData(1).YUnits(1) = CurrentUnitName
            Else
                .TransientData(0).YUnits(1) = "Percent"
                .TransientData(1).YUnits(1) = "Percent"
            End If

            'End of NEW CODE

            Dim EventIndex As Integer
            ' An event slot whose start mode does not reach it keeps whatever values it already
            ' held.
            For EventIndex = 0 To 1

                Select Case EventIndex

                    'First Event Data
                    Case 0
                        If .AbsoluteTime >= 1 Then
                            .EventParameter(EventIndex) = CMB_EventParameter_FirstEvent.AFTListSelectedValue
                            ' For parameter 31 the event comes from the multi-condition control
                            ' kept in the tab frame's Tag. The operator stores the number after
                            ' the ID's first character, so an ID of "C4" stores 4. Units are fixed
                            ' to "sec" and the locations and objects to 0, 0, -1 and -1.
                            If (.EventParameter(EventIndex) = 31) Then
                                Dim CurrentMultiConditionUC As EventMultiCondition_UC = FRM_EventTab_FirstEvent.Tag
                                .EventOperator(EventIndex) = CInteger(CurrentMultiConditionUC.EventMultiConditionCurrentID.Substring(1), False)
                                .EventValueUnits(EventIndex) = "sec"
                                .EventFirstLocation(EventIndex) = 0
                                .EventFirstObject(EventIndex) = 0
                                .EventSecondLocation(EventIndex) = -1
                                .EventSecondObject(EventIndex) = -1
                            Else
                                .EventOperator(EventIndex) = CMB_EventOperator_FirstEvent.AFTListSelectedValue
                                ' An empty value box stores 0 with units "None" rather than
                                ' failing the conversion.
                                If Not String.IsNullOrEmpty(TXT_EventValue_FirstEvent.Text) Then
                                    .EventValue(EventIndex) = CSingle(TXT_EventValue_FirstEvent.Text, False, False)
                                    .EventValueUnits(EventIndex) = CMB_EventValueUnits_FirstEvent.Text.Trim
                                Else
                                    .EventValue(EventIndex) = 0
                                    .EventValueUnits(EventIndex) = "None"
                                End If
                                ' Each location or object is overwritten only when its combo has a
                                ' selection. With no selection, the previously stored value stays.
                                If CMB_EventFirstLocation_FirstEvent.SelectedIndex >= 0 Then .EventFirstLocation(EventIndex) = CMB_EventFirstLocation_FirstEvent.AFTListSelectedValue
                                If CMB_EventFirstObject_FirstEvent.SelectedIndex >= 0 Then .EventFirstObject(EventIndex) = CMB_EventFirstObject_FirstEvent.AFTListSelectedValue
                                If CMB_EventSecondLocation_FirstEvent.SelectedIndex >= 0 Then .EventSecondLocation(EventIndex) = CMB_EventSecondLocation_FirstEvent.AFTListSelectedValue
                                If CMB_EventSecondObject_FirstEvent.SelectedIndex >= 0 Then .EventSecondObject(EventIndex) = CMB_EventSecondObject_FirstEvent.AFTListSelectedValue
                            End If
                        End If

                        'Second Event Data
                    Case 1

                        ' The second event is read only in the two dual start modes (AbsoluteTime
                        ' 2 or 3).
                        If .AbsoluteTime >= 2 Then
                            .EventParameter(EventIndex) = CMB_EventParameter_SecondEvent.AFTListSelectedValue
                            If (.EventParameter(EventIndex) = 31) Then
                                Dim CurrentMultiConditionUC As EventMultiCondition_UC = FRM_EventTab_SecondEvent.Tag
                                .EventOperator(EventIndex) = CInteger(CurrentMultiConditionUC.EventMultiConditionCurrentID.Substring(1), False)
                                .EventValueUnits(EventIndex) = "sec"
                                .EventFirstLocation(EventIndex) = 0
                                .EventFirstObject(EventIndex) = 0
                                .EventSecondLocation(EventIndex) = -1
                                .EventSecondObject(EventIndex) = -1
                            Else
                                .EventOperator(EventIndex) = CMB_EventOperator_SecondEvent.AFTListSelectedValue
                                If Not String.IsNullOrEmpty(TXT_EventValue_SecondEvent.Text) Then
                                    .EventValue(EventIndex) = CSingle(TXT_EventValue_SecondEvent.Text, False, False)
                                    .EventValueUnits(EventIndex) = CMB_EventValueUnits_SecondEvent.Text.Trim
                                Else
                                    .EventValue(EventIndex) = 0
                                    .EventValueUnits(EventIndex) = "None"
                                End If
                                If CMB_EventFirstLocation_SecondEvent.SelectedIndex >= 0 Then .EventFirstLocation(EventIndex) = CMB_EventFirstLocation_SecondEvent.AFTListSelectedValue
                                If CMB_EventFirstObject_SecondEvent.SelectedIndex >= 0 Then .EventFirstObject(EventIndex) = CMB_EventFirstObject_SecondEvent.AFTListSelectedValue
                                If CMB_EventSecondLocation_SecondEvent.SelectedIndex >= 0 Then .EventSecondLocation(EventIndex) = CMB_EventSecondLocation_SecondEvent.AFTListSelectedValue
                                If CMB_EventSecondObject_SecondEvent.SelectedIndex >= 0 Then .EventSecondObject(EventIndex) = CMB_EventSecondObject_SecondEvent.AFTListSelectedValue
                            End If
                        End If

                End Select

            Next EventIndex

            ' In global edit, the special condition is left as it is.
            Select Case FormUsage

                Case specwinUsageEnum.specwinUsageGlobalEdit
                    'Do nothing.  All the edit boxes that were on the form are disabled.

                Case Else
                    ' A special condition is cleared back to 0 when both transient tables end up
                    ' with no points.
                    If .TransientSpecialCondition > 0 Then
                        If .TransientData(0).NumDataPoints = 0 And .TransientData(1).NumDataPoints = 0 Then
                            .TransientSpecialCondition = 0
                        End If
                    End If

            End Select

        End With

    End Sub
    ''' <summary>
    ''' Sets the transient tab's flag icon. Data points are checked only while
    ''' OPT_ApplyTransient_None is checked, and any other choice clears the flag.
    ''' </summary>
    Private Sub CheckTransientOnTab()

        With TAB_Transient

            Dim CheckOneTransient As CRawDataSet
            Dim HasDataPoints As Boolean

            If OPT_ApplyTransient_None.Checked Then

                ' A throwaway data set reads the first grid, so the stored junction data is not
                ' changed by this check.
                CheckOneTransient = New CRawDataSet
                With CheckOneTransient

                    'Set the Y units to none so YDataVaries routine only considers X data
                    .ResetNumYGroups(1)
                    ' Index 24 is the same preferred unit used for the grids' Time header.
                    .XUnits = ParameterData.PreferredUnits(24)
                    .YUnits(1) = "None"

                    'only using the first transient
                    .TransferDataFromGrid(GRD_TransientData_FirstTransient, 1, 1, 1, 0)

                    'Only check if the length of the X data varies
                    'If there is just one point or multiply points the same, then
                    'assume its constant and just return false
                    HasDataPoints = .YDataVaries(1)

                End With
                CheckOneTransient = Nothing

            Else
                HasDataPoints = False
            End If

            'Color tab flag if transient has data points
            .Text = TAB_Transient.Text.Trim
            ' Image 1 shows the flag when the data varies, and -1 removes any image.
            If HasDataPoints Then
                .ImageIndex = 1
            Else
                .ImageIndex = -1
            End If
        End With
    End Sub
    ''' <summary>
    ''' When an existing junction is being edited (CurrentJctIndex above 0), a copy of the form's
    ''' junction is placed in slot 0 using copy mode 9. The cost manager then works on slot 0. Only
    ''' on OK is slot 0 copied back with the same mode and the cost list redrawn. Otherwise the form
    ''' data is unchanged, and the dialog is disposed either way.
    ''' </summary>
    Private Sub BTN_SetJctCost_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SetJctCost.Click
        If CurrentJctIndex > 0 Then
            JctObj(0) = Nothing
            JctObj(0) = New CJctCommon
            JctObj(0).InitializeJctType(FormJctObj.JctType)
            JctObj(0).CopyMeFrom(FormJctObj, 9)
        End If

        Dim CostApplyMgr As New CostApplyMgrForm
        With CostApplyMgr
            .SetupForm(objtypesEnum.objtypeJct, 0)
        End With

        Dim DLGResult As System.Windows.Forms.DialogResult = CostApplyMgr.ShowDialog(Me)

        If DLGResult = System.Windows.Forms.DialogResult.OK Then
            FormJctObj.CopyMeFrom(JctObj(0), 9)
            FillJctCostInfo(LST_CostsInfo, FormJctObj)
        End If
        CostApplyMgr.Dispose()
    End Sub
    Private Sub CHK_Periodic_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_Periodic.CheckStateChanged

    End Sub

    Private Sub CHK_ReferencePressure_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_ReferencePressure.CheckStateChanged

    End Sub

    ''' <summary>
    ''' Headers are rebuilt only when a listed unit is selected, so typed text that matches no item
    ''' leaves the old column title.
    ''' </summary>
    Private Sub CMB_FlowUnits_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_FlowUnits.Leave
        If CMB_FlowUnits.SelectedIndex >= 0 Then
            Call LoadTransientGridHeaders()
        End If
    End Sub
    ''' <summary>
    ''' Gives both transient grids three columns: point number, time in preferred units, and either
    ''' mass flow in the chosen units or percent of steady state. The absolute option decides which.
    ''' UpdateTransGraph later copies these header texts as axis units, so they must be current
    ''' before a graph is drawn.
    ''' </summary>
    Private Sub LoadTransientGridHeaders()

        Dim RowIndex As Integer

        ' The grid's maximum rows are set before its columns and headers are written.
        SetGridMaxRows(GRD_TransientData_FirstTransient, 1)

        With GRD_TransientData_FirstTransient
            .Cols = 3
            .set_TextMatrix(0, 0, "Data" & vbCrLf & "Point")
            .set_TextMatrix(0, 1, "Time" & vbCrLf & "(" & ParameterData.PreferredUnits(24) & ")")
            If OPT_AbsoluteTransient_Absolute.Checked Then
                .set_TextMatrix(0, 2, "Mass Flow" & vbCrLf & "(" & CMB_FlowUnits.Text & ")")
            Else
                .set_TextMatrix(0, 2, "% Flow of" & vbCrLf & "Steady State")
            End If
            ' Row 0 is the header, so numbering starts at 1. A grid with 5 rows is labelled 1 to
            ' 4.
            For RowIndex = 1 To .Rows - 1
                .set_TextMatrix(RowIndex, 0, ToSTR(RowIndex))
            Next RowIndex
            .set_FixedAlignment(0, AlignmentSettings.flexAlignCenterBottom)
            .set_FixedAlignment(1, AlignmentSettings.flexAlignCenterBottom)
            .set_FixedAlignment(2, AlignmentSettings.flexAlignCenterBottom)
            .set_ColAlignment(0, AlignmentSettings.flexAlignCenterBottom)
            .set_ColAlignment(1, AlignmentSettings.flexAlignRightBottom)
            .set_ColAlignment(2, AlignmentSettings.flexAlignRightBottom)
        End With

        SetGridMaxRows(GRD_TransientData_SecondTransient, 1)

        With GRD_TransientData_SecondTransient
            .Cols = 3
            .set_TextMatrix(0, 0, "Data" & vbCrLf & "Point")
            .set_TextMatrix(0, 1, "Time" & vbCrLf & "(" & ParameterData.PreferredUnits(24) & ")")
            If OPT_AbsoluteTransient_Absolute.Checked Then
                .set_TextMatrix(0, 2, "Mass Flow" & vbCrLf & "(" & CMB_FlowUnits.Text & ")")
            Else
                .set_TextMatrix(0, 2, "% Flow of" & vbCrLf & "Steady State")
            End If
            For RowIndex = 1 To .Rows - 1
                .set_TextMatrix(RowIndex, 0, ToSTR(RowIndex))
            Next RowIndex
            .set_FixedAlignment(0, AlignmentSettings.flexAlignCenterBottom)
            .set_FixedAlignment(1, AlignmentSettings.flexAlignCenterBottom)
            .set_FixedAlignment(2, AlignmentSettings.flexAlignCenterBottom)
            .set_ColAlignment(0, AlignmentSettings.flexAlignCenterBottom)
            .set_ColAlignment(1, AlignmentSettings.flexAlignRightBottom)
            .set_ColAlignment(2, AlignmentSettings.flexAlignRightBottom)
        End With

        'Set height of grids to match media list box
        SizeGridGenericTopBottomRowsOnly(GRD_TransientData_FirstTransient, 10, 0)
        SizeGridGenericTopBottomRowsOnly(GRD_TransientData_SecondTransient, 10, 0)

    End Sub
    ''' <summary>
    ''' Fills the mass flow, temperature and fluid combos. In EXE_Mode, errors are skipped so one
    ''' failing loader does not stop the others.
    ''' </summary>
    Private Sub LoadStaticData()

        If EXE_Mode Then
            On Error Resume Next
        End If

        'Units Combos
        Load_MassFlowRate_Units(CMB_FlowUnits)
        Load_Temperature_Units(CMB_TemperatureUnits)
        Load_Temperature_Units(CMB_InitialTemperatureUnits)

        'Fluid Combo
        Load_ProjectFluids(CMB_Fluid)

    End Sub
    ''' <summary>
    ''' Reloads the chosen transient (0 or 1) from its grid into the stored junction data and graphs
    ''' it if it has any points. This replaces the stored table even if the form is later cancelled.
    ''' </summary>
    Private Sub UpdateTransGraph(ByRef Index As Integer)

        Dim PFAStartTime As Single

        Select Case Index

            Case 0

                With FormJctObj.JFlowKnown
                    .ClearAllTransientData(Index, False, 1)
                    .TransientData(Index).TransferDataFromGrid(GRD_TransientData_FirstTransient, 1, 1, 1, 0)
                End With

                With FormJctObj.JFlowKnown.TransientData(Index)

                    If .NumDataPoints > 0 Then

                        ' Axis units are taken from the grid header text, including its line
                        ' break, as built by LoadTransientGridHeaders.
                        .XUnits = GRD_TransientData_FirstTransient.get_TextMatrix(0, 1)
                        .YUnits(1) = GRD_TransientData_FirstTransient.get_TextMatrix(0, 2)

                        'Get PFA
                        If FORMMDI.pfaAccess = pfaAccessEnum.pfaAccessUse AndAlso PFAParameters.PFAPulseLocationTag = FormJctObj.Number AndAlso ScenarioMgr.ActiveScenario.ScenarioTypeFlag = 0 Then

                            ' The PFA window applies only to the first transient. It is used when
                            ' PFA is in use, this junction holds the pulse location, and the
                            ' active scenario's type flag is 0. The pulse start time is converted
                            ' into transient time units, and 1.3 and 0.9 times it are passed where
                            ' the default call passes -1 and 100000. A converted start of 10 gives
                            ' 13 and 9.
                            PFAStartTime = PFAParameters.PFAPulseStartTime * GetConversionFactor(24, PFAParameters.PFAPulseStartTimeUnits, TransientControl.TimeUnits)
                            DisplayQuickGraphData(Me, FormJctObj.JFlowKnown.TransientData(Index), "", "", "Junction J" & ToSTR(FormJctObj.Number) & " Transient Data", 0, "", "", "", 1, PFAStartTime * 1.3, PFAStartTime * 0.9, -1, -1)

                        Else

                            DisplayQuickGraphData(Me, FormJctObj.JFlowKnown.TransientData(Index), "", "", "Junction J" & ToSTR(FormJctObj.Number) & " Transient Data", 0, "", "", "", 1, -1, 100000, -1, -1)

                        End If

                    End If

                End With

            Case 1

                With FormJctObj.JFlowKnown
                    .ClearAllTransientData(Index, False, 1)
                    .TransientData(Index).TransferDataFromGrid(GRD_TransientData_SecondTransient, 1, 1, 1, 0)
                End With

                With FormJctObj.JFlowKnown.TransientData(Index)

                    If .NumDataPoints > 0 Then

                        ' The second transient is always graphed with the default -1 and 100000
                        ' range arguments.
                        .XUnits = GRD_TransientData_SecondTransient.get_TextMatrix(0, 1)
                        .YUnits(1) = GRD_TransientData_SecondTransient.get_TextMatrix(0, 2)

                        DisplayQuickGraphData(Me, FormJctObj.JFlowKnown.TransientData(Index), "", "", "Junction J" & ToSTR(FormJctObj.Number) & " Transient Data", 0, "", "", "", 1, -1, 100000, -1, -1)

                    End If

                End With

        End Select

    End Sub
    ''' <summary>
    ''' Flags the optional tab with image 4 when the design factor text is anything but exactly "1",
    ''' flow-off is chosen, or the loss is above 0. A design factor typed as "1.0" therefore still
    ''' sets the flag.
    ''' </summary>
    Private Sub CheckOptionalDataOnTab()

        With TAB_Optional

            .Text = TAB_Optional.Text.Trim

            If TXT_DesignFactorJct.Text <> "1" Or OPT_SpecialCondition_FlowOff.Checked Or CSingle(TXT_Loss.Text, False, False) > 0 Then
                .ImageIndex = 4
            Else
                .ImageIndex = -1
            End If

        End With

    End Sub

    ''' <summary>
    ''' Setting global edit hides the status tab. Other usage values only store the value and never
    ''' show the tab again.
    ''' </summary>
    Public Property FormUsage() As specwinUsageEnum
        Get
            FormUsage = mvarFormUsage
        End Get
        Set(ByVal Value As specwinUsageEnum)

            mvarFormUsage = Value

            Select Case mvarFormUsage

                Case specwinUsageEnum.specwinUsageGlobalEdit
                    TAB_Status.TabVisible = False

            End Select

        End Set
    End Property
    ''' <summary>
    ''' Flow data is moved from the controls first with the False argument, so the undefined-items
    ''' list reflects the current entries. In EXE_Mode, errors are skipped.
    ''' </summary>
    Private Sub UpdateStatusList()

        If EXE_Mode Then
            On Error Resume Next
        End If

        Call Transfer_Flow_Data(False)
        FormJctObj.ShowSpecWindowStatus(LST_Undefined)

    End Sub
    ''' <summary>
    ''' Read-only mode hides OK, turns Cancel into Close, locks jump, same-as and custom list, and
    ''' puts the read-only label in OK's place.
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
    ''' LoadFlag stays True for the whole load. The custom object's data is set up before it is
    ''' copied into the form junction. OriginalCustomData records the type data straight after the
    ''' copy, before the optimization and transient values are moved from the controls.
    ''' UnloadCustomData runs only after those transfers, and Load_FlowData then refreshes the
    ''' controls.
    ''' </summary>
    Private Sub LoadDataFromCustomObj(ByRef CustomIndex As Integer)

        If EXE_Mode Then
            On Error Resume Next
        End If

        LoadFlag = True
        With CustomJctObj(CustomIndex)
            .SetUpCustomData(0, "")
            FormJctObj.SetInternalToCustomJct(CustomJctObj(CustomIndex))
            OriginalCustomData = FormJctObj.JFlowKnown.BuildJctTypeData(True)
            FormJctObj.CustomName = CustomJctObj(CustomIndex).CustomName
            Call TransferOptimizationData()
            Call TransferTransientData()
            .UnloadCustomData()
        End With
        Call Load_FlowData()
        LoadFlag = False
        ' When highlighting is on (-1), toggling twice turns it off and back on so it is reapplied
        ' to the newly loaded values.
        If HighlightOn = -1 Then ToggleHighlightTwice()
    End Sub

End Class
