' Converts the multiplier values in the database-modify grid between percent and decimal form when
' the multiplier unit changes, and sends each converted value to its object through
' UpdateObjectField. It then retitles the grid header and passes the change to
' ApplyUnitChangeToAllObjects. On the pipes tab, rows sit under cost-group header rows whose
' multiplier cells hold a range summary, so each header is rebuilt after its member rows are
' scaled. Other tabs are flat lists and are scaled row by row. A duration change only retitles its
' header columns before the same hand-off. Under Option Compare Text, the unit-name comparisons
' ignore case.
Option Compare Text

Partial Friend Class SizingCostDatabaseUC
    Inherits System.Windows.Forms.UserControl
#Region "Declarations"


#End Region

#Region "Methods"


    ''' <summary>
    ''' MultiplierUnits must already name the target unit. "Percent" multiplies every value by 100
    ''' and "Decimal" divides by 100, so calling this twice for one change scales the values twice.
    ''' </summary>
    Private Sub ReflectUnitChange(ByVal changeType As unitChangeType)

        Dim i As Integer
        ' Row index of the cost-group header whose member rows are being scanned. It stays 0 until
        ' the first header is met, and each later header triggers a rebuild of the previous
        ' header's summary.
        Dim CostGroupRow As Integer = 0
        Dim j As Integer
        ' GridObject names the same grid as GRD_DBModify, so writes made through either name land
        ' in the same cells.
        Dim GridObject As RENVEVIAGrid = GRD_DBModify
        Dim cr As C1.Win.C1FlexGrid.CellRange
        Dim strColTitle As String
        With GRD_DBModify

            If changeType = unitChangeType.unitChangeMultipliers Then

                If MultiplierUnits = "Percent" Then

                    ' The loop starts at row 3, so rows 0 to 2 are never converted. Row 0 receives
                    ' the column title at the end.
                    For i = 3 To GridObject.Rows - 1
                        ' The Try covers one row only. A bad cell shows a message naming that row,
                        ' and the loop carries on with the next row.
                        Try
                            If selectedTab = dbObjectTypeEnum.dbPipes Then
                                ' On the pipes tab, reaching a header row closes the group above
                                ' it. That group's rows have all been scaled by now, so its
                                ' summary can be rebuilt before this header becomes the current
                                ' one.
                                If GridObject.RowData(i) = dbGRDModifyPipeRowTypeEnum.rowCostGroup _
                                                Or GridObject.RowData(i) = dbGRDModifyPipeRowTypeEnum.rowNoCostGroup Then

                                    ' Skipped at the first header because no group is open yet.
                                    ' The summary is rebuilt only when the row under the header is
                                    ' not rowNoPipesInGroup, so an empty group keeps its text.
                                    If CostGroupRow <> 0 Then
                                        If GridObject.RowData(CostGroupRow + 1) <> dbGRDModifyPipeRowTypeEnum.rowNoPipesInGroup Then
                                            For j = GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colMultipliersStartCol) To GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colMultipliersEndCol)
                                                ' GetRangeStringForModifyGrid builds the header text
                                                ' from the member rows. Those rows were already
                                                ' scaled at NextStep on earlier passes, so the
                                                ' summary shows values in the new unit.
                                                GridObject.TextMatrix(CostGroupRow, j) = GetRangeStringForModifyGrid(CostGroupRow, j, dbGRDModifyModifierType.modMultipliers)
                                            Next
                                        End If
                                    End If
                                    CostGroupRow = i
                                    ' Headers and empty-group rows jump to NextStep. Its test
                                    ' excludes them, so nothing more happens to them.
                                    GoTo NextStep

                                ElseIf GridObject.RowData(i) = dbGRDModifyPipeRowTypeEnum.rowNoPipesInGroup Then
                                    GoTo NextStep
                                Else
                                    ' For pipe rows, the object receives the cell value times 100
                                    ' while the cell still holds the old value. For example, "1.2"
                                    ' is sent as "120". The cell itself is scaled afterwards at
                                    ' NextStep. Pipe rows send all four fields, including
                                    ' losses/operation.
                                    UpdateObjectField(dbChangeType.dbModifyMultMaterial, i, 0, (CSng(GridObject.TextMatrix(i, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colMultMaterial))) * 100).ToString, False, "", 0)
                                    UpdateObjectField(dbChangeType.dbModifyMultInstallation, i, 0, (CSng(GridObject.TextMatrix(i, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colMultInstallation))) * 100).ToString, False, "", 0)
                                    UpdateObjectField(dbChangeType.dbModifyMultMaintenance, i, 0, (CSng(GridObject.TextMatrix(i, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colMultMaintenance))) * 100).ToString, False, "", 0)
                                    UpdateObjectField(dbChangeType.dbModifyLosses_or_Operation, i, 0, (CSng(GridObject.TextMatrix(i, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colMultLosses_Operation))) * 100).ToString, False, "", 0)
                                End If
                            Else
                                ' Other tabs rewrite the cell first and then send the rewritten
                                ' text, so grid and object agree. For example, "0.85" becomes "85"
                                ' here, and "85" is sent below.
                                GridObject.TextMatrix(i, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colMultMaterial)) = (CSng(GridObject.TextMatrix(i, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colMultMaterial))) * 100).ToString
                                GridObject.TextMatrix(i, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colMultInstallation)) = (CSng(GridObject.TextMatrix(i, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colMultInstallation))) * 100).ToString
                                GridObject.TextMatrix(i, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colMultMaintenance)) = (CSng(GridObject.TextMatrix(i, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colMultMaintenance))) * 100).ToString

                                ' Of the non-pipe tabs, only pumps have the losses/operation
                                ' column converted; the others leave that column untouched.
                                If selectedTab = dbObjectTypeEnum.dbPumps Then
                                    GridObject.TextMatrix(i, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colMultLosses_Operation)) = (CSng(GridObject.TextMatrix(i, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colMultLosses_Operation))) * 100).ToString
                                End If

                                ' The value is re-read from the cell just written, so the object
                                ' gets the same Single-rounded number the grid shows.
                                UpdateObjectField(dbChangeType.dbModifyMultMaterial, i, 0, CSng(GridObject.TextMatrix(i, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colMultMaterial))).ToString, False, "", 0)
                                UpdateObjectField(dbChangeType.dbModifyMultInstallation, i, 0, CSng(GridObject.TextMatrix(i, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colMultInstallation))).ToString, False, "", 0)
                                UpdateObjectField(dbChangeType.dbModifyMultMaintenance, i, 0, CSng(GridObject.TextMatrix(i, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colMultMaintenance))).ToString, False, "", 0)

                                If selectedTab = dbObjectTypeEnum.dbPumps Then
                                    UpdateObjectField(dbChangeType.dbModifyLosses_or_Operation, i, 0, CSng(GridObject.TextMatrix(i, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colMultLosses_Operation))).ToString, False, "", 0)
                                End If

                            End If

                        Catch ex As Exception
                            ' After the message, control falls through to NextStep. A pipe row
                            ' whose object update failed is therefore still scaled in the grid.
                            ShowMessage(ex, Me, "Error updating object multipliers units (row " & i & ").")
                        End Try
NextStep:
                        ' Reached by pipe rows and, through GoTo, by header and empty-group rows;
                        ' only pipe rows pass this test. Every numeric cell from the multiplier start
                        ' to end column is scaled, not only the four fields sent to the object.
                        If selectedTab = dbObjectTypeEnum.dbPipes And GridObject.RowData(i) <> dbGRDModifyPipeRowTypeEnum.rowCostGroup And GridObject.RowData(i) <> dbGRDModifyPipeRowTypeEnum.rowNoCostGroup And GridObject.RowData(i) <> dbGRDModifyPipeRowTypeEnum.rowNoPipesInGroup Then
                            For j = GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colMultipliersStartCol) To GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colMultipliersEndCol)
                                ' Non-numeric cells, such as blanks, are left as they are. The
                                ' product passes through Single, so it is rounded to single
                                ' precision: 0.015 becomes "1.5".
                                If IsNumeric(GridObject.TextMatrix(i, j)) Then GridObject.TextMatrix(i, j) = CStr(CSng(CDbl(GridObject.TextMatrix(i, j)) * 100))
                            Next
                        End If
                    Next

                    ' The last group has no following header to trigger its rebuild, so it is
                    ' refreshed here once the loop ends.
                    If selectedTab = dbObjectTypeEnum.dbPipes And GridObject.RowData(CostGroupRow + 1) <> dbGRDModifyPipeRowTypeEnum.rowNoPipesInGroup Then
                        For j = GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colMultipliersStartCol) To GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colMultipliersEndCol)
                            GridObject.TextMatrix(CostGroupRow, j) = GetRangeStringForModifyGrid(CostGroupRow, j, dbGRDModifyModifierType.modMultipliers)
                        Next
                    End If

                ElseIf MultiplierUnits = "Decimal" Then

                    ' The Decimal branch mirrors the Percent branch step for step, dividing by 100
                    ' instead of multiplying.
                    For i = 3 To GridObject.Rows - 1
                        Try
                            If selectedTab = dbObjectTypeEnum.dbPipes Then
                                If GridObject.RowData(i) = dbGRDModifyPipeRowTypeEnum.rowCostGroup _
                                                Or GridObject.RowData(i) = dbGRDModifyPipeRowTypeEnum.rowNoCostGroup Then

                                    If CostGroupRow <> 0 Then
                                        If GridObject.RowData(CostGroupRow + 1) <> dbGRDModifyPipeRowTypeEnum.rowNoPipesInGroup Then
                                            For j = GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colMultipliersStartCol) To GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colMultipliersEndCol)
                                                GridObject.TextMatrix(CostGroupRow, j) = GetRangeStringForModifyGrid(CostGroupRow, j, dbGRDModifyModifierType.modMultipliers)
                                            Next
                                        End If
                                    End If
                                    ' Opens the new group. Its summary is rebuilt when the next
                                    ' header is met or after the loop ends.
                                    CostGroupRow = i
                                    GoTo NextStep1

                                ElseIf GridObject.RowData(i) = dbGRDModifyPipeRowTypeEnum.rowNoPipesInGroup Then
                                    GoTo NextStep1
                                Else
                                    ' Pipe rows send the cell value divided by 100 while the cell
                                    ' is unchanged. For example, "120" is sent as "1.2", and the
                                    ' cell is rewritten at NextStep1.
                                    UpdateObjectField(dbChangeType.dbModifyMultMaterial, i, 0, (CSng(GridObject.TextMatrix(i, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colMultMaterial))) / 100).ToString, False, "", 0)
                                    UpdateObjectField(dbChangeType.dbModifyMultInstallation, i, 0, (CSng(GridObject.TextMatrix(i, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colMultInstallation))) / 100).ToString, False, "", 0)
                                    UpdateObjectField(dbChangeType.dbModifyMultMaintenance, i, 0, (CSng(GridObject.TextMatrix(i, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colMultMaintenance))) / 100).ToString, False, "", 0)
                                    UpdateObjectField(dbChangeType.dbModifyLosses_or_Operation, i, 0, (CSng(GridObject.TextMatrix(i, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colMultLosses_Operation))) / 100).ToString, False, "", 0)
                                End If
                            Else

                                ' The cell is rewritten first, for example "85" becomes "0.85",
                                ' and the rewritten text is what gets sent below.
                                GridObject.TextMatrix(i, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colMultMaterial)) = (CSng(GridObject.TextMatrix(i, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colMultMaterial))) / 100).ToString
                                GridObject.TextMatrix(i, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colMultInstallation)) = (CSng(GridObject.TextMatrix(i, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colMultInstallation))) / 100).ToString
                                GridObject.TextMatrix(i, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colMultMaintenance)) = (CSng(GridObject.TextMatrix(i, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colMultMaintenance))) / 100).ToString

                                If selectedTab = dbObjectTypeEnum.dbPumps Then
                                    GridObject.TextMatrix(i, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colMultLosses_Operation)) = (CSng(GridObject.TextMatrix(i, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colMultLosses_Operation))) / 100).ToString
                                End If

                                UpdateObjectField(dbChangeType.dbModifyMultMaterial, i, 0, CSng(GridObject.TextMatrix(i, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colMultMaterial))).ToString, False, "", 0)
                                UpdateObjectField(dbChangeType.dbModifyMultInstallation, i, 0, CSng(GridObject.TextMatrix(i, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colMultInstallation))).ToString, False, "", 0)
                                UpdateObjectField(dbChangeType.dbModifyMultMaintenance, i, 0, CSng(GridObject.TextMatrix(i, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colMultMaintenance))).ToString, False, "", 0)

                                If selectedTab = dbObjectTypeEnum.dbPumps Then
                                    UpdateObjectField(dbChangeType.dbModifyLosses_or_Operation, i, 0, CSng(GridObject.TextMatrix(i, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colMultLosses_Operation))).ToString, False, "", 0)
                                End If

                            End If
                        Catch ex As Exception
                            ' As in the Percent branch, control continues to NextStep1, so the
                            ' grid cells of a failed pipe row are still divided.
                            ShowMessage(ex, Me, "Error updating object duration units (row " & i & ").")
                        End Try

NextStep1:
                        ' The same row filter as at NextStep: only pipe member rows have their
                        ' numeric multiplier cells rewritten here.
                        If selectedTab = dbObjectTypeEnum.dbPipes And GridObject.RowData(i) <> dbGRDModifyPipeRowTypeEnum.rowCostGroup And GridObject.RowData(i) <> dbGRDModifyPipeRowTypeEnum.rowNoCostGroup And GridObject.RowData(i) <> dbGRDModifyPipeRowTypeEnum.rowNoPipesInGroup Then
                            For j = GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colMultipliersStartCol) To GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colMultipliersEndCol)
                                ' Every numeric cell in the multiplier span is divided. For
                                ' example, "150" becomes "1.5".
                                If IsNumeric(GridObject.TextMatrix(i, j)) Then GridObject.TextMatrix(i, j) = CStr(CSng(CDbl(GridObject.TextMatrix(i, j)) / 100))
                            Next
                        End If
                    Next

                    ' Rebuilds the last group's summary, which no later header triggered.
                    If selectedTab = dbObjectTypeEnum.dbPipes And GridObject.RowData(CostGroupRow + 1) <> dbGRDModifyPipeRowTypeEnum.rowNoPipesInGroup Then
                        For j = GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colMultipliersStartCol) To GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colMultipliersEndCol)
                            GridObject.TextMatrix(CostGroupRow, j) = GetRangeStringForModifyGrid(CostGroupRow, j, dbGRDModifyModifierType.modMultipliers)
                        Next
                    End If

                End If

                ' This runs even when MultiplierUnits matches neither name. In that case no values
                ' change, but the title is still built from the unit text; for example, "Percent"
                ' gives "Multipliers (percent)".
                strColTitle = "Multipliers" & " " & "(" & MultiplierUnits.ToLower & ")"
                ' The range spans row 0 across every multiplier column. Setting Data on a
                ' C1FlexGrid CellRange writes the same value into each cell of the range.
                cr = GRD_DBModify.GetCellRange(0, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colMultipliersStartCol), 0, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colMultipliersEndCol))
                cr.Data = strColTitle
                ' Runs only after the visible rows have been converted and sent, so anything it
                ' applies comes after those per-row updates.
                ApplyUnitChangeToAllObjects(unitChangeType.unitChangeMultipliers)

            End If

            ' This is a separate If rather than ElseIf, but changeType holds one value, so at most
            ' one block runs. No duration values are converted in this method; only the title
            ' changes before the hand-off.
            If changeType = unitChangeType.unitChangeDuration Then

                ' For example, ServiceDurationUnits "Years" gives "Service Duration (years)".
                ' ToLower changes only the displayed text, not the stored setting.
                strColTitle = "Service Duration" & " " & "(" & ServiceDurationUnits.ToLower & ")"
                cr = GRD_DBModify.GetCellRange(0, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colDurationStartCol), 0, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colDurationEndCol))
                cr.Data = strColTitle
                ' Whatever conversion a duration change needs is left to
                ' ApplyUnitChangeToAllObjects, since the grid cells are not rewritten here.
                ApplyUnitChangeToAllObjects(unitChangeType.unitChangeDuration)

            End If

        End With

    End Sub


#End Region

End Class
