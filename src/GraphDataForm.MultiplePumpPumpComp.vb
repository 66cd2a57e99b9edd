' Builds one composite pump curve from the pumps in PumpCalcList and returns it as a chart series,
' combining the pumps in parallel or in series according to the curve-type combo. Each entry is
' resolved to a junction, and every one must be an impeller pump with a configured curve. For each
' pump the code then works out a density, a speed and unit-conversion factors. For each of the
' user-chosen number of flow points, CompressorDP gives each pump's pressure rise, which can be
' reduced by an interpolated pump station piping loss, and the pumps are merged into one graph
' point. A step-by-step explanation is appended to the shared CurveExplanationString, while
' FORMGraph creates series, adds points and collects error messages.
Option Strict Off
Option Explicit On
Imports DevExpress.XtraCharts
Partial Class GraphDataForm
    Inherits System.Windows.Forms.Form


#Region "Draw A Multiple Pump Station System Curve"

    ''' <summary>
    ''' Returns a list holding at most one series: the uncorrected composite when only original
    ''' curves are requested, or the corrected composite when ShowCorrectedCurves is set. It returns
    ''' Nothing when there are no pumps, when none qualify, or when only some qualify; only the last
    ''' case sets ErrorFlag. PumpSpeed only chooses the legend text.
    ''' </summary>
    Friend Function DrawMultiplePumpSystemCurveOnlyPumpComp(ByVal ShowOriginalCurves As Boolean, ByVal ShowCorrectedCurves As Boolean, ByRef ErrorFlag As Boolean, Optional ByVal PumpSpeed As Graph.AORPORProcessor.PumpSpeedEnum = Graph.AORPORProcessor.PumpSpeedEnum.None) As List(Of Series)
        Dim S As Series = Nothing
        Dim CorrectedS As Series = Nothing

        ' QJct is indexed by junction index; GetJctOutputVars fills it for every junction, and it
        ' is reused first for flow and then for pressure.
        Dim QJct(MaxJctIndex) As Double
        Dim QJctPercent(MaxJctIndex, 4) As Single

        Dim PumpCount As Integer
        Dim NumOfSteps As Integer ' Number of steps in the system curve
        Dim WriteString As String

        Dim OutPres() As Single
        Dim OutFlow() As Single

        Dim ReverseFlow As Single
        Dim CorrectedPressure As Single
        Dim TempFlow As Single
        Dim TempPressure As Single

        Dim ActualX() As Single
        Dim ActualY() As Single

        Dim Loop1 As Integer, Loop2 As Integer, StepCount As Integer
        Dim StepX2 As Integer
        Dim JctIndex As Integer

        Dim JctArray() As Integer
        Dim JctCompoListArray() As Integer ' Used to gather the pump station index for each pump

        Dim StepDensity() As Single
        Dim PipeDensity() As Single
        Dim PumpSpeedAdjustment() As Single
        Dim PumpSpeed1() As Single
        Dim PumpPressure() As Single
        Dim PumpFlowPercent() As Single

        Dim ListOfClass As New List(Of Series)
        Dim ShowReverseString As Boolean
        Dim InputIsUnEqualLine As Boolean

        Dim DoDetail As Boolean
        Dim PumpCurveFound As Boolean
        Dim CurveType As Integer
        Dim FlowParameterIndex As Integer
        Dim PresParIndex As Integer
        Dim Xunits As String
        Dim Yunits As String
        Dim TempReal As Double
        Dim TempDouble As Double
        Dim DrawYCoor As Single


        ' With no pumps, the function exits before any explanation text is written and returns
        ' Nothing.
        PumpCount = PumpCalcList.Count
        If PumpCount = 0 Then Exit Function
        ' All per-pump arrays are used from index 1 to PumpCount, matching JctIndex below; element
        ' 0 is never written.
        ReDim ActualX(PumpCount)
        ReDim ActualY(PumpCount)
        ReDim JctArray(PumpCount)
        ReDim StepDensity(PumpCount)
        ReDim OutFlow(PumpCount)
        ReDim OutPres(PumpCount)
        ReDim PumpSpeedAdjustment(PumpCount)
        ReDim PumpSpeed1(PumpCount)
        ReDim PumpPressure(PumpCount)
        ReDim PumpFlowPercent(PumpCount)
        ReDim JctCompoListArray(PumpCount)
        ReDim PipeDensity(PumpCount)

        DoDetail = True

        Dim MenuString As String = ""
        If cmb_PvSGenerationMethod.SelectedIndex = 1 Then ' Method for creating curves with unequal intervals
            InputIsUnEqualLine = True
            ShowReverseString = False
        Else
            InputIsUnEqualLine = False
            ShowReverseString = True
        End If


        If DoDetail Then
            MenuString = "Number of Pumps in Composite Curve = " & CStr(PumpCount)
            CurveExplanationString += ControlChars.Cr + MenuString
            MenuString = ""
        End If

        If cmb_PvSCurveType.SelectedIndex = 1 Then
            CurveType = JUNCTION.PumpRelate.Parallel
            If DoDetail Then MenuString = "Parallel"

        Else
            CurveType = JUNCTION.PumpRelate.Series
            If DoDetail Then MenuString = "Series"

        End If
        If DoDetail Then
            MenuString = "Pump Relationship: " & MenuString
            CurveExplanationString += ControlChars.Cr + MenuString
            MenuString = ""
        End If

        JctIndex = 0
        ' The order of PumpCalcList sets the pump order for every per-pump array, so JctArray(n)
        ' is the junction of the nth listed pump.
        For Each ClassInfo As GraphMultiPump In PumpCalcList
            JctIndex = JctIndex + 1
            JctArray(JctIndex) = JctIndexFromTag(ClassInfo.Tag)

            ' The pump station index is only looked up under the same condition that later applies
            ' the station piping loss, so JctCompoListArray is read only when it was filled.
            If EnableMisaVoFeatures And ShowCorrectedCurves Then
                JctCompoListArray(JctIndex) = GetPumpStationIndex(JctArray(JctIndex))
            End If

            If DoDetail Then
                If String.IsNullOrEmpty(MenuString) Then
                    MenuString = "Pumps included in curve:"
                    CurveExplanationString += ControlChars.Cr + MenuString
                End If
                MenuString = ControlChars.Tab + JctObj(JctArray(JctIndex)).NumberAndName(True, 1, True)
                CurveExplanationString += ControlChars.Cr + MenuString
            End If
        Next

        ' StepCount here counts qualifying pumps: impeller pumps whose CurrentConfig is above
        ' zero. An entry whose junction index resolved to 0 is skipped and so counts as not
        ' qualifying.
        StepCount = 0
        For Loop1 = 1 To PumpCount
            If JctArray(Loop1) = 0 Then Continue For
            If JctObj(JctArray(Loop1)).JPump.PumpType = CJctCommon.PumpTypeEnum.Impeller Then
                If JctObj(JctArray(Loop1)).JPump.CurrentConfig > 0 Then
                    StepCount += 1
                End If
            End If
        Next

        'have not found a pump curve - this will only be true when none of the pump curves were set
        If StepCount = 0 Then
            ' No pump qualifies, so the function leaves without touching ErrorFlag and returns
            ' Nothing.
            Exit Function
        Else
            ' Any shortfall blocks the graph, for example 3 selected but only 2 qualifying. The
            ' list is set to Nothing and control falls past the End If into ExitClean, which sets
            ' ErrorFlag and returns that Nothing.
            If StepCount <> PumpCount Then
                WriteString = "Not all selected pump have pump curves so a graph can not be generated"
                FORMGraph.ErrorMessages.Add(WriteString)
                ListOfClass = Nothing
            Else
                If DoDetail Then
                    MenuString = ""
                End If

                ' When no pump curve exists, nothing is plotted and the empty list is still
                ' returned without an error flag.
                PumpCurveFound = PumpCurveExists()

                Xunits = cmb_PvSXUnits.Text
                Yunits = cmb_PvSYUnits.Text

                FlowParameterIndex = JUNCTION.FlowParameter.LBMSec
                ' Generate pump curve(s)
                PresParIndex = JUNCTION.PressureParameter.PSIDiff

                ' The data-point count includes both ends of the range, so 11 points give 10
                ' intervals.
                NumOfSteps = CInteger(cmb_PvSDataPoints.Text, False) - 1

                For Loop1 = 1 To PumpCount
                    ' CompressorDP uses the static density of the junction's first connected pipe,
                    ' and StepDensity scales it by the system gravity and a fixed factor. Each
                    ' pump is given an even share of the flow, so 4 pumps give 0.25 each.
                    PipeDensity(Loop1) = DensityStaticInPipe(JctObj(JctArray(Loop1)).PipeIndex(1), 2, -1.0E+20)
                    StepDensity(Loop1) = PipeDensity(Loop1) * SystemData.Gravity * 0.0069444438888889
                    PumpSpeed1(Loop1) = GetPumpSpeedLocal(JctArray(Loop1), False)
                    ' Each pump carries the same share, so its flow is the per-pump TempFlow used below.
                    PumpFlowPercent(Loop1) = CSng(1.0 / PumpCount)
                Next

                If DoDetail Then
                    MenuString = "Curves shown as:"
                    MenuString = MenuString + ControlChars.Cr + ControlChars.Tab + JUNCTION.PressureParameterText(PresParIndex, 0, 0, False) + " in " + Yunits + " vs."
                    MenuString = MenuString + ControlChars.Cr + ControlChars.Tab + JUNCTION.FlowParameterText(FlowParameterIndex, 0) + " in " + Xunits
                    CurveExplanationString += ControlChars.Cr + MenuString
                End If

                'Get the flow step amount

                Dim FlowStart As Single
                Dim FlowEnd As Single

                ' For parallel pumps the entered total flow range is split evenly: 0 to 300 with 3
                ' pumps becomes 0 to 100 per pump, and it is multiplied back to the total when
                ' points are added. In series every pump carries the full entered flow.
                Select Case CurveType
                    Case JUNCTION.PumpRelate.Parallel
                        FlowStart = CSingle(txt_PvSFlowStart.Text, False, False) / PumpCount
                        FlowEnd = CSingle(txt_PvSFlowEnd.Text, False, False) / PumpCount
                    Case JUNCTION.PumpRelate.Series
                        FlowStart = CSingle(txt_PvSFlowStart.Text, False, False)
                        FlowEnd = CSingle(txt_PvSFlowEnd.Text, False, False)
                End Select

                Dim FlowStep As Single = (FlowEnd - FlowStart) / NumOfSteps
                ' Example: a range of 0 to 100 with 11 points gives a FlowStep of 10, so the curve
                ' starts at 10. The point formula then spreads 10 to 100 over the 10 intervals, in
                ' steps of 9.
                If FlowStart = 0 And Not EnableMisaVoFeatures Then FlowStart = FlowStep ' Zero flow is kept when pump station piping losses apply


                ' With the flow parameter fixed to LBMSec and the pressure parameter to PSIDiff,
                ' OutFlow becomes the factor from the X-axis unit to lbm/s. That factor feeds
                ' CompressorDP and the piping table. OutPres becomes the factor that scales a
                ' pressure into the Y-axis unit.
                For Loop1 = 1 To PumpCount
                    With JctObj(JctArray(Loop1)).JPump
                        Select Case FlowParameterIndex
                            Case JUNCTION.FlowParameter.CFSec
                                OutFlow(Loop1) = UNITS.Convert_To_CFS(cmb_PvSXUnits.Text) * PipeDensity(Loop1)
                            Case JUNCTION.FlowParameter.LBMSec
                                OutFlow(Loop1) = UNITS.Convert_To_lbm_s(cmb_PvSXUnits.Text)
                        End Select
                        Select Case PresParIndex
                            Case JUNCTION.PressureParameter.FTHead
                                OutPres(Loop1) = UNITS.Convert_From_Feet(cmb_PvSYUnits.Text) / StepDensity(Loop1)
                                PumpSpeedAdjustment(Loop1) = UNITS.Convert_From_Feet(cmb_PvSYUnits.Text)
                            Case JUNCTION.PressureParameter.PSIDiff
                                OutPres(Loop1) = UNITS.ConvertPressure(CSng(1), "", cmb_PvSYUnits.Text, -1)
                                PumpSpeedAdjustment(Loop1) = UNITS.ConvertPressure(CSng(1), "", cmb_PvSYUnits.Text, -1) * StepDensity(Loop1)
                        End Select

                    End With
                Next
                ' This walks the checked items of the list box and advances JctIndex once per
                ' checked item. It relies on the checked entries matching PumpCalcList in count
                ' and order, because JctIndex indexes JctArray.
                If DoDetail Then
                    MenuString = "Operating point for each pump:"
                    JctIndex = 0
                    With chklst_PvSMultiplePumps
                        For Loop1 = 0 To .Items.Count - 1
                            If .GetItemChecked(Loop1) Then
                                JctIndex = JctIndex + 1

                                If DoDetail Then
                                    MenuString += ControlChars.Cr
                                    MenuString = MenuString + ControlChars.Tab + JctObj(JctArray(JctIndex)).NumberAndName(True, 1, True)
                                    Select Case FlowParameterIndex
                                        Case JUNCTION.FlowParameter.CFSec
                                            ' GetJctOutputVars fills QJct for every junction in
                                            ' the X-axis unit, and only this pump's junction entry
                                            ' is read from it.
                                            GetJctOutputVars(QJct, GetVariable.Qcfs, Xunits, 0, True, -1, False, Graph.AORPORProcessor.PumpSpeedEnum.None)
                                        Case JUNCTION.FlowParameter.LBMSec
                                            GetJctOutputVars(QJct, GetVariable.Q, Xunits, 0, True, -1, False, Graph.AORPORProcessor.PumpSpeedEnum.None)
                                    End Select
                                    TempReal = QJct(JctArray(JctIndex))
                                    MenuString = MenuString + ControlChars.Tab + FormattedNumber(TempReal, TempReal, TempReal, -1) + " " + Xunits
                                    Select Case PresParIndex
                                        Case JUNCTION.PressureParameter.PSIDiff
                                            GetJctOutputVars(QJct, GetVariable.NewP, Yunits, 0, True, -1, False, Graph.AORPORProcessor.PumpSpeedEnum.None)
                                        Case JUNCTION.PressureParameter.FTHead
                                            GetJctOutputVars(QJct, GetVariable.NewPHd, Yunits, 0, True, -1, False, Graph.AORPORProcessor.PumpSpeedEnum.None)
                                    End Select
                                    ' The pressure value read back is sign-reversed before it is
                                    ' written into the explanation.
                                    TempDouble = -QJct(JctArray(JctIndex))
                                    MenuString = MenuString + ControlChars.Tab + FormattedNumber(TempDouble, TempDouble, TempDouble, -1) + " " + Yunits
                                    ' The share is shown as a percentage, so 3 pumps show 33.33
                                    ' each.
                                    TempReal = PumpFlowPercent(JctIndex) * 100
                                    MenuString = MenuString + ControlChars.Tab + "Percent of total flow = " + FormattedNumber(TempReal, TempReal, TempReal, -1)
                                End If

                            End If
                        Next
                    End With
                    CurveExplanationString += ControlChars.Cr + MenuString
                    CurveExplanationString += ControlChars.Cr
                End If

                If DoDetail And PumpCurveFound Then
                    CurveExplanationString += ControlChars.Cr
                    MenuString = "PLOTTING PUMP CURVE"
                    CurveExplanationString += ControlChars.Cr + MenuString
                    CurveExplanationString += ControlChars.Cr
                End If
                Dim MaxY As Single = 0.0

                ' Both series are created, but CorrectedS only receives points when
                ' ShowCorrectedCurves is set.
                If PumpCurveFound Then

                    With FORMGraph
                        S = FORMGraph.GraphSeriesSwiftNew()
                        CorrectedS = FORMGraph.GraphSeriesSwiftNew()

                        ' StepX2 runs from 1 to NumOfSteps+1, so the first point lands exactly on
                        ' FlowStart and the last on FlowEnd.
                        For StepX2 = 1 To NumOfSteps + 1
                            ' Generates the x coordinate of the data point being added, which varies with the flow step and the number of steps set by the user
                            TempFlow = (StepX2 - 1) / NumOfSteps * (FlowEnd - FlowStart) + FlowStart
                            TempPressure = 0
                            CorrectedPressure = 0
                            'Get the total pressure of all pumps
                            For Loop2 = 1 To PumpCount
                                ' CompressorDP receives the per-pump flow converted to lbm/s,
                                ' together with the pump's speed and density, and its result is
                                ' scaled into Y units. A negative result is clipped to zero, so a
                                ' pump that is past its curve adds nothing to the sum instead of
                                ' lowering it.
                                PumpPressure(Loop2) = CompressorDP(JctArray(Loop2), TempFlow * OutFlow(Loop2), True, PumpSpeed1(Loop2), False, False, PipeDensity(Loop2)) * OutPres(Loop2)
                                If PumpPressure(Loop2) < 0.0 Then PumpPressure(Loop2) = 0.0
                                TempPressure += PumpPressure(Loop2)

                                If DoDetail Then
                                    ' PumpFlowPercent times PumpCount is 1, so this reports
                                    ' TempFlow itself, the flow through each pump.
                                    TempReal = PumpFlowPercent(Loop2) * PumpCount * TempFlow
                                    MenuString = "Pump " + JctObj(JctArray(Loop2)).NumberAndName(True, 1, True) + ", Flow =" + FormattedNumber(TempReal, TempReal, TempReal, -1) + " " + Xunits
                                    MenuString = MenuString + ", Pressure/Head =" + FormattedNumber(PumpPressure(Loop2), PumpPressure(Loop2), PumpPressure(Loop2), -1) + " " + Yunits
                                    CurveExplanationString += ControlChars.Cr + MenuString
                                End If


                                ' Accounts for the minor losses generated by the header piping of the pump station
                                If EnableMisaVoFeatures And ShowCorrectedCurves Then
                                    ' The loss table belongs to the station found earlier for this
                                    ' pump and is interpolated at the pump's flow in lbm/s. The
                                    ' loss is subtracted after the clipping above, so a corrected
                                    ' pump pressure can fall below zero.
                                    With PumpStationInfo(JctCompoListArray(Loop2)).PumpStationPipingdP
                                        TempDouble = .GetInterpolatedValue(PumpFlowPercent(Loop2) * PumpCount * TempFlow * OutFlow(Loop2), 1, True, False, 0)
                                        PumpPressure(Loop2) = PumpPressure(Loop2) - TempDouble * OutPres(Loop2)
                                        CorrectedPressure += PumpPressure(Loop2)
                                        If DoDetail Then
                                            MenuString = "  Pump Station Piping Loss = " + FormattedNumber(TempDouble, TempDouble, TempDouble, -1) + " psid (" +
                                            FormattedNumber(TempDouble * OutPres(Loop2), TempDouble * OutPres(Loop2), TempDouble * OutPres(Loop2), -1) + " " + Yunits
                                            ' TempReal still holds the per-pump flow set above, so
                                            ' the flow is shown both in lbm/s and in the X-axis
                                            ' unit.
                                            MenuString = MenuString + ") @ " + FormattedNumber(TempReal * OutFlow(Loop2), TempReal * OutFlow(Loop2), TempReal * OutFlow(Loop2), -1) + " lbm/s (" +
                                            FormattedNumber(TempReal, TempReal, TempReal, -1) + " " + Xunits + ")"
                                            CurveExplanationString += ControlChars.Cr + MenuString
                                        End If
                                    End With
                                End If
                            Next
                            ' Parallel example with 3 pumps at 100 each giving 50, 40 and 30: the
                            ' sum of 120 becomes an average of 40, plotted at a total flow of 300.
                            ' In series the sum of 120 is plotted at 100, and CorrectedPressure
                            ' also stays as a sum.
                            Select Case CurveType
                                Case JUNCTION.PumpRelate.Parallel
                                    ' The pressure is averaged over the pumps while the flow is the sum of the pump flows
                                    TempPressure /= PumpCount
                                    ReverseFlow = TempFlow * PumpCount
                                    CorrectedPressure /= PumpCount
                                    If DoDetail Then
                                        TempReal = PumpCount * TempFlow
                                        TempDouble = TempPressure
                                    End If
                                Case JUNCTION.PumpRelate.Series
                                    TempPressure = TempPressure
                                    ReverseFlow = TempFlow
                                    If DoDetail Then
                                        TempReal = TempFlow
                                        TempDouble = TempPressure
                                    End If
                            End Select

                            If DoDetail Then
                                MenuString = "Graphed Data Point #" + CStr(StepX2) + " Composite Pump Flow = " + FormattedNumber(TempReal, TempReal, TempReal, -1)
                                MenuString = MenuString + ControlChars.Cr + "Graphed Data Point #" + CStr(StepX2) + " Composite Pump Pressure/Head = " + FormattedNumber(TempDouble, TempDouble, TempDouble, -1)
                                CurveExplanationString += ControlChars.Cr + MenuString
                                If ShowCorrectedCurves Then
                                    MenuString = "  Corrected Data Point #" + CStr(StepX2) + " Composite Pump Flow = " + FormattedNumber(ReverseFlow, ReverseFlow, ReverseFlow, -1) + " " + Xunits
                                    MenuString = MenuString + ", Pump Pressure/Head = " + FormattedNumber(CorrectedPressure, CorrectedPressure, CorrectedPressure, -1) + " " + Yunits
                                    CurveExplanationString += ControlChars.Cr + MenuString
                                End If
                                CurveExplanationString += ControlChars.Cr
                            End If

                            ' The uncorrected point is always added to S, whichever series is
                            ' returned in the end.
                            DrawYCoor = TempPressure
                            FORMGraph.GraphSeriesAddPoint(S, ReverseFlow, DrawYCoor, True)
                            MaxY = CSng(Maximum(TempPressure, MaxY))
                            If ShowCorrectedCurves Then
                                FORMGraph.GraphSeriesAddPoint(CorrectedS, ReverseFlow, CorrectedPressure, True) ' Add the corrected points to their own series
                            End If
                        Next

                        ' When both flags are set, only the corrected series is returned. A
                        ' FullSpeed request gets a 100% legend, and any other value gets a generic
                        ' label.
                        If ShowOriginalCurves And Not ShowCorrectedCurves Then
                            Select Case PumpSpeed
                                Case Graph.AORPORProcessor.PumpSpeedEnum.FullSpeed
                                    S.LegendText = "Composite:Uncorrected:Full:100%"
                                Case Else
                                    S.LegendText = "Composite:Uncorrected:A:?"
                            End Select
                            ListOfClass.Add(S)
                        End If
                        If ShowCorrectedCurves Then
                            Select Case PumpSpeed
                                Case Graph.AORPORProcessor.PumpSpeedEnum.FullSpeed
                                    CorrectedS.LegendText = "Composite:Corrected:FULL:100%"
                                Case Else
                                    CorrectedS.LegendText = "Composite:Corrected:A:"
                            End Select
                            ListOfClass.Add(CorrectedS)
                        End If
                    End With
                End If 'PumpCurveFound

                ' The cancel form's status line is cleared before the list is returned on the
                ' normal path.
                WriteString = ""
                Graph.FormGraphCancel.DisplayStatus(WriteString, True)
                Graph.FormGraphCancel.DisplayStatus("", True)
                Return ListOfClass
            End If

        End If

' This point is reached by falling out of the mismatched-pump branch. It clears the status line,
' sets ErrorFlag and returns Nothing.
ExitClean:
        Graph.FormGraphCancel.DisplayStatus("", True)
        ErrorFlag = True
        Return ListOfClass


' Reports Err.Description through MsgBoxtoErrorMsg, sets ErrorFlag, and resumes at ExitClean so
' that the status line is cleared.
ErrorTrap:
        ErrorFlag = True
        MsgBoxtoErrorMsg(Err.Description, MsgBoxStyle.Exclamation, AFTAppName)
        Resume ExitClean
    End Function

#End Region

End Class
