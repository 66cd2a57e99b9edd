Option Compare Text
Option Strict Off
Option Explicit On

Imports System.Math
Imports EpanetCommon
Partial Module SolveMod
#Region "Solver Submodule"
    ''' <summary>
    ''' Computes the straight-through pressure
    ''' coefficient (loss coefficient) for a pipe connected to a specific pipe apex of a tee wye (or Y-fitting)
    ''' </summary>
    ''' <param name="FlowPipeTee">Array containing the flow in the two main pipes (straight through) and two branches </param>
    ''' <param name="Pattern">The number between 1 and 6 designating which pipe(s) is(are) 
    ''' connected at which apex, and also which pipe group is present:
    ''' </param>
    ''' <param name="JctIndex">Index of the fitting in the junction object array</param>
    ''' <param name="PipeIndex">Index of the pipe in the pipe object array for which the headloss is being computed</param>
    ''' <param name="Angle">Angle formed by the two main pipes of the TW measured in degrees</param>
    ''' <returns>Pressure Coefficient</returns>
    Private Function TeeStraightLoss(ByRef FlowPipeTee() As Double, ByRef Pattern As Integer, ByRef JctIndex As Integer _
    , ByRef PipeIndex As Integer, ByVal Angle As Single) As Single
        'Proposed straight-through loss coefficient model

        Dim PipeInTee1 As Integer 'pipe index in the pipe object for pipe(s) connected to apex 1 (if any)
        Dim PipeInTee2 As Integer 'pipe index in the pipe object for pipe(s) connected to apex 2 (if any)
        Dim PipeInTee3 As Integer 'pipe index in the pipe object for pipe(s) connected to apex 3 (if any)

        Dim NodeIndex As Integer
        Dim K1 As Single
        Dim K3 As Single
        Dim K4 As Single
        Dim K5 As Single
        Dim K6 As Single
        Dim p_theta As Single
        Dim theta_rad As Single
        Dim phi As Single
        Dim AreaRatio As Single
        Dim qB1 As Single
        Dim qB3 As Single
        Dim dens1, dens2 As Single
        Dim CheckNode As Integer
        Dim Slope As Single
        Dim Check As Integer
        Dim EndNode As Integer

        Dim Dplus As Single

        ' Any pipe not matched by the selected case returns 0. In case 1, K1 then stays at its
        ' default 0, so the guard below also yields 0.
        TeeStraightLoss = 0 'default value

        'Addresses a small flow in the branch pipes by setting a minimum flow split
        '---------------------------------------------------------------------------------------------------------------
        Check = 0
        ' Only a user split in [0, 0.1] is accepted; anything else falls back to 0.001. With 0,
        ' clamping is off in cases 1 to 4, because an Abs ratio is never below 0.
        If (UserMinFlowSplit >= 0) And (UserMinFlowSplit <= 0.1) Then
            Dplus = UserMinFlowSplit
        Else
            Dplus = 0.001
        End If

        ' The early exit comes before any clamping, so FlowPipeTee is left untouched when losses
        ' are off.
        If JctObj(JctIndex).JTeeWye.LossType = tPrcLossTypes.nPLNone Then
            'if loss coefficient is set to zero (i.e. no effect on the flow and output), do not compute it.
            'Instead, set it to zero without iterations
            TeeStraightLoss = 0
            Exit Function
        End If

        '------------------------------------------
        'Defines the pipe indices for each tee apex
        '------------------------------------------
        With JctObj(JctIndex)
            PipeInTee1 = .PipeIndex(1)
            PipeInTee2 = .PipeIndex(2)
            PipeInTee3 = .PipeIndex(3)
        End With

        Select Case Pattern
            Case 1 '1-2 connections (1 is the straight through pipe)
                ' Each pattern gives zero for one apex pipe; only the other two receive a
                ' straight-through coefficient.
                If PipeIndex = PipeInTee1 Then 'extra loss in pipe tee is only for connections between apices 1 & 2 & 3 if the arrow head side
                    TeeStraightLoss = 0
                    Exit Function
                End If
                ' Patterns 1 and 4 use the supplement of the measured angle. Capping at 90 degrees
                ' keeps Cos(theta_rad) at 0 or above.
                Angle = 180 - Angle
                If Angle > 90 Then Angle = 90
                theta_rad = 0.01745329277777778 * Angle 'Convert the angle to radians

                NodeIndex = PipeInTee1
                EndNode = FindPipeEndpoint(NodeIndex, JctIndex)
                ' K6 is Q/(A·ρ) for pipe 1. It is the reference value the coefficient is rescaled
                ' from.
                K6 = FlowPipeTee(1) / (PipeObj(NodeIndex).Area(diaChangeEnum.diaSolverReduced) * DensityStaticInPipe(NodeIndex, EndNode, FlowPipeTee(1))) 'HGL slope in the straight 1 before the contraction

                'compute density in sections 1, 3
                EndNode = FindPipeEndpoint(PipeInTee1, JctIndex)
                dens1 = DensityStaticInPipe(PipeInTee1, EndNode, FlowPipeTee(1))

                EndNode = FindPipeEndpoint(PipeInTee3, JctIndex)
                dens1 = dens1 / DensityStaticInPipe(PipeInTee3, EndNode, FlowPipeTee(3))
                'ratio between density in the branch and main pipe

                'This the ratio of flow in the main pipe and the diverging pipe
                qB3 = CType(Abs(FlowPipeTee(3) / FlowPipeTee(1) * dens1), Single)
                If qB3 < Dplus Then
                    qB3 = Dplus
                    ' FlowPipeTee is passed ByRef, so this writes the raised branch flow back into
                    ' the caller's array. The rest of the solver then sees the clamped flow, not
                    ' the flow it passed in. Example: Q1 = 10, Q3 = 0.005, equal densities gives
                    ' qB3 = 0.0005. That becomes 0.001, and Q3 is rewritten to 0.01 with its sign
                    ' kept.
                    FlowPipeTee(3) = Sign(FlowPipeTee(3)) * qB3 * Abs(FlowPipeTee(1) / dens1)
                End If
                ' Capping at 1 keeps the branch share no larger than the through flow, so the
                ' loss-factor formulas stay within their range.
                If qB3 > 1 Then qB3 = 1
                ' This is the branch area over the reference pipe area, using the solver's reduced
                ' diameter in both.
                AreaRatio = PipeObj(PipeInTee3).Area(diaChangeEnum.diaSolverReduced) / PipeObj(NodeIndex).Area(diaChangeEnum.diaSolverReduced)

                If PipeIndex = PipeInTee3 Then
                    EndNode = FindPipeEndpoint(PipeIndex, JctIndex)
                    K1 = FlowPipeTee(3) / (PipeObj(PipeIndex).Area(diaChangeEnum.diaSolverReduced) * DensityStaticInPipe(PipeIndex, EndNode, FlowPipeTee(3))) 'find the HGL slope in the branch
                    ' qB3/AreaRatio is the branch-to-main velocity ratio. Example: qB3 = 0.5 and
                    ' AreaRatio = 0.25 gives 2.
                    K3 = CType(TEEMod.APrime(qB3, AreaRatio, Angle) * (1 + (qB3 / AreaRatio) ^ 2 - 2 * (qB3 / AreaRatio) * Cos(theta_rad)), Single)
                ElseIf PipeIndex = PipeInTee2 Then 'loss in pipe 2
                    EndNode = FindPipeEndpoint(PipeIndex, JctIndex)
                    K1 = FlowPipeTee(2) / (PipeObj(PipeIndex).Area(diaChangeEnum.diaSolverReduced) * DensityStaticInPipe(PipeIndex, EndNode, FlowPipeTee(2))) 'HGL slope in pipe 2
                    K3 = CType(TEEMod.TAU(qB3, AreaRatio) * qB3 ^ 2, Single)
                End If

                'if the HGL slopes are too small leave the loss coefficient (K_s) as zero to avoid flooding
                If Abs(K1) > 0.0000000001 Then 'Why is the value of 1.0D-20 too small and causes an infinite cost?
                    ' Both K6 and K1 are Q/(A·ρ). Squaring their ratio moves the coefficient from
                    ' the reference pipe's velocity head to this pipe's. Example: K6 = 2 and K1 =
                    ' 1 multiplies K3 by 4.
                    TeeStraightLoss = CType(K3 * (K6 / K1) ^ 2, Single)
                Else
                    TeeStraightLoss = 0
                End If


            Case 2 '1-3 connection (1 is the straight through pipe)
                If PipeIndex = PipeInTee2 Then
                    TeeStraightLoss = 0
                    Exit Function
                End If
                NodeIndex = PipeInTee2
                EndNode = FindPipeEndpoint(PipeInTee2, JctIndex)
                dens1 = DensityStaticInPipe(PipeInTee2, EndNode, FlowPipeTee(2)) 'density in pipe 2

                EndNode = FindPipeEndpoint(PipeInTee3, JctIndex)
                dens1 = dens1 / DensityStaticInPipe(PipeInTee3, EndNode, FlowPipeTee(3)) 'divided by the density in pipe 3

                'This the ratio of flow in the main pipe and the diverging pipe
                qB1 = CType(Abs(FlowPipeTee(3) / FlowPipeTee(2) * dens1), Single) 'Proportional flow in pipe 2
                If qB1 < Dplus Then
                    qB1 = Dplus
                    FlowPipeTee(3) = Sign(FlowPipeTee(3)) * qB1 * Abs(FlowPipeTee(2) / dens1)
                End If

                If qB1 > 1 Then qB1 = 1
                AreaRatio = PipeObj(PipeInTee3).Area(diaChangeEnum.diaSolverReduced) / PipeObj(NodeIndex).Area(diaChangeEnum.diaSolverReduced)
                If Angle > 90 Then
                    Angle = 90
                End If
                theta_rad = 0.01745329277777778 * Angle 'Convert the angle to radians
                ' p_theta is the dynamic pressure in the upstream pipe. Dividing by the target
                ' pipe's dynamic pressure rebases the coefficient onto that pipe.
                p_theta = DynPressureInPipe_Arrow(JctIndex, NodeIndex, 0, True, True)


                If PipeIndex = PipeInTee1 Then

                    ' Below 75 degrees the angle-dependent form is used. From 75 degrees up, the
                    ' angle drops out: 1.55·q − q². Example: q = 0.5 gives 0.525.
                    If Angle < 75 Then
                        phi = CType(1 _
                            - (1 _
                            - qB1) ^ 2 _
                            - 2 * Cos(theta_rad) * qB1 ^ 2 / AreaRatio, Single)
                    Else
                        phi = CType(1.55 * qB1 - qB1 ^ 2, Single)
                    End If
                    ' Zero flow is checked first so that a zero dynamic pressure in pipe 1 is
                    ' never used as a divisor.
                    If FlowPipeTee(1) <> 0 Then
                        K3 = CType(phi * p_theta / DynPressureInPipe_Arrow(JctIndex, PipeInTee1, 0, True, True), Single) 'stet = phi * dynamic head in the upstream (main) pipe / dynamic head in the straight-through pipe.
                    Else
                        K3 = 0
                    End If
                    TeeStraightLoss = K3 'copy it to the output variable

                ElseIf PipeIndex = PipeInTee3 Then

                    K5 = CType(TEEMod.A_Tee(qB1, AreaRatio) * (1 + (qB1 / AreaRatio) ^ 2 _
                                    - 2 * (1 - qB1) ^ 2 _
                                    - 2 * Cos(theta_rad) * qB1 ^ 2 / AreaRatio), Single) 'Compute K5
                    ' A zero pipe 3 flow skips the division by its dynamic pressure and gives 0.
                    If FlowPipeTee(3) <> 0 Then
                        K6 = CType(K5 * p_theta / DynPressureInPipe_Arrow(JctIndex, PipeInTee3, 0, True, True), Single) 'Compute final loss
                    Else
                        K6 = 0
                    End If
                    TeeStraightLoss = K6 'copy it to the output variable

                End If

            ' This mirrors case 1, with pipe 2 as the straight-through reference instead of pipe
            ' 1.
            Case 3 '2-3 connection  (2 is the straight through pipe)
                If PipeIndex = PipeInTee2 Then
                    TeeStraightLoss = 0
                    Exit Function
                End If

                If Angle > 90 Then Angle = 90
                theta_rad = 0.01745329277777778 * Angle 'convert the angle to radians

                NodeIndex = PipeInTee2
                EndNode = FindPipeEndpoint(NodeIndex, JctIndex)
                K6 = FlowPipeTee(2) / (PipeObj(NodeIndex).Area(diaChangeEnum.diaSolverReduced) * DensityStaticInPipe(NodeIndex, EndNode, FlowPipeTee(2))) 'HGL slope in the straight pipe 2

                EndNode = FindPipeEndpoint(PipeInTee2, JctIndex)
                dens1 = DensityStaticInPipe(PipeInTee2, EndNode, FlowPipeTee(2)) 'density in pipe 2

                EndNode = FindPipeEndpoint(PipeInTee3, JctIndex)
                dens1 = dens1 / DensityStaticInPipe(PipeInTee3, EndNode, FlowPipeTee(3)) 'divided by the density in pipe 3

                'This the ratio of flow in the main pipe and the diverging pipe
                qB1 = CType(Abs(FlowPipeTee(3) / FlowPipeTee(2) * dens1), Single) 'Proportional flow in pipe 2
                If qB1 < Dplus Then
                    qB1 = Dplus
                    FlowPipeTee(3) = Sign(FlowPipeTee(3)) * qB1 * Abs(FlowPipeTee(2) / dens1)
                End If
                If qB1 > 1 Then qB1 = 1

                AreaRatio = PipeObj(PipeInTee3).Area(diaChangeEnum.diaSolverReduced) / PipeObj(NodeIndex).Area(diaChangeEnum.diaSolverReduced)

                If PipeIndex = PipeInTee3 Then
                    EndNode = FindPipeEndpoint(PipeIndex, JctIndex)
                    K1 = FlowPipeTee(3) / (PipeObj(PipeIndex).Area(diaChangeEnum.diaSolverReduced) * DensityStaticInPipe(PipeIndex, EndNode, FlowPipeTee(3))) 'find the HGL slope in the branch
                    K3 = CType(TEEMod.APrime(qB1, AreaRatio, Angle) * (1 + (qB1 / AreaRatio) ^ 2 - 2 * (qB1 / AreaRatio) * Cos(theta_rad)), Single)
                ElseIf PipeIndex = PipeInTee1 Then
                    EndNode = FindPipeEndpoint(PipeIndex, JctIndex)
                    K1 = FlowPipeTee(1) / (PipeObj(PipeIndex).Area(diaChangeEnum.diaSolverReduced) * DensityStaticInPipe(PipeIndex, EndNode, FlowPipeTee(1))) 'HGL slope in pipe 1
                    K3 = CType(TEEMod.TAU(qB1, AreaRatio) * qB1 ^ 2, Single)
                End If

                ' Values of 1e-10 or less count as no flow, and 0 is returned instead of a huge
                ' coefficient.
                If Abs(K1) > 0.0000000001 Then
                    TeeStraightLoss = CType(K3 * (K6 / K1) ^ 2, Single)
                Else
                    TeeStraightLoss = 0
                End If

            Case 4 '1-3 connection  (3 is the straight through pipe)
                If PipeIndex = PipeInTee1 Then
                    TeeStraightLoss = 0
                    Exit Function
                End If
                NodeIndex = PipeInTee1
                EndNode = FindPipeEndpoint(PipeInTee1, JctIndex)
                dens1 = DensityStaticInPipe(PipeInTee1, EndNode, FlowPipeTee(1))

                EndNode = FindPipeEndpoint(PipeInTee3, JctIndex)
                dens1 = dens1 / DensityStaticInPipe(PipeInTee3, EndNode, FlowPipeTee(3))

                'This the ratio of flow in the main pipe and the diverging pipe
                qB1 = CType(Abs(FlowPipeTee(3) / FlowPipeTee(1) * dens1), Single) 'proportional flow in pipe 1
                If qB1 < Dplus Then
                    qB1 = Dplus
                    FlowPipeTee(3) = Sign(FlowPipeTee(3)) * qB1 * Abs(FlowPipeTee(1) / dens1)
                End If
                If qB1 > 1 Then qB1 = 1
                AreaRatio = PipeObj(PipeInTee3).Area(diaChangeEnum.diaSolverReduced) / PipeObj(NodeIndex).Area(diaChangeEnum.diaSolverReduced)
                ' K5 and K3 are both formed before the pipe test; only the one for the requested
                ' pipe is used.
                Angle = 180 - Angle
                If Angle > 90 Then Angle = 90
                theta_rad = 0.01745329277777778 * Angle 'Convert the angle to radions

                ' Unlike cases 1 and 3, this result is rebased through dynamic pressures, not
                ' through a squared velocity ratio.
                K5 = CType(TEEMod.A_Tee(qB1, AreaRatio) * (1 + (qB1 / AreaRatio) ^ 2 - 2 * (1 - qB1) ^ 2 - 2 * Cos(theta_rad) * qB1 ^ 2 / AreaRatio), Single)
                If Angle < 75 Then
                    K3 = CType(1 - (1 - qB1) ^ 2 - 2 * Cos(theta_rad) * qB1 ^ 2 / AreaRatio, Single)
                Else
                    K3 = CType(1.55 * qB1 - qB1 ^ 2, Single)
                End If
                p_theta = DynPressureInPipe_Arrow(JctIndex, NodeIndex, 0, True, True)

                If PipeIndex = PipeInTee2 Then
                    ' Zero flow in pipe 2 gives 0 and avoids dividing by its dynamic pressure.
                    If FlowPipeTee(2) <> 0 Then
                        K4 = CType(K3 * p_theta / DynPressureInPipe_Arrow(JctIndex, PipeInTee2, 0, True, True), Single)
                    Else
                        K4 = 0
                    End If
                    TeeStraightLoss = K4

                ElseIf PipeIndex = PipeInTee3 Then
                    If FlowPipeTee(3) <> 0 Then
                        K6 = CType(K5 * p_theta / DynPressureInPipe_Arrow(JctIndex, PipeInTee3, 0, True, True), Single)
                    Else
                        K6 = 0
                    End If
                    TeeStraightLoss = K6

                End If

            ' Pipe 3 is the reference here. K6 uses its flow, and every branch ratio below is
            ' taken against it.
            Case 5 'Other junctions with nodes on the arrowhead side //3 pipes in general
                If PipeIndex = PipeInTee3 Then
                    TeeStraightLoss = 0
                    Exit Function
                End If

                NodeIndex = PipeInTee3
                Check = FindPipeEndpoint(NodeIndex, JctIndex)
                K6 = FlowPipeTee(3) / (PipeObj(NodeIndex).Area(diaChangeEnum.diaSolverReduced) * DensityStaticInPipe(NodeIndex, Check, FlowPipeTee(3)))

                ' CheckNode belongs to the requested pipe and Check to pipe 3. Densities are
                ' evaluated at each pipe's own end at this junction.
                CheckNode = FindPipeEndpoint(PipeIndex, JctIndex) 'the endpoint of the pipe connected to a node for which K is being computed

                If PipeIndex = PipeInTee1 Then
                    ' Clamping runs in both directions and before K1 and Slope are formed, so both
                    ' use the adjusted flows. If the branch is below Dplus times the pipe 3 flow,
                    ' the branch is raised. Otherwise, if pipe 3 is below Dplus times the branch
                    ' flow, pipe 3 is raised. Both rewrites land in the caller's FlowPipeTee.
                    If FlowPipeTee(1) < (Dplus * FlowPipeTee(3)) Then
                        qB3 = Dplus
                        ' The density ratio here is the inverse of the one in the ElseIf branch,
                        ' because the flow being rewritten is the other one.
                        dens1 = DensityStaticInPipe(NodeIndex, Check, FlowPipeTee(3)) / DensityStaticInPipe(PipeIndex, CheckNode, FlowPipeTee(1))
                        FlowPipeTee(1) = Sign(FlowPipeTee(1)) * qB3 * Abs(FlowPipeTee(3) / dens1)
                    ElseIf FlowPipeTee(3) < (Dplus * FlowPipeTee(1)) Then
                        qB3 = Dplus
                        dens1 = DensityStaticInPipe(PipeIndex, CheckNode, FlowPipeTee(1)) / DensityStaticInPipe(NodeIndex, Check, FlowPipeTee(3))
                        FlowPipeTee(3) = Sign(FlowPipeTee(3)) * qB3 * Abs(FlowPipeTee(1) / dens1)
                    End If
                    dens2 = DensityStaticInPipe(PipeInTee1, CheckNode, FlowPipeTee(1))
                    K1 = FlowPipeTee(1) / (PipeObj(PipeInTee1).Area(diaChangeEnum.diaSolverReduced) * dens2)


                Else
                    If FlowPipeTee(2) < (Dplus * FlowPipeTee(3)) Then
                        qB3 = Dplus
                        dens1 = DensityStaticInPipe(NodeIndex, Check, FlowPipeTee(3)) / DensityStaticInPipe(PipeIndex, CheckNode, FlowPipeTee(2))
                        FlowPipeTee(2) = Sign(FlowPipeTee(2)) * qB3 * Abs(FlowPipeTee(3) / dens1)
                    ElseIf FlowPipeTee(3) < (Dplus * FlowPipeTee(2)) Then
                        qB3 = Dplus
                        dens1 = DensityStaticInPipe(PipeIndex, CheckNode, FlowPipeTee(2)) / DensityStaticInPipe(NodeIndex, Check, FlowPipeTee(3))
                        FlowPipeTee(3) = Sign(FlowPipeTee(3)) * qB3 * Abs(FlowPipeTee(2) / dens1)
                    End If
                    dens2 = DensityStaticInPipe(PipeInTee2, CheckNode, FlowPipeTee(2))
                    K1 = FlowPipeTee(2) / (PipeObj(PipeInTee2).Area(diaChangeEnum.diaSolverReduced) * dens2)

                End If

                If PipeIndex = PipeInTee1 Then
                    ' The first argument, 1 here and 3 in case 6, is the only difference between
                    ' the two patterns' coefficients.
                    Slope = CType(TEEMod.MillerTeeBranchFlow(1, FlowPipeTee(1) / FlowPipeTee(3)), Single)
                ElseIf PipeIndex = PipeInTee2 Then
                    Slope = CType(TEEMod.MillerTeeBranchFlow(1, FlowPipeTee(2) / FlowPipeTee(3)), Single)
                Else
                    Slope = CType(TEEMod.MillerTeeBranchFlow(1, 1), Single)
                End If

                ' Only an exact zero is guarded here, not a small threshold as in cases 1 and 3.
                If K1 <> 0 Then
                    TeeStraightLoss = CType(Slope * (K6 / K1) ^ 2, Single) 'Equation (3.31)
                Else
                    TeeStraightLoss = 0
                End If

            Case 6 ' All three pipes are equal //The node is on the arrow head side, Pattern = 6
                If PipeIndex = PipeInTee3 Then
                    TeeStraightLoss = 0
                    Exit Function
                End If

                NodeIndex = PipeInTee3
                Check = FindPipeEndpoint(NodeIndex, JctIndex)
                K6 = FlowPipeTee(3) / (PipeObj(NodeIndex).Area(diaChangeEnum.diaSolverReduced) * DensityStaticInPipe(NodeIndex, Check, FlowPipeTee(3)))
                CheckNode = FindPipeEndpoint(PipeIndex, JctIndex) 'the end (or start) node of the pipe connected to a node that the K should be computed


                If PipeIndex = PipeInTee1 Then


                    ' The same two-way clamp as case 5, rewriting the caller's FlowPipeTee.
                    If FlowPipeTee(1) < (Dplus * FlowPipeTee(3)) Then
                        qB3 = Dplus
                        dens1 = DensityStaticInPipe(NodeIndex, Check, FlowPipeTee(3)) / DensityStaticInPipe(PipeInTee1, CheckNode, FlowPipeTee(1))
                        FlowPipeTee(1) = Sign(FlowPipeTee(1)) * qB3 * Abs(FlowPipeTee(3) / dens1)
                    ElseIf FlowPipeTee(3) < (Dplus * FlowPipeTee(1)) Then
                        qB3 = Dplus
                        dens1 = DensityStaticInPipe(PipeInTee1, CheckNode, FlowPipeTee(1)) / DensityStaticInPipe(NodeIndex, Check, FlowPipeTee(3))
                        FlowPipeTee(3) = Sign(FlowPipeTee(3)) * qB3 * Abs(FlowPipeTee(1) / dens1)
                    End If

                    dens2 = DensityStaticInPipe(PipeInTee1, CheckNode, FlowPipeTee(1))
                    K1 = FlowPipeTee(1) / (PipeObj(PipeInTee1).Area(diaChangeEnum.diaSolverReduced) * dens2)


                Else
                    If FlowPipeTee(2) < (Dplus * FlowPipeTee(3)) Then
                        qB3 = Dplus
                        dens1 = DensityStaticInPipe(NodeIndex, Check, FlowPipeTee(3)) / DensityStaticInPipe(PipeInTee2, CheckNode, FlowPipeTee(2))
                        FlowPipeTee(2) = Sign(FlowPipeTee(2)) * qB3 * Abs(FlowPipeTee(3) / dens1)
                    ElseIf FlowPipeTee(3) < (Dplus * FlowPipeTee(2)) Then
                        qB3 = Dplus
                        dens1 = DensityStaticInPipe(PipeInTee2, CheckNode, FlowPipeTee(2)) / DensityStaticInPipe(NodeIndex, Check, FlowPipeTee(3))
                        FlowPipeTee(3) = Sign(FlowPipeTee(3)) * qB3 * Abs(FlowPipeTee(2) / dens1)
                    End If

                    dens2 = DensityStaticInPipe(PipeInTee2, CheckNode, FlowPipeTee(2))
                    K1 = FlowPipeTee(2) / (PipeObj(PipeInTee2).Area(diaChangeEnum.diaSolverReduced) * dens2)

                End If

                If PipeIndex = PipeInTee1 Then
                    Slope = CType(TEEMod.MillerTeeBranchFlow(3, FlowPipeTee(1) / FlowPipeTee(3)), Single)
                ElseIf PipeIndex = PipeInTee2 Then
                    Slope = CType(TEEMod.MillerTeeBranchFlow(3, FlowPipeTee(2) / FlowPipeTee(3)), Single)
                Else
                    Slope = CType(TEEMod.MillerTeeBranchFlow(3, 1), Single)
                End If

                If K1 <> 0 Then
                    TeeStraightLoss = CType(Slope * (K6 / K1) ^ 2, Single) 'Equation (3.31)
                Else
                    TeeStraightLoss = 0
                End If

        End Select
    End Function

    ''' <summary>
    ''' Loss coefficient of a pipe at a wye (Y-fitting). The straight-through model above already
    ''' takes the angle between the main pipes, so a wye is that model at its own angle.
    ''' </summary>
    Private Function WyeLoss(ByRef FlowPipeTee() As Double, ByRef Pattern As Integer, ByRef JctIndex As Integer _
    , ByRef PipeIndex As Integer, ByVal Angle As Single) As Single
        Return TeeStraightLoss(FlowPipeTee, Pattern, JctIndex, PipeIndex, Angle)
    End Function

#End Region

End Module
