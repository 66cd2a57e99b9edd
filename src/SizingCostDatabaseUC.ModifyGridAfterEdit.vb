' Handles cell edits in the cost database modify grid. After each edit it checks the typed value,
' then writes it to the matching field of the row's object through UpdateObjectField, choosing the
' field from the edited column and the active tab. It keeps a row's service start no later than
' its service end. On the pipe tab it either pushes a group row's edit down to its child pipes or
' refreshes the group row's range text. Validation always runs before any update, and a failed
' check ends the handler early. Scrolling the grid re-places the unit buttons.
Option Compare Text

Imports C1.Win.C1FlexGrid

Partial Class SizingCostDatabaseUC
    Inherits UserControl

#Region "CostDatabase"

#Region "Modify Grid"

    ''' <summary>
    ''' Column numbers mean different fields per tab. Pipes use 2–5 for the four multipliers and
    ''' 9/10 for service start/end. Pumps use 2–5 and 8/9. CVs and joints use 2–4 and 7/8. Columns
    ''' not listed are ignored. begin_ and einde_ take the cell text through implicit conversion to
    ''' Single.
    ''' </summary>
    Private Sub GRD_DBModify_AfterEdit(sender As Object, e As RowColEventArgs) Handles GRD_DBModify.AfterEdit

        Dim ss As RENVEVIAGrid = GRD_DBModify
        Dim colonne As Integer
        Dim rijen As Integer
        Dim begin_ As Single
        Dim einde_ As Single
        rijen = e.Row
        colonne = e.Col
        ' When this lock flag is set, the whole body is skipped: no validation, no object update,
        ' no range refresh, so the edited text only stays in the grid.
        If Not Optimization.OptimizationData.PanelLockStatus(4) Then
            Dim CellsChanged As Boolean = False

#Region "Pipes"
            If selectedTab = SizingCostDatabaseUC.dbObjectTypeEnum.dbPipes Then
                Select Case colonne
                    Case 2
                        ' A failed check jumps to ExitForm, which also skips the group propagation
                        ' and range refresh below. The validator has already reopened the editor
                        ' on the bad cell.
                        If ValidateGRDModifyEdit(rijen, colonne, dbGRDModifyModifierType.modMultipliers) = False Then GoTo ExitForm
                        ' At optimize level 2 every pipe row, group rows included, is written
                        ' straight to its object. At other levels group rows are skipped here and
                        ' handled by the child-propagation block after the Select.
                        If Optimization.OptimizationData.OptimizeLevel = 2 Then
                            UpdateObjectField(dbChangeType.dbModifyMultMaterial, rijen, 0, ss.TextMatrix(rijen, colonne), False, "", 0)
                        Else
                            ' RowData holds the row type. Both cost-group and no-cost-group rows
                            ' count as group rows and are left out of the direct update.
                            If Not ss.RowData(rijen) = dbGRDModifyPipeRowTypeEnum.rowCostGroup And _
                                Not ss.RowData(rijen) = dbGRDModifyPipeRowTypeEnum.rowNoCostGroup Then
                                UpdateObjectField(dbChangeType.dbModifyMultMaterial, rijen, 0, ss.TextMatrix(rijen, colonne), False, "", 0)
                            End If
                        End If
                    Case 3
                        If ValidateGRDModifyEdit(rijen, colonne, dbGRDModifyModifierType.modMultipliers) = False Then GoTo ExitForm
                        If Optimization.OptimizationData.OptimizeLevel = 2 Then
                            UpdateObjectField(dbChangeType.dbModifyMultInstallation, rijen, 0, ss.TextMatrix(rijen, colonne), False, "", 0)
                        Else
                            If Not ss.RowData(rijen) = dbGRDModifyPipeRowTypeEnum.rowCostGroup And _
                                Not ss.RowData(rijen) = dbGRDModifyPipeRowTypeEnum.rowNoCostGroup Then
                                UpdateObjectField(dbChangeType.dbModifyMultInstallation, rijen, 0, ss.TextMatrix(rijen, colonne), False, "", 0)
                            End If
                        End If
                    Case 4
                        If ValidateGRDModifyEdit(rijen, colonne, dbGRDModifyModifierType.modMultipliers) = False Then GoTo ExitForm
                        If Optimization.OptimizationData.OptimizeLevel = 2 Then
                            UpdateObjectField(dbChangeType.dbModifyMultMaintenance, rijen, 0, ss.TextMatrix(rijen, colonne), False, "", 0)
                        Else
                            If Not ss.RowData(rijen) = dbGRDModifyPipeRowTypeEnum.rowCostGroup And _
                                Not ss.RowData(rijen) = dbGRDModifyPipeRowTypeEnum.rowNoCostGroup Then
                                UpdateObjectField(dbChangeType.dbModifyMultMaintenance, rijen, 0, ss.TextMatrix(rijen, colonne), False, "", 0)
                            End If
                        End If
                    Case 5
                        If ValidateGRDModifyEdit(rijen, colonne, dbGRDModifyModifierType.modMultipliers) = False Then GoTo ExitForm
                        If Optimization.OptimizationData.OptimizeLevel = 2 Then
                            UpdateObjectField(dbChangeType.dbModifyLosses_or_Operation, rijen, 0, ss.TextMatrix(rijen, colonne), False, "", 0)
                        Else
                            If Not ss.RowData(rijen) = dbGRDModifyPipeRowTypeEnum.rowCostGroup And _
                                Not ss.RowData(rijen) = dbGRDModifyPipeRowTypeEnum.rowNoCostGroup Then
                                UpdateObjectField(dbChangeType.dbModifyLosses_or_Operation, rijen, 0, ss.TextMatrix(rijen, colonne), False, "", 0)
                            End If
                        End If
                    ' Unlike the other pipe columns, the start column does not test the optimize
                    ' level. A group row therefore gets no ServiceStart update here even at level
                    ' 2.
                    Case 9
                        If ValidateGRDModifyEdit(rijen, colonne, dbGRDModifyModifierType.modDuration) = False Then GoTo ExitForm
                        If Not ss.RowData(rijen) = dbGRDModifyPipeRowTypeEnum.rowCostGroup And _
                            Not ss.RowData(rijen) = dbGRDModifyPipeRowTypeEnum.rowNoCostGroup Then
                            UpdateObjectField(dbChangeType.dbModifyServiceStart, rijen, 0, ss.TextMatrix(rijen, colonne), False, "", 0)
                            ' Example: the start is edited to 12 while the end shows 8. The end
                            ' cell is set to 12, and ServiceEnd is also written as 12, using the
                            ' start column's text, which now equals the end.
                            begin_ = ss.TextMatrix(rijen, colonne)
                            einde_ = ss.TextMatrix(rijen, colonne + 1)
                            If begin_ > einde_ Then
                                ss.TextMatrix(rijen, colonne + 1) = ss.TextMatrix(rijen, colonne)
                                UpdateObjectField(dbChangeType.dbModifyServiceEnd, rijen, 0, ss.TextMatrix(rijen, colonne), False, "", 0)
                                CellsChanged = True
                            End If
                        Else
                            ' On a group row only the grid text of the end cell is raised to match
                            ' the start; no object field is written.
                            begin_ = ss.TextMatrix(rijen, colonne)
                            einde_ = ss.TextMatrix(rijen, colonne + 1)
                            If begin_ > einde_ Then
                                ss.TextMatrix(rijen, colonne + 1) = ss.TextMatrix(rijen, colonne)
                                CellsChanged = True
                            End If
                        End If
                    Case 10
                        If ValidateGRDModifyEdit(rijen, colonne, dbGRDModifyModifierType.modDuration) = False Then GoTo ExitForm
                        If Optimization.OptimizationData.OptimizeLevel = 2 Then
                            UpdateObjectField(dbChangeType.dbModifyServiceEnd, rijen, 0, ss.TextMatrix(rijen, colonne), False, "", 0)
                        Else
                            If Not ss.RowData(rijen) = dbGRDModifyPipeRowTypeEnum.rowCostGroup And _
                                Not ss.RowData(rijen) = dbGRDModifyPipeRowTypeEnum.rowNoCostGroup Then
                                UpdateObjectField(dbChangeType.dbModifyServiceEnd, rijen, 0, ss.TextMatrix(rijen, colonne), False, "", 0)
                            End If
                        End If
                End Select
#End Region

#Region "Pumps"
            ElseIf selectedTab = SizingCostDatabaseUC.dbObjectTypeEnum.dbPumps Then

                ' Pump rows are updated without any row-type or optimize-level check. The
                ' start/end pair sits one column left of the pipe layout.
                Select Case colonne
                    Case 2
                        If ValidateGRDModifyEdit(rijen, colonne, dbGRDModifyModifierType.modMultipliers) = False Then GoTo ExitForm
                        UpdateObjectField(dbChangeType.dbModifyMultMaterial, rijen, 0, ss.TextMatrix(rijen, colonne), False, "", 0)
                    Case 3
                        If ValidateGRDModifyEdit(rijen, colonne, dbGRDModifyModifierType.modMultipliers) = False Then GoTo ExitForm
                        UpdateObjectField(dbChangeType.dbModifyMultInstallation, rijen, 0, ss.TextMatrix(rijen, colonne), False, "", 0)
                    Case 4
                        If ValidateGRDModifyEdit(rijen, colonne, dbGRDModifyModifierType.modMultipliers) = False Then GoTo ExitForm
                        UpdateObjectField(dbChangeType.dbModifyMultMaintenance, rijen, 0, ss.TextMatrix(rijen, colonne), False, "", 0)
                    Case 5
                        If ValidateGRDModifyEdit(rijen, colonne, dbGRDModifyModifierType.modMultipliers) = False Then GoTo ExitForm
                        UpdateObjectField(dbChangeType.dbModifyLosses_or_Operation, rijen, 0, ss.TextMatrix(rijen, colonne), False, "", 0)
                    Case 8
                        If ValidateGRDModifyEdit(rijen, colonne, dbGRDModifyModifierType.modDuration) = False Then GoTo ExitForm
                        UpdateObjectField(dbChangeType.dbModifyServiceStart, rijen, 0, ss.TextMatrix(rijen, colonne), False, "", 0)
                        begin_ = ss.TextMatrix(rijen, colonne)
                        einde_ = ss.TextMatrix(rijen, colonne + 1)
                        If begin_ > einde_ Then
                            ss.TextMatrix(rijen, colonne + 1) = ss.TextMatrix(rijen, colonne)
                            UpdateObjectField(dbChangeType.dbModifyServiceEnd, rijen, 0, ss.TextMatrix(rijen, colonne), False, "", 0)
                            CellsChanged = True
                        End If
                    ' An end earlier than the start never reaches this update, because
                    ' ValidateGRDModifyEdit rejects it first.
                    Case 9
                        If ValidateGRDModifyEdit(rijen, colonne, dbGRDModifyModifierType.modDuration) = False Then GoTo ExitForm
                        UpdateObjectField(dbChangeType.dbModifyServiceEnd, rijen, 0, ss.TextMatrix(rijen, colonne), False, "", 0)
                End Select
#End Region

#Region "CVs"
            ElseIf selectedTab = SizingCostDatabaseUC.dbObjectTypeEnum.dbCVs Then

                ' CVs have three multiplier columns, so column 5 is not handled. Start and end are
                ' columns 7 and 8.
                Select Case colonne
                    Case 2
                        If ValidateGRDModifyEdit(rijen, colonne, dbGRDModifyModifierType.modMultipliers) = False Then GoTo ExitForm
                        UpdateObjectField(dbChangeType.dbModifyMultMaterial, rijen, 0, ss.TextMatrix(rijen, colonne), False, "", 0)
                    Case 3
                        If ValidateGRDModifyEdit(rijen, colonne, dbGRDModifyModifierType.modMultipliers) = False Then GoTo ExitForm
                        UpdateObjectField(dbChangeType.dbModifyMultInstallation, rijen, 0, ss.TextMatrix(rijen, colonne), False, "", 0)
                    Case 4
                        If ValidateGRDModifyEdit(rijen, colonne, dbGRDModifyModifierType.modMultipliers) = False Then GoTo ExitForm
                        UpdateObjectField(dbChangeType.dbModifyMultMaintenance, rijen, 0, ss.TextMatrix(rijen, colonne), False, "", 0)
                    Case 7
                        If ValidateGRDModifyEdit(rijen, colonne, dbGRDModifyModifierType.modDuration) = False Then GoTo ExitForm
                        UpdateObjectField(dbChangeType.dbModifyServiceStart, rijen, 0, ss.TextMatrix(rijen, colonne), False, "", 0)
                        begin_ = ss.TextMatrix(rijen, colonne)
                        einde_ = ss.TextMatrix(rijen, colonne + 1)
                        If begin_ > einde_ Then
                            ss.TextMatrix(rijen, colonne + 1) = ss.TextMatrix(rijen, colonne)
                            UpdateObjectField(dbChangeType.dbModifyServiceEnd, rijen, 0, ss.TextMatrix(rijen, colonne), False, "", 0)
                            CellsChanged = True
                        End If
                    Case 8
                        If ValidateGRDModifyEdit(rijen, colonne, dbGRDModifyModifierType.modDuration) = False Then GoTo ExitForm
                        UpdateObjectField(dbChangeType.dbModifyServiceEnd, rijen, 0, ss.TextMatrix(rijen, colonne), False, "", 0)
                End Select

#End Region

#Region "Joints"
            ElseIf selectedTab = SizingCostDatabaseUC.dbObjectTypeEnum.dbJcts Then

                ' Joints use the same column layout and handling as CVs.
                Select Case colonne
                    Case 2
                        If ValidateGRDModifyEdit(rijen, colonne, dbGRDModifyModifierType.modMultipliers) = False Then GoTo ExitForm
                        UpdateObjectField(dbChangeType.dbModifyMultMaterial, rijen, 0, ss.TextMatrix(rijen, colonne), False, "", 0)
                    Case 3
                        If ValidateGRDModifyEdit(rijen, colonne, dbGRDModifyModifierType.modMultipliers) = False Then GoTo ExitForm
                        UpdateObjectField(dbChangeType.dbModifyMultInstallation, rijen, 0, ss.TextMatrix(rijen, colonne), False, "", 0)
                    Case 4
                        If ValidateGRDModifyEdit(rijen, colonne, dbGRDModifyModifierType.modMultipliers) = False Then GoTo ExitForm
                        UpdateObjectField(dbChangeType.dbModifyMultMaintenance, rijen, 0, ss.TextMatrix(rijen, colonne), False, "", 0)
                    Case 7
                        If ValidateGRDModifyEdit(rijen, colonne, dbGRDModifyModifierType.modDuration) = False Then GoTo ExitForm
                        UpdateObjectField(dbChangeType.dbModifyServiceStart, rijen, 0, ss.TextMatrix(rijen, colonne), False, "", 0)
                        begin_ = ss.TextMatrix(rijen, colonne)
                        einde_ = ss.TextMatrix(rijen, colonne + 1)
                        If begin_ > einde_ Then
                            ss.TextMatrix(rijen, colonne + 1) = ss.TextMatrix(rijen, colonne)
                            UpdateObjectField(dbChangeType.dbModifyServiceEnd, rijen, 0, ss.TextMatrix(rijen, colonne), False, "", 0)
                            CellsChanged = True
                        End If
                    Case 8
                        If ValidateGRDModifyEdit(rijen, colonne, dbGRDModifyModifierType.modDuration) = False Then GoTo ExitForm
                        UpdateObjectField(dbChangeType.dbModifyServiceEnd, rijen, 0, ss.TextMatrix(rijen, colonne), False, "", 0)
                End Select
#End Region


            End If
            ' Group propagation runs only for pipes below optimize level 2, because at level 2 the
            ' group row itself was already written directly above.
            If selectedTab = SizingCostDatabaseUC.dbObjectTypeEnum.dbPipes And Optimization.OptimizationData.OptimizeLevel <> 2 Then
                'If we start with a group, we apply that edit to all children
                If ss.RowData(rijen) = dbGRDModifyPipeRowTypeEnum.rowCostGroup Or ss.RowData(rijen) = dbGRDModifyPipeRowTypeEnum.rowNoCostGroup Then
                    ' The checkbox in column 1 of a group row controls the multiplier columns.
                    ' When it is checked, an edit to columns 2–5 on the group row is applied to
                    ' its child pipes.
                    If ss.GetCellCheck(rijen, 1) = CheckEnum.Checked Then
                        If colonne >= 2 And colonne <= 5 Then
                            ApplyEditToChildPipes(rijen, AddressOf ApplyChangeToMultipliersForChildPipes)
                        End If
                    End If
                    ' The checkbox in column 6 controls the duration columns 9–10 in the same way.
                    ' The same delegate is passed here as for the multipliers.
                    If ss.GetCellCheck(rijen, 6) = CheckEnum.Checked Then
                        If colonne >= 9 And colonne <= 10 Then
                            ApplyEditToChildPipes(rijen, AddressOf ApplyChangeToMultipliersForChildPipes)
                        End If
                    End If
                End If
            End If
            'Show the range text on the grouprow
            If selectedTab = SizingCostDatabaseUC.dbObjectTypeEnum.dbPipes Then
                ' Defaults to row 0 if no group row is found at or above the edited row.
                Dim groupRow As Integer = 0

                ' The scan includes the edited row itself, so editing a group row selects that
                ' row. Otherwise it finds the nearest group row above.
                For i As Integer = rijen To 0 Step -1
                    If ss.RowData(i) = dbGRDModifyPipeRowTypeEnum.rowCostGroup Or ss.RowData(i) = dbGRDModifyPipeRowTypeEnum.rowNoCostGroup Then
                        groupRow = i
                        Exit For
                    End If
                Next
                ' When a group's box is unchecked, its cell shows a range string built from its
                ' children rather than one value. It is recomputed so the edit shows up at once.
                If colonne >= 2 And colonne <= 5 Then
                    If ss.GetCellCheck(groupRow, 1) = CheckEnum.Unchecked Then
                        ss.TextMatrix(groupRow, e.Col) = GetRangeStringForModifyGrid(groupRow, e.Col, dbGRDModifyModifierType.modMultipliers)
                    End If
                ElseIf colonne >= 9 And colonne <= 10 Then
                    ' For duration edits, the end column is always recomputed as well. A start
                    ' edit may have raised a child's end value, as in the start-column cases
                    ' above.
                    If ss.GetCellCheck(groupRow, 6) = CheckEnum.Unchecked Then
                        ss.TextMatrix(groupRow, e.Col) = GetRangeStringForModifyGrid(groupRow, e.Col, dbGRDModifyModifierType.modDuration)
                        'We edit the end and start interval simultaneously
                        ss.TextMatrix(groupRow, 10) = GetRangeStringForModifyGrid(groupRow, 10, dbGRDModifyModifierType.modDuration)
                    End If
                End If
            End If
        End If
ExitForm:
    End Sub

    ''' <summary>
    ''' This returns False for text that does not parse as a number, for a negative value or for an
    ''' end interval before its start, after showing a message and reopening the cell editor. Zero
    ''' passes for both multipliers and durations.
    ''' </summary>
    Private Function ValidateGRDModifyEdit(row As Integer, col As Integer, validateType As dbGRDModifyModifierType) As Boolean
        ' titel is set only for the two known modifier types, so for any other type the message
        ' would read just " must be positive".
        Dim titel As String
        Dim inhoud As String
        Dim NewValue As String

        ' Reads the committed cell text, which AfterEdit has not yet changed.
        NewValue = GRD_DBModify.TextMatrix(row, col)

        ' Only the success of the parse matters; the parsed value goes into a discarded temporary.
        ' Empty or non-numeric text fails here before any CSng conversion below.
        If Not Double.TryParse(NewValue, 0.0) Then
            inhoud = "Modifier must be numeric"
            COMMON.ShowMessage(inhoud, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            GRD_DBModify.StartEditing(row, col)
            Return False
        End If
        ' Example: "-2" typed in a multiplier column gives the message "Multiplier must be
        ' positive", reopens the editor and returns False.
        If CSng(GRD_DBModify.TextMatrix(row, col)) < 0 Then
            If validateType = dbGRDModifyModifierType.modMultipliers Then
                titel = "Multiplier"
            ElseIf validateType = dbGRDModifyModifierType.modDuration Then
                titel = "Service Duration interval"
            End If
            inhoud = String.Concat(titel, " must be positive")
            COMMON.ShowMessage(inhoud, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            GRD_DBModify.StartEditing(row, col)
            Return False
        End If

        ' Only an edit to the end column is compared with its start. A start edit that passes the
        ' end is accepted, and AfterEdit then raises the end to match.
        If validateType = dbGRDModifyModifierType.modDuration Then
            With GRD_DBModify
                Select Case selectedTab
                    Case dbObjectTypeEnum.dbPipes
                        If col = 10 Then
                            ' Example on a pipe row: start 5 and end typed as 3 gives 3 < 5, so
                            ' the edit is rejected. An end equal to the start passes.
                            If CSng(.TextMatrix(row, col)) < CSng(.TextMatrix(row, 9)) Then
                                inhoud = "End interval cannot be before start interval"
                                COMMON.ShowMessage(inhoud, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                                GRD_DBModify.StartEditing(row, col)
                                Return False
                            End If
                        End If

                    Case dbObjectTypeEnum.dbPumps
                        If col = 9 Then
                            If CSng(.TextMatrix(row, col)) < CSng(.TextMatrix(row, 8)) Then
                                inhoud = "End interval cannot be before start interval"
                                COMMON.ShowMessage(inhoud, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                                GRD_DBModify.StartEditing(row, col)
                                Return False
                            End If
                        End If

                    ' CVs and joints share the same start/end columns, so one branch serves both.
                    Case dbObjectTypeEnum.dbCVs, dbObjectTypeEnum.dbJcts
                        If col = 8 Then
                            If CSng(.TextMatrix(row, col)) < CSng(.TextMatrix(row, 7)) Then
                                inhoud = "End interval cannot be before start interval"
                                COMMON.ShowMessage(inhoud, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                                GRD_DBModify.StartEditing(row, col)
                                Return False
                            End If
                        End If
                End Select
            End With
        End If

        ' Reaching here means the text is numeric and non-negative, and, for an end interval, not
        ' before its start.
        Return True

    End Function

    ''' <summary>
    ''' The body is empty, so column resizes trigger nothing in this control.
    ''' </summary>
    Private Sub GRD_DBModify_AfterResizeColumn_DEAD(sender As Object, e As RowColEventArgs) Handles GRD_DBModify.AfterResizeColumn
    End Sub

    ''' <summary>
    ''' Calls PlaceUnitButtonsOnModifyGrid on every scroll of the modify grid.
    ''' </summary>
    Private Sub GRD_DBModify_AfterScroll(sender As Object, e As RangeEventArgs) Handles GRD_DBModify.AfterScroll
        PlaceUnitButtonsOnModifyGrid()
    End Sub

#End Region


#End Region

End Class
