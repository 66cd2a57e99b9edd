' Holds the button handlers of the output preference form that add parameters, cancel, clear
' deltas, restore defaults and open help, all working on the shared OutputData structure. Adding
' walks every item selected in the parameter list. For each one it appends an entry to the
' display-order array of the current WorkingOutputType, calls MoveShownParam and then fills the
' grid row through LoadShownParamsForType. Cancel restores OutputData from
' SaveOutputDataStructure. The defaults button reloads OutputData and then re-runs the tab click
' and LoadOutputData, in that order, to rebuild the screen.
Imports VB = Microsoft.VisualBasic
Imports C1.Win.C1FlexGrid.Classic
Imports System.Windows.Forms

Partial Friend Class OutputPreferenceForm
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Inserts the selected parameters below the row being worked on, or after the last grid row,
    ''' in list order. It grows the per-type count and array for each one. Cost report parameters
    ''' are the exception: they are refused if already present and may inherit display units from an
    ''' existing entry. Parameters added earlier in the same click stay added if a later one is
    ''' refused.
    ''' </summary>
    Private Sub BTN_AddOutputParam_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_AddOutputParam.Click
        ' Errors are suppressed only when EXE_Mode is set; otherwise a runtime error stops the
        ' handler partway, possibly after some entries were already appended.
        If EXE_Mode Then On Error Resume Next
        GRD_OutputTypeParamsShown.SelectionMode = C1.Win.C1FlexGrid.Classic.SelModeSettings.flexSelectionListBox
        Dim StartRow As Integer
        Dim SelectedParamID As Integer
        Dim i As Integer

        Dim SelectedParamCount As Integer
        Dim TempMsg As String
        Dim UnitType As Integer
        Dim TempUnits As String
        Dim CurrOutUnit As Integer
        Dim p As Integer

        ' Checked before any state changes, so an empty selection leaves OutputData and the grid
        ' untouched.
        If LST_OutputTypeParameters.SelectedIndex < 0 Then
            TempMsg = "No parameters are selected for adding."
            ShowMessage(TempMsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If

        If CHK_DB.CheckState = System.Windows.Forms.CheckState.Checked Then CHK_DB.CheckState = System.Windows.Forms.CheckState.Unchecked

        ' A positive working row means the new entries go directly beneath it, otherwise they
        ' start at the grid's row count, one past the last row. Example: with WorkingShownParamRow
        ' = 3, two selected items land in rows 4 and 5; with 0 and a grid of 6 rows, they land in
        ' rows 6 and 7.
        If WorkingShownParamRow > 0 Then
            StartRow = WorkingShownParamRow + 1
        Else
            StartRow = GRD_OutputTypeParamsShown.Rows
        End If
        SelectedParamCount = 0

        ' Value of each selected item is taken as the parameter ID, which indexes the per-type
        ' parameter definition arrays below.
        For i = 0 To LST_OutputTypeParameters.SelectedItems.Count - 1
            SelectedParamID = LST_OutputTypeParameters.SelectedItems(i).Value
            SelectedParamCount = SelectedParamCount + 1
            ' Every branch except the cost report follows the same steps: increment the count,
            ' grow the array with ReDim Preserve so existing entries are kept, fill the new last
            ' slot, move it to StartRow, then load that row. If WorkingOutputType matches no case,
            ' nothing is appended, but the item is still counted and StartRow still advances.
            Select Case WorkingOutputType
                Case objtypesEnum.objtypePipe
                    OutputData.NumPipeParamsUsed = OutputData.NumPipeParamsUsed + 1
                    ' The array is sized to the new count, so entries run from 1 to the count and
                    ' the new parameter sits in the last slot before it is moved.
                    ReDim Preserve OutputData.DisplayOrderPipe(OutputData.NumPipeParamsUsed)
                    OutputData.DisplayOrderPipe(OutputData.NumPipeParamsUsed).GridColumn = 0
                    OutputData.DisplayOrderPipe(OutputData.NumPipeParamsUsed).ParamID = SelectedParamID

                    ' The move must come before the load. The load reads the display entry at
                    ' index StartRow, so it relies on the new entry having been placed there
                    ' rather than at the end of the array.
                    Call MoveShownParam(OutputData.NumPipeParamsUsed, StartRow)

                    Call LoadShownParamsForType(objtypesEnum.objtypePipe, PipeOutputParams(SelectedParamID), SelectedParamID, OutputData.DisplayOrderPipe(StartRow), StartRow)
                Case objtypesEnum.objtypePipeTransient
                    OutputData.NumPipeTransParamsUsed = OutputData.NumPipeTransParamsUsed + 1
                    ReDim Preserve OutputData.DisplayOrderPipeTrans(OutputData.NumPipeTransParamsUsed)
                    OutputData.DisplayOrderPipeTrans(OutputData.NumPipeTransParamsUsed).GridColumn = 0
                    OutputData.DisplayOrderPipeTrans(OutputData.NumPipeTransParamsUsed).ParamID = SelectedParamID

                    Call MoveShownParam(OutputData.NumPipeTransParamsUsed, StartRow)

                    Call LoadShownParamsForType(objtypesEnum.objtypePipeTransient, PipeTransOutputParams(SelectedParamID), SelectedParamID, OutputData.DisplayOrderPipeTrans(StartRow), StartRow)
                Case objtypesEnum.objtypePipeHTOutput
                    OutputData.NumPipeHTParamsUsed = OutputData.NumPipeHTParamsUsed + 1
                    ReDim Preserve OutputData.DisplayOrderPipeHT(OutputData.NumPipeHTParamsUsed)
                    OutputData.DisplayOrderPipeHT(OutputData.NumPipeHTParamsUsed).GridColumn = 0
                    OutputData.DisplayOrderPipeHT(OutputData.NumPipeHTParamsUsed).ParamID = SelectedParamID

                    Call MoveShownParam(OutputData.NumPipeHTParamsUsed, StartRow)

                    Call LoadShownParamsForType(objtypesEnum.objtypePipeHTOutput, PipeHTOutputParams(SelectedParamID), SelectedParamID, OutputData.DisplayOrderPipeHT(StartRow), StartRow)
                Case objtypesEnum.objtypeJct
                    OutputData.NumJctParamsUsed = OutputData.NumJctParamsUsed + 1
                    ReDim Preserve OutputData.DisplayOrderJct(OutputData.NumJctParamsUsed)
                    OutputData.DisplayOrderJct(OutputData.NumJctParamsUsed).GridColumn = 0
                    OutputData.DisplayOrderJct(OutputData.NumJctParamsUsed).ParamID = SelectedParamID

                    Call MoveShownParam(OutputData.NumJctParamsUsed, StartRow)

                    Call LoadShownParamsForType(objtypesEnum.objtypeJct, JctOutputParams(SelectedParamID), SelectedParamID, OutputData.DisplayOrderJct(StartRow), StartRow)
                Case objtypesEnum.objtypeJctTransient
                    OutputData.NumJctTransParamsUsed = OutputData.NumJctTransParamsUsed + 1
                    ReDim Preserve OutputData.DisplayOrderJctTrans(OutputData.NumJctTransParamsUsed)
                    OutputData.DisplayOrderJctTrans(OutputData.NumJctTransParamsUsed).GridColumn = 0
                    OutputData.DisplayOrderJctTrans(OutputData.NumJctTransParamsUsed).ParamID = SelectedParamID

                    Call MoveShownParam(OutputData.NumJctTransParamsUsed, StartRow)

                    Call LoadShownParamsForType(objtypesEnum.objtypeJctTransient, JctTransOutputParams(SelectedParamID), SelectedParamID, OutputData.DisplayOrderJctTrans(StartRow), StartRow)
                Case objtypesEnum.objtypePumpSummary
                    OutputData.NumPumpSumParamsUsed = OutputData.NumPumpSumParamsUsed + 1
                    ReDim Preserve OutputData.DisplayOrderPumpSum(OutputData.NumPumpSumParamsUsed)
                    OutputData.DisplayOrderPumpSum(OutputData.NumPumpSumParamsUsed).GridColumn = 0
                    OutputData.DisplayOrderPumpSum(OutputData.NumPumpSumParamsUsed).ParamID = SelectedParamID

                    Call MoveShownParam(OutputData.NumPumpSumParamsUsed, StartRow)

                    Call LoadShownParamsForType(objtypesEnum.objtypePumpSummary, PumpSumOutputParams(SelectedParamID), SelectedParamID, OutputData.DisplayOrderPumpSum(StartRow), StartRow)
                Case objtypesEnum.objtypePumpTransient
                    OutputData.NumPumpTransSumParamsUsed = OutputData.NumPumpTransSumParamsUsed + 1
                    ReDim Preserve OutputData.DisplayOrderPumpTrans(OutputData.NumPumpTransSumParamsUsed)
                    OutputData.DisplayOrderPumpTrans(OutputData.NumPumpTransSumParamsUsed).GridColumn = 0
                    OutputData.DisplayOrderPumpTrans(OutputData.NumPumpTransSumParamsUsed).ParamID = SelectedParamID

                    Call MoveShownParam(OutputData.NumPumpTransSumParamsUsed, StartRow)

                    Call LoadShownParamsForType(objtypesEnum.objtypePumpTransient, PumpTransSumOutputParams(SelectedParamID), SelectedParamID, OutputData.DisplayOrderPumpTrans(StartRow), StartRow)
                Case objtypesEnum.objtypeValveSummary
                    OutputData.NumValveSumParamsUsed = OutputData.NumValveSumParamsUsed + 1
                    ReDim Preserve OutputData.DisplayOrderValveSum(OutputData.NumValveSumParamsUsed)
                    OutputData.DisplayOrderValveSum(OutputData.NumValveSumParamsUsed).GridColumn = 0
                    OutputData.DisplayOrderValveSum(OutputData.NumValveSumParamsUsed).ParamID = SelectedParamID

                    Call MoveShownParam(OutputData.NumValveSumParamsUsed, StartRow)

                    Call LoadShownParamsForType(objtypesEnum.objtypeValveSummary, ValveSumOutputParams(SelectedParamID), SelectedParamID, OutputData.DisplayOrderValveSum(StartRow), StartRow)
                Case objtypesEnum.objtypeValveTransient
                    OutputData.NumValveTransSumParamsUsed = OutputData.NumValveTransSumParamsUsed + 1
                    ReDim Preserve OutputData.DisplayOrderValveTrans(OutputData.NumValveTransSumParamsUsed)
                    OutputData.DisplayOrderValveTrans(OutputData.NumValveTransSumParamsUsed).GridColumn = 0
                    OutputData.DisplayOrderValveTrans(OutputData.NumValveTransSumParamsUsed).ParamID = SelectedParamID

                    Call MoveShownParam(OutputData.NumValveTransSumParamsUsed, StartRow)

                    Call LoadShownParamsForType(objtypesEnum.objtypeValveTransient, ValveTransSumOutputParams(SelectedParamID), SelectedParamID, OutputData.DisplayOrderValveTrans(StartRow), StartRow)
                Case objtypesEnum.objtypeHexSummary
                    OutputData.NumHexSumParamsUsed = OutputData.NumHexSumParamsUsed + 1
                    ReDim Preserve OutputData.DisplayOrderHexSum(OutputData.NumHexSumParamsUsed)
                    OutputData.DisplayOrderHexSum(OutputData.NumHexSumParamsUsed).GridColumn = 0
                    OutputData.DisplayOrderHexSum(OutputData.NumHexSumParamsUsed).ParamID = SelectedParamID

                    Call MoveShownParam(OutputData.NumHexSumParamsUsed, StartRow)

                    Call LoadShownParamsForType(objtypesEnum.objtypeHexSummary, HexSumOutputParams(SelectedParamID), SelectedParamID, OutputData.DisplayOrderHexSum(StartRow), StartRow)
                Case objtypesEnum.objtypeHexTransient
                    OutputData.NumHexTransSumParamsUsed = OutputData.NumHexTransSumParamsUsed + 1
                    ReDim Preserve OutputData.DisplayOrderHexTrans(OutputData.NumHexTransSumParamsUsed)
                    OutputData.DisplayOrderHexTrans(OutputData.NumHexTransSumParamsUsed).GridColumn = 0
                    OutputData.DisplayOrderHexTrans(OutputData.NumHexTransSumParamsUsed).ParamID = SelectedParamID

                    Call MoveShownParam(OutputData.NumHexTransSumParamsUsed, StartRow)

                    Call LoadShownParamsForType(objtypesEnum.objtypeHexTransient, HexTransSumOutputParams(SelectedParamID), SelectedParamID, OutputData.DisplayOrderHexTrans(StartRow), StartRow)
                Case objtypesEnum.objtypeTankSummary
                    OutputData.NumTankSumParamsUsed = OutputData.NumTankSumParamsUsed + 1
                    ReDim Preserve OutputData.DisplayOrderTankSum(OutputData.NumTankSumParamsUsed)
                    OutputData.DisplayOrderTankSum(OutputData.NumTankSumParamsUsed).GridColumn = 0
                    OutputData.DisplayOrderTankSum(OutputData.NumTankSumParamsUsed).ParamID = SelectedParamID

                    Call MoveShownParam(OutputData.NumTankSumParamsUsed, StartRow)

                    Call LoadShownParamsForType(objtypesEnum.objtypeTankSummary, TankSumOutputParams(SelectedParamID), SelectedParamID, OutputData.DisplayOrderTankSum(StartRow), StartRow)
                Case objtypesEnum.objtypeTankTransient
                    OutputData.NumTankTransSumParamsUsed = OutputData.NumTankTransSumParamsUsed + 1
                    ReDim Preserve OutputData.DisplayOrderTankTrans(OutputData.NumTankTransSumParamsUsed)
                    OutputData.DisplayOrderTankTrans(OutputData.NumTankTransSumParamsUsed).GridColumn = 0
                    OutputData.DisplayOrderTankTrans(OutputData.NumTankTransSumParamsUsed).ParamID = SelectedParamID

                    Call MoveShownParam(OutputData.NumTankTransSumParamsUsed, StartRow)

                    Call LoadShownParamsForType(objtypesEnum.objtypeTankTransient, TankTransSumOutputParams(SelectedParamID), SelectedParamID, OutputData.DisplayOrderTankTrans(StartRow), StartRow)
                Case objtypesEnum.objtypePipeOptOutput
                    OutputData.NumPipeOptParamsUsed = OutputData.NumPipeOptParamsUsed + 1
                    ReDim Preserve OutputData.DisplayOrderPipeOpt(OutputData.NumPipeOptParamsUsed)
                    OutputData.DisplayOrderPipeOpt(OutputData.NumPipeOptParamsUsed).GridColumn = 0
                    OutputData.DisplayOrderPipeOpt(OutputData.NumPipeOptParamsUsed).ParamID = SelectedParamID

                    Call MoveShownParam(OutputData.NumPipeOptParamsUsed, StartRow)

                    Call LoadShownParamsForType(objtypesEnum.objtypePipeOptOutput, PipeOptOutputParams(SelectedParamID), SelectedParamID, OutputData.DisplayOrderPipeOpt(StartRow), StartRow)

                ' Cost report parameters differ from the other types: each ID may appear only
                ' once, and unit type 20 entries copy units from a matching existing entry.
                Case objtypesEnum.objtypeCostReport
                    'First test if param selected is already used in the list box
                    'Go through current list to check ID's
                    For p = 1 To OutputData.NumCostReportParamsUsed
                        ' Compares against every entry already used; with no entries the loop does
                        ' not run. Exiting here also skips the final grid selection update.
                        If OutputData.DisplayOrderCostReport(p).ParamID = SelectedParamID Then
                            TempMsg = "Cost Report parameters can only be added once."
                            ShowMessage(TempMsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                            Exit Sub
                        End If
                    Next p

                    UnitType = CostReportOutputParams(SelectedParamID).UnitType
                    ' Only unit type 20 gets this handling. It starts from the preferred units
                    ' stored in slot 20, then takes the display units of the first existing cost
                    ' report entry whose unit type is also 20, so entries of that type share one
                    ' unit. Example: if entry 2 of three already uses type 20, its units are
                    ' copied and entries 3 onward are not examined.
                    If UnitType = 20 Then
                        TempUnits = ParameterData.PreferredUnits(20)
                        For p = 1 To OutputData.NumCostReportParamsUsed
                            CurrOutUnit = CostReportOutputParams(OutputData.DisplayOrderCostReport(p).ParamID).UnitType
                            If CurrOutUnit = CostReportOutputParams(SelectedParamID).UnitType Then
                                TempUnits = OutputData.DisplayOrderCostReport(p).OutputDisplayUnits
                                Exit For
                            End If
                        Next p
                    End If

                    ' Appending happens only after the duplicate check has passed, so a refused ID
                    ' never changes the count or the array.
                    OutputData.NumCostReportParamsUsed = OutputData.NumCostReportParamsUsed + 1
                    ReDim Preserve OutputData.DisplayOrderCostReport(OutputData.NumCostReportParamsUsed)
                    OutputData.DisplayOrderCostReport(OutputData.NumCostReportParamsUsed).GridColumn = 0
                    OutputData.DisplayOrderCostReport(OutputData.NumCostReportParamsUsed).ParamID = SelectedParamID

                    ' Display units are written only for parameters flagged as using units; others
                    ' keep whatever the new slot holds.
                    If CostReportOutputParams(SelectedParamID).UsesUnits Then
                        OutputData.DisplayOrderCostReport(OutputData.NumCostReportParamsUsed).OutputDisplayUnits = TempUnits
                    End If

                    Call MoveShownParam(OutputData.NumCostReportParamsUsed, StartRow)

                    ' Follows the same move-then-load order as the other types, reading the entry
                    ' now at StartRow.
                    Call LoadShownParamsForType(objtypesEnum.objtypeCostReport, CostReportOutputParams(SelectedParamID), SelectedParamID, OutputData.DisplayOrderCostReport(StartRow), StartRow)
                Case objtypesEnum.objtypeSlurryOutput
                    OutputData.NumSlurryParamsUsed = OutputData.NumSlurryParamsUsed + 1
                    ReDim Preserve OutputData.DisplayOrderSlurry(OutputData.NumSlurryParamsUsed)
                    OutputData.DisplayOrderSlurry(OutputData.NumSlurryParamsUsed).GridColumn = 0
                    OutputData.DisplayOrderSlurry(OutputData.NumSlurryParamsUsed).ParamID = SelectedParamID

                    Call MoveShownParam(OutputData.NumSlurryParamsUsed, StartRow)

                    Call LoadShownParamsForType(objtypesEnum.objtypeSlurryOutput, SlurryOutputParams(SelectedParamID), SelectedParamID, OutputData.DisplayOrderSlurry(StartRow), StartRow)
                Case objtypesEnum.objtypeSlurryTransient
                    OutputData.NumSlurryTransParamsUsed = OutputData.NumSlurryTransParamsUsed + 1
                    ReDim Preserve OutputData.DisplayOrderSlurryTrans(OutputData.NumSlurryTransParamsUsed)
                    OutputData.DisplayOrderSlurryTrans(OutputData.NumSlurryTransParamsUsed).GridColumn = 0
                    OutputData.DisplayOrderSlurryTrans(OutputData.NumSlurryTransParamsUsed).ParamID = SelectedParamID

                    Call MoveShownParam(OutputData.NumSlurryTransParamsUsed, StartRow)

                    Call LoadShownParamsForType(objtypesEnum.objtypeSlurryTransient, SlurryTransOutputParams(SelectedParamID), SelectedParamID, OutputData.DisplayOrderSlurryTrans(StartRow), StartRow)
                Case objtypesEnum.objtypeForceSet
                    OutputData.NumForceSumParamsUsed = OutputData.NumForceSumParamsUsed + 1
                    ReDim Preserve OutputData.DisplayOrderForceSum(OutputData.NumForceSumParamsUsed)
                    OutputData.DisplayOrderForceSum(OutputData.NumForceSumParamsUsed).GridColumn = 0
                    OutputData.DisplayOrderForceSum(OutputData.NumForceSumParamsUsed).ParamID = SelectedParamID

                    Call MoveShownParam(OutputData.NumForceSumParamsUsed, StartRow)

                    Call LoadShownParamsForType(objtypesEnum.objtypeForceSet, ForceSumOutputParams(SelectedParamID), SelectedParamID, OutputData.DisplayOrderForceSum(StartRow), StartRow)
            End Select
            ' Advancing once per selected item keeps multiple selections in consecutive rows in
            ' their list order.
            StartRow = StartRow + 1
        Next i

        ' Acts as a second guard for the case where the selected-items collection is empty even
        ' though the index check passed; in that case nothing was added.
        If SelectedParamCount = 0 Then
            TempMsg = "No parameters were selected to Add."
            ShowMessage(TempMsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
        End If

        'final update 
        With GRD_OutputTypeParamsShown
            ' After the loop, StartRow is one past the last inserted row, so StartRow - 1 is the
            ' last added parameter. Example: rows 4 and 5 filled leaves StartRow at 6, and row 5
            ' becomes current and is scrolled into view.
            .Row = StartRow - 1
            .ShowCell(StartRow - 1, 0)
        End With

    End Sub
    ''' <summary>
    ''' Discards every change made on the form by restoring OutputData from the saved copy before
    ''' closing.
    ''' </summary>
    Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        Call OutputData.CopyMeFrom(SaveOutputDataStructure) 'Put things back like they were before
        ' Clears the pending delta so nothing edited in this session outlives the cancel.
        TempDelta = Nothing

        Me.Close()
    End Sub
    ''' <summary>
    ''' Empties the delta list by setting its count to zero and rebinding the list, then resizes the
    ''' scroll bar to the now-empty list.
    ''' </summary>
    Private Sub BTN_ClearAllDeltas_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ClearAllDeltas.Click

        TempNumDeltas = 0

        ' BindStart and BindEnd are called back to back with nothing between them, so the list is
        ' redrawn from the new zero count.
        LST_Deltas.BindStart()
        LST_Deltas.BindEnd()
        ' The scroll bar's largest reachable value is Maximum - LargeChange + 1, so adding
        ' LargeChange - 1 makes the last list index reachable. Example: 25 items with LargeChange
        ' 10 gives Maximum 33, reachable up to 24; with 0 items the reachable value falls below
        ' the minimum and the bar stays at its lowest position.
        VSC_DeltaList.Maximum = LST_Deltas.AFTList.Count - 1 + VSC_DeltaList.LargeChange - 1

    End Sub
    ''' <summary>
    ''' Replaces the current preferences with application defaults for both object groups. It then
    ''' rebuilds the tab contents and reloads the form controls from OutputData; the rebuild must
    ''' follow the reload so the grid shows the new values.
    ''' </summary>
    Private Sub BTN_AppDefaults_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_AppDefaults.Click
        ' As in the add handler, errors are suppressed only in EXE_Mode.
        If EXE_Mode Then On Error Resume Next
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' The check box is cleared before the defaults are loaded, so the reload starts with it
        ' unchecked.
        CHK_DB.CheckState = System.Windows.Forms.CheckState.Unchecked

        Call LoadOutputPrefDefaults(OutputData, objtypesEnum.objtypeBoth, True)

        ' LoadFlag is raised only for the direct call to the tab handler and lowered right after,
        ' so it is not left set for later tab clicks by the user.
        LoadFlag = True
        TBS_OutputType_Click(TBS_OutputType, New System.EventArgs())
        LoadFlag = False

        ' Runs after the tab rebuild so the remaining controls reflect the freshly loaded
        ' defaults.
        Call LoadOutputData(False)

        'Setting the focus to the OK button if it is visible
        With BTN_OK
            ' Focus is requested only when the OK button is both visible and enabled; otherwise
            ' the focus is left where it was.
            If .Visible = True And .Enabled = True Then
                .Focus()
            End If
        End With

        ' Restores the normal cursor set at the start; an error suppressed in EXE_Mode still
        ' reaches this line.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub
    Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click

        Call Get_Help(531)
    End Sub
End Class
