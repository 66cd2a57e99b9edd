' Handles the buttons and grid edits of a form that changes data on many pipes at once. The user
' checks pipes in LST_Pipes and parameter rows in GRD_SpecificPipeChanges, and Apply copies the
' checked rows from PipeObj(0), which holds the default values, onto each checked pipe. The first
' Apply saves a pipe backup through ObjectBackup, Cancel restores that backup, and OK releases it.
' Cancel and OK both clear PipeObj(0) when MaxPipeIndex is at least 1 before closing. Errors
' reported by the pipes are gathered and shown together in one InfoForm.
Option Compare Text
Imports C1.Win.C1FlexGrid.Classic

Partial Friend Class GlobalPipeForm
    Inherits System.Windows.Forms.Form

    Public WithEvents CMB_ExistingPipes As AFTComboBox
    Public WithEvents OPT_PipeTypes_Existing As System.Windows.Forms.RadioButton
    Public WithEvents OPT_PipeTypes_New As System.Windows.Forms.RadioButton
    Public WithEvents LBL_ExistingInfo As System.Windows.Forms.Label
    Public WithEvents LBL_GridHidden_Existing As System.Windows.Forms.Label

    ''' <summary>
    ''' Any exception thrown while disposing the controls is caught and ignored, so it does not stop
    ''' the form from closing.
    ''' </summary>
    Private Sub FrmClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            DisposeControls(Me)
        Catch ex As Exception

        End Try
    End Sub
    Private Sub BTN_ApplyChanges_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ApplyChanges.Click
        ' In EXE_Mode a runtime error resumes at the next statement instead of being raised.
        If EXE_Mode Then On Error Resume Next
        Dim ErrBuf As String
        Dim ErrorFlag As Boolean = 0

        ' An empty ErrBuf means the input passed validation; each failed check fills it and jumps
        ' to ReportError.
        ErrBuf = ""
        If LST_Pipes.CheckedItems.Count = 0 Then
            ErrBuf = "No pipes are selected. First select at least one pipe before making changes."
            GoTo ReportError
        End If

        ' ErrorFlag is set here when a grid row's column-1 checkbox is checked, so a False value
        ' after the loop means no parameter row is checked. For example, if row 3 is the first
        ' checked row, the flag becomes 1, the loop stops, and the check below passes.
        If Not (ErrorFlag) Then
            With GRD_SpecificPipeChanges
                For k = 0 To .Rows - 1
                    If (.Cell(setting:=CellPropertySettings.flexcpChecked, Row1:=k, Col1:=1, Row2:=k, Col2:=1) = CellCheckedSettings.flexChecked) Then
                        ErrorFlag = 1
                        Exit For
                    End If
                Next
            End With
        End If
        If Not (ErrorFlag) Then
            ErrBuf = "No parameters are selected. First select at least one parameter before making changes."
            GoTo ReportError
        End If

' Both validation failures end here and exit before any backup is taken or any pipe is changed.
ReportError:
        If Not (String.IsNullOrEmpty(ErrBuf)) Then
            ErrBuf = ErrBuf & " No changes were made."
            ShowMessage(ErrBuf, MessageBoxButtons.OK, MessageBoxIcon.Warning, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If

        Dim Cancel As Boolean = 0
        ' If UserCancelCheck returns True, the apply stops before anything is changed.
        If UserCancelCheck(Cancel) Then Exit Sub

        ' The backup is taken only on the first Apply in a session, so Cancel returns the pipes to
        ' their state before any Apply, not just before the last one.
        If Not (ChangesMade) Then
            ChangesMade = True
            ObjectBackup.SaveObjects(backupEnum.backupPipes)
        End If

        Cursor.Current = Cursors.WaitCursor
        Change_Pipe_Data()
        Cursor.Current = Cursors.Default

        FLY_ChangesApplied.ShowPopup()
        ' OK is enabled only after at least one Apply has gone through.
        Directions_SetupForNextStep(5)
        BTN_OK.Enabled = 1
    End Sub

    Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click
        If EXE_Mode Then On Error Resume Next
        Dim Response As DialogResult

        If ChangesMade Then
            ' No is the default button. Answering No sets DialogResult to None so the form stays
            ' open.
            Response = ShowMessage("Are you sure you want to cancel all global changes to pipes?", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, Me, -1, MessageBoxDefaultButton.Button2, Nothing)
            If Response = System.Windows.Forms.DialogResult.No Then
                DialogResult = System.Windows.Forms.DialogResult.None
                Exit Sub
            End If

            ' A restore happens only when an Apply has already taken a backup.
            ObjectBackup.RestoreObjects(backupEnum.backupPipes)
        End If

        If MaxPipeIndex >= 1 Then
            PipeObj(0) = Nothing 'erase global object used to store default values 
        End If
        DialogResult = System.Windows.Forms.DialogResult.Cancel

        Me.Close()
    End Sub

    Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click
        Get_Help(521)
    End Sub

    Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click
        If EXE_Mode Then On Error Resume Next
        Dim CancelFlag As Boolean

        ' If ClearOutputWindows sets CancelFlag, OK does nothing and the form stays open.
        Call ClearOutputWindows(0, 1, 1, CancelFlag, 0)
        If CancelFlag Then Exit Sub

        ModelSavedFlag = ModelSaveFlagEnum.modelNotSavedDoNotEraseOutput

        If FORMMenus.tb_View_ShowObjectStatus.Pressed Then
            AutoConnectAll(True)
        End If

        Call SetModelStatus(False, False, True)
        Call UpdateWorkspaceLabels(0)
        ' The changes are being kept, so the backup taken on the first Apply is released here.
        ObjectBackup.ReleaseObjects(backupEnum.backupPipes)

        'Repopulate the Undefined Objects Form in case any pipe's defined state has changed 
        FORMWorkspace.UndefinedObjectsForm1.LoadListBoxes()

        If MaxPipeIndex >= 1 Then
            PipeObj(0) = Nothing 'erase global object used to store default values 
        End If

        Me.Close()
    End Sub

    ''' <summary>
    ''' For each checked pipe, copies the checked grid rows from PipeObj(0) into the pipe and
    ''' refreshes it. Error texts from every pipe are collected in ErrorBuf starting at index 1, and
    ''' index 0 is left unused.
    ''' </summary>
    Private Sub Change_Pipe_Data()
        Dim ErrorBuf(1) As String
        Dim I As Integer, J As Integer, PipeIndex As Integer, Success As Boolean, NumErr As Integer, MsgForm As InfoForm
        Dim NumTotalErrors As Integer, StartMsgLoop As Integer, SavedCursor As Cursor
        Dim Defined As Boolean

        SavedCursor = Cursor.Current
        NumTotalErrors = 0
        StartMsgLoop = 1

        For I = 0 To LST_Pipes.AFTList.Count - 1
            If LST_Pipes.GetItemChecked(I) Then
                ' The list item's Value is the pipe's index in PipeObj, which can differ from the
                ' item's position in the list.
                PipeIndex = LST_Pipes.AFTList(I).Value
                Success = PipeObj(PipeIndex).CopyDataFromGrid(PipeObj(0), GRD_SpecificPipeChanges)
                If Success Then
                    ' Worked example: the first pipe reports 2 errors, so NumTotalErrors is 2 and
                    ' ErrorBuf(1..2) takes that pipe's GetErrorArray(1..2), then StartMsgLoop
                    ' becomes 3. A next pipe with 3 errors raises the total to 5, and
                    ' ErrorBuf(3..5) takes GetErrorArray(1..3) because J-(StartMsgLoop-1) is 1 to
                    ' 3.
                    NumTotalErrors = NumTotalErrors + PipeObj(PipeIndex).GetNumErrorArray
                    ReDim Preserve ErrorBuf(NumTotalErrors)
                    For J = StartMsgLoop To NumTotalErrors
                        ErrorBuf(J) = PipeObj(PipeIndex).GetErrorArray(J - (StartMsgLoop - 1))
                    Next
                    StartMsgLoop = NumTotalErrors + 1
                End If

                ' These refreshes run for every checked pipe, whether or not the copy succeeded.
                PipeObj(PipeIndex).UpdateHTResistanceOrder()
                PipeObj(PipeIndex).UpdateLabel(True)
                PipeObj(PipeIndex).ScenarioName = ScenarioMgr.CurrentPathName

                Defined = PipeObj(PipeIndex).IsPipeDefined(0)
                ' Only pipes not currently selected on the workspace have their views invalidated
                ' and their color reset.
                If Not (PipeObj(PipeIndex).Selected) Then
                    PipeObj(PipeIndex).GoPipe.InvalidateViewsResetColor()
                End If
            End If
        Next

        ' The model's defined status is recomputed once, after all pipes have been updated.
        SetModelDefinedStatus(0, 1)

        If NumTotalErrors > 0 Then
            ' The cursor is set back to default so the error dialog is not shown under a wait
            ' cursor.
            Cursor.Current = Cursors.Default
            ' Duplicate messages are removed before the list is shown.
            RemDupsInStrArray(ErrorBuf, NumTotalErrors, True)
            MsgForm = New InfoForm
            With MsgForm
                If .HelpTopic = 0 Then .HelpTopic = 521
                .Text = "Pipe Data Change Errors"
                .LBL_Header.Text = "List of Problem Pipes:"
                Call .ShowDataWithArray(0, 0, ErrorBuf, NumTotalErrors, 1, 1)
            End With
            MsgForm.ShowDialog(Me)
            MsgForm.Dispose()
        End If

        ' Puts back the cursor that was active on entry.
        Cursor.Current = SavedCursor
    End Sub

    Private Sub GlobalPipeForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim KeyCode As Integer = eventArgs.KeyCode
        ' Modifier keys are stored in the high bits of KeyData, so dividing by &H10000 leaves only
        ' the modifier flags.
        Dim Shift As Integer = eventArgs.KeyData \ &H10000

        ' Ctrl+K is caught by the first branch and takes no action. F1 runs the Help button
        ' handler.
        If (eventArgs.Modifiers = System.Windows.Forms.Keys.Control And eventArgs.KeyCode = System.Windows.Forms.Keys.K) Then
        ElseIf KeyCode = System.Windows.Forms.Keys.F1 Then 'Help
            BTN_Help_Click(BTN_Help, New System.EventArgs())
            KeyCode = 0
        End If

    End Sub

    Private Sub GlobalPipeForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' LoadFlag stays True during setup, except around the combo selection below, and is
        ' cleared at the end.
        LoadFlag = True
        If EXE_Mode Then On Error Resume Next

        SetFonts(Me)
        AddOrRemoveControlBox(Me, 0)
        ForeColor = System.Drawing.SystemColors.WindowText
        ChangesMade = 0

        MakeNumberImageLists()
        Call LoadExistingPipes()
        Call LoadPipesIntoList(LST_Pipes, 1, 0, 0)

        ' The parameter grid and its options and buttons start hidden.
        OPT_ShowGEParams_All.Visible = 0
        OPT_ShowGEParams_Selected.Visible = 0
        OPT_ShowGEParams_CollapseAll.Visible = 0
        BTN_SelectData_All.Visible = 0
        BTN_SelectData_None.Visible = 0
        BTN_SelectData_Invert.Visible = 0
        LBL_Parameters.Visible = 0
        GRD_SpecificPipeChanges.Visible = 0

        Cursor.Current = Cursors.Default
        OPT_DisplayPipes_All.Checked = True
        OPT_ShowGEParams_All.Checked = True

        ' When exactly one pipe is selected on the workspace, the form starts in existing-pipe
        ' mode with that pipe chosen in the combo and directions at step 3. Otherwise it starts in
        ' new-pipe mode at step 2.
        If SelectedObjs.NumSelectedPipes = 1 Then
            OPT_PipeTypes_Existing.Checked = True
            LoadFlag = False 'Sets it so that LoadListBoxes will be called in this subroutine
            CMB_ExistingPipes.AFTListSetSelectedItem(PipeObj(SelectedObjs.GetSelectedPipe(1)).NumberAndName(False, 1, False), True)
            LoadFlag = True
            Directions_SetupForNextStep(3)
        Else
            OPT_PipeTypes_New.Checked = True
            Directions_SetupForNextStep(2)
        End If
        LoadFlag = False

    End Sub

    ''' <summary>
    ''' When a checkbox is checked, its dependent rows are checked in the same column. Unchecking
    ''' leaves the dependent rows as they are.
    ''' </summary>
    Private Sub GRD_SpecificPipeChanges_AfterEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_SpecificPipeChanges.AfterEdit
        Dim PrevRow As Integer, Row As Integer

        ColOnFocusGEHT = 0
        RowOnFocusGEHT = 0
        With GRD_SpecificPipeChanges
            PrevRow = 0
            Row = eventArgs.Row
            If (Row >= 0 AndAlso .Cell(setting:=C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, _
            Row1:=eventArgs.Row, Col1:=eventArgs.Col, Row2:=eventArgs.Row, Col2:=eventArgs.Col) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked) Then
                ' GetGlobalEditGridDependents is called with the previous result and returns the
                ' next dependent row, or 0 when there are no more. For example, results of 4 then
                ' 0 check row 4 and end the loop.
                Do
                    PrevRow = PipeObj(0).GetGlobalEditGridDependents(GRD_SpecificPipeChanges, Row, PrevRow)
                    'If user checks a box and there is a dependent row, then automatically check its box 
                    If (PrevRow > 0) Then .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, PrevRow, eventArgs.Col, PrevRow, eventArgs.Col) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked
                Loop Until PrevRow = 0
            End If
        End With
    End Sub


    ''' <summary>
    ''' Clears ComboList on every edit, leaves the column-1 checkbox editable, and sets up a combo
    ''' list for other cells that carry a combo kind in their cell data.
    ''' </summary>
    Private Sub GRD_SpecificPipeChanges_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_SpecificPipeChanges.BeforeEdit
        Dim ComboParam As Integer
        eventArgs.Cancel = 0

        With GRD_SpecificPipeChanges
            .ComboList = ""
            If (eventArgs.Col = 1) Then
                ColOnFocusGEHT = 0 'so solver has no slowing effect
                RowOnFocusGEHT = 0
            Else 'Detect if changing something other than the checkbox 
                ' Columns other than 1 and 2, and rows whose RowData is 0, are cancelled. The
                ' combo list is still filled below for those cells, but the edit stays cancelled.
                If eventArgs.Col <> 1 And eventArgs.Col <> 2 Then eventArgs.Cancel = 1
                If (.RowData(eventArgs.Row) = 0) Then eventArgs.Cancel = 1 'if not selected, cancel 
                If (.Cell(setting:=C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, Row1:=eventArgs.Row, Col1:=eventArgs.Col, Row2:=eventArgs.Row, Col2:=eventArgs.Col) <> geEditGridComboBoxesEnum.gePipeNoCombo) Then
                    ' ComboParam becomes 1 when PipeObj(0) holds nothing for the item, such as no
                    ' design alerts, no constraints, empty notes, or no cost databases used or all
                    ' of them selected. It is passed to FillGEPipeGridComboLists along with the
                    ' combo kind.
                    ComboParam = 0
                    Select Case .Cell(setting:=C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, Row1:=eventArgs.Row, Col1:=eventArgs.Col, Row2:=eventArgs.Row, Col2:=eventArgs.Col)
                        Case geEditGridComboBoxesEnum.gePipeShowOnWorkspaceCombo
                            If PipeObj(0).ShowNameNum = False Then ComboParam = 1
                        Case geEditGridComboBoxesEnum.gePipeDesignLimitsCombo
                            If PipeObj(0).NumDesignAlerts = 0 Then ComboParam = 1
                        Case geEditGridComboBoxesEnum.gePipeConstraintsCombo
                            If PipeObj(0).NumConstraints = 0 Then ComboParam = 1
                        Case geEditGridComboBoxesEnum.gePipeNotesCombo
                            If EmptyString(PipeObj(0).Notes) Then ComboParam = 1
                        Case geEditGridComboBoxesEnum.gePipeCostDBCombo
                            If PipeObj(0).IsAllCostDBsSelected() = True Or PipeObj(0).NumCostDBsUsed = 0 Then ComboParam = 1
                    End Select
                    With GRD_SpecificPipeChanges
                        .ComboList = FillGEPipeGridComboLists(.Cell(setting:=C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, Row1:=eventArgs.Row, Col1:=eventArgs.Col, Row2:=eventArgs.Row, Col2:=eventArgs.Col), ComboParam)
                    End With
                Else
                    ' A cell marked gePipeNoCombo cannot be edited here.
                    eventArgs.Cancel = 1
                End If
            End If
        End With
    End Sub

End Class
