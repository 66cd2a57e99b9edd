' Plots a system curve for one selected single-speed pump by sweeping flow. The pump is switched
' to fixed-flow mode, the solver is run once per flow, and the negated pump pressure rise at each
' flow is taken as the system head. Before the sweep, the pump and each listed control valve are
' copied into temporary objects, and the valves are forced open or left controlling according to
' their check state. After the sweep, a cancel or an error, those copies are written back and the
' solver is rerun. With the extra features on, per-point pump station piping losses are also
' recorded and plotted as a correction series.
Imports C1.Win.C1FlexGrid
Imports DevExpress.XtraBars

Partial Friend Class GraphDataForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the series chosen by the two Show flags. On cancel or on a raised error, the restore
    ''' path returns the list still empty. ErrorFlag comes back True if a sweep solve failed, the
    ''' user cancelled or an error was raised, or if the closing restore solve reports failure.
    ''' </summary>
    Private Function DrawSinglePumpSystemCurveOnlySystem(ByVal ShowOriginalCurves As Boolean, ByVal ShowCorrectedCurves As Boolean, ByRef ErrorFlag As Boolean) As List(Of DevExpress.XtraCharts.Series)
        'This is run only for one pump, single speed.
        'This generates the system-only curve by doing a large number of simple runs of the solver with the pump set to a fixed flow.

        Dim j As Integer, Junct As Integer
        Dim PointIncrement As Single
        Dim FlowEndOfCurve As Single
        Dim PointsAdded As Integer

        Dim PumpIndex As Integer
        Dim CurrDataPoint As PumpStationClass
        Dim PumpTMDmult, PumpTotalHead As Single
        Dim SavedJControlValve() As CJctCommon
        Dim tempstr As String
        Dim TempOriginalCurveDat As DevExpress.XtraCharts.Series
        Dim TempPumpCorrectionSeries, TempCorrectedCurveDat As DevExpress.XtraCharts.Series
        Dim TempPumpCorrectionDat As DevExpress.XtraCharts.Series
        Dim LocalPumpConstant(4) As Single
        Dim StoredSpeedForConstants As Single
        Dim VelocityHead As Single
        Dim FinalPumpPointIndex As Integer
        Dim CurrFlow As Single
        Dim PumpUnitDensityToUse As Double
        Dim NormalizedPump As CJctCommon
        Dim NormalizedPumpConfiguration As CPumpConfiguration
        Dim FlowAdjustmentFactor As Single
        Dim PumpDHValue As Single
        Dim TestFlow As Single
        Dim ThisPipeDH As Single
        Dim PumpStationIndex As Integer
        Dim PreviousPlotPoint As Single
        Dim HydraulicRadiusSquared As Single
        Dim MaxPumpHead As Single
        Dim DBGMessage As String
        Dim ShowPumpCorrection As Boolean
        Dim MaximumPossibleFlow As Single
        Dim VerboseDiagnostics As Boolean
        ' VerboseDiagnostics is fixed True, so every explanation block below runs and
        ' CurveExplanationString collects the full per-point narrative.
        VerboseDiagnostics = True
        Dim ReturnList As New List(Of DevExpress.XtraCharts.Series)
        Dim TestDP As Double
        Dim LocalDP As Double
        Dim TotalQ As Single
        Dim LocalNumPoints As Integer
        Dim NumIncrements As Integer
        Dim ConstantOutputsList() As Double
        Dim TempFlowUnits, TempPressureUnits As String
        Dim TempOption, TempUnits As Integer
        Dim Point As Integer
        Dim SystemHead As Single
        Dim TempSng As Single
        Dim PumpCurveFound As Boolean
        Dim SolverMessage As String
        Dim SweepError As Boolean
        ' Sized to MaxJctIndex so GetJctOutputVars can fill one value per junction, which is then
        ' read back by junction index such as PumpIndex.
        ReDim ConstantOutputsList(MaxJctIndex)

        Dim ValveFound As Boolean
        ValveFound = False
        CurveExplanationString = ""

        ' Slots 1 to Count hold the valve snapshots and slot 0 stays empty, which is why the
        ' restore loops index with j + 1. When the list is empty the array is never allocated and
        ' every loop over it runs zero times.
        If chklst_PvSControlValves.AFTList.Count > 0 Then ReDim SavedJControlValve(chklst_PvSControlValves.AFTList.Count)
        PointsAdded = 0
        PumpCurveFound = PumpCurveExists()
        ' Only the first selected pump in the tree is evaluated.
        PumpIndex = tvw_PVSMultiPump.GetPumps(GraphDatMultiPump.GetPumpsEnum.Selected, False)(0).index
        If EnableMisaVoFeatures And ShowCorrectedCurves Then
            PumpStationIndex = GetPumpStationIndex(PumpIndex)
            ShowPumpCorrection = tvw_PVSMultiPump.GetPumps(GraphDatMultiPump.GetPumpsEnum.Selected, False)(0).showCorrection
            VelocityHead = 0
            FinalPumpPointIndex = 0
            ' MaximumPossibleFlow is set only on this branch. Otherwise it stays 0, and the later
            ' MaximumPossibleFlow > 0 and <= 0 tests treat that as no maximum.
            MaximumPossibleFlow = PumpData(1).FlowEndOfCurve
        End If
        ValveFound = False

        If VerboseDiagnostics Then
            DBGMessage = "Pump curve for pump: " & JctObj(PumpIndex).NumberAndName(True, 1, True)
            CurveExplanationString = CurveExplanationString & vbCr & DBGMessage
        End If

        ' Snapshot of the pump taken before its type, design flow and constants are overwritten.
        ' It is written back to JctObj(PumpIndex) on both exit paths.
        NormalizedPump = New CJctCommon
        NormalizedPump.InitializeJctType(17)
        NormalizedPump.ThisIsATempObj = True
        NormalizedPump.CopyMeFrom(JctObj(PumpIndex), 5)

        NormalizedPumpConfiguration = New CPumpConfiguration()
        NormalizedPumpConfiguration = NormalizedPump.JPump.PumpConfig(NormalizedPump.JPump.CurrentConfig)
        'Only the current config of the pump is evaluated here - not alternate configs

        'Save the control valve setup ...
        For j = 1 To chklst_PvSControlValves.AFTList.Count
            With chklst_PvSControlValves
                Junct = JctIndexFromTag(chklst_PvSControlValves.AFTList(j - 1).Value)
                ' Each valve copy is written back after the sweep, undoing the ClosedType and
                ' SpecialCondition changes made below.
                SavedJControlValve(j) = New CJctCommon
                SavedJControlValve(j).InitializeJctType(9)
                SavedJControlValve(j).ThisIsATempObj = True
                SavedJControlValve(j).CopyMeFrom(JctObj(Junct), 5)
            End With
        Next j

        ' Errors raised from here on jump to ErrorHandlerExit, which reports them and resumes at
        ' the restore block, so the model is not left in its sweep settings.
        On Error GoTo ErrorHandlerExit

        TempFlowUnits = cmb_PvSXUnits.Text
        TempPressureUnits = cmb_PvSYUnits.Text

        TempUnits = 1
        TempOption = 1

        ' Speed is captured before the pump is modified and is passed to CompressorDP inside the
        ' loop, so the curve is evaluated at the original speed.
        StoredSpeedForConstants = GetPumpSpeedLocal(PumpIndex, False)
        If VerboseDiagnostics Then
            DBGMessage = "Curves shown as:"
            DBGMessage = DBGMessage & vbCr & vbTab & PressureParameterText(TempOption, 0, 0, False) & " in " & TempPressureUnits & " vs."
            DBGMessage = DBGMessage & vbCr & vbTab & FlowParameterText(TempUnits, 0) & " in " & TempFlowUnits
            CurveExplanationString = CurveExplanationString & vbCr & DBGMessage
        End If

        ' Data points become increments: 11 points from 0 to 100 give NumIncrements 10 and
        ' PointIncrement 10.
        NumIncrements = CInteger(cmb_PvSDataPoints.Text, False) - 1
        LocalNumPoints = NumIncrements
        TestFlow = CSingle(txt_PvSFlowStart.Text, False, False)
        FlowEndOfCurve = CSingle(txt_PvSFlowEnd.Text, False, False)
        PointIncrement = (FlowEndOfCurve - TestFlow) / NumIncrements
        ' A zero start flow is shifted up. Without the extra features it moves to one increment
        ' (10 in the example, so points run 10 to 110). With them it moves to a ten-thousandth of
        ' the end flow (0.01, so points run 0.01 to 100.01).
        If TestFlow = 0 Then
            If EnableMisaVoFeatures = False Then
                TestFlow = PointIncrement  ' to eliminate calculation errors at 0 flow
            Else
                TestFlow = CSng(FlowEndOfCurve * 0.0001)
            End If
        End If

        With NormalizedPump.JPump
        End With
        ' TempUnits is fixed at 1 above, so the mass-flow conversion branch is the one taken.
        Select Case TempUnits
            Case 0
                FlowAdjustmentFactor = Convert_To_CFS(cmb_PvSXUnits.Text) * HydraulicRadiusSquared
            Case 1
                FlowAdjustmentFactor = Convert_To_lbm_s(cmb_PvSXUnits.Text)
        End Select

        ' Factor from ConvertPressure for one base pressure unit into the y-axis units chosen in
        ' the combo box; later heads are multiplied by it.
        PumpTMDmult = ConvertPressure(1, "", cmb_PvSYUnits.Text, -1)

        If VerboseDiagnostics Then
            DBGMessage = "Pump operating point:"
            Select Case TempUnits
                Case 0
                    GetJctOutputVars(ConstantOutputsList, 30, TempFlowUnits, 0, True, -1, False, 3)
                Case 1
                    GetJctOutputVars(ConstantOutputsList, 29, TempFlowUnits, 0, True, -1, False, 3)
            End Select
            ' Values are read at the pump's own index from the solution already in memory, before
            ' any sweep solve, so this reports the current operating point.
            TestDP = ConstantOutputsList(PumpIndex)
            DBGMessage = DBGMessage & vbTab & FormattedNumber(TestDP, TestDP, TestDP, -1) & " " & TempFlowUnits
            Select Case TempOption
                Case 1
                    GetJctOutputVars(ConstantOutputsList, 6, TempPressureUnits, 0, True, -1, False, 3)
                Case 0
                    GetJctOutputVars(ConstantOutputsList, 11, TempPressureUnits, 0, True, -1, False, 3)
            End Select
            LocalDP = -ConstantOutputsList(PumpIndex)   'Negative of pump dP = positive system output dP
            DBGMessage = DBGMessage & vbTab & FormattedNumber(LocalDP, LocalDP, LocalDP, -1) & " " & TempPressureUnits
            CurveExplanationString = CurveExplanationString & vbCr & DBGMessage

            CurveExplanationString = CurveExplanationString & vbCr
        End If

        For j = 0 To 4
            ' Copied back into JctConstant inside the loop each time the pump is briefly returned
            ' to type 0 to evaluate its own curve.
            LocalPumpConstant(j) = JctConstant(PumpIndex, j) 'Original Data so that it will not be lost...
        Next j
        ' PumpType 2 with DesignFlowHead in the x-axis flow units puts the pump in fixed-flow
        ' mode, so each solve reports the pressure rise needed to push that flow through the
        ' system.
        With JctObj(PumpIndex).JPump
            .PumpType = 2
            .DesignFlowHeadUnits = TempFlowUnits
        End With

        If VerboseDiagnostics Then
            CurveExplanationString = CurveExplanationString & vbCr
            DBGMessage = "PLOTTING SYSTEM CURVE"
            CurveExplanationString = CurveExplanationString & vbCr & DBGMessage
            CurveExplanationString = CurveExplanationString & vbCr
            DBGMessage = "Note that the pump is set to Fixed Flow at the flow rate reported below."
            CurveExplanationString = CurveExplanationString & vbCr & DBGMessage
            DBGMessage = "The resulting Head Rise across the pump at the Fixed Flow is also reported below."
            CurveExplanationString = CurveExplanationString & vbCr & DBGMessage
            DBGMessage = "The Head Rise across the pump equals the system curve Head Loss at that flowrate."
            CurveExplanationString = CurveExplanationString & vbCr & DBGMessage
            CurveExplanationString = CurveExplanationString & vbCr
        End If

        ' set valve control constants.
        For j = 0 To chklst_PvSControlValves.AFTList.Count - 1
            With chklst_PvSControlValves
                Junct = JctIndexFromTag(chklst_PvSControlValves.AFTList(j).Value)
                ' Checked valves are forced full open and non-controlling. Unchecked ones stay
                ' controlling with closed type 2, which the message calls Never Fail.
                If .GetItemChecked(j) Then
                    With JctObj(Junct)
                        .JControlValve.ClosedType = 0
                        .SpecialCondition = 2
                    End With
                    If VerboseDiagnostics Then
                        DBGMessage = "Control valve " & JctObj(Junct).NumberAndName(True, 1, True)
                        DBGMessage = DBGMessage & " treated as not controlling and in Full Open state."
                        CurveExplanationString = CurveExplanationString & vbCr & DBGMessage
                    End If
                Else
                    With JctObj(Junct)
                        .JControlValve.ClosedType = 2
                        .SpecialCondition = 0
                    End With
                    If VerboseDiagnostics Then
                        DBGMessage = "Control valve " & JctObj(Junct).NumberAndName(True, 1, True)
                        DBGMessage = DBGMessage & " treated as controlling and in Never Fail state (will add pressure if necessary)."
                        CurveExplanationString = CurveExplanationString & vbCr & DBGMessage
                    End If
                End If
            End With
        Next j

        'done with normalizing the setup
        LocalNumPoints = NumIncrements
        If EnableMisaVoFeatures And ShowCorrectedCurves Then
            ' Extends the sweep to the pump station maximum flow times the number of parallel
            ' pumps. Example: maximum 60, two pumps, start 0.01 and increment 10 give CInt(12.999)
            ' = 13, so 14 points are solved although only 11 are plotted.
            FinalPumpPointIndex = CInt(((MaximumPossibleFlow * JctObj(PumpIndex).JPump.NumberParallelPumps) - TestFlow) / PointIncrement + 1)
            If FinalPumpPointIndex > LocalNumPoints Then LocalNumPoints = FinalPumpPointIndex
        End If
        Dim DBG As String = "Please wait. Generating compressor/fan curve vs. system curve. "
        Graph.FormGraphCancel.DisplayStatus(DBG, True)
        TempOriginalCurveDat = FORMGraph.GraphSeriesSwiftNew()
        TempCorrectedCurveDat = FORMGraph.GraphSeriesSwiftNew()
        TempPumpCorrectionDat = FORMGraph.GraphSeriesSwiftNew()
        PumpUnitDensityToUse = NormalizedPump.JPump.CompressorBaseDensity

        ' Each pump station's arrays are resized to one slot per point, indexed from 1 so slot 0
        ' is unused. The piping pressure-drop table is seeded with (0,0) so later interpolation
        ' starts at the origin.
        If EnableMisaVoFeatures And ShowCorrectedCurves Then
            For Each CurrDataPoint In PumpStationInfo
                With CurrDataPoint
                    .NumFlowPoints = LocalNumPoints + 1
                    ReDim .FlowPoint(LocalNumPoints + 1)
                    ReDim .PipingdH(LocalNumPoints + 1)
                    ReDim .dEGL(LocalNumPoints + 1)
                    ReDim .PumpdH(LocalNumPoints + 1)
                    ReDim .SystemdH(LocalNumPoints + 1)
                    .PumpStationPipingdP = New CRawDataSet
                    .PumpStationPipingdP.AddXYData(0, 0, 1, 0, False)
                End With
            Next
        End If
        For Point = 1 To LocalNumPoints + 1
            ' Example: Point 3 with increment 10 and start 0.01 gives 20.01.
            CurrFlow = (CSng(Point - 1) * PointIncrement) + TestFlow
            ' DesignFlowHead holds the per-pump share. The total is recovered below by multiplying
            ' back by NumberParallelPumps.
            JctObj(PumpIndex).JPump.DesignFlowHead = (CurrFlow) / JctObj(PumpIndex).JPump.NumberParallelPumps
            SolverMessage = " Compressor/Fan vs. System Curve, Plot Point # = " & ToSTR(Point) & ", Flow = " & ToSTR(CurrFlow) & " " & cmb_PvSXUnits.Text
            Graph.FormGraphCancel.DisplayStatus(DBG & " Point " & ToSTR(Point) & " of " & ToSTR(LocalNumPoints + 1) & ", Flow = " & ToSTR(CurrFlow) & " " & cmb_PvSXUnits.Text, True)
            ' DoEvents lets a click on the cancel form register before the next solver run.
            System.Windows.Forms.Application.DoEvents()
            If Graph.FormGraphCancel.DisplayStatusCancel Then
                ErrorFlag = True
                ' Cancel leaves the loop through the restore block, which also unarchives output
                ' and returns no series.
                GoTo ReturnForCancel2
            End If
            SolveMod.RunSolver(SolveMod.runsolverEnum.runsolverGraph, ErrorFlag, SolverMessage)

            ' A failed solve ends the sweep early. The normal restore path still runs, and
            ' ErrorFlag stays True.
            If ErrorFlag Then Exit For
            If Not ErrorFlag Then
                Select Case TempOption
                    Case 1
                        GetJctOutputVars(ConstantOutputsList, 6, TempPressureUnits, PumpIndex, True, -1, False, 3)
                    Case 0
                        GetJctOutputVars(ConstantOutputsList, 11, TempPressureUnits, PumpIndex, True, -1, False, 3)
                End Select
                PumpDHValue = CSng(-ConstantOutputsList(PumpIndex))

                If VerboseDiagnostics Then ' Each turn of the loop
                    TestDP = (JctObj(PumpIndex).JPump.DesignFlowHead * JctObj(PumpIndex).JPump.NumberParallelPumps)
                    LocalDP = PumpDHValue
                    DBGMessage = "Graphed Data Point #" & Point & ": Flow = " & FormattedNumber(TestDP, TestDP, TestDP, -1) & " " & TempFlowUnits
                    DBGMessage = DBGMessage & ", Pressure/Head = " & FormattedNumber(LocalDP, LocalDP, LocalDP, -1) & " " & TempPressureUnits
                    CurveExplanationString = CurveExplanationString & vbCr & DBGMessage
                End If
                If EnableMisaVoFeatures And ShowCorrectedCurves Then
                    tempstr = ""
                    ' Output 11 at the pump gives the system head. dEGL is the outlet's output 9
                    ' minus the inlet's output 10.
                    GetJctOutputVars(ConstantOutputsList, 11, tempstr, 0, False, -1, False, 3)
                    With PumpStationInfo(PumpStationIndex)
                        .FlowPoint(Point) = (JctObj(PumpIndex).JPump.DesignFlowHead * JctObj(PumpIndex).JPump.NumberParallelPumps)
                        .SystemdH(Point) = CSng(-ConstantOutputsList(PumpIndex))
                        tempstr = ""
                        GetJctOutputVars(ConstantOutputsList, 10, tempstr, .InletJctIndex, False, -1, False, 3)
                        TempSng = CSng(ConstantOutputsList(.InletJctIndex))
                        tempstr = ""
                        GetJctOutputVars(ConstantOutputsList, 9, tempstr, .OutletJctIndex, False, -1, False, 3)
                        .dEGL(Point) = CSng(ConstantOutputsList(.OutletJctIndex) - TempSng)
                        ' Station piping loss is whatever part of the system head the EGL change
                        ' between station inlet and outlet does not account for: system 50 with
                        ' dEGL 42 leaves 8.
                        .PipingdH(Point) = .SystemdH(Point) - .dEGL(Point)
                        ' When the station's inlet and outlet are both the pump itself, all of the
                        ' head goes to dEGL and the station piping loss is zero.
                        If .InletJctIndex = .OutletJctIndex And .InletJctIndex = PumpIndex Then
                            .dEGL(Point) = .SystemdH(Point)
                            .PipingdH(Point) = 0
                        End If

                        ThisPipeDH = .dEGL(Point)

                        SystemHead = (ThisPipeDH) * PumpTMDmult
                        .PumpStationPipingdP.AddXYData(.FlowPoint(Point) * FlowAdjustmentFactor, .PipingdH(Point), 1, 0, False)
                        'Handle singles flow rounding at end - dont want an extra final pump point plotted...
                        If (.FlowPoint(Point) <= (PointIncrement * NumIncrements) + 0.01 And .FlowPoint(Point) <= MaximumPossibleFlow) Then
                            FORMGraph.GraphSeriesAddPoint(TempPumpCorrectionDat, .FlowPoint(Point), .PipingdH(Point) * PumpTMDmult, True)
                            If CurrFlow = MaximumPossibleFlow Then ValveFound = True
                        Else
                            'add point at maximum flow
                            If ValveFound = False Then
                                LocalDP = (.PumpStationPipingdP.GetInterpolatedValue(MaximumPossibleFlow * FlowAdjustmentFactor, 1, True, False, 0)) * PumpTMDmult
                                ' get point on system curve at the maximum possible flow
                                FORMGraph.GraphSeriesAddPoint(TempPumpCorrectionDat, MaximumPossibleFlow, CSng(LocalDP), True)
                                ValveFound = True
                            End If
                        End If
                        If VerboseDiagnostics Then
                            DBGMessage = "  Pump piping dH = " & CommonNumbers.FormattedNumber(.PipingdH(Point), .PipingdH(Point), .PipingdH(Point), -1) & " feet"
                            DBGMessage = DBGMessage & ", System piping dH = " & CommonNumbers.FormattedNumber(.dEGL(Point), .dEGL(Point), .dEGL(Point), -1) & " feet"
                            CurveExplanationString = CurveExplanationString & vbCr & DBGMessage
                            If ShowCorrectedCurves Then
                                DBGMessage = "  Corrected Data Point #" & Point & " System Pressure/Head = " & FormattedNumber(SystemHead, SystemHead, SystemHead, -1) & " " & TempPressureUnits
                                CurveExplanationString = CurveExplanationString & vbCr & DBGMessage
                                DBGMessage = "  (Pump correction Pressure/Head = " & FormattedNumber(.PipingdH(Point), .PipingdH(Point), .PipingdH(Point), -1) & " " & TempPressureUnits
                                DBGMessage = DBGMessage & " at flow = " & FormattedNumber(.FlowPoint(Point), .FlowPoint(Point), .FlowPoint(Point), -1) & " " & TempFlowUnits & ")"
                                CurveExplanationString = CurveExplanationString & vbCr & DBGMessage
                            End If
                        End If
                    End With
                End If
                If VerboseDiagnostics Then
                    CurveExplanationString = CurveExplanationString & vbCr
                End If
                With FORMGraph
                    ' Only the first NumIncrements solver points, plus the point at the end flow
                    ' when it lies within the requested range, go into the original and corrected
                    ' series. Later points exist only for the pump-station arrays.
                    If Point <= NumIncrements Or (Point = NumIncrements + 1 And CurrFlow <= FlowEndOfCurve + PointIncrement / 2) Then
                        If ShowOriginalCurves Then
                            PumpTotalHead = PumpDHValue
                            TotalQ = CurrFlow
                            FORMGraph.GraphSeriesAddPoint(TempOriginalCurveDat, TotalQ, PumpTotalHead, True)
                        End If
                        If ShowCorrectedCurves Then
                            PreviousPlotPoint = SystemHead
                            TotalQ = CurrFlow
                            FORMGraph.GraphSeriesAddPoint(TempCorrectedCurveDat, TotalQ, PreviousPlotPoint, True)
                        End If
                    End If
                    ' For a compressor with a positive base density, the original constants and
                    ' type 0 are restored just long enough to evaluate CompressorDP at the
                    ' converted flow. Type 2 is then set again so the next solve stays in
                    ' fixed-flow mode, and negative heads are clamped to 0.
                    If PumpCurveFound And JctObj(PumpIndex).JPump.CompressorBaseDensity > 0 Then
                        ' ValveFound is also set here, so once the maximum is passed the flag
                        ' stays True for the rest of the sweep.
                        If CurrFlow >= MaximumPossibleFlow And MaximumPossibleFlow > 0 And Not ValveFound Then
                            CurrFlow = MaximumPossibleFlow
                            ValveFound = True
                        End If
                        For j = 0 To 4
                            JctConstant(PumpIndex, j) = LocalPumpConstant(j)
                        Next j
                        JctObj(PumpIndex).JPump.PumpType = 0
                        PumpDHValue = CSng(SOLVMOD2.CompressorDP(PumpIndex, CurrFlow * FlowAdjustmentFactor, True, StoredSpeedForConstants, False, False, -1) * PumpTMDmult)
                        JctObj(PumpIndex).JPump.PumpType = 2
                        MaxPumpHead = CSng(CommonNumbers.Maximum(PumpDHValue, MaxPumpHead))
                        If PumpDHValue < 0 Then
                            PumpDHValue = 0
                        End If
                        If CurrFlow <= MaximumPossibleFlow Or MaximumPossibleFlow <= 0 Then
                            PumpTotalHead = PumpDHValue
                        End If
                    End If
                End With
            End If
        Next Point

        ' The plain system series is returned only when corrected curves are off. With them on,
        ' the corrected series is returned and, if the pump's correction option is selected, the
        ' pump correction series as well.
        If ShowOriginalCurves And Not ShowCorrectedCurves Then
            TempOriginalCurveDat.LegendText = "System"
            ReturnList.Add(TempOriginalCurveDat)
        End If
        If ShowCorrectedCurves Then
            TempCorrectedCurveDat.LegendText = "System:Corrected"
            ReturnList.Add(TempCorrectedCurveDat)
            If ShowPumpCorrection Then
                TempPumpCorrectionSeries = TempPumpCorrectionDat
                TempPumpCorrectionSeries.LegendText = JctObj(PumpIndex).Number.ToString & ":PumpCorrection"
                ReturnList.Add(TempPumpCorrectionDat)
            End If
        End If

        Graph.FormGraphCancel.DisplayStatus("", True) 'Get rid of message.
        On Error GoTo 0
        ' The pump and valves are restored from their snapshots and the model is re-solved.
        ' SweepError keeps a sweep failure from being cleared when the restore solve succeeds.
        JctObj(PumpIndex).CopyMeFrom(NormalizedPump, 5)
        NormalizedPump = Nothing

        NormalizedPumpConfiguration = Nothing
        ' Method to replace temporary adding to control settings...
        With chklst_PvSControlValves
            For j = 0 To .AFTList.Count - 1
                Junct = JctIndexFromTag(chklst_PvSControlValves.AFTList(j).Value)
                JctObj(Junct).CopyMeFrom(SavedJControlValve(j + 1), 5)
                SavedJControlValve(j + 1) = Nothing
            Next j
        End With
        SolverMessage = ""
        SweepError = ErrorFlag
        SolveMod.RunSolver(SolveMod.runsolverEnum.runsolverGraph, ErrorFlag, SolverMessage)
        If Not ErrorFlag Then ErrorFlag = SweepError
        SolveMod.SortOutputByTag()

        If Not PumpCurveFound Then
        End If
        Return ReturnList

ReturnForCancel2:
        On Error GoTo 0
        DBG = "Please wait for data to be reset."
        Graph.FormGraphCancel.DisplayStatus("", True)
        JctObj(PumpIndex).CopyMeFrom(NormalizedPump, 5)
        NormalizedPump = Nothing

        NormalizedPumpConfiguration = Nothing
        ' Method to replace temporary adding to control settings...
        With chklst_PvSControlValves
            For j = 0 To .AFTList.Count - 1
                Junct = JctIndexFromTag(chklst_PvSControlValves.AFTList(j).Value)
                JctObj(Junct).CopyMeFrom(SavedJControlValve(j + 1), 5)
                SavedJControlValve(j + 1) = Nothing
            Next j
        End With

        SolverMessage = ""
        SweepError = ErrorFlag
        SolveMod.RunSolver(SolveMod.runsolverEnum.runsolverGraph, ErrorFlag, SolverMessage)
        If Not ErrorFlag Then ErrorFlag = SweepError
        ' Only the cancel and error path also calls UnarchiveOutput before re-sorting output.
        COMPDATA.ScenarioMgr.UnarchiveOutput(1, False)
        SolveMod.SortOutputByTag()

        Return ReturnList
' Reached through On Error. It flags failure, shows the error text, then resumes at the restore
' block so the model is reset after errors too.
ErrorHandlerExit:
        ErrorFlag = True
        MsgBoxtoErrorMsg(Err.Description, vbExclamation, AFTAppName)
        Resume ReturnForCancel2
    End Function

    ''' <summary>
    ''' Empty body: calling it does nothing and leaves ErrorFlag unchanged.
    ''' </summary>
    Friend Sub DrawMultiplePumpSystemCurve_DEAD(ByRef ErrorFlag As Boolean)
    End Sub
End Class
