' Handles mouse clicks on the sizing and cost assignment grid, row selection, and the
' group-editing menus. MouseEnterCell stores the hovered cell in MouseRow/MouseCol. MouseDown
' stores the button, the click point and header geometry. The Click handler then reads that shared
' state and chooses one of several actions: sort from the three header rows, open a header context
' menu, change row selection, set a cost assignment, or move an object to another group.
' SetupEditGroupingMenus and UpdateGroupDropDownLists rebuild menu texts and drop-down lists
' before a menu is shown. Every selection change ends by recounting selected rows and enabling or
' disabling the action buttons.
Imports C1.Win.C1FlexGrid.Classic

Partial Class SizingCostAssignmentsUC
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Relies on MouseEnterCell and MouseDown having already stored MouseRow, MouseCol, MouseX,
    ''' MouseY, RightMouseButton and HeaderBottom. Rows 0 to 2 are header rows and data rows start
    ''' at 3, so each branch below first splits on header versus data rows.
    ''' </summary>
    Private Sub GRD_SizeCostAssignments_Click(sender As System.Object, e As System.EventArgs) Handles GRD_SizeCostAssignments.Click
        ' use this to ignore clicks when moving something to another group  handle it with mouse_down
        If MouseCol > GRD_SizeCostAssignments.Cols - 1 Or MouseRow > GRD_SizeCostAssignments.Rows - 1 Then
            Exit Sub
        End If

        If Not GRAPHICS.GridClickedInValidRegion(GRD_SizeCostAssignments, MouseX, MouseY) Then Exit Sub

        ' ignoreNextGridClick is set by SetupEditGroupingMenus when a header menu opens. It
        ' swallows exactly one later left click, then clears itself so later clicks behave
        ' normally.
        If Not RightMouseButton And ignoreNextGridClick Then
            ignoreNextGridClick = False
            Exit Sub
        End If

        Dim Rw As Integer
        With GRD_SizeCostAssignments
            ' A left click in the three header rows only changes the sort state and refills the
            ' grid; it never touches selection or assignments.
            If MouseRow < 3 And Not RightMouseButton Then
                'sort on a column
                If ActiveSizeCostObjType = sizecostTypeEnum.sizecostPipes Then 'cost and size
                    ' Group sort modes apply only when at least one common size group exists.
                    ' Without groups, only column 0 (object number) sorts.
                    If GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeCommonSize) > 0 Then
                        If MouseCol = 0 Then
                            sortType = sortTypeEnum.sortTypeNumber
                            SortColumn = -1
                        ElseIf MouseRow = 0 And MouseCol >= grdcolStartGroupNames - 1 And MouseCol <= GRD_SizeCostAssignments.Cols - 1 Then
                            sortType = sortTypeEnum.sortTypeAllGroupsIncludeNotInGroup
                            SortColumn = -1
                        ElseIf MouseRow > 0 And MouseCol = (grdcolStartGroupNames - 1) Then
                            sortType = sortTypeEnum.sortTypeNotInGroup
                            SortColumn = -1
                        ElseIf MouseRow = 1 And MouseCol >= grdcolStartGroupNames And MouseCol <= GRD_SizeCostAssignments.Cols - 1 Then
                            sortType = sortTypeEnum.sortTypeAllGroupsExcludeNotInGroup
                            SortColumn = -1
                        ElseIf MouseRow = 2 And MouseCol >= grdcolStartGroupNames And MouseCol <= GRD_SizeCostAssignments.Cols - 1 Then 'sort by particular group, second two clauses for when object's last group is not in group
                            sortType = sortTypeEnum.sortTypeSingleGroup
                            SortColumn = MouseCol
                            ' The header text still reflects the previous sort. When this same
                            ' column was already the single-group sort column, its text is read
                            ' without its first four characters, so sortedGroup holds just the
                            ' group name.
                            sortedGroup = GRD_SizeCostAssignments.Cell(CellPropertySettings.flexcpValue, 2, SortColumn).ToString().Substring(If(MouseCol = previousSortColumn And previousSortType = sortTypeEnum.sortTypeSingleGroup, 4, 0))
                        Else
                            Exit Sub
                        End If
                    Else
                        If MouseCol = 0 Then
                            sortType = sortTypeEnum.sortTypeNumber
                            SortColumn = -1
                        Else
                            Exit Sub
                        End If
                    End If
                    'toggle sortascending unless you're switching sort columns
                    If (sortType = sortTypeEnum.sortTypeSingleGroup And previousSortColumn = SortColumn And previousSortType = sortType) Or (sortType <> sortTypeEnum.sortTypeSingleGroup And sortType = previousSortType) Then
                        SortAscending = Not SortAscending
                    Else
                        SortAscending = True
                    End If
                    ' An indeterminate sort state always restarts ascending, whatever the toggle
                    ' above decided, and the flag is cleared so the next click toggles normally.
                    If SortingIndeterminate Then
                        SortAscending = True
                    End If
                    SortingIndeterminate = False

                    ' The True argument makes FillCostGridObjects rebuild the rows with the new
                    ' sort settings.
                    FillCostGridObjects(True)
                Else
                    ' For pumps, control valves and junctions, only column 0 sorts. Junctions can
                    ' also sort by junction type from column 1.
                    If MouseCol = 0 Then
                        sortType = sortTypeEnum.sortTypeNumber
                        SortColumn = -1
                        If previousSortType = sortType Then
                            SortAscending = Not SortAscending
                        Else
                            SortAscending = True
                        End If
                        FillCostGridObjects(True)
                    ElseIf ActiveSizeCostObjType = sizecostTypeEnum.sizecostJcts And MouseCol = 1 Then
                        sortType = sortTypeEnum.sortTypeJctType
                        SortColumn = -1
                        If previousSortType = sortTypeEnum.sortTypeJctType Then
                            SortAscending = Not SortAscending
                        Else
                            SortAscending = True
                        End If
                        FillCostGridObjects(True)
                    End If
                End If
            ElseIf OptimizationData.PanelLockStatus(1) Then
                If MouseRow >= 3 Or RightMouseButton Then
                    ShowLockNearMouse()
                End If
            ElseIf RightMouseButton And MouseY < HeaderBottom Then
                'just after the click from the move not in group to group menu appearing.
                If OptimizationData.PanelLockStatus(1) Then
                    ShowLockNearMouse()
                ElseIf MouseCol > grdcolObjType And MouseCol < (grdcolStartGroupNames - 1) Then
                    SetupEditSizeCostMenus()
                    mEditSizeCostOptions.Show(sender, MouseX, MouseY)
                ElseIf MouseCol >= grdcolStartGroupNames - 1 Then 'one extra column is for objects not in a CSG
                    ' Rows 0 and 1, or the "not in group" column, open the general group menu with
                    ' drop-down lists of all groups. A row 2 group name opens a menu that acts
                    ' directly on that one group. groupEditMenuIsSingleCSG records which kind was
                    ' shown.
                    If MouseRow < 2 Or MouseCol = grdcolStartGroupNames - 1 Then 'columns for not assigned to a group or individual sizing
                        groupEditMenuIsSingleCSG = False
                        SetupEditGroupingMenus(False)
                    ElseIf MouseRow = 2 Then
                        groupEditMenuIsSingleCSG = True
                        SetupEditGroupingMenus(True)
                    End If
                    mEditGrouping.Show(sender, MouseX, MouseY)
                End If
            Else
                ' Selection changes only through clicks on the object type column of a data row.
                ' Shift, Ctrl and plain clicks follow the usual list-selection conventions.
                If MouseCol = grdcolObjType And MouseRow >= 3 Then
                    If My.Computer.Keyboard.ShiftKeyDown Then
                        ' The range runs from the last anchor row to the clicked row, swapped into
                        ' ascending order. For example, an anchor at 8 and a click on 5 select
                        ' rows 5 to 8. The anchor itself is not moved, so repeated shift clicks
                        ' extend from the same row.
                        MouseRowRangeStart = PreviouslySelectedRow
                        MouseRowRangeEnd = MouseRow
                        If MouseRowRangeEnd < MouseRowRangeStart Then
                            Dim temp As Integer = MouseRowRangeStart
                            MouseRowRangeStart = MouseRowRangeEnd
                            MouseRowRangeEnd = temp
                        End If
                        For Rw = MouseRowRangeStart To MouseRowRangeEnd
                            GridSelectionArray(Rw) = True
                            SetGridRowColors(ActiveSizeCostObjType, Rw)
                        Next Rw
                    ElseIf My.Computer.Keyboard.CtrlKeyDown Then
                        If GridSelectionArray(MouseRow) Then
                            GridSelectionArray(MouseRow) = False
                        Else
                            GridSelectionArray(MouseRow) = True
                        End If
                        SetGridRowColors(ActiveSizeCostObjType, MouseRow)
                        PreviouslySelectedRow = MouseRow
                    Else
                        ' A plain click on the only selected row deselects it. Otherwise the click
                        ' replaces the whole selection with just this row.
                        If GridSelectionArray(MouseRow) And Not AreMultipleGridRowsSelected() Then
                            GridSelectionArray(MouseRow) = False
                        Else
                            ClearGridSelections()
                            GridSelectionArray(MouseRow) = True
                        End If
                        SetGridRowColors(ActiveSizeCostObjType, MouseRow)
                        PreviouslySelectedRow = MouseRow
                    End If
                End If
                UpdateSelectionCount()
                ' Only left clicks on data rows change assignments. RowData on each data row holds
                ' the object's index passed to SetCostAssignmentOnObject and MoveObjToNewGroup.
                If MouseRow > 2 Then
                    If Not RightMouseButton Then
                        Dim iObj As Integer = CInt(GRD_SizeCostAssignments.RowData(MouseRow))
                        ' A click anywhere but the object type column acts on the clicked row
                        ' alone, so any multi-row selection is dropped first.
                        If MouseCol <> grdcolObjType Then
                            ClearGridSelections()
                        End If
                        Select Case MouseCol
                            ' The same "size object" column maps to a different optimisation level
                            ' by object type: discrete sizing for pipes, cost in the objective for
                            ' the others. The "ignore existing" column has an effect only for
                            ' pipes.
                            Case grdcolSizeObject
                                Select Case ActiveSizeCostObjType
                                    Case sizecostTypeEnum.sizecostPipes
                                        SetCostAssignmentOnObject(iObj, MouseRow, optlevelEnum.optlevelDiscrete)
                                    Case Else
                                        SetCostAssignmentOnObject(iObj, MouseRow, optlevelEnum.optlevelCostInObjective)
                                End Select
                            Case grdcolSizeObjIgnoreExisting
                                Select Case ActiveSizeCostObjType
                                    Case sizecostTypeEnum.sizecostPipes
                                        SetCostAssignmentOnObject(iObj, MouseRow, optlevelEnum.optlevelCostInObjective)
                                End Select
                            Case grdcolDontSizeIncCost
                                SetCostAssignmentOnObject(iObj, MouseRow, optlevelEnum.optlevelCostReportOnly)
                            Case grdcolDontSizeNoCost
                                SetCostAssignmentOnObject(iObj, MouseRow, optlevelEnum.optlevelNone)
                            Case Else 'handle selecting, dragging, dropping and moving rows around
                                Select Case ActiveSizeCostObjType
                                    Case sizecostTypeEnum.sizecostPipes
                                        ' A pipe whose row is set to not be sized cannot join a
                                        ' group. The click is redirected to the individual column
                                        ' instead of moving the object.
                                        If MouseCol >= grdcolIndidual Then
                                            If (GetGridRadioButtonState(GRD_SizeCostAssignments, MouseRow, grdcolDontSizeIncCost) = CellCheckedSettings.flexChecked _
                                            Or GetGridRadioButtonState(GRD_SizeCostAssignments, MouseRow, grdcolDontSizeNoCost) = CellCheckedSettings.flexChecked) Then
                                                'row is greyed and not in group cannot be moved if not sizing just click out of grpup
                                                MouseCol = grdcolIndidual
                                            Else
                                                MoveObjToNewGroup(iObj, MouseRow, MouseCol, True)
                                            End If
                                        End If
                                        UpdateDisplayedNumDesignVariables()
                                    Case sizecostTypeEnum.sizecostPumps, sizecostTypeEnum.sizecostCVs
                                        If MouseCol >= grdcolObjType Then
                                            MoveObjToNewGroup(iObj, MouseRow, MouseCol, True)
                                        End If
                                    Case Else
                                End Select
                        End Select
                        ' Closes the undo set opened by the assignment or move above, then
                        ' refreshes undo availability, button states, the grid and the
                        ' design-variable count.
                        UndoRedoManager.FinalizeUndoSet(False)
                        FORMSizingPanel.CheckForEnableUndo()
                        SetButtonsSelected()
                        GRD_SizeCostAssignments.Refresh()
                        UpdateDisplayedNumDesignVariables()
                    End If
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Shows a count tied to the active object type and hides the label for junctions. Pipes show
    ''' the number of independent pipe sizes. Pumps and control valves show their own max cost group
    ''' count, selected by the True/False argument.
    ''' </summary>
    Private Sub UpdateDisplayedNumDesignVariables()
        LBL_NumDesignVariables.Visible = ActiveSizeCostObjType <> sizecostTypeEnum.sizecostJcts
        Select Case ActiveSizeCostObjType
            Case sizecostTypeEnum.sizecostPipes
                LBL_NumDesignVariables.Text = "Number of Independent Pipe Sizes: " & CStr(Optimization.GetNumberOfDesignVariables())
            Case sizecostTypeEnum.sizecostPumps
                LBL_NumDesignVariables.Text = "Number of Pump Max Cost Groups: " & CStr(Optimization.GetNumberOfMaxCostGroups(True))
            Case sizecostTypeEnum.sizecostCVs
                LBL_NumDesignVariables.Text = "Number of CV Max Cost Groups: " & CStr(Optimization.GetNumberOfMaxCostGroups(False))
        End Select
    End Sub

    ''' <summary>
    ''' The five bulk-action buttons are enabled together exactly when RowsAreSelected reports at
    ''' least one selected row.
    ''' </summary>
    Private Sub SetButtonsSelected()
        If RowsAreSelected() Then
            BTN_MoveSelected.Enabled = True
            BTN_AlwaysInclude.Enabled = True
            BTN_SizeChanges.Enabled = True
            BTN_IncludeNoSize.Enabled = True
            BTN_NoInclude.Enabled = True
        Else
            BTN_MoveSelected.Enabled = False
            BTN_AlwaysInclude.Enabled = False
            BTN_SizeChanges.Enabled = False
            BTN_IncludeNoSize.Enabled = False
            BTN_NoInclude.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Maps a displayed group name to the group index stored in the ColData of its header column.
    ''' "Not in Group" maps to -1. For non-pipe types, or when no header matches, the Nothing
    ''' initialiser leaves 0. If several columns match, the last one scanned wins.
    ''' </summary>
    Private Function GetCommonSizeGroupIndex(ByRef GroupName As String) As Integer
        Dim lNSGs As Integer
        Dim cl As Integer
        Dim index As Integer = Nothing
        Select Case ActiveSizeCostObjType
            Case sizecostTypeEnum.sizecostPipes 'not this group index for all
                lNSGs = GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeCommonSize)
                If GroupName = "Not in Group" Then
                    index = -1
                Else
                    For cl = grdcolIndidual To grdcolStartGroupNames + lNSGs - 1
                        With GRD_SizeCostAssignments
                            ' The row 2 header of the current single-group sort column carries
                            ' four extra leading characters, which are skipped before comparing
                            ' with GroupName.
                            If .TextMatrix(2, cl).Substring(If(SortColumn = cl And sortType = sortTypeEnum.sortTypeSingleGroup, 4, 0)) = GroupName Then index = CInt(.ColData(cl))
                        End With
                    Next cl
                End If
        End Select
        Return index
    End Function


    Private Sub BTN_CreateCSG_Click(sender As System.Object, e As System.EventArgs)
        'was SetupCostDialogBox but since we only do this from here, just do the code here
        Dim mdialog As New GroupManagerForm()

        ' A zero sum of the highest pipe and junction indexes is treated as an empty model, so the
        ' group manager is not opened.
        If MaxPipeIndex + MaxJctIndex = 0 Then
            ShowMessage("There are no pipes or junctions for a group.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
        Else
            mdialog.SetUpGroupManagerForm(True, CGroup.grouptypeEnum.grouptypeCommonSize)
            ' DialogResult is read after SetUpGroupManagerForm returns. Only OK resets links from
            ' custom size groups and rebuilds the grid for the active object type. The form is
            ' disposed on every path.
            Select Case mdialog.DialogResult
                Case DialogResult.OK
                    ResetLinksFromCustomSizeGroups(False, -1, -1, -1, False)
                    SetupSizeCostGrid(ActiveSizeCostObjType)
                Case Else
            End Select
        End If
        mdialog.Dispose()

    End Sub

    Private Sub BTN_Select_All_Click(sender As System.Object, e As System.EventArgs) Handles BTN_Select_All.Click
        ' Data rows start below the three header rows, matching the Click handler's MouseRow >= 3
        ' test.
        Dim FirstDataRow As Integer = 3
        Dim Rw As Integer
        For Rw = FirstDataRow To GRD_SizeCostAssignments.Rows - 1
            GridSelectionArray(Rw) = True
            ' Borders and colours are redrawn per row because row appearance reflects
            ' GridSelectionArray. The count label and button states are updated once after the
            ' loop.
            SetGridRowBorders(ActiveSizeCostObjType, Rw)
            SetGridRowColors(ActiveSizeCostObjType, Rw)
        Next Rw
        UpdateSelectionCount()
        SetButtonsSelected()
    End Sub

    Private Sub GRD_SizeCostAssignments_Layout(sender As System.Object, e As System.Windows.Forms.LayoutEventArgs) Handles GRD_SizeCostAssignments.Layout
        ' Skipped in the designer, where the runtime grid state used by ShowHidePlaceButtons is
        ' not set up.
        If Me.DesignMode Then Exit Sub
        ShowHidePlaceButtons()
    End Sub

    ''' <summary>
    ''' Lets other code reposition the place buttons and repaint the whole control in one call.
    ''' </summary>
    Friend Sub ControlRefresh()
        ShowHidePlaceButtons()
        Me.Refresh()
    End Sub

    Private Sub GRD_SizeCostAssignments_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_SizeCostAssignments.MouseDown
        Dim SizingRow As Integer
        'assume these Order of the rows won't change,you can figure them out if that isn't the case
        If ActiveSizeCostObjType = sizecostTypeEnum.sizecostPipes Then
            SizingRow = 2
        Else
            SizingRow = 1
        End If
        With GRD_SizeCostAssignments
            If e.Button = MouseButtons.Right Then
                ' Junctions measure the grouping area from the "don't size, no cost" column, other
                ' types from the individual column. The left edge is read from header row 1.
                PipeGroupingLeft = CInt(.Cell(CellPropertySettings.flexcpLeft, 1, If(ActiveSizeCostObjType = sizecostTypeEnum.sizecostJcts, grdcolDontSizeNoCost, grdcolIndidual)))
                HeaderBottom = CInt(.Cell(CellPropertySettings.flexcpTop, SizingRow, grdcolSizeObject)) + CInt(.Cell(CellPropertySettings.flexcpHeight, SizingRow, grdcolSizeObject))
                SizeOptionsLeft = CInt(.Cell(CellPropertySettings.flexcpLeft, SizingRow, grdcolSizeObject))
                RightMouseButton = True
                ' A right press cancels any left-drag state that was in progress.
                LeftMouseIsDown = False
                MouseX = e.X
                MouseY = e.Y
            ElseIf e.Button = MouseButtons.Left Then
                RightMouseButton = False
                ' A left press on the object type column anchors a possible row range at the
                ' hovered row. Elsewhere the anchor is cleared to -1.
                If MouseCol = grdcolObjType Then
                    MouseRowRangeStart = MouseRow
                Else
                    MouseRowRangeStart = -1
                End If
                MouseX = e.X
                MouseY = e.Y
            End If
        End With
        If OptimizationData.PanelLockStatus(1) Then
            ' While locked, the stored point is nudged right and up by 7 pixels for both buttons.
            ' For example, a press at (100, 50) stores (107, 43) for ShowLockNearMouse.
            MouseX = e.X + 7    'makes the lock seem more around the mouse click
            MouseY = e.Y - 7
        End If
    End Sub

    Private Sub GRD_SizeCostAssignments_MouseEnter(sender As System.Object, e As System.EventArgs) Handles GRD_SizeCostAssignments.MouseEnter
        ' Taking focus on hover lets the grid receive wheel and key input without a prior click.
        If Not GRD_SizeCostAssignments.Focused Then GRD_SizeCostAssignments.Focus()
    End Sub

    Private Sub GRD_SizeCostAssignments_MouseEnterCell(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_SizeCostAssignments.MouseEnterCell
        ' This is the only place MouseRow and MouseCol are updated from the grid. Click and
        ' MouseDown read them rather than hit-testing the pointer themselves.
        MouseCol = e.Col
        MouseRow = e.Row
        If ActiveSizeCostObjType = sizecostTypeEnum.sizecostPipes Then
            If GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeCommonSize) > 0 Then
                ' The disabled-info tooltip is active only for pipes when groups exist, on a row
                ' set to not be sized, while over a group column. Those are the cells where the
                ' Click handler refuses a group move.
                If GetGridRadioButtonState(GRD_SizeCostAssignments, e.Row, grdcolDontSizeIncCost) = CellCheckedSettings.flexChecked Or GetGridRadioButtonState(GRD_SizeCostAssignments, e.Row, grdcolDontSizeNoCost) = CellCheckedSettings.flexChecked Then
                    If e.Col >= grdcolStartGroupNames Then
                        TT_DisableInfo.Active = True
                    Else
                        TT_DisableInfo.Active = False
                    End If
                Else
                    TT_DisableInfo.Active = False
                End If
            Else
                TT_DisableInfo.Active = False
            End If
        Else
            TT_DisableInfo.Active = False
        End If
    End Sub

    Private Sub GRD_SizeCostAssignments_MouseLeaveCell(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_SizeCostAssignments.MouseLeaveCell
    End Sub

    ''' <summary>
    ''' Counts selected data rows and shows them against the total data rows. For example, a 13-row
    ''' grid with two selections shows "Selected: 2 of 10".
    ''' </summary>
    Private Sub UpdateSelectionCount()
        Dim FirstDataRow As Integer = 3
        Dim Rw As Integer
        Dim selectedRows As Integer = 0
        With GRD_SizeCostAssignments
            For Rw = FirstDataRow To .Rows - 1
                If GridSelectionArray(Rw) Then selectedRows += 1
            Next Rw
            LBL_ShowSelectedCount.Text = "Selected: " & ToSTR(selectedRows) & " of " & ToSTR(.Rows - FirstDataRow)
        End With
    End Sub

    ''' <summary>
    ''' Clears every data row's selection flag and redraws each row, then updates the count and
    ''' disables the bulk buttons.
    ''' </summary>
    Private Sub BTN_Select_None_Click(sender As System.Object, e As System.EventArgs) Handles BTN_Select_None.Click
        Dim FirstDataRow As Integer = 3
        Dim Rw As Integer
        With GRD_SizeCostAssignments
            For Rw = FirstDataRow To .Rows - 1
                GridSelectionArray(Rw) = False
                SetGridRowBorders(ActiveSizeCostObjType, Rw)
                SetGridRowColors(ActiveSizeCostObjType, Rw)
            Next Rw
            UpdateSelectionCount()
            SetButtonsSelected()
        End With
    End Sub

    Private Sub BTN_Select_Invert_Click(sender As System.Object, e As System.EventArgs) Handles BTN_Select_Invert.Click
        'invert row selections on action grid
        Dim FirstDataRow As Integer = 3
        Dim Rw As Integer
        With GRD_SizeCostAssignments
            For Rw = FirstDataRow To .Rows - 1
                ' Each data row's flag is flipped individually. For example, rows 3 and 5 selected
                ' out of 3 to 6 become rows 4 and 6 selected.
                If GridSelectionArray(Rw) Then
                    GridSelectionArray(Rw) = False
                Else
                    GridSelectionArray(Rw) = True
                End If
                SetGridRowBorders(ActiveSizeCostObjType, Rw)
                SetGridRowColors(ActiveSizeCostObjType, Rw)
            Next Rw
            UpdateSelectionCount()
            SetButtonsSelected()
        End With
    End Sub

    Private Sub SetupEditGroupingMenus(CSGRow As Boolean)
        'CSGRow appplies to single csg row selected in the grid, false applies to the Edit Cost Groups button
        'also sets up the titles on the group editing drop down menu
        Dim nSGs As Integer = GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeCommonSize)
        ' Set on every call, including from the Edit Grouping button. It is consumed only by the
        ' next left grid click that reaches that check in the Click handler.
        ignoreNextGridClick = True 'only used when called from the grid columsn but setting ignored if we aren't in that case


        Select Case ActiveSizeCostObjType
            Case sizecostTypeEnum.sizecostPipes
                If CSGRow Then
                    ' The group name comes from the clicked row 2 header cell, using MouseRow and
                    ' MouseCol from the right click. Its first four characters are skipped when
                    ' that column is the single-group sort column.
                    Dim selectedgroup = CStr(GRD_SizeCostAssignments.TextMatrix(MouseRow, MouseCol)).Substring(If(SortColumn = MouseCol And sortType = sortTypeEnum.sortTypeSingleGroup, 4, 0))
                    mNewGroup.Text = "New Common Size Group..."
                    mDeleteGroup.Text = "Delete " & selectedgroup
                    mRenameGroup.Text = "Rename " & selectedgroup
                    ' Delete and rename are enabled only when at least one common size group
                    ' exists. "Add selected" follows the row selection.
                    If nSGs > 0 Then
                        mDeleteGroup.Enabled = True
                        mRenameGroup.Enabled = True
                    Else
                        mDeleteGroup.Enabled = False
                        mRenameGroup.Enabled = False
                    End If
                    mAddSelectedtoGroup.Visible = True
                    mAddSelectedtoGroup.Text = "Add Selected To " & selectedgroup
                    If RowsAreSelected() Then
                        mAddSelectedtoGroup.Enabled = True
                    Else
                        mAddSelectedtoGroup.Enabled = False
                    End If
                    mEditGroupingSeparator.Visible = True
                    mColorSep.Visible = True
                    mColorGroup.Visible = True
                    mColorGroup.Text = "Color " & selectedgroup & " on Workspace"
                    mSelectGroup.Visible = True
                    mSelectGroup.Text = "Select " & selectedgroup & " on Workspace"
                    mOrgSep.Visible = True
                    mOrganizeGroup.Visible = True
                    mOrganizeGroup.Text = "Organize Grid by " & selectedgroup
                Else
                    mNewGroup.Text = "New Common Size Group..."
                    mDeleteGroup.Text = "Delete Common Size Group"
                    mRenameGroup.Text = "Rename Common Size Group"
                    If nSGs > 0 Then
                        mDeleteGroup.Enabled = True
                        mRenameGroup.Enabled = True
                    Else
                        mDeleteGroup.Enabled = False
                        mRenameGroup.Enabled = False
                    End If
                    mAddSelectedtoGroup.Visible = True
                    mAddSelectedtoGroup.Text = "Add Selected To Common Size Group"
                    If RowsAreSelected() Then
                        mAddSelectedtoGroup.Enabled = True
                    Else
                        mAddSelectedtoGroup.Enabled = False
                    End If
                    mEditGroupingSeparator.Visible = True
                    mColorSep.Visible = True
                    mColorGroup.Visible = True
                    mColorGroup.Text = "Color Common Size Group on Workspace"
                    mSelectGroup.Visible = True
                    mSelectGroup.Text = "Select Common Size Group on Workspace"
                    mOrgSep.Visible = True
                    mOrganizeGroup.Visible = True
                    mOrganizeGroup.Text = "Organize Grid by Common Size Group"
                End If
            ' Pumps and control valves have only new, delete and rename. Adding, colouring,
            ' selecting and organising are hidden, as are their separators.
            Case sizecostTypeEnum.sizecostPumps, sizecostTypeEnum.sizecostCVs
                mNewGroup.Text = "New Maximum Cost Group..."
                mDeleteGroup.Text = "Delete Maximum Cost Group"
                mRenameGroup.Text = "Rename Maximum Cost Group"
                mAddSelectedtoGroup.Visible = False
                If Optimization.GetNumberOfMaxCostGroups(ActiveSizeCostObjType = sizecostTypeEnum.sizecostPumps) > 0 Then
                    mDeleteGroup.Enabled = True
                    mRenameGroup.Enabled = True
                Else
                    mDeleteGroup.Enabled = False
                    mRenameGroup.Enabled = False
                End If
                mEditGroupingSeparator.Visible = False
                mOrgSep.Visible = False
                mOrganizeGroup.Visible = False
                mColorSep.Visible = False
                mColorGroup.Visible = False
                mSelectGroup.Visible = False
        End Select
        ' Runs for every object type, after the item texts and visibility are set, so the
        ' drop-down lists match the menu just configured.
        UpdateGroupDropDownLists(CSGRow)
    End Sub

    Private Sub BTN_EditGrouping_Click(sender As Object, e As EventArgs) Handles BTN_EditGrouping.Click
        groupEditMenuIsSingleCSG = False
        SetupEditGroupingMenus(False)
        ShowEditCSGButtonMenu()
    End Sub
    ''' <summary>
    ''' Pipes list common size groups, pumps list pump max cost groups and CVs list CV max cost
    ''' groups.
    ''' </summary>
    Private Sub UpdateGroupDropDownLists(CSGRow As Boolean)
        ' Junctions match no case, so grouptype keeps its default value.
        Dim grouptype As CGroup.grouptypeEnum
        Select Case ActiveSizeCostObjType
            Case sizecostTypeEnum.sizecostPipes
                grouptype = CGroup.grouptypeEnum.grouptypeCommonSize
            Case sizecostTypeEnum.sizecostPumps
                grouptype = CGroup.grouptypeEnum.grouptypeMaxCostPumpMaterial
            Case sizecostTypeEnum.sizecostCVs
                grouptype = CGroup.grouptypeEnum.grouptypeMaxCostCVMaterial
            Case Else
        End Select
        Dim iGrp As Integer
        With mRenameGroup
            .DropDownItems.Clear()
            ' For a single-group menu the lists stay empty after Clear, so each item acts directly
            ' on the clicked group rather than opening a submenu.
            If Not CSGRow Then
                ' WkspGroups is scanned from 1 to NumGroups. Each group of the active type is
                ' listed by name, in workspace order.
                For iGrp = 1 To WkspGroups.NumGroups
                    If WkspGroups(iGrp).GroupType = grouptype Then .DropDownItems.Add(WkspGroups(iGrp).GroupName)
                Next
            End If
        End With
        With mDeleteGroup
            .DropDownItems.Clear()
            If Not CSGRow Then
                For iGrp = 1 To WkspGroups.NumGroups
                    If WkspGroups(iGrp).GroupType = grouptype Then .DropDownItems.Add(WkspGroups(iGrp).GroupName)
                Next
            End If
        End With
        'Main difference between the two is Not in Group
        With mAddSelectedtoGroup
            .DropDownItems.Clear()
            If Not CSGRow Then 'DropDownitems is not a list so doing it this way is more awkward than a script language
                For iGrp = 1 To WkspGroups.NumGroups
                    If WkspGroups(iGrp).GroupType = grouptype Then .DropDownItems.Add(WkspGroups(iGrp).GroupName)
                Next
                ' "Not in Group" is offered as a target so selected objects can be taken out of
                ' every group. The separator appears only when at least one group name was listed
                ' above it.
                If GetNumCommonSizeGroups(grouptype) > 0 Then .DropDownItems.Add(New ToolStripSeparator())
                .DropDownItems.Add("Not in Group")
            End If
        End With

        With mColorGroup
            .DropDownItems.Clear()
            If Not CSGRow Then
                ' "All" comes first, then a separator and the group names.
                .DropDownItems.Add("All")
                .DropDownItems.Add(New ToolStripSeparator())
                For iGrp = 1 To WkspGroups.NumGroups
                    If WkspGroups(iGrp).GroupType = grouptype Then .DropDownItems.Add(WkspGroups(iGrp).GroupName)
                Next
            End If
        End With
        ' Selecting and organising by group exist only for pipes. These two lists are rebuilt only
        ' in that case.
        If ActiveSizeCostObjType = sizecostTypeEnum.sizecostPipes Then
            With mSelectGroup
                .DropDownItems.Clear()
                If Not CSGRow Then
                    .DropDownItems.Add("All")
                    .DropDownItems.Add(New ToolStripSeparator())
                    For iGrp = 1 To WkspGroups.NumGroups
                        If WkspGroups(iGrp).GroupType = grouptype Then .DropDownItems.Add(WkspGroups(iGrp).GroupName)
                    Next
                End If
            End With
        End If
        If ActiveSizeCostObjType = sizecostTypeEnum.sizecostPipes Then
            With mOrganizeGroup
                .DropDownItems.Clear()
                If Not CSGRow Then
                    ' The two whole-grid organisation modes come first, then "Not in Group", then
                    ' the individual groups, with a separator only if any groups exist.
                    .DropDownItems.Add("Common Size Groups")
                    .DropDownItems.Add("Pipe Grouping")
                    .DropDownItems.Add(New ToolStripSeparator())
                    .DropDownItems.Add("Not in Group")
                    If GetNumCommonSizeGroups(grouptype) > 0 Then .DropDownItems.Add(New ToolStripSeparator())
                    For iGrp = 1 To WkspGroups.NumGroups
                        If WkspGroups(iGrp).GroupType = grouptype Then .DropDownItems.Add(WkspGroups(iGrp).GroupName)
                    Next
                End If
            End With
        End If

    End Sub

End Class
