' Moves the output preferences between the shared COMPDATA store and this form's controls, in both
' directions. LoadOutputData fills the controls from COMPDATA.OutputData, the junction deltas, the
' scenario manager and the database default. Transfer_OutputData later writes the control states
' back, mostly by inverting the same mappings. The form-level TempDelta/TempNumDeltas working copy
' and ResetDBFlag are shared state that load sets up and transfer consumes, so load must run
' first. SelectJcts and SelectPipes check list rows from each object's ShowInOutput, and transfer
' writes them back row by row. Option Compare Text makes string comparisons here, such as the
' TimeFormat matches, case-insensitive.
Option Compare Text
#Region "Imports"
Imports DevExpress.Spreadsheet
Imports DevExpress.XtraSpreadsheet
Imports System.Drawing
Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.Runtime.InteropServices.Marshal
Imports RENVEVIAFittings_NET
#End Region

Partial Friend Class OutputPreferenceForm
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills every control from the stored values. ConnectBD decides whether the database checkbox
    ''' is also set up from GetDBDefault.
    ''' </summary>
    Private Sub LoadOutputData(ByVal ConnectBD As Boolean)

        Dim J As Integer
        Dim SolutionMethod As Integer
        Dim DBChooseCode As Integer
        Dim K As Integer
        Dim tmp_bool As Boolean

        ' In EXE_Mode any failing assignment below is skipped and loading carries on with the next
        ' line; otherwise the first error propagates to the caller.
        If EXE_Mode Then
            On Error Resume Next
        End If

        ' These flags are integers. Any nonzero value checks the box, including the -1 that
        ' Transfer_OutputData stores through CInt(True); zero unchecks it.
        If Not (COMPDATA.OutputData.ShowOptOnly = 0) Then
            CHK_ShowOptOnly.CheckState = CheckState.Checked
        Else
            CHK_ShowOptOnly.CheckState = CheckState.Unchecked
        End If
        If Not (COMPDATA.OutputData.HighlightOpt = 0) Then
            CHK_HighlightOpt.CheckState = CheckState.Checked
        Else
            CHK_HighlightOpt.CheckState = CheckState.Unchecked
        End If
        If Not (COMPDATA.OutputData.DontShowZeroCost = 0) Then
            CHK_DontShowOptZero.CheckState = CheckState.Checked
        Else
            CHK_DontShowOptZero.CheckState = CheckState.Unchecked
        End If
        If Not (COMPDATA.OutputData.GroupPipeCosts = 0) Then
            CHK_GroupPipeCosts.CheckState = CheckState.Checked
        Else
            CHK_GroupPipeCosts.CheckState = CheckState.Unchecked
        End If
        If Not (COMPDATA.OutputData.ShowSubTotalsOnly = 0) Then
            CHK_ShowSubtotals.CheckState = CheckState.Checked
        Else
            CHK_ShowSubtotals.CheckState = CheckState.Unchecked
        End If

        ' Display option for Unit Style
        Dim UnitStyleIndex As Integer = CMB_UnitStyle.AFTListGetIndex(COMPDATA.OutputData.UnitStyle)
        ' If the stored unit style is not in the list, the index is -1 and the first item is used
        ' instead. If the list is empty, -1 is assigned and nothing is selected.
        If UnitStyleIndex < 0 And CMB_UnitStyle.AFTList.Count > 0 Then
            UnitStyleIndex = 0
        End If
        CMB_UnitStyle.SelectedIndex = UnitStyleIndex

        ' Display option for NumDecimal Places
        With CMB_NumDecPlaces_Subtotals
            ' The decimal count is matched by its text here, but transfer saves SelectedIndex. The
            ' value round-trips only when each item's position equals its text, for example index
            ' 2 reads "2".
            CommonControls.Change_ComboBox_ListIndex(CMB_NumDecPlaces_Subtotals, ToSTR(COMPDATA.OutputData.SubtotalNumDecimal), False, False, False)
        End With
        With CMB_NumDecPlaces_Items
            CommonControls.Change_ComboBox_ListIndex(CMB_NumDecPlaces_Items, ToSTR(COMPDATA.OutputData.ItemsNumDecimal), False, False, False)
        End With

        'Check to see if global COMPDATA.OutputData.BalanceDetail is set to True
        If CBool(COMPDATA.OutputData.BalanceDetail) Then
            ' Only sets the box; a False flag leaves it in whatever state it already had.
            CHK_ShowSolutionBal.Checked = True
        End If

        'Check to see if automated sizing is enabled
        If IsAutomatedSizingUsedAny() Then
            ' The sizing box is shown only when automated sizing is in use somewhere. Otherwise it
            ' is forced unchecked and hidden, and transfer then leaves DetailedOptControls as it
            ' was.
            CHK_ShowSizingParams.Visible = True
            If CBool(COMPDATA.OutputData.DetailedOptControls) Then
                CHK_ShowSizingParams.Checked = True
            End If
        Else
            CHK_ShowSizingParams.Checked = False
            CHK_ShowSizingParams.Visible = False
        End If


        With CMB_Digits
            ' Digits are matched by text, and transfer parses CMB_Digits.Text back, so this value
            ' round-trips through its text.
            tmp_bool = CommonControls.Change_ComboBox_ListIndex(CMB_Digits, ToSTR(COMPDATA.OutputData.Digits), False, False, False)
        End With

        ' Stored integers are assigned straight to CheckState (0 unchecked, 1 checked, 2
        ' indeterminate), and transfer writes CheckState back unchanged.
        CHK_WrapHeaders.CheckState = COMPDATA.OutputData.WrapHeaders
        CHK_OutputToPrinter.CheckState = COMPDATA.OutputData.OutputToPrinter
        CHK_OutputToFile.CheckState = COMPDATA.OutputData.OutputToFile
        CHK_TransferToInitial.CheckState = COMPDATA.OutputData.AutoTransfer
        CHK_XferVlvState.CheckState = COMPDATA.OutputData.XferValveState
        CHK_SaveModel.CheckState = COMPDATA.OutputData.SaveModel

        CHK_UseExponent.CheckState = COMPDATA.OutputData.Exponential
        CMB_AlignmentOptions.SelectedIndex = COMPDATA.OutputData.DecAlign
        ' Limit is stored offset by 4, so a stored 7 selects index 3. Stored values below 4 leave
        ' the current selection alone. Transfer adds the 4 back.
        If (COMPDATA.OutputData.Limit - 4 > -1) Then
            CMB_Limit.SelectedIndex = COMPDATA.OutputData.Limit - 4
        End If
        ' Runs the alignment handler directly, so its effects apply even when SelectedIndex did
        ' not change and no event fired.
        CMB_AlignmentOptions_SelectedIndexChanged(CMB_AlignmentOptions, Nothing)
        ' Both branches load the stored back color, so the swatch shows it even with the inverse
        ' option selected. Transfer saves the color only when the back-color option is chosen.
        If COMPDATA.OutputData.DesignAlertReverseColors Then
            OPT_DesignAlertInverse.Checked = True
            TXT_DesignAlertBackColor.BackColor = COMPDATA.OutputData.DesignAlertBackColor
        Else
            OPT_DesignAlertBackColor.Checked = True
            TXT_DesignAlertBackColor.BackColor = COMPDATA.OutputData.DesignAlertBackColor
        End If
        ' Same pattern as the design alert: the header color is always shown, whichever option is
        ' selected.
        If COMPDATA.OutputData.ShowGridsBW Then
            OPT_GridHeaderBW.Checked = True
            TXT_GridHeaderColor.BackColor = COMPDATA.OutputData.HeaderColor
        Else
            OPT_GridHeaderColor.Checked = True
            TXT_GridHeaderColor.BackColor = COMPDATA.OutputData.HeaderColor
        End If
        CHK_ShowResultsDiagram.CheckState = COMPDATA.OutputData.ShowResultsDiagCol


        ' Initialize controls with the current properties

        ' - Report Configuration -
        ' Title and Reference
        TXT_Title.Text = COMPDATA.OutputData.Title.Trim()
        ' Title and reference are trimmed for display. Transfer saves the title with line breaks
        ' removed and the reference exactly as typed.
        TXT_ReferenceInfo.Text = COMPDATA.OutputData.OutputReference.Trim()

        'TimeFormat Selection

        If (XTSEnabled) Then
            ' With no stored format, the transient time step units are used if they are valid
            ' units, otherwise entry 24 of the preferred units.
            If EmptyString(COMPDATA.OutputData.TimeFormat) Then
                If (UnitsExist(COMPDATA.TransientControl.TimeStepUnits)) Then
                    CMB_TimeFormat.AFTListSetSelectedItem(COMPDATA.TransientControl.TimeStepUnits, True)
                Else
                    CMB_TimeFormat.AFTListSetSelectedItem(COMPDATA.ParameterData.PreferredUnits(24), True)
                End If
            Else
                ' Leaves the combo with no selection, so the -1 test below shows whether either
                ' lookup found a match.
                CMB_TimeFormat.SelectedIndex = 0
                CMB_TimeFormat.SelectedIndex = -1

                'check for unit independent number format options 1-3
                For K = 1 To 3
                    ' A stored "1", "2" or "3" is a unit-independent number format kept as its
                    ' index. For example, "2" selects the item whose text is
                    ' GetNumberFormatTextFromIndex(2).
                    If COMPDATA.OutputData.TimeFormat = ToSTR(K) Then
                        CMB_TimeFormat.AFTListSetSelectedItem(GetNumberFormatTextFromIndex(K), True)
                        Exit For
                    End If
                Next
                ' Anything else is looked up as a time unit name.
                If (CMB_TimeFormat.SelectedIndex = -1) Then
                    'time format is a unit-dependent time unit
                    CMB_TimeFormat.AFTListSetSelectedItem(COMPDATA.OutputData.TimeFormat, True)
                End If
            End If
            ' If neither lookup matched, the first list item is used; this needs a non-empty list.
            If (CMB_TimeFormat.SelectedIndex < 0) Then
                CMB_TimeFormat.SelectedItem = CMB_TimeFormat.AFTList(0)
            End If
        End If

        ' - Output Parameter Deltas -
        Call CheckJctDeltas()
        ' The stored deltas are copied into the form-level TempDelta array, indexed 1 to N with
        ' element 0 unused, because ReDim to N gives N+1 elements. Edits stay there until
        ' Transfer_OutputData copies them back.
        TempNumDeltas = COMPDATA.NumJctDeltas
        ReDim TempDelta(TempNumDeltas)

        For J = 1 To COMPDATA.NumJctDeltas
            TempDelta(J).DeltaType = COMPDATA.JctDeltas(J).DeltaType
            TempDelta(J).JctDeltaUnits = COMPDATA.JctDeltas(J).JctDeltaUnits
            TempDelta(J).UpJct = COMPDATA.JctDeltas(J).UpJct
            TempDelta(J).DownJct = COMPDATA.JctDeltas(J).DownJct
            ' Each delta is listed with its built description, and its DeltaType is kept as the
            ' item value.
            Call LST_Deltas.AFTListAdd(BuildDeltaString(J), TempDelta(J).DeltaType)
        Next J

        ' A scrollbar can only reach Maximum - LargeChange + 1, so adding LargeChange - 1 makes
        ' the last list index reachable. For example, with 5 items and LargeChange 3, Maximum is 6
        ' and the top reachable value is 4.
        VSC_DeltaList.Maximum = LST_Deltas.AFTList.Count - 1 + VSC_DeltaList.LargeChange - 1

        ' The output order is refreshed before it is read, so the rows below follow the current
        ' order.
        Call SetupScenarioColorGrid()
        Call COMPDATA.ScenarioMgr.UpdateScenarioOutputOrder()
        With GRD_ScenarioColors
            Dim colorCurrent As Color
            For J = 1 To COMPDATA.ScenarioMgr.NumMSOutputScenarios
                ' Each row gets the name plus two empty tab-separated cells. RowData on the row
                ' just added (Rows - 1) keeps the scenario index that transfer maps back from.
                .AddItem(COMPDATA.ScenarioMgr.MSOutputScenarioName(J, True) & vbTab & vbTab)
                .set_RowData(.Rows - 1, COMPDATA.ScenarioMgr.MSOutputScenarioIndex(J))

                colorCurrent = COMPDATA.ScenarioMgr.MSOutputScenarioColor(J)
                ' Row J is the row just added only when the setup leaves exactly one fixed row
                ' above the data.
                .Row = J
                .Col = 1
                ' The color is stored as cell data as well as the back color, because transfer
                ' reads it back from the cell data.
                .set_Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, J, 1, J, 1, colorCurrent)
                .CellBackColor = colorCurrent

            Next J

        End With


        Call SizeMultiScenColorGrid()

        With COMPDATA.ScenarioMgr
            ' A value with no matching case leaves these option buttons as they were.
            Select Case .MSOutputNameFormat
            Case CScenarioManager.outscenNameEnum.outscenNameShort
                OPT_ScenarioNameFormat_ScenarioName.Checked = True
            Case CScenarioManager.outscenNameEnum.outscenNameFullPath
                OPT_ScenarioNameFormat_AncestralName.Checked = True
            End Select

            Select Case .MSOutputDispCurrent
            Case CScenarioManager.outscenDispCurrentEnum.outscenDispCurrentFirst
                OPT_DisplayCurrentScenario_FirstInList.Checked = True
            Case CScenarioManager.outscenDispCurrentEnum.outscenDispCurrentInOrder
                OPT_DisplayCurrentScenario_OrderListed.Checked = True
            Case CScenarioManager.outscenDispCurrentEnum.outscenDispCurrentBoth
                OPT_DisplayCurrentScenario_Both.Checked = True
            End Select
        End With

        ' 0 selects the current scenario, 1 the selected scenarios; any other value selects
        ' neither.
        Select Case COMPDATA.OutputData.MultiScenDisplay
        Case 0
            OPT_DisplayType_CurrentScenario.Checked = True
        Case 1
            OPT_DisplayType_SelectedScenarios.Checked = True
        End Select

        ' - Data Storage -
        If (ConnectBD) Then
            ' Solution method 0 disables the box. Methods 1 and 2 enable it, label it with the
            ' database description and keep the database index in Tag for transfer; method 1
            ' checks it.
            Call GetDBDefault(4, SolutionMethod, DBChooseCode)
            With CHK_DB
                Select Case SolutionMethod
                Case 0
                    .CheckState = CheckState.Unchecked
                    .Enabled = False
                Case 1, 2
                    .Enabled = True
                    .Text = "&Database: " & DatabaseObj(DBChooseCode).Description
                    .Tag = ToSTR(DBChooseCode)
                    If SolutionMethod = 1 Then
                        .CheckState = CheckState.Checked
                    Else
                        .CheckState = CheckState.Unchecked
                    End If
                End Select
            End With
            ' ResetDBFlag is cleared on each load; transfer runs the user default handler when it
            ' holds -1.
            ResetDBFlag = 0
        End If

    End Sub

    ''' <summary>
    ''' Keeps the scrollbar in step with the list selection. ScrollFlag is 0 only while the value is
    ''' being set here and -1 afterwards. A cleared selection (-1) does nothing.
    ''' </summary>
    Private Sub LST_Deltas_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_Deltas.SelectedIndexChanged
        If LST_Deltas.SelectedIndex >= 0 Then
            ScrollFlag = 0
            VSC_DeltaList.Value = LST_Deltas.SelectedIndex
            ScrollFlag = -1
        End If
    End Sub

    ''' <summary>
    ''' The description list is cleared first, so a click with no selected item leaves it empty.
    ''' Otherwise the selected item's value picks the description shown.
    ''' </summary>
    Private Sub LST_OutputTypeParameters_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LST_OutputTypeParameters.Click
        Dim ParamValue As Integer
        With LST_OutputTypeParameters
            LVW_OutParamDescription.Items.Clear()
            If .SelectedItem Is Nothing Then Exit Sub
            ParamValue = LST_OutputTypeParameters.SelectedItem.Value
            ShowOutputParamDiscription(ParamValue)
        End With
    End Sub

    ''' <summary>
    ''' A double-click acts exactly like pressing the add button.
    ''' </summary>
    Private Sub LST_OutputTypeParameters_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_OutputTypeParameters.DoubleClick
        BTN_AddOutputParam_Click(BTN_AddOutputParam, New System.EventArgs())
    End Sub

    ''' <summary>
    ''' Each row's Value is a junction index; a row is checked when that junction's ShowInOutput is
    ''' nonzero. The selection is then cleared and the count label rebuilt against MaxJctIndex.
    ''' </summary>
    Private Sub SelectJcts()

        Dim JctRowIndex As Integer
        Dim JctIndex As Integer

        For JctRowIndex = 0 To LST_ShowJcts.AFTList.Count - 1
            JctIndex = LST_ShowJcts.AFTList(JctRowIndex).Value
            LST_ShowJcts.SetItemChecked(JctRowIndex, (JctObj(JctIndex).ShowInOutput <> 0))
        Next

        LST_ShowJcts.SelectedIndex = -1
        LBL_JctCount.Text = CommonControls.BuildSelectedItemCountDescription(LST_ShowJcts, MaxJctIndex, "Selected:")

    End Sub

    ''' <summary>
    ''' Same as SelectJcts, applied to pipes and counted against MaxPipeIndex.
    ''' </summary>
    Private Sub SelectPipes()

        Dim PipeRowIndex As Integer
        Dim PipeIndex As Integer

        For PipeRowIndex = 0 To LST_ShowPipes.AFTList.Count - 1
            PipeIndex = LST_ShowPipes.AFTList(PipeRowIndex).Value
            LST_ShowPipes.SetItemChecked(PipeRowIndex, (PipeObj(PipeIndex).ShowInOutput <> 0))
        Next

        LST_ShowPipes.SelectedIndex = -1
        LBL_PipeCount.Text = CommonControls.BuildSelectedItemCountDescription(LST_ShowPipes, MaxPipeIndex, "Selected:")

    End Sub

    ''' <summary>
    ''' Writes every control back into COMPDATA. It relies on the TempDelta copy and ResetDBFlag
    ''' that LoadOutputData set up.
    ''' </summary>
    Private Sub Transfer_OutputData(ByVal ConnectBD As Boolean)
        Dim i As Integer
        Dim J As Integer
        Dim SolutionMethod As Integer
        Dim DBChooseCode As Integer
        Dim PreviousColorCurrent As Color

        If (ConnectBD) Then
            'Retrieve default setting for DB_Output_Solumethod to apply on running simulation in DB
            Call GetDBDefault(4, SolutionMethod, DBChooseCode)
            With CHK_DB
                ' A disabled box (method 0) leaves the database entry untouched. Checked stores 1
                ' in entry 4 and unchecked stores 2, the same values that load reads as methods 1
                ' and 2. With default method 2 or ResetDBFlag -1, the user default handler runs
                ' before the 1 is stored.
                If .Enabled Then
                    If .CheckState = CheckState.Checked Then
                        If (SolutionMethod = 2) Or (ResetDBFlag = -1) Then
                            Call BTN_UserDefault_Click(BTN_UserDefault, New System.EventArgs())
                        End If
                        ' Tag holds the database index that load stored with ToSTR.
                        DatabaseObj(CInteger(CHK_DB.Tag, False))(4) = 1
                    Else
                        DatabaseObj(CInteger(CHK_DB.Tag, False))(4) = 2
                    End If
                End If
            End With
        End If
        ' Each output category is passed with its own parameter array and numeric argument, and
        ' its display order and used count are written into the matching OutputData fields.
        Call SetOutputParamDisplayStatus(PipeOutputParams, 172, COMPDATA.OutputData.DisplayOrderPipe, COMPDATA.OutputData.NumPipeParamsUsed)
        Call SetOutputParamDisplayStatus(JctOutputParams, 66, COMPDATA.OutputData.DisplayOrderJct, COMPDATA.OutputData.NumJctParamsUsed)
        Call SetOutputParamDisplayStatus(PumpSumOutputParams, 47, COMPDATA.OutputData.DisplayOrderPumpSum, COMPDATA.OutputData.NumPumpSumParamsUsed)
        Call SetOutputParamDisplayStatus(ValveSumOutputParams, 24, COMPDATA.OutputData.DisplayOrderValveSum, COMPDATA.OutputData.NumValveSumParamsUsed)
        Call SetOutputParamDisplayStatus(TankSumOutputParams, 14, COMPDATA.OutputData.DisplayOrderTankSum, COMPDATA.OutputData.NumTankSumParamsUsed)
        Call SetOutputParamDisplayStatus(SlurryOutputParams, 52, COMPDATA.OutputData.DisplayOrderSlurry, COMPDATA.OutputData.NumSlurryParamsUsed)
        Call SetOutputParamDisplayStatus(PipeTransOutputParams, 172, COMPDATA.OutputData.DisplayOrderPipeTrans, COMPDATA.OutputData.NumPipeTransParamsUsed)
        Call SetOutputParamDisplayStatus(JctTransOutputParams, 66, COMPDATA.OutputData.DisplayOrderJctTrans, COMPDATA.OutputData.NumJctTransParamsUsed)
        Call SetOutputParamDisplayStatus(PipeHTOutputParams, 30, COMPDATA.OutputData.DisplayOrderPipeHT, COMPDATA.OutputData.NumPipeHTParamsUsed)
        Call SetOutputParamDisplayStatus(PumpTransSumOutputParams, 47, COMPDATA.OutputData.DisplayOrderPumpTrans, COMPDATA.OutputData.NumPumpTransSumParamsUsed)
        Call SetOutputParamDisplayStatus(ValveTransSumOutputParams, 24, COMPDATA.OutputData.DisplayOrderValveTrans, COMPDATA.OutputData.NumValveTransSumParamsUsed)
        Call SetOutputParamDisplayStatus(HexSumOutputParams, 22, COMPDATA.OutputData.DisplayOrderHexSum, COMPDATA.OutputData.NumHexSumParamsUsed)
        Call SetOutputParamDisplayStatus(HexTransSumOutputParams, 22, COMPDATA.OutputData.DisplayOrderHexTrans, COMPDATA.OutputData.NumHexTransSumParamsUsed)
        Call SetOutputParamDisplayStatus(TankTransSumOutputParams, 14, COMPDATA.OutputData.DisplayOrderTankTrans, COMPDATA.OutputData.NumTankTransSumParamsUsed)
        Call SetOutputParamDisplayStatus(CostReportOutputParams, 23, COMPDATA.OutputData.DisplayOrderCostReport, COMPDATA.OutputData.NumCostReportParamsUsed)
        Call SetOutputParamDisplayStatus(SlurryTransOutputParams, 52, COMPDATA.OutputData.DisplayOrderSlurryTrans, COMPDATA.OutputData.NumSlurryTransParamsUsed)
        Call SetOutputParamDisplayStatus(PipeOptOutputParams, 19, COMPDATA.OutputData.DisplayOrderPipeOpt, COMPDATA.OutputData.NumPipeOptParamsUsed)


        ' Each flag is zeroed and then set to CInt(True), which is -1, when its box is checked.
        ' Load treats any nonzero value as checked.
        COMPDATA.OutputData.ShowOptOnly = 0
        COMPDATA.OutputData.HighlightOpt = 0
        COMPDATA.OutputData.DontShowZeroCost = 0
        COMPDATA.OutputData.GroupPipeCosts = 0
        COMPDATA.OutputData.ShowSubTotalsOnly = 0
        If CHK_ShowOptOnly.CheckState = CheckState.Checked Then
            COMPDATA.OutputData.ShowOptOnly = CInt(True)
        End If
        If CHK_HighlightOpt.CheckState = CheckState.Checked Then
            COMPDATA.OutputData.HighlightOpt = CInt(True)
        End If
        If CHK_DontShowOptZero.CheckState = CheckState.Checked Then
            COMPDATA.OutputData.DontShowZeroCost = CInt(True)
        End If
        If CHK_GroupPipeCosts.CheckState = CheckState.Checked Then
            COMPDATA.OutputData.GroupPipeCosts = CInt(True)
        End If
        If CHK_ShowSubtotals.CheckState = CheckState.Checked Then
            COMPDATA.OutputData.ShowSubTotalsOnly = CInt(True)
        End If
        COMPDATA.OutputData.UnitStyle = CMB_UnitStyle.AFTListSelectedValue()
        ' Decimal counts are saved as list positions, not parsed text.
        COMPDATA.OutputData.SubtotalNumDecimal = CMB_NumDecPlaces_Subtotals.SelectedIndex
        COMPDATA.OutputData.ItemsNumDecimal = CMB_NumDecPlaces_Items.SelectedIndex

        Call SetUserCostReportUnits()
        ' Only the Checked property is read, so an indeterminate box counts as checked.
        If Me.CHK_ShowSolutionBal.Checked Then
            COMPDATA.OutputData.BalanceDetail = True
        Else
            COMPDATA.OutputData.BalanceDetail = False
        End If
	'------------------------------------------------------------------------------

        'Check to see if automated sizing has been enabled and save the val/invisible button
        If IsAutomatedSizingUsedAny() Then
            ' Stored as True or 0. Without automated sizing the earlier value is kept.
            If Me.CHK_ShowSizingParams.Checked Then
                COMPDATA.OutputData.DetailedOptControls = True
            Else
                COMPDATA.OutputData.DetailedOptControls = 0
            End If

        End If
        ' The following values are no longer used in any Fathom 6.0 forms
        ' The assignments below ensure that all valves entered by a Fathom 5.x
        ' will be displayed by Fathom 6.0
        ' If a user enters any valve using Fathom 6.0, then the corresponding
        ' global values should be updated appropriately
        COMPDATA.OutputData.ShowReliefValves = True
        COMPDATA.OutputData.ShowCheckValves = True
        COMPDATA.OutputData.ShowControlValves = True
        COMPDATA.OutputData.ShowRegularValves = True
        COMPDATA.OutputData.ShowThreeWayValves = True

        Dim RowIndex As Integer
        ' Rows map to pipe indices through Value, in the same order SelectPipes used. CInt of the
        ' checked Boolean stores -1 or 0.
        For RowIndex = 0 To LST_ShowPipes.AFTList.Count - 1
            i = LST_ShowPipes.AFTList(RowIndex).Value
            PipeObj(i).ShowInOutput = CInt(LST_ShowPipes.GetItemChecked(RowIndex))
        Next

        For RowIndex = 0 To LST_ShowJcts.AFTList.Count - 1
            i = LST_ShowJcts.AFTList(RowIndex).Value
            JctObj(i).ShowInOutput = CInt(LST_ShowJcts.GetItemChecked(RowIndex))
        Next


        ' Digits are parsed from the combo text, matching how load selects them by text.
        COMPDATA.OutputData.Digits = CInteger(CMB_Digits.Text, False)
        COMPDATA.OutputData.OutputToPrinter = CHK_OutputToPrinter.CheckState
        COMPDATA.OutputData.WrapHeaders = CHK_WrapHeaders.CheckState
        COMPDATA.OutputData.OutputToFile = CHK_OutputToFile.CheckState
        COMPDATA.OutputData.AutoTransfer = CHK_TransferToInitial.CheckState
        COMPDATA.OutputData.XferValveState = CHK_XferVlvState.CheckState
        COMPDATA.OutputData.SaveModel = CHK_SaveModel.CheckState
        COMPDATA.OutputData.Exponential = CHK_UseExponent.CheckState
        COMPDATA.OutputData.DecAlign = CMB_AlignmentOptions.SelectedIndex
        ' Undoes the load offset, so index 3 stores 7.
        COMPDATA.OutputData.Limit = CMB_Limit.SelectedIndex + 4


        ' With the inverse option the back color is not saved, so swatch changes are dropped. The
        ' grid header color goes to both HeaderColor and FixedColColor.
        If OPT_DesignAlertInverse.Checked Then
            COMPDATA.OutputData.DesignAlertReverseColors = True
        Else
            COMPDATA.OutputData.DesignAlertReverseColors = False
            COMPDATA.OutputData.DesignAlertBackColor = TXT_DesignAlertBackColor.BackColor
        End If
        If OPT_GridHeaderBW.Checked Then
            COMPDATA.OutputData.ShowGridsBW = True
        Else
            COMPDATA.OutputData.ShowGridsBW = False
            COMPDATA.OutputData.HeaderColor = TXT_GridHeaderColor.BackColor
            COMPDATA.OutputData.FixedColColor = TXT_GridHeaderColor.BackColor
        End If

        COMPDATA.OutputData.ShowResultsDiagCol = CHK_ShowResultsDiagram.CheckState

        '------------------------------------------------------------------------------

        'Allow user to save title in output properties
        COMPDATA.OutputData.Title = TXT_Title.Text
        ' Line breaks are stripped from the title before it is stored and shown elsewhere.
        COMPDATA.OutputData.Title = Non_vbCrLf_String(COMPDATA.OutputData.Title)

        ' Item 0 of the general input list is replaced with the title line, or added if the list
        ' is empty, so it always shows the new title.
        If FORMInput.LST_GeneralInput IsNot Nothing Then
            If FORMInput.LST_GeneralInput.Items.Count > 0 Then
                FORMInput.LST_GeneralInput.Items.Item(0) = "Title: " & COMPDATA.OutputData.Title.Trim()
            Else
                FORMInput.LST_GeneralInput.Items.Add("Title: " & COMPDATA.OutputData.Title.Trim())
            End If
        End If

        COMPDATA.OutputData.OutputReference = TXT_ReferenceInfo.Text
        '------------------------------------------------------------------------------
        'TimeFormat Selection
        If (XTSEnabled) Then
            ' The reverse of the load mapping: a number-format text becomes "1" to "3", and any
            ' other selection is stored as its unit text. For example, choosing
            ' GetNumberFormatTextFromIndex(2) stores "2".
            COMPDATA.OutputData.TimeFormat = CMB_TimeFormat.Text
            For i = 1 To 3
                If COMPDATA.OutputData.TimeFormat = GetNumberFormatTextFromIndex(i) Then
                    COMPDATA.OutputData.TimeFormat = ToSTR(i)
                    Exit For
                End If
            Next
        End If


        ' The working copy replaces the stored deltas. ReDim drops the old array, so deltas
        ' removed in the form are gone.
        COMPDATA.NumJctDeltas = TempNumDeltas

        ReDim COMPDATA.JctDeltas(COMPDATA.NumJctDeltas)

        For J = 1 To COMPDATA.NumJctDeltas
            COMPDATA.JctDeltas(J).DeltaType = TempDelta(J).DeltaType
            COMPDATA.JctDeltas(J).JctDeltaUnits = TempDelta(J).JctDeltaUnits
            COMPDATA.JctDeltas(J).UpJct = TempDelta(J).UpJct
            COMPDATA.JctDeltas(J).DownJct = TempDelta(J).DownJct
        Next J

        'Fix AFTsr01425, see FATHOM-132
        COMPDATA.ScenarioMgr.AddOutputScenario(-1, System.Drawing.Color.White, True)
        ' Rows start at 1, skipping the header. Each row's RowData scenario index is passed with
        ' its color in grid order, after the preceding call with -1 and True.
        With GRD_ScenarioColors
            For i = 1 To .Rows - 1
                Try
                    ' If the cell data cannot be read as a color, White is used for that scenario.
                    PreviousColorCurrent = .get_Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, i, 1, i, 1)
                Catch ex As Exception
                    PreviousColorCurrent = System.Drawing.Color.White
                End Try
                COMPDATA.ScenarioMgr.AddOutputScenario(.get_RowData(i), PreviousColorCurrent, False)
            Next i
        End With

        ' If neither option is checked, the stored format keeps its earlier value; the same holds
        ' for the display options below.
        If (OPT_ScenarioNameFormat_ScenarioName.Checked) Then
            COMPDATA.ScenarioMgr.MSOutputNameFormat = CScenarioManager.outscenNameEnum.outscenNameShort
        ElseIf (OPT_ScenarioNameFormat_AncestralName.Checked) Then
            COMPDATA.ScenarioMgr.MSOutputNameFormat = CScenarioManager.outscenNameEnum.outscenNameFullPath
        End If

        If (OPT_DisplayCurrentScenario_FirstInList.Checked) Then
            COMPDATA.ScenarioMgr.MSOutputDispCurrent = CScenarioManager.outscenDispCurrentEnum.outscenDispCurrentFirst
        ElseIf (OPT_DisplayCurrentScenario_OrderListed.Checked) Then
            COMPDATA.ScenarioMgr.MSOutputDispCurrent = CScenarioManager.outscenDispCurrentEnum.outscenDispCurrentInOrder
        ElseIf (OPT_DisplayCurrentScenario_Both.Checked) Then
            COMPDATA.ScenarioMgr.MSOutputDispCurrent = CScenarioManager.outscenDispCurrentEnum.outscenDispCurrentBoth
        End If
        If (OPT_DisplayType_CurrentScenario.Checked) Then
            COMPDATA.OutputData.MultiScenDisplay = 0
        ElseIf (OPT_DisplayType_SelectedScenarios.Checked) Then
            COMPDATA.OutputData.MultiScenDisplay = 1
        End If
    End Sub

#Region "Disable tabs"
    ''' <summary>
    ''' Each time the selected page changes, DisableTabs is called on TAB_Output.
    ''' </summary>
    Private Sub TAB_Output_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TAB_Output.SelectedPageChanged
        CommonControls.DisableTabs(TAB_Output)
    End Sub
#End Region
End Class
