' Resets the program's global project state and handles several workspace operations on the shared
' pipe, junction and selection arrays, which are indexed from 1. When an existing project is
' opened, OldProject turns the stored name into a full path and clears the previous model. It then
' calls InitializeProjectObjects to reload preferences and create fresh manager objects, and only
' after that opens the build file. The other routines place junction icons on a diagram, align or
' deselect selected items, test the project fluids for property library types, and push pipe edits
' into model status.
Option Compare Text

Imports System.Windows.Forms
Imports CodeBase.FORMMENUS
Imports VB = Microsoft.VisualBasic
Imports System.Drawing.Imaging
Imports DevExpress.XtraNavBar
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraSpreadsheet.Import.Xls
Imports DevExpress.Utils.Svg
Imports DevExpress.Data
Imports DevExpress.XtraPrinting
Imports System

Partial Module WORKMOD

    ''' <summary>
    ''' Runs the startup steps in a fixed order. The INI database and every default loader
    ''' (parameters, model document, toolbox, workspace, sizing) come first. After them the INI file
    ''' is read, the language is updated and the indexes are rebuilt. Only then are the manager
    ''' objects recreated and the menus and undo lists reset. When the debug flag is the startup
    ''' value, each step is logged to the debug file.
    ''' </summary>
    Friend Sub InitializeProjectObjects()

        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
            WriteDebugLineToFile("Entered InitializeProjectObjects")
        End If

        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
            DbgWriteGlobalMemoryStatus()
        End If

        ' Clears the undo flag and the workspace diagram first, so nothing drawn for the previous
        ' model stays on screen while the new state is built.
        FORMWorkspace.UndoFlag = editEnum.EditNone
        FORMWorkspace.DiagramWS.AFTClear()

        System.Windows.Forms.Cursor.Current = Cursors.Default

        ToolboxLabelStyle = LabelOption.JctLabelShowContents

        'Local preferences are set at the beginning of debugging session
        'and may be modified by the user during the session.
        'All remaining preferences are set in the LoadMasterPreferenceDefaults 
        'subroutine called by the Form Load procedure
        ModelSavedFlag = ModelSaveFlagEnum.modelIsSaved

        PreviousPipeTag = 0

        ' Sets the workspace as changed, so anything that checks this flag treats the workspace as
        ' needing an update.
        WorkspaceChangeFlag = True

        WorkspacePipeLinkColorMode = 0 '= pipeDoNoColorSpecialConditions

        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
            WriteDebugLineToFile("Calling Read_INI_Database")
        End If

        ' The INI database is read before any preference defaults are loaded.
        Read_INI_Database()


        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
            WriteDebugLineToFile("Calling LoadParamPrefDefaults")
        End If

        LoadParamPrefDefaults()

        'Preferences must be loaded BEFORE MasterDDListWorking is initialized
        'because the initialization subroutine uses pref values for defaults

        'message manager up, need to set new global logical order for messages
        '
        'GENERAL ops (opr comm, program params, action log
        'workspace params
        'toolbox params
        'data checker -new messages to show?
        'sizing manager-new pre-reqs for sizing checklist, new state info for
        'clearing sizing alerts, (somewhat working already)if any sizing done
        'solution parameters

        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
            WriteDebugLineToFile("Calling LoadMDDefaults")
        End If

        'Sets defaults for model document settings
        LoadMDDefaults()

        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
            WriteDebugLineToFile("Calling LoadToolboxPrefDefaults")
        End If

        'Sets default toolbox pref settings at startup and new problem
        LoadToolboxPrefDefaults(System.Drawing.Color.Empty)

        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
            WriteDebugLineToFile("Calling LoadWorkspacePrefDefaults")
        End If

        LoadWorkspacePrefDefaults()

        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
            WriteDebugLineToFile("Calling RemoveAllCustomUnits")
        End If

        ' Custom units left from a previous project are removed before the INI file is read below.
        RemoveAllCustomUnits()


        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
            WriteDebugLineToFile("Calling SizingPrefs Initialize")
        End If

        SizingPrefs.Initialize()

        If EXE_Mode Then
            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
                WriteDebugLineToFile("PrintFontName=" & PrintFontName)
            End If

            If String.IsNullOrEmpty(PrintFontName) Then

                If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
                    WriteDebugLineToFile("Resetting PrintFontName")
                End If

                If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
                    WriteDebugLineToFile("Done Resetting PrintFontName")
                End If

            End If

            ' A print font size of zero is replaced with 8.0. The empty font name branch above
            ' only writes debug lines and changes nothing.
            If PrintFontSize = 0 Then
                PrintFontSize = 8.0
            End If

            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
                WriteDebugLineToFile("Done with PrintFontName, Err=" & Err.Number & "  " & Err.Description)
            End If
        End If


        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
            WriteDebugLineToFile("Calling Read_INI_File(1)")
        End If

        ' Read after all the default loaders above, so it runs with the defaults already in place.
        Read_INI_File(1)

        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
            WriteDebugLineToFile("Calling UpdateLanguage")
        End If

        LanguageObj.UpdateLanguage(True)

        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
            WriteDebugLineToFile("Calling RebuildIndexes")
        End If

        RebuildIndexes()

        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
            WriteDebugLineToFile("Calling Set ScenarioMgr")
        End If

        ' Each manager is created with New, which replaces whatever instance the global held for
        ' the previous project.
        ScenarioMgr = New CScenarioManager

        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
            WriteDebugLineToFile("Calling Set RawDataManager")
        End If

        RawDataManager = New CRawDataManager

        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
            WriteDebugLineToFile("Calling Set AnnotationMgr")
        End If

        AnnotationMgr = New CAnnotateMgr


        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
            WriteDebugLineToFile("Calling Set Bookmarks")
        End If

        Bookmarks = New CBookmark

        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
            WriteDebugLineToFile("Calling Set WkspGroups")
        End If

        WkspGroups = New CGroupManager
        ' WkspGroups and GroupMasterRegistry are two separate instances of the same manager type,
        ' not one shared object.
        GroupMasterRegistry = New CGroupManager

        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
            WriteDebugLineToFile("Calling Set DesignAlertMgr")
        End If

        DesignAlertMgr = New CDesignAlertManager

        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
            WriteDebugLineToFile("Calling Set GraphSetObj")
        End If

        GraphSetObj = New CGraphSet

        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
            WriteDebugLineToFile("Calling Set GSCManager")
        End If

        GSCManager = New CgscManager


        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
            WriteDebugLineToFile("Calling Set ExcelExportMgr")
        End If

        ExcelExportMgr = New CExcelExportManager

        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
            WriteDebugLineToFile("Calling Set OutputNotesMgr")
        End If

        OutputNotesMgr = New COutputNotesManager

        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
            WriteDebugLineToFile("Calling TB_VIEW_SHOWOBJECTSTATUS)")
        End If

        'hide the object status selection button
        FORMMenus.tb_View_ShowObjectStatus.Pressed = False
        ' The workspace status check mirrors the button's pressed state, so both show object
        ' status as off.
        FORMMenus.tb_Workspace_status.Checked = FORMMenus.tb_View_ShowObjectStatus.Pressed

        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
            WriteDebugLineToFile("Calling CheckList_Status(checkListDefinePipesJcts)")
        End If

        FORMMDI(3) = False

        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
            WriteDebugLineToFile("Calling UpdateEditMenus")
        End If

        UpdateEditMenus()


        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
            WriteDebugLineToFile("Setting SystemData")
        End If

        ' Resets the system properties to zero values with "None" units and no property package
        ' phase. This keeps values from a previously loaded model out of the new one.
        SystemData.Density = 0.0!
        SystemData.DensityUnits = "None"
        SystemData.Viscosity = 0.0!
        SystemData.ViscosityUnits = "None"
        SystemData.VaporPressure = 0.0!
        SystemData.VaporPressureUnits = "None"
        SystemData.Temperature = 0.0!
        SystemData.TemperatureUnits = "None"
        SystemData.VariableProperties = False
        SystemData.ConstantDensity = False
        SystemData.ChempakPhase = enumChempakPhase.ChemcadNotUsed

        ' The undo and redo lists for both the workspace and sizing action types are emptied. Only
        ' the workspace lists are then loaded into the menus and toolbar, so those controls start
        ' out empty.
        UndoRedoManager.ClearUndoList(UndoRedoMgr.actionListArchetypeEnum.listArchetypeWorkspace)
        UndoRedoManager.ClearUndoList(UndoRedoMgr.actionListArchetypeEnum.listArchetypeSizing)
        UndoRedoManager.ClearRedoList(UndoRedoMgr.actionListArchetypeEnum.listArchetypeWorkspace)
        UndoRedoManager.ClearRedoList(UndoRedoMgr.actionListArchetypeEnum.listArchetypeSizing)

        LoadUndoRedoMenus(FORMMenus.tb_Workspace_Undo, FORMMenus.ts_Undo, FORMMenus.tb_Workspace_Redo, FORMMenus.ts_Redo, UndoRedoMgr.actionListArchetypeEnum.listArchetypeWorkspace)

        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
            WriteDebugLineToFile("Leaving InitializeProjectObjects")
        End If


    End Sub

    ''' <summary>
    ''' Scans ProjectFluid from 1 to NumberOfProjectFluids and stops at the first single-component
    ''' or multi-component Chempak type, returning True. With zero fluids the loop does not run and
    ''' the result stays False. In EXE mode an error inside the loop is skipped rather than raised.
    ''' </summary>
    Friend Function IsAChempakFluidUsed(ByRef LocalUDT As SystemProperties) As Boolean

        If EXE_Mode Then On Error Resume Next

        IsAChempakFluidUsed = False
        For Inx As Integer = 1 To LocalUDT.NumberOfProjectFluids
            With LocalUDT.ProjectFluid(Inx)
                Select Case .FluidType
                    Case CFluidTypeEnum.SingleComponentChempak, CFluidTypeEnum.MultiComponentChempak
                        IsAChempakFluidUsed = True
                        Exit For
                End Select
            End With
        Next Inx

    End Function

    ''' <summary>
    ''' Same scan as IsAChempakFluidUsed, but it matches the single-component and multi-component
    ''' Refprop types. It returns False when no fluid matches or the project has no fluids.
    ''' </summary>
    Friend Function IsARefpropFluidUsed(ByRef LocalUDT As SystemProperties) As Boolean

        If EXE_Mode Then On Error Resume Next

        IsARefpropFluidUsed = False
        For Inx As Integer = 1 To LocalUDT.NumberOfProjectFluids
            With LocalUDT.ProjectFluid(Inx)
                Select Case .FluidType
                    Case CFluidTypeEnum.SingleComponentRefprop, CFluidTypeEnum.MultiComponentRefprop
                        IsARefpropFluidUsed = True
                        Exit For
                End Select
            End With
        Next Inx

    End Function
    ''' <summary>
    ''' Adds the junction's diagram node and its label to the workspace document and reorders both
    ''' in the default layer. The node is linked back to its junction object and snapped if the snap
    ''' mode requires it. Then the icon image is built from the junction's own settings, with the
    ''' toolbox defaults for its type used where those settings are unset.
    ''' </summary>
    Friend Sub LoadAndSetupJctIcon(ByRef JctIndex As Integer, ByVal WrkSpace As AFTDiagram, DisaplayMessages As Boolean, Optional ByRef UseImageIndex As Integer = 0)

        'when loading a new project, the jct icon index from the file is used, rather than the
        'anticipated index (MaxImageIndex+1)
        Dim jctImageIndex As Integer
        ' A positive UseImageIndex is taken as given. Otherwise the next index is reserved: with
        ' MaxImageIndex 12 the junction gets 13, and MaxImageIndex is raised to 13 further down.
        ' With UseImageIndex 7 the junction gets 7 and MaxImageIndex is left alone.
        If UseImageIndex > 0 Then
            jctImageIndex = UseImageIndex
        Else
            jctImageIndex = MaxImageIndex + 1
        End If

        Dim JctLoadStatus As Integer = -1

        ' Any exception while adding or snapping the node is only logged, so the icon setup below
        ' still runs.
        Try
            WrkSpace.Document.Add(JctObj(JctIndex).GoJunction)
            WrkSpace.Document.DefaultLayer.MoveAfter(Nothing, JctObj(JctIndex).GoJunction)

            WrkSpace.Document.Add(JctObj(JctIndex).GoJunction.AFTLabel)
            WrkSpace.Document.DefaultLayer.MoveAfter(Nothing, JctObj(JctIndex).GoJunction.AFTLabel)
            JctObj(JctIndex).GoJunction.AFTJunction = JctObj(JctIndex)

            ' Holding Shift or Ctrl skips snapping, except while a clipboard string is being
            ' processed, where snapping still applies.
            If (My.Computer.Keyboard.ShiftKeyDown Or My.Computer.Keyboard.CtrlKeyDown) And (Not DoingProcessClipStr) Then

            ElseIf FORMWorkspace.DiagramWS.GridSnapDrag = Northwoods.Go.GoViewSnapStyle.After Or
                FORMWorkspace.DiagramWS.AFTPipeDrawStyle = AFTDiagram.AFTPipeDrawStyleEnum.Isometric Then
                JctObj(JctIndex).GoJunction.AFTSnapToGrid(WrkSpace)
                ' After the snap to grid, the junction is moved so it does not sit on top of
                ' another junction.
                MoveJunctionOffAJunction(JctObj(JctIndex).GoJunction, WrkSpace)
            End If
        Catch ex As Exception
            WriteLog(ex)
        End Try

        If JctLoadStatus <> 0 Then

            If UseImageIndex <= 0 Then
                MaxImageIndex = MaxImageIndex + 1
            End If

            JctObj(JctIndex).ImageIndex = jctImageIndex

            ' Color, rotation and icon index each fall back to the toolbox default for this
            ' junction type when unset: an empty color, a negative rotation or a negative icon
            ' index.
            Dim JctColor As System.Drawing.Color = JctObj(JctIndex).WSLabelColor
            If JctColor.IsEmpty Then
                JctColor = ToolboxData(JctObj(JctIndex).JctType).UserDefaultColor
            End If

            Dim JctRotate As System.Drawing.RotateFlipType = JctObj(JctIndex).IconRotation
            If JctRotate < 0 Then
                JctRotate = ToolboxData(JctObj(JctIndex).JctType).UserDefaultRotation
            End If

            Dim JctIconIndex As Integer = JctObj(JctIndex).IconIndex
            If JctIconIndex < 0 Then
                JctIconIndex = ToolboxData(JctObj(JctIndex).JctType).UserDefaultIcon
            End If

            ' The key is built from the angles of the connected pipes. When an auto-rotation entry
            ' exists for that key, it overrides the icon index and rotation and is also stored on
            ' the junction object.
            Dim key As String = JctObj(JctIndex).GoJunction.AFTPipeAnglesString()

            Dim iar As IconAutoRotation
            If JunctionImages.IconAutoRotations.ContainsKey(key) Then
                iar = JunctionImages.IconAutoRotations(key)
                JctObj(JctIndex).IconIndex = iar.Index
                JctObj(JctIndex).IconRotation = iar.Rotation
                JctIconIndex = iar.Index
                JctRotate = CType(iar.Rotation, RotateFlipType)
            End If


            ' The image is built from the final type, icon, rotation and color values, after any
            ' auto-rotation override.
            JctObj(JctIndex).GoJunction.Image.Image =
                GetJunctionIcon(JctObj(JctIndex).JctType, JctIconIndex, JctRotate, JctColor)

        ElseIf JctObj(JctIndex).ShowOnWorkspace = CJctCommon.ShowOnWorkspaceEnum.JctNodeHiddenButOnList Then
            JctObj(JctIndex).ImageIndex = 0
            JctObj(JctIndex).ShowOnWorkspace = CJctCommon.ShowOnWorkspaceEnum.JctNodeMustDeleteFromGoDocument
        Else
            JctObj(JctIndex).ImageIndex = 0
        End If
    End Sub


    ''' <summary>
    ''' Refreshes the label of every junction from 1 to MaxJctIndex and then all pipe labels, so the
    ''' labels are redrawn after a zoom change.
    ''' </summary>
    Private Sub MoveWorkspaceObjectsOnZoom(ByVal ScaleRatio As Single)

        Dim Inx As Integer
        For Inx = 1 To MaxJctIndex
            JctObj(Inx).UpdateJctLabel(True)
        Next Inx

        UpdateAllPipeLabels()

    End Sub

    ''' <summary>
    ''' AlignFlag selects the alignment: 0 left, 1 horizontal center, 2 right, 3 top, 4 vertical
    ''' middle, 5 bottom, and -1 does nothing. Only the first and last vertices of each selected
    ''' pipe move, and the pipe keeps its width or height. Locked pipes are skipped, and LockFlag is
    ''' set so the caller can tell that some pipes stayed put.
    ''' </summary>
    Public Sub MovePipesAligned(ByRef LockFlag As Integer, ByRef AlignFlag As Integer, ByVal FarthestOnLeft As Single, ByVal FarthestOnRight As Single, ByVal FarthestOnTop As Single, ByVal FarthestOnBottom As Single)
        ' This routine aligns pipes per the AlignFlag
        ' This routine is for pipes selected during a mouse down/up-type selection.

        Dim PipeIndex As Integer

        ' Align

        ' Locked pipes do not move

        Dim XDiff As Single
        Dim YDiff As Single
        Dim Inx As Integer

        ' Shrink the range slightly so you can get off the grid by selecting at the grid limit
        If GetGridSize() > 0 And FORMWorkspace.DiagramWS.GridSnapDrag = Northwoods.Go.GoViewSnapStyle.After Then
            FarthestOnLeft = FarthestOnLeft + 0.1
            FarthestOnRight = FarthestOnRight - 0.1
            FarthestOnTop = FarthestOnTop + 0.1
            FarthestOnBottom = FarthestOnBottom - 0.1
        End If

        For Inx = 1 To SelectedObjs.NumSelectedPipes()
            PipeIndex = SelectedObjs.GetSelectedPipe(Inx)
            With PipeObj(PipeIndex)
                If .Locked Then
                    LockFlag = True
                    Continue For
                End If

                ' The offsets are the end point minus the first vertex, so a negative XDiff means
                ' the pipe was drawn from right to left.
                XDiff = .PointEnd.X - .Xwksp(1)
                YDiff = .PointEnd.Y - .Ywksp(1)

                Select Case AlignFlag
                    Case -1

                    Case 0
                        ' Whichever end is leftmost lands on the edge. Start X 10, end X 40 and
                        ' left 5 give XDiff 30, so start becomes 5 and end becomes 35. If the same
                        ' pipe was drawn from right to left, XDiff is -30, so end becomes 5 and
                        ' start becomes 35.
                        If XDiff > 0.0 Then
                            .Xwksp(1) = FarthestOnLeft
                            .Xwksp(.NumVerticies) = FarthestOnLeft + XDiff
                        Else
                            .Xwksp(.NumVerticies) = FarthestOnLeft
                            .Xwksp(1) = FarthestOnLeft - XDiff
                        End If
                    Case 1
                        If XDiff > 0.0 Then
                            ' Centers the pipe on the midpoint of the range. Left 0, right 100 and
                            ' XDiff 30 give start 35 and end 65. Both branches assign the same
                            ' values, just in a different order.
                            .Xwksp(1) = (FarthestOnLeft + FarthestOnRight - XDiff) / 2.0
                            .Xwksp(.NumVerticies) = (FarthestOnLeft + FarthestOnRight + XDiff) / 2.0
                        Else
                            .Xwksp(.NumVerticies) = (FarthestOnLeft + FarthestOnRight + XDiff) / 2.0
                            .Xwksp(1) = (FarthestOnLeft + FarthestOnRight - XDiff) / 2.0
                        End If
                    Case 2
                        If XDiff > 0.0 Then
                            .Xwksp(.NumVerticies) = FarthestOnRight
                            .Xwksp(1) = FarthestOnRight - XDiff
                        Else
                            .Xwksp(1) = FarthestOnRight
                            .Xwksp(.NumVerticies) = FarthestOnRight + XDiff
                        End If
                    Case 3
                        ' Same rule as left alignment, applied to Y: whichever end has the smaller
                        ' Y is placed on FarthestOnTop.
                        If YDiff > 0.0 Then
                            .Ywksp(1) = FarthestOnTop
                            .Ywksp(.NumVerticies) = FarthestOnTop + YDiff
                        Else
                            .Ywksp(.NumVerticies) = FarthestOnTop
                            .Ywksp(1) = FarthestOnTop - YDiff
                        End If
                    Case 4
                        If YDiff > 0.0 Then
                            .Ywksp(1) = (FarthestOnTop + FarthestOnBottom - YDiff) / 2.0
                            .Ywksp(.NumVerticies) = (FarthestOnTop + FarthestOnBottom + YDiff) / 2.0
                        Else
                            .Ywksp(.NumVerticies) = (FarthestOnTop + FarthestOnBottom + YDiff) / 2.0
                            .Ywksp(1) = (FarthestOnTop + FarthestOnBottom - YDiff) / 2.0
                        End If
                    Case 5
                        If YDiff > 0.0 Then
                            .Ywksp(.NumVerticies) = FarthestOnBottom
                            .Ywksp(1) = FarthestOnBottom - YDiff
                        Else
                            .Ywksp(1) = FarthestOnBottom
                            .Ywksp(.NumVerticies) = FarthestOnBottom + YDiff
                        End If
                End Select

                ' Each pipe's label is refreshed after its own vertices change.
                .UpdateLabel()

            End With
        Next Inx
    End Sub

    ''' <summary>
    ''' SetTemporaryOnly True only empties the selection list and leaves each object's Selected flag
    ''' as it is. Otherwise the current selection is saved first, and every pipe, junction and
    ''' annotation flag is cleared. The menus and toolbar are then set from whatever counts remain.
    ''' </summary>
    Friend Sub NoItemsSelected(Optional ByRef SetTemporaryOnly As Boolean = False)

        Dim PipeIndex As Integer
        Dim JCTIndex As Integer
        Dim Inx As Integer


        If EXE_Mode Then On Error Resume Next

        If Not SetTemporaryOnly Then
            SaveSelectedItems()
        End If

        SelectedObjs.ClearAllSelections()

        If Not SetTemporaryOnly Then
            For PipeIndex = 1 To MaxPipeIndex
                If PipeObj(PipeIndex).Selected Then PipeObj(PipeIndex).Selected = False
            Next PipeIndex

            For JCTIndex = 1 To MaxJctIndex
                If JctObj(JCTIndex).Selected Then JctObj(JCTIndex).Selected = False
            Next JCTIndex

            ' AnnotationMgr is Nothing until InitializeProjectObjects creates it, so annotations
            ' are skipped in that case.
            If AnnotationMgr IsNot Nothing Then
                With AnnotationMgr
                    For Inx = 1 To .NumAnnotations
                        If .Annotation(Inx).Selected Then .Annotation(Inx).Selected = False
                    Next Inx
                End With
            End If
        End If

        ' Exactly one junction, or exactly one pipe, with nothing else selected gets that object's
        ' menu and toolbar. Any other mix just resets the special conditions text to the
        ' translated default.
        If SelectedObjs.NumSelectedJcts() = 1 And SelectedObjs.NumSelectedPipes() = 0 And SelectedObjs.NumSelectedAnnotations() = 0 Then
            Call SetMenuAndToolbar(COMPDATA.objtypesEnum.objtypeJct, SelectedObjs.GetSelectedJct(1), -1)
        ElseIf SelectedObjs.NumSelectedJcts() = 0 And SelectedObjs.NumSelectedPipes() = 1 And SelectedObjs.NumSelectedAnnotations() = 0 Then
            Call SetMenuAndToolbar(COMPDATA.objtypesEnum.objtypePipe, SelectedObjs.GetSelectedPipe(1), -1)
        Else
            FORMMenus.tb_Edit_specialconditions.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Specia&l Conditions")
        End If

    End Sub

    ''' <summary>
    ''' Turns ProjectName into a full path and trims it down to the bare file name. It then clears
    ''' the model and output windows, rebuilds the project objects and opens the build file. The
    ''' project is marked saved at the end, since nothing has been edited yet.
    ''' </summary>
    Friend Sub OldProject()

        Dim Inx As Integer

        If EXE_Mode Then On Error Resume Next

        ProjectName = ProjectName.Trim

        ProjectName = CommonStrings.StripQuotes(ProjectName)

        ' A drive letter path is detected by ":\" at positions 1 and 2, as in
        ' "C:\Models\Plant.fth". A name that is neither a drive path, a network path nor a root
        ' path is resolved with BuildFilePath.
        If ProjectName.Substring(1, 2) = ":\" Then
            ProjectPathName = ProjectName
        ElseIf ProjectName.Substring(0, 2) = "\\" Or ProjectName.StartsWith("/") Then
            ' A network path, or under Mono a path from the root ("/home/user/Plant.fth").
            ProjectPathName = ProjectName
        Else
            ProjectPathName = BuildFilePath(ProjectName, 2)
        End If

        ' Scan back from the last character to the final backslash (or slash) so ProjectName keeps only the
        ' file name, e.g. "C:\Models\Plant.fth" gives "Plant.fth".
        Inx = ProjectPathName.Length - 1
        Do While ProjectPathName.Substring(Inx, 1) <> "\" And ProjectPathName.Substring(Inx, 1) <> "/"
            Inx = Inx - 1
        Loop

        ProjectName = ProjectPathName.Substring(Inx + 1)

        ' The output path is cleared so the opened project is not tied to the previous project's
        ' output file.
        OutputFilePathName = ""

        ClearModelObjects()
        Call GRAPHICS.ClearOutputWindows()
        Call InitializeProjectObjects()

        ' While the build file opens, errors are left to propagate unless ErrorTrap is set. After
        ' that, resume-next handling is restored in EXE mode.
        If Not ErrorTrap Then On Error GoTo 0
        Call OpenNamedBuildFile() 'No need to set defaults again
        If EXE_Mode Then On Error Resume Next


        FORMWorkspace.SaveLastWorkspaceView()

        ModelSavedFlag = ModelSaveFlagEnum.modelIsSaved

    End Sub
    Friend Sub OpenCalculator_DEAD()

    End Sub
    ''' <summary>
    ''' A positive PipeIndex processes that single pipe, while zero or a negative value processes
    ''' every selected pipe. For each pipe the connected junctions are set and model status follows
    ''' the special condition. Condition 0 clears the status and the closed-by text, -1 leaves both
    ''' unchanged, and any other value closes the pipe. For example, pipe 7 with condition 2 gets
    ''' status 1 and the closed-by text "P7".
    ''' </summary>
    Friend Sub PipeChangeEffect(ByRef PipeIndex As Integer, Optional ByVal doModelStatus As Boolean = True)

        Dim ErrNumber As Integer
        Dim Index As Integer
        Dim PipeDefined As Boolean

        If EXE_Mode Then On Error Resume Next

        RefreshQuickFind = True

        Dim firstInx As Integer
        Dim lastInx As Integer
        If PipeIndex > 0 Then
            firstInx = PipeIndex
            lastInx = PipeIndex
        Else
            firstInx = 1
            ' With no selected pipes the loop runs from 1 to 0 and does nothing, ErrNumber stays
            ' 0, and model status is not touched.
            lastInx = SelectedObjs.NumSelectedPipes()
        End If

        For Inx As Integer = firstInx To lastInx
            If PipeIndex > 0 Then
                Index = PipeIndex
            Else
                Index = SelectedObjs.GetSelectedPipe(Inx)
            End If
            With PipeObj(Index)

                ' ErrNumber is overwritten for each pipe. The final check therefore sees only the
                ' last pipe's result, or -1 when that last pipe was closed by its special
                ' condition.
                ErrNumber = .SetConnectedJcts()

                PipeDefined = .IsPipeDefined()

                If .SpecialCondition = 0 Then
                    .ModelStatus = 0
                    .PipeClosedBy = ""
                ElseIf .SpecialCondition <> -1 Then
                    .ModelStatus = 1
                    .PipeClosedBy = "P" & CommonStrings.ToSTR(.Number)
                    ErrNumber = -1
                End If

            End With
        Next Inx

        If doModelStatus Then
            ' The model status is updated only when doModelStatus is True and the last pipe
            ' processed returned a nonzero result.
            If ErrNumber <> 0 Then
                SetModelStatus(False, False, True)    '         'Input may have changed model status
            End If
        End If

    End Sub

End Module
