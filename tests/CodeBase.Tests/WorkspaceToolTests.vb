Imports System.Drawing
Imports System.Reflection

' The workspace's tools as the user works them, on two tanks placed as the workspace places them
' (tank 1 at 100,100, tank 2 at 500,100): the pipe tool dragged from one tank to the other, a tank dragged and the move undone, a
' rubber band over both, Find and its bookmarks, View > Zoom Fit, Arrange > Snap to Grid and Rotate Selection Right,
' the Group Manager and Edit > Global Junction Edit. Windows the jobs open are worked from a
' timer, as the user works them.
Public Class WorkspaceToolTests

    ' Pipe Drawing Tool, pressed on tank 1 and let go on tank 2: the pipe runs from tank 1 to tank 2,
    ' is numbered and on the diagram, is the selection, and the single-pipe tool is off again.
    <Fact>
    Public Sub DrawnPipeIsJoinedToTheJunctionsAtItsEnds()
        TestProgram.SetUpProgram()
        TwoTanks()

        GetType(ToolStripItem).GetMethod("OnMouseDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(FORMWorkspace.ToolboxPipe, New Object() {New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)})
        Mouse("OnMouseDown", 100, 100)
        Mouse("OnMouseMove", 300, 100)
        Mouse("OnMouseMove", 500, 100)
        Mouse("OnMouseUp", 500, 100)

        Dim mode As workspaceModeEnum = FORMWorkspace.WorkspaceMode
        Dim pipe As CPipe = PipeObj(MaxPipeIndex)
        Dim joined As String = MaxPipeIndex & "|" & pipe.UpstreamJctIndex & "|" & pipe.DownstreamJctIndex & "|" & pipe.UpstreamJctLabel & "|" & pipe.DownstreamJctLabel
        Dim selected As Integer = SelectedObjs.NumSelectedPipes()
        SolverTests.NewModel()

        Assert.Equal("1|1|2|" & JctNumbers(0) & "|" & JctNumbers(1), joined)
        Assert.Equal(1, selected)
        Assert.Equal(workspaceModeEnum.workspaceModeNone, mode)
    End Sub

    ' Tank 2 dragged down with the Selection Tool moves; the workspace toolbar's Undo comes on and
    ' puts it back.
    <Fact>
    Public Sub DraggedJunctionMovesAndUndoPutsItBack()
        TestProgram.SetUpProgram()
        TwoTanks()
        ' Nothing to undo yet, as after a model is opened.
        UndoRedoManager.ClearUndoList(UndoRedoMgr.actionListArchetypeEnum.listArchetypeWorkspace)
        Dim before As String = Fmt(JctObj(2).GoJunction.Image.Center)

        Mouse("OnMouseDown", 500, 100)
        Mouse("OnMouseMove", 500, 200)
        Mouse("OnMouseMove", 500, 300)
        Mouse("OnMouseUp", 500, 300)
        Dim moved As String = Fmt(JctObj(2).GoJunction.Image.Center)
        Dim undoOn As Boolean = FORMMDI.tb_Workspace_Undo.Enabled
        ClickMenu(FORMMDI.tb_Workspace_Undo)
        Dim undone As String = Fmt(JctObj(2).GoJunction.Image.Center)
        SolverTests.NewModel()

        Assert.NotEqual(before, moved)
        Assert.True(undoOn, "Undo stayed off after the move")
        Assert.Equal(before, undone)
    End Sub

    ' A rubber band dragged round both tanks selects them in the model too: Cut and Delete come on.
    <Fact>
    Public Sub RubberBandSelectionEnablesCutAndDelete()
        TestProgram.SetUpProgram()
        TwoTanks()
        NoItemsSelected(False)
        FORMWorkspace.DiagramWS.Selection.Clear()

        Mouse("OnMouseDown", 40, 40)
        Mouse("OnMouseMove", 300, 150)
        Mouse("OnMouseMove", 560, 160)
        Mouse("OnMouseUp", 560, 160)

        Dim selected As Integer = SelectedObjs.NumSelectedJcts()
        Dim cut As Boolean = FORMMDI.tb_Edit_Cut.Enabled
        Dim delete As Boolean = FORMMDI.tb_Edit_Delete.Enabled
        SolverTests.NewModel()

        Assert.Equal(2, selected)
        Assert.True(cut And delete, "Cut and Delete stayed off")
    End Sub

    ' Find with Junction chosen finds junction 2 (not a pipe), selects it and brings it into the
    ' view, which was zoomed in on the other corner.
    <Fact>
    Public Sub FindSelectsTheJunctionAndBringsItIntoView()
        TestProgram.SetUpProgram()
        TwoTanks()
        FORMWorkspace.DiagramWS.DocScale = 4
        FORMWorkspace.DiagramWS.DocPosition = New PointF(0, 0)

        Dim number As String = CStr(JctObj(2).Number)
        Dim timer As New Timer()
        timer.Interval = 300
        AddHandler timer.Tick, Sub()
                                   Dim f As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(o) o.Modal OrElse o.GetType().Name.Contains("MessageBox"))
                                   If TypeOf f Is FindFrm Then
                                       Dim find As FindFrm = CType(f, FindFrm)
                                       find.OPT_Type_Junction.Checked = True
                                       find.TXT_Number.Text = number
                                       find.BeginInvoke(New MethodInvoker(AddressOf find.BTN_Find.PerformClick))
                                   ElseIf f IsNot Nothing Then
                                       f.Close()
                                   End If
                               End Sub
        timer.Start()
        Call New FindFrm().ShowFind(FORMMDI)
        timer.Stop()
        timer.Dispose()

        Dim selected As Boolean = JctObj(2).Selected
        Dim inView As Boolean = FORMWorkspace.DiagramWS.DocExtent.Contains(New PointF(JctObj(2).CenterX, JctObj(2).CenterY))
        FORMWorkspace.DiagramWS.DocScale = 1
        SolverTests.NewModel()

        Assert.True(selected, "junction 2 is not selected")
        Assert.True(inView, "junction 2 is not in view")
    End Sub

    ' Find's Add bookmarks junction 2; View > Next Bookmark then selects it and brings it into view.
    <Fact>
    Public Sub BookmarkAddedInFindIsReachedByNext()
        TestProgram.SetUpProgram()
        TwoTanks()
        Dim number As String = CStr(JctObj(2).Number)
        Dim timer As New Timer()
        timer.Interval = 300
        AddHandler timer.Tick, Sub()
                                   Dim find As FindFrm = Application.OpenForms.OfType(Of FindFrm)().FirstOrDefault()
                                   If find Is Nothing Then Return
                                   find.OPT_Type_Junction.Checked = True
                                   find.TXT_Number.Text = number
                                   find.BTN_AddBookmark.PerformClick()
                                   find.BeginInvoke(New MethodInvoker(AddressOf find.BTN_Cancel.PerformClick))
                               End Sub
        timer.Start()
        Call New FindFrm().ShowFind(FORMMDI)
        timer.Stop()
        timer.Dispose()
        FORMWorkspace.DiagramWS.DocScale = 4
        FORMWorkspace.DiagramWS.DocPosition = New PointF(0, 0)

        ClickMenu(FORMMDI.TB_VIEW_BOOKMARK_NEXT)

        Dim selected As Boolean = JctObj(2).Selected
        Dim inView As Boolean = FORMWorkspace.DiagramWS.DocExtent.Contains(New PointF(JctObj(2).CenterX, JctObj(2).CenterY))
        COMPDATA.Bookmarks.ClearAllBookmarks()
        FORMWorkspace.DiagramWS.DocScale = 1
        SolverTests.NewModel()

        Assert.True(selected, "junction 2 is not selected")
        Assert.True(inView, "junction 2 is not in view")
    End Sub

    ' Both tanks bookmarked, Previous Bookmark goes to tank 2, its bookmark is deleted and tank 1
    ' is deleted from the model: Next Bookmark then has no object left to go to and comes back.
    <Fact>
    Public Sub NextBookmarkReturnsWhenTheBookmarkedTanksAreGone()
        TestProgram.SetUpProgram()
        TwoTanks()
        ClickMenu(FORMMDI.tb_Edit_SelectAll)
        ClickMenu(FORMMDI.TB_VIEW_BOOKMARK_SET)
        ClickMenu(FORMMDI.TB_VIEW_BOOKMARK_PREVIOUS)
        ClickMenu(FORMMDI.TB_VIEW_BOOKMARK_DELETE)
        Dim left As Integer = COMPDATA.Bookmarks.NumBookmarks
        Mouse("OnMouseDown", 100, 100)
        Mouse("OnMouseUp", 100, 100)
        ClickMenu(FORMMDI.tb_Edit_Delete)
        Dim jcts As Integer = MaxJctIndex

        ' What View > Next Bookmark runs, on a thread of its own so that a loop that never ends
        ' fails the test rather than stopping the run.
        Dim cycle As New Threading.Thread(Sub()
                                              Try
                                                  COMPDATA.Bookmarks.CycleBookmark(1)
                                              Catch
                                              End Try
                                          End Sub)
        cycle.IsBackground = True
        cycle.Start()
        Dim returned As Boolean = cycle.Join(10000)
        COMPDATA.Bookmarks.ClearAllBookmarks()
        SolverTests.NewModel()

        Assert.Equal(1, left)
        Assert.Equal(1, jcts)
        Assert.True(returned, "Next Bookmark never came back")
    End Sub

    ' View > Zoom Fit... zooms the workspace to its objects, and the zoom box shows the new percent.
    <Fact>
    Public Sub ZoomFitFitsTheWorkspaceAndTheZoomBoxFollows()
        TestProgram.SetUpProgram()
        TwoTanks()
        FORMWorkspace.DiagramWS.DocScale = 0.25

        ClickMenu(FORMMDI.tb_View_ZoomFit)

        Dim scale As Single = FORMWorkspace.DiagramWS.DocScale
        Dim box As String = FORMWorkspace.txtZoom.Text
        FORMWorkspace.DiagramWS.DocScale = 1
        SolverTests.NewModel()

        Assert.True(scale > 0.25, "Zoom Fit left the scale at " & scale)
        Assert.Equal(CStr(CInt(scale * 100)), box)
    End Sub

    ' Arrange > Snap to Grid is on at the start; a click turns it off and the next on again.
    <Fact>
    Public Sub SnapToGridTurnsOffAndOn()
        TestProgram.SetUpProgram()
        SolverTests.NewModel()
        Dim atStart As Boolean = FORMMDI.tb_Arrange_SnaptoGrid.Checked

        ClickItem(FORMMDI.tb_Arrange_SnaptoGrid)
        Dim afterOne As Northwoods.Go.GoViewSnapStyle = FORMWorkspace.DiagramWS.GridSnapDrag
        ' With the grid shown (Arrange > Show Grid) snapping on asks nothing on an empty model.
        SetShowGrid(True, True)
        ClickItem(FORMMDI.tb_Arrange_SnaptoGrid)
        Dim afterTwo As Northwoods.Go.GoViewSnapStyle = FORMWorkspace.DiagramWS.GridSnapDrag
        SetShowGrid(False, True)

        Assert.True(atStart)
        Assert.Equal(Northwoods.Go.GoViewSnapStyle.None, afterOne)
        Assert.Equal(Northwoods.Go.GoViewSnapStyle.After, afterTwo)
    End Sub

    ' Arrange > Rotate Selection Right turns both tanks and their pipe; the pipe still ends on the
    ' tanks and is hooked to them, so it follows them when they move.
    <Fact>
    Public Sub RotatedJunctionsKeepTheirPipes()
        TestProgram.SetUpProgram()
        TwoTanks()
        AddPipe()
        FORMWorkspace.SelectAll()

        ClickMenu(FORMMDI.tb_Arrange_RotateSelectionRight)

        Dim link As Northwoods.Go.GoStroke = PipeObj(1).GoPipe.RealLink
        Dim ends As String = Fmt(link.GetPoint(0)) & " " & Fmt(link.GetPoint(link.PointsCount - 1))
        Dim centres As String = Fmt(JctObj(1).GoJunction.Image.Center) & " " & Fmt(JctObj(2).GoJunction.Image.Center)
        Dim hooked As Boolean = JctObj(1).GoJunction.Port.ContainsLink(PipeObj(1).GoPipe) And JctObj(2).GoJunction.Port.ContainsLink(PipeObj(1).GoPipe)
        ' One tank turned alone: the pipe stays hooked at the tank that was not selected too.
        FORMWorkspace.DiagramWS.Selection.Clear()
        FORMWorkspace.DiagramWS.Selection.Add(JctObj(1).GoJunction.Image)
        ClickMenu(FORMMDI.tb_Arrange_RotateSelectionRight)
        hooked = hooked And JctObj(1).GoJunction.Port.ContainsLink(PipeObj(1).GoPipe) And JctObj(2).GoJunction.Port.ContainsLink(PipeObj(1).GoPipe)
        SolverTests.NewModel()

        Assert.NotEqual("100,100 500,100", centres)
        Assert.Equal(centres, ends)
        Assert.True(hooked, "the pipe is no longer hooked to the junctions")
    End Sub

    ' A rubber band selects the tanks' labels too: Rotate Selection Right keeps each label beside its
    ' tank, and Rotate Selection Left brings tanks and labels back to their places one to another (the
    ' pivot rule shifts a selection this near the top as a whole).
    <Fact>
    Public Sub RotatedRubberBandSelectionTakesTheLabels()
        TestProgram.SetUpProgram()
        TwoTanks()
        AddPipe()
        FORMWorkspace.DiagramWS.Selection.Clear()
        Mouse("OnMouseDown", 40, 40)
        Mouse("OnMouseMove", 560, 160)
        Mouse("OnMouseUp", 560, 160)
        Dim offsets As Func(Of String) = Function() String.Join(" ", JctObj.Skip(1).Select(Function(j) Fmt(j.GoJunction.AFTLabel.Position - New SizeF(j.GoJunction.Image.Center))))
        Dim places As Func(Of String) = Function() String.Join(" ", JctObj.Skip(1).Select(Function(j) Fmt(j.GoJunction.AFTLabel.Position - New SizeF(JctObj(1).GoJunction.Image.Center)) & " " & Fmt(j.GoJunction.Image.Center - New SizeF(JctObj(1).GoJunction.Image.Center))))
        Dim before As String = offsets()
        Dim start As String = places()
        Dim selected As Boolean = FORMWorkspace.DiagramWS.Selection.Contains(JctObj(1).GoJunction.AFTLabel)

        ClickMenu(FORMMDI.tb_Arrange_RotateSelectionRight)
        Dim turned As String = offsets()
        ClickMenu(FORMMDI.tb_Arrange_RotateSelectionLeft)
        Dim back As String = places()
        SolverTests.NewModel()

        Assert.True(selected, "the rubber band left the label out")
        Assert.Equal(before, turned)
        Assert.Equal(start, back)
    End Sub

    ' The Group Manager opens with its buttons on (groups are no Viewer block).
    <Fact>
    Public Sub GroupManagerButtonsAreOn()
        TestProgram.SetUpProgram()
        Dim manager As New GroupManagerForm
        manager.Show()
        Dim newOn As Boolean = manager.BTN_New.Enabled
        manager.Close()

        Assert.True(newOn)
    End Sub

    ' Edit > Global Junction Edit > Branch, right after the start, opens its window with the two
    ' selected branches checked in its list.
    <Fact>
    Public Sub GlobalJunctionEditListsTheSelection()
        TestProgram.SetUpProgram()
        SolverTests.NewModel()
        FORMWorkspace.JunctionDragEnd(JunctionTypeEnum.BRANCH, 100, 100, WorkspaceForm.CtrlKeyDownEnum.None, False, "", "")
        FORMWorkspace.JunctionDragEnd(JunctionTypeEnum.BRANCH, 500, 100, WorkspaceForm.CtrlKeyDownEnum.None, False, "", "")
        FORMWorkspace.SelectAll()
        Dim checkedCount As Integer = -1
        Dim timer As New Timer()
        timer.Interval = 300
        AddHandler timer.Tick, Sub()
                                   Dim f As GlobalJctForm = Application.OpenForms.OfType(Of GlobalJctForm)().FirstOrDefault()
                                   If f Is Nothing Then Return
                                   checkedCount = f.LST_Junctions.CheckedItems.Count
                                   f.Close()
                               End Sub
        timer.Start()
        ClickMenu(FORMMDI.TB_EDIT_GLOBALJCTBRANCH)
        timer.Stop()
        timer.Dispose()
        SolverTests.NewModel()

        Assert.Equal(PrimaryWindowEnum.WORKSPACE_WINDOW, FORMMDI.PrimaryWindowActive)
        Assert.Equal(2, checkedCount)
    End Sub

    ' Global Junction Edit on the two selected branches: with Show Selected one is unchecked, then
    ' Show All lists both again with only the other one checked.
    <Fact>
    Public Sub GlobalJunctionEditShowAllKeepsAnUncheckedJunctionUnchecked()
        TestProgram.SetUpProgram()
        SolverTests.NewModel()
        FORMWorkspace.JunctionDragEnd(JunctionTypeEnum.BRANCH, 100, 100, WorkspaceForm.CtrlKeyDownEnum.None, False, "", "")
        FORMWorkspace.JunctionDragEnd(JunctionTypeEnum.BRANCH, 500, 100, WorkspaceForm.CtrlKeyDownEnum.None, False, "", "")
        FORMWorkspace.SelectAll()
        Dim listed As String = ""
        Dim timer As New Timer()
        timer.Interval = 300
        AddHandler timer.Tick, Sub()
                                   Dim f As GlobalJctForm = Application.OpenForms.OfType(Of GlobalJctForm)().FirstOrDefault()
                                   If f Is Nothing Then Return
                                   f.OPT_DisplayJcts_Selected.Checked = True
                                   f.LST_Junctions.SetItemChecked(0, False)
                                   f.OPT_DisplayJcts_All.Checked = True
                                   listed = f.LST_Junctions.Items.Count & "|" & f.LST_Junctions.CheckedItems.Count
                                   f.Close()
                               End Sub
        timer.Start()
        ClickMenu(FORMMDI.TB_EDIT_GLOBALJCTBRANCH)
        timer.Stop()
        timer.Dispose()
        SolverTests.NewModel()

        Assert.Equal("2|1", listed)
    End Sub

    Private Shared JctNumbers As Integer()

    ' A new model with two tanks dropped at (100,100) and (500,100).
    Private Shared Sub TwoTanks()
        SolverTests.NewModel()
        FORMWorkspace.DiagramWS.DocScale = 1
        FORMWorkspace.DiagramWS.DocPosition = New PointF(0, 0)
        FORMWorkspace.JunctionDragEnd(JunctionTypeEnum.TANK, 100, 100, WorkspaceForm.CtrlKeyDownEnum.None, False, "", "")
        FORMWorkspace.JunctionDragEnd(JunctionTypeEnum.TANK, 500, 100, WorkspaceForm.CtrlKeyDownEnum.None, False, "", "")
        JctNumbers = {JctObj(1).Number, JctObj(2).Number}
    End Sub

    ' A pipe drawn from tank 1 to tank 2 and joined as the program joins a model.
    Private Shared Sub AddPipe()
        MaxPipeIndex = MaxPipeIndex + 1
        ReDim Preserve PipeObj(MaxPipeIndex)
        PipeObj(MaxPipeIndex) = New CPipe
        With PipeObj(MaxPipeIndex)
            .PipeIndex = MaxPipeIndex
            .ScenarioName = ScenarioMgr.CurrentPathName
            .Number = FindAvailPipeNum(-1)
            .GoPipe.AFTPipe = PipeObj(MaxPipeIndex)
            FORMWorkspace.DiagramWS.Document.Add(.GoPipe)
            .GoPipe.RealLink.AddPoint(New PointF(JctObj(1).CenterX, JctObj(1).CenterY))
            .GoPipe.RealLink.AddPoint(New PointF(JctObj(2).CenterX, JctObj(2).CenterY))
        End With
        AutoConnectAll(False)
    End Sub

    Private Shared Function Fmt(ByVal p As PointF) As String
        Return Math.Round(p.X) & "," & Math.Round(p.Y)
    End Function

    ' A left-button mouse event on the workspace diagram at a document point, raised as the window raises it.
    Private Shared Sub Mouse(ByVal Name As String, ByVal X As Single, ByVal Y As Single)
        Dim p As Point = FORMWorkspace.DiagramWS.ConvertDocToView(New PointF(X, Y))
        GetType(Control).GetMethod(Name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(FORMWorkspace.DiagramWS,
            New Object() {New MouseEventArgs(MouseButtons.Left, 1, p.X, p.Y, 0)})
        Application.DoEvents()
    End Sub

    ' A click on the item itself (its check flips before the menu's routine runs).
    Private Shared Sub ClickItem(ByVal Item As DevExpress.XtraBars.BarItem)
        GetType(DevExpress.XtraBars.BarItem).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Item, New Object() {Item.Links(0)})
        Application.DoEvents()
    End Sub

    Private Shared Sub ClickMenu(ByVal Item As DevExpress.XtraBars.BarItem)
        Dim dispatch As MethodInfo = GetType(MDI_Form).GetMethod("Command_Click", BindingFlags.NonPublic Or BindingFlags.Instance)
        Try
            dispatch.Invoke(FORMMDI, New Object() {Item, New DevExpress.XtraBars.ItemClickEventArgs(Item, Item.Links(0))})
        Catch ex As TargetInvocationException
            Throw ex.InnerException
        End Try
        Application.DoEvents()
    End Sub

End Class
