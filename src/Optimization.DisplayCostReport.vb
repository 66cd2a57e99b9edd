' Builds the cost report grid on the output form and the cost summary lines in the general output
' list, using the pipe and junction costs computed by CalcAllCosts. One routine does it in passes.
' It first lists report rows: pipes, fitting losses and junctions grouped by junction type. It
' then walks those rows, writing item rows and one subtotal header per group, plus "Unshown" rows
' for hidden items. Finally it inserts grand total, sizing split and whole-model total rows at the
' top, writes the column headers, and sizes the grid. The row lists, per-column accumulators and
' the model totals (CostModelInit, CostModelInitNot and the two unshown-type totals) carry values
' from each pass to the next.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Drawing.Printing
Imports DevExpress.XtraPrinting
Partial Module Optimization
    ''' <summary>
    ''' Both arrays are read from index 1 to MaxPipeIndex or MaxJctIndex and give the object index
    ''' shown at each display position. Row order in the report therefore follows their order within
    ''' each group. Neither array is written here.
    ''' </summary>
    Friend Sub DisplayCostReport(ByRef PipeIndexFromRow() As Integer, ByRef JctIndexFromRow() As Integer)

        'This code adds rows at the end of the grid even though due to
        '    merging cells the rows added may not show at the
        '    end.  I did not redo the code to insert the rows in order because over
        '    the years of code development all of this code stated to work and
        '    unraveling to fix the paint bug would be a waste of effort

        Dim ValueColScaleIn As Single
        ' Cost types, 1-based, sized to NumCostTypes. They are handed to CalcAllCosts, and later
        ' scanned for types that have no report column, whose costs are then totalled separately.
        Dim OptObjType() As optobjCostTypeEnum
        Dim TextSplitedin2 As String
        Dim NumCostTypes As Integer
        Dim NumJctTypes As Integer
        Dim WrappedText As String
        Dim PrevGroupsRowIndex As Integer
        Dim CostReportValue As Single
        Dim ParamOutputCurr As Single
        Dim CostModel2 As Double
        Dim TempStr As String
        Dim FlUnshownOutput As Boolean

        ' The arrays from here down to InSizingVal are all indexed by report column position 1 to
        ' NumParamUsed. Position 0 is reset in some loops but never used for output.
        Dim OptObjUsed() As Boolean
        Dim OptObjID() As optobjCostTypeEnum
        Dim ParamIDs() As Integer
        Dim ParamOutputText() As String
        Dim ParamTypes() As String
        Dim NotInSizingVal() As Single
        Dim InSizingVal() As Single
        Dim k As Integer
        Dim LastRowStartedPrevRowAdded As Boolean
        Dim FirstParamCol As Integer
        Dim FlOutput As Boolean
        Dim GroupPipeCosts As Boolean
        Dim DontShowZeroCost As Boolean
        Dim HighlightOptimized As Boolean
        Dim ItemStr As String
        Dim NumDecimal As Integer
        Dim JctIndex As Integer
        ' Filled by FillJctTypeArray: HdngIndex(1 to NumJctTypes) holds the junction type codes,
        ' in the order their groups appear in the report. The fixed size allows indices 0 to 29.
        Dim HdngOutput(29) As String
        Dim HdngIndex(29) As Integer

        If EXE_Mode Then
            ' In EXE mode a failing statement is skipped and the report keeps going. In other
            ' modes errors propagate to the caller.
            On Error Resume Next
        End If

        Dim L As Integer
        Dim J As Integer
        Dim ObjCostCategory As optobjCategoryEnum
        Dim NumLevels As Integer
        Dim NumParamUsed As Integer
        Dim CntPipes As Integer
        ' Three parallel row lists, filled from 1 to CntPipes. They give, for each report row, the
        ' object index, a type code and whether the row is printed or only counted as unshown.
        Dim RowIndexToObjIndex() As Integer
        Dim ShowCostInOptimize As Boolean
        Dim RowIndexToTypeArr() As Integer
        Dim PrevPathSeqNo As Integer
        Dim ItemTypeID As COMPDATA.objtypesEnum
        Dim PipeIndex As Integer
        Dim RowIndex As Integer
        Dim CostModelInitNot As Single
        Dim CostModelInit As Single
        Dim RowIndexToPrintYes() As Boolean

        ' With ShowOptOnly set, items whose optimization flag is below 3 are hidden. Their costs
        ' still reach the group subtotal through the "Unshown" row.
        Dim ShowCostDetails As Boolean = CBool(COMPDATA.OutputData.ShowOptOnly)
        HighlightOptimized = CBool(COMPDATA.OutputData.HighlightOpt)
        DontShowZeroCost = CBool(COMPDATA.OutputData.DontShowZeroCost)
        GroupPipeCosts = CBool(COMPDATA.OutputData.GroupPipeCosts)

        Dim LastRowStarted As Boolean
        ' LowDetail drops the leading marker column and suppresses every item row and unshown row.
        ' Only group subtotal rows and the total rows remain.
        Dim LowDetail As Boolean = CBool(COMPDATA.OutputData.ShowSubTotalsOnly)
        Dim PrintGroupTotals As Boolean
        Dim SubtotalStr As String
        Dim NumDecimalSubtotals As Integer
        Dim UnitString As String
        Dim TypeStr As String
        Dim WkStr As String
        Dim LineStr As String
        Dim CostTotalVal As Single
        Dim ValueColScaleFt As Integer
        Dim ValueCol As Integer
        Dim CurrVal As Single
        Dim CostReportOutputParamSubtotals() As Single
        Dim ItemVal() As Single
        Dim UnshownVal() As Single
        Dim ShowTextOnly As Boolean
        Dim ShowDetail As Boolean

        Dim OutputUnits As COMPDATA.unitstyleEnum = CType(COMPDATA.OutputData.UnitStyle, COMPDATA.unitstyleEnum)

        NumDecimalSubtotals = COMPDATA.OutputData.SubtotalNumDecimal
        NumDecimal = COMPDATA.OutputData.ItemsNumDecimal

        ' SubtotalStr formats subtotal and total cells, and ItemStr formats individual item cells.
        ' Each takes its own decimal count from the output settings.
        SubtotalStr = BuildFormatString(NumDecimalSubtotals)
        ItemStr = BuildFormatString(NumDecimal)

        ' LastRowStarted is set True here and never changed, so every block guarded by it below
        ' always runs.
        LastRowStarted = True

        ' Capacity of the row lists: each pipe can take a pipe row and a loss row, and each
        ' junction one row. For example, 4 pipes and 3 junctions give 2*4+3 = 11 slots. Slot 0 is
        ' never used, because CntPipes is incremented before each write.
        NumLevels = 2 * MaxPipeIndex + MaxJctIndex
        ReDim RowIndexToTypeArr(NumLevels)
        ReDim RowIndexToObjIndex(NumLevels)
        ReDim RowIndexToPrintYes(NumLevels)

        CntPipes = 0
        CostModelInit = 0.0!
        CostModelInitNot = 0.0!
        LastRowStartedPrevRowAdded = False

        ' Totals of cost types that have no report column: objects in sizing (flag 3 or higher,
        ' and the type is an objective type) versus all others. They feed the "Unshown Items" rows
        ' and the list summary.
        Dim TotalCostOptCostTypesNotInitialDesign As Single
        Dim TotalCostOptCostTypesInitialDesign As Single

        ' With automated sizing the report needs OptimizeLevel above 0; without it, CostLevel
        ' above 0. Otherwise the grid is cleared to one row and nothing else is written.
        If IsAutomatedSizingUsedAny() Then
            If OptimizationData.OptimizeLevel = 0 Then
                With FORMOutput.GRD_CostReport
                    .Clear()
                    .Rows = 1
                    .Col = 1
                End With
                Exit Sub
            End If
        ElseIf CostSettings.CostLevel = 0 Then
            With FORMOutput.GRD_CostReport
                .Clear()
                .Rows = 1
                .Col = 1
            End With
            Exit Sub
        End If

        'Do loops for all data
        For J = 1 To MaxPipeIndex 'do loops for pipes
            ' First pass: one type-2 row per pipe, in display order.
            PipeIndex = PipeIndexFromRow(J)

            CntPipes = CntPipes + 1
            ' Row type codes: 2 is a pipe, 5 is a pipe's fitting losses, and a negative value is
            ' minus a junction type code.
            RowIndexToTypeArr(CntPipes) = 2 'path type
            RowIndexToObjIndex(CntPipes) = PipeIndex
            ' A nonzero ShowInOutput makes the row printed. Otherwise its values go only into the
            ' unshown accumulators.
            If PipeObj(PipeIndex).ShowInOutput <> 0 Then
                RowIndexToPrintYes(CntPipes) = True
            Else
                RowIndexToPrintYes(CntPipes) = False
            End If

            ' Hides rows of pipes below optimization flag 3 when only optimized items are to be
            ' shown. Rows already hidden stay hidden.
            If PipeObj(PipeIndex).OptimizeFlag < 3 And RowIndexToPrintYes(CntPipes) And ShowCostDetails Then
                RowIndexToPrintYes(CntPipes) = False
            End If

            ' With grouping on, a loss row directly follows its pipe, so both later share the pipe
            ' subtotal. A nonzero AddnlLossExist is the only test for whether the loss row is
            ' made.
            If GroupPipeCosts Then
                If PIPEMod.AddnlLossExist(PipeIndex) <> 0 Then '0 if usloss finds the end of data - if addnlloss does not exist
                    CntPipes = CntPipes + 1
                    RowIndexToTypeArr(CntPipes) = 5 'loss type
                    RowIndexToObjIndex(CntPipes) = PipeIndex

                    ' Loss rows use the owning pipe's ShowInOutput and OptimizeFlag, so a pipe and
                    ' its losses are always shown or hidden together.
                    If PipeObj(PipeIndex).ShowInOutput <> 0 Then
                        RowIndexToPrintYes(CntPipes) = True
                    Else
                        RowIndexToPrintYes(CntPipes) = False
                    End If

                    If PipeObj(PipeIndex).OptimizeFlag < 3 And RowIndexToPrintYes(CntPipes) And ShowCostDetails Then
                        RowIndexToPrintYes(CntPipes) = False
                    End If

                End If
            End If
        Next J

        ' Gets the junction types and their order. Each junction type then forms a contiguous
        ' block of rows, in this order.
        Call JUNCTION.FillJctTypeArray(NumJctTypes, HdngOutput, HdngIndex, True, True, True)

        For L = 1 To NumJctTypes
            ' Skips junction types with no components, so no empty subtotal group is started for
            ' them.
            If COMPDATA.NumberOfComponentTypes(HdngIndex(L)) > 0 Then
                For J = 1 To MaxJctIndex 'do loops for junctions
                    JctIndex = JctIndexFromRow(J)
                    If JctObj(JctIndex).JctType = HdngIndex(L) Then
                        CntPipes = CntPipes + 1
                        ' Negating the code keeps junction groups apart from the pipe (2) and loss
                        ' (5) codes. Math.Abs recovers the type code when labels are built.
                        RowIndexToTypeArr(CntPipes) = -HdngIndex(L) 'jct type
                        RowIndexToObjIndex(CntPipes) = JctIndex
                        If JctObj(JctIndex).ShowInOutput <> 0 Then
                            RowIndexToPrintYes(CntPipes) = True
                        Else
                            RowIndexToPrintYes(CntPipes) = False
                        End If

                        ' Junctions use JctOptimizationLevel where pipes use OptimizeFlag, with
                        ' the same threshold of 3.
                        If JctObj(JctIndex).JctOptimizationLevel < 3 And RowIndexToPrintYes(CntPipes) And ShowCostDetails Then
                            RowIndexToPrintYes(CntPipes) = False
                        End If
                    End If
                Next J
            End If
        Next L

        ' Without grouping, all loss rows come after every junction group and form their own
        ' "Fitting Loss Subtotal" group.
        If GroupPipeCosts = False Then
            For J = 1 To MaxPipeIndex 'do loops for pipes
                PipeIndex = PipeIndexFromRow(J)
                If PIPEMod.AddnlLossExist(PipeIndex) <> 0 Then '0 if usloss finds the end of data - if addnlloss does not exist

                    CntPipes = CntPipes + 1
                    RowIndexToTypeArr(CntPipes) = 5 'loss type
                    RowIndexToObjIndex(CntPipes) = PipeIndex

                    If PipeObj(PipeIndex).ShowInOutput <> 0 Then
                        RowIndexToPrintYes(CntPipes) = True
                    Else
                        RowIndexToPrintYes(CntPipes) = False
                    End If

                    If PipeObj(PipeIndex).OptimizeFlag < 3 And RowIndexToPrintYes(CntPipes) And ShowCostDetails Then
                        RowIndexToPrintYes(CntPipes) = False
                    End If

                End If
            Next J
        End If

        ' When no pipe, loss or junction row was listed, the grid is cleared and no totals or list
        ' lines are written.
        If CntPipes = 0 Then
            With FORMOutput.GRD_CostReport
                .Clear()
                .Rows = 1
                .Col = 1
            End With
            Exit Sub
        End If

        ' The cost category (monetary or engineering) comes from the optimization objective when
        ' sizing is used, and otherwise from the cost settings. It later selects between dollar
        ' conversion and engineering conversion.
        If IsAutomatedSizingUsedAny() Then
            ObjCostCategory = OptimizationData.ObjectiveCategory
        Else
            ObjCostCategory = CostSettings.CostDataType
        End If

        ' Monetary sizing uses four cost types. The loop sets OptObjType(J) = J for J = 1 to 3,
        ' giving enum values 1, 2 and 3, then Operation at position 4. Engineering sizing uses
        ' only the first objective cost type.
        If IsAutomatedSizingUsedAny() Then
            Select Case OptimizationData.ObjectiveCategory
                Case optobjCategoryEnum.optobjCatMonetary
                    NumCostTypes = 4

                    ReDim OptObjType(NumCostTypes)
                    For J = 1 To NumCostTypes - 1
                        OptObjType(J) = CType(1 + J - 1, optobjCostTypeEnum)
                    Next J
                    OptObjType(NumCostTypes) = optobjCostTypeEnum.optobjCostTypeOperation

                Case optobjCategoryEnum.optobjCatEngineering
                    NumCostTypes = 1

                    ReDim OptObjType(NumCostTypes)
                    OptObjType(NumCostTypes) = OptimizationData.ObjectiveCostType(1)
            End Select
        Else
            ' Without sizing, the cost types are taken as configured. Monetary takes all
            ' NumCostTypes entries, and engineering takes only the first.
            Select Case CostSettings.CostDataType
                Case optobjCategoryEnum.optobjCatMonetary
                    NumCostTypes = CostSettings.NumCostTypes
                    ReDim OptObjType(NumCostTypes)
                    For J = 1 To NumCostTypes
                        OptObjType(J) = CostSettings.CostType(J)
                    Next J

                Case optobjCategoryEnum.optobjCatEngineering
                    NumCostTypes = 1

                    ReDim OptObjType(NumCostTypes)
                    OptObjType(NumCostTypes) = CostSettings.CostType(1)
            End Select
        End If

        ShowTextOnly = True
        ShowDetail = True

        ' Runs the cost calculation for the chosen types before any per-object value is read below
        ' by GetObjCostValue or GetCostForType.
        Call CalcAllCosts(NumCostTypes, OptObjType, CostModel2, ShowTextOnly, ShowDetail)

        NumParamUsed = COMPDATA.OutputData.NumCostReportParamsUsed

        ReDim ParamIDs(NumParamUsed)
        ReDim OptObjID(NumParamUsed)
        ReDim ParamOutputText(NumParamUsed)
        ReDim OptObjUsed(NumParamUsed)
        ReDim ParamTypes(NumParamUsed)

        ' If the configured cost unit is not a known unit, SetUserCostReportUnits is called and
        ' the unit re-read. Every column then uses this unit as its ParamTypes entry.
        UnitString = CostSettings.UserCostUnits
        If CommonStrings.UnitsExist(UnitString) = False Then
            Call SetUserCostReportUnits()
            UnitString = CostSettings.UserCostUnits
        End If

        'Setup array of pointers
        For L = 1 To NumParamUsed

            ParamIDs(L) = COMPDATA.OutputData.DisplayOrderCostReport(L).ParamID

            ParamTypes(L) = UnitString

            ' Records each parameter's 1-based position. The grid column actually used is that
            ' position plus FirstParamCol minus 1.
            COMPDATA.OutputData.DisplayOrderCostReport(L).GridColumn = L

            ' Maps each report parameter ID to the cost type read for it. IDs 10, 11, 13 and 15
            ' are monetary, and 20 to 23 are engineering. Every other ID, including the text
            ' columns 1 and 2 and the subtotal columns 12, 16 and 17, becomes DesignVariable and
            ' reads no cost of its own.
            Select Case ParamIDs(L)
                Case 10 'material
                    OptObjID(L) = optobjCostTypeEnum.optobjCostTypeMaterial

                Case 11 'installation
                    OptObjID(L) = optobjCostTypeEnum.optobjCostTypeInstallation

                Case 13 ' "P$M"
                    OptObjID(L) = optobjCostTypeEnum.optobjCostTypeMaintenance

                Case 15 ' "P&O"
                    OptObjID(L) = optobjCostTypeEnum.optobjCostTypeOperation

                Case 20 'flow volume
                    OptObjID(L) = optobjCostTypeEnum.optobjCostTypeFlowVolume

                Case 21 'inner surface area
                    OptObjID(L) = optobjCostTypeEnum.optobjCostTypeInnerSurface

                Case 22 ' weight  (engineering)
                    OptObjID(L) = optobjCostTypeEnum.optobjCostTypePipeWeight

                Case 23 ' fld weight (engineering)
                    OptObjID(L) = optobjCostTypeEnum.optobjCostTypePipeFluidWeight

                Case Else
                    OptObjID(L) = optobjCostTypeEnum.optobjCostTypeDesignVariable
            End Select

            ' A column is marked as used by the objective only when sizing is active and its cost
            ' type is one of OptimizationData's objective cost types. That flag drives the green
            ' highlight and the in-sizing split.
            If OptObjID(L) = optobjCostTypeEnum.optobjCostTypeDesignVariable Then
                OptObjUsed(L) = False
            ElseIf IsAutomatedSizingUsedAny() Then
                OptObjUsed(L) = False
                For k = 1 To OptimizationData.NumObjectiveCostTypes
                    If OptObjID(L) = OptimizationData.ObjectiveCostType(k) Then
                        OptObjUsed(L) = True
                        Exit For
                    End If
                Next k
            Else
                OptObjUsed(L) = False
            End If

        Next L

        ReDim ItemVal(NumParamUsed)
        ReDim UnshownVal(NumParamUsed)
        ReDim CostReportOutputParamSubtotals(NumParamUsed)
        ReDim InSizingVal(NumParamUsed)
        ReDim NotInSizingVal(NumParamUsed)

        ' Resets the grid: spill merging lets long labels run into empty neighbour cells, and the
        ' outline bar sits in column 0.
        With FORMOutput.GRD_CostReport
            .MergeCells = C1.Win.C1FlexGrid.Classic.MergeSettings.flexMergeSpill
            .GridLines = C1.Win.C1FlexGrid.Classic.GridStyleSettings.flexGridFlatHorz
            .OutlineBar = C1.Win.C1FlexGrid.Classic.OutlineBarSettings.flexOutlineBarSimple
            .OutlineCol = 0
            .Visible = False
            .Clear()
            .InitRENVEVIAGrid(FORMOutput.Name, True)
            .Rows = 1
            ' With LowDetail off, column 0 holds only the "o" marker, column 1 the item label, and
            ' parameters start at column 2. With 3 parameters that is 5 columns. With LowDetail
            ' on, the label is in column 0 and parameters in 1 to 3, so 4 columns. TypeStr
            ' prefixes a tab only when column 0 must stay blank.
            If LowDetail Then
                TypeStr = ""
                FirstParamCol = 1
            Else
                TypeStr = vbTab
                FirstParamCol = 2
            End If

            .Cols = NumParamUsed + FirstParamCol

            ' Grid row 1 is reserved for "Total of All Shown Costs". Its values are filled only
            ' after all groups are closed.
            If LastRowStarted Then
                .AddItem("")
                .InitCellDataStructForRow(.Rows - 1)
                TempStr = LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Total of All Shown Costs", "", "", "", "")
                .TextMatrix(.Rows - 1, FirstParamCol - 1) = TempStr

                CommonControls.SetGridCellAlignment(FORMOutput.GRD_CostReport, C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom, .Rows - 1, FirstParamCol - 1)
            End If

            For L = 0 To NumParamUsed
                CostReportOutputParamSubtotals(L) = 0.0!
                InSizingVal(L) = 0.0!
                NotInSizingVal(L) = 0.0!
            Next L

            ' -9999 marks "no group started yet". After that, PrevPathSeqNo holds the type code of
            ' the open group.
            PrevPathSeqNo = -9999

            For RowIndex = 1 To CntPipes
                PrintGroupTotals = False

                ' Decides whether this row starts a new group. With grouping on, a change from
                ' pipe (2) to loss (5) does not start one, and PrevPathSeqNo stays 2. Later pipe
                ' and loss rows therefore also match, so every pipe and loss lands in one "Pipe
                ' Subtotal" group. Any change to a junction code starts a new group.
                If GroupPipeCosts Then
                    If PrevPathSeqNo = -9999 Then
                        PrintGroupTotals = True
                    ElseIf PrevPathSeqNo <> RowIndexToTypeArr(RowIndex) Then
                        If PrevPathSeqNo = 2 Then
                            If RowIndexToTypeArr(RowIndex) = 5 Then
                                PrintGroupTotals = False
                            Else
                                PrintGroupTotals = True
                            End If
                        Else
                            PrintGroupTotals = True
                        End If
                    Else
                        PrintGroupTotals = False
                    End If
                ElseIf PrevPathSeqNo <> RowIndexToTypeArr(RowIndex) Then
                    PrintGroupTotals = True
                End If

                If PrintGroupTotals Then
                    ' Closes the previous group before the new header is added. The header row for
                    ' a group is added before its items, so its subtotal values are written only
                    ' now.
                    If PrevPathSeqNo <> -9999 And LastRowStarted Then
                        ' When the closing group had hidden items, one "Unshown ..." row lists
                        ' their summed values. It names pipes, losses or the junction type from
                        ' the stored group code.
                        If FlUnshownOutput Then
                            If PrevPathSeqNo = 2 Then
                                WkStr = LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Unshown Pipe(s)", "", "", "", "")
                            ElseIf PrevPathSeqNo = 5 Then
                                WkStr = LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Unshown Losses", "", "", "", "")
                            Else
                                WkStr = LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Unshown", "", "", "", "") & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupJCT_TYPE, COMPDATA.JunctionTypeText(Math.Abs(PrevPathSeqNo)), "", "", "", "") & "(s)"
                            End If

                            CurrVal = 0.0!

                            For J = 1 To NumParamUsed
                                ' Text-only parameters get an empty cell, which keeps the later
                                ' values in their columns.
                                If COMPDATA.CostReportOutputParams(COMPDATA.OutputData.DisplayOrderCostReport(J).ParamID).TextOnlyOutput Then
                                    WkStr = WkStr & vbTab
                                Else
                                    WkStr = WkStr & vbTab & FormatCostValue(UnshownVal(J), OutputUnits, -1, ItemStr)
                                    ' Hidden values are added into the group's ItemVal, so the
                                    ' group subtotal covers shown and hidden items alike.
                                    ItemVal(J) = ItemVal(J) + UnshownVal(J)
                                    CurrVal = CurrVal + UnshownVal(J)
                                End If
                            Next J

                            ' The unshown row is dropped when its sum is not positive and zero
                            ' costs are suppressed, and it is always dropped in LowDetail mode.
                            ' Its values still count in the subtotal.
                            If (CurrVal > 0.0! Or DontShowZeroCost = False) And LowDetail = False Then
                                .AddItem(TypeStr & WkStr)
                                .InitCellDataStructForRow(.Rows - 1)
                            End If

                        End If

                        CurrVal = 0.0!

                        ' Writes the group's subtotals into its header row. CurrVal sums all
                        ' numeric columns only to test whether the group is empty.
                        For J = 1 To NumParamUsed
                            If Not COMPDATA.CostReportOutputParams(COMPDATA.OutputData.DisplayOrderCostReport(J).ParamID).TextOnlyOutput Then
                                .TextMatrix(PrevGroupsRowIndex, J + FirstParamCol - 1) = FormatCostValue(ItemVal(J), OutputUnits, -1, SubtotalStr)
                                CurrVal = CurrVal + ItemVal(J)
                            End If
                        Next J

                        ' A group whose summed value is zero or negative, with zero costs
                        ' suppressed, has its header row removed. Its totals are then not added to
                        ' the grand total. Item rows for it were also skipped by the same zero
                        ' test.
                        If CurrVal > 0.0! Or DontShowZeroCost = False Then

                            CommonControls.SetGridCellBold(FORMOutput.GRD_CostReport, True, PrevGroupsRowIndex, 0, PrevGroupsRowIndex, .Cols - 1)

                            CommonControls.SetGridCellAlignment(FORMOutput.GRD_CostReport, C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom, PrevGroupsRowIndex, FirstParamCol - 1)

                            ' In LowDetail mode only the first kept subtotal row gets the top
                            ' border, because LastRowStartedPrevRowAdded is then True. Other modes
                            ' draw borders on every subtotal row.
                            If LowDetail = False Or LastRowStartedPrevRowAdded = False Then
                                .Select(PrevGroupsRowIndex, 0, PrevGroupsRowIndex, .Cols - 1)
                                If LowDetail Then
                                    .DrawTopBorder(PrevGroupsRowIndex, 0, PrevGroupsRowIndex, .Cols - 1, 2)
                                Else
                                    .DrawTopBorder(PrevGroupsRowIndex, 0, PrevGroupsRowIndex, .Cols - 1, 2)
                                    .DrawBottomBorder(PrevGroupsRowIndex, 0, PrevGroupsRowIndex, .Cols - 1, 1)
                                End If
                                LastRowStartedPrevRowAdded = True
                            End If

                            ' Adds the closed group into the grand totals shown in row 1. The
                            ' values are already converted to output units.
                            For J = 1 To NumParamUsed
                                CostReportOutputParamSubtotals(J) = CostReportOutputParamSubtotals(J) + ItemVal(J)
                            Next J
                        Else
                            .RemoveItem(PrevGroupsRowIndex)
                        End If
                    End If

                    ' Starts the new group's header row with a label only. PrevGroupsRowIndex
                    ' keeps its row so the subtotals can be written when the group closes.
                    If LastRowStarted Then
                        If RowIndexToTypeArr(RowIndex) = 2 Then
                            WkStr = LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Pipe Subtotal", "", "", "", "")
                        ElseIf RowIndexToTypeArr(RowIndex) = 5 Then
                            WkStr = LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Fitting Loss Subtotal", "", "", "", "")
                        Else
                            WkStr = LanguageObj.GetLangString(LangGroupEnum.langgroupJCT_TYPE, COMPDATA.JunctionTypeText(Math.Abs(RowIndexToTypeArr(RowIndex))), "", "", "", "") & " " &
                                    LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Subtotal", "", "", "", "")
                        End If
                        .AddItem("")
                        .InitCellDataStructForRow(.Rows - 1)
                        PrevGroupsRowIndex = .Rows - 1
                        .TextMatrix(PrevGroupsRowIndex, FirstParamCol - 1) = WkStr
                        CommonControls.SetGridCellAlignment(FORMOutput.GRD_CostReport, C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom, PrevGroupsRowIndex, FirstParamCol - 1)
                    End If

                    ' Remembers the new group's code and clears the per-group accumulators and the
                    ' unshown flag.
                    PrevPathSeqNo = RowIndexToTypeArr(RowIndex)
                    For L = 0 To NumParamUsed
                        ItemVal(L) = 0.0!
                        UnshownVal(L) = 0.0!
                    Next L
                    FlUnshownOutput = False
                End If

                ' Pipe and loss rows are labelled "P" plus the pipe number, and loss rows get a
                ' "(Losses)" suffix.
                If RowIndexToTypeArr(RowIndex) = 2 Or RowIndexToTypeArr(RowIndex) = 5 Then
                    If RowIndexToTypeArr(RowIndex) = 2 Then
                        TempStr = "P" & CommonStrings.ToSTR(PipeObj(RowIndexToObjIndex(RowIndex)).Number)
                    ElseIf RowIndexToTypeArr(RowIndex) = 5 Then
                        TempStr = "P" & CommonStrings.ToSTR(PipeObj(RowIndexToObjIndex(RowIndex)).Number) & " (" & LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Losses", "", "", "", "") & ")"
                    End If
                    CurrVal = 0.0!

                    ' The row type code (2 or 5) is cast and passed as the item type to
                    ' GetObjCostValue. The same pipe index can therefore be read as a pipe row or
                    ' as a loss row.
                    ItemTypeID = CType(RowIndexToTypeArr(RowIndex), COMPDATA.objtypesEnum)
                    ' Marks the row as part of the sizing (flag 3 or higher). This sets the "o"
                    ' marker, the highlight and which sizing total the values join.
                    If PipeObj(RowIndexToObjIndex(RowIndex)).OptimizeFlag >= 3 Then
                        ShowCostInOptimize = True
                    Else
                        ShowCostInOptimize = False
                    End If

                    ' Fills one cell per report column. CostReportValue keeps the value in base
                    ' units, used for zero tests and model totals. ParamOutputCurr holds the
                    ' converted value that is displayed and subtotalled.
                    For L = 1 To NumParamUsed
                        Select Case ParamIDs(L)
                            ' Text columns set CostReportValue to 0, so they add nothing to the
                            ' row sum or the sizing totals.
                            Case 1 'type
                                CostReportValue = 0.0!
                                If RowIndexToTypeArr(RowIndex) = 2 Then
                                    ParamOutputText(L) = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Pipe", "", "", "", "")
                                ElseIf RowIndexToTypeArr(RowIndex) = 5 Then
                                    ParamOutputText(L) = LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Fitting", "", "", "", "")
                                End If

                            Case 2 'name
                                CostReportValue = 0.0!
                                ParamOutputText(L) = PipeObj(RowIndexToObjIndex(RowIndex)).Name

                            ' Monetary values are stored in US dollars and multiplied by the
                            ' factor for the report unit before formatting.
                            Case 10, 11, 13
                                CostReportValue = SolveMod.GetObjCostValue(0, COMPDATA.objtypesEnum.objtypePipe, RowIndexToObjIndex(RowIndex), OptObjID(L), ItemTypeID)
                                ParamOutputCurr = UNITS.Convert_From_USDollars(ParamTypes(L)) * CostReportValue
                                ParamOutputText(L) = FormatCostValue(ParamOutputCurr, OutputUnits, -1, ItemStr)

                            ' Engineering quantities are converted by ConvertEngCostValue,
                            ' according to their cost type and the column's unit.
                            Case 20, 21, 22, 23
                                'FLOW VOLUME, AREA, WEIGHT
                                CostReportValue = SolveMod.GetObjCostValue(0, COMPDATA.objtypesEnum.objtypePipe, RowIndexToObjIndex(RowIndex), OptObjID(L), ItemTypeID)
                                ParamOutputCurr = ConvertEngCostValue(OptObjID(L), CostReportValue, ParamTypes(L))
                                ParamOutputText(L) = FormatCostValue(ParamOutputCurr, OutputUnits, -1, ItemStr)

                            ' Non-recurring subtotal: sums the material (10) and installation (11)
                            ' costs of this object, but only for those columns present in the
                            ' report. For example, material 100 and installation 50 give 150, then
                            ' multiplied by the dollar factor. With no column 11, only material
                            ' counts.
                            Case 12 '"Pink $"
                                CostTotalVal = 0.0!
                                For k = 1 To NumParamUsed
                                    Select Case ParamIDs(k)
                                        Case 10, 11
                                            CostReportValue = SolveMod.GetObjCostValue(0, COMPDATA.objtypesEnum.objtypePipe, RowIndexToObjIndex(RowIndex), OptObjID(k), ItemTypeID)
                                        Case Else
                                            CostReportValue = 0.0!
                                    End Select
                                    CostTotalVal = CostTotalVal + CostReportValue
                                Next k
                                ParamOutputCurr = UNITS.Convert_From_USDollars(ParamTypes(L)) * CostTotalVal
                                ParamOutputText(L) = FormatCostValue(ParamOutputCurr, OutputUnits, -1, ItemStr)
                                CostReportValue = CostTotalVal

                            ' Pipe and loss rows always show 0 in the operation column.
                            Case 15 '"P&O"
                                CostReportValue = 0.0!
                                ParamOutputCurr = 0.0!
                                ParamOutputText(L) = FormatCostValue(ParamOutputCurr, OutputUnits, -1, ItemStr)

                            ' Recurring subtotal for pipe rows: sums only maintenance (13) among
                            ' the report's columns.
                            Case 16
                                CostTotalVal = 0.0!
                                For k = 1 To NumParamUsed
                                    Select Case ParamIDs(k)
                                        Case 13 ' "P$M"
                                            CostReportValue = SolveMod.GetObjCostValue(0, COMPDATA.objtypesEnum.objtypePipe, RowIndexToObjIndex(RowIndex), OptObjID(k), ItemTypeID)
                                        Case Else
                                            CostReportValue = 0.0!
                                    End Select
                                    CostTotalVal = CostTotalVal + CostReportValue
                                Next k
                                ParamOutputCurr = UNITS.Convert_From_USDollars(ParamTypes(L)) * CostTotalVal
                                ParamOutputText(L) = FormatCostValue(ParamOutputCurr, OutputUnits, -1, ItemStr)
                                CostReportValue = CostTotalVal

                            ' Total column for pipe rows: sums material, installation and
                            ' maintenance from the columns present, in base units, before
                            ' conversion.
                            Case 17
                                CostTotalVal = 0.0!
                                For k = 1 To NumParamUsed
                                    Select Case ParamIDs(k)
                                        Case 10, 11, 13
                                            CostReportValue = SolveMod.GetObjCostValue(0, COMPDATA.objtypesEnum.objtypePipe, RowIndexToObjIndex(RowIndex), OptObjID(k), ItemTypeID)
                                        Case Else
                                            CostReportValue = 0.0!
                                    End Select
                                    CostTotalVal = CostTotalVal + CostReportValue
                                Next k
                                ParamOutputCurr = UNITS.Convert_From_USDollars(ParamTypes(L)) * CostTotalVal
                                ParamOutputText(L) = FormatCostValue(ParamOutputCurr, OutputUnits, -1, ItemStr)
                                CostReportValue = CostTotalVal

                        End Select

                        ' Printed rows add to ItemVal and the row text. Hidden rows add to
                        ' UnshownVal and mark the group as having unshown items.
                        If RowIndexToPrintYes(RowIndex) Then
                            ItemVal(L) = ItemVal(L) + ParamOutputCurr
                            TempStr = TempStr & vbTab & ParamOutputText(L)
                            CurrVal = CurrVal + CostReportValue
                        Else
                            FlUnshownOutput = True
                            UnshownVal(L) = UnshownVal(L) + ParamOutputCurr
                        End If

                        ' Base-unit values go to the in-sizing totals only when the object is in
                        ' the sizing and the column is an objective column. Otherwise they go to
                        ' the not-in-sizing totals.
                        If ShowCostInOptimize And OptObjUsed(L) Then
                            InSizingVal(L) = InSizingVal(L) + CostReportValue
                            ' Only columns whose mapped cost type has a positive enum value add to
                            ' the model totals. This test decides whether the subtotal columns,
                            ' mapped to DesignVariable, add again.
                            If OptObjID(L) > 0 Then
                                CostModelInit = CostModelInit + CostReportValue
                            End If
                        Else
                            NotInSizingVal(L) = NotInSizingVal(L) + CostReportValue
                            If OptObjID(L) > 0 Then
                                CostModelInitNot = CostModelInitNot + CostReportValue
                            End If
                        End If

                    Next L

                Else
                    ' Junction rows are labelled "J" plus the junction number. Their cost type is
                    ' read against the pipe item type.
                    TempStr = "J" & CommonStrings.ToSTR(JctObj(RowIndexToObjIndex(RowIndex)).Number)
                    CurrVal = 0.0!

                    If JctObj(RowIndexToObjIndex(RowIndex)).JctOptimizationLevel >= 3 Then
                        ShowCostInOptimize = True
                    Else
                        ShowCostInOptimize = False
                    End If

                    For L = 1 To NumParamUsed
                        Select Case ParamIDs(L)

                            Case 1 'type
                                CostReportValue = 0.0!
                                ParamOutputText(L) = LanguageObj.GetLangString(LangGroupEnum.langgroupJCT_TYPE, COMPDATA.JunctionTypeText(Math.Abs(RowIndexToTypeArr(RowIndex))), "", "", "", "")

                            Case 2 'name
                                CostReportValue = 0.0!
                                ParamOutputText(L) = JctObj(RowIndexToObjIndex(RowIndex)).Name

                            ' Junctions read operation (15) as well as material, installation and
                            ' maintenance.
                            Case 10, 11, 13, 15
                                'note cost can exist for materials -
                                ' e.g. if section costs cost/ft and ft is variable then a cost and vol exist so materials cost could calc
                                CostReportValue = SolveMod.GetObjCostValue(0, COMPDATA.objtypesEnum.objtypeJct, RowIndexToObjIndex(RowIndex), OptObjID(L), COMPDATA.objtypesEnum.objtypePipe)
                                ParamOutputCurr = UNITS.Convert_From_USDollars(ParamTypes(L)) * CostReportValue
                                ParamOutputText(L) = FormatCostValue(ParamOutputCurr, OutputUnits, -1, ItemStr)

                            Case 12 '"Pink $"
                                CostTotalVal = 0.0!
                                For k = 1 To NumParamUsed
                                    Select Case ParamIDs(k)
                                        Case 10, 11
                                            CostReportValue = SolveMod.GetObjCostValue(0, COMPDATA.objtypesEnum.objtypeJct, RowIndexToObjIndex(RowIndex), OptObjID(k), COMPDATA.objtypesEnum.objtypePipe)
                                        Case Else
                                            CostReportValue = 0.0!
                                    End Select
                                    CostTotalVal = CostTotalVal + CostReportValue
                                Next k
                                ParamOutputCurr = UNITS.Convert_From_USDollars(ParamTypes(L)) * CostTotalVal
                                ParamOutputText(L) = FormatCostValue(ParamOutputCurr, OutputUnits, -1, ItemStr)
                                CostReportValue = CostTotalVal

                            ' Recurring subtotal for junctions sums maintenance and operation,
                            ' where pipes sum only maintenance.
                            Case 16
                                CostTotalVal = 0.0!
                                For k = 1 To NumParamUsed
                                    Select Case ParamIDs(k)
                                        Case 13, 15
                                            CostReportValue = SolveMod.GetObjCostValue(0, COMPDATA.objtypesEnum.objtypeJct, RowIndexToObjIndex(RowIndex), OptObjID(k), COMPDATA.objtypesEnum.objtypePipe)
                                        Case Else
                                            CostReportValue = 0.0!
                                    End Select
                                    CostTotalVal = CostTotalVal + CostReportValue
                                Next k
                                ParamOutputCurr = UNITS.Convert_From_USDollars(ParamTypes(L)) * CostTotalVal
                                ParamOutputText(L) = FormatCostValue(ParamOutputCurr, OutputUnits, -1, ItemStr)
                                CostReportValue = CostTotalVal

                            ' Junction total sums all four monetary columns present in the report.
                            Case 17
                                CostTotalVal = 0.0!
                                For k = 1 To NumParamUsed
                                    Select Case ParamIDs(k)
                                        Case 10, 11, 13, 15
                                            CostReportValue = SolveMod.GetObjCostValue(0, COMPDATA.objtypesEnum.objtypeJct, RowIndexToObjIndex(RowIndex), OptObjID(k), COMPDATA.objtypesEnum.objtypePipe)
                                        Case Else
                                            CostReportValue = 0.0!
                                    End Select
                                    CostTotalVal = CostTotalVal + CostReportValue
                                Next k
                                ParamOutputCurr = UNITS.Convert_From_USDollars(ParamTypes(L)) * CostTotalVal
                                ParamOutputText(L) = FormatCostValue(ParamOutputCurr, OutputUnits, -1, ItemStr)
                                CostReportValue = CostTotalVal

                            ' Engineering columns always show 0 for junction rows.
                            Case 20, 21, 22, 23
                                CostReportValue = 0.0!
                                ParamOutputCurr = 0.0!
                                ParamOutputText(L) = FormatCostValue(ParamOutputCurr, OutputUnits, -1, ItemStr)

                        End Select

                        ' The same show/hide and sizing split rules as for pipe rows apply here.
                        If RowIndexToPrintYes(RowIndex) Then
                            ItemVal(L) = ItemVal(L) + ParamOutputCurr
                            TempStr = TempStr & vbTab & ParamOutputText(L)
                            CurrVal = CurrVal + CostReportValue
                        Else
                            FlUnshownOutput = True
                            UnshownVal(L) = UnshownVal(L) + ParamOutputCurr
                        End If

                        If ShowCostInOptimize And OptObjUsed(L) Then
                            InSizingVal(L) = InSizingVal(L) + CostReportValue
                            If OptObjID(L) > 0 Then
                                CostModelInit = CostModelInit + CostReportValue
                            End If
                        Else
                            NotInSizingVal(L) = NotInSizingVal(L) + CostReportValue
                            If OptObjID(L) > 0 Then
                                CostModelInitNot = CostModelInitNot + CostReportValue
                            End If
                        End If

                    Next L
                End If
                ' Item rows appear only for printed rows outside LowDetail mode. A row whose
                ' base-unit sum is not positive is skipped when zero costs are suppressed.
                If RowIndexToPrintYes(RowIndex) And LowDetail = False Then
                    If CurrVal > 0.0! Or DontShowZeroCost = False Then
                        If ShowCostInOptimize And LowDetail = False Then
                            ' Optimized items get "o" in column 0. Other items get a blank column
                            ' 0 through TypeStr.
                            .AddItem("o" & vbTab & TempStr)
                        Else
                            .AddItem(TypeStr & TempStr)
                        End If
                        .InitCellDataStructForRow(.Rows - 1)
                        ' With highlighting on, only the objective columns of an optimized item
                        ' turn light green.
                        If ShowCostInOptimize And HighlightOptimized Then
                            For L = 1 To NumParamUsed
                                If OptObjUsed(L) Then
                                    CommonControls.SetGridCellColor(FORMOutput.GRD_CostReport, System.Drawing.Color.LightGreen, .Rows - 1, L + FirstParamCol - 1)
                                End If
                            Next L
                        End If
                    End If
                End If

            Next RowIndex

            ' The loop only closes a group when the next one starts, so the last group's unshown
            ' row is emitted here.
            If FlUnshownOutput And LastRowStarted Then

                If PrevPathSeqNo = 2 Then
                    WkStr = LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Unshown", "", "", "", "") & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Pipes", "", "", "", "")
                ElseIf PrevPathSeqNo = 5 Then
                    WkStr = LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Unshown", "", "", "", "") & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Losses", "", "", "", "")
                Else
                    WkStr = LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Unshown", "", "", "", "") & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupJCT_TYPE, COMPDATA.JunctionTypeText(Math.Abs(PrevPathSeqNo)), "", "", "", "") & "(s)"
                End If

                CurrVal = 0.0!
                For J = 1 To NumParamUsed
                    If COMPDATA.CostReportOutputParams(COMPDATA.OutputData.DisplayOrderCostReport(J).ParamID).TextOnlyOutput Then
                        WkStr = WkStr & vbTab
                    Else
                        WkStr = WkStr & vbTab & FormatCostValue(UnshownVal(J), OutputUnits, -1, ItemStr)
                        ItemVal(J) = ItemVal(J) + UnshownVal(J)
                        CurrVal = CurrVal + UnshownVal(J)
                    End If
                Next J
                If (CurrVal > 0.0! Or DontShowZeroCost = False) And LowDetail = False Then
                    .AddItem(TypeStr & WkStr)
                    .InitCellDataStructForRow(.Rows - 1)
                End If
            End If

            'print last group hdr
            If LastRowStarted Then
                ' Writes the last group's subtotals into its header row, or removes it, by the
                ' same rules used when a group is closed inside the loop.
                CurrVal = 0.0!
                For J = 1 To NumParamUsed
                    If Not COMPDATA.CostReportOutputParams(COMPDATA.OutputData.DisplayOrderCostReport(J).ParamID).TextOnlyOutput Then
                        .TextMatrix(PrevGroupsRowIndex, J + FirstParamCol - 1) = FormatCostValue(ItemVal(J), OutputUnits, -1, SubtotalStr)
                        CurrVal = CurrVal + ItemVal(J)
                    End If
                Next J
                If CurrVal > 0.0! Or DontShowZeroCost = False Then
                    CommonControls.SetGridCellBold(FORMOutput.GRD_CostReport, True, PrevGroupsRowIndex, 0, PrevGroupsRowIndex, .Cols - 1)

                    CommonControls.SetGridCellAlignment(FORMOutput.GRD_CostReport, C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom, PrevGroupsRowIndex, FirstParamCol - 1)

                    If LowDetail = False Or LastRowStartedPrevRowAdded = False Then
                        .Select(PrevGroupsRowIndex, 0, PrevGroupsRowIndex, .Cols - 1)

                        If LowDetail Then
                            .DrawTopBorder(PrevGroupsRowIndex, 0, PrevGroupsRowIndex, .Cols - 1, 2)
                        Else
                            .DrawTopBorder(PrevGroupsRowIndex, 0, PrevGroupsRowIndex, .Cols - 1, 2)
                            .DrawBottomBorder(PrevGroupsRowIndex, 0, PrevGroupsRowIndex, .Cols - 1, 1)
                        End If
                        LastRowStartedPrevRowAdded = True
                    End If
                    ' Resets the selection to the top-left cell after the border drawing.
                    .Select(0, 0, 0, 0)

                    For J = 1 To NumParamUsed
                        CostReportOutputParamSubtotals(J) = CostReportOutputParamSubtotals(J) + ItemVal(J)
                    Next J
                Else
                    .RemoveItem(PrevGroupsRowIndex)
                End If
            End If

            ' Fills row 1, reserved at the start, with the grand totals of every kept group.
            If LastRowStarted Then
                For k = 1 To NumParamUsed
                    If Not COMPDATA.CostReportOutputParams(COMPDATA.OutputData.DisplayOrderCostReport(k).ParamID).TextOnlyOutput Then
                        .TextMatrix(1, k + FirstParamCol - 1) = FormatCostValue(CostReportOutputParamSubtotals(k), OutputUnits, -1, SubtotalStr)
                    End If
                Next k
                CommonControls.SetGridCellBold(FORMOutput.GRD_CostReport, True, 1, 0, 1, .Cols - 1)
                ' The label in column 1 is left aligned. Column 2, when present, is right aligned.
                CommonControls.SetGridCellAlignment(FORMOutput.GRD_CostReport, C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom, 1, 1)
                If .Cols > 2 Then
                    CommonControls.SetGridCellAlignment(FORMOutput.GRD_CostReport, C1.Win.C1FlexGrid.TextAlignEnum.RightBottom, 1, 2)
                End If
                .Select(0, 0, 0, 0)
                ' With sizing, two rows are inserted directly under the grand total. Their values
                ' are written below by fixed row numbers 2 and 3, before any later insert at row 1
                ' shifts them.
                If IsAutomatedSizingUsedAny() Then
                    .AddGridRowAt("", 2)
                    TempStr = LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Items In Sizing", "", "", "", "")
                    .TextMatrix(2, FirstParamCol - 1) = TempStr
                    CommonControls.SetGridCellAlignment(FORMOutput.GRD_CostReport, C1.Win.C1FlexGrid.TextAlignEnum.RightBottom, 2, FirstParamCol - 1)

                    .AddGridRowAt("", 3)
                    TempStr = LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Items Not In Sizing", "", "", "", "")
                    .TextMatrix(3, FirstParamCol - 1) = TempStr
                    CommonControls.SetGridCellAlignment(FORMOutput.GRD_CostReport, C1.Win.C1FlexGrid.TextAlignEnum.RightBottom, 3, FirstParamCol - 1)
                End If
            End If

            ' The subtotal columns' sizing sums are rebuilt from their component columns,
            ' replacing what the row loop added into them. The recurring and total sums also
            ' accept ID 14, although no case above fills it.
            For k = 1 To NumParamUsed
                If Not COMPDATA.CostReportOutputParams(COMPDATA.OutputData.DisplayOrderCostReport(k).ParamID).TextOnlyOutput Then
                    If ParamIDs(k) = 12 Then
                        InSizingVal(k) = 0.0!
                        NotInSizingVal(k) = 0.0!
                        For L = 1 To NumParamUsed
                            Select Case ParamIDs(L)
                                Case 10, 11
                                    InSizingVal(k) = InSizingVal(k) + InSizingVal(L)
                                    NotInSizingVal(k) = NotInSizingVal(k) + NotInSizingVal(L)
                            End Select
                        Next L
                    ElseIf ParamIDs(k) = 16 Then
                        InSizingVal(k) = 0.0!
                        NotInSizingVal(k) = 0.0!
                        For L = 1 To NumParamUsed
                            Select Case ParamIDs(L)
                                Case 13, 14, 15
                                    InSizingVal(k) = InSizingVal(k) + InSizingVal(L)
                                    NotInSizingVal(k) = NotInSizingVal(k) + NotInSizingVal(L)
                            End Select
                        Next L
                    ElseIf ParamIDs(k) = 17 Then
                        InSizingVal(k) = 0.0!
                        NotInSizingVal(k) = 0.0!
                        For L = 1 To NumParamUsed
                            Select Case ParamIDs(L)
                                Case 10, 11, 13, 14, 15
                                    InSizingVal(k) = InSizingVal(k) + InSizingVal(L)
                                    NotInSizingVal(k) = NotInSizingVal(k) + NotInSizingVal(L)
                            End Select
                        Next L
                    End If

                    ' Sizing sums are held in base units. Monetary values use the dollar factor,
                    ' and engineering values use the first objective type's conversion.
                    If IsAutomatedSizingUsedAny() Then
                        If LastRowStarted Then
                            If ObjCostCategory = optobjCategoryEnum.optobjCatMonetary Then
                                CostReportValue = UNITS.Convert_From_USDollars(ParamTypes(k)) * InSizingVal(k)
                            ElseIf ObjCostCategory = optobjCategoryEnum.optobjCatEngineering Then
                                CostReportValue = ConvertEngCostValue(OptObjType(1), InSizingVal(k), ParamTypes(k))
                            End If
                            .TextMatrix(2, k + FirstParamCol - 1) = FormatCostValue(CostReportValue, OutputUnits, -1, SubtotalStr)

                            If ObjCostCategory = optobjCategoryEnum.optobjCatMonetary Then
                                CostReportValue = UNITS.Convert_From_USDollars(ParamTypes(k)) * NotInSizingVal(k)
                            ElseIf ObjCostCategory = optobjCategoryEnum.optobjCatEngineering Then
                                CostReportValue = ConvertEngCostValue(OptObjType(1), NotInSizingVal(k), ParamTypes(k))
                            End If
                            .TextMatrix(3, k + FirstParamCol - 1) = FormatCostValue(CostReportValue, OutputUnits, -1, SubtotalStr)
                        End If
                    End If
                End If
            Next k

            If IsAutomatedSizingUsedAny() Then
                If LastRowStarted Then
                    CommonControls.SetGridCellBold(FORMOutput.GRD_CostReport, True, 2, 0, 3, .Cols - 1)

                    CommonControls.SetGridCellAlignment(FORMOutput.GRD_CostReport, C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom, 2, FirstParamCol - 1)

                    CommonControls.SetGridCellAlignment(FORMOutput.GRD_CostReport, C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom, 3, FirstParamCol - 1)

                    .Select(0, 0, 0, 0)
                End If
            End If

            ' Collects the costs of cost types that have no report column. Each object adds its
            ' cost for that type: pipes add pipe and additional-loss costs, junctions add theirs.
            TotalCostOptCostTypesInitialDesign = 0.0!
            TotalCostOptCostTypesNotInitialDesign = 0.0!
            For k = 1 To NumCostTypes
                FlOutput = False
                For L = 1 To NumParamUsed
                    If OptObjType(k) = OptObjID(L) Then
                        ValueCol = L
                        FlOutput = True
                        Exit For
                    End If
                Next L

                ' FlOutput stays False only when no column carries this cost type.
                If FlOutput = False Then
                    If IsAutomatedSizingUsedAny() Then
                        ShowCostInOptimize = False
                        ' With sizing, such a type counts as in sizing only when it is an
                        ' objective type and the object has flag or level 3 or higher.
                        For L = 1 To OptimizationData.NumObjectiveCostTypes
                            If OptObjType(k) = OptimizationData.ObjectiveCostType(L) Then
                                ShowCostInOptimize = True
                                Exit For
                            End If
                        Next L

                        For L = 1 To MaxPipeIndex
                            PipeIndex = PipeIndexFromRow(L)
                            CostReportValue = PipeObj(PipeIndex).GetCostForType(OptObjType(k), COMPDATA.objtypesEnum.objtypePipe)
                            CostReportValue = CostReportValue + PipeObj(PipeIndex).GetCostForType(OptObjType(k), COMPDATA.objtypesEnum.objtypeAddLoss)

                            If ShowCostInOptimize And PipeObj(PipeIndex).OptimizeFlag >= 3 Then
                                TotalCostOptCostTypesInitialDesign = TotalCostOptCostTypesInitialDesign + CostReportValue
                            Else
                                TotalCostOptCostTypesNotInitialDesign = TotalCostOptCostTypesNotInitialDesign + CostReportValue
                            End If
                        Next L

                        For L = 1 To MaxJctIndex
                            JctIndex = JctIndexFromRow(L)
                            CostReportValue = JctObj(JctIndex).GetCostForType(OptObjType(k))
                            If ShowCostInOptimize And JctObj(JctIndex).JctOptimizationLevel >= 3 Then
                                TotalCostOptCostTypesInitialDesign = TotalCostOptCostTypesInitialDesign + CostReportValue
                            Else
                                TotalCostOptCostTypesNotInitialDesign = TotalCostOptCostTypesNotInitialDesign + CostReportValue
                            End If
                        Next L
                    Else

                        ' Without sizing, every unreported cost goes to the not-in-sizing total.
                        For L = 1 To MaxPipeIndex
                            PipeIndex = PipeIndexFromRow(L)
                            CostReportValue = PipeObj(PipeIndex).GetCostForType(OptObjType(k), COMPDATA.objtypesEnum.objtypePipe)
                            CostReportValue = CostReportValue + PipeObj(PipeIndex).GetCostForType(OptObjType(k), COMPDATA.objtypesEnum.objtypeAddLoss)
                            TotalCostOptCostTypesNotInitialDesign = TotalCostOptCostTypesNotInitialDesign + CostReportValue
                        Next L

                        For L = 1 To MaxJctIndex
                            JctIndex = JctIndexFromRow(L)
                            CostReportValue = JctObj(JctIndex).GetCostForType(OptObjType(k))
                            TotalCostOptCostTypesNotInitialDesign = TotalCostOptCostTypesNotInitialDesign + CostReportValue
                        Next L
                    End If

                End If
            Next k

            ' Picks the column that receives the single value of the unshown and whole-model total
            ' rows. It stays -1 when no suitable column exists, and those rows are then skipped.
            ValueColScaleFt = -1

            If ObjCostCategory = optobjCategoryEnum.optobjCatMonetary Then
                For L = 1 To NumParamUsed
                    If ParamIDs(L) = 17 Then
                        ValueColScaleFt = L
                        Exit For
                    End If
                Next L
                ' Monetary reports with no TOTAL column get one appended, with ID 17. It is filled
                ' only by the rows that use ValueColScaleFt, and is headed "TOTAL" below.
                If ValueColScaleFt = -1 Then
                    .Cols = .Cols + 1
                    NumParamUsed = NumParamUsed + 1
                    ValueColScaleFt = NumParamUsed
                    ReDim Preserve ParamIDs(NumParamUsed)
                    ReDim Preserve OptObjID(NumParamUsed)
                    ReDim Preserve ParamTypes(NumParamUsed)
                    ParamIDs(NumParamUsed) = 17
                    OptObjID(NumParamUsed) = optobjCostTypeEnum.optobjCostTypeDesignVariable
                    ParamTypes(NumParamUsed) = UnitString
                End If
            ElseIf ObjCostCategory = optobjCategoryEnum.optobjCatEngineering Then
                ' Engineering reports use the column whose parameter ID equals the integer value
                ' of the first cost type.
                For L = 1 To NumParamUsed
                    If ParamIDs(L) = CInt(OptObjType(1)) Then
                        ValueColScaleFt = L
                        Exit For
                    End If
                Next L
            End If

            ' Each insert at row 1 pushes earlier total rows down. Starting from "Total of All
            ' Shown Costs" at row 1, the final order from the top is "TOTAL OF ALL MODEL COSTS",
            ' "Unshown Items In Sizing", "Unshown Items Not In Sizing", then "Total of All Shown
            ' Costs". Any sizing rows follow it.
            If TotalCostOptCostTypesNotInitialDesign > 0.0! And ValueColScaleFt > 0 And LastRowStarted Then
                .AddGridRowAt("", 1)
                If IsAutomatedSizingUsedAny() Then
                    TempStr = LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Unshown", "", "", "", "") & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Items Not In Sizing", "", "", "", "")
                Else
                    TempStr = LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Unshown", "", "", "", "") & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Items", "", "", "", "")
                End If

                .TextMatrix(1, FirstParamCol - 1) = TempStr
                If ObjCostCategory = optobjCategoryEnum.optobjCatMonetary Then
                    CostReportValue = UNITS.Convert_From_USDollars(ParamTypes(ValueColScaleFt)) * TotalCostOptCostTypesNotInitialDesign
                ElseIf ObjCostCategory = optobjCategoryEnum.optobjCatEngineering Then
                    CostReportValue = ConvertEngCostValue(OptObjType(1), TotalCostOptCostTypesNotInitialDesign, ParamTypes(ValueColScaleFt))
                End If
                .TextMatrix(1, ValueColScaleFt + FirstParamCol - 1) = FormatCostValue(CostReportValue, OutputUnits, -1, SubtotalStr)

                CommonControls.SetGridCellBold(FORMOutput.GRD_CostReport, True, 1, 0, 1, .Cols - 1)

                CommonControls.SetGridCellAlignment(FORMOutput.GRD_CostReport, C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom, 1, FirstParamCol - 1)

                .Select(0, 0, 0, 0)
            End If

            ' Added only when unreported cost types had in-sizing costs above zero.
            If TotalCostOptCostTypesInitialDesign > 0.0! And ValueColScaleFt > 0 And LastRowStarted Then
                .AddGridRowAt("", 1)
                TempStr = LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Unshown", "", "", "", "") & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Items In Sizing", "", "", "", "")
                .TextMatrix(1, FirstParamCol - 1) = TempStr
                If ObjCostCategory = optobjCategoryEnum.optobjCatMonetary Then
                    CostReportValue = UNITS.Convert_From_USDollars(ParamTypes(ValueColScaleFt)) * TotalCostOptCostTypesInitialDesign
                ElseIf ObjCostCategory = optobjCategoryEnum.optobjCatEngineering Then
                    CostReportValue = ConvertEngCostValue(OptObjType(1), TotalCostOptCostTypesInitialDesign, ParamTypes(ValueColScaleFt))
                End If
                .TextMatrix(1, ValueColScaleFt + FirstParamCol - 1) = FormatCostValue(CostReportValue, OutputUnits, -1, SubtotalStr)

                CommonControls.SetGridCellBold(FORMOutput.GRD_CostReport, True, 1, 0, 1, .Cols - 1)

                CommonControls.SetGridCellAlignment(FORMOutput.GRD_CostReport, C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom, 1, FirstParamCol - 1)

                .Select(0, 0, 0, 0)
            End If

            ' The whole-model total row exists only for monetary reports.
            If ObjCostCategory = optobjCategoryEnum.optobjCatMonetary And LastRowStarted Then
                .AddGridRowAt("", 1)
                TempStr = LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "TOTAL OF ALL MODEL COSTS", "", "", "", "")
                .TextMatrix(1, FirstParamCol - 1) = TempStr

                ' Model total = base-unit costs from the report columns (in and out of sizing) +
                ' unreported cost types (in and out of sizing). The sum is then converted once.
                CostReportValue = CostModelInit + CostModelInitNot + TotalCostOptCostTypesInitialDesign + TotalCostOptCostTypesNotInitialDesign

                If ObjCostCategory = optobjCategoryEnum.optobjCatMonetary Then
                    CostReportValue = UNITS.Convert_From_USDollars(ParamTypes(ValueColScaleFt)) * CostReportValue
                ElseIf ObjCostCategory = optobjCategoryEnum.optobjCatEngineering Then
                    CostReportValue = ConvertEngCostValue(OptObjType(1), CostReportValue, ParamTypes(ValueColScaleFt))
                End If

                .TextMatrix(1, ValueColScaleFt + FirstParamCol - 1) = FormatCostValue(CostReportValue, OutputUnits, -1, SubtotalStr)

                ' A heavier line under the model total separates it from the other total rows.
                .DrawBottomBorder(1, 0, 1, .Cols - 1, 2)

                CommonControls.SetGridCellBold(FORMOutput.GRD_CostReport, True, 1, 0, 1, .Cols - 1)

                CommonControls.SetGridCellAlignment(FORMOutput.GRD_CostReport, C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom, 1, FirstParamCol - 1)

                .Select(0, 0, 0, 0)
            End If

        End With

        With FORMOutput.GRD_CostReport

            ' Header row 0 and the marker column are centred.
            CommonControls.SetGridColAlignment(FORMOutput.GRD_CostReport, C1.Win.C1FlexGrid.TextAlignEnum.CenterBottom, 0, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)

            ' The label column header shows the table unit and, unless whole units are used, the
            ' unit style.
            TempStr = LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Table Units", "", "", "", "") & ":" & vbCrLf & UnitString
            If OutputUnits <> COMPDATA.unitstyleEnum.unitstyleWholeUnits Then
                TempStr = TempStr & " (" & UNITS.GetUnitStyleText(OutputUnits) & ")"
            End If

            .TextMatrix(0, FirstParamCol - 1) = TempStr
            CommonControls.SetGridColAlignment(FORMOutput.GRD_CostReport, C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom, FirstParamCol - 1, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)

            ' Column headers follow the parameter IDs. The text columns are left aligned, and
            ' every cost column is right aligned.
            For J = 1 To NumParamUsed
                Select Case ParamIDs(J)

                    Case 1 'type
                        .TextMatrix(0, J + FirstParamCol - 1) = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Type", "", "", "", "")
                        CommonControls.SetGridColAlignment(FORMOutput.GRD_CostReport, C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom, J + FirstParamCol - 1, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)

                    Case 2 'name
                        .TextMatrix(0, J + FirstParamCol - 1) = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Name", "", "", "", "")
                        CommonControls.SetGridColAlignment(FORMOutput.GRD_CostReport, C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom, J + FirstParamCol - 1, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)

                    Case 10, 11, 13, 15, 20, 21, 22, 23
                        ' Without wrapping, the header is the translated cost type name. With
                        ' wrapping, the name is split in two and only the first part is
                        ' translated.
                        If COMPDATA.OutputData.WrapHeaders = 0 Then
                            TempStr = LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, GetObjectiveCostTypeNameFromID(OptObjID(J), False), "", "", "", "")
                        Else
                            TempStr = GetObjectiveCostTypeName(OptObjID(J), False)
                            CommonStrings.SplitTextInTwo(TempStr, TextSplitedin2, WrappedText)
                            TempStr = LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, TextSplitedin2, "", "", "", "")
                            If Not String.IsNullOrEmpty(WrappedText) Then
                                TempStr = TempStr & vbCrLf & WrappedText
                            End If
                        End If
                        .TextMatrix(0, J + FirstParamCol - 1) = TempStr
                        CommonControls.SetGridColAlignment(FORMOutput.GRD_CostReport, C1.Win.C1FlexGrid.TextAlignEnum.RightBottom, J + FirstParamCol - 1, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)

                    Case 12 ' "Pink $"
                        If COMPDATA.OutputData.WrapHeaders = 0 Then
                            TempStr = LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Non-Recurring", "", "", "", "") & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Sub Total", "", "", "", "")
                        Else
                            TempStr = LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Non-Recurring", "", "", "", "") & vbCrLf & LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Sub Total", "", "", "", "")
                        End If
                        .TextMatrix(0, J + FirstParamCol - 1) = TempStr
                        CommonControls.SetGridColAlignment(FORMOutput.GRD_CostReport, C1.Win.C1FlexGrid.TextAlignEnum.RightBottom, J + FirstParamCol - 1, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)

                    Case 16
                        If COMPDATA.OutputData.WrapHeaders = 0 Then
                            TempStr = LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Recurring", "", "", "", "") & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Sub Total", "", "", "", "")
                        Else
                            TempStr = LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Recurring", "", "", "", "") & vbCrLf & LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Sub Total", "", "", "", "")
                        End If

                        .TextMatrix(0, J + FirstParamCol - 1) = TempStr
                        CommonControls.SetGridColAlignment(FORMOutput.GRD_CostReport, C1.Win.C1FlexGrid.TextAlignEnum.RightBottom, J + FirstParamCol - 1, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)

                    Case 17
                        If COMPDATA.OutputData.WrapHeaders = 0 Then
                            TempStr = LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "TOTAL", "", "", "", "")
                        Else
                            TempStr = LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "TOTAL", "", "", "", "")
                        End If
                        .TextMatrix(0, J + FirstParamCol - 1) = TempStr
                        CommonControls.SetGridColAlignment(FORMOutput.GRD_CostReport, C1.Win.C1FlexGrid.TextAlignEnum.RightBottom, J + FirstParamCol - 1, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
                End Select
            Next J

            ' The marker column is fixed when present, so it stays visible while scrolling.
            If FirstParamCol = 2 Then
                .FixedCols = 1
                CommonControls.SizeGridGeneric(FORMOutput.GRD_CostReport, 10, 0, False, False)
            Else
                .FixedCols = 0
            End If

            ' When the first parameter is type or name, column 1 is widened to at least 102 after
            ' sizing.
            If ParamIDs(1) = 1 Or ParamIDs(1) = 2 Then
                .MergeCells = C1.Win.C1FlexGrid.Classic.MergeSettings.flexMergeSpill
                CommonControls.SizeGridGeneric(FORMOutput.GRD_CostReport, 10, 0, False, False)
                If .ColWidth(1) < 102 Then
                    .ColWidth(1) = 102
                End If
            Else
                CommonControls.SizeGridGeneric(FORMOutput.GRD_CostReport, 10, 0, False, False)
            End If

            ' Leaves no current cell and scrolls back to the first scrollable row and column.
            .Row = -1
            .Col = -1
            .TopRow = 1
            .LeftCol = 1
        End With

        ' Summary lines for the general output list, started with a blank separator line.
        With FORMOutput.LST_GeneralOutput
            .Items.Add("")

            If IsAutomatedSizingUsedAny() Then

                TempStr = UnitString
                If OutputUnits <> COMPDATA.unitstyleEnum.unitstyleWholeUnits Then
                    TempStr = TempStr & " (" & UNITS.GetUnitStyleText(OutputUnits) & ")"
                End If

                ' From optimization level 4, the list reports whether the initial design was
                ' feasible and its objective value. The value passes through a string before
                ' CSingle.
                If OptimizationData.OptimizeLevel >= 4 Then
                    If InitialObjectiveFeasible Then
                        .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Initial design was feasible", "", "", "", "") & ".")
                    Else
                        .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Initial design was infeasible", "", "", "", "") & ".")
                    End If
                    CostReportValue = CommonNumbers.CSingle(CStr(InitialObjectiveValue), False, False)
                    .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Total Cost Of Items In Sizing", "", "", "", "") & " (" & LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Initial Design", "", "", "", "") & ") = " & FormatCostValue(CostReportValue, OutputUnits, -1, SubtotalStr) & "  " & TempStr)
                End If
                ' Factor that turns one base unit into the report unit. Every list total below is
                ' multiplied by it.
                If ObjCostCategory = optobjCategoryEnum.optobjCatMonetary Then
                    ValueColScaleIn = UNITS.Convert_From_USDollars(UnitString)
                ElseIf ObjCostCategory = optobjCategoryEnum.optobjCatEngineering Then
                    ValueColScaleIn = ConvertEngCostValue(OptObjType(1), 1.0!, UnitString)
                End If

                ' The continuous result, scaled by ObjScaleFactor, appears only at level 5 and
                ' when Method is not 5.
                If OptimizationData.OptimizeLevel = 5 And Not (OptimizationData.Method = 5) Then
                    CostReportValue = CSng(ValueColScaleIn * ContinuousObjective * OptimizationData.ObjScaleFactor)
                    .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Total Cost Of Items In Sizing", "", "", "", "") & " (" & LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Continuous", "", "", "", "") & ") = " & FormatCostValue(CostReportValue, OutputUnits, -1, SubtotalStr) & "  " & TempStr)
                End If

                ' In-sizing total = unreported in-sizing cost types + column values of objects in
                ' sizing. Not-in-sizing is built the same way from the other two totals.
                CostReportValue = TotalCostOptCostTypesInitialDesign + CostModelInit
                CostReportValue = ValueColScaleIn * CostReportValue
                .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Total Cost Of Items In Sizing", "", "", "", "") & " = " & FormatCostValue(CostReportValue, OutputUnits, -1, SubtotalStr) & "  " & TempStr)

                CostReportValue = TotalCostOptCostTypesNotInitialDesign + CostModelInitNot
                CostReportValue = ValueColScaleIn * CostReportValue
                .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Total Cost Of Items Not In Sizing", "", "", "", "") & " = " & FormatCostValue(CostReportValue, OutputUnits, -1, SubtotalStr) & "  " & TempStr)

                ' These three totals add up to the grid's model total, all converted by the same
                ' factor.
                CostReportValue = CostModelInit + CostModelInitNot + TotalCostOptCostTypesInitialDesign + TotalCostOptCostTypesNotInitialDesign
                CostReportValue = ValueColScaleIn * CostReportValue
                .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Total of All Model Costs", "", "", "", "") & " = " & FormatCostValue(CostReportValue, OutputUnits, -1, SubtotalStr) & "  " & TempStr)

            Else

                ' Without sizing, only the whole-model total is listed.
                TempStr = UnitString
                If OutputUnits <> COMPDATA.unitstyleEnum.unitstyleWholeUnits Then
                    TempStr = TempStr & " (" & UNITS.GetUnitStyleText(OutputUnits) & ")"
                End If

                If ObjCostCategory = optobjCategoryEnum.optobjCatMonetary Then
                    ValueColScaleIn = UNITS.Convert_From_USDollars(UnitString)
                ElseIf ObjCostCategory = optobjCategoryEnum.optobjCatEngineering Then
                    ValueColScaleIn = ConvertEngCostValue(OptObjType(1), 1.0!, UnitString)
                End If

                CostReportValue = CostModelInit + CostModelInitNot + TotalCostOptCostTypesInitialDesign + TotalCostOptCostTypesNotInitialDesign
                CostReportValue = ValueColScaleIn * CostReportValue

                .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Total of All Model Costs", "", "", "", "") & " = " & FormatCostValue(CostReportValue, OutputUnits, -1, SubtotalStr) & "  " & TempStr)
            End If

        End With

        ' For monetary reports, lists which junction set each workspace group's costs.
        ' FlUnshownOutput is reused here as a flag to add one blank line before the first such
        ' message.
        If ObjCostCategory = optobjCategoryEnum.optobjCatMonetary Then
            FlUnshownOutput = True
            For J = 1 To COMPDATA.WkspGroups.NumGroups
                With COMPDATA.WkspGroups(J)
                    If .NumCostTypeJctIndex > 0 Then
                        If FlUnshownOutput Then
                            FORMOutput.LST_GeneralOutput.Items.Add("")
                            FlUnshownOutput = False
                        End If
                        For k = 1 To .NumCostTypeJctIndex
                            ' Only nonzero junction indices produce a message. Position k is also
                            ' used to pick the cost type name from OptObjType.
                            If .UsesThisJctIndex(k) > 0 Then
                                LineStr = LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "The group 'xxxx' cost for yyyy was set by junction zzzz", .GroupName, LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, GetObjectiveCostTypeName(OptObjType(k), False), "", "", "", ""), JctObj(.UsesThisJctIndex(k)).NumberAndName(True, 2, False), "")
                                FORMOutput.LST_GeneralOutput.Items.Add(LineStr)
                            End If
                        Next k
                    End If
                End With
            Next J
        End If

    End Sub

End Module
