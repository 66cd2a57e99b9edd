' Lets the user narrow the category grids of pipe losses and keeps the counts and K totals built
' from them, and handles the form's buttons, component pictures and quantity edits. FilterGrid
' turns the ticked source boxes of one tab into a string of source letters and hands it to
' CommonControls.CollapseGridToUsed, then re-applies the type combo for the Valve and Other tabs.
' Deleting from the summary clears the matching grid cell and reruns the grid's after-edit logic
' before the summary is rebuilt. The arrays mvarCatCount and mvarTotalCatK are indexed by category
' tag and shared across methods. CalcTotalKInList fills them, and SumAllCategoryK adds them up.
' Option Compare Text makes the = and <> string tests here case-insensitive.
Option Compare Text

Imports EGIS.ModelCommon
Imports EGIS.PipingCalculation
Imports System.Math
Imports C1.Win.C1FlexGrid.Classic
Imports C1.Win.C1FlexGrid

Partial Friend Class AddLossPipeForm
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' The grid's Tag holds its category enum value, which picks the tab's checkboxes. Each ticked
	''' source box appends that source's letter, so with User and Crane ticked the string holds two
	''' letters, and with none ticked it stays empty.
	''' </summary>
	Private Sub FilterGrid(ByRef LocalGrid As C1FlexGridClassic) 'filter bends grid
		' Passes in Local Grid to indicate which grid to filter
		If EXE_Mode Then On Error Resume Next

		Dim FilterType As String = ""
		' -1 is passed on unless the tab's favorites box is ticked, in which case 3 is passed to
		' the collapse routine.
		Dim ShowTypeValue As Integer = -1

		Select Case LocalGrid.Tag
			Case CAddLoss.addlossCatEnum.addlossCatElbow
				If CHK_Bend_User.CheckState = CheckState.Checked Then FilterType = FilterType & COMPDATA.AddLossMgr.GetSourceLetterFromNumber(CAddLoss.addlossSourceEnum.addlossSourceUser)
				If CHK_Bend_Crane.CheckState = CheckState.Checked Then FilterType = FilterType & COMPDATA.AddLossMgr.GetSourceLetterFromNumber(CAddLoss.addlossSourceEnum.addlossSourceCrane)
				If CHK_Bend_Darby3K.CheckState = CheckState.Checked Then FilterType = FilterType & COMPDATA.AddLossMgr.GetSourceLetterFromNumber(CAddLoss.addlossSourceEnum.addlossSourceDarby3K)

				If CHK_ShowFavorites_Bend.CheckState = CheckState.Checked Then
					ShowTypeValue = 3
				End If

			Case CAddLoss.addlossCatEnum.addlossCatValve
				If CHK_Valve_User.CheckState = CheckState.Checked Then FilterType = FilterType & COMPDATA.AddLossMgr.GetSourceLetterFromNumber(CAddLoss.addlossSourceEnum.addlossSourceUser)
				If CHK_Valve_Crane.CheckState = CheckState.Checked Then FilterType = FilterType & COMPDATA.AddLossMgr.GetSourceLetterFromNumber(CAddLoss.addlossSourceEnum.addlossSourceCrane)
				If CHK_Valve_Idelchik.CheckState = CheckState.Checked Then FilterType = FilterType & COMPDATA.AddLossMgr.GetSourceLetterFromNumber(CAddLoss.addlossSourceEnum.addlossSourceIdelchik)
				If CHK_Valve_Miller.CheckState = CheckState.Checked Then FilterType = FilterType & COMPDATA.AddLossMgr.GetSourceLetterFromNumber(CAddLoss.addlossSourceEnum.addlossSourceMiller)
				If CHK_Valve_Darby3K.CheckState = CheckState.Checked Then FilterType = FilterType & COMPDATA.AddLossMgr.GetSourceLetterFromNumber(CAddLoss.addlossSourceEnum.addlossSourceDarby3K)
				If CHK_ShowFavorites_Valve.CheckState = CheckState.Checked Then
					ShowTypeValue = 3
				End If

			Case CAddLoss.addlossCatEnum.addlossCatChkValve
				If CHK_CheckValve_User.CheckState = CheckState.Checked Then FilterType = FilterType & COMPDATA.AddLossMgr.GetSourceLetterFromNumber(CAddLoss.addlossSourceEnum.addlossSourceUser)
				If CHK_CheckValve_Crane.CheckState = CheckState.Checked Then FilterType = FilterType & COMPDATA.AddLossMgr.GetSourceLetterFromNumber(CAddLoss.addlossSourceEnum.addlossSourceCrane)
				If CHK_CheckValve_Idelchik.CheckState = CheckState.Checked Then FilterType = FilterType & COMPDATA.AddLossMgr.GetSourceLetterFromNumber(CAddLoss.addlossSourceEnum.addlossSourceIdelchik)
				If CHK_CheckValve_Miller.CheckState = CheckState.Checked Then FilterType = FilterType & COMPDATA.AddLossMgr.GetSourceLetterFromNumber(CAddLoss.addlossSourceEnum.addlossSourceMiller)
				If CHK_CheckValve_Darby3K.CheckState = CheckState.Checked Then FilterType = FilterType & COMPDATA.AddLossMgr.GetSourceLetterFromNumber(CAddLoss.addlossSourceEnum.addlossSourceDarby3K)
				If CHK_ShowFavorites_CheckValve.CheckState = CheckState.Checked Then
					ShowTypeValue = 3
				End If

			Case CAddLoss.addlossCatEnum.addlossCatOrifice
				If CHK_Orifice_User.CheckState = CheckState.Checked Then FilterType = FilterType & COMPDATA.AddLossMgr.GetSourceLetterFromNumber(CAddLoss.addlossSourceEnum.addlossSourceUser)
				If CHK_Orifice_Crane.CheckState = CheckState.Checked Then FilterType = FilterType & COMPDATA.AddLossMgr.GetSourceLetterFromNumber(CAddLoss.addlossSourceEnum.addlossSourceCrane)
				If CHK_Orifice_Idelchik.CheckState = CheckState.Checked Then FilterType = FilterType & COMPDATA.AddLossMgr.GetSourceLetterFromNumber(CAddLoss.addlossSourceEnum.addlossSourceIdelchik)
				If CHK_Orifice_Miller.CheckState = CheckState.Checked Then FilterType = FilterType & COMPDATA.AddLossMgr.GetSourceLetterFromNumber(CAddLoss.addlossSourceEnum.addlossSourceMiller)
				If CHK_ShowFavorites_Orifice.CheckState = CheckState.Checked Then
					ShowTypeValue = 3
				End If

			Case CAddLoss.addlossCatEnum.addlossCatEntExit
				If CHK_Entrance_User.CheckState = CheckState.Checked Then FilterType = FilterType & COMPDATA.AddLossMgr.GetSourceLetterFromNumber(CAddLoss.addlossSourceEnum.addlossSourceUser)
				If CHK_Entrance_Crane.CheckState = CheckState.Checked Then FilterType = FilterType & COMPDATA.AddLossMgr.GetSourceLetterFromNumber(CAddLoss.addlossSourceEnum.addlossSourceCrane)
				If CHK_ShowFavorites_Entrance.CheckState = CheckState.Checked Then
					ShowTypeValue = 3
				End If

			Case CAddLoss.addlossCatEnum.addlossCatOther
				If CHK_Other_User.CheckState = CheckState.Checked Then FilterType = FilterType & COMPDATA.AddLossMgr.GetSourceLetterFromNumber(CAddLoss.addlossSourceEnum.addlossSourceUser)
				If CHK_Other_Idelchik.CheckState = CheckState.Checked Then FilterType = FilterType & COMPDATA.AddLossMgr.GetSourceLetterFromNumber(CAddLoss.addlossSourceEnum.addlossSourceIdelchik)
				If CHK_Other_Miller.CheckState = CheckState.Checked Then FilterType = FilterType & COMPDATA.AddLossMgr.GetSourceLetterFromNumber(CAddLoss.addlossSourceEnum.addlossSourceMiller)
				If CHK_ShowFavorites_Other.CheckState = CheckState.Checked Then
					ShowTypeValue = 3
				End If

			Case CAddLoss.addlossCatEnum.addlossCatFlange
				If CHK_Flange_User.CheckState = CheckState.Checked Then FilterType = FilterType & COMPDATA.AddLossMgr.GetSourceLetterFromNumber(CAddLoss.addlossSourceEnum.addlossSourceUser)
				If CHK_Flange_Other.CheckState = CheckState.Checked Then FilterType = FilterType & COMPDATA.AddLossMgr.GetSourceLetterFromNumber(CAddLoss.addlossSourceEnum.addlossSourceOther)
				If CHK_ShowFavorites_Flange.CheckState = CheckState.Checked Then
					ShowTypeValue = 3
				End If

		End Select

		' Do Filter by showing only lines that match filter types, only collapse rows if appropriate
		' collapses all but first three column headings that are frozen
		CommonControls.CollapseGridToUsed(LocalGrid, 3, 0, FilterType, 0, ShowTypeValue)
		' The Other and Valve tabs also have a type combo, so their change handlers are called
		' again with the current combo to layer that selection over the source filter just
		' applied.
		Select Case LocalGrid.Tag
			Case CAddLoss.addlossCatEnum.addlossCatOther
				CMB_OtherTypes_SelectedIndexChanged(CMB_OtherTypes, New System.EventArgs())

			Case CAddLoss.addlossCatEnum.addlossCatValve
				CMB_ValveTypes_SelectedIndexChanged(CMB_ValveTypes, New System.EventArgs())
		End Select

	End Sub

	''' <summary>
	''' Row 0 is the heading, so counting starts at row 1. A row counts when column 1 is non-empty;
	''' for example, three filled rows store 3 at mvarCatCount(Tag). The old count is zeroed first
	''' so repeated calls don't accumulate.
	''' </summary>
	Private Sub RecalcCount(ByRef LocalGrid As C1FlexGridClassic)
		Dim CatTag As Integer = LocalGrid.Tag
		Dim Row As Integer

		mvarCatCount(CatTag) = 0

		With LocalGrid
			For Row = 1 To .Rows - 1
				If Not String.IsNullOrEmpty(.TextMatrix(Row, 1)) Then
					mvarCatCount(CatTag) = mvarCatCount(CatTag) + 1
				End If
			Next
		End With

	End Sub

	''' <summary>
	''' RowData carries a leading marker letter. Rows starting with "i" or containing "s" are
	''' skipped, and only rows starting with "t" are shown or collapsed. The last character is read
	''' as the row's type, so "t…2" stays open only when ShowTypeValue is 2. A value of 0 opens
	''' every "t" row.
	''' </summary>
	Private Sub ShowTypesFromCombo(ByRef LocalGrid As C1FlexGridClassic, ByRef ShowTypeValue As Integer)

		Dim Row As Integer
		' Data rows start at 1, so 0 means no matching row has been found yet.
		Dim FirstRowShown As Integer = 0 'at start set first row to show as zero

		With LocalGrid
			For Row = 1 To .Rows - 1
				If .RowData(Row).Substring(0, 1) <> "i" AndAlso .RowData(Row).IndexOf("s") < 0 Then ' if category follows a section
					If .RowData(Row).Substring(0, 1) = "t" Then 'This section to select categories based on favorite type selected in combo box
						If ShowTypeValue = 0 Then 'if zero, show all rows
							.IsCollapsed(Row) = False
						Else
							'show only rows that match
							If CommonNumbers.CInteger(CommonStrings.RightX(.RowData(Row), 1), False) = ShowTypeValue Then
								.IsCollapsed(Row) = False
								If FirstRowShown = 0 Then FirstRowShown = Row
							Else
								.IsCollapsed(Row) = True
							End If
						End If
					End If
				End If
			Next

			' The grid scrolls to the first matching row. When ShowTypeValue is 0 nothing is
			' recorded, so the scroll position is kept.
			If FirstRowShown > 0 Then
				.TopRow = FirstRowShown
			End If
		End With

	End Sub

	Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click
		' Cancelled is set before Close so code reading the form after it closes can tell the user
		' backed out. The tab is then reset to the first page for the next showing.
		Cancelled = True
		Me.Close()
		TAB_Losses.SelectedIndex = 0
		FORMMDI.BringToFront()
	End Sub

	Private Sub BTN_Clear_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Clear.Click
		' With nothing in the summary and no additional loss typed, the method returns without
		' asking.
		If LST_Summary.AFTList.Count = 0 And String.IsNullOrEmpty(TXT_AdditionalLoss.Text) Then Exit Sub
		Dim Response As DialogResult = COMMON.ShowMessage("Are you sure you want to clear all loss information?", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
		If Response = Windows.Forms.DialogResult.Yes Then
			ClearPreviousLists()
		End If
	End Sub


	''' <summary>
	''' The summary value encodes where the item lives. Values below -9000 are area changes, and
	''' subtracting ACStartTag gives a 1-based position in LST_PipeLosses, hence the -1. Values of 0
	''' or more index the loss manager. Values in between remove nothing but still reload the
	''' summary.
	''' </summary>
	Private Sub BTN_DeleteSummary_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_DeleteSummary.Click
		If EXE_Mode Then On Error Resume Next

		Dim RefNumber As Integer = LST_Summary.AFTListSelectedValue
		Dim LossCategory As CAddLoss.addlossCatEnum
		If RefNumber < -9000 Then 'it a pipe area change
			Dim PipeListIndex As Integer = RefNumber - ACStartTag
			LST_PipeLosses.AFTList.RemoveAt(PipeListIndex - 1)
			' Area changes keep their total and count in slot 0 of the shared arrays and on their
			' own label.
			CalcTotalKInList(LST_PipeLosses, LBL_TotalK_AreaChanges, mvarTotalCatK(0), mvarCatCount(0))

		ElseIf RefNumber >= 0 Then
			' The category stored on the manager's item decides which grid and total label to
			' update. The grid path recalculates totals through the after-edit handler.
			LossCategory = COMPDATA.AddLossMgr.AddLossItem(RefNumber).Category
			Select Case LossCategory
				Case CAddLoss.addlossCatEnum.addlossCatElbow
					DeleteLossItemFromGrid(GRD_AddLoss_Bends, LBL_TotalK_Bends, RefNumber)

				Case CAddLoss.addlossCatEnum.addlossCatValve
					DeleteLossItemFromGrid(GRD_AddLoss_Valves, LBL_TotalK_Valves, RefNumber)

				Case CAddLoss.addlossCatEnum.addlossCatChkValve
					DeleteLossItemFromGrid(GRD_AddLoss_CheckValves, LBL_TotalK_CheckValves, RefNumber)

				Case CAddLoss.addlossCatEnum.addlossCatOrifice
					DeleteLossItemFromGrid(GRD_AddLoss_Orifices, LBL_TotalK_Orifices, RefNumber)

				Case CAddLoss.addlossCatEnum.addlossCatEntExit
					DeleteLossItemFromGrid(GRD_AddLoss_EntranceExits, LBL_TotalK_EntranceExits, RefNumber)

				Case CAddLoss.addlossCatEnum.addlossCatOther
					DeleteLossItemFromGrid(GRD_AddLoss_Others, LBL_TotalK_Others, RefNumber)

				Case CAddLoss.addlossCatEnum.addlossCatFlange
					DeleteLossItemFromGrid(GRD_AddLoss_Flanges, LBL_TotalK_Flanges, RefNumber)

			End Select
		End If
		' The summary is rebuilt on every path, so it reflects whatever was removed above.
		LoadSummaryData()

	End Sub

	''' <summary>
	''' Item rows carry RowData of "i" followed by the manager index, so "i12" matches LossIndex 12.
	''' Clearing column 1 and running the grid's after-edit handler makes the removal go through the
	''' same path as a user blanking the cell, which updates the label. The loop continues past a
	''' match, so every matching row is cleared.
	''' </summary>
	Private Sub DeleteLossItemFromGrid(LocalGrid As C1FlexGridClassic, LocalLabel As Label, LossIndex As Integer)
		Dim Row As Integer
		With LocalGrid
			For Row = 1 To .Rows - 1
				If .RowData(Row).Substring(0, 1) = "i" Then
					If CommonNumbers.CInteger(.RowData(Row).Substring(1), False) = LossIndex Then
						.TextMatrix(Row, 1) = ""
						Me.AddLoss_Grids_AfterEdit(LocalGrid, LocalLabel)
					End If
				End If
			Next
		End With

	End Sub

	Private Sub BTN_Editor_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Editor.Click
		' The editor is shown modally and disposed once it closes, since ShowDialog leaves the
		' form undisposed.
		Dim MyForm As New AddLossEditForm
		MyForm.ShowDialog()
		MyForm.Dispose()
	End Sub

	Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click
		Dialog.Get_Help(501)
	End Sub

	Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click

		If EXE_Mode Then On Error Resume Next
		' The losses are transferred before the result is set and the form closes, so the caller
		' sees the transferred data once OK is returned.
		TransferAddLoss()
		Me.DialogResult = Windows.Forms.DialogResult.OK
		Me.Close()
		TAB_Losses.SelectedIndex = 0
	End Sub

	''' <summary>
	''' Sums slots 0 through 7 of mvarTotalCatK and adds the typed additional loss only when it is
	''' above zero. For example, totals of 1.5 and 0.5 with "2" typed give 4.0, and the same totals
	''' with "-1" typed give 2.0.
	''' </summary>
	Private Function SumAllCategoryK() As Single

		If EXE_Mode Then On Error Resume Next

		Dim i As Integer
		Dim KSum As Single = 0

		For i = 0 To 7
			KSum = KSum + mvarTotalCatK(i)
		Next

		If CommonNumbers.CSingle(TXT_AdditionalLoss.Text, False, False) > 0 Then
			KSum = KSum + CommonNumbers.CSingle(TXT_AdditionalLoss.Text, False, False)
		End If

		Return KSum
	End Function

	''' <summary>
	''' Each entry adds quantity times K. For example, quantity 2 at K 0.3 plus quantity 1 at K 0.5
	''' gives 1.1, shown as "1.1", and an empty list shows "0.0". The count is the number of
	''' entries, not the summed quantities. TempTotal and LocalCount are ByRef, so the caller's
	''' array elements receive the results.
	''' </summary>
	Private Sub CalcTotalKInList(ByRef List1 As AFTListBox, ByRef Label1 As Label, ByRef TempTotal As Single, ByRef LocalCount As Integer)

		Dim TotalK As Single = 0
		LocalCount = 0

		For i As Integer = 0 To List1.Items.Count - 1
			'this code multiplies the K by the quanitity
			TotalK = TotalK + PIPEMod.GetQuantity(List1, i) * Get_K(List1, i)
			LocalCount = LocalCount + 1
		Next

		Label1.Text = Format(TotalK, "0.0#")
		TempTotal = TotalK
	End Sub

	Private Sub ChangeImage(ByVal RefNumber As Integer, ByRef LossCategory As Integer)

		If EXE_Mode Then On Error Resume Next

		Dim SubIndex As Integer

		' The third digit of the reference number picks the picture within a category. For
		' example, 1203 gives SubIndex 0 and 1213 gives 1. Numbers below 10 leave SubIndex at 0.
		If RefNumber >= 10 Then
			SubIndex = CInteger(ToSTR(RefNumber).Substring(2, 1), False)
		End If

		Select Case LossCategory
			Case 0
				' Area changes use the reference number itself as the index into the image list.
				IMG_Component_AreaChanges.Image = IML_AreaChange.Images(RefNumber)

			Case 1
				If SubIndex = 0 Then IMG_Component_Bends.Image = My.Resources.fADDLOSS_BENDS_STANDARD
				If SubIndex = 1 Then IMG_Component_Bends.Image = My.Resources.fADDLOSS_BENDS_MITRE
				If SubIndex > 1 Then IMG_Component_Bends.Image = My.Resources.fADDLOSS_BENDS_SMOOTH

			Case 2
				If SubIndex = 0 Then IMG_Component_Valves.Image = My.Resources.fADDLOSS_VALVE_ANGLE
				If SubIndex = 1 Then IMG_Component_Valves.Image = My.Resources.fADDLOSS_VALVE_BALL
				If SubIndex = 2 Then IMG_Component_Valves.Image = My.Resources.fADDLOSS_VALVE_BUTTERFLY
				If SubIndex = 3 Then IMG_Component_Valves.Image = My.Resources.fADDLOSS_VALVE_CYLINDRICAL
				If SubIndex = 4 Then IMG_Component_Valves.Image = My.Resources.fADDLOSS_VALVE_GATE
				If SubIndex = 5 Then IMG_Component_Valves.Image = My.Resources.fADDLOSS_VALVE_GLOBE
				If SubIndex = 6 Then IMG_Component_Valves.Image = My.Resources.fADDLOSS_VALVE_PLUG
				If SubIndex = 7 Then IMG_Component_Valves.Image = My.Resources.fADDLOSS_VALVE_POPPET
				If SubIndex > 7 Then IMG_Component_Valves.Image = My.Resources.fADDLOSS_VALVE_THREEWAY

			Case 3
				If SubIndex = 0 Then IMG_Component_CheckValves.Image = My.Resources.fADDLOSS_CHKVALVE_SWING
				If SubIndex = 1 Then IMG_Component_CheckValves.Image = My.Resources.fADDLOSS_CHKVALVE_LIFT
				If SubIndex = 2 Then IMG_Component_CheckValves.Image = My.Resources.fADDLOSS_CHKVALVE_TILTINGDISC
				If SubIndex >= 3 Then IMG_Component_CheckValves.Image = My.Resources.fADDLOSS_CHKVALVE_STOPCHK


			Case 4
				If SubIndex = 0 Then IMG_Component_Orifices.Image = My.Resources.fADDLOSS_ORIFICE_SHORT
				If SubIndex >= 1 Then IMG_Component_Orifices.Image = My.Resources.fADDLOSS_ORIFICE_LONG

			Case 5
				If SubIndex = 0 Then IMG_Component_EntranceExits.Image = My.Resources.fADDLOSS_ENTRANCE
				If SubIndex >= 1 Then IMG_Component_EntranceExits.Image = My.Resources.fADDLOSS_EXIT

			Case 6
				If SubIndex = 0 Then IMG_Component_Others.Image = My.Resources.fADDLOSS_OTHER_FLOMETER_ORIFICE
				' The reference-number ranges always assign an image, including through Case Else,
				' so they replace whatever the SubIndex test above set. For example, 601050 shows
				' the honeycomb picture.
				Select Case RefNumber
					Case 600001 To 600006
						'flowmeters - orifice
						IMG_Component_Others.Image = My.Resources.fADDLOSS_OTHER_FLOMETER_ORIFICE
						'flowmeters - nozzle
					Case 600007 To 600011
						IMG_Component_Others.Image = My.Resources.fADDLOSS_OTHER_FLOMETER_NOZZLE
						'flowmeters - venturi
					Case 600012 To 600021
						IMG_Component_Others.Image = My.Resources.fADDLOSS_OTHER_FLOMETER_VENTURI
						'flowmeters - dall Tube
					Case 600022 To 600024
						IMG_Component_Others.Image = My.Resources.fADDLOSS_OTHER_FLOMETER_DALLTUBE
						'honeycomb
					Case 601000 To 601099
						IMG_Component_Others.Image = My.Resources.fADDLOSS_OTHER_HONEYCOMB
						'screen
					Case 602000 To 602099
						IMG_Component_Others.Image = My.Resources.fADDLOSS_OTHER_SCREEN
						'thrutee
					Case 603001
						IMG_Component_Others.Image = My.Resources.fADDLOSS_OTHER_THRUTEE
						'branchtee
					Case 603002
						IMG_Component_Others.Image = My.Resources.fADDLOSS_OTHER_BRANCHTEE
					Case Else
						IMG_Component_Others.Image = My.Resources.fADDLOSS_OTHER_FLOMETER_DALLTUBE
				End Select

		End Select

		' Visibility follows the selected tab rather than LossCategory. The Flanges tab has no
		' component picture, so it leaves everything unchanged.
		Select Case TAB_Losses.SelectedIndex
			Case TAB_Losses.TabPages.IndexOf(TAB_AreaChanges)
				IMG_Component_AreaChanges.Visible = True
			Case TAB_Losses.TabPages.IndexOf(TAB_Valves)
				IMG_Component_Valves.Visible = True
			Case TAB_Losses.TabPages.IndexOf(TAB_Bends)
				IMG_Component_Bends.Visible = True
			Case TAB_Losses.TabPages.IndexOf(TAB_CheckValves)
				IMG_Component_CheckValves.Visible = True
			Case TAB_Losses.TabPages.IndexOf(TAB_EntranceExits)
				IMG_Component_EntranceExits.Visible = True
			Case TAB_Losses.TabPages.IndexOf(TAB_Flanges)
				Exit Select
			Case TAB_Losses.TabPages.IndexOf(TAB_Orifices)
				IMG_Component_Orifices.Visible = True
			Case TAB_Losses.TabPages.IndexOf(TAB_Others)
				IMG_Component_Others.Visible = True
		End Select
	End Sub

	''' <summary>
	''' Entries are tab-separated text, and only entries with exactly three fields are rewritten,
	''' with the third field replaced by the trimmed new quantity. For example,
	''' "A&lt;tab&gt;B&lt;tab&gt;1" with " 4 " becomes "A&lt;tab&gt;B&lt;tab&gt;4". Entries with any
	''' other field count are left as they are.
	''' </summary>
	Private Sub ChngQuantity(ByRef List1 As AFTListBox, ByVal NewQuantity As String)

		Dim x As Integer
		Dim Result() As String
		Dim NewText As String

		' Return if no items selected
		If List1.SelectedIndex < 0 Then Exit Sub

		Dim OldText As String = List1.AFTListSelectedNameText
		' The position is found by looking up the selected entry's text, and the rewritten text is
		' written back at that position.
		x = List1.AFTListGetIndex(OldText)

		Result = OldText.Split(CChar(vbTab))
		If Result.Length = 3 Then
			' if three then quantity not blank and is in item
			NewText = Result(0) & vbTab & Result(1) & vbTab & NewQuantity.Trim
			List1.AFTListChangeNameText(x, NewText)
		End If

	End Sub


End Class
