' Plots pump or compressor curves against a system curve on the shared graph form FORMGraph, with
' all string comparisons case-insensitive under Option Compare Text (so "none" also matches
' "None"). One routine turns precomputed bleed-pump point lists into chart series and records two
' operating-head markers in MSPRecords. The main routine first backs up the selected pump and
' every listed control valve, then samples the pump curve up to runout while feeding points to
' AORPORProc. Next it reruns the solver once per sample flow with the live pump and valves
' altered, to trace the system curve. Finally it copies the backups back and solves once more so
' the model and its results match the original state. The last routine reads the same form inputs
' and unit factors and returns the list of series it creates.
Option Compare Text

Imports DevExpress.XtraCharts

Partial Friend Class GraphDataForm
    Inherits System.Windows.Forms.Form

    ' 5/31/07
    ' REVISED As MODIFIED FOR SINGLE STAGE MULTI-STAGE PUMP
    Private Sub DrawSinglePumpMultiStage(ByRef ErrorFlag As Boolean)

        Dim NumberDataPoints As Integer
        Dim JunctionIndex As Integer
        Dim UnitType As FlowTypeEnum
        Dim FlowUnits As String
        Dim PressureType As PressureTypeEnum
        Dim PressureUnits As String
        Dim MaxOperatingHead As PointF
        Dim MinOperatingHead As PointF
        Dim HeadCurve As List(Of PointF)
        Dim EfficiencyCurve As List(Of PointF)
        Dim BPCurve As List(Of PointF)

        Dim MinHeadCurveSeries As Series
        Dim MinEfficiencyCurveSeries As Series
        Dim HeadCurveSeries As Series
        Dim EfficiencyCurveSeries As Series
        Dim BPCurveSeries As Series

        Dim MinFlow As Single
        Dim MaxFlow As Single
        Dim ListOfPointsArray As List(Of List(Of PointF))

        ' The selected pump's junction index comes straight from the single-pump list and is
        ' passed to JUNCTION below.
        JunctionIndex = lst_PvSSinglePumps.AFTListSelectedValue

        'from cmb boxes
        MinFlow = CommonNumbers.CSingle(txt_PvSFlowStart.Text, False, False)
        MaxFlow = CommonNumbers.CSingle(txt_PvSFlowEnd.Text, False, False)
        ' CInt raises an exception if the selected data-point text is not numeric; there is no
        ' error handler in this routine.
        NumberDataPoints = CInt(cmb_PvSDataPoints.AFTListSelectedNameText())
        ' Only index 0 means volume flow; any other index, including -1 when nothing is selected,
        ' falls to mass flow.
        If cmb_PVSFlowType.SelectedIndex = 0 Then
            UnitType = FlowTypeEnum.TYPE_VOLFLOW 'Volume Flow
        Else
            UnitType = FlowTypeEnum.TYPE_MASSFLOW 'Mass Flow
        End If
        FlowUnits = cmb_PvSXUnits.AFTListSelectedNameText
        ' As with flow type, only index 0 selects HGL and every other index selects pressure head.
        If cmb_PvSPressureType.SelectedIndex = 0 Then
            PressureType = PressureTypeEnum.TYPE_HGL 'HGL
        Else
            PressureType = PressureTypeEnum.TYPE_PRESSURE 'Pressure Head
        End If

        PressureUnits = cmb_PvSYUnits.AFTListSelectedNameText

        ' The result is read by position: entries 0, 1 and 2 are whole curves, and entry 3 holds
        ' two single points (minimum, then maximum operating head), so at least four lists are
        ' needed, the fourth with at least two points.
        ListOfPointsArray = JUNCTION.GetBleedPumpCurves(JunctionIndex, MinFlow, MaxFlow, NumberDataPoints, UnitType, FlowUnits, PressureType, PressureUnits)    'Bleed Pump Curve
        ' Each curve gets its own fresh series and is added to GRA_Data only after all its points,
        ' so the five series land in a fixed order that the MSPRecords indices below rely on.
        MinHeadCurveSeries = FORMGraph.GraphSeriesSwiftNew
        HeadCurve = ListOfPointsArray(0)
        For Each MinimumHeadCurve As PointF In HeadCurve
            FORMGraph.GraphSeriesAddPoint(MinHeadCurveSeries, MinimumHeadCurve.X, MinimumHeadCurve.Y, True)
        Next
        FORMGraph.GRA_Data.Series.Add(MinHeadCurveSeries)

        MinEfficiencyCurveSeries = FORMGraph.GraphSeriesSwiftNew
        EfficiencyCurve = ListOfPointsArray(1)
        For Each MinimumEfficiencyCurve As PointF In EfficiencyCurve
            FORMGraph.GraphSeriesAddPoint(MinEfficiencyCurveSeries, MinimumEfficiencyCurve.X, MinimumEfficiencyCurve.Y, True)
        Next
        FORMGraph.GRA_Data.Series.Add(MinEfficiencyCurveSeries)

        ' The third list (BPCurve) is plotted into the series held by HeadCurveSeries; the series
        ' variable names here are just slots in adding order.
        HeadCurveSeries = FORMGraph.GraphSeriesSwiftNew
        BPCurve = ListOfPointsArray(2)
        For Each BPCurvePoint As PointF In BPCurve
            FORMGraph.GraphSeriesAddPoint(HeadCurveSeries, BPCurvePoint.X, BPCurvePoint.Y, True)
        Next
        FORMGraph.GRA_Data.Series.Add(HeadCurveSeries)

        ' Clearing first leaves exactly the two marker records added below.
        FORMGraph.MSPRecords.Clear()
        EfficiencyCurveSeries = FORMGraph.GraphSeriesSwiftNew
        MinOperatingHead = ListOfPointsArray(3)(0)
        FORMGraph.GraphSeriesAddPoint(EfficiencyCurveSeries, MinOperatingHead.X, MinOperatingHead.Y, True)
        FORMGraph.GRA_Data.Series.Add(EfficiencyCurveSeries)
        ' The first argument matches this series' position as the fourth series added here, and
        ' the point index is 0 because the series holds one point.
        FORMGraph.MSPRecords.Add(New GraphForm.SeriesAndPointIndex(3, 0, MinOperatingHead.Y))


        BPCurveSeries = FORMGraph.GraphSeriesSwiftNew
        MaxOperatingHead = ListOfPointsArray(3)(1)
        FORMGraph.GraphSeriesAddPoint(BPCurveSeries, MaxOperatingHead.X, MaxOperatingHead.Y, True)
        FORMGraph.GRA_Data.Series.Add(BPCurveSeries)
        ' Same pattern for the maximum operating head, which is the fifth series added (index 4).
        FORMGraph.MSPRecords.Add(New GraphForm.SeriesAndPointIndex(4, 0, MaxOperatingHead.Y))

        ' No path in this routine sets the flag to True.
        ErrorFlag = False
    End Sub
    '****************************************************
    'Sub DrawSinglePumpCurve
    '
    ' REVISED TO INCORPORATE MULTI-STAGE PUMP
    Private Sub DrawSinglePumpSystemCurve(ByRef ErrorFlag As Boolean)
        Dim I As Integer
        Dim J As Integer
        Dim IVValveJunctionIndex As Integer
        Dim CurrentPumpSpeedHP As Single
        Dim JctTemp() As CJctCommon
        Dim JunctionIndex As Integer
        Dim UnitFlag As Integer
        Dim PressureFlag As Integer
        Dim NumberDataPoints As Integer
        Dim MinFlow As Single
        Dim MaxFlow As Single
        Dim FlowDelta As Single
        Dim HeightCompare As Single
        Dim FlowCompare As Single
        Dim CompressorHead As Single
        Dim Head As Single
        Dim xNEW As Single
        Dim yNEW As Single
        Dim FlowOnSysCurve As Single
        Dim FlowXUnits As String
        Dim PressureYUnits As String
        Dim MinFlowOnSystemCurve As Single
        Dim MinCompHeadOnSysCurve As Single
        Dim ConvertBaseFlowtoXUnits As Single
        Dim ConvertYUnitstoBaseHead As Single
        Dim MinFlowBranchIndex As Integer
        Dim CurveMaxHead As Single
        Dim MinHeadCurve As Single
        Dim MaxOperatingHead As Single
        Dim JctResultArray(MaxJctIndex) As Double
        Dim TempJctConst(4) As Single
        Dim TempBPCurveExists As Boolean

        Dim JctTempPump As CJctCommon
        Dim JctLocalConfig As CPumpConfiguration

        Dim VLVFLowSeries As DevExpress.XtraCharts.Series
        Dim SysCurveSeries As DevExpress.XtraCharts.Series

        Dim AddToMaxFlowSeries As Boolean

        Dim tempCancelStr As String
        Dim tempSolverStr As String

        Dim returnVLVflowZERO As Boolean

        'check for valve selection
        If chklst_PvSControlValves.AFTList.Count > 0 Then
            ' The array gets Count + 1 slots; backups fill slots 1 to Count and the restore loops
            ' read slot I + 1, so slot 0 stays empty. With no valves the array stays Nothing and
            ' the valve loops do not run.
            ReDim JctTemp(chklst_PvSControlValves.AFTList.Count)
        End If

        MinFlowBranchIndex = 0
        ' This result gates both the pump-curve pass and the pump-curve evaluation inside the
        ' system-curve loop.
        TempBPCurveExists = PumpCurveExists()

        'Create Junction with TEMP defaults from selected
        If cmb_PvSCurveType.SelectedIndex = 0 Then
            ' Curve-type index 0 uses the single-pump list; otherwise the first checked entry of
            ' the multiple-pumps list is used, so at least one must be checked.
            JunctionIndex = JctIndexFromTag(lst_PvSSinglePumps.Items(lst_PvSSinglePumps.SelectedIndex).Value)
        Else
            JunctionIndex = JctIndexFromTag(chklst_PvSMultiplePumps.CheckedItems(0).Value)
        End If

        '6/9/2010
        JctTempPump = New CJctCommon

        ' The temporary pump is the backup that is copied back over JctObj(JunctionIndex) at the
        ' end, because the system-curve loop edits the live pump.
        JctTempPump.InitializeJctType(17)    'initialize for pump
        JctTempPump.ThisIsATempObj = True
        JctTempPump.CopyMeFrom(JctObj(JunctionIndex), 5)
        JctLocalConfig = New CPumpConfiguration
        ' RunoutFlow is later read from this configuration, taken from the backup's current
        ' configuration.
        JctLocalConfig = JctTempPump.JPump.PumpConfig(JctTempPump.JPump.CurrentConfig)

        'Create temporary copies of the control valves
        For I = 1 To chklst_PvSControlValves.AFTList.Count
            ' Every listed valve is backed up, checked or not, because the loop before the system
            ' pass overwrites each of them on the live object.
            IVValveJunctionIndex = JctIndexFromTag(chklst_PvSControlValves.AFTList.Item(I - 1).Value)
            JctTemp(I) = New CJctCommon
            JctTemp(I).InitializeJctType(9)    'initialize for VALVE ONLY; temporary INITIALIZED object
            JctTemp(I).ThisIsATempObj = True
            JctTemp(I).CopyMeFrom(JctObj(IVValveJunctionIndex), 5)    'NOTE: use ALL pieces option here since valve is a TEMP OBJECT
        Next I

        ' From here, any runtime error shows a message and resumes at L3141_NOT_USED, which
        ' restores the backups; errors raised above this line are not handled here.
        On Error GoTo ErrorHandler

        FlowXUnits = cmb_PvSXUnits.Text
        PressureYUnits = cmb_PvSYUnits.Text
        ' Both flags are fixed at 1, so only the Case 1 branches below run: mass-flow factors and
        ' output variable 6.
        UnitFlag = 1
        PressureFlag = 1
        CurrentPumpSpeedHP = GetPumpSpeedLocal(JunctionIndex, False)
        ' The pump must be registered with AORPORProc before ProcessPoints and FinalizePoints are
        ' called for it.
        AORPORProc.AddPump(JunctionIndex, Graph.AORPORProcessor.PumpSpeedEnum.None, False, cmb_PvSXUnits.Text, UnitFlag, CurrentPumpSpeedHP)

        ' NumberDataPoints is the count of intervals, one less than the chosen point count: 11
        ' points give 10 intervals, and the loops run J = 1 to 11. A count of 1 gives zero
        ' intervals, and the Single division then yields Infinity or NaN rather than an exception.
        NumberDataPoints = CommonNumbers.CInteger(cmb_PvSDataPoints.Text, False) - 1

        MinFlow = CommonNumbers.CSingle(txt_PvSFlowStart.Text, False, False)
        MaxFlow = CommonNumbers.CSingle(txt_PvSFlowEnd.Text, False, False)
        FlowDelta = (MaxFlow - MinFlow) / NumberDataPoints
        ' A zero start flow is replaced by one step, and the loops use the new start: for 0 to 100
        ' with 10 intervals, MinFlow becomes 10 and samples run 10, 19, 28 ... 100.
        If MinFlow = 0 Then
            MinFlow = FlowDelta
        End If

        Dim jctDens As Single
        With JctTempPump.JPump
            ' The static density in the pipe at PipeIndex(1) converts between volumetric and mass
            ' flow in the factors below.
            jctDens = SOLVMOD2.DensityStaticInPipe(JctObj(JunctionIndex).PipeIndex(1), 2, -1.0E+20)

            ' ASSUMES FLOW IS > 0
            If .FlowUnits = "none" Then
                MinHeadCurve = 0
            Else
                Select Case .FlowType
                    Case 0
                        Select Case UnitFlag
                            Case 0
                                MinHeadCurve = UNITS.Convert_From_CFS(.FlowUnits) * UNITS.Convert_To_CFS(cmb_PvSXUnits.Text)
                            Case 1
                                MinHeadCurve = UNITS.Convert_From_CFS(.FlowUnits) * (UNITS.Convert_To_lbm_s(cmb_PvSXUnits.Text) / jctDens)
                        End Select
                    Case 1
                        Select Case UnitFlag
                            Case 0
                                MinHeadCurve = UNITS.Convert_from_lbm_s(.FlowUnits) * (UNITS.Convert_To_CFS(cmb_PvSXUnits.Text) * jctDens)
                            Case 1
                                MinHeadCurve = UNITS.Convert_from_lbm_s(.FlowUnits) * UNITS.Convert_To_lbm_s(cmb_PvSXUnits.Text)
                        End Select
                End Select
            End If
            If .PressureUnits = "none" Then
                MaxOperatingHead = 0
            Else
                MaxOperatingHead = UNITS.ConvertPressure(1, .PressureUnits, cmb_PvSYUnits.Text, -1)
            End If
        End With

        Dim RunOutFlow As Single
        ' This factor turns a graph-unit flow into the flow passed to CompressorDP; with UnitFlag
        ' 1 it is the mass-flow factor for the x units.
        Select Case UnitFlag
            Case 0
                ConvertBaseFlowtoXUnits = UNITS.Convert_To_CFS(cmb_PvSXUnits.Text) * jctDens
            Case 1
                ConvertBaseFlowtoXUnits = UNITS.Convert_To_lbm_s(cmb_PvSXUnits.Text)
        End Select

        'Changes in terms of pressure instead of head
        ConvertYUnitstoBaseHead = UNITS.ConvertPressure(1, "", cmb_PvSYUnits.Text, -1)

        ' Consider Runout limit for head(Q) as well as eff(Q)
        If TempBPCurveExists = True Then
            ' Runout is the configured runout flow divided by the unit ratio and scaled by speed.
            ' The stored pump speed is used unless it is exactly 1, in which case the locally
            ' computed speed is used; e.g. RunoutFlow 50, ratio 0.5, Speed 0.9 gives 90.
            RunOutFlow = JctLocalConfig.RunoutFlow / MinHeadCurve * CurrentPumpSpeedHP

            If JctObj(JunctionIndex).JPump.Speed <> 1 Then
                RunOutFlow = JctLocalConfig.RunoutFlow / MinHeadCurve * JctObj(JunctionIndex).JPump.Speed
            Else
                RunOutFlow = JctLocalConfig.RunoutFlow / MinHeadCurve * CurrentPumpSpeedHP
            End If

            AddToMaxFlowSeries = False
            CurveMaxHead = 0

            VLVFLowSeries = FORMGraph.GraphSeriesSwiftNew
            For J = 1 To NumberDataPoints + 1    'Need to plot the starting flow point, so J-1
                FlowOnSysCurve = (J - 1) / (NumberDataPoints) * (MaxFlow - MinFlow) + MinFlow 'make sure we get the exact data points for our tables.
                ' The first sample at or past runout is pulled back to exactly the runout flow,
                ' once, so the curve ends on runout. A runout of zero or less turns the limit off.
                If FlowOnSysCurve >= RunOutFlow And RunOutFlow > 0 And AddToMaxFlowSeries = False Then
                    FlowOnSysCurve = RunOutFlow
                    AddToMaxFlowSeries = True
                End If

                ' Negative heads are clamped to zero so the plotted curve never drops below the
                ' axis.
                CompressorHead = SOLVMOD2.CompressorDP(JunctionIndex, FlowOnSysCurve * ConvertBaseFlowtoXUnits, True, CurrentPumpSpeedHP, False, False, jctDens) * ConvertYUnitstoBaseHead

                If CompressorHead < 0 Then
                    CompressorHead = 0
                End If

                'Get Maximum operating head value not accounting for operating points
                CurveMaxHead = CommonNumbers.Maximum(CompressorHead, CurveMaxHead)

                ' Samples past runout repeat the last in-range point. With samples 10, 19 ... and
                ' runout 45, J = 5 plots (45, head at 45), and every later J plots that same point
                ' again.
                If FlowOnSysCurve <= RunOutFlow Or RunOutFlow <= 0 Then
                    HeightCompare = CompressorHead
                    FlowCompare = FlowOnSysCurve
                    MinFlowOnSystemCurve = FlowOnSysCurve
                    MinCompHeadOnSysCurve = CompressorHead
                Else
                    HeightCompare = MinCompHeadOnSysCurve
                    FlowCompare = MinFlowOnSystemCurve
                End If

                ' ProcessPoints is called after each added point with the whole series so far;
                ' FinalizePoints after the loop closes any points still pending.
                FORMGraph.GraphSeriesAddPoint(VLVFLowSeries, FlowCompare, HeightCompare, True)
                'CALCULATE OPERATING POINTS
                AORPORProc.ProcessPoints(JunctionIndex, VLVFLowSeries, Graph.AORPORProcessor.PumpSpeedEnum.None, False)
            Next
            FORMGraph.GRA_Data.Series.Add(VLVFLowSeries)
            ' The pump curve is labelled with the junction's Number.
            VLVFLowSeries.LegendText = JctObj(JunctionIndex).Number
        End If
        'Finalize any pending operating points
        AORPORProc.FinalizePoints(JunctionIndex, Graph.AORPORProcessor.PumpSpeedEnum.None, False)

        ' Save the constants so they can be restored before running the solver code again.
        For I = 0 To 4
            TempJctConst(I) = SolveMod.JctConstant(JunctionIndex, I)
        Next I

        With JctObj(JunctionIndex).JPump
            ' From here the live pump in JctObj is changed; only the backup copy returns it to its
            ' former state on the normal, cancel and error paths.
            .PumpType = 2
            .DesignFlowHeadUnits = FlowXUnits
        End With

        For I = 0 To chklst_PvSControlValves.AFTList.Count - 1
            IVValveJunctionIndex = JctIndexFromTag(chklst_PvSControlValves.AFTList(I).Value)
            ' Checked valves get ClosedType 0 and SpecialCondition 2, unchecked ones ClosedType 2
            ' and SpecialCondition 0, on the live objects.
            If chklst_PvSControlValves.GetItemChecked(I) Then
                With JctObj(IVValveJunctionIndex)
                    .JControlValve.ClosedType = 0
                    .SpecialCondition = 2
                End With
            Else
                'Set valve back to CLOSED; otherwise, this results in wrong results in System Curve table of values
                With JctObj(IVValveJunctionIndex)
                    .JControlValve.ClosedType = 2
                    .SpecialCondition = 0
                End With
            End If
        Next I

        'allow the user to abort early if it is taking too long
        tempCancelStr = "Please wait. Generating compressor/fan curve vs. system curve. "
        Graph.FormGraphCancel.DisplayStatus(tempCancelStr, True)

        ' Second pass: for each sample flow the pump's DesignFlowHead is set, the solver runs, and
        ' the pump junction's output becomes the system point. This pass solves every sample from
        ' MinFlow to MaxFlow, with no runout limit on x.
        SysCurveSeries = FORMGraph.GraphSeriesSwiftNew
        For J = 1 To NumberDataPoints + 1
            FlowOnSysCurve = (J - 1) / (NumberDataPoints) * (MaxFlow - MinFlow) + MinFlow 'make sure we get the exact data points for our tables.
            ' Flow is split evenly over parallel pumps: 100 with two pumps in parallel sets 50 on
            ' each.
            JctObj(JunctionIndex).JPump.DesignFlowHead = FlowOnSysCurve / JctObj(JunctionIndex).JPump.NumberParallelPumps

            'allow the user to abort early if it is taking too long
            tempSolverStr = " Compressor/Fan vs. System Curve, Plot Point # = " + CommonStrings.ToSTR(J) +
            ", Flow = " + CommonStrings.ToSTR(FlowOnSysCurve) + " " + cmb_PvSXUnits.Text
            Graph.FormGraphCancel.DisplayStatus(tempCancelStr + " Point " + CommonStrings.ToSTR(J) +
                    " of " + CommonStrings.ToSTR(NumberDataPoints + 1) + ", Flow = " + CommonStrings.ToSTR(FlowOnSysCurve) + " " + cmb_PvSXUnits.Text, True)
            ' DoEvents lets a click on the cancel window register before DisplayStatusCancel is
            ' checked; a cancel jumps to the restore path with ErrorFlag True.
            System.Windows.Forms.Application.DoEvents()
            If Graph.FormGraphCancel.DisplayStatusCancel Then
                ErrorFlag = True
                GoTo L3141_NOT_USED
            End If

            SolveMod.RunSolver(SolveMod.runsolverEnum.runsolverGraph, ErrorFlag, tempSolverStr)
            ' A failed solve leaves the loop with ErrorFlag True and continues to the normal
            ' restore path, which keeps that flag after its own solve.
            If ErrorFlag Then Exit For

            If ErrorFlag = False Then
                Select Case PressureFlag
                    Case 1
                        ' Output variable 6 is read in the y units for the pump junction into
                        ' JctResultArray.
                        SolveMod.GetJctOutputVars(JctResultArray, 6, PressureYUnits, JunctionIndex, True, -1, False, 3)

                    Case 0
                        SolveMod.GetJctOutputVars(JctResultArray, 11, PressureYUnits, JunctionIndex, True, -1, False, 3)
                End Select

                '4/12/2010
                Head = -JctResultArray(JunctionIndex)
                ' The plotted y value is the negated result for the pump junction.
                yNEW = Head
                xNEW = FlowOnSysCurve

                FORMGraph.GraphSeriesAddPoint(SysCurveSeries, xNEW, yNEW, True)

                ' Runs only when a pump curve exists and the base density is positive. The saved
                ' constants are put back and the type is set to 0 just for this CompressorDP call,
                ' then set back to 2 before the next solve.
                If TempBPCurveExists And JctObj(JunctionIndex).JPump.CompressorBaseDensity > 0 Then

                    ' AddToMaxFlowSeries is shared with the first pass, so at most one runout
                    ' clamp happens across both passes.
                    If FlowOnSysCurve >= RunOutFlow And RunOutFlow > 0 And AddToMaxFlowSeries = False Then
                        FlowOnSysCurve = RunOutFlow
                        AddToMaxFlowSeries = True
                    End If

                    For I = 0 To 4
                        SolveMod.JctConstant(JunctionIndex, I) = TempJctConst(I)
                    Next
                    JctObj(JunctionIndex).JPump.PumpType = 0

                    'BP(Q)
                    CompressorHead = SOLVMOD2.CompressorDP(JunctionIndex, FlowOnSysCurve * ConvertBaseFlowtoXUnits, True, CurrentPumpSpeedHP, False, False, -1) * ConvertYUnitstoBaseHead

                    ' Type 2 must be restored before the next RunSolver call in the loop.
                    JctObj(JunctionIndex).JPump.PumpType = 2

                    'Get Maximum operating head value not accounting for operating points
                    CurveMaxHead = CommonNumbers.Maximum(CompressorHead, CurveMaxHead)

                    If CompressorHead < 0 Then
                        CompressorHead = 0
                    End If

                    'Reset value for new curve
                    If FlowOnSysCurve <= RunOutFlow Or RunOutFlow <= 0 Then
                        yNEW = CompressorHead
                    End If

                End If
            End If
        Next J

        ' Cancel and error paths jump past this line, so only a completed loop adds the system
        ' series.
        FORMGraph.GRA_Data.Series.Add(SysCurveSeries)
        SysCurveSeries.LegendText = "SYSTEM"
        'SET BLANK TEXT TO ERASE CANCEL STATUS WINDOW
        Graph.FormGraphCancel.DisplayStatus("", True)

        ' Error trapping is turned off before restoring, so an error during the restore goes to
        ' the caller instead of re-entering the restore path.
        On Error GoTo 0
        'Restore to Original Values
        JctObj(JunctionIndex).CopyMeFrom(JctTempPump, 5)
        JctTempPump = Nothing
        JctLocalConfig = Nothing
        For I = 0 To chklst_PvSControlValves.AFTList.Count - 1
            IVValveJunctionIndex = JctIndexFromTag(chklst_PvSControlValves.AFTList(I).Value)
            JctObj(IVValveJunctionIndex).CopyMeFrom(JctTemp(I + 1), 5)
            JctTemp(I + 1) = Nothing
        Next I

        tempSolverStr = ""
        returnVLVflowZERO = ErrorFlag
        ' The final solve runs on the restored model so shown results match it. The earlier flag
        ' is saved first and put back if this solve succeeds, so an earlier failure is still
        ' reported.
        SolveMod.RunSolver(SolveMod.runsolverEnum.runsolverGraph, ErrorFlag, tempSolverStr)
        If Not ErrorFlag Then
            ErrorFlag = returnVLVflowZERO
        End If

        SolveMod.SortOutputByTag()

        Exit Sub

' Cancel and error path: the same restore and solve as the normal path, plus UnarchiveOutput, and
' no system series is added.
L3141_NOT_USED:
        On Error GoTo 0
        '11/16/2010 reset to default condition if cancelled
        tempCancelStr = "Please wait for data to be reset."
        Graph.FormGraphCancel.DisplayStatus("", True)
        returnVLVflowZERO = ErrorFlag

        JctObj(JunctionIndex).CopyMeFrom(JctTempPump, 5)
        JctTempPump = Nothing
        JctLocalConfig = Nothing
        For I = 0 To chklst_PvSControlValves.AFTList.Count - 1
            IVValveJunctionIndex = JctIndexFromTag(chklst_PvSControlValves.AFTList(I).Value)
            JctObj(IVValveJunctionIndex).CopyMeFrom(JctTemp(I + 1), 5)
            JctTemp(I + 1) = Nothing
        Next I

        tempSolverStr = ""
        SolveMod.RunSolver(SolveMod.runsolverEnum.runsolverGraph, ErrorFlag, tempSolverStr)
        If Not ErrorFlag Then
            ErrorFlag = returnVLVflowZERO
        End If
        ' Archived output is reloaded only on this path.
        COMPDATA.ScenarioMgr.UnarchiveOutput(1, False)

        SolveMod.SortOutputByTag()

        Exit Sub

ErrorHandler:
        ' Resume clears the error state and continues at the restore path, so backups are restored
        ' even after an error.
        ErrorFlag = True
        MsgBoxtoErrorMsg(Err.Description, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, AFTAppName)
        Resume L3141_NOT_USED
    End Sub

    '****************************************************
    'Sub DrawSinglePumpSystemCurve_OnlyEfficiency - 12/2020
    Private Function DrawSinglePumpSystemCurveOnlyEfficiency(ByRef ErrorFlag As Boolean) As List(Of DevExpress.XtraCharts.Series)
        Dim UnitFlag As Integer
        Dim PressureFlag As Integer
        Dim NumberDataPoints As Integer
        Dim MinFlow As Single
        Dim MaxFlow As Single
        Dim FlowDelta As Single
        Dim FlowXUnits As String
        Dim PressureYUnits As String
        Dim ConvertBaseFlowtoXUnits As Single
        Dim ConvertYUnitstoBaseHead As Single
        Dim MinFlowBranchIndex As Integer
        Dim CurrentPumpSpeedHP As Single
        Dim SysCurveSeries As List(Of DevExpress.XtraCharts.Series)
        Dim JctResultArray(MaxJctIndex) As Double
        Dim TempJctConst(4) As Single
        Dim TempBPCurveExists As Boolean
        Dim tempPumpIndex As Integer

        ' The returned list is created here and returned as is.
        SysCurveSeries = New List(Of DevExpress.XtraCharts.Series)

        MinFlowBranchIndex = 0
        TempBPCurveExists = PumpCurveExists()

        'Retrieve which pump is selected
        tempPumpIndex = tvw_PVSMultiPump.GetPumps(GraphDatMultiPump.GetPumpsEnum.Selected, False)(0).index
        FlowXUnits = cmb_PvSXUnits.Text
        PressureYUnits = cmb_PvSYUnits.Text

        UnitFlag = 1
        PressureFlag = 1
        CurrentPumpSpeedHP = GetPumpSpeedLocal(tempPumpIndex, False)

        NumberDataPoints = CommonNumbers.CInteger(cmb_PvSDataPoints.Text, False) - 1

        MinFlow = CommonNumbers.CSingle(txt_PvSFlowStart.Text, False, False)
        MaxFlow = CommonNumbers.CSingle(txt_PvSFlowEnd.Text, False, False)
        FlowDelta = (MaxFlow - MinFlow) / NumberDataPoints
        ' Unlike the main routine, a zero start flow is kept when EnableMisaVoFeatures is True.
        If MinFlow = 0 And Not GlobalMod.EnableMisaVoFeatures Then
            MinFlow = FlowDelta
        End If

        ' ASSUMES FLOW IS > 0
        Dim jctDens As Single
        ' Density comes from the selected pump's pipe at PipeIndex(1), as in the main routine.
        jctDens = SOLVMOD2.DensityStaticInPipe(JctObj(tempPumpIndex).PipeIndex(1), 2, -1.0E+20)

        Select Case UnitFlag
            Case 0
                ConvertBaseFlowtoXUnits = UNITS.Convert_To_CFS(cmb_PvSXUnits.Text) * jctDens
            Case 1
                ConvertBaseFlowtoXUnits = UNITS.Convert_To_lbm_s(cmb_PvSXUnits.Text)
        End Select

        'Changes in terms of pressure instead of head
        ConvertYUnitstoBaseHead = UNITS.ConvertPressure(1, "", cmb_PvSYUnits.Text, -1)

        Return SysCurveSeries

ExitDrawSinglePumpSystemCurve:
        ' The exit label reloads archived output and re-sorts output before returning the list.
        COMPDATA.ScenarioMgr.UnarchiveOutput(1, False)

        SolveMod.SortOutputByTag()

        Return SysCurveSeries

ErrorHandler:
        ' The handler sets the flag, shows the message and resumes at the exit label.
        ErrorFlag = True
        MsgBoxtoErrorMsg(Err.Description, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, AFTAppName)
        Resume ExitDrawSinglePumpSystemCurve
    End Function

End Class
