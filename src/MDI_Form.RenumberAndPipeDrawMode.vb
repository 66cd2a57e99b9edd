' Switches the main window into and out of a pipe and junction renumbering mode, and handles
' several Edit, Arrange, Analysis and developer menu commands. SetForRenumber locks or unlocks the
' surrounding windows, toolbars and docked documents. It also swaps the workspace diagram for a
' renumbering diagram that observes it. On entry it stores the view center and scale, and it reads
' them back on exit, so an entering call is expected before a leaving one. RenumberWarning and
' PipeDrawModeWarning show the same three-choice dialog while a child scenario is current, and
' either can load the base scenario before letting the caller go on. ChangePipeDrawMode uses the
' menu check states to decide which arrange routines run, and MNU_EditCopyGraphics puts an image
' of the active primary window on the clipboard.
Imports System.Drawing.Imaging
Imports System.IO
Imports DevExpress.XtraBars.Docking2010
Imports DevExpress.XtraBars.Docking2010.Customization
Imports DevExpress.XtraBars.Docking2010.Views
Imports DevExpress.Utils.Drawing
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Partial Friend Class MDI_Form
    Inherits System.Windows.Forms.Form

    ' Reference variables for clearing Ctrl-Y issue

    Public Sub SetForRenumber(ByVal Allow As Boolean)
        ' With Allow True, the renumber tab is shown, the scenario and properties tabs are hidden,
        ' and the overview, checklist and other primary forms are disabled. With Allow False each
        ' of these is reversed, except the graph list and transient object tabs, which are hidden
        ' in both cases.
        Dim ctrl As Control
        FORMMDIControls.tbRenumber.PageVisible = Allow
        FORMMDIControls.tbScenario.PageVisible = Not Allow
        FORMMDIControls.tbGraphList.PageVisible = False
        FORMMDIControls.tbTransientObject.PageVisible = False
        FORMMDIControls.tbProperties.PageVisible = Not Allow
        FORMMDIControls.tbOverview.Enabled = Not Allow
        FORMMDIControls.tbChecklist.Enabled = Not Allow
        FORMInput.Enabled = Not Allow
        FORMOutput.Enabled = Not Allow
        FORMGraph.Enabled = Not Allow
        FormGraphTabber.Enabled = Not Allow
        FORMVisual.Enabled = Not Allow
        ' Every workspace child control is toggled except the diagram panel, the renumber diagram
        ' and any DocumentsHost, so the renumbering surface and its host stay usable while
        ' everything around them is locked.
        For Each ctrl In FORMWorkspace.Controls
            If ctrl Is FORMWorkspace.pnlDiagram Or ctrl Is FORMWorkspace.DiagramRenumber Or TypeOf (ctrl) Is DevExpress.XtraBars.Docking2010.DocumentsHost Then
            Else
                ctrl.Enabled = Not Allow
            End If
        Next ctrl
        RENVEVIABarEnable(FORMMDI.ts_Main, Not Allow)
        RENVEVIABarEnable(FORMMDI.tsb_Common, Not Allow)
        ' AllowActivate on each of the six primary window documents is the inverse of Allow, so
        ' while renumbering the user cannot switch to another primary window until the mode is
        ' left.
        If Not Allow Then
            FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.GRAPH_RESULTS_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.True
            FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.MODEL_DATA_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.True
            FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.OUTPUT_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.True
            FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.VISUAL_REPORT_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.True
            FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.WORKSPACE_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.True
            FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.SIZING_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.True
        Else
            FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.GRAPH_RESULTS_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.False
            FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.MODEL_DATA_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.False
            FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.OUTPUT_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.False
            FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.VISUAL_REPORT_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.False
            FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.WORKSPACE_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.False
            FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.SIZING_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.False
        End If

        If Allow Then
            ' The renumber diagram observes DiagramWS and copies its scale and position, so it
            ' opens on the same part of the drawing at the same zoom before the workspace diagram
            ' is hidden beneath it.
            FORMWorkspace.DiagramRenumber.Visible = True
            FORMWorkspace.DiagramRenumber.Enabled = True
            FORMWorkspace.DiagramRenumber.Observed = FORMWorkspace.DiagramWS
            FORMWorkspace.DiagramRenumber.DocScale = FORMWorkspace.DiagramWS.DocScale
            FORMWorkspace.DiagramRenumber.DocPosition = FORMWorkspace.DiagramWS.DocPosition
            FORMWorkspace.DiagramRenumber.Dock = DockStyle.Fill
            FORMWorkspace.DiagramRenumber.BringToFront()
            FORMWorkspace.DiagramWS.Visible = False
            ' The center and scale saved here are the only values the Allow False branch uses to
            ' restore the view. A call with False that has no earlier call with True restores
            ' whatever lastloc and lastzoom already held.
            lastloc = FORMWorkspace.DiagramWS.DocExtentCenter
            lastzoom = FORMWorkspace.DiagramWS.DocScale
            ' The overview rectangle is collapsed to zero size, and the renumberer's recorded tag
            ' changes are cleared each time the mode is entered.
            FORMWorkspace.DiagramRenumber.OverviewRect.Size = New System.Drawing.Size(0, 0)
            FORMMDI.Renumberer.ClearTagChanges()
        Else
            FORMWorkspace.DiagramRenumber.Visible = False
            FORMWorkspace.DiagramRenumber.Enabled = False
            FORMWorkspace.DiagramWS.Visible = True
            ' TopLeft is first set to the saved center point, and then RescaleWithCenter applies
            ' the saved scale around that same point.
            FORMWorkspace.DiagramWS.Document.TopLeft = lastloc
            FORMWorkspace.DiagramWS.RescaleWithCenter(lastzoom, lastloc)
        End If
    End Sub

    Friend Sub MNU_EditRenumberWizard()
        ' The warning appears only when CurrentNumber is above 1 and the renumber menu item is not
        ' already checked. A False answer ends the command, and UserCancelCheck(False) can still
        ' stop it before the mode is entered.
        If ScenarioMgr.CurrentNumber > 1 And Not FORMMenus.tb_Edit_RenumberWizard.Checked Then
            If Not RenumberWarning() Then Exit Sub
        End If
        If UserCancelCheck(False) Then Exit Sub
        SetForRenumber(True)
    End Sub


    ''' <summary>
    ''' OptChosen is zero-based: 0 is Cancel, 1 is switch to base and 2 is continue. The result is
    ''' False when the dialog is not closed with OK or Cancel is chosen, and True otherwise,
    ''' including after switching to the base scenario, so the caller still enters renumber mode.
    ''' </summary>
    Private Function RenumberWarning() As Integer

        Dim NewForm As GeneralOptionsForm
        Dim Ret As DialogResult
        Dim msg As String

        ' In EXE_Mode any runtime error in the rest of the function is passed over and execution
        ' resumes at the next statement.
        If EXE_Mode Then On Error Resume Next

        NewForm = New GeneralOptionsForm

        With NewForm

            .Text = "Renumber Options"
            .ShowCancel = False
            .ShowRemember = False

            .HelpID = 540   'Edit Renumber Wizard

            msg = "It is strongly recommended that pipe or junction renumbering be done only in the Base Scenario. You are currently working in a child scenario."
            msg = msg & vbNewLine & vbNewLine & "If you renumber a pipe or junction object in this scenario, which also exists in a parent scenario, the object will become permanently disconnected from its parent. This means any changes to the parent will no longer affect the object in the child scenario."
            msg = msg & vbNewLine & vbNewLine & "One exception to this recommendation is if a pipe or junction is new in the current scenario and, therefore, has no parent."
            msg = msg & vbNewLine & vbNewLine & "What do you want to do?"

            .LBL_GeneralOptions.Text = msg

            .NumOptions = 3

            .OPT_GeneralOptions_Option1.Text = "Cancel"
            .OPT_GeneralOptions_Option2.Text = "Switch to Base Scenario"
            .OPT_GeneralOptions_Option3.Text = "Continue Renumbering (not recommended)"

            ' The first option is preselected, so pressing OK without choosing anything returns
            ' False.
            .OPT_GeneralOptions_Option1.Checked = True
            .ArrangeForm(False)
            Cursor.Current = Cursors.Default
            Ret = .ShowDialog()
            If Ret <> Windows.Forms.DialogResult.OK Or .OptChosen = 0 Then
                RenumberWarning = False
            ElseIf .OptChosen = 1 Then
                'Switch to Base Scenario
                Cursor.Current = Cursors.WaitCursor
                ' The current scenario is updated before loading. The tree selection is then moved
                ' to node 0 and Scenario(1) is loaded, and both are treated as the base scenario.
                ' SetScenarioTreeToBase brings the tree into line afterwards.
                ScenarioMgr.UpdateCurrentScenario(True)
                FORMMDI.ScenarioMgrControl1.TVW_Scenarios.SelectedNode = FORMMDI.ScenarioMgrControl1.TVW_Scenarios.Nodes(0)
                ScenarioMgr.LoadNewScenario(ScenarioMgr.Scenario(1).FullPath, False, False)
                FORMMDI.ScenarioMgrControl1.SetScenarioTreeToBase()

                Call ShowMessage("The Base Scenario is now shown on the Workspace.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)

                Cursor.Current = Cursors.Default
                RenumberWarning = True
            Else
                RenumberWarning = True
            End If
        End With

    End Function

    ''' <summary>
    ''' When the diagram already has the requested style, only the menu check is set. Otherwise,
    ''' once PipeDrawModeWarning agrees, the currently checked menu item chooses which arrange
    ''' routines run, and the check is then moved to the requested mode.
    ''' </summary>
    Public Sub ChangePipeDrawMode(ByVal mode As PipeDrawModeEnum)
        Select Case mode
            Case PipeDrawModeEnum.Orthogonal
                If (FORMWorkspace.DiagramWS.AFTPipeDrawStyle = AFTDiagram.AFTPipeDrawStyleEnum.Orthogonal) Then
                    FORMMenus.tb_Arrange_Orthogonal.Checked = True
                Else
                    If PipeDrawModeWarning() Then
                        ' Example, isometric to orthogonal: MNU_ArrangeIsometric runs and 2D
                        ' becomes checked. The next If then sees 2D checked and runs
                        ' MNU_ArrangeOrthogonal, leaving only Orthogonal checked. The change
                        ' therefore passes through the 2D state.
                        If FORMMenus.tb_Arrange_Isometric.Checked Then
                            FORMMDI.MNU_ArrangeIsometric()
                            FORMMenus.tb_Arrange_Isometric.Checked = False
                            FORMMenus.tb_Arrange_2D.Checked = True
                        End If
                        If FORMMenus.tb_Arrange_2D.Checked Then
                            FORMMDI.MNU_ArrangeOrthogonal()
                            FORMMenus.tb_Arrange_2D.Checked = False
                        End If
                        FORMMenus.tb_Arrange_Orthogonal.Checked = True
                    End If
                End If
            ' Going to isometric from either 2D or orthogonal makes a single MNU_ArrangeIsometric
            ' call and clears both of those checks.
            Case PipeDrawModeEnum.Isometric
                If (FORMWorkspace.DiagramWS.AFTPipeDrawStyle = AFTDiagram.AFTPipeDrawStyleEnum.Isometric) Then

                    FORMMenus.tb_Arrange_Isometric.Checked = True
                Else
                    If PipeDrawModeWarning() Then
                        If FORMMenus.tb_Arrange_2D.Checked Or FORMMenus.tb_Arrange_Orthogonal.Checked Then
                            FORMMDI.MNU_ArrangeIsometric()
                            FORMMenus.tb_Arrange_2D.Checked = False
                            FORMMenus.tb_Arrange_Orthogonal.Checked = False
                        End If
                        FORMMenus.tb_Arrange_Isometric.Checked = True
                    End If
                End If
            ' Going to line calls the arrange routine that matches the currently checked mode:
            ' MNU_ArrangeOrthogonal from orthogonal and MNU_ArrangeIsometric from isometric.
            Case PipeDrawModeEnum.Line
                If (FORMWorkspace.DiagramWS.AFTPipeDrawStyle = AFTDiagram.AFTPipeDrawStyleEnum.line) Then

                    FORMMenus.tb_Arrange_2D.Checked = True
                Else
                    If PipeDrawModeWarning() Then
                        If FORMMenus.tb_Arrange_Orthogonal.Checked Then
                            FORMMDI.MNU_ArrangeOrthogonal()
                            FORMMenus.tb_Arrange_Orthogonal.Checked = False
                        End If
                        If FORMMenus.tb_Arrange_Isometric.Checked Then
                            FORMMDI.MNU_ArrangeIsometric()
                            FORMMenus.tb_Arrange_Isometric.Checked = False
                        End If
                        FORMMenus.tb_Arrange_2D.Checked = True
                    End If
                End If
        End Select
    End Sub


    ''' <summary>
    ''' In the base scenario (CurrentNumber 1 or less) this returns True without any dialog.
    ''' Otherwise it shows the same three choices as RenumberWarning. Choice 1 loads the base
    ''' scenario and returns True, so the caller changes the drawing mode there.
    ''' </summary>
    Private Function PipeDrawModeWarning() As Boolean

        Dim NewForm As GeneralOptionsForm
        Dim Ret As DialogResult
        Dim msg As String
        Dim OK As Boolean

        OK = True

        ' On Error Resume Next is set only inside this branch, so it covers the dialog and
        ' scenario switch but not the base-scenario path.
        If (ScenarioMgr.CurrentNumber > 1) Then

            If EXE_Mode Then On Error Resume Next

            NewForm = New GeneralOptionsForm

            With NewForm

                .Text = "Pipe Drawing Mode Options"
                .ShowCancel = False
                .ShowRemember = False

                msg = "It is strongly recommended that you only change the Pipe Drawing Mode in the Base Scenario. You are currently working in a child scenario."
                msg = msg & vbNewLine & vbNewLine & "If you change the Pipe Drawing Mode in a child scenario, the pipe and junction locations may not be consistent when switching to the Base Scenario or other child scenarios."
                msg = msg & vbNewLine & vbNewLine & "What do you want to do?"

                .LBL_GeneralOptions.Text = msg

                .NumOptions = 3

                .OPT_GeneralOptions_Option1.Text = "Cancel"
                .OPT_GeneralOptions_Option2.Text = "Switch to Base Scenario and change the Pipe Drawing Mode"
                .OPT_GeneralOptions_Option3.Text = "Change the Pipe Drawing Mode now (not recommended)"

                .OPT_GeneralOptions_Option1.Checked = True
                .ArrangeForm(False)
                Cursor.Current = Cursors.Default
                Ret = .ShowDialog()
                If Ret <> Windows.Forms.DialogResult.OK Or .OptChosen = 0 Then
                    PipeDrawModeWarning = False
                ElseIf .OptChosen = 1 Then
                    'Switch to Base Scenario
                    Cursor.Current = Cursors.WaitCursor
                    ScenarioMgr.UpdateCurrentScenario(True)
                    FORMMDI.ScenarioMgrControl1.TVW_Scenarios.SelectedNode = FORMMDI.ScenarioMgrControl1.TVW_Scenarios.Nodes(0)
                    ScenarioMgr.LoadNewScenario(ScenarioMgr.Scenario(1).FullPath, False, False)
                    FORMMDI.ScenarioMgrControl1.SetScenarioTreeToBase()
                    Call ShowMessage("The Base Scenario is now shown on the Workspace.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                    Cursor.Current = Cursors.Default
                    PipeDrawModeWarning = True
                Else
                    PipeDrawModeWarning = True
                End If

            End With
        Else
            PipeDrawModeWarning = True
        End If

    End Function

    Friend Sub MNU_DevChempak()

    End Sub


    Friend Sub MNU_DevChoke()

    End Sub

    Private Sub ABR_Main_Reset(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

        Dim Filename As String
        Dim idx As Integer
        Dim Msg As String

        If EXE_Mode Then On Error Resume Next
        ' The viewer edition returns before anything is read.
        If (ViewerVersion) Then Exit Sub

        ' With On Error Resume Next active in EXE_Mode, a failure reading PathObj(12) leaves
        ' Err.Number set, and the next test picks that up.
        Filename = PathObj(12).FileNameAndPath
        If Err.Number > 0 Then
            Msg = "Could not reset. Default toolbar file '" & Filename & "' was not found."
        Else

            For idx = 1 To 5

            Next idx


        End If
    End Sub

    Friend Sub MNU_ArrangePrimarySavePositions()
        ' Write_INI_Layout is called first, so the confirmation appears only after the layout
        ' write returns.
        Write_INI_Layout()

        Call ShowMessage("Primary windows position were saved.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)

    End Sub


    Friend Sub MNU_ArrangePrimarySaveOnExit()
        ' Only the menu check is flipped here.
        FORMMenus.TB_ARRANGE_PRIMARY_SAVEWINDOWPOSITIONSONEXIT.Checked = Not FORMMenus.TB_ARRANGE_PRIMARY_SAVEWINDOWPOSITIONSONEXIT.Checked
    End Sub

    Friend Sub MNU_EditCopyGraphData()
        ' Graph data is formatted with tab separators and placed on the clipboard as text.
        My.Computer.Clipboard.SetText(CStr(CopyGraphDataToStr(Nothing, Nothing, vbTab)))
    End Sub


    Friend Sub MNU_AnalysisOptimization()

        ' When automated sizing is used anywhere, the optimization view opens. Otherwise the cost
        ' view opens, with the second argument False only when costcalcMode is full cost.
        If IsAutomatedSizingUsedAny() Then
            Cursor.Current = Cursors.WaitCursor
            With New OptimizationControlForm
                .ShowOptimization(Me)
            End With
        Else
            If FORMMDI.costcalcMode = costcalcmodeEnum.costcalcFullCost Then
                With New OptimizationControlForm
                    .ShowCST(Me, False)
                End With
            Else
                With New OptimizationControlForm
                    .ShowCST(Me, True)
                End With
            End If
        End If
    End Sub


    Friend Sub MNU_ArrangeSort()
        ' Show the output sorting panel
        Dim msg As String
        ' A MultiScenDisplay of 1 blocks sorting with a message. Any other value opens the sort
        ' dialog modally.
        If OutputData.MultiScenDisplay = 1 Then
            msg = "Multiple-Scenario output cannot be sorted."
            Call ShowMessage(msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
        Else
            With New SortOutputForm
                .ShowDialog(Me)
            End With
        End If

    End Sub

    Friend Sub MNU_DatabaseManager()
        Call DBManager()
        ' After the database manager returns, the workspace undo flag is set to EditNone when the
        ' workspace is the active primary window.
        If PrimaryWindowActive = PrimaryWindowEnum.WORKSPACE_WINDOW Then
            FORMWorkspace.UndoFlag = editEnum.EditNone
        End If
    End Sub

    ''' <summary>
    ''' Each selected junction is checked against JctType 7. Matching junctions are destroyed and
    ''' then recreated at the same JctIdx. Others produce a message with the junction number, and
    ''' the loop moves on to the next selection.
    ''' </summary>
    Friend Sub MNU_Dev_TeeBranch()
        Dim Idx As Integer
        Dim JctIdx As Integer
        Dim NumTees As Integer
        Dim ImageIdx As Integer
        Dim msg As String
        Cursor.Current = Cursors.WaitCursor
        For Idx = 1 To SelectedObjs.NumSelectedJcts

            JctIdx = SelectedObjs.GetSelectedJct(Idx)

            If JctObj(JctIdx).JctType <> 7 Then
                msg = "Tee junction not selected as Junction J" & ToSTR(JctObj(JctIdx).Number)
                ' The wait cursor is dropped while the message box is open and restored
                ' afterwards, so it stays on for the rest of the loop.
                Cursor.Current = Cursors.Default

                ShowMessage(msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)

                Cursor.Current = Cursors.WaitCursor
            Else

                DestroyJctObject(JctIdx, True, NumTees, True)

                CreateJctObject("", JctIdx, 1, True, NumTees)


            End If
            ImageIdx = JctObj(JctIdx).ImageIndex
        Next Idx
        Cursor.Current = Cursors.Default

    End Sub


    Friend Sub MNU_DevHideMenu()
        Dim msg As String

        msg = "Show Sizing Panel?"
        ' Yes enables sizing, sets network sizing mode and opens a new sizing panel. No hides the
        ' developer toolbar instead.
        If (ShowMessage(msg, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing) = DialogResult.Yes) Then
            ANSEnabled = True
            FORMMDI.APS_ANS_SizingMode = aps_ans_sizingmodeEnum.aps_ans_sizingmodeNetwork
            FORMSizingPanel = New SizingConfigPanelForm
            FORMSizingPanel.Show()
        Else
            FORMMenus.ts_Developer.Visible = False
        End If
    End Sub

    Friend Sub MNU_DevOpenDOTFile()
        If IsAutomatedSizingUsedAny() Then
        End If
    End Sub

    Friend Sub MNU_DevOptDebug()
        ' OptDebug ends as 2 only when both the debug-all and link-basis items are checked after
        ' the toggle. Example: debug-all on and link basis off gives 1.
        FORMMenus.TB_DEVELOPER_OPT_DEBUGALL.Checked = Not (FORMMenus.TB_DEVELOPER_OPT_DEBUGALL.Checked)
        OptDebug = 1
        If FORMMenus.TB_DEVELOPER_OPT_DEBUGALL.Checked And FORMMenus.TB_DEVELOPER_OPT_DEBUGLINKBASIS.Checked Then OptDebug = 2
    End Sub

    Friend Sub MNU_DevRestartBackup()
        Exit Sub
    End Sub
    Friend Sub MNU_DevRestartClear()
        Exit Sub
    End Sub

    Friend Sub MNU_DevRestartRun()
        Exit Sub

    End Sub
    Friend Sub MNU_DevRestartSet()
        Exit Sub
    End Sub

    Friend Sub MNU_DevOptDebugLinkBasis()
        ' OptDebug is set to 2 whether the toggle turned link basis on or off.
        FORMMenus.TB_DEVELOPER_OPT_DEBUGLINKBASIS.Checked = Not (FORMMenus.TB_DEVELOPER_OPT_DEBUGLINKBASIS.Checked)
        OptDebug = 2
    End Sub


    Friend Sub MNU_EditCopyGraphics()
        Dim bmp As Bitmap
        Dim bmp2 As Bitmap
        Dim rec As Rectangle
        Dim ret As DialogResult
        Dim options As GeneralOptionsForm
        Dim g As System.Drawing.Graphics
        Dim pf As PointF
        Dim bmpMulti As Bitmap
        Dim bmpMulti2 As Bitmap
        Dim p As Point
        Dim labls As List(Of AFTDiagramLabel)
        Dim boundsRV As RENVEVIABounds
        Dim boundsGO As RectangleF

        ' The copy depends on the active primary window: the workspace copies its selection, the
        ' visual report copies the whole document, and graphs copy one graph or a tiled group.
        Cursor.Current = Cursors.WaitCursor

        Select Case PrimaryWindowActive

            Case PrimaryWindowEnum.WORKSPACE_WINDOW

                ' The bounds are recomputed before they are read, so the selected-all bounds
                ' reflect the current diagram.
                FORMWorkspace.DiagramWS.AFTBoundsCompute(True)
                boundsRV = FORMWorkspace.DiagramWS.AFTBoundsSelectedAll
                boundsGO = New RectangleF(boundsRV.Left, boundsRV.Top, boundsRV.Right - boundsRV.Left, boundsRV.bottom - boundsRV.Top)

                ' The selection is saved and the live selection cleared. Labels of selected
                ' junction images are added to the saved collection, the bitmap is drawn from that
                ' collection, and then the live selection is rebuilt from it, so the added labels
                ' end up selected too.
                FORMWorkspace.DiagramWS.AFTSaveSelection()
                FORMWorkspace.DiagramWS.Selection.Clear()
                labls = New List(Of AFTDiagramLabel)()

                ' Labels are gathered into a separate list and added after the loop, because the
                ' collection being enumerated is the one they are added to. The cast assumes every
                ' RENVEVIADiagramImage has an RENVEVIADiagramJunction as its ParentNode.
                For Each obj As Northwoods.Go.GoObject In FORMWorkspace.DiagramWS.AFTLastSelection
                    If TypeOf obj Is AFTDiagramImage Then
                        labls.Add(CType(CType(obj, AFTDiagramImage).ParentNode, AFTDiagramJunction).AFTLabel)
                    End If

                Next

                For Each lab As AFTDiagramLabel In labls

                    FORMWorkspace.DiagramWS.AFTLastSelection.Add(lab)

                Next
                My.Computer.Clipboard.SetImage(FORMWorkspace.DiagramWS.GetBitmapFromCollection(FORMWorkspace.DiagramWS.AFTLastSelection))

                FORMWorkspace.DiagramWS.Selection.AddRange(FORMWorkspace.DiagramWS.AFTLastSelection)
                ' Selection handles are removed after the selection is rebuilt.
                FORMWorkspace.DiagramWS.AFTRemoveSelectionHandles()

            Case PrimaryWindowEnum.VISUAL_REPORT_WINDOW

                FORMVisual.DiagramVR.AFTBoundsCompute(True)

                ' The visual report copies the whole document using RENVEVIABoundsAll, not just the
                ' selection.
                My.Computer.Clipboard.SetImage(FORMVisual.DiagramVR.GetBitmapFromCollection(FORMVisual.DiagramVR.Document, FORMVisual.DiagramVR.AFTBoundsAll, 1, True))


            Case PrimaryWindowEnum.GRAPH_RESULTS_WINDOW

                ' With no graph group, or a multi-scenario group, the single graph image is copied
                ' and the rest of the case is skipped.
                If FORMGraph.docGraphTiler.GraphGroup Is Nothing Then
                    bmp = FORMGraph.GraphGetImage(ImageFormat.Bmp)
                    My.Computer.Clipboard.SetImage(bmp)
                    Exit Select
                End If

                If FORMGraph.docGraphTiler.GraphGroup.MultiScenario Then
                    bmp = FORMGraph.GraphGetImage(ImageFormat.Bmp)
                    My.Computer.Clipboard.SetImage(bmp)
                    Exit Select
                End If

                With FORMGraph.docGraphTiler

                    'First, hide the animation bar if it is showing and get the size and location of entire region.
                    rec = .ClientRectangle
                    ' The capture uses screen coordinates. When the animation bar is visible, the
                    ' top 24 pixels are skipped and the height shrinks by 24, so the bar is left
                    ' out of the image.
                    pf = FORMGraph.docGraphTiler.PointToScreen(New Point(0, 0))

                    If .barAnimate.Visible Then
                        pf.Y = pf.Y + 24
                        rec.Height = rec.Height - 24
                    End If

                    'Now, copy this region to clipboard.
                    FORMGraph.PrintPReview = True
                    FORMGraph.pnlMultiGraph.Invalidate()

                    System.Windows.Forms.Application.DoEvents()
                    bmpMulti = New Bitmap(rec.Width, rec.Height, System.Drawing.Imaging.PixelFormat.Format32bppRgb)
                    g = System.Drawing.Graphics.FromImage(bmpMulti)
                    g.CopyFromScreen(CInt(pf.X), CInt(pf.Y), 0, 0, rec.Size, CopyPixelOperation.SourceCopy)
                    g.Dispose()

                    ' A second DoEvents lets the capture finish before PrintPReview is switched
                    ' off and the normal display is repainted.
                    System.Windows.Forms.Application.DoEvents()
                    FORMGraph.PrintPReview = False
                    FORMGraph.pnlMultiGraph.Invalidate()

                    'Now, confirm if it is just the current graph or the entire group desired by the user.
                    options = New GeneralOptionsForm
                    options.Text = "Graph Copy Image Options"
                    options.LBL_GeneralOptions.Text = "How would you like to copy multiple graph images?"
                    options.NumOptions = 2
                    options.OPT_GeneralOptions_Option1.Text = "Copy the currently selected graph image"
                    options.OPT_GeneralOptions_Option2.Text = "Copy all graphs in group as displayed as a single image."
                    options.OPT_GeneralOptions_Option1.Checked = True
                    options.ArrangeForm(False)
                    If options.ShowDialog = Windows.Forms.DialogResult.OK Then
                        Select Case options.OptChosen
                            Case 0   'Copy current graph.
                                bmpMulti2 = FORMGraph.GraphGetImage(ImageFormat.Bmp)
                                My.Computer.Clipboard.SetImage(bmpMulti2)
                            Case 1   'Copy Full Image
                                My.Computer.Clipboard.SetImage(bmpMulti)
                        End Select
                    Else
                        ' Closing the dialog without OK leaves the clipboard as it was and returns
                        ' before the confirmation message.
                        Exit Sub
                    End If
                End With

        End Select

        ' This message is reached after every case in the Select, including windows that copy
        ' nothing.
        Call ShowMessage("Image Copied to Clipboard", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
        Cursor.Current = Cursors.Default
    End Sub

    Friend Sub MNU_EditCreateAnnotation()
        ' Annotate mode toggles: from any other mode it is switched on, and from annotate mode the
        ' report returns to none.
        If FORMVisual.VisualReportMode <> visualReportModeEnum.visualreportModeAnnotate Then
            FORMVisual.VisualReportMode = visualReportModeEnum.visualreportModeAnnotate

        Else
            FORMVisual.VisualReportMode = visualReportModeEnum.visualreportModeNone
        End If
    End Sub


End Class
