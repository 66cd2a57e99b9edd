' Computes loss coefficients for rounded tee junctions and provides solver helpers that total
' junction flow and energy imbalances, copy solved leg flows onto pipes, and update the progress
' form once a run ends. TeeStraightLossRounded reads junction and pipe data from JctObj and
' PipeObj and can raise small flows in the caller's FlowPipeTee array, so later use of that array
' sees the adjusted values. TotalInFlow and TotalInFlowEnergy both depend on OutputFlowPipe, which
' TransferLegFlowToPipe fills from SolverLegObj, so legs must be transferred before totals are
' taken. Option Compare Text makes string comparisons in this module case-insensitive.
Option Compare Text

Partial Module SolveMod

#Region "Arrow Elements"

    ''' <summary>
    ''' Returns the loss coefficient for one pipe of a rounded tee, rescaled to that pipe's own
    ''' velocity or dynamic pressure. Pattern picks a reference pipe K and a pipe whose loss is
    ''' zero, and FlowPipeTee(1..3) holds the flows of the pipes in junction slots 1..3. Angle is
    ''' passed ByVal, so changes made here stay local. FlowPipeTee is ByRef, and the minimum-split
    ''' clamps write into the caller's array.
    ''' </summary>
    Private Function TeeStraightLossRounded(ByRef FlowPipeTee() As Double, ByRef Pattern As Integer, ByRef JctIndex As Integer, ByRef PipeIndex As Integer, ByVal Angle As Single) As Single
        Dim EndPointK As Integer = 0
        Dim FlowRatioAbs As Single
        Dim StraightLoss As Single
        Dim SL As Single
        Dim AreaRatio As Single
        Dim W1StagPressure As Single
        Dim StraightLossA, StraightLossB, StraightLossC As Single

        Dim EndPoint As Integer
        Dim MinFlow As Single

        ' A user minimum split is accepted only when it lies in 0 to 0.1 inclusive. Any other
        ' value falls back to 0.001.
        If UserMinFlowSplit >= 0 And UserMinFlowSplit <= 0.1 Then
            MinFlow = UserMinFlowSplit
        Else
            MinFlow = 0.001
        End If
        With JctObj(JctIndex)
            ' With loss type 2 this routine adds nothing, whatever the pattern.
            If .JTeeWye.LossType = 2 Then
                TeeStraightLossRounded = 0
                Exit Function
            End If
            ' Slots 1, 2 and 3 pair with FlowPipeTee(1), (2) and (3) throughout the cases below.
            Dim PipeA As Integer = .PipeIndex(1)
            Dim PipeB As Integer = .PipeIndex(2)
            Dim PipeC As Integer = .PipeIndex(3)
            Select Case Pattern
                Case 1
                    ' In pattern 1, pipe A is the reference (K) and carries no loss of its own.
                    ' Pipe C gets the rounded diverging value and pipe B uses the sharp-edged
                    ' routine.
                    If PipeIndex = PipeA Then
                        TeeStraightLossRounded = 0
                        Exit Function
                    ElseIf PipeIndex = PipeC Then
                        Dim PipeK As Integer = PipeA
                        ' Pipe C's angle is measured from the other side here, so it is mirrored
                        ' and then capped at 90. For example, 135 becomes 45, and 60 becomes 120,
                        ' which is then capped to 90.
                        Angle = 180 - Angle
                        If Angle > 90 Then
                            Angle = 90
                        End If
                        EndPoint = FindPipeEndpoint(PipeK, JctIndex)
                        ' VelK is the velocity in the reference pipe, found as flow divided by
                        ' area and density at the junction end. The loss is later rescaled by this
                        ' value.
                        Dim VelK As Single = FlowPipeTee(1) / PipeObj(PipeK).Area(diaChangeEnum.diaSolverReduced) / DensityStaticInPipe(PipeK, EndPoint, FlowPipeTee(1))
                        Dim EndPointA As Integer = FindPipeEndpoint(PipeA, JctIndex)
                        Dim DensityRatio As Single = DensityStaticInPipe(PipeA, EndPointA, FlowPipeTee(1))
                        Dim EndPointC As Integer = FindPipeEndpoint(PipeC, JctIndex)
                        DensityRatio = DensityRatio / DensityStaticInPipe(PipeC, EndPointC, FlowPipeTee(3))
                        ' Multiplying the flow ratio by rhoA/rhoC turns a ratio of mass flows into
                        ' a ratio of volume flows. For example, F3=2, F1=10, rhoA=1.2 and rhoC=1.0
                        ' give a ratio of 0.24.
                        FlowRatioAbs = Math.Abs((FlowPipeTee(3)) / (FlowPipeTee(1)) * DensityRatio)
                        If FlowRatioAbs < MinFlow Then
                            FlowRatioAbs = MinFlow
                            ' When the ratio drops below MinFlow, the branch flow is rewritten so
                            ' the ratio equals MinFlow exactly, keeping its sign. With
                            ' MinFlow=0.001, F1=10 and a DensityRatio of 1.2, F3 becomes ±0.00833.
                            ' This new value goes back to the caller.
                            FlowPipeTee(3) = Math.Sign(FlowPipeTee(3)) * FlowRatioAbs * Math.Abs(FlowPipeTee(1) / DensityRatio)
                        End If
                        ' The table lookup below gets a ratio no greater than 1, but the flows
                        ' themselves are left unchanged.
                        If FlowRatioAbs > 1 Then FlowRatioAbs = 1
                        AreaRatio = PipeObj(PipeC).Area(diaChangeEnum.diaSolverReduced) / PipeObj(PipeK).Area(diaChangeEnum.diaSolverReduced)
                        StraightLoss = TeeDivergeRoundData(FlowRatioAbs, AreaRatio, Angle)
                        EndPoint = FindPipeEndpoint(PipeIndex, JctIndex)
                        ' Despite its name, this is the velocity in the pipe being evaluated,
                        ' found as flow over area times density. It uses FlowPipeTee(3) after any
                        ' clamp.
                        W1StagPressure = FlowPipeTee(3) / (PipeObj(PipeIndex).Area(diaChangeEnum.diaSolverReduced) * DensityStaticInPipe(PipeIndex, EndPoint, FlowPipeTee(3)))
                        If Math.Abs(W1StagPressure) > 0.0000000001 Then
                            ' Rebases the coefficient from the reference velocity to this pipe's
                            ' velocity. A table value of 0.3 with VelK=10 and W=5 gives 0.3 × 4 =
                            ' 1.2. Near-zero velocities return 0 so the division cannot blow up.
                            SL = StraightLoss * (VelK / W1StagPressure) ^ 2
                        Else
                            SL = 0
                        End If
                    ElseIf PipeIndex = PipeB Then
                        ' Pipe B keeps the original Angle, because only the pipe C branch mirrors
                        ' it.
                        SL = TeeStraightLoss(FlowPipeTee, Pattern, JctIndex, PipeIndex, Angle)
                    End If

                ' In pattern 2, pipe B is the reference and has zero loss. Pipes A and C use the
                ' converging tables with the angle capped at 90 but not mirrored.
                Case 2
                    If PipeIndex = PipeB Then
                        TeeStraightLossRounded = 0
                        Exit Function
                    Else
                        Dim PipeK As Integer = PipeB
                        Dim EndPointB As Integer = FindPipeEndpoint(PipeB, JctIndex)
                        Dim DensityRatio As Single = DensityStaticInPipe(PipeB, EndPointB, FlowPipeTee(2))
                        Dim EndPointC As Integer = FindPipeEndpoint(PipeC, JctIndex)
                        DensityRatio = DensityRatio / DensityStaticInPipe(PipeC, EndPointC, FlowPipeTee(3))
                        ' This is the volume-flow ratio of branch C to reference B, using the same
                        ' density correction and clamps as pattern 1.
                        FlowRatioAbs = Math.Abs((FlowPipeTee(3)) / (FlowPipeTee(2)) * DensityRatio)
                        If FlowRatioAbs < MinFlow Then
                            FlowRatioAbs = MinFlow
                            FlowPipeTee(3) = Math.Sign(FlowPipeTee(3)) * FlowRatioAbs * Math.Abs(FlowPipeTee(2) / DensityRatio)
                        End If
                        If FlowRatioAbs > 1 Then FlowRatioAbs = 1
                        AreaRatio = PipeObj(PipeC).Area(diaChangeEnum.diaSolverReduced) / PipeObj(PipeK).Area(diaChangeEnum.diaSolverReduced)
                        If Angle > 90 Then Angle = 90
                        ' The reference pipe's dynamic pressure at the junction is the numerator
                        ' of the rescaling below.
                        Dim JctStagnationPressure As Single = DynPressureInPipe_Arrow(JctIndex, PipeK, 0d, True, True)

                        If PipeIndex = PipeA Then
                            StraightLossA = TeeConvergeStraightRoundData(FlowRatioAbs, AreaRatio, Angle)
                            If FlowPipeTee(1) <> 0 Then
                                ' Converts the coefficient from the reference pipe's dynamic
                                ' pressure to pipe A's. For example, 0.4 × 200 / 100 gives 0.8.
                                ' When pipe A's flow is exactly zero, the loss is set to 0 and the
                                ' division is skipped.
                                StraightLoss = StraightLossA * JctStagnationPressure / DynPressureInPipe_Arrow(JctIndex, PipeA, 0d, True, True)
                            Else
                                StraightLoss = 0
                            End If
                            SL = StraightLoss
                        ElseIf PipeIndex = PipeC Then
                            StraightLossB = TeeConvergeBranchRoundData(FlowRatioAbs, AreaRatio, Angle)
                            If FlowPipeTee(3) <> 0 Then
                                ' The same rescaling is applied for the branch, this time using
                                ' pipe C's own dynamic pressure.
                                StraightLossC = StraightLossB * JctStagnationPressure / DynPressureInPipe_Arrow(JctIndex, PipeC, 0d, True, True)
                            Else
                                StraightLossC = 0
                            End If
                            SL = StraightLossC
                        End If
                    End If



                ' Pattern 3 mirrors pattern 1 with pipe B as the reference and zero-loss pipe.
                ' Pipe A is handed to the sharp-edged routine, and the angle is capped but not
                ' mirrored.
                Case 3
                    If PipeIndex = PipeB Then
                        SL = 0
                        TeeStraightLossRounded = SL
                        Exit Function
                    ElseIf PipeIndex = PipeC Then
                        If Angle > 90 Then Angle = 90
                        Dim PipeK As Integer = PipeB
                        Dim EndPointB As Integer = FindPipeEndpoint(PipeK, JctIndex)
                        Dim VelK As Single = FlowPipeTee(2) / PipeObj(PipeK).Area(diaChangeEnum.diaSolverReduced) / DensityStaticInPipe(PipeK, EndPointB, FlowPipeTee(2))
                        Dim EndPointA As Integer = FindPipeEndpoint(PipeB, JctIndex)
                        ' Despite the variable name EndPointA, this is pipe B's density at its
                        ' junction end. It forms the rhoB/rhoC correction for the ratio C/B.
                        Dim DensityRatio As Single = DensityStaticInPipe(PipeB, EndPointA, FlowPipeTee(2))
                        Dim EndPointC As Integer = FindPipeEndpoint(PipeC, JctIndex)
                        DensityRatio = DensityRatio / DensityStaticInPipe(PipeC, EndPointC, FlowPipeTee(3))
                        FlowRatioAbs = Math.Abs(FlowPipeTee(3) / (FlowPipeTee(2)) * DensityRatio)
                        If FlowRatioAbs < MinFlow Then
                            FlowRatioAbs = MinFlow
                            FlowPipeTee(3) = Math.Sign(FlowPipeTee(3)) * FlowRatioAbs * Math.Abs(FlowPipeTee(2) / DensityRatio)
                        End If
                        If FlowRatioAbs > 1 Then FlowRatioAbs = 1
                        AreaRatio = PipeObj(PipeC).Area(diaChangeEnum.diaSolverReduced) / PipeObj(PipeK).Area(diaChangeEnum.diaSolverReduced)
                        StraightLoss = TeeDivergeRoundData(FlowRatioAbs, AreaRatio, Angle)
                        EndPoint = FindPipeEndpoint(PipeIndex, JctIndex)
                        W1StagPressure = FlowPipeTee(3) / (PipeObj(PipeIndex).Area(diaChangeEnum.diaSolverReduced) * DensityStaticInPipe(PipeIndex, EndPoint, FlowPipeTee(3)))
                        If Math.Abs(W1StagPressure) > 0.0000000001 Then
                            ' As in pattern 1, reference velocity squared over pipe C's velocity
                            ' squared rescales the diverging coefficient.
                            SL = StraightLoss * (VelK / W1StagPressure) ^ 2
                        Else
                            SL = 0
                        End If

                    ElseIf PipeIndex = PipeA Then
                        SL = TeeStraightLoss(FlowPipeTee, Pattern, JctIndex, PipeIndex, Angle)
                    End If

                ' Pattern 4 mirrors pattern 2 with pipe A as the reference. The angle is mirrored
                ' as 180 minus Angle before the cap, and pipe B is treated as the straight leg.
                Case 4
                    If PipeIndex = PipeA Then
                        SL = 0
                        TeeStraightLossRounded = SL
                        Exit Function
                    Else
                        Dim PipeK As Integer = PipeA
                        Angle = 180 - Angle
                        If Angle > 90 Then Angle = 90
                        Dim EndPointA As Integer = FindPipeEndpoint(PipeA, JctIndex)
                        Dim DensityRatio As Single = DensityStaticInPipe(PipeA, EndPointA, FlowPipeTee(1))
                        Dim EndPointC As Integer = FindPipeEndpoint(PipeC, JctIndex)
                        DensityRatio = DensityRatio / DensityStaticInPipe(PipeC, EndPointC, FlowPipeTee(3))
                        FlowRatioAbs = Math.Abs((FlowPipeTee(3)) / (FlowPipeTee(1)) * DensityRatio)
                        If FlowRatioAbs < MinFlow Then
                            FlowRatioAbs = MinFlow
                            FlowPipeTee(3) = Math.Sign(FlowPipeTee(3)) * FlowRatioAbs * Math.Abs(FlowPipeTee(1) / DensityRatio)
                        End If
                        If FlowRatioAbs > 1 Then FlowRatioAbs = 1
                        AreaRatio = PipeObj(PipeC).Area(diaChangeEnum.diaSolverReduced) / PipeObj(PipeK).Area(diaChangeEnum.diaSolverReduced)
                        If Angle > 90 Then Angle = 90
                        Dim JctStagnationPressure As Single = DynPressureInPipe_Arrow(JctIndex, PipeK, 0, True, True)

                        If PipeIndex = PipeB Then
                            StraightLossA = TeeConvergeStraightRoundData(FlowRatioAbs, AreaRatio, Angle)
                            If FlowPipeTee(2) <> 0 Then
                                ' Pipe B's converging-straight coefficient is rescaled by the
                                ' ratio of reference to own dynamic pressure. It is skipped when
                                ' pipe B's flow is exactly zero.
                                StraightLoss = StraightLossA * JctStagnationPressure / DynPressureInPipe_Arrow(JctIndex, PipeB, 0d, True, True)
                            Else
                                StraightLoss = 0
                            End If
                            SL = StraightLoss
                        ElseIf PipeIndex = PipeC Then
                            StraightLossB = TeeConvergeBranchRoundData(FlowRatioAbs, AreaRatio, Angle)
                            If FlowPipeTee(3) <> 0 Then
                                StraightLossC = StraightLossB * JctStagnationPressure / DynPressureInPipe_Arrow(JctIndex, PipeC, 0d, True, True)
                            Else
                                StraightLossC = 0
                            End If
                            SL = StraightLossC
                        End If
                    End If

                ' In pattern 5, pipe C is the reference with zero loss. Pipes A and B take values
                ' from MillerTeeBranchFlow with code 2, based on their share of pipe C's flow.
                Case 5
                    If PipeIndex = PipeC Then
                        SL = 0
                        TeeStraightLossRounded = SL
                        Exit Function
                    Else
                        Dim PipeK As Integer = PipeC
                        EndPointK = FindPipeEndpoint(PipeK, JctIndex)
                        ' VelK is pipe C's velocity, and it serves as the numerator of the final
                        ' velocity rescale.
                        Dim VelK As Single = FlowPipeTee(3) / PipeObj(PipeK).Area(diaChangeEnum.diaSolverReduced) / DensityStaticInPipe(PipeK, EndPointK, FlowPipeTee(3))
                        EndPoint = FindPipeEndpoint(PipeIndex, JctIndex)
                        Dim DensityRatio As Single
                        If PipeIndex = PipeA Then
                            ' These tests compare signed flows, so a negative F1 always counts as
                            ' below the minimum share. Only one of the two flows is raised, and
                            ' that one is written back to the caller.
                            If FlowPipeTee(1) < MinFlow * FlowPipeTee(3) Then
                                FlowRatioAbs = MinFlow
                                DensityRatio = DensityStaticInPipe(PipeK, EndPointK, FlowPipeTee(3)) / DensityStaticInPipe(PipeIndex, EndPoint, FlowPipeTee(1))
                                ' This sets F1 = MinFlow × |F3| × rhoA/rhoC, which makes the
                                ' volume share of A in C equal MinFlow. With F3=10, rhoA=rhoC and
                                ' MinFlow=0.001, F1 becomes 0.01, keeping the sign it already had.
                                FlowPipeTee(1) = Math.Sign(FlowPipeTee(1)) * FlowRatioAbs * Math.Abs(FlowPipeTee(3) / DensityRatio)
                            ElseIf FlowPipeTee(3) < MinFlow * FlowPipeTee(1) Then
                                FlowRatioAbs = MinFlow
                                DensityRatio = DensityStaticInPipe(PipeIndex, EndPoint, FlowPipeTee(1)) / DensityStaticInPipe(PipeK, EndPointK, FlowPipeTee(3))
                                FlowPipeTee(3) = Math.Sign(FlowPipeTee(3)) * FlowRatioAbs * Math.Abs(FlowPipeTee(1) / DensityRatio)
                            End If
                            ' Pipe A's velocity at the junction, computed after any clamp, is the
                            ' denominator of the final rescale.
                            Dim Rho As Single = DensityStaticInPipe(PipeA, EndPoint, FlowPipeTee(1))
                            W1StagPressure = FlowPipeTee(1) / (PipeObj(PipeA).Area(diaChangeEnum.diaSolverReduced) * Rho)
                        Else
                            If FlowPipeTee(2) < MinFlow * FlowPipeTee(3) Then
                                FlowRatioAbs = MinFlow
                                DensityRatio = DensityStaticInPipe(PipeK, EndPointK, FlowPipeTee(3)) / DensityStaticInPipe(PipeIndex, EndPoint, FlowPipeTee(2))
                                FlowPipeTee(2) = Math.Sign(FlowPipeTee(2)) * FlowRatioAbs * Math.Abs(FlowPipeTee(3) / DensityRatio)
                            ElseIf FlowPipeTee(3) < MinFlow * FlowPipeTee(2) Then
                                FlowRatioAbs = MinFlow
                                DensityRatio = DensityStaticInPipe(PipeIndex, EndPoint, FlowPipeTee(2)) / DensityStaticInPipe(PipeK, EndPointK, FlowPipeTee(3))
                                FlowPipeTee(3) = Math.Sign(FlowPipeTee(3)) * FlowRatioAbs * Math.Abs(FlowPipeTee(2) / DensityRatio)
                            End If
                            Dim Rho As Single = DensityStaticInPipe(PipeB, EndPoint, FlowPipeTee(2))
                            W1StagPressure = FlowPipeTee(2) / (PipeObj(PipeB).Area(diaChangeEnum.diaSolverReduced) * Rho)
                        End If


                        If PipeIndex = PipeA Then
                            ' The argument is the plain mass-flow ratio to pipe C, with no density
                            ' correction. It uses the flows after any clamping.
                            StraightLoss = MillerTeeBranchFlow(2, FlowPipeTee(1) / FlowPipeTee(3))
                        ElseIf PipeIndex = PipeB Then
                            StraightLoss = MillerTeeBranchFlow(2, FlowPipeTee(2) / FlowPipeTee(3))
                        Else
                            ' For any other pipe, a full ratio of 1 is passed.
                            StraightLoss = MillerTeeBranchFlow(2, 1)
                        End If
                        If W1StagPressure <> 0 Then
                            ' Rescales from pipe C's velocity to this pipe's velocity, with a zero
                            ' result when this pipe has no velocity.
                            SL = StraightLoss * (VelK / W1StagPressure) ^ 2
                        Else
                            SL = 0
                        End If
                    End If


                ' Pattern 6 follows pattern 5 step for step. The only difference is that
                ' MillerTeeBranchFlow is called with code 4 instead of 2.
                Case 6
                    If PipeIndex = PipeC Then
                        SL = 0
                        TeeStraightLossRounded = SL
                        Exit Function
                    Else
                        Dim PipeK As Integer = PipeC
                        EndPointK = FindPipeEndpoint(PipeK, JctIndex)
                        Dim VelK As Single = FlowPipeTee(3) / PipeObj(PipeK).Area(diaChangeEnum.diaSolverReduced) / DensityStaticInPipe(PipeK, EndPointK, FlowPipeTee(3))
                        EndPoint = FindPipeEndpoint(PipeIndex, JctIndex)
                        Dim DensityRatio As Single
                        If PipeIndex = PipeA Then
                            If FlowPipeTee(1) < MinFlow * FlowPipeTee(3) Then
                                FlowRatioAbs = MinFlow
                                DensityRatio = DensityStaticInPipe(PipeK, EndPointK, FlowPipeTee(3)) / DensityStaticInPipe(PipeA, EndPoint, FlowPipeTee(1))
                                FlowPipeTee(1) = Math.Sign(FlowPipeTee(1)) * FlowRatioAbs * Math.Abs(FlowPipeTee(3) / DensityRatio)
                            ElseIf FlowPipeTee(3) < MinFlow * FlowPipeTee(1) Then
                                FlowRatioAbs = MinFlow
                                DensityRatio = DensityStaticInPipe(PipeA, EndPoint, FlowPipeTee(1)) / DensityStaticInPipe(PipeK, EndPointK, FlowPipeTee(3))
                                FlowPipeTee(3) = Math.Sign(FlowPipeTee(3)) * FlowRatioAbs * Math.Abs(FlowPipeTee(1) / DensityRatio)
                            End If
                            Dim Rho As Single = DensityStaticInPipe(PipeA, EndPoint, FlowPipeTee(1))
                            W1StagPressure = FlowPipeTee(1) / (PipeObj(PipeA).Area(diaChangeEnum.diaSolverReduced) * Rho)
                        Else
                            If FlowPipeTee(2) < MinFlow * FlowPipeTee(3) Then
                                FlowRatioAbs = MinFlow
                                DensityRatio = DensityStaticInPipe(PipeK, EndPointK, FlowPipeTee(3)) / DensityStaticInPipe(PipeB, EndPoint, FlowPipeTee(2))
                                FlowPipeTee(2) = Math.Sign(FlowPipeTee(2)) * FlowRatioAbs * Math.Abs(FlowPipeTee(3) / DensityRatio)
                            ElseIf FlowPipeTee(3) < MinFlow * FlowPipeTee(2) Then
                                FlowRatioAbs = MinFlow
                                DensityRatio = DensityStaticInPipe(PipeB, EndPoint, FlowPipeTee(2)) / DensityStaticInPipe(PipeK, EndPointK, FlowPipeTee(3))
                                FlowPipeTee(3) = Math.Sign(FlowPipeTee(3)) * FlowRatioAbs * Math.Abs(FlowPipeTee(2) / DensityRatio)
                            End If
                            Dim Rho As Single = DensityStaticInPipe(PipeB, EndPoint, FlowPipeTee(2))
                            W1StagPressure = FlowPipeTee(2) / (PipeObj(PipeB).Area(diaChangeEnum.diaSolverReduced) * Rho)
                        End If

                        If PipeIndex = PipeA Then
                            StraightLoss = MillerTeeBranchFlow(4, FlowPipeTee(1) / FlowPipeTee(3))
                        ElseIf PipeIndex = PipeB Then
                            StraightLoss = MillerTeeBranchFlow(4, FlowPipeTee(2) / FlowPipeTee(3))
                        Else
                            StraightLoss = MillerTeeBranchFlow(4, 1)
                        End If
                        If W1StagPressure <> 0 Then
                            SL = StraightLoss * (VelK / W1StagPressure) ^ 2
                        Else
                            SL = 0
                        End If

                    End If

            End Select
TEEModelExit:
        End With
        ' SL starts at zero by default, so a pipe that matches none of the branches in its pattern
        ' gets a loss of 0.
        Return SL

    End Function

    ''' <summary>
    ''' For every junction, sums the signed pipe flows into a net value, then adds up only the net
    ''' values whose sign matches Direction. FlowType 0 sums volume flow, dividing by density at the
    ''' junction end, while any other FlowType sums raw OutputFlowPipe.
    ''' </summary>
    Private Function TotalInFlow(ByRef FlowType As Integer, ByVal Direction As Integer) As Single
        Dim JctIndex, PipeIndex, StartFlag As Integer
        Dim PipeFlow, TotalFlowOut As Single
        TotalFlowOut = 0
        For JctIndex = 1 To MaxJctIndex
            PipeFlow = 0
            For StartFlag = 1 To JctObj(JctIndex).NumberOfPipes
                PipeIndex = JctObj(JctIndex).PipeIndexSigned(StartFlag)
                If FlowType = 0 Then
                    ' A positive signed index reads density at endpoint 2, and a negative one
                    ' reads it at endpoint 1.
                    If PipeIndex > 0 Then
                        PipeFlow = PipeFlow - (Sign(PipeIndex, True) * PipeObj(Math.Abs(PipeIndex)).OutputFlowPipe) / DensityStaticInPipe(Math.Abs(PipeIndex), 2, -1.0E+20)
                    Else
                        PipeFlow = PipeFlow - (Sign(PipeIndex, True) * PipeObj(Math.Abs(PipeIndex)).OutputFlowPipe) / DensityStaticInPipe(Math.Abs(PipeIndex), 1, -1.0E+20)
                    End If
                Else
                    ' Each pipe adds minus its sign times its flow, so pipes with positive and
                    ' negative indexes count in opposite senses.
                    PipeFlow = PipeFlow - Math.Sign(PipeIndex) * PipeObj(Math.Abs(PipeIndex)).OutputFlowPipe
                End If

            Next StartFlag
            ' With junction nets of +3, -2 and +1, Direction 1 gives 4 and Direction -1 gives 2.
            ' Direction 0 always gives 0.
            If Math.Sign(Direction) * PipeFlow > 0 Then TotalFlowOut = TotalFlowOut + Math.Sign(Direction) * PipeFlow
        Next JctIndex
        TotalInFlow = TotalFlowOut
    End Function
    ''' <summary>
    ''' This is the energy version of TotalInFlow. Each junction's net of flow times stagnation
    ''' enthalpy at the pipe's junction end is summed, and only nets whose sign matches Direction
    ''' are added.
    ''' </summary>
    Private Function TotalInFlowEnergy(ByVal Direction As Integer) As Single
        Dim JctIndex, PipeIndex, StartFlag, EndPoint As Integer
        Dim TotalFlowEnergyOut As Single = 0
        Dim FlowEnergy As Single = 0

        For JctIndex = 1 To MaxJctIndex
            For StartFlag = 1 To JctObj(JctIndex).NumberOfPipes
                PipeIndex = JctObj(JctIndex).PipeIndexSigned(StartFlag)
                EndPoint = FindPipeEndpoint(Math.Abs(PipeIndex), JctIndex)
                ' Positive indexes subtract flow energy and negative ones add it, while a zero
                ' index contributes nothing.
                If JctObj(JctIndex).PipeIndexSigned(StartFlag) > 0 Then
                    FlowEnergy -= PipeObj(Math.Abs(PipeIndex)).OutputFlowPipe * PipeObj(Math.Abs(PipeIndex)).OutputEnthalpyStag(EndPoint)
                ElseIf JctObj(JctIndex).PipeIndexSigned(StartFlag) < 0 Then
                    FlowEnergy += PipeObj(Math.Abs(PipeIndex)).OutputFlowPipe * PipeObj(Math.Abs(PipeIndex)).OutputEnthalpyStag(EndPoint)
                End If
            Next StartFlag
            If Math.Sign(Direction) * FlowEnergy > 0 Then TotalFlowEnergyOut = TotalFlowEnergyOut + Math.Sign(Direction) * FlowEnergy
            ' The per-junction sum is cleared here so that each junction's net is tested on its
            ' own.
            FlowEnergy = 0
        Next JctIndex
        TotalInFlowEnergy = TotalFlowEnergyOut
    End Function


    ''' <summary>
    ''' Updates the progress form when a run ends. It enables result viewing, disables Pause, and
    ''' sets the title and final message from CurrentOptimizationStatus.
    ''' </summary>
    Private Sub TransferCompleteToForm()
        With FORMIterate
            .BTN_ViewOutput.Enabled = True
            .BTN_ViewVisualResults.Enabled = True
            .BTN_ViewGraphs.Enabled = True
            .BTN_Pause.Enabled = False
            ' In batch mode the three view buttons are disabled again, although Pause stays
            ' disabled.
            If BatchMode Then
                .BTN_ViewOutput.Enabled = False
                .BTN_ViewVisualResults.Enabled = False
                .BTN_ViewGraphs.Enabled = False
            End If
            ' Statuses 0, 1 and 2 mean plain, continuous-sizing and discrete-sizing runs. Any
            ' other value leaves the title unchanged and adds no message.
            Select Case CurrentOptimizationStatus
                Case 0
                    .Text = "Solution Progress - Complete"
                    .LST_Message.Items.Add(" ")
                    ' When any special valve changed state, the same valve-status reminder
                    ' replaces the status-specific message.
                    If NumSpecialValveChange > 0 Then
                        AddMessageToIterateForm("Calculations complete. Check for control/check valve status in General Output")
                    Else
                        AddMessageToIterateForm("Calculations complete.")
                    End If
                Case 1
                    .Text = "Solution Progress - Continuous Sizing Complete"
                    .LST_Message.Items.Add(" ")
                    If NumSpecialValveChange > 0 Then
                        AddMessageToIterateForm("Calculations complete. Check for control/check valve status in General Output")
                    Else
                        AddMessageToIterateForm("Continuous sizing calculations complete.")
                    End If
                Case 2
                    .Text = "Solution Progress - Discrete Sizing Complete"
                    .LST_Message.Items.Add(" ")
                    If NumSpecialValveChange > 0 Then
                        AddMessageToIterateForm("Calculations complete. Check for control/check valve status in General Output")
                    Else
                        AddMessageToIterateForm("Discrete sizing calculations complete.")
                    End If
            End Select
        End With
    End Sub


    ''' <summary>
    ''' Copies each solved leg flow onto the pipes in that leg. A Flag of 0 processes every leg from
    ''' 1 to NumSolverLegObjs, and any other value processes only that single leg.
    ''' </summary>
    Friend Sub TransferLegFlowToPipe(ByRef Flag As Integer)
        Dim k As Integer
        Dim index As Integer
        Dim StartK, EndK As Integer
        Dim Leg As CLegObject
        Dim LegPipeIndex As Integer
        If Flag = 0 Then
            StartK = 1
            EndK = NumSolverLegObjs
        Else
            StartK = Flag
            EndK = Flag
        End If

        For k = StartK To EndK
            Leg = SolverLegObj(k)
            For index = 1 To Leg.NumPipes
                LegPipeIndex = Leg.PipeIndex(index)
                ' The sign of the signed index orients each pipe against the leg. With a FlowLeg
                ' of 5, a pipe listed as -7 gets an OutputFlowPipe of -5.
                PipeObj(LegPipeIndex).OutputFlowPipe = Math.Sign(Leg.PipeIndexSigned(index)) * Leg.FlowLeg
            Next
        Next k

    End Sub

#End Region
End Module
