' Builds the multi-scenario cost summary shown in FORMOutput.GRD_CostReport. It first fixes which
' cost types are tallied: the four monetary types, or the single engineering objective type. It
' then links each configured report column to a parameter id and walks every output scenario's
' pipes and junctions in its results file. Per-object costs are summed into matrix Z, whose rows
' come in blocks of MSOutputNumScenarios (scenario totals, pipes, added losses, then one block per
' non-optimizable junction type) and whose columns follow the considered cost-type list. A second
' pass turns each populated row into tab-separated grid text in the user's cost units and writes
' the column headings. It reads the MSOutput* scenario arrays, ScenarioMgr and OutputData, so
' these must already describe the current multi-scenario output.
Option Compare Text
Option Strict Off
Option Explicit On

Imports System.Math
Imports MatLibArrow8V
Imports EGIS.ShapeFileLib
Imports C1.Win.C1FlexGrid.Classic
Imports C1.Win.C1FlexGrid

Partial Module SolveMod

    '************************************************************************************
    '*  Dim structures and variables needed for report generation
    '************************************************************************************

    '************************************************************************************

    Private Sub DispCostReportSummaryMultiScenario()

        '*******************************************************************************
        '*  This sub displays the cost summary totals for a multi-scenario run.

        Dim LocOfJCostInList() As optobjCostTypeEnum
        Dim GridColJCostParam() As Integer
        Dim DispColHeadingPos() As Integer
        Dim Z As Single(,)
        Dim LocOfJCostInConsideredList() As optobjCostTypeEnum
        Dim ReportHeader1Part1 As String
        Dim GridRow As Integer
        Dim DoGroupPipeCosts As Boolean
        Dim ZeroCostRow As Boolean
        Dim HighlightOpt As Boolean
        Dim ColPtr As Integer
        Dim k As Integer
        Dim sFormat As String
        Dim NumDecPlaces As Integer
        Dim jcttypeindex As Integer
        Dim LocOfJunctions() As Integer
        Dim JctTypeNames() As String
        Dim lstPtr(29) As Integer
        Dim CostDataType As Optimization.optobjCategoryEnum
        Dim CostType As optobjCostTypeEnum
        Dim RowPtr As Integer
        Dim j As Integer
        Dim NumCostReportParamsUsed As Integer
        Dim NumConsideredCostTypes As Integer
        Dim NumNonOptimizableJctTypes As Integer
        Dim FirstJctGroup As Integer
        Dim ObjIndex As Integer
        Dim RowOfScen() As Integer
        Dim itemtext() As String
        Dim RowScenIndex() As Integer
        Dim objcategory() As Integer
        Dim jctid As Integer
        Dim color As Color
        Dim i As Integer
        Dim ScenPtr As Integer
        Dim ReportHeader1Part2 As String
        Dim GroupPtr As Integer
        Dim ShowOnlyOptRows As Boolean
        Dim ShowSubtotalsOnly As Boolean
        Dim UserCostUnits As String
        Dim cost As Single
        Dim CostInXUnits As Single
        Dim ScenName As String
        Dim ReportText As String
        Dim TotalCost As Single
        Dim NumGridRows As Integer
        Dim TransFileIndex As Integer
        Dim UnitDisplayStyle As unitstyleEnum

        ' With no cost or sizing level, or with no output scenarios, the grid is emptied down to
        ' its header row and everything else is skipped.
        If CostOrSizingLevel() = optlevelEnum.optlevelNone Or MSOutputNumScenarios = 0 Then
            With FORMOutput.GRD_CostReport
                .Clear()
                .Rows = 1
                .Col = 1
            End With
            GoTo CleanUp
        End If

        ShowOnlyOptRows = OutputData.ShowOptOnly
        HighlightOpt = OutputData.HighlightOpt
        ZeroCostRow = OutputData.DontShowZeroCost
        DoGroupPipeCosts = OutputData.GroupPipeCosts
        ShowSubtotalsOnly = OutputData.ShowSubTotalsOnly
        UnitDisplayStyle = OutputData.UnitStyle
        ' Decimal places for every cost cell come from the subtotal setting and are turned once
        ' into the format string passed to FormatCostValue.
        NumDecPlaces = OutputData.SubtotalNumDecimal
        sFormat = BuildFormatString(NumDecPlaces)

        'blank string to pump up the Item name with blanks (bug #138)
        Dim ItemName As String
        ' Five spaces are prefixed to every row label added to the grid.
        ItemName = "".PadLeft(5)

        '=============================================

        If IsAutomatedSizingUsedAny() Then
            CostDataType = OptimizationData.ObjectiveCategory
            CostType = OptimizationData.ObjectiveCostType(1)
        Else
            CostDataType = CostSettings.CostDataType
            CostType = CostSettings.CostType(1)
        End If

        '=============================================

        Select Case CostDataType
            ' Monetary runs track four cost types, and each Z column j holds the type stored at
            ' LocOfJCostInConsideredList(j).
            Case optobjCategoryEnum.optobjCatMonetary
                'display all costs (4 monetary types + TCO) per scenario
                NumConsideredCostTypes = 4
                ReDim LocOfJCostInConsideredList(NumConsideredCostTypes)
                ' Positions 1 to 3 get the ids 1, 2 and 3, and the last position gets the
                ' operation type. The literal ids later passed to GetLocInIntegerArray (1, 2, 3,
                ' 9) must match these stored values.
                For j = 1 To NumConsideredCostTypes - 1
                    LocOfJCostInConsideredList(j) = 1 + j - 1
                Next j
                LocOfJCostInConsideredList(NumConsideredCostTypes) = optobjCostTypeEnum.optobjCostTypeOperation

            ' Engineering runs tally only the single objective cost type, so Z has one cost
            ' column.
            Case optobjCategoryEnum.optobjCatEngineering
                NumConsideredCostTypes = 1
                ReDim LocOfJCostInConsideredList(NumConsideredCostTypes)
                LocOfJCostInConsideredList(NumConsideredCostTypes) = CostType
        End Select
        ' Each report column j (1-based) gets a parameter id, the cost type it shows, and the Z
        ' column holding that type. A Z column of 0 means the type is not tallied, and the cell
        ' then shows zero.
        NumCostReportParamsUsed = OutputData.NumCostReportParamsUsed
        ReDim GridColJCostParam(NumCostReportParamsUsed)
        ReDim LocOfJCostInList(NumCostReportParamsUsed)
        ReDim DispColHeadingPos(NumCostReportParamsUsed)

        ' If the stored user cost units are not known, they are reset and re-read before any
        ' values are converted.
        UserCostUnits = CostSettings.UserCostUnits
        If Not UnitsExist(UserCostUnits) Then
            SetUserCostReportUnits()
            UserCostUnits = CostSettings.UserCostUnits
        End If

        ' GridColumn is written back so the display-order entries record which grid column each
        ' parameter lands in.
        For j = 1 To NumCostReportParamsUsed
            GridColJCostParam(j) = OutputData.DisplayOrderCostReport(j).ParamID
            OutputData.DisplayOrderCostReport(j).GridColumn = j
            Select Case GridColJCostParam(j)
                ' Ids 10, 11, 13 and 15 are the single monetary types; ids 20 to 23 are the
                ' engineering measures. The Z column is found by searching the considered list for
                ' the matching type id.
                Case 10
                    LocOfJCostInList(j) = optobjCostTypeEnum.optobjCostTypeMaterial
                    DispColHeadingPos(j) = GetLocInIntegerArray(LocOfJCostInConsideredList, NumConsideredCostTypes, 1)
                Case 11
                    LocOfJCostInList(j) = optobjCostTypeEnum.optobjCostTypeInstallation
                    DispColHeadingPos(j) = GetLocInIntegerArray(LocOfJCostInConsideredList, NumConsideredCostTypes, 2)
                Case 13
                    LocOfJCostInList(j) = optobjCostTypeEnum.optobjCostTypeMaintenance
                    DispColHeadingPos(j) = GetLocInIntegerArray(LocOfJCostInConsideredList, NumConsideredCostTypes, 3)
                Case 15
                    LocOfJCostInList(j) = optobjCostTypeEnum.optobjCostTypeOperation
                    DispColHeadingPos(j) = GetLocInIntegerArray(LocOfJCostInConsideredList, NumConsideredCostTypes, 9)
                Case 20
                    LocOfJCostInList(j) = optobjCostTypeEnum.optobjCostTypeFlowVolume
                    DispColHeadingPos(j) = GetLocInIntegerArray(LocOfJCostInConsideredList, NumConsideredCostTypes, 11)
                Case 21
                    LocOfJCostInList(j) = optobjCostTypeEnum.optobjCostTypeInnerSurface
                    DispColHeadingPos(j) = GetLocInIntegerArray(LocOfJCostInConsideredList, NumConsideredCostTypes, 12)
                Case 22
                    LocOfJCostInList(j) = optobjCostTypeEnum.optobjCostTypePipeWeight
                    DispColHeadingPos(j) = GetLocInIntegerArray(LocOfJCostInConsideredList, NumConsideredCostTypes, 13)
                Case 23
                    LocOfJCostInList(j) = optobjCostTypeEnum.optobjCostTypePipeFluidWeight
                    DispColHeadingPos(j) = GetLocInIntegerArray(LocOfJCostInConsideredList, NumConsideredCostTypes, 14)
                ' Other ids (the Type and Name columns 1 and 2, and the subtotal columns 12, 16
                ' and 17) have no single cost type; the subtotals are summed later from several Z
                ' columns.
                Case Else
                    LocOfJCostInList(j) = 0
                    DispColHeadingPos(j) = 0
            End Select
        Next j

        ' Gets the junction types that get their own rows, with display names and each type's
        ' junction type index.
        Call FillJctTypeArray(NumNonOptimizableJctTypes, JctTypeNames, LocOfJunctions, False, True, True)

        ' lstPtr reverses that mapping, from junction type index to block number
        ' 1..NumNonOptimizableJctTypes, so each junction can find its row. Its fixed bound of 29
        ' caps the type index.
        For j = 1 To NumNonOptimizableJctTypes
            lstPtr(LocOfJunctions(j)) = j
        Next j

        ' Blocks 1 to 3 are totals, pipes and losses, so junction blocks start after block 3.
        FirstJctGroup = 3
        ' Example: 2 scenarios and 2 junction types give 2*(3+2)=10 rows. Rows 1-2 are totals, 3-4
        ' pipes, 5-6 losses, 7-8 the first junction type and 9-10 the second. Scenario i of block
        ' g sits at row (g-1)*N+i.
        NumGridRows = MSOutputNumScenarios * (FirstJctGroup + NumNonOptimizableJctTypes)

        ReDim Z(NumGridRows, NumConsideredCostTypes)
        ReDim RowOfScen(NumGridRows)
        ReDim itemtext(NumGridRows)
        ReDim objcategory(NumGridRows)
        ReDim RowScenIndex(NumGridRows)

        ' objcategory records each row's block number; it changes every MSOutputNumScenarios rows
        ' and is used below to draw group separators.
        GroupPtr = 0
        For j = 1 To NumGridRows
            If (j - 1) Mod MSOutputNumScenarios = 0 Then GroupPtr += 1
            objcategory(j) = GroupPtr
        Next j

        ' Each pass fills the labels, scenario index and totals for one output scenario. Rows
        ' whose RowOfScen count stays zero are never shown.
        For i = 1 To MSOutputNumScenarios
            RowPtr = i

            If ScenarioMgr.MSOutputNameFormat = CScenarioManager.outscenNameEnum.outscenNameShort Then
                ScenName = ScenarioMgr.Scenario(MSOutputScenarioIndex(i)).Name
            Else 'full path
                ScenName = ScenarioMgr.Scenario(MSOutputScenarioIndex(i)).FullPath
            End If

            ' Label rows for every block are set even when the scenario has no results file; such
            ' rows are later dropped if nothing counted them.
            itemtext(RowPtr) = LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Total", "", "", "", "") + " - " + ScenName
            itemtext(MSOutputNumScenarios + i) = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Pipes", "", "", "", "") + " - " + ScenName
            itemtext(2 * MSOutputNumScenarios + i) = LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Losses", "", "", "", "") + " - " + ScenName
            For j = 1 To NumNonOptimizableJctTypes
                itemtext((FirstJctGroup + j - 1) * MSOutputNumScenarios + i) = JctTypeNames(j) + " - " + ScenName
            Next j

            ' A total row is always counted once, so it is displayed even with no objects, unless
            ' zero-cost rows are hidden.
            RowOfScen(RowPtr) = 1
            RowScenIndex(RowPtr) = i
            RowScenIndex(MSOutputNumScenarios + i) = i
            RowScenIndex(2 * MSOutputNumScenarios + i) = i
            For j = 1 To NumNonOptimizableJctTypes
                RowScenIndex((FirstJctGroup + j - 1) * MSOutputNumScenarios + i) = i
            Next j

            ' A scenario without a valid results file keeps all-zero costs; only its total row can
            ' appear.
            TransFileIndex = MSOutputTransFileIndex(i)
            If TransFileIndex <= 0 Then GoTo NextScen
            If MSOutputTransFile(TransFileIndex) Is Nothing Then GoTo NextScen

            ScenPtr = MSOutputScenarioIndex(i)

            ' RowPtr now points at this scenario's pipe row. The losses row is
            ' MSOutputNumScenarios further on, in block 3.
            RowPtr = MSOutputNumScenarios + i
            For k = 1 To ScenarioMgr.Scenario(ScenPtr).NumScenarioPipesTotal
                ' Entries from the scenario's pipe list are zero-based, so k-1 is passed. Field 1
                ' is the tag, converted to an integer for the results lookup.
                jctid = CInteger(ScenarioMgr.Scenario(ScenPtr).GetPipeTagAndNameFromList(k - 1, 1), False)
                ObjIndex = MSOutputTransFile(TransFileIndex).GetObjIndexFromTag(TransObjTypeEnum.TransObjTypePipe, jctid, k)
                ' Pipes the results file does not contain (index zero or less) add nothing, and no
                ' row count is raised for them.
                If ObjIndex <= 0 Then GoTo NextPipe
                ' Each found pipe counts toward both its pipe row and its losses row, so both rows
                ' show once the scenario has any pipe.
                RowOfScen(RowPtr) = RowOfScen(RowPtr) + 1
                RowOfScen(MSOutputNumScenarios + RowPtr) = RowOfScen(MSOutputNumScenarios + RowPtr) + 1
                For j = 1 To NumConsideredCostTypes
                    ' The same pipe gives two costs: its own under the pipe object type, and its
                    ' added-loss cost under objtypeAddLoss. Each goes to its own block and also to
                    ' the scenario total row i.
                    cost = GetObjCostValue(TransFileIndex, objtypesEnum.objtypePipe, ObjIndex, LocOfJCostInConsideredList(j), objtypesEnum.objtypePipe)
                    '2 subtotals for each pipe:
                    Z(RowPtr, j) = Z(RowPtr, j) + cost
                    Z(i, j) = Z(i, j) + cost
                    '...........................
                    cost = GetObjCostValue(TransFileIndex, objtypesEnum.objtypePipe, ObjIndex, LocOfJCostInConsideredList(j), objtypesEnum.objtypeAddLoss)
                    Z(MSOutputNumScenarios + RowPtr, j) = Z(MSOutputNumScenarios + RowPtr, j) + cost
                    Z(i, j) = Z(i, j) + cost
                Next j
NextPipe:
            Next k
            For k = 1 To ScenarioMgr.Scenario(ScenPtr).NumScenarioJctsTotal
                jctid = CInteger(ScenarioMgr.Scenario(ScenPtr).GetJctTagAndNameFromList(k - 1, 1), False)
                ' Field 3 of the junction list entry is the junction type index, used through
                ' lstPtr to pick the junction block row.
                jcttypeindex = CInteger(ScenarioMgr.Scenario(ScenPtr).GetJctTagAndNameFromList(k - 1, 3), False)
                ObjIndex = MSOutputTransFile(TransFileIndex).GetObjIndexFromTag(TransObjTypeEnum.TransObjTypeJct, jctid, k)
                If ObjIndex <= 0 Then GoTo NextJct
                ' Example: with N=2 scenarios, scenario 2 and a junction whose type maps to block
                ' 1 gives (3+1-1)*2+2 = row 8.
                RowPtr = (FirstJctGroup + lstPtr(jcttypeindex) - 1) * MSOutputNumScenarios + i
                RowOfScen(RowPtr) = RowOfScen(RowPtr) + 1
                For j = 1 To NumConsideredCostTypes
                    ' Junction costs go to their type's row and also to the scenario total, so the
                    ' total row equals pipes + losses + junctions for each cost column.
                    cost = GetObjCostValue(TransFileIndex, objtypesEnum.objtypeJct, ObjIndex, LocOfJCostInConsideredList(j), objtypesEnum.objtypePipe)
                    Z(RowPtr, j) = Z(RowPtr, j) + cost
                    Z(i, j) = Z(i, j) + cost
                Next j
NextJct:
            Next k
NextScen:
        Next i

        With FORMOutput.GRD_CostReport

            ' Hiding the grid while it is rebuilt avoids repainting after every row.
            .Visible = False
            .Clear()
            .Rows = 1
            GridRow = 1
            .FixedCols = 1
            ' One fixed label column plus one column per report parameter; GridRow (1) also serves
            ' as the offset of the first data column.
            .Cols = NumCostReportParamsUsed + GridRow
            ' GroupPtr now tracks the block of the last row added, starting at 0 so the first
            ' shown row opens a new group.
            GroupPtr = 0
            .InitRENVEVIAGrid(FORMOutput.Name, True)

            ' Cells are built as one tab-separated string, whose fields are split into columns by
            ' AddItem.
            For j = 1 To NumGridRows
                If RowOfScen(j) <= 0 Then GoTo NextRow
                ReportText = itemtext(j)
                ' TotalCost sums the unconverted dollar values of every cost column and only
                ' decides whether the row counts as zero-cost.
                TotalCost = 0.0!
                For ColPtr = 1 To NumCostReportParamsUsed
                    cost = 0.0!
                    Select Case GridColJCostParam(ColPtr)
                        ' Type and Name columns get an empty field to keep later cells aligned.
                        Case 1, 2
                            ReportText = ReportText + ControlChars.Tab
                            GoTo NextCol
                        ' The non-recurring subtotal adds the Z columns for ids 1 and 2; a type
                        ' that is not tallied adds nothing. Monetary costs are held in US dollars
                        ' and multiplied by the factor for the user's units.
                        Case 12
                            k = GetLocInIntegerArray(LocOfJCostInConsideredList, NumConsideredCostTypes, 1)
                            If k > 0 Then cost = cost + Z(j, k)
                            k = GetLocInIntegerArray(LocOfJCostInConsideredList, NumConsideredCostTypes, 2)
                            If k > 0 Then cost = cost + Z(j, k)
                            CostInXUnits = Convert_From_USDollars(UserCostUnits) * cost
                            ReportText = ReportText + ControlChars.Tab + FormatCostValue(CostInXUnits, UnitDisplayStyle, -1, sFormat)
                            TotalCost = TotalCost + cost
                        ' The recurring subtotal adds the Z columns for ids 3 and 9.
                        Case 16
                            k = GetLocInIntegerArray(LocOfJCostInConsideredList, NumConsideredCostTypes, 3)
                            If k > 0 Then cost = cost + Z(j, k)
                            k = GetLocInIntegerArray(LocOfJCostInConsideredList, NumConsideredCostTypes, 9)
                            If k > 0 Then cost = cost + Z(j, k)
                            CostInXUnits = Convert_From_USDollars(UserCostUnits) * cost
                            ReportText = ReportText + ControlChars.Tab + FormatCostValue(CostInXUnits, UnitDisplayStyle, -1, sFormat)
                            TotalCost = TotalCost + cost
                        ' The grand total adds all four monetary ids 1, 2, 3 and 9.
                        Case 17
                            k = GetLocInIntegerArray(LocOfJCostInConsideredList, NumConsideredCostTypes, 1)
                            If k > 0 Then cost = cost + Z(j, k)
                            k = GetLocInIntegerArray(LocOfJCostInConsideredList, NumConsideredCostTypes, 2)
                            If k > 0 Then cost = cost + Z(j, k)
                            k = GetLocInIntegerArray(LocOfJCostInConsideredList, NumConsideredCostTypes, 3)
                            If k > 0 Then cost = cost + Z(j, k)
                            k = GetLocInIntegerArray(LocOfJCostInConsideredList, NumConsideredCostTypes, 9)
                            If k > 0 Then cost = cost + Z(j, k)
                            CostInXUnits = Convert_From_USDollars(UserCostUnits) * cost
                            ReportText = ReportText + ControlChars.Tab + FormatCostValue(CostInXUnits, UnitDisplayStyle, -1, sFormat)
                            TotalCost = TotalCost + cost
                        ' Single monetary columns read the Z column found earlier for that
                        ' parameter.
                        Case 10, 11, 13, 15
                            k = DispColHeadingPos(ColPtr)
                            If k > 0 Then cost = cost + Z(j, k)
                            CostInXUnits = Convert_From_USDollars(UserCostUnits) * cost
                            ReportText = ReportText + ControlChars.Tab + FormatCostValue(CostInXUnits, UnitDisplayStyle, -1, sFormat)
                            TotalCost = TotalCost + cost
                        Case 20, 21, 22, 23
                            k = DispColHeadingPos(ColPtr)
                            If k > 0 Then cost = cost + Z(j, k)
                            ' Engineering values are converted by ConvertEngCostValue according to
                            ' their measure type, not by the dollar factor.
                            CostInXUnits = ConvertEngCostValue(LocOfJCostInList(ColPtr), cost, UserCostUnits)
                            ReportText = ReportText + ControlChars.Tab + FormatCostValue(CostInXUnits, UnitDisplayStyle, -1, sFormat)
                            TotalCost = TotalCost + cost
                    End Select
                    '...........................................
NextCol:
                Next ColPtr
                ' A row is dropped only when zero-cost rows are suppressed and its summed costs
                ' are not positive.
                If TotalCost > 0.0! Or Not ZeroCostRow Then
                    .AddItem(ItemName + ReportText)
                    ' The new row's cell data must be set up right after AddItem, before its
                    ' colors or flags are changed.
                    .InitCellDataStructForRow(.Rows - 1) 'initialze various cell data for new row

                    ' Rows take the color of their scenario, so a scenario keeps one color across
                    ' every block.
                    color = MSOutputScenarioColor(RowScenIndex(j))
                    Call SetGridCellColor(FORMOutput.GRD_CostReport, color, .Rows - 1, 1, .Rows - 1, .Cols - 1)

                    ' Add one totals row
                    If objcategory(j) <> GroupPtr Then
                        ' The first shown row of each new block becomes an outline subtotal row
                        ' with a top border, which separates the blocks visually.
                        .OutlineCol = 0
                        .OutlineBar = C1.Win.C1FlexGrid.Classic.OutlineBarSettings.flexOutlineBarSimple
                        .IsSubtotal(.Rows - 1) = True
                        .Row = .Rows - 1
                        .RowSel = .Rows - 1
                        .Col = 0
                        .ColSel = .Cols - 1
                        .DrawTopBorder(.Rows - 1, 0, .Rows - 1, .Cols - 1, 1)
                    Else
                        .IsSubtotal(.Rows - 1) = False
                    End If
                    ' Updated only for shown rows, so a block whose first rows are hidden still
                    ' gets a separator on its first shown row.
                    GroupPtr = objcategory(j)
                End If
NextRow:
            Next j
        End With

        With FORMOutput.GRD_CostReport

            ' The corner cell shows the cost units, with the unit-style text added unless whole
            ' units are used.
            ReportText = LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Table Units", "", "", "", "") + ":" + vbCrLf + UserCostUnits
            If UnitDisplayStyle <> unitstyleEnum.unitstyleWholeUnits Then ReportText = ReportText + " (" + GetUnitStyleText(UnitDisplayStyle) + ")"
            .TextMatrix(0, GridRow - 1) = ReportText
            ' Row labels are left-aligned, while the heading is centered.
            .Cell(CellPropertySettings.flexcpAlignment, 1, 0, .Rows - 1, 0) = AlignmentSettings.flexAlignLeftBottom

            Call SetGridColAlignment(FORMOutput.GRD_CostReport, TextAlignEnum.CenterBottom, GridRow - 1, 1, TextAlignEnum.CenterCenter)

            For j = 1 To NumCostReportParamsUsed
                Select Case GridColJCostParam(j)
                    Case 1
                        .TextMatrix(0, j + GridRow - 1) = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Type", "", "", "", "")
                        Call SetGridColAlignment(FORMOutput.GRD_CostReport, TextAlignEnum.LeftBottom, j + GridRow - 1, 1, TextAlignEnum.CenterCenter)
                    Case 2
                        .TextMatrix(0, j + GridRow - 1) = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Name", "", "", "", "")
                        Call SetGridColAlignment(FORMOutput.GRD_CostReport, TextAlignEnum.LeftBottom, j + GridRow - 1, 1, TextAlignEnum.CenterCenter)
                    Case 10, 11, 13, 15, 20, 21, 22, 23
                        ' With wrapping on, the type name is split in two lines. Only the first
                        ' part goes through translation; the second part is appended as is.
                        If OutputData.WrapHeaders = 0 Then
                            ReportText = LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, GetObjectiveCostTypeNameFromID(LocOfJCostInList(j), False), "", "", "", "")
                        Else
                            Call SplitTextInTwo(GetObjectiveCostTypeName(LocOfJCostInList(j), False), ReportHeader1Part1, ReportHeader1Part2)
                            ReportText = LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, ReportHeader1Part1, "", "", "", "")
                            If Not String.IsNullOrEmpty(ReportHeader1Part2) Then
                                ReportText = ReportText & vbNewLine & ReportHeader1Part2
                            End If
                        End If
                        .TextMatrix(0, j + GridRow - 1) = ReportText
                        Call SetGridColAlignment(FORMOutput.GRD_CostReport, TextAlignEnum.RightBottom, j + GridRow - 1, 1, TextAlignEnum.CenterCenter)
                    ' Subtotal headings are fixed texts; wrapping only swaps the space for a line
                    ' break.
                    Case 12
                        If OutputData.WrapHeaders = 0 Then
                            ReportText = LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Non-Recurring", "", "", "", "") + " " + LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Sub Total", "", "", "", "")
                        Else
                            ReportText = LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Non-Recurring", "", "", "", "") + vbCrLf + LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Sub Total", "", "", "", "")
                        End If
                        .TextMatrix(0, j + GridRow - 1) = ReportText
                        Call SetGridColAlignment(FORMOutput.GRD_CostReport, TextAlignEnum.RightBottom, j + GridRow - 1, 1, TextAlignEnum.CenterCenter)
                    Case 16
                        If OutputData.WrapHeaders = 0 Then
                            ReportText = LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Recurring", "", "", "", "") + " " + LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Sub Total", "", "", "", "")
                        Else
                            ReportText = LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Recurring", "", "", "", "") + vbCrLf + LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Sub Total", "", "", "", "")
                        End If
                        .TextMatrix(0, j + GridRow - 1) = ReportText
                        Call SetGridColAlignment(FORMOutput.GRD_CostReport, TextAlignEnum.RightBottom, j + GridRow - 1, 1, TextAlignEnum.CenterCenter)
                    Case 17
                        If OutputData.WrapHeaders = 0 Then
                            ReportText = LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "TOTAL", "", "", "", "")
                        Else
                            ReportText = LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "TOTAL", "", "", "", "")
                        End If
                        .TextMatrix(0, j + GridRow - 1) = ReportText
                        Call SetGridColAlignment(FORMOutput.GRD_CostReport, TextAlignEnum.RightBottom, j + GridRow - 1, 1, TextAlignEnum.CenterCenter)
                End Select
            Next j
            ' Columns are sized after all rows and headings exist. Row and column are then set to
            ' -1 and the view is scrolled to the first data cell.
            .AutoSizeCols()
            .Row = -1
            .Col = -1
            .TopRow = 1
            .LeftCol = 1
        End With

' Both the early exit and the normal path end here, with nothing else to release.
CleanUp:

    End Sub

End Module
