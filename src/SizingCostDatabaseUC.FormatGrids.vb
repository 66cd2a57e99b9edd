' Formats the two flex grids of the sizing and cost database control: the assignment grid and the
' modify grid. Layout varies by object type. In both grids rows 0 and 1 act as header rows, and
' row-label columns are bolded per type. Several column indexes are computed from CostDBs.Count,
' so the energy database columns shift with the number of cost databases, and CostDBs and
' EnergyDBs must be filled before formatting. The modify grid copies junction name widths from the
' assignment grid, so the assignment grid needs to be sized first for them to match.
Option Compare Text
Option Strict Off
Option Explicit On

Partial Friend Class SizingCostDatabaseUC
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Bolds rows 0 and 1 across every column. Junctions also bold columns 0 and 1 in every row,
    ''' CVs and pumps bold only column 0, and any other type gets only the two header rows.
    ''' </summary>
    Private Sub BoldAssignmentGridHeader(ByVal objectType As dbObjectTypeEnum)
        Dim i As Integer
        For i = 0 To GRD_DBAssignments.Cols - 1
            CommonControls.SetGridCellBold(GRD_DBAssignments, True, 0, i)
            CommonControls.SetGridCellBold(GRD_DBAssignments, True, 1, i)
        Next i
        If objectType = dbObjectTypeEnum.dbJcts Then
            For i = 0 To GRD_DBAssignments.Rows - 1
                CommonControls.SetGridCellBold(GRD_DBAssignments, True, i, 0)
                CommonControls.SetGridCellBold(GRD_DBAssignments, True, i, 1)
            Next i
        ElseIf objectType = dbObjectTypeEnum.dbCVs Or objectType = dbObjectTypeEnum.dbPumps Then
            For i = 0 To GRD_DBAssignments.Rows - 1
                CommonControls.SetGridCellBold(GRD_DBAssignments, True, i, 0)

            Next i
        End If
    End Sub
    ''' <summary>
    ''' Same bolding as the assignment grid, but the bolded label columns are also forced to black
    ''' fore color, overriding any color set on them elsewhere.
    ''' </summary>
    Private Sub BoldModifyGridHeader(ByVal objectType As dbObjectTypeEnum)
        Dim i As Integer
        For i = 0 To GRD_DBModify.Cols - 1
            CommonControls.SetGridCellBold(GRD_DBModify, True, 0, i)
            CommonControls.SetGridCellBold(GRD_DBModify, True, 1, i)
        Next i
        If objectType = dbObjectTypeEnum.dbJcts Then
            For i = 0 To GRD_DBModify.Rows - 1
                CommonControls.SetGridCellBold(GRD_DBModify, True, i, 0)
                GRD_DBModify.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpForeColor, i, 0) = System.Drawing.Color.Black
                CommonControls.SetGridCellBold(GRD_DBModify, True, i, 1)
                GRD_DBModify.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpForeColor, i, 1) = System.Drawing.Color.Black
            Next i
        ElseIf objectType = dbObjectTypeEnum.dbCVs Or objectType = dbObjectTypeEnum.dbPumps Then
            For i = 0 To GRD_DBModify.Rows - 1
                CommonControls.SetGridCellBold(GRD_DBModify, True, i, 0)
                GRD_DBModify.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpForeColor, i, 0) = System.Drawing.Color.Black
            Next i
        End If

    End Sub


    ''' <summary>
    ''' The button sits in the right half of the multipliers end column's header cell. With a column
    ''' left of 300 and width 120, X = 300 + 60 - 2 + 20 = 378 and width = 60 - 20 = 40, so the
    ''' button ends at 418, two pixels short of the column edge at 420.
    ''' </summary>
    Private Sub PlaceUnitButtonsOnModifyGrid()
        'Place Units Buttons for changing units of energy and cost database parameters
        Dim ButtonRectangle As System.Drawing.Rectangle
        With GRD_DBModify
            ' Adding the button to the grid's Controls makes its bounds grid-relative, so the cell
            ' coordinates below can be used directly.
            .Controls.Add(BTN_MultipliersUnits)

            ButtonRectangle.X = CInt(CSng(.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpLeft, 1, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colMultipliersEndCol))) + .ColWidth(GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colMultipliersEndCol)) / 2.0 - 2.0 + 20)
            ' Top plus 1 and row height minus 2 leave a one-pixel margin above and below within
            ' row 0.
            ButtonRectangle.Y = CInt(CSng(.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpTop, 0, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colMultipliersEndCol))) + 1)
            ButtonRectangle.Height = CInt(CSng(.RowHeight(0) - 2))
            ButtonRectangle.Width = CInt(CSng((.ColWidth(GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colMultipliersEndCol))) / 2 - 20))
            BTN_MultipliersUnits.Bounds = ButtonRectangle
            ' Both buttons get identical bounds, but only BTN_MultipliersUnits is added to the
            ' grid here.
            BTN_DurationUnits.Bounds = ButtonRectangle
        End With
    End Sub

    'formats the col and row height of a grid
    Private Sub FormatAssignmentGrid(ByVal objectType As dbObjectTypeEnum)

        Dim i As Integer 'counter

        GRD_DBAssignments.ColWidth(2) = 70
        GRD_DBAssignments.ColWidth(3) = 70

        ' This check reads selectedTab, not the objectType parameter. With 3 cost databases, it
        ' widens columns 5 and 6.
        If selectedTab = dbObjectTypeEnum.dbPumps Then
            GRD_DBAssignments.ColWidth(2 + CostDBs.Count) = 90
            GRD_DBAssignments.ColWidth(3 + CostDBs.Count) = 90
        End If
        GRD_DBAssignments.RowHeight(1) = 30
        GRD_DBAssignments.RowHeight(0) = 24
        GRD_DBAssignments.ShowCellLabels = True

        ' Non-junction types collapse column 1 to zero width instead of hiding it.
        If objectType <> dbObjectTypeEnum.dbJcts Then GRD_DBAssignments.ColWidth(1) = 0

        GRD_DBAssignments.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Columns

        'check to see if there are cost dbs to assign
        If CostDBs.Count = 0 Then
            'flash the all cdbs column
            FlashCDBs = True
            ' With no cost databases, the all-CDBs column is widened to 140 and the selected-CDBs
            ' column is hidden.
            GRD_DBAssignments.ColWidth(GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colAllCDBs)) = 140
            ' disable the selected columns
            GRD_DBAssignments.ColHidden(GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colSelectedCDBs)) = True
            'all CDBs for all objecct types in on row 2 of the cell

            For i = 2 To GRD_DBAssignments.Rows - 1
                ' The loop starts at row 2 to skip both header rows. Each radio is cleared, and
                ' the cell is shaded ControlLight.
                CommonControls.SetGridRadioButtonState(GRD_DBAssignments, C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexUnchecked, i, GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colAllCDBs))

                If selectedTab = dbObjectTypeEnum.dbPipes Then
                    ' For pipes, rows tagged rowNotInGroup are still unchecked but keep their
                    ' color.
                    If Not GRD_DBAssignments.RowData(i) = dbGRDAssignPipeRowTypeEnum.rowNotInGroup Then
                        CommonControls.SetGridCellColor(GRD_DBAssignments,
                            System.Drawing.SystemColors.ControlLight, i, GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colAllCDBs))
                    End If
                Else
                    CommonControls.SetGridCellColor(GRD_DBAssignments,
                            System.Drawing.SystemColors.ControlLight, i, GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colAllCDBs))
                End If

            Next i

        Else
            FlashCDBs = False
        End If


        If selectedTab = dbObjectTypeEnum.dbPumps Then
            'check to see if there are energy dbs to assign
            If EnergyDBs.Count = 0 Then
                'flash the energy database on the an energy database column based on the cost db folder 
                FlashEDBs = True
                ' The first energy column sits at 4 + CostDBs.Count, so with 2 cost databases
                ' column 6 is widened to 200 and shaded for each data row.
                GRD_DBAssignments.ColWidth(3 + CostDBs.Count + 1) = 200

                For i = 2 To GRD_DBAssignments.Rows - 1
                    CommonControls.SetGridRadioButtonState(GRD_DBAssignments, C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexUnchecked, i, 3 + CostDBs.Count + 1)
                    CommonControls.SetGridCellColor(GRD_DBAssignments,
                        System.Drawing.SystemColors.ControlLight, i, 3 + CostDBs.Count + 1)
                Next i
            Else
                FlashEDBs = False
            End If
        End If
    End Sub

    'Function to check if the EDBs should be shown based on costs included in objecitve functions
    'if not shown EDB col is hid and edb button is hidden
    Private Function CheckForShowEDBs() As Boolean
        ' Returns True when the operation cost type is either info-only or one of the objective
        ' cost types.
        Dim i As Integer
        Dim edbs As Boolean = False
        If OptimizationData.InfoOnlyCostTypes.Contains(GlobalMod.optobjCostTypeEnum.optobjCostTypeOperation) Then
            edbs = True
        Else
            ' Objective cost types are read with 1-based indexes up to NumObjectiveCostTypes.
            For i = 1 To OptimizationData.NumObjectiveCostTypes
                If OptimizationData.ObjectiveCostType(i) = GlobalMod.optobjCostTypeEnum.optobjCostTypeOperation Then
                    edbs = True
                    Exit For
                End If
            Next i
        End If
        If Not edbs Then
            ' Hidden columns start at 4 + CostDBs.Count: one column when there are no energy
            ' databases, otherwise one per database. With 2 cost and 3 energy databases, columns
            ' 6, 7 and 8 are hidden.
            If EnergyDBs.Count = 0 Then
                GRD_DBAssignments.ColHidden(3 + CostDBs.Count + 1) = True
            Else
                For i = 0 To EnergyDBs.Count - 1
                    GRD_DBAssignments.ColHidden(3 + CostDBs.Count + i + 1) = True
                Next i
            End If
            BTN_AddEDB.Visible = False
        End If
        ' A True result leaves column visibility and the add button untouched, so it does not undo
        ' an earlier hide.
        Return edbs
    End Function

    'formats the grids so they are shaped and sized correctly.
    Private Sub FormatModifyGrid(ByVal objectType As dbObjectTypeEnum)
        GRD_DBModify.RowHidden(2) = True
        'set col and row heights and to default
        If objectType <> dbObjectTypeEnum.dbJcts And objectType <> dbObjectTypeEnum.dbPipes Then GRD_DBModify.ColWidth(1) = 0
        ' Pipes and pumps get 90-wide columns 2 through 5, while CVs and junctions get 2 through
        ' 4.
        If objectType = dbObjectTypeEnum.dbPipes Or objectType = dbObjectTypeEnum.dbPumps Then
            For i As Integer = 2 To 5
                GRD_DBModify.ColWidth(i) = 90
            Next
        ElseIf objectType = dbObjectTypeEnum.dbCVs Or objectType = dbObjectTypeEnum.dbJcts Then
            For i As Integer = 2 To 4
                GRD_DBModify.ColWidth(i) = 90
            Next
        End If
        If objectType = dbObjectTypeEnum.dbPumps Or objectType = dbObjectTypeEnum.dbCVs Then GRD_DBModify.ShowCellLabels = True
        GRD_DBModify.RowHeight(1) = 30
        GRD_DBModify.RowHeight(0) = 24

        ' Both duration columns are set to 70 after the loops above, so this width wins if either
        ' maps into the range just set to 90.
        GRD_DBModify.ColWidth(GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colDurFull)) = 70
        GRD_DBModify.ColWidth(GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colDurPartial)) = 70

        'copy the width of object name columns 
        If objectType = dbObjectTypeEnum.dbJcts Then
            ' For junctions, the name columns copy the assignment grid widths so the two grids
            ' line up column for column.
            GRD_DBModify.ColWidth(0) = GRD_DBAssignments.ColWidth(0)
            GRD_DBModify.ColWidth(1) = GRD_DBAssignments.ColWidth(1)
        End If
        'now set the energy rate columns
        If objectType = dbObjectTypeEnum.dbPipes Then
            ' The energy rate columns sit at fixed indexes per type: 9 and 10 for pipes, 8 and 9
            ' for pumps, and 7 and 8 for CVs and junctions.
            GRD_DBModify.ColWidth(9) = 90
            GRD_DBModify.ColWidth(10) = 90
        ElseIf objectType = dbObjectTypeEnum.dbPumps Then
            GRD_DBModify.ColWidth(8) = 90
            GRD_DBModify.ColWidth(9) = 90
        ElseIf objectType = dbObjectTypeEnum.dbCVs Or objectType = dbObjectTypeEnum.dbJcts Then
            GRD_DBModify.ColWidth(7) = 90
            GRD_DBModify.ColWidth(8) = 90

        End If
    End Sub

End Class
