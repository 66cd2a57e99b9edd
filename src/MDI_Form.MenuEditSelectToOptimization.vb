' Menu command handlers for the main MDI form, covering reversing flow, selection, undo and redo,
' junction icons, file, help and optimization commands. Most handlers first check the active
' primary window or the demo mode, then hand off to shared globals (JctObj, PipeObj, SelectedObjs,
' FORMWorkspace, UndoRedoManager, ScenarioMgr) or open a modal form. The selection handlers keep
' two records in step: the Selected flag on each junction and pipe object, and the workspace
' diagram's selection collection, and then refresh the selection count. New project and recent
' file commands follow one order: offer to save unsaved changes, stop if the user cancels, then
' clear or load the model and reset the workspace. With Option Compare Text, string comparisons
' made with = and Like in this file ignore case.
Option Compare Text
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports DevExpress.XtraCharts

Partial Friend Class MDI_Form
    Inherits System.Windows.Forms.Form

    Friend Sub MNU_ArrangeReverse()
        Dim Cancelled As Boolean

        ' Only the return value of UserCancelCheck decides whether to stop; the Cancelled flag it
        ' receives is not read again here.
        If UserCancelCheck(Cancelled) Then Exit Sub 'user canceled

        Call ReverseFlow(False)
    End Sub

    Friend Sub MNU_EditSelectAll()
        ' Select All acts only on the workspace diagram, so the command does nothing while another
        ' primary window is active.
        If PrimaryWindowActive <> PrimaryWindowEnum.WORKSPACE_WINDOW Then Exit Sub

        ' Clearing first means AFTSelectAll starts from an empty selection; UpdateSelectionCount
        ' then refreshes the shown counts.
        FORMWorkspace.DiagramWS.Selection.Clear()
        FORMWorkspace.DiagramWS.AFTSelectAll()
        Call FORMWorkspace.UpdateSelectionCount(True, True)
    End Sub

    Friend Sub MNU_EditSelectJcts()
        ' The next four handlers differ only in the fixed code they pass to SelectLegItems: 2
        ' here, 0 for objects, 3 for object ends and 1 for pipes.
        Call SelectLegItems(2)
    End Sub

    Friend Sub MNU_EditSelectObjects()
        Call SelectLegItems(0)
    End Sub

    Friend Sub MNU_EditSelectObjEnds()
        Call SelectLegItems(3)
    End Sub

    Friend Sub MNU_EditSelectPipes()
        Call SelectLegItems(1)
    End Sub

    Friend Sub MNU_EditSelectShortestPath(ByVal SrcJctTag As Integer, ByVal DestJctTag As Integer)

        ' Whether a path exists is judged only afterwards, from the selected pipe count: if no
        ' pipe ends up selected, the destination is reported as unreachable from the source.
        WorkspaceComparer.SelectShortestPathPipesFromSourceToDest(SrcJctTag, DestJctTag, False)
        If SelectedObjs.NumSelectedPipes = 0 Then
            Call ShowMessage("Junction " & DestJctTag & " is not reachable via junction " & SrcJctTag & ", so no path can be selected.")
            Exit Sub
        End If

    End Sub

    Friend Sub MNU_EditSelectSpecial()
        Dim j As Integer
        Dim JctTag As Integer
        Dim i As Integer
        Dim SelectSpecialFrm As SelectSpecialForm
        Dim ListBox As ListBox


        ' The wait cursor covers filling the two check lists, which visits every listed junction
        ' and pipe.
        Cursor.Current = Cursors.WaitCursor

        SelectSpecialFrm = New SelectSpecialForm
        With SelectSpecialFrm
            .AllowOnlyObjType = 0
            ' Each list item's Value is an index into JctObj, so row i is checked exactly when the
            ' junction it names is currently selected; the pipe list below uses PipeObj the same
            ' way.
            For i = 0 To .LST_ShowJcts.AFTList.Count - 1
                j = .LST_ShowJcts.AFTList.Item(i).Value
                If JctObj(j).Selected Then
                    .LST_ShowJcts.SetItemChecked(i, True)
                Else
                    .LST_ShowJcts.SetItemChecked(i, False)
                End If
            Next
            For i = 0 To .LST_ShowPipes.AFTList.Count - 1
                j = .LST_ShowPipes.AFTList.Item(i).Value
                If PipeObj(j).Selected Then
                    .LST_ShowPipes.SetItemChecked(i, True)
                Else
                    .LST_ShowPipes.SetItemChecked(i, False)
                End If
            Next
            ' The cursor is restored before the modal dialog opens, so the user is not shown a
            ' wait cursor while choosing.
            Cursor.Current = Cursors.Default
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' The dialog can return OK with Cancelled set; in that case neither the flags nor
                ' the diagram selection change.
                If .Cancelled Then Exit Sub
                ' The diagram selection is rebuilt from scratch, and unchecked rows clear their
                ' object's Selected flag, so the flags and the diagram end up naming the same
                ' objects.
                FORMWorkspace.DiagramWS.Selection.Clear()
                For i = 0 To .LST_ShowJcts.AFTList.Count - 1
                    j = .LST_ShowJcts.AFTList.Item(i).Value
                    If .LST_ShowJcts.GetItemChecked(i) Then
                        ' 3/8/18 - SelectedWS no longer used, set JctObj.Selected instead of ActiveScenario.Junction.SelectedWS
                        JctObj(j).Selected = True
                        ' For junctions the diagram holds the junction's image node, while pipes
                        ' below add the GoPipe object itself.
                        FORMWorkspace.DiagramWS.Selection.add(JctObj(j).GoJunction.image)
                    Else
                        ' 3/8/18 - SelectedWS no longer used, set JctObj.Selected instead of ActiveScenario.Junction.SelectedWS
                        JctObj(j).Selected = False
                    End If
                Next
                For i = 0 To .LST_ShowPipes.AFTList.Count - 1
                    j = .LST_ShowPipes.AFTList.Item(i).Value
                    If .LST_ShowPipes.GetItemChecked(i) Then
                        PipeObj(j).Selected = True
                        FORMWorkspace.DiagramWS.Selection.add(PipeObj(j).GoPipe)
                    Else
                        PipeObj(j).Selected = False
                    End If
                Next
                ' SetSelectedArrays runs only after every junction and pipe flag has been written,
                ' so it sees the final selection before the counts are updated.
                Call SetSelectedArrays() '11/03/08
                Call FORMWorkspace.UpdateSelectionCount(True, True)
            End If
        End With
    End Sub

    Friend Sub MNU_EditUndo()
        Select Case PrimaryWindowActive
            Case PrimaryWindowEnum.WORKSPACE_WINDOW
                ' The toolbar Undo undoes one action set from the workspace list, and only while
                ' the workspace is the active primary window.
                UndoRedoManager.UndoActionSet(UndoRedoMgr.actionListArchetypeEnum.listArchetypeWorkspace, 1, False, True)
                Call UpdateEditMenus()
        End Select
    End Sub

    Friend Sub MNU_EditUndo_SubItemClick(ByVal o As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        Dim Item As RENVEVIABarButtonItem = e.Item
        ' In the drop-down, the clicked item's UserData takes the place of the 1 passed by
        ' MNU_EditUndo; this path does not check which window is active.
        Call UndoRedoManager.UndoActionSet(UndoRedoMgr.actionListArchetypeEnum.listArchetypeWorkspace, CInt(Item.UserData), False, True)
        Call UpdateEditMenus()
    End Sub
    Friend Sub MNU_EditRedo()
        Select Case PrimaryWindowActive
            Case PrimaryWindowEnum.WORKSPACE_WINDOW
                ' Redo mirrors MNU_EditUndo: one action set from the workspace list, workspace
                ' window only.
                UndoRedoManager.RedoActionSet(UndoRedoMgr.actionListArchetypeEnum.listArchetypeWorkspace, 1, False)
                Call UpdateEditMenus()
        End Select
    End Sub
    Friend Sub MNU_EditRedo_SubItemClick(ByVal o As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        Dim Item As RENVEVIABarButtonItem = e.Item
        ' As with the undo drop-down, the clicked item's UserData takes the place of the 1 passed
        ' by MNU_EditRedo.
        Call UndoRedoManager.RedoActionSet(UndoRedoMgr.actionListArchetypeEnum.listArchetypeWorkspace, CInt(Item.UserData), False)
        Call UpdateEditMenus()
    End Sub

    Friend Sub MNU_Edit_SelectIcon()
        Dim IconForm1 As New IconForm
        Dim drResult As DialogResult
        Dim Jct As CJctCommon
        Dim JctSel As Integer
        Dim index As Integer
        Dim rotate As RotateFlipType
        Dim color As Color

        ' The icon dialog edits exactly one junction; with none or several selected the command
        ' does nothing.
        If SelectedObjs.NumSelectedJcts <> 1 Then
            Exit Sub
        Else
            Jct = JctObj(SelectedObjs.GetSelectedJct(1))
            IconForm1.IconJctType = Jct.JctType
            index = Jct.IconIndex
            ' Each stored icon setting has an "unset" value that falls back to the toolbox default
            ' for the junction type: index -1, a negative rotation, or an empty color. For
            ' example, IconIndex -1 on a type whose UserDefaultIcon is 4 opens the dialog at icon
            ' 4.
            If index = -1 Then index = ToolboxData(Jct.JctType).UserDefaultIcon
            IconForm1.IconIdx = index
            rotate = CType(Jct.IconRotation, RotateFlipType)
            If rotate < 0 Then
                rotate = CType(ToolboxData(Jct.JctType).UserDefaultRotation, RotateFlipType)
            End If
            IconForm1.IconRotation = rotate
            color = Jct.WSLabelColor
            If color.IsEmpty Then color = ToolboxData(Jct.JctType).UserDefaultColor
            IconForm1.IconColor = color
            IconForm1.tbColor.Color = color

            ' LoadIcons is called after the type, index, rotation and color are set on the dialog.
            IconForm1.LoadIcons()

            Cursor.Current = Cursors.WaitCursor
            drResult = IconForm1.ShowDialog
            ' OK redraws the icon and stores the chosen index, color and rotation on the junction.
            ' Yes only redraws it with the toolbox defaults for IconJctType and leaves the
            ' junction's stored icon settings unchanged.
            If drResult = Windows.Forms.DialogResult.OK Then
                Jct.GoJunction.Image.Image = GetJunctionIcon(CType(Jct.JctType, JunctionTypeEnum), CInt(IconForm1.IconIdx), IconForm1.IconRotation, IconForm1.IconColor, False)
                Jct.IconIndex = IconForm1.IconIdx
                Jct.WSLabelColor = IconForm1.IconColor
                Jct.IconRotation = IconForm1.IconRotation
            ElseIf drResult = Windows.Forms.DialogResult.Yes Then
                Jct.GoJunction.Image.Image = GetJunctionIcon(CType(IconForm1.IconJctType, JunctionTypeEnum), ToolboxData(IconForm1.IconJctType).UserDefaultIcon, CType(ToolboxData(IconForm1.IconJctType).UserDefaultRotation, RotateFlipType), ToolboxData(IconForm1.IconJctType).UserDefaultColor, False)
            End If
            Cursor.Current = Cursors.Default

        End If
    End Sub

    Friend Sub MNU_Edit_AutoRotateIcon()
        Dim Jct As CJctCommon
        Dim JctSel As Integer
        Dim KeyString As String
        Dim JctType As Integer
        Dim index As Integer
        Dim rotate As Integer
        Dim color As Color
        Dim IconAutoRotation As IconAutoRotation

        Cursor.Current = Cursors.WaitCursor
        ' Selected junctions are indexed from 1 through Count.
        For JctSel = 1 To SelectedObjs.GetSelectedJcts.Count
            Jct = JctObj(SelectedObjs.GetSelectedJct(JctSel))
            ' The pipe angle string of the junction is the lookup key; a junction whose key has no
            ' entry in IconAutoRotations is left untouched.
            KeyString = Jct.GoJunction.AFTPipeAnglesString()
            If JunctionImages.IconAutoRotations.ContainsKey(KeyString) Then
                IconAutoRotation = JunctionImages.IconAutoRotations(KeyString)
                JctType = Jct.JctType
                index = IconAutoRotation.Index
                rotate = IconAutoRotation.Rotation
                color = Jct.WSLabelColor
                ' An empty label color is replaced by the type default and then written back
                ' below, so after auto-rotate the junction keeps that default color explicitly.
                If color.IsEmpty Then color = ToolboxData(Jct.JctType).UserDefaultColor
                Jct.GoJunction.Image.Image = GetJunctionIcon(CType(Jct.JctType, JunctionTypeEnum), index, CType(rotate, RotateFlipType), color, False)
                Jct.IconIndex = index
                Jct.WSLabelColor = color
                Jct.IconRotation = rotate
            End If
        Next
        Cursor.Current = Cursors.Default
    End Sub
    Friend Sub MNU_File()

        ' Opening the File menu first switches the menus to match the active primary window when
        ' MenuIndex differs; in the workspace it also calls SetDrawToolsToUp. MNU_Help and
        ' MNU_Optimization use the same pattern.
        If MenuIndex <> PrimaryWindowActive Then Call ChangeMenus(PrimaryWindowActive)

        Select Case PrimaryWindowActive
            Case PrimaryWindowEnum.WORKSPACE_WINDOW
                Call SetDrawToolsToUp()
        End Select

    End Sub
    Friend Sub MNU_FileBatch()
        Dim UnitXML As String

        ' In EXE_Mode, errors while creating or showing the batch manager are skipped and the
        ' handler continues.
        If EXE_Mode = True Then On Error Resume Next

        FormBatchManager = New BatchManagerForm
        ' The form is kept in the global FormBatchManager, so other code can reach it while the
        ' dialog is open.
        FormBatchManager.ShowDialog() 'need to use form global var

    End Sub
    Friend Sub MNU_FileExit()

        Dim Cancel As Boolean


        ' Quit reports through Cancel whether the user stopped the exit; if so the application
        ' keeps running.
        Call Quit(Cancel, False)
        If Cancel Then Exit Sub
        ' ApplicationExiting is set before Application.Exit, so code that runs while forms close
        ' can see that shutdown is under way.
        ApplicationExiting = True
        ' The start's context still names a form of the start as its main form; Application.Exit
        ' disposes it, and the loop's quit message, sent to that form, would be lost.
        My.Application.ApplicationContext.MainForm = Nothing
        Application.Exit()
    End Sub

    Friend Sub MNU_FileExport()
        Dim frmPrintFormat As PrintFormatForm
        Dim VB6FormatIndex(FORMOutput.PrintFormat.General.Count - 1) As Boolean
        Dim VB6FormatIndexJct() As Boolean
        Dim VB6FormatIndexPipe(FORMOutput.PrintFormat.Pipe.Count - 1) As Boolean
        Dim Msg As String

        ReDim VB6FormatIndexJct(FORMOutput.PrintFormat.Junction.Count - 1)

        ' The input form is refreshed before the demo check, so it happens even when export is
        ' refused.
        Call FORMInput.RefreshForm()

        ' Demo option 1 blocks export; every other DemoType opens the print format dialog in
        ' export mode.
        If DemoType = 1 Then
            Msg = "You cannot export output in Demo Option 1."

            Call ShowMessage(Msg)

        Else
            Cursor.Current = Cursors.WaitCursor
            '-- New print format dialog

            frmPrintFormat = New PrintFormatForm
            frmPrintFormat.SetUpFormBeforeLoad()
            frmPrintFormat.FormatType = FormatOutputEnum.Export
            frmPrintFormat.ShowDialog(Me)
            ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here
            ' explicitly.
            frmPrintFormat.Dispose()

        End If

    End Sub
    Friend Sub MNU_FileExportInput()

        Dim frmPrintFormat As PrintFormatForm

        ' Same demo check and export dialog sequence as MNU_FileExport, but without refreshing
        ' FORMInput first.
        If DemoType = 1 Then
            Dim Msg As String
            Msg = "You cannot export input in Demo Option 1."

            Call ShowMessage(Msg)

        Else
            Cursor.Current = Cursors.WaitCursor
            '-- New print format dialog
            frmPrintFormat = New PrintFormatForm
            frmPrintFormat.SetUpFormBeforeLoad()
            frmPrintFormat.FormatType = FormatOutputEnum.Export
            frmPrintFormat.ShowDialog(Me)
            frmPrintFormat.Dispose()

        End If

    End Sub

    Friend Sub MNU_FileExportForceFileCaesar()
        ' No longer needed.  We can invoke the Export BAT selection from the File menu on the Add In
    End Sub

    Friend Sub MNU_FileExportForceFileTriflex()
        ' No longer needed.  The ForceImportFileTRI program can be launched from inside ArrowView
    End Sub

    Friend Sub MNU_FileExportForceFileRohr2()
    End Sub

    Friend Sub MNU_FileExportForceFileAutoPIPE()
    End Sub

    Friend Sub MNU_GISShapefileImport()

        Dim MainForm As GISMainForm
        MainForm = New GISMainForm

        ' The shapefile import form is shown modally, so this handler returns only after it
        ' closes.
        MainForm.ShowDialog()

    End Sub

    Friend Sub MNU_FileImport()
        Call OpenGraphData()
    End Sub

    Friend Sub MNU_FileMerge()
        ' The merge always targets the workspace diagram.
        Call MergeModel(FORMWorkspace.DiagramWS)
    End Sub
    Friend Sub MNU_FileNew()
        Dim Cancel As Boolean
        Dim Msg As String
        Dim Resp As DialogResult
        Dim ProjectPathNameLockFile As String

        ' Two flag values count as unsaved. Cancel aborts the new project, Yes saves and aborts if
        ' that save is cancelled, and No marks the active scenario's data unsaved and deletes its
        ' unsaved output files.
        If ModelSavedFlag = ModelSaveFlagEnum.modelNotSavedDoNotEraseOutput Or ModelSavedFlag = ModelSaveFlagEnum.modelNotSavedEraseOutputRequired Then

            Msg = "Save changes to '" & ProjectName & "'?"
            Resp = ShowMessage(Msg, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning, Me)

            If Resp = DialogResult.Cancel Then Exit Sub
            If Resp = DialogResult.Yes Then
                Call SaveProjectDialog(Cancel, True)
                If Cancel Then Exit Sub
            Else
                ' Clean up out files
                ScenarioMgr.ActiveScenario.ScenarioDataSavedFlag = False
                ScenarioMgr.DeleteAllUnSavedOutFiles()
            End If
        End If

        Call Write_INI_Lastfiles() 'moved this here because should be saved as is and not including new open file.
        Call Update_LastFileOnMenus() 'This has the side effect of reloading the mdiobject2.ini combined control clear list.

        ' The model objects are cleared before the output windows and the lock file are handled,
        ' and the project objects are rebuilt afterwards by InitializeProjectObjects.
        Call ClearModelObjects() 'Empty and initialize all project objects (DiagramWS was a problem)

        'Clear the output windows
        Call ClearOutputWindows(False, False, False, False, False)

        ' Delete the project lock file if it exists
        Try
            ' The lock file path is derived from the current ProjectPathName, so this step must
            ' run before anything replaces that name.
            ProjectPathNameLockFile = ProjectPathNameLocked(ProjectPathName)
            If System.IO.File.Exists(ProjectPathNameLockFile) Then
                ' Resetting the attributes to Normal clears a read-only flag that would otherwise
                ' make Kill fail; any failure is swallowed by the empty Catch.
                System.IO.File.SetAttributes(ProjectPathNameLockFile, IO.FileAttributes.Normal)
                Kill(ProjectPathNameLockFile)
            End If
        Catch ex As Exception
            ' 6/23/08 - do nothing, the file could not be deleted, but there is no method of notifying the user and the user will see either no permissions or file in use error on open
        End Try

        Call InitializeProjectObjects() 'Changes count globals

        Call SetupNewProject()
        ' The scenario control is initialized only after SetupNewProject has built the new
        ' project.
        ScenarioMgrControl1.initialize()

        Call FORMWorkspace.ClearLastView()

    End Sub
    Friend Sub MNU_FileOpenProject()

        Call OpenProjectDialog()

    End Sub
    Friend Sub MNU_FilePrevious(ByRef Index As Integer)

        ' Name:     MNU_FilePrevious
        '
        ' Inputs:   Menu Index
        '
        ' Outputs:  None
        '
        ' Summary:  This subroutine allows the user to open a file from the shortcut
        '           menu under the file menu option.

        Dim Cancel As Boolean
        Dim Resp As DialogResult
        Dim Msg As String

        ' Same save prompt as MNU_FileNew, so unsaved work is handled before the recent file
        ' replaces the project.
        If ModelSavedFlag = ModelSaveFlagEnum.modelNotSavedDoNotEraseOutput Or ModelSavedFlag = ModelSaveFlagEnum.modelNotSavedEraseOutputRequired Then

            Msg = "Save changes to '" & ProjectName & "'?"
            Resp = ShowMessage(Msg, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning, Me)

            If Resp = DialogResult.Cancel Then Exit Sub
            If Resp = DialogResult.Yes Then
                Cancel = False
                Call SaveProjectDialog(Cancel, True)
                If Cancel Then Exit Sub
            Else
                ' Delete the UnSavedOutFiles
                ScenarioMgr.ActiveScenario.ScenarioDataSavedFlag = False
                ScenarioMgr.DeleteAllUnSavedOutFiles()
            End If
        End If

        ' Index selects an entry in LastFile; ProjectName is set to the trimmed full path, not to
        ' just the file name.
        ProjectPathName = LastFile(Index)
        ProjectName = ProjectPathName.Trim

        If Not FileExists(ProjectPathName) Then
            Cursor.Current = Cursors.Default

            Msg = "The following file does not exist:" & vbCrLf & vbCrLf & ProjectPathName
            Call ShowMessage(Msg, MessageBoxButtons.OK, MessageBoxIcon.Warning, Me)

            ' Marking the model saved makes MNU_FileNew skip its own save prompt, since the user
            ' has already answered one here; a blank project then replaces the missing file and
            ' the workspace is activated.
            ModelSavedFlag = ModelSaveFlagEnum.modelIsSaved 'Trick ModelSavedFlag to make sure it is false after MNU_FileNew()
            Call FORMMDI.MNU_FileNew()
            WorkspaceChangeFlag = True
            FORMMDI.SetActiveForm(FORMWorkspace)
            Exit Sub
        End If

        ' The current directory is set to the project's folder before loading, so relative paths
        ' used during the open resolve from there.
        Environment.CurrentDirectory = GetFolderPathOnly(ProjectPathName)
        Call OldProject() 'Version controlled open (calls OpenProject)

        'This is a hack to get around a timing problem on File Open.
        'This code puts this form in this thread's queue, after the undefined objects form is initialized. 
        'Otherwise, when undefined objects exist, the undefined jcts/pipes listboxes are initially empty
        FORMWorkspace.UndefinedObjectsForm1.LoadListBoxes()

    End Sub
    Friend Sub MNU_FilePrint()
        ' Print, print setup and print special all make the same call,
        ' PrintReport(ExportEnum.none), so they behave alike.
        Call PrintReport(ExportEnum.none)
    End Sub
    Friend Sub MNU_FilePrintSetup()
        Call PrintReport(ExportEnum.none)

    End Sub
    Friend Sub MNU_FilePrintSpecial()

        Call PrintReport(ExportEnum.none)
    End Sub
    Friend Sub MNU_FileSave()
        Dim Cancel As Boolean

        Call SaveProjectDialog(Cancel, True)
        ' UndoFlag is reset only when the save actually went through; a cancelled save leaves it
        ' as it was.
        If Not (Cancel) Then FORMWorkspace.UndoFlag = editEnum.EditNone
    End Sub
    Friend Sub MNU_FileSaveAs()
        Dim Cancel As Boolean

        Call SaveProjectAsDialog(Cancel, True)
        If Not (Cancel) Then FORMWorkspace.UndoFlag = editEnum.EditNone
    End Sub
    Friend Sub MNU_FileSaveGraphData()
        Dim Msg As String

        If DemoType = 1 Then
            Msg = "You cannot save graph data in Demo Option 1."

            Call ShowMessage(Msg)
        Else
            ' The graph data is written with a tab as the delimiter.
            Call SaveGraphDataDialog(vbTab)
        End If

    End Sub
    Friend Sub MNU_Help()

        'Set toolbar for the menu


        If MenuIndex <> PrimaryWindowActive Then Call ChangeMenus(PrimaryWindowActive)

        Select Case PrimaryWindowActive
            Case PrimaryWindowEnum.WORKSPACE_WINDOW
                Call SetDrawToolsToUp()

        End Select

    End Sub
    Friend Sub MNU_HelpAbout()
        Dim AboutForm As AboutForm = New AboutForm()
        AboutForm.ShowDialog(Me)
    End Sub

    Friend Sub MNU_HelpContent()
        ' Opens the table of contents of the help file named by Application_Help.HelpNamespace.
        Help.ShowHelp(FORMMDI, FORMMDI.Application_Help.HelpNamespace, HelpNavigator.TableOfContents)
    End Sub

    Friend Sub MNU_HelpDemoChange()

        ' The demo form is shown again only when ConfirmDemoForm returns -1.
        If ConfirmDemoForm() = -1 Then
            Call ShowDemoForm()
        End If

    End Sub

    Public Function MNU_HelpKeyboard() As InfoForm
        Call Get_Help(589)

    End Function

    Friend Sub MNU_HelpAppAssistant()
        ' The assistant opens only when automated sizing is used somewhere in the model.
        If IsAutomatedSizingUsedAny Then Call ShowOptimizationAssistant()

    End Sub
    Friend Sub MNU_HelpOrder()
        Call ShowOrderForm()
    End Sub

    Friend Sub MNU_HelpOverview()

        Call Get_Help(616)

    End Sub
    Friend Sub MNU_HelpShowWalkThru(ByRef UnitType As UNITS.unitsystemEnum)
        Dim helpID As Long
        Dim file_name As String

        ' In EXE_Mode, errors in the rest of this handler are skipped.
        If EXE_Mode = True Then On Error Resume Next

        helpID = 4001

        Select Case UnitType
            Case UNITS.unitsystemEnum.unitsystemEnglish

                file_name = "ArrowExamples.chm"

            Case UNITS.unitsystemEnum.unitsystemSI

                file_name = "ArrowExamples_Metric.chm"

        End Select

        ' The examples help file is looked for first in the Examples subfolder and then directly
        ' under the base path; a warning names the file if neither exists.
        Dim findfile As String = BuildFilePath("Examples\" & file_name, 1, 0)
        ' look again with default extension, if necessary
        If Not FileExists(findfile) Then
            findfile = BuildFilePath(file_name, 1, 0)
        End If
        If FileExists(findfile) Then
        Else
            Dim Msg As String = ("Could not find " & file_name) & " file."
            Call ShowMessage(Msg, MessageBoxButtons.OK, MessageBoxIcon.Warning, Me)
        End If

    End Sub
    Friend Sub MNU_HelpSlurryModuleGuide(ByVal UnitType As UNITS.unitsystemEnum)

        Dim OK As Boolean
        Dim PathAndFile As String
        Dim File As String

        If EXE_Mode = True Then On Error Resume Next

        ' The slurry guide is offered only when DemoType is 0. The PDF is chosen by unit system,
        ' built from the application path and launched.
        If DemoType = 0 Then
            Select Case UnitType
                Case UNITS.unitsystemEnum.unitsystemEnglish

                    File = AppNameVer & " Slurry Modules Guide.pdf"

                Case UNITS.unitsystemEnum.unitsystemSI

                    File = AppNameVer & " Slurry Modules Guide Metric.pdf"

            End Select
            PathAndFile = BuildFilePath(File, 1, 0) ' to use app path for pdf file
            OK = LaunchApp(PathAndFile, 0, True, "")

        End If
    End Sub
    Friend Sub MNU_HelpSupport()
        Call ShowSupportForm()
    End Sub

    Friend Sub MNU_Optimization()

        ' Same menu sync and draw tool reset as MNU_File.
        If MenuIndex <> PrimaryWindowActive Then Call ChangeMenus(PrimaryWindowActive)

        Select Case PrimaryWindowActive
            Case PrimaryWindowEnum.WORKSPACE_WINDOW
                Call SetDrawToolsToUp()

        End Select
    End Sub
    ' Show Pipes in color based on jct
    Friend Sub MNU_OptimizationColorLinks(ByVal o As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        Dim barbutton As DevExpress.XtraBars.BarButtonItem
        Dim Item As RENVEVIABarButtonItem = e.Item

        ' All color-link buttons are released and the existing coloring is cleared with
        ' ShowLinkPipesInColor(0, False) before the click is applied.
        For Each link As DevExpress.XtraBars.BarItemLink In FORMMenus.tb_Optimization_ColorLinks.CommandLinks
            barbutton = CType(link.Item, DevExpress.XtraBars.BarButtonItem)
            barbutton.Down = False
        Next
        Call ShowLinkPipesInColor(0, False)

        ' UserData 0 turns the toolbar off. UserData -1 toggles the pressed state if -1 was also
        ' the last choice, otherwise presses it, and then colors with -1. Clicking the last
        ' colored group again leaves it cleared. Any other group presses the toolbar and colors
        ' that group.
        If Item.UserData = 0 Then
            FORMMenus.tb_Optimization_ColorLinks.Pressed = False
        ElseIf Item.UserData = -1 Then
            If previousGroupColored = -1 Then
                FORMMenus.tb_Optimization_ColorLinks.Pressed = Not (FORMMenus.tb_Optimization_ColorLinks.Pressed)
            Else
                FORMMenus.tb_Optimization_ColorLinks.Pressed = True
            End If
            If Item.UserData = -1 Then
                Call ShowLinkPipesInColor(-1, True)
            Else
                Call ShowLinkPipesInColor(0, True)
            End If
        ElseIf Item.UserData = previousGroupColored Then
            FORMMenus.tb_Optimization_ColorLinks.Pressed = False
        Else
            FORMMenus.tb_Optimization_ColorLinks.Pressed = True
            Call ShowLinkPipesInColor(Item.UserData, True)
        End If

        ' Set it to the same as the toolbar
        FORMMenus.tb_Optimization_ColorLinks.Checked = Item.Checked

        ' The clicked value is remembered so the next click can recognise a repeat of the same
        ' group.
        previousGroupColored = Item.UserData

    End Sub

    Friend Sub MNU_ViewColorDR(ByVal o As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        Dim barbutton As DevExpress.XtraBars.BarButtonItem
        Dim Item As RENVEVIABarButtonItem = e.Item

        ' Clicking item 2 colors it and stores 2. Clicking 2 again turns coloring off and resets
        ' previousDRColored to 0, so a third click colors it again.
        For Each link As DevExpress.XtraBars.BarItemLink In FORMMenus.tb_View_ColorDRs.CommandLinks
            barbutton = CType(link.Item, DevExpress.XtraBars.BarButtonItem)
            barbutton.Down = False
        Next

        If Item.UserData = 0 Then 'off
            FORMMenus.tb_View_ColorDRs.Pressed = False
            Call ShowPipeDesignReqsInColor(0, True, True)
            previousDRColored = 0
        ElseIf Item.UserData = previousDRColored Then 'turn it off
            FORMMenus.tb_View_ColorDRs.Pressed = False
            Call ShowPipeDesignReqsInColor(0, True, True)
            previousDRColored = 0
        Else 'new unit
            FORMMenus.tb_View_ColorDRs.Pressed = True
            Call ShowPipeDesignReqsInColor(Item.UserData, False, True)
            previousDRColored = Item.UserData
        End If

        ' The toolbar's checked state and the clicked item's check mark both follow the final
        ' pressed state.
        FORMMenus.tb_View_ColorDRs.Checked = FORMMenus.tb_View_ColorDRs.Pressed
        Item.Checked = FORMMenus.tb_View_ColorDRs.Pressed
    End Sub

    Friend Sub MNU_OptimizationJunction()
        Dim gjoframe As Windows.Forms.DialogResult
        Dim OptForm As New GeneralJunctionOptimizationForm()
        ' The optimization form is shown modally with FORMMDI as its owner.
        gjoframe = OptForm.ShowDialog(FORMMDI)

    End Sub

    Friend Sub MNU_OptimizationLinking()
        Dim frame As Windows.Forms.DialogResult
        Dim OptForm As New OptSummaryForm()
        ' The summary form is also shown modally with FORMMDI as its owner.
        frame = OptForm.ShowDialog(FORMMDI)

    End Sub

    Friend Sub MNU_DevOptTransferPipe()
        Dim I As Integer

        ' Set Pipe size to optimum


        For I = 1 To MaxPipeIndex
            ' Pipe indices run from 1 through MaxPipeIndex, and each pipe in that range is set to
            ' its optimum size.
            With PipeObj(I)
                .SetPipeSizeToOptimum(False)
            End With
        Next

    End Sub


End Class
