' Gates cell editing and handles clicks for two cost database grids. GRD_DBModify holds cost group
' rows and member rows, with checkboxes and radio cells that control each other, and
' GRD_DBAssignments holds one row per object with radio and checkbox choices of cost databases
' and, on the pump tab, energy databases. The BeforeEdit handlers cancel an edit by looking at the
' panel lock, the selected tab, the row type kept in RowData, and the state of the controlling
' cells in the same row or in the owning group row. The Click handler turns a click on an
' assignment cell into radio and checkbox changes and passes each change to UpdateObjectField. It
' then recolors the row and refreshes the grid and the option controls. The assignment grid layout
' depends on CostDBs.Count and EnergyDBs.Count: cost database checkboxes follow colSelectedCDBs,
' and energy checkboxes start after 3 + CostDBs.Count.
Option Compare Text

Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic

Partial Friend Class SizingCostDatabaseUC
    Inherits UserControl

    ''' <summary>
    ''' The checks run top to bottom, and most of them cancel and return at once. A few radio-state
    ''' checks only set e.Cancel and let the later checks run. Nothing in this handler sets Cancel
    ''' back to False, so once a check cancels the edit, it stays cancelled.
    ''' </summary>
    Private Sub GRD_DBModify_BeforeEdit(ByVal eventSender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_DBModify.BeforeEdit
        ' When the cost database panel is locked, every edit in this grid is blocked, whatever the
        ' tab or cell.
        If OptimizationData.PanelLockStatus(SizingConfigPanelForm.sizingpanelButtonsEnum.sizingpanelCostDB) = True Then
            e.Cancel = True
            Exit Sub
        End If

        'if this is a junction table and the first column is being somehow focused, do not allow the edit
        If selectedTab = dbObjectTypeEnum.dbJcts AndAlso e.Col <= 1 Then
            e.Cancel = True
            Exit Sub
        End If

        'check if this is a new type of cost group (for pipes only and when not optimizing)
        If selectedTab = dbObjectTypeEnum.dbPipes And OptimizationData.OptimizeLevel <> 2 Then
            'he user can't edit the group name
            If GRD_DBModify.RowData(e.Row) = dbGRDModifyPipeRowTypeEnum.rowCostGroup AndAlso e.Row + 1 < GRD_DBModify.Rows AndAlso GRD_DBModify.RowData(e.Row + 1) = dbGRDModifyPipeRowTypeEnum.rowNoPipesInGroup Then
                ' A group header directly followed by a "no pipes in group" row is an empty group
                ' and cannot be edited. These two row checks read the row being edited,
                ' e.Row.
                e.Cancel = True
                Exit Sub
            End If

            ' A "no pipes in group" placeholder row can never be edited, in any column.
            If GRD_DBModify.RowData(e.Row) = dbGRDModifyPipeRowTypeEnum.rowNoPipesInGroup Then
                e.Cancel = True
                Exit Sub
            End If

            'the first two rows (the two checkbox rows) are always editable
            If (e.Col = 1 Or e.Col = 6) And Not (GRD_DBModify.RowData(e.Row) = dbGRDModifyPipeRowTypeEnum.rowCostGroup Or GRD_DBModify.RowData(e.Row) = dbGRDModifyPipeRowTypeEnum.rowNoCostGroup) Then
                ' Columns 1 and 6 hold the group checkboxes, so these cells are locked on member
                ' rows. They stay editable only on rowCostGroup and rowNoCostGroup rows.
                e.Cancel = True
                Exit Sub
            End If

            'first 10 columns are editable (labor and material ranges sets as fixed/variale sets)
            If e.Col < 1 Or e.Col > 10 Then
                ' On the pipe tab only columns 1 through 10 can be edited. Column 0 and any column
                ' past 10 are refused.
                e.Cancel = True
                Exit Sub
            End If

            'if col = 1, the row is a row with the checkboxes being modified 
            'if col > 1 (total cost, labor, material, equipment costs),
            'these are not editable if the custom cost is not checked (the component is not custom costed)
            With GRD_DBModify
                ' Stays 0 if the upward search below finds no group row, so the member row checks
                ' then read the checkboxes of row 0.
                Dim costGroupIndex As Integer = 0
                Dim rowIndex As Integer
                If .RowData(e.Row) = dbGRDModifyPipeRowTypeEnum.rowCostGroup Or .RowData(e.Row) = dbGRDModifyPipeRowTypeEnum.rowNoCostGroup Then
                    ' On a group row, the cost columns 2 to 5 open only while the column 1
                    ' checkbox of that same row is checked.
                    If e.Col >= 2 And e.Col <= 5 Then
                        If .GetCellCheck(e.Row, 1) <> CheckEnum.Checked Then
                            e.Cancel = True
                            Exit Sub
                        End If
                    End If

                    ' On a group row, columns 9 and 10 need both the column 6 checkbox and the
                    ' column 8 radio. An unchecked column 6 cancels and returns. An unset radio
                    ' only sets Cancel, and the duration checks after this block still run.
                    If e.Col >= 9 And e.Col <= 10 Then
                        If .GetCellCheck(e.Row, 6) = CheckEnum.Checked Then
                            If CommonControls.GetGridRadioButtonState(GRD_DBModify, e.Row, 8) <> CellCheckedSettings.flexChecked Then
                                e.Cancel = True
                            End If
                        Else
                            e.Cancel = True
                            Exit Sub
                        End If
                    End If
                Else
                    'get the costGroupIndex: we need to find the rowStart
                    For rowIndex = e.Row To 0 Step -1
                        ' Walks up from the edited row to the nearest group header. For example,
                        ' editing a pipe at row 7 under a header at row 4 gives costGroupIndex 4,
                        ' and the header's own checkboxes then decide the outcome.
                        If .RowData(rowIndex) = dbGRDModifyPipeRowTypeEnum.rowCostGroup Or .RowData(rowIndex) = dbGRDModifyPipeRowTypeEnum.rowNoCostGroup Then
                            costGroupIndex = rowIndex
                            Exit For
                        End If
                    Next rowIndex
                    ' This is the reverse of the group row rule: a member's cost columns 2 to 5
                    ' lock when its group's column 1 box is checked, and open when it is not.
                    If e.Col >= 2 And e.Col <= 5 Then
                        If .GetCellCheck(costGroupIndex, 1) = CheckEnum.Checked Then
                            e.Cancel = True
                            Exit Sub
                        End If
                    End If

                    ' On a member row, columns 9 and 10 lock when the group's column 6 box is
                    ' checked. Otherwise they follow this member row's own column 8 radio, not the
                    ' group's radio.
                    If e.Col >= 9 And e.Col <= 10 Then
                        If .GetCellCheck(costGroupIndex, 6) = CheckEnum.Checked Then
                            e.Cancel = True
                            Exit Sub
                        Else
                            If CommonControls.GetGridRadioButtonState(GRD_DBModify, e.Row, 8) <> CellCheckedSettings.flexChecked Then
                                e.Cancel = True
                            End If
                        End If
                    End If
                End If
            End With

        End If

        'check the special case of duration (selected tables)
        If e.Col = GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colDurStart) Or e.Col = GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colDurEnd) Then
            ' The duration start and end cells open only while the row's partial duration radio is
            ' checked. All column numbers come from GetModifyGridObjectColFromGeneralCol, so these
            ' checks follow whatever layout that mapping gives for the current tab.
            If CommonControls.GetGridRadioButtonState(GRD_DBModify, e.Row, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colDurPartial)) <> CellCheckedSettings.flexChecked Then
                e.Cancel = True
            End If
        End If

        ' The full and partial duration radio cells themselves are always cancelled as text edits,
        ' whatever their state.
        If e.Col = GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colDurFull) Or e.Col = GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colDurPartial) Then
            e.Cancel = True
        End If

    End Sub

    ''' <summary>
    ''' Scans databases 1 through NumDatabases in index order and collects their descriptions. Pipes
    ''' accept a database if field 12 or field 13 is connected; every other object type needs field
    ''' 11. If NumDatabases is 0, the result is an empty list.
    ''' </summary>
    Private Function GetCostDBs(objectType As dbObjectTypeEnum) As List(Of String)
        Dim retDBs As New List(Of String)
        Dim validCDB As Boolean = False

        Try
            If objectType = dbObjectTypeEnum.dbPipes Then
                For DBIndex As Integer = 1 To COMPDATA.NumDatabases
                    ' Reset for each database so that a match on one database does not carry over
                    ' to the next.
                    validCDB = False
                    If COMPDATA.DatabaseObj(DBIndex).IsDBFieldConnected(12) Then
                        validCDB = True
                    ElseIf COMPDATA.DatabaseObj(DBIndex).IsDBFieldConnected(13) Then
                        validCDB = True
                    End If
                    If validCDB = True Then
                        retDBs.Add(COMPDATA.DatabaseObj(DBIndex).Description)
                    End If
                Next DBIndex
            Else
                For DBIndex As Integer = 1 To COMPDATA.NumDatabases
                    validCDB = False
                    If COMPDATA.DatabaseObj(DBIndex).IsDBFieldConnected(11) Then
                        validCDB = True
                    End If
                    If validCDB = True Then
                        retDBs.Add(COMPDATA.DatabaseObj(DBIndex).Description)
                    End If
                Next DBIndex
            End If
        Catch e As Exception
            ' On an exception the message is shown and the list built up to that point is still
            ' returned, so callers may get a partial or empty list.
            COMMON.ShowMessage(e, Me, "Error loading Cost Databases.")
        End Try

        Return retDBs
    End Function

    ''' <summary>
    ''' Works like GetCostDBs, but the only test is field 15, for every object type. It has the same
    ''' error behaviour: the message is shown and a partial list is returned.
    ''' </summary>
    Private Function GetEnergyDBs() As List(Of String)
        Dim retDBs As New List(Of String)
        Dim validEDB As Boolean = False

        Try
            For DBIndex As Integer = 1 To COMPDATA.NumDatabases
                validEDB = False
                If COMPDATA.DatabaseObj(DBIndex).IsDBFieldConnected(15) Then
                    validEDB = True
                End If
                If validEDB = True Then
                    retDBs.Add(COMPDATA.DatabaseObj(DBIndex).Description)
                End If
            Next DBIndex

        Catch e As Exception
            COMMON.ShowMessage(e, Me, "Error loading Energy Cost Database.")
        End Try

        Return retDBs
    End Function


    Private Sub GRD_DBAssignments_AfterResizeColumn(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_DBAssignments.AfterResizeColumn

    End Sub

    Private Sub GRD_DBAssignments_AfterScroll(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles GRD_DBAssignments.AfterScroll

    End Sub

    ''' <summary>
    ''' Cancels direct typing in the assignment grid. Most choices in this grid are made by
    ''' clicking, in GRD_DBAssignments_Click, rather than by editing. The checks run in order and
    ''' none of them resets Cancel.
    ''' </summary>
    Private Sub GRD_DBAssignments_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_DBAssignments.BeforeEdit
        With GRD_DBAssignments
            If OptimizationData.PanelLockStatus(4) = True Then
                e.Cancel = True
                Exit Sub
            End If

            'don't edit fixed cells
            If e.Col < .FixedCols Then
                e.Cancel = True
                Exit Sub
            End If

            'don't edit the "all" and "selected" columns
            If e.Col = GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colAllCDBs) Or e.Col = GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colSelectedCDBs) Then
                ' The all and selected radio columns can never be typed into. This check does not
                ' return, so the tab checks below still run, but they cannot undo the cancel.
                e.Cancel = True
            End If

            If (selectedTab = dbObjectTypeEnum.dbPumps) AndAlso (e.Col = (GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colSelectedCDBs) + CostDBs.Count)) Then

            End If

            'don't let the user edit data below the cost group
            If selectedTab = dbObjectTypeEnum.dbJcts AndAlso e.Col = 1 Then
                e.Cancel = True
                Exit Sub
            End If


            'don't let the user edit data in the first column for Pipes (Group Name)
            'don't let the user edit data below the cost group (pipes only)
            If selectedTab = dbObjectTypeEnum.dbPipes Then
                ' On the pipe tab columns 0 and 1 are locked, whatever the row type.
                If e.Col < 2 Then
                    e.Cancel = True
                    Exit Sub
                End If

                ' On the pipe tab, common size group rows and not-in-group rows are locked in
                ' every column.
                If (.RowData(e.Row) = dbGRDAssignPipeRowTypeEnum.rowCommonSizeGroups Or .RowData(e.Row) = dbGRDAssignPipeRowTypeEnum.rowNotInGroup) Then
                    e.Cancel = True
                    Exit Sub
                End If
            End If

            'block clickable cells
            Select Case selectedTab
                Case dbObjectTypeEnum.dbPipes, dbObjectTypeEnum.dbCVs, dbObjectTypeEnum.dbJcts
                Case dbObjectTypeEnum.dbPumps
                    ' On the pump tab the first energy database column is 3 + CostDBs.Count + 1.
                    ' For example, with 2 cost databases it is column 6, and it is locked when
                    ' there are no energy databases.
                    If e.Col = (3 + CostDBs.Count + 1) AndAlso EnergyDBs.Count = 0 Then
                        e.Cancel = True
                    End If

                    If e.Col < (2 + CostDBs.Count) Then

                    End If
            End Select

        End With
    End Sub

    ''' <summary>
    ''' Reads the clicked cell from the mouseRow, mouseCol and MouseRightClick fields instead of the
    ''' event arguments, so those fields must already hold the clicked position before this runs.
    ''' </summary>
    Private Sub GRD_DBAssignments_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GRD_DBAssignments.Click
        If OptimizationData.PanelLockStatus(SizingConfigPanelForm.sizingpanelButtonsEnum.sizingpanelCostDB) = True Then
            Exit Sub
        End If

        ' A right click on the pipe tab opens the menu for the clicked column and changes no
        ' assignment.
        If selectedTab = dbObjectTypeEnum.dbPipes AndAlso MouseRightClick Then
            SetupMenu(mouseCol)
            Exit Sub
        End If

        ' The lower bounds skip fixed rows and columns, and the upper bounds skip positions past
        ' the last row or column, so clicks on headers or empty grid space change nothing.
        If mouseRow >= GRD_DBAssignments.FixedRows And mouseCol >= GRD_DBAssignments.FixedCols Then
            If mouseRow <= GRD_DBAssignments.Rows - 1 And mouseCol <= GRD_DBAssignments.Cols - 1 Then

                'Do not let the user change the cost group in the pipe case
                If selectedTab = dbObjectTypeEnum.dbPipes AndAlso (GRD_DBAssignments.RowData(mouseRow) = dbGRDModifyPipeRowTypeEnum.rowCostGroup Or GRD_DBAssignments.RowData(mouseRow) = dbGRDModifyPipeRowTypeEnum.rowNoCostGroup) Then
                    Exit Sub
                End If

                Dim disableCDBAll As Boolean
                If AllAssignmentObjectsUsingAllDBs(dbTypeEnum.CDB) Then
                    disableCDBAll = False
                Else
                    disableCDBAll = True
                End If

                Dim disableEDBAll As Boolean
                If selectedTab = dbObjectTypeEnum.dbPumps Then
                    If AllAssignmentObjectsUsingAllDBs(dbTypeEnum.EDB) Then
                        disableEDBAll = False
                    Else
                        disableEDBAll = True
                    End If
                End If

                'cost DBs
                If mouseCol = GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colAllCDBs) Then
                    ' With no cost databases there is nothing to select, so the "all" click is
                    ' ignored.
                    If CostDBs.Count = 0 Then
                        Exit Sub
                    Else
                        ' The two radios are kept exclusive here by hand: one is checked and the
                        ' other unchecked in the same step.
                        SetAssignmentRadioButtonCheckedByCell(GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colAllCDBs), mouseRow)
                        SetAssignmentRadioButtonUncheckedByCell(GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colSelectedCDBs), mouseRow)

                        ' On the pipe tab the Boolean passed to UpdateObjectField is True for
                        ' range set rows and False for single pipe rows. Any other pipe row type
                        ' sends no update at all, although the radios above have already changed.
                        If selectedTab = dbObjectTypeEnum.dbPipes Then
                            If GRD_DBAssignments.RowData(mouseRow) = dbGRDAssignPipeRowTypeEnum.rowRangeSet Then
                                UpdateObjectField(dbChangeType.dbAssignCBDAll, mouseRow, 0, "", True, "", 0)
                            ElseIf GRD_DBAssignments.RowData(mouseRow) = dbGRDAssignPipeRowTypeEnum.rowPipe Then
                                UpdateObjectField(dbChangeType.dbAssignCBDAll, mouseRow, 0, "", False, "", 0)
                            End If
                        Else
                            UpdateObjectField(dbChangeType.dbAssignCBDAll, mouseRow, 0, "", False, "", 0)
                        End If

                        ' Choosing "all" also ticks every cost database checkbox in the row, from
                        ' colSelectedCDBs + 1 through colSelectedCDBs + CostDBs.Count.
                        For dbIndex As Integer = GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colSelectedCDBs) + 1 To GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colSelectedCDBs) + CostDBs.Count
                            GRD_DBAssignments.SetCellCheck(mouseRow, dbIndex, CheckEnum.Checked)
                        Next dbIndex

                        ' Repaints the row's cost database cells now that they are all checked,
                        ' which clears any pink marking.
                        CheckForInvalidCDBSelectionByRow(mouseRow)

                        If AllAssignmentObjectsUsingAllDBs(dbTypeEnum.CDB) Then
                            disableCDBAll = False
                        End If
                    End If
                ElseIf mouseCol = GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colSelectedCDBs) Then
                    ' Choosing "selected" changes only the radios and leaves the individual
                    ' checkboxes as they were.
                    SetAssignmentRadioButtonCheckedByCell(GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colSelectedCDBs), mouseRow)
                    SetAssignmentRadioButtonUncheckedByCell(GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colAllCDBs), mouseRow)

                    If selectedTab = dbObjectTypeEnum.dbPipes Then
                        If GRD_DBAssignments.RowData(mouseRow) = dbGRDAssignPipeRowTypeEnum.rowRangeSet Then
                            UpdateObjectField(dbChangeType.dbAssignCBDSelected, mouseRow, 0, "", True, "", 0)
                        ElseIf GRD_DBAssignments.RowData(mouseRow) = dbGRDAssignPipeRowTypeEnum.rowPipe Then
                            UpdateObjectField(dbChangeType.dbAssignCBDSelected, mouseRow, 0, "", False, "", 0)
                        End If
                    Else
                        UpdateObjectField(dbChangeType.dbAssignCBDSelected, mouseRow, 0, "", False, "", 0)
                    End If


                    disableCDBAll = True
                ElseIf mouseCol >= GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colSelectedCDBs) + 1 And mouseCol <= GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colSelectedCDBs) + CostDBs.Count Then
                    'set the "all" button to checked and the "selected" button to unchecked
                    CommonControls.SetGridRadioButtonState(GRD_DBAssignments, CellCheckedSettings.flexChecked, mouseRow, GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colAllCDBs))
                    ' The row starts out as "all" here, and the loop below switches it to
                    ' "selected" as soon as it finds an unchecked box.
                    CommonControls.SetGridRadioButtonState(GRD_DBAssignments, CellCheckedSettings.flexUnchecked, mouseRow, GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colSelectedCDBs))

                    'if any of the column is unchecked, set the "all" column status to unchecked and the "selected" to checked
                    For dbIndex As Integer = GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colSelectedCDBs) + 1 To GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colSelectedCDBs) + CostDBs.Count
                        ' For example, with 3 cost databases and only the second one unchecked,
                        ' the row ends with "selected" checked and "all" unchecked. With every box
                        ' checked, the row stays "all".
                        If GRD_DBAssignments.GetCellCheck(mouseRow, dbIndex) <> CheckEnum.Checked Then
                            CommonControls.SetGridRadioButtonState(GRD_DBAssignments, CellCheckedSettings.flexUnchecked, mouseRow, GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colAllCDBs))
                            CommonControls.SetGridRadioButtonState(GRD_DBAssignments, CellCheckedSettings.flexChecked, mouseRow, GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colSelectedCDBs))
                        End If
                    Next dbIndex

                    If selectedTab = dbObjectTypeEnum.dbPipes Then
                        ' The cell's current check state decides whether a check or an uncheck
                        ' change is sent. Range set rows pass True and pipe rows pass False, as
                        ' with the radios.
                        If GRD_DBAssignments.GetCellCheck(mouseRow, mouseCol) = CheckEnum.Checked Then
                            If GRD_DBAssignments.RowData(mouseRow) = dbGRDAssignPipeRowTypeEnum.rowRangeSet Then
                                UpdateObjectField(dbChangeType.dbAssignCBDCheckSingle, mouseRow, mouseCol, "", True, "", 0)
                            ElseIf GRD_DBAssignments.RowData(mouseRow) = dbGRDAssignPipeRowTypeEnum.rowPipe Then
                                UpdateObjectField(dbChangeType.dbAssignCBDCheckSingle, mouseRow, mouseCol, "", False, "", 0)
                            End If
                        Else
                            If GRD_DBAssignments.RowData(mouseRow) = dbGRDAssignPipeRowTypeEnum.rowRangeSet Then
                                UpdateObjectField(dbChangeType.dbAssignCDBUncheckSingle, mouseRow, mouseCol, "", True, "", 0)
                            ElseIf GRD_DBAssignments.RowData(mouseRow) = dbGRDAssignPipeRowTypeEnum.rowPipe Then
                                UpdateObjectField(dbChangeType.dbAssignCDBUncheckSingle, mouseRow, mouseCol, "", False, "", 0)
                            End If
                        End If
                    Else
                        If GRD_DBAssignments.GetCellCheck(mouseRow, mouseCol) = CheckEnum.Checked Then
                            UpdateObjectField(dbChangeType.dbAssignCBDCheckSingle, mouseRow, mouseCol, "", False, "", 0)
                        Else
                            UpdateObjectField(dbChangeType.dbAssignCDBUncheckSingle, mouseRow, mouseCol, "", False, "", 0)
                        End If
                    End If

                    ' Paints the row pink if this click left no cost database checked, and white
                    ' otherwise.
                    CheckForInvalidCDBSelectionByRow(mouseRow)
                End If

                'energy DBs
                If selectedTab = dbObjectTypeEnum.dbPumps Then
                    ' On the pump tab the energy checkboxes run from 3 + CostDBs.Count + 1 to 3 +
                    ' CostDBs.Count + EnergyDBs.Count. For example, 2 cost and 2 energy databases
                    ' give columns 6 and 7. These columns have no all or selected radios to
                    ' update.
                    If mouseCol >= 3 + CostDBs.Count + 1 And mouseCol <= 3 + CostDBs.Count + EnergyDBs.Count Then
                        If GRD_DBAssignments.GetCellCheck(mouseRow, mouseCol) = CheckEnum.Checked Then
                            UpdateObjectField(dbChangeType.dbAssignEDBCheckSingle, mouseRow, mouseCol, "", False, "", 0)
                        Else
                            UpdateObjectField(dbChangeType.dbAssignEDBUncheckSingle, mouseRow, mouseCol, "", False, "", 0)
                        End If
                        CheckForInvalidEDBSelectionByRow(mouseRow)
                    End If
                End If

                ' Runs after any click inside the data area, even when the clicked column matched
                ' none of the cases above.
                GRD_DBAssignments.Refresh()
                SetOptControlStatus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' On the pipe tab the radio is not checked when the row's RowData is 0. On any other tab it is
    ''' always checked.
    ''' </summary>
    Private Sub SetAssignmentRadioButtonCheckedByCell(ByVal col As Integer, ByVal row As Integer)
        'case pipes (the cell assigned must not be the group row
        'case other types (anything goes)
        If (selectedTab = dbObjectTypeEnum.dbPipes And Not (GRD_DBAssignments.RowData(row) = 0)) Or Not (selectedTab = dbObjectTypeEnum.dbPipes) Then
            CommonControls.SetGridRadioButtonState(GRD_DBAssignments, CellCheckedSettings.flexChecked, row, col)
        End If
    End Sub

    'check that at least one CDB is selected in the row. Change the cells color accordingly
    Private Sub CheckForInvalidCDBSelectionByRow(ByVal row As Integer)
        ' Makes two passes over the cost database columns. The first finds whether any box in the
        ' row is checked. The second paints every one of those cells pink if none is checked, or
        ' white if at least one is. With no cost databases both loops do nothing.
        Dim foundSelection As Boolean = False

        With GRD_DBAssignments
            For colIndex As Integer = GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colSelectedCDBs) + 1 To GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colSelectedCDBs) + CostDBs.Count
                If .GetCellCheck(row, colIndex) = CheckEnum.Checked Then
                    foundSelection = True
                End If
            Next colIndex

            For colIndex As Integer = GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colSelectedCDBs) + 1 To GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colSelectedCDBs) + CostDBs.Count
                If foundSelection = False Then
                    CommonControls.SetGridCellColor(GRD_DBAssignments, Color.LightPink, row, colIndex)
                Else

                    CommonControls.SetGridCellColor(GRD_DBAssignments, Color.White, row, colIndex)
                End If
            Next colIndex
        End With
    End Sub

    'check that at least one EDB is selected in the row. Change the cells color accordingly
    Private Sub CheckForInvalidEDBSelectionByRow(ByVal row As Integer)
        ' Uses the same two-pass check for the energy database columns, 3 + CostDBs.Count + 1
        ' through 3 + CostDBs.Count + EnergyDBs.Count, painting them pink when none is checked and
        ' white otherwise.
        Dim foundSelection As Boolean = False

        With GRD_DBAssignments
            For colIndex As Integer = 3 + CostDBs.Count + 1 To 3 + CostDBs.Count + EnergyDBs.Count
                If .GetCellCheck(row, colIndex) = CheckEnum.Checked Then
                    foundSelection = True
                End If
            Next colIndex


            For colIndex As Integer = 3 + CostDBs.Count + 1 To 3 + CostDBs.Count + EnergyDBs.Count
                If foundSelection = False Then
                    CommonControls.SetGridCellColor(GRD_DBAssignments, Color.LightPink, row, colIndex)
                Else
                    CommonControls.SetGridCellColor(GRD_DBAssignments, Color.White, row, colIndex)
                End If
            Next
        End With
    End Sub

End Class
