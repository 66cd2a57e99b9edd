' Two routines in this part of SolveMod work on transient runs. UpdateAccumulatedData runs once
' per time step and adds each current flow, power or energy value times DeltaTime into running
' totals. These totals are kept on pipes, junctions, pumps, valves and heat exchangers.
' DispGenVlvTransientData builds the valve transient summary. It gets one row per valve entry from
' MSValveSumOutput and turns it into a block of rows, one row for each saved time step. Each row's
' tab-separated text is built first, then the text is loaded into grid GRDLST_Summary(4) on a new
' output tab, with outline grouping and column headers. Both routines rely on the shared JctObj
' array, and their per-type index lists are built in junction-index order.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid.Classic
Imports C1.Win.C1FlexGrid
Imports DevExpress.XtraTab

Partial Module SolveMod


    ''' <summary>
    ''' Integrates by the rectangle rule, using each variable's value at the end of the step. For
    ''' example, a flow of 10 with DeltaTime 0.5 adds 5 to its accumulator. Each section fills value
    ''' arrays through a Get*OutputVars call and then walks the junctions again in the same order to
    ''' apply them.
    ''' </summary>
    Private Sub UpdateAccumulatedData()

        'Update the accumulated results data
        'Performed at the end of every time step.
        'DeltaTime contains the length of the time step just completed.
        '  Accumulated values are made by integrating the final values of DeltaTime by the respective variables.  This
        '  procedure occurs at the end of every time step, updating the accumulated value based on the ending value of
        '  the respective variable.  This matches the calculation procedure used by most of our competitors, with the
        '  one significant exception of Synergi. The validity of doing so was questioned during SteadyOutput design.
        '  I believe that the Synergi result is more accurate. 10/22/98.

        Dim ii As Integer
        Dim k As Integer
        Dim NumPumps As Integer
        Dim Pumps() As Integer
        Dim NumHexes As Integer
        Dim Hexes() As Integer
        Dim BypassOnly As Boolean

        ' jj goes in the argument position where DispGenVlvTransientData passes a saved time step,
        ' so the getters here receive -1 instead of a step number.
        Dim jj As Integer = -1

        ' Pipe and junction arrays are used from index 1, so slot 0 is skipped.
        For k = 1 To MaxPipeIndex
            With PipeObj(k)
                .OutputFlowAccPipe = .OutputFlowAccPipe + .OutputFlowPipe * DeltaTime
            End With
        Next k

        ' Sized to MaxJctIndex so that element ii lines up with JctObj(ii).
        Dim MassFlowArray(MaxJctIndex) As Double
        Dim VolFlowArray(MaxJctIndex) As Double
        Dim MassFlowThruArray(MaxJctIndex) As Double
        Dim VolFlowThruArray(MaxJctIndex) As Double

        GetJctOutputVars(MassFlowArray, 27, "", 0, False, jj, False, 3)  'MassFLow
        GetJctOutputVars(VolFlowArray, 28, "", 0, False, jj, False, 3)  'VolFLow
        GetJctOutputVars(MassFlowThruArray, 29, "", 0, False, jj, False, 3)  'MassFLow
        GetJctOutputVars(VolFlowThruArray, 30, "", 0, False, jj, False, 3)  'VolFLow

        '  Update the accumulated output results for JunctionCommon
        For ii = 1 To MaxJctIndex
            With JctObj(ii)
                .OutputMassFlowAcc = .OutputMassFlowAcc + MassFlowArray(ii) * DeltaTime
                .OutputVolFlowAcc = .OutputVolFlowAcc + VolFlowArray(ii) * DeltaTime
                ' Values at or below GetSpecialOutputFlags(0, True) are flag codes, not real
                ' flows, so they are kept out of the through-flow totals. The net mass and volume
                ' flows above are accumulated without this test.
                If MassFlowThruArray(ii) > GetSpecialOutputFlags(0, True) Then
                    .OutputMassFlowThruAcc = .OutputMassFlowThruAcc + MassFlowThruArray(ii) * DeltaTime
                End If
                If VolFlowThruArray(ii) > GetSpecialOutputFlags(0, True) Then
                    .OutputVolFlowThruAcc = .OutputVolFlowThruAcc + VolFlowThruArray(ii) * DeltaTime
                End If
            End With
        Next ii

        '  Update the pump results
        If NumberOfComponentTypes(17) > 0 Then
            NumPumps = 0
            ' Pumps is filled in junction order. The k-th entry is therefore the k-th type-17
            ' junction that the later loop meets, and that is what lets index k pair values with
            ' pumps.
            ReDim Pumps(NumberOfComponentTypes(17))
            For ii = 1 To MaxJctIndex
                If JctObj(ii).JctType = 17 Then
                    NumPumps = NumPumps + 1
                    Pumps(NumPumps) = ii
                End If
            Next ii
            ' The result is passed as the BypassOnly argument to every pump getter call below.
            BypassOnly = ViscousPumpCorrectionsExist(0)

            ' ReDim throws away the junction values and reuses the arrays at the pump count. Each
            ' array's elements 1..NumPumps follow the order of Pumps.
            ReDim MassFlowArray(NumPumps)
            ReDim VolFlowArray(NumPumps)
            Dim OverallPowerArray(NumPumps) As Double
            Dim IdealPowerArray(NumPumps) As Double
            Dim ShaftPowerArray(NumPumps) As Double
            Dim MotorPowerArray(NumPumps) As Double

            GetPumpSumOutputVars(NumPumps, Pumps, MassFlowArray, pumpsumOutputEnum.pumpsumMassFlow, "", 0, BypassOnly, False, jj, False)  'MassFLow
            GetPumpSumOutputVars(NumPumps, Pumps, VolFlowArray, pumpsumOutputEnum.pumpsumVolumeFlow, "", 0, BypassOnly, False, jj, False)  'VolFLow
            GetPumpSumOutputVars(NumPumps, Pumps, OverallPowerArray, pumpsumOutputEnum.pumpsumOverallPower, "", 0, BypassOnly, False, jj, False)  'PowerFLow
            GetPumpSumOutputVars(NumPumps, Pumps, IdealPowerArray, pumpsumOutputEnum.pumpsumIdealPower, "", 0, BypassOnly, False, jj, False)  'PowerFLow
            GetPumpSumOutputVars(NumPumps, Pumps, ShaftPowerArray, pumpsumOutputEnum.pumpsumShaftPower, "", 0, BypassOnly, False, jj, False)  'PowerFLow
            GetPumpSumOutputVars(NumPumps, Pumps, MotorPowerArray, pumpsumOutputEnum.pumpsumMotorPower, "", 0, BypassOnly, False, jj, False)  'PowerFLow



            ' k must advance in step with the list-building loop above. Both loops scan
            ' 1..MaxJctIndex with the same type test.
            k = 0
            For ii = 1 To MaxJctIndex
                If JctObj(ii).JctType = 17 Then
                    With JctObj(ii).JPump
                        k = k + 1
                        .OutputMassFlowAcc = CSng(.OutputMassFlowAcc + MassFlowArray(k) * DeltaTime)
                        .OutputVolFlowAcc = CSng(.OutputVolFlowAcc + VolFlowArray(k) * DeltaTime)
                        ' Each power value is scaled by the Convert_To_kW_hr("Btu") factor before
                        ' it is multiplied by DeltaTime. The total is stored as Single through
                        ' CSng, so the running sum only keeps single precision.
                        .OutputOverallPowerAcc = CSng(.OutputOverallPowerAcc + OverallPowerArray(k) * Convert_To_kW_hr("Btu") * DeltaTime)
                        .OutputIdealPowerAcc = CSng(.OutputIdealPowerAcc + IdealPowerArray(k) * Convert_To_kW_hr("Btu") * DeltaTime)
                        .OutputShaftPowerAcc = CSng(.OutputShaftPowerAcc + ShaftPowerArray(k) * Convert_To_kW_hr("Btu") * DeltaTime)
                        .OutputMotorPowerAcc = CSng(.OutputMotorPowerAcc + MotorPowerArray(k) * Convert_To_kW_hr("Btu") * DeltaTime)
                    End With
                End If
            Next ii

        End If


        If NumberOfComponentTypes(8) + NumberOfComponentTypes(9) + NumberOfComponentTypes(10) + NumberOfComponentTypes(21) + NumberOfComponentTypes(27) > 0 Then
            NumPumps = 0
            ' Type-27 junctions take two slots. For example, two type-8 valves and one type-27
            ' valve give a size of 4 and a list of [i8a, i8b, i27, -i27].
            ReDim Pumps(NumberOfComponentTypes(8) + NumberOfComponentTypes(9) + NumberOfComponentTypes(10) + NumberOfComponentTypes(21) + 2 * NumberOfComponentTypes(27))

            For ii = 1 To MaxJctIndex
                Select Case JctObj(ii).JctType
                    Case 8, 9, 10, 21, 27
                        NumPumps = NumPumps + 1
                        Pumps(NumPumps) = ii
                        If JctObj(ii).JctType = 27 Then
                            NumPumps = NumPumps + 1
                            ' The negated index marks the second path of the same three-way
                            ' junction. Code that needs the junction recovers it with Math.Abs.
                            Pumps(NumPumps) = -ii
                        End If
                    Case Else
                End Select
            Next ii

            ReDim MassFlowArray(NumPumps)
            ReDim VolFlowArray(NumPumps)

            GetValveSumOutputVars(NumPumps, Pumps, MassFlowArray, 3, "", 0, False, jj, False)  'MassFLow
            GetValveSumOutputVars(NumPumps, Pumps, VolFlowArray, 2, "", 0, False, jj, False)  'VolFLow

            ' The order must match the list above. A type-27 junction uses two consecutive
            ' entries: path 1 first, then the negated path 2 entry.
            k = 0
            For ii = 1 To MaxJctIndex
                Select Case JctObj(ii).JctType
                    Case 8
                        With JctObj(ii).JValve
                            k = k + 1
                            .OutputMassFlowAcc = CSng(.OutputMassFlowAcc + MassFlowArray(k) * DeltaTime)
                            .OutputVolFlowAcc = CSng(.OutputVolFlowAcc + VolFlowArray(k) * DeltaTime)
                        End With
                    Case 9
                        With JctObj(ii).JControlValve
                            k = k + 1
                            .OutputMassFlowAcc = CSng(.OutputMassFlowAcc + MassFlowArray(k) * DeltaTime)
                            .OutputVolFlowAcc = CSng(.OutputVolFlowAcc + VolFlowArray(k) * DeltaTime)
                        End With
                    Case 10
                        With JctObj(ii).JCheckValve
                            k = k + 1
                            .OutputMassFlowAcc = CSng(.OutputMassFlowAcc + MassFlowArray(k) * DeltaTime)
                            .OutputVolFlowAcc = CSng(.OutputVolFlowAcc + VolFlowArray(k) * DeltaTime)
                        End With
                    Case 21
                        With JctObj(ii).JReliefValve
                            k = k + 1
                            .OutputMassFlowAcc = CSng(.OutputMassFlowAcc + MassFlowArray(k) * DeltaTime)
                            .OutputVolFlowAcc = CSng(.OutputVolFlowAcc + VolFlowArray(k) * DeltaTime)
                        End With
                    Case 27
                        With JctObj(ii).JThreeWayValve
                            k = k + 1
                            .OutputMassFlowAcc1 = CSng(.OutputMassFlowAcc1 + MassFlowArray(k) * DeltaTime)
                            .OutputVolFlowAcc1 = CSng(.OutputVolFlowAcc1 + VolFlowArray(k) * DeltaTime)
                            k = k + 1
                            .OutputMassFlowAcc2 = CSng(.OutputMassFlowAcc2 + MassFlowArray(k) * DeltaTime)
                            .OutputVolFlowAcc2 = CSng(.OutputVolFlowAcc2 + VolFlowArray(k) * DeltaTime)
                        End With
                    Case Else
                End Select
            Next ii
        End If

        '  Update the heatexch results
        If NumberOfComponentTypes(15) > 0 Then
            NumHexes = 0
            ' Heat exchangers use the same pattern of listing in junction order and then pairing
            ' by k.
            ReDim Hexes(NumberOfComponentTypes(15))
            For ii = 1 To MaxJctIndex
                If JctObj(ii).JctType = 15 Then
                    NumHexes = NumHexes + 1
                    Hexes(NumHexes) = ii
                End If
            Next ii

            ReDim MassFlowArray(NumHexes)
            ReDim VolFlowArray(NumHexes)
            Dim EnergyTransArray() As Double
            ReDim EnergyTransArray(NumHexes)

            GetHexSumOutputVars(NumHexes, Hexes, MassFlowArray, 2, "", 0, False, jj, False)  'MassFLow
            GetHexSumOutputVars(NumHexes, Hexes, VolFlowArray, 1, "", 0, False, jj, False)  'VolFLow
            GetHexSumOutputVars(NumHexes, Hexes, EnergyTransArray, 7, "", 0, False, jj, False)  'TotEnergyTrans

            k = 0
            For ii = 1 To MaxJctIndex
                If JctObj(ii).JctType = 15 Then
                    With JctObj(ii).JHeatExch
                        k = k + 1
                        .OutputMassFlowAcc = CSng(.OutputMassFlowAcc + MassFlowArray(k) * DeltaTime)
                        .OutputVolFlowAcc = CSng(.OutputVolFlowAcc + VolFlowArray(k) * DeltaTime)
                        ' Energy is accumulated with no unit conversion, unlike the pump power
                        ' totals.
                        .OutputEnergyAcc = CSng(.OutputEnergyAcc + EnergyTransArray(k) * DeltaTime)
                    End With
                End If
            Next ii
        End If

    End Sub

    ''' <summary>
    ''' Builds the valve transient tab. Text is assembled first in OutputText, and only after that
    ''' are the rows added to the grid.
    ''' </summary>
    Private Sub DispGenVlvTransientData()

        Dim MaxValue As Double
        Dim MinValue As Double
        Dim ParamList() As Integer
        Dim iParam As Integer
        Dim ParamUnits() As String
        Dim OutputText() As String
        Dim JctIndex As Integer
        Dim CondStatus As Integer
        Dim NumValves As Integer
        Dim jj As Integer
        Dim NumParams As Integer = 0
        Dim NumItems As Integer
        Dim NumRows As Integer
        Dim NumTimes As Integer
        Dim iRow As Integer
        Dim ValveList() As Integer
        Dim ValveNumbers() As Integer
        Dim ValveNames() As String
        Dim RowTags() As Integer
        Dim WidthWithUnits As Integer
        Dim WidthNoUnits As Integer
        Dim ClosedSymbol As String
        Dim HeaderString As String
        Dim TimeStep As Integer
        Dim TimeCount As Integer
        Dim UnitIndex As Integer
        Dim TextValues() As String
        Dim Values() As Double
        Dim NewTabPage As RENVEVIATabPage

        ' Three-way valves count twice here. The total is only used to leave early when the model
        ' has no valves.
        NumValves = NumberOfComponentTypes(8) + NumberOfComponentTypes(9) + NumberOfComponentTypes(21) + NumberOfComponentTypes(10) + 2 * NumberOfComponentTypes(27)
        If NumValves = 0 Then Exit Sub

        ' ParamList and ParamUnits are 1-based. GridColumn records that parameter jj lands in grid
        ' column jj, because column 0 holds the valve name and time.
        ReDim ParamList(OutputData.NumValveTransSumParamsUsed)
        ReDim ParamUnits(OutputData.NumValveTransSumParamsUsed)
        For jj = 1 To OutputData.NumValveTransSumParamsUsed
            NumParams = NumParams + 1
            ParamList(NumParams) = OutputData.DisplayOrderValveTrans(jj).ParamID
            ParamUnits(NumParams) = OutputData.DisplayOrderValveTrans(jj).OutputDisplayUnits
            OutputData.DisplayOrderValveTrans(jj).GridColumn = NumParams
        Next jj

        ' MSValveSumOutput sets the rows. Its entries are junction indexes and may be negative, so
        ' every JctObj lookup uses Math.Abs.
        NumItems = MSValveSumOutput.NumItems
        If NumItems = 0 Then Exit Sub

        ReDim ValveList(NumItems)
        ReDim ValveNumbers(NumItems)
        ReDim ValveNames(NumItems)
        ReDim RowTags(NumItems)
        For iRow = 1 To NumItems
            JctIndex = MSValveSumOutput(iRow)
            ValveList(iRow) = JctIndex
            ValveNumbers(iRow) = JctObj(Math.Abs(JctIndex)).Number
            ValveNames(iRow) = MSValveSumOutput.DispText(iRow)
            ' RowTags looks up each valve's row through its junction number and the current
            ' scenario. The closed-symbol test later uses it.
            RowTags(iRow) = MSValveSumOutput.GetRowFromTag(JctObj(Math.Abs(JctIndex)).Number, ScenarioMgr.CurrentNumber)
        Next iRow

        With FORMOutput.GRDLST_Summary(4)
            ' The grid stays hidden while it is rebuilt and is only shown again at the end, once
            ' rows and headers are in place.
            .Visible = False
            .Clear()
            .Tag = FORMOutput.GridTagSummary(4)
            .Dock = DockStyle.Fill
            .InitRENVEVIAGrid(FORMOutput.Name, True)
            ' Integer division plus one counts step 0. For example, TotalTimeSteps 95 with
            ' Frequency 10 gives 9 + 1 = 10 saved times (0, 10, …, 90), which matches the Step
            ' loop below.
            NumTimes = TransientControl.TotalTimeSteps \ TransientControl.Frequency + 1
            NumRows = NumItems
            ' Text is laid out valve by valve: valve jj's rows are (jj-1)*NumTimes+1 through
            ' jj*NumTimes. Element 0 is not used.
            ReDim OutputText(NumRows * NumTimes)
            .Cols = NumParams + 1
            .Enabled = True
        End With

        For jj = 1 To NumItems
            ' Stores the first text row of each valve's block on its junction.
            JctObj(Math.Abs(ValveList(jj))).OutputSumTransGridStartRow = (jj - 1) * NumTimes + 1
        Next jj

        TimeCount = 0
        For TimeStep = 0 To TransientControl.TotalTimeSteps Step TransientControl.Frequency
            TimeCount = TimeCount + 1
            For jj = 1 To NumItems
                ' SolutionStatus is refreshed for every saved time before any parameter is
                ' formatted. The numeric branch reads it to decide whether to show "No Solution".
                JctObj(Math.Abs(ValveList(jj))).SolutionStatus = GetSpecCondAndStatus(objtypesEnum.objtypeValveSummary, (jj), 60, TimeStep)
            Next jj
            For iParam = 1 To NumParams
                ' Every parameter adds exactly one tab-terminated field to each row, so field
                ' order follows ParamList and therefore the grid columns.
                If ValveTransSumOutputParams(ParamList(iParam)).TextOnlyOutput Then
                    ReDim TextValues(NumItems)
                    GetValveSumTextOnlyVars(NumItems, ValveList, TextValues, ParamList(iParam), -1, TimeStep)
                    For jj = 1 To NumItems
                        ' For example, with NumTimes 11, jj = 2, TimeStep 30 and Frequency 10, the
                        ' row is 11 + 1 + 3 = 15.
                        iRow = (jj - 1) * NumTimes + 1 + TimeStep \ TransientControl.Frequency
                        OutputText(iRow) = OutputText(iRow) & TextValues(jj) & vbTab
                    Next jj
                Else
                    ReDim Values(NumItems)
                    GetValveSumOutputVars(NumItems, ValveList, Values, ParamList(iParam), ParamUnits(iParam), 0, True, TimeStep, False)
                    ' The absolute-value max and min across all valves at this time step go to
                    ' FormattedNumber. Values in one column at one time are therefore formatted
                    ' against the same range.
                    Find_MaxMin_AbsoluteValues_In_Array(Values, NumItems, MaxValue, MinValue)
                    For jj = 1 To NumItems
                        JctIndex = Math.Abs(ValveList(jj))
                        iRow = (jj - 1) * NumTimes + 1 + TimeStep \ TransientControl.Frequency
                        ' There are three cases. A real value is formatted. A flag value on a
                        ' junction with nonzero SolutionStatus shows the localized "No Solution".
                        ' Any other flag value shows the text GetSpecialOutputText gives for that
                        ' flag.
                        If Values(jj) > GetSpecialOutputFlags(0, True) Then
                            OutputText(iRow) = OutputText(iRow) & FormattedNumber(Values(jj), MaxValue, MinValue, OutputData.Digits) & vbTab
                        ElseIf JctObj(JctIndex).SolutionStatus <> 0 Then
                            OutputText(iRow) = OutputText(iRow) & LanguageObj.GetLangString(LangGroupEnum.langgroupJCT_STATUS, "No Solution", "", "", "", "") & vbTab
                        Else
                            OutputText(iRow) = OutputText(iRow) & GetSpecialOutputText(Values(jj)) & vbTab
                        End If
                    Next jj
                End If
            Next iParam
        Next TimeStep

        Err.Clear()

        With FORMOutput.TAB_GeneralOutput
            ' The tab is named "Valve_Transient" so that RemoveTabFromTabStrip can find it by name
            ' if no rows are added.
            NewTabPage = New RENVEVIATabPage
            With NewTabPage
                .Name = "Valve_Transient"
                .Text = LanguageObj.GetLangString(LangGroupEnum.langgroupVALVE_INFO, "Valve Transient", "", "", "", "")
                .Tag = FORMOutput.GridTagSummary(4)
                .Controls.Add(FORMOutput.GRDLST_Summary(4))
                .BackColor = SystemColors.Control
            End With
            .TabPages.Add(NewTabPage)
        End With

        With FORMOutput.GRDLST_Summary(4)
            ' Only the header row is left. AddItem then appends data rows, so data row iRow lines
            ' up with OutputText(iRow) and with the index passed to InitCellDataStructForRow.
            .Rows = 1
            .Cols = NumParams + 1
            .OutlineCol = 0
            .OutlineBar = OutlineBarSettings.flexOutlineBarSimple
            For jj = 1 To NumItems
                ' TimeStep is rebuilt by adding Frequency for each row of the block. It reproduces
                ' the same 0, Frequency, 2·Frequency… sequence used to fill OutputText.
                TimeStep = 0
                For iRow = 1 + (jj - 1) * NumTimes To jj * NumTimes
                    CondStatus = GetSpecCondAndStatus(objtypesEnum.objtypeValveSummary, RowTags(jj), 61, TimeStep)
                    ' A positive entry gets the closed symbol when its status is 1. A negative
                    ' entry, the second path of a three-way valve, also gets it when its status is
                    ' 4. The four leading spaces indent every name the same amount.
                    If CondStatus = 1 And ValveList(jj) > 0 Then
                        ClosedSymbol = WorkspacePref.ClosedJctSymbol.ToString().Trim()
                    ElseIf (CondStatus = 4 Or CondStatus = 1) And ValveList(jj) < 0 Then
                        ClosedSymbol = WorkspacePref.ClosedJctSymbol.ToString().Trim()
                    Else
                        ClosedSymbol = ""
                    End If
                    ClosedSymbol = "    " & ClosedSymbol
                    .AddItem(ClosedSymbol & ValveNames(jj) & " " & AddParen(FORMOutput.CurrentTimeText(TimeStep, False), False) & vbTab & OutputText(iRow))
                    .InitCellDataStructForRow(iRow)
                    ' RowData keeps the signed list entry, so the row still shows which path of a
                    ' three-way valve it belongs to.
                    .RowData(.Rows - 1) = ValveList(jj)
                    ' The time-0 row of each valve is marked as a subtotal so the outline bar
                    ' treats it as the group header. The later time rows fold under it when
                    ' CollapseEntireGrid runs.
                    If TimeStep = 0 Then
                        .IsSubtotal(.Rows - 1) = True
                    Else
                        .IsSubtotal(.Rows - 1) = False
                    End If
                    TimeStep = TimeStep + TransientControl.Frequency
                Next iRow
            Next jj

            ' Draws a top border on the first data row and on the first row of each later valve
            ' block. For example, with NumTimes 11 and 3 valves, iRow takes 11 and 22, so borders
            ' go on rows 12 and 23.
            .DrawTopBorder(1, 0, 1, NumParams, 1)
            For iRow = NumTimes To (NumRows - 1) * NumTimes Step NumTimes
                .DrawTopBorder(iRow + 1, 0, iRow + 1, NumParams, 1)
            Next iRow

            ' With no data rows added, the tab created above is removed instead of being shown
            ' empty.
            If .Rows = 1 Then
                RemoveTabFromTabStrip(FORMOutput.TAB_GeneralOutput, "Valve_Transient")
            Else
                .Row = 0
                .Col = 0
                HeaderString = LanguageObj.GetLangString(LangGroupEnum.langgroupJCT_TYPE, "Valve", "", "", "", "")
                HeaderString = HeaderString & vbCrLf & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Jct", "", "", "", "")
                HeaderString = HeaderString & vbCrLf & AddParen(LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Time", "", "", "", ""), False)
                .Text = HeaderString
                SetGridColAlignment(FORMOutput.GRDLST_Summary(OutputForm.summarygridEnum.summarygridValveTrans), TextAlignEnum.LeftBottom, 0, 1, TextAlignEnum.CenterCenter)
                .AutoSizeCol(0)
                ' AutoDetectCount is added on top of the autosized width of the name column.
                .ColWidth(0) = .ColWidth(0) + AutoDetectCount
                For iParam = 1 To NumParams
                    .Col = iParam
                    .Row = 0
                    ' When wrapping is on, the first width is measured with a blank header, so it
                    ' reflects the data cells alone. The second is measured with the unit-less
                    ' header. If the header would widen the column, the three-line header text is
                    ' used so it wraps within the data width.
                    If OutputData.WrapHeaders = 0 Then
                        .Text = ValveTransSumOutputParams(ParamList(iParam)).HeaderText(ParamUnits(iParam))
                    Else
                        .Text = ""
                        .AutoSizeCol(iParam)
                        WidthWithUnits = FORMOutput.GRDLST_Summary(4).ColumnCollection(.Col).Width
                        .Text = ValveTransSumOutputParams(ParamList(iParam)).HeaderNoUnits
                        .AutoSizeCol(iParam)
                        WidthNoUnits = FORMOutput.GRDLST_Summary(4).ColumnCollection(.Col).Width
                        If WidthNoUnits > WidthWithUnits Then
                            .Text = ValveTransSumOutputParams(ParamList(iParam)).HeaderText3Lines(ParamUnits(iParam))
                        Else
                            .Text = ValveTransSumOutputParams(ParamList(iParam))(ParamUnits(iParam))
                        End If
                    End If
                    .AutoSizeCol(iParam)
                    If Not ValveTransSumOutputParams(ParamList(iParam)).TextOnlyOutput Then
                        SetGridColAlignment(FORMOutput.GRDLST_Summary(OutputForm.summarygridEnum.summarygridValveTrans), TextAlignEnum.RightBottom, iParam, 1, TextAlignEnum.CenterTop)
                    Else
                        SetGridColAlignment(FORMOutput.GRDLST_Summary(OutputForm.summarygridEnum.summarygridValveTrans), TextAlignEnum.LeftBottom, iParam, 1, TextAlignEnum.CenterTop)
                    End If
                    With ValveTransSumOutputParams(ParamList(iParam))
                        ' ColData holds the unit index for each column. Parameters with a negative
                        ' UnitType get -1.
                        If .UnitType >= 0 Then
                            UnitIndex = GetUnitIndex(.UnitType, ParamUnits(iParam))
                        Else
                            UnitIndex = -1
                        End If
                    End With
                    .ColData(iParam) = UnitIndex
                Next iParam
                CollapseEntireGrid(FORMOutput.GRDLST_Summary(OutputForm.summarygridEnum.summarygridValveTrans))
                ' Clears the current cell, scrolls to the first data row and column, and only then
                ' makes the finished grid visible.
                .Row = -1
                .Col = -1
                .TopRow = 1
                .LeftCol = 1
                .Visible = True
            End If
        End With

    End Sub
End Module
