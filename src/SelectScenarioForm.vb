' Shows the scenario hierarchy from COMPDATA.ScenarioMgr as an outline tree in a flex grid with a
' checkbox column, and on OK writes the ticked rows back as the manager's selected scenarios. Load
' builds the tree depth-first from scenario 1, ticks the scenarios that are already selected, and
' only then fills ScenarioIndexRow, which the context-menu helpers and SelectCurrentScenario rely
' on. Each row's RowData holds its scenario index, and blue text in the name column marks a
' scenario whose output file exists; the by-output buttons read that colour back. When
' DisableCurrent is set, the current scenario is shaded grey and re-ticked after edits and after
' the none, invert, by-output and context-menu actions.
#Region "Imports statements"

Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic

#End Region

Partial Friend Class SelectScenarioForm
    Inherits System.Windows.Forms.Form

#Region "Private variables"

    ''' <summary>
    ''' Maps a scenario index to its grid row, for example scenario 3 shown on row 5 gives
    ''' ScenarioIndexRow(3) = 5. It is filled at the end of Load from RowData, so it holds only
    ''' scenarios reachable from scenario 1, and a lookup for any other index throws
    ''' KeyNotFoundException.
    ''' </summary>
    Private ScenarioIndexRow As New Dictionary(Of Integer, Integer)
    ''' <summary>
    ''' Captured when the form is constructed, not read live. Load raises it to 1 if it is below 1,
    ''' so SelectCurrentScenario can then tick the root row, while OwnerDrawCell and AfterEdit
    ''' compare against the live CurrentNumber instead.
    ''' </summary>
    Private CurrentScenarioIndex As Integer = COMPDATA.ScenarioMgr.CurrentNumber


#End Region

    ''' <summary>
    ''' Reset to False on every load.
    ''' </summary>
    Friend Cancelled As Boolean

    ''' <summary>
    ''' Leaves the manager's selected list untouched, because only BTN_OK_Click clears and rebuilds
    ''' it.
    ''' </summary>
    Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub BTN_CollapseTree_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_CollapseTree.Click
        CommonControls.CollapseEntireGrid(Me.GRD_SelectScenarios)
        ' With the tree collapsed no node is picked for expansion, so the single-node button stays
        ' off until BeforeEdit selects a row again.
        Me.BTN_ExpandNode.Enabled = False
    End Sub

    Private Sub BTN_ExpandNode_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ExpandNode.Click
        Dim r As Integer
        ' In EXE_Mode any error in this handler is skipped silently; otherwise it propagates.
        If EXE_Mode Then On Error Resume Next
        With Me.GRD_SelectScenarios
            ' Row 0 is the fixed header. Only the first selected row found is expanded, which is
            ' enough because BeforeEdit leaves exactly one row selected.
            For r = 1 To .Rows - 1
                If .IsSelected(r) Then
                    .IsCollapsed(r) = False
                    CommonControls.ExpandGridNode(0, Me.GRD_SelectScenarios, r)
                    Exit For
                End If
            Next r
        End With
    End Sub

    Private Sub BTN_ExpandTree_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ExpandTree.Click
        CommonControls.ExpandEntireGrid(Me.GRD_SelectScenarios)
        Me.BTN_ExpandNode.Enabled = False
    End Sub

    Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Ok.Click
        Dim i As Integer
        Dim j As Integer
        With Me.GRD_SelectScenarios
            ' The list is cleared and rebuilt, so its order follows grid row order (the
            ' depth-first tree order), not the order in which boxes were ticked.
            COMPDATA.ScenarioMgr.ClearSelectedScenarios()
            i = 0
            For j = 1 To .Rows - 1
                ' Column 0 holds the checkbox and RowData holds the scenario index that AddGridRow
                ' stored.
                If .Cell(CellPropertySettings.flexcpChecked, j, i) = CellCheckedSettings.flexChecked Then COMPDATA.ScenarioMgr.AddToSelectedScenarios(CInt(.RowData(j)))
            Next j
        End With
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub SelectScenarioForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim i As Integer
        Dim j As Integer
        Call CommonControls.SetFonts(Me)
        Me.Cancelled = False
        ' From here on, in EXE_Mode, a failing step is skipped and loading continues.
        If EXE_Mode Then On Error Resume Next
        With COMPDATA.ScenarioMgr
            ' Clears DoneFlag on every scenario; the recursive loader sets it to -1 on each
            ' scenario it adds to the grid.
            For i = 1 To .NumScenarios
                .Scenario(i).DoneFlag = 0
            Next i
        End With
        With Me.GRD_SelectScenarios
            .ColumnCollection.Item(0).Caption = "Selections"
            .ColumnCollection.Item(1).Caption = "Scenarios"
            .FixedAlignment(0) = AlignmentSettings.flexAlignCenterCenter
            .FixedAlignment(1) = AlignmentSettings.flexAlignCenterCenter
        End With
        ' Scenario 1 becomes the root row at outline level 0, and its descendants are added
        ' beneath it.
        Me.LoadScenarioNamesIntoGridRecursive(1, 0)

        ' Must come after the tree is built, because it finds rows by searching RowData.
        CheckSelectedScenarios()

        CommonControls.SizeGridGeneric(Me.GRD_SelectScenarios, 10, 0, False, False)
        UpdateSelectedCount()

        ' Built from the finished grid so every key is a scenario that actually has a row.
        For j = 1 To Me.GRD_SelectScenarios.Rows - 1
            ScenarioIndexRow.Add(CInt(Me.GRD_SelectScenarios.RowData(j)), j)
        Next

        ' Keeps the key used by SelectCurrentScenario at least 1, which is always present as the
        ' root row.
        If CurrentScenarioIndex < 1 Then CurrentScenarioIndex = 1

    End Sub

    Private Sub SelectScenarioForm_LostFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.LostFocus
        ' Losing focus is handled as a cancel, closing the dialog with DialogResult.Cancel.
        Me.BTN_Cancel_Click(BTN_Cancel, New System.EventArgs())
    End Sub

    Private Sub GRD_SelectScenarios_AfterCollapse(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_SelectScenarios.AfterCollapse
        ' Moves the selection to the collapsed node's row, in column 0.
        Me.GRD_SelectScenarios.Select(eventArgs.Row, 0)
    End Sub

    ''' <summary>
    ''' Leaves exactly one row selected (the edited one) for BTN_ExpandNode_Click, and cancels edits
    ''' outside column 0 so that only the checkbox can change.
    ''' </summary>
    Private Sub GRD_SelectScenarios_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_SelectScenarios.BeforeEdit
        Dim r As Integer
        With Me.GRD_SelectScenarios
            eventArgs.Cancel = False
            For r = 1 To .Rows - 1
                .IsSelected(r) = False
            Next r
            .IsSelected(eventArgs.Row) = True
            If eventArgs.Col <> 0 Then eventArgs.Cancel = True
            Me.BTN_ExpandNode.Enabled = True
        End With
    End Sub

    ''' <summary>
    ''' Double-clicking toggles the collapsed state of the current row.
    ''' </summary>
    Private Sub GRD_SelectScenarios_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GRD_SelectScenarios.DoubleClick
        Dim iRow As Integer
        With Me.GRD_SelectScenarios
            iRow = .Row
            If .IsCollapsed(iRow) Then
                .IsCollapsed(iRow) = False
            Else
                .IsCollapsed(iRow) = True
            End If
        End With
    End Sub

    ''' <summary>
    ''' Appends one outline row. The leading tab in the item text leaves column 0 empty for the
    ''' checkbox and puts the name into column 1.
    ''' </summary>
    Private Sub AddGridRow(ByRef ScenarioName As String, ByRef ScenarioIndex As Integer, ByRef OutlineLevel As Integer)
        With Me.GRD_SelectScenarios
            .AddItem(Chr(9) & ScenarioName)
            ' Marking the row as a subtotal is what lets RowOutlineLevel place it in the tree so
            ' it can collapse and expand.
            .IsSubtotal(.Rows - 1) = True
            .RowOutlineLevel(.Rows - 1) = OutlineLevel
            .Cell(CellPropertySettings.flexcpPictureAlignment, .Rows - 1, 0) = AlignmentSettings.flexAlignCenterCenter
            .Cell(CellPropertySettings.flexcpPictureAlignment, .Rows - 1, 1) = AlignmentSettings.flexAlignLeftCenter
            .Cell(CellPropertySettings.flexcpAlignment, .Rows - 1, 1) = AlignmentSettings.flexAlignLeftCenter

            ' Row 0 would get no checkbox; every other new row starts unchecked, and
            ' CheckSelectedScenarios ticks it afterwards if needed.
            If .Rows - 1 > 0 Then
                .Cell(CellPropertySettings.flexcpChecked, .Rows - 1, 0) = CellCheckedSettings.flexUnchecked
            Else
                .Cell(CellPropertySettings.flexcpChecked, .Rows - 1, 0) = CellCheckedSettings.flexNoCheckbox
            End If

            ' OK, CheckSelectedScenarios, OwnerDrawCell and the ScenarioIndexRow map all identify
            ' a row's scenario through this value.
            .RowData(.Rows - 1) = ScenarioIndex

            ' The blue fore colour is the only place the grid records that an output file exists;
            ' SelectAllScenariosByOutput tests for exactly Color.Blue.
            If COMPDATA.ScenarioMgr.Scenario(ScenarioIndex).DoesOutFileExist Then
                Me.GRD_SelectScenarios.Cell(CellPropertySettings.flexcpForeColor, .Rows - 1, 1) = System.Drawing.Color.Blue
            End If
        End With
    End Sub

    ''' <summary>
    ''' Adds the given scenario, then scans scenarios 2 to NumScenarios for those whose Parent
    ''' equals its FullPath and recurses into each one level deeper, giving preorder rows with
    ''' children in index order. For example, if scenarios 2 and 4 have scenario 1's path as Parent
    ''' and 3 has scenario 2's path, rows come out as 1, 2, 3, 4. A scenario whose parent chain
    ''' never reaches scenario 1 gets no row.
    ''' </summary>
    Private Sub LoadScenarioNamesIntoGridRecursive(ByRef StartScenarioIndex As Integer, ByRef StartingLevel As Integer)
        Dim j As Integer
        Dim StartParent As String
        With COMPDATA.ScenarioMgr
            Me.AddGridRow(COMPDATA.ScenarioMgr.Scenario(StartScenarioIndex).Name, StartScenarioIndex, StartingLevel)
            .Scenario(StartScenarioIndex).DoneFlag = -1
            StartParent = .Scenario(StartScenarioIndex).FullPath
            For j = 2 To .NumScenarios
                If .Scenario(j).Parent = StartParent Then
                    Me.LoadScenarioNamesIntoGridRecursive(j, StartingLevel + 1)
                End If
            Next j
        End With
    End Sub

    ''' <summary>
    ''' For each selected index, searches rows from 1 upward for matching RowData. If no row
    ''' matches, k becomes -1 and that selection is skipped without a tick.
    ''' </summary>
    Private Sub CheckSelectedScenarios()
        With COMPDATA.ScenarioMgr
            For j As Integer = 1 To .NumberOfSelectedScenarios
                Dim k As Integer = 1
                Do Until Me.GRD_SelectScenarios.RowData(k) = .SelectedScenario(j)
                    k = k + 1
                    If k > Me.GRD_SelectScenarios.Rows - 1 Then
                        k = -1
                        Exit Do
                    End If
                Loop

                If k > 0 Then Me.GRD_SelectScenarios.Cell(CellPropertySettings.flexcpChecked, k, 0) = CellCheckedSettings.flexChecked

            Next j
        End With

    End Sub

    ''' <summary>
    ''' CheckedChanged fires on uncheck as well as check, so this runs whenever either option
    ''' changes. It unhides and expands every row and clears the row selection.
    ''' </summary>
    Private Sub OPT_GridShowAll_CheckedChanged(ByVal sender As System.Object, _
                                               ByVal e As System.EventArgs) _
                                               Handles OPT_GridShowAll.CheckedChanged
        Dim r As Integer
        If EXE_Mode Then On Error Resume Next
        With Me.GRD_SelectScenarios
            For r = 1 To .Rows - 1
                .RowHidden(r) = False
                .IsCollapsed(r) = False
                .IsSelected(r) = False
            Next r
        End With
        Me.BTN_ExpandTree.Enabled = True
        Me.BTN_CollapseTree.Enabled = True
        Me.BTN_ExpandNode.Enabled = False
    End Sub

    ''' <summary>
    ''' Hides every row whose box is not ticked but never unhides any, so rows are restored only by
    ''' the show-all handler.
    ''' </summary>
    Private Sub OPT_GridShowSelected_CheckedChanged(ByVal sender As System.Object, _
                                                    ByVal e As System.EventArgs) _
                                                    Handles OPT_GridShowSelected.CheckedChanged
        If EXE_Mode Then On Error Resume Next
        For r As Integer = 1 To Me.GRD_SelectScenarios.Rows - 1
            If Not Me.GRD_SelectScenarios.Cell(CellPropertySettings.flexcpChecked, r, 0) = CheckEnum.Checked Then
                Me.GRD_SelectScenarios.RowHidden(r) = True
            End If
        Next r
        Me.BTN_ExpandTree.Enabled = False
        Me.BTN_CollapseTree.Enabled = False
        Me.BTN_ExpandNode.Enabled = False
    End Sub

    Private Sub BTN_SelectData_All_Click(ByVal sender As System.Object, _
                                         ByVal e As System.EventArgs) _
                                         Handles BTN_SelectData_All.Click
        ' Ticks rows through the shared grid helper and refreshes the count label.
        CommonControls.GridSelect(-1, Me.GRD_SelectScenarios, True)
        UpdateSelectedCount()
    End Sub

    Private Sub BTN_SelectData_None_Click(ByVal sender As System.Object, _
                                          ByVal e As System.EventArgs) _
                                          Handles BTN_SelectData_None.Click
        CommonControls.GridSelect(0, Me.GRD_SelectScenarios, True)
        ' Re-ticks the current scenario when DisableCurrent is set, so clearing or inverting
        ' cannot leave it unticked.
        If DisableCurrent Then SelectCurrentScenario()
        UpdateSelectedCount()
    End Sub

    Private Sub BTN_SelectData_Invert_Click(ByVal sender As System.Object, _
                                            ByVal e As System.EventArgs) _
                                            Handles BTN_SelectData_Invert.Click
        CommonControls.GridSelect(1, Me.GRD_SelectScenarios, True)
        If DisableCurrent Then SelectCurrentScenario()
        UpdateSelectedCount()
    End Sub

    Private Sub SelectScenarioForm_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' Sizes the grid to end at the top of Panel1, less the form's top padding.
        Me.GRD_SelectScenarios.Height = Me.Panel1.Top - Me.Padding.Top
    End Sub

    ''' <summary>
    ''' When True, the current scenario's row is shaded Gainsboro and is forced back to ticked after
    ''' any change.
    ''' </summary>
    Friend Property DisableCurrent As Boolean = False

    Private Sub GRD_SelectScenarios_OwnerDrawCell(sender As Object, e As OwnerDrawCellEventArgs) Handles GRD_SelectScenarios.OwnerDrawCell

        If DisableCurrent Then
            ' Compares against the live CurrentNumber. Row 0, the header, keeps its own style, and
            ' every other row is painted white.
            If GRD_SelectScenarios.RowData(e.Row) = COMPDATA.ScenarioMgr.CurrentNumber Then
                e.Style.BackColor = Color.Gainsboro
            ElseIf e.Row <> 0 Then
                e.Style.BackColor = Color.White
            End If
        End If

    End Sub

    ''' <summary>
    ''' Despite its name this handles AfterEdit. It re-ticks the current scenario if the user
    ''' unticked it, then refreshes the count.
    ''' </summary>
    Private Sub frmgrdBeforeEdit(sender As Object, e As RowColEventArgs) Handles GRD_SelectScenarios.AfterEdit
        If DisableCurrent Then
            If GRD_SelectScenarios.RowData(e.Row) = COMPDATA.ScenarioMgr.CurrentNumber Then
                GRD_SelectScenarios.Cell(CellPropertySettings.flexcpChecked, e.Row, 0) = CellCheckedSettings.flexChecked
            End If
        End If
        UpdateSelectedCount()
    End Sub

    ''' <summary>
    ''' Row that the pointer last entered, read by the context-menu handlers to pick the basis
    ''' scenario. Row 0 is the header.
    ''' </summary>
    Dim MouseRow As Integer = 1
    Private Sub GRD_SelectScenarios_MouseEnterCell(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_SelectScenarios.MouseEnterCell
        If Not Me.GRD_SelectScenarios.Focused Then
            Me.GRD_SelectScenarios.Focus()
        End If

        MouseRow = eventArgs.Row

    End Sub

    Private Sub GRD_SelectScenarios_MouseDown(ByVal sender As System.Object, _
                                              ByVal e As System.Windows.Forms.MouseEventArgs) _
                                              Handles GRD_SelectScenarios.MouseDown
        ' On a right-click over a data row the menu items are enabled for that row and mSelect is
        ' attached. Over the header, or with a row number below 1, the menu is removed; a
        ' left-click on a data row leaves whatever menu was attached before.
        If MouseRow > 0 Then
            If e.Button = Windows.Forms.MouseButtons.Right Then
                EnableSelectionCommands()
                GRD_SelectScenarios.ContextMenuStrip = Me.mSelect
            End If
        Else
            GRD_SelectScenarios.ContextMenuStrip = Nothing
        End If
        UpdateSelectedCount()
    End Sub

    ''' <summary>
    ''' Ancestors is enabled for any scenario but 1, children and descendants only if some scenario
    ''' has this one's FullPath as its Parent, and siblings only if the sibling dictionary is not
    ''' empty.
    ''' </summary>
    Private Sub EnableSelectionCommands()
        Dim bChildren As Boolean = False
        Dim iBasisScenario As Integer

        iBasisScenario = CInt(GRD_SelectScenarios.RowData(MouseRow))
        Dim sibblingList As Dictionary(Of Integer, String) = COMPDATA.ScenarioMgr.GetScenarioSiblingsDictionary(CStr(iBasisScenario), False)

        For iCountScenario As Integer = 1 To COMPDATA.ScenarioMgr.NumScenarios
            If COMPDATA.ScenarioMgr.Scenario(iCountScenario).Parent = COMPDATA.ScenarioMgr.Scenario(iBasisScenario).FullPath Then
                bChildren = True
                Exit For
            End If
        Next

        SelectAllAncestorsToolStripMenuItem.Enabled = iBasisScenario <> 1
        SelectAllChildrenToolStripMenuItem.Enabled = bChildren
        SelectAllDescendantsToolStripMenuItem.Enabled = bChildren
        SelectAllSiblingsToolStripMenuItem.Enabled = sibblingList.Count > 0
    End Sub

    ''' <summary>
    ''' Ticks the basis scenario, then walks up the parents, ticking each one until GetScenarioIndex
    ''' gives 0. The body runs before the test, so the basis must have a parent with a row; the menu
    ''' ensures this by disabling the item for scenario 1. For example, with scenario 4 under 2
    ''' under 1, it ticks 4, 2 and 1.
    ''' </summary>
    Private Sub SelectAllAncestors(iBasisScenario As Integer)

        GRD_SelectScenarios.Cell(CellPropertySettings.flexcpChecked, ScenarioIndexRow(iBasisScenario), 0) = CheckEnum.Checked

        Dim iParentScenario As Integer = COMPDATA.ScenarioMgr.GetScenarioIndex(COMPDATA.ScenarioMgr.Scenario(iBasisScenario).Parent)

        Do
            GRD_SelectScenarios.Cell(CellPropertySettings.flexcpChecked, ScenarioIndexRow(iParentScenario), 0) = CheckEnum.Checked
            iParentScenario = COMPDATA.ScenarioMgr.GetScenarioIndex(COMPDATA.ScenarioMgr.Scenario(iParentScenario).Parent)
        Loop Until iParentScenario = 0

    End Sub

    ''' <summary>
    ''' Ticks the basis scenario and its direct children only, found by matching Parent to the basis
    ''' FullPath.
    ''' </summary>
    Private Sub SelectAllChildren(iBasisScenario As Integer)
        GRD_SelectScenarios.Cell(CellPropertySettings.flexcpChecked, ScenarioIndexRow(iBasisScenario), 0) = CheckEnum.Checked

        For childScenario As Integer = 1 To COMPDATA.ScenarioMgr.NumScenarios
            If COMPDATA.ScenarioMgr.Scenario(childScenario).Parent = COMPDATA.ScenarioMgr.Scenario(iBasisScenario).FullPath Then
                GRD_SelectScenarios.Cell(CellPropertySettings.flexcpChecked, ScenarioIndexRow(childScenario), 0) = CheckEnum.Checked
            End If
        Next

    End Sub

    ''' <summary>
    ''' Ticks the basis scenario, then recurses into each child, so every descendant is ticked
    ''' depth-first.
    ''' </summary>
    Private Sub SelectAllDescendants(iBasisScenario As Integer)
        GRD_SelectScenarios.Cell(CellPropertySettings.flexcpChecked, ScenarioIndexRow(iBasisScenario), 0) = CheckEnum.Checked
        For childScenario As Integer = 1 To COMPDATA.ScenarioMgr.NumScenarios
            If COMPDATA.ScenarioMgr.Scenario(childScenario).Parent = COMPDATA.ScenarioMgr.Scenario(iBasisScenario).FullPath Then
                SelectAllDescendants(childScenario)

            End If
        Next
    End Sub

    Private Sub SelectAllSiblings(iBasisScenario As Integer)
        GRD_SelectScenarios.Cell(CellPropertySettings.flexcpChecked, ScenarioIndexRow(iBasisScenario), 0) = CheckEnum.Checked
        ' The dictionary's keys are scenario indices, each looked up in ScenarioIndexRow to find
        ' its row.
        Dim sibblingList As Dictionary(Of Integer, String) = COMPDATA.ScenarioMgr.GetScenarioSiblingsDictionary(CStr(iBasisScenario), False)

        For Each iScenarioSibbling As Integer In sibblingList.Keys
            GRD_SelectScenarios.Cell(CellPropertySettings.flexcpChecked, ScenarioIndexRow(iScenarioSibbling), 0) = CheckEnum.Checked
        Next

    End Sub

    Private Sub SelectAllAncestorsToolStripMenuItem_Click(ByVal sender As System.Object, _
                                                          ByVal e As System.EventArgs) _
                                                          Handles SelectAllAncestorsToolStripMenuItem.Click
        ' MouseRow is the row under the pointer when the menu was opened, set by the last
        ' MouseEnterCell.
        SelectAllAncestors(CInt(GRD_SelectScenarios.RowData(MouseRow)))
        If DisableCurrent Then SelectCurrentScenario()
        UpdateSelectedCount()
    End Sub

    Private Sub SelectAllChildrenToolStripMenuItem_Click(ByVal sender As System.Object, _
                                                         ByVal e As System.EventArgs) _
                                                         Handles SelectAllChildrenToolStripMenuItem.Click
        SelectAllChildren(CInt(GRD_SelectScenarios.RowData(MouseRow)))
        If DisableCurrent Then SelectCurrentScenario()
        UpdateSelectedCount()
    End Sub

    Private Sub SelectAllDescendantsToolStripMenuItem_Click(ByVal sender As System.Object, _
                                                            ByVal e As System.EventArgs) _
                                                            Handles SelectAllDescendantsToolStripMenuItem.Click
        SelectAllDescendants(CInt(GRD_SelectScenarios.RowData(MouseRow)))
        If DisableCurrent Then SelectCurrentScenario()
        UpdateSelectedCount()
    End Sub

    Private Sub SelectAllSiblingsToolStripMenuItem_Click(ByVal sender As System.Object, _
                                                         ByVal e As System.EventArgs) _
                                                         Handles SelectAllSiblingsToolStripMenuItem.Click
        SelectAllSiblings(CInt(GRD_SelectScenarios.RowData(MouseRow)))
        If DisableCurrent Then SelectCurrentScenario()
        UpdateSelectedCount()
    End Sub

    ''' <summary>
    ''' The total counts every data row, hidden ones included, so a ten-row grid with three boxes
    ''' ticked reads "3 of 10 selected.".
    ''' </summary>
    Private Sub UpdateSelectedCount()
        Dim iSelected As Integer = 0
        Dim iTotal As Integer = 0
        Dim r As Integer

        For r = 1 To GRD_SelectScenarios.Rows - 1
            iTotal = iTotal + 1
            If GRD_SelectScenarios.Cell(CellPropertySettings.flexcpChecked, r, 0) = CheckEnum.Checked Then iSelected = iSelected + 1
        Next r

        LBL_SelectedCount.Text = CStr(iSelected) & " of " & CStr(iTotal) & " selected."

    End Sub

    Private Sub BTN_SelectData_WithOutput_Click(sender As Object, e As EventArgs) Handles BTN_SelectData_WithOutput.Click
        SelectAllScenariosByOutput(True)
    End Sub

    Private Sub BTN_SelectData_WithoutOutput_Click(sender As Object, e As EventArgs) Handles BTN_SelectData_WithoutOutput.Click
        SelectAllScenariosByOutput(False)
    End Sub

    ''' <summary>
    ''' Only adds ticks and never removes any. A row never coloured converts to a Color other than
    ''' Blue, so it counts as a row without output.
    ''' </summary>
    Private Sub SelectAllScenariosByOutput(WithOutput As Boolean)
        For iRow As Integer = 1 To GRD_SelectScenarios.Rows - 1
            If WithOutput Then
                If CType(GRD_SelectScenarios.Cell(CellPropertySettings.flexcpForeColor, iRow, 1), Color) = Color.Blue Then
                    GRD_SelectScenarios.Cell(CellPropertySettings.flexcpChecked, iRow, 0) = CheckEnum.Checked
                End If
            Else
                If CType(GRD_SelectScenarios.Cell(CellPropertySettings.flexcpForeColor, iRow, 1), Color) <> Color.Blue Then
                    GRD_SelectScenarios.Cell(CellPropertySettings.flexcpChecked, iRow, 0) = CheckEnum.Checked
                End If

            End If
        Next

        If DisableCurrent Then SelectCurrentScenario()
        UpdateSelectedCount()
    End Sub

    ''' <summary>
    ''' Uses the captured and clamped index, not the live CurrentNumber.
    ''' </summary>
    Private Sub SelectCurrentScenario()
        GRD_SelectScenarios.Cell(CellPropertySettings.flexcpChecked, ScenarioIndexRow(CurrentScenarioIndex), 0) = CheckEnum.Checked
    End Sub

    ''' <summary>
    ''' Scrolls five rows per wheel event: up only while TopRow is at least 1, and down only while
    ''' the last row is not yet the bottom visible row.
    ''' </summary>
    Private Sub GRD_SelectScenarios_MouseWheel(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles GRD_SelectScenarios.MouseWheel
        With GRD_SelectScenarios
            If e.Delta > 0 And .TopRow >= 1 Then
                .TopRow -= 5
            ElseIf e.Delta < 0 And .BottomRow < .Rows - 1 Then
                .TopRow += 5
            End If
        End With
    End Sub
End Class
