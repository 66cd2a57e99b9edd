' Builds the selection screen for comparing scenarios: a tree of all scenarios rooted at the base
' scenario (index 1), checkbox grids of pipe, junction and general input parameters, and checkbox
' grids of the pipes and junctions in the model. SetupSelectionFor drives the whole sequence,
' rebuilding every grid and the tree and then applying default checks that depend on the requested
' comparison mode. The tree nodes are keyed by scenario name and tagged with the scenario's full
' path, and RootNodeKey holds the root's key for every later lookup. LoadFlag is True while the
' tree and grids are loaded and is cleared before the default-selection handlers are called.
Partial Public Class AncestralDataSelect_UC
    Inherits System.Windows.Forms.UserControl

    Friend Sub SetupSelectionFor(ByVal Mode As ScenarioCompareMode, Optional ByVal iSibling As Integer = -1)
        LoadFlag = True
        'Disable these options until we check if this scenario actually has a Parent and/gor siblings
        OPT_MyBranch.Enabled = Not (ScenarioMgr.Scenario(ScenarioMgr.CurrentNumber).Parent = ScenarioMgr.Scenario(1).FullPath)
        ' An empty parent means the current scenario has no parent, so both parent-based options
        ' are turned off and the previous line's result is overridden.
        If ScenarioMgr.Scenario(ScenarioMgr.CurrentNumber).Parent = "" Then
            OPT_MeVParent.Enabled = False
            OPT_MyBranch.Enabled = False
        End If
        Dim Dict As Dictionary(Of Integer, String) = ScenarioMgr.GetScenarioSiblingsDictionary(False)
        ' Sibling comparison is offered only when the manager reports at least one sibling.
        OPT_Sibling.Enabled = (Dict.Count <> 0)

        ScenarioComparisonMode = Mode
        LoadScenarioTree()
        ' These checks reflect the requested mode even for options just disabled; the second
        ' Select Case below re-checks against Enabled and falls back to Custom.
        Select Case Mode
            Case ScenarioCompareMode.compareModeParent
                OPT_MeVParent.Checked = True
            Case ScenarioCompareMode.compareModeAncestors
                OPT_MyBranch.Checked = True
            Case ScenarioCompareMode.compareModeSibling
                OPT_Sibling.Checked = True
            Case ScenarioCompareMode.compareModeCustom
                OPT_Custom.Checked = True
        End Select
        LoadInputParameters()
        LoadObjects()
        SetRadioButtonHighlight()
        LoadFlag = False
        ' A root with no children means only the base scenario exists, so there is nothing to
        ' compare with: siblings are disabled, Exhaustive is chosen and all default selections
        ' below are skipped.
        If TVW_ScenList.Nodes(RootNodeKey).Nodes.Count = 0 Then
            OPT_Sibling.Enabled = False
            OPT_Exhaustive.Checked = True
        Else
            ' The button handlers are called directly with no sender or event arguments to reuse
            ' their select-all logic for the three parameter grids.
            BTN_AllJctParams_Click(Nothing, Nothing)
            BTN_AllPipeParams_Click(Nothing, Nothing)
            BTN_SelectAll_General_Click(Nothing, Nothing)

            ' Both branches do the same thing: pick the workspace's selected pipes and junctions
            ' when anything is selected, otherwise every pipe and junction.
            If Mode <> ScenarioCompareMode.compareModeCustom Then
                If SelectedObjs.NumTotalSelected > 0 Then
                    BTN_SelectPipes_Workspace_Click(Nothing, Nothing)
                    BTN_SelectJcts_Workspace_Click(Nothing, Nothing)
                Else
                    'Select all pipes and jcts
                    BTN_SelectJcts_All_Click(Nothing, Nothing)
                    BTN_SelectPipes_All_Click(Nothing, Nothing)
                End If
            Else
                If SelectedObjs.NumTotalSelected > 0 Then
                    BTN_SelectPipes_Workspace_Click(Nothing, Nothing)
                    BTN_SelectJcts_Workspace_Click(Nothing, Nothing)
                Else
                    'Select all pipes and jcts
                    BTN_SelectJcts_All_Click(Nothing, Nothing)
                    BTN_SelectPipes_All_Click(Nothing, Nothing)
                End If
            End If
            Select Case Mode
                Case ScenarioCompareMode.compareModeParent
                    ' The change handler is called explicitly after Checked is set; if the option
                    ' is disabled, Custom is checked instead.
                    If OPT_MeVParent.Enabled = True Then
                        OPT_MeVParent.Checked = True
                        OPT_MeVParent_CheckedChanged(Nothing, Nothing)
                    Else
                        OPT_Custom.Checked = True
                    End If
                Case ScenarioCompareMode.compareModeAncestors
                    If OPT_MyBranch.Enabled = True Then
                        OPT_MyBranch.Checked = True
                        OPT_MyBranch_CheckedChanged(Nothing, Nothing)
                    Else
                        OPT_Custom.Checked = True
                    End If
                Case ScenarioCompareMode.compareModeSibling
                    OPT_Sibling.Checked = True
                    OPT_Sibling_CheckedChanged(Nothing, Nothing)
                    'Check the selected sibling
                    If iSibling > 0 Then
                        CheckOrUncheckAllNodes(TVW_ScenList.Nodes(RootNodeKey), False)
                        Dim iScen As Integer = ScenarioMgr.GetScenarioIndex(ScenarioMgr.CurrentPathName)
                        FindAndCheckNode(TVW_ScenList.Nodes(RootNodeKey), ScenarioMgr.Scenario(iScen).Name, ScenarioMgr.Scenario(iScen).FullPath)
                        FindAndCheckNode(TVW_ScenList.Nodes(RootNodeKey), ScenarioMgr.Scenario(iSibling).Name, ScenarioMgr.Scenario(iSibling).FullPath)
                    End If
                Case ScenarioCompareMode.compareModeCustom
                    OPT_Custom.Checked = True
                    ' Custom mode adds a check on the current scenario without first clearing
                    ' other nodes.
                    FindAndCheckNode(TVW_ScenList.Nodes(RootNodeKey), ScenarioMgr.Scenario(ScenarioMgr.GetScenarioIndex(ScenarioMgr.CurrentPathName)).Name,
                                     ScenarioMgr.Scenario(ScenarioMgr.GetScenarioIndex(ScenarioMgr.CurrentPathName)).FullPath)
            End Select
            SetAccordionHeaderTexts(-1, False, -1)
        End If
    End Sub


    ''' <summary>
    ''' The tree is cleared and rebuilt from scratch. The root is the base scenario, keyed by its
    ''' name and tagged with its full path. The current scenario gets the Info background and image
    ''' 0; every other node gets image 1.
    ''' </summary>
    Private Sub LoadScenarioTree()
        'Load Base Case Node Separately because its Parent is Null
        Dim i As Integer
        Dim BaseNodeText As String
        TVW_ScenList.Nodes.Clear()
        BaseNodeText = ScenarioMgr.Scenario(1).Name
        TVW_ScenList.Nodes.Add(BaseNodeText, BaseNodeText)
        TVW_ScenList.Nodes(BaseNodeText).Tag = ScenarioMgr.Scenario(1).FullPath
        RootNodeKey = BaseNodeText
        ' The root is matched against the current path by its name, while the other nodes are
        ' matched by full path.
        If ScenarioMgr.CurrentPathName = BaseNodeText Then
            TVW_ScenList.Nodes(RootNodeKey).BackColor = SystemColors.Info
            TVW_ScenList.Nodes(RootNodeKey).ImageIndex = 0
            TVW_ScenList.Nodes(RootNodeKey).StateImageIndex = 0
        Else
            TVW_ScenList.Nodes(RootNodeKey).ImageIndex = 1
            TVW_ScenList.Nodes(RootNodeKey).StateImageIndex = 1
        End If

        ' Index 1 is the base scenario, so the scan starts at 2. First-level children are those
        ' whose Parent equals RootNodeKey, which is the base name; deeper levels are found by full
        ' path in LoadScenarioDescendantsIntoTree.
        For i = 2 To ScenarioMgr.NumScenarios
            If ScenarioMgr.Scenario(i).Parent = RootNodeKey Then
                TVW_ScenList.Nodes(RootNodeKey).Nodes.Add(ScenarioMgr.Scenario(i).Name, ScenarioMgr.Scenario(i).Name)
                TVW_ScenList.Nodes(RootNodeKey).Nodes(ScenarioMgr.Scenario(i).Name).Tag = ScenarioMgr.Scenario(i).FullPath
                If ScenarioMgr.Scenario(i).FullPath = ScenarioMgr.CurrentPathName Then
                    TVW_ScenList.Nodes(RootNodeKey).Nodes(ScenarioMgr.Scenario(i).Name).BackColor = SystemColors.Info
                    TVW_ScenList.Nodes(RootNodeKey).Nodes(ScenarioMgr.Scenario(i).Name).ImageIndex = 0
                    TVW_ScenList.Nodes(RootNodeKey).Nodes(ScenarioMgr.Scenario(i).Name).StateImageIndex = 0
                Else
                    TVW_ScenList.Nodes(RootNodeKey).Nodes(ScenarioMgr.Scenario(i).Name).ImageIndex = 1
                    TVW_ScenList.Nodes(RootNodeKey).Nodes(ScenarioMgr.Scenario(i).Name).StateImageIndex = 1
                End If
                LoadScenarioDescendantsIntoTree(TVW_ScenList.Nodes(RootNodeKey).Nodes(ScenarioMgr.Scenario(i).Name), ScenarioMgr.Scenario(i).FullPath)
            End If
        Next
        ' All nodes are expanded once the tree is complete.
        ExpandOrContractAllNodes(True)
    End Sub


    ''' <summary>
    ''' Recursively adds every scenario whose Parent equals the given full path under CurrentNode,
    ''' then descends into each added node. Each call scans all scenarios, so building the tree
    ''' costs roughly nodes × NumScenarios comparisons. For example, if B's parent is A's full path
    ''' and A is a child of the base, A is added by LoadScenarioTree and B is added by the call made
    ''' for A.
    ''' </summary>
    Private Function LoadScenarioDescendantsIntoTree(ByVal CurrentNode As TreeNode, ByVal CurrentScenarioFullName As String)
        Dim i As Integer
        'find nodes with Parent=ParentNode
        For i = 2 To ScenarioMgr.NumScenarios
            If ScenarioMgr.Scenario(i).Parent = CurrentScenarioFullName Then
                ' Child nodes are keyed by scenario name, so the following lookups by name return
                ' the first child with that name.
                CurrentNode.Nodes.Add(ScenarioMgr.Scenario(i).Name, ScenarioMgr.Scenario(i).Name)
                CurrentNode.Nodes(ScenarioMgr.Scenario(i).Name).Tag = ScenarioMgr.Scenario(i).FullPath
                If ScenarioMgr.Scenario(i).FullPath = ScenarioMgr.CurrentPathName Then
                    CurrentNode.Nodes(ScenarioMgr.Scenario(i).Name).BackColor = SystemColors.Info
                    CurrentNode.Nodes(ScenarioMgr.Scenario(i).Name).ImageIndex = 0
                    CurrentNode.Nodes(ScenarioMgr.Scenario(i).Name).StateImageIndex = 0
                Else
                    CurrentNode.Nodes(ScenarioMgr.Scenario(i).Name).ImageIndex = 1
                    CurrentNode.Nodes(ScenarioMgr.Scenario(i).Name).StateImageIndex = 1
                End If
                LoadScenarioDescendantsIntoTree(CurrentNode.Nodes(ScenarioMgr.Scenario(i).Name), ScenarioMgr.Scenario(i).FullPath)
            End If
        Next
    End Function


    ''' <summary>
    ''' Depth-first search that returns the node whose key is NodeName and whose Tag equals
    ''' ScenarioFullPath, or Nothing when TestNode is Nothing or no match is found. The root is
    ''' returned for its own name without comparing paths.
    ''' </summary>
    Private Function FindNodeByScenName(ByVal TestNode As TreeNode, ByVal NodeName As String, ByVal ScenarioFullPath As String) As TreeNode
        If TestNode Is Nothing Then
            Return Nothing
        ElseIf NodeName = RootNodeKey Then
            Return TVW_ScenList.Nodes(RootNodeKey)
        Else
            ' Direct children are checked before recursing, so a match one level down wins over a
            ' deeper one.
            If TestNode.Nodes.ContainsKey(NodeName) Then
                If TestNode.Nodes(NodeName).Tag = ScenarioFullPath Then
                    Return TestNode.Nodes(NodeName)
                End If
            End If
            For Each SubNode As TreeNode In TestNode.Nodes
                Dim ReturnedNode As TreeNode = FindNodeByScenName(SubNode, NodeName, ScenarioFullPath)
                If ReturnedNode IsNot Nothing Then
                    Return ReturnedNode
                End If
            Next
            Return Nothing
        End If
    End Function


    ''' <summary>
    ''' The flags let a caller rebuild any subset of the three parameter grids; with the defaults
    ''' all three are rebuilt.
    ''' </summary>
    Private Sub LoadInputParameters(Optional ByVal Pipes As Boolean = True, Optional ByVal Jcts As Boolean = True, Optional ByVal General As Boolean = True)
        Dim n As Integer
        Dim s As String
        If Pipes Then Initialize_GRD(GRD_MDPipes)
        If Jcts Then Initialize_GRD(GRD_MDJcts)
        If General Then Initialize_GRD(GRD_General)

        If Pipes Then
            'Load Pipe Parameters
            AddCheckBoxGridHeaderSection(GRD_MDPipes, "Pipes", 0, 0, True)
            Dim Dict As Dictionary(Of Integer, String)
            Dict = GeneralPipeDataObj.GetMDParamDictionary
            ' The index-to-name dictionary is inverted into a name-sorted list so rows appear
            ' alphabetically. SortedList.Add throws if two parameters share a name.
            Dim SrtLst As New SortedList(Of String, Integer)
            For Each I As Integer In Dict.Keys
                SrtLst.Add(Dict(I), I)
            Next
            For Each iStr As String In SrtLst.Keys
                s = iStr
                n = SrtLst(iStr)
                ' The parameter index is stored as row data so later code can map a row back to
                ' its parameter.
                AddCheckBoxGridRow(GRD_MDPipes, s, n, 0, 0, "", True, n)
            Next
            ' Row 0 is the "Pipes" header, so data rows start at 1. A row is pre-checked when the
            ' parameter's MDParamIndex is positive.
            For I As Integer = 1 To GRD_MDPipes.Rows - 1
                n = GRD_MDPipes.RowData(I)
                If GeneralPipeDataObj.MDParamIndex(n) > 0 Then
                    GRD_MDPipes.SetCellCheck(I, 0, C1.Win.C1FlexGrid.CheckEnum.Checked)
                End If
            Next
            ' The header's check state is then derived from its child rows.
            CheckboxGrid_SetHeaderCheckState(GRD_MDPipes, 0, 0)
        End If


        'Load Junction Parameters
        Dim JctDict As Dictionary(Of Integer, String)
        Dim JctSrtLst As SortedList(Of String, Integer)
        If Jcts Then
            JctDict = GeneralPipeDataObj.GetMDParamDictionary
            JctSrtLst = New SortedList(Of String, Integer)
            LoadJctTypes(CMB_JunctionTypes, False)
            ' Junction types are ordered by display name, and each becomes its own header section.
            ' A duplicate type name would make Add throw.
            Dim JctTypesSorted As New SortedList(Of String, Integer)
            For I As Integer = 0 To CMB_JunctionTypes.AFTList.Count - 1
                JctTypesSorted.Add(CMB_JunctionTypes.AFTList(I).Name, CMB_JunctionTypes.AFTList(I).Value)
            Next
            For Each JctType As KeyValuePair(Of String, Integer) In JctTypesSorted
                AddCheckBoxGridHeaderSection(GRD_MDJcts, JctType.Key, 0, 0, True)
                ' The header row's column-0 data holds the junction type value.
                SetGridCellDataInteger(GRD_MDJcts, JctType.Value, GRD_MDJcts.Rows - 1, 0)
                JctDict = AllJctTypeObj.GetMDParamDictionary(CType(JctType.Value, JunctionTypeEnum), 0, 0)
                JctSrtLst.Clear()
                For Each iInt As Integer In JctDict.Keys
                    JctSrtLst.Add(JctDict(iInt), iInt)
                Next
                For Each iStr As String In JctSrtLst.Keys
                    s = iStr
                    n = JctSrtLst(iStr)
                    AddCheckBoxGridRow(GRD_MDJcts, s, n, 0, 0, "", True, n)
                    ' Pre-check state comes from the per-type selection held by AllJctTypeObj, not
                    ' from the pipe data.
                    If AllJctTypeObj.JctTypeMDParamIsSelected(JctType.Value, n) Then
                        GRD_MDJcts.SetCellCheck(GRD_MDJcts.Rows - 1, 0, C1.Win.C1FlexGrid.CheckEnum.Checked)
                    End If
                Next
                ' The header row for the section just filled is located from its last child row
                ' and its check state is refreshed.
                CheckboxGrid_SetHeaderCheckState(GRD_MDJcts, CheckboxGrid_GetGridHeaderRowFromChildRow(GRD_MDJcts, GRD_MDJcts.Rows - 1, 0), 0)
            Next
        End If
        ' Called even when the junction grid was not reloaded.
        UpdateInputSelectedText()

        'Load General parameters
        Dim K As Integer
        Dim l As Integer
        If General Then
            ' The two general sections are tagged 0 (solution control) and 1 (system properties)
            ' in column-0 data. Their rows follow the dictionary's enumeration order, are not
            ' sorted and are not pre-checked here.
            AddCheckBoxGridHeaderSection(GRD_General, "Solution Control", 0, 0, True)
            SetGridCellDataInteger(GRD_General, 0, GRD_General.Rows - 1, 0)
            Dim dSolnDict As Dictionary(Of Integer, String) = ScenarioMgr.Scenario(ScenarioMgr.CurrentNumber).GetScenarioSolutionControl.GetSolutionControlParamDictionary
            For Each K In dSolnDict.Keys
                l = K
                s = dSolnDict(K)
                AddCheckBoxGridRow(GRD_General, s, l, 0, 0, "", True, l)
            Next

            AddCheckBoxGridHeaderSection(GRD_General, "System Properties", 0, 0, True)
            SetGridCellDataInteger(GRD_General, 1, GRD_General.Rows - 1, 0)
            Dim dSocSys As Dictionary(Of Integer, String) = ScenarioMgr.Scenario(ScenarioMgr.CurrentNumber).GetScenarioSysProps.GetSysPropParamDictionary
            For Each K In dSocSys.Keys
                l = K
                s = dSocSys(K)
                AddCheckBoxGridRow(GRD_General, s, l, 0, 0, "", True, l)
            Next
        End If
        ' All three grids are resized and given a 60-pixel checkbox column even if only some were
        ' reloaded.
        SizeGridGeneric(GRD_MDPipes, 10, 0, False, False)
        GRD_MDPipes.ColWidth(0) = 60
        SizeGridGeneric(GRD_MDJcts, 10, 0, False, False)
        GRD_MDJcts.ColWidth(0) = 60
        SizeGridGeneric(GRD_General, 10, 0, False, False)
        GRD_General.ColWidth(0) = 60
    End Sub

    ''' <summary>
    ''' Resets a grid to zero rows and two columns. Column 0 carries the outline tree with symbols,
    ''' so each header section can be collapsed together with its rows.
    ''' </summary>
    Private Sub Initialize_GRD(ByVal GRD As RENVEVIAGrid)
        With GRD
            .Clear()
            .FixedCols = 0 ' Leave out for debugging
            .FixedRows = 0
            .Rows = 0
            .Cols = 2
            .ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.Always
            .MergeCells = C1.Win.C1FlexGrid.Classic.MergeSettings.flexMergeOutline
            .GridLines = C1.Win.C1FlexGrid.Classic.GridStyleSettings.flexGridFlatHorz
            .OutlineCol = 0
            .OutlineBar = C1.Win.C1FlexGrid.Classic.OutlineBarSettings.flexOutlineBarSymbols
        End With
    End Sub

    ''' <summary>
    ''' Fills the pipe and junction object grids; each row's data holds the object's number.
    ''' </summary>
    Private Sub LoadObjects()
        Dim I As Integer
        Initialize_GRD(GRD_ShowPipes)
        Initialize_GRD(GRD_ShowJcts)

        'Iterate through pipes/jcts in the system
        'Build a dictionary of pipes
        'Iterate through the dictionary of pipes
        'Write pipe numbers to grid in alphanumeric order

        AddCheckBoxGridHeaderSection(GRD_ShowPipes, "Pipes", 0, 0, True)
        ' Keys are integer numbers, so pipes are ordered numerically rather than as text. A
        ' duplicate pipe number would make Add throw.
        Dim Dict As New SortedList(Of Integer, String)
        For I = 1 To MaxPipeIndex
            Dict.Add(PipeObj(I).Number, PipeObj(I).NumberAndName(False, 1, False))
        Next
        For Each Pipe As KeyValuePair(Of Integer, String) In Dict
            ' A pipe row's data holds the pipe's number, taken from the SortedList key.
            AddCheckBoxGridRow(GRD_ShowPipes, Pipe.Value, 0, 0, 0, "", True, Pipe.Key)
        Next

        'Junctions
        LoadJctTypes(CMB_JunctionTypes, False)
        Dim JctDict As New SortedList(Of String, Integer)
        For I = 0 To CMB_JunctionTypes.AFTList.Count - 1
            JctDict.Add(CMB_JunctionTypes.AFTList(I).Name, CMB_JunctionTypes.AFTList(I).Value)
        Next
        ' Junctions are grouped under one header per type, with types ordered by name. Every
        ' junction is scanned for each type, and a type with no junctions still gets an empty
        ' header.
        For Each JctType As KeyValuePair(Of String, Integer) In JctDict
            Dim J As Integer
            AddCheckBoxGridHeaderSection(GRD_ShowJcts, JctType.Key, 0, 0, True)
            Dim ThisTypeDict As New SortedList(Of Integer, String)
            'Read in; alphabetize
            For J = 1 To MaxJctIndex
                If JctObj(J).JctType = JctType.Value Then
                    ThisTypeDict.Add(JctObj(J).Number, JctObj(J).NumberAndName(False, 1, False))
                End If
            Next
            For Each Jct As KeyValuePair(Of Integer, String) In ThisTypeDict
                AddCheckBoxGridRow(GRD_ShowJcts, Jct.Value, 0, 0, 0, "", True, Jct.Key)
            Next
        Next

        ' The name column is left-aligned before the grid is sized.
        GRD_ShowPipes.ColAlignment(1) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignLeftCenter
        SizeGridGeneric(GRD_ShowPipes, 10, 0, False, False)
        GRD_ShowPipes.ColWidth(0) = 60
        GRD_ShowJcts.ColAlignment(1) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignLeftCenter
        SizeGridGeneric(GRD_ShowJcts, 10, 0, False, False)
        GRD_ShowJcts.ColWidth(0) = 60
    End Sub
End Class
