Imports DevExpress.XtraCharts

Partial Friend Class GraphDataForm
    Inherits System.Windows.Forms.Form

    Private Sub DrawSystemCurve(ByRef ErrorFlag As Boolean)
        Dim Incr As Integer
        Dim SysCurveFlow As Single
        Dim SysCurvePressure As Single

        Dim I As Integer
        Dim Y(MaxJctIndex) As Double
        Dim JctXval As Single
        Dim JctYval As Single
        Dim V10 As Single, Vinf As Single
        Dim Q10 As Single
        Dim Qinf As Single
        Dim LowLimit As Single, HighLimit As Single
        Dim ConvTol As Single, Err2 As Single
        Dim VJctSaved As Single
        Dim QJctSaved As Single
        Dim StillLooking As Boolean
        Dim Err1 As Double
        Dim ErrLimit As Double
        Dim RelaxationSaved As Single
        Dim LeafVsJctSaved As Integer
        Dim PlotPt As Integer
        Dim XUnits As String
        Dim YUnits As String
        Dim XScale As Single
        Dim YScale As Single
        Dim FlowType As Integer
        Dim I2 As Integer
        Dim J As Integer
        Dim Slope As Single
        Dim PlotCount As Integer
        Dim WorkString As String
        Dim StatusPrefix As String, PressUnits As String
        Dim WorkInt1 As Integer
        Dim WorkInt1252 As Integer
        Dim WorkSng1 As Single
        Dim WorkSng2 As Single
        Dim ZeroPressInc As Single
        Dim K As Integer, SetVarbCode As Integer
        Dim FirstStateLowRelative As Boolean
        Dim JctSaved As CJctCommon
        Dim VHighTemp As Single, VLowTemp As Single, Vtemp As Single
        Dim PlotVtemp As Single
        Dim I1252 As Integer
        Dim SystemJctNumber As Integer
        Dim SystemJunctionNumber As Integer
        Dim TempDotStep As Single
        Dim VinfTemp As Single, V10temp As Single
        Dim V10Next As Single, V10Next1 As Single
        Dim AtLimit As Boolean

        Dim Message As String = ""

        'Error check
        If String.IsNullOrEmpty(cmb_SystemDataPoints.Text) Then
            Message = "Please specify number of data points."
        ElseIf String.IsNullOrEmpty(txt_SystemFlowStart.Text) Then
            Message = "Please specify starting flow rate."
        ElseIf String.IsNullOrEmpty(txt_SystemFlowEnd.Text) Then
            Message = "Please specify ending flow rate."
        ElseIf CSingle(txt_SystemFlowStart.Text, False, False) >= CSingle(txt_SystemFlowEnd.Text, False, False) Then
            Message = "Ending flow must be greater than starting flow."
        ElseIf cmb_SystemJunctions.SelectedIndex = -1 Then
            Message = "No junction selected. Cannot create graph."
        End If

        If Not String.IsNullOrEmpty(Message) Then
            ErrorFlag = True
            MsgBoxtoErrorMsg(Message, MsgBoxStyle.Information, AFTAppName)
            ' Validation returns before the relaxation or junction data change, so nothing needs
            ' restoring and ExitLoc is skipped.
            Exit Sub
        End If

        ' The saved value is put back at ExitLoc, so the 0.05 cap applies only while the curve is
        ' generated.
        RelaxationSaved = COMPDATA.SolutionData.FlowRelaxation
        If COMPDATA.SolutionData.FlowRelaxation > 0.05 Then COMPDATA.SolutionData.FlowRelaxation = 0.05F
        Dim Workstring2 As String

        ' This iteration cap is shared by the bounding and refinement loops of each pass.
        SetVarbCode = 10000

        ConvTol = 0.001F
        ' These sentinels mark a bound not yet found. Tests compare against 0.99999 times these
        ' values, so a Single that is not exactly 1E+30 still counts as unset.
        LowLimit = -1.0E+30!
        HighLimit = 1.0E+30!
        ' This is the relative flow error that ends bounding early, treating the trial as an exact
        ' hit.
        ErrLimit = 0.0001

        Incr = 0


        SystemCurveValveStateChangesAllowed = CommonControls.IsCheckBoxChecked(chk_SystemValveStateChanges)

        ' SystemJunctionNumber is the number shown to the user and used in messages.
        ' SystemJctNumber is the JctObj index derived from it.
        SystemJunctionNumber = CInt(cmb_SystemJunctions.Items(cmb_SystemJunctions.SelectedIndex).Value)
        SystemJctNumber = JctIndexFromTag(CInt(cmb_SystemJunctions.Items(cmb_SystemJunctions.SelectedIndex).Value))

        'Create a junction object that is basically a copy of the junction's flow balance data.
        JctSaved = New CJctCommon
        JctSaved.InitializeJctType(JctObj(SystemJctNumber).JctType)
        JctSaved.ThisIsATempObj = True
        ' This snapshot of the junction is taken before its boundary values are overwritten. It is
        ' copied back at ExitLoc on success, on cancel, and on every path that jumps there.
        JctSaved.CopyMeFrom(JctObj(SystemJctNumber), 5)
        On Error GoTo CatchLoc

        XUnits = cmb_SystemXUnits.Text
        YUnits = cmb_SystemYUnits.Text

        ' FlowType is fixed at 1, so only the FlowRate case below runs.
        FlowType = 1
        FirstStateLowRelative = True

        ' Search method 0 extrapolates each new trial pressure, and method 1 steps by ZeroPressInc
        ' on every pass.
        LeafVsJctSaved = cmb_SystemSearchMethod.SelectedIndex
        WorkInt1 = Math.Abs(JctObj(SystemJctNumber).PipeIndex(1))
        If JctObj(SystemJctNumber).PipeNumber(1) < 0 Then
            WorkInt1252 = SolveMod.varbnumEnum.varbnumFluidForceOutPipeLine1
        Else
            WorkInt1252 = SolveMod.varbnumEnum.varbnumFluidForceInPipeLine1
        End If

        PressUnits = COMPDATA.ParameterData.PreferredUnits(UnitsEnum.pressurg)

        WorkString = UNITS.GetGagePressureUnits(PressUnits)

        'Establish limits on flow and pressure to search
        PlotCount = CInteger(cmb_SystemDataPoints.Text, False) - 1
        WorkSng1 = CSingle(txt_SystemFlowStart.Text, False, False)
        WorkSng2 = CSingle(txt_SystemFlowEnd.Text, False, False)
        TempDotStep = (WorkSng2 - WorkSng1) / PlotCount

        'Set the FlowInStart equal to the first step of the increment - if it is initially equal to zero
        'there is a chance of SingularMatrix error. By setting it above to zero, make sure the lowest limit starts above zero.
        Slope = 1.0!
        ' A start flow of zero becomes one step, and the plot range at 502 uses this value. With 0
        ' to 100 in 11 points, the range then runs from 10 to 100 in steps of 9.
        If WorkSng1 = 0.0! Then WorkSng1 = TempDotStep


        StatusPrefix = "Please wait. Generating system curve. " & vbCrLf
        FormGraphCancel.DisplayStatus(StatusPrefix, True)
        Select Case FlowType
            Case 0                                'Flow read from FlowOut
                I1252 = SolveMod.varbnumEnum.varbnumFlowRateOut
                ' The baseline flow comes from the current solution, before any boundary value
                ' changes.
                SolveMod.GetJctOutputVars(Y, I1252, XUnits, SystemJctNumber, True, -1, False, 3)
                SysCurveFlow = CSng(Y(SystemJctNumber))
            Case 1 'Flow
                I1252 = SolveMod.varbnumEnum.varbnumFlowRate
                SolveMod.GetJctOutputVars(Y, I1252, XUnits, SystemJctNumber, True, -1, False, 3)
                SysCurveFlow = CSng(Y(SystemJctNumber))
        End Select

        ' FlowKnown junctions take the solved pipe pressure as the baseline. The other types take
        ' their own input pressure.
        Select Case JctObj(SystemJctNumber).JctType
            Case JctEnum.FlowKnown
                SolveMod.GetJctOutputVars(Y, WorkInt1252, WorkString, SystemJctNumber, True, -1, False, 3)
                SysCurvePressure = CSng(Y(SystemJctNumber))
            Case JctEnum.Tank
                SysCurvePressure = JctObj(SystemJctNumber).JTank.SurfacePressure
            Case JctEnum.PresKnown
                SysCurvePressure = JctObj(SystemJctNumber).JPresKnown.Pressure
            Case JctEnum.Spray
                SysCurvePressure = JctObj(SystemJctNumber).JSpray.ExitPressure
        End Select

        Select Case JctObj(SystemJctNumber).JctType
            Case JctEnum.FlowKnown
                XScale = UNITS.Convert_from_lbm_s(JctSaved.JFlowKnown.FlowUnits) * UNITS.Convert_To_lbm_s(cmb_SystemXUnits.Text)
        End Select

        ' The step is 5% of the baseline pressure; for example, 200 gives 10. A baseline pressure
        ' of zero, such as a tank at 0 psig, steps by one unit of its pressure units instead.
        ZeroPressInc = CSng(0.05 * Math.Abs(SysCurvePressure))
        If ZeroPressInc = 0.0! Then ZeroPressInc = 1.0!
        Select Case JctObj(SystemJctNumber).JctType
            Case JctEnum.Tank, JctEnum.PresKnown, JctEnum.Spray
                'Adjust the pressure by a small increment - done to get pressure sensitivity w.r.t. flow.
                'At the end of the calculations these incremental adjustments will be reset.
                Select Case JctObj(SystemJctNumber).JctType
                    Case JctEnum.Tank
                        ' One solve at the baseline plus ZeroPressInc shows whether flow rises or
                        ' falls with pressure. The original value is put back from JctSaved at
                        ' ExitLoc.
                        JctObj(SystemJctNumber).JTank.SurfacePressure = SysCurvePressure + ZeroPressInc
                    Case JctEnum.PresKnown
                        JctObj(SystemJctNumber).JPresKnown.Pressure = SysCurvePressure + ZeroPressInc
                    Case JctEnum.Spray
                        JctObj(SystemJctNumber).JSpray.ExitPressure = SysCurvePressure + ZeroPressInc
                End Select

                WorkString2 = "Determining pressure vs. flow slope..."
                FormGraphCancel.DisplayStatus(StatusPrefix & " " & WorkString2, True)
                System.Windows.Forms.Application.DoEvents()
                'Perform system check for cancel results from FormGraph.Cancel object
                If FormGraphCancel.DisplayStatusCancel Then
                    ErrorFlag = True
                    GoTo ExitLoc
                End If

                RunSolver(runsolverEnum.runsolverGraph, ErrorFlag, WorkString2)
                If ErrorFlag Then GoTo ExitLoc

                Select Case JctObj(SystemJctNumber).JctType
                    Case JctEnum.Tank, JctEnum.PresKnown, JctEnum.Spray
                        SolveMod.GetJctOutputVars(Y, I1252, XUnits, SystemJctNumber, True, -1, False, 3)
                        PlotVtemp = CSng(Y(SystemJctNumber))
                        ' A flow at or above the baseline flow after the pressure rise means flow
                        ' rises with pressure.
                        If PlotVtemp >= SysCurveFlow Then
                            FirstStateLowRelative = True
                            'Found out that if the flow increases with increasing pressure, as in the case of a Tank or Spray junction,
                            'The control valve will start in the low state. However, An assigned pressure junction's flow decreases
                            'with increasing pressure, then therefore the control valve will start in the high state.
                        Else
                            FirstStateLowRelative = False
                        End If
                End Select

                'Use a first loop to determine first state of the flow control valve (low state or high state). Do this for the 
                'low flow point first, and then again for the high flow point. The reason for bounding the low flow case first
                'is that for tank and sprays as you decrease the output pressure in the liquid junction, the flow out also decreases.
                'However, for most other liquid junctions other than tanks and spray junctions, as pressure decreases in a junction
                'the flow out tends to increase. Also, when the solver state changes from closed can't be solved with no active 
                '(drives pressure change at steady state) fluid force at a control valve with closed can't be solved state to the
                'open can be solved state, the flow tends to go to a local maximum flow value. Increase the pressure beyond the 
                'point of the local maximum, and the solution reaches an open can't be solved state. When bounding the low flow
                'case, this can help the bounding routine work more smoothly.
                'For tank and spray junctions as the pressure input to the tank and spray junction increase, the flow out also
                'increases. The pressure set point that drives the flow to the low flow point of the flow control valve drives
                'the pressure in the junction higher. Driving the flow all the way to max flow can help the bounding routine work
                'more smoothly. However, an assigned pressure junction's flow cannot be pressure driven much below the min feasible
                'flow at the control valve, since as the pressure is dropped to lower than the min feasible flow achievable with
                'the controlling closed can't be solved flow control valve, the flow drives to a higher local maximum value. More input
                'pressure can help drive the assigned pressure junction's flow to the high flow side of the flow control valve.
                For PlotPt = 1 To 2
                    ' Pass 1 finds the pressure that gives the start flow WorkSng1, and pass 2 the
                    ' pressure for the end flow WorkSng2. Each pass restarts from the baseline
                    ' flow and pressure.
                    Incr = 0
                    Err2 = 1.0F
                    PlotVtemp = SysCurveFlow
                    Vtemp = SysCurvePressure

                    Select Case PlotPt
                        Case 1
                            VinfTemp = WorkSng1
                        Case 2
                            VinfTemp = WorkSng2
                    End Select

                    ' V10 and Q10 always hold the upper pressure bound and its flow, and Vinf and
                    ' Qinf hold the lower bound. The baseline pressure becomes the upper bound
                    ' when reaching the target needs a lower pressure. That is the case when flow
                    ' rises with pressure and the baseline flow is at or above the target, or when
                    ' flow falls with pressure and the baseline flow is below it. The side not yet
                    ' known is set to the 1E+30 sentinel.
                    If (PlotVtemp >= VinfTemp And FirstStateLowRelative) Or
                                                     (PlotVtemp < VinfTemp And Not FirstStateLowRelative) Then
                        Q10 = SysCurveFlow
                        V10 = SysCurvePressure
                        Qinf = LowLimit
                        Vinf = LowLimit
                    Else
                        Qinf = SysCurveFlow
                        Vinf = SysCurvePressure
                        Q10 = HighLimit
                        V10 = HighLimit
                    End If

                    Err1 = 1.0R

                    ' Bounding continues until both sides hold real pressures, the flow is within
                    ' ErrLimit of the target, or SetVarbCode iterations have passed.
                    Do Until (V10 < 0.99999 * HighLimit And Vinf > 0.99999 * LowLimit) Or Err1 < ErrLimit Or Incr > SetVarbCode

                        Incr = Incr + 1
                        'setup pressure perturbations(Vtemp) for bounding
                        If Incr = 1 Or LeafVsJctSaved = 1 Then
                            If FirstStateLowRelative Then
                                If Vinf < 0.99999 * LowLimit Then
                                    Vtemp = Vtemp - ZeroPressInc
                                Else
                                    If V10 > 0.99999 * HighLimit Then
                                        Vtemp = Vtemp + ZeroPressInc
                                    End If
                                End If
                            Else
                                If Vinf < 0.99999 * LowLimit Then
                                    Vtemp = Vtemp - ZeroPressInc
                                Else
                                    If V10 > 0.99999 * HighLimit Then
                                        Vtemp = Vtemp + ZeroPressInc
                                    End If
                                End If
                            End If
                        End If

                        Select Case JctObj(SystemJctNumber).JctType
                            Case JctEnum.Tank
                                JctObj(SystemJctNumber).JTank.SurfacePressure = Vtemp
                            Case JctEnum.PresKnown
                                JctObj(SystemJctNumber).JPresKnown.Pressure = Vtemp
                            Case JctEnum.Spray
                                JctObj(SystemJctNumber).JSpray.ExitPressure = Vtemp
                        End Select

                        'Display status of user forced interations on this form
                        Select Case PlotPt
                            Case 1
                                WorkString2 = "Bounding pressure at low flow point, Iteration # = " & ToSTR(Incr)
                            Case 2
                                WorkString2 = "Bounding pressure at high flow point, Iteration # = " & ToSTR(Incr)
                        End Select
                        FormGraphCancel.DisplayStatus(StatusPrefix & " " & WorkString2, True)
                        System.Windows.Forms.Application.DoEvents()
                        'Perform system check for cancel results from FormGraph.Cancel object
                        If FormGraphCancel.DisplayStatusCancel Then
                            ErrorFlag = True
                            GoTo ExitLoc
                        End If

                        RunSolver(runsolverEnum.runsolverGraph, ErrorFlag, WorkString2)
                        If ErrorFlag Then GoTo ExitLoc

                        SolveMod.GetJctOutputVars(Y, I1252, XUnits, SystemJctNumber, True, -1, False, 3)
                        PlotVtemp = CSng(Y(SystemJctNumber))
                        'System curve flow value changes for each perturbation to the assigned pressure.
                        If PlotVtemp <> 0.0! Then
                            ' The error is relative to the solved flow. An exactly zero flow falls
                            ' back to an absolute difference to avoid dividing by zero.
                            Err1 = Math.Abs((PlotVtemp - VinfTemp) / PlotVtemp)
                        Else
                            Err1 = Math.Abs(PlotVtemp - VinfTemp)
                        End If


                        AtLimit = False
                        ' The extrapolation needs two different pressures. Equal flows at
                        ' different pressures mean the flow does not respond to pressure, which
                        ' aborts the curve below.
                        If Vinf < 0.99999 * LowLimit And Vtemp <> V10 Then
                            If PlotVtemp <> Q10 Then
                                JctXval = Interpolate_Y(VinfTemp, PlotVtemp, Q10, Vtemp, V10)
                            Else
                                'If changing pressure does not change the outlet flow, it is feasible, likely,
                                'that the flow has been constrained by a control valve, assigned flow junction
                                'or fan/pump.
                                AtLimit = True
                            End If

                        ElseIf V10 > 0.99999 * HighLimit And Vtemp <> Vinf Then
                            If PlotVtemp <> Qinf Then
                                JctXval = Interpolate_Y(VinfTemp, PlotVtemp, Qinf, Vtemp, Vinf)
                            Else
                                'If changing pressure does not change the outlet flow, it is feasible, likely,
                                'that the flow has been constrained by a control valve, assigned flow junction
                                'or fan/pump.
                                AtLimit = True
                            End If
                        End If
                        'App stops execution if the assigned pressure pertubation does not change the flow.
                        'It's likely that the flow is constrained by a fan/pump, assigned flow or control valve.
                        If AtLimit Then
                            Message = "Pressure perturbation at Junction " & ToSTR(SystemJunctionNumber) _
                                   & " did not change the flow rate. It appears that the flow rate is constrained"
                            Message = Message & " by a compressor/fan, control valve or assigned flow junction." _
                                   & " Therefore a system curve cannot be generated."
                            Message = Message & vbCrLf & vbCrLf & "If your system is flow constrained by a compressor/fan," _
                                               & " you can create the system curve using the Compressor/Fan vs. System Curve tools."

                            ErrorFlag = True
                            MsgBoxtoErrorMsg(Message, MsgBoxStyle.Exclamation, AFTAppName)
                            GoTo ExitLoc
                        End If

                        ' When flow rises with pressure, a flow below target means the pressure
                        ' was too low, so it replaces the lower bound. When flow falls with
                        ' pressure, a flow at or above target means the pressure was too low. Any
                        ' other result replaces the upper bound.
                        If FirstStateLowRelative Then
                            If PlotVtemp < VinfTemp Then
                                Qinf = PlotVtemp
                                Vinf = Vtemp
                            Else
                                Q10 = PlotVtemp
                                V10 = Vtemp
                            End If

                        Else
                            If PlotVtemp >= VinfTemp Then
                                Qinf = PlotVtemp
                                Vinf = Vtemp
                            Else
                                Q10 = PlotVtemp
                                V10 = Vtemp
                            End If
                        End If

                        ' With search method 0, later passes jump to the pressure JctXval computed
                        ' from the latest point and the known bound instead of stepping.
                        If LeafVsJctSaved = 0 Then Vtemp = JctXval
                    Loop

                    If Incr > SetVarbCode Then
                        Select Case PlotPt
                            Case 1
                                Message = "Could not bound low flow case for system curve."
                            Case 2
                                Message = "Could not bound high flow case for system curve."
                        End Select
                        MsgBoxtoErrorMsg(Message, MsgBoxStyle.Exclamation, AFTAppName)
                        GoTo ExitLoc
                    End If

                    ' A bounding pass that already met ErrLimit collapses both bounds onto that
                    ' point.
                    If Err1 < ErrLimit Then
                        Q10 = PlotVtemp
                        Qinf = PlotVtemp
                        V10 = Vtemp
                        Vinf = Vtemp
                    End If

                    Incr = 0
                    Err2 = 1.0!
                    ' This loop refines by interpolating between the two bounds at the target
                    ' flow. Err2 starts at 1, so the loop always solves at least once, even after
                    ' the bounds were collapsed.
                    Do Until Err2 < ConvTol Or Incr > SetVarbCode

                        Incr = Incr + 1

                        VHighTemp = Vtemp
                        Vtemp = Interpolate_Y(VinfTemp, Q10, Qinf, V10, Vinf)
                        ' A guess outside the bracket falls back to Avg_S of the two bounds, which
                        ' keeps the trial pressure between Vinf and V10.
                        If Vtemp > V10 Or Vtemp < Vinf Then Vtemp = Avg_S(V10, Vinf)
                        Select Case JctObj(SystemJctNumber).JctType
                            Case JctEnum.Tank
                                JctObj(SystemJctNumber).JTank.SurfacePressure = Vtemp
                            Case JctEnum.PresKnown
                                JctObj(SystemJctNumber).JPresKnown.Pressure = Vtemp
                            Case JctEnum.Spray
                                JctObj(SystemJctNumber).JSpray.ExitPressure = Vtemp
                        End Select

                        'Display status of user forced interations on this form
                        Select Case PlotPt
                            Case 1
                                WorkString2 = "Iterating for pressure at low flow point, Iteration # = " & ToSTR(Incr)
                            Case 2
                                WorkString2 = "Iterating for pressure at high flow point, Iteration # = " & ToSTR(Incr)
                        End Select
                        FormGraphCancel.DisplayStatus(StatusPrefix & " " & WorkString2, True)
                        System.Windows.Forms.Application.DoEvents()
                        'Perform system check for cancel results from FormGraph.Cancel object
                        If FormGraphCancel.DisplayStatusCancel Then
                            ErrorFlag = True
                            GoTo ExitLoc
                        End If

                        RunSolver(runsolverEnum.runsolverGraph, ErrorFlag, WorkString2)
                        If ErrorFlag Then GoTo ExitLoc

                        SolveMod.GetJctOutputVars(Y, I1252, XUnits, SystemJctNumber, True, -1, False, 3)
                        PlotVtemp = CSng(Y(SystemJctNumber))

                        ' The error is relative to the target flow unless its magnitude is within
                        ' ConvTol, in which case it is absolute, so a target near zero does not
                        ' inflate the error.
                        If Math.Abs(VinfTemp) > ConvTol Then
                            Err2 = Math.Abs((PlotVtemp - VinfTemp) / VinfTemp)
                        Else
                            Err2 = Math.Abs(PlotVtemp - VinfTemp)
                        End If

                        ' If the flow still misses the target but the bounds are already within
                        ' ConvTol of each other relative to V10, that bound width becomes the
                        ' error and the loop ends. Example: V10 = 100 and Vinf = 99.95 give
                        ' 0.0005, below 0.001, so the search stops even if the flow jumps across
                        ' the target between those two pressures.
                        If Err2 > ConvTol Then
                            If V10 <> 0.0! Then
                                If Math.Abs((V10 - Vinf) / V10) < ConvTol Then _
                                                        Err2 = Math.Abs((V10 - Vinf) / V10)
                            End If
                        End If

                        If FirstStateLowRelative Then
                            If PlotVtemp < VinfTemp Then
                                Qinf = PlotVtemp
                                Vinf = Vtemp
                            Else
                                Q10 = PlotVtemp
                                V10 = Vtemp
                            End If
                        Else
                            If PlotVtemp >= VinfTemp Then
                                Qinf = PlotVtemp
                                Vinf = Vtemp
                            Else
                                Q10 = PlotVtemp
                                V10 = Vtemp
                            End If
                        End If
                    Loop

                    If Incr > SetVarbCode Then
                        Select Case PlotPt
                            Case 1
                                Message = "Could not converge on low flow case for system curve."
                            Case 2
                                Message = "Could not converge on high flow case for system curve."
                        End Select
                        MsgBoxtoErrorMsg(Message, MsgBoxStyle.Exclamation, AFTAppName)
                        GoTo ExitLoc
                    End If

                    Select Case PlotPt
                        Case 1                   'low flow case
                            ' V10Next and V10Next1 are the end pressures that the plot loop
                            ' interpolates between.
                            V10Next = Vtemp
                            'reset output variables to original values. If this command is not tuned off,
                            'graphing variables for components such as pumps on speed curve junctions, Y axis
                            'values of flow and NPSH available change.
                            COMPDATA.ScenarioMgr.UnarchiveOutput(1, False)
                        Case 2                   'high flow case
                            V10Next1 = Vtemp
                    End Select
                Next PlotPt

            ' FlowKnown junctions need no pressure search. Their flow is set directly, in the X
            ' axis units, at 506.
            Case JctEnum.FlowKnown
                JctObj(SystemJctNumber).JFlowKnown.FlowType = FlowType
                JctObj(SystemJctNumber).JFlowKnown.FlowUnits = XUnits
        End Select

        'Generate curve data
        Dim SeriesPlot As Series = FORMGraph.GraphSeriesSwiftNew()        ' add an initial plot series for this junction
        ' Tank, PresKnown and Spray junctions get a pressure spaced linearly between V10Next and
        ' V10Next1; for example, 5 points from 50 to 90 give 50, 60, 70, 80 and 90. FlowKnown
        ' junctions get the flow directly.
        For I1 = 1 To PlotCount + 1
            JctXval = ((I1 - 1) / PlotCount * (WorkSng2 - WorkSng1)) + WorkSng1    'Get the ref. flow or generalized flow
            SysCurvePressure = ((I1 - 1) / PlotCount * (V10Next1 - V10Next)) + V10Next
            Select Case JctObj(SystemJctNumber).JctType
                Case JctEnum.FlowKnown
                    JctObj(SystemJctNumber).JFlowKnown.Flow = JctXval
                Case JctEnum.Tank
                    JctObj(SystemJctNumber).JTank.SurfacePressure = SysCurvePressure
                Case JctEnum.PresKnown
                    JctObj(SystemJctNumber).JPresKnown.Pressure = SysCurvePressure
                Case JctEnum.Spray
                    JctObj(SystemJctNumber).JSpray.ExitPressure = SysCurvePressure
            End Select

            'Display status of user forced interations on this form
            WorkString2 = " System Curve, Plot Point # = " & ToSTR(I1)
            FormGraphCancel.DisplayStatus(StatusPrefix & " Point " _
                                               & ToSTR(I1) & " of " & ToSTR(PlotCount + 1) _
                                               & ", Flow = " & ToSTR(JctXval) & " " & cmb_SystemXUnits.Text & " .", True)
            System.Windows.Forms.Application.DoEvents()
            'Perform system check for cancel results from FormGraph.Cancel object
            If FormGraphCancel.DisplayStatusCancel Then
                ErrorFlag = True
                GoTo ExitLoc
            End If

            RunSolver(runsolverEnum.runsolverGraph, ErrorFlag, WorkString2)
            If ErrorFlag Then GoTo ExitLoc

            SolveMod.GetJctOutputVars(Y, WorkInt1252, WorkString, SystemJctNumber, True, -1, False, 3)
            JctYval = CSng(Y(SystemJctNumber))
            JctYval = Slope * JctYval
            Select Case JctObj(SystemJctNumber).JctType
                Case JctEnum.Tank, JctEnum.PresKnown, JctEnum.Spray
                    SolveMod.GetJctOutputVars(Y, I1252, XUnits, SystemJctNumber, True, -1, False, 3)
                    ' The plotted X value is the solved flow, not the requested one, so points
                    ' need not be evenly spaced in flow.
                    JctXval = CSng(Y(SystemJctNumber))
            End Select

            With FORMGraph
                .GraphSeriesAddPoint(SeriesPlot, JctXval, JctYval, True)
            End With
        Next I1
        ' This is reached only after every point has solved. Cancels and errors jump past it, so a
        ' partial series is not added to the chart here.
        FORMGraph.GRA_Data.Series.Add(SeriesPlot)
        SetDefaultLegend(ErrorFlag)
        SetDefaultLabels()
        SolveMod.SortOutputByTag()
' Every exit after validation passes through here to restore the junction, the results and the
' relaxation.
ExitLoc:
        On Error GoTo 0
        StatusPrefix = "Please wait for data to be reset. "

        FormGraphCancel.DisplayStatus("", True)

        JctObj(SystemJctNumber).CopyMeFrom(JctSaved, 5)
        JctSaved = Nothing

        SolveMod.SortOutputByTag()
        ' Output is unarchived before it is saved as the initial guess, so the next solve starts
        ' from those results rather than from the last curve point.
        COMPDATA.ScenarioMgr.UnarchiveOutput(1, False)
        SolveMod.SaveResultsAsInitialGuess(True)
        COMPDATA.SolutionData.FlowRelaxation = RelaxationSaved
        Exit Sub
CatchLoc:
        ErrorFlag = True
        MsgBoxtoErrorMsg(Err.Description, MsgBoxStyle.Exclamation, AFTAppName)
        Resume ExitLoc
    End Sub

    ''' <summary>
    ''' Each entry has any trailing text from its last " (" onward removed; for example, "Outlet
    ''' (J3)" is listed as "Outlet". The item value is the junction number, which DrawSystemCurve
    ''' turns back into an index.
    ''' </summary>
    Private Sub Load_SystemJctsIntoList()
        Dim JctCounter As Integer, Name As String

        With cmb_SystemJunctions
            .BindStart()
            For JctCounter = 1 To NumSystemJcts
                If SystemJctData(JctCounter).ListString.Contains(" (") Then
                    Name = SystemJctData(JctCounter).ListString.Substring(0, SystemJctData(JctCounter).ListString.LastIndexOf(" ("))
                Else
                    Name = SystemJctData(JctCounter).ListString
                End If

                .AFTListAdd(Name, SystemJctData(JctCounter).Number)
            Next JctCounter
            .BindEnd()
        End With

    End Sub


    ''' <summary>
    ''' Returns True when any listed junction whose number resolves to an index above 0 differs in
    ''' type from JctObj(JctIndex). Numbers that do not resolve are skipped, and an empty list
    ''' returns False.
    ''' </summary>
    Private Function ListHasDifferentJctType(ByRef List1 As AFTListBox, ByRef JctIndex As Integer) As Boolean
        Dim I As Integer
        Dim JctNumber As Integer
        Dim TempJctIndex As Integer
        Dim ThisJctType As Integer

        ListHasDifferentJctType = False
        ThisJctType = JctObj(JctIndex).JctType

        With List1
            For I = 0 To .Items.Count - 1
                JctNumber = CInt(List1.Items(I).Value)
                TempJctIndex = JctIndexFromTag(JctNumber)
                If TempJctIndex > 0 Then
                    If JctObj(TempJctIndex).JctType <> ThisJctType Then
                        ListHasDifferentJctType = True
                        Exit For
                    End If
                End If
            Next I
        End With
    End Function

    ''' <summary>
    ''' Lists junctions with exactly one pipe, of type Tank, PresKnown, FlowKnown or Spray, and with
    ''' no JctClosedBy value. They are stored in ascending number order starting at index 1.
    ''' </summary>
    Private Sub SetupSystemJctData()
        Dim SortJctData() As Integer
        Dim SortNumSourceJcts As Integer
        Dim SortJctNumber As Integer
        Dim SortJctIndex As Integer
        Dim SortJctCounter As Integer

        ReDim SortJctData(MaxJctIndex)
        ReDim SystemJctData(MaxJctIndex)
        NumSystemJcts = 0
        For SortJctNumber = 1 To MaxJctIndex
            With JctObj(SortJctNumber)
                If .NumberOfPipes = 1 Then
                    Select Case .JctType
                        Case JctEnum.Tank, JctEnum.PresKnown, JctEnum.FlowKnown, JctEnum.Spray
                        Case Else
                            GoTo GetMoreSystemJct   'junction is not a pressure known, tank, flow known, or a sprayer junction
                    End Select

                    If String.IsNullOrEmpty(.JctClosedBy) Then
                        'Only list SystemJcts list with open-ended junctions - exclude closed ended junctions
                        NumSystemJcts = NumSystemJcts + 1
                        SortJctData(NumSystemJcts) = .Number
                    End If
                End If
            End With
GetMoreSystemJct:
        Next SortJctNumber
        ' When none are found, SystemJctData stays as freshly sized empty entries and the flow
        ' data is not updated.
        If (NumSystemJcts = 0) Then Exit Sub

        ' Trims the array to the count found before sorting.
        ReDim Preserve SortJctData(NumSystemJcts)

        Call Sort_Integer_Array(SortJctData, NumSystemJcts)
        For SortJctCounter = 1 To NumSystemJcts
            SortJctIndex = JctIndexFromTag(SortJctData(SortJctCounter))

            With JctObj(SortJctIndex)
                SystemJctData(SortJctCounter).Number = ToSTR(SortJctData(SortJctCounter))
                SystemJctData(SortJctCounter).JctName = .Name
            End With
        Next SortJctCounter

        ' An exception here is discarded, and the numbers and names already filled in stay.
        Try
            UpdateSystemJctFlowData()
        Catch TempException As Exception
        End Try
    End Sub

End Class
