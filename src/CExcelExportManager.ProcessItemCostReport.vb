' Writes a combined cost report for one export item into an Excel worksheet, in up to three
' sections: pipes, junctions grouped by junction type, and additive losses, which are folded into
' the pipe rows instead when GroupPipeCosts is set. For each section it first walks the sorted
' cost items to build report-wide totals and split the items into shown and unshown lists. It then
' writes labels, unit captions, one row per shown item, one aggregate row for unshown items and a
' subtotal row per parameter column. The row counters SubtotalRow and SubtotalRow1 carry across
' sections so each section lands below the previous one. After all sections, the grand totals go
' into rows reserved near the start cell while the pipe section was laid out.
Option Strict Off
Option Explicit On

Imports Microsoft.Office.Interop

Partial Friend Class CExcelExportManager

    ''' <summary>
    ''' ExportItem supplies the start cell, export type, chosen parameter and units, and the header,
    ''' units and comment switches. ExportItemRow is only passed on to CheckForCellData and
    ''' ProcessComments with each cell written. Nothing is returned: all output goes into
    ''' ExcelWorksheet, and the per-parameter summary rows at the end use the ParamList left by the
    ''' last section processed.
    ''' </summary>
    Private Sub ProcessExcelExportItemCostReportCombined(ByRef ExcelWorksheet As Excel.Worksheet, ByVal ExportItem As CExcelExportItem, ByVal ExportItemRow As Integer)

        ' Parameter ID asked of GetCostValueForExcel for an item's whole cost. The whole cost
        ' minus the sum of the listed parameters gives the leftover that feeds
        ' UnshownTotalPipeCost or TotalAddnlLossCost. When ParamList does not already contain this
        ' ID, an extra TOTAL column is added after the parameter columns.
        Const TotalCostParamID As Integer = 17

        Dim ArrJctType() As Integer
        Dim ArrJctName() As String
        Dim CostType As COMPDATA.objtypesEnum
        Dim Row As Integer
        Dim SubtotalCost As Single
        Dim ShownTextValue As String, UnshownTextValue As String
        Dim ParamCost As Single, ConversionFactor As Single
        Dim UnshownItem As String
        Dim StartColumn As Integer, TotalShownRow As Integer
        Dim UnshownItemsLabel As String
        Dim UnshownCostSorted As SortedList(Of Integer, Integer)
        Dim UnshownColumn As Integer, UnshownRow As Integer
        Dim SubtotalRow1 As Integer
        Dim NumCostReportTypes As Integer
        ' Item cells use the item decimal setting, and every subtotal and summary cell uses the
        ' subtotal setting; both format strings are built once and reused for each NumberFormat
        ' assignment.
        Dim Format As String = CommonStrings.BuildFormatString(COMPDATA.OutputData.ItemsNumDecimal)
        Dim SubtotalFormat As String = CommonStrings.BuildFormatString(COMPDATA.OutputData.SubtotalNumDecimal)
        Dim ParamList As List(Of Integer)
        Dim HeaderColumnOffset As Integer, HeaderRowOffset As Integer
        ' Keyed by parameter ID, ParamPipeCost and UnshownParamPipeCost split each positive
        ' per-parameter value by whether the item's optimisation flag or level is 3 or more, and
        ' TotalParamCost holds the sum of both. They live for the whole call, so every section
        ' adds into the same totals, which feed the summary rows at the end.
        Dim ParamPipeCost As SortedList(Of Integer, Single), UnshownParamPipeCost As SortedList(Of Integer, Single)
        ' Maps junction type name to junction type code. Because it is a SortedList keyed by name,
        ' the junction section visits its types in name order; it is only filled during the
        ' junction pass.
        Dim PipeTypeSorted As SortedList(Of String, Integer)
        Dim NumPipeTypes As Integer
        ' Rows used so far below the start cell, kept across all sections and junction types. It
        ' grows by each section's fixed reservation, by one per shown item row (counted on the
        ' first parameter column only) and by one per unshown-items label, and TotalShownRow is
        ' recomputed from it for every section.
        Dim SubtotalRow As Integer = 0
        NumPipeTypes = 1
        PipeTypeSorted = New SortedList(Of String, Integer)
        ' Number of additive-loss rows interleaved into the pipe section when GroupPipeCosts is
        ' set. Those rows are not counted in SubtotalRow, so the junction section adds
        ' SubtotalRow1 to its row positions to start below them.
        SubtotalRow1 = 0
        Dim TotalCost As Single
        Dim TotalParamCost As SortedList(Of Integer, Single) = New SortedList(Of Integer, Single)
        ParamPipeCost = New SortedList(Of Integer, Single)
        UnshownParamPipeCost = New SortedList(Of Integer, Single)
        Dim UnitsColumnOffset As Integer, UnitsRowOffset As Integer
        Dim UnshownPipeCostExistAdded As Boolean
        Dim TotalAddnlLossCost As Single = 0
        Dim ShowUnshownPipeCost As Boolean
        Dim UnshownTotalPipeCost As Single = 0
        ' Each flag makes sure the extra row for its leftover total is reserved only once, the
        ' first time TotalAddnlLossCost or UnshownTotalPipeCost becomes positive.
        UnshownPipeCostExistAdded = False
        ShowUnshownPipeCost = False
        TotalCost = 0
        HeaderRowOffset = 0
        HeaderColumnOffset = 0
        UnitsRowOffset = 0
        UnitsColumnOffset = 0
        ParamList = New List(Of Integer)
        ' With GroupPipeCosts the additive-loss costs are added into each pipe's figures, so only
        ' pipes (1) and junctions (2) are reported; otherwise losses get their own third section.
        If COMPDATA.OutputData.GroupPipeCosts Then
            NumCostReportTypes = 2
        Else
            NumCostReportTypes = 3
        End If

        Dim StandardUnits As String
        Dim CostSorted As SortedList(Of Integer, Integer)
        Dim UnitFamilyList As List(Of Integer)
        Dim UnitsList As List(Of String)
        Dim TextOnly As Boolean
        Dim SortValue As Integer
        Dim ParamAddnlLossPipeCost As Single
        Dim UnitFamilyConversionFactor As Integer, ItemUnitFamilyID As Integer, TotalCostReportType As Integer
        Dim PressureGaugeBarUsed As Boolean, PressureGaugePsiUsed As Boolean
        Dim i1 As Integer, j1 As Integer, NumAddnlLossCostsShown As Integer
        Dim UnshownShortItem As String
        Dim PipeType As Integer
        Dim ShownItem As String
        Dim PipeTypeIndex As Integer
        Dim ShowPipeInExcel As Boolean
        Dim ParamPipeCostSorted As SortedList(Of Integer, Integer)
        Dim ShownShortItem As String
        Dim UnshownPipeCostSorted As SortedList(Of Integer, Integer), UnshownParamPipeCostSorted As SortedList(Of Integer, Integer)
        Dim PipeSubtotalCost As Single
        Dim j As Integer
        Dim PipeCost As Single, TotalPipeCost As Single, PipeAddnlLossCost As Single
        Dim i As Integer, i2 As Integer
        Dim PipeNum As Integer
        Dim SortKey As Integer
        Dim ParameterIndex As Integer, ParamIndex As Integer
        Dim CostUnits As String, AddUnits As String
        Dim ParamColumn As Integer
        Dim DataColumn As Integer, DataRow As Integer
        Dim ShownParam As String, UnshownParam As String
        Dim ShowPipeInResults As Boolean, AddnlLossCostShownInExcel As Boolean
        Dim JunctionTypeString As String
        Dim UnshownHeaderRow As Integer
        Dim Column As Integer
        Dim ShownAddnlLossItem As String

        ' Sections run in the fixed order pipes, junctions, additive losses. Later row positions
        ' depend on this order, because SubtotalRow and SubtotalRow1 are set by the earlier
        ' passes.
        For TotalCostReportType = 1 To NumCostReportTypes
            Select Case TotalCostReportType
                Case 1
                    CostType = COMPDATA.objtypesEnum.objtypeCostReportPipes

                Case 2
                    CostType = COMPDATA.objtypesEnum.objtypeCostReportJcts

                Case 3
                    CostType = COMPDATA.objtypesEnum.objtypeAddLoss

            End Select

            ' ParamAddnlLossPipeCost starts each section as NaN and is only given a value on rows
            ' where a loss value is read; it is set to zero after each parameter column.
            ParamAddnlLossPipeCost = Single.NaN
            CostSorted = New SortedList(Of Integer, Integer)
            ParamList.Clear()
            UnitFamilyList = New List(Of Integer)
            UnitsList = New List(Of String)
            ItemUnitFamilyID = 1
            UnitFamilyConversionFactor = 0

            ' ExportType 1 reports the single parameter chosen on the export item, with its family
            ' and units. Type 3 asks IOFILES for the full list of output parameters of this
            ' section type. Any other type leaves CostSorted and ParamList empty, so no items are
            ' processed for the section.
            Select Case ExportItem.ExportType
                Case 1
                    ' CostSorted maps a sort key to the object index used with PipeObj or JctObj;
                    ' both the key and the index are passed to GetCostValueForExcel.
                    CostSorted = IOFILES.GetSortedTagIndexList(CostType)
                    ParamList.Add(ExportItem.ParameterID)
                    UnitFamilyList.Add(ExportItem.UnitFamily)
                    UnitsList.Add(ExportItem.Units)
                Case 3
                    CostSorted = IOFILES.GetSortedTagIndexList(CostType)
                    IOFILES.GetListOfOutputParams(CostType, ParamList, UnitFamilyList, UnitsList, 0)
            End Select
            ' In the junction pass, only junction types with at least one junction in CostSorted
            ' are kept, so empty types produce no section. FillJctTypeArray fills the arrays,
            ' which are read from index 1 to NumPipeTypes, and the inner loop stops at the first
            ' match. NumPipeTypes then becomes the number of types kept; every other pass runs
            ' once with NumPipeTypes 1.
            If TotalCostReportType = 2 Then
                JUNCTION.FillJctTypeArray(NumPipeTypes, ArrJctName, ArrJctType, True, True, True)
                For i1 = 1 To NumPipeTypes
                    For j1 = 0 To CostSorted.Keys.Count - 1
                        If JctObj(CostSorted.Values(j1)).JctType = ArrJctType(i1) Then
                            PipeTypeSorted.Add(ArrJctName(i1), ArrJctType(i1))
                            Exit For
                        End If
                    Next j1
                Next i1
                NumPipeTypes = PipeTypeSorted.Count
            Else
                NumPipeTypes = 1
            End If

            For PipeTypeIndex = 0 To NumPipeTypes - 1
                ' Starts as a copy of CostSorted, but each of the three section types clears it
                ' below and refills it with only the items to show.
                ParamPipeCostSorted = New SortedList(Of Integer, Integer)(CostSorted)
                UnshownParamPipeCostSorted = New SortedList(Of Integer, Integer)
                UnshownPipeCostSorted = New SortedList(Of Integer, Integer)

                ' First pass over the items. For each item it adds up the chosen parameters
                ' (PipeCost) and reads the whole cost (TotalPipeCost), including the matching
                ' additive-loss values when losses are grouped into pipes. It then updates the
                ' report-wide totals and puts the item into the shown or unshown list.
                If (CostType = COMPDATA.objtypesEnum.objtypeCostReportPipes) Or (CostType = COMPDATA.objtypesEnum.objtypeAddLoss) Then

                    ParamPipeCostSorted.Clear()
                    For j = 0 To CostSorted.Count - 1
                        PipeCost = 0
                        TotalPipeCost = GetCostValueForExcel(TotalCostParamID, CostType, CostSorted.Keys(j), CostSorted.Values(j), ItemUnitFamilyID, UnitFamilyConversionFactor)

                        For i = 0 To ParamList.Count - 1
                            PipeCost += GetCostValueForExcel(ParamList(i), CostType, CostSorted.Keys(j), CostSorted.Values(j), ItemUnitFamilyID, UnitFamilyConversionFactor)

                            If COMPDATA.OutputData.GroupPipeCosts And (CostType = COMPDATA.objtypesEnum.objtypeCostReportPipes) Then
                                PipeCost += GetCostValueForExcel(ParamList(i), COMPDATA.objtypesEnum.objtypeAddLoss, CostSorted.Keys(j), CostSorted.Values(j), ItemUnitFamilyID, UnitFamilyConversionFactor)
                            End If
                            ' Each parameter gets a zero entry in all three totals the first time
                            ' an item is processed, so the += lookups below never miss a key.
                            If Not TotalParamCost.ContainsKey(ParamList(i)) Then
                                TotalParamCost.Add(ParamList(i), 0)
                            End If
                            If Not ParamPipeCost.ContainsKey(ParamList(i)) Then
                                ParamPipeCost.Add(ParamList(i), 0)
                            End If
                            If Not UnshownParamPipeCost.ContainsKey(ParamList(i)) Then
                                UnshownParamPipeCost.Add(ParamList(i), 0)
                            End If
                            ' Recomputes on its own the per-parameter value just added into
                            ' PipeCost, so it can be credited to that parameter's totals.
                            PipeAddnlLossCost = GetCostValueForExcel(ParamList(i), CostType, CostSorted.Keys(j), CostSorted.Values(j), ItemUnitFamilyID, UnitFamilyConversionFactor)
                            If COMPDATA.OutputData.GroupPipeCosts And (CostType = COMPDATA.objtypesEnum.objtypeCostReportPipes) Then
                                PipeAddnlLossCost += GetCostValueForExcel(ParamList(i), COMPDATA.objtypesEnum.objtypeAddLoss, CostSorted.Keys(j), CostSorted.Values(j), ItemUnitFamilyID, UnitFamilyConversionFactor)
                            End If
                            ' Only positive values count towards the parameter totals. Items with
                            ' OptimizeFlag 3 or more go into ParamPipeCost, which the summary
                            ' prints as Items In Sizing; the rest go into UnshownParamPipeCost.
                            If PipeAddnlLossCost > 0.0! Then
                                TotalParamCost(ParamList(i)) += PipeAddnlLossCost
                                If PipeObj(CostSorted.Values(j)).OptimizeFlag >= 3 Then
                                    ParamPipeCost(ParamList(i)) += PipeAddnlLossCost
                                Else
                                    UnshownParamPipeCost(ParamList(i)) += PipeAddnlLossCost
                                End If
                            End If
                        Next i

                        If COMPDATA.OutputData.GroupPipeCosts And (CostType = COMPDATA.objtypesEnum.objtypeCostReportPipes) Then
                            ' For grouped pipes the whole cost also includes the pipe's loss whole
                            ' cost, so TotalCost counts losses through the pipes when no separate
                            ' loss section runs.
                            TotalPipeCost += GetCostValueForExcel(TotalCostParamID, COMPDATA.objtypesEnum.objtypeAddLoss, CostSorted.Keys(j), CostSorted.Values(j), ItemUnitFamilyID, UnitFamilyConversionFactor)
                        End If
                        ' Leftover cost not covered by the listed parameters. Example: a whole
                        ' cost of 120 with listed parameters adding to 100 leaves 20. That 20 goes
                        ' to UnshownTotalPipeCost when OptimizeFlag is below 3 and to
                        ' TotalAddnlLossCost otherwise, while a leftover of zero or less is
                        ' ignored. TotalCost always takes the full 120.
                        PipeSubtotalCost = TotalPipeCost - PipeCost

                        TotalCost += TotalPipeCost
                        If PipeSubtotalCost > 0.0! Then
                            If PipeObj(CostSorted.Values(j)).OptimizeFlag < 3 Then
                                UnshownTotalPipeCost += PipeSubtotalCost
                            Else
                                TotalAddnlLossCost += PipeSubtotalCost
                            End If
                        End If
                        ' With DontShowZeroCost set, items whose listed parameters sum to zero go
                        ' into neither list. Otherwise an item goes to the unshown list if
                        ' ShowInOutput is off, or if ShowOptOnly is set and its OptimizeFlag is
                        ' below 3. All other items are shown, one per row.
                        If Not (PipeCost = 0 And COMPDATA.OutputData.DontShowZeroCost) Then
                            If (COMPDATA.OutputData.ShowOptOnly And (PipeObj(CostSorted.Values(j)).OptimizeFlag < 3)) Or Not PipeObj(CostSorted.Values(j)).ShowInOutput Then
                                UnshownParamPipeCostSorted.Add(CostSorted.Keys(j), CostSorted.Values(j))
                            Else
                                ParamPipeCostSorted.Add(CostSorted.Keys(j), CostSorted.Values(j))
                            End If
                        End If
                    Next j
                ElseIf CostType = COMPDATA.objtypesEnum.objtypeCostReportJcts Then
                    ' Junction pass for one junction type. The type name is translated for the
                    ' subtotal and unshown labels, and only junctions of this type are processed.
                    ' Totals are built as for pipes, but JctOptimizationLevel takes the place of
                    ' OptimizeFlag.
                    JunctionTypeString = LanguageObj.GetLangString(LangGroupEnum.langgroupJCT_TYPE, PipeTypeSorted.Keys(PipeTypeIndex).ToString(), "", "", "", "")
                    PipeType = PipeTypeSorted.Values(PipeTypeIndex)
                    ParamPipeCostSorted.Clear()
                    For i2 = 0 To CostSorted.Count - 1
                        If JctObj(CostSorted.Values(i2)).JctType = PipeType Then

                            PipeCost = 0
                            TotalPipeCost = GetCostValueForExcel(TotalCostParamID, CostType, CostSorted.Keys(i2), CostSorted.Values(i2), ItemUnitFamilyID, UnitFamilyConversionFactor)

                            For j = 0 To ParamList.Count - 1
                                PipeCost += GetCostValueForExcel(ParamList(j), CostType, CostSorted.Keys(i2), CostSorted.Values(i2), ItemUnitFamilyID, UnitFamilyConversionFactor)
                                If Not TotalParamCost.ContainsKey(ParamList(j)) Then
                                    TotalParamCost.Add(ParamList(j), 0)
                                End If
                                If Not ParamPipeCost.ContainsKey(ParamList(j)) Then
                                    ParamPipeCost.Add(ParamList(j), 0)
                                End If
                                If Not UnshownParamPipeCost.ContainsKey(ParamList(j)) Then
                                    UnshownParamPipeCost.Add(ParamList(j), 0)
                                End If
                                PipeAddnlLossCost = GetCostValueForExcel(ParamList(j), CostType, CostSorted.Keys(i2), CostSorted.Values(i2), ItemUnitFamilyID, UnitFamilyConversionFactor)
                                If COMPDATA.OutputData.GroupPipeCosts And (CostType = COMPDATA.objtypesEnum.objtypeCostReportPipes) Then
                                    PipeAddnlLossCost += GetCostValueForExcel(ParamList(j), COMPDATA.objtypesEnum.objtypeAddLoss, CostSorted.Keys(i2), CostSorted.Values(i2), ItemUnitFamilyID, UnitFamilyConversionFactor)
                                End If

                                If PipeAddnlLossCost > 0.0! Then
                                    TotalParamCost(ParamList(j)) += PipeAddnlLossCost
                                    If JctObj(CostSorted.Values(i2)).JctOptimizationLevel >= 3 Then
                                        ParamPipeCost(ParamList(j)) += PipeAddnlLossCost
                                    Else
                                        UnshownParamPipeCost(ParamList(j)) += PipeAddnlLossCost
                                    End If
                                End If
                            Next j

                            'now determine pipe subtotal costs
                            PipeSubtotalCost = TotalPipeCost - PipeCost

                            TotalCost += TotalPipeCost
                            If PipeSubtotalCost > 0.0! Then
                                If JctObj(CostSorted.Values(i2)).JctOptimizationLevel < 3 Then
                                    UnshownTotalPipeCost += PipeSubtotalCost
                                Else
                                    TotalAddnlLossCost += PipeSubtotalCost
                                End If
                            End If
                            If Not (PipeCost = 0 And COMPDATA.OutputData.DontShowZeroCost) Then
                                ' A junction is listed only if ShowOptOnly is set with level 3 or
                                ' more, or if its level is anything other than optlevelNone. It
                                ' then goes to the shown list when ShowInOutput is set and to
                                ' UnshownPipeCostSorted otherwise. A junction that passes neither
                                ' test still counts in the totals above but appears in no list.
                                If (COMPDATA.OutputData.ShowOptOnly And (JctObj(CostSorted.Values(i2)).JctOptimizationLevel >= 3)) Or
                           (JctObj(CostSorted.Values(i2)).JctType = PipeType And JctObj(CostSorted.Values(i2)).JctOptimizationLevel <> optlevelEnum.optlevelNone) Then
                                    If JctObj(CostSorted.Values(i2)).ShowInOutput Then
                                        ParamPipeCostSorted.Add(CostSorted.Keys(i2), CostSorted.Values(i2))
                                    Else
                                        UnshownPipeCostSorted.Add(CostSorted.Keys(i2), CostSorted.Values(i2))
                                    End If
                                End If
                            End If
                        End If
                    Next i2
                End If

                ' A section with no shown and no unshown items writes no item data. Junction
                ' sections check UnshownPipeCostSorted and the others check
                ' UnshownParamPipeCostSorted, matching the list each type fills.
                ShowPipeInExcel = True
                If (CostType = COMPDATA.objtypesEnum.objtypeCostReportJcts) Then
                    If (ParamPipeCostSorted.Count = 0 And UnshownPipeCostSorted.Count = 0) Then
                        ShowPipeInExcel = False
                    End If
                ElseIf (ParamPipeCostSorted.Count = 0 And UnshownParamPipeCostSorted.Count = 0) Then
                    ShowPipeInExcel = False
                End If

                ShownItem = ""
                NumAddnlLossCostsShown = 0
                ShownShortItem = ""
                UnshownShortItem = ""
                'find exportitem starting row and column
                CommonStrings.ConvertExcelCellReferenceToRC(ExportItem.StartCell, TotalShownRow, StartColumn, UnshownItem)

                ' TotalShownRow and StartColumn receive the row and column of the export item's
                ' start cell, fetched again for every section; Row keeps that start row for the
                ' column headers and the final summary.
                Row = TotalShownRow

                ' Rows reserved before this section: 5 for a pipe section with shown items, 2 for
                ' a pipe section without them, and 1 for any other section that has items. The
                ' pipe reservation also leaves room for the summary block written at the end,
                ' which starts just under the header and unit rows.
                If CostType = COMPDATA.objtypesEnum.objtypeCostReportPipes Then
                    If (ParamPipeCostSorted.Count = 0) Then
                        SubtotalRow += 2
                    Else
                        SubtotalRow += 5
                    End If
                Else
                    If ShowPipeInExcel Then
                        SubtotalRow += 1
                    End If
                End If
                ' Reserves one row for the Items In Sizing leftover the first time
                ' TotalAddnlLossCost is positive. The total never shrinks, so no later section
                ' reserves this row again.
                If UnshownPipeCostExistAdded = False And TotalAddnlLossCost > 0.0! Then
                    SubtotalRow += 1
                    UnshownPipeCostExistAdded = True
                End If
                ' One extra row is reserved the first time leftover cost of items not in sizing
                ' appears.
                If ShowUnshownPipeCost = False And UnshownTotalPipeCost > 0.0! Then
                    SubtotalRow += 1
                    ShowUnshownPipeCost = True
                End If

                ' Worked example with header and units on, start row 10, and a pipe section with
                ' shown items and no leftovers. SubtotalRow is 5, giving TotalShownRow 15. The
                ' subtotal label and values go on row 16 and item rows start at row 17. Parameter
                ' headers stay on row 10 and units go on row 11.
                TotalShownRow += SubtotalRow

                ' Once set to 1, the offsets move data and label positions one row and one column
                ' for headers, and one row for units.
                If ExportItem.ExcelHeader Then
                    HeaderRowOffset = 1
                    HeaderColumnOffset = 1
                End If
                If ExportItem.ExcelUnits Then
                    UnitsRowOffset = 1
                    UnitsColumnOffset = 0
                End If

                'write pipe labels in Excel
                If ExportItem.ExcelHeader Then
                    PipeNum = 0

                    ' Writes the section's subtotal label on the row above the first item, then
                    ' one label per shown item unless ShowSubTotalsOnly is set. With grouped
                    ' losses, each pipe label is followed by a Losses label for its interleaved
                    ' loss row.
                    For Each SortValue In ParamPipeCostSorted.Values
                        If Not COMPDATA.OutputData.ShowSubTotalsOnly Then
                            Select Case CostType
                                Case COMPDATA.objtypesEnum.objtypeCostReportPipes
                                    ShownItem = "P" & ToSTR(PipeObj(SortValue).Number)
                                Case COMPDATA.objtypesEnum.objtypeAddLoss
                                    ShownItem = "P" & ToSTR(PipeObj(SortValue).Number) & " (" & LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Losses", "", "", "", "") & ")"
                                Case Else
                                    ShownItem = "J" & ToSTR(JctObj(SortValue).Number)
                            End Select
                        End If
                        ' PipeNum -1 puts the subtotal label one row above the first item row;
                        ' PipeNum then returns to 0 so the first item label takes the first item
                        ' row.
                        If PipeNum = 0 Then
                            PipeNum = -1
                            CheckForCellData(ExcelWorkbook.Name, ExcelWorksheet, WhatDataIsOverwritten.Header, ExportItemRow, TotalShownRow + HeaderRowOffset + UnitsRowOffset + PipeNum + SubtotalRow1, StartColumn)
                            'subtotal header
                            Select Case CostType
                                Case COMPDATA.objtypesEnum.objtypeCostReportPipes
                                    ExcelWorksheet.Cells(TotalShownRow + HeaderRowOffset + UnitsRowOffset + PipeNum + SubtotalRow1, StartColumn).Value2 = LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Pipe Subtotal", "", "", "", "")
                                Case COMPDATA.objtypesEnum.objtypeCostReportJcts
                                    ExcelWorksheet.Cells(TotalShownRow + HeaderRowOffset + UnitsRowOffset + PipeNum + SubtotalRow1, StartColumn).Value2 = JunctionTypeString & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Subtotal", "", "", "", "")
                                Case COMPDATA.objtypesEnum.objtypeAddLoss
                                    ExcelWorksheet.Cells(TotalShownRow + HeaderRowOffset + UnitsRowOffset + PipeNum + SubtotalRow1, StartColumn).Value2 = LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Fitting Loss Subtotal", "", "", "", "")
                            End Select
                            PipeNum += 1
                            If PipeNum = 0 Then
                                If COMPDATA.OutputData.ShowSubTotalsOnly Then
                                    PipeNum += 1
                                End If
                            End If
                        End If

                        'determine local pipe cost including additive pipe losses that may be costed separately
                        If Not COMPDATA.OutputData.ShowSubTotalsOnly Then
                            ' Looks up the sort key again from the object index; IndexOfValue
                            ' returns the first key that holds that index.
                            SortKey = ParamPipeCostSorted.Keys(ParamPipeCostSorted.IndexOfValue(SortValue))
                            PipeCost = GetCostValueForExcel(TotalCostParamID, CostType, SortKey, SortValue, ItemUnitFamilyID, UnitFamilyConversionFactor)
                            ' With DontShowZeroCost set, a label is written only for items whose
                            ' whole cost is non-zero, and PipeNum advances only when a label is
                            ' written.
                            If Not (COMPDATA.OutputData.DontShowZeroCost And PipeCost = 0.0!) Then
                                CheckForCellData(ExcelWorkbook.Name, ExcelWorksheet, WhatDataIsOverwritten.Header, ExportItemRow, TotalShownRow + HeaderRowOffset + UnitsRowOffset + PipeNum + SubtotalRow1, StartColumn)
                                ExcelWorksheet.Cells(TotalShownRow + HeaderRowOffset + UnitsRowOffset + PipeNum + SubtotalRow1, StartColumn).Value2 = ShownItem
                                PipeNum += 1
                            End If

                            If COMPDATA.OutputData.GroupPipeCosts And (CostType = COMPDATA.objtypesEnum.objtypeCostReportPipes) Then
                                PipeCost = GetCostValueForExcel(TotalCostParamID, COMPDATA.objtypesEnum.objtypeAddLoss, SortKey, SortValue, ItemUnitFamilyID, UnitFamilyConversionFactor)
                                If Not (COMPDATA.OutputData.DontShowZeroCost And PipeCost = 0.0!) Then
                                    CheckForCellData(ExcelWorkbook.Name, ExcelWorksheet, WhatDataIsOverwritten.Header, ExportItemRow, TotalShownRow + HeaderRowOffset + UnitsRowOffset + PipeNum, StartColumn)
                                    ExcelWorksheet.Cells(TotalShownRow + HeaderRowOffset + UnitsRowOffset + PipeNum, StartColumn).Value2 = "P" & ToSTR(PipeObj(SortValue).Number) & " (" & LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Losses", "", "", "", "") & ")"
                                    PipeNum += 1
                                End If
                            End If
                        End If
                    Next
                    'now do parameter headers for shown pipe costs
                    If CostType = COMPDATA.objtypesEnum.objtypeCostReportPipes Then
                        ' Parameter headers go on the start row (TotalShownRow minus SubtotalRow),
                        ' one column per parameter after the label column. Only the pipe section
                        ' writes them; later sections put their values under the same columns.
                        For ParameterIndex = 0 To ParamList.Count - 1
                            ShownItem = GetParameterHeaderNoUnits(CostType, ParamList(ParameterIndex))
                            CheckForCellData(ExcelWorkbook.Name, ExcelWorksheet, WhatDataIsOverwritten.Header, ExportItemRow, TotalShownRow - SubtotalRow, StartColumn + HeaderColumnOffset + ParameterIndex)
                            ExcelWorksheet.Cells(TotalShownRow - SubtotalRow, StartColumn + HeaderColumnOffset + ParameterIndex).Value2 = ShownItem
                        Next ParameterIndex
                        ' When the whole-cost parameter is not among the columns, a TOTAL header
                        ' is added after the last parameter column; the grand total at the end
                        ' lands in that column.
                        If Not ParamList.Contains(TotalCostParamID) Then
                            ShownItem = LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "TOTAL", "", "", "", "")
                            CheckForCellData(ExcelWorkbook.Name, ExcelWorksheet, WhatDataIsOverwritten.Header, ExportItemRow, Row, StartColumn + HeaderColumnOffset + ParamList.Count)
                            ExcelWorksheet.Cells(Row, StartColumn + HeaderColumnOffset + ParamList.Count).Value2 = ShownItem
                        End If
                    End If

                End If

                'write unit labels in Excel
                If ExportItem.ExcelUnits Then
                    If CostType = COMPDATA.objtypesEnum.objtypeCostReportPipes Then
                        For ParamIndex = 0 To ParamList.Count - 1
                            ' Unit captions go one row below the headers; None, N/A and ALL leave
                            ' the cell empty.
                            Select Case UnitsList(ParamIndex)
                                Case "None", "N/A"
                                Case "ALL"
                                Case Else
                                    CheckForCellData(ExcelWorkbook.Name, ExcelWorksheet, WhatDataIsOverwritten.Units, ExportItemRow, TotalShownRow - SubtotalRow + HeaderRowOffset, StartColumn + HeaderColumnOffset + ParamIndex)
                                    ExcelWorksheet.Cells(TotalShownRow - SubtotalRow + HeaderRowOffset, StartColumn + HeaderColumnOffset + ParamIndex).Value2 = UnitsList(ParamIndex)
                            End Select
                        Next ParamIndex
                        'add total units label
                        If Not ParamList.Contains(TotalCostParamID) Then
                            ' Cost units for the TOTAL column come from the optimisation cost
                            ' settings. If UnitsExist rejects them, SetUserCostReportUnits is
                            ' called and the setting is read again. When UnitStyle is set, its
                            ' text is appended in brackets.
                            CostUnits = Optimization.CostSettings.UserCostUnits
                            If Not UnitsExist(CostUnits) Then
                                Optimization.SetUserCostReportUnits()
                                CostUnits = Optimization.CostSettings.UserCostUnits
                            End If
                            AddUnits = CostUnits
                            If COMPDATA.OutputData.UnitStyle Then
                                AddUnits = AddUnits & " (" & UNITS.GetUnitStyleText(COMPDATA.OutputData.UnitStyle) & ")"
                            End If
                            CheckForCellData(ExcelWorkbook.Name, ExcelWorksheet, WhatDataIsOverwritten.Units, ExportItemRow, Row + HeaderRowOffset, StartColumn + HeaderColumnOffset + ParamList.Count)
                            ExcelWorksheet.Cells(Row + HeaderRowOffset, StartColumn + HeaderColumnOffset + ParamList.Count).Value2 = AddUnits
                        End If

                    End If
                End If

                'write data in Excel for shown items only
                If ShowPipeInExcel Then
                    ' Writes column by column. For each parameter it fills the shown item rows,
                    ' then the unshown-items row, then that column's subtotal, and it resets
                    ' SubtotalCost and the loss-row count before the next column.
                    For ParameterIndex = 0 To ParamList.Count - 1
                        ' Text-only parameters skip unit selection and are written as strings from
                        ' IOFILES.GetStringExcelExportValue. For numeric parameters the factor is
                        ' chosen by unit family: -1 uses 1, 6 and 7 set the gauge flags, and any
                        ' other family converts from its base unit to the units chosen for this
                        ' column.
                        TextOnly = CheckExportTextOnlyType(CostType, ParamList(ParameterIndex))
                        If Not TextOnly Then
                            PressureGaugeBarUsed = False
                            PressureGaugePsiUsed = False
                            'determine conversion factor
                            'must test by unitfamily not units because units for similar values can differ between unit families
                            Select Case UnitFamilyList(ParameterIndex)
                                Case 6
                                    PressureGaugeBarUsed = True
                                Case 7
                                    PressureGaugePsiUsed = True
                                Case -1
                                    ConversionFactor = 1.0!
                                Case Else
                                    StandardUnits = UNITS.UnitFamily(UnitFamilyList(ParameterIndex)).BaseUnit
                                    ConversionFactor = UNITS.GetConversionFactor(UnitFamilyList(ParameterIndex), StandardUnits, UnitsList(ParameterIndex))
                            End Select
                        End If

                        ParamColumn = ParameterIndex
                        ' j1 is the item's position in the shown list and also its row offset
                        ' below the section's first data row.
                        For j1 = 0 To ParamPipeCostSorted.Count - 1
                            ShownParam = ""
                            UnshownParam = ""
                            ShowPipeInResults = True
                            AddnlLossCostShownInExcel = True

                            ' The whole cost decides whether the row is written. For grouped pipes
                            ' under DontShowZeroCost, the pipe's loss cost is added and the loss
                            ' row is dropped when the sum is zero. Without DontShowZeroCost,
                            ' grouped pipes always get a loss row, and other sections never get
                            ' one.
                            PipeCost = GetCostValueForExcel(TotalCostParamID, CostType, ParamPipeCostSorted.Keys(j1), ParamPipeCostSorted.Values(j1), ItemUnitFamilyID, UnitFamilyConversionFactor)
                            If COMPDATA.OutputData.GroupPipeCosts And (CostType = COMPDATA.objtypesEnum.objtypeCostReportPipes) Then
                                If COMPDATA.OutputData.DontShowZeroCost Then
                                    PipeCost += GetCostValueForExcel(TotalCostParamID, COMPDATA.objtypesEnum.objtypeAddLoss, ParamPipeCostSorted.Keys(j1), ParamPipeCostSorted.Values(j1), ItemUnitFamilyID, UnitFamilyConversionFactor)
                                    If PipeCost = 0.0! Then
                                        AddnlLossCostShownInExcel = False
                                    End If
                                ElseIf Not COMPDATA.OutputData.DontShowZeroCost Then
                                    AddnlLossCostShownInExcel = True
                                End If
                            Else
                                AddnlLossCostShownInExcel = False
                            End If

                            ' Under DontShowZeroCost, an item with a zero whole cost gets no cells
                            ' written and does not add a row to SubtotalRow.
                            If COMPDATA.OutputData.DontShowZeroCost Then
                                If PipeCost = 0 Then
                                    ShowPipeInResults = False
                                End If
                            End If
                            If ShowPipeInResults Then
                                If TextOnly Then
                                    ShownTextValue = IOFILES.GetStringExcelExportValue(CostType, ParamPipeCostSorted.Keys(j1), ParamPipeCostSorted.Values(j1), ParamList(ParameterIndex), -1)
                                    If COMPDATA.OutputData.GroupPipeCosts And (CostType = COMPDATA.objtypesEnum.objtypeCostReportPipes) Then
                                        UnshownTextValue = IOFILES.GetStringExcelExportValue(COMPDATA.objtypesEnum.objtypeAddLoss, ParamPipeCostSorted.Keys(j1), ParamPipeCostSorted.Values(j1), ParamList(ParameterIndex), -1)
                                    End If
                                Else
                                    'use base units
                                    ParamCost = GetCostValueForExcel(ParamList(ParameterIndex), CostType, ParamPipeCostSorted.Keys(j1), ParamPipeCostSorted.Values(j1), ItemUnitFamilyID, UnitFamilyConversionFactor)
                                    If AddnlLossCostShownInExcel Then
                                        ParamAddnlLossPipeCost = GetCostValueForExcel(ParamList(ParameterIndex), COMPDATA.objtypesEnum.objtypeAddLoss, ParamPipeCostSorted.Keys(j1), ParamPipeCostSorted.Values(j1), ItemUnitFamilyID, UnitFamilyConversionFactor)
                                    End If
                                    ' Values above the threshold from
                                    ' COMMON.GetSpecialOutputFlags(0, True) are converted to the
                                    ' column's units and added to the column subtotal. A value at
                                    ' or below the threshold is written as the text from
                                    ' GetSpecialOutputText and stays out of the subtotal.
                                    If ParamCost > COMMON.GetSpecialOutputFlags(0, True) Then
                                        ParamCost = ParamCost * ConversionFactor
                                        SubtotalCost += ParamCost
                                    Else
                                        ShownParam = COMMON.GetSpecialOutputText(ParamCost)
                                    End If
                                End If
                                If AddnlLossCostShownInExcel Then
                                    If ParamAddnlLossPipeCost > COMMON.GetSpecialOutputFlags(0, True) Then
                                        ParamAddnlLossPipeCost = ParamAddnlLossPipeCost * ConversionFactor
                                        SubtotalCost += ParamAddnlLossPipeCost
                                    Else
                                        UnshownParam = COMMON.GetSpecialOutputText(ParamAddnlLossPipeCost)
                                    End If
                                End If
                                ' Item j1 goes on row DataRow + j1. Grouped junction sections add
                                ' SubtotalRow1 to skip the pipe section's loss rows, and grouped
                                ' pipes add the number of loss rows already written in this
                                ' column. Example: pipes A and B, both with loss rows, put A at
                                ' offset 0, A's losses at 1, B at 2 and B's losses at 3.
                                DataRow = TotalShownRow + HeaderRowOffset + UnitsRowOffset
                                DataColumn = StartColumn + HeaderColumnOffset + UnitsColumnOffset

                                If Not (COMPDATA.OutputData.ShowSubTotalsOnly) Then
                                    If COMPDATA.OutputData.GroupPipeCosts And (CostType <> COMPDATA.objtypesEnum.objtypeCostReportPipes) Then
                                        DataRow += SubtotalRow1
                                    ElseIf COMPDATA.OutputData.GroupPipeCosts And (CostType = COMPDATA.objtypesEnum.objtypeCostReportPipes) Then
                                        DataRow += NumAddnlLossCostsShown
                                    End If

                                    If ShownParam.Length > 0 Then
                                        CheckForCellData(ExcelWorkbook.Name, ExcelWorksheet, WhatDataIsOverwritten.Data, ExportItemRow, DataRow + j1, DataColumn + ParamColumn)
                                        ExcelWorksheet.Cells(DataRow + j1, DataColumn + ParamColumn).Value2 = ShownParam
                                    Else
                                        If TextOnly Then
                                            CheckForCellData(ExcelWorkbook.Name, ExcelWorksheet, WhatDataIsOverwritten.Data, ExportItemRow, DataRow + j1, DataColumn + ParamColumn)
                                            ExcelWorksheet.Cells(DataRow + j1, DataColumn + ParamColumn).Value2 = ShownTextValue
                                        Else
                                            CheckForCellData(ExcelWorkbook.Name, ExcelWorksheet, WhatDataIsOverwritten.Data, ExportItemRow, DataRow + j1, DataColumn + ParamColumn)
                                            ExcelWorksheet.Cells(DataRow + j1, DataColumn + ParamColumn).Value2 = ParamCost
                                        End If
                                    End If
                                    ' The number format is set on text cells too; it only affects
                                    ' how numeric values are shown.
                                    ExcelWorksheet.Cells(DataRow + j1, DataColumn + ParamColumn).NumberFormat = Format
                                    If ExportItem.ExcelComments Then
                                        SortValue = ParamPipeCostSorted.Values(j1)
                                        Select Case CostType
                                            Case COMPDATA.objtypesEnum.objtypeCostReportPipes
                                                ShownItem = "P" & ToSTR(PipeObj(SortValue).Number)
                                            Case COMPDATA.objtypesEnum.objtypeAddLoss
                                                ShownItem = "P" & ToSTR(PipeObj(SortValue).Number) & " (" & LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Losses", "", "", "", "") & ")"
                                            Case Else
                                                ShownItem = "J" & ToSTR(JctObj(SortValue).Number)
                                        End Select
                                        Dim Comments As String = ShownItem & " " & GetParameterHeaderNoUnits(CostType, ParamList(ParameterIndex))
                                        ProcessComments(ExcelWorksheet, ExportItemRow, DataRow + j1, DataColumn + ParamColumn, Comments, UnitsList(ParameterIndex))
                                    End If
                                    ' The loss row goes directly below its pipe. Incrementing
                                    ' NumAddnlLossCostsShown first moves this row and every later
                                    ' item in the column down by one.
                                    If AddnlLossCostShownInExcel Then
                                        NumAddnlLossCostsShown += 1
                                        DataRow = TotalShownRow + HeaderRowOffset + UnitsRowOffset + NumAddnlLossCostsShown
                                        If UnshownParam.Length > 0 Then
                                            CheckForCellData(ExcelWorkbook.Name, ExcelWorksheet, WhatDataIsOverwritten.Data, ExportItemRow, DataRow + j1, DataColumn + ParamColumn)
                                            ExcelWorksheet.Cells(DataRow + j1, DataColumn + ParamColumn).Value2 = UnshownParam
                                        Else
                                            If TextOnly Then
                                                CheckForCellData(ExcelWorkbook.Name, ExcelWorksheet, WhatDataIsOverwritten.Data, ExportItemRow, DataRow + j1, DataColumn + ParamColumn)
                                                ExcelWorksheet.Cells(DataRow + j1, DataColumn + ParamColumn).Value2 = UnshownTextValue
                                            Else
                                                CheckForCellData(ExcelWorkbook.Name, ExcelWorksheet, WhatDataIsOverwritten.Data, ExportItemRow, DataRow + j1, DataColumn + ParamColumn)
                                                ExcelWorksheet.Cells(DataRow + j1, DataColumn + ParamColumn).Value2 = ParamAddnlLossPipeCost
                                            End If
                                        End If
                                        ExcelWorksheet.Cells(DataRow + j1, DataColumn + ParamColumn).NumberFormat = Format
                                        If ExportItem.ExcelComments Then
                                            SortValue = ParamPipeCostSorted.Values(j1)
                                            ShownItem = "P" & ToSTR(PipeObj(SortValue).Number) & " (" & LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Losses", "", "", "", "") & ")"

                                            Dim Comments As String = ShownItem & " " & GetParameterHeaderNoUnits(COMPDATA.objtypesEnum.objtypeAddLoss, ParamList(ParameterIndex))
                                            ProcessComments(ExcelWorksheet, ExportItemRow, DataRow + j1, DataColumn + ParamColumn, Comments, UnitsList(ParameterIndex))
                                        End If
                                    End If
                                    ' Each item row is counted in SubtotalRow only once, on the
                                    ' first column, so later sections start below it. Loss rows
                                    ' are not counted here; SubtotalRow1 covers them.
                                    If ParameterIndex = 0 Then
                                        SubtotalRow += 1
                                    End If
                                End If
                            End If
                        Next j1
                        ParamCost = 0.0!
                        ParamAddnlLossPipeCost = 0.0!
                        ' Chooses the unshown list and its translated label by section. Pipes and
                        ' losses use UnshownParamPipeCostSorted, and junctions use
                        ' UnshownPipeCostSorted with the junction type name in the label.
                        Select Case CostType
                            Case COMPDATA.objtypesEnum.objtypeCostReportPipes
                                UnshownCostSorted = UnshownParamPipeCostSorted
                                UnshownItemsLabel = LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Unshown Pipe(s)", "", "", "", "")
                            Case COMPDATA.objtypesEnum.objtypeCostReportJcts
                                UnshownCostSorted = UnshownPipeCostSorted
                                UnshownItemsLabel = LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Unshown", "", "", "", "") & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupJCT_TYPE, JunctionTypeString & "(s)", "", "", "", "")
                            Case COMPDATA.objtypesEnum.objtypeAddLoss
                                UnshownCostSorted = UnshownParamPipeCostSorted
                                UnshownItemsLabel = LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Unshown Losses", "", "", "", "")
                        End Select
                        ' Unshown items collapse into one row per section that holds, for each
                        ' column, the sum of their values; text-only columns get no such row.
                        ' Under DontShowZeroCost the row is dropped when the unshown items' whole
                        ' costs add up to zero, counting losses for grouped pipes that have them.
                        If TextOnly = False And UnshownCostSorted.Count > 0 Then
                            Dim TotalUnShownValue As Single = 0, ShowUnshownCost As Boolean = True, NoteString As String = "", ParamAddnlLossPipeNote As String = "", ShowAdditiveLoss As Boolean = True, ShownTotalValue As Single = 0
                            If COMPDATA.OutputData.DontShowZeroCost Then
                                For j1 = 0 To UnshownCostSorted.Count - 1
                                    TotalUnShownValue += GetCostValueForExcel(TotalCostParamID, CostType, UnshownCostSorted.Keys(j1), UnshownCostSorted.Values(j1), ItemUnitFamilyID, UnitFamilyConversionFactor)
                                    If COMPDATA.OutputData.GroupPipeCosts And (CostType = COMPDATA.objtypesEnum.objtypeCostReportPipes) Then
                                        ShowAdditiveLoss = True
                                        SortValue = UnshownCostSorted.Values(j1)
                                        If PIPEMod.AddnlLossExist(SortValue) Then
                                            TotalUnShownValue += GetCostValueForExcel(TotalCostParamID, COMPDATA.objtypesEnum.objtypeAddLoss, UnshownCostSorted.Keys(j1), UnshownCostSorted.Values(j1), ItemUnitFamilyID, UnitFamilyConversionFactor)
                                        End If
                                    Else
                                        ShowAdditiveLoss = False
                                    End If
                                Next
                                If TotalUnShownValue = 0.0! Then
                                    ShowUnshownCost = False
                                End If
                            End If

                            If ShowUnshownCost Then
                                ' The unshown label is written once, on the first column, and
                                ' takes a new row counted in SubtotalRow. It lands just after the
                                ' last counted item row, with the same loss-row shifts as the item
                                ' rows. In the earlier example, three shown pipes put it on row
                                ' 20.
                                If (ExportItem.ExcelHeader And ParameterIndex = 0) And Not (COMPDATA.OutputData.ShowSubTotalsOnly) Then
                                    SubtotalRow += 1
                                    ShownItem = UnshownItemsLabel
                                    UnshownHeaderRow = Row - 1 + HeaderRowOffset + UnitsRowOffset + SubtotalRow
                                    If COMPDATA.OutputData.GroupPipeCosts And (CostType <> COMPDATA.objtypesEnum.objtypeCostReportPipes) Then
                                        UnshownHeaderRow += SubtotalRow1
                                    ElseIf COMPDATA.OutputData.GroupPipeCosts And (CostType = COMPDATA.objtypesEnum.objtypeCostReportPipes) Then
                                        UnshownHeaderRow += NumAddnlLossCostsShown
                                    End If
                                    CheckForCellData(ExcelWorkbook.Name, ExcelWorksheet, WhatDataIsOverwritten.Header, ExportItemRow, UnshownHeaderRow, StartColumn)
                                    ExcelWorksheet.Cells(UnshownHeaderRow, StartColumn).Value2 = ShownItem
                                End If
                                ' Adds each unshown item's value for this column, plus its loss
                                ' value when grouped pipes allow it, into ShownTotalValue for the
                                ' unshown row and into SubtotalCost for the column subtotal. A
                                ' value at or below the special-output threshold leaves its text
                                ' in NoteString or ParamAddnlLossPipeNote instead.
                                For j1 = 0 To UnshownCostSorted.Count - 1
                                    If COMPDATA.OutputData.GroupPipeCosts And (CostType = COMPDATA.objtypesEnum.objtypeCostReportPipes) Then
                                        If COMPDATA.OutputData.DontShowZeroCost Then
                                            TotalUnShownValue += GetCostValueForExcel(TotalCostParamID, COMPDATA.objtypesEnum.objtypeAddLoss, UnshownCostSorted.Keys(j1), UnshownCostSorted.Values(j1), ItemUnitFamilyID, UnitFamilyConversionFactor)
                                            If TotalUnShownValue = 0.0! Then
                                                ShowAdditiveLoss = False
                                            End If
                                        ElseIf Not COMPDATA.OutputData.DontShowZeroCost Then
                                            ShowAdditiveLoss = True
                                        End If
                                    Else
                                        ShowAdditiveLoss = False
                                    End If
                                    ParamCost = GetCostValueForExcel(ParamList(ParameterIndex), CostType, UnshownCostSorted.Keys(j1), UnshownCostSorted.Values(j1), ItemUnitFamilyID, UnitFamilyConversionFactor)
                                    If ShowAdditiveLoss Then
                                        ParamAddnlLossPipeCost = GetCostValueForExcel(ParamList(ParameterIndex), COMPDATA.objtypesEnum.objtypeAddLoss, UnshownCostSorted.Keys(j1), UnshownCostSorted.Values(j1), ItemUnitFamilyID, UnitFamilyConversionFactor)
                                    End If
                                    If ParamCost > COMMON.GetSpecialOutputFlags(0, True) Then
                                        ParamCost = ParamCost * ConversionFactor
                                        SubtotalCost += ParamCost
                                        ShownTotalValue += ParamCost
                                    Else
                                        NoteString = COMMON.GetSpecialOutputText(ParamCost)
                                    End If
                                    If ShowAdditiveLoss Then
                                        If ParamAddnlLossPipeCost > COMMON.GetSpecialOutputFlags(0, True) Then
                                            ParamAddnlLossPipeCost = ParamAddnlLossPipeCost * ConversionFactor
                                            SubtotalCost += ParamAddnlLossPipeCost
                                            ShownTotalValue += ParamAddnlLossPipeCost
                                        Else
                                            ParamAddnlLossPipeNote = COMMON.GetSpecialOutputText(ParamAddnlLossPipeCost)
                                        End If
                                    End If
                                Next 'UnshownCostSorted count that creates the cost of the parameter

                                'process unshown item total costs
                                If Not (COMPDATA.OutputData.ShowSubTotalsOnly) Then
                                    ' Computed the same way as the label row, so the values sit
                                    ' beside the label. Later columns reuse that row because
                                    ' SubtotalRow only grows on the first column. A non-empty
                                    ' NoteString replaces the sum, holding the text of the last
                                    ' unshown item that produced one.
                                    UnshownRow = Row - 1 + HeaderRowOffset + UnitsRowOffset + SubtotalRow
                                    UnshownColumn = StartColumn + HeaderColumnOffset + UnitsColumnOffset
                                    If COMPDATA.OutputData.GroupPipeCosts And (CostType <> COMPDATA.objtypesEnum.objtypeCostReportPipes) Then
                                        UnshownRow += SubtotalRow1
                                    ElseIf COMPDATA.OutputData.GroupPipeCosts And (CostType = COMPDATA.objtypesEnum.objtypeCostReportPipes) Then
                                        UnshownRow += NumAddnlLossCostsShown
                                    End If
                                    If NoteString.Length > 0 Then
                                        CheckForCellData(ExcelWorkbook.Name, ExcelWorksheet, WhatDataIsOverwritten.Data, ExportItemRow, UnshownRow, UnshownColumn + ParamColumn)
                                        ExcelWorksheet.Cells(UnshownRow, UnshownColumn + ParamColumn).Value2 = NoteString
                                    Else
                                        If TextOnly Then
                                            CheckForCellData(ExcelWorkbook.Name, ExcelWorksheet, WhatDataIsOverwritten.Data, ExportItemRow, UnshownRow, UnshownColumn + ParamColumn)
                                            ExcelWorksheet.Cells(UnshownRow, UnshownColumn + ParamColumn).Value2 = ShownTextValue
                                        Else
                                            CheckForCellData(ExcelWorkbook.Name, ExcelWorksheet, WhatDataIsOverwritten.Data, ExportItemRow, UnshownRow, UnshownColumn + ParamColumn)
                                            ExcelWorksheet.Cells(UnshownRow, UnshownColumn + ParamColumn).Value2 = ShownTotalValue
                                        End If
                                    End If
                                    ExcelWorksheet.Cells(UnshownRow, UnshownColumn + ParamColumn).NumberFormat = Format
                                End If
                                If ExportItem.ExcelComments Then
                                    Dim Comments As String = UnshownItemsLabel
                                    Comments = Comments & " " & GetParameterHeaderNoUnits(CostType, ParamList(ParameterIndex))
                                    ProcessComments(ExcelWorksheet, ExportItemRow, UnshownRow, UnshownColumn + ParamColumn, Comments, UnitsList(ParameterIndex))
                                End If
                            End If

                        End If
                        'now do pipe type total costs for tail
                        If TextOnly = False Then
                            ' The column subtotal goes on the row above the first item row, beside
                            ' the subtotal label (row 16 in the example). It holds the shown
                            ' values plus the unshown row's sum, and grouped junction sections add
                            ' SubtotalRow1 as their item rows do.
                            Dim Row1 As Integer = TotalShownRow + HeaderRowOffset + UnitsRowOffset - 1
                            If COMPDATA.OutputData.GroupPipeCosts And (CostType <> COMPDATA.objtypesEnum.objtypeCostReportPipes) Then
                                Row1 += SubtotalRow1
                            End If
                            Dim Column1 As Integer = StartColumn + HeaderColumnOffset + UnitsColumnOffset + ParameterIndex
                            CheckForCellData(ExcelWorkbook.Name, ExcelWorksheet, WhatDataIsOverwritten.Header, ExportItemRow, Row1, Column1)
                            ExcelWorksheet.Cells(Row1, Column1).Value2 = SubtotalCost
                            ExcelWorksheet.Cells(Row1, Column1).NumberFormat = SubtotalFormat
                        End If

                        ' Reset for every column so each subtotal covers only its own parameter.
                        SubtotalCost = 0.0!
                        ' After the first column of the grouped pipe section, SubtotalRow1 records
                        ' how many loss rows were interleaved. Whether a loss row is written
                        ' depends only on the item, so the count is the same for every column.
                        If COMPDATA.OutputData.GroupPipeCosts And (CostType = COMPDATA.objtypesEnum.objtypeCostReportPipes) And (ParameterIndex = 0) Then
                            SubtotalRow1 = NumAddnlLossCostsShown
                        End If
                        NumAddnlLossCostsShown = 0
                    Next ParameterIndex
                End If
            Next PipeTypeIndex
        Next TotalCostReportType

        ' Grand totals go in column 1 on the first row under the header and unit rows, inside the
        ' rows reserved during the pipe section; Row still holds the start row here. Example:
        ' start row 10 with header and units on gives row 12.
        Row = Row + HeaderRowOffset + UnitsRowOffset
        Column = 1
        CheckForCellData(ExcelWorkbook.Name, ExcelWorksheet, WhatDataIsOverwritten.Header, ExportItemRow, Row, Column)
        ExcelWorksheet.Cells(Row, Column).Value2 = LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "TOTAL OF ALL MODEL COSTS", "", "", "", "")
        ' The total goes in the whole-cost column when that parameter is listed, otherwise in the
        ' added TOTAL column, counted from column 1 rather than from the start cell. Example with
        ' headers: ParamList {5, 17, 8} gives column 1+1+1 = 3, and two parameters without 17 give
        ' 1+2+1 = 4.
        If ParamList.Contains(TotalCostParamID) Then
            Column = ParamList.IndexOf(TotalCostParamID) + HeaderColumnOffset + 1
        Else
            Column += ParamList.Count + HeaderColumnOffset
        End If
        ExcelWorksheet.Cells(Row, Column).Value2 = TotalCost
        ExcelWorksheet.Cells(Row, Column).NumberFormat = SubtotalFormat

        ' Leftover cost that the listed parameters do not cover, from items with an optimisation
        ' flag or level below 3. Its label depends on whether any automated sizing is used.
        If UnshownTotalPipeCost > 0.0! Then
            Row += 1
            ShownItem = ""
            If GlobalMod.IsAutomatedSizingUsedAny() Then
                ShownItem = LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Unshown", "", "", "", "") & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Items Not In Sizing", "", "", "", "")
            Else
                ShownItem = LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Unshown", "", "", "", "") & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Items", "", "", "", "")
            End If

            ExcelWorksheet.Cells(Row, 1).Value2 = ShownItem
            ExcelWorksheet.Cells(Row, Column).Value2 = UnshownTotalPipeCost
            ExcelWorksheet.Cells(Row, Column).NumberFormat = SubtotalFormat

        End If
        ' Leftover cost that the listed parameters do not cover, from items with an optimisation
        ' flag or level of 3 or more.
        If TotalAddnlLossCost > 0.0! Then
            Row += 1
            ShownAddnlLossItem = ""

            ShownAddnlLossItem = LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Unshown", "", "", "", "") & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Items In Sizing", "", "", "", "")
            ExcelWorksheet.Cells(Row, 1).Value2 = ShownAddnlLossItem
            ExcelWorksheet.Cells(Row, Column).Value2 = TotalAddnlLossCost
            ExcelWorksheet.Cells(Row, Column).NumberFormat = SubtotalFormat
        End If
        ' Per-parameter totals of all positive values, one column per ParamList entry from column
        ' 2. A text-only parameter leaves its cell empty, and an empty TotalParamCost writes
        ' zeros.
        Row += 1
        Column = 1
        ExcelWorksheet.Cells(Row, Column).Value2 = LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Total of All Shown Costs", "", "", "", "")
        Column += 1
        For Each sortvaraliable As Integer In ParamList
            If TotalParamCost IsNot Nothing AndAlso TotalParamCost.Count > 0 Then
                If COMPDATA.CostReportOutputParams(sortvaraliable).TextOnlyOutput = False Then
                    ExcelWorksheet.Cells(Row, Column).Value2 = TotalParamCost(sortvaraliable)
                    ExcelWorksheet.Cells(Row, Column).NumberFormat = SubtotalFormat
                End If

            Else
                ExcelWorksheet.Cells(Row, Column).Value2 = 0
                ExcelWorksheet.Cells(Row, Column).NumberFormat = SubtotalFormat
            End If
            Column += 1
        Next sortvaraliable
        ' With automated sizing, two more rows split the same per-parameter totals into items in
        ' sizing (ParamPipeCost) and the rest (UnshownParamPipeCost); the two rows add up to the
        ' row above.
        If GlobalMod.IsAutomatedSizingUsedAny() Then
            Row += 1
            Column = 1
            ExcelWorksheet.Cells(Row, Column).Value2 = LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Items In Sizing", "", "", "", "")
            Column += 1
            For Each sortvaraliable As Integer In ParamList
                If ParamPipeCost IsNot Nothing AndAlso ParamPipeCost.Count > 0 Then
                    If COMPDATA.CostReportOutputParams(sortvaraliable).TextOnlyOutput = False Then
                        ExcelWorksheet.Cells(Row, Column).Value2 = ParamPipeCost(sortvaraliable)
                        ExcelWorksheet.Cells(Row, Column).NumberFormat = SubtotalFormat
                    End If

                Else
                    ExcelWorksheet.Cells(Row, Column).Value2 = 0
                    ExcelWorksheet.Cells(Row, Column).NumberFormat = SubtotalFormat
                End If

                Column += 1
            Next sortvaraliable
            Row += 1
            Column = 1
            ExcelWorksheet.Cells(Row, Column).Value2 = LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Items Not In Sizing", "", "", "", "")
            Column += 1
            For Each sortvaraliable As Integer In ParamList
                If UnshownParamPipeCost IsNot Nothing AndAlso UnshownParamPipeCost.Count > 0 Then
                    If COMPDATA.CostReportOutputParams(sortvaraliable).TextOnlyOutput = False Then
                        ExcelWorksheet.Cells(Row, Column).Value2 = UnshownParamPipeCost(sortvaraliable)
                        ExcelWorksheet.Cells(Row, Column).NumberFormat = SubtotalFormat
                    End If

                Else
                    ExcelWorksheet.Cells(Row, Column).Value2 = 0
                    ExcelWorksheet.Cells(Row, Column).NumberFormat = SubtotalFormat
                End If
                Column += 1
            Next sortvaraliable

        End If

    End Sub

End Class
