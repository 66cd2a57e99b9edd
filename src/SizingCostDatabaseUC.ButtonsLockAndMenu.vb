' Handles the sizing database panel's add, manager and lock buttons, the button flash and
' lock-icon fade timers, and the header menu that ticks or clears one cost database, or all of
' them, on every pipe row of GRD_DBAssignments. The add and manager clicks reset FlashTicks and
' start TIM_Flash; each TIM_Flash tick then reads and toggles the FlashCDBs/FlashEDBs and
' FlashStateCDB/FlashStateEDB fields. ShowLockNearMouse sets LockShowDelay, and each TIM_ShowLock
' tick counts it down to fade the icon. SetupMenu stores "action|dbIndex" in each menu item's Tag,
' and MenuClick parses that text back. Option Compare Text makes string comparisons made with = or
' <> in this file ignore case.
Option Compare Text

Imports System.Windows.Forms
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic

Partial Friend Class SizingCostDatabaseUC
    Inherits System.Windows.Forms.UserControl


    Private Sub BTN_AddCBD_Click(sender As Object, e As EventArgs) Handles BTN_AddCDB.Click
        CostDBCreate()
        ' Closing the form reloads the sizing panel, which disposes this control.
        If IsDisposed Then Exit Sub
        ' Resetting FlashTicks gives the flash a full run of ticks again, and Setup_Grids rebuilds
        ' the grids for the current tab so a new database appears.
        FlashTicks = 0
        TIM_Flash.Start()
        Setup_Grids(selectedTab)
    End Sub
    Private Sub BTN_AddEDB_Click(sender As Object, e As EventArgs) Handles BTN_AddEDB.Click
        ' ShowDialog does not dispose a modal form when it closes, so the form is disposed once
        ' the dialog returns.
        Dim f As New EnergyCostForm
        f.ShowDialog(Me)
        f.Dispose()
        FlashTicks = 0
        TIM_Flash.Start()
        Setup_Grids(selectedTab)
    End Sub
    Private Sub BTN_DBManager_Click(sender As Object, e As EventArgs) Handles BTN_DBManager.Click
        ' DBManager can also lead to this control being disposed, so the IsDisposed check must
        ' come before any member of this control is touched.
        DBManager()
        If IsDisposed Then Exit Sub
        FlashTicks = 0
        TIM_Flash.Start()
        Setup_Grids(selectedTab)
    End Sub

    Private Sub TIM_Flash_Tick(sender As Object, e As EventArgs) Handles TIM_Flash.Tick
        ' When both buttons flash, their phase is copied from the energy button so they blink
        ' together rather than alternately.
        If FlashCDBs And FlashEDBs Then
            If FlashStateCDB <> FlashStateEDB Then
                'State mismatch. Set to same tick
                FlashStateCDB = FlashStateEDB
            End If
        End If

        If FlashCDBs = True Then
            ' The state flips on every tick, so a flashing button alternates between AntiqueWhite
            ' and the normal colour, one tick each.
            If FlashStateCDB = True Then
                BTN_AddCDB.BackColor = Color.AntiqueWhite
                FlashStateCDB = False
            Else
                BTN_AddCDB.BackColor = SystemColors.Control
                FlashStateCDB = True
            End If
        Else
            BTN_AddCDB.BackColor = SystemColors.Control
        End If

        If FlashEDBs = True Then
            If FlashStateEDB = True Then
                BTN_AddEDB.BackColor = Color.AntiqueWhite
                FlashStateEDB = False
            Else
                BTN_AddEDB.BackColor = SystemColors.Control
                FlashStateEDB = True
            End If
        Else
            BTN_AddEDB.BackColor = SystemColors.Control
        End If

        ' FlashTicks starts at 0, so on the 21st tick it becomes 21 and both flashes end. The
        ' timer keeps running afterwards, but with both flags False each tick only re-applies
        ' SystemColors.Control.
        FlashTicks += 1
        If FlashTicks > 20 Then
            BTN_AddCDB.BackColor = SystemColors.Control
            BTN_AddEDB.BackColor = SystemColors.Control
            FlashCDBs = False
            FlashEDBs = False
        End If
    End Sub

    Private Sub SPL_SplitterMoved(sender As Object, e As SplitterEventArgs) Handles SPL.SplitterMoved
        ' A position is only recorded while pnlClickFlag is False, so splitter moves made while
        ' that flag is set leave previousSplitterPosition unchanged.
        If pnlClickFlag = False Then
            previousSplitterPosition = SPL.SplitPosition
        End If
    End Sub

    Private Sub CHK_Lock_CheckedChanged(sender As Object, e As EventArgs) Handles CHK_Lock.CheckedChanged
        ' The sizing panel is told the new lock state before SetOptControlStatus runs, so controls
        ' are refreshed against the state that was just set.
        FORMSizingPanel.SetLockStatus(SizingPanel.sizingTypeEnum.Database, CHK_Lock.Checked)
        If CHK_Lock.Checked = True Then
            CHK_Lock.Image = My.Resources.Sizing_16x16_Locked
            CHK_Lock.BackColor = ControlPaint.Light(SystemColors.Info)
        Else
            CHK_Lock.Image = My.Resources.Sizing_16x16_Unlocked
            CHK_Lock.BackColor = SystemColors.ControlLight
        End If

        SetOptControlStatus()
    End Sub

    Private Sub ShowLockNearMouse(grid As gridTypeEnum)
        ' LockShowDelay is both the fade countdown and the basis of the icon's opacity in
        ' timer_tick.
        LockShowDelay = 20
        PIC_LockMouseIcon.Image = My.Resources.Sizing_16x16_Locked
        If grid = gridTypeEnum.Assign Then
            ' Adding the picture box to the grid's Controls makes Location relative to that grid,
            ' which is why the coordinates stored for that grid are used.
            GRD_DBAssignments.Controls.Add(PIC_LockMouseIcon)
            PIC_LockMouseIcon.Location = New Point(MouseX_Assign, MouseY_Assign)
        ElseIf grid = gridTypeEnum.Modify Then
            GRD_DBModify.Controls.Add(PIC_LockMouseIcon)
            PIC_LockMouseIcon.Location = New Point(MouseX_Mod, MouseY_Mod)
        End If
        PIC_LockMouseIcon.Visible = True
        TIM_ShowLock.Start()
    End Sub
    Private Sub HideLockNearMouse()
        PIC_LockMouseIcon.Visible = False
    End Sub

    ''' <summary>
    ''' Lets code outside this control refresh the option controls after the lock state changes
    ''' elsewhere.
    ''' </summary>
    Friend Sub LockStatusChanged()
        SetOptControlStatus()
    End Sub


    Private Sub timer_tick() Handles TIM_ShowLock.Tick
        Dim oldImage As Image = PIC_LockMouseIcon.Image
        ' VB's / operator divides as Double, so the ratio is not cut to zero. Worked example: with
        ' LockShowDelay at 19 and a maximum of 20, alpha is Floor(0.95 * 255) = 242.
        PIC_LockMouseIcon.Image = GetTranslucentImageFromBitmap(My.Resources.Sizing_16x16_Locked, CInt(Math.Floor(LockShowDelay / LockDelayMax * 255)))
        ' Each tick makes a new translucent bitmap, so the one it replaces is disposed to free its
        ' GDI handle. My.Resources returns a fresh bitmap on each read, so disposing the first
        ' image leaves the resource usable.
        If oldImage IsNot Nothing Then oldImage.Dispose()
        LockShowDelay = LockShowDelay - 1
        ' After one tick per step of LockShowDelay, the timer stops and the icon is hidden.
        If LockShowDelay = 0 Then
            TIM_ShowLock.Stop()
            HideLockNearMouse()
        End If
    End Sub

    Friend Sub SetupMenu(ByVal col As Integer)
        MNU_SizingCDBOptions.Items.Clear()
        ' The menu opens just below the row-1 cell of the clicked column, in the grid's own
        ' coordinates.
        Dim menuLocation As New Point(GRD_DBAssignments.GetCellRect(1, col).X, GRD_DBAssignments.GetCellRect(1, col).Y + GRD_DBAssignments.GetCellRect(1, col).Height)
        Dim mnuSelectAll As ToolStripMenuItem, mnuSelect As ToolStripMenuItem, mnuDeselect As ToolStripMenuItem

        Select Case col
            ' Column 2 is the "all databases" column, and its tag carries dbIndex -1. Other
            ' columns map to CostDBs(col - 4); for example, column 5 maps to CostDBs(1). In the
            ' tag, action 1 means select and action 0 means deselect.
            Case 2
                mnuSelectAll = New ToolStripMenuItem
                mnuSelectAll.Text = "Select 'All Cost Databases' on All Pipes"
                mnuSelectAll.Tag = 1 & "|" & -1
                AddHandler mnuSelectAll.Click, AddressOf MenuClick
                MNU_SizingCDBOptions.Items.Add(mnuSelectAll)
                MNU_SizingCDBOptions.Show(GRD_DBAssignments, menuLocation)
            Case Else
                mnuSelect = New ToolStripMenuItem
                mnuSelect.Text = "Select '" & CostDBs(col - 3 - 1) & "' on All Pipes"
                mnuSelect.Tag = 1 & "|" & (col - 3 - 1)
                AddHandler mnuSelect.Click, AddressOf MenuClick
                mnuDeselect = New ToolStripMenuItem
                mnuDeselect.Text = "Deselect '" & CostDBs(col - 3 - 1) & "' on All Pipes"
                mnuDeselect.Tag = 0 & "|" & (col - 3 - 1)
                AddHandler mnuDeselect.Click, AddressOf MenuClick
                MNU_SizingCDBOptions.Items.Add(mnuSelect)
                MNU_SizingCDBOptions.Items.Add(mnuDeselect)
                MNU_SizingCDBOptions.Show(GRD_DBAssignments, menuLocation)
        End Select
    End Sub

    Private Sub MenuClick(ByVal s As Object, ByVal e As EventArgs)
        Dim dbIndex As Integer
        Dim mnuItem As ToolStripMenuItem = CType(s, ToolStripMenuItem)
        Dim action As Integer
        Dim pipeIndex As Integer
        Dim isRangeSet As Boolean
        Dim rowLabel As String
        Dim allChecked As Boolean

        ' Tag is an Object, so Split here is resolved at run time; part 0 is the action and part 1
        ' is the database index.
        action = CInt(mnuItem.Tag.split("|")(0))
        dbIndex = CInt(mnuItem.Tag.split("|")(1))

        Select Case action
            Case 0
                ' A tag of -1 is only built with action 1, so a deselect needs a real database
                ' index.
                If dbIndex >= 0 Then
                    For row As Integer = 2 To GRD_DBAssignments.Rows - 1
                        ' Range-set rows take their index from their position (row 2 gives 0).
                        ' Other rows parse the label in column 0: "P7 (Main)" is cut before the
                        ' space ahead of "(" to "P7", then becomes 7 and is mapped through
                        ' PipeIndexFromTag.
                        If GRD_DBAssignments.RowData(row) = dbGRDAssignPipeRowTypeEnum.rowRangeSet Then
                            isRangeSet = True
                            pipeIndex = row - 2
                        Else
                            isRangeSet = False
                            rowLabel = GRD_DBAssignments.TextMatrix(row, 0)
                            If rowLabel.Contains("(") Then
                                rowLabel = rowLabel.Substring(0, rowLabel.IndexOf("(") - 1)
                            End If
                            pipeIndex = CInt(rowLabel.Replace("P", "").Trim())
                            pipeIndex = PipeIndexFromTag(pipeIndex)
                        End If
                        ' Clearing one database moves the row from the "all" radio (column 2) to
                        ' the "selected" radio (column 3), and the row is then re-validated.
                        GRD_DBAssignments.SetCellCheck(row, dbIndex + 3 + 1, CheckEnum.Unchecked)
                        UpdateObjectField(dbChangeType.dbAssignCDBUncheckSingle, row, dbIndex + 3 + 1, "", isRangeSet, CostDBs(dbIndex), dbIndex)
                        CommonControls.SetGridRadioButtonState(GRD_DBAssignments, CellCheckedSettings.flexUnchecked, row, 2)
                        CommonControls.SetGridRadioButtonState(GRD_DBAssignments, CellCheckedSettings.flexChecked, row, 3)
                        CheckForInvalidCDBSelectionByRow(row)
                    Next
                End If
            Case 1
                For row As Integer = 2 To GRD_DBAssignments.Rows - 1
                    If GRD_DBAssignments.RowData(row) = dbGRDAssignPipeRowTypeEnum.rowRangeSet Then
                        isRangeSet = True
                        pipeIndex = row - 2
                    Else
                        isRangeSet = False
                        rowLabel = GRD_DBAssignments.TextMatrix(row, 0)
                        If rowLabel.Contains("(") Then
                            rowLabel = rowLabel.Substring(0, rowLabel.IndexOf("(") - 1)
                        End If
                        pipeIndex = CInt(rowLabel.Replace("P", "").Trim())
                        pipeIndex = PipeIndexFromTag(pipeIndex)
                    End If
                    If dbIndex >= 0 Then
                        ' The row's checkboxes are reloaded from the updated data, then every
                        ' database column from 4 to 3 + CostDBs.Count is checked. If all are
                        ' ticked, the row is promoted to "all"; otherwise it stays on "selected".
                        UpdateObjectField(dbChangeType.dbAssignCBDCheckSingle, row, dbIndex + 3 + 1, "", isRangeSet, CostDBs(dbIndex), dbIndex)
                        LoadAssignGridCDBCheckBoxesByRow(pipeIndex, row, True, isRangeSet)
                        allChecked = True
                        For col As Integer = 4 To 3 + CostDBs.Count
                            If GRD_DBAssignments.GetCellCheck(row, col) <> CheckEnum.Checked Then
                                allChecked = False
                            End If
                        Next
                        If allChecked Then
                            UpdateObjectField(dbChangeType.dbAssignCBDAll, row, 2, "", isRangeSet, "", 0)
                            CommonControls.SetGridRadioButtonState(GRD_DBAssignments, CellCheckedSettings.flexChecked, row, 2)
                            CommonControls.SetGridRadioButtonState(GRD_DBAssignments, CellCheckedSettings.flexUnchecked, row, 3)
                        Else
                            UpdateObjectField(dbChangeType.dbAssignCBDSelected, row, 2, "", isRangeSet, "", 0)
                            CommonControls.SetGridRadioButtonState(GRD_DBAssignments, CellCheckedSettings.flexUnchecked, row, 2)
                            CommonControls.SetGridRadioButtonState(GRD_DBAssignments, CellCheckedSettings.flexChecked, row, 3)
                        End If
                    Else
                        ' With dbIndex -1, the row is set to "all" and every database column is
                        ' ticked directly, without reloading from the data.
                        UpdateObjectField(dbChangeType.dbAssignCBDAll, row, 2, "", isRangeSet, "", 0)
                        For col As Integer = 4 To 3 + CostDBs.Count
                            GRD_DBAssignments.SetCellCheck(row, col, CheckEnum.Checked)
                        Next
                        CommonControls.SetGridRadioButtonState(GRD_DBAssignments, CellCheckedSettings.flexChecked, row, 2)
                        CommonControls.SetGridRadioButtonState(GRD_DBAssignments, CellCheckedSettings.flexUnchecked, row, 3)
                        CheckForInvalidCDBSelectionByRow(row)
                    End If
                Next
        End Select
    End Sub

End Class
