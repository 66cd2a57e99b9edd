' Keeps the two database grids, assignments and modify, in step with the selected object tab
' (pipes, pumps, valves or junctions) and with the chosen multiplier and duration units. Unit
' changes are copied onto every pipe object or every junction object of the tab's kind. Two
' mapping functions turn generic column identifiers into the current tab's column numbers, and the
' show, hide, size and header routines use those numbers. Group rows in the modify grid show their
' child rows' common value or range, found by walking the children with ApplyEditToChildPipes.
' Every routine branches on selectedTab, so it must be set before any of them runs; Option Compare
' Text makes string checks such as MultiplierUnits = "Percent" case-insensitive.
Option Compare Text
Imports System.Drawing
Imports DevExpress.Utils.Drawing
Imports C1.Win.C1FlexGrid
Imports DevExpress.XtraEditors
Imports Northwoods.Go
Imports ArrowViewer
Imports MatLibArrow8V
Imports System.Runtime.InteropServices
Partial Friend Class SizingCostDatabaseUC
    Inherits System.Windows.Forms.UserControl

#Region " Enumerations/Data Structures "


#End Region

#Region " Class Variables "

#Region "Database Grid Variables"

    ''' <summary>
    ''' Copies the current unit selection onto stored objects. A multiplier change sets
    ''' CostMultUnits to MultiplierUnits, a duration change sets ServiceUnits to
    ''' ServiceDurationUnits, and any other change type leaves objects untouched.
    ''' </summary>
    Private Sub ApplyUnitChangeToAllObjects(ByVal changeType As unitChangeType)

        Try
            'fill appropriate array with current sizing objects
            Dim jctArray() As Integer
            Dim jctCount As Integer
            ' The last FillJctArray argument picks the junction kind for the tab: 17 for pumps, 9
            ' for valves, 0 for junctions. The pipes tab matches no case, so jctArray stays
            ' unfilled and is used only in the non-pipe branch below.
            Select Case selectedTab
                Case SizingCostDatabaseUC.dbObjectTypeEnum.dbPumps
                    WORKMOD.FillJctArray(ObjSelectEnum.ObjSelectAll, jctArray, jctCount, True, -1, 17)
                Case SizingCostDatabaseUC.dbObjectTypeEnum.dbCVs
                    WORKMOD.FillJctArray(ObjSelectEnum.ObjSelectAll, jctArray, jctCount, True, -1, 9)
                Case SizingCostDatabaseUC.dbObjectTypeEnum.dbJcts
                    WORKMOD.FillJctArray(ObjSelectEnum.ObjSelectAll, jctArray, jctCount, True, -1, 0)
            End Select

            If selectedTab = SizingCostDatabaseUC.dbObjectTypeEnum.dbPipes Then
                'Code for applying change to pipes.
                For Each pipe In PipeObj
                    ' PipeObj can hold Nothing entries, and those are skipped.
                    If Not pipe Is Nothing Then
                        If changeType = SizingCostDatabaseUC.unitChangeType.unitChangeMultipliers Then
                            pipe.CostMultUnits = MultiplierUnits
                        ElseIf changeType = SizingCostDatabaseUC.unitChangeType.unitChangeDuration Then
                            pipe.ServiceUnits = ServiceDurationUnits
                        End If
                    End If
                Next
            Else
                'Code for applying change to jct and cv and pump
                For i As Integer = 1 To jctArray.Length - 1
                    If changeType = SizingCostDatabaseUC.unitChangeType.unitChangeMultipliers Then
                        JctObj(jctArray(i)).CostMultUnits = MultiplierUnits
                    ElseIf changeType = SizingCostDatabaseUC.unitChangeType.unitChangeDuration Then
                        JctObj(jctArray(i)).ServiceUnits = ServiceDurationUnits
                    End If
                Next i
            End If
        Catch ex As Exception
            ' Errors are reported here rather than passed on, so objects updated before the
            ' failure keep the new units and the rest keep the old ones.
            ShowMessage(ex, Me, "An error occurred while applying unit change to objects. Calculations may not reflect chosen units.")
        End Try
    End Sub
#End Region

#Region " Database Tab Variables "

#End Region

#Region " Panel and Splitter Variables/Routines "

#End Region

#End Region

#Region " Main Routines "

#Region " Database Tab Routines "

#Region " Modify Grid "

    Private Sub GRD_DBModify_ComboCloseUp(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_DBModify.ComboCloseUp

    End Sub


    ''' <summary>
    ''' Builds the text shown on a modify-grid group row for one column. The text is the single
    ''' value all child rows share, a "max - min" range, or a default when no range was produced.
    ''' </summary>
    Private Function GetRangeStringForModifyGrid(ByVal row As Integer, ByVal col As Integer, ByVal modType As dbGRDModifyModifierType) As String
        Dim startVal As String
        Dim myCol = col

        ' The default depends on the modifier kind: multipliers default to "100" for Percent or
        ' "1.00" for Decimal, and durations to "0". For multipliers in any other unit, startVal
        ' stays Nothing.
        If modType = dbGRDModifyModifierType.modMultipliers Then
            If MultiplierUnits = "Percent" Then
                startVal = "100"
            ElseIf MultiplierUnits = "Decimal" Then
                startVal = "1.00"
            End If
        ElseIf modType = dbGRDModifyModifierType.modDuration Then
            startVal = "0"
        End If
        'See if all pipes in group have a common multiplier. If so, assign it as the default value.
        Dim retString As String = ""
        Try
            ' The bounds start at the Single extremes and act as sentinels; the branch below
            ' treats either bound still at its sentinel as no range found.
            Dim minVal As Single = Single.MinValue
            Dim maxVal As Single = Single.MaxValue

            ' myCol is captured by the lambda, which runs once for each child row of the group and
            ' passes minVal and maxVal to CalculateRangeOfGridCellVal.
            ApplyEditToChildPipes(row, Function(r) CalculateRangeOfGridCellVal(r, myCol, minVal, maxVal, GRD_DBModify))


            If minVal = Single.MinValue Or maxVal = Single.MaxValue Then
                retString = startVal
            ElseIf minVal = maxVal Then
                retString = minVal
            Else
                retString = maxVal & " - " & minVal
            End If
        Catch ex As Exception
            ' Any failure while scanning children falls back to the same default used when no
            ' range was found.
            retString = startVal
        End Try
        Return retString
    End Function

    ''' <summary>
    ''' Applies a method to each child in a particular group. The method is used to set the initial value on the parent row.
    ''' </summary>
    Public Sub ApplyEditToChildPipes(ByVal groupRow As Integer, ByVal edit As Edit)
        ' Walks the rows directly below groupRow and calls edit with each row index. It stops at
        ' the next row marked as a cost group, no-cost group or no-pipes-in-group, or after the
        ' grid's last row. Example: group at row 5, children at rows 6 and 7, next group at row 8,
        ' so edit(6) and edit(7) run.
        With GRD_DBModify
            Dim i As Integer = 1
            While Not (.RowData(groupRow + i) = dbGRDModifyPipeRowTypeEnum.rowCostGroup Or .RowData(groupRow + i) = dbGRDModifyPipeRowTypeEnum.rowNoCostGroup Or .RowData(groupRow + i) = dbGRDModifyPipeRowTypeEnum.rowNoPipesInGroup)
                edit(groupRow + i)
                i += 1
                If groupRow + i > .Rows - 1 Then Exit While
            End While
        End With
    End Sub

    ''' <summary>
    ''' Shows one assignment-grid column per cost database, placed just after the selected-CDBs
    ''' column, then reloads the checkboxes in those columns. With the selected column at 3 and two
    ''' cost databases, columns 4 and 5 are shown.
    ''' </summary>
    Private Sub RevealAssignmentCDBCols()
        For i As Integer = GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colSelectedCDBs) + 1 To GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colSelectedCDBs) + CostDBs.Count
            GRD_DBAssignments.ColHidden(i) = False
        Next i

        Dim jctArray() As Integer
        Dim jctCount As Integer
        Select Case selectedTab
            Case SizingCostDatabaseUC.dbObjectTypeEnum.dbPipes
                For i As Integer = 2 To GRD_DBAssignments.Rows - 1
                    ' Pipe rows start at grid row 2. A range-set row passes the row above it as
                    ' its first argument with both flags True, while a pipe row passes the integer
                    ' held in its column 0.
                    If GRD_DBAssignments.RowData(i) = dbGRDAssignPipeRowTypeEnum.rowRangeSet Then
                        LoadAssignGridCDBCheckBoxesByRow(i - 1, i, True, True)
                    ElseIf GRD_DBAssignments.RowData(i) = dbGRDAssignPipeRowTypeEnum.rowPipe Then
                        LoadAssignGridCDBCheckBoxesByRow(CommonControls.GetGridCellDataInteger(GRD_DBAssignments, i, 0), i, True, False)
                    End If
                Next i
            Case SizingCostDatabaseUC.dbObjectTypeEnum.dbPumps
                WORKMOD.FillJctArray(ObjSelectEnum.ObjSelectAll, jctArray, jctCount, True, -1, 17)
                ' Pump and valve rows sit at grid row i + 1 for array entry i. Entries with no
                ' optimization level get no reload but still use up a row number.
                For i As Integer = 1 To jctCount
                    If JctObj(jctArray(i)).JctOptimizationLevel <> optlevelEnum.optlevelNone Then
                        LoadAssignGridCDBCheckBoxesByRow(jctArray(i), i + 1, True, False)
                    End If
                Next i
            Case SizingCostDatabaseUC.dbObjectTypeEnum.dbCVs
                WORKMOD.FillJctArray(ObjSelectEnum.ObjSelectAll, jctArray, jctCount, True, -1, 9)
                For i As Integer = 1 To jctCount
                    If JctObj(jctArray(i)).JctOptimizationLevel <> optlevelEnum.optlevelNone Then
                        LoadAssignGridCDBCheckBoxesByRow(jctArray(i), i + 1, True, False)
                    End If
                Next i
            Case SizingCostDatabaseUC.dbObjectTypeEnum.dbJcts
                WORKMOD.FillJctArray(ObjSelectEnum.ObjSelectAll, jctArray, jctCount, True, -1, 0)
                ' On the junctions tab, skipCount counts entries left out of the grid, so the grid
                ' row becomes i + 1 - skipCount. Example: entries 1 to 4 where entry 2 has no
                ' optimization level and entry 3 is type 17; entry 1 goes to row 2 and entry 4 to
                ' row 3.
                Dim skipCount As Integer = 0
                For i As Integer = 1 To jctCount
                    If JctObj(jctArray(i)).JctOptimizationLevel = optlevelEnum.optlevelNone Then
                        skipCount += 1
                    Else
                        Select Case JctObj(jctArray(i)).JctType
                            ' Types 9 and 17 are the same codes passed to FillJctArray for the
                            ' valve and pump tabs; 19 and 28 are skipped here as well.
                            Case 9, 17, 19, 28
                                skipCount += 1
                            Case Else
                                LoadAssignGridCDBCheckBoxesByRow(jctArray(i), i + 1 - skipCount, True, False)
                        End Select
                    End If
                Next i
        End Select
    End Sub

    ''' <summary>
    ''' Sets a width of 150 on the same per-cost-database column range that RevealAssignmentCDBCols
    ''' shows.
    ''' </summary>
    Private Sub SizeAssignmentCDBCols()
        For i As Integer = GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colSelectedCDBs) + 1 To GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colSelectedCDBs) + CostDBs.Count
            GRD_DBAssignments.ColWidth(i) = 150
        Next i
    End Sub

    ''' <summary>
    ''' Energy-database columns exist only on the pumps tab and follow the cost-database columns.
    ''' The literal 3 matches the selected-CDBs column that GetAssignGridObjectColFromGeneralCol
    ''' returns, so with 2 cost and 1 energy database, column 6 is sized.
    ''' </summary>
    Private Sub SizeAssignmentEDBCols()
        If selectedTab = SizingCostDatabaseUC.dbObjectTypeEnum.dbPumps Then
            For i As Integer = 3 + CostDBs.Count + 1 To 3 + CostDBs.Count + EnergyDBs.Count
                GRD_DBAssignments.ColWidth(i) = 150
            Next i
        End If
    End Sub

    ''' <summary>
    ''' The mapping function returns an Object, so CInt converts the enum value, or -1, into a
    ''' column index. The header reset and button placement run again for every column in the range.
    ''' </summary>
    Private Sub HideModifyDurationCols()
        For i As Integer = CInt(GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colDurStart)) To CInt(GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colDurEnd))
            GRD_DBModify.ColHidden(i) = True
            SetModifyDurationHeader(False)
            PlaceUnitButtonsOnModifyGrid()
        Next i
    End Sub

    ''' <summary>
    ''' Shows the same duration column range that HideModifyDurationCols hides, and puts the unit
    ''' text back into the header.
    ''' </summary>
    Private Sub RevealModifyDurationCols()
        For i As Integer = CInt(GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colDurStart)) To CInt(GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colDurEnd))
            GRD_DBModify.ColHidden(i) = False
            SetModifyDurationHeader(True)
            PlaceUnitButtonsOnModifyGrid()
        Next i
    End Sub

    Private Sub SetModifyDurationHeader(ByVal showUnits As Boolean)
        ' The header spans row 0 from the duration group's first to last column, resolved for the
        ' current tab.
        Dim headerRange As CellRange = GRD_DBModify.GetCellRange(0, CInt(GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colDurationStartCol)), 0, CInt(GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colDurationEndCol)))
        If showUnits Then
            ' Example: ServiceDurationUnits "Years" gives "Service Duration (years)".
            headerRange.Data = "Service Duration (" & ServiceDurationUnits.ToLower() & ")"
        Else
            headerRange.Data = "Service Duration"
        End If
    End Sub

    ''' <summary>
    ''' Every tab currently maps to the same layout: workspace number 0, name 1, all-CDBs 2,
    ''' selected-CDBs 3. Any other general column gives -1, and a selectedTab matching no case gives
    ''' 0, the Integer default.
    ''' </summary>
    Private Function GetAssignGridObjectColFromGeneralCol(ByVal generalCol As dbGRDAssignGeneralColEnum) As Integer
        Dim retCol As Integer
        Select Case selectedTab
            Case SizingCostDatabaseUC.dbObjectTypeEnum.dbPipes
                Select Case generalCol
                    Case dbGRDAssignGeneralColEnum.colWkspNumber
                        retCol = 0
                    Case dbGRDAssignGeneralColEnum.colName
                        retCol = 1
                    Case dbGRDAssignGeneralColEnum.colAllCDBs
                        retCol = 2
                    Case dbGRDAssignGeneralColEnum.colSelectedCDBs
                        retCol = 3
                    Case Else
                        retCol = -1
                End Select
            Case SizingCostDatabaseUC.dbObjectTypeEnum.dbPumps
                Select Case generalCol
                    Case dbGRDAssignGeneralColEnum.colWkspNumber
                        retCol = 0
                    Case dbGRDAssignGeneralColEnum.colName
                        retCol = 1
                    Case dbGRDAssignGeneralColEnum.colAllCDBs
                        retCol = 2
                    Case dbGRDAssignGeneralColEnum.colSelectedCDBs
                        retCol = 3
                    Case Else
                        retCol = -1
                End Select
            Case SizingCostDatabaseUC.dbObjectTypeEnum.dbCVs
                Select Case generalCol
                    Case dbGRDAssignGeneralColEnum.colWkspNumber
                        retCol = 0
                    Case dbGRDAssignGeneralColEnum.colName
                        retCol = 1
                    Case dbGRDAssignGeneralColEnum.colAllCDBs
                        retCol = 2
                    Case dbGRDAssignGeneralColEnum.colSelectedCDBs
                        retCol = 3
                    Case Else
                        retCol = -1
                End Select
            Case SizingCostDatabaseUC.dbObjectTypeEnum.dbJcts
                Select Case generalCol
                    Case dbGRDAssignGeneralColEnum.colWkspNumber
                        retCol = 0
                    Case dbGRDAssignGeneralColEnum.colName
                        retCol = 1
                    Case dbGRDAssignGeneralColEnum.colAllCDBs
                        retCol = 2
                    Case dbGRDAssignGeneralColEnum.colSelectedCDBs
                        retCol = 3
                    Case Else
                        retCol = -1
                End Select
        End Select
        Return retCol
    End Function

    ''' <summary>
    ''' Returns a tab-specific column enum value boxed as Object, or -1 when the tab or column has
    ''' no mapping, so callers convert it with CInt. StartCol and EndCol entries are aliases for the
    ''' first and last column of the multiplier and duration groups.
    ''' </summary>
    Private Function GetModifyGridObjectColFromGeneralCol(ByVal generalCol As dbGRDModifyGeneralColEnum) As Object
        Dim retCol As Object
        Select Case selectedTab
            Case SizingCostDatabaseUC.dbObjectTypeEnum.dbPipes
                Select Case generalCol
                    Case dbGRDModifyGeneralColEnum.colWkspNumber
                        ' Pipe rows are grouped, so the workspace-number slot maps to the
                        ' group-name column.
                        retCol = dbGRDModifyPipeColEnum.colGroupName
                    Case dbGRDModifyGeneralColEnum.colMultipliersStartCol
                        retCol = dbGRDModifyPipeColEnum.colMultMaterial
                    Case dbGRDModifyGeneralColEnum.colMultMaterial
                        retCol = dbGRDModifyPipeColEnum.colMultMaterial
                    Case dbGRDModifyGeneralColEnum.colMultInstallation
                        retCol = dbGRDModifyPipeColEnum.colMultInstallation
                    Case dbGRDModifyGeneralColEnum.colMultMaintenance
                        retCol = dbGRDModifyPipeColEnum.colMultMaintenance
                    Case dbGRDModifyGeneralColEnum.colMultLosses_Operation
                        ' Pipes and pumps each have a fourth multiplier column, losses for pipes
                        ' and operation for pumps, and both map from colMultLosses_Operation. The
                        ' valve and junction grids map that column to -1, and their multiplier
                        ' group ends at maintenance.
                        retCol = dbGRDModifyPipeColEnum.colMultLosses
                    Case dbGRDModifyGeneralColEnum.colMultipliersEndCol
                        retCol = dbGRDModifyPipeColEnum.colMultLosses
                    Case dbGRDModifyGeneralColEnum.colDurationStartCol
                        retCol = dbGRDModifyPipeColEnum.colDurFull
                    Case dbGRDModifyGeneralColEnum.colDurFull
                        retCol = dbGRDModifyPipeColEnum.colDurFull
                    Case dbGRDModifyGeneralColEnum.colDurPartial
                        retCol = dbGRDModifyPipeColEnum.colDurPartial
                    Case dbGRDModifyGeneralColEnum.colDurStart
                        retCol = dbGRDModifyPipeColEnum.colDurStart
                    Case dbGRDModifyGeneralColEnum.colDurEnd
                        retCol = dbGRDModifyPipeColEnum.colDurEnd
                    Case dbGRDModifyGeneralColEnum.colDurationEndCol
                        retCol = dbGRDModifyPipeColEnum.colDurEnd
                    Case Else
                        retCol = -1
                End Select
            Case SizingCostDatabaseUC.dbObjectTypeEnum.dbPumps
                Select Case generalCol
                    Case dbGRDModifyGeneralColEnum.colWkspNumber
                        retCol = dbGRDModifyPumpColEnum.colWkspNumber
                    Case dbGRDModifyGeneralColEnum.colMultipliersStartCol
                        retCol = dbGRDModifyPumpColEnum.colMultMaterial
                    Case dbGRDModifyGeneralColEnum.colMultMaterial
                        retCol = dbGRDModifyPumpColEnum.colMultMaterial
                    Case dbGRDModifyGeneralColEnum.colMultInstallation
                        retCol = dbGRDModifyPumpColEnum.colMultInstallation
                    Case dbGRDModifyGeneralColEnum.colMultMaintenance
                        retCol = dbGRDModifyPumpColEnum.colMultMaintenance
                    Case dbGRDModifyGeneralColEnum.colMultLosses_Operation
                        retCol = dbGRDModifyPumpColEnum.colMultOperation
                    Case dbGRDModifyGeneralColEnum.colMultipliersEndCol
                        retCol = dbGRDModifyPumpColEnum.colMultOperation
                    Case dbGRDModifyGeneralColEnum.colDurationStartCol
                        retCol = dbGRDModifyPumpColEnum.colDurFull
                    Case dbGRDModifyGeneralColEnum.colDurFull
                        retCol = dbGRDModifyPumpColEnum.colDurFull
                    Case dbGRDModifyGeneralColEnum.colDurPartial
                        retCol = dbGRDModifyPumpColEnum.colDurPartial
                    Case dbGRDModifyGeneralColEnum.colDurStart
                        retCol = dbGRDModifyPumpColEnum.colDurStart
                    Case dbGRDModifyGeneralColEnum.colDurEnd
                        retCol = dbGRDModifyPumpColEnum.colDurEnd
                    Case dbGRDModifyGeneralColEnum.colDurationEndCol
                        retCol = dbGRDModifyPumpColEnum.colDurEnd
                    Case Else
                        retCol = -1
                End Select
            Case SizingCostDatabaseUC.dbObjectTypeEnum.dbCVs
                Select Case generalCol
                    Case dbGRDModifyGeneralColEnum.colWkspNumber
                        retCol = dbGRDModifyValveColEnum.colWkspNumber
                    Case dbGRDModifyGeneralColEnum.colMultipliersStartCol
                        retCol = dbGRDModifyValveColEnum.colMultMaterial
                    Case dbGRDModifyGeneralColEnum.colMultMaterial
                        retCol = dbGRDModifyValveColEnum.colMultMaterial
                    Case dbGRDModifyGeneralColEnum.colMultInstallation
                        retCol = dbGRDModifyValveColEnum.colMultInstallation
                    Case dbGRDModifyGeneralColEnum.colMultMaintenance
                        retCol = dbGRDModifyValveColEnum.colMultMaintenance
                    Case dbGRDModifyGeneralColEnum.colMultipliersEndCol
                        retCol = dbGRDModifyValveColEnum.colMultMaintenance
                    Case dbGRDModifyGeneralColEnum.colDurationStartCol
                        retCol = dbGRDModifyValveColEnum.colDurFull
                    Case dbGRDModifyGeneralColEnum.colDurFull
                        retCol = dbGRDModifyValveColEnum.colDurFull
                    Case dbGRDModifyGeneralColEnum.colDurPartial
                        retCol = dbGRDModifyValveColEnum.colDurPartial
                    Case dbGRDModifyGeneralColEnum.colDurStart
                        retCol = dbGRDModifyValveColEnum.colDurStart
                    Case dbGRDModifyGeneralColEnum.colDurEnd
                        retCol = dbGRDModifyValveColEnum.colDurEnd
                    Case dbGRDModifyGeneralColEnum.colDurationEndCol
                        retCol = dbGRDModifyValveColEnum.colDurEnd
                    Case Else
                        retCol = -1
                End Select
            Case SizingCostDatabaseUC.dbObjectTypeEnum.dbJcts
                Select Case generalCol
                    Case dbGRDModifyGeneralColEnum.colWkspNumber
                        retCol = dbGRDModifyJctColEnum.colWkspNumber
                    Case dbGRDModifyGeneralColEnum.colMultipliersStartCol
                        retCol = dbGRDModifyJctColEnum.colMultMaterial
                    Case dbGRDModifyGeneralColEnum.colMultMaterial
                        retCol = dbGRDModifyJctColEnum.colMultMaterial
                    Case dbGRDModifyGeneralColEnum.colMultInstallation
                        retCol = dbGRDModifyJctColEnum.colMultInstallation
                    Case dbGRDModifyGeneralColEnum.colMultMaintenance
                        retCol = dbGRDModifyJctColEnum.colMultMaintenance
                    Case dbGRDModifyGeneralColEnum.colMultipliersEndCol
                        retCol = dbGRDModifyJctColEnum.colMultMaintenance
                    Case dbGRDModifyGeneralColEnum.colDurationStartCol
                        retCol = dbGRDModifyJctColEnum.colDurFull
                    Case dbGRDModifyGeneralColEnum.colDurFull
                        retCol = dbGRDModifyJctColEnum.colDurFull
                    Case dbGRDModifyGeneralColEnum.colDurPartial
                        retCol = dbGRDModifyJctColEnum.colDurPartial
                    Case dbGRDModifyGeneralColEnum.colDurStart
                        retCol = dbGRDModifyJctColEnum.colDurStart
                    Case dbGRDModifyGeneralColEnum.colDurEnd
                        retCol = dbGRDModifyJctColEnum.colDurEnd
                    Case dbGRDModifyGeneralColEnum.colDurationEndCol
                        retCol = dbGRDModifyJctColEnum.colDurEnd
                    Case Else
                        retCol = -1
                End Select
            Case Else
                retCol = -1
        End Select
        Return retCol
    End Function

    ''' <summary>
    ''' pnlClickFlag stays True only while the dock and splitter are being changed here, and is
    ''' cleared afterwards.
    ''' </summary>
    Private Sub PNL_ModifyDB_PanelContracted(p As AFTPanelXpand) Handles PNL_ModifyDB.PanelContracted

        pnlClickFlag = True

        ' Docking to the top lets the collapsed modify panel give up the remaining space.
        PNL_ModifyDB.Dock = DockStyle.Top
        ' The splitter is moved to 900 only when the assignment panel is open and no load is in
        ' progress.
        If PNL_AssignDB.IsExpanded And Not LoadFlag Then
            SPL.SplitPosition = 900
        End If

        pnlClickFlag = False
    End Sub

    Private Sub PNL_ModifyDB_PanelExpanded(p As AFTPanelXpand) Handles PNL_ModifyDB.PanelExpanded

        pnlClickFlag = True

        ' When expanded, the panel fills the space again. The splitter goes back to
        ' previousSplitterPosition, which is not saved by this handler, and only while the
        ' assignment panel is also open.
        PNL_ModifyDB.Dock = DockStyle.Fill

        If PNL_AssignDB.IsExpanded Then
            SPL.SplitPosition = previousSplitterPosition
        End If

        pnlClickFlag = False
    End Sub

    Private Sub GRD_DBModify_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_DBModify.MouseDown

        ' The lock icon appears only while the lock flag at index 4 is set. It is drawn at the
        ' click point moved 7 pixels right and 7 pixels up.
        If Optimization.OptimizationData.PanelLockStatus(4) Then
            MouseX_Mod = e.X + 7
            MouseY_Mod = e.Y - 7
            ShowLockNearMouse(gridTypeEnum.Modify)
        End If
    End Sub

    Private Sub GRD_DBModify_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles GRD_DBModify.MouseEnter
        'This was needed so that the grid would not scroll to the right when the mouse enters a new cell
        If GRD_DBModify.Editor Is Nothing AndAlso Not GRD_DBModify.Focused Then
            ' Focus is taken only when no cell editor is open and the grid does not already hold
            ' it.
            GRD_DBModify.Focus()
        End If
        ' The tooltip is turned off each time the pointer enters the grid.
        TT_DisableInfo.Active = False

    End Sub

#End Region

#End Region

#End Region

End Class
