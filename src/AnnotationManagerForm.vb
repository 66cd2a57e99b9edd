' Shows every annotation in COMPDATA.AnnotationMgr as one row of an eight-column grid whose first
' column is a checkbox, and lets the user hide, unhide, remove from the current scenario or delete
' the checked ones. Grid row N stands for annotation index N, so the buttons pass row numbers
' straight to the annotation manager. After each change the grid is rebuilt by calling SetupGrid
' and then LoadGrid(0), always in that order. In EXE_Mode, On Error Resume Next makes a failing
' statement fall through to the next one.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic
Imports ArrowViewer.UnitManager

Partial Friend Class AnnotationManagerForm
	Inherits System.Windows.Forms.Form

	Dim SelectedDynArray As CDynArray
	'------------------------------------------------------------------------------------
	'   AnnotationManagerForm:
	'               This form manages annotations for all scenarios.
	'------------------------------------------------------------------------------------
	'   User Action                         Response
	'               User starts this form.  This form loads the grid
	'------------------------------------------------------------------------------------


	Private Sub LoadGrid(ByRef AnnotNum As Integer)


		' With AnnotNum 0 every annotation is written; otherwise only row AnnotNum is. The rows
		' must already exist, so SetupGrid has to run first. For example, with 3 annotations, 0
		' fills rows 1 to 3 and 2 fills only row 2; with no annotations the loop from 1 to 0 does
		' nothing.
		If EXE_Mode Then On Error Resume Next

		Dim aCL, R As Integer
		Dim TempAnnot As CAnnotation

		If AnnotNum = 0 Then
			aCL = 1
			R = COMPDATA.AnnotationMgr.NumAnnotations
		Else
			aCL = AnnotNum
			R = AnnotNum
		End If

		With COMPDATA.AnnotationMgr

			For Rw As Integer = aCL To R

				TempAnnot = .Annotation(Rw)

				' A false flag writes nothing, so the cell keeps whatever it held before; these
				' columns are only right on rows that SetupGrid has just blanked.
				If TempAnnot.ShowText Then GRD_Annotations.TextMatrix(Rw, 1) = "X"

				If TempAnnot.ShowTextBox Then GRD_Annotations.TextMatrix(Rw, 2) = "X"

				If TempAnnot.ShowLine Then GRD_Annotations.TextMatrix(Rw, 3) = "X"

				' OwnerForm 1 with ShowOnVR gives "Both", 1 alone gives "Workspace", 2 gives
				' "Visual", and any other value leaves the cell empty.
				If TempAnnot.OwnerForm = 1 And TempAnnot.ShowOnVR Then
					GRD_Annotations.TextMatrix(Rw, 4) = "Both"
				ElseIf TempAnnot.OwnerForm = 1 Then
					GRD_Annotations.TextMatrix(Rw, 4) = "Workspace"
				ElseIf TempAnnot.OwnerForm = 2 Then
					GRD_Annotations.TextMatrix(Rw, 4) = "Visual"
				End If

				' Anchors 1 and 2 prefix the anchor object's tag, so AnchorType 2 with tag 7 shows
				' "P7"; an AnchorType outside 0 to 2 leaves the cell empty.
				If TempAnnot.AnchorType = 0 Then
					GRD_Annotations.TextMatrix(Rw, 5) = "Workspace"
				ElseIf TempAnnot.AnchorType = 1 Then
					GRD_Annotations.TextMatrix(Rw, 5) = "J" & ToSTR(TempAnnot.AnchorObjTag)
				ElseIf TempAnnot.AnchorType = 2 Then
					GRD_Annotations.TextMatrix(Rw, 5) = "P" & ToSTR(TempAnnot.AnchorObjTag)
				End If

				' Order matters: Hidden outranks everything, then ShowInAllScenarios. "Current"
				' needs exactly one shown scenario that is the current path under either kind 1 or
				' 2. A single scenario that is not current, or two or more scenarios, falls to
				' "Some", and zero gives "None".
				If TempAnnot.Hidden Then
					GRD_Annotations.TextMatrix(Rw, 6) = "Hidden"
				ElseIf TempAnnot.ShowInAllScenarios Then
					GRD_Annotations.TextMatrix(Rw, 6) = "All"
				ElseIf (TempAnnot.NumScenariosShown = 1) And (TempAnnot.IsAnnotationInScenario(1, COMPDATA.ScenarioMgr.CurrentPathName) Or _
				  TempAnnot.IsAnnotationInScenario(2, COMPDATA.ScenarioMgr.CurrentPathName)) Then
					  GRD_Annotations.TextMatrix(Rw, 6) = "Current"
				ElseIf TempAnnot.NumScenariosShown > 0 Then
					  GRD_Annotations.TextMatrix(Rw, 6) = "Some"
				Else
					GRD_Annotations.TextMatrix(Rw, 6) = "None"
				End If
				GRD_Annotations.TextMatrix(Rw, 7) = Clean_String(TempAnnot.Text)

				' Only checked marks are written here; every other row keeps the unchecked state
				' SetupGrid gave it.
				If TempAnnot.Selected Then
					GRD_Annotations.Cell(CellPropertySettings.flexcpChecked, Rw, 0, Rw, 0) = CellCheckedSettings.flexChecked
				End If

				TempAnnot = Nothing

			Next Rw

		End With

		' Column widths are fitted to the text just loaded, and the last column stretches to fill
		' the rest of the grid.
		With GRD_Annotations
			.AutoSizeMode = AutoSizeSettings.flexAutoSizeColWidth
			.ExtendLastCol = True
		End With

	End Sub

	''' <summary>
	''' Rebuilds the grid's shape: one header row plus one row per annotation, the header captions,
	''' and unchecked boxes in column 0. Any checks the user made are lost, so every caller follows
	''' this with LoadGrid(0).
	''' </summary>
	Private Sub SetupGrid()

		If EXE_Mode Then On Error Resume Next

		With GRD_Annotations

			.Cols = 8
			.FixedCols = 0
			.Rows = COMPDATA.AnnotationMgr.NumAnnotations + 1

			.Cell(CellPropertySettings.flexcpAlignment, 0, 0, 0, .Cols - 1) = AlignmentSettings.flexAlignCenterBottom

			.TextMatrix(0, 0) = "Select"
			If .Rows > 0 Then
				.Cell(CellPropertySettings.flexcpPictureAlignment, 1, 0, .Rows - 1, 0) = PictureAlignmentSettings.flexPicAlignCenterCenter
				.Cell(CellPropertySettings.flexcpChecked, 1, 0, .Rows - 1, 0) = CellCheckedSettings.flexUnchecked
				' Blanks the rows' text, so a rebuilt row keeps nothing of the annotation it held.
				.Cell(CellPropertySettings.flexcpText, 1, 1, .Rows - 1, .Cols - 1) = ""
			End If

			.TextMatrix(0, 1) = ("Show" & vbCrLf & "Text")
			.TextMatrix(0, 2) = ("Show" & vbCrLf & "Outline")
			.TextMatrix(0, 3) = ("Show" & vbCrLf & "Line")
			If .Rows > 0 Then .Cell(CellPropertySettings.flexcpAlignment, 1, 1, .Rows - 1, 3) = AlignmentSettings.flexAlignCenterBottom

			.TextMatrix(0, 4) = ("Shown" & vbCrLf & "On Form")
			.TextMatrix(0, 5) = ("Anchor" & vbCrLf & "Type")
			.TextMatrix(0, 6) = ("Shown In" & vbCrLf & "Scenario")
			.TextMatrix(0, 7) = ("Partial" & vbCrLf & "Text")
			If .Rows > 0 Then .Cell(CellPropertySettings.flexcpAlignment, 1, 4, .Rows - 1, 7) = AlignmentSettings.flexAlignLeftBottom

		End With

	End Sub

	''' <summary>
	''' Deletes every checked annotation after one Yes/No confirmation whose default button is No.
	''' With nothing checked, a warning is shown and nothing changes.
	''' </summary>
	Private Sub BTN_Delete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Delete.Click

		If EXE_Mode Then On Error Resume Next

		Dim SelectedAnnotCt, Rw As Integer
		Dim Response As System.Windows.Forms.DialogResult
		Dim Msg As String

		SelectedAnnotCt = 0

		With GRD_Annotations

			For Rw = 1 To .Rows - 1
				If .Cell(CellPropertySettings.flexcpChecked, Rw, 0, Rw, 0) = CellCheckedSettings.flexChecked Then SelectedAnnotCt = SelectedAnnotCt + 1
			Next Rw
		End With

		If SelectedAnnotCt = 0 Then
			ShowMessage("There are no annotations selected to delete.", MessageBoxButtons.OK, MessageBoxIcon.Warning, Me)
			Exit Sub
		ElseIf SelectedAnnotCt = 1 Then
			Response = ShowMessage("Are you sure you want to delete the selected annotation?", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, Me, , MessageBoxDefaultButton.Button2)
			If Response = Windows.Forms.DialogResult.No Then Exit Sub
		ElseIf SelectedAnnotCt > 1 Then
			Response = ShowMessage("Are you sure you want to delete the selected annotation?", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, Me, , MessageBoxDefaultButton.Button2)
			If Response = Windows.Forms.DialogResult.No Then Exit Sub
		End If

		With GRD_Annotations
			' Rows are visited from last to first. If removing annotation Rw renumbers the ones
			' after it, the lower rows still to be visited keep matching their annotations.
			For Rw = (.Rows - 1) To 1 Step -1
				If .Cell(CellPropertySettings.flexcpChecked, Rw, 0, Rw, 0) = CellCheckedSettings.flexChecked Then COMPDATA.AnnotationMgr.SwitchAndDeleteAnnotation(Rw, False, True)
			Next Rw
		End With

		' With annotations left, the grid is rebuilt from the manager; otherwise it is cut back to
		' the header row alone.
		If COMPDATA.AnnotationMgr.NumAnnotations > 0 Then
			SetupGrid()
			LoadGrid(0)
		Else
			GRD_Annotations.Rows = 1
		End If

	End Sub

	Private Sub BTN_Edit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Edit.Click

		If EXE_Mode Then On Error Resume Next


	End Sub

	Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click
		Call Get_Help(502)
	End Sub

	''' <summary>
	''' Flips Hidden on each checked annotation, so checked hidden and visible annotations swap
	''' states together. The rebuild afterwards clears the user's checks; only annotations whose
	''' Selected flag is set come back checked.
	''' </summary>
	Private Sub BTN_Hide_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Hide.Click

		If EXE_Mode Then On Error Resume Next

		Dim Rw As Integer
		Dim TempAnnot As CAnnotation

		With GRD_Annotations

			For Rw = 1 To .Rows - 1
				If .Cell(CellPropertySettings.flexcpChecked, Rw, 0, Rw, 0) = CellCheckedSettings.flexChecked Then
					TempAnnot = COMPDATA.AnnotationMgr.Annotation(Rw)
					With TempAnnot
						If .Hidden Then
							.Hidden = False
						Else
							.Hidden = True
						End If
					End With
					TempAnnot = Nothing
				End If
			Next Rw

		End With

		SetupGrid()
		LoadGrid(0)

	End Sub

	''' <summary>
	''' Sets ModelSavedFlag to modelNotSavedDoNotEraseOutput before closing. The other buttons have
	''' already changed the annotations directly, so nothing else is committed here.
	''' </summary>
	Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click

		GlobalMod.ModelSavedFlag = ModelSaveFlagEnum.modelNotSavedDoNotEraseOutput
		Me.Close()

	End Sub

	''' <summary>
	''' Unlike Delete, this asks for confirmation before checking whether any row is checked. For
	''' each checked row it removes the current scenario path from that annotation, then passes the
	''' row to SwitchAndDeleteAnnotation with both flags True.
	''' </summary>
	Private Sub BTN_RemoveScenario_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_RemoveScenario.Click

		If EXE_Mode Then On Error Resume Next

		Dim Response As System.Windows.Forms.DialogResult
		Dim Msg As String
		Dim Rw As Integer
		Dim TempAnnot As CAnnotation

		Response = ShowMessage("Are you sure you want to remove the selected annotations from the current scenario?", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, Me, , MessageBoxDefaultButton.Button2)
		If Response = Windows.Forms.DialogResult.No Then Exit Sub

		With GRD_Annotations

			For Rw = 1 To .Rows - 1
				If .Cell(CellPropertySettings.flexcpChecked, Rw, 0, Rw, 0) = CellCheckedSettings.flexChecked Then
					TempAnnot = COMPDATA.AnnotationMgr.Annotation(Rw)
					TempAnnot.RemoveScenario(COMPDATA.ScenarioMgr.CurrentPathName)
					COMPDATA.AnnotationMgr.SwitchAndDeleteAnnotation(Rw, True, True)
					TempAnnot = Nothing
				End If
			Next Rw
		End With

		SetupGrid()
		LoadGrid(0)

	End Sub

	''' <summary>
	''' F1 runs the Help button's handler directly, the same as clicking Help.
	''' </summary>
	Private Sub AnnotationManagerForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

		Dim KeyAscii As Integer = eventArgs.KeyCode
		Dim shift As Integer = eventArgs.KeyData \ &H10000

		If eventArgs.Modifiers = Keys.Control And eventArgs.KeyCode = Keys.K Then
			KeyAscii = 0
		ElseIf KeyAscii = System.Windows.Forms.Keys.F1 Then
			BTN_Help_Click(BTN_Help, New System.EventArgs())
			KeyAscii = 0
		End If

	End Sub

	''' <summary>
	''' SetFonts runs before error suppression is switched on, so a failure there is not skipped.
	''' The Edit and Delete buttons are hidden on every load.
	''' </summary>
	Private Sub AnnotationManagerForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

		SetFonts(Me)

		If EXE_Mode Then On Error Resume Next

		COMPDATA.ScenarioMgr.LoadScenariosIntoList(LST_Scenarios, 0)

		SetupGrid()
		LoadGrid(0)

		SizeGridGeneric(GRD_Annotations, 10, 0, False, False)

		BTN_Edit.Visible = False
		BTN_Delete.Visible = False

	End Sub

	''' <summary>
	''' A grid with one row holds only headers, so there is nothing to check; otherwise the whole
	''' checkbox column is set in one range assignment.
	''' </summary>
	Private Sub BTN_Select_All_Click(sender As Object, e As EventArgs) Handles BTN_Select_All.Click
		If GRD_Annotations.Rows = 1 Then Return

		GRD_Annotations.Cell(CellPropertySettings.flexcpChecked, 1, 0, GRD_Annotations.Rows - 1, 0) = CellCheckedSettings.flexChecked

	End Sub
	Private Sub BTN_Select_None_Click(sender As Object, e As EventArgs) Handles BTN_Select_None.Click
		If GRD_Annotations.Rows = 1 Then Return

		GRD_Annotations.Cell(CellPropertySettings.flexcpChecked, 1, 0, GRD_Annotations.Rows - 1, 0) = CellCheckedSettings.flexUnchecked

	End Sub
	''' <summary>
	''' Only cells that are exactly unchecked become checked; any other check state becomes
	''' unchecked.
	''' </summary>
	Private Sub BTN_Select_Invert_Click(sender As Object, e As EventArgs) Handles BTN_Select_Invert.Click
		Dim Rw As Integer

		If GRD_Annotations.Rows = 1 Then Return

		With GRD_Annotations
			For Rw = 1 To .Rows - 1
				If .Cell(CellPropertySettings.flexcpChecked, Rw, 0, Rw, 0) = CellCheckedSettings.flexUnchecked Then
					.Cell(CellPropertySettings.flexcpChecked, Rw, 0, Rw, 0) = CellCheckedSettings.flexChecked
				Else
					.Cell(CellPropertySettings.flexcpChecked, Rw, 0, Rw, 0) = CellCheckedSettings.flexUnchecked
				End If

			Next Rw
		End With


	End Sub

	Private Sub GRD_Annotations_BeforeRowColChange(sender As Object, e As RangeEventArgs) Handles GRD_Annotations.BeforeRowColChange
	End Sub

	''' <summary>
	''' A click on the checkbox column of a data row toggles that row's box; clicks on the header
	''' row or on other columns are ignored.
	''' </summary>
	Private Sub GRD_Annotations_Click(sender As Object, e As EventArgs) Handles GRD_Annotations.Click
		If GRD_Annotations.Col = 0 And GRD_Annotations.Row > 0 Then
			If GRD_Annotations.Cell(CellPropertySettings.flexcpChecked, GRD_Annotations.Row, GRD_Annotations.Col) = CellCheckedSettings.flexChecked Then
				GRD_Annotations.Cell(CellPropertySettings.flexcpChecked, GRD_Annotations.Row, 0) = CellCheckedSettings.flexUnchecked
			Else
				GRD_Annotations.Cell(CellPropertySettings.flexcpChecked, GRD_Annotations.Row, 0) = CellCheckedSettings.flexChecked
			End If
		End If

	End Sub

	Private Sub GRD_Annotations_RowColChange(sender As Object, e As EventArgs) Handles GRD_Annotations.RowColChange

	End Sub

	Private Sub GRD_Annotations_SizeChanged(sender As Object, e As EventArgs) Handles GRD_Annotations.SizeChanged

	End Sub

	''' <summary>
	''' Each wheel event scrolls five rows. Scrolling up happens only while TopRow is at least 1,
	''' and scrolling down only while the last row is still below the view, so TopRow 12 scrolled up
	''' becomes 7.
	''' </summary>
	Private Sub GRD_Annotations_MouseWheel(sender As Object, e As MouseEventArgs) Handles GRD_Annotations.MouseWheel
		With GRD_Annotations
			If (e.Delta > 0) And (.TopRow >= 1) Then
				.TopRow = .TopRow - 5
			ElseIf (e.Delta < 0) And (.BottomRow < .Rows - 1) Then
				.TopRow = .TopRow + 5
			End If
		End With
	End Sub
End Class
