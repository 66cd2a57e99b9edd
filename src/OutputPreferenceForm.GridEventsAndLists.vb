' Handles events for the output preference form's grids and lists: choosing units for shown
' parameters, reordering them by drag, editing scenario colors, reloading the pipe and junction
' lists, and adding junction delta entries. The after-edit handler writes the chosen unit into the
' display-order array for WorkingOutputType, using the grid row as the index. Drag reordering goes
' through MoveShownParam. The shared flag MovingSummaryRows makes the next after-edit restore
' UnitsForMoveReset instead of saving a unit. On the scenario color grid, BeforeMouseDown records
' TopCoord for DoubleClick, and both the cell button and a double-click open
' BTN_ChangeColor_Click.
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic

Partial Class OutputPreferenceForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The grid row number is used directly as the index into the display-order array, so grid rows
    ''' and array entries must stay in the same order. When EXE_Mode is set, runtime errors are
    ''' skipped and execution goes on to the next statement.
    ''' </summary>
    Private Sub GRD_OutputTypeParamsShown_AfterEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_OutputTypeParamsShown.AfterEdit
        If EXE_Mode Then On Error Resume Next
        Dim NewUnit As String
        ' While MovingSummaryRows is set, the edit comes from a row move rather than the user. The
        ' cell gets UnitsForMoveReset back, the focus trackers are cleared, the flag is reset, and
        ' no unit is stored.
        If MovingSummaryRows Then
            GRD_OutputTypeParamsShown.TextMatrix(eventArgs.Row, eventArgs.Col) = UnitsForMoveReset
            ColOnFocusSummary = 0
            RowOnFocusSummary = 0
            MovingSummaryRows = False
            Exit Sub
        End If

        NewUnit = GRD_OutputTypeParamsShown.TextMatrix(eventArgs.Row, eventArgs.Col)
        ' Only one array is updated, the one for the current output type. A type that has no case
        ' here stores nothing, but the focus trackers are still cleared below.
        Select Case WorkingOutputType
            Case COMPDATA.objtypesEnum.objtypePipe
                OutputData.DisplayOrderPipe(eventArgs.Row).OutputDisplayUnits = NewUnit
            Case COMPDATA.objtypesEnum.objtypePipeTransient
                OutputData.DisplayOrderPipeTrans(eventArgs.Row).OutputDisplayUnits = NewUnit
            Case COMPDATA.objtypesEnum.objtypePipeHTOutput
                OutputData.DisplayOrderPipeHT(eventArgs.Row).OutputDisplayUnits = NewUnit
            Case COMPDATA.objtypesEnum.objtypeJct
                OutputData.DisplayOrderJct(eventArgs.Row).OutputDisplayUnits = NewUnit
            Case COMPDATA.objtypesEnum.objtypeJctTransient
                OutputData.DisplayOrderJctTrans(eventArgs.Row).OutputDisplayUnits = NewUnit
            Case COMPDATA.objtypesEnum.objtypePumpSummary
                OutputData.DisplayOrderPumpSum(eventArgs.Row).OutputDisplayUnits = NewUnit
            Case COMPDATA.objtypesEnum.objtypePumpTransient
                OutputData.DisplayOrderPumpTrans(eventArgs.Row).OutputDisplayUnits = NewUnit
            Case COMPDATA.objtypesEnum.objtypeValveSummary
                OutputData.DisplayOrderValveSum(eventArgs.Row).OutputDisplayUnits = NewUnit
            Case COMPDATA.objtypesEnum.objtypeValveTransient
                OutputData.DisplayOrderValveTrans(eventArgs.Row).OutputDisplayUnits = NewUnit
            Case COMPDATA.objtypesEnum.objtypeHexSummary
                OutputData.DisplayOrderHexSum(eventArgs.Row).OutputDisplayUnits = NewUnit
            Case COMPDATA.objtypesEnum.objtypeHexTransient
                OutputData.DisplayOrderHexTrans(eventArgs.Row).OutputDisplayUnits = NewUnit
            Case COMPDATA.objtypesEnum.objtypeTankSummary
                OutputData.DisplayOrderTankSum(eventArgs.Row).OutputDisplayUnits = NewUnit
            Case COMPDATA.objtypesEnum.objtypeTankTransient
                OutputData.DisplayOrderTankTrans(eventArgs.Row).OutputDisplayUnits = NewUnit
            Case COMPDATA.objtypesEnum.objtypePipeOptOutput
                OutputData.DisplayOrderPipeOpt(eventArgs.Row).OutputDisplayUnits = NewUnit
            Case COMPDATA.objtypesEnum.objtypeCostReport
                OutputData.DisplayOrderCostReport(eventArgs.Row).OutputDisplayUnits = NewUnit
                'This the unit of the associated parameter-a column value
                Dim VolType As Integer = GRD_OutputTypeParamsShown.Cell(CellPropertySettings.flexcpData, eventArgs.Row, 0, eventArgs.Row, 0)
                SetAllUnitsForFamily(VolType, NewUnit, False)
            Case COMPDATA.objtypesEnum.objtypeSlurryOutput
                OutputData.DisplayOrderSlurry(eventArgs.Row).OutputDisplayUnits = NewUnit
            Case COMPDATA.objtypesEnum.objtypeSlurryTransient
                OutputData.DisplayOrderSlurryTrans(eventArgs.Row).OutputDisplayUnits = NewUnit
            Case COMPDATA.objtypesEnum.objtypeForceSet
                OutputData.DisplayOrderForceSum(eventArgs.Row).OutputDisplayUnits = NewUnit
        End Select
        ' Focus trackers are reset after every stored edit, just as on the move-reset path.
        ColOnFocusSummary = 0
        RowOnFocusSummary = 0
    End Sub

    Private Sub GRD_OutputTypeParamsShown_AfterDragRow(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.DragRowColEventArgs) Handles GRD_OutputTypeParamsShown.AfterDragRow

        Dim Index1 As Integer
        Dim Index2 As Integer

        ' Dropping a row onto its own position does nothing. For example, dragging row 3 to row 1
        ' calls MoveShownParam(3, 1) and then selects cell (1, 0).
        If eventArgs.Row <> eventArgs.Position Then
            Index1 = eventArgs.Row
            Index2 = eventArgs.Position
            MoveShownParam(Index1, Index2)
            GRD_OutputTypeParamsShown.Select(eventArgs.Position, 0)
        End If
    End Sub

    Private Sub GRD_OutputTypeParamsShown_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_OutputTypeParamsShown.BeforeEdit
        If EXE_Mode Then On Error Resume Next
        Dim VolType As Integer
        With GRD_OutputTypeParamsShown
            ' The combo list is cleared first, so any column that is not explicitly given a list
            ' opens with plain editing and shows no dropdown.
            .ComboList = ""
            eventArgs.Cancel = False
            WorkingShownParamRow = 0
            Select Case eventArgs.Col
                ' Edits in columns 0 and 1 are cancelled, so column 2 is the only branch that can
                ' supply a unit list.
                Case 0, 1 '-Any column other than 3 cannot be edited in GRD_OutputTypeParamsShown
                    ColOnFocusSummary = 0
                    RowOnFocusSummary = 0
                    eventArgs.Cancel = True
                Case 2
                    ' Column 0's cell data holds the unit family for the row. A negative value
                    ' marks a row whose unit cannot be changed.
                    VolType = .Cell(CellPropertySettings.flexcpData, eventArgs.Row, 0, eventArgs.Row, 0)
                    If VolType < 0 Then
                        'This is the last cell in the array and it is not user manipulatable
                        ColOnFocusSummary = 0
                        RowOnFocusSummary = 0
                        eventArgs.Cancel = True
                    Else
                        ' The dropdown is filled with the units of that family, so the value
                        ' AfterEdit later stores comes from this list.
                        .ComboList = GetGridComboUnitString(VolType)
                    End If
            End Select
        End With
    End Sub

    Private Sub GRD_OutputTypeParamsShown_BeforeDragRow(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.DragRowColEventArgs) Handles GRD_OutputTypeParamsShown.BeforeDragRow
    End Sub

    ''' <summary>
    ''' Clicking in column 0 selects the whole row across columns 0 to 2. Selecting (0, 0) first
    ''' resets any earlier range.
    ''' </summary>
    Private Sub GRD_OutputTypeParamsShown_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles GRD_OutputTypeParamsShown.MouseDown
        With GRD_OutputTypeParamsShown
            If .MouseCol = 0 Then
                .Select(0, 0)
                .Select(.MouseRow, 0, .MouseRow, 2)
            End If
        End With
    End Sub

    Private Sub GRD_ScenarioColors_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_ScenarioColors.BeforeEdit
        ' Only column 1 of data rows can be edited. The "..." combo list shows a cell button,
        ' which raises CellButtonClick.
        If eventArgs.Col = 1 And eventArgs.Row <> 0 Then
            GRD_ScenarioColors.ComboList = "..."
        Else
            GRD_ScenarioColors.ComboList = ""
            eventArgs.Cancel = True
        End If
        With GRD_ScenarioColors
            ' The move buttons follow the clicked row even when the edit is cancelled. Up is
            ' disabled on row 1, the first data row, and Down is disabled on the last row (Rows -
            ' 1).
            If eventArgs.Row = 1 Then
                BTN_MoveScenario_Up.Enabled = False
            Else
                BTN_MoveScenario_Up.Enabled = True
            End If
            If eventArgs.Row = .Rows - 1 Then
                BTN_MoveScenario_Down.Enabled = False
            Else
                BTN_MoveScenario_Down.Enabled = True
            End If
        End With
    End Sub

    Private Sub GRD_ScenarioColors_BeforeMouseDown(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles GRD_ScenarioColors.BeforeMouseDown
        ' The vertical click position is kept so that DoubleClick can ignore clicks that land in
        ' the header row.
        TopCoord = eventArgs.Y
        With GRD_ScenarioColors
            ' A click inside column 0 switches to full highlighting with no focus rectangle.
            ' Clicks elsewhere switch to a light focus rectangle with no highlight.
            If eventArgs.X < .ColWidth(0) Then
                .HighLight = C1.Win.C1FlexGrid.HighLightEnum.Always
                .FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
            Else
                .HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
                .FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.Light
            End If
        End With
    End Sub

    Private Sub GRD_ScenarioColors_CellButtonClick(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_ScenarioColors.CellButtonClick
        If eventArgs.Col = 1 Then BTN_ChangeColor_Click(BTN_ChangeColor, New System.EventArgs())
    End Sub

    Private Sub GRD_ScenarioColors_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GRD_ScenarioColors.DoubleClick
        With GRD_ScenarioColors
            If .Row = 0 Then Exit Sub
            If TopCoord < .RowHeight(0) Then Exit Sub
            ' A double-click on the color column moves to column 0, so the row shows the same way
            ' as a double-click on the name.
            If .Col = 1 Then '-allows change of color with a single click not a double
                .Col = 0
                .Select(.Row, .Col)
            End If
            .HighLight = C1.Win.C1FlexGrid.HighLightEnum.Always
            .FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        End With
        ' Whichever column was double-clicked, the color change runs against the current row.
        BTN_ChangeColor_Click(BTN_ChangeColor, New System.EventArgs())
    End Sub

    Private Sub LST_ShowJcts_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_ShowJcts.SelectedIndexChanged
        LBL_JctCount.Text = BuildSelectedItemCountDescription(LST_ShowJcts, MaxJctIndex, "Selected:")
    End Sub

    Private Sub LST_ShowPipes_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_ShowPipes.SelectedIndexChanged
        LBL_PipeCount.Text = BuildSelectedItemCountDescription(LST_ShowPipes, MaxPipeIndex, "Selected:")
    End Sub

    ''' <summary>
    ''' Rebuilds the pipe list while keeping the user's selection. Nothing happens while LoadFlag is
    ''' set, when there are no pipes, or before the form has finished loading.
    ''' </summary>
    Private Sub LoadPipesIntoListAndSelect()
        If EXE_Mode Then On Error Resume Next
        If LoadFlag Or (MaxPipeIndex = 0) Then Exit Sub
        If FormIsLoaded = False Then Exit Sub

        ' The count and values are saved before the reload, because LoadPipesIntoList refills the
        ' list.
        Dim SelectedCount As Integer = LST_ShowPipes.AFTList.Count
        Dim SelectedValues(1) As Integer
        SaveItemsInListToArray(LST_ShowPipes, SelectedValues, True)
        Call LoadPipesIntoList(LST_ShowPipes, False, False, False)
        ' The saved values are selected again in the rebuilt list. The highlight is then cleared,
        ' and the count label is recomputed after that.
        SelectItemsInListFromArray(LST_ShowPipes, SelectedValues, SelectedCount, False)
        LST_ShowPipes.ClearSelected()
        LBL_PipeCount.Text = BuildSelectedItemCountDescription(LST_ShowPipes, MaxPipeIndex, "Selected:")

        Exit Sub
    End Sub

    ''' <summary>
    ''' Mirrors the pipe version for junctions, except that the highlight is cleared by setting
    ''' SelectedIndex to -1.
    ''' </summary>
    Private Sub LoadJctsIntoListAndSelect()
        If EXE_Mode Then On Error Resume Next
        If LoadFlag Or (MaxJctIndex = 0) Then Exit Sub
        If FormIsLoaded = False Then Exit Sub
        Dim SelectedCount As Integer = LST_ShowJcts.AFTList.Count
        Dim SelectedValues(1) As Integer
        SaveItemsInListToArray(LST_ShowJcts, SelectedValues, True)
        Call LoadJctsIntoList(LST_ShowJcts, 0, False, 0, False, False, True, True)
        SelectItemsInListFromArray(LST_ShowJcts, SelectedValues, SelectedCount, False)
        LST_ShowJcts.SelectedIndex = -1
        LBL_JctCount.Text = BuildSelectedItemCountDescription(LST_ShowJcts, MaxJctIndex, "Selected:")
    End Sub

    Private Sub BTN_AddDelta_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_AddDelta.Click
        'Adding a delta specification to the current scenario
        Dim DownJunctionIndex As Integer
        Dim UpJunctionIndex As Integer
        Dim DownJunctionNumber As Integer
        Dim UpJunctionNumber As Integer
        ' Both an upstream and a downstream junction must be selected. The selected values are
        ' indexes into JctObj, and the stored data uses the junction numbers.
        If LST_JctList_Upstream.SelectedIndex < 0 Then Return
        If LST_JctList_Downstream.SelectedIndex < 0 Then Return
        UpJunctionIndex = LST_JctList_Upstream.AFTListSelectedValue()
        UpJunctionNumber = JctObj(UpJunctionIndex).Number
        DownJunctionIndex = LST_JctList_Downstream.AFTListSelectedValue()
        DownJunctionNumber = JctObj(DownJunctionIndex).Number
        ' A delta from a junction to itself is rejected before any state changes.
        If UpJunctionNumber = DownJunctionNumber Then Exit Sub

        ' The count is incremented before the bounds check, and the array grows with five spare
        ' slots. For example, if UBound is 3 and the count becomes 4, the array is resized to 9.
        TempNumDeltas = TempNumDeltas + 1
        If UBound(TempDelta) < TempNumDeltas Then
            ReDim Preserve TempDelta(TempNumDeltas + 5)
        End If
        TempDelta(TempNumDeltas).DeltaType = CMB_Parameters.AFTListSelectedValue()
        TempDelta(TempNumDeltas).JctDeltaUnits = CMB_Units.AFTListSelectedNameText()

        ' JctDeltas(0) is a scratch copy of the new entry, because BuildDeltaString formats
        ' element 0 for the list text.
        JctDeltas(0).DeltaType = CMB_Parameters.AFTListSelectedValue()
        JctDeltas(0).JctDeltaUnits = CMB_Units.AFTListSelectedNameText()

        ' The sign of the stored junction number records the inlet choice. Junction 12 is stored
        ' as 12 when the inlet option is checked, and as -12 otherwise.
        If OPT_Inlet_Upstream.Checked = True Then
            TempDelta(TempNumDeltas).UpJct = UpJunctionNumber
            JctDeltas(0).UpJct = UpJunctionNumber
        Else
            TempDelta(TempNumDeltas).UpJct = -UpJunctionNumber
            JctDeltas(0).UpJct = -UpJunctionNumber
        End If
        If OPT_Inlet_Downstream.Checked = True Then
            TempDelta(TempNumDeltas).DownJct = DownJunctionNumber
            JctDeltas(0).DownJct = DownJunctionNumber
        Else
            TempDelta(TempNumDeltas).DownJct = -DownJunctionNumber
            JctDeltas(0).DownJct = -DownJunctionNumber
        End If

        ' Each list item carries its delta type as its value.
        LST_Deltas.AFTListAdd(BuildDeltaString(0), TempDelta(TempNumDeltas).DeltaType)

        ' In a WinForms scrollbar, the highest value reachable by the user is Maximum -
        ' LargeChange + 1. For example, with 4 items and LargeChange 3, Maximum is 5 and the
        ' reachable top value is 3, the last item index.
        VSC_DeltaList.Maximum = LST_Deltas.AFTList.Count - 1 + VSC_DeltaList.LargeChange - 1
    End Sub

End Class
