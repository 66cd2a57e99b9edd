' Runs the right-click edit menu and Ctrl+V paste for the two transient data grids, keeps the
' event tabs and transient data tabs in step, and keeps the design alert checklist in line with
' the current junction. A right-click on either transient grid opens the shared mEditGrid menu in
' place of the grid's own mouse handling. The chosen item is then applied to whichever transient
' grid is visible. Every path that changes the design alert list ends in CheckDesignAlertsOnTab,
' which sets the tab's icon from the checked count.
Option Compare Text

Partial Class BranchForm
    Inherits System.Windows.Forms.Form

#Region "Edit Menu (aka Multiplier) Control"


    ''' <summary>
    ''' The menu is shared by both grids, so the target is chosen by visibility rather than by which
    ''' grid was clicked: the first grid if it is visible, otherwise the second.
    ''' </summary>
    Private Sub mEditGrid_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mEditGrid.ItemClicked
        Cursor = Cursors.WaitCursor
        Dim Grid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        If GRD_TransientData_FirstTransient.Visible Then
            Grid = GRD_TransientData_FirstTransient
        Else
            Grid = GRD_TransientData_SecondTransient
        End If
        mEditGrid.Hide()
        Select Case e.ClickedItem.Name
            Case mPaste.Name
                SpecWindowPasteMultipliers(Grid)

            Case mClear.Name
                ' ClearFlags.Content clears cell contents across the grid, so the header rows are
                ' written again straight after.
                Grid.Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
                LoadTransientGridHeaders()

            Case mImport.Name
                SpecWindowImportMultipliers(Grid, 0)

            Case mCopy.Name
                SpecWindowCopyMultipliers(Grid, False, False)

            Case mAddTime.Name
                SpecWindowAddTimeOffset(Grid, Me)

            Case mChangeMaxDataPoints.Name
                ChangeMaxAllowedDataPoints(Grid, Me)

        End Select
        Cursor = Cursors.Default
    End Sub
    Private Sub GRD_TransientData_FirstTransient_BeforeMouseDown(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles GRD_TransientData_FirstTransient.BeforeMouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            ' The menu opens at the click point relative to the clicked grid, and cancelling stops
            ' the grid from also acting on the right button itself.
            mEditGrid.Show(CType(sender, System.Windows.Forms.Control), e.X, e.Y)
            e.Cancel = True
        End If
    End Sub
    Private Sub GRD_TransientData_FirstTransient_SetupEditor(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_TransientData_FirstTransient.SetupEditor
        ' While a cell is being edited, right-clicking the editor shows the same edit menu rather
        ' than the editor's own.
        GRD_TransientData_FirstTransient.Editor.ContextMenuStrip = mEditGrid
    End Sub

    Private Sub GRD_TransientData_SecondTransient_BeforeMouseDown(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles GRD_TransientData_SecondTransient.BeforeMouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            mEditGrid.Show(CType(sender, System.Windows.Forms.Control), e.X, e.Y)
            e.Cancel = True
        End If
    End Sub
    Private Sub GRD_TransientData_SecondTransient_SetupEditor(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_TransientData_SecondTransient.SetupEditor
        GRD_TransientData_SecondTransient.Editor.ContextMenuStrip = mEditGrid
    End Sub

#End Region


    ''' <summary>
    ''' The first event tab maps to the first transient tab and the second to the second, and any
    ''' other tab falls back to the first. TAB_TransientData_Click applies the same mapping in
    ''' reverse.
    ''' </summary>
    Private Sub TAB_Event_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TAB_Event.Click
        If TAB_Event_FirstEvent.IsSelected Then
            TAB_TransientData.SelectedTab = TAB_TransientData_FirstTransient
        ElseIf TAB_Event_SecondEvent.IsSelected Then
            TAB_TransientData.SelectedTab = TAB_TransientData_SecondTransient
        Else
            TAB_TransientData.SelectedTab = TAB_TransientData_FirstTransient
        End If
    End Sub

    Private Sub TAB_TransientData_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TAB_TransientData.Click
        If TAB_TransientData_FirstTransient.IsSelected Then
            TAB_Event.SelectedTab = TAB_Event_FirstEvent
        ElseIf TAB_TransientData_SecondTransient.IsSelected Then
            TAB_Event.SelectedTab = TAB_Event_SecondEvent
        Else
            TAB_Event.SelectedTab = TAB_Event_FirstEvent
        End If
    End Sub

    Private Sub BTN_DAAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_DAAll.Click
        ' Each of the three selection buttons passes a different mode value to ListSelect (-1, 0
        ' or 1), then refreshes the tab icon because the checked count may have changed.
        Call CommonControls.ListSelect(-1, LST_DesignAlerts, True)
        CheckDesignAlertsOnTab()
    End Sub

    Private Sub BTN_DANone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_DANone.Click
        Call CommonControls.ListSelect(0, LST_DesignAlerts, True)
        CheckDesignAlertsOnTab()
    End Sub

    Private Sub BTN_DAInvert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_DAInvert.Click
        Call CommonControls.ListSelect(1, LST_DesignAlerts, True)
        CheckDesignAlertsOnTab()
    End Sub

    Private Sub BTN_DAManager_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_DAManager.Click
        Dim DlgDesignAlertMgr As New DesignAlertMgrFrm
        DlgDesignAlertMgr.HideObjectList = True
        DlgDesignAlertMgr.ShowDialog(Me)
        DlgDesignAlertMgr.Dispose()
        Dim i As Integer
        ' The list is refilled from COMPDATA after the dialog closes. The current junction's
        ' alerts are then checked again by matching each DesignAlertSetID against the items' data.
        COMPDATA.DesignAlertMgr.FillDesignAlertCheckedList(LST_DesignAlerts, 1, False)
        If CurrentJctIndex > 0 Then
            Dim indx As Integer
            ' JctObj alerts are read from 1 to NumDesignAlerts, and only when CurrentJctIndex is
            ' positive.
            For i = 1 To JctObj(CurrentJctIndex).NumDesignAlerts
                indx = Find_ListBox_ItemData_ListIndex(LST_DesignAlerts, JctObj(CurrentJctIndex).DesignAlertSetID(i))
                ' A set ID with no matching item (index below 0) is skipped. SetItemChecked raises
                ' ItemCheck, so each match also passes through LST_DesignAlerts_ItemCheck.
                If indx >= 0 Then LST_DesignAlerts.SetItemChecked(indx, True)
            Next i
        End If
        CheckDesignAlertsOnTab()
    End Sub

    Private Sub LST_DesignAlerts_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles LST_DesignAlerts.ItemCheck
        If e.Index < 0 Then Exit Sub
        Dim alertID As Integer = CType(LST_DesignAlerts.Items(e.Index), AFTListItem).Value
        Dim alertIndex As Integer
        ' ItemCheck is raised before the state changes, so the new state comes from e.NewValue.
        ' Unchecked (0) converts to False, while Checked (1) and Indeterminate (2) both convert to
        ' True.
        Dim opt As Boolean = CType(e.NewValue, Boolean)
        alertIndex = COMPDATA.DesignAlertMgr.GetDAIndexFromSetID(alertID)
        ' The junction's usage is updated only when the set ID resolves to an index above 0.
        If alertIndex > 0 Then Call JctObj(CurrentJctIndex).UpdateDesignAlertUsage(alertIndex, opt)
        CheckDesignAlertsOnTab()
    End Sub

    Private Sub LST_DesignAlerts_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles LST_DesignAlerts.SelectedIndexChanged
        CheckDesignAlertsOnTab()
    End Sub

    Private Sub GRD_TransientData_FirstTransient_KeyDownEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.KeyEditEventArgs) Handles GRD_TransientData_FirstTransient.KeyDownEdit
        ' Modifiers must equal Control exactly, so Ctrl+Shift+V does not match. Focus moves to the
        ' edit-control button first, taking it off the cell editor before the multipliers are
        ' pasted.
        If e.Modifiers = Keys.Control And e.KeyCode = Keys.V Then 'ctrl-V
            BTN_EditControlTransGrid_FirstTransient.Focus()
            SpecWindowPasteMultipliers(GRD_TransientData_FirstTransient)
        End If
    End Sub

    Private Sub GRD_TransientData_SecondTransient_KeyDownEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.KeyEditEventArgs) Handles GRD_TransientData_SecondTransient.KeyDownEdit
        If e.Modifiers = Keys.Control And e.KeyCode = Keys.V Then 'ctrl-V
            BTN_EditControlTransGrid_SecondTransient.Focus()
            SpecWindowPasteMultipliers(GRD_TransientData_SecondTransient)
        End If
    End Sub
    Private Sub GRD_PipeData_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_PipeData.MouseWheel
        With GRD_PipeData
            ' Each wheel event scrolls five rows, whatever the size of Delta. It scrolls up only
            ' while TopRow is at least 1, and down only while the bottom visible row is below the
            ' last row.
            If e.Delta > 0 And .TopRow >= 1 Then
                .TopRow = .TopRow - 5
            ElseIf e.Delta < 0 And .BottomRow < .Rows - 1 Then
                .TopRow = .TopRow + 5
            End If
        End With
    End Sub

    Private Sub GRD_TransientData_FirstTransient_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_TransientData_FirstTransient.MouseWheel
        With GRD_TransientData_FirstTransient
            ' Follows the same rule as the pipe grid. For example, with TopRow 10, one downward
            ' notch sets it to 15 as long as the bottom visible row is still above the last row.
            If e.Delta > 0 And .TopRow >= 1 Then
                .TopRow = .TopRow - 5
            ElseIf e.Delta < 0 And .BottomRow < .Rows - 1 Then
                .TopRow = .TopRow + 5
            End If
        End With
    End Sub

    Private Sub GRD_TransientData_SecondTransient_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_TransientData_SecondTransient.MouseWheel
        With GRD_TransientData_SecondTransient
            If e.Delta > 0 And .TopRow >= 1 Then
                .TopRow = .TopRow - 5
            ElseIf e.Delta < 0 And .BottomRow < .Rows - 1 Then
                .TopRow = .TopRow + 5
            End If
        End With
    End Sub

    Private Sub CheckDesignAlertsOnTab()
        With TAB_DesignAlerts
            ' An ImageIndex of -1 shows no image, so the tab gets image 3 only while at least one
            ' alert is checked.
            .Text = TAB_DesignAlerts.Text.Trim
            If LST_DesignAlerts.CheckedItems.Count > 0 Then
                .ImageIndex = 3
            Else
                .ImageIndex = -1
            End If
        End With
    End Sub
End Class
