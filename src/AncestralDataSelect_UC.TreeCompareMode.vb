Partial Public Class AncestralDataSelect_UC
    Inherits System.Windows.Forms.UserControl

#Region "Tree Control"

    Friend Sub CompileAncestralDataSelectionCollections()

        ScenariosToCompare.Clear()
        ' Walks depth first from the root, parent before children, so ScenariosToCompare follows
        ' tree order.
        GatherScenarioNames(TVW_ScenList.Nodes(RootNodeKey)) 'Populates List ScenariosToCompare

        'S E L E C T E D   P I P E   P A R A M E T E R S
        PipeParametersToShow.Clear()
        Dim RowCounter As Integer
        For RowCounter = 1 To GRD_MDPipes.Rows - 1
            If GRD_MDPipes.GetCellCheck(RowCounter, 0) = C1.Win.C1FlexGrid.CheckEnum.Checked Then
                PipeParametersToShow.Add(GRD_MDPipes.RowData(RowCounter))
            End If
        Next RowCounter

        'S E L E C T E D   J U N C T I O N   P A R A M E T E R S
        JctParametersToShow.Clear()
        Dim MyJctType As JunctionTypeEnum
        ' Starts at row 0, unlike the other grids. A row whose RowData is 0 is a junction type
        ' header, and its column 0 holds the type. Parameter rows after it belong to that type. A
        ' parameter row before any header, or a repeated header type, makes the dictionary calls
        ' throw.
        For RowCounter = 0 To GRD_MDJcts.Rows - 1
            If GRD_MDJcts.RowData(RowCounter) = 0 Then
                MyJctType = CommonControls.GetGridCellDataInteger(GRD_MDJcts, RowCounter, 0)
                JctParametersToShow.Add(MyJctType, New List(Of Integer))
            ElseIf GRD_MDJcts.GetCellCheck(RowCounter, 0) = C1.Win.C1FlexGrid.CheckEnum.Checked Then
                JctParametersToShow(MyJctType).Add(GRD_MDJcts.RowData(RowCounter))
            End If
        Next RowCounter

        'S E L E C T E D   G E N E R A L   P A R A M E T E R S
        Dim GeneralPropHeaderNumber As GeneralPropertyHeaderEnum
        GeneralParametersToShow.Clear()
        ' All four header groups exist even when nothing under them is checked.
        GeneralParametersToShow.Add(GeneralPropertyHeaderEnum.GeneralPropertiesSolutionControl, New List(Of Integer))
        GeneralParametersToShow.Add(GeneralPropertyHeaderEnum.GeneralPropertiesSystemProps, New List(Of Integer))
        GeneralParametersToShow.Add(GeneralPropertyHeaderEnum.GeneralPropertiesSectioning, New List(Of Integer))
        GeneralParametersToShow.Add(GeneralPropertyHeaderEnum.GeneralPropertiesTransientCtrl, New List(Of Integer))
        GeneralPropHeaderNumber = GeneralPropertyHeaderEnum.GeneralPropertiesSolutionControl

        ' Rows before the first header row go to solution control. Every header row's column 0
        ' must be one of the four keys added above, or the next checked parameter under it throws
        ' on the lookup.
        For RowCounter = 1 To GRD_General.Rows - 1
            If Not GRD_General.RowData(RowCounter) = 0 Then 'parameter row (otherwise we encountered a header row)
                If GRD_General.GetCellCheck(RowCounter, 0) = C1.Win.C1FlexGrid.CheckEnum.Checked Then
                    GeneralParametersToShow.Item(GeneralPropHeaderNumber).Add(GRD_General.RowData(RowCounter))
                End If
            Else
                GeneralPropHeaderNumber = CommonControls.GetGridCellDataInteger(GRD_General, RowCounter, 0)
            End If
        Next RowCounter

        'S E L E C T E D   J U N C T I O N S   &   P I P E S
        PipesToShow.Clear()
        For RowCounter = 1 To GRD_ShowPipes.Rows - 1
            If GRD_ShowPipes.GetCellCheck(RowCounter, 0) = C1.Win.C1FlexGrid.CheckEnum.Checked Then
                PipesToShow.Add(GRD_ShowPipes.RowData(RowCounter))
            End If
        Next RowCounter

        JctsToShow.Clear()
        For RowCounter = 1 To GRD_ShowJcts.Rows - 1
            If Not GRD_ShowJcts.RowData(RowCounter) = 0 Then 'Jct Node (otherwise we encountered a header row)
                If GRD_ShowJcts.GetCellCheck(RowCounter, 0) = C1.Win.C1FlexGrid.CheckEnum.Checked Then 'Add Jct Node to list if checked
                    ' Key and value are both the junction number, so a number appearing twice
                    ' among checked rows would make Add throw.
                    JctsToShow.Add(GRD_ShowJcts.RowData(RowCounter), GRD_ShowJcts.RowData(RowCounter))
                End If
            End If
        Next RowCounter

        ' Only current vs parent and ancestor line count as ancestor-type comparisons.
        If Me.OPT_MeVParent.Checked Or Me.OPT_MyBranch.Checked Then
            IsAncestorTypeComparison = True
        Else
            IsAncestorTypeComparison = False
        End If

    End Sub
    Private Sub GatherScenarioNames(ByVal CurrentNode As TreeNode)

        If CurrentNode.Checked = True Then
            ScenariosToCompare.Add(Tuple.Create(CurrentNode.Name, CStr(CurrentNode.Tag)))
        End If

        For Each n As TreeNode In CurrentNode.Nodes()
            GatherScenarioNames(n)
        Next

    End Sub

    Private Sub OPT_Sibling_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_Sibling.CheckedChanged

        LoadingScenarioSelectionPreset = True
        ' CheckedChanged also fires when the button is cleared, and that case only resets the
        ' flag.
        If Not OPT_Sibling.Checked Then
            LoadingScenarioSelectionPreset = False
            Exit Sub
        End If

        ' During loading, the highlight and tree preset are skipped, but the expand below still
        ' runs unless the user's checks are kept.
        If Not LoadFlag Then
            SetRadioButtonHighlight()
            If Not RetainTreeSelections Then SetTreeToSiblingCompare(ScenarioMgr.CurrentNumber)
        End If

        If Not RetainTreeSelections Then BTN_ExpandSelected_Click(Nothing, Nothing)
        LoadingScenarioSelectionPreset = False

    End Sub

    Private Sub OPT_Exhaustive_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_Exhaustive.CheckedChanged

        LoadingScenarioSelectionPreset = True
        If Not OPT_Exhaustive.Checked Then
            LoadingScenarioSelectionPreset = False
            Exit Sub
        End If

        If Not LoadFlag Then
            SetRadioButtonHighlight()
            If Not RetainTreeSelections Then CheckOrUncheckAllNodes(TVW_ScenList.Nodes(RootNodeKey), True)
        End If

        ' Expands all even during loading and when the user's checks are kept.
        BTN_ExpandAll_Click(Nothing, Nothing)
        LoadingScenarioSelectionPreset = False

    End Sub

    Private Sub OPT_MeVParent_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_MeVParent.CheckedChanged
        If Not OPT_MeVParent.Checked Then Exit Sub

        If Not LoadFlag Then
            SetRadioButtonHighlight()
            If Not RetainTreeSelections Then
                SetTreeToCurrentVsParent()
                BTN_ExpandSelected_Click(Nothing, Nothing)
            End If
        End If
    End Sub

    Private Sub OPT_MyBranch_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_MyBranch.CheckedChanged
        If Not OPT_MyBranch.Checked Then Exit Sub

        If Not LoadFlag Then
            SetRadioButtonHighlight()
            If Not RetainTreeSelections Then
                SetTreeToMyAncestors()
                BTN_ExpandSelected_Click(Nothing, Nothing)
            End If
        End If

    End Sub

    Private Sub OPT_Custom_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_Custom.CheckedChanged
        If Not OPT_Custom.Checked Then Exit Sub
        SetRadioButtonHighlight()
    End Sub

    Private Sub TVW_ScenList_AfterCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TVW_ScenList.AfterCheck
        ' Mode detection is skipped while loading or while a preset is writing checks, so code-set
        ' checks do not switch the mode. The count text is still refreshed for every change.
        If Not LoadFlag And Not LoadingScenarioSelectionPreset Then
            DetermineNewModeAfterTreeCheck()
        End If
        UpdateNumScenariosSelectedInTreeText()
    End Sub

    Private Sub DetermineNewModeAfterTreeCheck()

        ' While this is True, setting a radio button below must not rewrite the tree. The tree
        ' already holds the user's checks, and the button only names the mode they match.
        RetainTreeSelections = True

        Dim AnyUnchecked As Boolean = False
        Dim CurrentScenario As Integer
        Dim ParentScenario As Integer

        If AllScenariosSelected(AnyUnchecked, TVW_ScenList.Nodes(RootNodeKey)) Then
            ' Setting Checked raises CheckedChanged only when the value changes. The direct call
            ' below runs the handler even when this button was already checked.
            OPT_Exhaustive.Checked = True
            OPT_Exhaustive_CheckedChanged(Nothing, Nothing)
            RetainTreeSelections = False

        ElseIf OnlySiblingsSelected() Then
            OPT_Sibling.Checked = True
            OPT_Sibling_CheckedChanged(Nothing, Nothing)
            RetainTreeSelections = False

        ElseIf NumScenariosSelectedInTree(Nothing) = 2 Then
            CurrentScenario = ScenarioMgr.GetScenarioIndex(ScenarioMgr.CurrentPathName)
            ParentScenario = ScenarioMgr.GetScenarioIndex(ScenarioMgr.Scenario(CurrentScenario).Parent)
            ' An index below 1 is treated as no parent, so two checked scenarios cannot be the
            ' current-vs-parent pair.
            If ParentScenario < 1 Then
                OPT_Custom.Checked = True
                OPT_Custom_CheckedChanged(Nothing, Nothing)
                RetainTreeSelections = False
            ElseIf IsNodeChecked(TVW_ScenList.Nodes(RootNodeKey), ScenarioMgr.Scenario(CurrentScenario).Name, ScenarioMgr.CurrentPathName) _
                    And IsNodeChecked(TVW_ScenList.Nodes(RootNodeKey), ScenarioMgr.Scenario(ParentScenario).Name, ScenarioMgr.Scenario(ParentScenario).FullPath) Then
                OPT_MeVParent.Checked = True
                OPT_MeVParent_CheckedChanged(Nothing, Nothing)
                RetainTreeSelections = False
            Else
                OPT_Custom.Checked = True
                OPT_Custom_CheckedChanged(Nothing, Nothing)
                RetainTreeSelections = False
            End If

        ElseIf OPT_MyBranch.Enabled AndAlso OnlyAncestorsChecked() Then
            OPT_MyBranch.Checked = True
            OPT_MyBranch_CheckedChanged(Nothing, Nothing)
            RetainTreeSelections = False

        Else
            OPT_Custom.Checked = True
            OPT_Custom_CheckedChanged(Nothing, Nothing)
            RetainTreeSelections = False
        End If

    End Sub

    Private Sub DetermineNewModeAfterTreeCheck(ByVal CurrentNode As TreeNode, ByRef CurrentChecked As Boolean, ByRef ParentChecked As Boolean, ByRef OtherChecked As Boolean)

        'Use this one if current node is branch.  You really only need to check for 1 other selected node on the entire tree as well as the condition
        'of only current and parent checked.
        For Each n As TreeNode In CurrentNode.Nodes
            DetermineNewModeAfterTreeCheck(n, CurrentChecked, ParentChecked, OtherChecked)
        Next n

    End Sub

    Private Function AllScenariosSelected(ByRef AnyUnchecked As Boolean, ByVal CurrentNode As TreeNode) As Boolean

        ' Once any unchecked node is found, the flag cuts short the rest of the walk. The result
        ' comes from the flag, not from the recursive calls.
        If AnyUnchecked Then Return False
        If Not CurrentNode.Checked Then
            AnyUnchecked = True
            Return False
        End If

        For Each n As TreeNode In CurrentNode.Nodes
            AllScenariosSelected(AnyUnchecked, n)
        Next n

        Return Not AnyUnchecked

    End Function

    Private Function OnlySiblingsSelected() As Boolean

        'Returns True if all selected scenarios are siblings; if only one scenario is selected (must be child of root), or cur scen parent node is root, this function returns false.
        Dim CurrentScenario As Integer
        Dim ParentScenario As Integer
        Dim ParentPath As String

        If TVW_ScenList.Nodes(RootNodeKey).Checked Then Return False
        If NumScenariosSelectedInTree(Nothing) = 1 Then Return False

        CurrentScenario = ScenarioMgr.GetScenarioIndex(ScenarioMgr.CurrentPathName)
        ParentScenario = ScenarioMgr.GetScenarioIndex(ScenarioMgr.Scenario(CurrentScenario).Parent)
        If ParentScenario = 0 Then Return False
        ParentPath = ScenarioMgr.Scenario(ParentScenario).FullPath

        ' The current scenario has the same parent, so it counts as its own sibling and must be
        ' checked too.
        For Each n As TreeNode In TVW_ScenList.Nodes(RootNodeKey).Nodes
            Dim SiblingUnchecked As Boolean = False
            Dim AnyOtherChecked As Boolean = False
            ' The helper reports through its ByRef flags, and its return value is not used.
            OnlySiblingsSelected(ParentPath, SiblingUnchecked, AnyOtherChecked, n)
            If SiblingUnchecked = True Or AnyOtherChecked = True Then Return False 'at any point of the recursive search, if either SiblingUnchecked or AnyOtherChecked are found to be true then all siblings aren't selected
        Next n

        Return True

    End Function

    Private Function OnlySiblingsSelected(ByVal ParentFullPath As String, ByRef SiblingUnchecked As Boolean, ByRef AnyOtherChecked As Boolean, ByVal CurrentNode As TreeNode) As Boolean

        'Use this one if current node is NOT the branch point (and thus has no node beneath it of interest.
        'May need to write another function to find the branch point, and then use it and this one to complete the check

        If ScenarioMgr.Scenario(ScenarioMgr.GetScenarioIndex(CurrentNode.Tag)).Parent = ParentFullPath Then
            ' An unchecked sibling ends the test at once, and its descendants are not examined.
            If Not CurrentNode.Checked Then
                SiblingUnchecked = True
                Return False
            End If
        Else
            ' A checked node that is not a sibling fails the test. Unchecked ones are searched
            ' further, since a checked node may lie below them.
            If CurrentNode.Checked Then
                AnyOtherChecked = True
                Return False
            End If
        End If

        For Each n As TreeNode In CurrentNode.Nodes
            OnlySiblingsSelected(ParentFullPath, SiblingUnchecked, AnyOtherChecked, n)

        Next n

    End Function

    Private Function OnlyAncestorsChecked() As Boolean

        'Returns true if there are more than two scenarios selected, and the selected scenarios form an unbroken line of ancestors of the current scenario.
        'If only two scenarios are selected this function returns false, as this choice is more properly handled with the SelectedMeVsParent function. 
        'If the root node is not checked, or if the selected scenarios are not ancestors of the current scenario, this function return false.

        Dim CurrentScenarioNumber As Integer
        Dim CurrentParentNumber As Integer
        Dim AncestorsFound As Integer

        If NumScenariosSelectedInTree(Nothing) = 2 Then Return False
        If Not TVW_ScenList.Nodes(RootNodeKey).Checked Then Return False

        CurrentScenarioNumber = ScenarioMgr.CurrentNumber
        If Not IsNodeChecked(TVW_ScenList.Nodes(RootNodeKey), ScenarioMgr.Scenario(CurrentScenarioNumber).Name, ScenarioMgr.Scenario(CurrentScenarioNumber).FullPath) Then Return False
        CurrentParentNumber = ScenarioMgr.GetScenarioIndex(ScenarioMgr.Scenario(CurrentScenarioNumber).Parent)

        ' Counts the current scenario and the root before the loop, and each pass adds one
        ' intermediate ancestor. For a current scenario three levels below the root, the loop runs
        ' twice and exactly four scenarios must be checked. Index 1 is taken as the root, whose
        ' check is tested above.
        AncestorsFound = 2
        Do While Not CurrentParentNumber = 1
            CurrentScenarioNumber = CurrentParentNumber
            If Not IsNodeChecked(TVW_ScenList.Nodes(RootNodeKey), ScenarioMgr.Scenario(CurrentScenarioNumber).Name, ScenarioMgr.Scenario(CurrentScenarioNumber).FullPath) Then Return False
            CurrentParentNumber = ScenarioMgr.GetScenarioIndex(ScenarioMgr.Scenario(CurrentScenarioNumber).Parent)
            AncestorsFound += 1
        Loop

        If AncestorsFound = NumScenariosSelectedInTree(Nothing) Then Return True
        Return False

    End Function

    Private Sub SetTreeToCurrentVsParent()
        'Set ScenarioList Trees to check current scenario vs parent

        Dim CurrentScenario As Integer
        Dim ParentScenario As Integer

        ' Keeps AfterCheck from re-evaluating the mode for each node changed here.
        LoadingScenarioSelectionPreset = True

        ' Clearing first leaves exactly the parent and the current scenario checked.
        CheckOrUncheckAllNodes(TVW_ScenList.Nodes(RootNodeKey), False) 'uncheck all
        ' A root with no children has nothing to compare, so the tree is left all unchecked.
        If TVW_ScenList.Nodes(RootNodeKey).Nodes.Count < 1 Then
            LoadingScenarioSelectionPreset = False
            Exit Sub
        End If

        CurrentScenario = ScenarioMgr.GetScenarioIndex(ScenarioMgr.CurrentPathName) 'select parent
        ParentScenario = ScenarioMgr.GetScenarioIndex(ScenarioMgr.Scenario(CurrentScenario).Parent)
        FindAndCheckNode(TVW_ScenList.Nodes(RootNodeKey), ScenarioMgr.Scenario(ParentScenario).Name, ScenarioMgr.Scenario(ParentScenario).FullPath)

        'select current
        FindAndCheckNode(TVW_ScenList.Nodes(RootNodeKey), ScenarioMgr.Scenario(CurrentScenario).Name, ScenarioMgr.Scenario(CurrentScenario).FullPath)

        LoadingScenarioSelectionPreset = False

    End Sub

    Private Sub SetTreeToCurrentVsBase()
        Dim Pieces As String()

        'Set ScenarioList Trees to check current scenario vs End Scenario (last named scenario in current path, or selected scenario if ShowEntireTree) = "base"
        LoadingScenarioSelectionPreset = True
        CheckOrUncheckAllNodes(TVW_ScenList.Nodes(RootNodeKey), False) 'uncheck all
        If TVW_ScenList.Nodes(RootNodeKey).Nodes.Count < 1 Then
            LoadingScenarioSelectionPreset = False
            Exit Sub
        End If

        ' Checks the root node through the RootNodeKey name shortcut in FindAndCheckNode.
        FindAndCheckNode(TVW_ScenList.Nodes(RootNodeKey), RootNodeKey, RootNodeKey)

        ' The last piece is the current scenario's short name, which is matched together with the
        ' full path.
        Pieces = ScenarioMgr.CurrentPathName.Split(ScenarioMgr.ScenarioPathSeparator)

        'select last scenario in path (generally the one currently selected)
        FindAndCheckNode(TVW_ScenList.Nodes(RootNodeKey), Pieces(Pieces.Length - 1), ScenarioMgr.CurrentPathName)

        LoadingScenarioSelectionPreset = False

    End Sub

    Private Sub SetTreeToMyAncestors()

        Dim CurrentNode As TreeNode
        Dim CurrentScenarioNumber As Integer
        Dim CurrentParentNumber As Integer

        LoadingScenarioSelectionPreset = True

        CheckOrUncheckAllNodes(TVW_ScenList.Nodes(RootNodeKey), False) 'uncheck all
        If TVW_ScenList.Nodes(RootNodeKey).Nodes.Count < 1 Then
            LoadingScenarioSelectionPreset = False
            Exit Sub
        End If

        CurrentScenarioNumber = ScenarioMgr.GetScenarioIndex(ScenarioMgr.CurrentPathName)

        CurrentNode = FindNodeByScenName(TVW_ScenList.Nodes(RootNodeKey), ScenarioMgr.Scenario(CurrentScenarioNumber).Name, ScenarioMgr.Scenario(CurrentScenarioNumber).FullPath)
        CurrentNode.Checked = True

        ' The loop ends only when it reaches the node named RootNodeKey, so every ancestor of the
        ' current scenario must have a node in the tree.
        Do While Not CurrentNode.Name = RootNodeKey
            CurrentParentNumber = ScenarioMgr.GetScenarioIndex(ScenarioMgr.Scenario(CurrentScenarioNumber).Parent)
            CurrentScenarioNumber = CurrentParentNumber
            CurrentNode = FindNodeByScenName(TVW_ScenList.Nodes(RootNodeKey), ScenarioMgr.Scenario(CurrentParentNumber).Name, ScenarioMgr.Scenario(CurrentParentNumber).FullPath)
            CurrentNode.Checked = True
        Loop
        LoadingScenarioSelectionPreset = False

    End Sub

    Private Sub CheckAllDescendants(ByVal CurrentNode As TreeNode)
        'Checks all nodes that are descendants of CurrentNode, and also checks CurrentNode
        CurrentNode.Checked = True

        For Each n As TreeNode In CurrentNode.Nodes
            CheckAllDescendants(n)
        Next n
    End Sub

    ''' <summary>
    ''' With ClearSelection False, the siblings are added to the checks already present.
    ''' </summary>
    Private Sub SetTreeToSiblingCompare(ByVal iBasisScenario As Integer, Optional ByVal ClearSelection As Boolean = True)
        ' Check all siblings of the basis scenario (current scenario by default)

        Dim ParentScenarioNumber As Integer
        Dim ParentScenarioPath As String

        LoadingScenarioSelectionPreset = True
        '  Clear everything
        If ClearSelection Then CheckOrUncheckAllNodes(TVW_ScenList.Nodes(RootNodeKey), False) 'uncheck all

        ' Find parent
        ParentScenarioNumber = ScenarioMgr.GetScenarioIndex(ScenarioMgr.Scenario(iBasisScenario).Parent)
        If ParentScenarioNumber = 0 Then Exit Sub
        ParentScenarioPath = ScenarioMgr.Scenario(ParentScenarioNumber).FullPath

        ' The basis scenario shares the parent, so it is checked along with its siblings.
        For Scen As Integer = 1 To ScenarioMgr.NumScenarios
            If ScenarioMgr.Scenario(Scen).Parent = ParentScenarioPath Then
                FindAndCheckNode(TVW_ScenList.Nodes(RootNodeKey), ScenarioMgr.Scenario(Scen).Name, ScenarioMgr.Scenario(Scen).FullPath)
            End If
        Next
        LoadingScenarioSelectionPreset = False

    End Sub

    Private Function FindAndCheckNode(ByVal CurrentNode As TreeNode, ByVal NodeName As String, ByVal ScenarioFullPath As String) As Boolean
        'Recursively select node TagToFind - if found, return true
        If CurrentNode Is Nothing Then Return False

        ' Any name equal to RootNodeKey checks the root node, whatever path is given.
        If NodeName = RootNodeKey Then 'node key for root node
            TVW_ScenList.Nodes(RootNodeKey).Checked = True
            Return True
        End If

        ' Only direct children are matched by key, then confirmed by the Tag path, because the
        ' same name can appear under different branches. The first match ends the search.
        If CurrentNode.Nodes.ContainsKey(NodeName) Then
            If CurrentNode.Nodes(NodeName).Tag = ScenarioFullPath Then
                CurrentNode.Nodes(NodeName).Checked = True
                Return True
            End If
        End If

        For Each n As TreeNode In CurrentNode.Nodes
            If FindAndCheckNode(n, NodeName, ScenarioFullPath) Then
                Return True
            End If
        Next n

        Return False

    End Function
    Private Function IsNodeChecked(ByVal CurrentNode As TreeNode, ByVal NodeName As String, ByVal ScenarioFullPath As String) As Boolean
        'Recursively determine if the targeted node is checked (note that a node may have the correct key (name) and tag (path) but still not be
        'what we are looking for if it belongs to the wrong path.
        If NodeName = RootNodeKey Then 'node key for root node
            Return TVW_ScenList.Nodes(RootNodeKey).Checked
        End If

        ' A match whose node is unchecked returns False at this level without searching that
        ' node's children.
        If CurrentNode.Nodes.ContainsKey(NodeName) Then
            If CurrentNode.Nodes(NodeName).Tag = ScenarioFullPath Then
                Return CurrentNode.Nodes(NodeName).Checked
            End If
        End If

        For Each n As TreeNode In CurrentNode.Nodes
            If IsNodeChecked(n, NodeName, ScenarioFullPath) Then
                Return True
            End If
        Next n

        Return False

    End Function
    Private Sub CheckOrUncheckAllNodes(ByVal CurrentNode As TreeNode, ByVal CheckState As Boolean)
        ' Set specified node (and it's children) to check state

        CurrentNode.Checked = CheckState
        For Each n As TreeNode In CurrentNode.Nodes
            CheckOrUncheckAllNodes(n, CheckState)
        Next n

    End Sub
    Private Sub InvertAllNodeChecks(ByVal CurrentNode As TreeNode)

        CurrentNode.Checked = Not CurrentNode.Checked

        For Each n As TreeNode In CurrentNode.Nodes
            InvertAllNodeChecks(n)
        Next n

    End Sub

    Private Sub ExpandOrContractAllNodes(ByVal ExpandState As Boolean)
        ' Expand or Contract all nodes

        If ExpandState Then
            TVW_ScenList.Nodes(RootNodeKey).ExpandAll()
        Else
            ' Collapse(False) also collapses every descendant, not just the root.
            TVW_ScenList.Nodes(RootNodeKey).Collapse(False)
        End If


    End Sub

    '  D I S P L A Y   H E L P E R S

    Private Sub SetRadioButtonHighlight()
        ' Exactly one checked button is highlighted. With none checked, the colours are left as
        ' they were.
        If OPT_MeVParent.Checked Then
            OPT_MeVParent.BackColor = Color.LightYellow
            OPT_MyBranch.BackColor = SystemColors.ButtonFace
            OPT_Sibling.BackColor = SystemColors.ButtonFace
            OPT_Exhaustive.BackColor = SystemColors.ButtonFace
            OPT_Custom.BackColor = SystemColors.ButtonFace
        ElseIf OPT_MyBranch.Checked Then
            OPT_MeVParent.BackColor = SystemColors.ButtonFace
            OPT_MyBranch.BackColor = Color.LightYellow
            OPT_Sibling.BackColor = SystemColors.ButtonFace
            OPT_Exhaustive.BackColor = SystemColors.ButtonFace
            OPT_Custom.BackColor = SystemColors.ButtonFace
        ElseIf OPT_Sibling.Checked Then
            OPT_MeVParent.BackColor = SystemColors.ButtonFace
            OPT_MyBranch.BackColor = SystemColors.ButtonFace
            OPT_Sibling.BackColor = Color.LightYellow
            OPT_Exhaustive.BackColor = SystemColors.ButtonFace
            OPT_Custom.BackColor = SystemColors.ButtonFace
        ElseIf OPT_Exhaustive.Checked Then
            OPT_MeVParent.BackColor = SystemColors.ButtonFace
            OPT_MyBranch.BackColor = SystemColors.ButtonFace
            OPT_Sibling.BackColor = SystemColors.ButtonFace
            OPT_Exhaustive.BackColor = Color.LightYellow
            OPT_Custom.BackColor = SystemColors.ButtonFace
        ElseIf OPT_Custom.Checked Then
            OPT_MeVParent.BackColor = SystemColors.ButtonFace
            OPT_MyBranch.BackColor = SystemColors.ButtonFace
            OPT_Sibling.BackColor = SystemColors.ButtonFace
            OPT_Exhaustive.BackColor = SystemColors.ButtonFace
            OPT_Custom.BackColor = Color.LightYellow
        End If

    End Sub
    Private Function GetParentScenarioShortName() As String
        'Returns parent scenario Short Name (Name, not path)
        Dim CurrentScenarioPathAndName As String
        Dim ParentScenario As Integer

        CurrentScenarioPathAndName = ScenarioMgr.CurrentPathName
        ParentScenario = ScenarioMgr.GetScenarioIndex(ScenarioMgr.Scenario(ScenarioMgr.GetScenarioIndex(ScenarioMgr.CurrentPathName)).Parent)
        Return ScenarioMgr.Scenario(ParentScenario).Name

    End Function

    Private Sub BTN_CheckAllTree_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_CheckAllTree.Click
        ' The flag suppresses per-node mode detection during the bulk change, and the mode is then
        ' worked out once.
        LoadingScenarioSelectionPreset = True
        CheckOrUncheckAllNodes(TVW_ScenList.Nodes(RootNodeKey), True)
        LoadingScenarioSelectionPreset = False

        DetermineNewModeAfterTreeCheck()
    End Sub

    Private Sub BTN_UncheckAllTree_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_UncheckAllTree.Click
        LoadingScenarioSelectionPreset = True
        CheckOrUncheckAllNodes(TVW_ScenList.Nodes(RootNodeKey), False)
        LoadingScenarioSelectionPreset = False

        DetermineNewModeAfterTreeCheck()
    End Sub

    Private Sub BTN_InvertCheckTree_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_InvertCheckTree.Click
        LoadingScenarioSelectionPreset = True
        InvertAllNodeChecks(TVW_ScenList.Nodes(RootNodeKey))
        LoadingScenarioSelectionPreset = False

        DetermineNewModeAfterTreeCheck()
    End Sub

    Private Sub BTN_ExpandAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_ExpandAll.Click
        ' Hiding the tree while nodes expand avoids redrawing it for each node.
        TVW_ScenList.Visible = False
        ExpandOrContractAllNodes(True)
        TVW_ScenList.Visible = True
    End Sub

    Private Sub BTN_ContractAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_ContractAll.Click
        TVW_ScenList.Visible = False
        ExpandOrContractAllNodes(False)
        TVW_ScenList.Visible = True
    End Sub

    Private Sub BTN_ExpandSelected_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_ExpandSelected.Click
        TVW_ScenList.Visible = False
        ' Everything is expanded first so CollapseToSelectedNodes starts from a fully open tree.
        TVW_ScenList.Nodes(RootNodeKey).ExpandAll()

        CollapseToSelectedNodes(TVW_ScenList.Nodes(RootNodeKey))
        TVW_ScenList.Visible = True
    End Sub

#End Region 'Tree Control

End Class
