Option Compare Text

#Region "Imports"
Imports System.IO
Imports Northwoods.Go
Imports System.Collections.Generic
Imports DevExpress.XtraBars
#End Region

Partial Module WORKMOD

    '========================================================================================
    ' Sub-routine called to exit the program
    '========================================================================================
    Friend Sub Quit(ByRef Cancel_Op As Boolean, Optional ByRef CheckIsAtStartup As Boolean = False)
        ' In EXE mode every later error is skipped, so a failing step does not stop the exit.
        ' Otherwise errors propagate to the caller.
        If EXE_Mode Then On Error Resume Next

        Dim Res As DialogResult
        Dim msText As String
        Dim DefaultResponse As Object

        ' If Solver still running, stop it
        If FORMGraph IsNot Nothing Then
            ' Animation is stopped before any prompt so the solver is not running while the user
            ' decides.
            FORMGraph.AnimationMode = AnimationModeEnum.AnimationModeStop
        End If

        ' Prompt the user to save the model if it has been modified
        If ModelSavedFlag = ModelSaveFlagEnum.modelNotSavedDoNotEraseOutput Or _
            ModelSavedFlag = ModelSaveFlagEnum.modelNotSavedEraseOutputRequired Then

            ' In the Viewer the change cannot be saved. The user is only warned, Cancel_Op is not
            ' set, and the exit continues.
            If ViewerVersion Then
                ' User can only exit the Viewer version, no saving
                Cursor.Current = Cursors.Default
                msText = "The model file has been changed but it cannot be saved using the Viewer."

                DefaultResponse = Nothing
                Call ShowMessage(msText, MessageBoxButtons.OK, MessageBoxIcon.Warning Or MessageBoxIcon.Exclamation, DefaultResponse)

            Else

                If (OutputData.IsThereOutput And (ModelSavedFlag = ModelSaveFlagEnum.modelNotSavedEraseOutputRequired)) Then
                    msText = "Save changes to '" & ProjectName & "'?"
                    msText = msText & vbCrLf + vbCrLf + "If the model is not saved the output will be erased."
                Else
                    msText = "Save changes to '" & ProjectName & "'?"
                End If

                DefaultResponse = Nothing
                Res = ShowMessage(msText, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning Or MessageBoxIcon.Exclamation, DefaultResponse)

                ' On Cancel the sub returns before anything is closed or backed up, so the lock
                ' file is kept.
                If Res = DialogResult.Cancel Then
                    ' User Cancels Quit
                    Cancel_Op = True
                    Exit Sub

                ElseIf Res = DialogResult.Yes Then
                    ' User Selects Yes
                    Cancel_Op = False
                    ' SaveProjectDialog can set Cancel_Op back to True, for example when
                    ' validation fails. In that case the exit is abandoned before any cleanup.
                    Call SaveProjectDialog(Cancel_Op)
                    ' Make sure validation didn't fail
                    If Cancel_Op Then Exit Sub

                Else
                    ' Didn't select 'Save Changes', 
                    ' If model was solved, Erase output and don't care about any other changes
                    If OutputData.IsThereOutput And (ModelSavedFlag = ModelSaveFlagEnum.modelNotSavedEraseOutputRequired) Then
                        ' The user can still back out here, and then nothing is deleted.
                        If UserCancelCheck() Then
                            Cancel_Op = True
                            Exit Sub
                        End If
                        ' The active scenario is marked unsaved before its unsaved output files
                        ' are deleted.
                        ScenarioMgr.ActiveScenario.ScenarioDataSavedFlag = False
                        ScenarioMgr.DeleteAllUnSavedOutFiles()
                    End If

                End If
            End If
        End If

        ' The wait cursor is not reset here because the application is closing.
        Cursor.Current = Cursors.WaitCursor
        ' If the user chose not to check, don't update or backup the .INI file
        If CheckIsAtStartup = False And ViewerVersion = False Then
            ' The settings are written before the backups are taken, so the INI backup reflects
            ' the current settings. CheckIsAtStartup True skips both steps.
            Call Update_INI_Data()

            BackupFile(CPathObj.pathtypeEnum.pathtypeINIFile)
            BackupFile(CPathObj.pathtypeEnum.pathtypeUserData)
        End If

        If ViewerVersion = False Then
        End If

        If FORMMDI Is Nothing = False Then
            FORMMDI.GraphList.Close()
            FORMGraphData.Close()
            FORMGraphFormatting.Close()
        End If

        ' Application objects are cleared before the lock file is removed, so the lock is released
        ' last.
        Call ClearAppObjects()

        Dim pathname As String
        pathname = ProjectPathNameLocked(ProjectPathName)
        If File.Exists(pathname) Then
            'Delete the locked file (inputFileName.PLT)
            File.SetAttributes(pathname, FileAttributes.Normal)
            Kill(pathname)
        End If

    End Sub


    '========================================================================================
    ' Function for the SettlingSlurry mode check; the mode is never reported as active
    '========================================================================================
    Friend Function IsSettlingSlurryMode() As Boolean
        ' This always returns False.
        Dim Answer As Boolean
        '
        Answer = False
        '
        IsSettlingSlurryMode = Answer
    End Function


    '==========================================================================
    ' Sub-routine to reverse pipe flow.
    '==========================================================================
    Public Sub ReverseFlow(Optional ByVal FromUndo As Boolean = False)
        If EXE_Mode Then On Error Resume Next

        ' Go to Selected Pipe Subroutine if Appropriate
        If SelectedObjs.NumSelectedPipes = 0 Then Exit Sub
        Dim PipeCounter As Integer
        Dim Topjct As Integer, BotJct As Integer, I As Integer
        ' All selected pipes are reversed before any junction is updated, so a junction shared by
        ' two selected pipes recalculates its loss only after both pipes have their new direction.
        For I = 1 To SelectedObjs.NumSelectedPipes
            PipeCounter = SelectedObjs.GetSelectedPipe(I)
            PipeObj(PipeCounter).ReverseFlow()
        Next
        For I = 1 To SelectedObjs.NumSelectedPipes
            PipeCounter = SelectedObjs.GetSelectedPipe(I)

            ' Look for upstream and downstream junctions and zero the loss
            ' coefficient so it can be recalculated.
            Topjct = Math.Abs(PipeObj(PipeCounter).UpstreamJctIndex)
            ' Junction indices are taken as absolute values because they may be stored with a
            ' sign, and 0 means no junction on that end, so the update is skipped.
            BotJct = Math.Abs(PipeObj(PipeCounter).DownstreamJctIndex)
            If Topjct > 0 Then
                JctObj(Topjct).UpdatePipeAreaForLoss(diaChangeEnum.diaInput)
            End If
            If BotJct > 0 Then
                JctObj(BotJct).UpdatePipeAreaForLoss(diaChangeEnum.diaInput)
            End If
        Next I

        ' Set UndoFlag
        FORMWorkspace.UndoFlag = editEnum.EditNone

        ' Set Autoconnect
        If FORMMenus.tb_View_ShowObjectStatus.Pressed Then _
            Call AutoConnectAll(True)

        ' Reset layout and plots
        Call ModelChangeEffect(0)
        Call SetModelStatus(False)

        ' Update the Pipe and Junction labels
        If SelectedObjs.NumSelectedPipes = 1 And SelectedObjs.NumSelectedJcts = 0 And SelectedObjs.NumSelectedAnnotations = 0 Then
            ' Pipe handles are shown only when the selection is exactly one pipe and nothing else.
            Call ShowPipeHandles(SelectedObjs.GetSelectedPipe(1))
        End If

        ' When called from undo, no new undo set is recorded, so replaying a reversal does not add
        ' another entry to the undo history.
        If FromUndo = False Then
            Call UndoRedoManager.AddAction_ReverseFlow(SelectedObjs.GetSelectedPipeTags, UndoRedoMgr.ActionSetTypeEnum.actionSetReverseFlow)
            Call UndoRedoManager.FinalizeUndoSet()
        End If

    End Sub


    '==========================================================================
    ' Check/Uncheck a workspace graphic
    '==========================================================================
    Friend Sub SelectObjectGraphics(ByVal Index As Integer, Optional ByRef SetTemporaryOnly As Boolean = False)
        If EXE_Mode Then On Error Resume Next
        Dim WorkspaceUnlocked As Integer
        WorkspaceUnlocked = 0
        If GetLockState() = WorkspaceLockStateEnum.WorkspaceLocked Then
            ' -1 records that the workspace was locked on entry. SetMenuAndToolbar below is called
            ' with ResetFlag True and unlocks the workspace when the object is not locked, so the
            ' locked state is put back at the end.
            WorkspaceUnlocked = -1
        End If

        ' Unselect all objects
        If SetTemporaryOnly = False Then
            Call NoItemsSelected(SetTemporaryOnly)
        End If

        ' Select Jct Indexed at J or P index from diagraph
        If Index > 0 Then
            SelectedObjs.ClearSelectedJcts()
            SelectedObjs.AddSelectedJct(Index)
            JctObj(Index).Selected = True
            Call SetMenuAndToolbar(COMPDATA.objtypesEnum.objtypeJct, Index, True)
            FORMWorkspace.DiagramWS.Selection.Clear()
            FORMWorkspace.DiagramWS.Selection.Add(JctObj(Index).GoJunction.Image)
            'ElseIf Pipe Index < 0
        ElseIf Index < 0 Then
            ' The signed index is passed on because SetMenuAndToolbar takes the absolute value for
            ' pipes itself.
            Call SetMenuAndToolbar(COMPDATA.objtypesEnum.objtypePipe, Math.Abs(Index), True)
            Index = Math.Abs(Index)
            SelectedObjs.ClearSelectedPipes()
            SelectedObjs.AddSelectedPipe(Index)
            PipeObj(Index).Selected = True
            Call ShowPipeHandles(Index)
            FORMWorkspace.DiagramWS.Selection.Clear()
            FORMWorkspace.DiagramWS.Selection.Add(PipeObj(Index).GoPipe)
        End If

        If WorkspaceUnlocked = -1 Then
            Call SetLockState(PRIMARY.WorkspaceLockStateEnum.WorkspaceLocked)
        End If

    End Sub

    '==========================================================================
    ' This routine is used when a splitter is moved
    ' to set the diagram WS selection so that pipe and jct handles show.
    '==========================================================================
    Friend Sub SelectObjectGraphics(ByVal Pipes As List(Of Integer), ByVal Jcts As List(Of Integer))
        Dim I As Integer
        Dim Index As Integer
        Dim WorkspaceUnlocked As Integer
        ' Errors while building the diagram selection are swallowed. SetSelectedArrays after the
        ' Try still runs, so SelectedObjs is rebuilt even if the loop stops partway.
        Try
            'Remember whether the workspace is locked
            WorkspaceUnlocked = 0
            If GetLockState() = WorkspaceLockStateEnum.WorkspaceLocked Then
                WorkspaceUnlocked = -1
            End If

            'Set the selection to nothing
            FORMWorkspace.DiagramWS.Selection.Clear()

            'Set the selection to the list
            For I = 0 To Jcts.Count - 1
                Index = Jcts.Item(I)
                FORMWorkspace.DiagramWS.Selection.Add(JctObj(Index).GoJunction.Image)
            Next I

            For I = 0 To Pipes.Count - 1
                ' Pipe indices may be negative and are made positive. Junction indices are used as
                ' given.
                Index = Math.Abs(Pipes.Item(I))
                FORMWorkspace.DiagramWS.Selection.Add(PipeObj(Index).GoPipe)
            Next I

            'Lock the workspace again
            If WorkspaceUnlocked = -1 Then
                Call SetLockState(PRIMARY.WorkspaceLockStateEnum.WorkspaceLocked)
            End If
        Catch ex As Exception
        End Try
        Call SetSelectedArrays()
    End Sub

    '=========================================================================================
    'Set all Workspace drawing tool toggles in the toolbox to Up
    '=========================================================================================
    Friend Sub SetDrawToolsToUp()
        With FORMWorkspace
            .ToolboxAnnotation.Checked = False
            .ToolboxPipe.Checked = False
            .WorkspaceMode = workspaceModeEnum.workspaceModeNone
        End With
    End Sub

    '=========================================================================================
    ' This routine gets called when an object in the workspace is right clicked and when
    ' any time the menu/toolbar should reflect the current workspace/selection property status
    '=========================================================================================
    Friend Sub SetMenuAndToolbar(ByRef ObjectType As COMPDATA.objtypesEnum, ByRef ObjectIndex As Integer, ByRef ResetFlag As Integer)

        ' An index of 0 means nothing is selected, so the workspace is unlocked and the
        ' special-condition menu is turned off whatever ResetFlag is.
        If ObjectIndex = 0 Then
            Call SetLockState(PRIMARY.WorkspaceLockStateEnum.WorkspaceUnLocked)
            Call SetSpclCondMenu(False)
            Exit Sub
            'ElseIf the object is a junction
        ElseIf ObjectType = COMPDATA.objtypesEnum.objtypeJct Then
            'Unlock the lock/unlock menu item
            If JctObj(ObjectIndex).Locked Then
                Call SetLockState(PRIMARY.WorkspaceLockStateEnum.WorkspaceLocked)
            ElseIf ResetFlag Then 'Reset flag allows no change during right click
                Call SetLockState(PRIMARY.WorkspaceLockStateEnum.WorkspaceUnLocked)
            End If
            'Activate the spcl cond menu and toolbar item
            If JctObj(ObjectIndex).SpecialCondition > 0 Then
                Call SetSpclCondMenu(True)
            ElseIf ResetFlag Then 'Reset flag allows no change during right click
                Call SetSpclCondMenu(False)
            End If
            'ElseIf the object is a pipe
        ElseIf ObjectType = COMPDATA.objtypesEnum.objtypePipe Then
            'Take the absolute value of the index to eliminate negative index
            Dim PipeIndex As Integer
            PipeIndex = Math.Abs(ObjectIndex)
            'Unlock the lock/unlock menu item
            If PipeObj(PipeIndex).Locked Then
                Call SetLockState(PRIMARY.WorkspaceLockStateEnum.WorkspaceLocked)
            ElseIf ResetFlag Then 'Reset flag allows no change during right click
                Call SetLockState(PRIMARY.WorkspaceLockStateEnum.WorkspaceUnLocked)
            End If
            'Activate the spcl cond menu and toolbar item
            If PipeObj(PipeIndex).SpecialCondition > 0 Then
                Call SetSpclCondMenu(True)
            ElseIf ResetFlag Then 'Reset flag allows no change during right click
                Call SetSpclCondMenu(False)
            End If
            'ElseIf the object is an annotation
        ElseIf ObjectType = COMPDATA.objtypesEnum.objtypeAnnotation Then
            'Unlock the lock/unlock menu item
            If AnnotationMgr(ObjectIndex).Locked Then
                Call SetLockState(PRIMARY.WorkspaceLockStateEnum.WorkspaceLocked)
            ElseIf ResetFlag Then 'Reset flag allows no change during right click
                Call SetLockState(PRIMARY.WorkspaceLockStateEnum.WorkspaceUnLocked)
            End If
        End If
    End Sub

    '==========================================================================
    'Sub-routines called to set the 'selected' property
    '==========================================================================
    Friend Sub SetSelectedArrays()
        If EXE_Mode Then On Error Resume Next

        ' The current selection is saved before SelectedObjs is cleared and rebuilt from each
        ' object's Selected flag.
        SaveSelectedItems()
        SelectedObjs.ClearAllSelections()

        Dim i As Integer
        For i = 1 To MaxPipeIndex
            If PipeObj(i).Selected Then
                SelectedObjs.AddSelectedPipe(i)
            End If
        Next

        For i = 1 To MaxJctIndex
            If JctObj(i).Selected Then
                SelectedObjs.AddSelectedJct(i)
            End If
        Next

        With AnnotationMgr
            For i = 1 To .NumAnnotations
                With .Annotation(i)
                    If (.Selected) Then
                        ' A selected annotation that is not shown on the workspace is deselected
                        ' rather than added, so hidden annotations never end up in SelectedObjs.
                        If (.IsShownOnWorkspace) Then
                            SelectedObjs.AddSelectedAnnotation(i)
                        Else
                            .Selected = False
                        End If
                    End If
                End With
            Next
        End With

        ' FinishSelection is called only after all pipes, junctions and annotations have been
        ' added.
        SelectedObjs.FinishSelection()

    End Sub
    Friend Sub SetSelectedArraysForDiagram()
        If EXE_Mode Then On Error Resume Next

        FORMWorkspace.DiagramWS.Selection.Clear()

        Dim i As Integer

        For i = 1 To MaxPipeIndex
            If PipeObj(i).Selected Then
                FORMWorkspace.DiagramWS.Selection.Add(PipeObj(i).GoPipe)
            End If
        Next

        For i = 1 To MaxJctIndex
            If JctObj(i).Selected Then
                FORMWorkspace.DiagramWS.Selection.Add(JctObj(i).GoJunction.Image)
            End If
        Next

        With AnnotationMgr
            For i = 1 To .NumAnnotations
                With .Annotation(i)
                    If (.Selected) Then
                        FORMWorkspace.DiagramWS.Selection.Add(.GoAnnotation)
                    End If
                End With
            Next
        End With

    End Sub

    '=========================================================================================
    ' Toggle Special Condition Status of Selected Pipes and Junctions
    '=========================================================================================
    Friend Sub SetSelectedSpecial()
        If EXE_Mode Then On Error Resume Next

        Cursor.Current = Cursors.WaitCursor

        Dim IndexofSelected As Integer
        Dim PipeCounter As Integer
        Dim Index As Integer

        ' The direction of the toggle comes from the current pressed state of the menu button, not
        ' from the selected objects. Selected items are all turned on, or all turned off,
        ' together.
        If Not FORMMenus.tb_Edit_specialconditions.Pressed Then

            FORMMenus.tb_Edit_specialconditions.Pressed = True
            FORMMenus.tb_Workspace_spec_cond.Pressed = True

            For Index = 1 To SelectedObjs.NumSelectedJcts
                IndexofSelected = SelectedObjs.GetSelectedJct(Index)
                With JctObj(IndexofSelected)
                    ' Junctions with SpecialCondition -1 are left unchanged when turning on and
                    ' when turning off.
                    If Not .SpecialCondition = -1 Then
                        Select Case .JctType
                            Case 10 'ejector, merging jct
                                .SpecialCondition = 1
                            Case 9 'Numeric, Merging Jct
                                .SpecialCondition = 1
                            Case 15 'pump, line start
                                .SpecialCondition = 2
                            Case 17 'Gain, splitting jct
                                .SpecialCondition = 1
                            Case 26 'HCValve, line start
                                .SpecialCondition = 2
                            Case 21 'Valve, line start
                                .SpecialCondition = 2
                            ' A nozzle keeps its current SpecialCondition when turning on, but its
                            ' label is still refreshed.
                            Case 27 'Nozzle, special handling
                            Case 28 'NPSHCheck, special
                                .SpecialCondition = 5
                            Case Else
                                .SpecialCondition = 1
                        End Select

                        Call .UpdateJctLabel()
                        .GoJunction.InvalidateViews()
                    End If
                End With
            Next

            For Index = 1 To SelectedObjs.NumSelectedPipes
                PipeCounter = SelectedObjs.GetSelectedPipe(Index)
                ' Pipes have no -1 check and are always set to 1 when on or 0 when off.
                PipeObj(PipeCounter).SpecialCondition = 1
                Call PipeObj(PipeCounter).UpdateLabel()
                PipeObj(PipeCounter).GoPipe.InvalidateViews()
            Next

        Else

            FORMMenus.tb_Edit_specialconditions.Pressed = False
            FORMMenus.tb_Workspace_spec_cond.Pressed = False

            For Index = 1 To SelectedObjs.NumSelectedJcts
                IndexofSelected = SelectedObjs.GetSelectedJct(Index)
                With JctObj(IndexofSelected)
                    ' A nozzle is skipped entirely when turning off, so its special condition
                    ' survives the toggle.
                    If .JctType = 27 Then 'Nozzle
                    ElseIf Not .SpecialCondition = -1 Then
                        .SpecialCondition = 0
                        Call .UpdateJctLabel()
                        .GoJunction.InvalidateViews()
                    End If
                End With
            Next

            For Index = 1 To SelectedObjs.NumSelectedPipes
                PipeCounter = SelectedObjs.GetSelectedPipe(Index)
                PipeObj(PipeCounter).SpecialCondition = 0
                Call PipeObj(PipeCounter).UpdateLabel()
                PipeObj(PipeCounter).GoPipe.InvalidateViews()
            Next
        End If

        'The model has been changed so force a re-solve
        'Re-align all Object layers.  Reset the Flow Error flag
        Call ModelChangeEffect(0)
        Call SetModelStatus(False)

        'Reset the WorkspaceWaitCursor
        Cursor.Current = Cursors.Default

    End Sub

    '==========================================================================
    ' This routine Toggles the spcl cond menu text (open or close)
    ' and toggles the status of all menu/toolbar items
    '==========================================================================
    Friend Sub SetSpclCondMenu(ByVal SetOn As Boolean)

        If EXE_Mode Then On Error Resume Next

        If SetOn = False Then 'Special Cond off or Off/Close Pipes
            'Set the menu/toolbar buttons up
            FORMMenus.tb_Edit_specialconditions.Pressed = False
            FORMMenus.tb_Workspace_spec_cond.Pressed = False

            ' The more specific text is used only when exactly one pipe and no junctions, or
            ' exactly one junction and no pipes, are selected. Any other mix gets the plain text.
            If SelectedObjs.NumSelectedJcts() = 0 And SelectedObjs.NumSelectedPipes() = 1 Then
                ' The English text is the lookup key for the translated menu string.
                FORMMenus.tb_Edit_specialconditions.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Specia&l Conditions (close pipe)")
            ElseIf SelectedObjs.NumSelectedJcts() = 1 And SelectedObjs.NumSelectedPipes() = 0 Then
                FORMMenus.tb_Edit_specialconditions.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Specia&l Conditions (turn off)")
            Else
                FORMMenus.tb_Edit_specialconditions.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Specia&l Conditions")
            End If

        Else  'Special Cond on or On/Open Pipes
            'Set the menu/toolbar buttons down
            FORMMenus.tb_Edit_specialconditions.Pressed = True
            FORMMenus.tb_Workspace_spec_cond.Pressed = True

            If SelectedObjs.NumSelectedJcts() = 0 And SelectedObjs.NumSelectedPipes() = 1 Then
                FORMMenus.tb_Edit_specialconditions.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Specia&l Conditions (open pipe)")
            ElseIf SelectedObjs.NumSelectedJcts() = 1 And SelectedObjs.NumSelectedPipes() = 0 Then
                FORMMenus.tb_Edit_specialconditions.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Specia&l Conditions (turn on)")
            Else
                FORMMenus.tb_Edit_specialconditions.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Specia&l Conditions")
            End If
        End If

    End Sub

    '==========================================================================
    ' This routine checks if any selected items are locked
    '==========================================================================
    Friend Function SelectedItemLocked() As Boolean
        Dim AnnotationIndex As Integer
        Dim PipeCounter As Integer
        Dim JunctionCounter As Integer
        Dim Index As Integer

        Dim Answer As Boolean
        Answer = False

        For Index = 1 To SelectedObjs.NumSelectedPipes
            PipeCounter = SelectedObjs.GetSelectedPipe(Index)
            If PipeObj(PipeCounter).Locked Then
                Answer = True
                Exit For
            End If
        Next

        For Index = 1 To SelectedObjs.NumSelectedJcts
            JunctionCounter = SelectedObjs.GetSelectedJct(Index)
            If JctObj(JunctionCounter).Locked Then
                Answer = True
                Exit For
            End If
        Next

        For Index = 1 To SelectedObjs.NumSelectedAnnotations
            AnnotationIndex = SelectedObjs.GetSelectedAnnotation(Index)
            ' An annotation entry may be Nothing and is skipped. Exit For leaves only the current
            ' loop, so the later loops still run, but the answer stays True.
            If Not AnnotationMgr.Annotation(AnnotationIndex) Is Nothing Then
                If AnnotationMgr.Annotation(AnnotationIndex).Locked Then
                    Answer = True
                    Exit For
                End If
            End If
        Next

        SelectedItemLocked = Answer
    End Function

    '=========================================================================================
    ' Initialize main global variables, menus when starting a new project
    '=========================================================================================
    Friend Sub SetupNewProject()
        If EXE_Mode Then On Error Resume Next

        ProjectName = "Untitled"
        ProjectPathName = "Untitled"
        ProjectOrigAppVer = AppVersion
        OutputFilePathName = ""
        OutputData.Title = ""

        ' Display the New Project name
        Call SetWindowCaptions()


        ' Make the workspace the active window
        With FORMWorkspace
            ' Focus is requested only when the workspace form is enabled and visible.
            If .Enabled Then
                If .Visible Then
                    .Focus()
                End If
            End If
        End With
        Call FORMMDI.SetActiveForm(FORMWorkspace)

        ' Indicate that workspace has been changed
        WorkspaceChangeFlag = True

        'Default configuration is steady state unless XTS is enabled
        If XTSEnabled Then
            FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS
        Else
            FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeSteady
        End If

        ' Scenario 1's parent database connections are initialised before it is made the active
        ' scenario.
        Call ScenarioMgr.Scenario(1).InitializeParentDBConnects()
        Dim WorkingScenarioName As String = ScenarioMgr.SetScenario(ScenarioMgr.Scenario(1).FullPath)
        Call ArrangeWorkspaceToolbox()

    End Sub

    '=========================================================================================
    ' Checks project/workspace/output captions
    '=========================================================================================
    Public Sub SetWindowCaptions()
        FORMMDI.Text = AFTAppName & " - " & ProjectName
    End Sub

End Module
