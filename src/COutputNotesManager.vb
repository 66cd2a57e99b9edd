' Keeps notes attached to output-grid cells in an in-memory DataTable, with add, select, update
' and delete by an integer unique ID, and writes and reads them as an "[OUTPUT NOTES]" section of
' a line-based project file. After a project loads or output options change,
' RefreshOutputGridNotes collects the grids on three FORMOutput tab controls into lstGrids, keyed
' by object type and grid tag. SetOutputGridNotes then uses those grids to stamp each note's ID
' into the cell it belongs to. lstGrids is the state the two steps share, so notes only reach
' grids registered by the latest refresh. GetObjectTypeFromGridClick and
' GetParameterIDFromGridClick turn a grid into an object type and a display order.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports C1.Win.C1FlexGrid.Classic

Friend Class COutputNotesManager  'For output parameter notes
	''' <summary>
	''' Pairs a grid with the display order that GetParameterIDFromGridClick returned for it, so
	''' SetOutputGridNotes can turn a note's parameter ID into a grid column.
	''' </summary>
	Public Structure GridAndDisplayOrder
		Dim Grid As RENVEVIAGrid
		Dim Displayorder() As COMPDATA.OutputDisplayStruct
	End Structure

	''' <summary>
	''' Values are the column ordinals 0 to 12 of OutputNotesTable, in the order New adds the
	''' columns; NoteAdd, NoteSelect, NoteUpdate and BuildData address columns by these integer
	''' positions.
	''' </summary>
	Friend Enum NoteColumns  'THIS MUST MATCH CUSTOMCOLUMNS ORDER IN VIEWNOTESFORM.VB
		cl01NoteUniqueID = 0
		cl02NoteScenario
		cl03NoteObjectType
		cl04NoteGridTag
		cl05NoteTag
		cl06NoteParameterID
		cl07NoteParameterIDInstance
		cl08NoteText
		cl09NoteBackColor
		cl10NoteWidth
		cl11NoteHeight
		cl12NoteFont
		cl13NoteAlignment
	End Enum

	''' <summary>
	''' One row per note; New builds the schema, and ReadAllOutputNoteData clears only the rows.
	''' </summary>
	Friend Property OutputNotesTable() As DataTable = New DataTable

	''' <summary>
	''' Written as "Version=" on save, and replaced by the file's value on read, so a later save
	''' writes back the loaded version.
	''' </summary>
	Private mvarVersion As Integer = 1
	''' <summary>
	''' Field separator used by BuildData; commas inside the text and font fields are replaced so a
	''' saved line always holds 13 comma-separated fields.
	''' </summary>
	Private comma As String = ","

	''' <summary>
	''' Builds the 13 columns and two constraints once per instance; the add order must stay as it
	''' is because every other method reads and writes columns by index.
	''' </summary>
	Public Sub New()
		Dim ColNoteUniqueID As DataColumn

		Dim ColScenario As DataColumn
		Dim ColNoteObjectType As DataColumn
		Dim ColBackColor As DataColumn
		Dim ColFont As DataColumn
		Dim ColGridTag, ColNoteTextText As DataColumn
		Dim ColNoteTag, ColParameterID, ColParameterIDInstance As DataColumn
		Dim ColWidth, ColHeight, ColNoteAlignment As DataColumn

		'Create columns
		ColNoteUniqueID = New DataColumn("NoteUniqueID", GetType(Integer))

		ColScenario = New DataColumn("NoteScenario", GetType(String))
		ColNoteObjectType = New DataColumn("NoteObjectType", GetType(Integer))
		ColGridTag = New DataColumn("NoteGridTag", GetType(String))
		ColNoteTag = New DataColumn("NoteTag", GetType(Integer))
		ColParameterID = New DataColumn("NoteParameterID", GetType(Integer))
		ColParameterIDInstance = New DataColumn("NoteParameterIDInstance", GetType(Integer))
		ColNoteTextText = New DataColumn("NoteText", GetType(String))
		ColBackColor = New DataColumn("NoteBackColor", GetType(Integer))
		ColWidth = New DataColumn("NoteWidth", GetType(Integer))
		ColHeight = New DataColumn("NoteHeight", GetType(Integer))
		ColFont = New DataColumn("NoteFont", GetType(String))
		ColNoteAlignment = New DataColumn("NoteAlignment", GetType(Integer))

		'Add columns to table
		OutputNotesTable.Columns.Clear()
		' Column 0 later gets the primary-key constraint, which is what lets Rows.Find look notes
		' up by unique ID in NoteSelect, NoteUpdate and NoteDelete.
		OutputNotesTable.Columns.Add(ColNoteUniqueID)

		OutputNotesTable.Columns.Add(ColScenario)
		OutputNotesTable.Columns.Add(ColNoteObjectType)
		OutputNotesTable.Columns.Add(ColGridTag)
		OutputNotesTable.Columns.Add(ColNoteTag)
		OutputNotesTable.Columns.Add(ColParameterID)

		' This is the last of columns 1 to 6 that form the "DataID" unique constraint; two notes
		' on the same data point must differ in this instance value, or Rows.Add throws and
		' NoteAdd returns -1.
		OutputNotesTable.Columns.Add(ColParameterIDInstance)

		OutputNotesTable.Columns.Add(ColNoteTextText)
		OutputNotesTable.Columns.Add(ColBackColor)
		OutputNotesTable.Columns.Add(ColWidth)
		OutputNotesTable.Columns.Add(ColHeight)
		OutputNotesTable.Columns.Add(ColFont)
		OutputNotesTable.Columns.Add(ColNoteAlignment)



		'***Unique ID has to be unique
		OutputNotesTable.Constraints.Add("UniqueID", OutputNotesTable.Columns(0), True)

		'Another constraint - to remind you: if you need to edit the data, you can.
		'This constraint insures "Primary-key" type functionality,
		'but these tables don't use a primary key,
		'since you can have more than one note for the same "data point"
		'- so just remember the dataInstance (or reference number) when you
		'need to work with 1 of a multiple notes.
		OutputNotesTable.Constraints.Add("DataID", New DataColumn() {OutputNotesTable.Columns(1), OutputNotesTable.Columns(2), OutputNotesTable.Columns(3), OutputNotesTable.Columns(4), OutputNotesTable.Columns(5), OutputNotesTable.Columns(6)}, False)

	End Sub


	''' <summary>
	''' Copies a COutputNote into a new row and returns the note's unique ID, or -1 if anything
	''' throws (repeated ID, repeated data point, bad conversion). An ID above -1 is kept as is,
	''' which is how notes read from a file keep their saved IDs. Otherwise the next ID is assigned
	''' and also written back into the caller's Note object.
	''' </summary>
	Public Function NoteAdd(ByVal Note As COutputNote) As Integer


		Dim NoteUniqueID As Integer = -1
		Dim NewNoteRow As DataRow
		Try
			NewNoteRow = OutputNotesTable.NewRow

			If Note.NoteUniqueID > -1 Then
				'Don't overwrite unique ID - we're editing a note not adding
			Else
				' The next ID is the current maximum plus one, so IDs 1, 4 and 7 give 8, and
				' deleted IDs below the maximum are not reused; an empty table starts at 1.
				If OutputNotesTable.Rows.Count > 0 Then
					'selects the highest number from listing

					Note.NoteUniqueID = OutputNotesTable.Compute("Max(NoteUniqueID)", String.Empty) + 1
				Else
					Note.NoteUniqueID = 1
				End If
			End If

			NewNoteRow(0) = Note.NoteUniqueID

			NewNoteRow(1) = Note.NoteScenario
			NewNoteRow(2) = Note.NoteObjectType
			NewNoteRow(3) = Note.NoteGridTag
			NewNoteRow(4) = Note.NoteTag
			NewNoteRow(5) = Note.NoteParameterID
			NewNoteRow(6) = Note.NoteParameterIDInstance
			NewNoteRow(7) = Note.NoteText

			' Stored as an OLE colour integer to fit the integer column; NoteSelect reverses it
			' with FromOle.
			NewNoteRow(8) = ColorTranslator.ToOle(Note.NoteBackColor) 'VB6 and VB.NET colors screw up.

			NewNoteRow(9) = Note.NoteWidth
			NewNoteRow(10) = Note.NoteHeight
			' Stored as text; NoteSelect rebuilds the font with CommonControls.FontFromString.
			NewNoteRow(11) = CommonControls.FontToString(Note.NoteFont)
			NewNoteRow(12) = Note.NoteAlignment

			NoteUniqueID = CInt(NewNoteRow(0))
			OutputNotesTable.Rows.Add(NewNoteRow)
			' Commits the row so the table keeps no pending changes; NoteUpdate and NoteDelete do
			' the same.
			OutputNotesTable.AcceptChanges()
		Catch ex As Exception
			Return -1
		End Try

		Return NoteUniqueID

	End Function

	''' <summary>
	''' Looks a note up by primary key and copies its columns into a new COutputNote. An unknown ID
	''' makes Find return Nothing, and the first field access throws. That error is swallowed, so
	''' the caller gets an unfilled COutputNote rather than Nothing or an error.
	''' </summary>
	Public Function NoteSelect(ByVal NoteUniqueID As Integer) As COutputNote
		'Also populates and returns a NoteObject.

		Dim SelectedRow As DataRow
		Dim SelectedNote As New COutputNote

		Try
			SelectedRow = OutputNotesTable.Rows.Find(NoteUniqueID)

			SelectedNote.NoteUniqueID = CInt(SelectedRow(0))
			SelectedNote.NoteScenario = SelectedRow(1).ToString
			SelectedNote.NoteObjectType = CInt(SelectedRow(2))
			' These untyped assignments rely on Option Strict Off to convert the row's Object
			' values to the note's property types.
			SelectedNote.NoteGridTag = SelectedRow(3)
			SelectedNote.NoteTag = SelectedRow(4)
			SelectedNote.NoteParameterID = SelectedRow(5)
			SelectedNote.NoteParameterIDInstance = SelectedRow(6)
			SelectedNote.NoteText = CStr(SelectedRow(7))

			SelectedNote.NoteBackColor = ColorTranslator.FromOle(CInt(SelectedRow(8))) 'VB6 and VB.NET colors screw up.

			SelectedNote.NoteWidth = SelectedRow(9)
			SelectedNote.NoteHeight = SelectedRow(10)
			SelectedNote.NoteFont = CommonControls.FontFromString(SelectedRow(11).ToString)
			SelectedNote.NoteAlignment = SelectedRow(12)

		Catch ex As Exception
		End Try

		Return SelectedNote

	End Function


	'Modify the Note table when someone edits the Note from the Output Grid
	Public Function NoteUpdate(ByVal Note As COutputNote) As Integer
		'Actually change parts of the data

		Dim NoteUniqueID As Integer = -1
		Dim EditNoteRow As DataRow

		' Finds the row by the note's ID and overwrites every column except column 0, so the ID
		' never changes. An unknown ID, or new values that repeat another note's data point, throw
		' and return -1; success returns the unchanged ID.
		Try

			EditNoteRow = OutputNotesTable.Rows.Find(Note.NoteUniqueID)


			EditNoteRow(1) = Note.NoteScenario
			EditNoteRow(2) = Note.NoteObjectType
			EditNoteRow(3) = Note.NoteGridTag
			EditNoteRow(4) = Note.NoteTag
			EditNoteRow(5) = Note.NoteParameterID
			EditNoteRow(6) = Note.NoteParameterIDInstance
			EditNoteRow(7) = Note.NoteText

			EditNoteRow(8) = ColorTranslator.ToOle(Note.NoteBackColor) 'VB6 and VB.NET colors screw up.

			EditNoteRow(9) = Note.NoteWidth
			EditNoteRow(10) = Note.NoteHeight
			EditNoteRow(11) = CommonControls.FontToString(Note.NoteFont)
			EditNoteRow(12) = Note.NoteAlignment

			NoteUniqueID = CInt(EditNoteRow(0))

			OutputNotesTable.AcceptChanges()

		Catch ex As Exception
			Return -1
		End Try

		Return NoteUniqueID

	End Function


	'Modify the Note table when someone wants to delete the Note from the Output Grid
	Public Function NoteDelete(ByVal UniqueID As Integer) As Integer

		Dim NoteUniqueID As Integer = -1
		Dim DeleteThisRow As DataRow

		Try
			' For an unknown ID Find returns Nothing, and removing Nothing throws, so the method
			' returns -1; on success it returns the ID it was given.
			DeleteThisRow = OutputNotesTable.Rows.Find(UniqueID)
			OutputNotesTable.Rows.Remove(DeleteThisRow)
			OutputNotesTable.AcceptChanges()
			NoteUniqueID = UniqueID
		Catch ex As Exception
			Return -1
		End Try

		Return NoteUniqueID

	End Function

	''' <summary>
	''' Writes the section header, version, note count and one "Item n= ..." line per row, numbered
	''' from 1. ReadAllOutputNoteData looks up these same keys, from "Item 1" to "Item NoteCount".
	''' </summary>
	Friend Sub SaveAllOutputNoteData(ByRef FileNum As Integer)

		Dim row As Integer = 1
		Dim Note As DataRow

		PrintLine(FileNum, " ")
		PrintLine(FileNum, "[OUTPUT NOTES]")
		PrintLine(FileNum, "Version=" & mvarVersion.ToString)
		PrintLine(FileNum, "NoteCount=" & OutputNotesTable.Rows.Count)

		For Each Note In OutputNotesTable.Rows
			' Rows go out in table order, not ID order; the unique ID is field 0 of each line, so
			' reloading keeps it.
			PrintLine(FileNum, "Item " & row.ToString & "= " & BuildData(Note))

			row = row + 1
		Next


	End Sub

	''' <summary>
	''' Joins the 13 columns with commas in NoteColumns order, relying on Option Strict Off to turn
	''' numbers into text. In the note text and font fields, CR, LF and commas become characters 20,
	''' 21 and 22. Each note therefore stays on one file line with exactly 13 fields. For example, a
	''' note text of "a,b" followed by CR LF is saved as a, char 22, b, char 20, char 21.
	''' </summary>
	Friend Function BuildData(ByVal row As DataRow) As String
		Dim TempData As String = ""

		TempData = TempData & row(0)
		TempData = TempData & comma & row(1)
		TempData = TempData & comma & row(2)
		TempData = TempData & comma & row(3)
		TempData = TempData & comma & row(4)
		TempData = TempData & comma & row(5)
		TempData = TempData & comma & row(6)

		TempData = TempData & comma & (row(7).ToString).Replace(vbCr, ChrW(20)).Replace(vbLf, ChrW(21)).Replace(",", ChrW(22))

		TempData = TempData & comma & row(8)
		TempData = TempData & comma & row(9)
		TempData = TempData & comma & row(10)
		TempData = TempData & comma & (row(11).ToString).Replace(vbCr, ChrW(20)).Replace(vbLf, ChrW(21)).Replace(",", ChrW(22))
		TempData = TempData & comma & row(12)
		BuildData = TempData

	End Function

	''' <summary>
	''' Replaces all notes with those in the file's output-notes section. It reads the "Version" and
	''' "NoteCount" keys through READMOD.GetInputLine, where a count above 0 means the key was
	''' found. It then parses "Item 1" to "Item N" with COutputNote.ParseData and adds each through
	''' NoteAdd, so the table's constraints still apply. In EXE_Mode, On Error Resume Next keeps the
	''' load going past runtime errors.
	''' </summary>
	Friend Sub ReadAllOutputNoteData(ByRef FileNum As Integer, ByRef ErrLocation As String)

		'We want to keep running even if we encounter file reader errors.
		'File Read Errors are dealt with in GetInputLine.
		If EXE_Mode = True Then
			On Error Resume Next
		End If

		Dim RowCountText As String
		Dim count As Integer
		Dim NumberOfItems As Integer = 0
		Dim aOutputNote As COutputNote
		Dim row As Integer
		Dim item As String

		ErrLocation = ""
		' Removes rows only; the columns and both constraints from New stay in place.
		OutputNotesTable.Clear()

		'Version number
		READMOD.GetInputLine("Version", count, RowCountText, ErrLocation)
		If count > 0 Then
			mvarVersion = CommonNumbers.CInteger(RowCountText, False)
		End If

		'Notecount
		READMOD.GetInputLine("NoteCount", count, RowCountText, ErrLocation)
		If count > 0 Then
			' If "NoteCount" is missing, NumberOfItems stays 0 and no notes are loaded, even when
			' Item lines exist.
			NumberOfItems = CommonNumbers.CInteger(RowCountText, False)
		End If


		For row = 1 To NumberOfItems
			item = "Item " & row.ToString

			READMOD.GetInputLine(item, count, RowCountText, ErrLocation)
			If count > 0 Then
				aOutputNote = New COutputNote
				aOutputNote.ParseData(RowCountText)
				' NoteAdd's result is ignored, so an item rejected by a constraint is simply
				' dropped.
				NoteAdd(aOutputNote)
			End If
		Next row


		' Cleared on the way out whatever GetInputLine left in it.
		ErrLocation = ""

	End Sub

	'4/8/08
	'After loading project
	'OR
	'After a user comes out of options or output options (since this is a smarter choice than checking every routine)
	Friend Sub RefreshOutputGridNotes()

		' AddGridTolistGrids uses Dictionary.Add, which throws on a key already present, so the
		' list must be emptied before every rebuild.
		lstGrids.Clear()

		Dim Page As RENVEVIATabPage

		'First add grids to list
		For Each Page In FORMOutput.TAB_GeneralOutput.TabPages
			' Only pages whose first control is an RENVEVIAGrid are included.
			If Page.Controls.Count > 0 AndAlso TypeOf Page.Controls(0) Is RENVEVIAGrid Then

				' Only the first control of a page is checked; a grid placed anywhere else on the
				' page is not registered.
				Me.AddGridTolistGrids(DirectCast(Page.Controls(0), RENVEVIAGrid))

			End If
		Next

		For Each Page In FORMOutput.TAB_PipeOutput.TabPages
			If Page.Controls.Count > 0 AndAlso TypeOf Page.Controls(0) Is RENVEVIAGrid Then

				Me.AddGridTolistGrids(DirectCast(Page.Controls(0), RENVEVIAGrid))

			End If
		Next

		For Each Page In FORMOutput.TAB_JunctionOutput.TabPages
			If Page.Controls.Count > 0 AndAlso TypeOf Page.Controls(0) Is RENVEVIAGrid Then

				Me.AddGridTolistGrids(DirectCast(Page.Controls(0), RENVEVIAGrid))

			End If
		Next

		'Then, add note images to grids
		Me.SetOutputGridNotes()
	End Sub

	'4/9/08
	Private lstGrids As New Dictionary(Of String, GridAndDisplayOrder)
	''' <summary>
	''' Registers a grid under the key "objectType-tag". With an object type whose value is 3 and a
	''' tag "Pipe", the key is "3-Pipe", since the enum joins as its number. SetOutputGridNotes
	''' builds the same key from the integer in NoteObjectType. A grid with no tag gets its name as
	''' tag, so the key is always defined. Two grids with the same type and tag make Add throw.
	''' </summary>
	Public Sub AddGridTolistGrids(ByVal grid As RENVEVIAGrid)
		Dim GridInfo As GridAndDisplayOrder
		Dim ObjectType As COMPDATA.objtypesEnum

		ObjectType = COMPDATA.objtypesEnum.objtypeBoth
		' ObjectType starts as objtypeBoth because GetObjectTypeFromGridClick leaves it unchanged
		' for unmatched tags and only runs its summary search while it still holds objtypeBoth.
		GlobalMod.OutputNotesMgr.GetObjectTypeFromGridClick(grid, ObjectType)

		GridInfo = New GridAndDisplayOrder
		If grid.Tag Is Nothing Then
			grid.Tag = grid.Name
		End If
		GridInfo.Grid = grid
		' ParameterID is passed as a throwaway 1; only the returned display order is kept.
		GridInfo.Displayorder = Me.GetParameterIDFromGridClick(grid, ObjectType, 1)

		lstGrids.Add(ObjectType & "-" & grid.Tag.ToString, GridInfo)
	End Sub

	''' <summary>
	''' For every note whose scenario applies, finds its registered grid. In each data row from 1
	''' (row 0 is the header), it takes the column-0 text, uppercased, with every "X" removed. When
	''' that text equals the note's tag, it sets the note's ID into the NoteId of the cell in that
	''' row and the parameter's column. For example, "x12" becomes "12" and matches NoteTag 12.
	''' Every matching row is stamped, not only the first.
	''' </summary>
	Friend Sub SetOutputGridNotes()
		Dim GridInfo As GridAndDisplayOrder
		Dim row As DataRow
		Dim ParamTag As String
		Dim rw, ParamColumn As Integer
		Dim GridCell As RENVEVIAGrid.RENVEVIACellDataStruct

		For Each row In OutputNotesTable.Rows
			' Reset per note so a note whose key is missing does not reuse the previous note's
			' grid.
			GridInfo = New GridAndDisplayOrder

			If Me.GetScenarioNumber(CStr(row("NoteScenario"))) = True Then

				If lstGrids.ContainsKey(row("NoteObjectType") & "-" & (row("NoteGridTag")).ToString) Then
					GridInfo = lstGrids.Item(row("NoteObjectType") & "-" & (row("NoteGridTag")).ToString)
				End If

				If GridInfo.Grid Is Nothing = False Then
					For rw = 1 To GridInfo.Grid.Rows - 1
						ParamTag = (GridInfo.Grid.Cell(CellPropertySettings.flexcpText, rw, 0)).ToString.ToUpper.Replace("X", "")

						If VB.IsNumeric(ParamTag) Then
							' With Option Strict Off this compares the numeric text with the
							' integer tag as numbers, so "012" matches 12.
							If ParamTag = row("NoteTag") Then

								ParamColumn = Me.GetDisplayindex(row("NoteParameterID"), GridInfo.Displayorder)
								If ParamColumn > -1 Then

									' The cell data is read into a local variable, its NoteId
									' changed, and then assigned back into the cell.
									GridCell = CType(GridInfo.Grid.Cell(CellPropertySettings.flexcpData, rw, ParamColumn), RENVEVIAGrid.RENVEVIACellDataStruct)

									GridCell.NoteId = row("NoteUniqueID")
									GridInfo.Grid.Cell(CellPropertySettings.flexcpData, rw, ParamColumn) = GridCell

								End If
							End If
						End If
					Next
				End If
			End If

		Next

	End Sub

	''' <summary>
	''' Tells whether a note applies to the current scenario. An empty string matches every
	''' scenario; numeric text matches only when it equals COMPDATA.ScenarioMgr.CurrentNumber, so
	''' "2" passes only in scenario 2; any other text fails.
	''' </summary>
	Friend Function GetScenarioNumber(ByVal Scenarios As String) As Boolean
		If Scenarios = "" Then
			Return True

		ElseIf VB.IsNumeric(Scenarios) AndAlso CInt(Scenarios) = COMPDATA.ScenarioMgr.CurrentNumber Then
			Return True

		Else
			Return False
		End If

	End Function

	''' <summary>
	''' Linear search returning the GridColumn of the first entry whose ParamID matches, or -1 when
	''' the array is Nothing or has no match. The search starts at index 0, unlike the scan in
	''' GetParameterIDFromGridClick.
	''' </summary>
	Public Function GetDisplayindex(ByVal ParameterId As Integer, ByVal Displayorder() As COMPDATA.OutputDisplayStruct) As Integer
		If Displayorder Is Nothing Then
			Return -1
		End If

		For i As Integer = 0 To Displayorder.Length - 1
			If ParameterId = Displayorder(i).ParamID Then

				Return Displayorder(i).GridColumn

			End If
		Next
		Return -1

	End Function

	''' <summary>
	''' Three fixed grid names are checked first; otherwise the tag picks the type. In the Select
	''' Case the first matching case wins. Cases with no body match the tag but leave ObjectType as
	''' the caller passed it. In Case Else, a tag equal to FORMOutput(1..29) gives objtypeJct.
	''' Otherwise GridTagSummary(1..11) is searched: odd indexes 1 to 7 give summary types, even 2
	''' to 8 give transient types, and 9 to 11 change nothing. That search only runs while
	''' ObjectType still holds objtypeBoth.
	''' </summary>
	Friend Sub GetObjectTypeFromGridClick(ByRef Grid As RENVEVIAGrid, ByRef ObjectType As COMPDATA.objtypesEnum)

		'Based on tag (page description / page X gridX)
		If Grid.Name = "GRD_GSCGoals" Then
			ObjectType = COMPDATA.objtypesEnum.objtypeGSCGoal
		ElseIf Grid.Name = "GRD_GSCVariables" Then
			ObjectType = COMPDATA.objtypesEnum.objtypeGSCVariable
		ElseIf Grid.Name = "GRD_CostReport" Then
			ObjectType = COMPDATA.objtypesEnum.objtypeCostReport
		Else
			Select Case Grid.Tag
				Case FORMOutput.GridTagPipe
					ObjectType = COMPDATA.objtypesEnum.objtypePipe
				Case FORMOutput.GridTagPipeTransient
					ObjectType = COMPDATA.objtypesEnum.objtypePipeTransient
				Case FORMOutput.GridTagJctTransient
					ObjectType = COMPDATA.objtypesEnum.objtypeJctTransient
				Case FORMOutput.GridTagPipeHeatTransfer
					ObjectType = COMPDATA.objtypesEnum.objtypePipeHTOutput
				Case FORMOutput.GridTagForceSummary
				Case FORMOutput.GridTagPipeSlurry
					ObjectType = COMPDATA.objtypesEnum.objtypeSlurryOutput
				Case FORMOutput.GridTagPipeSlurryTransient
					ObjectType = COMPDATA.objtypesEnum.objtypeSlurryTransient
				Case FORMOutput.GridTagPipeMaxMinSummary
					ObjectType = COMPDATA.objtypesEnum.objtypePipeTransientMaxMin
				Case FORMOutput.GridTagPipeInternal
					ObjectType = COMPDATA.objtypesEnum.objtypePipeInternal
				Case FORMOutput.GridTagPipeOptimization
					ObjectType = COMPDATA.objtypesEnum.objtypeSizingSizingTable
				Case FORMOutput.GridTagPipeConstraints
					ObjectType = COMPDATA.objtypesEnum.objtypeSizingPipeDesignReq
				Case FORMOutput.GridTagPipeDatabaseSource
				Case FORMOutput.GridTagJctOptimization
				Case FORMOutput.GridTagJctConstraints(0)
					ObjectType = COMPDATA.objtypesEnum.objtypeSizingJctDesignReq
				Case FORMOutput.GridTagJctConstraints(JunctionTypeEnum.PUMP)
					ObjectType = COMPDATA.objtypesEnum.objtypeSizingPumpDesignReq
				Case FORMOutput.GridTagJctConstraints(JunctionTypeEnum.CONTROL_VALVE)
					ObjectType = COMPDATA.objtypesEnum.objtypeSizingControlValveDesignReq
				Case FORMOutput.GridTagJctDatabaseSource
				Case FORMOutput.GridTagJct
					ObjectType = COMPDATA.objtypesEnum.objtypeJct
				Case Else
					For i As Integer = 1 To 29
						If FORMOutput(i) = Grid.Tag Then
							ObjectType = COMPDATA.objtypesEnum.objtypeJct
							Exit For
						End If
					Next
					If ObjectType = COMPDATA.objtypesEnum.objtypeBoth Then
						For i As Integer = 1 To 11
							If FORMOutput.GridTagSummary(i) = Grid.Tag Then
								Select Case i
									Case 1
										ObjectType = COMPDATA.objtypesEnum.objtypePumpSummary
									Case 3
										ObjectType = COMPDATA.objtypesEnum.objtypeValveSummary
									Case 5
										ObjectType = COMPDATA.objtypesEnum.objtypeHexSummary
									Case 7
										ObjectType = COMPDATA.objtypesEnum.objtypeTankSummary
									Case 2
										ObjectType = COMPDATA.objtypesEnum.objtypePumpTransient
									Case 4
										ObjectType = COMPDATA.objtypesEnum.objtypeValveTransient
									Case 6
										ObjectType = COMPDATA.objtypesEnum.objtypeHexTransient
									Case 8
										ObjectType = COMPDATA.objtypesEnum.objtypeTankTransient
								End Select
							End If
						Next
					End If
			End Select
		End If

	End Sub

	''' <summary>
	''' Picks the display order and parameter list for the object type and returns the display
	''' order. For GSC goals and variables, ParameterID comes from the GSCManager entry at the
	''' clicked row; row 0 exits early and leaves ParameterID unchanged. Sizing design-requirement
	''' types set ParameterID to 0. For the remaining types, ParameterID becomes the ParamID of the
	''' display entry whose grid column matches the clicked column.
	''' </summary>
	Friend Function GetParameterIDFromGridClick(ByRef QuickGrid As RENVEVIAGrid, ByRef ObjectType As COMPDATA.objtypesEnum, ByRef ParameterID As Integer) As COMPDATA.OutputDisplayStruct()
		Dim JctPipeNum As Integer
		'figure out which objectType is being right clicked, and
		'determine what line the user right clicked on to find the
		'name of the parameter
		Dim DisplayOrder() As COMPDATA.OutputDisplayStruct
		Dim OutputParams() As COutputParam
		Dim ColumnAdder As Integer = 0

		Select Case ObjectType
			Case COMPDATA.objtypesEnum.objtypePipe
				DisplayOrder = COMPDATA.OutputData.DisplayOrderPipe
				OutputParams = COMPDATA.PipeOutputParams
			Case COMPDATA.objtypesEnum.objtypePipeHTOutput
				DisplayOrder = COMPDATA.OutputData.DisplayOrderPipeHT
				OutputParams = COMPDATA.PipeHTOutputParams
				' With the diagnostic column shown, every parameter column in this grid sits one
				' place further right, so ColumnAdder shifts the comparison below by one.
				If COMPDATA.OutputData.ShowResultsDiagCol = 1 Then
					ColumnAdder = 1
				End If
			Case COMPDATA.objtypesEnum.objtypePipeInternal
				DisplayOrder = COMPDATA.OutputData.DisplayOrderPipeInternal
				OutputParams = COMPDATA.PipeInternalParams
			Case COMPDATA.objtypesEnum.objtypeJct
				DisplayOrder = COMPDATA.OutputData.DisplayOrderJct
				OutputParams = COMPDATA.JctOutputParams
			Case COMPDATA.objtypesEnum.objtypePumpSummary
				DisplayOrder = COMPDATA.OutputData.DisplayOrderPumpSum
				OutputParams = COMPDATA.PumpSumOutputParams
				If COMPDATA.OutputData.ShowResultsDiagCol = 1 Then
					ColumnAdder = 1
				End If
			Case COMPDATA.objtypesEnum.objtypeValveSummary
				DisplayOrder = COMPDATA.OutputData.DisplayOrderValveSum
				OutputParams = COMPDATA.ValveSumOutputParams
			Case COMPDATA.objtypesEnum.objtypeHexSummary
				DisplayOrder = COMPDATA.OutputData.DisplayOrderHexSum
				OutputParams = COMPDATA.HexSumOutputParams
			Case COMPDATA.objtypesEnum.objtypeTankSummary
				DisplayOrder = COMPDATA.OutputData.DisplayOrderTankSum
				OutputParams = COMPDATA.TankSumOutputParams
			Case COMPDATA.objtypesEnum.objtypeGSCGoal
				Dim i As Integer
				Dim goalValueUnits As String

				' The row is used directly as a GoalObj index, so grid row n must be goal n.
				i = QuickGrid.MouseDownRow
				If i = 0 Then
					Exit Select
				End If

				goalValueUnits = GlobalMod.GSCManager.GoalObj(i).GoalValueUnits
				ParameterID = GlobalMod.GSCManager.GoalObj(i).ParameterType

			Case COMPDATA.objtypesEnum.objtypeGSCVariable
				Dim variableValueUnits As String
				Dim i As Integer
				Dim objectIndex As Integer
				Dim variableValue As Single
				i = QuickGrid.MouseDownRow

				If i = 0 Then
					Exit Select
				End If
				'Assumes sorted grid
				ParameterID = GlobalMod.GSCManager.VariableObj(i).ParameterType
				Select Case GlobalMod.GSCManager.VariableObj(i).ObjectType
					Case 0 'Pipe variable
						objectIndex = WORKMOD.PipeIndexFromTag(GlobalMod.GSCManager.VariableObj(i).ObjectTag)
						PipeObj(objectIndex).GetSolverValueInUserUnits(solverValueTypeEnum.solverValueTypeGSC, ParameterID, variableValueUnits, variableValue)

					Case Else 'Junction
						objectIndex = WORKMOD.JctIndexFromTag(GlobalMod.GSCManager.VariableObj(i).ObjectTag)
						JctObj(objectIndex).GetSolverValueInUserUnits(solverValueTypeEnum.solverValueTypeGSC, ParameterID, variableValueUnits, variableValue)
				End Select

			Case COMPDATA.objtypesEnum.objtypeCostReport
				DisplayOrder = COMPDATA.OutputData.DisplayOrderCostReport
				OutputParams = COMPDATA.CostReportOutputParams

			Case COMPDATA.objtypesEnum.objtypeSizingPipeDesignReq,
				COMPDATA.objtypesEnum.objtypeSizingJctDesignReq,
				COMPDATA.objtypesEnum.objtypeSizingPumpDesignReq,
				COMPDATA.objtypesEnum.objtypeSizingControlValveDesignReq
				ParameterID = 0
				OutputParams = COMPDATA.CostReportOutputParams
			Case COMPDATA.objtypesEnum.objtypeSizingSizingTable
				DisplayOrder = COMPDATA.OutputData.DisplayOrderPipeOpt
				OutputParams = COMPDATA.PipeOptOutputParams
		End Select

		'get the parameterID from display order that matches the
		'grid column that the user right clicked on
		If ObjectType = COMPDATA.objtypesEnum.objtypeGSCVariable Or ObjectType = COMPDATA.objtypesEnum.objtypeGSCGoal Or ObjectType = COMPDATA.objtypesEnum.objtypeSizingPipeDesignReq Or ObjectType = COMPDATA.objtypesEnum.objtypeSizingJctDesignReq Or ObjectType = COMPDATA.objtypesEnum.objtypeSizingPumpDesignReq Or ObjectType = COMPDATA.objtypesEnum.objtypeSizingControlValveDesignReq Then
			'We are not actually extracting a parameter ID from the grid.
			'The ParameterID is either from the GSC Variable or Objective, or we have
			'a function called from FORMSELECT so don't worry about the grid.
		Else
			If DisplayOrder Is Nothing = False Then
				Dim column As Integer

				' Index 0 is skipped. With GridColumn 4 and ColumnAdder 1, a click on column 5
				' selects that entry.
				For i As Integer = 1 To (DisplayOrder.Length - 1)
					Dim DisplayItem As COMPDATA.OutputDisplayStruct = DisplayOrder(i)
					JctPipeNum = Integer.MinValue
					If ObjectType <> COMPDATA.objtypesEnum.objtypePipeTransientMaxMin Then
						JctPipeNum = QuickGrid.MouseDownCol
					Else
						' For max/min grids, an entry owns the columns from its TransMaxMinGridCol
						' up to the next later entry with a positive TransMaxMinGridCol. With 3
						' and then 6, clicks on 3, 4 or 5 map to it. JctPipeNum is then set to
						' GridColumn so the equality test below succeeds.
						If DisplayOrder(i).TransMaxMinGridCol <> 0 Then
							Dim nextColumn As Integer = Integer.MinValue
							Dim k As Integer = i + 1

							Do While (k <> DisplayOrder.Length AndAlso nextColumn <= 0)
								nextColumn = DisplayOrder(k).TransMaxMinGridCol
								k += 1
							Loop

							' Reaching the end with only zeros after this entry makes its range
							' open-ended, up to the last grid column.
							If nextColumn = 0 Then
								nextColumn = Integer.MaxValue
							End If

							If (QuickGrid.MouseDownCol >= DisplayItem.TransMaxMinGridCol) And (QuickGrid.MouseDownCol < nextColumn) Then
								JctPipeNum = DisplayItem.GridColumn
							End If
						End If
					End If
					column = (DisplayItem.GridColumn + ColumnAdder)
					If column = JctPipeNum Then
						ParameterID = DisplayItem.ParamID
						Exit For
					End If
				Next

				For Each opp As COutputParam In OutputParams
					If opp IsNot Nothing Then
						If opp.ID = ParameterID Then Exit For
					End If
				Next
			End If
		End If

		' Nothing is returned for GSC, sizing design-requirement and unlisted types;
		' GetDisplayindex turns that into -1, so SetOutputGridNotes skips such grids.
		Return DisplayOrder

	End Function


End Class
