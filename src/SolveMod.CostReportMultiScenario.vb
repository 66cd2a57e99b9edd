' Builds the multi-scenario cost report grid on the output form, with one row for each pipe, each
' pipe's additional-losses entry and each junction from the multi-scenario output lists, and one
' column for each cost report parameter chosen in the output settings. A first pass lays the
' objects out in three parallel 1-based arrays: row kind, position in its output list, and display
' group. A second pass fetches each row's values through GetObjCostValue, converts them to the
' user's cost units and adds them as tab-separated grid rows. Where the display group changes
' between shown rows, the new row becomes an outline subtotal row. Header texts, alignment and
' column sizes are set last, after all rows exist.
Option Compare Text
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Northwoods.Go
Imports C1.Win.C1FlexGrid
Imports DevExpress.XtraCharts

Partial Module SolveMod
    ''' <summary>
    ''' Takes no arguments and returns nothing. It reads its settings from OutputData and its rows
    ''' from MSPipeOutput and MSJctOutput. It writes to FORMOutput.GRD_CostReport and to the
    ''' GridColumn field of the OutputData.DisplayOrderCostReport entries. Each of the three early
    ''' exits leaves the grid cleared to a single header row.
    ''' </summary>
    Private Sub DispCostReportMultiScenario()

        Dim i As Integer
        Dim CostTypeArr() As GlobalMod.optobjCostTypeEnum
        Dim CostParamArr() As Integer
        Dim ColName() As String
        Dim UserUnitsArr() As String
        Dim tempStr As String
        Dim tColHdr As String
        Dim ShowOptPageOnly As Boolean
        Dim JunctSel As Boolean
        Dim HighlightOpt As Boolean
        Dim LosseSel As Boolean
        Dim ThisUnitStyle As COMPDATA.unitstyleEnum
        Dim NumUnits As Integer
        Dim UnitStr As String
        Dim tObjPadStr As String
        Dim NumCostReportParamsUsed As Integer
        Dim CurScenObjIndex As Integer
        Dim MSOutputScenarioIndex As Integer
        Dim MSOutputFileIndex As Integer
        Dim tObjectDBRefIndex As Integer
        Dim k As Integer
        Dim NoGrouping As Boolean
        Dim TotalArraySize As Integer
        Dim ObjectPosArray() As Integer
        Dim ObjectOrderArray() As Integer
        Dim SubTotalArray() As Integer
        Dim DispGroupNum As Integer
        Dim TotalValue As Integer
        Dim ElementType As COMPDATA.objtypesEnum
        Dim CurPipeIndex As Integer
        Dim TotalCostVal As Single
        Dim TempSingle As Single
        Dim TempSingle2 As Single
        Dim TempValue As Single
        Dim OtherCostNum As Integer
        Dim OtherCostType As Integer
        Dim RegUnits As String
        Dim varIndex As Integer
        Dim RegOp As Boolean
        Dim ScenarioColor As Color
        Dim CostNumCol As Integer
        Dim HdrFirstLine As String
        Dim HdrSecondLine As String

        ' Below, DontShowZeroCost hides rows whose summed value is not above zero, GroupPipeCosts
        ' places each losses row directly after its pipe, and ShowSubTotalsOnly keeps every data
        ' row out of the grid.
        ShowOptPageOnly = OutputData.ShowOptOnly
        HighlightOpt = OutputData.HighlightOpt
        NoGrouping = OutputData.DontShowZeroCost
        JunctSel = OutputData.GroupPipeCosts
        LosseSel = OutputData.ShowSubTotalsOnly

        ThisUnitStyle = OutputData.UnitStyle

        NumUnits = OutputData.ItemsNumDecimal
        ' The NumUnits decimal places become the format string passed to every FormatCostValue
        ' call below.
        UnitStr = CommonStrings.BuildFormatString(NumUnits)

        ' Five spaces of indent come before the P or J prefix in each row's column 0 label.
        tObjPadStr = "".PadLeft(5)

        ' Upper bound on list entries: each pipe yields at most two rows (itself and its losses)
        ' and each junction one, so 3 pipes and 4 junctions give 10. ReDim with this bound keeps
        ' every 1-based TotalValue index in range.
        TotalArraySize = MSPipeOutput.NumItems * 2 + MSJctOutput.NumItems

        ' With no pipes and no junctions the grid is cleared to its header row, and setting Col to
        ' 1 keeps the current cell out of column 0.
        If TotalArraySize = 0 Then
            With FORMOutput.GRD_CostReport
                .Clear()
                .Rows = 1
                .Col = 1 'don't allow editing the contents of column 0
            End With
            Exit Sub
        End If

        ' Three parallel arrays indexed by list position: ObjectOrderArray holds the row kind (2
        ' pipe, 5 pipe losses, 1 junction), ObjectPosArray the 1-based index into MSPipeOutput or
        ' MSJctOutput, and SubTotalArray the display group used for outline rows.
        ReDim ObjectOrderArray(TotalArraySize)
        ReDim ObjectPosArray(TotalArraySize)
        ReDim SubTotalArray(TotalArraySize)
        TotalValue = 0
        DispGroupNum = 1

        ' When no cost or sizing level is set there is nothing to report, so the grid is cleared
        ' the same way as in the empty case.
        If CostOrSizingLevel() = GlobalMod.optlevelEnum.optlevelNone Then
            With FORMOutput.GRD_CostReport
                .Clear()
                .Rows = 1
                .Col = 1 'don't allow editing the contents of column 0

            End With
            Exit Sub
        End If

        ' Pipes go first, in output-list order. A new display group starts whenever a pipe's
        ' ObjTag differs from that of the previous list entry, so tags A, A, B give groups 1, 1,
        ' 2.
        For i = 1 To MSPipeOutput.NumItems 'add pipes to list
            TotalValue = TotalValue + 1
            ObjectOrderArray(TotalValue) = 2 'pipes
            ObjectPosArray(TotalValue) = i 'pipes

            If i > 1 Then
                ' With GroupPipeCosts on, the previous entry may be the losses row of pipe i-1.
                ' Its position is still i-1, so the test still compares this pipe's tag against
                ' the previous pipe's tag.
                If MSPipeOutput.ObjTag(ObjectPosArray(TotalValue)) <> MSPipeOutput.ObjTag(ObjectPosArray(TotalValue - 1)) Then
                    DispGroupNum = DispGroupNum + 1
                End If
            End If
            SubTotalArray(TotalValue) = DispGroupNum

            ' With GroupPipeCosts on, a pipe that has additional losses gets its losses row
            ' straight after it, in the same display group.
            If JunctSel Then
                CurScenObjIndex = MSPipeOutput.CurrentScenarioObjIndex(i)
                If PIPEMod.AddnlLossExist(CurScenObjIndex) Then
                    TotalValue = TotalValue + 1
                    ObjectOrderArray(TotalValue) = 5 'Pipes losses
                    ObjectPosArray(TotalValue) = i 'Pipes
                    SubTotalArray(TotalValue) = DispGroupNum
                End If
            End If
        Next i

        ' Junctions follow all pipes. The first junction always bumps the group, so junctions
        ' never share a group with pipes, and later junctions split on ObjTag changes as pipes do.
        For i = 1 To MSJctOutput.NumItems 'add junctions to list
            TotalValue = TotalValue + 1
            ObjectOrderArray(TotalValue) = 1 'Junctions
            ObjectPosArray(TotalValue) = i 'Jcts
            If i > 1 Then 'check if the tag changes
                If MSJctOutput.ObjTag(ObjectPosArray(TotalValue)) <> MSJctOutput.ObjTag(ObjectPosArray(TotalValue - 1)) Then
                    DispGroupNum = DispGroupNum + 1 'increase disp group num
                End If
            Else
                DispGroupNum = DispGroupNum + 1
            End If
            SubTotalArray(TotalValue) = DispGroupNum
        Next i

        ' Without GroupPipeCosts, all losses rows are appended after the junctions.
        If JunctSel = False Then
            For i = 1 To MSPipeOutput.NumItems
                ' ObjectPosArray(i) equals i here, because with GroupPipeCosts off the first
                ' NumItems entries are exactly the pipe rows in order.
                CurScenObjIndex = MSPipeOutput.CurrentScenarioObjIndex(ObjectPosArray(i))
                If PIPEMod.AddnlLossExist(CurScenObjIndex) Then
                    TotalValue = TotalValue + 1
                    ObjectOrderArray(TotalValue) = 5 'Pipes losses (additional losses)
                    ObjectPosArray(TotalValue) = i 'Pipes

                    ' Consecutive losses rows split groups on pipe tag, as pipes do. Worked
                    ' example: pipe tags A, A, B, two junctions, and losses on pipes 1 and 3 give
                    ' groups P1=1, P2=1, P3=2, J1=3, J2=3, L1=4, L3=5.
                    If ObjectOrderArray(TotalValue - 1) = 5 Then 'check for change of pipe tag
                        If MSPipeOutput.ObjTag(ObjectPosArray(TotalValue)) <> MSPipeOutput.ObjTag(ObjectPosArray(TotalValue - 1)) Then
                            DispGroupNum = DispGroupNum + 1 'increase disp group num
                        End If
                    Else
                        ' The first losses row always opens a new group after the junctions.
                        DispGroupNum = DispGroupNum + 1
                    End If
                    SubTotalArray(TotalValue) = DispGroupNum
                End If
            Next i
        End If

        ' Guard on an empty list, which clears the grid the same way as the earlier exits.
        If TotalValue = 0 Then
            With FORMOutput.GRD_CostReport
                .Clear()
                .Rows = 1
                .Col = 1 'don't allow editing the contents of column 0

            End With
            Exit Sub
        End If

        ' Each used report parameter becomes one grid column. The per-column arrays are 1-based
        ' and sized to that count.
        NumCostReportParamsUsed = OutputData.NumCostReportParamsUsed
        ReDim CostParamArr(NumCostReportParamsUsed)
        ReDim CostTypeArr(NumCostReportParamsUsed)
        ReDim ColName(NumCostReportParamsUsed)
        ReDim UserUnitsArr(NumCostReportParamsUsed)

        ' All cost columns share one unit string. If UnitsExist rejects the stored units,
        ' SetUserCostReportUnits is called and the units are read again.
        RegUnits = Optimization.CostSettings.UserCostUnits

        If CommonStrings.UnitsExist(RegUnits) = False Then
            Optimization.SetUserCostReportUnits()
            RegUnits = Optimization.CostSettings.UserCostUnits
        End If

        ' Walks the display order, recording each parameter's grid column and mapping its ID to a
        ' cost type. IDs without a case here, such as 1, 2, 12, 16 and 17, get 0; the value pass
        ' below handles those IDs without using their own cost type.
        For i = 1 To NumCostReportParamsUsed
            CostParamArr(i) = OutputData.DisplayOrderCostReport(i).ParamID 'Display Order
            UserUnitsArr(i) = RegUnits
            ' GridColumn equals i because CostNumCol is 1, which matches where AddItem later
            ' places the i-th tab field.
            OutputData.DisplayOrderCostReport(i).GridColumn = i
            Select Case CostParamArr(i)
                Case 10 'Material Cost
                    CostTypeArr(i) = GlobalMod.optobjCostTypeEnum.optobjCostTypeMaterial
                Case 11 'Installation Cost
                    CostTypeArr(i) = GlobalMod.optobjCostTypeEnum.optobjCostTypeInstallation
                Case 13 'Maintenance Cost
                    CostTypeArr(i) = GlobalMod.optobjCostTypeEnum.optobjCostTypeMaintenance
                Case 15 'Operation Cost
                    CostTypeArr(i) = GlobalMod.optobjCostTypeEnum.optobjCostTypeOperation
                Case 20 'flow volumes
                    CostTypeArr(i) = GlobalMod.optobjCostTypeEnum.optobjCostTypeFlowVolume
                Case 21 'convective pipe surface area
                    CostTypeArr(i) = GlobalMod.optobjCostTypeEnum.optobjCostTypeInnerSurface
                Case 22 'mass of pipe (weight)
                    CostTypeArr(i) = GlobalMod.optobjCostTypeEnum.optobjCostTypePipeWeight
                Case 23 'mass of pipe (mass of flow + pipe)
                    CostTypeArr(i) = GlobalMod.optobjCostTypeEnum.optobjCostTypePipeFluidWeight
                Case Else
                    CostTypeArr(i) = 0
            End Select
        Next i

        ' The grid is set invisible and reset to one header row, with one fixed column for the row
        ' labels plus one column per parameter.
        With FORMOutput.GRD_CostReport
            .Visible = False
            .Clear()

            .Rows = 1
            ' CostNumCol counts the fixed label columns, so the header loop writes parameter i
            ' into column i + CostNumCol - 1.
            CostNumCol = 1 'first col is always type

            .FixedCols = CostNumCol
            .Cols = NumCostReportParamsUsed + CostNumCol

            ' From here DispGroupNum holds the group of the last row actually added. Every group
            ' number is at least 1, so starting at 0 makes the first shown row open an outline
            ' group.
            DispGroupNum = 0

            .InitRENVEVIAGrid(FORMOutput.Name, True)

            ' Each list entry builds a tab-separated row string, column 0 label first and then one
            ' value per parameter, while TempSingle2 sums the raw values to decide whether the row
            ' is shown.
            For CurPipeIndex = 1 To TotalValue 'display objects

                If ObjectOrderArray(CurPipeIndex) = 2 Or ObjectOrderArray(CurPipeIndex) = 5 Then


                    If ObjectOrderArray(CurPipeIndex) = 2 Then
                        tColHdr = tObjPadStr & "P" & MSPipeOutput.DispText(ObjectPosArray(CurPipeIndex))
                    ElseIf ObjectOrderArray(CurPipeIndex) = 5 Then
                        tColHdr = tObjPadStr & "P" & MSPipeOutput.DispText(ObjectPosArray(CurPipeIndex)) & " (" & LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Losses") & ")"
                        ' For a losses row whose display text contains a space, the localized
                        ' Losses label is placed after the text up to and including the first
                        ' space, followed by the CommonStrings.RightX part taken with k + 1. With
                        ' no space, the label is simply appended, as on the line above.
                        k = MSPipeOutput.DispText(ObjectPosArray(CurPipeIndex)).IndexOf(" ")
                        If k >= 0 Then
                            tColHdr = tObjPadStr & "P" & MSPipeOutput.DispText(ObjectPosArray(CurPipeIndex)).Substring(0, k + 1)
                            tColHdr = tColHdr & "(" & LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Losses") & ") "
                            tColHdr &= CommonStrings.RightX(MSPipeOutput.DispText(ObjectPosArray(CurPipeIndex)), k + 1)
                        Else
                            tColHdr = tObjPadStr & "P" & MSPipeOutput.DispText(ObjectPosArray(CurPipeIndex)) & " (" & LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Losses") & ")"
                        End If
                    End If
                    TempSingle2 = 0
                    ' The row kind code (2 or 5) is stored as the element type and passed as the
                    ' last argument of GetObjCostValue, so the pipe row and the losses row of one
                    ' pipe make the same call and differ only in that argument. Option Strict Off
                    ' lets the Integer go into the enum variable.
                    ElementType = ObjectOrderArray(CurPipeIndex)
                    CurScenObjIndex = MSPipeOutput.CurrentScenarioObjIndex(ObjectPosArray(CurPipeIndex))
                    ' The scenario index selects the output file through MSOutputTransFileIndex
                    ' and, later, the row colour through MSOutputScenarioColor.
                    MSOutputScenarioIndex = MSPipeOutput.MSOutScenIndex(ObjectPosArray(CurPipeIndex))
                    MSOutputFileIndex = MSOutputTransFileIndex(MSOutputScenarioIndex)
                    tObjectDBRefIndex = MSPipeOutput(ObjectPosArray(CurPipeIndex)) 'same as index but for clarity
                    ' RegOp is true only for rows of the current scenario. Only those rows read a
                    ' name from PipeObj; rows from other scenarios show the special NA text.
                    If MSPipeOutput.ScenIndex(ObjectPosArray(CurPipeIndex)) = COMPDATA.ScenarioMgr.CurrentNumber Then
                        RegOp = True
                    Else
                        RegOp = False
                    End If
                    For varIndex = 1 To NumCostReportParamsUsed

                        ' Type and name columns add 0 to the row sum. Cost columns are converted
                        ' from US dollars to the report units by a factor, while the engineering
                        ' quantities 20 to 23 go through ConvertEngCostValue.
                        Select Case CostParamArr(varIndex)
                            Case 1
                                TempValue = 0
                                If ObjectOrderArray(CurPipeIndex) = 2 Then
                                    ColName(varIndex) = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Pipe")
                                ElseIf ObjectOrderArray(CurPipeIndex) = 5 Then
                                    ColName(varIndex) = LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Fitting")
                                End If
                            Case 2
                                TempValue = 0
                                If RegOp Then 'combined
                                    ColName(varIndex) = PipeObj(CurScenObjIndex).Name
                                Else
                                    ColName(varIndex) = GetSpecialOutputTextNA()
                                End If
                            Case 10, 11, 13 'Material, Installation and Maintenance Cost
                                TempValue = GetObjCostValue(MSOutputFileIndex, COMPDATA.objtypesEnum.objtypePipe, tObjectDBRefIndex, CostTypeArr(varIndex), ElementType)
                                TotalCostVal = UNITS.Convert_From_USDollars(UserUnitsArr(varIndex)) * TempValue
                                ColName(varIndex) = CommonStrings.FormatCostValue(TotalCostVal, ThisUnitStyle, , UnitStr)
                            Case 20, 21, 22, 23
                                TempValue = GetObjCostValue(MSOutputFileIndex, COMPDATA.objtypesEnum.objtypePipe, tObjectDBRefIndex, CostTypeArr(varIndex), ElementType)
                                TotalCostVal = Optimization.ConvertEngCostValue(CostTypeArr(varIndex), TempValue, UserUnitsArr(varIndex))
                                ColName(varIndex) = CommonStrings.FormatCostValue(TotalCostVal, ThisUnitStyle, , UnitStr)
                            ' The subtotal adds only those material and installation values whose
                            ' columns are in the report. Material 100 and installation 50 give
                            ' 150, but with no installation column the same row shows 100.
                            Case 12 ' The total fittings + pipe non recurring under 1 column : but only for the fittings, because the pipe non rec costs are displayed separately
                                TempSingle = 0
                                For OtherCostNum = 1 To NumCostReportParamsUsed
                                    Select Case CostParamArr(OtherCostNum)
                                        Case 10, 11 'optobjCostTypeMaterial,optobjCostTypeInstallation,
                                            'Need to perform this because pipes have non recurring costs that are not involved in fitting(non-rec) col
                                            TempValue = GetObjCostValue(MSOutputFileIndex, COMPDATA.objtypesEnum.objtypePipe, tObjectDBRefIndex, CostTypeArr(OtherCostNum), ElementType)
                                        Case Else
                                            TempValue = 0
                                    End Select
                                    TempSingle = TempSingle + TempValue
                                Next OtherCostNum
                                ' The total pipe+fit costs under 1 column : They are non-recurring costs
                                TotalCostVal = UNITS.Convert_From_USDollars(UserUnitsArr(varIndex)) * TempSingle
                                ColName(varIndex) = CommonStrings.FormatCostValue(TotalCostVal, ThisUnitStyle, , UnitStr)
                                TempValue = TempSingle
                            ' Pipe rows show zero operating cost; operating cost is fetched only
                            ' for junctions.
                            Case 15 'Operating Cost
                                TempValue = 0
                                TotalCostVal = 0
                                ColName(varIndex) = CommonStrings.FormatCostValue(TotalCostVal, ThisUnitStyle, , UnitStr)
                            ' For pipes the recurring subtotal is only the maintenance value, and
                            ' only when a maintenance column is in the report.
                            Case 16 '***This is a total line under all the recurring costs (pipe maintenance)
                                TempSingle = 0
                                For OtherCostNum = 1 To NumCostReportParamsUsed
                                    OtherCostType = CostParamArr(OtherCostNum)
                                    Select Case OtherCostType 'list all eng costs here
                                        Case 13 'optobjCostTypeMaintenance 'lifetime value
                                            TempValue = GetObjCostValue(MSOutputFileIndex, COMPDATA.objtypesEnum.objtypePipe, tObjectDBRefIndex, CostTypeArr(OtherCostNum), ElementType)
                                        Case Else
                                            TempValue = 0
                                    End Select
                                    TempSingle = TempSingle + TempValue
                                Next OtherCostNum
                                'do the eng cost, convert
                                TotalCostVal = UNITS.Convert_From_USDollars(UserUnitsArr(varIndex)) * TempSingle
                                ColName(varIndex) = CommonStrings.FormatCostValue(TotalCostVal, ThisUnitStyle, , UnitStr)
                                TempValue = TempSingle
                            ' The per-object total sums material, installation and maintenance for
                            ' the columns present. Operation is left out for pipes.
                            Case 17 'Total for each object
                                TempSingle = 0
                                For OtherCostNum = 1 To NumCostReportParamsUsed
                                    OtherCostType = CostParamArr(OtherCostNum)
                                    Select Case OtherCostType 'list all eng costs here
                                        Case 10, 11, 13 'optobjCostTypeMaterial,optobjCostTypeInstallation,optobjCostTypeMaintenance
                                            TempValue = GetObjCostValue(MSOutputFileIndex, COMPDATA.objtypesEnum.objtypePipe, tObjectDBRefIndex, CostTypeArr(OtherCostNum), ElementType)
                                        Case Else
                                            TempValue = 0
                                    End Select
                                    TempSingle = TempSingle + TempValue
                                Next OtherCostNum
                                TotalCostVal = UNITS.Convert_From_USDollars(UserUnitsArr(varIndex)) * TempSingle
                                ColName(varIndex) = CommonStrings.FormatCostValue(TotalCostVal, ThisUnitStyle, , UnitStr)
                                TempValue = TempSingle
                        End Select
                        ' TempSingle2 sums raw, unconverted values of every column, subtotals and
                        ' totals included, so parts are counted more than once (100 + 50 + 150 =
                        ' 300 in the example above). It is only compared against zero.
                        tColHdr = tColHdr & vbTab & ColName(varIndex)
                        TempSingle2 = TempSingle2 + TempValue
                    Next varIndex

                Else 'junctions
                    ' Junction rows are labelled with J and fetch their values as objtypeJct,
                    ' always passing objtypePipe as the element type argument.
                    tColHdr = tObjPadStr & "J" & MSJctOutput.DispText(ObjectPosArray(CurPipeIndex))
                    TempSingle2 = 0
                    CurScenObjIndex = MSJctOutput.CurrentScenarioObjIndex(ObjectPosArray(CurPipeIndex))
                    MSOutputScenarioIndex = MSJctOutput.MSOutScenIndex(ObjectPosArray(CurPipeIndex))
                    MSOutputFileIndex = MSOutputTransFileIndex(MSOutputScenarioIndex)
                    tObjectDBRefIndex = MSJctOutput(ObjectPosArray(CurPipeIndex)) 'same as index but for clarity
                    If MSJctOutput.ScenIndex(ObjectPosArray(CurPipeIndex)) = COMPDATA.ScenarioMgr.CurrentNumber Then
                        RegOp = True
                    Else
                        RegOp = False
                    End If

                    For varIndex = 1 To NumCostReportParamsUsed
                        Select Case CostParamArr(varIndex)
                            Case 1 'Type
                                TempValue = 0
                                ' The junction type text is looked up from its JctType through
                                ' COMPDATA.JunctionTypeText and then localized.
                                ColName(varIndex) = LanguageObj.GetLangString(LangGroupEnum.langgroupJCT_TYPE, COMPDATA.JunctionTypeText(JctObj(CurScenObjIndex).JctType))
                            Case 2 'Name
                                TempValue = 0
                                If RegOp Then 'combined

                                    ColName(varIndex) = JctObj(CurScenObjIndex).Name
                                Else
                                    ColName(varIndex) = GetSpecialOutputTextNA()
                                End If
                            ' Unlike pipes, junctions fetch operating cost too, so parameter 15
                            ' shows a real value here.
                            Case 10, 11, 13, 15 'Cost units'
                                TempValue = GetObjCostValue(MSOutputFileIndex, COMPDATA.objtypesEnum.objtypeJct, tObjectDBRefIndex, CostTypeArr(varIndex), COMPDATA.objtypesEnum.objtypePipe)
                                TotalCostVal = UNITS.Convert_From_USDollars(UserUnitsArr(varIndex)) * TempValue
                                ColName(varIndex) = CommonStrings.FormatCostValue(TotalCostVal, ThisUnitStyle, , UnitStr)
                            Case 12
                                TempSingle = 0

                                For OtherCostNum = 1 To NumCostReportParamsUsed
                                    OtherCostType = CostParamArr(OtherCostNum)
                                    Select Case OtherCostType 'list all eng costs here
                                        Case 10, 11 'optobjCostTypeMaterial,optobjCostTypeInstallation,
                                            TempValue = GetObjCostValue(MSOutputFileIndex, COMPDATA.objtypesEnum.objtypeJct, tObjectDBRefIndex, CostTypeArr(OtherCostNum), COMPDATA.objtypesEnum.objtypePipe)
                                        Case Else
                                            TempValue = 0
                                    End Select
                                    TempSingle = TempSingle + TempValue
                                Next OtherCostNum
                                TotalCostVal = UNITS.Convert_From_USDollars(UserUnitsArr(varIndex)) * TempSingle
                                ColName(varIndex) = CommonStrings.FormatCostValue(TotalCostVal, ThisUnitStyle, , UnitStr)
                                TempValue = TempSingle
                            ' For junctions the recurring subtotal adds the maintenance and
                            ' operating values of the columns present.
                            Case 16
                                TempSingle = 0
                                For OtherCostNum = 1 To NumCostReportParamsUsed
                                    OtherCostType = CostParamArr(OtherCostNum)
                                    Select Case OtherCostType
                                        Case 13, 15 '***Maintenance and operate cost for junctions***
                                            TempValue = GetObjCostValue(MSOutputFileIndex, COMPDATA.objtypesEnum.objtypeJct, tObjectDBRefIndex, CostTypeArr(OtherCostNum), COMPDATA.objtypesEnum.objtypePipe)
                                        Case Else
                                            TempValue = 0
                                    End Select
                                    TempSingle = TempSingle + TempValue
                                Next OtherCostNum
                                TotalCostVal = UNITS.Convert_From_USDollars(UserUnitsArr(varIndex)) * TempSingle
                                ColName(varIndex) = CommonStrings.FormatCostValue(TotalCostVal, ThisUnitStyle, , UnitStr)
                                TempValue = TempSingle
                            ' The junction total adds all four cost types that are present as
                            ' columns.
                            Case 17
                                TempSingle = 0
                                For OtherCostNum = 1 To NumCostReportParamsUsed
                                    OtherCostType = CostParamArr(OtherCostNum)
                                    Select Case OtherCostType
                                        Case 10, 11, 13, 15 'optobjCostTypeMaterial,optobjCostTypeInstallation,optobjCostTypeMaintenance,optobjCostTypeOperation'Cost value for junctions
                                            TempValue = GetObjCostValue(MSOutputFileIndex, COMPDATA.objtypesEnum.objtypeJct, tObjectDBRefIndex, CostTypeArr(OtherCostNum), COMPDATA.objtypesEnum.objtypePipe)
                                        Case Else
                                            TempValue = 0
                                    End Select
                                    TempSingle = TempSingle + TempValue
                                Next OtherCostNum
                                TotalCostVal = UNITS.Convert_From_USDollars(UserUnitsArr(varIndex)) * TempSingle
                                ColName(varIndex) = CommonStrings.FormatCostValue(TotalCostVal, ThisUnitStyle, , UnitStr)
                                TempValue = TempSingle
                            ' Engineering quantities are not fetched for junctions and show as a
                            ' formatted zero.
                            Case 20, 21, 22, 23
                                TempValue = 0
                                TotalCostVal = 0
                                ColName(varIndex) = CommonStrings.FormatCostValue(TotalCostVal, ThisUnitStyle, , UnitStr)
                        End Select
                        tColHdr = tColHdr & vbTab & ColName(varIndex)
                        TempSingle2 = TempSingle2 + TempValue
                    Next varIndex
                End If

                ' Rows are added only when ShowSubTotalsOnly is off. With DontShowZeroCost on, a
                ' row is added only when its raw sum is above zero.
                If LosseSel = False AndAlso (TempSingle2 > 0 Or NoGrouping = False) Then

                    ' AddItem splits the string on tabs, so the label lands in column 0 and the
                    ' parameter values in columns 1 to N.
                    .AddItem(tColHdr)
                    .InitCellDataStructForRow(.Rows - 1)
                    ' The scenario colour fills the new row from column 1 to the last column,
                    ' leaving the label column uncoloured.
                    ScenarioColor = MSOutputScenarioColor(MSOutputScenarioIndex)

                    CommonControls.SetGridCellColor(FORMOutput.GRD_CostReport, ScenarioColor, .Rows - 1, 1, .Rows - 1, .Cols - 1)


                    ' A shown row whose group differs from the last shown row's group becomes an
                    ' outline subtotal row with a top border, so each group's first visible row
                    ' heads it. Skipped rows do not update DispGroupNum.
                    If SubTotalArray(CurPipeIndex) <> DispGroupNum Then
                        .OutlineCol = 0
                        .OutlineBar = C1.Win.C1FlexGrid.Classic.OutlineBarSettings.Simple '(let user expand and collapse)

                        .IsSubtotal(.Rows - 1) = True
                        ' Row, RowSel, Col and ColSel select the whole new row before the border
                        ' is drawn across columns 0 to the last.
                        .Row = .Rows - 1
                        .RowSel = .Rows - 1
                        .Col = 0
                        .ColSel = .Cols - 1
                        .DrawTopBorder(.Rows - 1, 0, .Rows - 1, .Cols - 1, 1)
                    Else
                        .IsSubtotal(.Rows - 1) = False
                    End If
                    DispGroupNum = SubTotalArray(CurPipeIndex)
                End If
            Next CurPipeIndex

        End With

        'needs to start with first col after type
        With FORMOutput.GRD_CostReport

            ' The column 0 header shows the cost units and, unless whole units are used, the unit
            ' style text.
            tempStr = LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Table Units") & ":" & vbCrLf & RegUnits
            If ThisUnitStyle <> COMPDATA.unitstyleEnum.unitstyleWholeUnits Then
                tempStr = tempStr & " (" & UNITS.GetUnitStyleText(ThisUnitStyle) & ")"
            End If
            .TextMatrix(0, CostNumCol - 1) = tempStr 'set title of col 0 to show units

            ' Column 0 gets its left alignment only when data rows exist.
            If .Rows > 1 Then
                CommonControls.SetGridColAlignment(FORMOutput.GRD_CostReport, TextAlignEnum.LeftBottom, 0)
            End If

            CommonControls.SetGridColAlignment(FORMOutput.GRD_CostReport, TextAlignEnum.CenterBottom, CostNumCol - 1, 1, TextAlignEnum.CenterCenter)


            ' Column headers follow the same parameter order as the row values, so column varIndex
            ' + CostNumCol - 1 is the one recorded in GridColumn.
            For varIndex = 1 To NumCostReportParamsUsed


                Select Case CostParamArr(varIndex)

                    Case 1
                        .TextMatrix(0, varIndex + CostNumCol - 1) = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Type")
                        CommonControls.SetGridColAlignment(FORMOutput.GRD_CostReport, TextAlignEnum.LeftBottom, varIndex + CostNumCol - 1, 1, TextAlignEnum.CenterCenter)
                    Case 2
                        .TextMatrix(0, varIndex + CostNumCol - 1) = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Name")
                        CommonControls.SetGridColAlignment(FORMOutput.GRD_CostReport, TextAlignEnum.LeftBottom, varIndex + CostNumCol - 1, 1, TextAlignEnum.CenterCenter)
                    Case 10, 11, 13, 15, 20, 21, 22, 23

                        ' With WrapHeaders 0, the localized cost type name is used on one line.
                        ' Otherwise the name is split in two, only the first part is localized,
                        ' and the second part is added on a new line when it is not empty.
                        If COMPDATA.OutputData.WrapHeaders = 0 Then
                            tempStr = LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, Optimization.GetObjectiveCostTypeNameFromID(CostTypeArr(varIndex), False))
                        Else
                            CommonStrings.SplitTextInTwo(Optimization.GetObjectiveCostTypeName(CostTypeArr(varIndex), False), HdrFirstLine, HdrSecondLine)
                            tempStr = LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, HdrFirstLine)
                            If Not String.IsNullOrEmpty(HdrSecondLine) Then
                                tempStr = tempStr & vbNewLine & HdrSecondLine
                            Else
                                tempStr = tempStr
                            End If
                        End If

                        .TextMatrix(0, varIndex + CostNumCol - 1) = tempStr
                        CommonControls.SetGridColAlignment(FORMOutput.GRD_CostReport, TextAlignEnum.RightBottom, varIndex + CostNumCol - 1, 1, TextAlignEnum.CenterCenter)

                    ' Subtotal headers are built from localized words joined by a space or, with
                    ' wrapped headers, by a line break. The total header below is the same either
                    ' way.
                    Case 12
                        If COMPDATA.OutputData.WrapHeaders = 0 Then
                            tempStr = LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Non-Recurring") & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Sub Total")

                        Else
                            tempStr = LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Non-Recurring") & vbNewLine & LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Sub Total")

                        End If

                        .TextMatrix(0, varIndex + CostNumCol - 1) = tempStr
                        CommonControls.SetGridColAlignment(FORMOutput.GRD_CostReport, TextAlignEnum.RightBottom, varIndex + CostNumCol - 1, 1, TextAlignEnum.CenterCenter)
                    Case 16

                        If COMPDATA.OutputData.WrapHeaders = 0 Then
                            tempStr = LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Recurring") & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Sub Total")

                        Else
                            tempStr = LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Recurring") & vbNewLine & LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Sub Total")

                        End If

                        .TextMatrix(0, varIndex + CostNumCol - 1) = tempStr '"Recurring Subtotal"
                        CommonControls.SetGridColAlignment(FORMOutput.GRD_CostReport, TextAlignEnum.RightBottom, varIndex + CostNumCol - 1, 1, TextAlignEnum.CenterCenter)

                    Case 17  'Total for each column

                        If COMPDATA.OutputData.WrapHeaders = 0 Then
                            tempStr = (LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "TOTAL"))

                        Else
                            tempStr = (LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "TOTAL"))

                        End If

                        .TextMatrix(0, varIndex + CostNumCol - 1) = tempStr
                        CommonControls.SetGridColAlignment(FORMOutput.GRD_CostReport, TextAlignEnum.RightBottom, varIndex + CostNumCol - 1, 1, TextAlignEnum.CenterCenter)
                End Select
            Next varIndex
            ' After the columns are sized to their content, Row and Col of -1 clear the selection
            ' and the view scrolls back to the top-left data cell.
            .AutoSizeCols() 'AutoSize based on the content
            .Row = -1
            .Col = -1
            .TopRow = 1 'scroll back to the top
            .LeftCol = 1 'scroll back as far left as possible

        End With
    End Sub


End Module
