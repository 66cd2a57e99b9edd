' Handles the OK, remove-delta, remove-output-parameter and special-junction buttons of the output
' preference form, editing working data kept outside these methods (TempDelta and TempNumDeltas,
' OutputData, WorkingOutputType, WorkingShownParamRow). OK commits the settings and rebuilds the
' output window when any output is chosen, reselecting the general, pipe and junction tabs that
' were active before. It then marks the model as changed, erases TempDelta and closes the form.
' The two remove buttons delete entries from 1-based arrays by shifting later elements down one
' slot, so that array element n keeps matching list or grid row n. The junction button copies
' check marks into a modal SelectSpecialForm and copies them back only if the dialog is not
' cancelled.
Option Compare Text
#If EXE_VERSION Then
#Else
Option Strict Off
Option Explicit On
#End If

Imports System.Data
Imports C1.Win.C1FlexGrid

Partial Friend Class OutputPreferenceForm
	Inherits System.Windows.Forms.Form

    Private Sub BTN_OK_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles BTN_OK.Click

        ' When EXE_Mode is set, any runtime error in the rest of this handler is skipped and
        ' execution goes on with the next statement; otherwise errors are raised to the caller.
        If EXE_Mode Then On Error Resume Next
        Cursor.Current = Cursors.WaitCursor
        ' These two calls run before OutputData.IsThereOutput is tested below, so that test sees
        ' whatever they write.
        Call Transfer_OutputData(True)
        Call SetPipeInternalOutputs()


        'check for Null info
        If String.IsNullOrEmpty(TXT_Title.Text) = True Then
            ' An empty title is not kept; the field is filled from GetDefaultTitle before the
            ' output is rebuilt.
            TXT_Title.Text = GetDefaultTitle()
        End If


        ' Names of the selected tabs are recorded before ViewResults rebuilds the output tabs, so
        ' the same tabs can be reselected afterwards. A name stays Nothing when its tab control
        ' had no pages, which skips that restore step.
        Dim CurrentTabNameGeneral As String
        Dim CurrentTabNameJunction As String
        Dim CurrentTabNamePipe As String

        Dim ShowAllResults As Boolean
        Dim ShowAllPipes As Boolean
        Dim ShowOnlyEnergyResults As Boolean

        ' Any nonzero value takes the rebuild path; zero goes to the Else branch, which only
        ' clears the output windows.
        If OutputData.IsThereOutput <> 0 Then

            ' if output selected
            Cursor.Current = Cursors.WaitCursor
            'show output that just got selected
            If FORMOutput.TAB_GeneralOutput.TabPages.Count > 0 Then
                CurrentTabNameGeneral = FORMOutput.TAB_GeneralOutput.SelectedTab.Name
            End If
            If FORMOutput.TAB_PipeOutput.TabPages.Count > 0 Then
                CurrentTabNamePipe = FORMOutput.TAB_PipeOutput.SelectedTab.Name
            End If
            If FORMOutput.TAB_JunctionOutput.TabPages.Count > 0 Then
                CurrentTabNameJunction = FORMOutput.TAB_JunctionOutput.SelectedTab.Name
            End If
            ' The time index, tooltip, formatting and label size are updated before ViewResults
            ' fills the tabs.
            UpdateTimeIndex()
            UpdateTimeLabelTooltip((3))
            UpdateTimeFormatting()
            UpdateTimeLabelSize((3))
            ShowAllResults = False
            ShowOnlyEnergyResults = False
            ShowAllPipes = True
            ' Results are rebuilt with ShowAllResults and ShowOnlyEnergyResults off and
            ' ShowAllPipes on; the form is arranged and the dependent windows cleared only after
            ' the rebuild.
            Call ViewResults(ShowAllResults, ShowOnlyEnergyResults, ShowAllPipes, -1)
            ArrangeFormOutput()
            Call ClearOutputDependentWindows()


            'select the output that was active before the setup change
            If Not (CurrentTabNameGeneral Is Nothing) And FORMOutput.TAB_GeneralOutput.TabPages.Count > 0 Then
                If FORMOutput.TAB_GeneralOutput.TabPages.Contains(FORMOutput.TAB_GeneralOutput.TabPageFromKey(CurrentTabNameGeneral)) = True Then
                    FORMOutput.TAB_GeneralOutput.SelectedTab = FORMOutput.TAB_GeneralOutput.TabPageFromKey(CurrentTabNameGeneral)
                End If
            End If

            ' Same restore rule for the pipe output tabs.
            If Not (CurrentTabNamePipe Is Nothing) And FORMOutput.TAB_PipeOutput.TabPages.Count > 0 Then
                If FORMOutput.TAB_PipeOutput.TabPages.Contains(FORMOutput.TAB_PipeOutput.TabPageFromKey(CurrentTabNamePipe)) = True Then
                    FORMOutput.TAB_PipeOutput.SelectedTab = FORMOutput.TAB_PipeOutput.TabPageFromKey(CurrentTabNamePipe)
                End If
            End If

            ' Same restore rule for the junction output tabs.
            If Not (CurrentTabNameJunction Is Nothing) And FORMOutput.TAB_JunctionOutput.TabPages.Count > 0 Then
                If FORMOutput.TAB_JunctionOutput.TabPages.Contains(FORMOutput.TAB_JunctionOutput.TabPageFromKey(CurrentTabNameJunction)) = True Then
                    FORMOutput.TAB_JunctionOutput.SelectedTab = FORMOutput.TAB_JunctionOutput.TabPageFromKey(CurrentTabNameJunction)
                End If
            End If

            Cursor.Current = Cursors.Default
        Else
            Call ClearOutputWindows(False, False, False, False, True)
        End If

        ' Both branches set this flag, so pressing OK always marks the model as changed.
        ModelSavedFlag = ModelSaveFlagEnum.modelNotSavedDoNotEraseOutput

        'Reset temp array for use with setup dialog info
        Erase TempDelta

        ' The form closes before the wait cursor is reset, so the cursor stays busy during the
        ' close.
        Me.Close()
        Cursor.Current = Cursors.Default

	End Sub

    ''' <summary>
    ''' Removes the selected delta. List index i maps to TempDelta(i + 1), because TempDelta is used
    ''' from index 1 up to TempNumDeltas.
    ''' </summary>
    Private Sub BTN_RemoveDelta_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles BTN_RemoveDelta.Click
        Dim GrdRowLoop As Integer
        Dim GrdSelectRow As Integer

        ' A negative SelectedIndex means no entry is selected, so nothing is changed and only a
        ' warning is shown.
        If LST_Deltas.SelectedIndex < 0 Then
            Call ShowMessage("No deltas are selected for removing.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
        Else  'remove the seleted row
            ' Worked example: with 4 deltas and list index 1 selected, GrdSelectRow is 2. The loop
            ' runs for 3 and 4, copying entry 3 into 2 and entry 4 into 3, and TempNumDeltas
            ' becomes 3. The old entry 4 stays in the array but lies past the count.
            GrdSelectRow = LST_Deltas.SelectedIndex + 1
            For GrdRowLoop = GrdSelectRow + 1 To TempNumDeltas
                ' start doing the actual deleting by over writing the implicit
                ' deleted row with the row one below it, first the data array
                TempDelta(GrdRowLoop - 1).DeltaType = TempDelta(GrdRowLoop).DeltaType
                ' Only these four fields (DeltaType, JctDeltaUnits, UpJct, DownJct) are shifted
                ' down for each entry.
                TempDelta(GrdRowLoop - 1).JctDeltaUnits = TempDelta(GrdRowLoop).JctDeltaUnits
                TempDelta(GrdRowLoop - 1).UpJct = TempDelta(GrdRowLoop).UpJct
                TempDelta(GrdRowLoop - 1).DownJct = TempDelta(GrdRowLoop).DownJct
            Next GrdRowLoop

            TempNumDeltas = TempNumDeltas - 1 ' subtract the row we just deleted
            ' The list item is removed at the same position as the array entry, keeping list index
            ' i matched to TempDelta(i + 1).
            LST_Deltas.AFTList.RemoveAt(GrdSelectRow - 1)
            ' A scrollbar can reach at most Maximum - LargeChange + 1, so this formula lets it
            ' reach exactly the last item index. Example: 3 items and LargeChange 5 give Maximum
            ' 6, and the highest reachable value is 6 - 5 + 1 = 2.
            VSC_DeltaList.Maximum = LST_Deltas.AFTList.Count - 1 + VSC_DeltaList.LargeChange - 1
        End If
    End Sub

    Private Sub BTN_RemoveOutputParam_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles BTN_RemoveOutputParam.Click
        ' In EXE_Mode, runtime errors in this handler are skipped and execution continues with the
        ' next statement.
        If EXE_Mode Then On Error Resume Next
        Dim RowLoop As Integer
        Dim DeleteDone As Boolean
        Dim RowWithDeleteMarker As Integer
        Dim NumberOfRowsToDelete As Integer
        Dim DeleteRowCount As Integer
        Dim DisplayOrderLoop As Integer

        ' Row 0 is the header row, so a current row of 0 or less means no data row is picked.
        If GRD_OutputTypeParamsShown.Row <= 0 Then
            Call ShowMessage("No parameters are selected for removing.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If

        ' Removing any parameter unchecks CHK_DB when it is checked.
        If CHK_DB.CheckState = CheckState.Checked Then CHK_DB.CheckState = CheckState.Unchecked

        NumberOfRowsToDelete = 0
        ' remove the item from the grid, count the number to remove while doing this
        For RowLoop = 1 To GRD_OutputTypeParamsShown.Rows - 1
            If GRD_OutputTypeParamsShown.IsSelected(RowLoop) = True Then
                'the RowData attribute is used as a flag to know which rows will be deleted, Use -9999 as the flag
                GRD_OutputTypeParamsShown.RowData(RowLoop) = -9999
                NumberOfRowsToDelete = NumberOfRowsToDelete + 1
            End If
        Next RowLoop

        ' Rows can pass the Row check above and still have no selection, so this second count
        ' guards the delete loop.
        If NumberOfRowsToDelete = 0 Then
            Call ShowMessage("No parameters are selected for removing.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
        Else
            ' After each removal the scan starts again from row 1, because RemoveItem shifts every
            ' later row up one index. Example: with rows 2 and 4 tagged, row 2 is removed first
            ' and the old row 4 becomes row 3; the next scan removes row 3 and DeleteRowCount
            ' reaches 2, ending the loop.
            RowLoop = 0 ' RowLoop is the current row being looked at
            DeleteRowCount = 0
            DeleteDone = False
            Do Until DeleteDone = True
                RowLoop = RowLoop + 1
                If GRD_OutputTypeParamsShown.RowData(RowLoop) = -9999 Then ' this is a row to delete
                    DeleteRowCount = DeleteRowCount + 1
                    ' The loop ends as soon as the last tagged row has been found, so rows after
                    ' it are never read.
                    If DeleteRowCount = NumberOfRowsToDelete Then DeleteDone = True ' we are on the last row to delete

                    RowWithDeleteMarker = RowLoop
                    GRD_OutputTypeParamsShown.RemoveItem(RowWithDeleteMarker) ' remove this row from the grid control
                    RowLoop = 0 ' start the search for the next row to delete at the begining again

                    ' Grid data row r matches element r of the display-order array for the current
                    ' output type. Each case shifts the elements after the removed row down one
                    ' slot, lowers the used count, and trims the array with ReDim Preserve.
                    ' Example: NumPipeParamsUsed 5 with row 2 removed copies 3→2, 4→3 and 5→4,
                    ' then sets the count and upper bound to 4. If WorkingOutputType matches no
                    ' case, only the grid row is removed.
                    Select Case WorkingOutputType
                        Case COMPDATA.objtypesEnum.objtypePipe
                            For DisplayOrderLoop = RowWithDeleteMarker + 1 To OutputData.NumPipeParamsUsed
                                OutputData.DisplayOrderPipe(DisplayOrderLoop - 1) = OutputData.DisplayOrderPipe(DisplayOrderLoop)
                            Next DisplayOrderLoop
                            OutputData.NumPipeParamsUsed = OutputData.NumPipeParamsUsed - 1
                            ReDim Preserve OutputData.DisplayOrderPipe(OutputData.NumPipeParamsUsed)

                        Case COMPDATA.objtypesEnum.objtypePipeTransient
                            For DisplayOrderLoop = RowWithDeleteMarker + 1 To OutputData.NumPipeTransParamsUsed
                                OutputData.DisplayOrderPipeTrans(DisplayOrderLoop - 1) = OutputData.DisplayOrderPipeTrans(DisplayOrderLoop)
                            Next DisplayOrderLoop
                            OutputData.NumPipeTransParamsUsed = OutputData.NumPipeTransParamsUsed - 1
                            ReDim Preserve OutputData.DisplayOrderPipeTrans(OutputData.NumPipeTransParamsUsed)

                        Case COMPDATA.objtypesEnum.objtypePipeHTOutput
                            For DisplayOrderLoop = RowWithDeleteMarker + 1 To OutputData.NumPipeHTParamsUsed
                                OutputData.DisplayOrderPipeHT(DisplayOrderLoop - 1) = OutputData.DisplayOrderPipeHT(DisplayOrderLoop)
                            Next DisplayOrderLoop
                            OutputData.NumPipeHTParamsUsed = OutputData.NumPipeHTParamsUsed - 1
                            ReDim Preserve OutputData.DisplayOrderPipeHT(OutputData.NumPipeHTParamsUsed)

                        Case COMPDATA.objtypesEnum.objtypeJct
                            For DisplayOrderLoop = RowWithDeleteMarker + 1 To OutputData.NumJctParamsUsed
                                OutputData.DisplayOrderJct(DisplayOrderLoop - 1) = OutputData.DisplayOrderJct(DisplayOrderLoop)
                            Next DisplayOrderLoop
                            OutputData.NumJctParamsUsed = OutputData.NumJctParamsUsed - 1
                            ReDim Preserve OutputData.DisplayOrderJct(OutputData.NumJctParamsUsed)

                        Case COMPDATA.objtypesEnum.objtypeJctTransient
                            For DisplayOrderLoop = RowWithDeleteMarker + 1 To OutputData.NumJctTransParamsUsed
                                OutputData.DisplayOrderJctTrans(DisplayOrderLoop - 1) = OutputData.DisplayOrderJctTrans(DisplayOrderLoop)
                            Next DisplayOrderLoop
                            OutputData.NumJctTransParamsUsed = OutputData.NumJctTransParamsUsed - 1
                            ReDim Preserve OutputData.DisplayOrderJctTrans(OutputData.NumJctTransParamsUsed)

                        Case COMPDATA.objtypesEnum.objtypePumpSummary
                            For DisplayOrderLoop = RowWithDeleteMarker + 1 To OutputData.NumPumpSumParamsUsed
                                OutputData.DisplayOrderPumpSum(DisplayOrderLoop - 1) = OutputData.DisplayOrderPumpSum(DisplayOrderLoop)
                            Next DisplayOrderLoop
                            OutputData.NumPumpSumParamsUsed = OutputData.NumPumpSumParamsUsed - 1
                            ReDim Preserve OutputData.DisplayOrderPumpSum(OutputData.NumPumpSumParamsUsed)

                        Case COMPDATA.objtypesEnum.objtypePumpTransient
                            For DisplayOrderLoop = RowWithDeleteMarker + 1 To OutputData.NumPumpTransSumParamsUsed
                                OutputData.DisplayOrderPumpTrans(DisplayOrderLoop - 1) = OutputData.DisplayOrderPumpTrans(DisplayOrderLoop)
                            Next DisplayOrderLoop
                            OutputData.NumPumpTransSumParamsUsed = OutputData.NumPumpTransSumParamsUsed - 1
                            ReDim Preserve OutputData.DisplayOrderPumpTrans(OutputData.NumPumpTransSumParamsUsed)

                        Case COMPDATA.objtypesEnum.objtypeValveSummary
                            For DisplayOrderLoop = RowWithDeleteMarker + 1 To OutputData.NumValveSumParamsUsed
                                OutputData.DisplayOrderValveSum(DisplayOrderLoop - 1) = OutputData.DisplayOrderValveSum(DisplayOrderLoop)
                            Next DisplayOrderLoop
                            OutputData.NumValveSumParamsUsed = OutputData.NumValveSumParamsUsed - 1
                            ReDim Preserve OutputData.DisplayOrderValveSum(OutputData.NumValveSumParamsUsed)

                        Case COMPDATA.objtypesEnum.objtypeValveTransient
                            For DisplayOrderLoop = RowWithDeleteMarker + 1 To OutputData.NumValveTransSumParamsUsed
                                OutputData.DisplayOrderValveTrans(DisplayOrderLoop - 1) = OutputData.DisplayOrderValveTrans(DisplayOrderLoop)
                            Next DisplayOrderLoop
                            OutputData.NumValveTransSumParamsUsed = OutputData.NumValveTransSumParamsUsed - 1
                            ReDim Preserve OutputData.DisplayOrderValveTrans(OutputData.NumValveTransSumParamsUsed)

                        Case COMPDATA.objtypesEnum.objtypeHexSummary
                            For DisplayOrderLoop = RowWithDeleteMarker + 1 To OutputData.NumHexSumParamsUsed
                                OutputData.DisplayOrderHexSum(DisplayOrderLoop - 1) = OutputData.DisplayOrderHexSum(DisplayOrderLoop)
                            Next DisplayOrderLoop
                            OutputData.NumHexSumParamsUsed = OutputData.NumHexSumParamsUsed - 1
                            ReDim Preserve OutputData.DisplayOrderHexSum(OutputData.NumHexSumParamsUsed)

                        Case COMPDATA.objtypesEnum.objtypeHexTransient
                            For DisplayOrderLoop = RowWithDeleteMarker + 1 To OutputData.NumHexTransSumParamsUsed
                                OutputData.DisplayOrderHexTrans(DisplayOrderLoop - 1) = OutputData.DisplayOrderHexTrans(DisplayOrderLoop)
                            Next DisplayOrderLoop
                            OutputData.NumHexTransSumParamsUsed = OutputData.NumHexTransSumParamsUsed - 1
                            ReDim Preserve OutputData.DisplayOrderHexTrans(OutputData.NumHexTransSumParamsUsed)

                        Case COMPDATA.objtypesEnum.objtypeTankSummary
                            For DisplayOrderLoop = RowWithDeleteMarker + 1 To OutputData.NumTankSumParamsUsed
                                OutputData.DisplayOrderTankSum(DisplayOrderLoop - 1) = OutputData.DisplayOrderTankSum(DisplayOrderLoop)
                            Next DisplayOrderLoop
                            OutputData.NumTankSumParamsUsed = OutputData.NumTankSumParamsUsed - 1
                            ReDim Preserve OutputData.DisplayOrderTankSum(OutputData.NumTankSumParamsUsed)

                        Case COMPDATA.objtypesEnum.objtypeTankTransient
                            For DisplayOrderLoop = RowWithDeleteMarker + 1 To OutputData.NumTankTransSumParamsUsed
                                OutputData.DisplayOrderTankTrans(DisplayOrderLoop - 1) = OutputData.DisplayOrderTankTrans(DisplayOrderLoop)
                            Next DisplayOrderLoop
                            OutputData.NumTankTransSumParamsUsed = OutputData.NumTankTransSumParamsUsed - 1
                            ReDim Preserve OutputData.DisplayOrderTankTrans(OutputData.NumTankTransSumParamsUsed)

                        Case COMPDATA.objtypesEnum.objtypePipeOptOutput
                            For DisplayOrderLoop = RowWithDeleteMarker + 1 To OutputData.NumPipeOptParamsUsed
                                OutputData.DisplayOrderPipeOpt(DisplayOrderLoop - 1) = OutputData.DisplayOrderPipeOpt(DisplayOrderLoop)
                            Next DisplayOrderLoop
                            OutputData.NumPipeOptParamsUsed = OutputData.NumPipeOptParamsUsed - 1
                            ReDim Preserve OutputData.DisplayOrderPipeOpt(OutputData.NumPipeOptParamsUsed)

                        Case COMPDATA.objtypesEnum.objtypeCostReport
                            For DisplayOrderLoop = RowWithDeleteMarker + 1 To OutputData.NumCostReportParamsUsed
                                OutputData.DisplayOrderCostReport(DisplayOrderLoop - 1) = OutputData.DisplayOrderCostReport(DisplayOrderLoop)
                            Next DisplayOrderLoop
                            OutputData.NumCostReportParamsUsed = OutputData.NumCostReportParamsUsed - 1
                            ReDim Preserve OutputData.DisplayOrderCostReport(OutputData.NumCostReportParamsUsed)

                        Case COMPDATA.objtypesEnum.objtypeSlurryOutput
                            For DisplayOrderLoop = RowWithDeleteMarker + 1 To OutputData.NumSlurryParamsUsed
                                OutputData.DisplayOrderSlurry(DisplayOrderLoop - 1) = OutputData.DisplayOrderSlurry(DisplayOrderLoop)
                            Next DisplayOrderLoop
                            OutputData.NumSlurryParamsUsed = OutputData.NumSlurryParamsUsed - 1
                            ReDim Preserve OutputData.DisplayOrderSlurry(OutputData.NumSlurryParamsUsed)

                        Case COMPDATA.objtypesEnum.objtypeSlurryTransient
                            For DisplayOrderLoop = RowWithDeleteMarker + 1 To OutputData.NumSlurryTransParamsUsed
                                OutputData.DisplayOrderSlurryTrans(DisplayOrderLoop - 1) = OutputData.DisplayOrderSlurryTrans(DisplayOrderLoop)
                            Next DisplayOrderLoop
                            OutputData.NumSlurryTransParamsUsed = OutputData.NumSlurryTransParamsUsed - 1
                            ReDim Preserve OutputData.DisplayOrderSlurryTrans(OutputData.NumSlurryTransParamsUsed)

                        Case COMPDATA.objtypesEnum.objtypeForceSet
                            For DisplayOrderLoop = RowWithDeleteMarker + 1 To OutputData.NumForceSumParamsUsed
                                OutputData.DisplayOrderForceSum(DisplayOrderLoop - 1) = OutputData.DisplayOrderForceSum(DisplayOrderLoop)
                            Next DisplayOrderLoop
                            OutputData.NumForceSumParamsUsed = OutputData.NumForceSumParamsUsed - 1
                            ReDim Preserve OutputData.DisplayOrderForceSum(OutputData.NumForceSumParamsUsed)
                    End Select
                End If
            Loop

            ' Selection moves to the header cell at row 0, column 0, so no data row is left
            ' selected after the removal.
            GRD_OutputTypeParamsShown.Select(0, 0)
        End If
        ' The working row is reset to 0 on every path that gets past the first check, including
        ' when nothing was selected.
        WorkingShownParamRow = 0

    End Sub


    ''' <summary>
    ''' Opens SelectSpecialForm preloaded with this form's junction check marks, and writes the
    ''' dialog's marks back unless it was cancelled. Entries are matched by the Value stored in each
    ''' AFTList item, translated to this list's index with AFTListGetIndex, so the two lists do not
    ''' need the same order.
    ''' </summary>
    Private Sub BTN_SelectSpecialJcts_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles BTN_SelectSpecialJcts.Click
        Dim WorkJctDispFrm As SelectSpecialForm
        Dim MainIndex As Integer
        Dim MainLoop As Integer
        Dim index As Integer

        Cursor.Current = Cursors.WaitCursor

        ' show the special junction form and get result
        WorkJctDispFrm = New SelectSpecialForm

        With WorkJctDispFrm
            .AllowOnlyObjType = 1
            ' Check state goes from this form into the dialog: each dialog entry takes the mark of
            ' the local entry with the same Value.
            For MainLoop = 0 To .LST_ShowJcts.AFTList.Count - 1
                MainIndex = .LST_ShowJcts.AFTList(MainLoop).Value
                index = Me.LST_ShowJcts.AFTListGetIndex(MainIndex)
                If Me.LST_ShowJcts.GetItemChecked(index) = True Then
                    .LST_ShowJcts.SetItemChecked(MainLoop, True)
                Else
                    .LST_ShowJcts.SetItemChecked(MainLoop, False)
                End If
            Next MainLoop

            ' The wait cursor is reset before the modal dialog is shown, so it is not busy while
            ' the user works in the dialog.
            Cursor.Current = Cursors.Default
            WorkJctDispFrm.ShowDialog()

            ' On cancel the dialog is disposed and the handler exits, leaving this form's check
            ' marks and count label unchanged.
            If FormWasCancelled(WorkJctDispFrm) = True Then
                WorkJctDispFrm.Dispose()
                Exit Sub
            End If

            ' The list is hidden while every item is rechecked and shown again after the selection
            ' is cleared.
            Me.LST_ShowJcts.Visible = False
            ' Reverse copy: each local entry takes the dialog's mark for the same Value.
            For MainLoop = 0 To .LST_ShowJcts.AFTList.Count - 1
                MainIndex = .LST_ShowJcts.AFTList(MainLoop).Value
                index = Me.LST_ShowJcts.AFTListGetIndex(MainIndex)
                If .LST_ShowJcts.GetItemChecked(MainLoop) = True Then
                    Me.LST_ShowJcts.SetItemChecked(index, True)
                Else
                    Me.LST_ShowJcts.SetItemChecked(index, False)
                End If
            Next MainLoop
            Me.LST_ShowJcts.SelectedIndex = -1
            Me.LST_ShowJcts.Visible = True
        End With
        WorkJctDispFrm.Dispose()

        ' The count label is rebuilt from the updated check marks, with MaxJctIndex passed as the
        ' bound.
        Me.LBL_JctCount.Text = BuildSelectedItemCountDescription(Me.LST_ShowJcts, MaxJctIndex, "Selected:")

    End Sub

End Class
