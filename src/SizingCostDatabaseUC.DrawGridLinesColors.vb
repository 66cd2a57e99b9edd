' Styles the two database grids of this control, GRD_DBAssignments and GRD_DBModify, for one
' object type. DrawGridLines lays cell borders, DrawGridColors shades cells and text, and
' AlignGrids sets text and picture alignment. All three read the same state: the RowData tag on
' each row (separating pipe group rows from their member rows), the CostDBs and EnergyDBs counts
' that decide where column blocks start, and selectedTab. Most per-row loops start at 2 or 3
' because the rows above are headers. GetModifyGridParentGroupRowIndexFromChildRowIndex links a
' GRD_DBModify member row to its group row, so styling can follow the group's check boxes.
Option Compare Text

Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic
Imports DevExpress.XtraCharts
Imports System.Management
Imports System.Drawing.Drawing2D
Imports DevExpress.Office.Utils


Partial Friend Class SizingCostDatabaseUC
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Border calls take either a single cell (row, col, width) or a range (row1, col1, row2, col2,
    ''' width). Later calls on the same edge draw over earlier ones, so the order of steps decides
    ''' which width shows.
    ''' </summary>
    Private Sub DrawGridLines(ByVal objectType As dbObjectTypeEnum)
        With GRD_DBAssignments
            ' These three calls frame the outer top, left and right edges of the assignments grid.
            .DrawTopBorder(0, 0, 0, .Cols - 1, 1)
            .DrawLeftBorder(0, 0, .Rows - 1, 0, 1)
            .DrawRightBorder(0, .Cols - 1, .Rows - 1, .Cols - 1, 1)
            .DrawRightBorder(0, 2, 1)  'draws a thin vertical line to the left of the bold vertical line that seperates the costs and energy for pumps
            .DrawBottomBorder(0, 2, 0, .Cols - 1, 1)
            ' Every column gets vertical edges in header row 1, so each database header sits in
            ' its own box.
            For i As Integer = 0 To .Cols - 1
                .DrawRightBorder(1, i, 1)
                .DrawLeftBorder(1, i, 1)
            Next
            If objectType = dbObjectTypeEnum.dbPipes Then
                For i As Integer = 2 To .Rows - 1
                    Select Case .RowData(i)
                        Case dbGRDAssignPipeRowTypeEnum.rowNotInGroup
                            ' A not-in-group pipe row is boxed from column 1 (top) or 0 (bottom)
                            ' through column 3 + CostDBs.Count, so the box grows with the number
                            ' of cost databases; with 2 cost databases it ends at column 5.
                            .DrawTopBorder(i, 1, i, 3 + CostDBs.Count, 1)
                            .DrawBottomBorder(i, 0, i, 3 + CostDBs.Count, 1)

                    End Select
                Next
            End If
            If selectedTab = dbObjectTypeEnum.dbPipes Then
                .DrawBottomBorder(0, 0, -2)
            Else
                .DrawBottomBorder(0, 0, 1)
            End If
            .DrawBottomBorder(1, 2, 1, .Cols - 1, -2) 'draw a bottom border beneath the database header row
            For i As Integer = 0 To .Rows - 1
                .DrawLeftBorder(i, 2, 2)  'draws a thin vertical line below the bold vertical line that seperates the costs and energy for pumps
            Next
            ' For pumps the energy block starts at column 4 + CostDBs.Count; with 2 cost databases
            ' that is column 6. This matches the shading in DrawGridColors.
            If objectType = dbObjectTypeEnum.dbPumps Then
                For i As Integer = 0 To .Rows - 1
                    .DrawLeftBorder(i, 4 + CostDBs.Count, 2)    'draws a thin vertical line below the bold vertical line that seperates the costs and energy for pumps
                Next
            End If
            If objectType = dbObjectTypeEnum.dbPumps Then
                ' With 2 cost databases these right edges fall after columns 3 and 5, around the
                ' cost database columns.
                .DrawRightBorder(2, 3, .Rows - 1, 3, 1)
                .DrawRightBorder(2, 3 + CostDBs.Count, .Rows - 1, 3 + CostDBs.Count, 1)
            Else
                .DrawRightBorder(2, 3, .Rows - 1, 3, 1)
            End If
            ' Pumps and CVs underline column 0 on every row, header rows included. Junctions
            ' underline columns 0 to 1 and also draw the right edge of column 0, since they show
            ' two label columns.
            If objectType = dbObjectTypeEnum.dbPumps Or objectType = dbObjectTypeEnum.dbCVs Then
                For i As Integer = 0 To .Rows - 1
                    .DrawBottomBorder(i, 0, 1)
                Next
            ElseIf objectType = dbObjectTypeEnum.dbJcts Then
                For i As Integer = 0 To .Rows - 1
                    .DrawBottomBorder(i, 0, i, 1, 1)
                    .DrawRightBorder(i, 0, 1)
                Next
            End If
            ' Runs for every object type and re-underlines column 0 on each data row after the
            ' type-specific borders above.
            For i As Integer = 2 To GRD_DBAssignments.Rows - 1
                GRD_DBAssignments.DrawBottomBorder(i, 0, 1)
            Next
        End With
        ' Only these four object types get borders on GRD_DBModify; any other value skips straight
        ' to the partial-duration line after the Select.
        Select Case objectType
            Case dbObjectTypeEnum.dbPipes, dbObjectTypeEnum.dbPumps
                With GRD_DBModify
                    .DrawTopBorder(0, 0, 0, .Cols - 1, 1)
                    .DrawLeftBorder(0, 0, .Rows - 1, 0, 1)
                    .DrawRightBorder(0, .Cols - 1, .Rows - 1, .Cols - 1, 1)
                    ' The duration start column comes from the general column enum through
                    ' GetModifyGridObjectColFromGeneralCol, because its position depends on the
                    ' object type.
                    .DrawRightBorder(0, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colDurationStartCol), 1)
                    .DrawBottomBorder(0, 2, 0, .Cols - 1, 1) 'draw a bottom border beneath the database header row
                    .DrawBottomBorder(1, 2, 1, .Cols - 1, -2)
                    If objectType = dbObjectTypeEnum.dbPipes Then
                        .DrawBottomBorder(0, 0, -2)
                        .DrawBottomBorder(0, 1, -2)
                        .DrawBottomBorder(0, 6, -2)
                    End If
                    ' Row 2 is the third header row, holding the duration column headers;
                    ' DrawGridColors paints it Beige.
                    .DrawBottomBorder(2, 2, 2, .Cols - 1, -2) 'draw a bottom border beneath the duration column headers
                    If objectType = dbObjectTypeEnum.dbPumps Then
                        .DrawBottomBorder(0, 1, 1)  'draw a bottom border beneath the objecttype column
                    End If
                    ' Thin verticals in header rows 1 to 2 separate each column from column 2
                    ' onward.
                    For i As Integer = 2 To .Cols - 1 'Draw thin vertical lines below the duration column headers
                        .DrawLeftBorder(1, i, 2, i, 1)
                    Next
                    .DrawRightBorder(0, 0, 1)
                    .DrawRightBorder(0, 2, 1)
                    .DrawLeftBorder(0, 2, 1)
                    If objectType = dbObjectTypeEnum.dbPumps Then
                        For i As Integer = 0 To .Rows - 1
                            .DrawBottomBorder(i, 0, 1)
                        Next
                    Else
                        ' Pipes get full-height right edges on columns 1 and 6. Pumps instead
                        ' underline column 0 on every row.
                        .DrawRightBorder(0, 1, .Rows - 1, 1, 1)  'draw a right border above the column script unit
                        .DrawRightBorder(0, 6, .Rows - 1, 6, 1)  'draw a right border above the column capacity unit
                    End If
                    ' These heavier lines come after the thin ones, so they win on columns 5, 2
                    ' and 0.
                    .DrawRightBorder(1, 5, .Rows - 1, 5, 2)
                    .DrawRightBorder(0, 5, 2)
                    .DrawRightBorder(0, 2, 2)
                    .DrawRightBorder(0, 0, .Rows - 1, 0, 2)
                    For i As Integer = 2 To GRD_DBModify.Rows - 1
                        .DrawBottomBorder(i, 0, 1)
                    Next
                End With
            ' CVs and junctions share one layout. Junctions add a second label column, so their
            ' heavy left-side line is drawn after column 1 instead of column 0.
            Case dbObjectTypeEnum.dbCVs, dbObjectTypeEnum.dbJcts
                With GRD_DBModify
                    .DrawTopBorder(0, 0, 0, .Cols - 1, 1)
                    .DrawLeftBorder(0, 0, .Rows - 1, 0, 1)
                    .DrawRightBorder(0, 6, .Rows - 1, .Cols - 1, 1)
                    .DrawRightBorder(0, 5, 1)
                    .DrawRightBorder(0, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colDurationStartCol), 1)
                    .DrawBottomBorder(0, 2, 0, .Cols - 1, 1)
                    .DrawBottomBorder(1, 2, 1, .Cols - 1, -2)
                    .DrawBottomBorder(2, 2, 2, .Cols - 1, -2)
                    For i As Integer = 2 To .Cols - 1
                        .DrawLeftBorder(1, i, 2, i, 1)
                    Next
                    .DrawRightBorder(0, 0, 1)
                    .DrawRightBorder(0, 2, 1)
                    If objectType = dbObjectTypeEnum.dbJcts Then
                        .DrawLeftBorder(0, 1, .Rows - 1, 1, 1)
                    End If
                    For i As Integer = 0 To .Rows - 1
                        .DrawBottomBorder(i, 0, 1)
                    Next
                    If objectType = dbObjectTypeEnum.dbJcts Then
                        For i As Integer = 0 To .Rows - 1
                            .DrawBottomBorder(i, 1, 1)
                        Next
                    End If
                    .DrawRightBorder(0, 4, .Rows - 1, 4, 2)
                    .DrawRightBorder(0, 2, 2)
                    If objectType = dbObjectTypeEnum.dbJcts Then
                        .DrawRightBorder(0, 1, .Rows - 1, 1, 2)
                    Else
                        .DrawRightBorder(0, 0, .Rows - 1, 0, 2)
                    End If
                End With
        End Select
        ' Runs for every object type: a right edge on the partial-duration column in every row of
        ' GRD_DBModify.
        For i As Integer = 0 To GRD_DBModify.Rows - 1
            GRD_DBModify.DrawRightBorder(i, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colDurPartial), 1)
        Next
    End Sub

    ''' <summary>
    ''' Only colors and text styles change here; no cell values or borders are touched.
    ''' </summary>
    Private Sub DrawGridColors(ByVal objectType As dbObjectTypeEnum)
        With GRD_DBAssignments
            Select Case objectType
                Case dbObjectTypeEnum.dbPipes
                    For i As Integer = 2 To .Rows - 1
                        ' In pipe rows only group rows are filled. Common-size-group rows get the
                        ' user's CSG sizing color, and not-in-group rows get the system control
                        ' color; member rows keep their default look.
                        Select Case .RowData(i)
                            Case dbGRDAssignPipeRowTypeEnum.rowCommonSizeGroups
                                SetGridCellColor(GRD_DBAssignments, COMPDATA.SizingPrefs.SizingColors(sizingColorsEnum.sizingColorCSG), i, 0, i, .Cols - 1)
                            Case dbGRDAssignPipeRowTypeEnum.rowNotInGroup
                                SetGridCellColor(GRD_DBAssignments, System.Drawing.SystemColors.Control, i, 0, i, .Cols - 1)
                        End Select
                    Next
                Case dbObjectTypeEnum.dbPumps
                    For i As Integer = 2 To .Rows - 1
                        ' The radio button for each pump row is in column 2 + CostDBs.Count. When
                        ' it is checked, the energy columns 3 + CostDBs.Count + 1 through 3 +
                        ' CostDBs.Count + EnergyDBs.Count are greyed. For example, with 2 cost and
                        ' 3 energy databases, the radio is column 4 and columns 6 to 8 are shaded.
                        If GetGridRadioButtonState(GRD_DBAssignments, i, 2 + CostDBs.Count) = CellCheckedSettings.flexChecked Then
                            SetGridCellColor(GRD_DBAssignments, System.Drawing.SystemColors.ControlLight, i, 3 + CostDBs.Count + 1, i, 3 + CostDBs.Count + EnergyDBs.Count)
                        End If
                    Next i
                ' CVs get no shading in the assignments grid.
                Case dbObjectTypeEnum.dbCVs
                Case dbObjectTypeEnum.dbJcts
                    ' Junction label columns 0 and 1 are greyed from row 1 down.
                    For i As Integer = 1 To .Rows - 1
                        SetGridCellColor(GRD_DBAssignments, System.Drawing.SystemColors.Control, i, 0, i, 1)
                    Next
            End Select
        End With
        Select Case objectType
            Case dbObjectTypeEnum.dbPipes, dbObjectTypeEnum.dbPumps, dbObjectTypeEnum.dbCVs, dbObjectTypeEnum.dbJcts
                With GRD_DBModify
                    ' Header row 2 (duration headers) is painted Beige for all four handled types.
                    SetGridCellColor(GRD_DBModify, System.Drawing.Color.Beige, 2, 2, 2, .Cols - 1)
                    If objectType = dbObjectTypeEnum.dbPipes Then
                        For i As Integer = 2 To .Rows - 1
                            Select Case .RowData(i)
                                Case dbGRDModifyPipeRowTypeEnum.rowNoCostGroup
                                    SetGridCellColor(GRD_DBModify, COMPDATA.SizingPrefs.SizingColors(sizingColorsEnum.sizingColorNotInGroup), i, 0, i, .Cols - 1)
                                Case dbGRDModifyPipeRowTypeEnum.rowCostGroup
                                    SetGridCellColor(GRD_DBModify, COMPDATA.SizingPrefs.SizingColors(sizingColorsEnum.sizingColorCSG), i, 0, i, .Cols - 1)
                                ' A member row follows its group's check boxes. If the group's
                                ' column 1 box is checked, text in columns 2 to 5 turns dark grey
                                ' and italic; if the column 6 box is checked, columns 9 to 10 do
                                ' the same.
                                Case Else
                                    If .GetCellCheck(GetModifyGridParentGroupRowIndexFromChildRowIndex(i), 1) = CheckEnum.Checked Then
                                        SetGridTextColor(GRD_DBModify, System.Drawing.SystemColors.ControlDarkDark, i, 2, i, 5)
                                        SetGridCellItalic(GRD_DBModify, True, i, 2, i, 5)
                                    End If
                                    If .GetCellCheck(GetModifyGridParentGroupRowIndexFromChildRowIndex(i), 6) = CheckEnum.Checked Then
                                        SetGridTextColor(GRD_DBModify, System.Drawing.SystemColors.ControlDarkDark, i, 9, i, 10)
                                        SetGridCellItalic(GRD_DBModify, True, i, 9, i, 10)
                                    End If
                                    ' Member rows keep grey backgrounds in the label column and in
                                    ' check columns 1 and 6, whatever the group's check states
                                    ' are.
                                    SetGridCellColor(GRD_DBModify, System.Drawing.SystemColors.Control, i, 0)
                                    SetGridCellColor(GRD_DBModify, System.Drawing.SystemColors.ControlLight, i, 1)
                                    SetGridCellColor(GRD_DBModify, System.Drawing.SystemColors.ControlLight, i, 6)
                            End Select
                        Next
                    End If
                    If objectType = dbObjectTypeEnum.dbJcts Then
                        For i As Integer = 2 To .Rows - 1
                            SetGridCellColor(GRD_DBModify, System.Drawing.SystemColors.Control, i, 1)
                        Next
                    End If
                End With
        End Select
    End Sub

    ''' <summary>
    ''' Walks upward from childRow, including childRow itself, and returns the first row tagged as a
    ''' cost group or no-cost group. For example, with a group at row 3 and members at rows 4 and 5,
    ''' childRow 5 checks rows 5, 4 and 3 and returns 3. A group row returns itself.
    ''' </summary>
    Private Function GetModifyGridParentGroupRowIndexFromChildRowIndex(ByVal childRow As Integer) As Integer
        ' Stays 0 when no group row is found, so callers then read row 0.
        Dim tempRow As Integer = 0

        With GRD_DBModify
            For i As Integer = childRow To 0 Step -1
                If .RowData(i) = dbGRDModifyPipeRowTypeEnum.rowCostGroup Or .RowData(i) = dbGRDModifyPipeRowTypeEnum.rowNoCostGroup Then
                    tempRow = i
                    Exit For
                End If
            Next
        End With

        Return tempRow

    End Function

    ''' <summary>
    ''' Alignment is applied cell by cell in both grids. Special columns are then overridden, so the
    ''' later calls decide the final alignment.
    ''' </summary>
    Private Sub AlignGrids()
        With GRD_DBAssignments
            For col As Integer = 0 To .Cols - 1
                For row As Integer = 0 To .Rows - 1
                    SetGridCellAlignment(GRD_DBAssignments, TextAlignEnum.CenterCenter, row, col)
                    GRD_DBAssignments.Cell(CellPropertySettings.flexcpPictureAlignment, row, col) = PictureAlignmentSettings.flexPicAlignCenterCenter
                Next
            Next
            If selectedTab = dbObjectTypeEnum.dbPipes Then
                For row As Integer = 2 To .Rows - 1
                    ' In pipe rows, group rows keep a centered, bold label in column 0, while
                    ' member rows are left-aligned.
                    If .RowData(row) = dbGRDAssignPipeRowTypeEnum.rowCommonSizeGroups Or .RowData(row) = dbGRDAssignPipeRowTypeEnum.rowNotInGroup Then
                        SetGridCellAlignment(GRD_DBAssignments, TextAlignEnum.CenterCenter, row, 0)
                        SetGridCellBold(GRD_DBAssignments, True, row, 0)
                    Else
                        SetGridCellAlignment(GRD_DBAssignments, TextAlignEnum.LeftCenter, row, 0)
                    End If
                    ' Picture alignment in column 0 is set back to centered for every data row,
                    ' whatever the text alignment is.
                    GRD_DBAssignments.Cell(CellPropertySettings.flexcpPictureAlignment, row, 0) = PictureAlignmentSettings.flexPicAlignCenterCenter
                Next
            Else    'not pipes
                For row As Integer = 2 To .Rows - 1
                    SetGridCellAlignment(GRD_DBAssignments, TextAlignEnum.LeftCenter, row, 0)
                    If selectedTab = dbObjectTypeEnum.dbJcts Then
                        SetGridCellAlignment(GRD_DBAssignments, TextAlignEnum.LeftCenter, row, 1)
                    End If
                Next
            End If
        End With
        ' Column 0 of GRD_DBModify is not in the loop below, so only its top header cell is
        ' centered here; its data rows are left-aligned from row 3.
        SetGridCellAlignment(GRD_DBModify, TextAlignEnum.CenterCenter, 0, 0)
        With GRD_DBModify
            For col As Integer = 1 To .Cols - 1
                .ColAlignment(col) = AlignmentSettings.flexAlignCenterCenter
                For row As Integer = 0 To .Rows - 1
                    SetGridCellAlignment(GRD_DBModify, TextAlignEnum.CenterCenter, row, col)
                    GRD_DBModify.Cell(CellPropertySettings.flexcpPictureAlignment, row, col) = PictureAlignmentSettings.flexPicAlignCenterCenter
                Next
            Next
            ' Starts at row 3 so the three header rows keep centered labels.
            For row As Integer = 3 To .Rows - 1
                SetGridCellAlignment(GRD_DBModify, TextAlignEnum.LeftCenter, row, 0)
                If selectedTab = dbObjectTypeEnum.dbPipes Then
                    If .RowData(row) = dbGRDModifyPipeRowTypeEnum.rowCostGroup Or .RowData(row) = dbGRDModifyPipeRowTypeEnum.rowNoCostGroup Then
                        SetGridCellBold(GRD_DBModify, True, row, 0)
                    End If
                End If
                If selectedTab = dbObjectTypeEnum.dbJcts Then
                    SetGridCellAlignment(GRD_DBModify, TextAlignEnum.LeftCenter, row, 1)
                End If
            Next
            ' When every object uses the full duration, the label is written into each header row
            ' 0 cell from the duration start column to the end column. Otherwise only the start
            ' column header is centered.
            If AllModifyObjectsUsingFullDuration() Then
                Dim DurationRange As C1.Win.C1FlexGrid.CellRange = .GetCellRange(0, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colDurationStartCol), 0, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colDurationEndCol))
                DurationRange.Data = "Service Duration"
            Else
                SetGridCellAlignment(GRD_DBModify, TextAlignEnum.CenterCenter, 0, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colDurationStartCol))
            End If
        End With
    End Sub


End Class
