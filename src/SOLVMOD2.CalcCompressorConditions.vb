Partial Module SOLVMOD2


    Friend Sub CheckFlowGroupsForPressures()

        ' In EXE mode, run-time errors in this routine are skipped and the loop continues.
        If EXE_Mode Then On Error Resume Next
        Dim JctLoop, Leg As Integer
        Dim Ok As Boolean
        Dim LegMap() As Integer

        'Checks to see if any outflow span can find an inflow span up stream.

        For JctLoop = 1 To MaxJctIndex

            Leg = 0
            ' Only flow splits (first leg) and PSV or FCV valves (second leg) are checked. PRVs
            ' leave Leg at 0 and are skipped.
            Select Case JctObj(JctLoop).JctType
                Case CJctCommon.jnctypeEnum.jTypeFlowSplit
                    Leg = JctObj(JctLoop).LegsAtJct(1)
                Case CJctCommon.jnctypeEnum.jTypeControlValve
                    If JctIsPRV(JctLoop) Then
                    ElseIf JctIsPSV(JctLoop) Then
                        Leg = JctObj(JctLoop).LegsAtJct(2)
                    ElseIf JctIsFCV(JctLoop) Then
                        Leg = JctObj(JctLoop).LegsAtJct(2)
                    End If
            End Select
            If Leg > 0 Then
                If SolverLegObj(Leg).FlowGroup <> CLegObject.leggroupEnum.leggroupOutflow Then
                    Leg = 0
                End If
            End If
            If Leg > 0 Then
                ' LegMap is reallocated with zeros for each junction, so no marks carry over
                ' between searches.
                ReDim LegMap(NumSolverLegObjs)
                Ok = FindRefPressureAndSetFlowGroup(LegMap, Leg, JctLoop)
                If Ok Then
                    ' An outflow leg whose search finds an upstream reference is returned to the
                    ' inflow group.
                    If SolverLegObj(Leg).FlowGroup = CLegObject.leggroupEnum.leggroupOutflow Then
                        SolverLegObj(Leg).FlowGroup = CLegObject.leggroupEnum.leggroupInflow
                    End If
                End If
            End If

        Next JctLoop

    End Sub

    Friend Sub ArchiveLegData(ByRef LegIndex As Integer, ByVal LocalSB As System.Text.StringBuilder)
        Dim LegDum As CLegObject

        ' An out-of-range index returns without clearing LocalSB, so the builder keeps its
        ' previous contents.
        If LegIndex < 1 Or LegIndex > NumSolverLegObjs Then
            Exit Sub
        End If

        LocalSB.Clear()

        LegDum = SolverLegObj(LegIndex)

        ' There are four comma-separated fields in a fixed order: flow, resistance, choke status,
        ' choke resistance.
        LocalSB.Append(CDecimalWrite(LegDum.FlowLeg))
        LocalSB.Append("," & CDecimalWrite(LegDum.RLeg))
        LocalSB.Append("," & CDecimalWrite(LegDum.ChokeStatus))
        LocalSB.Append("," & CDecimalWrite(LegDum.RLegChoke))

        LegDum = Nothing

    End Sub

    Private Sub AdjustKnownStaticPo_Jct(ByRef JctIndex As Integer, ByRef Pipe As Integer, ByRef EndPoint As Integer)
        'If junction pressure is a pressure stagnation, then the stagnation pressure calculated in Solver subs mean something different.

        Dim Gamma As Double
        Dim CJ As CJctCommon

        CJ = JctObj(JctIndex)

        Select Case CJ.JctType
            Case CJctCommon.jnctypeEnum.jTypeExit
                If CJ.JPresKnown.Stagnation = 1 Then
                    Gamma = PipeObj(Pipe).OutputGamma(EndPoint)
                    ' Stagnation values come from static values with the isentropic relation. For
                    ' example, gamma = 1.4 and M = 0.5 give a temperature ratio of 1.05 and a
                    ' pressure ratio of about 1.186.
                    CJ.OutputPressureStag = CJ.OutputPressureStatic * (1 + (Gamma - 1) / 2 * PipeObj(Pipe).OutputMachNumber(EndPoint) ^ 2) ^ (Gamma / (Gamma - 1))
                    CJ.OutputTemperatureStag = CJ.OutputTemperatureStatic * (1 + (Gamma - 1) / 2 * PipeObj(Pipe).OutputMachNumber(EndPoint) ^ 2)
                End If
            Case Else
                If JctIsPSV(JctIndex) Then
                    If CJ.JControlValve.Stagnation = 1 Then
                        Gamma = PipeObj(Pipe).OutputGamma(EndPoint)
                        ' For a PSV, the set pressure stands in as the static pressure at the pipe
                        ' end.
                        CJ.OutputPressureStag = CJ.JControlValve.PrSet * (1 + (Gamma - 1) / 2 * PipeObj(Pipe).OutputMachNumber(EndPoint) ^ 2) ^ (Gamma / (Gamma - 1))
                    End If
                ElseIf JctIsControlSuctionPressurePump(JctIndex) Then
                    If CJ.JPump.ControlPressureStagnation = 1 Then
                        Gamma = PipeObj(Pipe).OutputGamma(EndPoint)
                        CJ.OutputPressureStag = CJ.JPump.PumpControlPressure(0) * (1 + (Gamma - 1) / 2 * PipeObj(Pipe).OutputMachNumber(EndPoint) ^ 2) ^ (Gamma / (Gamma - 1))
                    End If
                End If
        End Select


        CJ = Nothing

    End Sub

    Private Sub CalcCompressorConditions(ByVal jct As Integer, ByVal Pipe As Integer,
                       ByVal mdot1 As Double, ByRef Po1 As Double, ByRef To1 As Double, ByRef Ho1 As Double, ByRef P1 As Double, ByRef T1 As Double,
                       ByRef M1 As Double, ByRef Z1 As Double, ByRef GAMMA As Double, Optional ByRef UpdateProperties As Boolean = True, Optional ByRef IdealPowerLocal As Double = 0)
        'This calculates conditions inlet and outlet of centrifugal compressors that are flow controllers but not control valves.
        'Supports both pressure and stagnation specs.   Controls require mdot1 > 0 in which case code solves for P1 or Po1.
        Dim outletpipe, inletpipe As Integer
        Dim CompEff As Double
        Dim HoldStatic, DeltaH, HoldStagEnthalpy As Double
        Dim pumpdum As CJctPump
        Dim Po_Known, P1_Known As Boolean

        'find inlet and outlet pipes
        If mdot1 >= 0 Then
            inletpipe = JctObj(jct).PipeIndex(1)
            outletpipe = JctObj(jct).PipeIndex(2)
        Else
            inletpipe = JctObj(jct).PipeIndex(2)
            outletpipe = JctObj(jct).PipeIndex(1)
        End If
        Dim InPipeEndPoint As Integer = FindPipeEndpoint(inletpipe, jct)

        With PipeObj(inletpipe)
            GAMMA = .OutputGamma(InPipeEndPoint)
            'Calculate Static Pressure
            GetPandTStatic(inletpipe, JctObj(jct).OutputPressureStag, JctObj(jct).OutputTemperatureStag, .OutputMachNumber(InPipeEndPoint), GAMMA, .OutputRg(InPipeEndPoint), HoldStatic, HoldStagEnthalpy)
            ' GetPandTStatic is called above only for HoldStatic. Its last output is then replaced
            ' by the pipe-end stagnation enthalpy, which is the reference for DeltaH.
            HoldStagEnthalpy = .OutputEnthalpyStag(InPipeEndPoint)
        End With


        Po_Known = False
        P1_Known = False

        With JctObj(jct).JPump
            ' A controlling suction-pressure pump sets neither flag. It therefore takes the
            ' known-P1 branch below, using the P1 passed in by the caller.
            If .IsControlDischargePressurePump And .IsPumpControlling Then
                If .ControlPressureStagnation = 0 Then
                    Po1 = .PumpControlPressure(0)
                    Po_Known = True
                    Po1 = PressureLimit(Po1)
                Else
                    P1 = .PumpControlPressure(0)
                    P1_Known = True
                    P1 = PressureLimit(P1)
                End If
            ElseIf Not (.IsControlSuctionPressurePump And .IsPumpControlling) Then
                If .Stagnation = 0 Then
                    Po1 = JctObj(jct).OutputPressureStag + CompressorDP(jct, mdot1)
                    Po_Known = True
                    Po1 = PressureLimit(Po1)
                Else
                    P1 = HoldStatic + CompressorDP(jct, mdot1)
                    P1_Known = True
                    P1 = PressureLimit(P1)
                End If
            End If
        End With

        'Define Ho1 and P1
        If Po_Known Then
            CalcProp_Known_Po_PolyCon(inletpipe, outletpipe, jct, mdot1, Po1, To1, Ho1, P1, T1, M1, Z1, GAMMA, 0)
            ' DeltaH comes from the isentropic pass (polytropic constant 0) and is the ideal rise
            ' used for power and efficiency.
            DeltaH = Ho1 - HoldStagEnthalpy
            IdealPowerLocal = DeltaH * mdot1
            Select Case JctObj(jct).JPump.ThermalEffType
                Case 0 'Adiabatic
                    CompEff = 1
                Case 1 'Polytropic
                    CalcProp_Known_Po_PolyCon(inletpipe, outletpipe, jct, mdot1, Po1, To1, Ho1, P1, T1, M1, Z1, GAMMA, JctObj(jct).JPump.PolytropicConstant)
                    ' Efficiency = ideal rise / polytropic rise. For example, 100 / 125 = 0.8.
                    CompEff = DeltaH / (Ho1 - HoldStagEnthalpy)
                Case 2 'Specified efficiency
                    CompEff = JctObj(jct).JPump.EfficiencyDecimal
                    If CompEff <= 0 Then CompEff = 1
                    ' The actual rise is ideal / efficiency. For example, 100 / 0.8 = 125 added to
                    ' the inlet enthalpy.
                    Ho1 = HoldStagEnthalpy + DeltaH / CompEff
                    CalcProp_Known_Ho_Po(Pipe, mdot1, Po1, To1, Ho1, P1, T1, M1, Z1, GAMMA)
            End Select
        Else
            'If mdot1 = 0 with Common mole fraction, then P1 = Po1 and To1 = T1.  That results in error in a Taitel Dukler Mesh pattern
            If mdot1 <> 0 Then
                CalcProp_Known_P_PolyCon(inletpipe, outletpipe, jct, mdot1, Po1, To1, Ho1, P1, T1, M1, Z1, GAMMA, 0)
            Else
                ' With zero flow, stagnation and static conditions are set equal and the
                ' stagnation path is used instead of the known-P path.
                Po1 = P1
                To1 = T1
                CalcProp_Known_Po_PolyCon(inletpipe, outletpipe, jct, mdot1, Po1, To1, Ho1, P1, T1, M1, Z1, GAMMA, 0)
            End If

            DeltaH = Ho1 - HoldStagEnthalpy
            IdealPowerLocal = DeltaH * mdot1
            Select Case JctObj(jct).JPump.ThermalEffType
                Case 0 'Adiabatic
                    CompEff = 1
                Case 1 'Polytropic
                    CalcProp_Known_P_PolyCon(inletpipe, outletpipe, jct, mdot1, Po1, To1, Ho1, P1, T1, M1, Z1, GAMMA, JctObj(jct).JPump.PolytropicConstant)
                    CompEff = DeltaH / (Ho1 - HoldStagEnthalpy)
                Case Else 'Specified efficiency
                    CompEff = JctObj(jct).JPump.EfficiencyDecimal
                    If CompEff <= 0 Then CompEff = 1
                    Ho1 = HoldStagEnthalpy + DeltaH / CompEff
                    CalcProp_Known_Ho_P(Pipe, mdot1, Po1, To1, Ho1, P1, T1, M1, Z1, GAMMA)
            End Select

        End If

        'Occasionally the solver is run marking a pressure as known and reporting some dummy pressures that do not matter.
        If UpdateProperties Then
            pumpdum = JctObj(jct).JPump
            pumpdum.IdealStagEnthalpyRise = DeltaH
            pumpdum.IdealPower = IdealPowerLocal
            pumpdum.EfficiencyDecimal = CompEff
            pumpdum = Nothing
        End If

    End Sub

    Friend Function CalcCompressorDPFromHeadPressure(ByRef JctIndex As Integer,
                                                      ByRef dh As Double) As Double

        'This calculates the pressure rise given a specified amount of head.
        'Used in the Pressure pump fragment of code where head pressure was derived empirically.
        'Note dh is specific to this routine: it is the head pressure

        Dim Gamma, eta, c, Po2, Z2, Rg, Temp, Temp1 As Double
        Dim Machj, StaticPo2, StaticTo2 As Double
        Dim CJ As CJctCommon

        CJ = JctObj(JctIndex)

        If CJ.PipeIndex(1) > 0 Then
            With PipeObj(CJ.PipeIndex(1))
                Po2 = .OutputPressureStag(2)
                Temp = .OutputTemperatureStag(2)
                Machj = .OutputMachNumber(2)
                Z2 = .OutputZ(2)
                Gamma = .OutputGamma(2)
                Rg = .OutputRg(2)
            End With
            GetPandTStatic(JctObj(JctIndex).PipeIndex(1), Po2, Temp, Machj, Gamma, Rg, StaticPo2, StaticTo2)
        End If

        eta = CJ.JPump.EfficiencyDecimal
        If eta <= 0 Then eta = 1
        c = eta * Gamma / (Gamma - 1)
        CJ = Nothing

        ' A negative head with c < 1 drops efficiency from the exponent. With gamma = 1.4, c < 1
        ' only when eta < about 0.286.
        If dh < 0 And c < 1 Then
            c = Gamma / (Gamma - 1)
        End If

        ' This is the inverse of CalcCompressorHead: discharge pressure = StaticPo2 * (dh /
        ' (Z*Rg*T*c*k) + 1)^c. For example, with c = 3.5 and a bracket of 1.219, the rise is about
        ' 1.0 times StaticPo2.
        Temp1 = (dh / (Z2 * Rg * StaticTo2 * c * (25036.849038259825 / G)) + 1) ^ c
        ' A negative base raised to a non-integer c gives NaN. That case and other invalid results
        ' return zero rise instead.
        If IsValidDouble(Temp1) Then
            CalcCompressorDPFromHeadPressure = StaticPo2 * (dh / (Z2 * Rg * StaticTo2 * c * (25036.849038259825 / G)) + 1) ^ c - StaticPo2
        Else
            CalcCompressorDPFromHeadPressure = 0
        End If

    End Function

    Private Function CalcCompressorDPInLeg(ByRef Leg As Integer, ByRef mdot As Double) As Double

        Dim S As CLegObject
        Dim JS As Integer
        Dim Jct As Integer
        Dim DP As Double = 0

        S = SolverLegObj(Leg)

        For JS = 0 To S.NumJcts - 1
            Jct = S.JctIndex(JS)
            If JctObj(Jct).JctType = CJctCommon.jnctypeEnum.jTypePump Then
                If Not (JctIsFlowPump(Jct) Or PumpCtrlState(Jct) >= 4) Then
                    ' Multiplying by Sign(mdot) makes each pump's rise act in the flow direction.
                    ' Flow pumps and pumps with control state 4 or higher add nothing.
                    DP += CompressorDP(Jct, mdot) * Sign(mdot)
                End If
            End If
        Next JS

        S = Nothing

        CalcCompressorDPInLeg = DP

    End Function

    Friend Function CalcCompressorHead(ByRef JctIndex As Integer) As Double

        Dim eta, c, Gamma1, Gamma2, Po2, Po1, To2, To1, Z2, Rg As Double
        Dim Machj2, Machj1, StaticPo2, StaticTo2, StaticPo1, StaticTo1, AvgGamma As Double
        Dim CJ As CJctCommon

        CJ = JctObj(JctIndex)

        If CJ.PipeIndex(1) > 0 Then
            With PipeObj(CJ.PipeIndex(1))
                Po2 = .OutputPressureStag(2)
                To2 = .OutputTemperatureStag(2)
                Machj2 = .OutputMachNumber(2)
                Z2 = .OutputZ(2)
                Gamma2 = .OutputGamma(2)
                Rg = .OutputRg(2)
            End With
            GetPandTStatic(JctObj(JctIndex).PipeIndex(1), Po2, To2, Machj2, Gamma2, Rg, StaticPo2, StaticTo2)
        End If

        If CJ.PipeIndex(2) > 0 Then
            With PipeObj(CJ.PipeIndex(2))
                Po1 = .OutputPressureStag(1)
                To1 = .OutputTemperatureStag(1)
                Machj1 = .OutputMachNumber(1)
                Gamma1 = .OutputGamma(1)
                Rg = .OutputRg(1)
            End With
            GetPandTStatic(JctObj(JctIndex).PipeIndex(2), Po1, To1, Machj1, Gamma1, Rg, StaticPo1, StaticTo1)
        End If

        AvgGamma = Avg_D(Gamma1, Gamma2)

        eta = CJ.JPump.EfficiencyDecimal
        If eta <= 0 Then eta = 1
        ' An efficiency of zero or less is treated as 1, so c is never divided down to zero. For
        ' example, gamma = 1.4 and eta = 1 give c = 3.5.
        c = eta * AvgGamma / (AvgGamma - 1)
        CJ = Nothing

        ' Head = Z*Rg*Ts*c*((Pout/Pin)^(1/c) - 1) scaled by the same factor used in
        ' CalcCompressorDPFromHeadPressure. For example, with c = 3.5 and a pressure ratio of 2:
        ' 2^(1/3.5) - 1 = 0.219.
        CalcCompressorHead = Z2 * Rg * StaticTo2 * c * ((StaticPo1 / StaticPo2) ^ (1 / c) - 1) * 25036.849038259825 / G

    End Function
    Friend Function CalcCompressorIdealPower(ByVal JctIndexIn As Integer,
                                                Optional ByRef UseOperatingFlow As Boolean = True, Optional ByRef mdot1 As Double = 0) As Single
        'This calculates the ideal power in (p*rho)/n ft-lb/sec.  This routine may be called prior to simulation.
        'This routine assumes that if the pump was a control pressure pump, then a PipeIndex(1) and (2) are set

        Dim Pressure1, To1, Ho1, P1, T1, M1, Z1, GAMMA As Double
        Dim CJ1 As CJctPump
        Dim Outpipe, InPipe As Integer
        Dim JunctionIndex As Integer
        Dim LegNo As Integer

        ' The sign of the index is ignored. Index 0 means there is no compressor and gives zero
        ' power.
        JunctionIndex = Math.Abs(JctIndexIn)
        If JunctionIndex = 0 Then
            'This error trap is needed when no compressors are in the network
            Return 0
        End If

        If JctObj(JunctionIndex).JctType <> CJctCommon.jnctypeEnum.jTypePump Then Return 0
        If JctObj(JunctionIndex).SpecialConditionSolver <> 0 Then Return 0  'No actual design conditions exist in this case

        CJ1 = JctObj(JunctionIndex).JPump

        Outpipe = JctObj(JunctionIndex).PipeIndex(2)
        InPipe = JctObj(JunctionIndex).PipeIndex(1)
        If InPipe = 0 Or Outpipe = 0 Then
            'these are error traps needed in special channel set ups
            Return 0
        End If
        If UseOperatingFlow Then
            ' Flow comes from the pipe's leg if it has one, otherwise from the pipe result. With
            ' neither, the power is zero.
            LegNo = PipeObj(InPipe).PipeInWhichLeg
            If LegNo > 0 Then
                mdot1 = SolverLegObj(LegNo).FlowLeg
            ElseIf PipeObj(InPipe).OutputFlowPipe <> 0 Then
                mdot1 = PipeObj(InPipe).OutputFlowPipe
            Else
                Return 0
            End If

        End If


        ' These pump types start from the outlet pipe's inlet pressure. All others start from the
        ' inlet pipe's discharge-end pressure.
        If CJ1.PumpType = CJctPump.PUMPTYPEenum.PumpTypeFixedDP Or CJ1.PumpType = CJctPump.PUMPTYPEenum.PumpTypeFixedVolumeFlow _
            Or CJ1.IsControlFlowPump Or CJ1.IsControlSuctionPressurePump Then
            Pressure1 = PipeObj(Outpipe).OutputPressureStag(1) 'operating pressure at outlet of pump
            If Pressure1 > 0 Then
                ' The function's own return variable is passed ByRef as IdealPowerLocal, so the
                ' ideal power the helper computes becomes the result, narrowed to Single.
                ' UpdateProperties is False, so the pump's stored fields stay unchanged even when
                ' this is called before a simulation.
                CalcFixedFlowCompressorConditions(JunctionIndex, Outpipe, mdot1, Pressure1, To1, Ho1, P1, T1, M1, Z1, GAMMA,
                        False, IdealPowerLocal:=CalcCompressorIdealPower)
            End If

        Else
            'in both the control pressure pump, delta p1 case, the knowns are mdot1 and D1
            Pressure1 = PipeObj(InPipe).OutputPressureStag(2)
            If Pressure1 > 0 Then
                CalcCompressorConditions(JunctionIndex, InPipe, mdot1, Pressure1, To1, Ho1, P1, T1, M1, Z1, GAMMA,
                       False, IdealPowerLocal:=CalcCompressorIdealPower)
            End If

        End If
        CJ1 = Nothing

    End Function

    Friend Function CalcCompressorMassFlowForKnownVolFlow(ByRef JctIndex As Integer) As Double

        Dim Leg As Integer
        Dim Qlast, DVol_Ft3and10psig, Density As Double
        Dim PipeIndex As Integer
        Dim iter, MaxIter As Integer
        Dim tolerance, RelChangeVolFlow As Single

        If JctObj(JctIndex).JctType <> CJctCommon.jnctypeEnum.jTypePump Then Exit Function

        With JctObj(JctIndex)
            'Next we need to get the mass flow into the compressor
            Leg = .LegsAtJct(1)
            ' Closed legs, zero-flow legs and pumps that are not volume-flow types return the
            ' current leg flow unchanged.
            CalcCompressorMassFlowForKnownVolFlow = SolverLegObj(Leg).FlowLeg

            If SolverLegObj(Leg).LegType = CLegObject.legtypeEnum.legtypeClosed _
                Or SolverLegObj(Leg).FlowLeg = 0 Then
                Exit Function
            End If

            tolerance = 0.0001
            MaxIter = 1000
            iter = 0
            RelChangeVolFlow = 1.0 '(Set greater than tolerance to start loop)

            With JctObj(JctIndex)
                If JctIsFlowPump(JctIndex) Or .JPump.PumpType = CJctPump.PUMPTYPEenum.PumpTypeFixedVolumeFlow Then
                    'This is either a flow specified compressor or a pump modeled using a flow controlled compressor
                    'Both cases consider that the specified operating setting outlet = inlet pressure.

                    Do While RelChangeVolFlow >= tolerance And iter <= MaxIter

                        iter = iter + 1
                        Qlast = SolverLegObj(Leg).FlowLeg

                        UpdateLegWithKnownFlow(Leg, 2)

                        'Compute the density in the pipe that leads into the compressor disch leg
                        PipeIndex = .PipeIndex(1)

                        Density = rho(PipeIndex, PipeObj(PipeIndex).OutputPressureStatic(2), PipeObj(PipeIndex).OutputTemperatureStatic(2))

                        DVol_Ft3and10psig = SolverLegObj(Leg).FlowLeg / Density

                        If JctIsFlowPump(JctIndex) Then
                            SolverLegObj(Leg).FlowLeg = Qlast + 0.5 * (Density * .JPump.CompressorDesignFlowVol(GlobalMod.diaChangeEnum.diaSolver) - Qlast)
                        Else
                            SolverLegObj(Leg).FlowLeg = Qlast + 0.5 * (Density * .JPump.CompressorControlFlowVol - Qlast)
                        End If

                        ' Convergence is judged on relative volume-flow error. If the computed
                        ' volume flow is zero, the absolute change in mass flow is used instead.
                        If DVol_Ft3and10psig <> 0 Then
                            RelChangeVolFlow = Math.Abs(DVol_Ft3and10psig - .JPump.CompressorControlFlowVol) / .JPump.CompressorControlFlowVol
                        Else
                            RelChangeVolFlow = Math.Abs(SolverLegObj(Leg).FlowLeg - Qlast)
                        End If
                    Loop
                    ' The error path returns the leg flow read before iterating, although the
                    ' leg's FlowLeg has already been changed by the loop.
                    If iter > MaxIter Then
                        SolverError = SolverErrorEnum.VOL_FLOW_PUMP_ERROR
                        Exit Function
                    End If

                End If

                CalcCompressorMassFlowForKnownVolFlow = SolverLegObj(Leg).FlowLeg
            End With

        End With

    End Function

    Friend Function CalcControlValveMassFlowForKnownVolFlow(ByRef JctIndex As Integer) As Double

        Dim Leg As Integer
        Dim Qlast, DVol_Ft3and10psig, Density As Double
        Dim PipeIndex As Integer
        Dim iter, MaxIter As Integer
        Dim tolerance, RelChangeVolFlow As Single

        If JctObj(JctIndex).JctType <> CJctCommon.jnctypeEnum.jTypeControlValve Then Exit Function

        With JctObj(JctIndex)
            'Next we need to get the mass flow into the valve
            Leg = .LegsAtJct(1)
            CalcControlValveMassFlowForKnownVolFlow = SolverLegObj(Leg).FlowLeg

            If SolverLegObj(Leg).LegType = CLegObject.legtypeEnum.legtypeClosed _
                Or SolverLegObj(Leg).FlowLeg = 0 Then
                Exit Function
            End If

            tolerance = 0.0001
            MaxIter = 1000
            iter = 0
            RelChangeVolFlow = 1.0 '(Set greater than tolerance to start loop)

            With JctObj(JctIndex)
                If .JControlValve.ControlType = 0 Then 'Volume flow control

                    ' This uses the same half-step relaxation and stopping rule as the compressor
                    ' volume-flow loop.
                    Do While RelChangeVolFlow >= tolerance And iter <= MaxIter

                        iter = iter + 1
                        Qlast = SolverLegObj(Leg).FlowLeg

                        UpdateLegWithKnownFlow(Leg, 2)

                        'Compute the density in the pipe that leads into the valve disch leg
                        PipeIndex = .PipeIndex(1)

                        Density = rho(PipeIndex, PipeObj(PipeIndex).OutputPressureStatic(2), PipeObj(PipeIndex).OutputTemperatureStatic(2))

                        DVol_Ft3and10psig = SolverLegObj(Leg).FlowLeg / Density

                        SolverLegObj(Leg).FlowLeg = Qlast + 0.5 * (Density * .JControlValve(GlobalMod.diaChangeEnum.diaSolver) - Qlast)

                        If DVol_Ft3and10psig <> 0 Then
                            RelChangeVolFlow = Math.Abs(DVol_Ft3and10psig - .JControlValve.ControlFlow) / .JControlValve.ControlFlow
                        Else
                            RelChangeVolFlow = Math.Abs(SolverLegObj(Leg).FlowLeg - Qlast)
                        End If
                    Loop
                    ' The error path returns the leg flow read before iterating, while the leg
                    ' itself keeps the last relaxed value.
                    If iter > MaxIter Then
                        SolverError = SolverErrorEnum.VOL_FLOW_CONTROL_VALVE_ERROR
                        Exit Function
                    End If

                End If

                CalcControlValveMassFlowForKnownVolFlow = SolverLegObj(Leg).FlowLeg
            End With

        End With

    End Function

    Friend Function CalcCompressorPolytropicConstant(ByRef JctIndex As Integer) As Double
        'Preferred determination of polytropic constant.  If the junction does not have an inlet or outlet calculated, this function
        '   reverts to setting polytropic constant.  It does not work where the inlet and outlet step is not isentropic,
        '   like isothermal, superssonic nozzle, isenthalpic, or choked.

        Dim inletpipe, outletpipe As Integer
        Dim InletP, InletT As Double
        Dim outletP, OutletT As Double
        Dim n As Single

        If JctObj(JctIndex).JctType <> CJctCommon.jnctypeEnum.jTypePump Then
            Return 1
        End If

        ' A specified polytropic value is returned as stored, without using pipe results.
        If JctObj(JctIndex).JPump.ThermalEffType = CJctPump.TEMPEFFTYPEenum.ThermalSpecifyPoly Then
            Return JctObj(JctIndex).JPump.ThermalPercentage
        End If

        With JctObj(JctIndex)
            inletpipe = .PipeIndex(1)
            outletpipe = .PipeIndex(2)
        End With

        If inletpipe = 0 Or outletpipe = 0 Then
            Return 1
        End If

        'finalize if possible
        With PipeObj(inletpipe)
            GetPandTStatic(inletpipe, .OutputPressureStag(2), .OutputTemperatureStag(2), .OutputMachNumber(2),
                               .OutputGamma(2), .OutputRg(2), InletP, InletT)
        End With

        With PipeObj(outletpipe)
            GetPandTStatic(outletpipe, .OutputPressureStag(1), .OutputTemperatureStag(1), .OutputMachNumber(1),
                               .OutputGamma(1), .OutputRg(1), outletP, OutletT)
        End With


        ' Equal temperatures would put log of 1 in the divisor, so the default of 1 is returned.
        If InletT = OutletT Then
            Return 1
        End If

        'Calculate n unless it involes log10of one, which occurs if delta P or delta T are zero
        If CommonNumbers.log10(CSng(OutletT / InletT)) = 0 Then
            Return 1
        End If
        ' n = log(Pout/Pin) / log(Tout/Tin) = k/(k-1) for an isentropic step, and n/(n-1) recovers
        ' k. For example, ratios of 2 and 1.219 give n = 3.5 and a return of 1.4.
        n = CommonNumbers.log10(CSng(outletP / InletP)) / CommonNumbers.log10(CSng(OutletT / InletT))
        Return n / (n - 1)

    End Function

    Private Sub CalcCriticalConditionInLeg(ByRef LegIndex As Integer, ByRef mdot As Double, ByRef CriticalPressure As Double)
        Dim iter As Long, MaxIter As Long
        Dim NotConverged As Boolean

        MaxIter = 500
        iter = 0
        NotConverged = True

        Do Until (Not NotConverged) Or (iter > MaxIter)
            'We try to slightly reduct the mass flow until a critical condition is found.
            'We should not have to try more than 2 times.
            iter = iter + 1
            If iter > 2 Then
                ' From the third pass on, each pass cuts flow by another 1 percent. For example,
                ' 100 becomes 99.5, then 99, then 98.01. The constant is used here as a flow
                ' multiplier, not as a Mach number.
                mdot = SONIC_MACH_NUMBER * mdot
            ElseIf iter = 1 Then
                mdot = 0.995 * mdot
            ElseIf iter = 2 Then
                ' This undoes the 0.995 cut from the first pass, so the net scaling after two
                ' passes is 0.99. For example, 100 becomes 99.5, then 99.
                mdot = SONIC_MACH_NUMBER * mdot / 0.995
            End If
            LegCalcKnownMdot(LegIndex, mdot, CriticalPressure, NotConverged, 0, 0.99, False)

        Loop
        ' The loop ends with iter > MaxIter only after 501 passes without convergence. The
        ' fallback is then the stagnation pressure of the junction the flow enters from, chosen by
        ' the sign of mdot.
        If iter > MaxIter Then
            With SolverLegObj(LegIndex)
                If mdot > 0 Then
                    CriticalPressure = JctObj(.FirstJctIndex).OutputPressureStag
                Else
                    CriticalPressure = JctObj(.LastJctIndex).OutputPressureStag
                End If
            End With
        End If
        ' Any negative result is collapsed to -1, so callers see a single negative value.
        If CriticalPressure < 0 Then
            CriticalPressure = -1
        End If

    End Sub

    Private Sub CalcFixedFlowCompressorConditions(ByVal jct As Integer, ByVal Pipe As Integer,
                       ByVal mdot1 As Double, ByVal Po1 As Double, ByRef To1 As Double, ByRef Ho1 As Double, ByRef P1 As Double,
                       ByRef T1 As Double, ByRef M1 As Double, ByRef Z1 As Double, ByRef GAMMA As Double,
                       Optional ByRef UpdateProperties As Boolean = True, Optional ByRef IdealPowerLocal As Double = 0)
        'This computes the exit conditions for a known flow rate and Po1
        Dim inletpipe As Integer
        Dim CompEff As Double
        Dim HoldStagEnthalpy, DeltaH, n As Double

        inletpipe = JctObj(jct).PipeIndex(1)
        'Fixed head pumps must have some nominal mass flow value
        mdot1 = Math.Abs(mdot1)
        HoldStagEnthalpy = PipeObj(inletpipe).OutputEnthalpyStag(2)
        n = JctObj(jct).JPump.PolytropicConstant

        CalcProp_Known_Po_PolyCon(inletpipe, Pipe, jct, mdot1, Po1, To1, Ho1, P1, T1, M1, Z1, GAMMA, 0)

        With JctObj(jct).JPump

            DeltaH = Ho1 - HoldStagEnthalpy
            IdealPowerLocal = DeltaH * mdot1

            Select Case .ThermalEffType
                Case 0 'Adiabatic
                    CompEff = 1
                Case 1 'Polytropic
                    CalcProp_Known_Po_PolyCon(inletpipe, Pipe, jct, mdot1, Po1, To1, Ho1, P1, T1, M1, Z1, GAMMA, n)
                    CompEff = DeltaH / (Ho1 - HoldStagEnthalpy)
                Case Else
                    'Specified efficiency
                    CompEff = .EfficiencyDecimal
                    If CompEff <= 0 Then CompEff = 1
                    Ho1 = HoldStagEnthalpy + DeltaH / CompEff
                    CalcProp_Known_Ho_Po(Pipe, mdot1, Po1, To1, Ho1, P1, T1, M1, Z1, GAMMA)
            End Select

            If UpdateProperties Then
                'Ho1 is calculated so this is a local variable to avoid actual differences errors.
                'now update cjct object
                .IdealStagEnthalpyRise = DeltaH
                .IdealPower = IdealPowerLocal
                .EfficiencyDecimal = CompEff
            End If
        End With

    End Sub

    Friend Sub CalcFinalDH()
        'Puts final enthalpy added at inflow pipe junction and outflow pipe junctions.

        Dim PipeIndex, UpJctIndex, JctIndex As Integer

        ' Both arrays are reallocated with zeros on each call. Pipes with zero flow therefore keep
        ' zero.
        ReDim DH_In(MaxPipeIndex)
        ReDim DH_Out(MaxPipeIndex)

        For PipeIndex = 1 To MaxPipeIndex
            GetPipeUpDownJcts(PipeIndex, UpJctIndex, JctIndex)
            If PipeObj(PipeIndex).OutputFlowPipe <> 0 Then
                DH_In(PipeIndex) = 0
                DH_Out(PipeIndex) = 0
                ' Valves in the inadequate state add no enthalpy, and a PSV adds none either.
                If JctObj(UpJctIndex).JctType = CJctCommon.jnctypeEnum.jTypeControlValve And JctObj(UpJctIndex).GetJctState <> GlobalMod.jctstatusEnum.jctstatusInadequate Then
                    'You can have a single pressure pump or control valve between junctions
                    If JctIsPRV(UpJctIndex) Then
                        'PRVs are at the inlet of the valve room:
                        DH_In(PipeIndex) = JctObj(UpJctIndex).OutputEnthalpyStag - PipeObj(PipeIndex).OutputEnthalpyStag(1)
                    ElseIf JctIsPSV(UpJctIndex) Then
                        DH_In(PipeIndex) = 0
                    ElseIf JctIsFCV(UpJctIndex) Then
                        DH_In(PipeIndex) = JctObj(UpJctIndex).OutputEnthalpyStag - PipeObj(PipeIndex).OutputEnthalpyStag(1)
                    End If
                ElseIf JctObj(UpJctIndex).JctType = CJctCommon.jnctypeEnum.jTypePump Or JctObj(UpJctIndex).JctType = CJctCommon.jnctypeEnum.jTypeSource Then
                    'Compressors are at the outlet of the compressor room
                    DH_In(PipeIndex) = JctObj(UpJctIndex).OutputEnthalpyStag - PipeObj(PipeIndex).OutputEnthalpyStag(1)
                End If
            End If
        Next PipeIndex

    End Sub

End Module
