' Lets the user pick a column and direction for sorting the pipe and junction output grids on
' FORMOutput, then reorders those grids in place. On load, LoadLists fills each column list with
' the sortable parameters in output display order, and the option handlers keep the Sort button
' enabled unless both groups are set to not sort. Clicking Sort passes each active group's chosen
' column value, direction and absolute-value flag to SortGrid. SortGrid copies the grid rows into
' arrays, sorts a key array together with a row-index array, rebuilds the rows in the new order
' and calls ReOrderMSOutputObj with that order. The form closes itself after sorting or on cancel.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Friend Class SortOutputForm
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Only read at load: while False, the form's ForeColor is set to the system window text
	''' colour.
	''' </summary>
	Friend AFTListBoxesInitialized As Boolean = False
	
	Private Sub BTN_Close_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Close.Click
		Me.Close()

	End Sub
	
	Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click
		Get_Help(549)
	End Sub
	
	Private Sub BTN_Sort_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Sort.Click
		Dim Absolute As Integer
		Dim TypeIndex, GridType As Integer
		
		' When EXE_Mode is set, runtime errors during the sort are skipped and execution continues
		' to the next statement.
		If EXE_Mode Then On Error Resume Next
		
		' Absolute is -1 (True) when the box is checked; SortGrid compares it with -1 and then
		' sorts numeric keys by magnitude, so -7 sorts as 7.
		If CHK_PipeAbsolute.CheckState = System.Windows.Forms.CheckState.Checked Then
			Absolute = -1
		Else
			Absolute = 0
		End If
		With FORMOutput
			' Descending passes SortOrder 0 and Ascending passes 1; with neither checked the pipe
			' grid is left as is. The item's Value is the grid column stored by LoadLists.
			If OPT_PipeSort_Descending.Checked Then
				SortGrid(.GRD_PipeOutput, (LST_PipeSort.AFTList(LST_PipeSort.SelectedIndex).Value), 0, Absolute, 0)
			ElseIf OPT_PipeSort_Ascending.Checked Then 
				SortGrid(.GRD_PipeOutput, (LST_PipeSort.AFTList(LST_PipeSort.SelectedIndex).Value), 1, Absolute, 0)
			End If
		End With
		If CHK_JctAbsolute.CheckState = System.Windows.Forms.CheckState.Checked Then
			Absolute = -1
		Else
			Absolute = 0
		End If
		With FORMOutput
			If OPT_JctSort_Descending.Checked Then
				' The junction grid is picked by the selected tab: its Tag, converted by CInteger,
				' indexes GRDLST_JunctionOutput, and a negative result skips the sort. The last
				' argument 1 marks a junction table for SortGrid.
				TypeIndex = .TAB_JunctionOutput.SelectedIndex
				GridType = CInteger((.TAB_JunctionOutput.TabPages.Item(TypeIndex).Tag), False)
				If GridType >= 0 Then
					SortGrid(.GRDLST_JunctionOutput(GridType), (LST_JctSort.AFTList(LST_JctSort.SelectedIndex).Value), 0, Absolute, 1)
				End If
			ElseIf OPT_JctSort_Ascending.Checked Then 
				TypeIndex = .TAB_JunctionOutput.SelectedIndex
				GridType = CInteger((.TAB_JunctionOutput.TabPages.Item(TypeIndex).Tag), False)
				If GridType >= 0 Then
					SortGrid(.GRDLST_JunctionOutput(GridType), (LST_JctSort.AFTList(LST_JctSort.SelectedIndex).Value), 1, Absolute, 1)
				End If
			End If
		End With
		' Closing goes through the Close handler, so a finished sort ends the dialog the same way
		' as the Close button.
		BTN_Close_Click(BTN_Close, New System.EventArgs())
	End Sub
	
	Private Sub SortOutputForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
		Dim KeyCode As Integer = eventArgs.KeyCode
		Dim Shift As Integer = eventArgs.KeyData \ &H10000
		' Ctrl+K is caught first and ignored; F1 opens the same help topic as the Help button.
		If eventArgs.Modifiers = Keys.Control And eventArgs.KeyCode = Keys.K Then
			' Do nothing
		ElseIf (KeyCode = Keys.F1) Then 
			BTN_Help_Click(BTN_Help, New System.EventArgs())
			KeyCode = 0
		End If
	End Sub
	
	Private Sub SortOutputForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Call SetFonts(Me)
		Call AddOrRemoveControlBox(Me, True)
		If Not Me.AFTListBoxesInitialized Then
			Me.ForeColor = System.Drawing.SystemColors.WindowText
		End If
		LoadLists()
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
	End Sub

    ''' <summary>
    ''' Maps a direction index to the example text shown under each group: 0 for descending, 1 for
    ''' ascending, 2 (do not sort) gives an empty caption, and any other index returns Nothing.
    ''' </summary>
    Private Function GetCaption(ByRef Index As Integer) As String
        Select Case Index
            Case 0
                Return "(e.g., 8, 7, 6...)"

            Case 1
                Return "(e.g., 1, 2, 3...)"

            Case 2
                Return ""
        End Select
        Return Nothing
    End Function
	
	Private Sub LoadLists()
		Dim J, I As Integer
		
		With LST_PipeSort
			' Item 0 always stands for the object number column with value 0, so SortGrid sorts it
			' as a number.
			.AFTListAdd("Pipe Number", 0)
			' Walks the parameters in display order; only sortable ones are added, each carrying
			' its GridColumn as the value later passed as SortCol.
			For I = 1 To OutputData.NumPipeParamsUsed
				J = OutputData.DisplayOrderPipe(I).ParamID
				If PipeOutputParams(J).CanBeSorted Then
					.AFTListAdd(PipeOutputParams(J).OutputCtrlName, OutputData.DisplayOrderPipe(I).GridColumn)
					' If the pipe grid's current column equals this display position, the
					' parameter is preselected; with no match, index 0 is chosen below.
					If FORMOutput.GRD_PipeOutput.Col = I Then
						.SelectedItem = .AFTList(.AFTListGetIndex(PipeOutputParams(J).OutputCtrlName))
					End If
				End If
			Next 
			If .SelectedIndex < 0 Then .SelectedIndex = 0
		End With
		
		With LST_JctSort
			.AFTListAdd("Junction Number", 0)
			For I = 1 To OutputData.NumJctParamsUsed
				J = OutputData.DisplayOrderJct(I).ParamID
				If JctOutputParams(J).CanBeSorted Then
					.AFTListAdd(JctOutputParams(J).OutputCtrlName, OutputData.DisplayOrderJct(I).GridColumn)
					' The first junction grid's current column drives the junction preselection,
					' whichever tab is showing.
					If FORMOutput.GRDLST_JunctionOutput.Item(0).Col = I Then
						.SelectedItem = .AFTList(.AFTListGetIndex(JctOutputParams(J).OutputCtrlName))
					End If
				End If
			Next 
			If .SelectedIndex < 0 Then .SelectedIndex = 0
		End With
	End Sub
	
	''' <summary>
	''' Sorts every row below the header by one column, keeping each row's text, RowData and
	''' per-cell data together. SortOrder 0 calls the Ascending-named routines and other values the
	''' Descending-named ones; Absolute -1 sorts numbers by magnitude; GridType 0 means pipes,
	''' anything else junctions.
	''' </summary>
	Private Sub SortGrid(ByRef GridData As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByVal SortCol As Integer, ByVal SortOrder As Integer, ByVal Absolute As Integer, ByVal GridType As Integer)
		Dim OutputHolder(,) As RENVEVIAGrid.RENVEVIACellDataStruct
		Dim SortedColValue() As Single
		Dim SortOrderCopy() As Integer
		Dim SortedColText() As String
		Dim SortedRowText() As String
		Dim ObjectID() As Integer
		Dim Cancel As CancelForm
		Dim IsText As Boolean
		Dim Col, NumRows, Row As Integer
		
		' Arrays are indexed by grid row, so slot 0 (the header row) is allocated but never
		' filled.
		ReDim SortedColValue(GridData.Rows - 1)
		ReDim SortOrderCopy(GridData.Rows - 1)
		ReDim SortedColText(GridData.Rows - 1)
		ReDim SortedRowText(GridData.Rows - 1)
		ReDim ObjectID(GridData.Rows - 1)
		ReDim OutputHolder(GridData.Rows - 1, GridData.Cols - 1)
		
		Cancel = New CancelForm
		If GridType = 0 Then
			Cancel.LBL_Info.Text = "Sorting Pipe Table by " & LST_PipeSort.Text.Trim
		Else
			Cancel.LBL_Info.Text = "Sorting Junction Table by " & LST_JctSort.Text.Trim
		End If
		
		' Centres the label in the cancel window: with a window width of 300 and a label width of
		' 100, Left becomes 100.
		Cancel.LBL_Info.Left = Cancel.Width / 2 - Cancel.LBL_Info.Width / 2
		Cancel.Show()
		Cancel.Refresh()
		
		' If column contains text values, store and sort a text
		' array, otherwise store and sort a single array.
		IsText = False
		' SortCol 0 is the number column and is always sorted numerically; other values index the
		' display-order table to find whether the parameter is text-only.
		If SortCol > 0 Then
			If GridType = 0 Then
				If PipeOutputParams(OutputData.DisplayOrderPipe(SortCol).ParamID).TextOnlyOutput Then IsText = True
			Else
				If JctOutputParams(OutputData.DisplayOrderJct(SortCol).ParamID).TextOnlyOutput Then IsText = True
			End If
		End If
		
		With GridData
			' Make the grid invisible to speed up movement of text throughout grid, and
			' dump items in grid into arrays to accommodate sorting routine.
			.Visible = False
			NumRows = .Rows
			For Row = 1 To NumRows - 1
				' ObjectID starts as the identity order 1, 2, 3 and is passed to the sort routine
				' with the keys, ending up as the row order used to rebuild the grid.
				ObjectID(Row) = Row
				' Selecting the whole row makes Clip return the text of every cell, which AddItem
				' later uses to rebuild the row.
				.Row = Row
				.RowSel = Row
				.Col = 0
				.ColSel = .Cols - 1
				' Save RowData and Text for this row
				SortOrderCopy(Row) = CInt(.RowData(Row))
				SortedRowText(Row) = .Clip
				.Col = SortCol
				If IsText Then
					SortedColText(Row) = .Text.Trim
				Else : SortedColValue(Row) = CSingle(.Text, False, False)
					If Absolute = -1 Then SortedColValue(Row) = System.Math.Abs(SortedColValue(Row))
				End If
				' Copy all cells in grid into 2D array, including formatting, etc...
				For Col = 0 To .Cols - 1
					OutputHolder(Row, Col) = .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, Row, Col)
				Next 
			Next Row
			
			' Lets the cancel window process a click before sorting; cancelling here leaves the
			' grid rows untouched and only restores visibility.
			Application.DoEvents()
			
			If Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel Then
				.Visible = True
				Cancel.Close()
				BTN_Close_Click(BTN_Close, New System.EventArgs())
			Else
				If (IsText = True) Then
					If (SortOrder = 0) Then
						' The count passed excludes the header, matching the filled slots 1 to
						' Rows-1.
						SortStringArrayWithIntegerAscending(SortedColText, ObjectID, .Rows - 1)
					Else
						SortStringArrayWithIntegerDescending(SortedColText, ObjectID, .Rows - 1)
					End If
				Else
					If (SortOrder = 0) Then
						SortSingleArrayWithIntegerAscending(SortedColValue, ObjectID, .Rows - 1)
					Else
						SortSingleArrayWithIntegerDescending(SortedColValue, ObjectID, .Rows - 1)
					End If
				End If
				
				Application.DoEvents()
				
				' A second cancel check after sorting, still before any row is changed.
				If Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel Then
					.Visible = True
					Cancel.Close()
					BTN_Close_Click(BTN_Close, New System.EventArgs())
				Else
					' At this point ObjectID() represents the object number order (ascending)
					' and SortOrderCopy() represents object ID's prior to sorting...
					' ObjectID() can be used to index back into SortOrderCopy() need to set
					' the RowData identifier to the original sort order.
					.Rows = 1
					' Rows are rebuilt below the header: if ObjectID ends as 3, 1, 2, new row 1
					' takes old row 3's text, RowData and cell data, and so on.
					For Row = 1 To NumRows - 1
						.AddItem(SortedRowText(ObjectID(Row)))
						.RowData(Row) = SortOrderCopy(ObjectID(Row))
						For Col = 0 To .Cols - 1
							.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, Row, Col) = OutputHolder(ObjectID(Row), Col)
						Next 
					Next Row
					.Visible = True
					' ReOrderMSOutputObj receives the same ObjectID order that rebuilt the grid,
					' with the object type matching the table.
					If GridType = 0 Then
						ReOrderMSOutputObj(objtypesEnum.objtypePipe, ObjectID)
					Else
						ReOrderMSOutputObj(objtypesEnum.objtypeJct, ObjectID)
					End If
					Cancel.Close()
				End If
			End If
		End With
	End Sub
	
	''' <summary>
	''' Every option handler applies the same rule, disabling Sort only when both groups are set to
	''' not sort, then sets its group's example caption.
	''' </summary>
	Private Sub OPT_PipeSort_Ascending_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_PipeSort_Ascending.CheckedChanged
		If OPT_PipeSort_DoNotSort.Checked And OPT_JctSort_DoNotSort.Checked Then
			BTN_Sort.Enabled = False
		Else
			BTN_Sort.Enabled = True
		End If
		LBL_Pipe.Text = GetCaption(1)
	End Sub
	
	Private Sub OPT_PipeSort_Descending_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_PipeSort_Descending.CheckedChanged
		If OPT_PipeSort_DoNotSort.Checked And OPT_JctSort_DoNotSort.Checked Then
			BTN_Sort.Enabled = False
		Else
			BTN_Sort.Enabled = True
		End If
		LBL_Pipe.Text = GetCaption(0)
	End Sub
	
	Private Sub OPT_PipeSort_DoNotSort_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_PipeSort_DoNotSort.CheckedChanged
		If OPT_PipeSort_DoNotSort.Checked And OPT_JctSort_DoNotSort.Checked Then
			BTN_Sort.Enabled = False
		Else
			BTN_Sort.Enabled = True
		End If
		LBL_Pipe.Text = GetCaption(2)
	End Sub
	
	Private Sub OPT_JctSort_Ascending_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_JctSort_Ascending.CheckedChanged
		If OPT_PipeSort_DoNotSort.Checked And OPT_JctSort_DoNotSort.Checked Then
			BTN_Sort.Enabled = False
		Else
			BTN_Sort.Enabled = True
		End If
		LBL_Jct.Text = GetCaption(1)
	End Sub
	
	Private Sub OPT_JctSort_Descending_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_JctSort_Descending.CheckedChanged
		If OPT_PipeSort_DoNotSort.Checked And OPT_JctSort_DoNotSort.Checked Then
			BTN_Sort.Enabled = False
		Else
			BTN_Sort.Enabled = True
		End If
		LBL_Jct.Text = GetCaption(0)
	End Sub
	
	Private Sub OPT_JctSort_DoNotSort_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_JctSort_DoNotSort.CheckedChanged
		If OPT_PipeSort_DoNotSort.Checked And OPT_JctSort_DoNotSort.Checked Then
			BTN_Sort.Enabled = False
		Else
			BTN_Sort.Enabled = True
		End If
		LBL_Jct.Text = GetCaption(2)
	End Sub
End Class
