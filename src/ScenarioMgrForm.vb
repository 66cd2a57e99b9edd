' Lets the user view and edit the scenario hierarchy held by ScenarioMgr through a TreeView whose
' node keys are scenario full paths. Each command maps the selected node's FullPath to an index
' with GetScenarioIndex (0 for not found, 1 for the base scenario), calls ScenarioMgr, then
' rebuilds the tree with LoadScenarioTreeView, which reselects mvarCurrentScenarioPath and
' refreshes notes and menu states through TreeNode_Clicked. Edits set mvarNeedToReloadScenario so
' that closing reloads a scenario into ScenarioMgr, and they mark the model unsaved through
' ModelSavedFlag, some also demanding that output be erased.
Option Strict Off
Option Explicit On
Partial Friend Class ScenarioMgrForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Chooses how Load sets the starting paths. A value of 0 refreshes the live scenario and
    ''' starts from ScenarioMgr.CurrentPathName. A value of 1 starts from the scenario at
    ''' InitialScenarioNum and disables the Close button. It must be set before the form loads,
    ''' because only Load reads it.
    ''' </summary>
    Friend FormUsage As Integer

    'Local variable to hold property values
    Dim mvarCurrentScenarioPath As String
    ''' <summary>
    ''' Path of the scenario that was in the workspace when the form opened. Renaming, inserting
    ''' above or promoting that scenario updates it, and deletes that remove it fall back to the
    ''' base scenario. mvarCurrentScenarioPath, by contrast, follows the tree selection.
    ''' </summary>
    Dim mvarWorkspaceScenarioPath As String
    ''' <summary>
    ''' Set by edits that change stored scenarios. BTN_Close_Click checks it to reload the scenario
    ''' at mvarCurrentScenarioPath before closing. Nothing in the form sets it back to False.
    ''' </summary>
    Dim mvarNeedToReloadScenario As Boolean

    ''' <summary>
    ''' Disposes the form's child controls as it closes. Any exception is swallowed so the close
    ''' still goes ahead.
    ''' </summary>
    Private Sub FrmClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Try
            Call DisposeControls(Me)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Stores the notes box text on the scenario the tree selection names, passing it through
    ''' RemoveNotesCRLF. TreeNode_Clicked applies AddNotesCRLF when showing notes, so the two
    ''' conversions are paired. An unknown path (index 0) leaves everything unchanged. Only a real
    ''' store marks the model unsaved, and it does not require output to be erased.
    ''' </summary>
    Private Sub ApplyNotes()

        Dim ScenarioNum As Integer
        Dim ScenarioName As String

        ' When EXE_Mode is on, any runtime error jumps to ErrHandler, which leaves the sub through
        ' done without a message. When it is off, no handler is installed and errors propagate to
        ' the caller. The same pattern recurs in most handlers below.
        If EXE_Mode Then On Error GoTo ErrHandler

        ' The selected node's FullPath is the lookup key into ScenarioMgr. This relies on the node
        ' texts, joined by the tree's own path separator, matching the scenario's stored full
        ' path.
        ScenarioName = TVW_Scenarios.SelectedNode.FullPath
        ScenarioNum = ScenarioMgr.GetScenarioIndex(ScenarioName)

        If ScenarioNum = 0 Then Exit Sub
        With ScenarioMgr.Scenario(ScenarioNum)
            .Notes = RemoveNotesCRLF(TXT_Notes.Text)
        End With

        'Mark model unsaved
        ModelSavedFlag = ModelSaveFlagEnum.modelNotSavedDoNotEraseOutput

done:
        Exit Sub

ErrHandler:
        GoTo done
    End Sub

    ''' <summary>
    ''' Collapses every node of the scenario tree. The selection and the current path are not
    ''' touched.
    ''' </summary>
    Private Sub BTN_CollapseTree_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_CollapseTree.Click

        If EXE_Mode Then On Error GoTo ErrHandler

        ExpandEntireTree(False, TVW_Scenarios)

done:
        Exit Sub

ErrHandler:
        GoTo done

    End Sub

    Private Sub BTN_ExpandTree_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ExpandTree.Click

        If EXE_Mode Then On Error GoTo ErrHandler

        ExpandEntireTree(True, TVW_Scenarios)
        ' After expanding, the node for mvarCurrentScenarioPath is highlighted again. When that
        ' path is non-empty, TreeNode_Clicked re-reads the selection to refresh the notes and
        ' enabled states.
        HighlightCurrentNode(TVW_Scenarios, mvarCurrentScenarioPath)
        If Not EmptyString(mvarCurrentScenarioPath) Then
            TreeNode_Clicked(TVW_Scenarios)
        End If

done:
        Exit Sub

ErrHandler:
        GoTo done

    End Sub

    Private Sub ScenarioMgrForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Dim KeyCode As Integer = eventArgs.KeyCode
        ' KeyData carries modifier flags above the low 16 bits, so integer division by &H10000
        ' shifts them down. Shift gives 1, Control 2 and Alt 4, so Ctrl+Shift gives 3.
        Dim ShiftKey As Integer = eventArgs.KeyData \ &H10000

        If (eventArgs.Modifiers = System.Windows.Forms.Keys.Control And eventArgs.KeyCode = System.Windows.Forms.Keys.K) Then 'Ctrl+K

        ElseIf KeyCode = System.Windows.Forms.Keys.F1 Then
            ' F1 reuses the Help button handler, passing the button as sender.
            BTN_Help_Click(BTN_Help, New System.EventArgs())
        End If
    End Sub

    ''' <summary>
    ''' Clones the selected scenario, optionally with its descendants, under the same parent. The
    ''' name dialog is prefilled with what GetNonDupName returns for the source name and parent.
    ''' After OK, the trimmed name goes to ScenarioMgr.CloneScenario, whose returned index gives the
    ''' clone's path to highlight after the tree is rebuilt.
    ''' </summary>
    Private Sub CloneScenario(ByRef IncludeChildren As Boolean)
        Dim NewScenarioName As String
        Dim NewParentName As String
        Dim ScenarioNum As Integer

        If EXE_Mode Then On Error GoTo ErrHandler

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        Dim strScenName As String
        strScenName = TVW_Scenarios.SelectedNode.FullPath
        ScenarioNum = ScenarioMgr.GetScenarioIndex(strScenName)
        NewParentName = ScenarioMgr.Scenario(ScenarioNum).Parent
        NewScenarioName = ScenarioMgr.Scenario(ScenarioNum).Name
        NewScenarioName = ScenarioMgr.GetNonDupName(NewScenarioName, NewParentName)
        Dim NameForm = New NameForm
        With NameForm
            .Text = "Clone Scenario"
            .LBL_Header.Text = "New Cloned Scenario Name"
            ' The path separator is barred from names because a full path is built as parent path,
            ' separator and name. A separator inside a name would read as an extra level.
            .CharsNotAllowed = ScenarioMgr.ScenarioPathSeparator
            .TXT_Name.Text = NewScenarioName
            With .TXT_Name
                .SelectionStart = 1
                .SelectionLength = NewScenarioName.Length
            End With
            Dim DialogResult = .ShowDialog
            ' Cancelling disposes the dialog and returns before done, so neither the saved flag
            ' nor the reload flag changes.
            If Not (DialogResult = System.Windows.Forms.DialogResult.OK) Then .Dispose() : Exit Sub 'Cancel was clicked - do nothing
            'Get the new name
            NewScenarioName = .TXT_Name.Text.Trim
        End With

        NameForm.Close()
        NameForm.Dispose()
        Dim NewScenarioNum As Integer = ScenarioMgr.CloneScenario(ScenarioNum, NewParentName, IncludeChildren, NewScenarioName)

        mvarCurrentScenarioPath = ScenarioMgr.Scenario (NewScenarioNum).FullPath
        LoadScenarioTreeView()

' Reached both after a clone and, in EXE_Mode, after an error. In either case the model is marked
' unsaved and the reload flag is set.
done:
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        'Mark model unsaved
        ModelSavedFlag = ModelSaveFlagEnum.modelNotSavedDoNotEraseOutput

        'Tell the system to use this saved scenario instead of the in-memory one
        mvarNeedToReloadScenario = True


        Exit Sub

ErrHandler:
        GoTo done

    End Sub
    ''' <summary>
    ''' Clearing the box and calling ApplyNotes at once stores the empty notes without waiting for
    ''' the box to lose focus.
    ''' </summary>
    Private Sub BTN_ClearNotes_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ClearNotes.Click
        TXT_Notes.Text = ""
        ApplyNotes()
    End Sub

    ''' <summary>
    ''' Reloads only if an edit set the reload flag. It then loads the last highlighted scenario,
    ''' which is not necessarily the one open when the form was shown, because
    ''' mvarCurrentScenarioPath follows every tree selection. The main window's scenario tree is
    ''' rebuilt in every case.
    ''' </summary>
    Private Sub BTN_Close_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Close.Click

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        If mvarNeedToReloadScenario Then
            'Load the saved scenario
            ScenarioMgr.CurrentPathName = mvarCurrentScenarioPath
            ScenarioMgr.LoadNewScenario(mvarCurrentScenarioPath, False)

        End If

        Call FORMMDI.ScenarioMgrControl1.LoadScenarioTreeView(True)

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Me.Close()

    End Sub

    ''' <summary>
    ''' Deletes the selected scenario with its whole subtree after a Yes/No prompt whose default
    ''' button is No. Index 0 (unknown path) returns silently. Index 1, the base scenario, is
    ''' refused with a message.
    ''' </summary>
    Private Sub DeleteScenario()
        Dim Temp As System.Windows.Forms.DialogResult
        Dim ScenarioNum As Integer
        Dim ScenarioName As String


        If EXE_Mode Then On Error GoTo ErrHandler

        ScenarioName = TVW_Scenarios.SelectedNode.FullPath
        ScenarioNum = ScenarioMgr.GetScenarioIndex(ScenarioName)

        If ScenarioNum = 0 Then Exit Sub
        'If there only one scenario, exit
        If ScenarioNum = 1 Then
            Call ShowMessage("Can't delete the Base Scenario.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
            Exit Sub
        End If

        Temp = ShowMessage("This will delete the selected scenario and all its children. Do you want to delete " & TVW_Scenarios.SelectedNode.Text & "?", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, , MessageBoxDefaultButton.Button2)
        If Temp = System.Windows.Forms.DialogResult.Yes Then
            DeleteScenarioRecursive(ScenarioNum, False)
            ' If the highlighted scenario was deleted, the highlight falls back to the workspace
            ' path.
            If mvarCurrentScenarioPath = ScenarioName Then mvarCurrentScenarioPath = mvarWorkspaceScenarioPath
            ' The workspace scenario counts as gone if it was the one deleted or if its path no
            ' longer resolves, which covers its descendants. Example, writing the separator as /:
            ' the workspace is Base/A/B and Base/A is deleted. The paths differ, but Base/A/B now
            ' looks up as 0, so the base scenario is loaded and becomes both the workspace and the
            ' current path.
            If mvarWorkspaceScenarioPath = ScenarioName Or ScenarioMgr.GetScenarioIndex(mvarWorkspaceScenarioPath) = 0 Then
                ScenarioMgr.LoadNewScenario(ScenarioMgr.Scenario (1).FullPath, False)
                mvarWorkspaceScenarioPath = ScenarioMgr.Scenario (1).FullPath
                mvarCurrentScenarioPath = mvarWorkspaceScenarioPath
                LBL_CurrentScenario.Text = mvarWorkspaceScenarioPath
            End If
            mvarNeedToReloadScenario = True
            LoadScenarioTreeView()
            ' Deleting a subtree requires output to be erased, whereas DeleteAllChildren marks the
            ' model unsaved without that requirement.
            ModelSavedFlag = ModelSaveFlagEnum.modelNotSavedEraseOutputRequired
        End If
done:
        Exit Sub

ErrHandler:
        GoTo done
    End Sub
    ''' <summary>
    ''' Deletes every descendant of the selected scenario but keeps the scenario itself, by passing
    ''' True to DeleteScenarioRecursive. Whether children exist is read from the tree node's child
    ''' count rather than from ScenarioMgr.
    ''' </summary>
    Private Sub DeleteAllChildren()
        Dim Temp As System.Windows.Forms.DialogResult
        Dim ScenarioNum As Integer
        Dim ScenarioName As String


        If EXE_Mode Then On Error GoTo ErrHandler

        ScenarioName = TVW_Scenarios.SelectedNode.FullPath
        ScenarioNum = ScenarioMgr.GetScenarioIndex(ScenarioName)

        If ScenarioNum = 0 Then Exit Sub
        'If no children, exit
        If TVW_Scenarios.SelectedNode.Nodes.Count = 0 Then
            Call ShowMessage("There are no scenarios below the one selected.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
            Exit Sub
        End If

        Temp = ShowMessage("This will delete ALL the CHILDREN of the selected scenario. Do you want to delete all the scenarios below " & TVW_Scenarios.SelectedNode.Text & "?", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, , MessageBoxDefaultButton.Button2)

        If Temp = System.Windows.Forms.DialogResult.Yes Then
            DeleteScenarioRecursive(ScenarioNum, True)
            ' The selected scenario survives, but the highlight still moves to the workspace path.
            ' The base scenario is loaded as the workspace when the workspace path equals the
            ' selected path or no longer resolves.
            If mvarCurrentScenarioPath = ScenarioName Then mvarCurrentScenarioPath = mvarWorkspaceScenarioPath
            If mvarWorkspaceScenarioPath = ScenarioName Or ScenarioMgr.GetScenarioIndex(mvarWorkspaceScenarioPath) = 0 Then
                ScenarioMgr.LoadNewScenario(ScenarioMgr.Scenario (1).FullPath, False)
                mvarWorkspaceScenarioPath = ScenarioMgr.Scenario (1).FullPath
                mvarCurrentScenarioPath = mvarWorkspaceScenarioPath
                LBL_CurrentScenario.Text = mvarWorkspaceScenarioPath
            End If
            mvarNeedToReloadScenario = True
            LoadScenarioTreeView()
            ModelSavedFlag = ModelSaveFlagEnum.modelNotSavedDoNotEraseOutput
        End If
done:
        Exit Sub

ErrHandler:
        GoTo done
    End Sub

    ''' <summary>
    ''' Same resync as BTN_ExpandTree_Click, but the expansion goes through ExpandTreeView instead
    ''' of ExpandEntireTree.
    ''' </summary>
    Private Sub BTN_ExpandNode_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ExpandNode.Click

        If EXE_Mode Then On Error GoTo ErrHandler

        ExpandTreeView(True, TVW_Scenarios)
        HighlightCurrentNode(TVW_Scenarios, mvarCurrentScenarioPath)
        If Not EmptyString(mvarCurrentScenarioPath) Then
            TreeNode_Clicked(TVW_Scenarios)
        End If

done:
        Exit Sub

ErrHandler:
        GoTo done
    End Sub

    Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click
        Get_Help(543)
    End Sub

    ''' <summary>
    ''' The New button acts like the context menu's Create Child item, so the child keeps references
    ''' to its parent's output.
    ''' </summary>
    Private Sub BTN_NewScenario_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_NewScenario.Click
        CreateChild(True)
    End Sub

    ''' <summary>
    ''' Adds a new child under the selected scenario. After AddScenario, the child copies the
    ''' parent's data and gets its raw data references. It then keeps or clears archived output
    ''' according to KeepOutput, shares the parent's shown annotations, and gets its own copy of the
    ''' parent's KBase output file when that file exists.
    ''' </summary>
    Private Sub CreateChild(ByRef KeepOutput As Boolean)
        Dim Temp As System.Windows.Forms.DialogResult
        Dim NewScenarioName, NewScenarioFullPath As String
        Dim ParentScenarioFullPath As String
        Dim ParentScenarioNum, NewScenarioNum As Integer
        Dim ErrNum As Integer


        Dim NameForm = New NameForm

        If EXE_Mode Then On Error GoTo ErrHandler

        ParentScenarioFullPath = TVW_Scenarios.SelectedNode.FullPath

        ParentScenarioNum = ScenarioMgr.GetScenarioIndex(ParentScenarioFullPath)

        With NameForm
            .Text = "Create Child Scenario"
            .LBL_Header.Text = "New Child Scenario Name"
            .CharsNotAllowed = ScenarioMgr.ScenarioPathSeparator
            Temp = .ShowDialog
            If Not (Temp = System.Windows.Forms.DialogResult.OK) Then .Dispose() : Exit Sub 'Cancel was clicked - do nothing
            'Get the new name
            NewScenarioName = .TXT_Name.Text.Trim
            ' A blank or all-space name is rejected once the dialog closes, since Trim reduces
            ' spaces to nothing. The method then returns without creating anything.
            If String.IsNullOrEmpty(NewScenarioName) Then
                Call ShowMessage("You must specify a name for the scenario.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
                .Dispose()
                Exit Sub
            End If
        End With

        NameForm.Close()
        NameForm.Dispose()

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        If Not String.IsNullOrEmpty(ParentScenarioFullPath) Then
            ' For example, parent path Base and name Run2 give Base, then the separator, then
            ' Run2. An empty parent path makes the name itself the full path.
            NewScenarioFullPath = String.Concat(ParentScenarioFullPath, ScenarioMgr.ScenarioPathSeparator, NewScenarioName)
        Else
            NewScenarioFullPath = NewScenarioName
        End If

        ErrNum = ScenarioMgr.AddScenario(NewScenarioName, NewScenarioFullPath, ParentScenarioFullPath, "", 0, False, False, 0, 0, False)

        NewScenarioNum = ScenarioMgr.GetScenarioIndex(NewScenarioFullPath)
        ' A non-zero code from AddScenario, or a path that still doesn't resolve, ends the method
        ' with the cursor reset. The flags and the tree are left untouched.
        If ErrNum <> 0 Or NewScenarioNum = 0 Then
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Exit Sub
        End If

        ClearVR()
        'Mark the new scenario data ranges null and zero (the new scenario inherits
        '  the data ranges from the parent, but we want new ones)
        ScenarioMgr.Scenario(NewScenarioNum).CopyMeFrom(ScenarioMgr.Scenario(ParentScenarioNum), False)

        'Tell scenario to get the raw data range head records
        ScenarioMgr.SetRawDataRefForScenarios (NewScenarioNum)

        If KeepOutput Then   'Transfer Output File References to the new Scenario
            ScenarioMgr.Scenario(NewScenarioNum).CopyArchiveDataFrom(ParentScenarioNum)
        Else    'Erase its archive data
            ScenarioMgr.Scenario(NewScenarioNum).ClearAllArchives()

        End If

        'Force the New Child to use the same set of shown annotations as the the parent 
        AnnotationMgr.SetShownAnnotSameAsScenario(ParentScenarioFullPath, NewScenarioFullPath)


        If Not EmptyString(ScenarioMgr.Scenario(ParentScenarioNum).KBaseOutputFileName) Then
            'This doesn't work if someone has deleted or moved the output file
            '    so first see if the parent Kbase output exists
            'File copy the parent's iterative output to the Child scenario
            If FileExists(ScenarioMgr.Scenario(ParentScenarioNum).KBaseOutputFileNameFullPath) Then
                ' Called first so that the destination path read on the next line is the child's
                ' own KBase file path.
                ScenarioMgr.GetNextKBaseFileName(NewScenarioNum)
                FileCopy(ScenarioMgr.Scenario(ParentScenarioNum).KBaseOutputFileNameFullPath, ScenarioMgr.Scenario(NewScenarioNum).KBaseOutputFileNameFullPath)
            Else
                ScenarioMgr.Scenario(NewScenarioNum).KBaseOutputFileName = "None"
            End If
        End If

        ' The new child becomes the highlighted scenario once the tree is rebuilt.
        mvarCurrentScenarioPath = NewScenarioFullPath
        LoadScenarioTreeView()

        'Mark model unsaved
        ModelSavedFlag = ModelSaveFlagEnum.modelNotSavedEraseOutputRequired

' Shared exit for success and, in EXE_Mode, for errors. It only restores the cursor, so an error
' part-way leaves ModelSavedFlag unchanged.
done:
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Exit Sub

ErrHandler:
        GoTo done

    End Sub

    ''' <summary>
    ''' Opens the actions menu just below the Other button, with mCreateChild hidden.
    ''' TVW_Scenarios_MouseClick shows that item again for the right-click menu.
    ''' </summary>
    Private Sub BTN_Other_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Other.Click
        mCreateChild.Visible = False

        cmOtherActions.Visible = True
        cmOtherActions.BringToFront()
        cmOtherActions.Show(BTN_Other, 0, BTN_Other.Height)
    End Sub

    ''' <summary>
    ''' Moves the selected scenario up one level after a Yes/No prompt that defaults to No. Unlike
    ''' most handlers here, errors are caught and shown to the user. The same index is read back
    ''' after PromoteChild to get the scenario's new full path, and the workspace path follows it if
    ''' it named the promoted scenario. The scenario named by CurrentPathName has its parent data
    ''' rebuilt.
    ''' </summary>
    Private Sub PromoteScenario()
        Dim Temp As System.Windows.Forms.DialogResult
        Dim ScenarioName As String
        Dim ScenarioNum As Integer
        Dim NewScenarioNum As Integer


        Try
            'Ensure the current scenario is the promoted scenario
            ScenarioName = TVW_Scenarios.SelectedNode.FullPath
            ScenarioNum = ScenarioMgr.GetScenarioIndex(ScenarioName)
            Temp = ShowMessage("This will move the selected child scenario up one level (i.e. to be a sibling of its current parent scenario). Do you want to move the child up?", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, , MessageBoxDefaultButton.Button2)
            If Temp = System.Windows.Forms.DialogResult.Yes Then
                ScenarioMgr.PromoteChild(ScenarioNum, True)
                NewScenarioNum = ScenarioMgr.GetScenarioIndex(ScenarioMgr.CurrentPathName)
                If NewScenarioNum > 0 Then ScenarioMgr.BuildParentData(NewScenarioNum)
                mvarCurrentScenarioPath = ScenarioMgr.Scenario (ScenarioNum).FullPath
                If mvarWorkspaceScenarioPath = ScenarioName Then
                    mvarWorkspaceScenarioPath = mvarCurrentScenarioPath
                End If
                LoadScenarioTreeView()
                ModelSavedFlag = ModelSaveFlagEnum.modelNotSavedEraseOutputRequired
                mvarNeedToReloadScenario = True
            End If
        Catch ex As Exception
            Call COMMON.ShowMessage(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the selected scenario, optionally with its descendants, to a file chosen in a save
    ''' dialog. A scenario whose name parses as a number is refused. Before writing, the scenario's
    ''' stored settings are refreshed through its UpdateCurrentScenario calls and its group data
    ''' lines are cleared. Afterwards, the scenario named by CurrentPathName gets its parent data
    ''' rebuilt and its group manager reset from WkspGroups, and the reload flag is set.
    ''' </summary>
    Private Sub SaveScenarioToFile(ByRef IncludeChildren As Boolean)
        Dim strScenPath, strFile As String
        Dim ScenarioNum As Integer
        Dim Title, FType, Ext, Spec As String
        Dim FileNum As Integer


        If EXE_Mode Then On Error GoTo ErrHandler


        Title = "Save Scenarios As"
        ' The filter text pairs a label with the *.aro pattern. Ext and Spec pass the same
        ' extension separately to DisplaySaveFileDialog.
        FType = "Contoso Arrow (*.aro)|*.aro"
        Ext = ".aro"
        Spec = "*.aro"
        If DisplaySaveFileDialog(Title, FType, Ext, Spec, Me) = System.Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If

        ' A pending runtime error number after the dialog is turned into text by
        ' CMDialogErrorCheck and reported, indented by six spaces, before the method gives up.
        If Err.Number Then
            Dim sb As New System.Text.StringBuilder
            sb.AppendLine("The following error occurred while saving to file:")
            sb.AppendLine()
            sb.Append(" "c, 6).AppendLine(CMDialogErrorCheck(Err.Number))
            Call ShowMessage(sb, MessageBoxButtons.OK, MessageBoxIcon.Error, Me)
            Exit Sub
        End If

        ' This relies on DisplaySaveFileDialog having filled FORMMDI.CMDialogSave with the chosen
        ' name.
        strFile = FORMMDI.CMDialogSave.FileName

        ' FreeFile reserves an unused file number for the FileOpen, SaveBuildFile and FileClose
        ' calls that follow.
        FileNum = FreeFile()

        If EXE_Mode Then On Error GoTo ErrHandler

        strScenPath = TVW_Scenarios.SelectedNode.FullPath
        ScenarioNum = ScenarioMgr.GetScenarioIndex(strScenPath)

        ' TryParse into a throwaway Double is used only as a yes/no test. Names such as 12 or 3.5
        ' are refused, while Run12 passes. InsertScenario and RenameScenario bar numeric-only
        ' names in the same way when the target is the base scenario, which the message says this
        ' scenario becomes in the new file.
        If Double.TryParse(ScenarioMgr.Scenario (ScenarioNum).Name, New Double) Then
            'OK, so the scenario name consists only of numeric characters (and possibly a decimal point). 
            Call ShowMessage("The name of the new base scenario cannot be only numeric. Please" &
                             " rename the scenario first and then save it to a file. You" &
                             " can change its name back in THIS model once the scenario has been saved to the other file.",
                             MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
            Exit Sub
        End If

        'Make sure that the current scenario properties are up-to-date and saved with the scenario
        With ScenarioMgr.Scenario (ScenarioNum)
            .UpdateCurrentScenarioSysProps(True)
            .UpdateCurrentScenarioSettings(True)
            .UpdateCurrentScenarioOutputData(True)
            .UpdateCurrentScenarioTransientControl(True)
            .UpdateCurrentScenarioVRControl(True)
            .UpdateCurrentScenarioOptCtrl(True)
            .UpdateCurrentScenarioCostSettings(True)
            .UpdateCurrentScenarioDBConnections(True)
            .UpdateCurrentScenarioGSCCtrl(True)
            .UpdateCurrentScenarioExcelExportApplyInfo(True)

            .ClearScenarioGroupDataLines()
        End With

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' OpenMode.Output creates the file, or overwrites it if it already exists.
        FileOpen(FileNum, strFile, OpenMode.Output)

        'Save the scenario and its descendants (if any)
        SaveBuildFile(FileNum, ScenarioNum, IncludeChildren, True, True)

        FileClose(FileNum)

        ' ScenarioNum is reused for the scenario named by CurrentPathName, which may differ from
        ' the one just saved. Because group data lines were cleared above, that scenario's group
        ' manager is reset from WkspGroups here.
        ScenarioNum = ScenarioMgr.GetScenarioIndex(ScenarioMgr.CurrentPathName)
        If ScenarioNum > 0 Then
            ScenarioMgr.BuildParentData(ScenarioNum)
            ScenarioMgr.Scenario (ScenarioNum).ResetGroupManagerToScenario(WkspGroups, True)
        End If

        'Tell the system to use the updated data instead of the in-memory scenario
        mvarNeedToReloadScenario = True

done:
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Exit Sub

ErrHandler:
        ' Closes the file if a number was reserved, so that an error while writing does not leave
        ' it open.
        If FileNum > 0 Then FileClose(FileNum)
        GoTo done
    End Sub

    ''' <summary>
    ''' Inserts a new scenario above the selected one using ScenarioMgr.InsertScenaroAbove. When the
    ''' selected scenario is the base, the dialog bars numeric-only names. The highlight moves to
    ''' the new scenario only when the returned index is positive. If the workspace path named the
    ''' selected scenario, it is set to the highlighted path.
    ''' </summary>
    Private Sub InsertScenario()
        Dim Temp As System.Windows.Forms.DialogResult
        Dim NewScenarioName As String, CurrentScenarioName As String
        Dim CurrentScenarioFullPath As String
        Dim ScenarioNum As Integer
        Dim NewScenarioNum As Integer

        If EXE_Mode Then On Error GoTo ErrHandler
        Dim NameForm = New NameForm

        CurrentScenarioName = TVW_Scenarios.SelectedNode.Text
        CurrentScenarioFullPath = TVW_Scenarios.SelectedNode.FullPath
        ScenarioNum = ScenarioMgr.GetScenarioIndex(CurrentScenarioFullPath)

        With NameForm
            .Text = "New Inserted Scenario"
            .LBL_Header.Text = "New Inserted Scenario Name"
            .CharsNotAllowed = ScenarioMgr.ScenarioPathSeparator
            If (ScenarioNum = 1) Then .DontAllowOnlyNumericNames = True
            Temp = .ShowDialog
            If Not (Temp = System.Windows.Forms.DialogResult.OK) Then .Dispose() : Exit Sub 'Cancel was clicked - do nothing
            'Get the new name
            NewScenarioName = .TXT_Name.Text.Trim
        End With

        NameForm.Close()
        NameForm.Dispose()

        NewScenarioNum = ScenarioMgr.InsertScenaroAbove(ScenarioNum, NewScenarioName)
        If NewScenarioNum > 0 Then mvarCurrentScenarioPath = ScenarioMgr.Scenario (NewScenarioNum).FullPath
        If mvarWorkspaceScenarioPath = CurrentScenarioFullPath Then
            mvarWorkspaceScenarioPath = mvarCurrentScenarioPath
        End If
        LoadScenarioTreeView()

        'Mark model unsaved
        ModelSavedFlag = ModelSaveFlagEnum.modelNotSavedEraseOutputRequired

        'Tell the system to use this saved scenario instead of the in-memory one
        mvarNeedToReloadScenario = True

done:
        Exit Sub

ErrHandler:
        GoTo done
    End Sub

    ''' <summary>
    ''' Renames the selected scenario through a dialog prefilled with its current name, barring
    ''' numeric-only names for the base scenario. The FullPath is re-read by index afterwards, so
    ''' the highlight picks up the renamed path before the tree is rebuilt. The workspace path does
    ''' the same when it named this scenario.
    ''' </summary>
    Private Sub RenameScenario()

        Dim Temp As System.Windows.Forms.DialogResult
        Dim NewScenarioName As String, CurrentScenarioName As String
        Dim CurrentScenarioFullPath As String
        Dim ScenarioNum, ErrNum As Integer


        If EXE_Mode Then On Error GoTo ErrHandler
        Dim NameForm = New NameForm

        CurrentScenarioName = TVW_Scenarios.SelectedNode.Text
        CurrentScenarioFullPath = TVW_Scenarios.SelectedNode.FullPath
        ScenarioNum = ScenarioMgr.GetScenarioIndex(CurrentScenarioFullPath)

        With NameForm
            .Text = "Rename Scenario"
            .LBL_Header.Text = "New Scenario Name"
            .CharsNotAllowed = ScenarioMgr.ScenarioPathSeparator
            If (ScenarioNum = 1) Then .DontAllowOnlyNumericNames = True

            With .TXT_Name
                .Text = CurrentScenarioName
                .SelectionStart = 1
                .SelectionLength = CurrentScenarioName.Length
            End With

            Temp = .ShowDialog
            If Not (Temp = System.Windows.Forms.DialogResult.OK) Then .Dispose() : Exit Sub 'Cancel was clicked - do nothing
            'Get the new name
            NewScenarioName = .TXT_Name.Text.Trim
        End With

        NameForm.Close()
        NameForm.Dispose()

        ErrNum = ScenarioMgr.RenameScenario(ScenarioNum, NewScenarioName, True, False)

        mvarCurrentScenarioPath = ScenarioMgr.Scenario (ScenarioNum).FullPath
        If mvarWorkspaceScenarioPath = CurrentScenarioFullPath Then
            mvarWorkspaceScenarioPath = mvarCurrentScenarioPath
        End If
        LoadScenarioTreeView()

        'Mark model unsaved
        ModelSavedFlag = ModelSaveFlagEnum.modelNotSavedEraseOutputRequired



done:
        Exit Sub

ErrHandler:
        GoTo done

    End Sub


    ''' <summary>
    ''' Makes the selected scenario the live one. It clears the workspace's last view, points
    ''' CurrentPathName at the scenario, loads it, rebuilds the main window's tree and closes.
    ''' Because done also closes the form, an error in EXE_Mode still closes it.
    ''' </summary>
    Private Sub BTN_SwitchToScenario_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SwitchToScenario.Click


        If EXE_Mode Then On Error GoTo ErrHandler

        mvarCurrentScenarioPath = TVW_Scenarios.SelectedNode.FullPath

        FORMWorkspace.ClearLastView()
        ScenarioMgr.CurrentPathName = mvarCurrentScenarioPath
        ScenarioMgr.LoadNewScenario(mvarCurrentScenarioPath, False)

        'Force a reload of the Workspace tree
        FORMMDI.ScenarioMgrControl1.LoadScenarioTreeView(True)

done:
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        Me.Close()
        Exit Sub


ErrHandler:
        GoTo done
    End Sub

    Private Sub ScenarioMgrForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        SetFonts(Me)

        ' Owner drawing is switched on so TVW_Scenarios_DrawNode can colour scenarios that have
        ' output.
        TVW_Scenarios.DrawMode = System.Windows.Forms.TreeViewDrawMode.OwnerDrawAll
        TVW_Scenarios.ShowNodeToolTips = True

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' In the viewer build the New, Other and move buttons are disabled, and
        ' TVW_Scenarios_MouseClick shows no context menu.
        If ViewerVersion Then
            BTN_NewScenario.Enabled = False
            BTN_Other.Enabled = False
            BTN_MoveScenario_Up.Enabled = False
            BTN_MoveScenario_Down.Enabled = False
        End If

        If FormUsage = 0 Then
            ScenarioMgr.UpdateCurrentScenario (True) 'BYVAL!!
        End If

        ' In usage 0 the live scenario has just been brought up to date. Its path is then both the
        ' workspace path and the initial highlight.
        If FormUsage = 0 Then
            mvarWorkspaceScenarioPath = ScenarioMgr.CurrentPathName
            LBL_CurrentScenario.Text = mvarWorkspaceScenarioPath
            mvarCurrentScenarioPath = mvarWorkspaceScenarioPath
        ElseIf FormUsage = 1 Then
            With ScenarioMgr
                ' Usage 1 starts from the scenario at InitialScenarioNum and disables the Close
                ' button.
                mvarWorkspaceScenarioPath = .Scenario(.InitialScenarioNum).FullPath
                LBL_CurrentScenario.Text = mvarWorkspaceScenarioPath
                mvarCurrentScenarioPath = mvarWorkspaceScenarioPath
            End With
            BTN_Close.Enabled = False
        End If

        LoadScenarioTreeView()

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' Rebuilds the tree from ScenarioMgr. Each scenario's DoneFlag and TreeNodeIndex are reset and
    ''' the base (index 1) becomes the sole root. Repeated sweeps over indexes 2 and up then add
    ''' each unplaced scenario whose parent is already placed, so siblings appear in list order.
    ''' Example: 2 has parent 3, and 3 has parent Base. The first sweep skips 2 and adds 3, and the
    ''' second adds 2. Looping stops when all scenarios are placed or a sweep adds none, so
    ''' scenarios whose parent never resolves are left out.
    ''' </summary>
    Private Sub LoadScenarioTreeView()

        If EXE_Mode Then On Error GoTo ErrHandler

        TVW_Scenarios.Nodes.Clear()

        'These variables are used to go through the scenarios 
        '  to sequentially place them in the treeview list
        Dim FoundOne As Boolean
        Dim NumDone As Integer
        Dim X As Integer, Y As Integer

        With ScenarioMgr
            'Initialize scenario process flags, in order to go through
            '  and sequentially add the scenarios to the tree view
            '  starting with the base scenario and working down the branches
            NumDone = 0

            For X = 1 To .NumScenarios
                With .Scenario(X)
                    .DoneFlag = 0
                    .TreeNodeIndex = -1
                End With
            Next X
            'Add the Base Scenario (the first scenario of the list) to the tree view
            TVW_Scenarios.Nodes.Add(ScenarioMgr.Scenario (1).FullPath, ScenarioMgr.Scenario (1).Name)
            NumDone = NumDone + 1
            .Scenario(1).TreeNodeIndex = NumDone
            .Scenario(1).DoneFlag = True

            ' Add remaining scenarios to the tree view in the
            '   proper tree order
            '
            'FoundOne is used to keep track of whether a search found a scenario to add
            Do
                FoundOne = False

                'For each scenario other than the base scenario (start the search from the second scenario)
                For X = 2 To .NumScenarios
                    If Not (.Scenario(X).DoneFlag) Then
                        'If the scenario has not been placed in the node list, try to add it to the node list
                        Y = .GetScenarioIndex(ScenarioMgr.Scenario (X).Parent)    'find the scenario Index # for the parent scenario
                        If Y > 0 Then 'a parent was found, is it's parent already added?
                            If .Scenario(Y).DoneFlag Then
                                With .Scenario(X)
                                    'OK, this scenario's parent had been placed in the treeview,
                                    ' so add the scenario node to the treeview as a child of its parent
                                    'X means the scenario of the next series that you are will to insert to the nodelist
                                    'Y means the Parent scenario of the series
                                    'Counter is also equal to the number of nodes in the node list thats why
                                    'it is incremented by 1 every new insert

                                    With ScenarioMgr.Scenario (Y)
                                        ' Nodes.Find searches all levels by key, and each node's
                                        ' key is its scenario's FullPath, so the first match is
                                        ' the parent's node.
                                        Dim FoundNodes = TVW_Scenarios.Nodes.Find(.FullPath, True)
                                        Dim ParentNode = FoundNodes(0)
                                        ParentNode.Nodes.Add(ScenarioMgr.Scenario (X).FullPath, ScenarioMgr.Scenario (X).Name)
                                    End With

                                    NumDone = NumDone + 1
                                    ' TreeNodeIndex records placement order, from 1 for the base
                                    ' up to NumScenarios. The move buttons only test it for being
                                    ' positive, which means the scenario was placed in the last
                                    ' rebuild.
                                    .TreeNodeIndex = NumDone
                                    .DoneFlag = True
                                    FoundOne = True
                                End With
                            End If
                        End If

                    End If
                Next X

                'Keep going as long as a scenario was found (FoundOne) and there are more scenarios to add
            Loop Until NumDone = .NumScenarios Or Not FoundOne
        End With


        'Expand only the first note in the treeview
        TVW_Scenarios.Nodes(0).Expand()

        ' If the current scenario was not keeping track before, say that the 
        '   base scenario is the current scenario
        If ScenarioMgr.GetScenarioIndex (mvarCurrentScenarioPath) = 0 Then mvarCurrentScenarioPath = ScenarioMgr.Scenario (1).FullPath
        ' After the fallback to the base for a path that no longer resolves, the node is
        ' highlighted and TreeNode_Clicked refreshes the notes and menu states for it.
        If Not EmptyString(mvarCurrentScenarioPath) Then
            'Highlight the current scenario in the treeview
            HighlightCurrentNode(TVW_Scenarios, mvarCurrentScenarioPath)

            TreeNode_Clicked(TVW_Scenarios)
        End If


        Exit Sub

' Errors end the rebuild quietly, and the tree may then be only partly built.
ErrHandler:
    End Sub

    ''' <summary>
    ''' Deletes a scenario's subtree depth-first by walking its tree nodes. For each child node in
    ''' order, it deletes that child's transient output file and recurses with DeleteChildrenOnly
    ''' False, which removes the child's descendants and then the child. The scenario itself goes
    ''' last unless DeleteChildrenOnly is True. Only ScenarioMgr entries and files are removed here.
    ''' The nodes stay, so sibling links remain walkable, and callers rebuild the tree afterwards.
    ''' </summary>
    Private Sub DeleteScenarioRecursive(ByRef ScenarioIndex As Integer, ByRef DeleteChildrenOnly As Boolean)
        Dim nodScenario As New TreeNode
        Dim tmpTreenode As New TreeNode
        Dim CurrentIndex As Integer
        Dim RelativeIndex As Integer
        Dim CurrentScenarioFullPath As String


        If EXE_Mode Then On Error GoTo ErrHandler

        Dim FoundNodes() As TreeNode
        With TVW_Scenarios
            FoundNodes = TVW_Scenarios.Nodes.Find(ScenarioMgr.Scenario(ScenarioIndex).FullPath, True)
            nodScenario = FoundNodes(0)
            If nodScenario.Nodes.Count > 0 Then 'If there are any child nodes
                RelativeIndex = ScenarioMgr.GetScenarioIndex(nodScenario.FirstNode.FullPath) 'Make the first node to get the index
                tmpTreenode = nodScenario.FirstNode 'Make the tmpTreenode
                Call DeleteFile(ScenarioMgr.Scenario(RelativeIndex).TransientOutputFileNameFullPath)
                DeleteScenarioRecursive(RelativeIndex, False)  'Delete all of the first node's children

                ' The first child is handled before the loop, which then steps through NextNode
                ' until it reaches the last child's index. With three children at indexes 0, 1 and
                ' 2, the loop visits 1 and then 2. With a single child, CurrentIndex 0 already
                ' equals the last index, so the loop is skipped.
                Do Until CurrentIndex = nodScenario.LastNode.Index 'Whenever tmpTreenodes index will be equal to the last node's index 
                    tmpTreenode = tmpTreenode.NextNode 'move to the next treenode
                    CurrentIndex = tmpTreenode.Index

                    RelativeIndex = ScenarioMgr.GetScenarioIndex(tmpTreenode.FullPath)

                    Call DeleteFile(ScenarioMgr.Scenario(RelativeIndex).TransientOutputFileNameFullPath)
                    DeleteScenarioRecursive(RelativeIndex, False) 'Delete all of that child's children
                Loop
            End If
        End With

        If Not (DeleteChildrenOnly) Then
            ' The scenario's own path is resolved again here, and its transient output file is
            ' deleted before ScenarioMgr drops the entry.
            Call DeleteFile(ScenarioMgr.Scenario(ScenarioMgr.GetScenarioIndex(nodScenario.FullPath)).TransientOutputFileNameFullPath)
            ScenarioMgr.DeleteScenario(nodScenario.FullPath)
        End If

done:
        Exit Sub

ErrHandler:
        GoTo done
    End Sub

    Private Sub ScenarioMgrForm_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed


    End Sub

    ''' <summary>
    ''' Leaving the notes box stores its text on the selected scenario.
    ''' </summary>
    Private Sub TXT_Notes_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_Notes.Leave
        ApplyNotes()
    End Sub

    ''' <summary>
    ''' Moves the selected scenario one place later among its siblings. The base scenario and an
    ''' unresolved path (index 0) are excluded. So is a scenario that was not placed in the last
    ''' tree rebuild.
    ''' </summary>
    Private Sub BTN_MoveScenario_Down_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_MoveScenario_Down.Click
        Dim nodSelected As New TreeNode
        Dim strSelectedPath As String
        Dim RelativeIndex As Integer
        Dim TreeIndex As Integer
        Dim SelectedScenario As String
        Dim SelectedScenarioIndex As Integer
        Dim NextScenarioIndex As Integer
        Dim NextScenario As String

        strSelectedPath = TVW_Scenarios.SelectedNode.FullPath
        RelativeIndex = ScenarioMgr.GetScenarioIndex(strSelectedPath)

        'Only move the scenario if it is not the Base Scenario
        If RelativeIndex <= 1 Then
            Exit Sub
        End If

        TreeIndex = ScenarioMgr.Scenario (RelativeIndex).TreeNodeIndex
        SelectedScenario = ScenarioMgr.Scenario (RelativeIndex).FullPath

        If TreeIndex > 0 Then
            NextScenarioIndex = 0
            Dim FoundNodes() As TreeNode
            With TVW_Scenarios
                FoundNodes = TVW_Scenarios.Nodes.Find(ScenarioMgr.Scenario (RelativeIndex).FullPath, True)
                nodSelected = FoundNodes(0)
                ' Parent exists here because every node except the base is a child. If the node is
                ' the last sibling, NextScenarioIndex stays 0 and nothing moves.
                If nodSelected.Index = nodSelected.Parent.LastNode.Index Then 'Find out if the node is already the lastnode 
                    'if it is do nothing
                Else

                    'NextSCenario would be the next one after the selected Scenario
                    NextScenario = nodSelected.NextNode.FullPath
                    NextScenarioIndex = ScenarioMgr.GetScenarioIndex(NextScenario)
                End If
            End With

            'Only move the scenario if it is not at the end of the tree
            If NextScenarioIndex > 0 Then
                ' SwitchScenarioOrder changes list order, and LoadScenarioTreeView adds siblings
                ' in list order, so the move shows up on rebuild. The highlight goes to whatever
                ' scenario now sits at the next sibling's former index.
                ScenarioMgr.SwitchScenarioOrder(RelativeIndex, NextScenarioIndex)

                mvarCurrentScenarioPath = ScenarioMgr.Scenario (NextScenarioIndex).FullPath

                LoadScenarioTreeView()

                'Mark model unsaved
                ModelSavedFlag = ModelSaveFlagEnum.modelNotSavedEraseOutputRequired
            End If

        End If
    End Sub

    ''' <summary>
    ''' Mirror of the Move Down handler that uses the previous sibling instead; the first sibling
    ''' stays where it is.
    ''' </summary>
    Private Sub BTN_MoveScenario_Up_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_MoveScenario_Up.Click
        Dim nodSelected As New TreeNode
        Dim strSelectedPath As String
        Dim RelativeIndex As Integer
        Dim TreeIndex As Integer
        Dim SelectedScenario As String
        Dim SelectedScenarioIndex As Integer
        Dim PrevScenarioIndex As Integer
        Dim PrevScenario As String

        strSelectedPath = TVW_Scenarios.SelectedNode.FullPath
        RelativeIndex = ScenarioMgr.GetScenarioIndex(strSelectedPath)

        'Only move the scenario if it is not the Base Scenario
        If RelativeIndex <= 1 Then
            Exit Sub
        End If

        TreeIndex = ScenarioMgr.Scenario (RelativeIndex).TreeNodeIndex
        SelectedScenario = ScenarioMgr.Scenario (RelativeIndex).FullPath

        If TreeIndex > 0 Then
            PrevScenarioIndex = 0
            Dim FoundNodes() As TreeNode
            With TVW_Scenarios
                FoundNodes = TVW_Scenarios.Nodes.Find(ScenarioMgr.Scenario (RelativeIndex).FullPath, True)
                nodSelected = FoundNodes(0)
                If nodSelected.Index = nodSelected.Parent.FirstNode.Index Then 'Find out if the node is already the firstnode 
                    'if it is do nothing
                Else
                    'PrevScenario would be the one before the selected Scenario
                    PrevScenario = nodSelected.PrevNode.FullPath
                    PrevScenarioIndex = ScenarioMgr.GetScenarioIndex(PrevScenario)
                End If
            End With

            'Only move the scenario if it is not at the top of the tree
            If PrevScenarioIndex > 0 Then
                ' As with Move Down, the rebuild shows the new sibling order. The highlight goes
                ' to whatever scenario now sits at the previous sibling's former index.
                ScenarioMgr.SwitchScenarioOrder(RelativeIndex, PrevScenarioIndex)

                mvarCurrentScenarioPath = ScenarioMgr.Scenario (PrevScenarioIndex).FullPath
                LoadScenarioTreeView()

                'Mark model unsaved
                ModelSavedFlag = ModelSaveFlagEnum.modelNotSavedEraseOutputRequired
            End If
        End If
    End Sub

    ''' <summary>
    ''' Closes the menu, then dispatches on the clicked item's Name. Each pair of Create, Clone and
    ''' Save items differs only in the Boolean it passes.
    ''' </summary>
    Private Sub cmOtherActions_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles cmOtherActions.ItemClicked
        cmOtherActions.Close()

        Select Case e.ClickedItem.Name
            Case mCreateChild.Name
                CreateChild(True)
            Case mCreateChildNoOutput.Name
                CreateChild(False)
            Case mRename.Name
                RenameScenario()
            Case mDelete.Name
                DeleteScenario()
            Case mDeleteAllChildren.Name
                DeleteAllChildren()
            Case mCloneWithoutChildren.Name
                CloneScenario(False)
            Case mCloneWithChildren.Name
                CloneScenario(True)
            Case mPromote.Name
                PromoteScenario()
            Case mSaveScenarioToFileWithoutChildren.Name
                SaveScenarioToFile(False)
            Case mSaveScenarioToFileWithChildren.Name
                SaveScenarioToFile(True)
            Case mInsertScenarioAboveSelected.Name
                InsertScenario()
        End Select
    End Sub

    ''' <summary>
    ''' Renames a scenario through in-place label editing. A non-zero code from RenameScenario
    ''' cancels the edit, so the node keeps its old text. On success the highlight takes the new
    ''' full path before the rebuild, and so does the workspace path if it named this scenario.
    ''' </summary>
    Private Sub TVW_Scenarios_AfterLabelEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.NodeLabelEditEventArgs) Handles TVW_Scenarios.AfterLabelEdit
        Dim ErrNum As Integer
        Dim CurrentScenarioName As String
        Dim ScenarioNum, ErrNum2 As Integer


        If EXE_Mode Then On Error GoTo ErrHandler

        CurrentScenarioName = TVW_Scenarios.SelectedNode.FullPath
        ScenarioNum = ScenarioMgr.GetScenarioIndex(CurrentScenarioName)

        ErrNum = ScenarioMgr.RenameScenario(ScenarioNum, e.Label, True, False)
        If ErrNum = 0 Then
            mvarCurrentScenarioPath = ScenarioMgr.Scenario(ScenarioNum).FullPath
            If mvarWorkspaceScenarioPath = CurrentScenarioName Then
                mvarWorkspaceScenarioPath = mvarCurrentScenarioPath
            End If

            LoadScenarioTreeView()

            'Mark model unsaved
            ModelSavedFlag = ModelSaveFlagEnum.modelNotSavedEraseOutputRequired

        Else
            e.CancelEdit = True
        End If

done:
        Exit Sub

ErrHandler:
        GoTo done
    End Sub

    ''' <summary>
    ''' Every selection change runs TreeNode_Clicked, which updates mvarCurrentScenarioPath to the
    ''' newly selected node.
    ''' </summary>
    Private Sub TVW_Scenarios_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TVW_Scenarios.AfterSelect
        TreeNode_Clicked(sender)
    End Sub

    ''' <summary>
    ''' Colours each node by its scenario: blue when DoesOutFileExist is true, control text
    ''' otherwise, and control text when the drawing state is exactly Selected. Nodes whose path
    ''' does not resolve keep their colour. RelativeIndex is an Object that is compared late-bound
    ''' under Option Strict Off and converted with CInt for the lookup. Any exception is swallowed
    ''' so drawing still completes.
    ''' </summary>
    Private Sub TVW_Scenarios_DrawNode(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DrawTreeNodeEventArgs) Handles TVW_Scenarios.DrawNode
        'Adjust the treeview nodes so that nodes with output
        '   appear in blue

        Try
            Dim strPath As String
            Dim RelativeIndex As New Object
            Dim OptColorToUse As Object
            Dim NormalColorToUse As Object

            strPath = e.Node.FullPath
            RelativeIndex = ScenarioMgr.GetScenarioIndex(strPath)

            NormalColorToUse = Color.Blue

            If e.State = TreeNodeStates.Selected Then
                NormalColorToUse = SystemColors.ControlText
            End If

            ' Setting a node's colour repaints it (Mono), so it is set only when it changes.
            If RelativeIndex > 0 Then
                If ScenarioMgr.Scenario(CInt(RelativeIndex)).DoesOutFileExist Then
                    If Not e.Node.ForeColor.Equals(NormalColorToUse) Then e.Node.ForeColor = NormalColorToUse
                Else
                    If Not e.Node.ForeColor.Equals(SystemColors.ControlText) Then e.Node.ForeColor = SystemColors.ControlText
                End If
            End If

        Catch ex As Exception

        End Try

        ' Mono draws the focused selected node's text in the highlight text colour but leaves out its highlight background.
        If (e.State And TreeNodeStates.Selected) <> 0 AndAlso TVW_Scenarios.Focused Then e.Graphics.FillRectangle(SystemBrushes.Highlight, e.Node.Bounds)
        ' Hands the actual drawing back to the TreeView, which paints text, lines and glyphs with
        ' the colour chosen above.
        e.DrawDefault = True
    End Sub
    ''' <summary>
    ''' Ctrl+Shift+C copies the project name and the path joined by " :: ", while plain Ctrl+C
    ''' copies the path alone. The Shift test comes first because a Ctrl+Shift+C press also meets
    ''' the Ctrl+C condition. The mCopyPathFile and mCopyPath menu items produce the same texts.
    ''' </summary>
    Private Sub TVW_Scenarios_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TVW_Scenarios.KeyDown
        If e.Control And e.Shift And (e.KeyCode = AFTtoAsc("C") Or e.KeyCode = AFTtoAsc("c")) Then
            With My.Computer.Clipboard
                .Clear()
                .SetText(ProjectName & " :: " & TVW_Scenarios.SelectedNode.FullPath)
            End With
        ElseIf e.Control And (e.KeyCode = AFTtoAsc("C") Or e.KeyCode = AFTtoAsc("c")) Then
            With My.Computer.Clipboard
                .Clear()
                .SetText(TVW_Scenarios.SelectedNode.FullPath)
            End With
        End If
    End Sub

    ''' <summary>
    ''' Selecting the node under the pointer first makes a right-click act on that node. The
    ''' resulting AfterSelect also refreshes the menu states before the menu opens.
    ''' </summary>
    Private Sub TVW_Scenarios_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TVW_Scenarios.MouseClick
        'Serves to emulate a left click for a TreeNode under the mouse pointer in case of right click
        Dim tn As System.Windows.Forms.TreeNode = TVW_Scenarios.GetNodeAt(e.Location)
        'This is required to ensure that 
        'the treenode under the mouse is selected 
        If tn IsNot Nothing Then TVW_Scenarios.SelectedNode = tn

        If e.Button = Windows.Forms.MouseButtons.Right And Not ViewerVersion Then
            mCreateChild.Visible = True

            cmOtherActions.Visible = True
            cmOtherActions.BringToFront()

            cmOtherActions.Show(Me.TVW_Scenarios, e.Location)
        End If
    End Sub

    ''' <summary>
    ''' Makes the tree's selected node the current scenario, shows its notes and sets which buttons
    ''' and menu items are enabled. An unresolved path exits early, leaving the previous notes and
    ''' states in place.
    ''' </summary>
    Private Sub TreeNode_Clicked(ByVal LocalTree As TreeView)

        If EXE_Mode Then On Error GoTo ErrHandler


        mvarCurrentScenarioPath = LocalTree.SelectedNode.FullPath

        Dim NumberOfChildren As Integer
        Dim ListOfChildren() As String
        Dim ScenarioNum As Integer = ScenarioMgr.GetScenarioIndex (mvarCurrentScenarioPath)

        If ScenarioNum = 0 Then GoTo done

        With ScenarioMgr.Scenario (ScenarioNum)

            TXT_Notes.Text = AddNotesCRLF(.Notes)

            With LocalTree.SelectedNode
                ' There are three cases. If only the base exists, expanding, collapsing and
                ' delete-children are all off. If the selection is a leaf in a larger tree, only
                ' node-expand and delete-children are off. Otherwise all four are on.
                If TVW_Scenarios.Nodes.Item(0).Nodes.Count = 0 Then 'Checks if the base scenario is the only scenario available
                    BTN_ExpandTree.Enabled = False
                    BTN_ExpandNode.Enabled = False
                    BTN_CollapseTree.Enabled = False
                    mDeleteAllChildren.Enabled = False
                ElseIf .Nodes.Count = 0 Then
                    BTN_ExpandTree.Enabled = True
                    BTN_ExpandNode.Enabled = False
                    BTN_CollapseTree.Enabled = True
                    mDeleteAllChildren.Enabled = False
                Else
                    BTN_ExpandTree.Enabled = True
                    BTN_ExpandNode.Enabled = True
                    BTN_CollapseTree.Enabled = True
                    mDeleteAllChildren.Enabled = True
                End If
            End With

            ' The base scenario cannot be deleted, which matches the check in DeleteScenario.
            If ScenarioNum = 1 Then
                mDelete.Enabled = False
            Else
                mDelete.Enabled = True
            End If

            ' Promote is enabled only when GetScenarioAncestor reports a non-zero count with level
            ' argument 2. The clone and save items below use level argument 1.
            ScenarioMgr.GetScenarioAncestor(ScenarioNum, 2, "", NumberOfChildren)   
            If NumberOfChildren = 0 Then 
                mPromote.Enabled = False
            Else
                mPromote.Enabled = True
            End If


            ScenarioMgr.GetScenarioAncestor(ScenarioNum, 1, "", NumberOfChildren)      'Checks if the scenario has children
            If NumberOfChildren = 0 Then
                mCloneWithoutChildren.Enabled = False
                mCloneWithChildren.Enabled = False
                mSaveScenarioToFileWithoutChildren.Enabled = False
                mSaveScenarioToFileWithChildren.Enabled = False
            Else
                mCloneWithoutChildren.Enabled = True
                mCloneWithChildren.Enabled = True
                mSaveScenarioToFileWithoutChildren.Enabled = True
                mSaveScenarioToFileWithChildren.Enabled = True
            End If
        End With

done:

        Exit Sub

ErrHandler:
        GoTo done

    End Sub

    ''' <summary>
    ''' Copies the selected path, the same text that Ctrl+C copies in the tree.
    ''' </summary>
    Private Sub mCopyPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mCopyPath.Click
        With My.Computer.Clipboard
            .Clear()
            .SetText(TVW_Scenarios.SelectedNode.FullPath)
        End With
    End Sub

    ''' <summary>
    ''' Copies the project name and the path joined by " :: ", as Ctrl+Shift+C does.
    ''' </summary>
    Private Sub mCopyPathFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mCopyPathFile.Click
        With My.Computer.Clipboard
            .Clear()
            .SetText(ProjectName & " :: " & TVW_Scenarios.SelectedNode.FullPath)
        End With
    End Sub

    ''' <summary>
    ''' Saves the main window's scenario tree, not this form's, as full paths.
    ''' </summary>
    Private Sub mSaveTreeFullPathToFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mSaveTreeFullPathToFile.Click
        Dim thisScenarioMgrControl As ScenarioMgrControl = FORMMDI.ScenarioMgrControl1
        SaveTreeToFile(thisScenarioMgrControl.TVW_Scenarios, TreeToFileType.FullPath, True, "Save Scenario Paths As")
    End Sub

    ''' <summary>
    ''' Saves the main window's scenario tree with display names only.
    ''' </summary>
    Private Sub mSaveTreeNameToFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mSaveTreeNameToFile.Click
        Dim thisScenarioMgrControl As ScenarioMgrControl = FORMMDI.ScenarioMgrControl1
        SaveTreeToFile(thisScenarioMgrControl.TVW_Scenarios, TreeToFileType.DispNameOnly, False, "Save Scenario Tree As")
    End Sub
End Class
