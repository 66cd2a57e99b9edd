Option Strict Off
Option Explicit On
Imports System.Math
Imports Microsoft.VisualBasic.DateAndTime
Imports Microsoft.Win32
Imports CodeBase.ArrowGlobal
Imports CodeBase.SolveMod

Partial Module SOLVMOD2

    Private Sub SaveInternalPipeResults(ByVal StepIndex As Long, ByRef X As Double, ByRef Pipe As Integer, _
                                       ByVal mdot As Double, ByVal Po1 As Double, ByRef To1 As Double, ByRef Ho1 As Double, _
                                       ByRef M1 As Double, ByRef T1 As Double, ByRef P1 As Double, _
                                       ByRef Z1 As Double, ByRef DPHydroSegment As Double, ByRef F1 As Single, _
                                       ByRef U1_Overall As Single, ByRef H1_internal As Single, ByRef H1_external As Single)
        ' Assume pipe outlet final results have already been stored by calling PipeFinalResults
        ' Save internal results for pressure profile.
        Dim CpTemp As Single
        Dim GammaTemp As Double
        Dim ASonicTemp As Double
        Dim MuTemp As Double
        Dim KtTemp As Double
        Dim ReNumTemp As Single

        ' Limit pressures
        P1 = PressureLimit(P1)
        ' Po1 is passed ByVal, so this limit is local. The P1, T1 and To1 limits are written back
        ' to the caller.
        Po1 = PressureLimit(Po1)

        ' Limit temperatures.
        T1 = TemperatureLimit(T1)
        To1 = TemperatureLimit(To1)

        ' Mark first time through, delete existing pipe results
        If StepIndex = 0 Then
            ' Step 0 resets the stored segment count for this pipe before any results are written.
            ActualPipeResultsSegments(Pipe) = 0
        End If

        With InternalPipeResults(Pipe, StepIndex)
            Call GetProps_Cp_Gamma_Z_ASonic(Pipe, T1, P1, CpTemp, GammaTemp, Z1, ASonicTemp, True, mdot, MuTemp, KtTemp, ReNumTemp, False, False)
            ' On a property error the function returns before any field of this step is written,
            ' so the segment count is not advanced.
            If SolverError = SolverErrorEnum.STMCALC_ERROR Then Exit Sub
            .cp = CpTemp
            .Gamma = GammaTemp
            .A = ASonicTemp
            .mu = MuTemp
            .kt = KtTemp
            .ReNum = ReNumTemp
            .X = X
            .T = T1
            .T_o = To1
            .P = P1
            .Po = Po1
            .M = M1
            ' The velocity takes the sign of mdot, so reverse flow stores a negative V and Q.
            .V = M1 * .A * CommonNumbers.Sign(mdot, True)
            ' Below 1e-6 the velocity term is dropped, and static enthalpy equals stagnation
            ' enthalpy.
            If Abs(.V) > 0.000001 Then
                .H = Ho1 - 0.5 * .V ^ 2 / 25036.849038259825
            Else
                .H = Ho1
            End If
            .Ho = Ho1
            .Q = .V * PipeObj(Pipe).Area(diaChangeEnum.diaSolverReduced)
            'Calculate Density
            If mdot <> 0.0 And .Q <> 0.0 Then        'No changing q    Possibly only use for friction legs.  Else use following
                .rho = Abs(mdot / .Q)
                ' This is the isentropic stagnation density. Example: GammaTemp = 1.4 and To1 / T1
                ' = 1.05 give rho * 1.05^2.5, which is about 1.13 * rho.
                .Rho_o = .rho * (To1 / T1) ^ (1 / (GammaTemp - 1))
            Else
                .rho = rho(Pipe, P1, T1, PipeObj(Pipe).OutputRg(1), -1)    ' Pa*144*32.174 lb*sec^2 / ft^3 / 32.174!
                If SolverError = SolverErrorEnum.STMCALC_ERROR Then Exit Sub
                .Rho_o = .rho
            End If

            .Z = Z1

            ' Calculate hydraulic friction characteristic, F, for this segment.
            ' Diagnostic Coeffs change for each segment
            If X = 0.0 Then
                .dp_hydro = 0.0!    ' insignificant, just to fill in spreadsheet
                .dp_accel = 0.0!
                .dp_friction = 0.0!
                .dp_component = 0!
                .F = f_factor(Pipe, mdot, .ReNum, False, -1.0!, True, -1.0!)
                Select Case COMPDATA.SolutionData.SolutionMethod
                    Case PipingSolutionEnum.STEADY_ENERGY_ADIABATIC, PipingSolutionEnum.STEADY_ENERGY_ISOTHERMAL, PipingSolutionEnum.STEADY_ENERGY_Q_WALL, _
                         PipingSolutionEnum.STEADY_ENERGY_T_WALL
                        ' Pass U and H_coeff values back
                        .U_Total = U1_Overall
                        .HT_coeff = H1_internal
                        .HT_coeff_Ext = H1_external
                    Case 6, 7
                        ' No U & H coeff as in isometermal avg fluid temp
                        .U_Total = 0.0
                        .HT_coeff = 0.0
                        .HT_coeff_Ext = 0.0

                End Select
            Else
                Dim Vavg As Single
                Dim rhoAvgPrev_Avg As Single
                Dim dV As Single
                Dim dX As Single
                Dim F_Comp As Single
                Dim fk_perFoot As Single      ' fk per foot


                ' These reads take the previous step's stored record, so steps must be saved in
                ' order with StepIndex above 0 whenever X is nonzero.
                Vavg = CommonNumbers.Avg_S(InternalPipeResults(Pipe, StepIndex - 1).V, .V)
                rhoAvgPrev_Avg = CommonNumbers.Avg_S(InternalPipeResults(Pipe, StepIndex - 1).rho, .rho)
                dV = InternalPipeResults(Pipe, StepIndex - 1).V - .V
                fk_perFoot = GetPipeKFactor(Pipe, -1.2201901E+20!)
                dX = .X - InternalPipeResults(Pipe, StepIndex - 1).X

                ' F_Comp new F_Total  (Assumes that Hydraulic and Comp F's are out of Pressure P1 ~ Po1, but these should be close enough.)
                .F = F1 - fk_perFoot * PipeObj(Pipe).IDFeet(diaChangeEnum.diaSolverReduced) / PipeObj(Pipe).LengthTotalFeet
                .dp_hydro = -DPHydroSegment
                ' dV is previous minus current, so a rising velocity gives a negative acceleration
                ' drop. The same constant scales F_Comp, so both drops share units.
                .dp_accel = mdot / PipeObj(Pipe).Area(diaChangeEnum.diaSolverReduced) * dV * 0.0002158399718807119
                F_Comp = -rhoAvgPrev_Avg * Vavg ^ 2.0# / 2.0# * F1 * dX / PipeObj(Pipe).IDFeet(diaChangeEnum.diaSolverReduced) * 0.0002158399718807119

                ' The guard keeps dF_Ftot away from zero. A zero dX would make it zero, and with
                ' no K factor the whole drop is friction anyway.
                If fk_perFoot = 0 Or dX = 0.0# Then    ' set fk = 0 - use all dP_comp
                    .dp_friction = F_Comp
                    .dp_component = 0.0#
                Else
                    ' Ftotal = fvisc + fk + fcomp
                    ' New Method -- FTotal = F_dF_Ftot + fk/L * dL
                    Dim dF_Ftot As Single
                    ' Because .F is F1 minus fk_perFoot * ID / L, this sum always equals F1 * dX /
                    ' ID. The two shares below therefore always add back to F_Comp. Example: F1 =
                    ' 0.02, ID = 0.5, L = 100, fk_perFoot = 1, dX = 10 gives .F = 0.015 and
                    ' dF_Ftot = 0.3 + 0.1 = 0.4, so friction takes 75% and component takes 25%.
                    dF_Ftot = .F * dX / PipeObj(Pipe).IDFeet(diaChangeEnum.diaSolverReduced) + fk_perFoot * dX / PipeObj(Pipe).LengthTotalFeet
                    .dp_friction = .F * dX / PipeObj(Pipe).IDFeet(diaChangeEnum.diaSolverReduced) / dF_Ftot * F_Comp   ' Axial Force over the length
                    .dp_component = fk_perFoot * dX / PipeObj(Pipe).LengthTotalFeet / dF_Ftot * F_Comp    'Fk_Comp = Fk/Ftot * Fcomp

                End If

                ' Pass U and H_coeff values back
                .U_Total = U1_Overall
                .HT_coeff = H1_internal
                .HT_coeff_Ext = H1_external
            End If

            ' Write the wall temperature along the pipe segments
            Select Case COMPDATA.SolutionData.SolutionMethod
                Case PipingSolutionEnum.STEADY_ENERGY_ADIABATIC, PipingSolutionEnum.STEADY_ENERGY_ISOTHERMAL, PipingSolutionEnum.STEADY_ENERGY_Q_WALL, _
                     PipingSolutionEnum.STEADY_ENERGY_T_WALL
                    ' Calculate heat transfer for view only as already calculated in calulating other props
                    ' Both the U_total * 1/A and HT_coeff are calculated with a segment length of dX / HTC U A are all and extensive props.
                    Dim dq As Single
                    dq = .U_Total * (To1 - PipeObj(Pipe).AmbientTemperatureDegR)
                    ' Dividing by HT_coeff is done only when it is positive. Otherwise the wall is
                    ' taken to be at fluid stagnation temperature.
                    If .HT_coeff > 0.0! Then
                        .wallTemp = To1 - dq / .HT_coeff
                        .OuterSurfTemp = GetOuterSurfaceTemp(Pipe, 0, StepIndex)
                    Else    ' WallTemp is the same as T1 when no HTC is provided (like adiabatic)
                        .wallTemp = To1
                        .OuterSurfTemp = To1
                    End If
                Case Else
                    ' no temps entered
                    .wallTemp = 0
                    .OuterSurfTemp = 0
            End Select


            ' This records the highest step index saved for this pipe.
            ActualPipeResultsSegments(Pipe) = Maximum(StepIndex, ActualPipeResultsSegments(Pipe))

        End With    'InternalPipeResults(Pipe, LoopSegmentNumber)

    End Sub


    Private Sub SetFlowGroup(ByRef StartLeg As Integer, ByRef StartJct As Integer, ByRef NewGroupType As Integer, ByRef LegDone() As Integer)

        Dim LegtoJ_SN2 As Integer
        Dim LegType As Integer      ' Solution group for one leg
        Dim Index As Integer        ' index for do loops
        Dim JctTemp as Integer

        If EXE_Mode Then On Error Resume Next

        ' Notes here on the leg solving order's. If the number of flow groups is reduced,
        ' pressures usually converge faster. They do not always converge quicker when
        ' the wrong number is reduced.

        ' 1. Elevations changes.
        ' 2. If geometry "type" order legs such the maximum normal, maximum variable, maximum specified and first branches
        '   are solved first.

        ' Find StartJct
        JctTemp = SolverLegObj(StartLeg).LastJctIndex
        ' JctTemp is the end of StartLeg away from StartJct. A zero index means that end has no
        ' junction.
        If JctTemp = StartJct Then JctTemp = SolverLegObj(StartLeg).FirstJctIndex
        If JctTemp = 0 Then
            ' Must be only one leg at jct
            Exit Sub
        End If

        ' Define flow group to be variable.  If an independent or dependent flow group
        ' leg is found, smaller flow group will be used for StartLeg.  Independent
        ' flow group legs will not affect lower levels.  Since StartLeg is variable
        ' any higher level fit err assignment will change the form of the eq set
        ' if StartLeg is changed from smaller flow group
        NewGroupType = 5                ' flow group is at least independant
        ' A value of 1 marks StartLeg as in progress, and -1 marks it finished. Only legs still at
        ' 0 are visited, so recursion cannot loop back through a cycle of junctions.
        LegDone(StartLeg) = 1

        ' Loop on all legs at StartJct connected to StartLeg
        For index = 1 To JctObj(JctTemp).NumLegsAtJct
            LegtoJ_SN2 = JctObj(JctTemp).LegsAtJct(index)
            If LegtoJ_SN2 <> StartLeg And LegDone(LegtoJ_SN2) = 0 Then
                ' A negative product means the leg's flow enters JctTemp. NewGroupType only ever
                ' moves down, taking the smallest group found.
                If SolverLegObj(LegtoJ_SN2).FlowLeg * Math.Sign(JctObj(JctTemp).LegsAtJctSigned(index)) < 0 And SolverLegObj(LegtoJ_SN2).FlowGroup <> CLegObject.leggroupEnum.leggroupVariable Then
                    Select Case SolverLegObj(LegtoJ_SN2).LegType
                        Case CLegObject.legtypeEnum.legtypeDependentIndirect, CLegObject.legtypeEnum.legtypeDependentDirect
                            If NewGroupType > 2 Then NewGroupType = 2
                        Case Else
                            If NewGroupType > SolverLegObj(LegtoJ_SN2).FlowGroup Then _
                                NewGroupType = SolverLegObj(LegtoJ_SN2).FlowGroup
                    End Select
                Else
                    Select Case SolverLegObj(LegtoJ_SN2).LegType
                        ' Comment here. This will never occur with a variable group, unless it is the
                        ' absolute last one for the calcflow routine to solve for to find all pressures

                        Case CLegObject.legtypeEnum.legtypeClosed         ' Closed Leg don't affect
                            ' NewGroupType stays the same.

                        Case CLegObject.legtypeEnum.legtypeSetExternal
                            ' legleveltotaled solved at the next level

                            ' Only set at higher level if flow is into jct
                            If SolverLegObj(LegtoJ_SN2).FlowLeg * Math.Sign(JctObj(JctTemp).LegsAtJctSigned(index)) < 0 Then
                                ' This lowers the group to 2 unless it is already at 2 or
                                ' below.
                                If NewGroupType > 2 Then
                                    NewGroupType = 2
                                End If
                            End If

                        Case CLegObject.legtypeEnum.legtypeSummed, CLegObject.legtypeEnum.legtypeSetInternal
                            ' Get flow group for branch
                            ' Only set NewGroupType if flow is into junction
                            If SolverLegObj(LegtoJ_SN2).FlowLeg * Math.Sign(JctObj(JctTemp).LegsAtJctSigned(index)) < 0 Then
                                ' The recursion walks upstream from JctTemp and returns the
                                ' branch's group in LegType.
                                Call SetFlowGroup(LegtoJ_SN2, JctTemp, LegType, LegDone)
                                If NewGroupType > LegType Then NewGroupType = LegType
                            End If

                        Case CLegObject.legtypeEnum.legtypeDependentIndirect, CLegObject.legtypeEnum.legtypeDependentDirect
                            If NewGroupType > 2 Then NewGroupType = 2

                        Case CLegObject.legtypeEnum.legtypeVariable
                            If NewGroupType > 2 Then NewGroupType = 2
                    End Select
                End If
            End If
        Next Index
        ' A value of 5 here means no connected leg lowered the group, so the group falls back to
        ' StartLeg's own type. A type not listed keeps 5.
        If NewGroupType = 5 Then
            ' Single connections
            If JctObj(JctTemp).NumLegsAtJct = 1 Then
                NewGroupType = 2
            Else
                Select Case SolverLegObj(StartLeg).LegType
                    Case CLegObject.legtypeEnum.legtypeClosed : NewGroupType = 4
                    Case CLegObject.legtypeEnum.legtypeSetExternal : NewGroupType = 2
                    Case CLegObject.legtypeEnum.legtypeSummed, CLegObject.legtypeEnum.legtypeSetInternal : NewGroupType = 2
                    Case CLegObject.legtypeEnum.legtypeDependentIndirect : NewGroupType = 1
                    Case CLegObject.legtypeEnum.legtypeVariable : NewGroupType = 0
                End Select
            End If
        End If

        SolverLegObj(StartLeg).FlowGroup = NewGroupType     ' (-1) marks this set of legs as being done
        LegDone(StartLeg) = -1

    End Sub

    Friend Sub CalcFinalDP()
        Dim Pipe2 As Integer        ' Number of Jct2 end of pipes
        Dim Jct2 As Integer              ' jct index
        Dim Jct3 As Integer              ' jct index
        Dim PLeg As Integer         ' pipe leg number
        Dim Pipe As Integer         ' pipe index number


        For Pipe = 1 To MaxPipeIndex
            Call GetPipeUpDownJcts(Pipe, Jct2, Jct3)
            ' Only pipes with nonzero flow get junction drops computed. Zero-flow pipes are
            ' handled in the Else branch.
            If PipeObj(Pipe).OutputFlowPipe <> 0.0 Then
                DP_In(Pipe) = 0.0
                DP_Out(Pipe) = 0.0

                ' Only do 1 pressure at a time
                If PipeObj(Pipe).ChokeStatus = ChokeParams.CHOKED_REGULAR And PipeObj(Pipe).OutputFlowPipe < 0.0 Then
                    DP_In(Pipe) = GetChokedJctStagPressureDrop(Pipe)
                Else
                    ' A KJct result of 0 leaves DP_In at the 0 set above.
                    Select Case KJct(Jct2, Pipe, PipeObj(Pipe).OutputFlowPipe, 0.0, -1, 0.0!)
                        Case 0

                        Case Else
                            ' A junction without exactly two pipes always gets the direct
                            ' stagnation difference.
                            If JctObj(Jct2).NumberOfPipes <> 2 Then
                                DP_In(Pipe) = JctObj(Jct2).OutputPressureStag - PipeObj(Pipe).OutputPressureStag(1)
                            Else
                                If JctObj(Jct2).PipeIndex(1) = Pipe Then
                                    Pipe2 = JctObj(Jct2).PipeIndex(2)
                                Else
                                    Pipe2 = JctObj(Jct2).PipeIndex(1)
                                End If

                                ' If Pipe2 is Choked, calculate DP_In at time of choke check.
                                ' Pipe's outlet pressure may change with next KPipe calculation (PcKPipe = 0)
                                ' Next KPipe call should result in StmCalc by definition of choked pipe
                                If PipeObj(Pipe2).ChokeStatus <> ChokeParams.CHOKED_REGULAR Then
                                    DP_In(Pipe) = JctObj(Jct2).OutputPressureStag - PipeObj(Pipe).OutputPressureStag(1)
                                End If
                            End If
                    End Select
                End If

                If PipeObj(Pipe).ChokeStatus = ChokeParams.CHOKED_REGULAR And PipeObj(Pipe).OutputFlowPipe >= 0.0 Then
                    DP_Out(Pipe) = GetChokedJctStagPressureDrop(Pipe)
                Else
                    Select Case KJct(Jct3, Pipe, PipeObj(Pipe).OutputFlowPipe, 0.0, -1, 0.0!)
                        Case 0

                        Case Else
                            DP_Out(Pipe) = PipeObj(Pipe).OutputPressureStag(2) - JctObj(Jct3).OutputPressureStag
                    End Select
                End If

                ' These junction types override whatever DP_In was set above.
                If JctObj(Jct2).JctType = 9 And JctObj(Jct2).GetJctState <> jctstatusEnum.jctstatusInadequate Then
                    DP_In(Pipe) = JctObj(Jct2).OutputPressureStag - PipeObj(Pipe).OutputPressureStag(1)
                ElseIf JctObj(Jct2).JctType = 17 Then
                    DP_In(Pipe) = JctObj(Jct2).OutputPressureStag - PipeObj(Pipe).OutputPressureStag(1)
                End If


            Else
                PLeg = PipeObj(Pipe).PipeInWhichLeg

                ' Dependent-direct legs keep their previous drops when the flow is zero.
                If SolverLegObj(PLeg).LegType <> CLegObject.legtypeEnum.legtypeDependentDirect Then
                    DP_In(Pipe) = 0
                    DP_Out(Pipe) = 0
                End If

            End If
        Next Pipe

    End Sub


    ' Calculate the generalized enthalpy (pressure corrections to ideal gas enthalpy)
    Private Function CalcGeneralizedEnthalpy(ByVal T1 As Double, ByVal P1 As Double, ByVal Pipe As Integer) As Double

        Dim Fld As Integer
        Dim Pr As Single
        Dim Tr As Single
        Dim Acentric As Single
        Dim Bo As Single
        Dim DeltaBoDTr As Single
        Dim DeltaBo2DTr2 As Single
        Dim Bo1 As Single
        Dim H_Ref As Double

        '  Critical constants for Fluid.
        Fld = 1
        Pr = P1 / Pc_Prop(Fld)
        Acentric = COMPDATA.SystemData.ProjectFluid(Fld).AcentricFactor
        H_Ref = CalcRefEnthalpy(T1, Pipe)
        Tr = T1 / Tc_Prop(Fld)

        Bo = 0.083 - 0.422 / Tr ^ 1.6
        Bo1 = 0.139 - 0.172 / Tr ^ 4.2
        DeltaBoDTr = 0.675 / Tr ^ 2.6
        DeltaBo2DTr2 = 0.722 / Tr ^ 5.2

        ' 0.675 / Tr^2.6 and 0.722 / Tr^5.2 are the derivatives of Bo and Bo1 with respect to Tr.
        ' Example: at Tr = 1 the bracket is -0.339 - 0.675 + Acentric * (-0.033 - 0.722), which is
        ' -1.014 - 0.755 * Acentric.
        CalcGeneralizedEnthalpy = H_Ref + Rg_Prop(Fld) * Tc_Prop(Fld) * Pr * (Bo - Tr * DeltaBoDTr + Acentric * (Bo1 - Tr * DeltaBo2DTr2))

    End Function

    ' V2.0 -- Iterate on T, don't worry about speeding up
    Private Function CalcGeneralizedTemp(ByRef H1 As Double, ByRef P1 As Double, ByRef Pipe As Integer) As Double
        Dim Fld As Integer
        Dim Tr As Single
        Dim Pr As Single
        Dim Acentric As Single
        Dim Bo As Single
        Dim DeltaBoDTr As Single
        Dim DeltaBo2DTr2 As Single
        Dim Bo1 As Single
        Dim T_New As Double
        Dim T_old As Double
        Dim T_Ref As Double
        Dim Diff As Double
        Dim Tol As Double
        Dim H_RefGas As Double
        Dim iter As Long

        '  Critical constants for Fluid
        Fld = 1
        Pr = P1 / Pc_Prop(Fld)
        ' Acentric is the same for vapor and liquid
        Acentric = COMPDATA.SystemData.ProjectFluid(Fld).AcentricFactor

        ' The enthalpy itself is the first temperature guess. Each pass subtracts the real-gas
        ' correction from H1 and repeats until successive values agree.
        T_New = H1      ' Create Temp Guess
        iter = 0        ' Initialize # of Iterations

        Do
            iter = iter + 1
            T_old = T_New
            ' Calculte Ideal Gas Enthalpy for Vap Phase
            T_Ref = CalcRefTemp(T_New, P1, Pipe)
            If SolverError <> SolverErrorEnum.NO_ERRORS Then Exit Function

            ' Correct Enthalpy due to real gas effects
            Tr = T_Ref / Tc_Prop(Fld)

            Bo = 0.083 - 0.422 / Tr ^ 1.6
            Bo1 = 0.139 - 0.172 / Tr ^ 4.2
            DeltaBoDTr = 0.675 / Tr ^ 2.6
            DeltaBo2DTr2 = 0.722 / Tr ^ 5.2

            ' This is the same pressure correction as CalcGeneralizedEnthalpy, evaluated at the
            ' current reference temperature.
            H_RefGas = Rg_Prop(Fld) * Tc_Prop(Fld) * Pr * (Bo - Tr * DeltaBoDTr + Acentric * (Bo1 - Tr * DeltaBo2DTr2))

            T_New = H1 - H_RefGas

            ' Below 1.0 the test switches to an absolute difference, so a near-zero T_New is never
            ' used as a divisor.
            If T_New < 1.0 Then
                Diff = Abs(T_New - T_old)
                Tol = 0.00001
            Else
                Diff = Abs((T_New - T_old) / T_New)
                Tol = 0.000001
            End If
        Loop Until Diff < Tol Or _
            iter > COMPDATA.SolutionData.Max_Local_Iterations

        ' The value returned is the last CalcRefTemp result, not T_New. An early exit on a solver
        ' error returns 0.
        CalcGeneralizedTemp = T_Ref

        ' A solver error is raised only when the iteration limit is hit and the miss exceeds ten
        ' times the tolerance. A near miss is accepted without an error.
        If iter > COMPDATA.SolutionData.Max_Local_Iterations And Diff > Tol * 10.0# Then
            ' "Failed to converge on the temperature given the Enthalpy. Check the Algorithm."
            SolverError = SolverErrorEnum.GENERALIZED_ENTHALPY_ERROR
        End If

    End Function

    Friend Sub CalcFlow_Arrow(ByRef Leg As Integer, ByRef NewFlow As Double, ByRef ChokeStatusChange As Boolean)
        Dim JctIndex As Integer         ' Jct index for jct connected to FromJct (not an index of a jct connected to a leg)
        Dim DP As Double
        Dim FromJct As Integer          ' Jct that Leg flow comes from
        Dim ToJct As Integer            ' Jct that Leg flow goes to
        Dim FromPipe As Integer
        Dim ToPipe As Integer           '  Jct outlet
        Dim End2_1 As Integer           ' For end from pipe (1 or 2)

        With SolverLegObj(Leg)
            ' From and To follow the current flow sign. Zero flow counts as forward.
            If .FlowLeg >= 0.0 Then
                FromJct = .FirstJctIndex
                ToJct = .LastJctIndex
                FromPipe = .PipeIndex(1)
            Else
                FromJct = .LastJctIndex
                ToJct = .FirstJctIndex
                FromPipe = .LastPipeIndex(False)
            End If
            End2_1 = FindPipeEndpoint(FromPipe, FromJct)

            ' Pressure's set from jct with + flow
            ' Flows set from jcts with - flow to it

            ' Independent only have min and max flows just change flows
            ' Do this first, P solver handles rest of legs until we get to independent
            ' or fit err legs:
            ' NewFlow is the new flow for solution iterations
            If .FlowLeg >= 0.0 Then
                ToPipe = .LastPipeIndex(False)
            Else
                ToPipe = .PipeIndex(1)
            End If

            ' Set NewFlow = .FlowLeg to prevent NewFlow not having a value.
            NewFlow = .FlowLeg
            If .LegType = CLegObject.legtypeEnum.legtypeVariable Then
                '--------------------------------------------------------------------------------------
                '-------------------------------VARIABLE CALCULATION------------------------------------------------
                '--------------------------------------------------------------------------------------
                '--------------------------------------------------------------------------------------

                Select Case .ChokeStatus
                    Case GlobalMod.ChokeParams.CHOKED_NOZZLE, ChokeParams.CHOKED_DIFFUSER      ' Safe to just use rleg because nozzle
                        ' or diffuser determined that there is
                        ' no choke.
                        ' Set P1 ignore jct that flow goes to

                        ' Changed to check for choked leg if any, that flow goes to so
                        ' that you get idle pipe choke detection.  If only one choked
                        ' flow come into and out of one jct, that jct will have flows
                        ' set in it.
                        ' This check changes flow with diameter change.
                        ' May have to add goback to this.
                        ' Check to see if we needed to go back to stagnical values to solve
                        ' for a fit error leg constraint at the from jct
                        If JctObj(ToJct).JctType = JctTypeEnum.jctEXTERNAL_SYSTEM Then
                            If IsSourceJctStagnation(ToJct) = False Then
                                JctIndex = Po_From_Ho_P(ToJct, Leg)
                                If SolverError <> SolverErrorEnum.NO_ERRORS Then Exit Sub
                            End If
                        End If

                        ' Delta P already calculated as downstream P - upstream p.  For variables,
                        ' these almost always will be negative hydraulic systems, and thus the dp add term
                        ' will always be negative
                        ' Added PumpCtrlState is >= 5 then use Pump Output pressure stag.
                        If PUMPMod.PumpCtrlState(FromJct) >= 5 Or JctIsPRV(FromJct) Then
                            DP = PipeObj(FromPipe).OutputPressureStag(End2_1) - JctObj(ToJct).OutputPressureStag + .dPAddLeg()
                        ElseIf .FlowLeg >= 0 Then
                            DP = JctObj(FromJct).OutputPressureStag - JctObj(ToJct).OutputPressureStag + .dPAddLeg()
                        Else
                            ' For reverse flow the added pressure is subtracted, so it keeps
                            ' acting in the leg's own direction rather than along the current
                            ' flow.
                            DP = JctObj(FromJct).OutputPressureStag - JctObj(ToJct).OutputPressureStag - .dPAddLeg()
                        End If

                        ' Flow is the same as on the last iterative pass.
                        If .FlowLeg <> 0.0 Then
                            ' This inverts DP = RLeg * Flow^2. DP is measured from FromJct to
                            ' ToJct along the current direction, so a negative DP reverses the
                            ' flow. Example: DP = 400, RLeg = 4, FlowLeg = -3 gives NewFlow = -10.
                            NewFlow = Math.Sign(DP * .FlowLeg) * Sqrt(Abs(DP / .RLeg))
                        Else
                            NewFlow = Math.Sign(DP) * Sqrt(Abs(DP / .RLeg))
                        End If
                    Case ChokeParams.CHOKED_REGULAR           ' Variable Pipe is Choked
                        If JctObj(ToJct).JctType = JctTypeEnum.jctEXTERNAL_SYSTEM Then
                            If IsSourceJctStagnation(ToJct) = False Then
                                JctIndex = Po_From_Ho_P(ToJct, Leg)
                                If SolverError <> SolverErrorEnum.NO_ERRORS Then Exit Sub
                            End If
                        End If

                        ' Choked flow scales linearly with upstream stagnation pressure. Example:
                        ' 100 / 5 = 20.
                        NewFlow = JctObj(FromJct).OutputPressureStag / .RLegChoke
                    Case ChokeParams.CHOKED_SONIC_UNKNOWN, _
                        ChokeParams.CHOKED_SONIC_KNOWN  ' Variable pipe is choked

                        ' Flow does not change
                        NewFlow = .FlowLeg
                End Select

            ElseIf .LegType = CLegObject.legtypeEnum.legtypeClosed Then
                NewFlow = 0.0

            ElseIf .LegType = CLegObject.legtypeEnum.legtypeTopping Then
                NewFlow = 0.0

            Else
                NewFlow = .FlowLeg
            End If

        End With

    End Sub

    Private Sub UpdateLegWithKnownFlow(ByRef Leg As Integer, ByVal UnknownPressureEndPoint As Integer, _
                                       Optional ByVal UnknownPressureJctIndex As Integer = 0)
        ' UnknownPressureEndPoint is 1 if Inlet strong solve.  End Of pipe.
        ' UnknownPressureEndPoint is 2 if Outlet strong solve.  Beg of pipe.
        ' UnknownPressureJctIndex for leg add constraint with a fit err (dp). Jct with choose add press to that may not be a pipe end.
        Dim LastJctIndex As Integer
        Dim FirstJctIndex As Integer
        Dim FromPipe As Integer             ' Pipe flow comes from
        Dim EndOfPipe1_2 As Integer         ' End of pipe num (1 or 2)
        Dim Index As Integer             ' Do loop counter
        Dim FlowMagFlowLegOld As Double            ' Flow Old Iteration
        Dim FlowTemp As Double
        Dim JctOutletOld As Double
        Dim PoStagCalc As Double
        Dim JPo1Min As Double
        Dim JPo2Max As Double

        Dim Dir As Integer               ' mdot dir 1 or -1 if independent leg.
        Dim Pipe2 As Integer
        Dim PJ2 As Integer
        Dim MinPressureFound As Boolean

        With SolverLegObj(Leg)
            ' Variable and closed legs return without changing any pressure.
            If .LegType = CLegObject.legtypeEnum.legtypeVariable Or .LegType = CLegObject.legtypeEnum.legtypeClosed Then
                Exit Sub
            End If

            If .FlowLeg = 0.0 Then      ' 0.0 flow in leg
                If UnknownPressureEndPoint = 2 Then
                    FirstJctIndex = .FirstJctIndex
                    LastJctIndex = .LastJctIndex
                    FromPipe = .PipeIndex(1)
                    FromPipe = .LastPipeIndex(False)    ' Adds for Sum
                Else
                    FirstJctIndex = .LastJctIndex
                    LastJctIndex = .FirstJctIndex
                    FromPipe = .PipeIndex(1)
                End If

                ' With no flow, the far junction differs from the near one only by the hydrostatic
                ' drop.
                JctObj(LastJctIndex).OutputPressureStag = JctObj(FirstJctIndex).OutputPressureStag - .LegDP_Hydro
                EndOfPipe1_2 = FindPipeEndpoint(FromPipe, LastJctIndex)
                PipeObj(FromPipe).OutputPressureStag(EndOfPipe1_2) = JctObj(LastJctIndex).OutputPressureStag
            Else                                ' Flow not equal to zero
                If .FlowLeg > 0.0 Then
                    FirstJctIndex = .FirstJctIndex
                    LastJctIndex = .LastJctIndex
                    Dir = 1
                Else
                    FirstJctIndex = .LastJctIndex
                    LastJctIndex = .FirstJctIndex
                    Dir = -1
                End If

                ' This is the strong solve from the upstream end, either requested directly or
                ' implied when the unknown-pressure junction is the leg's upstream end for the
                ' current flow.
                If UnknownPressureEndPoint = 1 Or _
                   (UnknownPressureJctIndex = .FirstJctIndex And .FlowLeg >= 0.0) Or _
                   (UnknownPressureJctIndex = .LastJctIndex And .FlowLeg < 0.0) Then      ' Strong solve at calc flow level
                    If .FlowLeg > 0.0 Then
                        FromPipe = .PipeIndex(1)
                    Else
                        FromPipe = .LastPipeIndex(False)    ' Adds for Sum
                    End If

                    EndOfPipe1_2 = FindPipeEndpoint(FromPipe, FirstJctIndex)

                    ' Temperature not needed for forward calculation
                    If JctObj(FirstJctIndex).JctType = jctACOUSTIC_CAPTURE Then
                        JctObj(FirstJctIndex).OutputTemperatureStag = TStag(FromPipe, Temperature_InFlowPipe(FirstJctIndex), PipeObj(FromPipe).OutputPressureStatic(EndOfPipe1_2), _
                                                                                          PipeObj(FromPipe).OutputMachNumber(EndOfPipe1_2), PipeObj(FromPipe).OutputGamma(EndOfPipe1_2), _
                                                                                          PipeObj(FromPipe).OutputRg(EndOfPipe1_2), -1)

                    ElseIf JctIsPSV(FirstJctIndex) And JctObj(FirstJctIndex).GetJctState = jctstatusEnum.jctstatusOpen Then  ' jctexternal changed to outflow open checked above
                        FromPipe = JctObj(FirstJctIndex).PipeIndex(1)
                        EndOfPipe1_2 = FindPipeEndpoint(FromPipe, FirstJctIndex)
                        AdjustKnownStaticPo_Jct(FirstJctIndex, FromPipe, EndOfPipe1_2)

                    ElseIf JctIsControlSuctionPressurePump(FirstJctIndex) Then
                        ' Bracket case should cover it.  This is a known max flow,
                        ' use from end
                        FromPipe = JctObj(FirstJctIndex).PipeIndex(1)
                        EndOfPipe1_2 = FindPipeEndpoint(FromPipe, FirstJctIndex)
                        AdjustKnownStaticPo_Jct(FirstJctIndex, FromPipe, EndOfPipe1_2)

                    End If

                    ' Variable held and known mdot included add constraint

                    JctOutletOld = JctObj(FirstJctIndex).OutputPressureStag

                    ' Start loop for pipes.  Do until all pressures converge
                    Index = 0
                    Call SetPipesChokeStatus(Leg, 0, 0)

                    ' The loop repeats while the call leaves Index nonzero, and it stops at once
                    ' on a solver error.
                    Do
                        FlowMagFlowLegOld = .FlowLeg

                        FindUpPressure_KnownMdot(FlowMagFlowLegOld, Leg, Index)
                        If (SolverError <> SolverErrorEnum.NO_ERRORS) Then Exit Sub
                    Loop Until Index = 0        ' do loop until found

                    ' Now calculate lower pressure pipes.
                    If ((JctIsPSV(FirstJctIndex) Or JctIsFCV(FirstJctIndex)) And JctObj(FirstJctIndex).GetJctState = jctstatusEnum.jctstatusOpen And .FlowLeg >= 0.0) Or _
                      JctIsFlowPump(FirstJctIndex) Or JctIsControlSuctionPressurePump(FirstJctIndex) And _
                      .FlowLeg >= 0.0 Then

                        ' FindUpPressure_KnownMdot may overwrite this junction's pressure. For
                        ' these controlled junctions the value saved before the loop is put back.
                        JctObj(FirstJctIndex).OutputPressureStag = JctOutletOld

                    ElseIf (JctIsPRV(FirstJctIndex) And JctObj(FirstJctIndex).GetJctState = jctstatusEnum.jctstatusOpen And .FlowLeg < 0.0) Or _
                      JctIsControlDischargePressurePump(FirstJctIndex) And .FlowLeg < 0.0 Then

                        ' alread have control valve pressure
                        PipeObj(.LastPipeIndex(False)).OutputPressureStag(2) = JctObj(FirstJctIndex).OutputPressureStag
                        JctObj(FirstJctIndex).OutputPressureStag = JctOutletOld

                    End If

                    With JctObj(LastJctIndex)
                        If .JctType = jctEXTERNAL_SYSTEM Then
                            If IsSourceJctStagnation(LastJctIndex) = False Then
                                Pipe2 = .PipeIndex(1)
                                ' An Integer compared with Nothing tests against 0, so this falls
                                ' back to the second pipe when the first slot is empty.
                                If Pipe2 = Nothing Then Pipe2 = .PipeIndex(2)
                                PJ2 = FindPipeEndpoint(Pipe2, LastJctIndex)
                                If PipeObj(Pipe2).ChokeStatus = ChokeParams.UNCHOKED And _
                                                     .JPresKnown.StaticKChoked = False Then
                                    PoStagCalc = PStag(Pipe2, .OutputPressureStatic, _
                                        PipeObj(Pipe2).OutputMachNumber(PJ2), PipeObj(Pipe2).OutputGamma(PJ2), PipeObj(Pipe2).OutputRg(PJ2), _
                                        PipeObj(Pipe2).OutputTemperatureStag(PJ2), PipeObj(Pipe2).OutputTemperatureStatic(PJ2), -1)

                                    ' This moves only halfway toward the recomputed stagnation
                                    ' pressure. Example: current 100 and computed 110 give 105.
                                    .OutputPressureStag = .OutputPressureStag + 0.5 * (PoStagCalc - .OutputPressureStag)
                                    JPo2Max = .OutputPressureStag
                                Else
                                    JPo2Max = PipeObj(Pipe2).OutputPressureStag(PJ2)
                                End If
                            Else    ' Set p1 same as external system as source pressure set
                                JPo2Max = .OutputPressureStag
                            End If
                        Else
                            JPo2Max = .OutputPressureStag
                        End If
                    End With


                ElseIf UnknownPressureEndPoint = 2 Or _
                   (UnknownPressureJctIndex = .LastJctIndex And .FlowLeg >= 0.0) Or _
                   (UnknownPressureJctIndex = .FirstJctIndex And .FlowLeg < 0.0) Then      'calc flow dp min data

                    Index = 0

                    ' New P1 with adjusted dp
                    Call SetPipesChokeStatus(Leg, 0, 0)
                    ' This clears the leg's choke status first, so a choke from the previous
                    ' iteration does not carry into LegCalcKnownMdot.
                    SolverLegObj(Leg).ChokeStatus = ChokeParams.UNCHOKED

                    Call LegCalcKnownMdot(Leg, .FlowLeg, FlowTemp, MinPressureFound, 0, 0.99!, True)

                    ' JPo2Max takes FlowTemp here, before the checks below decide whether the
                    ' junction pressure is set from it.
                    JPo2Max = FlowTemp

                    ' FlowTemp is accepted as the downstream pressure only when it is positive and
                    ' no minimum pressure was hit. Otherwise the junction is pinned to
                    ' PressureMinAllowed and the leg is flagged as exceeding choked flow.
                    If FlowTemp > 0.0 And Not MinPressureFound Then
                        If JctIsPRV(LastJctIndex) Then
                            ' Do Not get pressures. Pump Class sets P1 for pumps.
                        ElseIf PUMPMod.PumpCtrlState(LastJctIndex) >= 5 Then
                            ' Do Not get pressures. Pump Class sets P1 for pumps.
                        Else
                            JctObj(LastJctIndex).OutputPressureStag = FlowTemp
                        End If
                        SolverLegObj(Leg).ChokeStatus = ChokeParams.UNCHOKED
                    Else
                        If JctIsPRV(LastJctIndex) Then
                            ' Do Not get pressures. Pump Class sets P1 for pumps.
                        ElseIf PUMPMod.PumpCtrlState(LastJctIndex) >= 5 Then
                            ' Do Not get pressures. Pump Class sets P1 for pumps.
                        Else
                            JctObj(LastJctIndex).OutputPressureStag = COMPDATA.SolutionData.PressureMinAllowed
                        End If
                        SolverLegObj(Leg).ChokeStatus = ChokeParams.SET_FLOW_EXCEEDS_CHOKED_FLOW
                    End If

                End If

                ' For an FCV or flow pump at the upstream end, the upstream pressure is taken from
                ' the second pipe's end at that junction rather than from the junction itself.
                If JctIsFCV(FirstJctIndex) Or JctIsFlowPump(FirstJctIndex) Then
                    FromPipe = JctObj(FirstJctIndex).PipeIndex(2)
                    EndOfPipe1_2 = FindPipeEndpoint(FromPipe, FirstJctIndex)
                    JPo1Min = PipeObj(FromPipe).OutputPressureStag(EndOfPipe1_2)
                Else
                    JPo1Min = JctObj(FirstJctIndex).OutputPressureStag
                End If

                ' FlowLeg is never zero in this branch, so the division is defined. Example:
                ' JPo1Min = 120, dPAddLeg = 5, JPo2Max = 100, FlowLeg = 5 gives RLeg = 25 / 25 =
                ' 1.
                .RLeg = (JPo1Min + .dPAddLeg() - JPo2Max) / (.FlowLeg ^ 2)
            End If
    End With

End Sub

End Module
