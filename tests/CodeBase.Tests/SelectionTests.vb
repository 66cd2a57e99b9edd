Imports System.Drawing
Imports System.IO
Imports System.Reflection

' Jobs on the workspace's selection and the model's objects: the items that need a selection, Select
' Special with an object already selected, the data pop-up of a held right press, a group and each
' junction's lock kept in the saved model, a background picture moved beside its model, and the main
' toolbar's search box.
Public Class SelectionTests

    ' Two tanks placed as the workspace places them, the first one selected as Select Special selects it.
    Private Shared Sub PlaceTwoTanks()
        TestProgram.SetUpProgram()
        FORMWorkspace.JunctionDragEnd(JunctionTypeEnum.TANK, 100, 100, WorkspaceForm.CtrlKeyDownEnum.None, True, Nothing, "")
        FORMWorkspace.JunctionDragEnd(JunctionTypeEnum.TANK, 500, 100, WorkspaceForm.CtrlKeyDownEnum.None, True, Nothing, "")
        JctObj(1).Name = "Upper Tank"
        JctObj(1).Selected = True
        SetSelectedArraysForDiagram()
        SetSelectedArrays()
        ChangeMenus(PrimaryWindowEnum.WORKSPACE_WINDOW)
    End Sub

    Private Shared Sub NewModel()
        ModelSavedFlag = ModelSaveFlagEnum.modelIsSaved
        FORMMDI.MNU_FileNew()
    End Sub

    <Fact>
    Public Sub SelectionItemsFollowTheSelection()
        PlaceTwoTanks()
        Try
            ' One junction: the icon and the component items, not the two-junction or pipe items.
            Assert.True(FORMMDI.tb_Edit_CustomIcon.Enabled)
            Assert.True(FORMMDI.tb_Database_AddComponent.Enabled)
            Assert.False(FORMMDI.ts_sm_Edit_SelectShortestPath_AtoB.Enabled)
            Assert.False(FORMMDI.BTN_SplitPipeIntermediateElev.Enabled)
            Assert.False(FORMMDI.tb_Arrange_ReverseDirection.Enabled)

            JctObj(2).Selected = True
            SetSelectedArraysForDiagram()
            SetSelectedArrays()
            ChangeMenus(PrimaryWindowEnum.WORKSPACE_WINDOW)
            Assert.True(FORMMDI.ts_sm_Edit_SelectShortestPath_AtoB.Enabled)
            Assert.False(FORMMDI.tb_Edit_CustomIcon.Enabled)

            ' Select Special lists the selection ticked before its window has a handle.
            Using Special As New SelectSpecialForm
                Special.LST_ShowJcts.Items.Add("J1")
                Special.LST_ShowJcts.SetItemChecked(0, True)
                Assert.Equal(1, Special.LST_ShowJcts.CheckedItems.Count)
            End Using
        Finally
            NewModel()
        End Try
    End Sub

    ' An annotation, then tank 2, then tank 1 selected in turn: Edit > Select Last Selection brings
    ' back tank 2 alone, not the annotation selected before it.
    <Fact>
    Public Sub SelectLastSelectionBringsBackOnlyThePreviousSelection()
        PlaceTwoTanks()
        Try
            Dim Note As CAnnotation = COMPDATA.AnnotationMgr.CreateNew(New RENVEVIADiagramAnnotation)
            Note.ShowInAllScenarios = -1
            FORMWorkspace.DiagramWS.Document.Add(Note.GoAnnotation)
            JctObj(1).Selected = False
            Note.Selected = True
            SetSelectedArraysForDiagram()
            SetSelectedArrays()
            Note.Selected = False
            JctObj(2).Selected = True
            SetSelectedArraysForDiagram()
            SetSelectedArrays()
            JctObj(2).Selected = False
            JctObj(1).Selected = True
            SetSelectedArraysForDiagram()
            SetSelectedArrays()

            ReloadPreviousSelection()
            Assert.Equal(0, SelectedObjs.NumSelectedAnnotations())
            Assert.Equal(1, SelectedObjs.NumSelectedJcts())
            Assert.Equal(2, SelectedObjs.GetSelectedJct(1))
        Finally
            NewModel()
        End Try
    End Sub

    <Fact>
    Public Sub HeldRightPressShowsTheJunctionsData()
        PlaceTwoTanks()
        Try
            WORKMOD.globalToolTipShow(JctObj(1), FORMWorkspace.DiagramWS, PopUpConstants.popupSelectData, True)
            Assert.True(globalToolTip.Visible)
            Assert.Contains("Upper Tank", String.Join(vbLf, globalToolTip.Items.Cast(Of ToolStripItem)().Select(Function(i) i.Text)))
        Finally
            globalToolTip.HideToolTipHTML()
            NewModel()
        End Try
    End Sub

    <Fact>
    Public Sub SavedGroupAndMovedPictureComeBackWithTheModel()
        PlaceTwoTanks()
        Dim folder As String = Path.Combine(Path.GetTempPath(), "SelectionTests" & Process.GetCurrentProcess().Id)
        Directory.CreateDirectory(folder)
        Dim file As String = Path.Combine(folder, "grouped.aro")
        Try
            WkspGroups.AddGroup("Tanks", CGroup.grouptypeEnum.grouptypeGeneral, True)
            WkspGroups(1).AddJct(JctObj(1).Number)
            WkspGroups(1).AddJct(JctObj(2).Number)
            JctObj(1).Locked = True
            ProjectPathName = file
            ProjectName = file
            WriteBuildFile(0, 0, True, False, False)
            NewModel()
            Assert.Equal(0, WkspGroups.NumGroups)

            ProjectName = file
            OldProject()
            Assert.Equal(1, WkspGroups.NumGroups)
            Assert.Equal("Tanks", WkspGroups(1).GroupName)
            Assert.Equal(2, WkspGroups(1).NumJcts)
            ' The locked tank stays locked, the other can still be moved.
            Assert.True(JctObj(1).Locked)
            Assert.False(JctObj(2).Locked)

            ' A picture stored under a folder that is gone is found beside the model.
            Using Picture As New Bitmap(4, 4)
                Picture.Save(Path.Combine(folder, "moved.png"))
            End Using
            FORMWorkspace.BackgroundPicturePath = Path.Combine(folder, "gone", "moved.png")
            Assert.True(FORMWorkspace.BackgroundPictureExists)
        Finally
            FORMWorkspace.BackgroundPicturePath = ""
            NewModel()
            Directory.Delete(folder, True)
        End Try
    End Sub

    ' The main toolbar's search box entered (its list loaded) and a text typed; the list it shows.
    Private Shared Function Search(ByVal text As String) As SearchUserControl
        Search = GetType(MDI_Form).GetField("SearchUC", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(FORMMDI)
        Search.Init(text)
        FORMMDI.ShowSearch(text)
    End Function

    <Fact>
    Public Sub SearchBoxEnterSelectsAndCentresTheFirstMatch()
        PlaceTwoTanks()
        Try
            ' The second tank far out of the view, so centring on it shows it.
            JctObj(2).GoJunction.Center = New PointF(3000, 2000)
            Search("J2")
            GetType(MDI_Form).GetMethod("RepositoryItemSearchControl1_KeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(FORMMDI, {Nothing, New KeyEventArgs(Keys.Enter)})
            Assert.Same(JctObj(2).GoJunction, FORMWorkspace.DiagramWS.Selection.Primary)
            Assert.True(FORMWorkspace.DiagramWS.DocExtent.Contains(JctObj(2).GoJunction.Center))
        Finally
            NewModel()
        End Try
    End Sub

    ' Down twice in the search box moves to the second match, its tool tip shown with no browser engine.
    <Fact>
    Public Sub SearchBoxDownArrowMovesThroughTheMatches()
        PlaceTwoTanks()
        Try
            Dim List As SearchUserControl = Search("J")
            FORMMDI.SearchGetNext(-1)
            FORMMDI.SearchGetNext(-1)
            Assert.Equal(2, List.GRD_Search.Row)
        Finally
            NewModel()
        End Try
    End Sub

End Class
