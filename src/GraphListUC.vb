' Drives a tree of graph folders and saved graph items. It builds the tree from CurrentGraphGroups
' and CurrentGraphSets, keeps each item's Group and Index in step with its tree position, and
' turns menu, double-click and drag actions into edits of those collections or into rendering in
' FormGraphTabber tabs through FORMGraphData and FORMGraph. Most edits end by calling
' GraphStateLoadList, which rebuilds the tree and writes positions back through
' SetGroupsAndIndexes, while SetCMList recomputes which FORMMenus commands are enabled for the
' selected node. Folder nodes sit at level 0 tagged with a CGraphGroup and graph nodes at level 1
' tagged with a CGraphSet, and most handlers branch on that level. Long operations are bracketed
' by GraphProcessStart and GraphProcessEnd, which lock and restore the main window, share the
' FormCancel and prevAutoShowGuide fields, and must be called as a pair.
Imports AFTBar81BarManager
Imports DevExpress.XtraBars
Imports DevExpress.XtraCharts
Imports DevExpress.XtraEditors
Partial Friend Class GraphListUC

    ''' <summary>
    ''' Name of the stored graph item that BatchMultiScenario renders and saves again; it must match
    ''' the text of a node in the tree before that method runs.
    ''' </summary>
    Friend Property BatchMultiScenarioGraphName As String = ""

    ''' <summary>
    ''' Folder that BatchMultiScenario saves into; it is created as a multi-scenario folder when
    ''' CurrentGraphGroups has no key with this name.
    ''' </summary>
    Friend Property BatchMultiScenarioGraphFolder As String = ""

    Private Lastindex As Integer
    Private txtDirections As String = ""
    ''' <summary>
    ''' Progress window opened by GraphProcessStart and closed by GraphProcessEnd; only the most
    ''' recent instance is held here, so Start and End calls must alternate.
    ''' </summary>
    Private FormCancel As CancelForm
    ''' <summary>
    ''' Saved value of GuideSettings.AutoShowGraphGuide. GraphProcessStart stores it before
    ''' switching the guide off and GraphProcessEnd writes it back, so a nested Start would store
    ''' the already-cleared False and End would then restore False.
    ''' </summary>
    Private prevAutoShowGuide As Boolean
    Private DoubleClicked As Boolean

    ''' <summary>
    ''' When True, selecting a node also makes the graph-list toolbar visible if it is hidden.
    ''' </summary>
    Private ShowMenu As Boolean
    'Breaks out Tree into groups based on Group classification
    Public Sub GraphStateLoadList()
        Dim GroupFound As Boolean
        Dim NewTreeNode As TreeNode
        Dim CurIndex As Integer
        Dim GraphSet As CGraphSet
        Dim GroupNode As TreeNode
        Dim GraphNode As TreeNode

        'Clear Current List
        lst_Current.Nodes.Clear()
        ' Folder nodes use image index 11 and graph nodes use their GraphType value from this
        ' image list; lst_Current_DrawNode later adds state offsets to these same base indexes.
        lst_Current.ImageList = GraphIcons

        'Set Node to selected group index
        Dim groupNodesSort As New SortedList(Of String, TreeNode)
        ' Folders are ordered by a key made of the stored Index padded to ten digits followed by
        ' the name, so Index decides first and the name breaks ties: Index 3 with name Pumps gives
        ' 0000000003Pumps, which sorts before 0000000012Air. Two folders giving the same key make
        ' SortedList.Add throw.
        For Each gGroup As CGraphGroup In CurrentGraphGroups.Values
            ' The folder with the empty name is shown by its DisplayName; every other folder shows
            ' its key name, which is also what SetGroupsAndIndexes reads back as the graphs'
            ' Group.
            If gGroup.Name = "" Then
                NewTreeNode = New TreeNode(gGroup.DisplayName)
            Else
                NewTreeNode = New TreeNode(gGroup.Name)
            End If
            NewTreeNode.ImageIndex = 11
            NewTreeNode.SelectedImageIndex = 11
            NewTreeNode.Tag = gGroup
            groupNodesSort.Add(gGroup.Index.ToString("D10") & gGroup.Name, NewTreeNode)
        Next
        ' Maps each folder name to its node so each graph finds its parent folder with one lookup;
        ' Hashtable.Add throws if two folders share a name.
        Dim hashnode As New Hashtable

        For Each GroupNode In groupNodesSort.Values
            lst_Current.Nodes.Add(GroupNode)
            hashnode.Add(CType(GroupNode.Tag, CGraphGroup).Name, GroupNode)
        Next
        'loop thru graphitems breaking out first into groups
        For Each GraphSet In CurrentGraphSets
            GraphNode = New TreeNode(GraphSet.Name)
            GraphNode.Tag = GraphSet

            GraphNode.ImageIndex = CInt(GraphSet.GraphType)
            GraphNode.SelectedImageIndex = CInt(GraphSet.GraphType)
            ' Removing before adding keeps this handler from being attached more than once to a
            ' graph set, however many times the list is rebuilt.
            RemoveHandler GraphSet.PropertiesChanged, AddressOf PropsChanged
            AddHandler GraphSet.PropertiesChanged, AddressOf PropsChanged

            'set default group if graph isn't in a group.
            If hashnode.ContainsKey(GraphSet.Group) Then
                ' A graph whose Group names an existing folder goes there; any other graph goes to
                ' the folder keyed by the empty name, so that folder must exist in
                ' CurrentGraphGroups whenever such a graph does, or GroupNode is Nothing below.
                GroupNode = CType(hashnode.Item(GraphSet.Group), TreeNode)
            Else
                GroupNode = CType(hashnode.Item(""), TreeNode)
            End If


            If (GroupNode.Nodes.Count = 0) Then
                GroupNode.Nodes.Add(GraphNode)
            Else
                ' Ordered insert: the graph goes before the first child whose Index is greater
                ' than or equal to its own, else at the end. With children at indexes 0, 2 and 5,
                ' a graph with Index 3 lands before the 5; an equal Index puts the graph being
                ' added ahead of the existing one. Large indexes such as the 1000 and 99999 set
                ' elsewhere therefore place a graph last.
                GroupFound = False
                For CurIndex = 0 To (GroupNode.Nodes.Count - 1)
                    Dim existingindex As Integer
                    existingindex = CType(GroupNode.Nodes.Item(CurIndex).Tag, CGraphSet).Index
                    If (existingindex >= GraphSet.Index) Then
                        'Insert GraphItem into proper location within the group.
                        GroupNode.Nodes.Insert(CurIndex, GraphNode)
                        GroupFound = True
                        Exit For
                    End If
                Next CurIndex
                If (GroupFound = False) Then
                    'add to end of list
                    GroupNode.Nodes.Add(GraphNode)
                End If
            End If
        Next GraphSet
        ' After expanding, the first folder is selected, which raises AfterSelect and so
        ' SetCMList; SetGroupsAndIndexes then renumbers every Index from the final tree positions,
        ' replacing the sparse values used for ordering.
        lst_Current.ExpandAll()
        If lst_Current.Nodes.Count = 0 Then
        Else
            lst_Current.SelectedNode = lst_Current.Nodes.Item(0)
        End If
        SetGroupsAndIndexes()
    End Sub

    ''' <summary>
    ''' Writes the tree back into the model: each folder's Index becomes its position among the
    ''' top-level nodes, each graph's Index its position inside its folder, and its Group the
    ''' folder's text. Callers run it after any reorder so the next GraphStateLoadList, which sorts
    ''' by these indexes, reproduces the same order.
    ''' </summary>
    Public Sub SetGroupsAndIndexes()
        Dim gGroup As TreeNode
        Dim gGraph As TreeNode
        Dim GraphSet As CGraphSet
        For Each gGroup In lst_Current.Nodes
            CType(gGroup.Tag, CGraphGroup).Index = gGroup.Index
            For Each gGraph In gGroup.Nodes
                GraphSet = gGraph.Tag
                GraphSet.Index = gGraph.Index
                ' Graphs under the unnamed folder keep Group empty rather than taking the node
                ' text, because that node shows the folder's DisplayName, not its empty key.
                If CType(gGraph.Parent.Tag, CGraphGroup).Name.Trim.ToUpper = "" Then
                    GraphSet.Group = ""
                Else
                    GraphSet.Group = gGraph.Parent.Text
                End If
            Next
        Next
    End Sub
    ''' <summary>
    ''' Target of each CGraphSet.PropertiesChanged subscription made while building the list; it
    ''' takes no action.
    ''' </summary>
    Sub PropsChanged(ByVal GS As CGraphSet)
    End Sub
    ''' <summary>
    ''' Load list for accessing from menu selection
    ''' </summary>
    ''' <param name="setindex">the set index selected</param>
    ''' <remarks></remarks>
    Public Sub GraphStateLoadList(setindex As Integer)
        GraphStateLoadList()

        Try
            ' Only -1 is treated specially and leaves nothing selected, as the Load handler
            ' requests; any other value selects the first folder, not the node at that position.
            If setindex = -1 Then
                lst_Current.SelectedNode = Nothing
            Else
                If lst_Current.Nodes.Count > 0 Then lst_Current.SelectedNode = lst_Current.Nodes(0)
            End If

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Rebuilds the list and reselects the node whose text matches NodeText, so an item just
    ''' renamed, added or moved stays selected; a failed lookup is swallowed and leaves the
    ''' selection made by the rebuild.
    ''' </summary>
    Public Sub GraphStateLoadList(ByVal NodeText As String)
        GraphStateLoadList()
        Try
            lst_Current.SelectedNode = FindTreeNodeByText(lst_Current, NodeText)
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Moves the selected node one place up. A graph already first in its folder moves to the end
    ''' of the previous folder and so changes folder, any other graph swaps with the sibling above,
    ''' and a folder swaps with the folder above. Nothing moves at the very top. SetGroupsAndIndexes
    ''' then records the new Group and Index values.
    ''' </summary>
    Public Sub menumoveGraphUp()
        Dim curindex As Integer
        Dim curitem As TreeNode = lst_Current.SelectedNode
        If curitem Is Nothing Then
        Else
            If curitem.Level = 1 Then
                Dim Parentgroup As TreeNode = curitem.Parent
                If curitem.Index = 0 Then
                    If Parentgroup.PrevNode Is Nothing Then
                    Else
                        Parentgroup.Nodes.Remove(curitem)
                        Parentgroup.PrevNode.Nodes.Add(curitem)
                        lst_Current.SelectedNode = curitem
                    End If
                Else
                    ' Removing first shifts later siblings up, so reinserting at the old index
                    ' minus one puts the node ahead of its former predecessor: with A, B, C and B
                    ' selected, removal gives A, C and insertion at 0 gives B, A, C.
                    curindex = curitem.Index
                    Parentgroup.Nodes.Remove(curitem)
                    Parentgroup.Nodes.Insert(curindex - 1, curitem)
                    lst_Current.SelectedNode = curitem
                End If
                SetGroupsAndIndexes()
            Else
                If curitem.Index = 0 Then
                Else
                    curindex = curitem.Index
                    lst_Current.Nodes.Remove(curitem)
                    lst_Current.Nodes.Insert(curindex - 1, curitem)
                    lst_Current.SelectedNode = curitem
                End If
                SetGroupsAndIndexes()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Mirror of menumoveGraphUp: a graph already last in its folder moves to the start of the next
    ''' folder, other graphs swap with the sibling below, and a folder swaps with the folder below.
    ''' Nothing moves at the last position of the last folder.
    ''' </summary>
    Public Sub menuMoveGraphDown()
        Dim curindex As Integer
        Dim curitem As TreeNode = lst_Current.SelectedNode
        If curitem Is Nothing Then
        Else
            If curitem.Level = 1 Then
                Dim Parentgroup As TreeNode = curitem.Parent
                If curitem.Index = Parentgroup.Nodes.Count - 1 Then
                    If Parentgroup.NextNode Is Nothing Then
                    Else
                        Parentgroup.Nodes.Remove(curitem)
                        Parentgroup.NextNode.Nodes.Insert(0, curitem)
                        lst_Current.SelectedNode = curitem
                        SetGroupsAndIndexes()
                    End If
                Else
                    ' After removal the next sibling takes the old index, so inserting at index
                    ' plus one places the node after it: A, B, C with B selected becomes A, C and
                    ' then A, C, B.
                    curindex = curitem.Index
                    Parentgroup.Nodes.Remove(curitem)
                    Parentgroup.Nodes.Insert(curindex + 1, curitem)
                    lst_Current.SelectedNode = curitem
                    SetGroupsAndIndexes()
                End If
            Else
                If curitem.Index = lst_Current.Nodes.Count - 1 Then
                Else
                    curindex = curitem.Index
                    lst_Current.Nodes.Remove(curitem)
                    lst_Current.Nodes.Insert(curindex + 1, curitem)
                    lst_Current.SelectedNode = curitem
                    SetGroupsAndIndexes()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sets the command menu based on what's selected.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SetCMList()
        ' Nothing is changed until the language object exists, since every caption below is looked
        ' up through it.
        If LanguageObj Is Nothing Then Exit Sub


        ' Starts from a known state: every command in the graph-list menu is disabled and made
        ' visible, and the branches below enable only what applies to the selected node.
        For Each CItm As DevExpress.XtraBars.BarItemLink In FORMMenus.ts_GraphList.CommandLinks
            CItm.Item.Enabled = False
            CType(CItm.Item, AFTBarItem).Visible = True
        Next

        ' At ComplexityLevel 100 or more the new-tab and folder-management commands are hidden and
        ' the same-tab load commands shown, whatever is selected.
        If ComplexityLevel >= 100 Then
            FORMMenus.tb_gr_LoadInNewTab.Visible = False
            FORMMenus.tb_Gr_LoadSetsInNewTabs.Visible = False
            FORMMenus.tb_gr_LoadSetsSame.Visible = True
            FORMMenus.tb_gr_LoadAllInSameGraph.Visible = True
            FORMMenus.tb_gr_AddNewGroup.Visible = False
            FORMMenus.tb_gr_MovetoGroup.Visible = False
            FORMMenus.tb_gr_NewGroup.Visible = False
        End If

        If lst_Current.SelectedNode Is Nothing Then Exit Sub

        If TypeOf lst_Current.SelectedNode.Tag Is CGraphGroup Then
            FORMMenus.tb_Gr_Rename.Enabled = True
            FORMMenus.tb_gr_AddNewGroup.Enabled = True
            FORMMenus.tb_gr_delete.Enabled = True
            If ComplexityLevel >= 100 Then
                FORMMenus.tb_gr_GraphMoveDown.Visible = False
                FORMMenus.tb_gr_GraphMoveUp.Visible = False
                FORMMenus.tb_gr_delete.Visible = False
            End If

            ' Load, print and layout commands are enabled only for a folder holding at least one
            ' graph; an empty folder keeps just rename, add and delete.
            If lst_Current.SelectedNode.Nodes.Count > 0 Then
                FORMMenus.tb_gr_FolderLoad.Enabled = True
                FORMMenus.tb_gr_LoadSetsSame.Enabled = True
                FORMMenus.tb_Gr_LoadSetsInNewTabs.Enabled = True
                FORMMenus.tb_gr_GroupLoadLayout.Enabled = True
                FORMMenus.tb_gr_GroupSaveLayout.Enabled = True
                FORMMenus.tb_gr_FolderLoadMenu.Enabled = True
                FORMMenus.tb_gr_FolderCloseItems.Enabled = True
                FORMMenus.tb_gr_GraphDeleteItems.Enabled = True
                FORMMenus.tb_gr_LoadAllInSameGraph.Enabled = True
                ' Loading all graphs into one chart stays enabled only if every graph has at most
                ' one Multiparams entry and all share the same non-empty XUnits. For example units
                ' m3/h and m3/h keep it on, while m3/h followed by gpm, or any graph with empty
                ' XUnits, turn it off.
                Dim xunits As String = ""
                Dim xunitsOK As Boolean = True
                For Each tree As TreeNode In lst_Current.SelectedNode.Nodes
                    If CType(tree.Tag, CGraphSet).Multiparams.Count > 1 Then
                        FORMMenus.tb_gr_LoadAllInSameGraph.Enabled = False
                    End If
                    If xunits = "" Then
                        xunits = CType(tree.Tag, CGraphSet).XUnits
                    Else
                        If xunits = CType(tree.Tag, CGraphSet).XUnits Then

                        Else
                            FORMMenus.tb_gr_LoadAllInSameGraph.Enabled = False
                        End If
                    End If
                    If xunits = "" Then FORMMenus.tb_gr_LoadAllInSameGraph.Enabled = False
                Next
                FORMMenus.tb_gr_PrintAll.Enabled = True
                ' The multi-scenario command is shown only when GetAppNumber returns 1 or 6.
                Dim AppNum As Integer = GetAppNumber("")

                If AppNum = 1 Or AppNum = 6 Then
                    FORMMenus.tb_gr_MultiScenario.Visible = True
                Else
                    FORMMenus.tb_gr_MultiScenario.Visible = False
                End If

                ' A multi-scenario folder is loaded through its own command, so the ordinary load,
                ' layout, close and print commands are turned off for it while deleting its items
                ' stays allowed.
                If CType(lst_Current.SelectedNode.Tag, CGraphGroup).MultiScenario Then
                    FORMMenus.tb_gr_MultiScenario.Enabled = True
                    FORMMenus.tb_gr_FolderLoad.Enabled = False
                    FORMMenus.tb_gr_LoadSetsSame.Enabled = False
                    FORMMenus.tb_Gr_LoadSetsInNewTabs.Enabled = False
                    FORMMenus.tb_gr_GroupLoadLayout.Enabled = False
                    FORMMenus.tb_gr_GroupSaveLayout.Enabled = False
                    FORMMenus.tb_gr_FolderLoadMenu.Enabled = False
                    FORMMenus.tb_gr_FolderCloseItems.Enabled = False
                    FORMMenus.tb_gr_GraphDeleteItems.Enabled = True
                    FORMMenus.tb_gr_LoadAllInSameGraph.Enabled = False
                    FORMMenus.tb_gr_PrintAll.Enabled = False
                Else
                    FORMMenus.tb_gr_MultiScenario.Enabled = False
                End If

                ' Closing the folder's items is offered only if at least one of its graphs is open
                ' in a tab, matched by the trimmed node text.
                FORMMenus.tb_gr_FolderCloseItems.Enabled = False
                For Each tree As TreeNode In lst_Current.SelectedNode.Nodes
                    If FormGraphTabber.GraphTabInfos.Contains(tree.Text.Trim) Then
                        FORMMenus.tb_gr_FolderCloseItems.Enabled = True
                    End If
                Next

                ' Layout save and load apply only when the active tiler shows this same folder.
                ' With more than one graph loaded they stay enabled only while the second graph's
                ' set has no name.
                If FORMGraph.docGraphTiler.GraphGroup Is Nothing Then
                    FORMMenus.tb_gr_GroupSaveLayout.Enabled = False
                    FORMMenus.tb_gr_GroupLoadLayout.Enabled = False
                ElseIf FORMGraph.docGraphTiler.GraphGroup.Name = CType(lst_Current.SelectedNode.Tag, CGraphGroup).Name Then
                    Dim graphs As List(Of GraphForm)
                    graphs = FORMGraph.GetGraphs
                    If graphs.Count > 1 Then
                        If graphs(1).GraphGraphset.Name = "" Then
                            FORMMenus.tb_gr_GroupSaveLayout.Enabled = True
                            FORMMenus.tb_gr_GroupLoadLayout.Enabled = True
                        Else
                            FORMMenus.tb_gr_GroupSaveLayout.Enabled = False
                            FORMMenus.tb_gr_GroupLoadLayout.Enabled = False
                        End If
                    Else
                        FORMMenus.tb_gr_GroupSaveLayout.Enabled = True
                        FORMMenus.tb_gr_GroupLoadLayout.Enabled = True
                    End If
                Else
                    FORMMenus.tb_gr_GroupSaveLayout.Enabled = False
                    FORMMenus.tb_gr_GroupLoadLayout.Enabled = False
                End If
                FORMMenus.tb_gr_PrintAll.Text = "Print Preview Folder Items"


            End If

            ' The unnamed folder cannot be deleted, which keeps the fallback folder that
            ' GraphStateLoadList relies on.
            If CType(lst_Current.SelectedNode.Tag, CGraphGroup).Name = "" Then
                FORMMenus.tb_gr_delete.Enabled = False
            End If

            FORMMenus.tb_Gr_Rename.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Rename Folder") & "..."
            FORMMenus.tb_gr_delete.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Delete Folder")

            FORMMenus.tb_gr_GraphSetCopy.Enabled = False
            FORMMenus.tb_gr_GraphSetCopy.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Copy Graph Item") & "..."

            FORMMenus.tb_gr_GraphMoveUp.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Move Folder Up")
            FORMMenus.tb_gr_GraphMoveDown.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Move Folder Down")

            ' Folder move commands stay disabled at the top and bottom of the folder list.
            If lst_Current.SelectedNode.Index = 0 Then

            Else
                FORMMenus.tb_gr_GraphMoveUp.Enabled = True
            End If
            If lst_Current.SelectedNode.Index = lst_Current.Nodes.Count - 1 Then

            Else
                FORMMenus.tb_gr_GraphMoveDown.Enabled = True
            End If


        Else


            ' Graph selected: both load commands are disabled while a tab titled with the graph's
            ' trimmed name is already open.
            If FormGraphTabber.GraphTabInfos.Contains(lst_Current.SelectedNode.Text.Trim) Then
                FORMMenus.tb_gr_Load.Enabled = False
                FORMMenus.tb_gr_LoadInNewTab.Enabled = False
            Else
                FORMMenus.tb_gr_Load.Enabled = True
                FORMMenus.tb_gr_LoadInNewTab.Enabled = True
            End If
            FORMMenus.tb_gr_MultiScenario.Visible = False
            FORMMenus.tb_gr_FolderLoad.Enabled = False
            FORMMenus.tb_gr_LoadSetsSame.Enabled = False
            FORMMenus.tb_Gr_LoadSetsInNewTabs.Enabled = False
            FORMMenus.tb_gr_GroupLoadLayout.Enabled = False
            FORMMenus.tb_gr_GroupSaveLayout.Enabled = False
            FORMMenus.tb_gr_FolderLoadMenu.Enabled = False
            FORMMenus.tb_gr_FolderCloseItems.Enabled = False
            FORMMenus.tb_gr_GraphDeleteItems.Enabled = False
            FORMMenus.tb_gr_PrintAll.Enabled = True

            FORMMenus.tb_gr_GroupSaveLayout.Enabled = False
            FORMMenus.tb_gr_GroupLoadLayout.Enabled = False

            FORMMenus.tb_gr_AddNewGroup.Enabled = True
            FORMMenus.tb_Gr_Rename.Enabled = True
            FORMMenus.tb_gr_delete.Enabled = True
            FORMMenus.tb_gr_save.Enabled = True
            FORMMenus.tb_gr_MovetoGroup.Enabled = True
            FORMMenus.tb_gr_PrintAll.Text = "Print Preview Selected Graph Item"

            FORMMenus.tb_Gr_Rename.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Rename Graph Item") & "..."
            FORMMenus.tb_gr_delete.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Delete Graph Item")
            FORMMenus.tb_gr_save.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Save Graph")
            FORMMenus.tb_gr_MovetoGroup.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Move Graph Item To Folder")

            FORMMenus.tb_gr_GraphMoveUp.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Move Graph Item Up")
            FORMMenus.tb_gr_GraphMoveDown.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Move Graph Item Down")


            FORMMenus.tb_gr_GraphSetCopy.Enabled = True
            FORMMenus.tb_gr_GraphSetCopy.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Duplicate Graph Item") & "..."

            ' Up is enabled below the first position and down above the last position within the
            ' graph's own folder.
            If lst_Current.SelectedNode.Index > 0 Then
                FORMMenus.tb_gr_GraphMoveUp.Enabled = True
            End If
            If lst_Current.SelectedNode.Index < lst_Current.SelectedNode.Parent.Nodes.Count - 1 Then
                FORMMenus.tb_gr_GraphMoveDown.Enabled = True
            End If


        End If

        ' For a graph, the Move To Folder submenu is rebuilt on every call: one button per other
        ' folder, compared by trimmed upper-case name, with the unnamed folder listed under its
        ' DisplayName and empty UserData, then a <New Folder> entry that gets a separator only
        ' when other entries precede it.
        If lst_Current.SelectedNode Is Nothing Then
        ElseIf lst_Current.SelectedNode.Level = 1 Then
            Dim NewGraph As CGraphSet = lst_Current.SelectedNode.Tag
            FORMMenus.tb_gr_MovetoGroup.CommandLinks.Clear()
            For Each gr As String In CurrentGraphGroups.Keys
                If Not NewGraph.Group.Trim.ToUpper = gr.Trim.ToUpper Then
                    Dim newb As New RENVEVIABarButtonItem
                    If gr.Trim = "" Then
                        newb.Text = CurrentGraphGroups.Item(gr).DisplayName
                        newb.UserData = ""
                    Else
                        newb.Text = gr
                        newb.UserData = gr
                    End If
                    AddHandler newb.ItemClick, AddressOf menuMoveGroup
                    FORMMenus.tb_gr_MovetoGroup.CommandLinks.Add(newb)
                End If
            Next
            Dim grp As New RENVEVIABarButtonItem
            grp.Text = "<New Folder>"
            If FORMMenus.tb_gr_MovetoGroup.CommandLinks.Count > 0 Then
                grp.Delimiter = True
            End If

            AddHandler grp.ItemClick, AddressOf menuNewGroup
            FORMMenus.tb_gr_MovetoGroup.CommandLinks.Add(grp)
        End If
        ' The replace-in-list command on the graph window starts disabled and is enabled only when
        ' a graph node is selected, a graph is shown, and the shown graph is unnamed or carries a
        ' different name; its caption then names the target item.
        FORMGraph.tb_gr_SaveOverwrite.Enabled = False
        FORMGraph.tb_gr_SaveOverwrite.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Replace Graph in List") & ":"

        If Me.lst_Current.SelectedNode Is Nothing Then
            Exit Sub
        ElseIf Me.lst_Current.SelectedNode.Level = 0 Then
            Exit Sub
        Else
            If FORMGraph.GraphExists Then
                If FORMMDI.GraphList.lst_Current.SelectedNode.Level = 0 Then
                    Exit Sub
                Else
                    If FORMGraph.GraphGraphset.Name = "" Or Not FORMGraph.GraphGraphset.Name = FORMMDI.GraphList.lst_Current.SelectedNode.Text Then
                        FORMGraph.tb_gr_SaveOverwrite.Enabled = True
                        FORMGraph.tb_gr_SaveOverwrite.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Replace Graph in List") & ": " & lst_Current.SelectedNode.Text
                    End If
                End If
            End If
        End If


    End Sub


    ''' <summary>
    ''' Allows every selection change; nothing is cancelled here.
    ''' </summary>
    Private Sub lst_Current_BeforeSelect(sender As Object, e As TreeViewCancelEventArgs) Handles lst_Current.BeforeSelect
    End Sub

    ''' <summary>
    ''' When node changes load graph list selection into tabber
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>

    Friend Sub lst_Current_selectednodeChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles lst_Current.AfterSelect
        'If a graph is selected go to select graph
        SetCMList()

        'select tab in formgraphTabber
        If lst_Current.SelectedNode Is Nothing Then
        ElseIf lst_Current.SelectedNode.Level = 0 Then
        Else
            ' A graph selection activates its tab in FormGraphTabber by trimmed node text;
            ' DoEvents processes pending messages so the tab switch is handled before returning.
            Dim graphlist As String = lst_Current.SelectedNode.Text.Trim
            FormGraphTabber.ActiveTabSet(lst_Current.SelectedNode.Text.Trim)
            Application.DoEvents()
        End If

        If ShowMenu And FORMMenus.tsb_GraphList.Visible = False Then
            FORMMenus.tsb_GraphList.Visible = True
        End If

    End Sub
    ''' <summary>
    ''' Renames the selected folder or graph through GetGraphName, which also makes the new name
    ''' unique among graphs and folders. An empty result from a cancelled dialog, or a name
    ''' differing from the current one only in case, ends the method without change.
    ''' </summary>
    Friend Sub menuRename()

        If lst_Current.SelectedNode Is Nothing Then Exit Sub
        If TypeOf lst_Current.SelectedNode.Tag Is CGraphGroup Then
            Dim NewGroup As CGraphGroup = lst_Current.SelectedNode.Tag
            Dim groupName As String
            If NewGroup.Name = "" Then
                groupName = NewGroup.DisplayName
            Else
                groupName = NewGroup.Name
            End If
            Dim NewName As String = GetGraphName(groupName, groupName, "Rename Folder")

            If NewName = "" Or ToUpperAFT((NewName.Trim)) = ToUpperAFT(NewGroup.Name.Trim) Then Exit Sub
            'Rename files within this group here
            If NewGroup.Name = "" Then
                ' The unnamed folder keeps its empty key and only gets a new DisplayName; any
                ' other folder is re-keyed in CurrentGraphGroups and each child's Group updated,
                ' so GraphStateLoadList still finds the folder for those graphs.
                NewGroup.DisplayName = NewName
            Else
                CurrentGraphGroups.Remove(NewGroup.Name)
                NewGroup.Name = NewName
                CurrentGraphGroups.Add(NewName, NewGroup)
                For Each node As TreeNode In lst_Current.SelectedNode.Nodes
                    CType(node.Tag, CGraphSet).Group = NewName
                Next
            End If
            GraphStateLoadList(NewName)

        Else

            Dim NewGraph As CGraphSet = lst_Current.SelectedNode.Tag
            Dim OldName As String
            OldName = NewGraph.Name
            Dim NewName As String = GetGraphName(NewGraph.Name, NewGraph.Name, "Rename Graph")
            If NewName = "" Or ToUpperAFT(NewName.Trim) = ToUpperAFT(NewGraph.Name.Trim) Then Exit Sub
            NewGraph.Name = NewName
            GraphStateLoadList(NewName)
            ' If the graph open in FORMGraph carries the old name it is renamed too and the tab
            ' styles refreshed, keeping the open tab linked to the renamed item.
            If FORMGraph.GraphGraphset.Name = OldName Then
                FORMGraph.GraphGraphset.Name = NewName
                FORMGraph.GraphPropertiesChanged(FORMGraph.GraphGraphset)
                FormGraphTabber.SetTabStyles()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Stores the active tab's tiler layout on the selected folder; assumes a node is selected and
    ''' that the active document hosts a GraphTilerUC.
    ''' </summary>
    Friend Sub menuSaveGroupLayout()
        If FormGraphTabber.TabbedView1.ActiveDocument Is Nothing Then Exit Sub
        SaveLayout(CType(lst_Current.SelectedNode.Tag, CGraphGroup), CType(FormGraphTabber.TabbedView1.ActiveDocument.Control, GraphTilerUC).GetLayout)
    End Sub

    ''' <summary>
    ''' A graph selection uses its parent folder. GraphCount records how many graphs the folder
    ''' held, which menuLoadGroupLayout compares before applying the layout.
    ''' </summary>
    Friend Sub SaveLayout(ByVal ggroup As CGraphGroup, ByVal Layout As String)
        Dim TreeNode As TreeNode
        If lst_Current.SelectedNode.Level = 1 Then
            TreeNode = lst_Current.SelectedNode.Parent
        Else
            TreeNode = lst_Current.SelectedNode
        End If

        ggroup.GraphCount = TreeNode.Nodes.Count
        ggroup.Layout = Layout

    End Sub
    ''' <summary>
    ''' Clears the folder's stored layout and, when a tab is active, resets the graphs in its tiler.
    ''' </summary>
    Friend Sub menuResetGroupLayout()
        Dim TreeNode As TreeNode
        If lst_Current.SelectedNode.Level = 1 Then
            TreeNode = lst_Current.SelectedNode.Parent
        Else
            TreeNode = lst_Current.SelectedNode
        End If
        CType(TreeNode.Tag, CGraphGroup).Layout = ""
        If FormGraphTabber.TabbedView1.ActiveDocument Is Nothing Then Exit Sub
        CType(FormGraphTabber.TabbedView1.ActiveDocument.Control, GraphTilerUC).ResetGraphs()


    End Sub

    ''' <summary>
    ''' Applies a folder's stored layout to the active tab. It returns without change when no layout
    ''' was stored or when the stored GraphCount differs from the child count of the selected node,
    ''' so a layout is reused only for the same number of graphs.
    ''' </summary>
    Friend Sub menuLoadGroupLayout()
        If lst_Current.SelectedNode Is Nothing Then Exit Sub
        Dim TreeNode As TreeNode
        Dim Layout As String = ""
        Dim GraphCount As Integer

        If lst_Current.SelectedNode.Level = 1 Then
            TreeNode = lst_Current.SelectedNode.Parent
        Else
            TreeNode = lst_Current.SelectedNode
        End If
        Layout = CType(TreeNode.Tag, CGraphGroup).Layout
        GraphCount = CType(TreeNode.Tag, CGraphGroup).GraphCount
        If Layout = "" Or Not GraphCount = lst_Current.SelectedNode.Nodes.Count Then Exit Sub

        CType(FormGraphTabber.TabbedView1.ActiveDocument.Control, GraphTilerUC).setLayout(Layout)


    End Sub

    ''' <summary>
    ''' Moves the selected graph into a newly named folder: the graph's Group is set first, the
    ''' folder is created in CurrentGraphGroups if absent, and the rebuild then places the graph
    ''' under it.
    ''' </summary>
    Friend Sub menuNewGroup()
        If lst_Current.SelectedNode Is Nothing Then Exit Sub

        If lst_Current.SelectedNode.Level = 1 Then
            Dim NewGraph As CGraphSet = lst_Current.SelectedNode.Tag
            Dim NewName As String = GetGraphName("", "New Folder", "New Folder")
            If NewName = "" Or ToUpperAFT(NewName.Trim) = ToUpperAFT(NewGraph.Name.Trim) Then Exit Sub
            NewGraph.Group = NewName
            If CurrentGraphGroups.ContainsKey(NewName) Then

            Else
                CurrentGraphGroups.Add(NewName, New CGraphGroup(NewName))
            End If
            GraphStateLoadList(NewName)
        End If

    End Sub
    ''' <summary>
    ''' Creates an empty folder from the name dialog, which also reports whether the multi-scenario
    ''' option was ticked. A name already used as a folder key ends the method.
    ''' </summary>
    Friend Sub menuAddNewGroup()
        Dim MakeMultiScenario As Boolean = False
        Dim NewFolder As String = GetGraphName("", "New Folder", "New Folder", True, MakeMultiScenario)
        If NewFolder = "" Or CurrentGraphGroups.Keys.Contains(NewFolder) Then Exit Sub
        'find location of new group
        Dim newN As New TreeNode(NewFolder)
        newN.ImageIndex = 11
        newN.SelectedImageIndex = 11
        Dim inserted As Boolean = False
        ' Inserts the node before the first folder after position 0 whose text sorts later
        ' ignoring case, else appends. GraphStateLoadList then clears and rebuilds the tree from
        ' CurrentGraphGroups with its own Index-and-name ordering.
        For i As Integer = 1 To lst_Current.Nodes.Count - 1
            If (String.Compare(NewFolder.ToUpper, lst_Current.Nodes(i).Text.Trim, StringComparison.OrdinalIgnoreCase) < 0) Then
                lst_Current.Nodes.Insert(i, newN)
                inserted = True
                Exit For
            End If
        Next
        If inserted = False Then
            lst_Current.Nodes.Add(newN)
        End If

        Dim newgroup As New CGraphGroup(newN.Text)
        newgroup.MultiScenario = MakeMultiScenario
        CurrentGraphGroups.Add(newN.Text, newgroup)
        GraphStateLoadList(newN.Text)
    End Sub

    ''' <summary>
    ''' Handler for each Move To Folder button: for a selected graph it reads the target folder from
    ''' the clicked item and sets Group to it with Index 1000, so the ordered insert in
    ''' GraphStateLoadList places the graph after existing ones; the &lt;New Folder&gt; text routes
    ''' to menuNewGroup instead.
    ''' </summary>
    Friend Sub menuMoveGroup(ByVal o As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        Dim ChangeToGroup As String = CStr(e.Item.Tag)
        If lst_Current.SelectedNode Is Nothing Then
        ElseIf lst_Current.SelectedNode.Level = 1 Then
            If ChangeToGroup = "<New Folder>" Then
                menuNewGroup()
                Exit Sub
            End If
            Dim NewGraph As CGraphSet = lst_Current.SelectedNode.Tag
            NewGraph.Group = ChangeToGroup
            NewGraph.Index = 1000

            GraphStateLoadList(NewGraph.Name)
        End If
    End Sub
    ''' <summary>
    ''' Copies the selected graph into a new CGraphSet by transferring its properties, format and
    ''' scenario data. Without MultiScenarioNode the copy joins the selected node's folder; with it,
    ''' the copy goes into that node's folder at that node's Index, after checks that the source tab
    ''' is saved and its units match the folder. Any exception is swallowed.
    ''' </summary>
    Friend Sub menuDupe(Optional MultiScenarioNode As TreeNode = Nothing)
        Try
            If lst_Current.SelectedNode Is Nothing Then Exit Sub
            Dim NewGraph As New CGraphSet

            Dim OldGraph As CGraphSet
            OldGraph = lst_Current.SelectedNode.Tag
            NewGraph.SetProperties(OldGraph.GetProperties)
            NewGraph.Format.SetProperties(OldGraph.Format.GetProperties)
            NewGraph.ScenarioData.SetProperties(OldGraph.ScenarioData.GetProperties)
            NewGraph.Type = OldGraph.Type

            Dim GroupName As String = ""
            Dim groupIndex As Integer = 0

            Dim NewName As String
            If MultiScenarioNode Is Nothing Then
                NewName = GetGraphName("", OldGraph.Name, "Duplicate Graph")
            Else
                NewName = GetGraphName("", OldGraph.Name, "Add Multi-Scenario Graph")

                Dim MS_First As CGraphSet = Nothing
                Dim MS_Count As Integer = 0
                ' A graph target supplies its folder, its Index and its sibling count; a folder
                ' target supplies its name, Index 0 and its child count, with no first graph when
                ' it is empty.
                If MultiScenarioNode.Level = 1 Then
                    GroupName = CType(MultiScenarioNode.Tag, CGraphSet).Group
                    groupIndex = CType(MultiScenarioNode.Tag, CGraphSet).Index
                    MS_Count = MultiScenarioNode.Parent.Nodes.Count

                    MS_First = CType(MultiScenarioNode.Parent.Nodes(0).Tag, CGraphSet)
                Else
                    GroupName = CType(MultiScenarioNode.Tag, CGraphGroup).Name
                    groupIndex = 0
                    MS_Count = MultiScenarioNode.Nodes.Count
                    If MS_Count > 0 Then MS_First = CType(MultiScenarioNode.Nodes(0).Tag, CGraphSet)
                End If


                ' A graph whose open tab holds unsaved changes is refused, since the copy is built
                ' from the stored item rather than from the tab.
                If CBool(FormGraphTabber.GraphTabInfos.Item(lst_Current.SelectedNode.Text.Trim).Changed) Then
                    Dim msg1 As String = "The graph list item you are trying to add has changed.  Save the current graph list item before proceeding."
                    ShowMessage(msg1, MessageBoxButtons.OK, MessageBoxIcon.Warning, Me)
                    Exit Sub
                End If
                Dim msgBuilder As New System.Text.StringBuilder
                ' Units are compared only with the first graph of the target folder, X before Y,
                ' and an empty folder accepts any units. A copy in gpm into a folder whose first
                ' graph uses m3/h is rejected with both unit strings in the message.
                If MS_Count <> 0 Then
                    If Not MS_First.XUnits = NewGraph.XUnits Then
                        msgBuilder.AppendLine("You cannot add the current graph list item to the multi-scenario folder because the units are different than the existing graph items in the multi-scenario folder. ")
                        msgBuilder.AppendLine()
                        msgBuilder.Append("The current graph list item x-units of '").Append(NewGraph.XUnits).Append("' do not match the Multi-scenario folder x-units of '").Append(MS_First.XUnits).Append("'.")
                        Dim msg2 As String = msgBuilder.ToString()
                        ShowMessage(msg2, MessageBoxButtons.OK, MessageBoxIcon.Warning, Me)
                        Exit Sub
                    ElseIf Not MS_First.YUnits = NewGraph.YUnits Then
                        msgBuilder.AppendLine("You cannot add the current graph list item to the multi-scenario folder because the units are different than the existing graph items in the multi-scenario folder. ")
                        msgBuilder.AppendLine()
                        msgBuilder.Append("The current graph list item y-units of '").Append(NewGraph.YUnits).Append("' do not match the Multi-scenario folder y-units of '").Append(MS_First.YUnits).Append("'.")
                        Dim msg2 As String = msgBuilder.ToString()
                        ShowMessage(msg2, MessageBoxButtons.OK, MessageBoxIcon.Warning, Me)
                        Exit Sub
                    End If
                End If
            End If

            ' A cancelled dialog gives an empty name; a name equal to the copy's current name
            ' ignoring case also ends the method before anything is added.
            If String.IsNullOrEmpty(NewName) Or ToUpperAFT((NewName.Trim)) = ToUpperAFT(NewGraph.Name.Trim) Then Exit Sub
            NewGraph.Name = NewName

            ' The group comes from the selected node, a folder directly or a graph's parent; a
            ' multi-scenario target then overrides both Group and Index.
            If FORMMDI.GraphList.lst_Current.SelectedNode Is Nothing Then
                NewGraph.Group = ""
            Else
                If FORMMDI.GraphList.lst_Current.SelectedNode.Level = 0 Then
                    NewGraph.Group = CType(FORMMDI.GraphList.lst_Current.SelectedNode.Tag, CGraphGroup).Name
                Else
                    NewGraph.Group = CType(FORMMDI.GraphList.lst_Current.SelectedNode.Parent.Tag, CGraphGroup).Name
                End If
                If Not MultiScenarioNode Is Nothing Then
                    NewGraph.Group = GroupName
                    NewGraph.Index = groupIndex
                End If
            End If
            CurrentGraphSets.Add(NewGraph)
            GraphStateLoadList(NewName)
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Save New Graph Item
    ''' </summary>
    ''' <param name="GroupName"></param>
    ''' <param name="Name"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Function menuNew(Optional GroupName As String = "", Optional Name As String = "") As String

        ' Adds the graph shown in FORMGraph to the list and returns the saved name, or an empty
        ' string when cancelled or refused. With no GroupName the folder comes from the selection
        ' and only pump-system-curve graphs may go into a multi-scenario folder; a caller passing
        ' GroupName skips that check.
        If GroupName = "" Then
            If FORMMDI.GraphList.lst_Current.SelectedNode Is Nothing Then
                GroupName = ""
            Else
                If FORMMDI.GraphList.lst_Current.SelectedNode.Level = 0 Then
                    GroupName = CType(FORMMDI.GraphList.lst_Current.SelectedNode.Tag, CGraphGroup).Name
                Else
                    GroupName = CType(FORMMDI.GraphList.lst_Current.SelectedNode.Parent.Tag, CGraphGroup).Name
                End If
            End If
            If FORMGraph.GraphGraphset.GraphType <> GraphDataForm.formusageEnum.formusagePumpSystemCurve And
                CurrentGraphGroups(GroupName).MultiScenario Then
                Dim msg As String = "You can't save this type of graph to a Multi-Scenario Graph Folder." & vbNewLine &
                    "Please select another graph folder to save to."
                ShowMessage(msg, MessageBoxButtons.OK, MessageBoxIcon.Error, Nothing)
                menuNew = ""
                Exit Function
            End If
        End If
        ' A supplied Name is not prompted for; GetGraphName only makes it unique, so Run becomes
        ' Run (1) when Run is already a graph or folder name.
        If Name = "" Then
            Name = GetGraphName("", Name, "Add to Graph List")
        Else
            Name = GetGraphName("", Name, "Add to Graph List", False)
        End If

        If Not Name = "" Then
            Dim NewGraphSet As New CGraphSet
            NewGraphSet.Name = Name
            ' The new item takes the graph's properties and the live format of FORMGraph, and
            ' Index 99999 puts it last in its folder on the rebuild. The open graph is renamed and
            ' regrouped to match, linking its tab to the new item.
            NewGraphSet.SetProperties(FORMGraph.GraphGraphset.GetProperties)
            NewGraphSet.Format.SetProperties(FORMGraph)
            NewGraphSet.Index = 99999
            NewGraphSet.Group = GroupName
            FORMGraph.GraphGraphset.Name = NewGraphSet.Name
            FORMGraph.GraphGraphset.Group = NewGraphSet.Group
            FORMGraph.GraphGraphset.Index = 999
            CurrentGraphSets.Add(NewGraphSet)
            FormGraphTabber.SetTabStyles()
            GraphStateLoadList(NewGraphSet.Name)
            FORMMDI.GraphList.Invalidate()
            menuNew = NewGraphSet.Name
        Else
            menuNew = ""
        End If

    End Function

    ''' <summary>
    ''' Overwrites the selected graph item with the parameters held in FORMGraphData and the current
    ''' format of FORMGraph, then rebuilds the list with it reselected; folder selections are
    ''' ignored.
    ''' </summary>
    Friend Sub menuSave()
        If lst_Current.SelectedNode Is Nothing Then
        ElseIf lst_Current.SelectedNode.Level = 1 Then
            Dim NewGraphSet As CGraphSet = lst_Current.SelectedNode.Tag
            NewGraphSet.SetProperties(FORMGraphData.DataGraphSet.GetProperties)
            NewGraphSet.Format.SetProperties(FORMGraph)
            GraphStateLoadList(NewGraphSet.Name)
        End If
    End Sub
    ''' <summary>
    ''' Deletes the selected graph, after an OK/Cancel prompt when Prompt is True, or the selected
    ''' folder with all its graphs after a Yes/No prompt. Any open tab showing a deleted item gets
    ''' an empty graph-set name, detaching it from the list, and GraphPropertiesChanged is raised on
    ''' it.
    ''' </summary>
    Friend Sub menuDelete(Optional Prompt As Boolean = True)
        If lst_Current.SelectedNode Is Nothing Then
        ElseIf lst_Current.SelectedNode.Level = 1 Then
            If lst_Current.SelectedNode.Tag Is Nothing Then
            Else
                Dim NewGraphSet As CGraphSet = lst_Current.SelectedNode.Tag

                If Prompt Then
                    If MsgBox("Are you sure you want to delete Graph: '" & NewGraphSet.Name & "'?", MsgBoxStyle.OkCancel, "Delete Graph") = MsgBoxResult.Ok Then
                        CurrentGraphSets.Remove(NewGraphSet)

                        If FormGraphTabber.GraphTabInfos.ContainsKey(NewGraphSet.Name) Then
                            With CType(FormGraphTabber.GraphTabInfos.Item(NewGraphSet.Name), GraphTabber.GraphTabInfo)
                                .Graph.GraphGraphset.Name = ""
                                .Graph.GraphPropertiesChanged(.Graph.GraphGraphset)
                            End With
                        End If

                        ' Passing 0 rebuilds the list and selects the first folder.
                        GraphStateLoadList(0)
                    End If
                Else
                    CurrentGraphSets.Remove(NewGraphSet)

                    If FormGraphTabber.GraphTabInfos.ContainsKey(NewGraphSet.Name) Then
                        With CType(FormGraphTabber.GraphTabInfos.Item(NewGraphSet.Name), GraphTabber.GraphTabInfo)
                            .Graph.GraphGraphset.Name = ""
                            .Graph.GraphPropertiesChanged(.Graph.GraphGraphset)
                        End With
                    End If

                    GraphStateLoadList(0)
                End If

            End If
        ElseIf lst_Current.SelectedNode.Level = 0 Then
            If lst_Current.SelectedNode.Tag Is Nothing Then
            Else
                Dim NewGroup As CGraphGroup = lst_Current.SelectedNode.Tag


                Dim msgBuilder As New System.Text.StringBuilder
                msgBuilder.Append("Are you sure you want to delete Folder: '").Append(NewGroup.Name).AppendLine("'?")

                If lst_Current.SelectedNode.Nodes.Count > 0 Then
                    msgBuilder.AppendLine()
                    msgBuilder.Append("Note: The graphs in the folder will also be deleted.")
                End If

                Dim msg As String = msgBuilder.ToString()
                If ShowMessage(msg, MessageBoxButtons.YesNo, MessageBoxIcon.Warning, Me) = Windows.Forms.DialogResult.Yes Then
                    ' Closes the folder's open tabs without asking, discarding unsaved changes,
                    ' before its graphs are removed.
                    MenuCloseAll(False)


                    For Each node As TreeNode In lst_Current.SelectedNode.Nodes
                        CurrentGraphSets.Remove(CType(node.Tag, CGraphSet))
                        If FormGraphTabber.GraphTabInfos.ContainsKey(CType(node.Tag, CGraphSet).Name) Then
                            With CType(FormGraphTabber.GraphTabInfos.Item(CType(node.Tag, CGraphSet).Name), GraphTabber.GraphTabInfo)
                                .Graph.GraphGraphset.Name = ""
                                .Graph.GraphPropertiesChanged(.Graph.GraphGraphset)
                            End With
                        End If
                    Next

                    CurrentGraphGroups.Remove(NewGroup.Name)

                    ' A tab titled with the folder's name is detached the same way as the graph
                    ' tabs.
                    If FormGraphTabber.GraphTabInfos.ContainsKey(NewGroup.Name) Then
                        With CType(FormGraphTabber.GraphTabInfos.Item(NewGroup.Name), GraphTabber.GraphTabInfo)
                            .Graph.GraphGraphset.Name = ""
                            .Graph.GraphPropertiesChanged(.Graph.GraphGraphset)
                        End With
                    End If
                    GraphStateLoadList(0)
                End If

            End If

        End If
        ' Tab styles are refreshed on every path, including when nothing was deleted.
        FormGraphTabber.SetTabStyles()
    End Sub
    ''' <summary>
    ''' Print-previews the selected graph or every graph of the selected folder. Each graph is
    ''' rendered in a temporary tab from a copy of its stored item, captured as a PNG bitmap and
    ''' added to one AFTDiagram, and the temporary tab is closed afterwards. Page settings are
    ''' cloned from PrintPageConfigs slot 4 into the diagram and cloned back into that slot just
    ''' before Print is called.
    ''' </summary>
    Sub menuPrintAll()
        Dim OldtabName As String
        If lst_Current.SelectedNode Is Nothing Then Exit Sub
        If lst_Current.SelectedNode.Level = 1 Then
            GraphProcessStart(True)

            Dim pToPrint As New AFTDiagram
            Dim hShowdlg As New CancelForm


            Dim x, y As Integer

            x = 10
            y = 10


            FormGraphTabber.AddNewGraph(Nothing, Nothing, True)
            My.Application.DoEvents()
            ' A copy of the stored item is loaded, so rendering leaves the list entry unchanged.
            FORMGraphData.DataGraphSet = New CGraphSet(CType(lst_Current.SelectedNode.Tag, CGraphSet))
            FORMGraphData.GraphParamsLoad(FORMGraphData.DataGraphSet.GetProperties)
            FORMGraphData.ShowGraph(lst_Current.SelectedNode.Text)

            hShowdlg.Close()

            Application.DoEvents()
            Dim PrintImg As Bitmap
            PrintImg = CType(FORMGraph.GraphGetImage(Imaging.ImageFormat.Png), Bitmap)
            pToPrint.AFTCustomPrintObjects.Add(PrintImg)
            pToPrint.Margin = New System.Windows.Forms.Padding(10)
            pToPrint.AFTPageConfiguration = PrintPageConfigs(4).Clone
            pToPrint.AFTCustomPagePrinting = True

            PrintPageConfigs(4) = pToPrint.AFTPageConfiguration.Clone
            pToPrint.Print()


            FormGraphTabber.TabbedView1.Controller.Close(FORMGraph.docTabMain)
            FormGraphTabber.SetTabStyles()
            If Not OldtabName = "" Then
                FormGraphTabber.ActiveTabSet(OldtabName)
            End If
            FORMGraphData.Visible = True
            GraphProcessEnd(True)
        Else
            GraphProcessStart(True)
            FORMGraphData.Visible = False

            Dim LastDoc As DevExpress.XtraBars.Docking2010.Views.BaseDocument
            LastDoc = FormGraphTabber.AddNewGraph(Nothing, Nothing, True)
            Dim hShowdlg As New CancelForm

            Try
                Dim pToPrint As New AFTDiagram


                Dim x, y As Integer

                x = 10
                y = 10

                hShowdlg.ShowGenericMessage("Print Preview All Graphs", "Generating Graphs...", True)
                hShowdlg.Owner = Me
                Dim i As Integer = 1
                hShowdlg.Show()
                hShowdlg.Refresh()

                ' Cancel in the progress window is checked before each graph; leaving the Try
                ' skips printing, and the cleanup after it still runs.
                For Each tnode As TreeNode In lst_Current.SelectedNode.Nodes
                    If hShowdlg.DialogResult = Windows.Forms.DialogResult.Cancel Then Exit Try


                    My.Application.DoEvents()
                    ' Progress counts from 1, for example Generating Graphs...Flow (2 of 5) for
                    ' the second of five graphs.
                    hShowdlg.ShowGenericMessage("Print Preview All Graphs", "Generating Graphs..." & tnode.Text & " (" & i & " of " & lst_Current.SelectedNode.Nodes.Count & ")", True)
                    hShowdlg.TopMost = True
                    FORMGraphData.DataGraphSet = New CGraphSet(CType(tnode.Tag, CGraphSet))
                    FORMGraphData.GraphParamsLoad(FORMGraphData.DataGraphSet.GetProperties)
                    FORMGraphData.ShowGraph(tnode.Text)
                    hShowdlg.Visible = False

                    My.Application.DoEvents()


                    Dim PrintImg As Bitmap
                    PrintImg = CType(FORMGraph.GraphGetImage(Imaging.ImageFormat.Png), Bitmap)
                    pToPrint.AFTCustomPrintObjects.Add(PrintImg)
                    i += 1
                    hShowdlg.Visible = False
                Next
                pToPrint.Margin = New System.Windows.Forms.Padding(10)
                pToPrint.AFTPageConfiguration = PrintPageConfigs(4).Clone
                pToPrint.AFTCustomPagePrinting = True
                hShowdlg.Close()
                PrintPageConfigs(4) = pToPrint.AFTPageConfiguration.Clone
                pToPrint.Print()
            Catch ex As Exception
                ' Errors while generating or printing are shown to the user, then the temporary
                ' tab is closed as usual.
                ShowMessage(ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Error, Me)
            End Try
            hShowdlg.Dispose()

            FormGraphTabber.TabbedView1.Controller.Close(FORMGraph.docTabMain)
            FormGraphTabber.SetTabStyles()
            If Not OldtabName = "" Then
                FormGraphTabber.ActiveTabSet(OldtabName)
            End If
            FORMGraphData.Visible = True
            GraphProcessEnd(True)

        End If
    End Sub

    ''' <summary>
    ''' Saves one graph into a multi-scenario folder without prompting, driven by
    ''' BatchMultiScenarioGraphFolder and BatchMultiScenarioGraphName. The folder is created as
    ''' multi-scenario if missing, the named graph is rendered in a temporary tab, and menuNew adds
    ''' it to the folder; since the source name already exists, the new item gets a suffix such as
    ''' (1). Exceptions are swallowed, and the tab is closed and the output window reactivated
    ''' afterwards.
    ''' </summary>
    Friend Sub BatchMultiScenario()
        Dim OldGraphName, OldtabName As String
        OldGraphName = ""
        FORMMDI.SetActiveForm(FormGraphTabber)
        GraphProcessStart(True)
        FORMGraphData.Visible = False
        Dim LastDoc As DevExpress.XtraBars.Docking2010.Views.BaseDocument

        Dim FirstGraph As GraphForm
        Dim NewName As String
        Try

            If CurrentGraphGroups.Keys.Contains(BatchMultiScenarioGraphFolder) Then
            Else
                'create new graph folder
                Dim NewN As New TreeNode(BatchMultiScenarioGraphFolder)
                NewN.ImageIndex = 11
                NewN.SelectedImageIndex = 11
                Dim inserted As Boolean = False
                ' Same placement as in menuAddNewGroup; the rebuild that follows orders folders by
                ' its own key.
                For i As Integer = 1 To lst_Current.Nodes.Count - 1
                    If (String.Compare(BatchMultiScenarioGraphFolder.ToUpper, lst_Current.Nodes(i).Text.Trim, StringComparison.OrdinalIgnoreCase) < 0) Then
                        lst_Current.Nodes.Insert(i, NewN)
                        inserted = True
                        Exit For
                    End If
                Next
                If inserted = False Then
                    lst_Current.Nodes.Add(NewN)
                End If

                Dim newgroup As New CGraphGroup(NewN.Text)
                newgroup.MultiScenario = True
                CurrentGraphGroups.Add(NewN.Text, newgroup)
                GraphStateLoadList(NewN.Text)
            End If

            lst_Current.SelectedNode = FindTreeNodeByText(lst_Current, BatchMultiScenarioGraphFolder)
            LastDoc = FormGraphTabber.AddNewGraph(Nothing, Nothing, True)
            Dim x, y As Integer

            x = 10
            y = 10


            My.Application.DoEvents()
            ' The source graph is found by its text in the tree and a copy of it is rendered, as
            ' menuLoad does.
            Dim NewNode As TreeNode = FindTreeNodeByText(lst_Current, BatchMultiScenarioGraphName)
            FORMGraphData.DataGraphSet = New CGraphSet(CType(NewNode.Tag, CGraphSet))
            FORMGraphData.GraphParamsLoad(FORMGraphData.DataGraphSet.GetProperties)

            'show graph
            FORMGraphData.ShowGraph(BatchMultiScenarioGraphName)
            My.Application.DoEvents()

            'Save graph
            FirstGraph = FORMGraph.GetGraphs()(0)
            ' menuNew copies the rendered graph into the folder and renames FORMGraph's set to the
            ' result; an empty result means nothing was saved.
            NewName = menuNew(BatchMultiScenarioGraphFolder, BatchMultiScenarioGraphName)

            If (NewName.Trim) = "" Then
                'do nothing
            Else

                'if saved Then save the graph as a multi-scenario
                Dim OldName As String = ""

                ' The tab's first graph form takes the new name and is saved; its OriginalFormat
                ' is then set from its current format and it is saved a second time.
                FirstGraph.GraphGraphset.Name = NewName
                FirstGraph.saveGraph(OldName)


                FirstGraph.GraphGraphset.OriginalFormat = FirstGraph.GraphGraphset.Format.GetProperties

                FormGraphTabber.SetTabStyles()

                FirstGraph.saveGraph(OldName)


            End If

        Catch ex As Exception

        End Try
        FormGraphTabber.TabbedView1.Controller.Close(FORMGraph.docTabMain)
        FormGraphTabber.SetTabStyles()
        FORMGraphData.Visible = True
        GraphProcessEnd(True)
        FORMMDI.SetActiveForm(FORMOutput)
        My.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Writes a PNG image and a tab-separated text file for each graph in the first folder of the
    ''' list, named path\Prefix Graph N with N the graph's zero-based position, such as Run Graph
    ''' 0.png and Run Graph 0.txt. It stops at once if there are no graph sets, and exports nothing
    ''' unless that first folder is the unnamed one. Errors are swallowed and the temporary tab is
    ''' closed afterwards.
    ''' </summary>
    Friend Sub BatchExport(path As String, Prefix As String)
        If CurrentGraphSets.Count = 0 Then Exit Sub
        Dim OldGraphName, OldtabName, GraphDataStr As String
        GraphDataStr = ""
        FORMMDI.SetActiveForm(FormGraphTabber)
        GraphProcessStart(True)
        FORMGraphData.Visible = False
        Dim LastDoc As DevExpress.XtraBars.Docking2010.Views.BaseDocument

        LastDoc = FormGraphTabber.AddNewGraph(Nothing, Nothing, True)

        Try
            'Find starting point
            For Each tNode As TreeNode In lst_Current.Nodes
                ' Only the first top-level node is examined: it is selected when it is the unnamed
                ' folder, otherwise the Try is left before any export.
                If CType(tNode.Tag, CGraphGroup).Name.Trim = "" Then
                    'set top node to be selected
                    lst_Current.SelectedNode = tNode
                    Exit For
                Else
                    Exit Try
                End If
            Next

            Dim hShowMsgbox As New CancelForm

            Dim xs, y As Integer

            xs = 10
            y = 10

            hShowMsgbox.ShowGenericMessage("Export Graph Data and Images", "Generating Graphs...", True)
            hShowMsgbox.Owner = Me
            Dim i As Integer = 1
            hShowMsgbox.Show()
            hShowMsgbox.Refresh()

            For Each tnode As TreeNode In lst_Current.SelectedNode.Nodes

                My.Application.DoEvents()
                hShowMsgbox.ShowGenericMessage("Export Graph Data and Images", "Generating Graphs..." & tnode.Text & " (" & i & " of " & lst_Current.SelectedNode.Nodes.Count & ")", True)
                hShowMsgbox.TopMost = True
                FORMGraphData.DataGraphSet = New CGraphSet(CType(tnode.Tag, CGraphSet))
                FORMGraphData.GraphParamsLoad(FORMGraphData.DataGraphSet.GetProperties)
                FORMGraphData.ShowGraph(tnode.Text)
                hShowMsgbox.Visible = False

                My.Application.DoEvents()


                FORMGraph.GRA_Data.ExportToImage(path & "\" & Prefix & " Graph " & tnode.Index & ".png", Imaging.ImageFormat.Png)
                ' The chart's data is turned into text with a tab separator and written without
                ' appending, so an existing file of the same name is replaced.
                GraphDataStr = CStr(CopyGraphDataToStr(FORMGraph.GRA_Data, Nothing, vbTab))
                My.Computer.FileSystem.WriteAllText(path & "\" & Prefix & " Graph " & tnode.Index & ".txt", GraphDataStr, False)

                i += 1
                hShowMsgbox.Visible = False
            Next

            hShowMsgbox.Close()

        Catch ex As Exception

        End Try

        FormGraphTabber.TabbedView1.Controller.Close(FORMGraph.docTabMain)
        FormGraphTabber.SetTabStyles()
        FORMGraphData.Visible = True
        GraphProcessEnd(True)

    End Sub

    ''' <summary>
    ''' Removes every character that System.IO.Path.GetInvalidFileNameChars reports for the
    ''' platform; on Windows a/b:c becomes abc.
    ''' </summary>
    Private Function RemoveInvalidFileNameChars(ByVal Input As String) As String
        For Each c As Char In System.IO.Path.GetInvalidFileNameChars()
            Input = Input.Replace(c, "")
        Next
        Return Input
    End Function

    ''' <summary>
    ''' Closes every open tab belonging to a graph of the selected folder. The user is asked only
    ''' when Prompt is True and at least one of those tabs has unsaved changes. Returns True when
    ''' tabs were closed or none were open, and False when the user declines or any step throws,
    ''' including when nothing is selected; the load commands continue only on True.
    ''' </summary>
    Public Function MenuCloseAll(ByVal Prompt As Boolean) As Boolean
        Dim changed As Boolean
        Dim t As GraphTabber.GraphTabInfo

        Dim CloseList As New List(Of String)
        Try
            For Each node As TreeNode In lst_Current.SelectedNode.Nodes
                If FormGraphTabber.GraphTabInfos.Contains(node.Text.Trim) Then
                    CloseList.Add(node.Text)
                    If CBool(FormGraphTabber.GraphTabInfos.Item(node.Text.Trim).Changed) Then
                        changed = True
                    End If
                End If
            Next
            Dim reslt As Windows.Forms.DialogResult
            If changed And Prompt Then
                Dim msg1 As String = "This operation will reload one or more open Graphs and discard the changes for those graphs.  Do you want to proceed?"
                reslt = ShowMessage(msg1, MessageBoxButtons.YesNo, MessageBoxIcon.Warning, Me)
            Else
                reslt = Windows.Forms.DialogResult.Yes
            End If

            If reslt = Windows.Forms.DialogResult.Yes Then

                For Each tt As String In CloseList
                    t = FormGraphTabber.GraphTabInfos.Item(tt)
                    ' CloseOverride is set again before each close, so every Controller.Close call
                    ' sees it True.
                    FormGraphTabber.CloseOverride = True
                    FormGraphTabber.TabbedView1.Controller.Close(t.Tab)
                Next
                ' The first document is activated afterwards, so a tab remains active once the
                ' graph tabs are gone.
                FormGraphTabber.TabbedView1.Controller.Activate(FormGraphTabber.TabbedView1.Documents(0))
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Empties the selected folder after a Yes/No prompt: open tabs of its graphs are closed
    ''' without a second prompt, each graph is removed from CurrentGraphSets and detached from any
    ''' tab of the same name, and the folder itself is kept.
    ''' </summary>
    Public Function MenuDeleteAll() As Boolean
        Try
            Dim msg1 As String = "This operation will delete all the Graph Items in the selected Folder.  Do you want to proceed?"
            If ShowMessage(msg1, MessageBoxButtons.YesNo, MessageBoxIcon.Warning, Me) = Windows.Forms.DialogResult.Yes Then
                MenuCloseAll(False)

                Dim NewGroup As CGraphGroup = lst_Current.SelectedNode.Tag
                For Each node As TreeNode In lst_Current.SelectedNode.Nodes
                    CurrentGraphSets.Remove(CType(node.Tag, CGraphSet))
                    If FormGraphTabber.GraphTabInfos.ContainsKey(CType(node.Tag, CGraphSet).Name) Then
                        With CType(FormGraphTabber.GraphTabInfos.Item(CType(node.Tag, CGraphSet).Name), GraphTabber.GraphTabInfo)
                            .Graph.GraphGraphset.Name = ""
                            .Graph.GraphPropertiesChanged(.Graph.GraphGraphset)
                        End With
                    End If
                Next


                GraphStateLoadList(0)
            End If
        Catch ex As Exception

        End Try

    End Function
    ''' <summary>
    ''' Opens each graph of the selected folder in its own tab, loading a copy of the stored item,
    ''' and activates the last graph's tab at the end. Open tabs are closed first, and graphs whose
    ''' tab still exists are skipped.
    ''' </summary>
    Public Sub menuLoadSetsInNewTabs()
        GraphProcessStart(False)
        Dim curTabName As String
        FORMGraphData.Visible = False
        Try
            ' MenuCloseAll asks only when a tab has unsaved changes; declining leaves every tab as
            ' it was and loads nothing.
            Dim resl As Boolean = MenuCloseAll(True)
            If resl Then
                For Each tNode As TreeNode In lst_Current.SelectedNode.Nodes
                    If FormGraphTabber.GraphTabInfos.Contains(tNode.Text.Trim) Then
                    Else
                        Dim LastDoc As DevExpress.XtraBars.Docking2010.Views.BaseDocument
                        LastDoc = FormGraphTabber.AddNewGraph(Nothing, CType(tNode.Tag, CGraphSet), False)

                        FORMGraphData.DataGraphSet = New CGraphSet(CType(tNode.Tag, CGraphSet))
                        FORMGraphData.GraphParamsLoad(FORMGraphData.DataGraphSet.GetProperties)
                        FORMGraphData.ShowGraph(tNode.Text)
                        FORMGraph.GraphPropertiesChanged(FORMGraph.GraphGraphset)

                    End If
                    curTabName = tNode.Text

                Next
            End If
        Catch ex As Exception

        Finally
            GraphProcessEnd(False)
        End Try

        FormGraphTabber.SetTabStyles()
        If Not curTabName = "" Then
            FormGraphTabber.ActiveTabSet(curTabName)
        End If
        FORMGraphData.Visible = True
    End Sub
    ''' <summary>
    ''' Combines the series of every graph in a multi-scenario folder into one chart in a new tab
    ''' bound to the folder. The GraphMultiScenario dialog is seeded from the folder's workbook
    ''' path, scenario-path, colour and header options, and only OK continues. Series whose Tag
    ''' contains Efficiency go on the secondary Y axis, and the folder's format is set before
    ''' ShowData and applied after it.
    ''' </summary>
    Public Sub menuLoadMultiScenario()
        GraphProcessStart(False)
        Dim MultiCount As Integer
        Dim GR As CGraphSet
        Dim MultiNode As TreeNode
        If lst_Current.SelectedNode.Level = 0 Then
            MultiNode = lst_Current.SelectedNode
        Else
            MultiNode = lst_Current.SelectedNode.Parent
        End If
        Dim GraphData As New List(Of CGraphSet)
        ' The folder's graph sets are gathered in tree order and become the dialog's SeriesList.
        For Each tNode As TreeNode In MultiNode.Nodes
            GR = tNode.Tag
            GraphData.Add(GR)
        Next
        Dim Multigraph As New GraphMultiScenario
        Multigraph.SeriesList = GraphData
        Multigraph.txtWorkbook.Text = CType(MultiNode.Tag, CGraphGroup).ExcelPath
        Multigraph.tbShowScenarioFullPath.Checked = CType(MultiNode.Tag, CGraphGroup).ShowScenarioFullPath
        Multigraph.ShowScenarioFullPath = Multigraph.tbShowScenarioFullPath.Checked
        Multigraph.tbShowColors.Checked = CType(MultiNode.Tag, CGraphGroup).ShowColorChecks
        Multigraph.ShowColors = Multigraph.tbShowColors.Checked

        Multigraph.SortPlotsbyCurveType = Multigraph.tbSortPlotsByCurveType.Checked

        ' Without a stored workbook, the default is Export.xlsx beside the project, taken from
        ' ProjectPathName up to its last backslash.
        If Multigraph.txtWorkbook.Text = "" Then
            Multigraph.txtWorkbook.Text = ProjectPathName.Substring(0, ProjectPathName.LastIndexOf("\")) & "\Export.xlsx"
        End If
        Multigraph.chkHeaders.Checked = CType(MultiNode.Tag, CGraphGroup).ShowHeaders
        If Multigraph.ShowDialog(FORMMDI) = Windows.Forms.DialogResult.OK Then
            Dim LastDoc As DevExpress.XtraBars.Docking2010.Views.BaseDocument
            LastDoc = FormGraphTabber.AddNewGraph(CType(MultiNode.Tag, CGraphGroup), Nothing, True)
            FORMGraph.ErrorMessages.Clear()
            FORMGraphData.Visible = False
            Application.DoEvents()
            Try
                ' Sorted mode files each series under a letter picked by the first matching word
                ' in its tag from the last ' - ' onward: SYSTEM A, COMPOSITE B, CORRECTED C, 100%
                ' E, MIN F, CORRECTION G, POR H, AOR I, EFFICIENCY J, else D, including untagged
                ' series. The key is letter, running counter, then that tail, so a tag ending ' -
                ' System' first gives A 00000  - System. The first match wins, and the counter
                ' keeps keys unique.
                If Multigraph.SortPlotsbyCurveType Then
                    Dim GraphSorted As New SortedDictionary(Of String, Series)
                    Dim gName As String = ""
                    Dim gSortNum As String = "00000"
                    For Each GR In Multigraph.SeriesList
                        For Each ser As Series In GR.ScenarioData.GetAllSeries(False, True)
                            gName = ""
                            If ser.Tag Is Nothing Then
                                gName = ""
                            Else
                                gName = ser.Tag.ToString.Substring(ser.Tag.ToString.LastIndexOf(" - "))
                            End If
                            If gName.ToUpper.Contains("SYSTEM") Then
                                gName = "A " & gSortNum & " " & gName
                            ElseIf gName.ToUpper.Contains("COMPOSITE") Then
                                gName = "B " & gSortNum & " " & gName
                            ElseIf gName.ToUpper.Contains("CORRECTED") Then
                                gName = "C " & gSortNum & " " & gName
                            ElseIf gName.ToUpper.Contains("100%") Then
                                gName = "E " & gSortNum & " " & gName
                            ElseIf gName.ToUpper.Contains("MIN") Then
                                gName = "F " & gSortNum & " " & gName
                            ElseIf gName.ToUpper.Contains("CORRECTION") Then
                                gName = "G " & gSortNum & " " & gName
                            ElseIf gName.ToUpper.Contains("POR") Then
                                gName = "H " & gSortNum & " " & gName
                            ElseIf gName.ToUpper.Contains("AOR") Then
                                gName = "I " & gSortNum & " " & gName
                            ElseIf gName.ToUpper.Contains("EFFICIENCY") Then
                                gName = "J " & gSortNum & " " & gName
                            Else
                                gName = "D " & gSortNum & " " & gName
                            End If

                            GraphSorted.Add(gName, ser)
                            gSortNum = Format(CInt(gSortNum) + 1, "000000")
                        Next
                    Next
                    For Each tit As String In GraphSorted.Keys
                        FORMGraph.GRA_Data.Series.Add(GraphSorted(tit))


                        If GraphSorted(tit).Tag.ToString.Contains("Efficiency") Then
                            CType(FORMGraph.GRA_Data.Series(FORMGraph.GRA_Data.Series.Count - 1).View, SwiftPlotSeriesView).AxisY = FORMGraph.GraphAxisY2AddSwift
                        End If
                    Next

                Else
                    For Each GR In Multigraph.SeriesList
                        For Each ser As Series In GR.ScenarioData.GetAllSeries(False, True)
                            FORMGraph.GRA_Data.Series.Add(ser)


                            If ser.Tag.ToString.Contains("Efficiency") Then
                                CType(FORMGraph.GRA_Data.Series(FORMGraph.GRA_Data.Series.Count - 1).View, SwiftPlotSeriesView).AxisY = FORMGraph.GraphAxisY2AddSwift
                            End If
                        Next
                    Next

                End If


                ' NumSetTitles is resized to Count plus 2 elements and filled from index 1, so
                ' titles are one-based: series 0 goes to NumSetTitles(1).
                ReDim NumSetTitles(FORMGraph.GRA_Data.Series.Count + 1)
                For MultiCount = 1 To FORMGraph.GRA_Data.Series.Count
                    NumSetTitles(MultiCount) = CStr(FORMGraph.GRA_Data.Series(MultiCount - 1).Tag)
                Next

                FORMGraph.GraphAxisX.Title.Text = ""
                FORMGraph.GraphAxisY.Title.Text = ""
                FORMGraph.GraphAxisY2.Title.Text = ""
                FORMGraph.GraphHeader.Text = "Pump vs. System - Multi-Scenario"
                ' GR still holds the last graph from the loops above, so its flow and pressure
                ' types and its units title the axes.
                FORMGraph.GraphAxisX.Title.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, FlowParameterText(GR.FlowType, 0)) & " (" & GR.XUnits & ")"
                FORMGraph.GraphAxisY.Title.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, PressureParameterText(GR.PressureType, 2, 0, False)) & " (" & GR.YUnits & ")"
                FORMGraph.GraphAxisY2.Title.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "Efficiency")) & " (Percent)"
                FORMGraph.GraphExists = True
                FORMGraph.GraphGraphset.Format.SetProperties(CType(MultiNode.Tag, CGraphGroup).Format.GetProperties)

                FORMGraph.ShowData()

                ' The folder's saved format is applied to FORMGraph only after ShowData has drawn
                ' the series.
                CType(MultiNode.Tag, CGraphGroup).Format.ApplyProperties(FORMGraph, True)

                FORMGraph.AddPFARecords()

            Catch ex As Exception

            Finally
                GraphProcessEnd(False)
            End Try
        Else
            GraphProcessEnd(False)
        End If
        FormGraphTabber.SetTabStyles()
        FORMGraphData.Visible = True
    End Sub
    ''' <summary>
    ''' Stacks every graph of a folder in one tab. With two or more graphs, open tabs are closed
    ''' first, a new tab is bound to the folder, the first graph renders into the tab's own graph
    ''' form and each later one into a new GraphForm attached to the same tiler and document; the
    ''' stored layout is then applied and the stacked graphs formatted. An empty folder opens an
    ''' empty tab, and a single graph falls back to menuLoadSetsInNewTabs.
    ''' </summary>
    Public Sub menuLoadSetsInSameTab()

        If lst_Current.SelectedNode Is Nothing Then Exit Sub
        Dim curTreeNode As TreeNode = lst_Current.SelectedNode
        If curTreeNode.Nodes.Count >= 2 Then
            GraphProcessStart(False)
            Dim resl As Boolean = MenuCloseAll(True)
            If resl Then
                FORMMDI.displayStatus("Loading Graph...")
                Try

                    Dim LastDoc As DevExpress.XtraBars.Docking2010.Views.BaseDocument
                    LastDoc = FormGraphTabber.AddNewGraph(CType(curTreeNode.Tag, CGraphGroup), Nothing, True)
                    Dim firstGraph As Boolean = True
                    Dim i As Integer = 1
                    Dim LastTiler As GraphTilerUC
                    For Each shapeNode As TreeNode In curTreeNode.Nodes
                        ' i runs one ahead, so the status shows i - 1, for example Generating
                        ' Graph...1 of 3 - Flow for the first graph.
                        i += 1
                        FORMMDI.displayStatus("Generating Graph..." & (i - 1) & " of " & curTreeNode.Nodes.Count & " - " & shapeNode.Text)
                        If firstGraph Then
                            firstGraph = False
                        Else
                            Dim g As New GraphForm
                            If LastTiler Is Nothing Then
                                ' The tiler of the tab's first graph form is captured once and
                                ' reused for every later graph.
                                LastTiler = FORMGraph.docGraphTiler
                            End If
                            g.docGraphTiler = LastTiler


                            g.docTabMain = LastDoc
                            ' Each extra graph is loaded into the tiler with False as the second
                            ' argument, whereas menuLoadSetsInSameGraph passes True for graphs
                            ' whose X units match the first.
                            LastTiler.LoadGraph(g, False)
                            Graph.SetGraphForm(g)
                        End If
                        FORMGraphData.DataGraphSet = New CGraphSet(CType(shapeNode.Tag, CGraphSet))
                        FORMGraphData.GraphParamsLoad(FORMGraphData.DataGraphSet.GetProperties)
                        FORMGraphData.ShowGraph(shapeNode.Text)
                    Next
                Catch ex As Exception

                End Try

                ' Layout errors are caught on their own, so a failure there leaves the loaded
                ' graphs in place and the cleanup below still runs.
                Try
                    menuLoadGroupLayout()
                Catch ex As Exception

                End Try

            End If

            FORMMDI.displayStatus("")
            FORMGraphData.Visible = True
            GraphProcessEnd(False)
            Application.DoEvents()
            FORMGraph.docGraphTiler.GraphTilerMainUC1.Graph.FormatStackedGraphs()
        ElseIf curTreeNode.Nodes.Count = 0 Then
            FormGraphTabber.AddNewGraph(Nothing, Nothing, True)

        Else
            menuLoadSetsInNewTabs()
        End If

    End Sub
    ''' <summary>
    ''' Like menuLoadSetsInSameTab, but each later graph is loaded with the second LoadGraph
    ''' argument True when its XUnits equal the first graph's and False otherwise, the tiler's main
    ''' graph is made active at the end, and no stored layout is applied. A node must be selected.
    ''' </summary>
    Public Sub menuLoadSetsInSameGraph()

        Dim curTreeNode As TreeNode = lst_Current.SelectedNode

        If curTreeNode.Nodes.Count >= 2 Then
            GraphProcessStart(False)
            FORMGraphData.Visible = False
            Dim resl As Boolean = MenuCloseAll(True)
            If resl Then
                FORMMDI.displayStatus("Loading Graph...")
                Dim xunits As String
                Try

                    Dim LastDoc As DevExpress.XtraBars.Docking2010.Views.BaseDocument
                    LastDoc = FormGraphTabber.AddNewGraph(CType(curTreeNode.Tag, CGraphGroup), Nothing, True)
                    Dim firstGraph As Boolean = True
                    Dim i As Integer = 1
                    Dim LastTiler As GraphTilerUC
                    For Each shapeNode As TreeNode In curTreeNode.Nodes
                        i += 1
                        FORMMDI.displayStatus("Generating Graph..." & (i - 1) & " of " & curTreeNode.Nodes.Count & " - " & shapeNode.Text)
                        If firstGraph Then
                            firstGraph = False
                            xunits = CType(shapeNode.Tag, CGraphSet).XUnits
                        Else
                            Dim g As New GraphForm
                            If LastTiler Is Nothing Then
                                LastTiler = FORMGraph.docGraphTiler
                            End If
                            g.docGraphTiler = LastTiler
                            g.docTabMain = LastDoc
                            If CType(shapeNode.Tag, CGraphSet).XUnits = xunits Then
                                LastTiler.LoadGraph(g, True)
                            Else
                                LastTiler.LoadGraph(g, False)
                            End If

                            Graph.SetGraphForm(g)
                        End If
                        FORMGraphData.DataGraphSet = New CGraphSet(CType(shapeNode.Tag, CGraphSet))
                        FORMGraphData.GraphParamsLoad(FORMGraphData.DataGraphSet.GetProperties)
                        FORMGraphData.ShowGraph(shapeNode.Text)
                    Next
                    LastTiler.MainGraphActive(LastTiler.GraphTilerMainUC1.Graph)
                Catch ex As Exception

                End Try
                Try
                    Application.DoEvents()
                    FORMGraph.docGraphTiler.GraphTilerMainUC1.Graph.FormatStackedGraphs()
                    Application.DoEvents()
                    FORMGraph.docGraphTiler.GraphTilerMainUC1.Graph.FormatStackedGraphs()

                Catch ex As Exception

                End Try
            End If

            FORMMDI.displayStatus("")
            FORMGraphData.Visible = True

            GraphProcessEnd(False)

        ElseIf curTreeNode.Nodes.Count = 0 Then
            FormGraphTabber.AddNewGraph(Nothing, Nothing, True)

        Else
            menuLoadSetsInNewTabs()
        End If

    End Sub
    ''' <summary>
    ''' Loads the selected graph into the current tab. Items in a multi-scenario folder go through
    ''' LoadGraphData, others load a copy of the stored item with AutoRun on. A folder selection
    ''' only runs the start and end bracket, and errors are swallowed with GraphProcessEnd always
    ''' called.
    ''' </summary>
    Friend Sub menuLoad()
        Try
            If lst_Current.SelectedNode Is Nothing Then Exit Sub
            GraphProcessStart(False)
            If lst_Current.SelectedNode.Level = 1 Then


                If CType(lst_Current.SelectedNode.Parent.Tag, CGraphGroup).MultiScenario Then
                    LoadGraphData(True, False)
                Else

                    Dim GraphSet As TreeNode = lst_Current.SelectedNode
                    FORMGraphData.DataGraphSet = New CGraphSet(CType(GraphSet.Tag, CGraphSet))
                    FORMGraphData.AutoRun = True

                    FORMGraphData.GraphParamsLoad(FORMGraphData.DataGraphSet.GetProperties)
                    FORMGraphData.ShowGraph(GraphSet.Text)
                End If
            End If
        Catch ex As Exception

        Finally
            GraphProcessEnd(False)

        End Try
    End Sub
    ''' <summary>
    ''' Loads the selected graph through LoadGraphData into a new tab with AutoRun on, inside the
    ''' usual start and end bracket.
    ''' </summary>
    Friend Sub menuLoadIntoNewTab()

        Try
            GraphProcessStart(False)

            LoadGraphData(True, True)
        Catch ex As Exception

        Finally
            GraphProcessEnd(False)

        End Try

    End Sub

    Friend Sub menuGraphFormat()


    End Sub

    Friend Sub menuFormatEasy()
        FORMGraph.MenuFormatEasy()
    End Sub
    ''' <summary>
    ''' Double-click on a graph: an open tab with unsaved changes is reloaded only after the user
    ''' agrees, a tab stacked from a folder is left as is, any other open tab is reloaded in place,
    ''' and a graph with no tab opens in a new one. GraphProcessEnd runs in Finally even when no
    ''' load started.
    ''' </summary>
    Private Sub lst_Current_DoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles lst_Current.NodeMouseDoubleClick
        ' Ignored while the graph guide is being deactivated.
        If FormGraphGuide.DeActivating Then Exit Sub

        FORMMDI.DeactivateHelperForms(True)
        If lst_Current.SelectedNode Is Nothing Then Exit Sub
        prevAutoShowGuide = GuideSettings.AutoShowGraphGuide
        Try
            If lst_Current.SelectedNode.Level = 1 Then
                If FormGraphTabber.GraphTabInfos.Contains(lst_Current.SelectedNode.Text.Trim) Then
                    If CBool(FormGraphTabber.GraphTabInfos.Item(lst_Current.SelectedNode.Text.Trim).Changed) Then
                        Dim msg1 As String = "Reloading this Graph will discard your changes.  Do you want to proceed?"
                        If ShowMessage(msg1, MessageBoxButtons.YesNo, MessageBoxIcon.Warning, Me) = Windows.Forms.DialogResult.Yes Then
                            GraphProcessStart(False)
                            LoadGraphData(True, False)
                        End If
                    ElseIf CBool(FormGraphTabber.GraphTabInfos.Item(lst_Current.SelectedNode.Text.Trim).StackedFromFolder) Then

                    Else
                        GraphProcessStart(False)
                        LoadGraphData(True, False)
                    End If
                Else
                    GraphProcessStart(False)

                    LoadGraphData(True, True)
                End If
            End If
            FORMGraph.CheckChanges()
        Catch ex As Exception

        Finally
            GraphProcessEnd(False)

        End Try
    End Sub

    ''' <summary>
    ''' Right-click selects the node under the cursor if it is not already selected, refreshes the
    ''' menu and pops it up at the cursor. The PointToClient and PointToScreen calls on the same
    ''' control cancel out, so the node is found at e.Location.
    ''' </summary>
    Private Sub lst_Current_MouseDown(sender As Object, e As MouseEventArgs) Handles lst_Current.MouseDown
        Me.Focus()
        If e.Button = MouseButtons.Right Then

            If lst_Current.SelectedNode Is lst_Current.GetNodeAt(PointToScreen(PointToClient(e.Location))) Then
            Else
                lst_Current.SelectedNode = lst_Current.GetNodeAt(PointToScreen(PointToClient(e.Location)))
            End If

            If lst_Current.SelectedNode Is Nothing Then
                Exit Sub
            End If

            SetCMList()
            FORMMenus.ts_GraphListsi.ShowPopup(System.Windows.Forms.Cursor.Position)
        Else
            ' AfterSelect is not raised when the clicked node is already selected, so the
            ' selection handler is called directly to reactivate its tab.
            If lst_Current.SelectedNode Is lst_Current.GetNodeAt(PointToScreen(PointToClient(e.Location))) Then
                lst_Current_selectednodeChanged(Nothing, Nothing)
            End If
        End If
    End Sub


    ''' <summary>
    ''' Locks the application for a long graph operation: optionally shows a progress window, sets
    ''' the wait cursor, saves and switches off the guide's auto-show, disables FORMMDIControls and
    ''' both main toolbars, and blocks activation of six docked windows. Each call must be followed
    ''' by one GraphProcessEnd with the same SuppressCancelForm value, which releases all of this.
    ''' </summary>
    Public Sub GraphProcessStart(Optional SuppressCancelForm As Boolean = False)


        If SuppressCancelForm = False Then
            FormCancel = New CancelForm
            FormCancel.Show()
            FormCancel.ShowGenericMessage(AFTAppName, "Please wait...", False)
            FormCancel.BringToFront()
        End If

        Me.Cursor = Cursors.WaitCursor

        prevAutoShowGuide = GuideSettings.AutoShowGraphGuide
        GuideSettings.AutoShowGraphGuide = False


        FORMMDIControls.Enabled = False
        RENVEVIABarModule.RENVEVIABarEnable(FORMMDI.ts_Main, False)
        RENVEVIABarModule.RENVEVIABarEnable(FORMMDI.tsb_Common, False)

        FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.GRAPH_RESULTS_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.False
        FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.MODEL_DATA_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.False
        FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.OUTPUT_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.False
        FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.VISUAL_REPORT_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.False
        FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.WORKSPACE_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.False
        FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.SIZING_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.False

    End Sub

    ''' <summary>
    ''' Reverses GraphProcessStart, then refreshes the graph side of the UI: menus, the graph form
    ''' child, formatting panels, tab styles, the tiler's graphs and this list's commands. The
    ''' progress window is closed only when SuppressCancelForm is False and one exists,
    ''' activeGraphChanged runs unless suppressed, and the saved guide setting is restored last.
    ''' </summary>
    Public Sub GraphProcessEnd(Optional SuppressCancelForm As Boolean = False, Optional SuppressActiveGraphChange As Boolean = False)
        Me.Cursor = Cursors.Default


        FORMMDIControls.Enabled = True
        RENVEVIABarModule.RENVEVIABarEnable(FORMMDI.ts_Main, True)
        RENVEVIABarModule.RENVEVIABarEnable(FORMMDI.tsb_Common, True)

        FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.GRAPH_RESULTS_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.True
        FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.MODEL_DATA_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.True
        FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.OUTPUT_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.True
        FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.VISUAL_REPORT_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.True
        FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.WORKSPACE_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.True
        FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.SIZING_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.True


        ChangeMenus(4)
        SetGraphFormChild(FORMGraph)

        FORMGraphFormatting.reInitAll()
        FormGraphTabber.SetTabStyles()
        Application.DoEvents()
        ' The tiler reloads its graphs after DoEvents, and only then does SetCMList recompute the
        ' menu from the refreshed state.
        FORMGraph.docGraphTiler.LoadGraphs()
        SetCMList()

        If SuppressCancelForm = False Then
            If FormCancel Is Nothing Then

            Else
                FormCancel.Close()

            End If
        End If
        If SuppressActiveGraphChange = False Then

            FormGraphTabber.activeGraphChanged(FORMGraph)

        End If

        GuideSettings.AutoShowGraphGuide = prevAutoShowGuide
    End Sub

    ''' <summary>
    ''' Applies fonts, docks the graph-list toolbar, takes the window icon from a menu item's image,
    ''' and fills the tree with nothing selected; a failure while filling is ignored.
    ''' </summary>
    Private Sub GraphListUC_Load(sender As Object, e As EventArgs) Handles Me.Load
        SetFonts(Me)
        AddToolBar(Me.StandaloneBarDockControl1, FORMMenus.tsb_GraphList)

        Dim ico As New Bitmap(FORMMenus.tb_GR_FormatDetail.Image)
        Me.Icon = System.Drawing.Icon.FromHandle(ico.GetHicon)

        Try
            FORMMDI.GraphList.GraphStateLoadList(-1)

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Asks for a name through NameForm, or uses suggestname directly when prompt is False, and
    ''' returns it made unique against every graph and folder name compared through ToUpperAFT, with
    ''' the unnamed folder counted by its DisplayName. With Flow and Flow (1) taken, Flow becomes
    ''' Flow (2). Cancel returns an empty string, and MakeMultiScenario receives the dialog's
    ''' checkbox state.
    ''' </summary>
    Friend Function GetGraphName(oldname As String, suggestname As String, Title As String,
                                 Optional prompt As Boolean = True, Optional ByRef MakeMultiScenario As Boolean = False) As String

        Dim Count As Integer
        Dim appnumber As Integer
        Dim NewName As String = ""
        Dim NewNameTrim As String

        Dim exists As Boolean
        Dim frm As New NameForm
        Dim response As DialogResult
        Dim addS As String = ""
        Dim st As String
        Dim NewList As New List(Of String)
        For Each graph As CGraphSet In CurrentGraphSets
            NewList.Add(ToUpperAFT(graph.Name))
        Next
        For Each grp As String In CurrentGraphGroups.Keys
            If grp = "" Then
                NewList.Add(ToUpperAFT(CurrentGraphGroups(grp).DisplayName))
            Else
                NewList.Add(ToUpperAFT(grp))
            End If

        Next
        If prompt Then


            With frm
                .Text = Title
                .LBL_Header.Text = Title & " Name:"
                .TXT_Name.Text = suggestname
                ' The multi-scenario checkbox appears only in the New Folder dialog and only for
                ' app numbers 1 or 6; its caption and the dialog width depend on
                ' EnableMisaVoFeatures and the app number, and OK and Cancel are placed 8 pixels
                ' either side of the panel's middle.
                If Title = "New Folder" Then
                    appnumber = GetAppNumber("")
                    If appnumber = 1 Or appnumber = 6 Then
                        .chkOption.Visible = True
                        If EnableMisaVoFeatures Then
                            .chkOption.Text = "Make Multi-Scenario Graph Folder"
                        Else
                            If GetAppNumber("") = 1 Then
                                .chkOption.Text = "Make Multi-Scenario Pump vs. System Folder"
                                .Width = 300
                            Else
                                .chkOption.Text = "Make Multi-Scenario Compressor/Fan vs. System Folder"
                                .Width = 350
                            End If
                        End If

                        .BTN_Cancel.Left = .pnlOK.Width / 2 + 8
                        .BTN_OK.Left = .pnlOK.Width / 2 - .BTN_OK.Width - 8
                    End If
                End If
                response = .ShowDialog
                MakeMultiScenario = .chkOption.Checked
                If response = Windows.Forms.DialogResult.OK Then
                    NewNameTrim = .TXT_Name.Text.Trim
                Else
                    GetGraphName = ""
                    Exit Function
                End If
            End With
            frm.Close()
        Else

            NewNameTrim = suggestname

        End If

        'Test for Unique first
        If NewNameTrim.Trim = "" Or ToUpperAFT(NewNameTrim).Trim = ToUpperAFT(oldname).Trim Then
            ' An empty name, or one equal to oldname ignoring case, is returned without the
            ' uniqueness search, so keeping an item's own name is never reported as a clash.
            GetGraphName = NewNameTrim
            Exit Function
        End If
        ' Line breaks become spaces first; the loop then tries the name, name (1), name (2) and so
        ' on, and stops at the first candidate not in the list.
        Count = 0

        NewNameTrim = NewNameTrim.Replace(vbNewLine, " ")
        Do Until exists

            st = NewNameTrim & addS
            exists = True

            If NewList.Contains(ToUpperAFT(st)) Then
                exists = False
                Count = Count + 1
                addS = " (" & Count.ToString & ")"
            End If
            NewName = st
        Loop
        GetGraphName = NewName
    End Function

    ''' <summary>
    ''' Loads the selected graph item, which must be a graph node since its parent folder is read.
    ''' When NewTab is True a new tab bound to the item opens first. Items of a multi-scenario
    ''' folder are drawn directly from their stored scenario series; frequency graphs are refused
    ''' with a message; any other item is loaded into FORMGraphData from a copy and drawn only when
    ''' AutoRun is True.
    ''' </summary>
    Public Sub LoadGraphData(AutoRun As Boolean, NewTab As Boolean)
        Dim LastDoc As DevExpress.XtraBars.Docking2010.Views.BaseDocument
        If NewTab Then LastDoc = FormGraphTabber.AddNewGraph(Nothing, CType(lst_Current.SelectedNode.Tag, CGraphSet), True)

        Dim GraphSet As TreeNode = lst_Current.SelectedNode
        If CType(GraphSet.Parent.Tag, CGraphGroup).MultiScenario Then
            Dim NewGraphSet As CGraphSet = CType(lst_Current.SelectedNode.Tag, CGraphSet)
            Dim ParentNode As TreeNode = GraphSet.Parent

            Dim GraphData As New List(Of CGraphSet)
            GraphData.Add(NewGraphSet)

            FORMGraph.ErrorMessages.Clear()
            Application.DoEvents()
            FORMGraph.clear(False)
            Dim MultiCount As Integer
            Try
                For Each NewGraphSet In GraphData

                    ' Only this item's series are added, with GetAllSeries called as True, False
                    ' rather than the False, True used for a whole folder in
                    ' menuLoadMultiScenario; series tagged Efficiency go on the secondary Y axis.
                    For Each ser As Series In NewGraphSet.ScenarioData.GetAllSeries(True, False)
                        FORMGraph.GRA_Data.Series.Add(ser)


                        If ser.Tag.ToString.Contains("Efficiency") Then
                            CType(FORMGraph.GRA_Data.Series(FORMGraph.GRA_Data.Series.Count - 1).View, SwiftPlotSeriesView).AxisY = FORMGraph.GraphAxisY2AddSwift
                        End If
                    Next
                Next

                ReDim NumSetTitles(FORMGraph.GRA_Data.Series.Count + 1)
                For MultiCount = 1 To FORMGraph.GRA_Data.Series.Count
                    NumSetTitles(MultiCount) = CStr(FORMGraph.GRA_Data.Series(MultiCount - 1).Tag)
                Next

                FORMGraph.GraphAxisX.Title.Text = ""
                FORMGraph.GraphAxisY.Title.Text = ""
                FORMGraph.GraphAxisY2.Title.Text = ""
                FORMGraph.GraphHeader.Text = "Pump vs. System - Multi-Scenario"
                FORMGraph.GraphAxisX.Title.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, FlowParameterText(NewGraphSet.FlowType, 0)) & " (" & NewGraphSet.XUnits & ")"
                FORMGraph.GraphAxisY.Title.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, PressureParameterText(NewGraphSet.PressureType, 2, 0, False)) & " (" & NewGraphSet.YUnits & ")"
                FORMGraph.GraphExists = True
                ' The folder's format is set before ShowData and the item's own format after it,
                ' then applied to FORMGraph, so the item's format is the one left set and applied.
                FORMGraph.GraphGraphset.Format.SetProperties(CType(ParentNode.Tag, CGraphGroup).Format.GetProperties)

                FORMGraph.ShowData()

                FORMGraph.GraphGraphset.Format.SetProperties(NewGraphSet.Format.GetProperties)

                NewGraphSet.Format.ApplyProperties(FORMGraph, True)

                FORMGraph.AddPFARecords()

            Catch ex As Exception
            Finally
            End Try
        ElseIf CType(GraphSet.Tag, CGraphSet).GraphType = GraphDataForm.formusageEnum.formusagePFA Then

            ShowMessage("The Viewer does not support showing Frequency Graphs.", MessageBoxButtons.OK, MessageBoxIcon.Warning, Nothing)

        Else
            FORMGraphData.DataGraphSet = New CGraphSet(CType(GraphSet.Tag, CGraphSet))
            FORMGraphData.AutoRun = AutoRun
            If AutoRun Then
                FORMGraphData.GraphParamsLoad(FORMGraphData.DataGraphSet.GetProperties)
                FORMGraphData.ShowGraph(GraphSet.Text)
                FORMGraphFormatting.reInit()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Toggles the data panel of FORMGraph: the button's checked and pressed states, the panel, its
    ''' splitter and the data list all follow the new checked value, and the data-point list is
    ''' refreshed.
    ''' </summary>
    Friend Sub menuShowHideData()
        FORMGraph.tb_gr_ShowData.Checked = Not FORMGraph.tb_gr_ShowData.Checked
        FORMGraph.tb_gr_ShowData.Pressed = FORMGraph.tb_gr_ShowData.Checked
        FORMGraph.panelData.Visible = FORMGraph.tb_gr_ShowData.Checked
        FORMGraph.Splitter2.Visible = FORMGraph.tb_gr_ShowData.Checked
        FORMGraph.lstData.Visible = FORMGraph.tb_gr_ShowData.Checked
        FORMGraph.ShowDataPointData(True)

        FORMGraph.Splitter2.BringToFront()
        FORMGraph.Splitter2.BackColor = System.Drawing.SystemColors.Control
    End Sub

    ''' <summary>
    ''' The list is usable only while OutputData reports output; its enabled state is recomputed
    ''' each time visibility changes.
    ''' </summary>
    Private Sub GraphListUC_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        If OutputData.IsThereOutput Then
            Me.Enabled = True
        Else
            Me.Enabled = False
        End If
    End Sub


    Private Sub lst_Current_BeforeCollapse(sender As Object, e As TreeViewCancelEventArgs) Handles lst_Current.BeforeCollapse

    End Sub

    Private Sub lst_Current_BeforeExpand(sender As Object, e As TreeViewCancelEventArgs) Handles lst_Current.BeforeExpand

    End Sub

    ''' <summary>
    ''' Only graph nodes start a drag; folders are moved through the menu commands instead.
    ''' </summary>
    Private Sub lst_current_ItemDrag(sender As Object, e As ItemDragEventArgs) Handles lst_Current.ItemDrag

        If TypeOf e.Item Is TreeNode AndAlso DirectCast(e.Item, TreeNode).Level = 1 Then

            Me.DoDragDrop(e.Item, DragDropEffects.Move)

        End If

    End Sub

    ''' <summary>
    ''' Completes a drag. The target is the node DragOver selected, not the drop point. Dropping an
    ''' ordinary graph onto a multi-scenario folder or one of its graphs copies it through menuDupe;
    ''' other drops move the node to the top of a target folder or just after a target graph, write
    ''' positions back and rebuild the list with the dragged node selected.
    ''' </summary>
    Private Sub lst_current_DragDrop(sender As Object, e As DragEventArgs) Handles lst_Current.DragDrop


        ' Check for the custom element of type TreeNode.
        If Not (e.Data.GetDataPresent("System.Windows.Forms.TreeNode", True)) Then
            Return
        End If
        ' Get the TreeNode being dragged.
        Dim draggedNode As TreeNode =
            CType(e.Data.GetData("System.Windows.Forms.TreeNode"), TreeNode)
        ' Get target node.
        Dim targetNode As TreeNode = lst_Current.SelectedNode

        If targetNode Is Nothing Then
            Return
        ElseIf targetNode.Text = draggedNode.Text Then
            Return
        ElseIf targetNode.Level = 0 Then
            If CType(targetNode.Tag, CGraphGroup).MultiScenario Then
                If CType(draggedNode.Parent.Tag, CGraphGroup).MultiScenario Then

                Else
                    lst_Current.SelectedNode = draggedNode
                    menuDupe(targetNode)
                    Return

                End If

            End If

        Else

            If CType(targetNode.Parent.Tag, CGraphGroup).MultiScenario Then
                If CType(draggedNode.Parent.Tag, CGraphGroup).MultiScenario Then

                Else
                    lst_Current.SelectedNode = draggedNode
                    menuDupe(targetNode)
                    Return

                End If

            End If
        End If

        draggedNode.Remove()

        If targetNode Is Nothing Then
            lst_Current.Nodes.Add(draggedNode)

        ElseIf targetNode.Level = 0 Then


            targetNode.Nodes.Insert(0, draggedNode)
        Else

            targetNode.Parent.Nodes.Insert(targetNode.Index + 1, draggedNode)

        End If
        draggedNode.EnsureVisible()
        SetGroupsAndIndexes()
        GraphStateLoadList(draggedNode.Text)
    End Sub

    ''' <summary>
    ''' Sets the drop effect while dragging. MultiScenarioAllowDrop decides first; otherwise the
    ''' node under the cursor is selected, which is how DragDrop learns its target, and a drop onto
    ''' the dragged node is refused.
    ''' </summary>
    Private Sub lst_current_DragOver(sender As Object, e As DragEventArgs) Handles lst_Current.DragOver
        If Not (e.Data.GetDataPresent("System.Windows.Forms.TreeNode", True)) Then
            Return
        End If
        Dim target As TreeView = CType(sender, TreeView)
        ' Determine whether dragged item can be dropped here.
        Dim pt As Point = target.PointToClient(New Point(e.X, e.Y))
        Dim targetNode As TreeNode = lst_Current.GetNodeAt(pt)

        ' Get the node being dragged.
        Dim draggedNode As TreeNode =
            CType(e.Data.GetData("System.Windows.Forms.TreeNode"), TreeNode)

        If Not MultiScenarioAllowDrop(draggedNode, targetNode) Then
            e.Effect = DragDropEffects.None
            Exit Sub
        End If


        ' Select the node under the mouse cursor.
        If Not (lst_Current Is targetNode) Then
            lst_Current.SelectedNode = targetNode

            ' Can't drop onto the node being dragged or it's descendants.
            While (Not targetNode Is Nothing)
                ' Walking up from the target refuses a drop onto the dragged node or anything
                ' beneath it; graph nodes have no children here, so in practice only the node
                ' itself matches.
                If targetNode Is draggedNode Then
                    e.Effect = DragDropEffects.None
                    Exit Sub
                End If
                targetNode = targetNode.Parent
            End While
        End If

        ' Selected node is ok to drop onto.
        e.Effect = DragDropEffects.Move

    End Sub
    ''' <summary>
    ''' Decides whether a dragged node may land on a target. Nothing for either gives False and a
    ''' dragged folder gives True. A graph from a multi-scenario folder may land only in a
    ''' multi-scenario folder; an ordinary graph may land in one only if it is a pump-system-curve
    ''' graph with an open tab, and otherwise only in ordinary folders. So an open pump-system graph
    ''' may go onto a multi-scenario folder, but a closed one may not.
    ''' </summary>
    Public Function MultiScenarioAllowDrop(ByVal dragnode As TreeNode, ByVal targetNode As TreeNode) As Boolean
        If dragnode Is Nothing Or targetNode Is Nothing Then Return False
        Dim targetIsMulti, draggedIsMulti As Boolean

        If targetNode.Level = 0 Then
            targetIsMulti = CType(targetNode.Tag, CGraphGroup).MultiScenario
        Else
            targetIsMulti = CType(targetNode.Parent.Tag, CGraphGroup).MultiScenario
        End If
        If dragnode.Level = 0 Then
            Return True
        End If

        draggedIsMulti = CType(dragnode.Parent.Tag, CGraphGroup).MultiScenario
        If draggedIsMulti Then
        ElseIf targetIsMulti Then
            If CType(dragnode.Tag, CGraphSet).GraphType = GraphDataForm.formusageEnum.formusagePumpSystemCurve AndAlso
                    FormGraphTabber.GraphTabInfos.Contains(dragnode.Text.Trim) Then

                draggedIsMulti = True

            End If
        End If

        If draggedIsMulti Then
            If targetIsMulti Then
                Return True
            Else
                Return False
            End If
        ElseIf targetIsMulti Then
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' On entry a drag is accepted only over a graph node; over a folder or empty space the effect
    ''' starts as None until DragOver recomputes it.
    ''' </summary>
    Private Sub lst_current_DragEnter(sender As Object, e As DragEventArgs) Handles lst_Current.DragEnter
        ' Check whether we are about to drag a treenode.
        If e.Data.GetDataPresent("System.Windows.Forms.TreeNode", True) Then
            Dim target As TreeView = CType(sender, TreeView)
            ' Determine whether dragged item can be dropped here.
            Dim pt As Point = target.PointToClient(New Point(e.X, e.Y))
            Dim targetNode As TreeNode = lst_Current.GetNodeAt(pt)

            ' Can't drop onto parent groups and can't drop outside a group.
            If targetNode Is Nothing Then
                e.Effect = DragDropEffects.None
            ElseIf Not targetNode.Level = 1 Then
                e.Effect = DragDropEffects.None

            Else
                ' Selected node is ok to drop onto.
                e.Effect = DragDropEffects.Move
            End If
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub


    ''' <summary>
    ''' Owner-draws each node: it picks the icon from state offsets and the colours from the tab
    ''' state, then paints the name and, for graphs in a multi-scenario folder, the scenario name in
    ''' parentheses after it.
    ''' </summary>
    Private Sub lst_Current_DrawNode(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawTreeNodeEventArgs) Handles lst_Current.DrawNode

        Dim curnode As TreeNode = e.Node
        Dim Background As Color = Color.White
        Dim Foreground As Color = Color.Black
        Dim HistoryFore As Color = Color.White
        Dim SetCount As String = ""
        Dim isSel As Boolean
        Dim icountnum As Integer

        If Object.ReferenceEquals(curnode, lst_Current.SelectedNode) Then
            isSel = True
        End If

        ' Graph node: the scenario name and the full-path tooltip come from its scenario data, and
        ' the name suffix is dropped outside multi-scenario folders. Graphs with more than one
        ' scenario add GraphIconsMultiScenario to the icon index.
        If curnode.Level = 1 Then
            SetCount = CType(curnode.Tag, CGraphSet).ScenarioData.ScenarioName
            curnode.ToolTipText = CType(curnode.Tag, CGraphSet).ScenarioData.ScenarioFullPath
            If CType(curnode.Tag, CGraphSet).Scenarios.Count > 1 Then
                icountnum = GraphIconsMultiScenario
            Else
                icountnum = 0
            End If

            If CType(curnode.Parent.Tag, CGraphGroup).MultiScenario Then

            Else
                SetCount = ""
            End If


            ' Icon index is GraphType plus a state offset plus the multi-scenario offset:
            ' GraphIconsChanged for an open tab with unsaved changes, GraphIconsloaded for an open
            ' tab, GraphIconsUnloaded for no tab. Each index is compared first so it is reassigned
            ' only when it differs.
            If FormGraphTabber.GraphTabInfos.Contains(curnode.Text.Trim) Then
                If CBool(FormGraphTabber.GraphTabInfos.Item(curnode.Text.Trim).Changed) Then

                    If curnode.ImageIndex <> CInt(CType(curnode.Tag, CGraphSet).GraphType) + GraphIconsChanged + icountnum Then curnode.ImageIndex = CInt(CType(curnode.Tag, CGraphSet).GraphType) + GraphIconsChanged + icountnum
                    If curnode.SelectedImageIndex <> CInt(CType(curnode.Tag, CGraphSet).GraphType) + GraphIconsChanged + icountnum Then curnode.SelectedImageIndex = CInt(CType(curnode.Tag, CGraphSet).GraphType) + GraphIconsChanged + icountnum
                Else

                    If curnode.ImageIndex <> CInt(CType(curnode.Tag, CGraphSet).GraphType) + GraphIconsloaded + icountnum Then curnode.ImageIndex = CInt(CType(curnode.Tag, CGraphSet).GraphType) + GraphIconsloaded + icountnum
                    If curnode.SelectedImageIndex <> CInt(CType(curnode.Tag, CGraphSet).GraphType) + GraphIconsloaded + icountnum Then curnode.SelectedImageIndex = CInt(CType(curnode.Tag, CGraphSet).GraphType) + GraphIconsloaded + icountnum
                End If
                ' The active tab's graph uses GraphHighlightcolorEdit when changed and
                ' GraphHighlightcolor otherwise; a selected graph in a focused list also uses
                ' GraphHighlightcolor.
                If CBool(FormGraphTabber.GraphTabInfos.Item(curnode.Text.Trim).Active) Then
                    If CBool(FormGraphTabber.GraphTabInfos.Item(curnode.Text.Trim).Changed) Then
                        Background = GraphHighlightcolorEdit
                        Foreground = Color.White
                    Else
                        Background = GraphHighlightcolor
                        Foreground = Color.White
                    End If
                ElseIf isSel And lst_Current.Focused Then

                    Background = GraphHighlightcolor
                    Foreground = Color.White
                Else
                    Background = Color.White
                    Foreground = Color.Black
                End If

            Else

                If curnode.ImageIndex <> CInt(CType(curnode.Tag, CGraphSet).GraphType) + GraphIconsUnloaded + icountnum Then curnode.ImageIndex = CInt(CType(curnode.Tag, CGraphSet).GraphType) + GraphIconsUnloaded + icountnum
                If curnode.SelectedImageIndex <> CInt(CType(curnode.Tag, CGraphSet).GraphType) + GraphIconsUnloaded + icountnum Then curnode.SelectedImageIndex = CInt(CType(curnode.Tag, CGraphSet).GraphType) + GraphIconsUnloaded + icountnum
                ' A selected graph without a tab is grey: Gainsboro when the list is unfocused and
                ' FORMGraph's graph has no name, DarkGray otherwise.
                If isSel Then
                    If FORMGraph.GraphGraphset.Name = "" And Not lst_Current.Focused Then
                        Background = Color.Gainsboro
                        Foreground = Color.Black
                    Else
                        Background = Color.DarkGray
                        Foreground = Color.White
                    End If
                Else
                    Background = Color.White
                    Foreground = Color.Black
                End If
            End If
        Else
            ' Folder icon is 11 plus GraphIconsChanged for multi-scenario folders and 11 plus
            ' GraphIconsloaded for others.
            If CType(curnode.Tag, CGraphGroup).MultiScenario Then
                If curnode.ImageIndex <> 11 + GraphIconsChanged Then curnode.ImageIndex = 11 + GraphIconsChanged
                If curnode.SelectedImageIndex <> 11 + GraphIconsChanged Then curnode.SelectedImageIndex = 11 + GraphIconsChanged
            Else
                If curnode.ImageIndex <> 11 + GraphIconsloaded Then curnode.ImageIndex = 11 + GraphIconsloaded
                If curnode.SelectedImageIndex <> 11 + GraphIconsloaded Then curnode.SelectedImageIndex = 11 + GraphIconsloaded
            End If
            If isSel Then
                Background = Color.DarkGray
                Foreground = Color.White
            Else
                Background = Color.White
                Foreground = Color.Black
            End If
        End If

        ' The suffix colour contrasts with the text: Firebrick beside black text, MistyRose beside
        ' white.
        If Foreground.Equals(Color.Black) Then
            HistoryFore = Color.Firebrick
        Else
            HistoryFore = Color.MistyRose

        End If
        If Not SetCount = "" Then SetCount = " (" & SetCount & ")"


        ' The width of name plus suffix sizes the filled area; the width of the name alone
        ' positions the suffix.
        Dim TextSize As SizeF = e.Graphics.MeasureString((e.Node.Text & SetCount), lst_Current.Font)

        Dim TextSize2 As SizeF = e.Graphics.MeasureString(e.Node.Text, lst_Current.Font)

        ' Highlighted nodes keep a white fill with black text and get a 2-pixel border in the
        ' highlight colour that starts 19 pixels left of the text bounds.
        If Background.Equals(GraphHighlightcolor) Or Background.Equals(GraphHighlightcolorEdit) Or Background.Equals(Color.Green) Then
            e.Graphics.FillRectangle(Brushes.White, e.Node.Bounds.Left, e.Node.Bounds.Top, TextSize.Width, e.Bounds.Height)
            Dim myPen As New Pen(Background, 2)
            e.Graphics.DrawRectangle(myPen, e.Node.Bounds.Left - 19, e.Node.Bounds.Top + 1, TextSize.Width + 19, e.Bounds.Height - 2)
            myPen.Dispose()
            e.Graphics.DrawString(e.Node.Text, lst_Current.Font, Brushes.Black, e.Node.Bounds.Left, e.Node.Bounds.Top + 2)
            If Not SetCount = "" Then

                e.Graphics.DrawString((SetCount), lst_Current.Font, Brushes.Firebrick, e.Node.Bounds.Left + TextSize2.Width, e.Node.Bounds.Top + 2)

            End If

        Else
            ' Other nodes are filled with the chosen background and drawn in the chosen colours;
            ' the Using block disposes all three brushes.
            Using BackBrush As New SolidBrush(Background), ForeBrush As New SolidBrush(Foreground), HistoryBrush As New SolidBrush(HistoryFore)
                e.Graphics.FillRectangle(BackBrush, e.Node.Bounds.Left, e.Node.Bounds.Top, TextSize.Width, e.Bounds.Height)
                e.Graphics.DrawString(e.Node.Text, lst_Current.Font, ForeBrush, e.Node.Bounds.Left, e.Node.Bounds.Top + 2)
                If Not SetCount = "" Then

                    e.Graphics.DrawString((SetCount), lst_Current.Font, HistoryBrush, e.Node.Bounds.Left + TextSize2.Width, e.Node.Bounds.Top + 2)
                End If
            End Using
        End If

    End Sub
    ''' <summary>
    ''' Builds a new graph from items selected in the workspace and shows it in a new tab. The
    ''' clicked item's UserData picks the kind (4 profile, 2 transient pipe, 3 transient junction)
    ''' and its ImageIndex the output parameter. A progress window stays up throughout, and the
    ''' guide's auto-show setting is restored in Finally, even after an early exit.
    ''' </summary>
    Friend Sub CreateGraphFromWorkspace(ByVal o As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        Dim OldAutoGuide As Boolean = GuideSettings.AutoShowGraphGuide
        GuideSettings.AutoShowGraphGuide = False
        Dim S As New CGraphSet
        Dim GraphName As String = ""


        Dim cfrm As New CancelForm
        cfrm.TopMost = True
        cfrm.Show()
        cfrm.ShowGenericMessage(AFTAppName, "Generating Graph from Workspace...", False)
        cfrm.Refresh()
        Try

            Select Case CInt(CType(e.Item, AFTBarItem).UserData)
                Case 4
                    S.GraphType = GraphDataForm.formusageEnum.formusageGraphProfile
                    S.Parameters.Add(e.Item.ImageIndex)
                    Dim NewParams As New GraphMultiParms
                    If FORMMDI.AnalysisType = GlobalMod.analysisTypeEnum.analysisTypeTransientWH Then
                        GraphName = LanguageObj.GetLangString(LangGroupEnum.langgroupPIPE_TRANS_INFO, PipeTransOutputParams(e.Item.ImageIndex).OutputCtrlName)
                        NewParams.Y1 = e.Item.ImageIndex
                        NewParams.Y1DesignAlerts = False
                        NewParams.Y1Maximum = True
                        NewParams.Y1Minimum = True
                        ' For names containing VAPOR the minimum curve is left off.
                        If ToUpperAFT(GraphName).Contains("VAPOR") Then
                            NewParams.Y1Minimum = False
                        End If
                        NewParams.Y1Show = True
                        NewParams.Y1SteadyState = False
                        NewParams.Y1Units = ParameterData.PreferredUnits(PipeTransOutputParams(e.Item.ImageIndex).UnitType)
                        S.Multiparams.Add(NewParams)
                        S.XUnits = ParameterData.PreferredUnits(0)
                        GraphName = "Profile - Max/Min - " & GraphName
                    Else
                        GraphName = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, PipeProfileParameters(e.Item.ImageIndex).Description)
                        NewParams.Y1 = e.Item.ImageIndex
                        NewParams.Y1DesignAlerts = False
                        NewParams.Y1Maximum = False
                        NewParams.Y1Minimum = False
                        NewParams.Y1Show = True
                        NewParams.Y1SteadyState = True
                        ' Y1Units is set only when the pipe output type has a non-negative unit
                        ' type; otherwise it keeps its default.
                        Dim pitmnum As Integer = PipeOutputParams(PipeProfileParameters(e.Item.ImageIndex).InletPipeOutputType).UnitType
                        If pitmnum >= 0 Then
                            NewParams.Y1Units = ParameterData.PreferredUnits(pitmnum)
                        End If

                        S.Multiparams.Add(NewParams)
                        S.XUnits = ParameterData.PreferredUnits(0)
                        GraphName = "Profile - " & GraphName
                    End If

                    ' Tag value 0 is skipped in every selection list.
                    For Each it As Integer In SelectedWSPipeInletTags
                        If it = 0 Then Continue For
                        S.List1.Add(it.ToString)
                    Next
                    S.ShowMaxMin = 1
                    S.ShowAnimationUsing = 0
                Case 2
                    S.GraphType = GraphDataForm.formusageEnum.formusageTransientWHPipeData
                    S.Parameters.Add(e.Item.ImageIndex)
                    Dim NewParams As New GraphMultiParms
                    If FORMMDI.AnalysisType = GlobalMod.analysisTypeEnum.analysisTypeTransientWH Then
                        GraphName = LanguageObj.GetLangString(LangGroupEnum.langgroupPIPE_TRANS_INFO, PipeTransOutputParams(e.Item.ImageIndex).OutputCtrlName)
                        NewParams.Y1 = e.Item.ImageIndex
                        NewParams.Y1DesignAlerts = False
                        NewParams.Y1Maximum = True
                        NewParams.Y1Minimum = True
                        NewParams.Y1Show = True
                        NewParams.Y1SteadyState = False
                        NewParams.Y1Units = ParameterData.PreferredUnits(PipeTransOutputParams(e.Item.ImageIndex).UnitType)
                        S.Multiparams.Add(NewParams)
                        S.XUnits = ParameterData.PreferredUnits(24)
                    Else
                        GraphName = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, PipeProfileParameters(e.Item.ImageIndex).Description)
                    End If
                    GraphName = "Transient Pipe - " & GraphName

                    ' Keys are the tag padded to six digits plus A for inlet or B for outlet, so
                    ' items sort by tag with each pipe's inlet before its outlet: tag 12 gives
                    ' 000012A mapping to pi000012 and 000012B mapping to pe000012. A caption with
                    ' AND or INLET adds inlets, one with AND or OUTLET adds outlets, and one with
                    ' neither INLET nor OUTLET adds both.
                    Dim ItemList As New SortedDictionary(Of String, String)
                    If e.Item.Caption.ToUpper.Contains("AND") Or e.Item.Caption.ToUpper.Contains("INLET") Then
                        For Each it As Integer In SelectedWSPipeInletTags
                            If it = 0 Then Continue For
                            ItemList.Add(Format(it, "000000") & "A", "pi" & Format(it, "000000"))
                        Next
                    End If
                    If e.Item.Caption.ToUpper.Contains("AND") Or e.Item.Caption.ToUpper.Contains("OUTLET") Then
                        For Each it As Integer In SelectedWSPipeOutletTags
                            If it = 0 Then Continue For
                            ItemList.Add(Format(it, "000000") & "B", "pe" & Format(it, "000000"))
                        Next
                    End If
                    If Not e.Item.Caption.ToUpper.Contains("INLET") And Not e.Item.Caption.ToUpper.Contains("OUTLET") Then
                        For Each it As Integer In SelectedWSPipeInletTags
                            If it = 0 Then Continue For
                            ItemList.Add(Format(it, "000000") & "A", "pi" & Format(it, "000000"))
                        Next
                        For Each it As Integer In SelectedWSPipeOutletTags
                            If it = 0 Then Continue For
                            ItemList.Add(Format(it, "000000") & "B", "pe" & Format(it, "000000"))
                        Next
                    End If
                    For Each it As String In ItemList.Values

                        S.List1.Add(it)
                    Next
                Case 3
                    S.GraphType = GraphDataForm.formusageEnum.formusageTransientWHJctData
                    S.Parameters.Add(e.Item.ImageIndex)
                    GraphName = LanguageObj.GetLangString(LangGroupEnum.langgroupJCT_TRANS_INFO, JctTransGraphOutputParams(e.Item.ImageIndex).OutputCtrlName)
                    GraphName = "Transient Junction - " & GraphName
                    Dim NewParams As New GraphMultiParms


                    NewParams.Y1 = e.Item.ImageIndex
                    NewParams.Y1DesignAlerts = False
                    NewParams.Y1Maximum = True
                    NewParams.Y1Minimum = True
                    NewParams.Y1Show = True
                    NewParams.Y1SteadyState = False
                    Try
                        ' The second assignment decides the value; if either lookup throws, the
                        ' units are left empty.
                        NewParams.Y1Units = UnitFamily(JctTransGraphOutputParams(e.Item.ImageIndex).UnitType).DefaultUnits(ParameterData.UnitSystem)

                        NewParams.Y1Units = ParameterData.PreferredUnits(JctTransGraphOutputParams(e.Item.ImageIndex).UnitType)
                    Catch ex As Exception
                        NewParams.Y1Units = ""
                    End Try

                    S.Multiparams.Add(NewParams)
                    S.XUnits = ParameterData.PreferredUnits(24)
                    For Each tst As Integer In SelectedWSJunctionTags
                        If tst = 0 Then Continue For
                        S.List1.Add(tst.ToString)
                    Next

            End Select

            ' More than 20 transient pipe items triggers a prompt whose default button is No;
            ' answering No exits, and the outer Finally still closes the progress window.
            If S.List1.Count > 20 And S.GraphType = GraphDataForm.formusageEnum.formusageTransientWHPipeData Then
                Dim msg As New System.Text.StringBuilder
                msg.Append("You have selected ").Append(S.List1.Count.ToString).Append(" items to graph. Selecting too many items might result in a longer wait time. Do you want to continue?")
                Dim ms As String = msg.ToString()
                If ShowMessage(ms, MessageBoxButtons.YesNo, MessageBoxIcon.Warning, Me, ,
                               MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
                    Exit Sub
                End If
            End If


            Try
                ' The tab is created inside a GraphProcessStart and GraphProcessEnd bracket; the
                ' new graph set is handed to FORMGraphData itself, not a copy, and drawn under an
                ' empty name.
                FORMMDI.SetActiveForm(FormGraphTabber)
                Application.DoEvents()
                GraphProcessStart()
                FormGraphTabber.AddNewGraph(Nothing, Nothing, True)
                Application.DoEvents()

                FORMGraphData.DataGraphSet = S
                FORMGraphData.AutoRun = True
                FORMGraphData.GraphParamsLoad(FORMGraphData.DataGraphSet.GetProperties)
                FORMGraphData.ShowGraph("")
                FORMGraphFormatting.reInit()

            Catch ex As Exception

            Finally
                GraphProcessEnd()
            End Try

        Catch ex As Exception

        Finally
            cfrm.Close()
            GuideSettings.AutoShowGraphGuide = OldAutoGuide
        End Try
    End Sub
End Class
