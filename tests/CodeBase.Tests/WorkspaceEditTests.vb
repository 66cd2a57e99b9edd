Imports System.Drawing
Imports System.Reflection

' Editing the workspace: the program, set up as its start sets it up behind its checks, holds three
' junctions and a pipe between the first two, placed as the workspace places them. Two junctions and
' the pipe are selected and copied from the Edit menu; the paste (refused by the Viewer at the menu)
' is made by the routine the paste runs behind that check, and gives copies with new numbers on the
' diagram; Edit > Delete removes the pasted copies from the model and the diagram, and Undo
' brings them back.
Public Class WorkspaceEditTests

    Private Shared Sub ClickMenu(ByVal Item As DevExpress.XtraBars.BarItem)
        Dim dispatch As MethodInfo = GetType(MDI_Form).GetMethod("Command_Click", BindingFlags.NonPublic Or BindingFlags.Instance)
        Try
            dispatch.Invoke(FORMMDI, New Object() {Item, New DevExpress.XtraBars.ItemClickEventArgs(Item, Item.Links(0))})
        Catch ex As TargetInvocationException
            Throw ex.InnerException
        End Try
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub CopyPasteDeleteAndUndoASelection()
        TestProgram.SetUpProgram()
        BuildModel()

        ' Junctions 1 and 2 and the pipe between them are selected, as a drag box selects them.
        SelectObjects({1, 2}, {1})
        ClickMenu(FORMMDI.tb_Edit_Copy)
        WorkspacePasteCopy(FORMWorkspace.DiagramWS, ProcessClipStrOffsetEnum.AvailableSpace, 0)

        Assert.Equal(5, MaxJctIndex)
        Assert.Equal(2, MaxPipeIndex)
        Dim numbers As New List(Of Integer)
        For j = 1 To MaxJctIndex
            Assert.True(FORMWorkspace.DiagramWS.Document.Contains(JctObj(j).GoJunction), "junction " & j & " is not on the diagram")
            numbers.Add(JctObj(j).Number)
        Next
        Assert.Equal(5, numbers.Distinct().Count())
        Assert.NotEqual(PipeObj(1).Number, PipeObj(2).Number)
        Assert.True(FORMWorkspace.DiagramWS.Document.Contains(PipeObj(2).GoPipe), "the pasted pipe is not on the diagram")
        Dim pasted As CJctCommon() = {JctObj(4), JctObj(5)}
        Dim pastedPipe As CPipe = PipeObj(2)

        ' The pasted objects are the selection; Edit > Delete removes them.
        Assert.Equal(2, SelectedObjs.NumSelectedJcts())
        ClickMenu(FORMMDI.tb_Edit_Delete)
        Assert.Equal(3, MaxJctIndex)
        Assert.Equal(1, MaxPipeIndex)
        Assert.Equal(numbers.Take(3), Enumerable.Range(1, 3).Select(Function(j) JctObj(j).Number))
        For Each jct In pasted
            Assert.False(FORMWorkspace.DiagramWS.Document.Contains(jct.GoJunction), "a deleted junction is still on the diagram")
        Next
        Assert.False(FORMWorkspace.DiagramWS.Document.Contains(pastedPipe.GoPipe), "the deleted pipe is still on the diagram")

        ClickMenu(FORMMDI.tb_Workspace_Undo)
        Assert.Equal(5, MaxJctIndex)
        Assert.Equal(2, MaxPipeIndex)

        ModelSavedFlag = ModelSaveFlagEnum.modelIsSaved
        ClickMenu(FORMMDI.tb_File_new)
    End Sub

    <Fact>
    Public Sub PasteWithNothingCopiedChangesNothing()
        TestProgram.SetUpProgram()
        BuildModel()
        Clipboard.SetText("not a model")

        WorkspacePasteCopy(FORMWorkspace.DiagramWS, ProcessClipStrOffsetEnum.AvailableSpace, 0)

        Assert.Equal(3, MaxJctIndex)
        Assert.Equal(1, MaxPipeIndex)
        ModelSavedFlag = ModelSaveFlagEnum.modelIsSaved
        ClickMenu(FORMMDI.tb_File_new)
    End Sub

    ' The segment buttons add or remove the count their item carries: 3 added, 2 removed, then all.
    <Fact>
    Public Sub SegmentButtonsAddAndRemovePipeSegments()
        TestProgram.SetUpProgram()
        BuildModel()
        SelectObjects(New Integer() {}, {1})

        ClickMenu(FORMMDI.Segment3)
        Assert.Equal(5, PipeObj(1).GoPipe.RealLink.PointsCount)
        ClickMenu(FORMMDI.Remove2)
        Assert.Equal(3, PipeObj(1).GoPipe.RealLink.PointsCount)
        ClickMenu(FORMMDI.TB_ARRANGE_SEGMENTPIPE_REMOVE_ALL)
        Assert.Equal(2, PipeObj(1).GoPipe.RealLink.PointsCount)

        ModelSavedFlag = ModelSaveFlagEnum.modelIsSaved
        ClickMenu(FORMMDI.tb_File_new)
    End Sub

    ' Rotate Icons Left on a junction, undone and redone from the Edit menu: the redo turns the icon
    ' left again, back to where the rotation first put it.
    <Fact>
    Public Sub RotateIconLeftUndoneAndRedone()
        TestProgram.SetUpProgram()
        BuildModel()
        SelectObjects({1}, New Integer() {})

        ClickMenu(FORMMDI.tb_Arrange_RotateIconLeft)
        Dim rotated As Integer = JctObj(1).IconRotation
        ClickMenu(FORMMDI.tb_Workspace_Undo)
        Dim undone As Integer = JctObj(1).IconRotation
        ClickMenu(FORMMDI.tb_Workspace_Redo)
        Dim redone As Integer = JctObj(1).IconRotation

        ModelSavedFlag = ModelSaveFlagEnum.modelIsSaved
        ClickMenu(FORMMDI.tb_File_new)
        Assert.NotEqual(rotated, undone)
        Assert.Equal(rotated, redone)
    End Sub

    ' Two tanks joined by a pipe and a branch on its own, placed as the workspace places them.
    Private Shared Sub BuildModel()
        FORMWorkspace.JunctionDragEnd(JunctionTypeEnum.TANK, 100, 100, WorkspaceForm.CtrlKeyDownEnum.None, False, "", "")
        FORMWorkspace.JunctionDragEnd(JunctionTypeEnum.TANK, 500, 100, WorkspaceForm.CtrlKeyDownEnum.None, False, "", "")
        FORMWorkspace.JunctionDragEnd(JunctionTypeEnum.BRANCH, 300, 400, WorkspaceForm.CtrlKeyDownEnum.None, False, "", "")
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

    Private Shared Sub SelectObjects(ByVal Jcts As Integer(), ByVal Pipes As Integer())
        NoItemsSelected(False)
        For Each j In Jcts
            JctObj(j).Selected = True
        Next
        For Each p In Pipes
            PipeObj(p).Selected = True
        Next
        SelectObjectGraphics(Pipes.ToList(), Jcts.ToList())
    End Sub

End Class
