' Locks and unlocks Windows Forms controls for display, and saves and compares the checked or
' selected state of list boxes and flex grids. LockControlsInContainer first marks the container
' itself, then sends each direct child to a helper chosen by its type, and calls itself again for
' nested group boxes and panels. StoreListSelections and StoreGridSelections write a count and a
' per-row Boolean array into the caller's variables. CheckListSelectionChanged and
' CheckGridSelectionChanged must later be given those same variables to tell whether the state has
' changed since. The other grid helpers clean numeric cells, clear or count check boxes, enable a
' grid, and collapse or expand outline rows, and one routine copies a tree view into a list box.
Option Strict Off
Option Explicit On
Imports C1.Win.C1FlexGrid.Classic
Imports System.Runtime.InteropServices
Imports DevExpress.XtraPrinting.Native
Imports System.Drawing.Drawing2D
Imports C1.Win.C1FlexGrid

Partial Module CommonControls

	''' <summary>
	''' On Error Resume Next hides errors from any child, so a control that fails is skipped and the
	''' loop carries on. ChangeOnlyIfDifferent is only passed on to the nested calls.
	''' </summary>
	Friend Sub LockControlsInContainer(ByRef SourceContainer As Object, ByVal ActionFlag As Boolean, Optional ByRef ChangeOnlyIfDifferent As Boolean = True, Optional ByRef DrawLock As Boolean = False)
		
		On Error Resume Next
		
		Dim i, j, k As Integer
		Dim MyColor As Color
		
		MyColor = IIf(ActionFlag, System.Drawing.SystemColors.GrayText, System.Drawing.SystemColors.WindowText)
		
		If TypeOf SourceContainer Is GroupBox Then
			LockFrame(SourceContainer, ActionFlag, DrawLock)
		ElseIf TypeOf SourceContainer Is RENVEVIACheckedGroupBox Then 
			LockAFTFrame(SourceContainer, ActionFlag, DrawLock)
		ElseIf TypeOf SourceContainer Is Panel Then 
			LockPanel(SourceContainer, ActionFlag, DrawLock)
		End If
		
		' Only direct children are handled here. Nested containers are reached through the calls
		' below, and controls of any type not listed keep their current state.
		For i = 0 To SourceContainer.Controls.Count - 1
			If TypeOf SourceContainer.Controls(i) Is RadioButton Then
				LockRadioButton(SourceContainer.Controls(i), ActionFlag)
			ElseIf TypeOf SourceContainer.Controls(i) Is ComboBox Then 
				LockComboBox(SourceContainer.Controls(i), ActionFlag)
			ElseIf TypeOf SourceContainer.Controls(i) Is TextBox Then 
				LockTextBox(SourceContainer.Controls(i), ActionFlag)
			ElseIf TypeOf SourceContainer.Controls(i) Is ListBox Then 
				LockListBox(SourceContainer.Controls(i), ActionFlag)
			ElseIf TypeOf SourceContainer.Controls(i) Is CheckBox Then 
				LockCheckBox(SourceContainer.Controls(i), ActionFlag)
			ElseIf TypeOf SourceContainer.Controls(i) Is GroupBox Then 		 '**then have to recursively call...
				LockControlsInContainer(SourceContainer.Controls(i), ActionFlag, ChangeOnlyIfDifferent, DrawLock)
			ElseIf TypeOf SourceContainer.Controls(i) Is Panel Then 		 '**then have to recursively call...
				LockControlsInContainer(SourceContainer.Controls(i), ActionFlag, ChangeOnlyIfDifferent, DrawLock)
			ElseIf TypeOf SourceContainer.Controls(i) Is RENVEVIACheckedGroupBox Then 		 '**then have to recursively call..
				LockControlsInContainer(SourceContainer.Controls(i), ActionFlag, ChangeOnlyIfDifferent, DrawLock)
			End If
		Next i
		
		Err.Clear()
		
	End Sub
	
	
	Private Sub LockRadioButton(ByVal rb As RadioButton, ByVal state As Boolean)
		' When locked, only the checked button stays enabled, so the chosen option still reads
		' normally. Unlocking enables every button.
		If state Then rb.Enabled = rb.Checked Else rb.Enabled = True
	End Sub
	
	Private Sub LockComboBox(ByVal cb As ComboBox, ByVal state As Boolean)
		' Unlocking always sets DropDownList, so a combo that started with another style ends up
		' as DropDownList after one lock and unlock cycle.
		If state Then
			cb.DropDownStyle = ComboBoxStyle.DropDown
			cb.Enabled = False
		Else
			cb.DropDownStyle = ComboBoxStyle.DropDownList
			cb.Enabled = True
		End If
	End Sub
	
	Private Sub LockTextBox(ByVal tb As TextBox, ByVal state As Boolean)
		' Only enabled boxes change, so a box disabled elsewhere keeps its ReadOnly value.
		If tb.Enabled Then tb.ReadOnly = state
	End Sub
	
	Private Sub LockListBox(ByVal lb As ListBox, ByVal state As Boolean)
		lb.Enabled = Not state
	End Sub
	
	Private Sub LockCheckBox(ByVal cb As CheckBox, ByVal state As Boolean)
		cb.Enabled = Not state
	End Sub
	
	Friend Sub LockFrame(ByVal frame As GroupBox, ByVal state As Boolean, ByVal drawLock As Boolean)
		' Without drawLock this does nothing to the frame. Its children are still locked by the
		' caller.
		If drawLock Then
			frame.BackgroundImage = If(state, My.Resources.Sizing_16x16_Locked, Nothing)
			frame.BackgroundImageLayout = ImageLayout.None
			' Example: locking "Options" gives "   Options", which leaves room for the lock icon.
			' Unlocking drops exactly three leading characters to give "Options" again. Trimming
			' first means a second lock does not stack the padding, and text without the padding
			' is left as it is on unlock.
			frame.Text = If(state = True, "   " & frame.Text.Trim(" "c), If(frame.Text.StartsWith("   "), frame.Text.Substring(3, frame.Text.Length - 3), frame.Text))
		End If
	End Sub
	
	Private Sub LockPanel(ByVal panel As Panel, ByVal state As Boolean, ByVal drawlock As Boolean)
	End Sub
	
	Private Sub LockAFTFrame(ByVal AFTFrame As RENVEVIACheckedGroupBox, ByVal state As Boolean, ByVal drawlock As Boolean)
		If drawlock Then
			AFTFrame.BackgroundImage = If(state, My.Resources.Sizing_16x16_Locked, Nothing)
			AFTFrame.BackgroundImageLayout = ImageLayout.None
			AFTFrame.Text = If(state = True, "   " & AFTFrame.Text.Trim(" "c), If(AFTFrame.Text.StartsWith("   "), AFTFrame.Text.Substring(3, AFTFrame.Text.Length - 3), AFTFrame.Text))
			' The check box moves 12 right and 3 up when locked, and back when unlocked. There is
			' no test of its current position, so two locks in a row move it twice.
			AFTFrame.RENVEVIACheckBox.Left += If(state, 12, -12)
			AFTFrame.RENVEVIACheckBox.Top += If(state, -3, 3)
		End If
		' This runs whether or not drawlock is set.
		AFTFrame.RENVEVIACheckBox.Enabled = Not state
	End Sub
	
	Friend Function GetTreeViewNodeFromKey_DEAD(ByRef LocalTreeView As TreeView, ByRef LocalKey As String) As Integer
	End Function
	
	''' <summary>
	''' A full pass skips row 0 and column 0. An index that is negative or past the end, such as the
	''' default -1, falls back to the full range. Example: RowOnly=3 and ColOnly=-1 on a 10-row grid
	''' handles row 3, columns 1 to Cols-1.
	''' </summary>
	Friend Sub RemoveNonNumericInGrid(ByRef Grid1 As C1FlexGridClassic, Optional ByRef RowOnly As Integer = - 1, Optional ByRef ColOnly As Integer = - 1)
		Dim ColStart, ColEnd, Col As Integer
		Dim RowStart, RowEnd, Row As Integer
		With Grid1
			If RowOnly < 0 Or RowOnly > .Rows - 1 Then
				RowStart = 1
				RowEnd = .Rows - 1
			Else
				RowStart = RowOnly
				RowEnd = RowOnly
			End If
			If ColOnly < 0 Or ColOnly > .Cols - 1 Then
				ColStart = 1
				ColEnd = .Cols - 1
			Else
				ColStart = ColOnly
				ColEnd = ColOnly
			End If
			For Row = RowStart To RowEnd
				For Col = ColStart To ColEnd
					' Non-numeric text is blanked first, then line feeds and carriage returns are
					' stripped from what remains.
					If IsNumeric(.TextMatrix(Row, Col)) = False Then .TextMatrix(Row, Col) = ""
					.TextMatrix(Row, Col) = StripCharacter(.TextMatrix(Row, Col), vbLf)
					.TextMatrix(Row, Col) = StripCharacter(.TextMatrix(Row, Col), vbCr)
				Next Col
			Next Row
		End With
	End Sub
	
	''' <summary>
	''' Both the count and the array come from selection, not from checked state. An empty list
	''' gives 0 and Nothing. With items but none selected, the array is allocated and stays all
	''' False.
	''' </summary>
	Friend Sub StoreListSelections(ByRef List1 As AFTCheckedListBox, ByRef NumSelectedObjectsLocal As Integer, ByRef SelectedObjectsLocal() As Boolean)
		Dim i As Integer
		With List1
			If .Items.Count = 0 Then
				NumSelectedObjectsLocal = 0
				SelectedObjectsLocal = Nothing
			Else
				NumSelectedObjectsLocal = List1.SelectedIndices.Count
				ReDim SelectedObjectsLocal(.Items.Count - 1)
				If NumSelectedObjectsLocal > 0 Then
					For i = 0 To .Items.Count - 1
						SelectedObjectsLocal(i) = .GetSelected(i)
					Next 
				End If
			End If
		End With
	End Sub
	
	Friend Sub AddBlankLineIfNeeded(ByRef LocalList As ListBox)
		With LocalList
			If .Items.Count > 0 Then
				' A single-space item is added only if the last item is not already blank, so
				' repeated calls add at most one.
				If Not String.IsNullOrWhiteSpace(.Items.Item(.Items.Count - 1)) Then
					.Items.Add(" ")
				End If
			End If
		End With
	End Sub
	
	''' <summary>
	''' The state saved here is the checked flag in Column. The count comes from
	''' NumberOfSelectedItemsInGrid, which never looks at row 0. Only True entries are written, so
	''' ReDim leaves every other entry False.
	''' </summary>
	Friend Sub StoreGridSelections(ByRef Grid1 As C1FlexGridClassic, ByRef Column As Integer, ByRef NumSelectedObjectsLocal As Integer, ByRef SelectedObjectsLocal() As Boolean, Optional ByRef IgnoreTopRow As Boolean = True)
		Dim i As Integer
		With Grid1
			' A grid that is empty, or holds only its top row when that row is ignored, gives 0
			' and Nothing.
			If (.Rows = 0) Or (.Rows = 1 And IgnoreTopRow = True) Then
				NumSelectedObjectsLocal = 0
				SelectedObjectsLocal = Nothing
			Else
				NumSelectedObjectsLocal = NumberOfSelectedItemsInGrid(Grid1, Column)
				ReDim SelectedObjectsLocal(.Rows - 1)
				If NumSelectedObjectsLocal > 0 Then
					For i = 0 To .Rows - 1
						If i = 0 And IgnoreTopRow = True Then
							SelectedObjectsLocal(i) = False
						Else
							If .Cell(CellPropertySettings.flexcpChecked, i, Column) = CellCheckedSettings.flexChecked Then SelectedObjectsLocal(i) = True
						End If
					Next 
				End If
			End If
		End With
	End Sub
	
	Friend Function CheckListSelectionChanged(ByRef List1 As AFTCheckedListBox, ByRef NumSelectedObjectsLocal As Integer, ByRef SelectedObjectsLocal() As Boolean) As Boolean
		Dim i As Integer
		CheckListSelectionChanged = False
		' The counts are compared first. Equal counts of zero mean no change, without reading the
		' array, which may be Nothing. Otherwise each item is compared, so the array must hold at
		' least Items.Count entries, as it does when it came from StoreListSelections on the same
		' list.
		If NumSelectedObjectsLocal <> List1.SelectedIndices.Count Then
			CheckListSelectionChanged = True
		ElseIf NumSelectedObjectsLocal = 0 Then 
			CheckListSelectionChanged = False
		Else
			With List1
				For i = 0 To .Items.Count - 1
					If SelectedObjectsLocal(i) <> .GetSelected(i) Then
						CheckListSelectionChanged = True
						Exit For
					End If
				Next 
			End With
		End If
	End Function
	
	Friend Function CheckGridSelectionChanged(ByRef Grid1 As C1FlexGridClassic, ByRef Column As Integer, ByRef NumSelectedObjectsLocal As Integer, ByRef SelectedObjectsLocal() As Boolean, Optional ByRef IgnoreTopRow As Boolean = True) As Boolean
		Dim i As Integer
		CheckGridSelectionChanged = False
		' This works like the list version but reads checked cells in Column. With IgnoreTopRow
		' False, row 0 is compared although the count never includes it.
		If NumSelectedObjectsLocal <> NumberOfSelectedItemsInGrid(Grid1, Column) Then
			CheckGridSelectionChanged = True
		ElseIf NumSelectedObjectsLocal = 0 Then 
			CheckGridSelectionChanged = False
		Else
			With Grid1
				For i = 0 To .Rows - 1
					If IgnoreTopRow = True And i = 0 Then GoTo NextI
					If SelectedObjectsLocal(i) <> (.Cell(CellPropertySettings.flexcpChecked, i, Column) = CellCheckedSettings.flexChecked) Then
						CheckGridSelectionChanged = True
						Exit For
					End If
NextI: 
				Next 
			End With
		End If
	End Function
	
	Friend Sub ClearGridCheckBoxSelections(ByRef Grid1 As C1FlexGridClassic, ByRef Column As Integer)
		Dim i As Integer
		' Errors are hidden only when EXE_Mode is True. Row 0 is never unchecked.
		If EXE_Mode = True Then On Error Resume Next
		With Grid1
			For i = 1 To .Rows - 1
				.Cell(CellPropertySettings.flexcpChecked, i, Column) = CellCheckedSettings.flexUnchecked
			Next 
		End With
	End Sub
	
	Friend Function NumberOfSelectedItemsInGrid(ByRef Grid1 As C1FlexGridClassic, ByRef Column As Integer) As Integer
		Dim i As Integer
		If EXE_Mode = True Then On Error Resume Next
		NumberOfSelectedItemsInGrid = 0
		With Grid1
			' The count starts at row 1, so a checked top row is never counted.
			For i = 1 To .Rows - 1
				If .Cell(CellPropertySettings.flexcpChecked, i, Column) = CellCheckedSettings.flexChecked Then NumberOfSelectedItemsInGrid = NumberOfSelectedItemsInGrid + 1
			Next 
		End With
	End Function
	
	''' <summary>
	''' A disabled grid gets the Control back color and inset text. With ClearText set and more than
	''' one row, only the text of the scrollable cells is cleared, and fixed rows and columns keep
	''' their text.
	''' </summary>
	Friend Sub EnableGrid(ByRef LocalGrid As C1FlexGridClassic, ByRef State As Boolean, Optional ByRef ClearText As Boolean = False)
		With LocalGrid
			If State = True Then
				.BackColor = Color.FromKnownColor(KnownColor.Window)
				.TextStyle = TextStyleSettings.flexTextFlat
			Else
				.BackColor = Color.FromKnownColor(KnownColor.Control)
				.TextStyle = TextStyleSettings.flexTextInsetLight
				If .Rows > 1 Then
					If ClearText = True Then .Clear(ClearWhereSettings.flexClearScrollable, ClearWhatSettings.flexClearText)
				End If
			End If
			.Enabled = State
		End With
	End Sub
	
	Friend Sub EnableOptions(ByRef opts As Control, ByRef State As Boolean)
		Dim rb As Control
		' Only direct RadioButton children change. Nested containers are not searched.
		For Each rb In opts.Controls
			If TypeOf rb Is RadioButton Then rb.Enabled = State
		Next rb
	End Sub
	
	Friend Sub TransferTreeViewToListBox(ByRef LocalTVW As TreeView, ByRef LocalListBox As AFTListBox, Optional NumLeadingSpaces As Integer = 4, Optional ShowFullPath As Boolean = False)
		If EXE_Mode = True Then On Error Resume Next
		Dim NodeLevel, i As Integer
		Dim CurrentNode As TreeNode
		
		' Every AFTListAdd call here comes between BindStart and BindEnd.
		LocalListBox.BindStart()
		
		For i = 0 To LocalTVW.Nodes.Count - 1
			NodeLevel = 0
			CurrentNode = LocalTVW.Nodes.Item(i)
			' A TreeView's Nodes collection holds its root nodes, so each one is added with its
			' text or full path. It is then passed to FillBranch with level 0 and the indent
			' width.
			If CurrentNode.Parent Is Nothing Then
				If (ShowFullPath) Then
					LocalListBox.AFTListAdd(LocalTVW.Nodes.Item(i).FullPath, -1)
				Else
					LocalListBox.AFTListAdd(LocalTVW.Nodes.Item(i).Text, -1)
				End If
				FillBranch(CurrentNode, LocalListBox, NodeLevel, NumLeadingSpaces, ShowFullPath)
			End If
		
		Next 
		LocalListBox.BindEnd()
		
	End Sub
	
	Friend Sub CollapseEntireGrid(ByRef ActiveGrid As C1FlexGridClassic)
		Dim i As Integer
		If EXE_Mode = True Then On Error Resume Next
		With ActiveGrid
			' Collapsed is set on each entry that Nodes returns.
			For i = 0 To ActiveGrid.Nodes.Length - 1
				.Nodes(i).Collapsed = True
			Next 
		End With
	End Sub
	
	Friend Sub ExpandGridNode(ByRef ActionType As Integer, ByRef ActiveGrid As C1FlexGridClassic, ByRef NodeRow As Integer)
		Dim i, OriginalLevel As Integer
		Dim VarCheck As Object
		If EXE_Mode = True Then On Error Resume Next
		With ActiveGrid
			OriginalLevel = ActiveGrid.RowOutlineLevel(NodeRow)
			' The last row has no rows below it, so the loop is skipped.
			If NodeRow < ActiveGrid.Rows - 1 Then
				For i = NodeRow + 1 To ActiveGrid.Rows - 1
					' Every later row deeper than NodeRow gets ActionType, and the loop stops at
					' the next row of the same or a higher level.
					If ActiveGrid.RowOutlineLevel(i) <= OriginalLevel Then Exit For
					If ActiveGrid.RowOutlineLevel(i) > OriginalLevel Then ActiveGrid.IsCollapsed(i) = ActionType
				Next 
			End If
			'UnSelect all nodes except the one just clicked
			For i = 1 To ActiveGrid.Rows - 1
				' Selection is cleared from row 1 down, so row 0 keeps whatever state it had. Then
				' only NodeRow is selected. Example: NodeRow 2 at level 1, rows 3 and 4 at level
				' 2, row 5 at level 1: rows 3 and 4 get ActionType, and row 2 ends up the only
				' selected row.
				ActiveGrid.IsSelected(i) = False
			Next 
			ActiveGrid.IsSelected(NodeRow) = True
		End With
	End Sub
End Module
