' Partial class that drives the selection side of the control: checkbox grids for pipes, junctions
' and general properties, three accordion panels whose headers show selection counts, and a
' right-click menu on the scenario tree for checking related scenarios. Grid clicks work in two
' stages: MouseEnterCell and BeforeMouseDown store the row, column, pixel position and
' group-collapse state, and the Click handler then reads those stored values. In both pipe and
' junction grids, RowData 0 marks a group row and any other value holds an object number.
' Accordion clicks work out which panel is closing and pass that to SetAccordionHeaderTexts. Tree
' menu commands check scenario nodes through FindAndCheckNode, walking the scenario manager's
' parent links.
Partial Public Class AncestralDataSelect_UC
    Inherits System.Windows.Forms.UserControl

    'declare these variables to track the location of the last click on the pipe grid or jct grid

    Friend Enum GeneralPropertyHeaderEnum
        ''' <summary>
        ''' The members take the default values 0 to 3 in the order they are declared.
        ''' </summary>
        GeneralPropertiesSolutionControl
        GeneralPropertiesSystemProps
        GeneralPropertiesSectioning
        GeneralPropertiesTransientCtrl
    End Enum

    ''' <summary>
    ''' The members take the default values 0 to 3 in the order they are declared: parent,
    ''' ancestors, sibling, custom.
    ''' </summary>
    Friend Enum ScenarioCompareMode
        compareModeParent
        compareModeAncestors
        compareModeSibling
        compareModeCustom
    End Enum

    ''' <summary>
    ''' The members take the default values 0 to 3 in the order they are declared.
    ''' </summary>
    Friend Enum DifferenceVisibilityEnum
        ShowDifferentParamsOnlyObjWithDifferences
        ShowDifferentParamsAlwaysShowObj
        ShowAllParamsAllObjs
        ShowAllParamsOnlyObjWithDifferences
    End Enum

    ''' <summary>
    ''' Each count helper returns a tuple of selected count then total count, so 3 of 10 pipe
    ''' parameters chosen gives the label "Selected: 3 of 10".
    ''' </summary>
    Private Sub UpdateInputSelectedText()
        Dim PipeCount, PipeSelected As Integer
        Dim JctCount, JctSelected As Integer
        Dim PipeAndJctCounts = GetNumSelectedAndTotalPipeParams()

        PipeSelected = PipeAndJctCounts.Item1
        PipeCount = PipeAndJctCounts.Item2

        Dim JctAndPipeCounts = GetNumSelectedAndTotalJctParams()

        JctSelected = JctAndPipeCounts.Item1
        JctCount = JctAndPipeCounts.Item2

        Me.LBL_PipeInputCount.Text = "Selected: " & PipeSelected & " of " & PipeCount
        Me.LBL_JctInputCount.Text = "Selected: " & JctSelected & " of " & JctCount
    End Sub


    ''' <summary>
    ''' Taking focus on entry sends keyboard input to the grid under the pointer without a click
    ''' first.
    ''' </summary>
    Private Sub GRD_ShowJcts_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles GRD_ShowJcts.MouseEnter
        Me.GRD_ShowJcts.Focus()
    End Sub

    Private Sub GRD_ShowPipes_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles GRD_ShowPipes.MouseEnter
        Me.GRD_ShowPipes.Focus()
    End Sub


    ''' <summary>
    ''' Runs before the grid handles the press, so for a group row (RowData 0) the collapsed state
    ''' is saved before any expand or collapse. The Click handler compares against this saved state.
    ''' The row comes from MouseEnterCell, and the pixel position is kept for the valid-region test
    ''' in Click.
    ''' </summary>
    Private Sub GRD_ShowPipes_BeforeMouseDown(sender As Object, e As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles GRD_ShowPipes.BeforeMouseDown
        If Me.GRD_ShowPipes.RowData(MouseRow_ShowPipe) = 0 Then
            Me.Collapsed_ShowPipes = Me.GRD_ShowPipes.IsCollapsed(MouseRow_ShowPipe)
        End If
        Me.MouseX_ShowPipe = e.X
        Me.MouseY_ShowPipe = e.Y
    End Sub


    ''' <summary>
    ''' Click event arguments carry no cell, so the last cell the pointer entered is stored here for
    ''' the Click handler.
    ''' </summary>
    Private Sub GRD_ShowPipes_MouseEnterCell(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_ShowPipes.MouseEnterCell

        Me.MouseCol_ShowPipe = e.Col
        Me.MouseRow_ShowPipe = e.Row

    End Sub

    ''' <summary>
    ''' Uses the row, column and position captured by the two handlers above. Only column 0 holds
    ''' the checkboxes, so clicks in other columns change nothing.
    ''' </summary>
    Private Sub GRD_ShowPipes_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GRD_ShowPipes.Click


        ' Clicks that GridClickedInValidRegion rejects at the stored pixel position are ignored.
        If GRAPHICS.GridClickedInValidRegion(Me.GRD_ShowPipes, Me.MouseX_ShowPipe, Me.MouseY_ShowPipe) = False Then

            Exit Sub

        Else
            If Me.MouseCol_ShowPipe = 0 Then

                'it is a leaf node, so toggle the selection
                If Not (Me.GRD_ShowPipes.RowData(Me.MouseRow_ShowPipe) = 0) Then

                    ' A leaf row toggles only between Checked and Unchecked.
                    If Me.GRD_ShowPipes.GetCellCheck(Me.MouseRow_ShowPipe, 0) = C1.Win.C1FlexGrid.CheckEnum.Checked Then
                        Me.GRD_ShowPipes.SetCellCheck(Me.MouseRow_ShowPipe, 0, C1.Win.C1FlexGrid.CheckEnum.Unchecked)
                    Else
                        Me.GRD_ShowPipes.SetCellCheck(Me.MouseRow_ShowPipe, 0, C1.Win.C1FlexGrid.CheckEnum.Checked)
                    End If

                    ' Header state is recomputed from row 0, so the pipe grid's check roll-up is
                    ' always taken from its top row, whichever leaf changed.
                    CheckboxGrid_SetHeaderCheckState(Me.GRD_ShowPipes, 0, 0)

                Else

                    'If the row has been rolled up/unrolled since the left click, don't do anything in this routine.
                    If Me.Collapsed_ShowPipes <> Me.GRD_ShowPipes.IsCollapsed(Me.MouseRow_ShowPipe) Then
                        Exit Sub
                    End If

                    ' Group rows use tri-state values. A fully checked (TSChecked) or partly
                    ' checked (TSGrayed) group clears every row from 1 to the end, and any other
                    ' state checks them all. This covers the whole grid, not just the rows under
                    ' the clicked group.
                    If Me.GRD_ShowPipes.GetCellCheck(Me.MouseRow_ShowPipe, 0) = C1.Win.C1FlexGrid.CheckEnum.TSChecked Or Me.GRD_ShowPipes.GetCellCheck(Me.MouseRow_ShowPipe, 0) = C1.Win.C1FlexGrid.CheckEnum.TSGrayed Then
                        'the row is currently checked or partially checked, so uncheck
                        For i = 1 To Me.GRD_ShowPipes.Rows - 1
                            Me.GRD_ShowPipes.SetCellCheck(i, 0, C1.Win.C1FlexGrid.CheckEnum.Unchecked)
                        Next
                    Else
                        For i = 1 To Me.GRD_ShowPipes.Rows - 1
                            Me.GRD_ShowPipes.SetCellCheck(i, 0, C1.Win.C1FlexGrid.CheckEnum.Checked)
                        Next
                    End If

                    CheckboxGrid_SetHeaderCheckState(Me.GRD_ShowPipes, 0, 0)

                End If

                ' Runs after any check change, whether the row was a leaf or a group, so the
                ' selection counts stay in step with the grid.
                UpdateObjectSelectionCount()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Same capture as the pipe grid: the group's collapsed state is saved before the press, and
    ''' the position is saved for the valid-region test.
    ''' </summary>
    Private Sub GRD_ShowJcts_BeforeMouseDown(sender As Object, e As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles GRD_ShowJcts.BeforeMouseDown
        If Me.GRD_ShowJcts.RowData(MouseRow_ShowJct) = 0 Then
            Me.Collapsed_ShowJcts = Me.GRD_ShowJcts.IsCollapsed(MouseRow_ShowJct)
        End If
        Me.MouseX_ShowJct = e.X
        Me.MouseY_ShowJct = e.Y
    End Sub


    ''' <summary>
    ''' Stores the cell under the pointer for the junction Click handler.
    ''' </summary>
    Private Sub GRD_ShowJcts_MouseEnterCell(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_ShowJcts.MouseEnterCell

        Me.MouseCol_ShowJct = e.Col
        Me.MouseRow_ShowJct = e.Row

    End Sub


    ''' <summary>
    ''' Works like the pipe handler, but the junction grid has several groups and only the clicked
    ''' group is affected.
    ''' </summary>
    Private Sub GRD_ShowJcts_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GRD_ShowJcts.Click

        If GRAPHICS.GridClickedInValidRegion(Me.GRD_ShowJcts, Me.MouseX_ShowJct, Me.MouseY_ShowJct) = False Then

            Exit Sub

        Else
            If Me.MouseCol_ShowJct = 0 Then

                'it is a leaf node, so toggle the selection
                If Not (Me.GRD_ShowJcts.RowData(Me.MouseRow_ShowJct) = 0) Then

                    If Me.GRD_ShowJcts.GetCellCheck(Me.MouseRow_ShowJct, 0) = C1.Win.C1FlexGrid.CheckEnum.Checked Then
                        Me.GRD_ShowJcts.SetCellCheck(Me.MouseRow_ShowJct, 0, C1.Win.C1FlexGrid.CheckEnum.Unchecked)
                    Else
                        Me.GRD_ShowJcts.SetCellCheck(Me.MouseRow_ShowJct, 0, C1.Win.C1FlexGrid.CheckEnum.Checked)
                    End If

                    ' After a leaf toggle, the header row for that leaf is found and only that
                    ' group's tri-state is recomputed.
                    CheckboxGrid_SetHeaderCheckState(Me.GRD_ShowJcts, CheckboxGrid_GetGridHeaderRowFromChildRow(Me.GRD_ShowJcts, Me.MouseRow_ShowJct, 0), 0)

                Else

                    'If the row has been rolled up/unrolled since the left click, don't do anything in this routine.
                    If Me.Collapsed_ShowJcts <> Me.GRD_ShowJcts.IsCollapsed(Me.MouseRow_ShowJct) Then
                        Exit Sub
                    End If

                    ' The loops start just below the clicked group row and stop at the next row
                    ' with RowData 0. For example, a group at row 5 with leaves at rows 6 to 8 and
                    ' the next group at row 9 changes only rows 6, 7 and 8.
                    If Me.GRD_ShowJcts.GetCellCheck(Me.MouseRow_ShowJct, 0) = C1.Win.C1FlexGrid.CheckEnum.TSChecked Or Me.GRD_ShowJcts.GetCellCheck(Me.MouseRow_ShowJct, 0) = C1.Win.C1FlexGrid.CheckEnum.TSGrayed Then
                        'the row is currently checked or partially checked, so uncheck
                        For i = MouseRow_ShowJct + 1 To Me.GRD_ShowJcts.Rows - 1
                            If Me.GRD_ShowJcts.RowData(i) = 0 Then Exit For
                            Me.GRD_ShowJcts.SetCellCheck(i, 0, C1.Win.C1FlexGrid.CheckEnum.Unchecked)
                        Next
                    Else
                        For i = MouseRow_ShowJct + 1 To Me.GRD_ShowJcts.Rows - 1
                            If Me.GRD_ShowJcts.RowData(i) = 0 Then Exit For
                            Me.GRD_ShowJcts.SetCellCheck(i, 0, C1.Win.C1FlexGrid.CheckEnum.Checked)
                        Next
                    End If

                    ' Recomputes the tri-state of the clicked group row from the children just
                    ' changed.
                    CheckboxGrid_SetHeaderCheckState(Me.GRD_ShowJcts, Me.MouseRow_ShowJct, 0)

                End If

                UpdateObjectSelectionCount()
            End If

        End If
    End Sub

    ''' <summary>
    ''' Expand and collapse options only change row visibility. They do not touch check states, so
    ''' no count refresh follows.
    ''' </summary>
    Private Sub OPT_ShowPipes_ExpandAll_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_ShowPipes_ExpandAll.CheckedChanged
        CheckboxGrid_ExpandAll(Me.GRD_ShowPipes, 0)
    End Sub

    Private Sub OPT_ShowPipes_ExpandSelected_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_ShowPipes_ExpandSelected.CheckedChanged
        CheckboxGrid_ExpandSelected(Me.GRD_ShowPipes, 0)
    End Sub


    Private Sub OPT_ShowPipes_CollapseAll_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_ShowPipes_CollapseAll.CheckedChanged
        CheckboxGrid_CollapseAll(Me.GRD_ShowPipes, 0)
    End Sub
    Private Sub OPT_ShowJcts_ExpandAll_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_ShowJcts_ExpandAll.CheckedChanged
        CheckboxGrid_ExpandAll(Me.GRD_ShowJcts, 0)
    End Sub


    Private Sub OPT_ShowJcts_ExpandSelected_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_ShowJcts_ExpandSelected.CheckedChanged
        CheckboxGrid_ExpandSelected(Me.GRD_ShowJcts, 0)
    End Sub


    Private Sub OPT_ShowJcts_CollapseAll_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_ShowJcts_CollapseAll.CheckedChanged
        CheckboxGrid_CollapseAll(Me.GRD_ShowJcts, 0)
    End Sub

    ''' <summary>
    ''' Select All, None and Invert act on column 0 of the general grid. Each is followed by a count
    ''' refresh.
    ''' </summary>
    Private Sub BTN_SelectAll_General_Click(sender As Object, e As EventArgs) Handles BTN_SelectAll_General.Click

        CheckboxGrid_SelectAll(Me.GRD_General, 0)
        UpdateObjectSelectionCount()

    End Sub

    Private Sub BTN_SelectNone_General_Click(sender As Object, e As EventArgs) Handles BTN_SelectNone_General.Click

        CheckboxGrid_SelectNone(Me.GRD_General, 0)
        UpdateObjectSelectionCount()

    End Sub

    Private Sub BTN_SelectInvert_General_Click(sender As Object, e As EventArgs) Handles BTN_SelectInvert_General.Click

        CheckboxGrid_SelectInvert(Me.GRD_General, 0)
        UpdateObjectSelectionCount()

    End Sub

    Private Sub OPT_ExpandAll_General_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_ExpandAll_General.CheckedChanged
        CheckboxGrid_ExpandAll(Me.GRD_General, 0)
    End Sub

    Private Sub OPT_ExpandSelected_General_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_ExpandSelected_General.CheckedChanged
        CheckboxGrid_ExpandSelected(Me.GRD_General, 0)
    End Sub

    Private Sub OPT_CollapseAll_General_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_CollapseAll_General.CheckedChanged
        CheckboxGrid_CollapseAll(Me.GRD_General, 0)
    End Sub

    ''' <summary>
    ''' Maps a position in PipeObj to its pipe Number and matches it against RowData, since grid
    ''' rows hold numbers, not indices. Every matching row is set. Group rows' tri-state and the
    ''' counts are left as they are.
    ''' </summary>
    Private Sub SelectPipeIndexInGrid(PipeIndex As Integer, State As Boolean)

        Dim PipeNum As Integer
        PipeNum = GlobalMod.PipeObj(PipeIndex).Number
        For ii = 1 To Me.GRD_ShowPipes.Rows - 1
            If Me.GRD_ShowPipes.RowData(ii) = PipeNum Then
                GRD_ShowPipes.SetCellCheck(ii, 0, If(State, C1.Win.C1FlexGrid.CheckEnum.Checked, C1.Win.C1FlexGrid.CheckEnum.Unchecked))
            End If
        Next

    End Sub

    ''' <summary>
    ''' Same number-to-row matching as SelectPipeIndexInGrid, against the junction grid and JctObj.
    ''' </summary>
    Private Sub SelectJctIndexInGrid(JctIndex As Integer, State As Boolean)

        Dim JctNum As Integer
        JctNum = GlobalMod.JctObj(JctIndex).Number
        For ii = 1 To Me.GRD_ShowJcts.Rows - 1
            If Me.GRD_ShowJcts.RowData(ii) = JctNum Then
                GRD_ShowJcts.SetCellCheck(ii, 0, If(State, C1.Win.C1FlexGrid.CheckEnum.Checked, C1.Win.C1FlexGrid.CheckEnum.Unchecked))
            End If
        Next

    End Sub

    ''' <summary>
    ''' Panels are numbered 0 for pipe and junction properties, 1 for general properties and 2 for
    ''' pipes and junctions to show. The first other panel found expanded is taken as the one
    ''' closing, or -1 if none is. Expanded is read before this panel toggles, so Not Expanded is
    ''' the state it is moving to.
    ''' </summary>
    Private Sub ACC_PipeJctProps_Click(sender As Object, e As EventArgs) Handles ACC_PipeJctProps.Click

        Dim ClosingAccordion As Integer

        If Me.ACC_GenProps.Expanded Then
            ClosingAccordion = 1
        ElseIf Me.ACC_PipesJctsToShow.Expanded Then
            ClosingAccordion = 2
        Else
            ClosingAccordion = -1
        End If

        SetAccordionHeaderTexts(0, Not Me.ACC_PipeJctProps.Expanded, ClosingAccordion)

    End Sub

    ''' <summary>
    ''' Same logic as the properties panel, with this panel as index 1 and the other two as possible
    ''' closers.
    ''' </summary>
    Private Sub ACC_GenProps_Click(sender As Object, e As EventArgs) Handles ACC_GenProps.Click

        Dim ClosingAccordion As Integer

        If Me.ACC_PipeJctProps.Expanded Then
            ClosingAccordion = 0
        ElseIf Me.ACC_PipesJctsToShow.Expanded Then
            ClosingAccordion = 2
        Else
            ClosingAccordion = -1
        End If

        SetAccordionHeaderTexts(1, Not Me.ACC_GenProps.Expanded, ClosingAccordion)

    End Sub

    ''' <summary>
    ''' Same logic, with this panel as index 2.
    ''' </summary>
    Private Sub ACC_PipesJctsToShow_Click(sender As Object, e As EventArgs) Handles ACC_PipesJctsToShow.Click

        Dim ClosingAccordion As Integer

        If Me.ACC_PipeJctProps.Expanded Then
            ClosingAccordion = 0
        ElseIf Me.ACC_GenProps.Expanded Then
            ClosingAccordion = 1
        Else
            ClosingAccordion = -1
        End If

        SetAccordionHeaderTexts(2, Not Me.ACC_PipesJctsToShow.Expanded, ClosingAccordion)

    End Sub

    ''' <summary>
    ''' For each panel this works out whether it will be expanded once the click is done. The
    ''' activating panel follows ActivatingAccordionIsOpening, the closing panel becomes collapsed,
    ''' and any other panel keeps its current Expanded value. Expanded panels show a bare title, and
    ''' collapsed ones add counts so the choice stays visible.
    ''' </summary>
    Private Sub SetAccordionHeaderTexts(ActivatingAccordion As Integer, ActivatingAccordionIsOpening As Boolean, ClosingAccordion As Integer)
        Dim PipeJctAccordionExpanded, GenAccordionExpanded, PipeJctToShowAccordionExpanded As Boolean


        If ActivatingAccordion = 0 Then
            'PipeJctProps activating accordian
            If ActivatingAccordionIsOpening Then
                PipeJctAccordionExpanded = True
            Else
                'just closing the activated PipeJctProps accordion
                PipeJctAccordionExpanded = False
            End If
        ElseIf ClosingAccordion = 0 Then
            'closing the PipeJctProps accordion
            PipeJctAccordionExpanded = False
        ElseIf Me.ACC_PipeJctProps.Expanded Then
            'nothing is closing, so PipeJctProps should stay as it was
            PipeJctAccordionExpanded = True
        Else
            'nothing is closing, nothing was expanded
            PipeJctAccordionExpanded = False
        End If

        If PipeJctAccordionExpanded Then
            Me.ACC_PipeJctProps.Text = "Select Pipe and Junction Properties"
        Else
            Dim PipeParamCounts, JctParamCounts As Tuple(Of Integer, Integer)
            PipeParamCounts = GetNumSelectedAndTotalPipeParams()
            JctParamCounts = GetNumSelectedAndTotalJctParams()

            ' With 4 of 20 pipe parameters and 2 of 15 junction parameters chosen, this reads "(4
            ' of 20  pipe properties, 2 of 15 junction properties)", with the double space kept
            ' from the literal.
            Me.ACC_PipeJctProps.Text = "Select Pipe and Junction Properties (" & PipeParamCounts.Item1 & " of " & PipeParamCounts.Item2 & "  pipe properties, " & JctParamCounts.Item1 & " of " & JctParamCounts.Item2 & " junction properties)"
        End If

        ' Same three-way decision as the first panel, using index 1.
        If ActivatingAccordion = 1 Then
            'GenProps activating accordian
            If ActivatingAccordionIsOpening Then
                GenAccordionExpanded = True
            Else
                'just closing the activated GenProps accordion
                GenAccordionExpanded = False
            End If
        ElseIf ClosingAccordion = 1 Then
            'closing the GenProps accordion
            GenAccordionExpanded = False
        ElseIf Me.ACC_GenProps.Expanded Then
            'nothing is closing, so GenProps should stay as it was
            GenAccordionExpanded = True
        Else
            'nothing is closing, nothing was expanded
            GenAccordionExpanded = False
        End If

        If GenAccordionExpanded Then
            Me.ACC_GenProps.Text = "Select General Properties"
        Else
            Dim GenParamCounts As Tuple(Of Integer, Integer)
            GenParamCounts = GetNumSelectedAndTotalGeneralParams()

            ' For example, 5 of 12 general parameters chosen gives "Select General Properties (5
            ' of 12)".
            Me.ACC_GenProps.Text = "Select General Properties (" & GenParamCounts.Item1 & " of " & GenParamCounts.Item2 & ")"
        End If

        ' Same three-way decision, using index 2.
        If ActivatingAccordion = 2 Then
            'PipesJctsToShow activating accordion
            If ActivatingAccordionIsOpening Then
                PipeJctToShowAccordionExpanded = True
            Else
                'just closing the activated accordion
                PipeJctToShowAccordionExpanded = False
            End If
        ElseIf ClosingAccordion = 2 Then
            'closing the PipesJctsToShow accordion
            PipeJctToShowAccordionExpanded = False
        ElseIf Me.ACC_PipesJctsToShow.Expanded Then
            'nothing is closing, so PipesJctsToShow should stay as it was
            PipeJctToShowAccordionExpanded = True
        Else
            'nothing is closing, nothing was expanded
            PipeJctToShowAccordionExpanded = False
        End If

        'update the accordion text for the Pipes/Jcts to show accordian every time
        If PipeJctToShowAccordionExpanded Then
            Me.ACC_PipesJctsToShow.Text = "Select Pipes and Junctions"
        Else
            Dim PipeCounts, JctCounts As Tuple(Of Integer, Integer)
            PipeCounts = GetNumSelectedAndTotalPipes()
            JctCounts = GetNumSelectedAndTotalJcts()

            ' Uses object counts, not parameter counts, from the pipe and junction selection
            ' helpers.
            Me.ACC_PipesJctsToShow.Text = "Select Pipes and Junctions (" & PipeCounts.Item1 & " of " & PipeCounts.Item2 & "  pipes, " & JctCounts.Item1 & " of " & JctCounts.Item2 & " junctions)"
        End If

    End Sub

    ''' <summary>
    ''' Only right-clicks are handled. The node under the pointer is made the selected node, because
    ''' every menu command reads SelectedNode. The menu is attached to that node, and its items are
    ''' enabled to fit that scenario before it opens. A click on empty space changes nothing.
    ''' </summary>
    Private Sub TVW_ScenList_MouseDown(sender As Object, e As MouseEventArgs) Handles TVW_ScenList.MouseDown

        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim TVW As TreeNode = TVW_ScenList.GetNodeAt(e.X, e.Y)
            If TVW IsNot Nothing Then
                TVW_ScenList.SelectedNode = TVW
                TVW_ScenList.SelectedNode.ContextMenuStrip = mSelectScenarios
                SetupSelectionMenuCommands()
            End If
        End If

    End Sub

    'Selection context menu (right-click)
    Private Sub SetupSelectionMenuCommands()

        Dim SelectedNodeX As String = TVW_ScenList.SelectedNode.Name
        Dim SiblingsDictionary As Dictionary(Of Integer, String)
        ' The node Tag is turned into a scenario index, which is used for all the lookups below.
        Dim RightClickedScenarioIndex As Integer = COMPDATA.ScenarioMgr.GetScenarioIndex(Me.TVW_ScenList.SelectedNode.Tag)

        Me.cSelectAncestors.Text = "Select Ancestor(s)"
        Me.cSelectBranch.Text = "Select Branch"
        Me.cSelectDescendants.Text = "Select Descendant(s)"
        Me.cSelectParent.Text = "Select Parent"
        Me.cSelectSiblings.Text = "Select Sibling(s)"
        Me.cSelectChildren.Text = "Select Children"

        ' set up ancestor/parent menu items
        If COMPDATA.ScenarioMgr.Scenario(RightClickedScenarioIndex).Parent = "" Then
            ' An empty Parent marks a top-level scenario, which has no parent or ancestors to
            ' select.
            Me.cSelectAncestors.Enabled = False
            Me.cSelectParent.Enabled = False
        Else
            Me.cSelectAncestors.Enabled = True
            Me.cSelectParent.Enabled = True
        End If

        ' set up descendant/child menu items
        If COMPDATA.ScenarioMgr.GetScenarioHierarchyDictionary(CStr(Me.TVW_ScenList.SelectedNode.Tag)).Count > 0 Then
            ' A non-empty hierarchy dictionary for the node means the scenario has descendants.
            Me.cSelectDescendants.Enabled = True
            Me.cSelectBranch.Enabled = True
            Me.cSelectChildren.Enabled = True
        Else
            Me.cSelectDescendants.Enabled = False
            ' With no descendants, a branch still exists upward, so Select Branch follows whether
            ' a parent exists.
            Me.cSelectBranch.Enabled = Me.cSelectParent.Enabled
            Me.cSelectChildren.Enabled = False
        End If

        ' set up sibling menu items
        SiblingsDictionary = COMPDATA.ScenarioMgr.GetScenarioSiblingsDictionary(RightClickedScenarioIndex, False)

        ' Select Siblings is enabled only when the sibling lookup returns at least one entry.
        If SiblingsDictionary.Count = 0 Then
            Me.cSelectSiblings.Enabled = False
        Else
            Me.cSelectSiblings.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Menu items are identified by comparing control names.
    ''' </summary>
    Private Sub mSelectScenarios_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles mSelectScenarios.ItemClicked

        Dim ClickedItem As String = e.ClickedItem.Name
        Dim ScenarioIndex As Integer

        If ClickedItem = cSelectAncestors.Name Then

            ' The right-clicked node itself is checked first, then the ancestor chain is walked
            ' upward.
            Me.TVW_ScenList.SelectedNode.Checked = True
            ScenarioIndex = COMPDATA.ScenarioMgr.GetScenarioIndex(Me.TVW_ScenList.SelectedNode.Tag)
            Me.SelectAllAncestors(ScenarioIndex)

        ElseIf ClickedItem = cSelectBranch.Name Then

            ' A branch is the ancestor chain plus every descendant of the right-clicked node.
            ScenarioIndex = COMPDATA.ScenarioMgr.GetScenarioIndex(Me.TVW_ScenList.SelectedNode.Tag)
            Me.SelectAllAncestors(ScenarioIndex)
            CheckAllDescendants(Me.TVW_ScenList.SelectedNode)

        ElseIf ClickedItem = cSelectDescendants.Name Then

            CheckAllDescendants(Me.TVW_ScenList.SelectedNode)
        ElseIf ClickedItem = cSelectParent.Name Then

            Me.TVW_ScenList.SelectedNode.Checked = True
            ScenarioIndex = COMPDATA.ScenarioMgr.GetScenarioIndex(Me.TVW_ScenList.SelectedNode.Tag)
            Me.SelectAncestor(ScenarioIndex)

        ElseIf ClickedItem = cSelectSiblings.Name Then

            ' Only the sibling command goes on to call DetermineNewModeAfterTreeCheck after
            ' changing the tree.
            ScenarioIndex = COMPDATA.ScenarioMgr.GetScenarioIndex(Me.TVW_ScenList.SelectedNode.Tag)
            Me.SetTreeToSiblingCompare(ScenarioIndex, False)
            DetermineNewModeAfterTreeCheck()

        ElseIf ClickedItem = cSelectChildren.Name Then

            ScenarioIndex = COMPDATA.ScenarioMgr.GetScenarioIndex(Me.TVW_ScenList.SelectedNode.Tag)
            Me.SelectChildren(ScenarioIndex)

        End If

    End Sub

    ''' <summary>
    ''' Recursive upward walk: it checks this scenario's parent, then repeats from the parent's
    ''' index. For example, with C under B under A, a call for C checks B, then checks A, then moves
    ''' to A's parent lookup. The walk ends once a lookup returns an index of 0 or less.
    ''' </summary>
    Private Sub SelectAllAncestors(ByVal iScenario As Integer)

        If iScenario > 0 Then
            Me.SelectAncestor(iScenario)
            Me.SelectAllAncestors(COMPDATA.ScenarioMgr.GetScenarioIndex(COMPDATA.ScenarioMgr.Scenario(iScenario).Parent))
        End If

    End Sub

    ''' <summary>
    ''' The parent is found by its Parent path, and its tree node is located from the root node by
    ''' name and full path. Index 0 or less means there is no parent, so nothing is checked.
    ''' </summary>
    Private Sub SelectAncestor(ByVal iScenario As Integer)
        Dim iParentScenario As Integer
        iParentScenario = COMPDATA.ScenarioMgr.GetScenarioIndex(COMPDATA.ScenarioMgr.Scenario(iScenario).Parent)
        If iParentScenario > 0 Then
            FindAndCheckNode(TVW_ScenList.Nodes.Item(RootNodeKey), COMPDATA.ScenarioMgr.Scenario(iParentScenario).Name, COMPDATA.ScenarioMgr.Scenario(iParentScenario).FullPath)
        End If
    End Sub

    ''' <summary>
    ''' Checks the parent node itself, then scans every scenario from 1 to NumScenarios. Parent
    ''' holds a full path, so matching it against the parent's FullPath finds direct children only,
    ''' not grandchildren.
    ''' </summary>
    Private Sub SelectChildren(ByVal iParentScenario As Integer)

        FindAndCheckNode(TVW_ScenList.Nodes(RootNodeKey), COMPDATA.ScenarioMgr.Scenario(iParentScenario).Name, COMPDATA.ScenarioMgr.Scenario(iParentScenario).FullPath)

        For iScenario As Integer = 1 To COMPDATA.ScenarioMgr.NumScenarios
            If COMPDATA.ScenarioMgr.Scenario(iScenario).Parent = COMPDATA.ScenarioMgr.Scenario(iParentScenario).FullPath Then
                FindAndCheckNode(TVW_ScenList.Nodes(RootNodeKey), COMPDATA.ScenarioMgr.Scenario(iScenario).Name, COMPDATA.ScenarioMgr.Scenario(iScenario).FullPath)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Each read first rebuilds the three selection collections, so the total reflects the grids at
    ''' that moment. General and junction selections are dictionaries of collections, summed per
    ''' key, while pipe selections are counted directly. For example, general groups of 3 and 2, 4
    ''' pipe parameters and one junction group of 5 give 14.
    ''' </summary>
    Friend ReadOnly Property NumTotalParamsChosen As Integer
        Get
            NumTotalParamsChosen = 0

            ' make sure the 3 collections hold what has been selected
            CompileAncestralDataSelectionCollections()

            Dim GenKey As Integer
            For Each GenKey In Me.GeneralParametersToShow.Keys
                NumTotalParamsChosen += Me.GeneralParametersToShow(GenKey).Count
            Next

            NumTotalParamsChosen += Me.PipeParametersToShow.Count

            Dim JctKey As Integer
            For Each JctKey In Me.JctParametersToShow.Keys
                NumTotalParamsChosen += Me.JctParametersToShow(JctKey).Count
            Next
        End Get
    End Property

End Class
