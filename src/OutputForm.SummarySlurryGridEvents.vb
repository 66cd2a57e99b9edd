' Handles mouse and keyboard events for the output window's summary grids and its two slurry pipe
' grids, plus form-level keys and shared grid setup. Each double-click handler branches on the
' cell saved in MouseDownRow and MouseDownCol. The top-left corner toggles collapse or expand of
' the whole grid. A row header opens the specification window for the junction or pipe index held
' in that row's RowData. A column header opens a modal UnitChangeForm for the output parameter
' shown in that column. Column drags pass the grid's stored display order to ReorderOutputColumns,
' and for summary grids SummaryGrid_MouseUp must record the clicked cell before
' SummaryGrid_DoubleClick reads it.
Partial Friend Class OutputForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared double-click handler for every summary grid; the grid is taken from sender, and its
    ''' action depends on the cell recorded by SummaryGrid_MouseUp.
    ''' </summary>
    Private Sub SummaryGrid_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim ParamIndex As Integer
        Dim ColIndex As Integer
        Dim JctIndex As Integer
        Dim RowIndex As Integer
        Dim TrueCol As Integer
        Dim DisplayIndex As Integer        'index into the DisplayOrder<type> array
        Dim OutParam As COutputParam
        Dim SpecificCompWindow As Boolean
        Dim SpecificColumn As Integer
        Dim form_Renamed As UnitChangeForm

        With CType(sender, SummaryGrid)
            ' A negative row or column means the pointer was outside the cell area, so nothing is
            ' done.
            If .MouseDownRow < 0 Or .MouseDownCol < 0 Then
                'when column header is clicked, do nto execute sorting function
                Exit Sub
            End If

            ' TrueCol shifts only the pump summary column mapping. With TrueCol = 1, column 1 is
            ' ignored, and header column 3 maps to display column 2 at the
            ' GetDisplayIndexFromColumn call below.
            TrueCol = COMPDATA.OutputData.ShowResultsDiagCol

            ' This check runs before all other branches, so a body cell on a pump row always opens
            ' the results diagram, whatever summary grid it is in.
            If .MouseDownRow > 0 And .MouseDownCol > 0 Then
                RowIndex = .MouseDownRow
                ' RowData may be stored negative, so Abs is taken to get a usable junction index.
                JctIndex = Math.Abs(.RowData(RowIndex))
                If JctObj(JctIndex).JctType = COMPDATA.jTypeEnum.jPump Then
                    Dim FormResDiag As ResultsDiagramForm
                    FormResDiag = New ResultsDiagramForm
                    FormResDiag.SetupPumpData(JctIndex, RowIndex)
                    ' The diagram is modal; Dispose is needed afterwards because a form shown with
                    ' ShowDialog is not disposed when it closes.
                    FormResDiag.ShowDialog(FORMOutput)
                    FormResDiag.Dispose()
                    Exit Sub
                End If
            End If

            If .MouseDownRow = 0 And .MouseDownCol = 0 Then
                'collapse/expand
                If .GridCollapsed Then
                    CommonControls.ExpandEntireGrid(CType(sender, SummaryGrid))
                    .GridCollapsed = False
                Else
                    CommonControls.CollapseEntireGrid(CType(sender, SummaryGrid))
                    .GridCollapsed = True
                End If
                ' Moves the selection back to the corner cell after the row layout changes.
                CType(sender, SummaryGrid).Select(0, 0)
            ' Row header: opens the junction specification window for the junction in this row. A
            ' row whose RowData is 0 opens nothing.
            ElseIf .MouseDownRow > 0 And .MouseDownCol = 0 Then
                RowIndex = .MouseDownRow
                ColIndex = .MouseDownCol
                With CType(sender, SummaryGrid)
                    JctIndex = Math.Abs(.RowData(RowIndex))
                End With
                If JctIndex > 0 Then
                    ' The junction index is set and the pipe index cleared, so the workspace
                    ' points only at this junction while the spec window reads it.
                    FORMWorkspace.WorkspaceJctIndex = JctIndex
                    FORMWorkspace.WorkspacePipeIndex = 0
                    SpecificCompWindow = True
                    SpecificColumn = 1
                    ShowJctSpecForm(SpecificColumn, SpecificCompWindow, specwinUsageEnum.specwinUsageDataReview, JctIndex)
                End If
            ElseIf .MouseDownRow = 0 And .MouseDownCol = 0 Then
                'collapse/expand
                If .GridCollapsed Then
                    CommonControls.ExpandEntireGrid(CType(sender, SummaryGrid))
                    .GridCollapsed = False
                Else
                    CommonControls.CollapseEntireGrid(CType(sender, SummaryGrid))
                    .GridCollapsed = True
                End If
                CType(sender, SummaryGrid).Select(0, 0)
                Exit Sub
            Else
                ColIndex = .MouseDownCol
                ' -1 marks "no parameter found". A SummaryGridIndex not listed below leaves it
                ' unchanged, and the check after the Select exits before OutParam is used.
                ParamIndex = -1
                With CType(sender, SummaryGrid)
                    Select Case .SummaryGridIndex
                        Case summarygridEnum.PumpSum
                            If ColIndex = 1 And TrueCol = 1 Then
                                Exit Sub
                            End If
                            ' The column, less the diagram offset, is mapped through the pump
                            ' display order to a slot, and that slot's ParamID indexes
                            ' PumpSumOutputParams.
                            DisplayIndex = GetDisplayIndexFromColumn(COMPDATA.OutputData.NumPumpSumParamsUsed, COMPDATA.OutputData.DisplayOrderPumpSum, ColIndex - TrueCol)
                            ParamIndex = COMPDATA.OutputData.DisplayOrderPumpSum(DisplayIndex).ParamID
                            OutParam = COMPDATA.PumpSumOutputParams(ParamIndex)

                        Case summarygridEnum.ValveSum
                            ' This grid and the remaining summary grids have no diagram column, so
                            ' ColIndex is passed unshifted.
                            DisplayIndex = GetDisplayIndexFromColumn(COMPDATA.OutputData.NumValveSumParamsUsed, COMPDATA.OutputData.DisplayOrderValveSum, ColIndex)
                            ParamIndex = COMPDATA.OutputData.DisplayOrderValveSum(DisplayIndex).ParamID
                            OutParam = COMPDATA.ValveSumOutputParams(ParamIndex)

                        Case summarygridEnum.ExchSum
                            DisplayIndex = GetDisplayIndexFromColumn(COMPDATA.OutputData.NumHexSumParamsUsed, COMPDATA.OutputData.DisplayOrderHexSum, ColIndex)
                            ParamIndex = COMPDATA.OutputData.DisplayOrderHexSum(DisplayIndex).ParamID
                            OutParam = COMPDATA.HexSumOutputParams(ParamIndex)

                        Case summarygridEnum.TankSum
                            DisplayIndex = GetDisplayIndexFromColumn(COMPDATA.OutputData.NumTankSumParamsUsed, COMPDATA.OutputData.DisplayOrderTankSum, ColIndex)
                            ParamIndex = COMPDATA.OutputData.DisplayOrderTankSum(DisplayIndex).ParamID
                            OutParam = COMPDATA.TankSumOutputParams(ParamIndex)

                        Case summarygridEnum.PumpTransSum
                            DisplayIndex = GetDisplayIndexFromColumn(COMPDATA.OutputData.NumPumpTransSumParamsUsed, COMPDATA.OutputData.DisplayOrderPumpTrans, ColIndex)
                            ParamIndex = COMPDATA.OutputData.DisplayOrderPumpTrans(DisplayIndex).ParamID
                            OutParam = COMPDATA.PumpTransSumOutputParams(ParamIndex)

                        Case summarygridEnum.ValveTransSum
                            DisplayIndex = GetDisplayIndexFromColumn(COMPDATA.OutputData.NumValveTransSumParamsUsed, COMPDATA.OutputData.DisplayOrderValveTrans, ColIndex)
                            ParamIndex = COMPDATA.OutputData.DisplayOrderValveTrans(DisplayIndex).ParamID
                            OutParam = COMPDATA.ValveTransSumOutputParams(ParamIndex)

                        Case summarygridEnum.ExchTransSum
                            DisplayIndex = GetDisplayIndexFromColumn(COMPDATA.OutputData.NumHexTransSumParamsUsed, COMPDATA.OutputData.DisplayOrderHexTrans, ColIndex)
                            ParamIndex = COMPDATA.OutputData.DisplayOrderHexTrans(DisplayIndex).ParamID
                            OutParam = COMPDATA.HexTransSumOutputParams(ParamIndex)

                        Case summarygridEnum.TankTransSum
                            DisplayIndex = GetDisplayIndexFromColumn(COMPDATA.OutputData.NumTankTransSumParamsUsed, COMPDATA.OutputData.DisplayOrderTankTrans, ColIndex)
                            ParamIndex = COMPDATA.OutputData.DisplayOrderTankTrans(DisplayIndex).ParamID
                            OutParam = COMPDATA.TankTransSumOutputParams(ParamIndex)

                    End Select
                End With

                If ParamIndex = -1 Then
                    Exit Sub
                End If

                ' The dialog receives the parameter, its display slot, the tab and the column, so
                ' it can apply the unit change to this grid's column.
                form_Renamed = New UnitChangeForm
                With form_Renamed
                    .ObjType = COMPDATA.objtypesEnum.objtypeSumOutput
                    .UsesUnits = OutParam.UsesUnits
                    .SummaryGridIndex = CType(CType(sender, SummaryGrid).SummaryGridIndex, summarygridEnum)
                    .OutputParameter = ParamIndex
                    .DisplayOrderIndex = DisplayIndex
                    ' The currently selected general-output tab is recorded, so the dialog is tied
                    ' to the tab that was open.
                    .LocalTabIndex = FORMOutput.TAB_GeneralOutput.SelectedIndex
                    .ChangeColumn = ColIndex
                End With
                ' The grid's current row is set to the header row before the modal dialog opens.
                CType(sender, SummaryGrid).Row = 0
                form_Renamed.ShowDialog(Me)
                form_Renamed.Dispose()
                OutParam = Nothing
            End If

        End With

    End Sub
    ''' <summary>
    ''' Enter moves down one row and stops at the last row, for example with Rows = 10 and Row = 9
    ''' it stays 9. Other keys are left for normal handling.
    ''' </summary>
    Private Sub SummaryGrid_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

        With CType(sender, SummaryGrid)

            If e.KeyCode = Keys.Enter Then
                If .Row < .Rows - 1 Then
                    .Row = .Row + 1
                Else
                    .Row = .Rows - 1
                End If
                ' Marks Enter as handled, so the grid does not also apply its own Enter behaviour.
                e.Handled = True
            Else
                e.Handled = False
            End If

        End With

    End Sub
    ''' <summary>
    ''' Records the cell under the pointer at mouse-up; SummaryGrid_DoubleClick then branches on
    ''' these values.
    ''' </summary>
    Private Sub SummaryGrid_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        With CType(sender, SummaryGrid)
            .MouseDownRow = .MouseRow
            .MouseDownCol = .MouseCol
            ' The pointer's Y position is stored on FORMOutput for both junction and summary use.
            FORMOutput.JctTopShow = e.Y
            If .MouseDownCol = 0 And .MouseDownRow > 0 Then
                ' A right-click on a row header hides the shared tooltip.
                If e.Button = Windows.Forms.MouseButtons.Right Then
                    globalToolTip.Hide()
                End If
            End If
            FORMOutput.SummaryTopShow = e.Y
        End With
    End Sub

    ''' <summary>
    ''' After a column is dragged in the steady slurry grid, the column's old and new positions are
    ''' passed on with the slurry display order.
    ''' </summary>
    Private Sub GRD_PipeSlurry_AfterDragColumn(ByVal eventSender As System.Object, ByVal EventArgs As C1.Win.C1FlexGrid.DragRowColEventArgs) Handles GRD_PipeSlurry.AfterDragColumn
        Dim ColFrom As Integer
        Dim ColTo As Integer
        Dim Grid As RENVEVIAGrid
        Dim NumParams As Integer
        Dim DisplayOrder() As OutputDisplayStruct

        ' Col is the column that was dragged and Position is where it was dropped.
        ColFrom = EventArgs.Col
        ColTo = EventArgs.Position

        'note that eventsender holds a pointer which is inteperted to access the calling grid
        '  this is done by storing the value in the grid varaible
        Grid = CType(eventSender, RENVEVIAGrid)

        NumParams = COMPDATA.OutputData.NumSlurryParamsUsed
        ' Arrays are reference types, so the assignment that follows makes DisplayOrder refer to
        ' DisplayOrderSlurry itself, and the array sized here is dropped.
        ReDim DisplayOrder(NumParams)
        DisplayOrder = COMPDATA.OutputData.DisplayOrderSlurry

        ReorderOutputColumns(Grid, ColFrom, ColTo, NumParams, DisplayOrder, False)

    End Sub

    ''' <summary>
    ''' Double-click on the steady slurry pipe grid. Unlike the summary grids, body cells do
    ''' nothing, and the row data is read as a pipe index without Abs.
    ''' </summary>
    Private Sub GRD_PipeSlurry_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GRD_PipeSlurry.DoubleClick
        Dim ColIndex As Integer
        Dim ParamIndex As Integer
        Dim RowIndex As Integer
        Dim PipeIndex As Integer
        Dim Form As UnitChangeForm

        With GRD_PipeSlurry
            If .MouseDownRow > 0 And .MouseDownCol > 0 Then
                'do nothing
            ElseIf .MouseDownRow = 0 And .MouseDownCol = 0 Then
                'collapse/expand
                If .GridCollapsed Then
                    CommonControls.ExpandEntireGrid(GRD_PipeSlurry)
                    .GridCollapsed = False
                Else
                    CommonControls.CollapseEntireGrid(GRD_PipeSlurry)
                    .GridCollapsed = True
                End If
                .Select(0, 0)
            ElseIf .MouseDownRow > 0 And .MouseDownCol = 0 Then
                RowIndex = .MouseDownRow
                ColIndex = .MouseDownCol
                ' Only a positive pipe index opens a window; 0 or a negative value is ignored.
                PipeIndex = .RowData(RowIndex)
                If PipeIndex > 0 Then
                    ' The junction index is cleared and the pipe index set, so the spec window
                    ' opened with -1, -1 works from this pipe.
                    FORMWorkspace.WorkspaceJctIndex = 0
                    FORMWorkspace.WorkspacePipeIndex = PipeIndex
                    OpenSpecWindow(-1, -1, specwinUsageEnum.specwinUsageDataReview)
                End If
            ElseIf .MouseDownRow = 0 And .MouseDownCol > 0 Then
                ColIndex = .MouseDownCol
                ' Maps the header column to a slurry parameter index; -1 means the column has no
                ' parameter, and the method exits.
                ParamIndex = GetOutputParameterIndex(COMPDATA.objtypesEnum.objtypeSlurryOutput, ColIndex)
                If ParamIndex = -1 Then
                    Exit Sub
                End If

                Form = New UnitChangeForm

                With Form
                    .ObjType = objtypesEnum.objtypeSlurryOutput
                    .UsesUnits = SlurryOutputParams(ParamIndex).UsesUnits

                    ' The display slot is found from the same column as the parameter, so the two
                    ' stay consistent for the dialog.
                    .DisplayOrderIndex = GetDisplayIndexFromColumn(COMPDATA.OutputData.NumSlurryParamsUsed, COMPDATA.OutputData.DisplayOrderSlurry, ColIndex)
                    .OutputParameter = ParamIndex
                    .LocalTabIndex = TAB_PipeOutput.SelectedIndex
                    .ChangeColumn = ColIndex
                End With
                ' Resets the current row to the header before the modal dialog, as the summary
                ' handler does.
                GRD_PipeSlurry.Row = 0
                Form.ShowDialog(Me)
                Form.Dispose()
            End If
        End With

    End Sub

    ''' <summary>
    ''' Same reordering as the steady slurry grid, but it uses the transient parameter count and
    ''' display order.
    ''' </summary>
    Private Sub GRD_PipeSlurryTransient_AfterDragColumn(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.DragRowColEventArgs) Handles GRD_PipeSlurryTransient.AfterDragColumn
        Dim ColFrom As Integer
        Dim ColTo As Integer
        Dim Grid As RENVEVIAGrid
        Dim NumParams As Integer
        Dim DisplayOrder() As OutputDisplayStruct

        ColFrom = eventArgs.Col
        ColTo = eventArgs.Position

        Grid = CType(eventSender, RENVEVIAGrid)

        NumParams = COMPDATA.OutputData.NumSlurryTransParamsUsed
        ReDim DisplayOrder(NumParams)
        DisplayOrder = COMPDATA.OutputData.DisplayOrderSlurryTrans

        ReorderOutputColumns(Grid, ColFrom, ColTo, NumParams, DisplayOrder, False)

    End Sub
    ''' <summary>
    ''' Mirrors GRD_PipeSlurry_DoubleClick for the transient slurry grid. It uses the transient
    ''' parameter list, display order and count, and body cells again do nothing.
    ''' </summary>
    Private Sub GRD_PipeSlurryTransient_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GRD_PipeSlurryTransient.DoubleClick
        Dim ColIndex As Integer
        Dim ParamIndex As Integer
        Dim RowIndex As Integer
        Dim PipeIndex As Integer
        Dim Form As UnitChangeForm

        With GRD_PipeSlurryTransient
            If .MouseDownRow > 0 And .MouseDownCol > 0 Then
            ElseIf .MouseDownRow = 0 And .MouseDownCol = 0 Then
                'collapse/expand
                If .GridCollapsed Then
                    CommonControls.ExpandEntireGrid(GRD_PipeSlurryTransient)
                    .GridCollapsed = False
                Else
                    CommonControls.CollapseEntireGrid(GRD_PipeSlurryTransient)
                    .GridCollapsed = True
                End If
                .Select(0, 0)
            ElseIf .MouseDownRow > 0 And .MouseDownCol = 0 Then
                RowIndex = .MouseDownRow
                ColIndex = .MouseDownCol
                PipeIndex = .RowData(RowIndex)
                If PipeIndex > 0 Then
                    FORMWorkspace.WorkspaceJctIndex = 0
                    FORMWorkspace.WorkspacePipeIndex = PipeIndex
                    OpenSpecWindow(-1, -1, specwinUsageEnum.specwinUsageDataReview)
                End If
            ElseIf .MouseDownRow = 0 And .MouseDownCol > 0 Then
                RowIndex = .MouseDownRow
                ColIndex = .MouseDownCol
                ' The parameter lookup is passed objtypeSlurryTransient, while the dialog below is
                ' given objtypeSlurryTrans as its ObjType.
                ParamIndex = FORMOutput.GetOutputParameterIndex(COMPDATA.objtypesEnum.objtypeSlurryTransient, ColIndex)
                If ParamIndex = -1 Then
                    Exit Sub
                End If

                Form = New UnitChangeForm
                With Form
                    .ObjType = objtypesEnum.objtypeSlurryTrans
                    .UsesUnits = SlurryTransOutputParams(ParamIndex).UsesUnits
                    .DisplayOrderIndex = GetDisplayIndexFromColumn(COMPDATA.OutputData.NumSlurryTransParamsUsed, COMPDATA.OutputData.DisplayOrderSlurryTrans, ColIndex)
                    .OutputParameter = ParamIndex
                    .LocalTabIndex = TAB_PipeOutput.SelectedIndex
                    .ChangeColumn = ColIndex
                End With
                GRD_PipeSlurryTransient.Row = 0
                Form.ShowDialog(Me)
                Form.Dispose()
            End If
        End With

    End Sub
    ''' <summary>
    ''' Form-wide key handler: it first makes sure the MDI frame treats this window as active, then
    ''' handles developer and F2 keys.
    ''' </summary>
    Private Sub Form_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        Dim Cancel As Boolean
        Dim KeyCode As Integer = eventArgs.KeyCode
        ' KeyData carries the modifier flags above the key code. Shift is 0x10000, Control 0x20000
        ' and Alt 0x40000, so dividing by &H10000 gives 1, 2 and 4 for them and adds them when
        ' combined.
        Dim Shift As Integer = eventArgs.KeyData \ &H10000
        If Cancel Then
            KeyCode = 0
            Shift = 0
        End If
        Dim Filename As String

        Try
            ' Notifies the MDI frame only when the output window is not already the primary
            ' window; any exception from this is ignored.
            If FORMMDI.PrimaryWindowActive = PrimaryWindowEnum.OUTPUT_WINDOW Then
            Else
                FORMMDI.ActiveContentChanged(Me)
            End If
        Catch ex As Exception

        End Try

        If KeyCode = Keys.F10 And EXE_Mode Then
            Filename = CommonFiles.BuildFilePath("DEVELOPERTITAN.TB", 1, 0)
        ElseIf KeyCode = Keys.F2 And GSCWarning = True And FORMMDI.gscAccess = gscAccessEnum.gscAccessUse Then
            ChangeGSCParameters()
        End If 'end if for f10
    End Sub
    ''' <summary>
    ''' Prepares print layout from the general, pipe and junction output tabs.
    ''' </summary>
    Public Sub SetupPrintFormatting()
        PrintFormat.Setup(TAB_GeneralOutput, TAB_PipeOutput, TAB_JunctionOutput, Nothing, False)
    End Sub
    ''' <summary>
    ''' Applies default settings to an output grid: sorting is disabled and no sort position marker
    ''' is shown.
    ''' </summary>
    Public Sub SetDefaultOutputGridProperties(LocalGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic)

        With LocalGrid
            .AllowSorting = False 'will be turned on for summary grids 
            .ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
        End With

    End Sub

End Class
