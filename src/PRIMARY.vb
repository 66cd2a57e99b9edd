Option Compare Text

''' <summary>
''' Menu and toolbar state of the main window. ChangeMenus sets the items of MDI_Form for the
''' primary window whose menus are shown and for the state of the model (selection, output,
''' undo lists); the lock state is the pressed state of the Lock items.
''' </summary>
Module PRIMARY

    ''' <summary>
    ''' The lock state kept by the Lock items: 0 unlocked, 1 locked (MNU_ArrangeLock toggles 0 and
    ''' 1, CheckLock reads 1 as locked).
    ''' </summary>
    Friend Enum WorkspaceLockStateEnum
        WorkspaceUnLocked = 0
        WorkspaceLocked = 1
    End Enum

    ''' <summary>
    ''' MenuScheme is the primary window whose menus are to be shown (PrimaryWindowEnum). Any other
    ''' value (e.g. menuChangeActionSet after an undo set is finalized) refreshes the menus of the
    ''' active window. The scheme is kept in FORMMDI.MenuIndex, which the menu handlers compare with
    ''' PrimaryWindowActive.
    ''' </summary>
    Friend Sub ChangeMenus(ByVal MenuScheme As Integer)
        Dim Scheme As Integer
        Dim InWorkspace As Boolean
        Dim InTables As Boolean
        Dim NumSelected As Integer
        Dim HaveOutput As Boolean
        Dim ClipHasObjects As Boolean

        If FORMMDI Is Nothing Then Exit Sub
        If EXE_Mode Then On Error Resume Next

        If MenuScheme >= PrimaryWindowEnum.WORKSPACE_WINDOW And MenuScheme <= PrimaryWindowEnum.SIZING_WINDOW Then
            Scheme = MenuScheme
        Else
            Scheme = FORMMDI.PrimaryWindowActive
        End If
        FORMMDI.MenuIndex = Scheme

        InWorkspace = (Scheme = PrimaryWindowEnum.WORKSPACE_WINDOW)
        InTables = (Scheme = PrimaryWindowEnum.OUTPUT_WINDOW Or Scheme = PrimaryWindowEnum.MODEL_DATA_WINDOW)
        NumSelected = 0
        If SelectedObjs IsNot Nothing Then
            NumSelected = SelectedObjs.NumSelectedJcts() + SelectedObjs.NumSelectedPipes() + SelectedObjs.NumSelectedAnnotations()
        End If
        HaveOutput = (OutputData.IsThereOutput <> 0)
        ClipHasObjects = ClipboardHoldsWorkspaceObjects()

        With FORMMDI
            ' Edit menu: the workspace edits act on the selection, the copy also on the grids of the
            ' model data and output windows and on the graphs and the visual report.
            .tb_Edit_Cut.Enabled = InWorkspace And NumSelected > 0
            .tb_Edit_Copy.Enabled = (Not InWorkspace) Or NumSelected > 0
            .tb_Edit_Delete.Enabled = (InWorkspace And NumSelected > 0) Or Scheme = PrimaryWindowEnum.VISUAL_REPORT_WINDOW
            .tb_Edit_Duplicate.Enabled = InWorkspace And NumSelected > 0
            .tb_Edit_DuplicateSpecial.Enabled = InWorkspace And NumSelected > 0
            .tb_Edit_Paste.Enabled = InWorkspace And ClipHasObjects
            .tb_Edit_SelectAll.Enabled = InWorkspace
            .tb_Edit_specialconditions.Enabled = InWorkspace And NumSelected > 0
            .tb_Edit_CreateAnnotation.Enabled = InWorkspace
            .tb_Edit_TransferResultsToInitial.Enabled = HaveOutput

            .tb_Workspace_Cut.Enabled = NumSelected > 0
            .tb_Workspace_Copy.Enabled = NumSelected > 0
            .tb_Workspace_Delete.Enabled = NumSelected > 0
            .tb_Workspace_Duplicate.Enabled = NumSelected > 0
            .tb_Workspace_Paste.Enabled = ClipHasObjects
            .tb_Workspace_lock.Enabled = NumSelected > 0
            .tb_Workspace_spec_cond.Enabled = NumSelected > 0
            .tb_Arrange_lock.Enabled = InWorkspace And NumSelected > 0

            ' Items that show or save results need output.
            .tb_View_SelectGraphData.Enabled = HaveOutput
            .tb_Options_CustomizeGraph.Enabled = HaveOutput
            .tb_Output_TransferResultsToInitial.Enabled = HaveOutput
            .tb_File_saveoutputas.Enabled = HaveOutput And InTables
            ' The output and input exports take their sections from the output or the model data
            ' window (PrintFormatForm.SetUpFormBeforeLoad), so they are offered there; Save Input
            ' Only As, on the model data window alone, whose sections are the input.
            .tb_File_exportoutput.Enabled = InTables
            .tb_File_ExportOutputToExcel.Enabled = InTables
            .tb_File_ExportInput.Enabled = InTables
            .tb_File_SaveInput.Enabled = Scheme = PrimaryWindowEnum.MODEL_DATA_WINDOW
            .tb_File_savegraphas.Enabled = Scheme = PrimaryWindowEnum.GRAPH_RESULTS_WINDOW
            .tb_File_savegraphdataas.Enabled = Scheme = PrimaryWindowEnum.GRAPH_RESULTS_WINDOW

            ' Sizing undo follows the sizing undo list.
            If UndoRedoManager IsNot Nothing Then
                .tb_Tools_UndoSizing.Enabled = UndoRedoManager.NumUndoSets(UndoRedoMgr.actionListArchetypeEnum.listArchetypeSizing) > 0
            End If
        End With

        Call UpdateEditMenus()

    End Sub

    ' The lock state itself; the Lock items only show it, since a click on a check item flips
    ' its pressed state before MNU_ArrangeLock reads the state.
    Private WorkspaceLockState As Integer = WorkspaceLockStateEnum.WorkspaceUnLocked

    ''' <summary>
    ''' Returns 1 when the selection is locked, else 0.
    ''' </summary>
    Friend Function GetLockState() As Integer
        Return WorkspaceLockState
    End Function

    ''' <summary>
    ''' Sets the lock state, 1 locked or 0 unlocked, and shows it on the Lock items of the Arrange
    ''' menu and the workspace toolbar.
    ''' </summary>
    Friend Sub SetLockState(ByVal LockState As Integer)
        If LockState = WorkspaceLockStateEnum.WorkspaceLocked Then
            WorkspaceLockState = WorkspaceLockStateEnum.WorkspaceLocked
        Else
            WorkspaceLockState = WorkspaceLockStateEnum.WorkspaceUnLocked
        End If
        If FORMMenus Is Nothing Then Exit Sub
        FORMMenus.tb_Arrange_lock.Pressed = (WorkspaceLockState = WorkspaceLockStateEnum.WorkspaceLocked)
        FORMMenus.tb_Workspace_lock.Pressed = (WorkspaceLockState = WorkspaceLockStateEnum.WorkspaceLocked)
    End Sub

    ''' <summary>
    ''' Developer command: enables every menu and toolbar button. Command_Click returns before its
    ''' ChangeMenus so the buttons stay enabled.
    ''' </summary>
    Friend Sub EnableAllToolbarItems()
        For Each Item As DevExpress.XtraBars.BarItem In FORMMDI.BarManager1.Items
            Item.Enabled = True
        Next
    End Sub

    ''' <summary>
    ''' Applies the toolbar preferences of the [Primary] section (text style and tooltips) to the
    ''' toolbars, after they are written or reset.
    ''' </summary>
    Friend Sub ChangeVisibleToolbars()
        Call SetToolbarTextType()
        Call SetToolbarTooltips()
    End Sub

    ''' <summary>
    ''' Rebuilds the items of the Color Pipes by Common Size Group menu: Off (UserData 0), All
    ''' (-1) and one item per common size group (its group index), the one shown pressed.
    ''' MNU_OptimizationColorLinks handles them.
    ''' </summary>
    Friend Sub RefreshPipeColorsMenu()
        Dim Item As RENVEVIABarButtonItem
        Dim GroupIndex As Integer

        If EXE_Mode Then On Error Resume Next

        With FORMMenus.tb_Optimization_ColorLinks.CommandLinks
            .Clear()
            .Add(NewColorMenuItem("Off", 0, WorkspacePipeLinkColorMode = 0, AddressOf FORMMDI.MNU_OptimizationColorLinks))
            .Add(NewColorMenuItem("All", -1, WorkspacePipeLinkColorMode = -1, AddressOf FORMMDI.MNU_OptimizationColorLinks))
            For GroupIndex = 1 To COMPDATA.WkspGroups.NumGroups
                If COMPDATA.WkspGroups(GroupIndex).GroupType = CGroup.grouptypeEnum.grouptypeCommonSize Then
                    Item = NewColorMenuItem(COMPDATA.WkspGroups(GroupIndex).GroupName, GroupIndex, WorkspacePipeLinkColorMode = GroupIndex, AddressOf FORMMDI.MNU_OptimizationColorLinks)
                    .Add(Item)
                End If
            Next GroupIndex
        End With
    End Sub

    ''' <summary>
    ''' Rebuilds the items of the Color Pipes by Design Requirement menu: Off (UserData 0) and one
    ''' item per pipe design requirement set (its set index), the one shown pressed.
    ''' MNU_ViewColorDR handles them.
    ''' </summary>
    Friend Sub RefreshDRColorsMenu()
        Dim SetIndex As Integer

        If EXE_Mode Then On Error Resume Next

        With FORMMenus.tb_View_ColorDRs.CommandLinks
            .Clear()
            .Add(NewColorMenuItem("Off", 0, WorkspacePipeDRColorMode = 0, AddressOf FORMMDI.MNU_ViewColorDR))
            For SetIndex = 1 To Optimization.PipeConstraints.NumConstraintSets
                .Add(NewColorMenuItem(Optimization.PipeConstraints.ConstraintSet(SetIndex).SetName, SetIndex, WorkspacePipeDRColorMode = SetIndex, AddressOf FORMMDI.MNU_ViewColorDR))
            Next SetIndex
        End With
    End Sub

    Private Function NewColorMenuItem(ByVal Caption As String, ByVal UserData As Integer, ByVal IsDown As Boolean, ByVal Handler As DevExpress.XtraBars.ItemClickEventHandler) As RENVEVIABarButtonItem
        Dim Item As New RENVEVIABarButtonItem
        Item.Text = Caption
        Item.UserData = UserData
        Item.Down = IsDown
        AddHandler Item.ItemClick, Handler
        Return Item
    End Function

End Module
