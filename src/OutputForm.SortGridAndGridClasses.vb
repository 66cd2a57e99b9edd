' Sorts the rows of an output grid in place by one column, and wires a few toolbar and menu events
' for the output form. SortGrid uses the grid's Tag to find the output-parameter table that
' describes the sort column. That table decides whether keys are compared as trimmed text or as
' numbers, and supplies the caption for a cancellable progress form on grids over 100 rows. The
' routine then snapshots every data row (clip text, RowData and per-cell data structures), sorts a
' key array together with an array of original row numbers, and rebuilds the grid in the new
' order. For pipe and junction output grids, the resulting order is passed to SolveMod so the
' stored output objects follow the display.
Imports C1.Win.C1FlexGrid.Classic
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Controls
Imports DevExpress.XtraCharts
Imports DevExpress.XtraNavBar
Imports DevExpress.XtraTreeList.Nodes
Imports DevExpress.XtraEditors.Repository

Partial Friend Class OutputForm
    Inherits System.Windows.Forms.Form

#Region "Event handlers"
    ''' <summary>
    ''' Mouse-down on the pipe database source grid goes to the shared Global_MouseDown routine with
    ''' the same sender and arguments.
    ''' </summary>
    Private Sub GRD_PipeDBSource_MouseDown(sender As Object, e As MouseEventArgs) Handles GRD_PipeDBSource.MouseDown
        Global_MouseDown(sender, e)
    End Sub
#End Region

#Region "code for sorting"
    ''' <summary>
    ''' SortOrder 0 sorts ascending and any other value descending, and Absolute -1 compares numeric
    ''' keys by magnitude. GridType 0 picks the pipe object type in the final reorder and nonzero
    ''' the junction type; in the Case Else branch, GridType 0 means no sort at all. Row 0 is the
    ''' header and never moves, so arrays sized to Rows use indices 1 to Rows-1 and leave index 0
    ''' unused.
    ''' </summary>
    Private Sub SortGrid(ByRef GridData As C1FlexGridClassic, SortCol As Integer, SortOrder As Integer, Absolute As Integer, GridType As Integer)
        'absolute =-1 for abs value
        Dim SortingArray(,) As RENVEVIAGrid.RENVEVIACellDataStruct
        ' SortingArray2 keeps each row's clipped text and RowData its RowData value, both indexed
        ' by original row. RowNum starts as the identity and ends as the original row numbers in
        ' sorted order.
        Dim SortingArray2() As String, RowNum(), RowData(), ii, i, i1 As Integer
        ' Numeric keys go here and text keys into ArrayToBeSortedStr; only the one chosen by
        ' RepeatedForce is filled.
        Dim ArrayToBeSorted() As Single
        Dim ArrayToBeSortedStr() As String
        ReDim ArrayToBeSorted(GridData.Rows - 1)
        ReDim RowNum(GridData.Rows - 1)
        ReDim ArrayToBeSortedStr(GridData.Rows - 1)
        ReDim SortingArray2(GridData.Rows - 1)
        ReDim RowData(GridData.Rows - 1)
        ReDim SortingArray(GridData.Rows - 1, GridData.Cols - 1)
        ' Shown only when a recognised grid has more than 100 rows; the cancel checks below depend
        ' on it being visible to the user.
        Dim CancelForm As New CancelForm
        ' Set when the sort column's parameter is flagged TextOnlyOutput, switching from numeric
        ' to string comparison.
        Dim RepeatedForce As Boolean = False
        ' Each case looks up the parameter through the matching display-order list, so SortCol is
        ' a display column index, not a parameter ID.
        Select Case GridData.Tag
            Case GridTagPipe
                If GridData.Rows > 100 Then
                    CancelForm.LBL_Info.Text = "Sorting Pipe Table by " & PipeOutputParams(OutputData.DisplayOrderPipe(SortCol).ParamID).HeaderNoUnits
                    CancelForm.Show()
                    CancelForm.Refresh()
                End If
                If PipeOutputParams(OutputData.DisplayOrderPipe(SortCol).ParamID).TextOnlyOutput = True Then
                    RepeatedForce = True
                End If
            Case GridTagPipeTransient
                If GridData.Rows > 100 Then
                    CancelForm.LBL_Info.Text = "Sorting Pipe Transient Table by " & PipeTransOutputParams(OutputData.DisplayOrderPipeTrans(SortCol).ParamID).HeaderNoUnits
                    CancelForm.Show()
                    CancelForm.Refresh()
                End If
                If PipeTransOutputParams(OutputData.DisplayOrderPipeTrans(SortCol).ParamID).TextOnlyOutput = True Then
                    RepeatedForce = True
                End If
            Case GridTagJctTransient
                If GridData.Rows > 100 Then
                    CancelForm.LBL_Info.Text = "Sorting Junction Transient Table by " & JctTransOutputParams(OutputData.DisplayOrderJctTrans(SortCol).ParamID).HeaderNoUnits
                    CancelForm.Show()
                    CancelForm.Refresh()
                End If
                If JctTransOutputParams(OutputData.DisplayOrderJctTrans(SortCol).ParamID).TextOnlyOutput = True Then
                    RepeatedForce = True
                End If
            Case GridTagPipeHeatTransfer
                If GridData.Rows > 100 Then
                    CancelForm.LBL_Info.Text = "Sorting Pipe Heat Transfer Table by " & PipeHTOutputParams(OutputData.DisplayOrderPipeHT(SortCol).ParamID).HeaderNoUnits
                    CancelForm.Show()
                    CancelForm.Refresh()
                End If
                If PipeHTOutputParams(OutputData.DisplayOrderPipeHT(SortCol).ParamID).TextOnlyOutput = True Then
                    RepeatedForce = True
                End If

            Case GridTagForceSummary
                If GridData.Rows > 100 Then
                    CancelForm.LBL_Info.Text = "Sorting Force Summary Table by " & ForceSumOutputParams(OutputData.DisplayOrderForceSum(SortCol).ParamID).HeaderNoUnits
                    CancelForm.Show()
                    CancelForm.Refresh()
                End If
                If ForceSumOutputParams(OutputData.DisplayOrderForceSum(SortCol).ParamID).TextOnlyOutput = True Then
                    RepeatedForce = True
                End If
            Case GridTagPipeSlurry
                If GridData.Rows > 100 Then
                    CancelForm.LBL_Info.Text = "Sorting Slurry Table by " & SlurryOutputParams(OutputData.DisplayOrderSlurry(SortCol).ParamID).HeaderNoUnits
                    CancelForm.Show()
                    CancelForm.Refresh()
                End If
                If SlurryOutputParams(OutputData.DisplayOrderSlurry(SortCol).ParamID).TextOnlyOutput = True Then
                    RepeatedForce = True
                End If
            Case GridTagPipeSlurryTransient
                If GridData.Rows > 100 Then
                    CancelForm.LBL_Info.Text = "Sorting Slurry Transient Table by " & SlurryTransOutputParams(OutputData.DisplayOrderSlurryTrans(SortCol).ParamID).HeaderNoUnits
                    CancelForm.Show()
                    CancelForm.Refresh()
                End If
                If SlurryTransOutputParams(OutputData.DisplayOrderSlurryTrans(SortCol).ParamID).TextOnlyOutput = True Then
                    RepeatedForce = True
                End If
            Case GridTagPipeMaxMinSummary
                ' Each transient parameter spans six columns in the max/min grid, so the column is
                ' mapped back to its parameter. SortCol 6 gives Ceiling(1.0)=1 and SortCol 7 gives
                ' Ceiling(1.17)=2.
                Dim SortColTrans As Integer = Math.Ceiling(SortCol / 6)
                If GridData.Rows > 100 Then
                    CancelForm.LBL_Info.Text = "Sorting Pipe Transient Max/Min Table by " & PipeTransOutputParams(OutputData.DisplayOrderPipeTrans(SortColTrans).ParamID).HeaderNoUnits
                    CancelForm.Show()
                    CancelForm.Refresh()
                End If
                If PipeTransOutputParams(OutputData.DisplayOrderPipeTrans(SortColTrans).ParamID).TextOnlyOutput = True Then
                    RepeatedForce = True
                End If
            Case GridTagPipeOptimization
                If GridData.Rows > 100 Then
                    CancelForm.LBL_Info.Text = "Sorting Pipe Optimization Table by " & PipeOptOutputParams(OutputData.DisplayOrderPipeOpt(SortCol).ParamID).HeaderNoUnits
                    CancelForm.Show()
                    CancelForm.Refresh()
                End If
                If PipeOptOutputParams(OutputData.DisplayOrderPipeOpt(SortCol).ParamID).TextOnlyOutput = True Then
                    RepeatedForce = True
                End If
            Case GridTagJct
                If GridData.Rows > 100 Then
                    CancelForm.LBL_Info.Text = "Sorting Junction Table by " & JctOutputParams(OutputData.DisplayOrderJct(SortCol).ParamID).HeaderNoUnits
                    CancelForm.Show()
                    CancelForm.Refresh()
                End If
                If JctOutputParams(OutputData.DisplayOrderJct(SortCol).ParamID).TextOnlyOutput = True Then
                    RepeatedForce = True
                End If
            Case "Pump Summary"
                If GridData.Rows > 100 Then
                    CancelForm.LBL_Info.Text = "Sorting Pump Summary Table by " & PumpSumOutputParams(OutputData.DisplayOrderPumpSum(SortCol).ParamID).HeaderNoUnits
                    CancelForm.Show()
                    CancelForm.Refresh()
                End If
                If PumpSumOutputParams(OutputData.DisplayOrderPumpSum(SortCol).ParamID).TextOnlyOutput = True Then
                    RepeatedForce = True
                End If
            Case "Valve Summary"
                If GridData.Rows > 100 Then
                    CancelForm.LBL_Info.Text = "Sorting Valve Summary Table by " & ValveSumOutputParams(OutputData.DisplayOrderValveSum(SortCol).ParamID).HeaderNoUnits
                    CancelForm.Show()
                    CancelForm.Refresh()
                End If
                If ValveSumOutputParams(OutputData.DisplayOrderValveSum(SortCol).ParamID).TextOnlyOutput = True Then
                    RepeatedForce = True
                End If
            Case "Tank Summary", "Reservoir Summary"
                If GridData.Rows > 100 Then
                    CancelForm.LBL_Info.Text = "Sorting Tank Summary Table by " & TankSumOutputParams(OutputData.DisplayOrderTankSum(SortCol).ParamID).HeaderNoUnits
                    CancelForm.Show()
                    CancelForm.Refresh()
                End If
                If TankSumOutputParams(OutputData.DisplayOrderTankSum(SortCol).ParamID).TextOnlyOutput = True Then
                    RepeatedForce = True
                End If
            Case "Heat Exchanger Summary"
                If GridData.Rows > 100 Then
                    CancelForm.LBL_Info.Text = "Sorting Heat Exchanger Summary Table by " & HexSumOutputParams(OutputData.DisplayOrderHexSum(SortCol).ParamID).HeaderNoUnits
                    CancelForm.Show()
                    CancelForm.Refresh()
                End If
                If HexSumOutputParams(OutputData.DisplayOrderHexSum(SortCol).ParamID).TextOnlyOutput = True Then
                    RepeatedForce = True
                End If
            Case "Pump Transient"
                If GridData.Rows > 100 Then
                    CancelForm.LBL_Info.Text = "Sorting Pump Transient Table by " & PumpTransSumOutputParams(OutputData.DisplayOrderPumpTrans(SortCol).ParamID).HeaderNoUnits
                    CancelForm.Show()
                    CancelForm.Refresh()
                End If
                If PumpTransSumOutputParams(OutputData.DisplayOrderPumpTrans(SortCol).ParamID).TextOnlyOutput = True Then
                    RepeatedForce = True
                End If
            Case "Valve Transient"
                If GridData.Rows > 100 Then
                    CancelForm.LBL_Info.Text = "Sorting Valve Transient Table by " & ValveTransSumOutputParams(OutputData.DisplayOrderValveTrans(SortCol).ParamID).HeaderNoUnits
                    CancelForm.Show()
                    CancelForm.Refresh()
                End If
                If ValveTransSumOutputParams(OutputData.DisplayOrderValveTrans(SortCol).ParamID).TextOnlyOutput = True Then
                    RepeatedForce = True
                End If
            Case "Tank Transient", "Reservoir Transient"
                If GridData.Rows > 100 Then
                    CancelForm.LBL_Info.Text = "Sorting Tank Transient Table by " & TankTransSumOutputParams(OutputData.DisplayOrderTankTrans(SortCol).ParamID).HeaderNoUnits
                    CancelForm.Show()
                    CancelForm.Refresh()
                End If
                If TankTransSumOutputParams(OutputData.DisplayOrderTankTrans(SortCol).ParamID).TextOnlyOutput = True Then
                    RepeatedForce = True
                End If
            ' Other tags are sorted as junction tables only when GridType is nonzero and the tag
            ' is not a junction optimization, database source or constraint tag; otherwise the sub
            ' returns without touching the grid.
            Case Else
                If GridType <> 0 Then
                    If GridData.Tag <> GridTagJctOptimization And GridData.Tag <> GridTagJctDatabaseSource And GridData.Tag <> GridTagJctConstraints(0) And GridData.Tag <> GridTagJctConstraints(JunctionTypeEnum.PUMP) And GridData.Tag <> GridTagJctConstraints(JunctionTypeEnum.CONTROL_VALVE) Then
                        ' Scans indexed entries 1 to 29 of the form for one equal to the tag. If
                        ' none matches, sorting still proceeds with a numeric key and no progress
                        ' caption.
                        For i1 = 1 To 29
                            If Me(i1) = GridData.Tag Then
                                If GridData.Rows > 100 Then
                                    CancelForm.LBL_Info.Text = "Sorting Junction Table by " & JctOutputParams(OutputData.DisplayOrderJct(SortCol).ParamID).HeaderNoUnits
                                    CancelForm.Show()
                                    CancelForm.Refresh()
                                End If
                                If JctOutputParams(OutputData.DisplayOrderJct(SortCol).ParamID).TextOnlyOutput = True Then
                                    RepeatedForce = True
                                End If
                                Exit For
                            End If
                        Next
                    Else
                        Exit Sub
                    End If
                Else
                    Exit Sub
                End If

        End Select
        With GridData
            ' Hiding the grid avoids repainting while rows are selected one by one and later
            ' rebuilt.
            .Visible = False
            Dim maxrows As Integer = GridData.Rows
            ' Starts at 1 so the header row is left out of the snapshot and the sort.
            For i = 1 To maxrows - 1
                'setup sorting array
                RowNum(i) = i
                .Row = i
                ' Selecting from column 0 to the last column makes Clip return the text of every
                ' cell in the row, which AddItem later reinserts as one row.
                .RowSel = i
                .Col = 0
                .ColSel = .Cols - 1
                RowData(i) = .RowData(i)
                SortingArray2(i) = .Clip
                ' Moving to the sort column makes .Text read that column's cell as the key.
                .Col = SortCol
                ' Text keys are trimmed so padding does not change their order; numeric keys are
                ' parsed with CommonNumbers.CSingle.
                If RepeatedForce Then
                    ArrayToBeSortedStr(i) = .Text.Trim
                Else
                    ArrayToBeSorted(i) = CommonNumbers.CSingle(.Text, False, False)
                    ' With Absolute -1, a key of -5 sorts as 5 and lands beside +5.
                    If Absolute = -1 Then
                        ArrayToBeSorted(i) = Math.Abs(ArrayToBeSorted(i))
                    End If
                End If
                For ii = 0 To .Cols - 1
                    ' Clip does not carry the cell data structures, so each one is copied
                    ' separately.
                    SortingArray(i, ii) = CType(.Cell(CellPropertySettings.flexcpData, i, ii), RENVEVIAGrid.RENVEVIACellDataStruct)
                Next
            Next i
            ' DoEvents lets the progress form process a Cancel click. On cancel the grid is made
            ' visible again and keeps its original order, since nothing has been changed yet.
            Application.DoEvents()
            If CancelForm.DialogResult = Windows.Forms.DialogResult.Cancel Then
                .Visible = True
                CancelForm.Close()
                Exit Sub
            End If
            ' The sort routines reorder the key array over Rows-1 entries together with RowNum.
            ' Afterwards, RowNum(i) is read as the original row that belongs at position i.
            If RepeatedForce Then
                If SortOrder = 0 Then
                    CommonSort.SortStringArrayWithIntegerAscending(ArrayToBeSortedStr, RowNum, .Rows - 1)
                Else
                    CommonSort.SortStringArrayWithIntegerDescending(ArrayToBeSortedStr, RowNum, .Rows - 1)
                End If
            Else
                If SortOrder = 0 Then
                    CommonSort.SortSingleArrayWithIntegerAscending(ArrayToBeSorted, RowNum, .Rows - 1)
                Else
                    CommonSort.SortSingleArrayWithIntegerDescending(ArrayToBeSorted, RowNum, .Rows - 1)
                End If
            End If
            Application.DoEvents()
            ' This second cancel check is the last one; once the grid is cleared below, cancelling
            ' is no longer possible.
            If CancelForm.DialogResult = Windows.Forms.DialogResult.Cancel Then
                .Visible = True
                CancelForm.Close()
                Exit Sub
            End If
            ' Only the header row is kept, and AddItem appends rows 1, 2, ... in sorted order. For
            ' example, keys 5, 2, 9 in rows 1 to 3 sorted ascending give RowNum 2, 1, 3, so new
            ' row 1 is rebuilt from old row 2.
            .Rows = 1
            For i = 1 To maxrows - 1
                'resort
                .AddItem(SortingArray2(RowNum(i)))
                ' RowData and cell data are restored after AddItem because the row text alone does
                ' not carry them.
                .RowData(i) = RowData(RowNum(i))
                For ii = 0 To .Cols - 1
                    .Cell(CellPropertySettings.flexcpData, i, ii) = SortingArray(RowNum(i), ii)
                Next
            Next
            .Visible = True
        End With

        'reordering input obj ******if we want sorting to change the object order then we need to put it back to PipeBox etc, otherwise the order would just change for this particular output----------

        If GridData.Tag Is Nothing Then
        ElseIf GridData.Name = GRD_PipeOutput.Name Or GridData.Tag.ToString = "Junction Output" Then
            ' The empty branch above guards against a Nothing Tag, because Or evaluates both sides
            ' and Tag.ToString would fail on Nothing. GridType picks whether pipe or junction
            ' output objects are reordered with the same RowNum order.
            If GridType = 0 Then
                SolveMod.ReOrderMSOutputObj(COMPDATA.objtypesEnum.objtypePipe, RowNum)
            Else
                SolveMod.ReOrderMSOutputObj(COMPDATA.objtypesEnum.objtypeJct, RowNum)
            End If
        End If
        ' Closed on the normal path, whether or not it was shown.
        CancelForm.Close()
    End Sub
#End Region

#Region "Exports/Imports"

    ''' <summary>
    ''' Prepares the Excel export manager with SetInitialInfo, then shows it modally, owned by this
    ''' form and centred on the screen. Once ShowDialog returns, its controls are disposed through
    ''' CommonControls.DisposeControls.
    ''' </summary>
    Private Sub mExcelManage_Click(sender As Object, e As EventArgs) Handles mExcelManage.Click
        Dim ExcelForm As New ExcelExportManagerForm
        ExcelForm.SetInitialInfo()
        ExcelForm.StartPosition = FormStartPosition.CenterScreen
        ExcelForm.ShowDialog(Me)
        CommonControls.DisposeControls(ExcelForm)
    End Sub

#End Region

#Region "zoom"
    ''' <summary>
    ''' Resets the zoom track to 100 and calls its ValueChanged handler directly with Nothing
    ''' arguments, so that handler must accept Nothing for sender and e.
    ''' </summary>
    Private Sub tb_Zoom100_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles tb_Zoom100.ItemClick
        tb_ZoomGlobalTrack.EditValue = 100
        tb_ZoomGlobalTrack_ValueChanged(Nothing, Nothing)
    End Sub

#End Region

    ''' <summary>
    ''' Process.Start hands the address to the system's default handler to open the product page.
    ''' </summary>
    Private Sub RenveviaLabelPoweredBy1_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles AftLabelPoweredBy1.ItemClick
        Process.Start("https://www.vendor.example/PSIM")
    End Sub

#Region "NOT IN USE"

#Region "Sub grid"
    ''' <summary>
    ''' A RENVEVIAGrid extended only by an integer SummaryGridIndex property.
    ''' </summary>
    Friend Class SummaryGrid
        Inherits RENVEVIAGrid
        Friend Property SummaryGridIndex As Integer
    End Class
    ''' <summary>
    ''' Values 1 to 11 number the summary grids; summarygridMax equals the last one, 11, so loops
    ''' can run from 1 to summarygridMax.
    ''' </summary>
    Friend Enum summarygridEnum
        summarygridPump = 1
        summarygridPumpTrans = 2
        summarygridValve = 3
        summarygridValveTrans = 4
        summarygridHex = 5
        summarygridHexTrans = 6
        summarygridTank = 7
        summarygridTankTrans = 8
        summarygridJctDelta = 9
        summarygridJctDeltaTrans = 10
        summarygridBalanceSum = 11
        summarygridMax = 11
        ''' <summary>
        ''' These members are aliases that share values with the ones above; for example, PumpSum
        ''' and summarygridPump are both 1.
        ''' </summary>
        PumpSum = summarygridPump
        PumpTransSum = summarygridPumpTrans
        ValveSum = summarygridValve
        ValveTransSum = summarygridValveTrans
        ExchSum = summarygridHex
        ExchTransSum = summarygridHexTrans
        TankSum = summarygridTank
        TankTransSum = summarygridTankTrans
    End Enum
    ''' <summary>
    ''' Like SummaryGrid, a RENVEVIAGrid extended only by an integer index property.
    ''' </summary>
    Friend Class JunctionConstraintsGrid
        Inherits RENVEVIAGrid
        Friend Property ConstraintsGridIndex As Integer
    End Class
    Friend Class JunctionOutputGrid
        Inherits RENVEVIAGrid
        Friend Property OutputGridIndex As Integer
    End Class

#End Region

#End Region

End Class
