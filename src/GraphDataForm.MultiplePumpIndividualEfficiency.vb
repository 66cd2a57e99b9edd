' Builds DevExpress chart series of pump curves for the pumps in PumpCalcList, and refreshes the
' flow text of the system junction list. The drawing function reads units, flow range and point
' count from the form's controls. It finds each pump's end flow and speed for the chosen speed
' case, then steps through the flow range and calls SOLVMOD2.CompressorDP for each pump. Every
' point goes both to a chart series and to AORPORProc. AORPORProc must see AddPump for each pump
' before any point, then ProcessPoints after each point, then FinalizePoints once all points are
' in.
Imports DevExpress.XtraCharts
Imports System.ComponentModel
Imports System.Windows.Forms
Imports Microsoft.VisualBasic
Partial Class GraphDataForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns uncorrected and, if asked, station-corrected curves for each pump, labelled with the
    ''' junction number, correction and speed. ErrorFlag is only ever set to True here; the caller
    ''' must reset it. Any runtime error shows a message box and returns whatever series were added
    ''' before the error.
    ''' </summary>
    Friend Function DrawMultiplePumpSystemCurveOnlyPumpsIndividual(ByVal ShowOriginalCurves As Boolean, ByVal ShowCorrectedCurves As Boolean, ByRef ErrorFlag As Boolean, Optional ByVal PumpSpeed As Graph.AORPORProcessor.PumpSpeedEnum = Graph.AORPORProcessor.PumpSpeedEnum.None) As List(Of Series)
        'all copies pumps drawn on one curve
        Dim IndividualCurveList As New List(Of Series)
        Dim Dataname As String
        Dim JctFlowData(MaxJctIndex) As Double
        Dim NodeCompCurves(MaxJctIndex, 4) As Single
        Dim Y2Counter As Integer, i As Integer, tempv As Single, tempx As Single, tempy As Single, tempyCorrected As Single, start As Single, endv As Single
        Dim TempArray() As Single, FlowRef() As Single
        Dim COPResults As Integer, NumSysCurvesToUse As Integer, NumSysCurvesToUseMax As Integer, Pointstep As Single
        Dim NumPumpCurvesToDraw As Integer, Series1 As Series, Series2 As Series, SeriesNum As Integer, AddToList As Boolean
        Dim StationIndex() As Integer
        Dim XNodeUnits As String, YNodeUnits As String, XNodeInputScale As Integer, YNodeInputScale As Integer
        Dim Debugging As Boolean
        Dim NumPumpsOpsMultiCurve As Integer, NQ As Integer
        Dim Maxspeed() As Single, MaxFlow() As Single, pumpspeed2() As Single, ShowCorrected() As Boolean, ShowOriginal() As Boolean
        Dim PumpCurveExistFlag As Boolean, ShowMax() As Boolean
        Dim Xcoord() As Single, Ycoord() As Single, Xvals() As Single, XLoc() As Single, YLoc() As Single
        Dim Densities() As Single
        Dim Frac() As Single, JctIndex() As Integer, TempStationPipingdPVals() As Single
        Dim MultiPumpCurve As Boolean, YOffset() As Single
        Dim UseCorrectedSpeed As Single

        ' Errors jump to ErrorTrap, which shows the message and then resumes at overload1Error to
        ' clear the status display and return the partial list.
        On Error GoTo ErrorTrap
        ' With no pumps the function exits before any Return statement, so the caller receives
        ' Nothing rather than an empty list, and ErrorFlag is unchanged.
        NumPumpCurvesToDraw = PumpCalcList.Count
        If NumPumpCurvesToDraw = 0 Then Exit Function

        ' Every per-pump array is sized N and indexed 1 to N, with element 0 never used;
        ' PumpCalcList itself is zero-based, hence Item(i - 1) further down.
        ReDim MaxFlow(NumPumpCurvesToDraw)
        ReDim Frac(NumPumpCurvesToDraw)
        ReDim JctIndex(NumPumpCurvesToDraw)
        ReDim Maxspeed(NumPumpCurvesToDraw)
        ReDim Xcoord(NumPumpCurvesToDraw)
        ReDim Ycoord(NumPumpCurvesToDraw)
        ReDim YOffset(NumPumpCurvesToDraw)
        ReDim pumpspeed2(NumPumpCurvesToDraw)
        ReDim TempArray(NumPumpCurvesToDraw)
        ReDim TempStationPipingdPVals(NumPumpCurvesToDraw)
        ReDim StationIndex(NumPumpCurvesToDraw)
        ReDim ShowOriginal(NumPumpCurvesToDraw), ShowCorrected(NumPumpCurvesToDraw)
        ReDim Xvals(NumPumpCurvesToDraw)
        ReDim ShowMax(NumPumpCurvesToDraw)
        ReDim FlowRef(NumPumpCurvesToDraw)
        ReDim Densities(NumPumpCurvesToDraw)
        ReDim YLoc(NumPumpCurvesToDraw)
        ReDim XLoc(NumPumpCurvesToDraw)
        Debugging = True

        Dataname = "" ' flags data string use

        ' Combo index 1 switches to per-pump flow: the start and end flows are divided by the pump
        ' count, and each step is multiplied back by it before it is plotted.
        If (cmb_PvSCurveType.SelectedIndex = 1) Then
            COPResults = 1 ' use COP in equation, Chose efficiency in combo box list.
        Else
            COPResults = 0 'don't use COP calc
        End If

        NumPumpsOpsMultiCurve = 0 'number of pumps operating in multipump flow
        ' Fills JctIndex 1 to N in the same order as PumpCalcList, so JctIndex(i) and
        ' PumpCalcList.Item(i - 1) always refer to the same pump.
        For Each item In PumpCalcList

            NumPumpsOpsMultiCurve = NumPumpsOpsMultiCurve + 1
            JctIndex(NumPumpsOpsMultiCurve) = JctIndexFromTag(item.Tag)
            ' Station indexes are looked up only in this case, and the corrected dP further down
            ' reads them, so in every other case PumpStationInfo(0) is the station used.
            If EnableMisaVoFeatures = True And ShowCorrectedCurves = True Then
                StationIndex(NumPumpsOpsMultiCurve) = GetPumpStationIndex(JctIndex(NumPumpsOpsMultiCurve))
            End If
            ' Debugging is set to True above, so this block runs for every pump.
            If Debugging = True Then
                If String.IsNullOrEmpty(Dataname) Then
                    Dataname = "Pumps included in curve:"
                End If
                Dataname = vbTab & JctObj(JctIndex(NumPumpsOpsMultiCurve)).NumberAndName(True, 1, True)
            End If
        Next

        PumpCurveExistFlag = PumpCurveExists()
        MultiPumpCurve = CheckPumpCurvesIdentical()


        XNodeUnits = cmb_PvSXUnits.Text 'leave empty if default is OK
        YNodeUnits = cmb_PvSYUnits.Text 'leave empty if default is OK
        XNodeInputScale = 1
        YNodeInputScale = 1

        'get flow range
        NumSysCurvesToUseMax = CommonNumbers.CInteger(cmb_PvSDataPoints.Text, False) - 1 ' Npts-1 data segments 
        NumSysCurvesToUse = NumSysCurvesToUseMax

        For i = 1 To NumPumpCurvesToDraw

            'density in the pump's first pipe
            Densities(i) = SOLVMOD2.DensityStaticInPipe(JctObj(JctIndex(i)).PipeIndex(1), 2, -1.0E+20)
            ' Density times gravity times a fixed factor; the feet conversion divides by it, and
            ' the pressure offset multiplies by it.
            Maxspeed(i) = Densities(i) * COMPDATA.SystemData.Gravity * 0.0069444438888889

            pumpspeed2(i) = GetPumpSpeedLocal(JctIndex(i), False)
            ' FlowEndOfCurve is already in the chosen flow units, so it is divided by 1.
            MaxFlow(i) = 1
        Next
        ' Example: a range of 0 to 1000 with 11 points gives Pointstep 100 in case 0; with 2 pumps
        ' in case 1 the range becomes 0 to 500 and Pointstep 50.
        Select Case COPResults
            Case 0 'Non-COP calculations
                start = CommonNumbers.CSingle(txt_PvSFlowStart.Text, False, False)
                endv = CommonNumbers.CSingle(txt_PvSFlowEnd.Text, False, False)
            Case 1
                start = CommonNumbers.CSingle(txt_PvSFlowStart.Text, False, False) / NumPumpCurvesToDraw
                endv = CommonNumbers.CSingle(txt_PvSFlowEnd.Text, False, False) / NumPumpCurvesToDraw
        End Select
        Pointstep = (endv - start) / NumSysCurvesToUseMax
        ' A zero start moves one step in, so the first point is at a flow of one step (100 in the
        ' example above). It stays at zero only when EnableMisaVoFeatures is on.
        If start = 0 Then
            If EnableMisaVoFeatures = False Then
                start = Pointstep
            End If
        End If

        ' XNodeInputScale and YNodeInputScale are both set to 1 above and not changed, so only the
        ' mass flow and pressure branches run.
        For i = 1 To NumPumpCurvesToDraw

            With JctObj(JctIndex(i)).JPump
                ' conversion factors from the selected units
                Select Case XNodeInputScale
                    Case 0 ' x units as volumetric flow
                        ' Xcoord converts the plotted flow into the flow that CompressorDP
                        ' expects, and Ycoord converts its dP back into the plotted y units.
                        Xcoord(i) = UNITS.Convert_To_CFS(cmb_PvSXUnits.Text) * Densities(i)
                    Case 1 ' x units as mass flow
                        Xcoord(i) = UNITS.Convert_To_lbm_s(cmb_PvSXUnits.Text)
                End Select
                Select Case YNodeInputScale
                    Case 0 ' y units as feet
                        Ycoord(i) = UNITS.Convert_From_Feet(cmb_PvSYUnits.Text) / Maxspeed(i)
                        YOffset(i) = UNITS.Convert_From_Feet(cmb_PvSYUnits.Text)
                    Case 1 ' y units as pressure
                        Ycoord(i) = UNITS.ConvertPressure(1, "", cmb_PvSYUnits.Text, -1)
                        YOffset(i) = UNITS.ConvertPressure(1, "", cmb_PvSYUnits.Text, -1) * Maxspeed(i)
                End Select

            End With

        Next i

        'pump start value for each pump speed
        For i = 1 To NumPumpCurvesToDraw
            ' The pump's current speed fraction, used to scale the end flow back to full speed in
            ' the FullSpeed and MinSpeed cases.
            UseCorrectedSpeed = GetPumpSpeedLocal(JctIndex(i), False)
            ShowOriginal(i) = False : ShowCorrected(i) = False : ShowMax(i) = False

            ' Each case sets pumpspeed2 and the end flow Xvals for the pump. Example:
            ' FlowEndOfCurve 800 at current speed 0.8 gives Xvals 1000 at full speed; a minimum
            ' speed of 0.6 gives 800 * 0.6 / 0.8 = 600.
            Select Case PumpSpeed
                Case Graph.AORPORProcessor.PumpSpeedEnum.FullSpeed
                    pumpspeed2(i) = 1
                    ' if original speed is derated below 100%, show
                    If UseCorrectedSpeed <> 1 And PumpCalcList.Item(i - 1).showFull = True Then
                        ShowOriginal(i) = True
                    End If
                    Xvals(i) = PumpData(GetPumpDataIndexFromJctTag(PumpCalcList.Item(i - 1).Tag)).FlowEndOfCurve / MaxFlow(i) * pumpspeed2(i) / UseCorrectedSpeed
                Case Graph.AORPORProcessor.PumpSpeedEnum.MinSpeed
                    'show min speed
                    If JctObj(JctIndex(i)).JPump.MinPumpSpeed > 0 And JctObj(JctIndex(i)).JPump.MinPumpSpeed < 1 And PumpCalcList.Item(i - 1).ShowMin = True Then
                        pumpspeed2(i) = JctObj(JctIndex(i)).JPump.MinPumpSpeed
                        ShowOriginal(i) = True
                    Else
                        pumpspeed2(i) = 1
                    End If
                    Xvals(i) = PumpData(GetPumpDataIndexFromJctTag(PumpCalcList.Item(i - 1).Tag)).FlowEndOfCurve / MaxFlow(i) * pumpspeed2(i) / UseCorrectedSpeed
                ' Any other speed value, including None, draws the pump at its current speed and
                ' leaves the end flow as stored.
                Case Else  ' on option
                    pumpspeed2(i) = UseCorrectedSpeed
                    If PumpCalcList.Item(i - 1).showCatalog = True Then
                        ShowOriginal(i) = True
                    End If
                    If PumpCalcList.Item(i - 1).showCorrected = True Then
                        ShowCorrected(i) = True
                    End If
                    Xvals(i) = PumpData(GetPumpDataIndexFromJctTag(PumpCalcList.Item(i - 1).Tag)).FlowEndOfCurve / MaxFlow(i)
            End Select
        Next

        ' NumSysCurvesToUse can only grow here, so the loop below runs at least the number of
        ' steps set by the combo box.
        NumSysCurvesToUse = NumSysCurvesToUseMax
        'this is the normal maximum range
        'for these projects the range may be extended to remove unintended mis-match due to surge limit
        If EnableMisaVoFeatures = True Then
            For i = 1 To NumPumpCurvesToDraw
                If Xvals(i) > 0 Then
                    Select Case COPResults
                        Case 0 'Non-COP calculations
                            ' NQ is the step index that reaches the pump's end flow. Example:
                            ' Xvals 1200, start 100 and Pointstep 100 give (1100 / 100) + 1 = 12,
                            ' which raises the range from 10 to 12 steps. Assigning a Single to an
                            ' Integer rounds it.
                            NQ = ((Xvals(i) - start) / Pointstep) + 1
                        Case 1
                            ' In per-pump mode the plotted flow step is Pointstep times the pump
                            ' count, so that product is the divisor.
                            NQ = ((Xvals(i) - start) / (Pointstep * NumPumpCurvesToDraw)) + 1
                    End Select

                    If NQ > NumSysCurvesToUse Then NumSysCurvesToUse = NQ
                End If
            Next
        End If

        'output only pump curve not system 
        If PumpCurveExistFlag = True Then

            Dim ComCurves As List(Of Series) = New List(Of Series)
            Dim IndPumpCurves As List(Of Series) = New List(Of Series)

            Y2Counter = 0
            ' one series for each pump
            For j = 1 To NumPumpCurvesToDraw
                ' ComCurves(j - 1) belongs to pump j, and the pump is registered with AORPORProc
                ' at the same speed that is later passed to CompressorDP.
                ComCurves.Add(FORMGraph.GraphSeriesSwiftNew())
                AORPORProc.AddPump(JctIndex(j), PumpSpeed, False, cmb_PvSXUnits.Text, XNodeInputScale, pumpspeed2(j))

            Next
            ' IndPumpCurves runs parallel to ComCurves and holds the corrected curves, so both
            ' lists share the same index for a pump.
            If ShowCorrectedCurves = True Then
                For k = 1 To NumPumpCurvesToDraw
                    IndPumpCurves.Add(FORMGraph.GraphSeriesSwiftNew())
                Next
            End If

            With FORMGraph
                Y2Counter = 0
                ' Runs NumSysCurvesToUse + 1 points. Example: start 100 and Pointstep 100 give
                ' flows 100, 200 and so on up to 1100 for 10 steps.
                For ii = 1 To NumSysCurvesToUse + 1
                    'increment x value
                    tempv = ((ii - 1) * Pointstep) + start
                    'adjust to match flow order
                    Select Case COPResults
                        Case 0 'Non-COP calculations
                        Case 1
                            'returning to n pumps basic flow from flow per pump compensation
                            tempv = tempv * NumPumpCurvesToDraw
                    End Select

                    If MultiPumpCurve = True Then 'Check Pumps identical

                        i = 1
                        ' When all pumps are identical, only pump 1 is evaluated; a flow above its
                        ' end flow is clamped to that end flow, and an end flow of zero or less
                        ' means no clamp.
                        If tempv > Xvals(i) And Xvals(i) > 0 Then tempv = Xvals(i)
                        ' The dP is computed at the converted flow, scaled into the y units, and
                        ' floored at zero so that no point falls below the axis.
                        TempArray(i) = SOLVMOD2.CompressorDP(JctIndex(i), tempv * Xcoord(i), True, -1, pumpspeed2(i) <> 0, False, -1) * Ycoord(i)
                        If TempArray(i) < 0 Then TempArray(i) = 0
                        If ShowCorrectedCurves = True Then
                            ' The corrected value is the pump dP minus the station piping dP at
                            ' the same flow, in the same y scale, floored at zero. StationIndex is
                            ' filled only when EnableMisaVoFeatures is on; otherwise every entry
                            ' stays 0.
                            TempStationPipingdPVals(i) = TempArray(i) - PumpStationInfo(StationIndex(i)).PumpStationPipingdP.GetInterpolatedValue(tempv * Xcoord(i), 1, True, False, 0) * Ycoord(i)
                            If TempStationPipingdPVals(i) < 0 Then TempStationPipingdPVals(i) = 0
                        End If

                    Else

                        For i = 1 To NumPumpCurvesToDraw
                            If tempv > Xvals(i) And Xvals(i) > 0 Then
                                ' The flow is held at the pump's end flow for each step past it;
                                ' the plain tempv is used otherwise.
                                FlowRef(i) = Xvals(i)
                                ShowMax(i) = True
                            Else
                                FlowRef(i) = tempv
                            End If
                            ' Each pump is evaluated at its own, possibly clamped, flow with its
                            ' own speed, so pumps with different curves end at different x values.
                            TempArray(i) = SOLVMOD2.CompressorDP(JctIndex(i), FlowRef(i) * Xcoord(i), True, -1, pumpspeed2(i) <> 0, False, -1) * Ycoord(i)
                            If TempArray(i) < 0 Then TempArray(i) = 0
                            If ShowCorrectedCurves = True Then
                                TempStationPipingdPVals(i) = TempArray(i) - PumpStationInfo(StationIndex(i)).PumpStationPipingdP.GetInterpolatedValue(FlowRef(i) * Xcoord(i), 1, True, False, 0) * Ycoord(i)
                                If TempStationPipingdPVals(i) < 0 Then TempStationPipingdPVals(i) = 0
                            End If
                        Next i

                    End If

                    ' Y2Counter is reset for each point, so it matches the series index within
                    ' that point.
                    Y2Counter = 0
                    If MultiPumpCurve = True Then
                        i = 1
                        ' Series Y2Counter (from 0 to N - 2) gets the curve for i identical pumps;
                        ' ComCurves(N - 1) gets no points in this branch.
                        For i = 1 To NumPumpCurvesToDraw - 1

                            ' Only the one-pump curve is drawn unless the composite checkbox is
                            ' checked.
                            If i = 1 Or chk_PvSShowCompositePumpCurves.CheckState = CheckState.Checked Then

                                Select Case COPResults
                                    Case 0 'Non-COP calculations
                                        ' In case 0 the x value is the step flow and the head is
                                        ' multiplied by i. Example: head 50 at 200 with i = 2
                                        ' plots (200, 100).
                                        If tempv <= endv Then
                                            tempx = tempv
                                            tempy = TempArray(1) * i
                                            XLoc(i) = tempv
                                            YLoc(i) = TempArray(1) * i

                                            FORMGraph.GraphSeriesAddPoint(ComCurves.Item(Y2Counter), tempx, tempy, True)
                                            AORPORProc.ProcessPoints(JctIndex(i), ComCurves.Item(Y2Counter), PumpSpeed, False)

                                            If ShowCorrectedCurves = True Then
                                                tempyCorrected = TempStationPipingdPVals(1) * i
                                                FORMGraph.GraphSeriesAddPoint(IndPumpCurves.Item(Y2Counter), tempx, tempyCorrected, True)
                                            End If

                                        Else

                                            ' Points past the end flow are not added; tempx and
                                            ' tempy are just set to the last point stored for that
                                            ' series.
                                            tempx = XLoc(i)
                                            tempy = YLoc(i)

                                        End If
                                    Case 1
                                        ' In case 1 the flow is multiplied by i at the same head,
                                        ' and the limit is the per-pump end times the pump count.
                                        ' Example: 3 pumps with endv 500 stop once tempv * i
                                        ' passes 1500.
                                        If tempv * i <= endv * NumPumpCurvesToDraw Then
                                            tempx = tempv * i
                                            tempy = TempArray(1)
                                            XLoc(i) = tempv * i
                                            YLoc(i) = TempArray(1)

                                            FORMGraph.GraphSeriesAddPoint(ComCurves.Item(Y2Counter), tempx, tempy, True)
                                            AORPORProc.ProcessPoints(JctIndex(i), ComCurves.Item(Y2Counter), PumpSpeed, False)

                                            If ShowCorrectedCurves = True Then
                                                tempyCorrected = TempStationPipingdPVals(1)
                                                ' The corrected curve uses the same x values as the
                                                ' uncorrected one, with the station piping dP
                                                ' already subtracted.
                                                FORMGraph.GraphSeriesAddPoint(IndPumpCurves.Item(Y2Counter), tempx, tempyCorrected, True)
                                            End If

                                        Else

                                            tempx = XLoc(i)
                                            tempy = YLoc(i)

                                        End If
                                End Select
                            End If
                            Y2Counter = Y2Counter + 1
                        Next i
                    Else
                        'else put Y values into the individual series
                        For i = 1 To NumPumpCurvesToDraw

                            ' Once FlowRef is held at the end flow, the condition below stays
                            ' true, so each later step adds that end point again until tempv
                            ' passes endv times the pump count.
                            If tempv <= endv * NumPumpCurvesToDraw Then
                                If FlowRef(i) <= Xvals(i) Then
                                    tempx = FlowRef(i)
                                    tempy = TempArray(i)
                                    XLoc(i) = FlowRef(i)
                                    YLoc(i) = TempArray(i)

                                    ' Here ComCurves(i - 1) and IndPumpCurves(i - 1) map directly
                                    ' to pump i.
                                    FORMGraph.GraphSeriesAddPoint(ComCurves.Item(i - 1), tempx, tempy, True)
                                    AORPORProc.ProcessPoints(JctIndex(i), ComCurves.Item(i - 1), PumpSpeed, False)

                                    If ShowCorrectedCurves = True Then
                                        tempyCorrected = TempStationPipingdPVals(i)
                                        FORMGraph.GraphSeriesAddPoint(IndPumpCurves.Item(i - 1), tempx, tempyCorrected, True)
                                    End If

                                Else

                                    tempx = XLoc(i)
                                    tempy = YLoc(i)

                                End If
                            Else
                                tempx = XLoc(i)
                                tempy = YLoc(i)
                            End If
                        Next i
                        ' In this branch Y2Counter is increased once for each point and is not
                        ' used as a series index.
                        Y2Counter = Y2Counter + 1
                    End If

                Next ii

                'only show pumps not total system or sum
                SeriesNum = 1
                ' SeriesNum counts from 1 in step with the ComCurves order, so it indexes the
                ' 1-based pump arrays; series with no points or without ShowOriginal are skipped
                ' and not returned.
                If ShowOriginalCurves = True Then
                    For Each Series1 In ComCurves
                        If Series1.Points.Count > 0 And ShowOriginal(SeriesNum) = True Then
                            Select Case PumpSpeed
                                Case Graph.AORPORProcessor.PumpSpeedEnum.FullSpeed
                                    ' Legend format is number, correction, speed case and percent.
                                    ' Example: junction 12 at speed 0.85 gives
                                    ' "12:Uncorrected:A:85%".
                                    Series1.LegendText = (JctObj(JctIndex(SeriesNum)).Number.ToString) & ":Uncorrected:FULL:100%"
                                    AddToList = True
                                Case Graph.AORPORProcessor.PumpSpeedEnum.MinSpeed
                                    Series1.LegendText = (JctObj(JctIndex(SeriesNum)).Number.ToString) & ":Uncorrected:Min:" & (JctObj(JctIndex(SeriesNum)).JPump.MinPumpSpeed * 100) & "%"
                                    AddToList = True
                                Case Else
                                    If pumpspeed2(SeriesNum) <> 1 Then
                                        Series1.LegendText = (JctObj(JctIndex(SeriesNum)).Number.ToString) & ":Uncorrected:A:" & (pumpspeed2(SeriesNum) * 100) & "%"
                                        AddToList = True
                                    Else
                                        Series1.LegendText = (JctObj(JctIndex(SeriesNum)).Number.ToString) & ":Uncorrected:A:100%"
                                        AddToList = True
                                    End If
                            End Select
                            ' With EnableMisaVoFeatures on and identical pumps, only the one-pump
                            ' curve goes into the returned list.
                            If EnableMisaVoFeatures = True Then
                                If SeriesNum > 1 And MultiPumpCurve = True Then
                                    AddToList = False
                                End If
                            Else
                                ' For identical pumps at the current speed, a 100% curve is
                                ' labelled by the number of pumps operating, for example "Pump
                                ' Curve (2 Operating)".
                                If MultiPumpCurve = True And PumpSpeed = Graph.AORPORProcessor.PumpSpeedEnum.None Then
                                    If pumpspeed2(SeriesNum) <> 1 Then
                                        Series1.LegendText = (JctObj(JctIndex(SeriesNum)).Number.ToString) & ":Uncorrected:A:" & (pumpspeed2(SeriesNum) * 100) & "%"
                                    Else
                                        Series1.LegendText = "Pump Curve (" & (SeriesNum).ToString & " Operating)"
                                    End If
                                End If
                            End If
                            If AddToList = True Then
                                IndividualCurveList.Add(Series1)
                            End If
                        End If
                        SeriesNum = SeriesNum + 1
                    Next
                End If

                SeriesNum = 1
                If ShowCorrectedCurves = True Then
                    For Each Series2 In IndPumpCurves
                        ' Corrected series are always added once they have points and
                        ' ShowCorrected is set; ShowCorrected is set only in the current-speed
                        ' case.
                        If Series2.Points.Count > 0 And ShowCorrected(SeriesNum) = True Then
                            Select Case PumpSpeed
                                Case Graph.AORPORProcessor.PumpSpeedEnum.FullSpeed
                                    Series2.LegendText = (JctObj(JctIndex(SeriesNum)).Number.ToString) & ":Corrected:Full:100%"
                                Case Graph.AORPORProcessor.PumpSpeedEnum.MinSpeed
                                    Series2.LegendText = (JctObj(JctIndex(SeriesNum)).Number.ToString) & ":Corrected:Min:" & (JctObj(JctIndex(SeriesNum)).JPump.MinPumpSpeed * 100) & "%"
                                Case Else
                                    If pumpspeed2(SeriesNum) <> 1 Then
                                        Series2.LegendText = (JctObj(JctIndex(SeriesNum)).Number.ToString) & ":Corrected:A:" & (pumpspeed2(SeriesNum) * 100) & "%"
                                    Else
                                        ' A corrected curve at 100% current speed gets a question
                                        ' mark in place of the percent.
                                        Series2.LegendText = (JctObj(JctIndex(SeriesNum)).Number.ToString) & ":Corrected:A:?"
                                    End If
                            End Select
                            IndividualCurveList.Add(Series2)
                        End If
                        SeriesNum = SeriesNum + 1
                    Next
                End If

                ' Called once per pump after all points have been processed, matching the AddPump
                ' calls made before the loop.
                For i = 1 To NumPumpCurvesToDraw
                    AORPORProc.FinalizePoints(JctIndex(i), PumpSpeed, False)
                Next

            End With
        End If

        ' Clears the form-level composite curve data after each draw.
        CompositePumpCurveData = Nothing

        Call Graph.FormGraphCancel.DisplayStatus("", True)

        Return IndividualCurveList
overload1Error:
        Call Graph.FormGraphCancel.DisplayStatus("", True)
        ErrorFlag = True
        Return IndividualCurveList

ErrorTrap:
        ErrorFlag = True
        Call MsgBoxtoErrorMsg(Err.Description, MsgBoxStyle.Exclamation, AFTAppName)
        Resume overload1Error
    End Function

    Friend Function DrawMultiplePumpSystemCurveOnlyEfficiency(ByRef ErrorFlag As Boolean) As List(Of Series)
        Dim IndividualCurveList As New List(Of Series)
        Return IndividualCurveList
    End Function

    'This code updates flow data in the listbox that can be used for PvS, and FvT curves
    Private Sub UpdateSystemJctFlowData()
        Dim JIndex As Integer
        Dim TempFlow As Single
        Dim UnitSystemUnits As String
        Dim JctOutputDataDP() As Double


        ' The output array is indexed by junction index, so it is sized to MaxJctIndex and reused
        ' for every junction.
        ReDim JctOutputDataDP(MaxJctIndex)

        ' SystemJctData is indexed from 1 to NumSystemJcts, and each entry's number is mapped to a
        ' junction index through its tag.
        For i = 1 To NumSystemJcts

            JIndex = JctIndexFromTag(CInt(SystemJctData(i).Number))

            ' The combo text is used only when an item is selected; otherwise the fifth
            ' preferred-units entry is used. The result is the same for every junction.
            If cmb_SystemXUnits.SelectedIndex >= 0 Then
                UnitSystemUnits = cmb_SystemXUnits.Text
            Else
                UnitSystemUnits = COMPDATA.ParameterData.PreferredUnits(5)
            End If
            Call SolveMod.GetJctOutputVars(JctOutputDataDP, 29, UnitSystemUnits, JIndex, True, -1, False, 3) 'flows
            ' GetJctOutputVars fills the array, and only the entry for this junction is read.
            TempFlow = JctOutputDataDP(JIndex)
            SystemJctData(i).Flow = FormattedNumber(TempFlow, TempFlow, TempFlow, 6)
            SystemJctData(i).FlowUnits = UnitSystemUnits

            ' Example list text: "12  J12  (350.5 gal/min)", with two spaces between fields and
            ' the flow and units in parentheses.
            SystemJctData(i).ListString = SystemJctData(i).Number & "  " & SystemJctData(i).JctName _
                   & "  (" & SystemJctData(i).Flow & " " & SystemJctData(i).FlowUnits & ")"

        Next
    End Sub


End Class
