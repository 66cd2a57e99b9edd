' Handles the output form's grid popup menu, the global zoom track bar, and several grid, panel
' and button events. Menu clicks are dispatched by the clicked item's name, and most branches act
' on the grid held in QuickGrid. The menu handler clears QuickGrid when it ends, so QuickGrid must
' be set again before each menu click. Changing units zeroes a grid's MouseDownRow and replays
' that grid's double-click handler, while the sort and properties items read their grid from
' mSort.Tag. Zoom changes rescale fonts across the form's control tree through the recursive
' SetFontsize.
Imports DevExpress.Utils
Imports DevExpress.XtraNavBar
Imports DevExpress.XtraBars
Imports C1.Win.C1FlexGrid.Classic.Selection
Imports C1.Win.C1FlexGrid
Imports System.Math
Imports C1.Win.C1FlexGrid.Classic

Partial Friend Class OutputForm
	Inherits System.Windows.Forms.Form

#Region " Popup Grid Menu Stuff "

	''' <summary>
	''' Serves both the quick-graph menu and the sort dropdown. mProperties.Tag picks the sort
	''' column passed last to SortGrid: "P" gives column 0 and anything else gives column 1.
	''' ToString is called on that tag on every click, so the tag must not be Nothing.
	''' </summary>
	Private Sub mQuickGraphUnits_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mQuickGraphUnits.ItemClicked, mSort.DropDownItemClicked
		Dim SortColumnIndex As Integer = 0
		If mProperties.Tag.ToString() = "P" Then
			SortColumnIndex = 0
		Else
			SortColumnIndex = 1
		End If

		' Items are matched by Name, so one Select covers items from both menus.
		Select Case e.ClickedItem.Name
			Case mQuickGraph.Name
				With FORMOutput
					Dim GRAPH_FORM As QuickGraphForm
					If Not .QuickGrid Is Nothing Then
						GRAPH_FORM = New QuickGraphForm
						' Pipe internal grids are graphed with False as the last argument, and
						' every other grid with True.
						If .QuickGrid.Tag = GridTagPipeInternal Then
							GRAPH_FORM.ShowGridData(.QuickGrid, QuickRowStart, .QuickRowEnd, .QuickColumnX, .QuickColumnY, .ObjectText, False)
						Else
							GRAPH_FORM.ShowGridData(.QuickGrid, QuickRowStart, .QuickRowEnd, .QuickColumnX, .QuickColumnY, .ObjectText, True)
						End If
					End If
				End With
			Case mChangeUnits.Name
				If Not QuickGrid Is Nothing Then
					' The top-show values are zeroed before the matching grid's double-click
					' handler is replayed below.
					PipeTopShow = 0
					JctTopShow = 0
					PipeTopShow = 0
					SummaryTopShow = 0
					Select Case QuickGrid.Tag
						Case GridTagPipe
							' A MouseDownRow of 0 makes the replayed double-click act on header
							' row 0 rather than on whichever row was last clicked.
							GRD_PipeOutput.MouseDownRow = 0
							GRD_PipeOutput_DoubleClick(GRD_PipeOutput, New System.EventArgs)
						Case GridTagPipeTransient
							GRD_TransientPipeOutput.MouseDownRow = 0 'I seem to have found some flexgrid bug which I am sweeping up here
							GRD_TransientPipeOutput_DoubleClick(GRD_TransientPipeOutput, New System.EventArgs)
						Case GridTagJctTransient
							GRD_JunctionTransient.MouseDownRow = 0
							GRD_JunctionTransient_DoubleClick(GRD_JunctionTransient, New System.EventArgs)
						Case GridTagPipeHeatTransfer
							GRD_PipeHeatTransfer.MouseDownRow = 0
							GRD_PipeHeatTransfer_DoubleClick(GRD_PipeHeatTransfer, New System.EventArgs)
						Case GridTagForceSummary
							'Do nothing
						Case GridTagPipeSlurry
							GRD_PipeSlurry.MouseDownRow = 0
							GRD_PipeSlurry_DoubleClick(GRD_PipeSlurry, New System.EventArgs)
						Case GridTagPipeSlurryTransient
							GRD_PipeSlurryTransient.MouseDownRow = 0
							GRD_PipeSlurryTransient_DoubleClick(GRD_PipeSlurryTransient, New System.EventArgs)
						Case GridTagPipeMaxMinSummary
							GRD_TransientPipeMaxMin.MouseDownRow = 0 'I seem to have found some flexgrid bug which I am sweeping up here
							GRD_TransientPipeMaxMin_DoubleClick(GRD_TransientPipeMaxMin, New System.EventArgs)
						Case GridTagPipeInternal
							GRD_PipeInternal.MouseDownRow = 0
							GRD_PipeInternal_DoubleClick(GRD_PipeInternal, New System.EventArgs)
						Case GridTagPipeOptimization
							GRD_PipeOptOutput.MouseDownRow = 0 'I seem to have found some flexgrid bug which I am sweeping up here
							GRD_PipeOptOutput_DoubleClick(GRD_PipeOptOutput, New System.EventArgs)
						Case GridTagPipeConstraints
							'Do nothing
						Case GridTagPipeDatabaseSource
							'Do nothing
						Case GridTagJctOptimization
							'Do nothing
						Case GridTagJctConstraints(JunctionTypeEnum.PipeMerge), GridTagJctConstraints(JunctionTypeEnum.PUMP), GridTagJctConstraints(JunctionTypeEnum.CONTROL_VALVE)
							'Do nothing
						Case GridTagJctDatabaseSource
							'Do nothing
						Case GridTagJct
							GRDLST_JunctionOutput(0).MouseDownRow = 0
							JunctionOutputGrid_DoubleClick(GRDLST_JunctionOutput(0), New System.EventArgs)
						Case Else
							' A tag not matched above is searched first among junction grids 1 to
							' 29 and then among summary grids 1 to 11. Both loops run, each stops
							' at its first match, and no match means nothing is refreshed.
							Dim I As Integer
							'find out which one of the multiple junction grids this one is
							For I = 1 To 29
								If Me(I) = QuickGrid.Tag Then
									'Found it
									GRDLST_JunctionOutput(I).MouseDownRow = 0
									JunctionOutputGrid_DoubleClick(GRDLST_JunctionOutput(I), New System.EventArgs)
									Exit For
								End If
							Next I
							For I = 1 To 11
								If GridTagSummary(I) = QuickGrid.Tag Then
									'Found it
									GRDLST_Summary(I).MouseDownRow = 0
									SummaryGrid_DoubleClick(GRDLST_Summary(I), New System.EventArgs)
									Exit For
								End If
							Next I
					End Select
				End If
			Case mPipeHxResultsDiagram.Name
				With Me.GRD_PipeHeatTransfer
					' Row 0 is the header. A data row's RowData holds the pipe number handed to
					' the diagram.
					If .MouseDownRow > 0 Then
						Dim TaggedPipe As Integer = CInt(.RowData(.MouseDownRow))
						Dim FD As New ResultsDiagramForm
						FD.SetupPipeHeatTransfer(TaggedPipe)
						FD.ShowDialog(FORMOutput)
						FD.Dispose()
					End If
				End With
			Case mPumpResultsDiagram.Name
				Try
					Dim GRD As SummaryGrid = GRDLST_Summary(1)
					With GRD
						If .MouseDownRow > 0 Then
							Dim TaggedPump, TaggedJunction As Integer
							TaggedJunction = .MouseDownRow
							' The pump number is the absolute RowData value and the junction is
							' the row index itself. For example, row 3 with RowData -2 gives pump
							' 2 and junction 3. Any exception in this branch is caught and no
							' diagram appears.
							TaggedPump = CInt(Math.Abs(.RowData(TaggedJunction)))
							Dim FD As New ResultsDiagramForm
							FD.SetupPumpData(TaggedPump, TaggedJunction)
							FD.ShowDialog(FORMOutput)
							FD.Dispose()
						End If
					End With
				Catch ex As Exception

				End Try
			Case mCreateDesignAlert.Name
				mCreateDesignAlert_Click(QuickGrid, New System.EventArgs)
			Case mExcelLinkAdd.Name
				mExcelLink_Click(QuickGrid, New System.EventArgs)
			Case mSortAsc.Name
				Dim SelectedGrid As RENVEVIAGrid = CType(mSort.Tag, RENVEVIAGrid)
				' The fourth argument separates the plain sort (0) from the absolute-value sort
				' (-1), and the sort runs on the grid's current column.
				SortGrid(SelectedGrid, SelectedGrid.Col, OutputForm.SortOrderEnum.SortOrderAscending, 0, SortColumnIndex)
			Case mSortAscAbs.Name
				Dim SelectedGrid As RENVEVIAGrid = CType(mSort.Tag, RENVEVIAGrid)
				SortGrid(SelectedGrid, SelectedGrid.Col, OutputForm.SortOrderEnum.SortOrderAscending, -1, SortColumnIndex)
			Case mSortDesc.Name
				Dim SelectedGrid As RENVEVIAGrid = CType(mSort.Tag, RENVEVIAGrid)
				SortGrid(SelectedGrid, SelectedGrid.Col, OutputForm.SortOrderEnum.SortOrderDescending, 0, SortColumnIndex)
			Case mSortDescAbs.Name
				Dim SelectedGrid As RENVEVIAGrid = CType(mSort.Tag, RENVEVIAGrid)
				SortGrid(SelectedGrid, SelectedGrid.Col, OutputForm.SortOrderEnum.SortOrderDescending, -1, SortColumnIndex)
			Case mCopy.Name
				QuickGrid.Copy()
			Case mProperties.Name
				Dim SelectedGrid As RENVEVIAGrid = CType(mSort.Tag, RENVEVIAGrid)
				' The row's RowData is the pipe or junction number. "P" sets the pipe index and
				' clears the junction index, "J" does the reverse, and then the spec window opens
				' in data-review mode. A number of zero or less opens nothing.
				Dim TaggedRow As Integer = CInt(SelectedGrid.RowData(SelectedGrid.MouseDownRow))
				If mProperties.Tag.ToString() = "P" And TaggedRow > 0 Then
					FORMWorkspace.WorkspaceJctIndex = 0
					FORMWorkspace.WorkspacePipeIndex = TaggedRow
					WORKMOD.OpenSpecWindow(-1, -1, specwinUsageEnum.specwinUsageDataReview)
				ElseIf mProperties.Tag.ToString() = "J" And TaggedRow > 0 Then
					FORMWorkspace.WorkspaceJctIndex = TaggedRow
					FORMWorkspace.WorkspacePipeIndex = 0
					WORKMOD.OpenSpecWindow(-1, -1, specwinUsageEnum.specwinUsageDataReview)
				End If
		End Select
		' This runs after every item, so a later click finds Nothing unless QuickGrid is assigned
		' again.
		QuickGrid = Nothing
	End Sub
#End Region

	Private Sub RepositoryItemZoomTrackBar1_ButtonPressed(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles RepositoryItemZoomTrackBar1.ButtonPressed
		' Snaps the zoom down to a multiple of 10, so 127 becomes 120.
		tb_ZoomGlobalTrack.EditValue = tb_ZoomGlobalTrack.EditValue - (tb_ZoomGlobalTrack.EditValue Mod 10)
	End Sub

	Friend Sub tb_ZoomGlobalTrack_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RepositoryItemZoomTrackBar1.ValueChanged
		Dim ExtraPad As Integer = 3
		' Scales the 8.25-point base font by the zoom percent, so 150 gives 12.375 points, and
		' pads each grid's header row by 3.
		SetFontsize(Me, (tb_ZoomGlobalTrack.EditValue / 100) * 8.25, ExtraPad)
		' The print font is scaled the same way, and the caption shows the percent with no
		' decimals.
		PrintFormat.Font = New Font(PrintFormat.Font.FontFamily, (tb_ZoomGlobalTrack.EditValue / 100) * 8.25)
		tb_Zoom100.Caption = Format(tb_ZoomGlobalTrack.EditValue, "0") & "%"
	End Sub

	''' <summary>
	''' Visits every control in the tree but refonts only text boxes, classic flex grids and list
	''' boxes. A grid's columns are autosized with padding 6 when its parent's name contains
	''' "Cost_Report" and 4 otherwise, and then its rows are autosized. The grid's Parent must not
	''' be Nothing.
	''' </summary>
	Public Shared Sub SetFontsize(ByVal ctrl As Control, ByVal Size As Single, Optional ByVal ExtraPadOnHeaderRow As Integer = 0)

		'probably could be used for the regular form as well
		If TypeOf ctrl Is TextBox Or TypeOf ctrl Is C1FlexGridClassic Or TypeOf ctrl Is ListBox Then

			ctrl.Font = New Font(ctrl.Font.FontFamily, Size)

			If TypeOf ctrl Is C1FlexGridClassic Then
				Dim mGrid As C1FlexGridClassic = DirectCast(ctrl, C1FlexGridClassic)

				If mGrid.Parent.Name.Contains("Cost_Report") Then
					mGrid.AutoSizeCols(0, 0, mGrid.Rows - 1, mGrid.Cols - 1, 6, AutoSizeFlags.None)
				Else
					mGrid.AutoSizeCols(0, 0, mGrid.Rows - 1, mGrid.Cols - 1, 4, AutoSizeFlags.None)
				End If
				CType(ctrl, C1FlexGridClassic).AutoSizeRows()

				' The header padding is added after AutoSizeRows, so the autosize does not
				' overwrite it.
				If ExtraPadOnHeaderRow > 0 Then
					CType(ctrl, C1FlexGridClassic).RowHeight(0) += ExtraPadOnHeaderRow
				End If
			End If

		End If

		' Recursion covers all children, so containers such as panels pass the size down to the
		' grids inside them.
		For Each c As Control In ctrl.Controls
			SetFontsize(c, Size, ExtraPadOnHeaderRow)
		Next

	End Sub

	Private Sub RibbonButton1_Click(ByVal sender As Object, ByVal e As EventArgs)
		' Sets the zoom value back to 100 percent.
		tb_ZoomGlobalTrack.EditValue = 100
	End Sub

	Private Sub LBL_Directions_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles LBL_Directions.VisibleChanged
		' The form is refreshed whenever this label's visibility changes.
		RefreshForm()
	End Sub

	Private Sub P1_VisibleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles P1.VisibleChanged
		RefreshForm()

	End Sub

	'------------------------------------------------------------------------------
	' These override events are to permit hiding the tooltip after
	' popup menu is cancelled on a particular grid.
	'----------------------------------------------------------------------

	Private Sub GRD_PipeSlurry_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_PipeSlurry.MouseUp
		' Hides the tooltip only on a right-button release when the press was in column 0 of a
		' data row. The plain And evaluates both grid checks.
		If GRD_PipeSlurry.MouseDownCol = 0 And GRD_PipeSlurry.MouseDownRow > 0 AndAlso e.Button = Windows.Forms.MouseButtons.Right Then
			globalToolTip.Hide()
		End If
	End Sub

	Private Sub GRD_PipeSlurryTransient_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_PipeSlurryTransient.MouseUp
		If GRD_PipeSlurryTransient.MouseDownCol = 0 And GRD_PipeSlurryTransient.MouseDownRow > 0 AndAlso e.Button = Windows.Forms.MouseButtons.Right Then
			globalToolTip.Hide()
		End If
	End Sub

	Private Sub GRD_PipeHeatTransfer_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_PipeHeatTransfer.MouseUp
		If GRD_PipeHeatTransfer.MouseDownCol = 0 And GRD_PipeHeatTransfer.MouseDownRow > 0 AndAlso e.Button = Windows.Forms.MouseButtons.Right Then
			globalToolTip.Hide()
		End If
	End Sub

#Region "Show Graph button"
	''' <summary>
	''' Only summary grid 1 can be edited. Its column 1 on non-header rows gets an ellipsis button
	''' when ShowResultsDiagCol is 1, and every other cell clears its combo list and cancels the
	''' edit.
	''' </summary>
	Private Sub SummaryGrid_BeforeEdit(ByVal sender As Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs)
		Dim mGrid As SummaryGrid = DirectCast(sender, SummaryGrid)
		Select Case mGrid.SummaryGridIndex
			Case 1
				'Summary of forces and pressures
				If eventArgs.Col = 1 And Not eventArgs.Row = 0 And COMPDATA.OutputData.ShowResultsDiagCol = 1 Then
					mGrid.ComboList = "..."
				Else
					mGrid.ComboList = ""
					eventArgs.Cancel = True
				End If
			Case Else
				mGrid.ComboList = ""
				eventArgs.Cancel = True
		End Select
	End Sub

	Private Sub SummaryGrid_CellButtonClick(ByVal eventSender As Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs)
		Dim mGrid As SummaryGrid = DirectCast(eventSender, SummaryGrid)
		With mGrid
			' Storing the clicked cell lets SummaryGrid_DoubleClick read the same row and column
			' it would get from a mouse press.
			.MouseDownRow = eventArgs.Row
			.MouseDownCol = eventArgs.Col
		End With
		Select Case eventArgs.Col
			' Only column 1 has a button, so only that column replays the double-click.
			Case 1
				SummaryGrid_DoubleClick(eventSender, New System.EventArgs())
		End Select
	End Sub
#End Region

	Private Sub BTN_AlertText_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_AlertText.ItemClick
		' Delegates to the MDI form's handler with the same sender and arguments.
		FORMMDI.BTN_AlertText_Click(sender, e)
	End Sub

	'-------------------------------------------------------
	' Excel Link Add to export
	'  11/7/2008
	'-------------------------------------------------------
	Private Sub mExcelLink_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mExcelLinkAdd.Click
		' Nothing is exported without a grid from the popup menu.
		If Me.QuickGrid Is Nothing Then Exit Sub

		Dim F As New ExcelExportManagerForm
		F.StartPosition = FormStartPosition.CenterParent
		Dim RowList As New List(Of Integer)

		' RowList goes both to the existence check and to ForExistingItemsAsk. A new item opens
		' the manager dialog only when OpenWhenAdding is True.
		If Not ExcelExportMgr.ExportItemAlreadyExists(Me.QuickGrid, RowList) Then
			F.SetInitialInfo(Me.QuickGrid)
			If ExcelExportMgr.OpenWhenAdding = True Then
				F.ShowDialog(Me)
			End If
		Else
			'ask the user if they want to overwrite, or export separately?
			ExcelExportMgr.ForExistingItemsAsk(F, Me.QuickGrid, RowList)
		End If

		' The manager form is disposed on both paths, whether or not it was shown.
		CommonControls.DisposeControls(F)

	End Sub

End Class
