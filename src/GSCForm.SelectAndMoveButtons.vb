' Event handlers for two FlexGrid tables on the form (goals and variables) and the controls around
' them. The select buttons set, clear or flip the check state of column 1. The move buttons shift
' the selected row and renumber column 0. The user-default button shows the INI preferences on the
' form but then restores GSCData. The variable grid's dropdown editor is filled per column from
' what earlier columns of the same row already hold. The handlers share form-level state: EXE_Mode
' turns on error suppression, LoadFlag blocks the editor setup while loading, and
' FilledRow/FilledCol record the cell being edited.
Imports C1.Win.C1FlexGrid.Classic

Partial Friend Class GSCForm
    Inherits System.Windows.Forms.Form


    Private Sub BTN_SelectGridGoal_All_Click(sender As Object, e As EventArgs) Handles BTN_SelectGridGoal_All.Click
        ' Errors are suppressed only when EXE_Mode is True; otherwise a grid error propagates to
        ' the caller as an exception.
        If EXE_Mode = True Then On Error Resume Next

        Dim Col As Integer
        Col = 1
        With GRD_Goals
            ' One range assignment covers rows 1 through Rows - 1 of column 1, so row 0 is left
            ' alone; with 6 rows, rows 1 to 5 are checked.
            .Cell(CellPropertySettings.flexcpChecked, 1, Col, .Rows - 1, Col) = CellCheckedSettings.flexChecked
        End With
    End Sub

    Private Sub BTN_SelectGridGoal_Invert_Click(sender As Object, e As EventArgs) Handles BTN_SelectGridGoal_Invert.Click
        If EXE_Mode = True Then On Error Resume Next

        Dim Col As Integer
        Dim Row As Integer
        Col = 1

        With GRD_Goals
            ' Each row is flipped on its own, so a mixed selection such as checked, unchecked,
            ' checked becomes unchecked, checked, unchecked.
            For Row = 1 To .Rows - 1
                ' Any state other than flexChecked, including an unset cell, falls to the Else
                ' branch and becomes checked.
                If .Cell(CellPropertySettings.flexcpChecked, Row, Col, Row, Col) = CellCheckedSettings.flexChecked Then
                    .Cell(CellPropertySettings.flexcpChecked, Row, Col, Row, Col) = CellCheckedSettings.flexUnchecked
                Else
                    .Cell(CellPropertySettings.flexcpChecked, Row, Col, Row, Col) = CellCheckedSettings.flexChecked
                End If
            Next Row
        End With
    End Sub

    Private Sub BTN_SelectGridGoal_None_Click(sender As Object, e As EventArgs) Handles BTN_SelectGridGoal_None.Click
        If EXE_Mode = True Then On Error Resume Next

        Dim Col As Integer
        Col = 1
        With GRD_Goals
            ' Same range as the select-all button but clears the boxes instead of checking them.
            .Cell(CellPropertySettings.flexcpChecked, 1, Col, .Rows - 1, Col) = CellCheckedSettings.flexUnchecked
        End With
    End Sub

    Private Sub BTN_SelectGridVariable_All_Click(sender As Object, e As EventArgs) Handles BTN_SelectGridVariable_All.Click
        If EXE_Mode = True Then On Error Resume Next

        Dim Col As Integer
        Col = 1
        With GRD_Variables
            ' Same as the goal select-all, applied to the variables grid.
            .Cell(CellPropertySettings.flexcpChecked, 1, Col, .Rows - 1, Col) = CellCheckedSettings.flexChecked
        End With
    End Sub

    Private Sub BTN_SelectGridVariable_Invert_Click(sender As Object, e As EventArgs) Handles BTN_SelectGridVariable_Invert.Click
        If EXE_Mode = True Then On Error Resume Next

        Dim Col As Integer
        Dim Row As Integer
        Col = 1
        With GRD_Variables
            ' Same per-row flip as the goal invert, applied to the variables grid.
            For Row = 1 To .Rows - 1
                If .Cell(CellPropertySettings.flexcpChecked, Row, Col, Row, Col) = CellCheckedSettings.flexChecked Then
                    .Cell(CellPropertySettings.flexcpChecked, Row, Col, Row, Col) = CellCheckedSettings.flexUnchecked
                Else
                    .Cell(CellPropertySettings.flexcpChecked, Row, Col, Row, Col) = CellCheckedSettings.flexChecked
                End If
            Next Row
        End With
    End Sub

    Private Sub BTN_SelectGridVariable_None_Click(sender As Object, e As EventArgs) Handles BTN_SelectGridVariable_None.Click
        If EXE_Mode = True Then On Error Resume Next

        Dim Col As Integer
        Col = 1
        With GRD_Variables
            ' Same range clear as the goal select-none, applied to the variables grid.
            .Cell(CellPropertySettings.flexcpChecked, 1, Col, .Rows - 1, Col) = CellCheckedSettings.flexUnchecked
        End With
    End Sub

    Private Sub BTN_UserDefault_Click(sender As Object, e As EventArgs) Handles BTN_UserDefault.Click
        Dim GSCTemp As OptimizationInfo
        ' Initialize runs before the error handler is installed, so a failure here is never
        ' suppressed.
        GSCTemp.Initialize()

        If EXE_Mode = True Then On Error Resume Next

        LBL_Description.Text = ""
        LBL_Description.Visible = False

        Dim AnswerInteger As Integer
        ' A result of -1 from CheckINIFile ends the handler before anything else changes, and in
        ' that case the description label stays hidden.
        CheckINIFile(AnswerInteger)
        If AnswerInteger = -1 Then Exit Sub

        Cursor.Current = Cursors.WaitCursor
        ' The current settings are copied aside first, because Read_INI_GSCPreferences writes
        ' straight into GSCData.
        GSCTemp.CopyMeFrom(GSCData)

        Read_INI_GSCPreferences(GSCData)
        ' LoadGSCOptParameters runs while GSCData holds the INI values, so the form shows the
        ' defaults.
        LoadGSCOptParameters()

        LBL_Description.Text = ""
        LBL_Description.Visible = True

        ' Putting the saved copy back leaves GSCData as it was before the click; only the form's
        ' controls show the INI defaults.
        GSCData.CopyMeFrom(GSCTemp)
        Cursor.Current = Cursors.Default

        With BTN_OK
            ' Focus moves to OK only when that button can take it, so pressing Enter next accepts
            ' the shown values.
            If .Visible = True And .Enabled = True Then .Focus()
        End With
    End Sub

    Private Sub BTN_MoveGoal_Up_Click(sender As Object, e As EventArgs) Handles BTN_MoveGoal_Up.Click

        Dim TempRow As Long

        With GRD_Goals
            ' The row number is captured before moving, because setting RowPosition changes which
            ' row .Row refers to.
            TempRow = .Row
            ' A Row of 0 is treated as no selection and gets a message; a Row of 1 cannot move up
            ' and gets a beep.
            If .Row > 0 Then
                If .Row > 1 Then
                    ' Moving row 3 to position 2 swaps it with row 2. The two TextMatrix writes
                    ' then renumber column 0 so the rows read 2 and 3 again.
                    .RowPosition(TempRow) = TempRow - 1
                    .TextMatrix(TempRow, 0) = TempRow
                    .TextMatrix(TempRow - 1, 0) = TempRow - 1
                    ' Selection follows the moved row and spans columns 1 through 13, the goal
                    ' grid's data columns.
                    .Row = TempRow - 1
                    .RowSel = TempRow - 1
                    .Col = 1
                    .ColSel = 13
                    .Focus()
                Else
                    Beep()
                End If
            Else
                ShowMessage("No row is selected for moving.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            End If
        End With

        With GRD_Goals
            ' Button states are recomputed from the row left selected: up is disabled on row 1 and
            ' down is disabled on the last row, so the user cannot press into a boundary.
            If .Row = 1 Then
                BTN_MoveGoal_Up.Enabled = False
            Else
                BTN_MoveGoal_Up.Enabled = True
            End If

            If .Row = .Rows - 1 Then
                BTN_MoveGoal_Down.Enabled = False
            Else
                BTN_MoveGoal_Down.Enabled = True
            End If
        End With
    End Sub

    Private Sub BTN_MoveGoal_Down_Click(sender As Object, e As EventArgs) Handles BTN_MoveGoal_Down.Click

        Dim TempRow As Long

        With GRD_Goals
            TempRow = .Row
            If .Row > 0 Then
                ' The mirror of the move-up check: the last row (Rows - 1) cannot move down and
                ' gets a beep instead.
                If .Row < .Rows - 1 Then
                    ' Moving row 2 to position 3 swaps it with row 3, and column 0 is renumbered
                    ' so the two rows read 2 and 3.
                    .RowPosition(TempRow) = TempRow + 1
                    .TextMatrix(TempRow, 0) = TempRow
                    .TextMatrix(TempRow + 1, 0) = TempRow + 1
                    .Row = TempRow + 1
                    .RowSel = TempRow + 1
                    .Col = 1
                    .ColSel = 13
                    .Focus()
                Else
                    Beep()
                End If
            Else
                ShowMessage("No row is selected for moving.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            End If
        End With

        With GRD_Goals
            ' The same boundary rule as after a move up, so both buttons reflect the new selected
            ' row.
            If .Row = 1 Then
                BTN_MoveGoal_Up.Enabled = False
            Else
                BTN_MoveGoal_Up.Enabled = True
            End If

            If .Row = .Rows - 1 Then
                BTN_MoveGoal_Down.Enabled = False
            Else
                BTN_MoveGoal_Down.Enabled = True
            End If
        End With
    End Sub


    Private Sub BTN_MoveVariable_Up_Click(sender As Object, e As EventArgs) Handles BTN_MoveVariable_Up.Click

        Dim TempRow As Long

        With GRD_Variables
            TempRow = .Row
            If .Row > 0 Then
                ' Same as moving a goal up, on the variables grid.
                If .Row > 1 Then
                    .RowPosition(TempRow) = TempRow - 1
                    .TextMatrix(TempRow, 0) = TempRow
                    .TextMatrix(TempRow - 1, 0) = TempRow - 1
                    .Row = TempRow - 1
                    .RowSel = TempRow - 1
                    .Col = 1
                    ' The variable grid's selection spans columns 1 through 8 instead of the goal
                    ' grid's 13.
                    .ColSel = 8
                    .Focus()
                Else
                    Beep()
                End If
            Else
                ShowMessage("No row is selected for moving.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            End If
        End With

        With GRD_Variables
            If .Row = 1 Then
                BTN_MoveVariable_Up.Enabled = False
            Else
                BTN_MoveVariable_Up.Enabled = True
            End If

            ' Disables the down button when the selection sits on the last row (Rows - 1).
            If .Row = .Rows - 1 Then
                BTN_MoveVariable_Down.Enabled = False
            Else
                BTN_MoveVariable_Down.Enabled = True
            End If
        End With
    End Sub

    Private Sub BTN_MoveVariable_Down_Click(sender As Object, e As EventArgs) Handles BTN_MoveVariable_Down.Click

        Dim TempRow As Long

        With GRD_Variables
            TempRow = .Row
            If .Row > 0 Then
                ' Same as moving a goal down, on the variables grid, with the last row as the
                ' limit.
                If .Row < .Rows - 1 Then
                    .RowPosition(TempRow) = TempRow + 1
                    .TextMatrix(TempRow, 0) = TempRow
                    .TextMatrix(TempRow + 1, 0) = TempRow + 1
                    .Row = TempRow + 1
                    .RowSel = TempRow + 1
                    .Col = 1
                    .ColSel = 8
                    .Focus()
                Else
                    Beep()
                End If
            Else
                ShowMessage("No row is selected for moving.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            End If
        End With

        With GRD_Variables
            If .Row = 1 Then
                BTN_MoveVariable_Up.Enabled = False
            Else
                BTN_MoveVariable_Up.Enabled = True
            End If

            ' As with the goal buttons, the enabled states follow the row now selected.
            If .Row = .Rows - 1 Then
                BTN_MoveVariable_Down.Enabled = False
            Else
                BTN_MoveVariable_Down.Enabled = True
            End If
        End With
    End Sub


    Private Sub CHK_UseWeightFactorsOnGoals_CheckedChanged(sender As Object, e As EventArgs) Handles CHK_UseWeightFactorsOnGoals.CheckedChanged

        ' Column 13 of the goal grid and its label are shown only while the checkbox is checked;
        ' clearing the box hides both without altering the column's contents.
        Select Case CHK_UseWeightFactorsOnGoals.Checked
            Case False
                GRD_Goals.ColHidden(13) = True
                LBL_GoalWeighting.Visible = False
            Case True
                GRD_Goals.ColHidden(13) = False
                LBL_GoalWeighting.Visible = True
        End Select

        UpdateDescription(sender)
    End Sub

    Private Sub CMB_GoalSeekingMethod_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CMB_GoalSeekingMethod.SelectedIndexChanged

        With CMB_GoalSeekingMethod

            ' Only values 0 and 1 are handled; any other value leaves the beta controls as they
            ' were.
            Select Case CInt(.AFTListSelectedValue)
                Case 0
                    ' Method 0 disables the initial-beta box and both beta options.
                    EnableTextBox(TXT_BetaInitial, False, True, True)
                    LBL_BetaInitial.Enabled = False
                    OPT_BetaAuto.Enabled = False
                    OPT_BetaUser.Enabled = False

                Case 1
                    LBL_BetaInitial.Enabled = True
                    OPT_BetaAuto.Enabled = True
                    OPT_BetaUser.Enabled = True
                    ' Checking Auto raises OPT_BetaAuto_CheckedChanged, which disables the text
                    ' box, but only if Auto was not already checked.
                    OPT_BetaAuto.Checked = True
            End Select
        End With

    End Sub

    Private Function BuildComboListVariableObjects() As String

        Dim ComboItems As String
        ComboItems = ""

        ' The "|" between the two constants is the separator that SetupEditor splits on, which
        ' gives a two-item list of pipe and junction.
        ComboItems = ComboItems & PipeConstant & "|"
        ComboItems = ComboItems & JunctionConstant

        BuildComboListVariableObjects = ComboItems
    End Function

    Private Sub OPT_BetaUser_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_BetaUser.CheckedChanged
        If OPT_BetaUser.Checked = True Then
            ' The text box is enabled for editing and reset to "1" every time User is chosen, so
            ' any earlier entry is replaced.
            EnableTextBox(TXT_BetaInitial, True, True, False)

            TXT_BetaInitial.Text = "1"
        End If
    End Sub
    Private Sub OPT_BetaAuto_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_BetaAuto.CheckedChanged
        If OPT_BetaAuto.Checked = True Then
            ' Auto disables the initial-beta box but leaves its text as it was.
            EnableTextBox(TXT_BetaInitial, False, True, True)
        End If
    End Sub

    Private Sub GRD_Variables_SetupEditor(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_Variables.SetupEditor

        ' Skipped entirely while the form is loading, so programmatic grid fills do not rebuild
        ' the dropdown.
        If LoadFlag = True Then Exit Sub

        Dim TempLocationId As String
        Dim TempVariableId As Integer
        Dim TempJunctionType As Integer
        Dim TempTimePeriodString As String
        Dim TempTimePeriod As Integer
        Dim TempOption As Integer
        Dim TempObjectTypeString As String
        Dim TempVariableIdString As String

        Dim ComboWidth As Integer
        Dim ComboItem As String
        Dim tempGraphics As Drawing.Graphics

        Dim SaveDefaultCursor As Cursor

        SaveDefaultCursor = Cursor.Current
        Cursor.Current = Cursors.WaitCursor

        ' The edited cell is stored in form-level fields so that other handlers can find which
        ' cell the dropdown belongs to.
        FilledRow = e.Row
        FilledCol = e.Col

        ' IF NOT EDITOR FOR THIS ROW-COLUMN, EXIT
        If GRD_Variables.ColumnCollection(e.Col).Editor IsNot CMB_VariableEditor Then GoTo Cleanup

        ' The list is cleared on every edit because its contents depend on the column and on the
        ' row's earlier cells.
        CMB_VariableEditor.Items.Clear()
        Select Case e.Col

            Case 1
                ' DO NOT PUT ANY ITEMS
                Exit Sub
            ' Column 2 offers the two object kinds built by BuildComboListVariableObjects.
            Case 2
                ' VARIABLE OBJECT TYPE
                CMB_VariableEditor.Items.AddRange(BuildComboListVariableObjects().Split("|"c))
            ' Columns 3 to 6 depend on column 2 of the same row, so they must be filled from left
            ' to right. A pipe row gets no type choices here.
            Case 3
                ' VARIABLE/JUNCTION TYPE
                TempObjectTypeString = GRD_Variables.TextMatrix(e.Row, 2)
                If TempObjectTypeString = PipeConstant Then
                    TempJunctionType = 0
                Else
                    ' The junction type list is read as 1-based, from index 1 through
                    ' NumJctTypesSortedValidVariables.
                    For TempOption = 1 To NumJctTypesSortedValidVariables
                        CMB_VariableEditor.Items.Add(JctTypesSortedValidVariables(TempOption))
                    Next
                End If

            ' For junctions, the type name in column 3 is turned into a number by
            ' GetJctTypeFromName, and only IDs of that type are listed.
            Case 4
                ' VARIABLE IDS (INCLUDES JUNCTION INDEX AND PIPE CONNECTIVES)
                TempObjectTypeString = GRD_Variables.TextMatrix(e.Row, 2)
                If TempObjectTypeString = PipeConstant Then
                    TempJunctionType = 0
                    CMB_VariableEditor.Items.AddRange(BuildComboListVariables(COMPDATA.objtypesEnum.objtypePipe, 0, 0, False).Split("|"c))
                Else
                    TempVariableIdString = GRD_Variables.TextMatrix(e.Row, 3)
                    TempJunctionType = GetJctTypeFromName(TempVariableIdString)
                    CMB_VariableEditor.Items.AddRange(BuildComboListVariables(COMPDATA.objtypesEnum.objtypeJct, TempJunctionType, 0, False).Split("|"c))
                End If

            ' Parameter choices follow the same pipe/junction split as column 4 and use the
            ' junction type from column 3.
            Case 5
                ' VARIABLE PARAMETERS
                TempObjectTypeString = GRD_Variables.TextMatrix(e.Row, 2)
                If TempObjectTypeString = PipeConstant Then
                    TempJunctionType = 0
                    CMB_VariableEditor.Items.AddRange(BuildComboListVariableParameters(COMPDATA.objtypesEnum.objtypePipe, 0).Split("|"c))
                Else
                    TempVariableIdString = GRD_Variables.TextMatrix(e.Row, 3)
                    TempJunctionType = GetJctTypeFromName(TempVariableIdString)
                    CMB_VariableEditor.Items.AddRange(BuildComboListVariableParameters(COMPDATA.objtypesEnum.objtypeJct, TempJunctionType).Split("|"c))
                End If

            ' The column 4 text has its ending parenthetical removed and is trimmed, then reduced
            ' by RightX with 1 and converted by CInteger. The resulting number is passed with True
            ' to BuildComboListVariables to list choices for column 6.
            Case 6
                ' VARIABLE TIME PERIODS
                TempObjectTypeString = GRD_Variables.TextMatrix(e.Row, 2)
                If TempObjectTypeString = PipeConstant Then
                    TempJunctionType = 0
                    TempTimePeriodString = RemoveEndParentheticalString(GRD_Variables.TextMatrix(e.Row, 4)).Trim
                    TempTimePeriodString = RightX(TempTimePeriodString, 1)
                    TempTimePeriod = CInteger(TempTimePeriodString, False)
                    CMB_VariableEditor.Items.AddRange(BuildComboListVariables(COMPDATA.objtypesEnum.objtypePipe, 0, TempTimePeriod, True).Split("|"c))
                Else
                    TempVariableIdString = GRD_Variables.TextMatrix(e.Row, 3)
                    TempJunctionType = GetJctTypeFromName(TempVariableIdString)
                    TempLocationId = RemoveEndParentheticalString(GRD_Variables.TextMatrix(e.Row, 4)).Trim
                    TempLocationId = RightX(TempLocationId, 1)
                    TempVariableId = CInteger(TempLocationId, False)
                    CMB_VariableEditor.Items.AddRange(BuildComboListVariables(COMPDATA.objtypesEnum.objtypeJct, TempJunctionType, TempVariableId, True).Split("|"c))
                End If

        End Select

        ' DETERMINE MAX DROPDOWN WIDTH
        If CMB_VariableEditor.Items.Count > 0 Then
            ' The dropdown is widened to fit its widest item, starting from 1 so that a shorter
            ' list can also shrink it.
            tempGraphics = CMB_VariableEditor.CreateGraphics()
            CMB_VariableEditor.DropDownWidth = 1
            For Each ComboItem In CMB_VariableEditor.Items
                ' MeasureString returns a fractional width, which is converted to Integer when
                ' stored in ComboWidth.
                ComboWidth = tempGraphics.MeasureString(ComboItem, CMB_VariableEditor.Font).Width
                ' When the list has more items than MaxDropDownItems, a scrollbar appears, so its
                ' width plus 5 pixels is added. With items 80 and 120 pixels wide, more items than
                ' the limit and a 17-pixel scrollbar, the width becomes 142.
                If CMB_VariableEditor.Items.Count > CMB_VariableEditor.MaxDropDownItems Then
                    ComboWidth += (SystemInformation.VerticalScrollBarWidth + 5)
                End If
                If CMB_VariableEditor.DropDownWidth < ComboWidth Then
                    CMB_VariableEditor.DropDownWidth = ComboWidth
                End If
            Next
            tempGraphics.Dispose()
        End If

Cleanup:
        ' Restores the cursor saved on entry, both here and on the early exit for columns that use
        ' a different editor.
        Cursor.Current = SaveDefaultCursor
    End Sub

End Class
