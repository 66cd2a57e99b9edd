' Handles the user actions on the output preference form that choose, order and describe output
' parameters and that save, reset or reload the whole preference set. Several handlers reuse
' TBS_OutputType_Click to rebuild the shown-parameter grid for the current output type. Load
' handlers hold LoadFlag True around that call, so the reorder scroll handlers, which exit while
' it is set, stay idle. Save and load go through the shared OutputData: Transfer_OutputData(False)
' copies the form into it before writing, and LoadOutputData(False) copies it back after reading.
' Under Option Compare Text, string comparisons with = here ignore case.
Option Compare Text
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports C1.Win.C1FlexGrid
Partial Friend Class OutputPreferenceForm
	Inherits System.Windows.Forms.Form

	Private Sub TBS_OutputType_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TBS_OutputType.Click
		
		' Resets the grid to row 0 before LoadOutputTypeParams rebuilds the rows, so no data row
		' stays current during the reload. Select(-1, -1) at the end leaves no cell selected,
		' which matches the cleared description list.
		GRD_OutputTypeParamsShown.Row = 0
		WorkingOutputType = GetOutputType
		LoadOutputTypeParams(WorkingOutputType, True)
		LVW_OutParamDescription.Items.Clear() 'clear desciption
		GRD_OutputTypeParamsShown.Select(-1, -1)
	End Sub

    Private Sub TVW_OutputTypeParameters_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TVW_OutputTypeParameters.AfterSelect
        Dim SelectString As String
        Dim i As Integer
        Dim TargetID As Integer
        ' When EXE_Mode is set, any runtime error in this handler is skipped and execution
        ' continues with the next line.
        If EXE_Mode Then On Error Resume Next
        With Me.TVW_OutputTypeParameters
            If .SelectedNode Is Nothing Then GoTo EventExitSub
            With .SelectedNode
                ' Top-level nodes get -1 as their target. For a child node, the first character of
                ' its Tag is dropped and the rest is parsed as an integer, so a Tag of "x12" gives
                ' 12.
                If .Parent Is Nothing Then
                    TargetID = -1
                Else
                    SelectString = CStr(.Tag) 'node keys are named according to the value
                    SelectString = Mid(SelectString, 2)
                    TargetID = CInteger(SelectString, False)
                End If
            End With
        End With

        With LST_OutputTypeParameters
            ' Walks every list entry, selecting by name each one whose Value equals TargetID and
            ' clearing all the others, so the list mirrors the one tree node. A top-level node
            ' therefore selects only the entries whose Value is -1.
            For i = 0 To .AFTList.Count - 1
                If .AFTList(i).Value = TargetID Then 'select inner list
                    .AFTListSetSelectedItem(LST_OutputTypeParameters.AFTList(i).Name, True)
                Else
                    .SetSelected(.AFTListGetIndex(.AFTList(i).Name), False)
                End If
            Next i
        End With
EventExitSub:
    End Sub

    Private Sub TVW_OutputTypeParameters_DblClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TVW_OutputTypeParameters.DoubleClick
        ' A double click on a node acts like pressing the add button, but only when a node is
        ' selected.
        If Not Me.TVW_OutputTypeParameters.SelectedNode Is Nothing Then
            BTN_AddOutputParam_Click(Me.BTN_AddOutputParam, New System.EventArgs())
        End If
    End Sub

    Private Sub TXT_Title_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_Title.TextChanged
        Dim dummy As Integer
        Dim LeftString As String
        Dim RightString As String
        Dim StartChar As Integer
        If EXE_Mode Then On Error Resume Next

        ' Trims an over-long title back to 100 characters by dropping the character just before
        ' the caret, normally the one just typed. For 101 characters with the caret at 50,
        ' LeftString keeps characters 0 to 48 (49 characters) and RightString keeps 50 to 100 (51
        ' characters), giving 100, and the caret moves back to 49. Setting Text raises this event
        ' again, but at 100 characters the check fails and nothing more happens.
        If TXT_Title.Text.Length > 100 Then
            dummy = ShowMessage("Titles are allowed a maximum of 100 characters.", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation, Me, -1, System.Windows.Forms.MessageBoxDefaultButton.Button1, Nothing)
            StartChar = TXT_Title.SelectionStart
            ' With the caret past 100, only the first 100 characters are kept.
            If StartChar > 100 Then
                LeftString = TXT_Title.Text.Substring(0, 100)
                RightString = ""
            Else
                RightString = TXT_Title.Text.Substring(StartChar, 101 - StartChar)
                LeftString = TXT_Title.Text.Substring(0, StartChar - 1)
            End If
            TXT_Title.Text = LeftString & RightString
            TXT_Title.SelectionStart = StartChar - 1
        End If
    End Sub

    'scroll wheel still functional for delta's
	Private Sub VSC_DeltaList_Change(ByVal newScrollValue As Integer)
		Dim ScrollString As String
		Dim ScrollValue As Integer
		Dim CurrentIndex As Integer
		Dim i As Integer
		Dim StepDir As Integer
		' Nothing moves without a selected delta or while ScrollFlag is 0. The entry's name and
		' type are read before RemoveAt so the same item can be reinserted at the scroll value,
		' which becomes both its new index and the selection.
		If (LST_Deltas.SelectedIndex < 0) Or (ScrollFlag = 0) Then Exit Sub
		CurrentIndex = LST_Deltas.SelectedIndex
		ScrollString = LST_Deltas.AFTList(CurrentIndex).Name 'delta name
		ScrollValue = LST_Deltas.AFTList(CurrentIndex).Value 'delta type
		
		With LST_Deltas
			.AFTList.RemoveAt(CurrentIndex)
			.AFTListInsert(newScrollValue, ScrollString, ScrollValue)
			.SelectedIndex = newScrollValue
		End With
		
		' TempDelta is 1-based while LST_Deltas is 0-based, hence the +1. The type, units, UpJct
		' and DownJct are moved from the old to the new position one step at a time, field by
		' field, so the entries in between shift as they do in the list.
		If newScrollValue >= CurrentIndex Then StepDir = 1 Else StepDir = -1
		' Moving from index 1 to 3 gives StepDir 1 and i = 1, 2, which swaps TempDelta(2) with (3)
		' and then (3) with (4). The old second record ends at 4 and the two after it move up one.
		' When the new value equals the current index, the loop runs zero times.
		For i = CurrentIndex To newScrollValue - StepDir Step StepDir
			SwapIntegers(TempDelta(i + 1).DeltaType, TempDelta(i + StepDir + 1).DeltaType)
			' JctDeltaUnits is swapped by hand through ScrollString, which is free to reuse once
			' the list insert is done, while the integer fields go through SwapIntegers.
			ScrollString = TempDelta(i + 1).JctDeltaUnits
			TempDelta(i + 1).JctDeltaUnits = TempDelta(i + StepDir + 1).JctDeltaUnits
			TempDelta(i + StepDir + 1).JctDeltaUnits = ScrollString
			SwapIntegers(TempDelta(i + 1).UpJct, TempDelta(i + StepDir + 1).UpJct)
			SwapIntegers(TempDelta(i + 1).DownJct, TempDelta(i + StepDir + 1).DownJct)
		Next i
	End Sub
	
	Private Sub VSC_ReorderShowParams_Change(ByVal newScrollValue As Integer)
        Dim currentRow As Integer
        Dim NewRow As Integer
        With Me.GRD_OutputTypeParamsShown
            If EXE_Mode Then On Error Resume Next
            ' Ignores the call while a reload runs, when the grid holds only its header row, or
            ' when ScrollFlag is 0. Past these checks CHK_DB is unchecked, even if the row then
            ' turns out to be at an end and does not move.
            If LoadFlag Then Exit Sub
            If (.Rows <= 1) Or (ScrollFlag = 0) Then Exit Sub
            If Me.CHK_DB.CheckState = System.Windows.Forms.CheckState.Checked Then Me.CHK_DB.CheckState = System.Windows.Forms.CheckState.Unchecked
            currentRow = .Row ' Stores the current Row to be changed.
            ' The direction comes only from comparing the current row with the new scroll value,
            ' and the row moves by exactly one whatever the distance. Row 1 is the top data row
            ' and Rows - 1 the bottom, so a move past either end stops here before MoveShownParam
            ' is called.
            If currentRow > newScrollValue Then
                If .Row = 1 Then Exit Sub
                .RowPosition(.Row) = .Row - 1
                .Row = .Row - 1
                .ShowCell(.Row, 0)
                NewRow = currentRow - 1
            Else
                If .Row = .Rows - 1 Then Exit Sub
                .RowPosition(.Row) = .Row + 1
                .Row = .Row + 1
                .ShowCell(.Row, 0)
                NewRow = currentRow + 1
            End If
        End With
        ' MoveShownParam receives the row number before and after the one-step grid move.
        MoveShownParam(currentRow, NewRow)
	End Sub
	
	Private Sub UpdateParamDescription(ByRef LocalOutParam As COutputParam)
		' Rebuilds the description list as three label/value rows: the table header, the visual
		' report abbreviation and the full description. UseItemStyleForSubItems is False on each
		' row so the blue ForeColor set on the value subitem actually shows.
		LVW_OutParamDescription.Items.Clear()
		With LocalOutParam
			Dim Description, parentString As System.Windows.Forms.ListViewItem
            Dim ParentSubItem, VRSubItem As System.Windows.Forms.ListViewItem.ListViewSubItem
            parentString = New System.Windows.Forms.ListViewItem
            ParentSubItem = New System.Windows.Forms.ListViewItem.ListViewSubItem
            With parentString
                .UseItemStyleForSubItems = False
                .Text = "Output Window Table Header: "
                ParentSubItem.Text = Clean_String(LocalOutParam.HeaderNoUnits)
                ParentSubItem.ForeColor = System.Drawing.Color.Blue
                parentString.SubItems.Add(ParentSubItem)
                LVW_OutParamDescription.Items.Add(parentString)
            End With
            Description = New System.Windows.Forms.ListViewItem
            VRSubItem = New System.Windows.Forms.ListViewItem.ListViewSubItem
            With Description
                .UseItemStyleForSubItems = False
                .Text = "Visual Report Abbreviation: "
                ' A trailing "=" is dropped from the abbreviation, so "Q=" shows as "Q". A null or
                ' empty VRText shows blank rather than reaching Substring with a length of -1.
                If (Not String.IsNullOrEmpty(LocalOutParam.VRText)) Then
                    If LocalOutParam.VRText.Substring(LocalOutParam.VRText.Length - 1) = "=" Then
                        VRSubItem.Text = LocalOutParam.VRText.Substring(0, LocalOutParam.VRText.Length - 1)
                    Else
                        VRSubItem.Text = LocalOutParam.VRText
                    End If
                Else
                    VRSubItem.Text = ""
                End If
                VRSubItem.ForeColor = System.Drawing.Color.Blue
                Description.SubItems.Add(VRSubItem)
                LVW_OutParamDescription.Items.Add(Description)
            End With
            ' Column 0 is fitted to its label text and column 1 takes the rest of the control
            ' width less 10 pixels. The same sizing is repeated after the description row is
            ' added, because that row changes the content of the label column.
            LVW_OutParamDescription.AutoResizeColumn(0, System.Windows.Forms.ColumnHeaderAutoResizeStyle.ColumnContent)
            LVW_OutParamDescription.Columns.Item(1).Width = LVW_OutParamDescription.Width - LVW_OutParamDescription.Columns(0).Width - 10
            'insert full description item here, otherwise tooltip doesn;t work in listview
            Dim descriptionText As System.Windows.Forms.ListViewItem
            Dim DescSubItem As System.Windows.Forms.ListViewItem.ListViewSubItem
            descriptionText = New System.Windows.Forms.ListViewItem
            DescSubItem = New System.Windows.Forms.ListViewItem.ListViewSubItem
            With descriptionText
                .UseItemStyleForSubItems = False
                .Text = "Description: "
                ' The full description is also the row's tooltip, so text too long for column 1
                ' can still be read.
                .ToolTipText = LocalOutParam.Description
                DescSubItem.Text = LocalOutParam.Description
                DescSubItem.ForeColor = System.Drawing.Color.Blue
                descriptionText.SubItems.Add(DescSubItem)
                LVW_OutParamDescription.Items.Add(descriptionText)
            End With
            LVW_OutParamDescription.AutoResizeColumn(0, System.Windows.Forms.ColumnHeaderAutoResizeStyle.ColumnContent)
            LVW_OutParamDescription.Columns.Item(1).Width = LVW_OutParamDescription.Width - LVW_OutParamDescription.Columns(0).Width - 10
        End With
	End Sub
	
	Private Function FilterAccept(ByRef ListText As String) As Boolean
        ' Accepts every string without inspecting the argument.
        FilterAccept = True
        Exit Function
    End Function

    Private Sub LoadTimeFormats()
        Dim u As Integer
        ' Fills the list between BindStart and BindEnd. First come the units of unit family 24
        ' whose Status is 1, each stored with its unit index, then three number formats stored
        ' with values 1 to 3. The preferred unit name for family 24 is selected, and if no item
        ' matches, the first item is selected instead.
        With CMB_TimeFormat 'load the pull down with number formats
            .BindStart()
            For u = 1 To UnitFamily(24).NumUnits 'load the pull down with included units
                If UnitFamily(24).UnitType(u).Status = 1 Then
                    .AFTListAdd(UnitFamily(24).UnitType(u).Name, u)
                End If
            Next u
            For u = 1 To 3
                .AFTListAdd(GetNumberFormatTextFromIndex(u), u)
            Next
            .BindEnd()
            .AFTListSetSelectedItem(ParameterData.PreferredUnits(24), True)
            If CMB_TimeFormat.SelectedIndex = -1 Then
                CMB_TimeFormat.SelectedItem = CMB_TimeFormat.AFTList(0)
            End If
        End With
    End Sub

    Private Sub VSC_DeltaList_Scroll(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ScrollEventArgs) Handles VSC_DeltaList.Scroll
        ' Only EndScroll is acted on, so a drag or a run of clicks on the bar moves the selected
        ' delta once, to the final scroll value.
        Select Case eventArgs.Type
            Case System.Windows.Forms.ScrollEventType.EndScroll
                VSC_DeltaList_Change(eventArgs.NewValue)
        End Select
    End Sub

    Private Sub VSC_ReorderShowParams_Scroll(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ScrollEventArgs) Handles VSC_ReorderShowParams.Scroll
        Dim currentRow As Integer
        Dim NewRow As Integer

        With Me.GRD_OutputTypeParamsShown
            ' Uses the same guards as VSC_ReorderShowParams_Change, plus an exit when the current
            ' row is the header row 0 or there is no current row.
            If EXE_Mode Then On Error Resume Next
            If LoadFlag Then Exit Sub
            If (.Rows <= 1) Or (ScrollFlag = 0) Then Exit Sub
            If Me.CHK_DB.CheckState = System.Windows.Forms.CheckState.Checked Then Me.CHK_DB.CheckState = System.Windows.Forms.CheckState.Unchecked
            'its not clear if vscroll associated with the flexgrid works in the same way as the scroll here
            If (.Row < 1) Then Exit Sub
            currentRow = .Row 'Stores the current Row to be changed.
            ' Only single-step arrow clicks move a row; page and thumb scrolling are ignored.
            ' Unlike the Change routine, .Row is not stepped here: MoveShownParam runs on the old
            ' and new row numbers, and the moved row is then selected explicitly.
            Select Case eventArgs.Type
                Case System.Windows.Forms.ScrollEventType.SmallDecrement
                    If .Row = 1 Then Exit Sub
                    .RowPosition(.Row) = .Row - 1
                    .ShowCell(.Row, 0)
                    NewRow = currentRow - 1
                    MoveShownParam(currentRow, NewRow)
                    .Select(NewRow, 0, NewRow, 0)
                Case System.Windows.Forms.ScrollEventType.SmallIncrement
                    If .Row = .Rows - 1 Then Exit Sub
                    .RowPosition(.Row) = .Row + 1
                    .ShowCell(.Row, 0)
                    NewRow = currentRow + 1
                    MoveShownParam(currentRow, NewRow)
                    .Select(NewRow, 0, NewRow, 0)
            End Select
        End With
    End Sub

    Private Sub BTN_MoveScenario_Down_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_MoveScenario_Down.Click
        If EXE_Mode Then On Error Resume Next
        ' Moves the current scenario row down one place, then sets both move buttons from the new
        ' position. Up is off at row 1 and Down is off at the last row, so neither button can push
        ' a row into the header or past the end.
        If GRD_ScenarioColors.Rows <= 1 Then Exit Sub
        With Me.GRD_ScenarioColors
            If .Row = .Rows - 1 Then Exit Sub
            .RowPosition(.Row) = .Row + 1
            .Row = .Row + 1
            .ShowCell(.Row, 0)
        End With
        With GRD_ScenarioColors
            If .Row = 1 Then
                BTN_MoveScenario_Up.Enabled = False
            Else
                BTN_MoveScenario_Up.Enabled = True
            End If
            If .Row = .Rows - 1 Then
                BTN_MoveScenario_Down.Enabled = False
            Else
                BTN_MoveScenario_Down.Enabled = True
            End If
        End With
    End Sub

    Private Sub BTN_MoveScenario_Up_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_MoveScenario_Up.Click
        If EXE_Mode Then On Error Resume Next
        ' Mirrors the down button: it stops at row 1, so header row 0 never takes part in a move,
        ' then refreshes both buttons by the same rule.
        If GRD_ScenarioColors.Rows <= 1 Then Exit Sub
        With Me.GRD_ScenarioColors
            If .Row = 1 Then Exit Sub
            .RowPosition(.Row) = .Row - 1
            .Row = .Row - 1
            .ShowCell(.Row, 0)
        End With
        With GRD_ScenarioColors
            If .Row = 1 Then
                BTN_MoveScenario_Up.Enabled = False
            Else
                BTN_MoveScenario_Up.Enabled = True
            End If
            If .Row = .Rows - 1 Then
                BTN_MoveScenario_Down.Enabled = False
            Else
                BTN_MoveScenario_Down.Enabled = True
            End If
        End With
    End Sub

    Private Sub BTN_SaveAsDefaults_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SaveAsDefaults.Click
        Dim Response As System.Windows.Forms.DialogResult
        ' The No button is the default, so pressing Enter leaves the saved defaults untouched.
        Response = ShowMessage("Setting current window output selections as the default will erase all previous user default settings. Are you sure you want to change the user defaults?", System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Exclamation, Me, -1, System.Windows.Forms.MessageBoxDefaultButton.Button2, Nothing)
        If Not (Response = System.Windows.Forms.DialogResult.Yes) Then Exit Sub
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        ' Copies the form into OutputData first, so the INI write stores what the form currently
        ' shows.
        Transfer_OutputData(False)
        Write_INI_OutputPref()
        With BTN_OK
            If .Visible And .Enabled Then .Focus()
        End With
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub BTN_SaveControlFormat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SaveControlFormat.Click
        Dim fnum As Integer
        Dim Response As System.Windows.Forms.DialogResult
        Dim ErrorMessage As System.Text.StringBuilder
        Response = DisplaySaveFileDialog("Save Output Preferences As", "Data (*.dat)|*.dat", ".dat", "*.dat", Me, Nothing, True)
        If Response = System.Windows.Forms.DialogResult.Cancel Then Exit Sub
        ' A nonzero VB.Err.Number after the dialog is turned into text by CMDialogErrorCheck,
        ' shown indented six spaces, and ends the save.
        If VB.Err.Number Then
            ErrorMessage = New System.Text.StringBuilder
            With ErrorMessage
                .AppendLine("The following error occurred while saving to file:")
                .AppendLine()
                .Append(" "c, 6).AppendLine(CMDialogErrorCheck(VB.Err.Number))
            End With
            Dim dummest As Integer = ShowMessage(ErrorMessage, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error, Me, -1, System.Windows.Forms.MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        'set the current display before writing the control format
        Transfer_OutputData(False)
        fnum = FreeFile()
        ' The file holds a first line with the application name and version, then the section
        ' header from GetDBSectionHeader(4, False), then the body from SaveOutputPref.
        ' BTN_LoadControlFormat_Click looks for the same header, so the two must stay in step.
        FileOpen(fnum, FORMMDI.CMDialogSave.FileName, OpenMode.Output)
        PrintLine(fnum, AppNameVer & " Output Preferences")
        PrintLine(fnum, DatabaseObj(1).GetDBSectionHeader(4, False))
        SaveOutputPref(fnum)
        FileClose(fnum)
        With BTN_OK
            If .Visible And .Enabled Then .Focus()
        End With
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub BTN_UserDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_UserDefault.Click
        Dim fnum As Integer
        Dim CurrentTitle As String = Me.TXT_Title.Text.Trim
        Dim CurrentReference As String = Me.TXT_ReferenceInfo.Text.Trim
        CheckINIFile(fnum)
        ' When CheckINIFile leaves fnum at -1, the handler stops before touching the form.
        If fnum = -1 Then Exit Sub
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Me.CHK_DB.CheckState = System.Windows.Forms.CheckState.Unchecked
        Read_INI_OutputPref(0, OutputData)
        ' The title and reference captured from the text boxes are put back into OutputData after
        ' the INI read, so resetting to defaults keeps what the user typed in those two boxes.
        OutputData.Title = CurrentTitle
        OutputData.OutputReference = CurrentReference
        LoadOutputData(False)
        ' LoadFlag stays True during the grid rebuild, so the reorder scroll handlers, which exit
        ' on LoadFlag, cannot move rows meanwhile.
        LoadFlag = True
        TBS_OutputType_Click(TBS_OutputType, New System.EventArgs())
        LoadFlag = False
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        With BTN_OK
            If .Visible And .Enabled Then .Focus()
        End With
    End Sub

    Private Sub BTN_LoadControlFormat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_LoadControlFormat.Click
        Dim fnum, dash As Integer
        Dim Response As System.Windows.Forms.DialogResult
        Dim TempString, TitleString, RefString As String
        Dim DataString As String
        Dim ErrorMessage As System.Text.StringBuilder
        Dim UseDbCriteria As Boolean = False
        'show the open file common dialog
        VB.Err.Clear()
        ' With CHK_DB enabled and checked, the preferences come from the database file whose index
        ' is stored in CHK_DB.Tag; otherwise the user picks a file. The title and reference are
        ' read first so they survive the load.
        If Me.CHK_DB.Enabled AndAlso Me.CHK_DB.CheckState = System.Windows.Forms.CheckState.Checked Then UseDbCriteria = True
        Dim DB_Index As Integer = 0
        Dim Resultstring As String
        TitleString = Me.TXT_Title.Text.Trim
        RefString = Me.TXT_ReferenceInfo.Text.Trim
        If UseDbCriteria = False Then
            Response = DisplayOpenFileDialog("Recall Output Preferences", "Data (*.dat)|*.dat|All (*.*)|*.*", ".dat", "*.dat", Me, Nothing)
            If Response <> System.Windows.Forms.DialogResult.OK Then Exit Sub
            If VB.Err.Number Then
                ErrorMessage = New System.Text.StringBuilder
                With ErrorMessage
                    .AppendLine("The following error occurred while reading file:")
                    .AppendLine()
                    .Append(" "c, 6).AppendLine(CMDialogErrorCheck(VB.Err.Number))
                End With
                Dim dummest As Integer = ShowMessage(ErrorMessage, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error, Me, -1, System.Windows.Forms.MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            Resultstring = FORMMDI.CMDialogOpen.FileName
        Else
            DB_Index = CInteger(CStr(Me.CHK_DB.Tag), False)
            Resultstring = DatabaseObj(DB_Index).CheckDBFileName
        End If

        ' A path that does not exist ends the handler quietly, with no message.
        If FileExists(Resultstring) Then
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            fnum = FreeFile()
            FileOpen(fnum, Resultstring, OpenMode.Input, , OpenShare.Shared)
        Else
            GoTo EventExitSub
        End If

        TempString = DatabaseObj(1).GetDBSectionHeader(4, False)
        ' LoadHeadingData looks for the same section header that the save handler writes. A dash
        ' of 0 closes the file and reports it as an old format. Any other value lets
        ' BuildOutputData read the rest of the file into OutputData.
        LoadHeadingData(fnum, TempString, dash, False, False)
        If dash = 0 Then
            FileClose(fnum)
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            TempString = "Cannot open old format output preferences"
            Dim dummie As Integer = ShowMessage(TempString, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation, Me, -1, System.Windows.Forms.MessageBoxDefaultButton.Button1, Nothing)
        Else
            BuildOutputData(-1, OutputData, DataString)
            FileClose(fnum)
            ' Uses the same refresh sequence as BTN_UserDefault_Click: restore the title and
            ' reference, call LoadOutputData, then rebuild the grid under LoadFlag.
            OutputData.Title = TitleString
            OutputData.OutputReference = RefString
            LoadOutputData(False)
            LoadFlag = True
            TBS_OutputType_Click(TBS_OutputType, New System.EventArgs())
            LoadFlag = False
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            With BTN_OK
                If .Visible And .Enabled Then .Focus()
            End With
        End If
EventExitSub:
    End Sub

    Private Sub BTN_SelectPipes_All_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectPipes_All.Click
        ' The first argument picks the ListSelect mode: -1 for All, 0 for None, 1 for Invert and 2
        ' for the pipe workspace button, while the junction workspace button passes 3. The count
        ' label is then rebuilt from the list against MaxPipeIndex.
        ListSelect(-1, LST_ShowPipes, True)
        Me.LST_ShowPipes.SelectedIndex = -1
        LBL_PipeCount.Text = BuildSelectedItemCountDescription(LST_ShowPipes, MaxPipeIndex, "Selected:")
    End Sub

    Private Sub BTN_SelectPipes_Invert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectPipes_Invert.Click
        ListSelect(1, LST_ShowPipes, True)
        Me.LST_ShowPipes.SelectedIndex = -1
        LBL_PipeCount.Text = BuildSelectedItemCountDescription(LST_ShowPipes, MaxPipeIndex, "Selected:")
    End Sub

    Private Sub BTN_SelectPipes_None_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectPipes_None.Click
        ListSelect(0, LST_ShowPipes, True)
        Me.LST_ShowPipes.SelectedIndex = -1
        LBL_PipeCount.Text = BuildSelectedItemCountDescription(LST_ShowPipes, MaxPipeIndex, "Selected:")
    End Sub

    Private Sub BTN_SelectPipes_Workspace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectPipes_Workspace.Click
        ListSelect(2, LST_ShowPipes, True)
        Me.LST_ShowPipes.SelectedIndex = -1
        LBL_PipeCount.Text = BuildSelectedItemCountDescription(LST_ShowPipes, MaxPipeIndex, "Selected:")
    End Sub

    Private Sub BTN_SelectJcts_All_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectJcts_All.Click
        ' Follows the same pattern as the pipe buttons, applied to LST_ShowJcts with the count
        ' measured against MaxJctIndex.
        ListSelect(-1, LST_ShowJcts, True)
        Me.LST_ShowJcts.SelectedIndex = -1
        LBL_JctCount.Text = BuildSelectedItemCountDescription(LST_ShowJcts, MaxJctIndex, "Selected:")
    End Sub

    Private Sub BTN_SelectJcts_Invert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectJcts_Invert.Click
        ListSelect(1, LST_ShowJcts, True)
        Me.LST_ShowJcts.SelectedIndex = -1
        LBL_JctCount.Text = BuildSelectedItemCountDescription(LST_ShowJcts, MaxJctIndex, "Selected:")
    End Sub

    Private Sub BTN_SelectJcts_None_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectJcts_None.Click
        ListSelect(0, LST_ShowJcts, True)
        Me.LST_ShowJcts.SelectedIndex = -1
        LBL_JctCount.Text = BuildSelectedItemCountDescription(LST_ShowJcts, MaxJctIndex, "Selected:")
    End Sub

    Private Sub BTN_SelectJcts_Workspace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectJcts_Workspace.Click
        ListSelect(3, LST_ShowJcts, True)
        Me.LST_ShowJcts.SelectedIndex = -1
        LBL_JctCount.Text = BuildSelectedItemCountDescription(LST_ShowJcts, MaxJctIndex, "Selected:")
    End Sub

    Private Sub CHK_OutputFilter_Average_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHK_OutputFilter_Average.CheckStateChanged
        ' FormIsLoaded keeps the grid rebuild from running while the check box is being set during
        ' form loading.
        If FormIsLoaded Then TBS_OutputType_Click(TBS_OutputType, New System.EventArgs())
    End Sub

End Class
