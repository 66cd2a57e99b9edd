' Keeps a sizing grid's row selection, lock state and undo history in step with the workspace
' objects and the sizing panel. Each data row's RowData holds an index into PipeObj or JctObj, and
' GridSelectionArray, indexed by grid row, records which rows are selected. Selection handlers
' fill GridSelectionArray from the objects or from a SelectSpecialForm dialog, recolor rows and
' refresh button state. Lock handlers enable or disable the editing buttons and report the state
' to FORMSizingPanel and Optimization. Undo and Redo run through UndoRedoManager and then rebuild
' the grid or switch tabs.
Partial Friend Class SizingCostAssignmentsUC
    Inherits System.Windows.Forms.UserControl

#Region "Enums, etc."

    ''' <summary>
    ''' Three header rows come before the data, so every row loop starts at FirstDataRow, which is
    ''' 3.
    ''' </summary>
    Private Enum grdRows
        Header1 = 0
        Header2
        Header3
        FirstDataRow
    End Enum

    Private Enum sortTypeEnum
        sortTypeSingleGroup = 0
        sortTypeNotInGroup
        sortTypeAllGroupsExcludeNotInGroup
        sortTypeAllGroupsIncludeNotInGroup
        sortTypeNumber
        sortTypeCostAssignments
        sortTypeJctType
    End Enum

    ''' <summary>
    ''' optbuttonNothing is -1, so the four parameter kinds that follow take the values 0 to 3.
    ''' </summary>
    Private Enum optbuttonIconsEnum As Integer
        optbuttonNothing = -1
        optbuttonPipeParameters
        optbuttonPumpParameters
        optbuttonControlValveParameters
        optbuttonGeneralJctParameters
    End Enum

    ''' <summary>
    ''' Undo and Redo assign the first four values straight to the tab control's SelectedIndex, so
    ''' pipes through jcts must match the tab order 0 to 3; the two max-cost members are fixed
    ''' explicitly at 4 and 5.
    ''' </summary>
    Friend Enum sizecostTypeEnum
        sizecostPipes = 0
        sizecostPumps
        sizecostCVs
        sizecostJcts
        sizecostMaxCostGroup = 4
        sizecostMaxCostPriceGroup = 5
    End Enum

    Private Enum groupNameListUseType
        Rename
        Delete
        MoveTo
    End Enum

#End Region

#Region "Member Vars"

    'fixed columns in grid

#End Region

    ''' <summary>
    ''' Makes the grid mirror the workspace by copying each row's object Selected flag into
    ''' GridSelectionArray. Case Else reads JctObj for every type other than pipes.
    ''' </summary>
    Private Sub BTN_Select_Workspace_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_Select_Workspace.Click
        Dim j As Integer, RowDataIndex As Integer

        With GRD_SizeCostAssignments
            Select Case ActiveSizeCostObjType
                Case sizecostTypeEnum.sizecostPipes
                    'Pipes
                    For j = grdRows.FirstDataRow To (.Rows - 1)
                        ' RowData maps a grid row, in whatever order it is sorted, back to the
                        ' object's index.
                        RowDataIndex = .RowData(j)
                        GridSelectionArray(j) = PipeObj(RowDataIndex).Selected
                        SetGridRowColors(ActiveSizeCostObjType, j)
                    Next j
                Case Else
                    'Pumps, CVs, GenJcts
                    For j = grdRows.FirstDataRow To (.Rows - 1)
                        RowDataIndex = .RowData(j)
                        GridSelectionArray(j) = JctObj(RowDataIndex).Selected
                        SetGridRowColors(ActiveSizeCostObjType, j)
                    Next j
            End Select

            ' The grid is refreshed once, after all row colors are set.
            .Refresh()
        End With

        UpdateSelectionCount()
        Call SetButtonsSelected()

    End Sub

    ''' <summary>
    ''' Pre-checks the dialog list with the current grid selection, shows it, and on OK clears the
    ''' grid and reselects the rows whose list items are checked. Cancel jumps to CleanUpAndQuit,
    ''' leaving the grid and buttons untouched. For the max-cost types no case matches, so the
    ''' dialog is never shown.
    ''' </summary>
    Private Sub BTN_Select_Special_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Select_Special.Click

        Dim j As Integer, RowDataIndex As Integer, ListIndex As Integer, myJctIndex As Integer

        ' The wait cursor covers filling the list and is reset to Default just before the modal
        ' dialog opens.
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim frmSelectSpecial As New SelectSpecialForm

        With frmSelectSpecial
            Select Case ActiveSizeCostObjType
                Case sizecostTypeEnum.sizecostPipes

                    .AllowOnlyObjType = SelectSpecialForm.allowWhichEnum.allowPipesOnly

                    'Check all items in list that are selected now
                    For j = grdRows.FirstDataRow To (GRD_SizeCostAssignments.Rows - 1)
                        If GridSelectionArray(j) = True Then
                            RowDataIndex = GRD_SizeCostAssignments.RowData(j)
                            ' AFTListGetIndex turns an object index into that object's position in
                            ' the dialog list.
                            ListIndex = .LST_ShowPipes.AFTListGetIndex(RowDataIndex)
                            .LST_ShowPipes.SetItemChecked(ListIndex, True)
                        End If
                    Next j

                    System.Windows.Forms.Cursor.Current = Cursors.Default
                    frmSelectSpecial.ShowDialog(Me)

                    If CommonControls.FormWasCancelled(frmSelectSpecial) = True Then GoTo CleanUpAndQuit
                    ' Clearing first means rows unchecked in the dialog lose their selection,
                    ' because the loop below only sets rows to True.
                    ClearGridSelections()

                    'Get the selected items from the list and reselect the grid
                    For j = grdRows.FirstDataRow To (GRD_SizeCostAssignments.Rows - 1)
                        RowDataIndex = GRD_SizeCostAssignments.RowData(j)
                        ListIndex = .LST_ShowPipes.AFTListGetIndex(RowDataIndex)
                        If .LST_ShowPipes.GetItemChecked(ListIndex) = True Then
                            GridSelectionArray(j) = True 'RECALL: Pressing "Cancel" just returns because did not ever change the GRID
                            SetGridRowColors(ActiveSizeCostObjType, j)
                        End If
                    Next j

                    'Show the selected GRID items
                    GRD_SizeCostAssignments.Refresh()
                    UpdateSelectionCount()

                Case sizecostTypeEnum.sizecostPumps, sizecostTypeEnum.sizecostCVs, sizecostTypeEnum.sizecostJcts
                    'Pumps, CVs, GenJcts

                    .AllowOnlyObjType = SelectSpecialForm.allowWhichEnum.allowJctsOnly

                    'Check all items in list that are selected now
                    For j = grdRows.FirstDataRow To (GRD_SizeCostAssignments.Rows - 1)
                        If GridSelectionArray(j) = True Then
                            myJctIndex = GRD_SizeCostAssignments.RowData(j)
                            ListIndex = .LST_ShowJcts.AFTListGetIndex(myJctIndex)
                            .LST_ShowJcts.SetItemChecked(ListIndex, True)
                        End If
                    Next j

                    System.Windows.Forms.Cursor.Current = Cursors.Default
                    frmSelectSpecial.ShowDialog(Me)

                    If CommonControls.FormWasCancelled(frmSelectSpecial) = True Then GoTo CleanUpAndQuit
                    ClearGridSelections()

                    'Get the selected items from the list and reselect the grid
                    For j = grdRows.FirstDataRow To (GRD_SizeCostAssignments.Rows - 1)
                        myJctIndex = GRD_SizeCostAssignments.RowData(j)
                        ListIndex = .LST_ShowJcts.AFTListGetIndex(myJctIndex)
                        If .LST_ShowJcts.GetItemChecked(ListIndex) = True Then
                            GridSelectionArray(j) = True 'RECALL: Pressing "Cancel" just returns because did not ever change the GRID
                            SetGridRowColors(ActiveSizeCostObjType, j)
                        End If
                    Next j

                    'Show the selected GRID items
                    GRD_SizeCostAssignments.Refresh()
                    UpdateSelectionCount()

            End Select
        End With

        Call SetButtonsSelected()
CleanUpAndQuit:
        ' The dialog is disposed on both the OK path and the Cancel path.
        frmSelectSpecial.Dispose()
    End Sub

    ''' <summary>
    ''' These picture handlers have no Handles clause and pass the matching button as sender to the
    ''' button handler.
    ''' </summary>
    Private Sub PIC_RenameGroup_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        BTN_RenameGroup_Click(BTN_RenameGroup, New EventArgs)
    End Sub

    Private Sub PIC_DeleteGroup_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        BTN_DeleteGroup_Click(BTN_DeleteGroup, New EventArgs)
    End Sub

    Private Sub PIC_MoveSelected_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        BTN_MoveSelected_Click(BTN_MoveSelected, New EventArgs)
    End Sub

    Private Sub FRM_ButtonHolder_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles FRM_ButtonHolder.Paint
        ' Paints a 3-pixel black strip at the left edge of the region being repainted, using its
        ' full height.
        e.Graphics.FillRectangle(Brushes.Black, e.Graphics.ClipBounds.Left, e.Graphics.ClipBounds.Top, 3, e.Graphics.ClipBounds.Height)
    End Sub

    ''' <summary>
    ''' Locking disables group creation, rename, delete and Undo. Unlocking re-enables them, with
    ''' Undo enabled only when sizing undo sets exist. The new state is then stored for the grid
    ''' tab, and the optimization controls are updated.
    ''' </summary>
    Private Sub CHK_Lock_CheckedChanged(sender As Object, e As EventArgs) Handles CHK_Lock.CheckedChanged
        'Do formatting based on check status
        If CHK_Lock.Checked Then
            CHK_Lock.Image = My.Resources.Sizing_16x16_Locked
            CHK_Lock.BackColor = ControlPaint.Light(SystemColors.Info)
            BTN_NewGroup.Enabled = False
            BTN_RenameGroup.Enabled = False
            BTN_DeleteGroup.Enabled = False
            BTN_Undo.Enabled = False
        Else
            CHK_Lock.Image = My.Resources.Sizing_16x16_Unlocked
            CHK_Lock.BackColor = SystemColors.ControlLight
            BTN_NewGroup.Enabled = True
            BTN_RenameGroup.Enabled = True
            BTN_DeleteGroup.Enabled = True
            If UndoRedoManager.NumUndoSets(UndoRedoMgr.actionListArchetypeEnum.listArchetypeSizing) > 0 Then BTN_Undo.Enabled = True
        End If

        'Set lock status
        FORMSizingPanel.SetLockStatus(eOptSizingSubPanels.GridTab, CHK_Lock.Checked)

        'make active and inactive based on if capital & ops or ops only
        Optimization.SetOptControlStatus()
    End Sub

    ''' <summary>
    ''' Driven by the stored PanelLockStatus rather than the checkbox. Locking also disables every
    ''' selection button and clears the selection; unlocking leaves the Undo decision to
    ''' FORMSizingPanel.CheckForEnableUndo.
    ''' </summary>
    Friend Sub LockStatusChanged()
        If OptimizationData.PanelLockStatus(eOptSizingSubPanels.GridTab) Then
            BTN_NewGroup.Enabled = False
            BTN_RenameGroup.Enabled = False
            BTN_DeleteGroup.Enabled = False
            BTN_Select_All.Enabled = False
            BTN_Select_None.Enabled = False
            BTN_Select_Invert.Enabled = False
            BTN_Select_Special.Enabled = False
            BTN_Select_Workspace.Enabled = False
            ClearGridSelections()
        Else
            BTN_NewGroup.Enabled = True
            BTN_RenameGroup.Enabled = True
            BTN_DeleteGroup.Enabled = True
            BTN_Select_All.Enabled = True
            BTN_Select_None.Enabled = True
            BTN_Select_Invert.Enabled = True
            BTN_Select_Special.Enabled = True
            BTN_Select_Workspace.Enabled = True
            FORMSizingPanel.CheckForEnableUndo()
        End If

        'make active and inactive based on if capital & ops or ops only
        Optimization.SetOptControlStatus()
    End Sub

    ''' <summary>
    ''' Each call resets the fade counter to 20 and restarts the timer, so repeated calls restart
    ''' the fade at full strength.
    ''' </summary>
    Private Sub ShowLockNearMouse()
        LockShowDelay = 20
        PIC_LockMouseIcon.Image = My.Resources.Sizing_16x16_Locked
        PIC_LockMouseIcon.Location = New Point(MouseX, MouseY)
        PIC_LockMouseIcon.Visible = True
        TIM_ShowLock.Start()
    End Sub

    Private Sub HideLockNearMouse()
        PIC_LockMouseIcon.Visible = False
    End Sub

    ' Occurs when the interval elapses. 
    Private Sub timer_tick() Handles TIM_ShowLock.Tick
        ' Alpha is Floor(LockShowDelay / LockDelayMax × 255), worked out before the decrement; for
        ' example, if LockDelayMax is 20 and the counter is 10, alpha is Floor(0.5 × 255) = 127.
        Dim oldImage As Image = PIC_LockMouseIcon.Image
        PIC_LockMouseIcon.Image = GetTranslucentImageFromBitmap(My.Resources.Sizing_16x16_Locked, Math.Floor((LockShowDelay / LockDelayMax) * 255))
        ' The previous image is disposed only after its replacement is assigned, so each tick's
        ' translucent bitmap is released.
        If oldImage IsNot Nothing Then oldImage.Dispose()
        LockShowDelay -= 1

        ' Starting from 20, the counter reaches 0 on the 20th tick, which stops the timer and
        ' hides the icon.
        If LockShowDelay = 0 Then
            TIM_ShowLock.Stop()
            Call HideLockNearMouse()
        End If
    End Sub

    ''' <summary>
    ''' Scans the group-name columns, one per common-size group starting at grdcolStartGroupNames,
    ''' for the checked radio button in the row. The first checked column's ColData is returned; if
    ''' no column is checked or there are no groups, the result is -1.
    ''' </summary>
    Private Function GetCurrentCSGIndexFromGrid(ByVal RowToCheck As Integer) As Integer
        'Keep track of column that is selected (CostAssignmentIndex...this is ok!)
        Dim CSGIndex As Integer = -1, NumCommonSizeCostGroups As Integer
        Dim j As Integer

        NumCommonSizeCostGroups = GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeCommonSize)

        For j = grdcolStartGroupNames To (grdcolStartGroupNames + NumCommonSizeCostGroups - 1)
            If GetGridRadioButtonState(GRD_SizeCostAssignments, RowToCheck, j) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked Then
                CSGIndex = GRD_SizeCostAssignments.ColData(j)
                Exit For
            End If
        Next j

        GetCurrentCSGIndexFromGrid = CSGIndex

    End Function

    Friend Sub Undo(Optional ByVal NumActionSets As Integer = 1)
        Dim SizeCostObjType As sizecostTypeEnum

        ' The manager returns the object type of the undone set, which decides what to redisplay.
        SizeCostObjType = UndoRedoManager.UndoActionSet(UndoRedoMgr.actionListArchetypeEnum.listArchetypeSizing, NumActionSets, False, True)

        ' If the undone type is on the current tab, only the grid is rebuilt; otherwise the tab
        ' matching the enum value is selected.
        If SizeCostObjType = ActiveSizeCostObjType Then
            SetupSizeCostGrid(SizeCostObjType)
        Else
            TBS_SizeCostAssignmentsType.SelectedIndex = SizeCostObjType
        End If

        FORMSizingPanel.CheckForEnableUndo()
    End Sub

    ''' <summary>
    ''' Mirrors Undo, but calls RedoActionSet, which takes one fewer flag argument.
    ''' </summary>
    Friend Sub Redo(Optional ByVal NumActionSets As Integer = 1)
        Dim SizeCostObjType As sizecostTypeEnum

        SizeCostObjType = UndoRedoManager.RedoActionSet(UndoRedoMgr.actionListArchetypeEnum.listArchetypeSizing, NumActionSets, False)

        If SizeCostObjType = ActiveSizeCostObjType Then
            SetupSizeCostGrid(SizeCostObjType)
        Else
            TBS_SizeCostAssignmentsType.SelectedIndex = SizeCostObjType
        End If

        FORMSizingPanel.CheckForEnableUndo()
    End Sub

    Private Sub PIC_SortIcon_Click(sender As Object, e As EventArgs) Handles PIC_SortIcon.Click
        ' Passes Nothing as the event args, so the grid Click handler must not read e.
        GRD_SizeCostAssignments_Click(Me, Nothing)
    End Sub

End Class
