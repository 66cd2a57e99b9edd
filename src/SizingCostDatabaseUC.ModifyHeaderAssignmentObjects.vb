' Builds the two header rows of the cost-database modify grid and appends one assignment-grid row
' for each listed object of the chosen kind: pipes, compressors/fans, valves or other junctions.
' Both routines read shared model state: PipeObj, JctObj, PipeSizeRange,
' OptimizationData.OptimizeLevel and CostSettings. The header routine also writes MultiplierUnits
' and ServiceDurationUnits, which other code in the class can read afterwards. Under the option
' set here, string equality tests in this file ignore case.
Option Compare Text

Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic

Partial Friend Class SizingCostDatabaseUC
    Inherits UserControl

#Region "Vars Needed By Extensded Classes, but Placed Here For Compatibility"

    'Form Level Variables for both the Modify and Assignment Grids
    'Form Level Variables needed by the DB and CDB Modify Grids

    'Form Level Variable needed by the DB and CDB Modify Grids
    ' Both lists loaded with DBs

#End Region

#Region "Controls"

#End Region

#Region "Common Database Forms Setup Routines"
    ''' <summary>
    ''' Rebuilds GRD_DBModify with two fixed header rows and one data row. The column count and
    ''' labels depend on objectType: 11 columns for pipes, 10 for compressors/fans and 9 for valves
    ''' and junctions. Group titles span several columns or both header rows through merged cell
    ''' ranges, and sub-labels go in row 1. Multiplier units come from the first pipe or first
    ''' matching junction, and service duration units come from CostSettings, with percent and years
    ''' as fallbacks.
    ''' </summary>
    Private Sub Setup_ModifyGrid_Header(objectType As dbObjectTypeEnum)

        Dim i As Integer
        Dim jct() As Integer
        Dim crg As C1.Win.C1FlexGrid.CellRange

        ' The junction list is picked by selectedTab, not by the objectType argument, so the
        ' jct(1) reads below use whichever junction type that tab selects; the pipes case leaves
        ' jct unfilled, and the pipes branch below does not read it.
        Select Case selectedTab
            Case dbObjectTypeEnum.dbPipes

            Case dbObjectTypeEnum.dbPumps
                ' FillJctArray fills jct with the matching junctions and returns their count in i;
                ' the header code below treats jct(1) as the first entry.
                FillJctArray(ObjSelectEnum.ObjSelectAll, jct, i, True, -1, CJunctionTypeEnum.jctypePump)
            Case dbObjectTypeEnum.dbCVs
                FillJctArray(ObjSelectEnum.ObjSelectAll, jct, i, True, -1, CJunctionTypeEnum.jctypeControlValve)
            Case dbObjectTypeEnum.dbJcts
                FillJctArray(ObjSelectEnum.ObjSelectAll, jct, i, True, -1, CJunctionTypeEnum.jctypeNone)
        End Select
        'This routine takes the database information from the common database area and transfers them
        'to the database modify grid so they can be modified.

        With GRD_DBModify
            'Clear the grid before starting
            .Visible = False 'this minimizes screen painting
            .Clear()
            .AllowDragging = AllowDraggingEnum.None
            .MergeCells = MergeSettings.flexMergeFixedOnly
            .HighLight = HighLightEnum.Never

            ' Row 0 holds the group titles, row 1 the sub-labels, and row 2 is the single
            ' non-fixed row.
            .Rows = 3   '2 row headers
            .FixedRows = 2
            .FixedCols = 1

            .InitRENVEVIAGrid(Name, True)

            If objectType = dbObjectTypeEnum.dbPipes Then   'Pipes tab
                .FixedCols -= 1 ' because the fixed column gets added again when grid initialized
                ' In the pipe layout, column 0 holds the group or pipe name, columns 1 and 6 the
                ' apply-to-group flags, columns 2 to 5 the four multipliers and columns 7 to 10
                ' the four service durations.
                .Cols = 11

                ' With merging limited to fixed cells, merging rows 0 and 1 and columns 0, 1 and 6
                ' lets those titles fill one tall cell, while the Multipliers and Service Duration
                ' titles spread across their four columns.
                .MergeRow(0) = True 'dominant group header
                .MergeRow(1) = True
                .MergeCol(0) = True 'dominant group header
                .MergeCol(1) = True     'sub group header
                .MergeCol(6) = True 'dominant group header

                crg = .GetCellRange(0, 0, 1, 0) 'fixed cols
                ' At level 2 the rows are individual pipes rather than common size groups, in line
                ' with the assignment grid, which adds no size-range rows at that level.
                If OptimizationData.OptimizeLevel = 2 Then
                    crg.Data = "Pipes"
                Else
                    crg.Data = "Common Size Groups"
                End If

                crg = .GetCellRange(0, 1, 1, 1) 'fixed cols
                crg.Data = "Apply" & Chr(13) & Chr(10) & "to" & Chr(13) & Chr(10) & "Group"

                crg = .GetCellRange(0, 2, 0, 5)
                ' The guard requires at least two elements so that PipeObj(1) exists.
                ' MultiplierUnits keeps its original casing while the header shows it lowercased,
                ' and it is left unchanged when the percent fallback is used.
                If PipeObj.Length > 1 Then
                    crg.Data = "Multipliers (" & PipeObj(1).CostMultUnits.ToLower & ")"
                    MultiplierUnits = PipeObj(1).CostMultUnits
                Else
                    crg.Data = "Multipliers (percent)"
                End If
                .TextMatrix(1, 2) = "Material"
                .TextMatrix(1, 3) = "Installation"
                .TextMatrix(1, 4) = "Maintenance"
                .TextMatrix(1, 5) = "Fittings/Losses"

                crg = .GetCellRange(0, 6, 1, 6) 'fixed cols
                crg.Data = "Apply" & Chr(13) & Chr(10) & "to" & Chr(13) & Chr(10) & "Group"

                crg = .GetCellRange(0, 7, 0, 10)
                ' ServiceDurationUnits is set on both paths, in lowercase, and falls back to years
                ' when CostSettings gives no units.
                If CostSettings.SystemLifeUnits IsNot Nothing Then
                    crg.Data = "Service Duration (" & CostSettings.SystemLifeUnits.ToLower & ")"
                    ServiceDurationUnits = CostSettings.SystemLifeUnits.ToLower
                Else
                    crg.Data = "Service Duration (years)"
                    ServiceDurationUnits = "years"
                End If
                .TextMatrix(1, 7) = "Full"
                .TextMatrix(1, 8) = "Partial"
                .TextMatrix(1, 9) = "Start"
                .TextMatrix(1, 10) = "End"

            ElseIf objectType = dbObjectTypeEnum.dbPumps Then
                ' In the compressor/fan layout, column 0 holds the name, columns 2 to 5 the
                ' multipliers including Operation, and columns 6 to 9 the service durations;
                ' column 1 gets no header text, and only row 0 and column 0 are merged.
                .Cols = 10

                .MergeRow(0) = True
                .MergeCol(0) = True

                crg = .GetCellRange(0, 0, 1, 0)
                crg.Data = "Compressors/Fans"

                crg = .GetCellRange(0, 2, 0, 5)
                ' jct(1) is the first junction found by FillJctArray above; when there is none,
                ' the title reads percent and MultiplierUnits keeps its previous value.
                If jct.Length > 1 Then
                    crg.Data = "Multipliers (" & JctObj(jct(1)).CostMultUnits.ToLower & ")"
                    MultiplierUnits = JctObj(jct(1)).CostMultUnits
                Else
                    crg.Data = "Multipliers (percent)"
                End If
                .TextMatrix(1, 2) = "Material"
                .TextMatrix(1, 3) = "Installation"
                .TextMatrix(1, 4) = "Maintenance"
                .TextMatrix(1, 5) = "Operation"

                crg = .GetCellRange(0, 6, 0, 9)
                If CostSettings.SystemLifeUnits IsNot Nothing Then
                    crg.Data = "Service Duration (" & CostSettings.SystemLifeUnits.ToLower & ")"
                    ServiceDurationUnits = CostSettings.SystemLifeUnits.ToLower
                Else
                    crg.Data = "Service Duration (years)"
                    ServiceDurationUnits = "years"
                End If

                .TextMatrix(1, 6) = "Full"
                .TextMatrix(1, 7) = "Partial"
                .TextMatrix(1, 8) = "Start"
                .TextMatrix(1, 9) = "End"

            ElseIf objectType = dbObjectTypeEnum.dbCVs OrElse objectType = dbObjectTypeEnum.dbJcts Then

                ' In the valve and junction layout, column 0 holds the name, column 1 the junction
                ' type (titled only for junctions), columns 2 to 4 three multipliers without
                ' Operation, and columns 5 to 8 the service durations.
                .Cols = 9

                .MergeRow(0) = True
                .MergeCol(0) = True
                .MergeCol(1) = True

                crg = .GetCellRange(0, 0, 1, 0)
                If objectType = dbObjectTypeEnum.dbCVs Then
                    crg.Data = "Valves"
                Else
                    crg.Data = "Junctions"
                End If

                ' For valves, column 1 has no title but is still merged as a column.
                If objectType = dbObjectTypeEnum.dbJcts Then
                    crg = .GetCellRange(0, 1, 1, 1)
                    crg.Data = "Junction Type"
                End If

                crg = .GetCellRange(0, 2, 0, 4)
                If jct.Length > 1 Then
                    crg.Data = "Multipliers (" & JctObj(jct(1)).CostMultUnits.ToLower & ")"
                    MultiplierUnits = JctObj(jct(1)).CostMultUnits
                Else
                    crg.Data = "Multipliers (percent)"
                End If
                .TextMatrix(1, 2) = "Material"
                .TextMatrix(1, 3) = "Installation"
                .TextMatrix(1, 4) = "Maintenance"

                crg = .GetCellRange(0, 5, 0, 8)
                If CostSettings.SystemLifeUnits IsNot Nothing Then
                    crg.Data = "Service Duration (" & CostSettings.SystemLifeUnits.ToLower & ")"
                    ServiceDurationUnits = CostSettings.SystemLifeUnits.ToLower
                Else
                    crg.Data = "Service Duration (years)"
                    ServiceDurationUnits = "years"
                End If

                If objectType = dbObjectTypeEnum.dbCVs Then
                    .TextMatrix(1, 5) = "Full"
                    .TextMatrix(1, 6) = "Partial"
                    .TextMatrix(1, 7) = "Start"
                    .TextMatrix(1, 8) = "End"
                Else
                    .TextMatrix(1, 5) = "Full"
                    .TextMatrix(1, 6) = "Partial"
                    .TextMatrix(1, 7) = "Start"
                    .TextMatrix(1, 8) = "End"
                End If

            End If
        End With
        ' Runs after the With block so that it styles the finished header for this objectType.
        BoldModifyGridHeader(objectType)

    End Sub


#Region "Common Setup of and Repopulate of the Assignment Grid By this Form"


    ''' <summary>
    ''' Appends one row per listed object to GRD_DBAssignments without clearing it, so the caller
    ''' must already have set up the headers. Each added row gets a checked radio button in column 2
    ''' and an unchecked one in column 3, then its cost-database check boxes through
    ''' LoadAssignGridCDBCheckBoxesByRow. Compressor/fan rows also get energy-database check boxes.
    ''' </summary>
    Private Sub Setup_AssignmentGrid_Objects(objectType As dbObjectTypeEnum, _
                                             CostDBs As List(Of String), EnergyDBs As List(Of String))

        Dim i As Integer = 0
        ' Sized MaxPipeIndex + 1 so that pipe indexes 1 to MaxPipeIndex can be used directly;
        ' every element starts as False.
        Dim pipeSkipped(MaxPipeIndex) As Boolean

        For Each skipped As Boolean In pipeSkipped
            skipped = False
        Next

        'Load of  various functions 
        With GRD_DBAssignments

            If objectType = dbObjectTypeEnum.dbPipes Then

                .AllowDragging = AllowDraggingEnum.None

                ' Size-range rows are added only when pipes are grouped (level other than 2) and
                ' ranges exist, and they come before the catch-all row and the pipe rows.
                If OptimizationData.OptimizeLevel <> 2 AndAlso PipeSizeRange IsNot Nothing Then
                    'Now Add the Range data
                    For Each xx As PipeSizeRangeData In PipeSizeRange
                        ' Ranges without a name get no row.
                        If xx.Name = "" Then
                            Continue For
                        End If
                        .AddItem("")
                        .InitCellDataStructForRow(.Rows - 1)
                        .TextMatrix(.Rows - 1, 0) = "  " & xx.Name
                        .RowData(.Rows - 1) = dbGRDAssignPipeRowTypeEnum.rowRangeSet
                        'rows from zero indexed header to current
                        CommonControls.SetGridRadioButtonState(GRD_DBAssignments, C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked, .Rows - 1, 2)
                        CommonControls.SetGridRadioButtonState(GRD_DBAssignments, C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexUnchecked, .Rows - 1, 3)
                        ' The first argument comes from the row count, not from a pipe index: if
                        ' the grid holds two rows when the first range row is added, that row is
                        ' row 2 and passes 1, and the next range row passes 2. The final argument
                        ' is True here and False for every other row in this routine.
                        LoadAssignGridCDBCheckBoxesByRow(.Rows - 2, .Rows - 1, False, True)
                    Next xx
                End If
                'You should have at least one
                Dim ViableCandidatesExist As Boolean = False
                ' Looks for the first pipe that the row loop below would list, using the same flag
                ' test: at level 2 any flag at or above CandidatePlus counts, and otherwise only
                ' CandidatePlus itself.
                For i = 1 To MaxPipeIndex
                    If pipeSkipped(i) Then Continue For
                    If OptimizationData.OptimizeLevel = 2 Then
                        If PipeObj(i).OptimizeFlag >= optlevelEnum.optlevelCandidatePlus Then
                            ViableCandidatesExist = True : Exit For
                        End If
                    Else
                        If PipeObj(i).OptimizeFlag = optlevelEnum.optlevelCandidatePlus Then
                            ViableCandidatesExist = True : Exit For
                        End If
                    End If
                Next i

                If ViableCandidatesExist Then
                    ' The catch-all row appears only when grouping is in use and at least one pipe
                    ' qualifies; when no pipe qualifies, neither it nor any pipe row is added.
                    If OptimizationData.OptimizeLevel <> 2 Then
                        'if there are no pipes have been assigned to any Common Size Group
                        .AddItem("")
                        .InitCellDataStructForRow(.Rows - 1)
                        .Cell(CellPropertySettings.flexcpText, .Rows - 1, 0) = "No Candidate Set Assigned"
                        .RowData(.Rows - 1) = dbGRDAssignPipeRowTypeEnum.rowNotInGroup
                    End If

                    For i = 1 To MaxPipeIndex

                        If pipeSkipped(i) Then Continue For

                        'Only show candidate sets or candidate plus sets
                        If OptimizationData.OptimizeLevel = 2 Then
                            If PipeObj(i).OptimizeFlag < optlevelEnum.optlevelCandidatePlus Then
                                Continue For
                            End If
                        Else
                            If PipeObj(i).OptimizeFlag <> optlevelEnum.optlevelCandidatePlus Then
                                Continue For
                            End If
                        End If

                        .AddItem("")
                        .InitCellDataStructForRow(.Rows - 1)
                        .TextMatrix(.Rows - 1, 0) = "  " & PipeObj(i).NumberAndName(True, 1, True)

                        .RowData(.Rows - 1) = dbGRDAssignPipeRowTypeEnum.rowPipe
                        'Save the pipe index for easy lookup
                        CommonControls.SetGridCellDataInteger(GRD_DBAssignments, i, .Rows - 1, 0)
                        CommonControls.SetGridRadioButtonState(GRD_DBAssignments, C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked, .Rows - 1, 2)
                        CommonControls.SetGridRadioButtonState(GRD_DBAssignments, C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexUnchecked, .Rows - 1, 3)

                        ' Here the first argument is the pipe index itself, unlike the range rows
                        ' above.
                        LoadAssignGridCDBCheckBoxesByRow(i, .Rows - 1, False, False)

                    Next i
                End If

                'setup the groups
                .OutlineCol = 0 'collapse pipes into approp group
                ' Outline symbols in column 0 let the user collapse and expand rows.
                .OutlineBar = OutlineBarSettings.flexOutlineBarSymbols

            ElseIf objectType = dbObjectTypeEnum.dbPumps Then

                Dim jp(MaxJctIndex) As Integer
                Dim jpi As Integer
                Dim ii As Integer
                ' FillJctArray returns the pump junction indexes in jp(1) to jp(jpi); jp is sized
                ' to hold every junction index.
                FillJctArray(ObjSelectEnum.ObjSelectAll, jp, jpi, True, -1, CJunctionTypeEnum.jctypePump)
                For ii = 1 To jpi
                    ' A pump gets no row if its junction-type flag is DependentDesignCase or its
                    ' own optimization level is None.
                    If JctObj(jp(ii)).SpecificJunctionType.optimizeflag = optlevelEnum.optlevelDependentDesignCase Then Continue For
                    If JctObj(jp(ii)).JctOptimizationLevel = optlevelEnum.optlevelNone Then Continue For
                    .AddItem("")
                    .InitCellDataStructForRow(.Rows - 1)
                    .TextMatrix(.Rows - 1, 0) = JctObj(jp(ii)).NumberAndName(True, 1, True)

                    CommonControls.SetGridRadioButtonState(GRD_DBAssignments, C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked, .Rows - 1, 2)
                    CommonControls.SetGridRadioButtonState(GRD_DBAssignments, C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexUnchecked, .Rows - 1, 3)

                    LoadAssignGridCDBCheckBoxesByRow(jp(ii), .Rows - 1, False, False)
                    ' Within this routine, only compressor/fan rows also load energy-database
                    ' check boxes.
                    LoadAssignGridEDBCheckBoxesByRow(jp(ii), .Rows - 1, False)

                Next ii

            ElseIf objectType = dbObjectTypeEnum.dbCVs Then
                Dim prv(MaxJctIndex) As Integer
                Dim prvi As Integer
                Dim k As Integer
                ' Control valves are selected like pumps and filtered by the same two tests, but
                ' they get no energy-database check boxes and no RowData.
                FillJctArray(ObjSelectEnum.ObjSelectAll, prv, prvi, True, -1, CJunctionTypeEnum.jctypeControlValve)

                For k = 1 To prvi

                    If JctObj(prv(k)).SpecificJunctionType.optimizeflag = optlevelEnum.optlevelDependentDesignCase Then Continue For

                    If JctObj(prv(k)).JctOptimizationLevel = optlevelEnum.optlevelNone Then Continue For
                    .AddItem("")
                    .InitCellDataStructForRow(.Rows - 1)
                    .TextMatrix(.Rows - 1, 0) = JctObj(prv(k)).NumberAndName(True, 1, True)

                    CommonControls.SetGridRadioButtonState(GRD_DBAssignments, C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked, .Rows - 1, 2)
                    CommonControls.SetGridRadioButtonState(GRD_DBAssignments, C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexUnchecked, .Rows - 1, 3)

                    LoadAssignGridCDBCheckBoxesByRow(prv(k), .Rows - 1, False, False)
                Next k

            ElseIf objectType = dbObjectTypeEnum.dbJcts Then
                'Load a jct array to sort by name
                Dim jj(MaxJctIndex) As Integer
                Dim jji As Integer
                Dim iii As Integer
                FillJctArray(ObjSelectEnum.ObjSelectAll, jj, jji, True, -1, CJunctionTypeEnum.jctypeNone)

                For iii = 1 To jji
                    If JctObj(jj(iii)).SpecificJunctionType.optimizeflag = optlevelEnum.optlevelDependentDesignCase Then Continue For

                    ' Pumps, control valves, PRVs and PSVs get no row here, so this branch lists
                    ' only the remaining junction types.
                    Select Case JctObj(jj(iii)).JctType
                        Case CJunctionTypeEnum.jctypePump, CJunctionTypeEnum.jctypeControlValve, CJunctionTypeEnum.jctypePRV, CJunctionTypeEnum.jctypePSV
                            Continue For
                        Case Else

                            If JctObj(jj(iii)).JctOptimizationLevel = optlevelEnum.optlevelNone Then Continue For
                            .AddItem("")
                            .InitCellDataStructForRow(.Rows - 1)

                            .TextMatrix(.Rows - 1, 0) = JctObj(jj(iii)).NumberAndName(True, 1, True)
                            ' Column 1 holds the junction type text shown under the Junction Type
                            ' header.
                            .TextMatrix(.Rows - 1, 1) = JunctionTypeText(JctObj(jj(iii)).JctType)

                            CommonControls.SetGridRadioButtonState(GRD_DBAssignments, C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked, .Rows - 1, 2)
                            CommonControls.SetGridRadioButtonState(GRD_DBAssignments, C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexUnchecked, .Rows - 1, 3)

                            ' RowData stores iii, the position in the jj list rather than the
                            ' junction index; jj(iii) gives back the junction.
                            .RowData(.Rows - 1) = iii

                            LoadAssignGridCDBCheckBoxesByRow(jj(iii), .Rows - 1, False, False)

                    End Select

                Next iii 'for each junction

            End If

            'Lines at the horz just makes the grid easier to use
            .GridLines = GridStyleSettings.flexGridFlatHorz

        End With

    End Sub


#End Region

#End Region

End Class
