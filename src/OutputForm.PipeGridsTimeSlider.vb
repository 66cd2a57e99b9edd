' Handles mouse, keyboard and slider events for the pipe result grids and the transient time-step
' controls of the output form. Each grid double-click handler works out what was hit from
' MouseDownRow and MouseDownCol. A heading cell opens a UnitChangeForm for that column's output
' parameter, and a row-header cell opens the data-review spec window for the row's pipe. The
' top-left cell toggles collapse on the grids that support it, and a body cell on the
' heat-transfer grid opens a results diagram. Column drags pass the stored display order for that
' grid to ReorderOutputColumns. The time slider shares the form-level flags SliderMouseMove and
' SliderSetupActive, so results are reloaded only when a drag ends or a value is set outside
' SetupSlider.
Partial Friend Class OutputForm
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Double-clicks on the heat-transfer grid are sorted by cell position. When the
	''' results-diagram column is shown, parameter columns sit one place to the right, so the
	''' handler subtracts ResultsDiagCol before any parameter lookup. For example, with
	''' ResultsDiagCol = 1 a double-click on heading column 3 looks up parameter column 2.
	''' </summary>
	Private Sub GRD_PipeHeatTransfer_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GRD_PipeHeatTransfer.DoubleClick
		
		Dim FORM_Diag As ResultsDiagramForm
		
		Dim PipeChange As UnitChangeForm
		
		Dim DataObjIndex As Integer
		
		Dim ColHold As Integer
		
		Dim RowHold As Integer
		
		Dim ResultsDiagCol As Integer
		
		With GRD_PipeHeatTransfer
			' A negative mouse-down row or column means no cell was hit, so nothing is opened or
			' toggled.
			If .MouseDownRow < 0 Or .MouseDownCol < 0 Then Exit Sub
			ResultsDiagCol = COMPDATA.OutputData.ShowResultsDiagCol
			
			If .MouseDownRow > 0 And .MouseDownCol > 0 Then 'cell clicked
				' The row's data holds the pipe's object index, which the diagram form is set up
				' from.
				DataObjIndex = CInt(.get_RowData(.MouseDownRow))
				FORM_Diag = New ResultsDiagramForm
				FORM_Diag.SetupPipeHeatTransfer(DataObjIndex)
				' The diagram is shown modally, owned by the global output form, and is disposed
				' afterwards because a form shown with ShowDialog is not disposed when it closes.
				FORM_Diag.ShowDialog((GlobalMod.FORMOutput))
				FORM_Diag.Dispose()
			' GridCollapsed records which of the two states the grid is in, so each double-click
			' here flips it; Select(0, 0) then moves the selection back to the top-left cell.
			ElseIf .MouseDownRow = 0 And .MouseDownCol = 0 Then 'collapse/expand button clicked
				If .GridCollapsed Then
					CommonControls.ExpandEntireGrid(GRD_PipeHeatTransfer)
					.GridCollapsed = False
				Else
					CommonControls.CollapseEntireGrid(GRD_PipeHeatTransfer)
					.GridCollapsed = True
				End If
				.Select(0, 0)
			ElseIf .MouseDownRow > 0 And .MouseDownCol = 0 Then 'Pipe Description
				RowHold = .MouseDownRow
				ColHold = .MouseDownCol
				DataObjIndex = CInt(.get_RowData(RowHold))
				' A row data value of 0 or less opens nothing.
				If DataObjIndex > 0 Then
					With GlobalMod.FORMWorkspace
						' The workspace's current object is set to this pipe, with no junction,
						' before the spec window is opened in data-review mode.
						.WorkspaceJctIndex = 0
						.WorkspacePipeIndex = DataObjIndex
					End With
					WORKMOD.OpenSpecWindow((-1), (-1), GlobalMod.specwinUsageEnum.specwinUsageDataReview)
				End If
			ElseIf .MouseDownRow = 0 And .MouseDownCol > 0 Then 'heading
				ColHold = .MouseDownCol
				' With the diagram column shown, heading column 1 is that diagram column, so there
				' is no parameter to edit.
				If (ColHold = 1 And ResultsDiagCol = 1) Then
					'Do Nothing, by definition there isn't a parameter to change here, just the diagram
				Else
					' The shifted column is looked up as a heat-transfer output parameter; a
					' result of -1 means the column has none and no dialog is shown.
					DataObjIndex = GetOutputParameterIndex(COMPDATA.objtypesEnum.objtypePipeHTOutput, ColHold - ResultsDiagCol)
					If DataObjIndex <> -1 Then
						PipeChange = New UnitChangeForm
						With PipeChange
							.ObjType = COMPDATA.objectIndicesEnum.objIndexPipeHTOutput
							.UsesUnits = COMPDATA.PipeHTOutputParams(DataObjIndex).UsesUnits
							' The display-order index is found from the shifted column, while
							' ChangeColumn below keeps the unshifted grid column.
							.DisplayOrderIndex = OUTPUT.GetDisplayIndexFromColumn(COMPDATA.OutputData.NumPipeHTParamsUsed, COMPDATA.OutputData.DisplayOrderPipeHT, ColHold - ResultsDiagCol)
							.OutputParameter = DataObjIndex
							.LocalTabIndex = TAB_PipeOutput.SelectedIndex
							.ChangeColumn = ColHold
						End With
						' This sets the grid's current row (the inner With has ended), putting it
						' on the heading row before the dialog opens.
						.Row = 0
						PipeChange.ShowDialog(Me)
						PipeChange.Dispose()
					End If
				End If
			End If
		End With
		
	End Sub
	
	''' <summary>
	''' Follows the same dispatch as the heat-transfer grid, but grid columns map straight to
	''' parameter columns with no diagram offset, and a body-cell double-click does nothing.
	''' </summary>
	Private Sub GRD_PipeInternal_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GRD_PipeInternal.DoubleClick
		
		Dim PipeChange As UnitChangeForm
		
		Dim DataObjIndex As Integer
		
		Dim ColHold As Integer
		
		Dim RowHold As Integer
		
		With GRD_PipeInternal
			
			If .MouseDownRow > 0 And .MouseDownCol > 0 Then 'cell clicked
				
			ElseIf .MouseDownRow = 0 And .MouseDownCol = 0 Then 'collapse/expand button clicked
				If .GridCollapsed Then
					CommonControls.ExpandEntireGrid(GRD_PipeInternal)
					.GridCollapsed = False
				Else
					CommonControls.CollapseEntireGrid(GRD_PipeInternal)
					.GridCollapsed = True
				End If
				.Select(0, 0)
			ElseIf .MouseDownRow > 0 And .MouseDownCol = 0 Then 'Pipe Description
				RowHold = .MouseDownRow
				ColHold = .MouseDownCol
				DataObjIndex = CInt(.get_RowData(RowHold))
				If DataObjIndex > 0 Then
					With GlobalMod.FORMWorkspace
						.WorkspaceJctIndex = 0
						.WorkspacePipeIndex = DataObjIndex
					End With
					WORKMOD.OpenSpecWindow((-1), (-1), GlobalMod.specwinUsageEnum.specwinUsageDataReview)
				End If
			ElseIf .MouseDownRow = 0 And .MouseDownCol > 0 Then 'heading
				ColHold = .MouseDownCol
				' Here the heading column is used as is for both the parameter lookup and the
				' display-order index.
				DataObjIndex = GetOutputParameterIndex(COMPDATA.objtypesEnum.objtypePipeInternal, ColHold)
				If DataObjIndex <> -1 Then
					PipeChange = New UnitChangeForm
					With PipeChange
						.ObjType = COMPDATA.objectIndicesEnum.objIndexPipeInternal
						.UsesUnits = COMPDATA.PipeInternalParams(DataObjIndex).UsesUnits
						.DisplayOrderIndex = OUTPUT.GetDisplayIndexFromColumn(COMPDATA.OutputData.NumPipeInternalParamsUsed, COMPDATA.OutputData.DisplayOrderPipeInternal, ColHold)
						.OutputParameter = DataObjIndex
						.LocalTabIndex = TAB_PipeOutput.SelectedIndex
						.ChangeColumn = ColHold
					End With
					.Row = 0
					PipeChange.ShowDialog(Me)
					PipeChange.Dispose()
				End If
			End If
		End With
		
	End Sub
	
	''' <summary>
	''' The pointer's Y position is kept in PipeTopShow, which the other pipe grids also write and
	''' BeforeCollapse resets to 0. A right-button release over a row-header cell hides the shared
	''' tooltip.
	''' </summary>
	Private Sub GRD_PipeInternal_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles GRD_PipeInternal.MouseUp
		
		PipeTopShow = eventArgs.Y
		If GRD_PipeInternal.MouseDownCol = 0 And GRD_PipeInternal.MouseDownRow > 0 Then
			If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
				globalToolTip.Hide()
			End If
		End If
		
	End Sub
	
	''' <summary>
	''' After a column is dragged, the grid, the dragged column, its new position and the pipe
	''' optimisation display order are passed to ReorderOutputColumns.
	''' </summary>
	Private Sub GRD_PipeOptOutput_AfterDragColumn(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.DragRowColEventArgs) Handles GRD_PipeOptOutput.AfterDragColumn
		Dim Col As Integer = eventArgs.Col
		Dim Position As Integer = eventArgs.Position
		
		Dim GRD As RENVEVIAGrid = eventSender
		
		Dim NumColHold As Integer = COMPDATA.OutputData.NumPipeOptParamsUsed
		Dim DisplayOrderHold(NumColHold) As COMPDATA.OutputDisplayStruct
		' After this assignment DisplayOrderHold refers to the same array object as the stored
		' optimisation display order.
		DisplayOrderHold = COMPDATA.OutputData.DisplayOrderPipeOpt
		
		ReorderOutputColumns(GRD, Col, Position, NumColHold, DisplayOrderHold, False)
		
	End Sub
	
	''' <summary>
	''' Unlike the other pipe grids, this one has no collapse branch, so a double-click on the
	''' top-left cell does nothing.
	''' </summary>
	Private Sub GRD_PipeOptOutput_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GRD_PipeOptOutput.DoubleClick
		
		Dim PipeChange As UnitChangeForm
		
		Dim DataObjIndex As Integer
		
		Dim ColHold As Integer
		
		Dim Row As Integer
		
		With GRD_PipeOptOutput
			
			If .MouseDownRow > 0 And .MouseDownCol > 0 Then 'cell clicked
				
			ElseIf .MouseDownRow > 0 And .MouseDownCol = 0 Then 'Pipe Description
				Row = .MouseDownRow
				ColHold = .MouseDownCol
				DataObjIndex = CInt(.get_RowData(Row))
				If DataObjIndex > 0 Then
					With GlobalMod.FORMWorkspace
						.WorkspaceJctIndex = 0
						.WorkspacePipeIndex = DataObjIndex
					End With
					WORKMOD.OpenSpecWindow((-1), (-1), GlobalMod.specwinUsageEnum.specwinUsageDataReview)
				End If
			ElseIf .MouseDownRow = 0 And .MouseDownCol > 0 Then 'heading
				Row = .MouseDownRow
				ColHold = .MouseDownCol
				If ColHold = 0 Then Exit Sub
				
				' Heading columns map directly to optimisation output parameters; -1 means the
				' column has no parameter.
				DataObjIndex = GetOutputParameterIndex(COMPDATA.objtypesEnum.objtypePipeOptOutput, ColHold)
				If DataObjIndex <> -1 Then
					PipeChange = New UnitChangeForm
					With PipeChange
						.ObjType = COMPDATA.objectIndicesEnum.objIndexPipeOptOutput
						.UsesUnits = COMPDATA.PipeOptOutputParams(DataObjIndex).UsesUnits
						.DisplayOrderIndex = OUTPUT.GetDisplayIndexFromColumn(COMPDATA.OutputData.NumPipeOptParamsUsed, COMPDATA.OutputData.DisplayOrderPipeOpt, ColHold)
						.OutputParameter = DataObjIndex
						.LocalTabIndex = TAB_PipeOutput.SelectedIndex
						.ChangeColumn = ColHold
					End With
					.Row = 0
					PipeChange.ShowDialog(Me)
					PipeChange.Dispose()
				End If
			End If
		End With
		
	End Sub
	
	Private Sub GRD_PipeOptOutput_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles GRD_PipeOptOutput.MouseUp
		
		PipeTopShow = eventArgs.Y
		If GRD_PipeOptOutput.MouseDownCol = 0 And GRD_PipeOptOutput.MouseDownRow > 0 Then
			If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
				globalToolTip.Hide()
			End If
		End If
		
	End Sub
	
	''' <summary>
	''' Reorders pipe output columns after a drag, using the stored pipe display order and column
	''' count.
	''' </summary>
	Private Sub GRD_PipeOutput_AfterDragColumn(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.DragRowColEventArgs) Handles GRD_PipeOutput.AfterDragColumn
		Dim Col As Integer = eventArgs.Col
		Dim Position As Integer = eventArgs.Position
		
		Dim GRD As RENVEVIAGrid = eventSender
		
		Dim NumColHold As Integer = COMPDATA.OutputData.NumPipeParamsUsed
		Dim DisplayOrderHold(NumColHold) As COMPDATA.OutputDisplayStruct
		' DisplayOrderHold now names the same array object as the stored pipe display order.
		DisplayOrderHold = COMPDATA.OutputData.DisplayOrderPipe
		
		ReorderOutputColumns(GRD, Col, Position, NumColHold, DisplayOrderHold, False)
		
	End Sub
	
	''' <summary>
	''' Before a collapse, PipeTopShow is reset to 0 and the current column is moved to the
	''' row-header column.
	''' </summary>
	Private Sub GRD_PipeOutput_BeforeCollapse(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_PipeOutput.BeforeCollapse
		
		PipeTopShow = 0
		GRD_PipeOutput.Col = 0
		
	End Sub
	
	Private Sub GRD_PipeOutput_DataBindingComplete(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GRD_PipeOutput.DataBindingComplete
		
	End Sub
	
	''' <summary>
	''' Besides the usual dispatch, a top-left double-click can first show a single pipe output
	''' value in a message box before the grid's collapse state is toggled.
	''' </summary>
	Private Sub GRD_PipeOutput_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GRD_PipeOutput.DoubleClick
		
		Dim DataObjIndex As Integer
		Dim NameEntry As NameForm
		Dim OutputParam As GlobalMod.PipeOutputParameters
		Dim x As Double()
		Dim OutputUnit As String
		Dim PipeChange As UnitChangeForm
		Dim ColHold As Integer
		Dim Row As Integer
		
		With GRD_PipeOutput
			
			If .MouseDownRow > 0 And .MouseDownCol > 0 Then 'cell clicked
				
			ElseIf .MouseDownRow = 0 And .MouseDownCol = 0 Then 'collapse/expand button clicked
				
				' When EXE_Mode is False, the user is prompted for a pipe number and then a
				' parameter number. Cancelling either prompt, or entering an out-of-range value,
				' exits before the collapse toggle runs.
				If Not GlobalMod.EXE_Mode Then
					NameEntry = New NameForm
					NameEntry.LBL_Header.Text = "Enter Pipe Number"
					NameEntry.ShowDialog()
					If NameEntry.DialogResult = System.Windows.Forms.DialogResult.Cancel Then Exit Sub
					' The typed number is treated as a pipe tag and converted to an object index,
					' which must be between 1 and MaxPipeIndex.
					DataObjIndex = WORKMOD.PipeIndexFromTag(CommonNumbers.CInteger(NameEntry.TXT_Name.Text, False))
					If DataObjIndex <= 0 Or DataObjIndex > GlobalMod.MaxPipeIndex Then Exit Sub
					
					NameEntry = New NameForm
					NameEntry.LBL_Header.Text = "Enter Pipe Output Parameter Number"
					NameEntry.ShowDialog()
					If NameEntry.DialogResult = System.Windows.Forms.DialogResult.Cancel Then Exit Sub
					' The typed integer is used as a pipe output parameter and must lie between 1
					' and the upper bound of PipeOutputParams.
					OutputParam = CommonNumbers.CInteger(NameEntry.TXT_Name.Text, False)
					If OutputParam <= 0 Or OutputParam > UBound(COMPDATA.PipeOutputParams) Then Exit Sub
					
					' x is sized so it can be indexed directly by pipe object index.
					ReDim x(GlobalMod.MaxPipeIndex)
					OutputUnit = ""
					' The unit is picked by parameter number. For example, parameter 9 takes
					' PreferredUnits(6), 24 or 25 gets "psi/ft", and any number not listed,
					' including 65 to 67 and 99 to 101, keeps the empty unit.
					Select Case OutputParam
						Case 1 To 3
							OutputUnit = COMPDATA.ParameterData.PreferredUnits(4)
						Case 8 To 10
							OutputUnit = COMPDATA.ParameterData.PreferredUnits(6)
						Case 24 To 25
							OutputUnit = "psi/ft"
						Case 65 To 67
						Case 99 To 101
					End Select
					
					' GetPipeOutputVars fills x, and only the entry at the chosen pipe's index is
					' read for the message.
					SolveMod.GetPipeOutputVars(x, OutputParam, OutputUnit, DataObjIndex, False, True, -1, False, 3)
					MsgBox("Pipe " & GlobalMod.PipeObj(DataObjIndex).NumberAndName(True, 1, False) & " " & COMPDATA.PipeOutputParams(OutputParam).HeaderNoUnits & " = " & x(DataObjIndex).ToString() & " " & OutputUnit, MsgBoxStyle.OkOnly)
				End If
				
				' The collapse toggle runs after the value prompt, or straight away when EXE_Mode
				' is True.
				If .GridCollapsed Then
					CommonControls.ExpandEntireGrid(GRD_PipeOutput)
					.GridCollapsed = False
				Else
					CommonControls.CollapseEntireGrid(GRD_PipeOutput)
					.GridCollapsed = True
				End If
				
				.Select(0, 0)
				
			' A row-header double-click opens the selected pipe's spec window in data-review mode,
			' as in the other grids.
			ElseIf .MouseDownRow > 0 And .MouseDownCol = 0 Then 'Pipe Description
				Row = .MouseDownRow
				ColHold = .MouseDownCol
				DataObjIndex = CInt(.get_RowData(Row))
				If DataObjIndex > 0 Then
					With GlobalMod.FORMWorkspace
						.WorkspaceJctIndex = 0
						.WorkspacePipeIndex = DataObjIndex
					End With
					WORKMOD.OpenSpecWindow((-1), (-1), GlobalMod.specwinUsageEnum.specwinUsageDataReview)
				End If
				
			Else 'heading
				Row = .MouseDownRow
				ColHold = .MouseDownCol
				
				' The Else branch also catches negative indices, which, like column 0, give no
				' parameter lookup.
				If ColHold <= 0 Or Row <> 0 Then Exit Sub
				
				' A heading double-click looks up the pipe output parameter for that column; -1
				' means there is none.
				DataObjIndex = GetOutputParameterIndex(COMPDATA.objtypesEnum.objtypePipe, ColHold)
				If DataObjIndex <> -1 Then
					PipeChange = New UnitChangeForm
					With PipeChange
						.ObjType = COMPDATA.objectIndicesEnum.objIndexPipeOutput
						.UsesUnits = COMPDATA.PipeOutputParams(DataObjIndex).UsesUnits
						.DisplayOrderIndex = OUTPUT.GetDisplayIndexFromColumn(COMPDATA.OutputData.NumPipeParamsUsed, COMPDATA.OutputData.DisplayOrderPipe, ColHold)
						.OutputParameter = DataObjIndex
						.LocalTabIndex = TAB_PipeOutput.SelectedIndex
						.ChangeColumn = ColHold
					End With
					.Row = 0
					PipeChange.ShowDialog(Me)
					PipeChange.Dispose()
				End If
			End If
		End With
		
	End Sub
	
	Private Sub GRD_PipeOutput_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles GRD_PipeOutput.MouseUp
		
		PipeTopShow = eventArgs.Y
		If GRD_PipeOutput.MouseDownCol = 0 And GRD_PipeOutput.MouseDownRow > 0 Then
			If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
				globalToolTip.Hide()
			End If
		End If
		
	End Sub
	
	Private Sub GRD_TransientPipeMaxMin_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GRD_TransientPipeMaxMin.DoubleClick
		
	End Sub
	
	Private Sub GRD_TransientPipeMaxMin_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles GRD_TransientPipeMaxMin.MouseUp
		
		PipeTopShow = eventArgs.Y
		If GRD_TransientPipeMaxMin.MouseDownCol = 0 And GRD_TransientPipeMaxMin.MouseDownRow > 0 Then
			If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
				globalToolTip.Hide()
			End If
		End If
		
	End Sub
	
	''' <summary>
	''' Reorders transient pipe output columns after a drag, using the stored transient display
	''' order.
	''' </summary>
	Private Sub GRD_TransientPipeOutput_AfterDragColumn(ByVal eventSender As System.Object, ByVal EventArgs As C1.Win.C1FlexGrid.DragRowColEventArgs) Handles GRD_TransientPipeOutput.AfterDragColumn
		Dim Col As Integer = EventArgs.Col
		Dim Position As Integer = EventArgs.Position
		
		Dim GRD As RENVEVIAGrid = eventSender
		
		Dim NumColHold As Integer = COMPDATA.OutputData.NumPipeTransParamsUsed
		Dim DisplayOrderHold(NumColHold) As COMPDATA.OutputDisplayStruct
		' DisplayOrderHold now names the same array object as the stored transient display order.
		DisplayOrderHold = COMPDATA.OutputData.DisplayOrderPipeTrans
		
		ReorderOutputColumns(GRD, Col, Position, NumColHold, DisplayOrderHold, False)
		
	End Sub
	
	''' <summary>
	''' Before a collapse, PipeTopShow is reset and the current column returns to 0, as on the
	''' steady pipe output grid.
	''' </summary>
	Private Sub GRD_TransientPipeOutput_BeforeCollapse(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_TransientPipeOutput.BeforeCollapse
		
		PipeTopShow = 0
		GRD_TransientPipeOutput.Col = 0
		
	End Sub
	
	''' <summary>
	''' Uses the same dispatch as the internal grid, for transient pipe output parameters; body-cell
	''' double-clicks do nothing.
	''' </summary>
	Private Sub GRD_TransientPipeOutput_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GRD_TransientPipeOutput.DoubleClick
		
		Dim DataObjIndex As Integer
		Dim PipeChange As UnitChangeForm
		Dim ColHold As Integer
		Dim Row As Integer
		
		With GRD_TransientPipeOutput
			If .MouseDownRow > 0 And .MouseDownCol > 0 Then
			ElseIf .MouseDownRow = 0 And .MouseDownCol = 0 Then 'collapse/expand button clicked
				If .GridCollapsed Then
					CommonControls.ExpandEntireGrid(GRD_TransientPipeOutput)
					.GridCollapsed = False
				Else
					CommonControls.CollapseEntireGrid(GRD_TransientPipeOutput)
					.GridCollapsed = True
				End If
				.Select(0, 0)
			ElseIf .MouseDownRow > 0 And .MouseDownCol = 0 Then 'Pipe Description
				Row = .MouseDownRow
				ColHold = .MouseDownCol
				DataObjIndex = CInt(.get_RowData(Row))
				If DataObjIndex > 0 Then
					With GlobalMod.FORMWorkspace
						.WorkspaceJctIndex = 0
						.WorkspacePipeIndex = DataObjIndex
					End With
					WORKMOD.OpenSpecWindow(-1, -1, GlobalMod.specwinUsageEnum.specwinUsageDataReview)
				End If
			ElseIf .MouseDownRow = 0 And .MouseDownCol > 0 Then
				Row = .MouseDownRow
				ColHold = .MouseDownCol
				' Heading columns map directly to transient output parameters; -1 means the column
				' has none.
				DataObjIndex = GetOutputParameterIndex(COMPDATA.objtypesEnum.objtypePipeTransient, ColHold)
				If DataObjIndex <> -1 Then
					PipeChange = New UnitChangeForm
					With PipeChange
						.ObjType = COMPDATA.objectIndicesEnum.objIndexPipeTransOutput
						.UsesUnits = COMPDATA.PipeTransOutputParams(DataObjIndex).UsesUnits
						.OutputParameter = DataObjIndex
						.DisplayOrderIndex = OUTPUT.GetDisplayIndexFromColumn(COMPDATA.OutputData.NumPipeTransParamsUsed, COMPDATA.OutputData.DisplayOrderPipeTrans, ColHold)
						.LocalTabIndex = TAB_PipeOutput.SelectedIndex
						.ChangeColumn = ColHold
					End With
					' This names the grid explicitly and has the same effect as the .Row = 0 lines
					' in the other handlers.
					GRD_TransientPipeOutput.Row = 0
					PipeChange.ShowDialog(Me)
					PipeChange.Dispose()
				End If
			End If
		End With
		
	End Sub
	
	Private Sub GRD_TransientPipeOutput_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles GRD_TransientPipeOutput.MouseUp
		
		PipeTopShow = eventArgs.Y
		If GRD_TransientPipeOutput.MouseDownCol = 0 And GRD_TransientPipeOutput.MouseDownRow > 0 Then
			If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
				globalToolTip.Hide()
			End If
		End If
		
	End Sub
	
	''' <summary>
	''' Both the selected index and each item's selected flag are cleared, so no entry stays
	''' highlighted after focus leaves the list.
	''' </summary>
	Private Sub LST_GeneralOutput_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_GeneralOutput.Leave
		
		Dim n As Integer
		LST_GeneralOutput.SelectedIndex = -1
		For n = 0 To LST_GeneralOutput.Items.Count - 1
			LST_GeneralOutput.SetSelected(n, False)
		Next n
		
	End Sub
	
	''' <summary>
	''' Ten tab stops are built, the first at 10 and each later one 55 further on: 10, 65, 120, and
	''' so on up to 10 + 9 × 55 = 505.
	''' </summary>
	Private Sub SetListTabs()
		
		Dim n As Integer
		Dim NumColumns As Integer
		Dim ColWidth As Integer
		Dim TabResult As Integer
		
		NumColumns = 10
		ColWidth = 55
		Dim StopArray(NumColumns - 1) As Integer
		
		StopArray(0) = 10
		For n = 1 To NumColumns - 1
			StopArray(n) = StopArray(n - 1) + ColWidth
		Next n
		
		TabResult = CommonControls.SetTabStopsInListBox(LST_GeneralOutput, StopArray)
		
	End Sub
	
	Private Sub LST_GeneralWarnings_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles LST_GeneralWarnings.KeyDown
		Dim KeyCode As Integer = eventArgs.KeyCode
		' Integer division by &H10000 moves the modifier bits of KeyData down, giving 1 for Shift,
		' 2 for Ctrl and 4 for Alt, added together.
		Dim Shift As Integer = eventArgs.KeyData \ &H10000
		
		If KeyCode = System.Windows.Forms.Keys.F1 Then
			' F1 opens help topic 588; the warnings tab below uses the same topic.
			Call Get_Help(588)
		End If
		
	End Sub
	
	'   TAB_Warnings code
	Private Sub TAB_Warnings_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TAB_Warnings.KeyDown
		Dim KeyCode As Integer = e.KeyCode
		Dim Shift As Integer = e.KeyData \ &H10000
		
		If KeyCode = System.Windows.Forms.Keys.F1 Then
			Call Get_Help(588)
		End If
		
	End Sub
	
	'   PIC_TimeStep code
	Private Sub PIC_TimeStep_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PIC_TimeStep.Resize
		
		Dim L As Single
		
		With SLD_TimeStep
			L = PIC_TimeStep.Width - .Left
			If L > 0 Then
				.Width = L
			End If
		End With
		
	End Sub
	
	''' <summary>
	''' SliderMouseMove makes ValueChange ignore value changes while the thumb is dragged, so
	''' results are not reloaded at every position passed.
	''' </summary>
	Private Sub SLD_TimeStep_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SLD_TimeStep.MouseDown
		CType(sender, System.Windows.Forms.Control).Focus()
		SliderMouseMove = True
		
	End Sub
	
	Private Sub SLD_TimeStep_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SLD_TimeStep.MouseUp
		
		' Once the flag is cleared, ValueChange is called directly so the final position loads its
		' results a single time.
		SliderMouseMove = False
		SLD_TimeStep_ValueChange(SLD_TimeStep, New System.EventArgs())
		
	End Sub
	
	Private Sub SLD_TimeStep_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles SLD_TimeStep.MouseLeave
		
		' Clears the flag so that value changes made after the pointer leaves the slider are not
		' ignored.
		SliderMouseMove = False
		
	End Sub
	
	''' <summary>
	''' Converts the slider position to a solver step and a time, then reloads results for that
	''' step. For example, with Frequency 5, TimeStep 0.01 and StartTime 0, a value of 12 gives step
	''' 60 and time 0.6.
	''' </summary>
	Private Sub SLD_TimeStep_ValueChange(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SLD_TimeStep.ValueChanged
		
		Dim TempCursor As System.Windows.Forms.Cursor
		
		If SliderMouseMove Then Exit Sub
		
		TempCursor = System.Windows.Forms.Cursor.Current
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		
		With SLD_TimeStep
			CurrentStep = .Value * COMPDATA.TransientControl.Frequency
			CurrentTime = CurrentStep * COMPDATA.TransientControl.TimeStep + COMPDATA.TransientControl.StartTime
		End With
		
		' SetupSlider sets SliderSetupActive while it assigns Value, so the ValueChanged it causes
		' does not reload results.
		If SliderSetupActive = False Then
			SolveMod.ViewResults(False, False, False, CurrentStep)
		End If
		
		' The time label and the zoom track are refreshed for the new step, and the wait cursor is
		' then replaced with the cursor saved earlier.
		SLD_TimeStep_Scroll(SLD_TimeStep, New System.EventArgs())
		tb_ZoomGlobalTrack_ValueChanged(Nothing, Nothing)
		
		System.Windows.Forms.Cursor.Current = TempCursor
		
	End Sub
	
	''' <summary>
	''' Only the time label is updated here, with no results reload, so the text follows the thumb
	''' while ValueChange is held back during a drag.
	''' </summary>
	Friend Sub SLD_TimeStep_Scroll(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SLD_TimeStep.Scroll
		
		Dim CurrentShowStep As Integer
		Dim LabelString As String
		Dim TimeString As String
		With SLD_TimeStep
			CurrentShowStep = .Value * COMPDATA.TransientControl.Frequency
		End With
		
		LabelString = ""
		TimeString = CurrentTimeText(CurrentShowStep, True)
		LabelString = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Time", "", "", "", "") & ": " & TimeString
		LBL_TimeStep.Text = LabelString
		
	End Sub
	
	''' <summary>
	''' Because TimeStep is ByRef, leaving it at -1 writes CurrentStep back into the caller's
	''' variable.
	''' </summary>
	Friend Sub SetupSlider(Optional ByRef TimeStep As Integer = -1)
		
		Dim TargetButtonWidth As Integer
		Dim DesireTickCount As Integer
		Dim SliderRange As Integer
		
		SliderSetupActive = True
		
		If TimeStep = -1 Then
			TimeStep = CurrentStep
		End If
		
		DesireTickCount = 50
		With SLD_TimeStep
			SliderRange = 0
			' The loop finds the smallest tick spacing, at least 1, that gives 50 ticks or fewer.
			' For example, 1000 total steps with Frequency 4 gives 250 positions, and 250 / 5 =
			' 50, so the tick spacing is 5.
			Do
				SliderRange = SliderRange + 1
			Loop Until COMPDATA.TransientControl.TotalTimeSteps / COMPDATA.TransientControl.Frequency / SliderRange <= DesireTickCount
			.TickFrequency = SliderRange
			.Minimum = 0
			' The maximum is the rounded number of slider positions; a result of 0 or less falls
			' back to 1 so the range stays non-empty.
			SliderRange = NearLong(COMPDATA.TransientControl.TotalTimeSteps / COMPDATA.TransientControl.Frequency, False)
			If SliderRange > 0 Then
				.Maximum = SliderRange
			Else
				.Maximum = 1
			End If
			' Integer division turns a solver step back into a slider position, rounding down. For
			' example, step 61 with Frequency 4 gives position 15.
			.Value = TimeStep \ COMPDATA.TransientControl.Frequency
		End With
		
		TargetButtonWidth = 1050
		LBL_TimeStep.Top = BTN_TimeStep_ToBeginning.Top
		
		' The four step buttons are laid out side by side after the label with a 4-pixel gap. The
		' slider follows the last button after another 4 pixels and stretches to the picture box's
		' right edge.
		BTN_TimeStep_ToBeginning.Left = LBL_TimeStep.Left + LBL_TimeStep.Width + 4
		BTN_TimeStep_BackOne.Left = BTN_TimeStep_ToBeginning.Left + BTN_TimeStep_ToBeginning.Width
		BTN_TimeStep_ForwardOne.Left = BTN_TimeStep_BackOne.Left + BTN_TimeStep_BackOne.Width
		BTN_TimeStep_ToEnd.Left = BTN_TimeStep_ForwardOne.Left + BTN_TimeStep_ForwardOne.Width
		SLD_TimeStep.Left = BTN_TimeStep_ToEnd.Left + BTN_TimeStep_ToEnd.Width + 4
		SLD_TimeStep.Width = PIC_TimeStep.Width - SLD_TimeStep.Left
		
		' The label is refreshed for the new position before SliderSetupActive is cleared, so
		' later value changes reload results again.
		SLD_TimeStep_Scroll(SLD_TimeStep, New System.EventArgs())
		
		SliderSetupActive = False
		
	End Sub
	
	Private Sub SLD_TransientGrid_ValueChange(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SLD_TransientGrid.ValueChanged
		
	End Sub
	
	''' <summary>
	''' Writes the transient grid's top-left header for the chosen position. The step is the slider
	''' value × Frequency, and the time is the step × the sectioning time step × the
	''' Convert_From_seconds factor for TimeUnits, plus StartTime.
	''' </summary>
	Friend Sub SLD_TransientGrid_Scroll(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SLD_TransientGrid.Scroll
		
		Dim NewStep As Integer
		With SLD_TransientGrid
			NewStep = .Value * COMPDATA.TransientControl.Frequency
			Dim ShowTime As Single = NewStep * COMPDATA.SectioningData.TimeStep * Convert_From_seconds(COMPDATA.TransientControl.TimeUnits) + COMPDATA.TransientControl.StartTime
		
			Dim headString As String = ""
			' A "Step" line is added only when WrapHeaders is nonzero. The time uses a
			' five-decimal exponent format, so 0.6 shows as 6.00000E-01, and a "Pipe -- Station"
			' line follows.
			If COMPDATA.OutputData.WrapHeaders <> 0 Then
				headString = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Step", "", "", "", "") & ": " & ToSTR(NewStep) & vbNewLine
			End If
			headString = headString & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Time", "", "", "", "") & ": " & Format(ShowTime, "0.00000E+00")
			headString = headString & vbNewLine & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Pipe", "", "", "", "") & " -- " & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Station", "", "", "", "")
			GRD_TransientPipeOutput.set_TextMatrix(0, 0, headString)
		End With
		
	End Sub
	
End Class
