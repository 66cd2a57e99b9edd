' Fills a C1FlexGrid that assigns sizing and cost options and group memberships to pipes,
' compressors/fans, control valves or general junctions, chosen by ActiveSizeCostObjType.
' SetColumnHeaders writes header rows 0 to 2. Each later row holds one object, and its index is
' stored in RowData so other handlers can map a row back to PipeObj or JctObj. FillCostGridObjects
' either appends new rows or, when refreshing, rebuilds the headers and overwrites rows from row 3
' onward in the order given by GetSortedObjectList. After filling, it sizes and aligns columns,
' resets the selection array, shades rows, moves the cursor to the top and refreshes button state
' and colors.
Imports C1.Win.C1FlexGrid

Partial Friend Class SizingCostAssignmentsUC
    Inherits System.Windows.Forms.UserControl


#Region " Private Declarations "

#End Region

#Region " Controls "
#End Region

    ''' <summary>
    ''' With Refreshing False, one row is appended per listed object. With Refreshing True, no row
    ''' is added and LastObjRow walks from row 3 onward, so the grid must already have a row for
    ''' every object written.
    ''' </summary>
    Private Sub FillCostGridObjects(ByVal Refreshing As Boolean)
        'fill the costassignments grid with objects and their attributes

        'grid constants
        Const PipeObjectBeginIssue As Integer = 1 'this is to be consistent with Pipe Notes

        Dim LastObjIndex As Integer
        Dim PipeIndex As Integer
        Dim LastObjRow As Integer
        Dim ObjIndex As Integer
        Dim SortedList() As Integer
        Dim FlipCol As Boolean
        Dim ij As Integer
        Dim ik As Integer
        Dim MaxIndex As Integer
        Dim RowNum As Integer
        Dim StartIssuePipes As Integer

        With GRD_SizeCostAssignments
            ' Example: a grid holding only the three header rows has Rows = 3, so LastObjRow
            ' starts at 2 in either mode and the first object lands on row 3. When appending to a
            ' grid that already holds objects, AddItem adds the new row first and LastObjRow + 1
            ' points at it.
            LastObjRow = If(Refreshing = False, .Rows - 1, 2)  'refreshing is true if no New objects have been added.

            If Refreshing = True Then SetColumnHeaders() 'this handles updating the group names

            Select Case ActiveSizeCostObjType
                Case sizecostTypeEnum.sizecostPipes
                    StartIssuePipes = PipeObjectBeginIssue
                    ' The sorted list maps display position to object index, and position 0 is
                    ' never read because every loop starts at 1. The pipe loop is bounded by
                    ' MaxPipeIndex, while the pump and valve loops use MaxIndex as passed to
                    ' GetSortedObjectList.
                    SortedList = GetSortedObjectList(MaxIndex)
                    LastObjIndex = GlobalMod.MaxPipeIndex

                    Call Optimization.ResetLinksFromCustomSizeGroups(False, -1, -1, -1, False) 'reset links to common sizes

                    For PipeIndex = StartIssuePipes To LastObjIndex
                        ObjIndex = SortedList(PipeIndex)
                        ' A skipped pipe takes no row and does not advance LastObjRow, so the
                        ' written rows stay contiguous.
                        If PipeObj(ObjIndex).OptimizeFlag = 1 Then Continue For 'fixed sized pipes can't be varied
                        If Refreshing = False Then
                            ' AddItem("") appends an empty row at the bottom, and
                            ' InitCellDataStructForRow prepares that row's cell data before any
                            ' text is written into it.
                            .AddItem("")
                            .InitCellDataStructForRow(.Rows - 1)
                        End If
                        LastObjRow = LastObjRow + 1
                        .TextMatrix(LastObjRow, grdcolObjType) = PipeObj(ObjIndex).NumberAndName(True, 1, True)
                        ' RowData keeps the object index rather than the display position, so
                        ' after sorting the row still identifies the right PipeObj entry.
                        .RowData(LastObjRow) = ObjIndex
                        Call ShowRowCostImages(sizecostTypeEnum.sizecostPipes, ObjIndex, LastObjRow)
                    Next PipeIndex

                Case sizecostTypeEnum.sizecostPumps
                    StartIssuePipes = PipeObjectBeginIssue
                    SortedList = GetSortedObjectList(MaxIndex)
                    LastObjIndex = MaxIndex

                    For PipeIndex = StartIssuePipes To LastObjIndex
                        ObjIndex = SortedList(PipeIndex)
                        ' Junctions at optlevelDependentDesignCase get no row, here and in the
                        ' control valve and general junction cases below.
                        If JctObj(ObjIndex).SpecificJunctionType.optimizeflag = GlobalMod.optlevelEnum.optlevelDependentDesignCase Then Continue For
                        If Refreshing = False Then
                            .AddItem("")
                            .InitCellDataStructForRow(.Rows - 1)
                        End If
                        LastObjRow = LastObjRow + 1
                        .TextMatrix(LastObjRow, grdcolObjType) = JctObj(ObjIndex).NumberAndName(True, 1, True)
                        .RowData(LastObjRow) = ObjIndex
                        Call ShowRowCostImages(sizecostTypeEnum.sizecostPumps, ObjIndex, LastObjRow)
                    Next PipeIndex

                ' This loop is identical to the pump loop apart from the type passed to
                ' ShowRowCostImages; both read JctObj.
                Case sizecostTypeEnum.sizecostCVs
                    StartIssuePipes = PipeObjectBeginIssue
                    SortedList = GetSortedObjectList(MaxIndex)
                    LastObjIndex = MaxIndex

                    For PipeIndex = StartIssuePipes To LastObjIndex
                        ObjIndex = SortedList(PipeIndex)
                        If JctObj(ObjIndex).SpecificJunctionType.optimizeflag = GlobalMod.optlevelEnum.optlevelDependentDesignCase Then Continue For
                        If Refreshing = False Then
                            .AddItem("")
                            .InitCellDataStructForRow(.Rows - 1)
                        End If
                        LastObjRow = LastObjRow + 1
                        .TextMatrix(LastObjRow, grdcolObjType) = JctObj(ObjIndex).NumberAndName(True, 1, True)
                        .RowData(LastObjRow) = ObjIndex
                        Call ShowRowCostImages(sizecostTypeEnum.sizecostCVs, ObjIndex, LastObjRow)
                    Next PipeIndex


                Case sizecostTypeEnum.sizecostJcts
                    FlipCol = False
                    StartIssuePipes = PipeObjectBeginIssue
                    SortedList = GetSortedObjectList(MaxIndex)

                    LastObjIndex = GlobalMod.MaxJctIndex


                    ' This loop is bounded by the sorted array itself, since SortedList.Length - 1
                    ' is its upper index, rather than by MaxIndex or MaxJctIndex.
                    For PipeIndex = 1 To SortedList.Length - 1
                        ObjIndex = SortedList(PipeIndex)
                        If JctObj(ObjIndex).SpecificJunctionType.optimizeflag = GlobalMod.optlevelEnum.optlevelDependentDesignCase Then Continue For
                        If Refreshing = False Then
                            .AddItem("")
                            .InitCellDataStructForRow(.Rows - 1)
                        End If
                        LastObjRow = LastObjRow + 1
                        .TextMatrix(LastObjRow, grdcolObjType) = JctObj(ObjIndex).NumberAndName(True, 1, True)
                        .RowData(LastObjRow) = ObjIndex
                        ' SetColumnHeaders sets MergeCol on the junction type column, so equal
                        ' neighbouring texts could join into one cell. Appending a space to every
                        ' second written row keeps adjacent texts distinct. Example: three written
                        ' junctions of one type get "T", "T " and "T", and a skipped junction does
                        ' not flip the toggle.
                        If FlipCol = True Then 'set the datatext structure then set FlipCol to its opposite
                            .TextMatrix(LastObjRow, grdcolObjType + 1) = COMPDATA.JunctionTypeText(JctObj(ObjIndex).JctType) & " "
                            FlipCol = False
                        Else
                            .TextMatrix(LastObjRow, grdcolObjType + 1) = COMPDATA.JunctionTypeText(JctObj(ObjIndex).JctType)
                            FlipCol = True
                        End If
                        Call ShowRowCostImages(sizecostTypeEnum.sizecostJcts, ObjIndex, LastObjRow)
                    Next PipeIndex


            End Select
        End With

        With GRD_SizeCostAssignments
            ' Sizing and alignment run only after all rows are written, so column widths take the
            ' object names into account.
            .AutoSizeCol(grdcolObjType)
            CommonControls.SetGridColAlignment(GRD_SizeCostAssignments, TextAlignEnum.LeftCenter, grdcolObjType, 2, TextAlignEnum.CenterCenter)
            .AutoSizeCol(grdcolObjType)

            CommonControls.SetGridColAlignment(GRD_SizeCostAssignments, TextAlignEnum.LeftCenter, grdcolObjType + 1, 2, TextAlignEnum.CenterCenter)
            .AutoSizeCol(grdcolObjType + 1)

            Select Case ActiveSizeCostObjType
                Case sizecostTypeEnum.sizecostPipes, sizecostTypeEnum.sizecostJcts
                    ' For pipes and junctions, every column from grdcolSizeObject to the last one
                    ' is centered and autosized, option and group columns alike.
                    For ij = grdcolSizeObject To .Cols - 1
                        CommonControls.SetGridColAlignment(GRD_SizeCostAssignments, TextAlignEnum.CenterCenter, ij, 2, TextAlignEnum.CenterCenter)
                        .AutoSizeCol(ij, 20)
                    Next
                Case sizecostTypeEnum.sizecostPumps, sizecostTypeEnum.sizecostCVs
                    ' For pumps and control valves, the group columns from grdcolMaterialStart
                    ' onward and the option columns are handled in two separate loops.
                    For ik = grdcolMaterialStart To .Cols - 1
                        CommonControls.SetGridColAlignment(GRD_SizeCostAssignments, TextAlignEnum.CenterCenter, ik, 2, TextAlignEnum.CenterCenter)
                        .AutoSizeCol(ik, 20)
                    Next
                    ' RowNum is used here as a column index over the option columns
                    ' grdcolSizeObject to grdcolDontSizeNoCost.
                    For RowNum = grdcolSizeObject To grdcolDontSizeNoCost
                        CommonControls.SetGridColAlignment(GRD_SizeCostAssignments, TextAlignEnum.CenterCenter, RowNum, 2, TextAlignEnum.CenterCenter)
                        .AutoSizeCol(RowNum, 20)
                    Next
            End Select

            ' The selection array is resized to the new row count before ClearGridSelections and
            ' UpdateSelectionCount run, so appended rows have entries. ReDim with upper bound Rows
            ' gives one more entry than there are rows.
            ReDim GridSelectionArray(GRD_SizeCostAssignments.Rows)
            ClearGridSelections()
            UpdateSelectionCount()

            'shade the alternating rows across merged rows (all of them)
            For RowNum = 2 To GRD_SizeCostAssignments.Rows - 1
                ' The loop starts at row 2, so the last header row is shaded along with all object
                ' rows.
                SetGridRowBorders(ActiveSizeCostObjType, RowNum) 'shade the borders of the row and alternate rows
                SetGridRowColors(ActiveSizeCostObjType, RowNum) 'shade the row
            Next

            Call ShowHidePlaceButtons() 'update the cut costgroup and the place object buttons
        End With

        With GRD_SizeCostAssignments 'set the scroll and current cell to tl and selects a cell to eliminate a display bug
            ' Setting Row and Col to 0 and then to -1 leaves the grid scrolled to the top with no
            ' current cell.
            .TopRow = 0
            .Row = 0
            .Col = 0
            .Row = -1
            .Col = -1
            ' Built-in click sorting stays off. Row order comes from GetSortedObjectList, and
            ' PlaceSortIcon shows the arrow.
            .AllowSorting = AllowSortingEnum.None
            .Visible = True
        End With
        Call SetupCostOptionButtons()

        If Not Refreshing Then
            ' Button colors are set only when rows were appended, not on refresh. Every property
            ' gets a lightened sizing preference color: the sized color for the cost assignment
            ' and move button frames, and the CSG color for the group button frame.
            FRM_CostAssignmentButtons.BackColor = ControlPaint.Light(COMPDATA.SizingPrefs.SizingColors(GlobalMod.sizingColorsEnum.sizingColorSized))
            FRM_CostAssignmentButtons.GradientButtonHoverDark = ControlPaint.Light(COMPDATA.SizingPrefs.SizingColors(GlobalMod.sizingColorsEnum.sizingColorSized))
            FRM_CostAssignmentButtons.GradientButtonHoverLight = ControlPaint.Light(COMPDATA.SizingPrefs.SizingColors(GlobalMod.sizingColorsEnum.sizingColorSized))
            FRM_CostAssignmentButtons.GradientButtonNormalDark = ControlPaint.Light(COMPDATA.SizingPrefs.SizingColors(GlobalMod.sizingColorsEnum.sizingColorSized))
            FRM_CostAssignmentButtons.GradientButtonNormalLight = ControlPaint.Light(COMPDATA.SizingPrefs.SizingColors(GlobalMod.sizingColorsEnum.sizingColorSized))
            FRM_MoveButtonHolder.BackColor = ControlPaint.Light(COMPDATA.SizingPrefs.SizingColors(GlobalMod.sizingColorsEnum.sizingColorSized))
            FRM_MoveButtonHolder.GradientButtonHoverDark = ControlPaint.Light(COMPDATA.SizingPrefs.SizingColors(GlobalMod.sizingColorsEnum.sizingColorSized))
            FRM_MoveButtonHolder.GradientButtonHoverLight = ControlPaint.Light(COMPDATA.SizingPrefs.SizingColors(GlobalMod.sizingColorsEnum.sizingColorSized))
            FRM_MoveButtonHolder.GradientButtonNormalDark = ControlPaint.Light(COMPDATA.SizingPrefs.SizingColors(GlobalMod.sizingColorsEnum.sizingColorSized))
            FRM_MoveButtonHolder.GradientButtonNormalLight = ControlPaint.Light(COMPDATA.SizingPrefs.SizingColors(GlobalMod.sizingColorsEnum.sizingColorSized))

            FRM_ButtonHolder.BackColor = ControlPaint.Light(COMPDATA.SizingPrefs.SizingColors(GlobalMod.sizingColorsEnum.sizingColorCSG))
            FRM_ButtonHolder.GradientButtonHoverDark = ControlPaint.Light(COMPDATA.SizingPrefs.SizingColors(GlobalMod.sizingColorsEnum.sizingColorCSG))
            FRM_ButtonHolder.GradientButtonHoverLight = ControlPaint.Light(COMPDATA.SizingPrefs.SizingColors(GlobalMod.sizingColorsEnum.sizingColorCSG))
            FRM_ButtonHolder.GradientButtonNormalDark = ControlPaint.Light(COMPDATA.SizingPrefs.SizingColors(GlobalMod.sizingColorsEnum.sizingColorCSG))
            FRM_ButtonHolder.GradientButtonNormalLight = ControlPaint.Light(COMPDATA.SizingPrefs.SizingColors(GlobalMod.sizingColorsEnum.sizingColorCSG))
        End If


        ' Called after the selection was cleared and counted above, and after
        ' SetupCostOptionButtons.
        Call SetButtonsSelected() 'to set the enabled property of buttons

        ' Repeats the top-left scroll after the button updates above.
        GRD_SizeCostAssignments.ScrollPosition = New Point(0, 0)

        Call PlaceSortIcon(False) 'show the sortcolumn arrow

        ' This applies only to compressors/fans and control valves, and only when the grid has
        ' exactly 3 rows. It hides every column from grdcolMaterialStart through
        ' grdcolMaintenanceStart along with the group button holder.
        If (ActiveSizeCostObjType = sizecostTypeEnum.sizecostPumps Or ActiveSizeCostObjType = sizecostTypeEnum.sizecostCVs) _
            AndAlso GRD_SizeCostAssignments.Rows = 3 Then 'status currently has no rows
            ' Rows 0 to 2 are headers, so Rows = 3 means no object row was written. RowNum again
            ' serves as a column index here.
            For RowNum = grdcolMaterialStart To grdcolMaintenanceStart
                GRD_SizeCostAssignments.ColHidden(RowNum) = True
            Next

            FRM_ButtonHolder.Visible = False
        End If
        ' Restores the default cursor once the grid is filled.
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Builds the three header rows for the active object type and, for pipes, pumps and control
    ''' valves, the group columns. Each group column stores in ColData the index of its group in
    ''' COMPDATA.WkspGroups, and each "Not in Group" column stores -1. Titles embed the label from
    ''' Optimization.GetSizingCostString, and four spaces are prefixed where a column matches the
    ''' current sortType.
    ''' </summary>
    Private Sub SetColumnHeaders()

        'this subroutine sets up the headers for the main flexgrid 
        Dim MergeRange As C1.Win.C1FlexGrid.CellRange 'used to merge columns
        Dim NumPumpMaintGroups As Integer
        Dim NumPumpInstGroups As Integer
        Dim NumPumpMatlGroups As Integer
        Dim NumSizeGroups As Integer
        Dim CursorCounter As Integer
        Dim GroupCursor As Integer
        Dim LastGroupCursor2 As Integer ' Material
        Dim LastGroupCursor As Integer ' Install
        Dim LastGroupCursor4 As Integer ' Maint
        Dim SizingCostString As String
        Dim OptCostGrpType As CGroup.grouptypeEnum

        SizingCostString = Optimization.GetSizingCostString(True)

        GRD_SizeCostAssignments.BringToFront()
        Select Case ActiveSizeCostObjType
            Case sizecostTypeEnum.sizecostPipes
                ' These counts set how far each header span reaches. They must equal the number of
                ' matching groups found in WkspGroups below, because the spans and the filled
                ' columns are computed separately.
                NumSizeGroups = Optimization.GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeCommonSize)
            Case sizecostTypeEnum.sizecostPumps
                NumPumpMatlGroups = Optimization.GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeMaxCostPumpMaterial)
                NumPumpInstGroups = Optimization.GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeMaxCostPumpInstall)
                NumPumpMaintGroups = Optimization.GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeMaxCostPumpMaint)
            Case sizecostTypeEnum.sizecostCVs
                NumPumpMatlGroups = Optimization.GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeMaxCostCVMaterial)
                NumPumpInstGroups = Optimization.GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeMaxCostCVInstall)
                NumPumpMaintGroups = Optimization.GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeMaxCostCVMaint)
            ' General junctions have no group columns, so only NumSizeGroups is zeroed; the pump
            ' counts keep their default of 0.
            Case Else
                NumSizeGroups = 0
        End Select

        With GRD_SizeCostAssignments
            Select Case ActiveSizeCostObjType
                Case sizecostTypeEnum.sizecostPipes

                    ' The object column is merged down rows 0 to 2, so its title fills the whole
                    ' header height.
                    .MergeCol(grdcolObjType) = True
                    MergeRange = GRD_SizeCostAssignments.GetCellRange(0, grdcolObjType, 2, grdcolObjType)
                    ' The four spaces are prefixed only when sorting by number, which shifts the
                    ' title right to leave room for the sort arrow.
                    MergeRange.Data = (If(sortType = sortTypeEnum.sortTypeNumber, "    ", "") + "Pipes")

                Case sizecostTypeEnum.sizecostPumps

                    .MergeCol(grdcolObjType) = True
                    MergeRange = GRD_SizeCostAssignments.GetCellRange(0, grdcolObjType, 2, grdcolObjType)
                    MergeRange.Data = (If(sortType = sortTypeEnum.sortTypeNumber, "    ", "") + "Comp./" & vbCrLf & "Fans")

                Case sizecostTypeEnum.sizecostCVs

                    .MergeCol(grdcolObjType) = True
                    MergeRange = GRD_SizeCostAssignments.GetCellRange(0, grdcolObjType, 2, grdcolObjType)
                    MergeRange.Data = (If(sortType = sortTypeEnum.sortTypeNumber, "    ", "") + "Control" & vbCrLf & If(sortType = sortTypeEnum.sortTypeNumber, "    ", "") + "Valves")

                Case sizecostTypeEnum.sizecostJcts

                    .MergeCol(grdcolObjType) = True
                    MergeRange = GRD_SizeCostAssignments.GetCellRange(0, grdcolObjType, 2, grdcolObjType)
                    ' For two-line titles, each line gets the same padding so both lines shift
                    ' equally.
                    MergeRange.Data = (If(sortType = sortTypeEnum.sortTypeNumber, "    ", "") + "General" & vbCrLf & If(sortType = sortTypeEnum.sortTypeNumber, "    ", "") + "Junctions")


                    ' Only general junctions get this second merged title column, padded when
                    ' sortType is sortTypeJctType.
                    .MergeCol(grdcolObjType + 1) = True
                    MergeRange = GRD_SizeCostAssignments.GetCellRange(0, grdcolObjType + 1, 2, grdcolObjType + 1)
                    MergeRange.Data = If(sortType = sortTypeEnum.sortTypeJctType, "    ", "") + "Junction" & vbCrLf & If(sortType = sortTypeEnum.sortTypeJctType, "    ", "") + "Type"


            End Select

            Select Case ActiveSizeCostObjType

                Case sizecostTypeEnum.sizecostPipes
                    .MergeRow(0) = True
                    ' For pipes, the options header has three levels. Row 0 spans all option
                    ' columns, row 1 splits them into an Automatically Size pair and a Do Not Size
                    ' pair, and row 2 names each column.
                    MergeRange = GRD_SizeCostAssignments.GetCellRange(0, grdcolSizeObject, 0, grdcolDontSizeNoCost)
                    MergeRange.Data = "Sizing and " & SizingCostString & " Options"

                    .MergeRow(1) = True
                    MergeRange = GRD_SizeCostAssignments.GetCellRange(1, grdcolSizeObject, 1, grdcolSizeObjIgnoreExisting)
                    MergeRange.Data = "Automatically Size"
                    .TextMatrix(2, grdcolSizeObject) = "Always" & vbCrLf & "Include in " & SizingCostString
                    .TextMatrix(2, grdcolSizeObjIgnoreExisting) = "Include in " & SizingCostString & vbCrLf & "if Size Changes"

                    .MergeRow(1) = True
                    MergeRange = GRD_SizeCostAssignments.GetCellRange(1, grdcolDontSizeIncCost, 1, grdcolDontSizeNoCost)
                    MergeRange.Data = "Do Not Size"
                    .TextMatrix(2, grdcolDontSizeIncCost) = "Include" & vbCrLf & "in " & SizingCostString
                    .TextMatrix(2, grdcolDontSizeNoCost) = "Do Not" & vbCrLf & "Include in " & SizingCostString

                Case Else
                    ' Other types get one merged title in row 0 and three option columns, each
                    ' merged down rows 1 and 2; grdcolSizeObjIgnoreExisting gets no caption here.
                    .MergeRow(0) = True
                    MergeRange = GRD_SizeCostAssignments.GetCellRange(0, grdcolSizeObject, 0, grdcolDontSizeNoCost)
                    MergeRange.Data = SizingCostString & " Options"


                    .MergeCol(grdcolSizeObject) = True
                    MergeRange = GRD_SizeCostAssignments.GetCellRange(1, grdcolSizeObject, 2, grdcolSizeObject)
                    MergeRange.Data = "Include in " & SizingCostString & vbCrLf & "Report and Sizing"


                    .MergeCol(grdcolDontSizeIncCost) = True
                    MergeRange = GRD_SizeCostAssignments.GetCellRange(1, grdcolDontSizeIncCost, 2, grdcolDontSizeIncCost)
                    MergeRange.Data = "Include in " & vbCrLf & SizingCostString & " Report Only"

                    .MergeCol(grdcolDontSizeNoCost) = True
                    MergeRange = GRD_SizeCostAssignments.GetCellRange(1, grdcolDontSizeNoCost, 2, grdcolDontSizeNoCost)
                    MergeRange.Data = "Do Not" & vbCrLf & "Include " & SizingCostString
            End Select

            'now deal with multiple grids
            Select Case ActiveSizeCostObjType
                Case sizecostTypeEnum.sizecostPipes


                    .MergeRow(0) = True
                    ' The span ends at the last common size group column. Example: with 3 groups
                    ' it ends at grdcolStartGroupNames + 2; with none it ends at
                    ' grdcolStartGroupNames - 1.
                    MergeRange = GRD_SizeCostAssignments.GetCellRange(0, grdcolIndidual, 0, grdcolStartGroupNames + NumSizeGroups - 1)
                    MergeRange.Data = "Pipe Grouping"

                    .MergeCol(grdcolIndidual) = True
                    MergeRange = GRD_SizeCostAssignments.GetCellRange(1, grdcolIndidual, 2, grdcolIndidual)
                    MergeRange.Data = If(sortType = sortTypeEnum.sortTypeNotInGroup, "    ", "") + "Not in" & vbCrLf & If(sortType = sortTypeEnum.sortTypeNotInGroup, "    ", "") + "Group"

                    ' -1 marks the column meaning no group and cannot clash with a group index,
                    ' since WkspGroups is walked from 1.
                    .ColData(grdcolIndidual) = -1 'not in groups  This was 0 but needs to be -1
                    If NumSizeGroups > 0 Then
                        .MergeRow(1) = True
                        MergeRange = GRD_SizeCostAssignments.GetCellRange(1, grdcolStartGroupNames, 1, grdcolStartGroupNames + NumSizeGroups - 1)
                        ' The padding applies only with exactly one group column and sortType
                        ' sortTypeAllGroupsExcludeNotInGroup, so it lands over that single column.
                        MergeRange.Data = (If(NumSizeGroups = 1 And sortType = sortTypeEnum.sortTypeAllGroupsExcludeNotInGroup, "    ", "") + "Common Size Groups")

                        'this code below moves sort arrow to 1st cmg if one
                        'collaps the colindex to insert groups back into order
                        Dim ColIndex As Integer = grdcolStartGroupNames - 1

                        ' ColIndex starts one before grdcolStartGroupNames and advances only on
                        ' common size groups, so group columns fill left to right in workspace
                        ' order. Example: if groups 2 and 5 are common size groups,
                        ' grdcolStartGroupNames gets ColData 2 and the next column gets ColData 5.
                        For CursorCounter = 1 To COMPDATA.WkspGroups.NumGroups
                            If COMPDATA.WkspGroups(CursorCounter).GroupType = CGroup.grouptypeEnum.grouptypeCommonSize Then
                                ColIndex = ColIndex + 1
                                .MergeCol(ColIndex) = True
                                ' A group name is padded only when its column is SortColumn under
                                ' sortTypeSingleGroup.
                                .TextMatrix(2, ColIndex) = (If(ColIndex = SortColumn And sortType = sortTypeEnum.sortTypeSingleGroup, "    ", "") + COMPDATA.WkspGroups(CursorCounter).GroupName) 'the cell alignments should be set correctly in form_load
                                .ColData(ColIndex) = CursorCounter
                            End If
                        Next CursorCounter
                    End If

                Case sizecostTypeEnum.sizecostPumps, sizecostTypeEnum.sizecostCVs 'CV-Added

                    .MergeRow(0) = True
                    ' The top title spans from the first material column to the last maintenance
                    ' group column.
                    MergeRange = GRD_SizeCostAssignments.GetCellRange(0, grdcolMaterialStart, 0, grdcolMaintenanceStart + NumPumpMaintGroups)
                    MergeRange.Data = "Maximum Cost Groups"

                    ' Cols is set to 7 plus the three group counts. Example: 2 material, 1
                    ' installation and 0 maintenance groups give 10 columns.
                    .Cols = 4 + NumPumpMatlGroups + NumPumpInstGroups + NumPumpMaintGroups + 3
                    .MergeRow(1) = True
                    MergeRange = GRD_SizeCostAssignments.GetCellRange(1, grdcolMaterialStart, 1, grdcolMaterialStart + NumPumpMatlGroups)
                    MergeRange.Data = "Material"

                    ' Each section's first column is its "Not in Group" column, marked with
                    ' ColData -1 like the pipe column.
                    .ColData(grdcolMaterialStart) = -1
                    .TextMatrix(2, grdcolMaterialStart) = "Not in Group"

                    If NumPumpMatlGroups > 0 Then 'set up the col to write the material group names
                        ' Group columns follow directly after the section's start column. Example:
                        ' with 2 material groups they are grdcolMaterialStart + 1 and + 2,
                        ' matching the row 1 span that ends at grdcolMaterialStart +
                        ' NumPumpMatlGroups.
                        LastGroupCursor2 = grdcolMaterialStart
                        'cell alignments set in form load
                        If ActiveSizeCostObjType = sizecostTypeEnum.sizecostPumps Then
                            ' The group type to match depends on whether pumps or control valves
                            ' are shown; the installation and maintenance sections repeat this
                            ' choice.
                            OptCostGrpType = CGroup.grouptypeEnum.grouptypeMaxCostPumpMaterial
                        ElseIf ActiveSizeCostObjType = sizecostTypeEnum.sizecostCVs Then 'CV-Added
                            OptCostGrpType = CGroup.grouptypeEnum.grouptypeMaxCostCVMaterial
                        End If
                        For GroupCursor = 1 To COMPDATA.WkspGroups.NumGroups
                            If COMPDATA.WkspGroups(GroupCursor).GroupType = OptCostGrpType Then
                                LastGroupCursor2 = LastGroupCursor2 + 1
                                .MergeCol(LastGroupCursor2) = True
                                .TextMatrix(2, LastGroupCursor2) = COMPDATA.WkspGroups(GroupCursor).GroupName
                                .ColData(LastGroupCursor2) = GroupCursor
                            End If
                        Next GroupCursor
                    End If

                    .MergeRow(1) = True
                    MergeRange = GRD_SizeCostAssignments.GetCellRange(1, grdcolInstallationStart, 1, grdcolInstallationStart + NumPumpInstGroups)
                    MergeRange.Data = "Installation"


                    .ColData(grdcolInstallationStart) = -1
                    .TextMatrix(2, grdcolInstallationStart) = "Not in Group"

                    If NumPumpInstGroups > 0 Then 'set up the col to write the install group names
                        ' Installation group columns are laid out the same way, starting right
                        ' after grdcolInstallationStart.
                        LastGroupCursor = grdcolInstallationStart
                        If ActiveSizeCostObjType = sizecostTypeEnum.sizecostPumps Then
                            OptCostGrpType = CGroup.grouptypeEnum.grouptypeMaxCostPumpInstall
                        ElseIf ActiveSizeCostObjType = sizecostTypeEnum.sizecostCVs Then 'CV-Added
                            OptCostGrpType = CGroup.grouptypeEnum.grouptypeMaxCostCVInstall
                        End If

                        For GroupCursor = 1 To COMPDATA.WkspGroups.NumGroups
                            If COMPDATA.WkspGroups(GroupCursor).GroupType = OptCostGrpType Then
                                LastGroupCursor = LastGroupCursor + 1
                                .MergeCol(LastGroupCursor) = True
                                .TextMatrix(2, LastGroupCursor) = COMPDATA.WkspGroups(GroupCursor).GroupName
                                .ColData(LastGroupCursor) = GroupCursor
                            End If
                        Next GroupCursor
                    End If

                    .MergeRow(1) = True
                    MergeRange = GRD_SizeCostAssignments.GetCellRange(1, grdcolMaintenanceStart, 1, grdcolMaintenanceStart + NumPumpMaintGroups)
                    MergeRange.Data = "Maintenance"


                    .ColData(grdcolMaintenanceStart) = -1
                    .TextMatrix(2, grdcolMaintenanceStart) = "Not in Group"

                    If NumPumpMaintGroups > 0 Then
                        LastGroupCursor4 = grdcolMaintenanceStart
                        For GroupCursor = 1 To COMPDATA.WkspGroups.NumGroups
                            ' Here the group type is chosen inside the loop, once per workspace
                            ' group, with the same result on every pass.
                            If ActiveSizeCostObjType = sizecostTypeEnum.sizecostPumps Then
                                OptCostGrpType = CGroup.grouptypeEnum.grouptypeMaxCostPumpMaint
                            ElseIf ActiveSizeCostObjType = sizecostTypeEnum.sizecostCVs Then 'CV-Added
                                OptCostGrpType = CGroup.grouptypeEnum.grouptypeMaxCostCVMaint
                            End If
                            If COMPDATA.WkspGroups(GroupCursor).GroupType = OptCostGrpType Then
                                LastGroupCursor4 = LastGroupCursor4 + 1
                                .MergeCol(LastGroupCursor4) = True
                                .TextMatrix(2, LastGroupCursor4) = COMPDATA.WkspGroups(GroupCursor).GroupName
                                .ColData(LastGroupCursor4) = GroupCursor
                            End If
                        Next GroupCursor
                    End If

            End Select
        End With
    End Sub

End Class
