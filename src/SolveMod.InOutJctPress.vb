' Classifies junctions and reports the pressures and temperatures on either side of a junction,
' using solved values already stored in the shared JctObj, PipeObj and SolverLegObj arrays.
' InOutJctPress first chooses an inlet and an outlet pressure according to the junction type. At
' ReturnValue it picks the value the Direction code asks for, and substitutes
' GetSpecialOutputFlags(4) when the junction's SolutionStatus blocks that side, or
' GetSpecialOutputFlags(3) when a choke or no-display flag was set. The Is... predicates (exit
' type, known flow, pressure and temperature, pump control state) only read junction state.
' JacobianDiag rebuilds the diagonal of the NEQNS-square derivative matrix for the junction
' equations listed in JctNumOfEqn. Option Compare Text makes the Direction string tests in
' InOutJctTemp case-insensitive.
Option Compare Text

#Region "Imports"
Imports System.Math

#End Region

Partial Module SolveMod

#Region "Public Arrays"

#End Region

#Region "Private Arrays , Constants, Variables"

#End Region

#Region "Functions"

    '********************************************************************************************************************
    '		FUNCTION:		HToPJctAvg()
    '********************************************************************************************************************
    Friend Function HToPJctAvg(ByRef JctIndex As Integer, ByVal GPipe As Single,
                                 Optional ByRef OKZero As Boolean = True,
                                 Optional ByRef UsePartialPipe As Boolean = False) As Single

        Return Nothing

    End Function


    ''' <summary>
    ''' True only when the junction is a pump, its pump reports discharge-pressure control, and
    ''' PumpCtrlState for it is 5 or more; every other case returns False.
    ''' </summary>
    Friend Function JctIsControlDischargePressurePump(ByRef JctIndex As Integer) As Boolean
        Dim B As Boolean = False
        With JctObj(JctIndex)
            If .JctType = JctTypeEnum.PUMP Then
                If .JPump.IsControlDischargePressurePump Then
                    If PumpCtrlState(JctIndex) >= 5 Then
                        B = True
                    End If
                End If
            End If
        End With
        Return B
    End Function

    ''' <summary>
    ''' Same three-step test as the discharge version, but it checks the pump's suction-pressure
    ''' control flag; PumpCtrlState must still be 5 or more.
    ''' </summary>
    Friend Function JctIsControlSuctionPressurePump(ByRef JctIndex As Integer) As Boolean
        Dim B As Boolean = False
        With JctObj(JctIndex)
            If .JctType = JctTypeEnum.PUMP Then
                If .JPump.IsControlSuctionPressurePump Then
                    If PumpCtrlState(JctIndex) >= 5 Then
                        B = True
                    End If
                End If
            End If
        End With
        Return B
    End Function

    Private Function IsSubmergedPump(ByRef JctIndex As Integer) As Boolean
        If ErrorTrap Then On Error GoTo Error_Handler

        Exit Function

Error_Handler:

    End Function

    ' returns the inlet, outlet, maximum or minimum pressure depending on the Direction integer
    Friend Function InOutJctPress(ByRef JctIndex As Integer, ByRef Direction As Integer) As Single
        Dim Pressure, InPressure, OutPressure As Single
        Dim PLong, TmpLegIndex, LPosIndex, BufPipeIndex As Integer
        ' When set, a Direction 4 request returns flag 3 instead of the outlet pressure.
        Dim StagChoke As Boolean = False
        Dim Pipe1, Pipe2 As Integer
        ' Multiplier on the JctDynPress subtraction for Direction 1; setting it to 0 returns the
        ' inlet pressure without that reduction.
        Dim NoDPCheckIn As Integer = 1
        ' When True, a Direction 1 result is replaced by flag 3; it does not affect the other
        ' Direction codes.
        Dim NoDisplayValue As Boolean
        ' Outlet counterpart of NoDPCheckIn, used only for Direction 2.
        Dim NoDPCheck As Integer = 1
        NoDisplayValue = False
        ' When True, a Direction 2 result is replaced by flag 3.
        Dim TempChoke As Boolean = False
        With JctObj(JctIndex)
            ' Get the 2 pipe indexes for this junction
            Pipe1 = .PipeIndex(1)
            ' In the branches that read pipe ends, Pipe1 normally supplies the inlet side and
            ' Pipe2 the outlet side.
            Pipe2 = .PipeIndex(2)
            Select Case .JctType
                Case JctTypeEnum.JCT
                    ' A two-pipe junction with FlowJct 0 takes its pressures from the pipe ends
                    ' that touch it. FindPipeEndpoint gives the end index of each pipe at this
                    ' junction. When Pipe1 meets the junction at end 2, Pipe1 is the inlet;
                    ' otherwise the roles of the two pipes swap.
                    If .NumberOfPipes = 2 And .FlowJct = 0 Then
                        ' Check to see if the junction is the end of the pipe and get the pressure
                        PLong = FindPipeEndpoint(Pipe1, JctIndex)
                        TmpLegIndex = FindPipeEndpoint(Pipe2, JctIndex)
                        If PLong = 2 Then
                            InPressure = PipeObj(Pipe1).OutputPressureStag(PLong)
                            OutPressure = PipeObj(Pipe2).OutputPressureStag(TmpLegIndex)
                        Else
                            OutPressure = PipeObj(Pipe1).OutputPressureStag(PLong)
                            InPressure = PipeObj(Pipe2).OutputPressureStag(TmpLegIndex)
                        End If
                    Else
                        ' JctInWhichLeg is 0 when the junction is not inside a solver leg, and
                        ' then both sides fall back to the junction's own stagnation pressure.
                        TmpLegIndex = .JctInWhichLeg
                        If TmpLegIndex <> 0 Then

                            ' if there is a valve on the leg, then get the pressure of that valve
                            'A controlled PRV is explicity set to an outlet
                            'pressure.  Regardless of the change in ExitPressure at that JCT, the outlet
                            'pressure of the PRV will remain at the explicitly set value.  A ChokeStatus of
                            'zero indicates a defined pressure for the leg which has an assumed change in
                            'exit pressure.  We need to add the appropriate dp to the outlet pressure of the
                            'next pipe to get the outlet pressure of the pipe upstream of the PRV.
                            'In the current scheme using InOutJctPress, a status of 0 and an SC_FLAG of 0
                            'indicates that the PRV was explicity set to an outlet pressure.  The real outlet
                            'pressure of the pipe upstream of the PRV is wrong, but will recalc at a later
                            'point in the model.  InOutJctPress needs to calculate the inlet pressure at
                            'this point to give a correct pressure drop for the leg, but until the model solves
                            'this point, we just assume pressure drop = 0.
                            If SolverLegObj(TmpLegIndex).ChokeStatus <= 1 Then
                                InPressure = .OutputPressureStag
                                OutPressure = .OutputPressureStag
                                GoTo ReturnValue
                            End If

                            ' The pipe examined is the one at the junction's position in the leg
                            ' when leg flow is zero or positive, and the next pipe when flow is
                            ' negative. For example, with LPosIndex 3 and FlowLeg -2 it uses
                            ' PipeIndex(4).
                            LPosIndex = .LegPositionIndex
                            If LPosIndex > 0 Then
                                If SolverLegObj(TmpLegIndex).FlowLeg >= 0 Then
                                    BufPipeIndex = SolverLegObj(TmpLegIndex).PipeIndex(LPosIndex)
                                Else
                                    BufPipeIndex = SolverLegObj(TmpLegIndex).PipeIndex(LPosIndex + 1)
                                End If
                                ' Check to see that there is a not an all open leg with pressures equal and no pipe dp
                                If PipeObj(BufPipeIndex).ChokeStatus = ChokeParams.UNCHOKED Then
                                    InPressure = .OutputPressureStag
                                    OutPressure = .OutputPressureStag
                                    GoTo ReturnValue
                                ElseIf PipeObj(BufPipeIndex).JctIndexAtPipeEnd(2) = JctIndex Then
                                    InPressure = .OutputPressureStag - DP_Out(BufPipeIndex)
                                    OutPressure = InPressure
                                ElseIf PipeObj(BufPipeIndex).JctIndexAtPipeEnd(1) = JctIndex Then
                                    InPressure = .OutputPressureStag - DP_In(BufPipeIndex)
                                    OutPressure = InPressure
                                End If
                            Else
                                InPressure = .OutputPressureStag
                                OutPressure = .OutputPressureStag
                            End If
                        Else
                            InPressure = .OutputPressureStag
                            OutPressure = .OutputPressureStag
                        End If
                    End If
                ' Unlike JCT there is no pipe-count or FlowJct test: Pipe1's end is always the
                ' inlet and Pipe2's end the outlet.
                Case JctTypeEnum.JCTARB
                    ' Check to see if the junction is the end of the pipe and get the pressure
                    PLong = FindPipeEndpoint(Pipe1, JctIndex)
                    TmpLegIndex = FindPipeEndpoint(Pipe2, JctIndex)
                    InPressure = PipeObj(Pipe1).OutputPressureStag(PLong)
                    OutPressure = PipeObj(Pipe2).OutputPressureStag(TmpLegIndex)
                Case JctTypeEnum.RELIEF
                    ' If this is a relief valve that is open and exit valve type then set pressures equal to the Valve's downstream leg
                    Select Case .JReliefValve.ValveType
                        Case 2
                            InPressure = .OutputPressureStag + DP_Jct(JctIndex)
                            OutPressure = P_Exit(JctIndex)
                            NoDPCheck = 0
                        Case 3
                            InPressure = .OutputPressureStag
                            OutPressure = P_Exit(JctIndex)
                            NoDPCheck = 0
                            NoDisplayValue = True
                        Case 1
                            PLong = FindPipeEndpoint(Pipe1, JctIndex)
                            TmpLegIndex = FindPipeEndpoint(Pipe2, JctIndex)
                            InPressure = PipeObj(Pipe1).OutputPressureStag(PLong)
                            OutPressure = PipeObj(Pipe2).OutputPressureStag(TmpLegIndex)
                    End Select
                Case JctTypeEnum.PRFLOW
                    ' For PRV, PSV and FCV junctions, each side reads its pipe end only while that
                    ' pipe can carry flow toward the junction's side. An inlet pipe that is CLOSED
                    ' or FOWARDS, or an outlet pipe that is CLOSED or BACKWARDS, gets flag 4 as
                    ' its pressure value instead.
                    If JctIsPRV(JctIndex) Or JctIsPSV(JctIndex) Or JctIsFCV(JctIndex) Then
                        ' Is this PRV or PSV open?  If not, then we assume the pressures on either side are equal
                        If Not (PipeObj(Pipe1).SolutionStatus = JSTATUS.CLOSED Or PipeObj(Pipe1).SolutionStatus = JSTATUS.FOWARDS) Then
                            PLong = FindPipeEndpoint(Pipe1, JctIndex)
                            InPressure = PipeObj(Pipe1).OutputPressureStag(PLong)
                        Else
                            InPressure = GetSpecialOutputFlags(4, False)
                        End If
                        If Not (PipeObj(Pipe2).SolutionStatus = JSTATUS.CLOSED Or PipeObj(Pipe2).SolutionStatus = JSTATUS.BACKWARDS) Then
                            TmpLegIndex = FindPipeEndpoint(Pipe2, JctIndex)
                            OutPressure = PipeObj(Pipe2).OutputPressureStag(TmpLegIndex)
                        Else
                            OutPressure = GetSpecialOutputFlags(4, False)
                        End If
                    Else
                        PLong = FindPipeEndpoint(Pipe1, JctIndex)
                        TmpLegIndex = FindPipeEndpoint(Pipe2, JctIndex)
                        InPressure = PipeObj(Pipe1).OutputPressureStag(PLong)
                        OutPressure = PipeObj(Pipe2).OutputPressureStag(TmpLegIndex)
                    End If
                Case JctTypeEnum.PUMP
                    ' When the pump is not a flow pump and SpecialConditionSolver is 0, the outlet
                    ' is the junction pressure plus CompressorDP at Pipe1's flow; for example, 100
                    ' plus 25 gives 125. Otherwise the outlet is the junction pressure less
                    ' Pipe2's DP_In.
                    If Not (JctIsFlowPump(JctIndex)) And .SpecialConditionSolver = 0 Then
                        InPressure = .OutputPressureStag
                        OutPressure = .OutputPressureStag + CompressorDP(JctIndex, PipeObj(Pipe1).OutputFlowPipe, False, -1, False, False, -1)
                    Else
                        InPressure = .OutputPressureStag
                        OutPressure = .OutputPressureStag - DP_In(Pipe2)
                    End If
                Case JctTypeEnum.PRESSURE
                    ' With one pipe, DP_Jct is compared against the threshold
                    ' GetSpecialOutputFlags(0, True). Above it, DP_Jct is a drop added to the
                    ' inlet side or taken from the outlet side, chosen by the sign of
                    ' PipeIndexSigned(1). At or below it, DP_Jct is used directly as that side's
                    ' pressure. For example, stagnation 200 and DP_Jct 15 give inlet 215 and
                    ' outlet 200 for a positive index, or inlet 200 and outlet 185 for a negative
                    ' one.
                    If .NumberOfPipes = 1 Then
                        Pressure = DP_Jct(JctIndex)
                        If Pressure > GetSpecialOutputFlags(0, True) Then
                            If .PipeIndexSigned(1) > 0 Then
                                InPressure = .OutputPressureStag + Pressure
                                ' Both branches give the same outlet; a choked pipe only sets
                                ' TempChoke, so a Direction 2 request then reports flag 3.
                                If PipeObj(.PipeIndex(1)).ChokeStatus = ChokeParams.UNCHOKED Then
                                    OutPressure = .OutputPressureStag
                                Else
                                    OutPressure = .OutputPressureStag
                                    TempChoke = True
                                End If
                            Else
                                InPressure = .OutputPressureStag
                                OutPressure = .OutputPressureStag - Pressure
                            End If
                        Else
                            If .PipeIndexSigned(1) > 0 Then
                                InPressure = Pressure
                                OutPressure = .OutputPressureStag
                            Else
                                InPressure = .OutputPressureStag
                                OutPressure = Pressure
                            End If
                        End If
                    Else
                        ' With more than one pipe both sides equal the junction pressure, and both
                        ' Direction 1 and Direction 2 are hidden, through NoDisplayValue and
                        ' TempChoke.
                        InPressure = .OutputPressureStag
                        OutPressure = .OutputPressureStag
                        NoDisplayValue = True
                        TempChoke = True
                    End If
                Case JctTypeEnum.MACH
                    ' Follows the PRESSURE pattern, but the side opposite the drop depends on
                    ' JPresKnown.Stagnation and on the Direction asked for. Only Directions 1 to 4
                    ' get a value on that side; other codes leave it at 0.
                    If .NumberOfPipes = 1 Then
                        Pressure = DP_Jct(JctIndex)
                        If Pressure > GetSpecialOutputFlags(0, True) Then
                            If .PipeIndexSigned(1) > 0 Then
                                InPressure = .OutputPressureStag + Pressure
                                ' With a known stagnation pressure, Direction 2 returns the static
                                ' pressure without a JctDynPress reduction, and Direction 4
                                ' returns the stagnation pressure.
                                If .JPresKnown.Stagnation = 1 Then
                                    If Direction = 2 Then
                                        OutPressure = .OutputPressureStatic
                                        NoDPCheck = 0
                                    ElseIf Direction = 4 Then
                                        OutPressure = .OutputPressureStag
                                    End If
                                Else
                                    ' This reads as Pressure not zero and Direction equal to 2; in
                                    ' that case the outlet is hidden, otherwise it is the
                                    ' junction's stagnation pressure.
                                    If Not (Pressure = 0! Or Direction <> 2) Then
                                        TempChoke = True
                                    Else
                                        OutPressure = .OutputPressureStag
                                    End If
                                End If
                                ' A choked pipe, or a StaticKChoked flag, hides the outlet. A
                                ' known-stagnation junction hides Direction 4 through StagChoke;
                                ' any other junction hides Direction 2 through TempChoke.
                                If PipeObj(.PipeIndex(1)).ChokeStatus <> ChokeParams.UNCHOKED Or .JPresKnown.StaticKChoked Then
                                    If .JPresKnown.Stagnation = 1 Then
                                        StagChoke = True
                                    Else
                                        TempChoke = True
                                    End If
                                End If
                            Else
                                ' Mirror case for a negative signed index: the drop is taken from
                                ' the outlet. With a known stagnation pressure, Direction 1 reads
                                ' the static pressure without a JctDynPress reduction, and
                                ' Direction 3 reads the stagnation pressure.
                                OutPressure = .OutputPressureStag - Pressure
                                If .JPresKnown.Stagnation = 1 Then
                                    If Direction = 1 Then
                                        InPressure = .OutputPressureStatic
                                        NoDPCheckIn = 0
                                    ElseIf Direction = 3 Then
                                        InPressure = .OutputPressureStag
                                    End If
                                Else
                                    InPressure = .OutputPressureStag
                                End If
                            End If
                        Else
                            If .PipeIndexSigned(1) > 0 Then
                                InPressure = Pressure
                                OutPressure = .OutputPressureStag
                            Else
                                InPressure = .OutputPressureStag
                                OutPressure = Pressure
                            End If
                        End If
                    Else
                        InPressure = .OutputPressureStag
                        OutPressure = .OutputPressureStag
                        NoDisplayValue = True
                        TempChoke = True
                    End If
                Case JctTypeEnum.SPRAY
                    ' With one open leg, GetFirstOpenUpstreamPipeIndex returns a signed pipe
                    ' index: its absolute value picks the pipe and its sign picks the side that
                    ' gets DP_Jct. The drop is scaled by Sign of the pipe flow, and on the outlet
                    ' side by Sign of the flow times that signed index. The side that gets the
                    ' drop skips its JctDynPress reduction.
                    If .NumOpenLegsAtJct = 1 Then
                        LPosIndex = .GetFirstOpenUpstreamPipeIndex(True)
                        BufPipeIndex = Abs(LPosIndex)
                        Pressure = DP_Jct(JctIndex)
                        If Pressure > GetSpecialOutputFlags(0, True) Then
                            If LPosIndex > 0 Then
                                InPressure = .OutputPressureStag + Pressure * Sign(PipeObj(BufPipeIndex).OutputFlowPipe, True)
                                OutPressure = .OutputPressureStag
                                NoDPCheck = 0
                            Else
                                InPressure = .OutputPressureStag
                                OutPressure = .OutputPressureStag + Pressure * Sign(LPosIndex * PipeObj(BufPipeIndex).OutputFlowPipe, True)
                                NoDPCheckIn = 0
                            End If
                        Else
                            If LPosIndex > 0 Then
                                InPressure = Pressure
                                OutPressure = .OutputPressureStag
                            Else
                                InPressure = .OutputPressureStag
                                OutPressure = Pressure
                            End If
                        End If
                    Else
                        ' With any other count of open legs the outlet is P_Exit, taken unreduced,
                        ' and Direction 1 is hidden.
                        InPressure = .OutputPressureStag
                        OutPressure = P_Exit(JctIndex)
                        NoDPCheck = 0
                        NoDisplayValue = True
                    End If
                Case JctTypeEnum.DO_COMBO_JUNCTION, JctTypeEnum.LEV_COMBO_JUNCTION
                    ' Uses the same leg-based logic as a JCT junction, but only while at most two
                    ' legs are open; with more open legs both sides equal the junction pressure.
                    If .NumOpenLegsAtJct <= 2 Then
                        TmpLegIndex = .JctInWhichLeg
                        If TmpLegIndex <> 0 Then
                            ' if there is a valve on the leg, then get the pressure of that valve
                            If SolverLegObj(TmpLegIndex).ChokeStatus <= 1 Then
                                InPressure = .OutputPressureStag
                                OutPressure = .OutputPressureStag
                                GoTo ReturnValue
                            End If
                            LPosIndex = .LegPositionIndex
                            If LPosIndex > 0 Then
                                If SolverLegObj(TmpLegIndex).FlowLeg >= 0 Then
                                    BufPipeIndex = SolverLegObj(TmpLegIndex).PipeIndex(LPosIndex)
                                Else
                                    BufPipeIndex = SolverLegObj(TmpLegIndex).PipeIndex(LPosIndex + 1)
                                End If
                                ' Check to see that there is a not an all open leg with pressures equal and no pipe dp
                                If PipeObj(BufPipeIndex).ChokeStatus = ChokeParams.UNCHOKED Then
                                    InPressure = .OutputPressureStag
                                    OutPressure = .OutputPressureStag
                                    GoTo ReturnValue
                                ElseIf PipeObj(BufPipeIndex).JctIndexAtPipeEnd(2) = JctIndex Then
                                    InPressure = .OutputPressureStag - DP_Out(BufPipeIndex)
                                    OutPressure = InPressure
                                ElseIf PipeObj(BufPipeIndex).JctIndexAtPipeEnd(1) = JctIndex Then
                                    InPressure = .OutputPressureStag - DP_In(BufPipeIndex)
                                    OutPressure = InPressure
                                End If
                            Else
                                InPressure = .OutputPressureStag
                                OutPressure = .OutputPressureStag
                            End If
                        Else
                            InPressure = .OutputPressureStag
                            OutPressure = .OutputPressureStag
                        End If
                    Else
                        InPressure = .OutputPressureStag
                        OutPressure = .OutputPressureStag
                    End If

                Case JctTypeEnum.EXIT
                    ' Check to see if the junction is the end of the pipe and get the pressure
                    If .JValve.ExitType = -1 Then
                        InPressure = .OutputPressureStag + DP_Out(Pipe1)
                        OutPressure = .OutputPressureStag
                        NoDPCheck = 0
                    Else
                        PLong = FindPipeEndpoint(Pipe1, JctIndex)
                        TmpLegIndex = FindPipeEndpoint(Pipe2, JctIndex)
                        InPressure = PipeObj(Pipe1).OutputPressureStag(PLong)
                        OutPressure = PipeObj(Pipe2).OutputPressureStag(TmpLegIndex)
                    End If

                Case JctTypeEnum.ORIFICE
                    ' Check to see if the junction is the end of the pipe and get the pressure
                    If .JOrifice.ExitType = -1 Then
                        InPressure = .OutputPressureStag + DP_Out(Pipe1)
                        OutPressure = .OutputPressureStag
                        NoDPCheck = 0
                    Else
                        PLong = FindPipeEndpoint(Pipe1, JctIndex)
                        TmpLegIndex = FindPipeEndpoint(Pipe2, JctIndex)
                        InPressure = PipeObj(Pipe1).OutputPressureStag(PLong)
                        OutPressure = PipeObj(Pipe2).OutputPressureStag(TmpLegIndex)
                    End If

                Case JctTypeEnum.LEVEL
                    ' One side is the pipe-end pressure and the other the junction pressure; a
                    ' positive PipeIndexSigned(1) puts the pipe end on the inlet side.
                    PLong = FindPipeEndpoint(Pipe1, JctIndex)
                    If .PipeIndexSigned(1) > 0 Then
                        InPressure = PipeObj(Pipe1).OutputPressureStag(PLong)
                        OutPressure = .OutputPressureStag
                    Else
                        InPressure = .OutputPressureStag
                        OutPressure = PipeObj(Pipe1).OutputPressureStag(PLong)
                    End If

                ' Nothing is assigned here, so the ReturnValue step works from inlet and outlet
                ' values of 0.
                Case JctTypeEnum.DISCHARGE

                Case Else
                    ' Dead-end types report the junction pressure on both sides; all other types
                    ' read Pipe1's end as the inlet and Pipe2's end as the outlet.
                    If IsDeadEndType(JctIndex) Then
                        InPressure = .OutputPressureStag
                        OutPressure = .OutputPressureStag
                    Else
                        PLong = FindPipeEndpoint(Pipe1, JctIndex)
                        TmpLegIndex = FindPipeEndpoint(Pipe2, JctIndex)
                        InPressure = PipeObj(Pipe1).OutputPressureStag(PLong)
                        OutPressure = PipeObj(Pipe2).OutputPressureStag(TmpLegIndex)
                    End If

            End Select

' The GoTo jumps land here with both sides equal to the junction pressure and every flag still at
' its initial value.
ReturnValue:        '
            Select Case Direction
                Case 1, 3 ' return inlet pressure
                    ' An inlet request reports flag 4 when the junction is CLOSED or BACKWARDS.
                    ' Otherwise Direction 1 subtracts JctDynPress scaled by NoDPCheckIn, so a
                    ' value of 0 skips it, and NoDisplayValue can still override the result with
                    ' flag 3.
                    If .SolutionStatus = JSTATUS.CLOSED Or .SolutionStatus = JSTATUS.BACKWARDS Then
                        InOutJctPress = GetSpecialOutputFlags(4, False)
                    ElseIf Direction = 1 Then
                        InOutJctPress = InPressure - JctDynPress(JctIndex, 1, InPressure) * NoDPCheckIn
                        If NoDisplayValue = True Then InOutJctPress = GetSpecialOutputFlags(3, False)
                    ElseIf Direction = 3 Then
                        InOutJctPress = InPressure
                    End If
                Case 2, 4 ' return outlet pressure
                    ' An outlet request reports flag 4 when the junction is CLOSED or FOWARDS; the
                    ' Direction 2 reduction and the TempChoke and StagChoke overrides mirror the
                    ' inlet side.
                    If .SolutionStatus = JSTATUS.CLOSED Or .SolutionStatus = JSTATUS.FOWARDS Then
                        InOutJctPress = GetSpecialOutputFlags(4, False)
                    ElseIf Direction = 2 Then
                        InOutJctPress = OutPressure - JctDynPress(JctIndex, 2, OutPressure) * NoDPCheck
                        If TempChoke = True Then InOutJctPress = GetSpecialOutputFlags(3, False)
                    ElseIf Direction = 4 Then
                        If StagChoke = True Then
                            InOutJctPress = GetSpecialOutputFlags(3, False)
                        Else
                            InOutJctPress = OutPressure
                        End If
                    End If

                Case 5, 6
                    ' For one-way statuses only the open side exists, so FOWARDS returns the inlet
                    ' value and BACKWARDS the outlet value. Otherwise 5 returns the larger and 6
                    ' the smaller: inlet 120 and outlet 95 give 120 and 95. No JctDynPress
                    ' reduction or display flag applies to these codes.
                    If .SolutionStatus = JSTATUS.CLOSED Then
                        InOutJctPress = GetSpecialOutputFlags(4, False)
                    ElseIf .SolutionStatus = JSTATUS.FOWARDS Then
                        InOutJctPress = InPressure
                    ElseIf .SolutionStatus = JSTATUS.BACKWARDS Then
                        InOutJctPress = OutPressure
                    ElseIf Direction = 5 Then
                        InOutJctPress = Maximum(InPressure, OutPressure)
                    Else
                        InOutJctPress = Minimum(InPressure, OutPressure)
                    End If

            End Select

        End With

    End Function

    ''' <summary>
    ''' Returns the inlet or outlet temperature, or outlet minus inlet for "Accross"; any other
    ''' Direction string returns 0. StaticProps chooses static over stagnation values where the
    ''' junction type supports it.
    ''' </summary>
    Private Function InOutJctTemp(ByRef JctIndex As Integer,
                                  ByRef Direction As String,
                                  Optional ByRef StaticProps As Boolean = False) As Single
        Dim InTemperature, OutTemperature As Single
        Dim PLong, TmpLegIndex As Integer
        Dim Pipe1, Pipe2 As Integer

        With JctObj(JctIndex)
            Select Case .JctType
                ' These types report the junction's stagnation temperature on both sides and
                ' ignore StaticProps.
                Case JctTypeEnum.PRESSURE, JctTypeEnum.STATIC
                    OutTemperature = .OutputTemperatureStag
                    InTemperature = OutTemperature

                Case JctTypeEnum.MACH
                    If StaticProps = True Then
                        OutTemperature = .OutputTemperatureStatic
                    Else
                        OutTemperature = .OutputTemperatureStag
                    End If
                    InTemperature = OutTemperature

                Case JctTypeEnum.LEVEL
                    ' Position 0 uses the junction temperature, less JctDynTemperature for static
                    ' values. Position 1 uses the single pipe's end temperature. Any other
                    ' Position leaves both temperatures at 0.
                    If .JFlowKnown.Position = 0 Then
                        If Not StaticProps Then
                            OutTemperature = .OutputTemperatureStag
                        Else
                            OutTemperature = .OutputTemperatureStag - JctDynTemperature(JctIndex, Direction)
                        End If
                        InTemperature = OutTemperature
                    ElseIf .JFlowKnown.Position = 1 Then
                        Pipe1 = .PipeIndex(1)
                        PLong = FindPipeEndpoint(Pipe1, JctIndex)
                        If Not StaticProps Then
                            OutTemperature = PipeObj(Pipe1).OutputTemperatureStag(PLong)
                        Else
                            OutTemperature = PipeObj(Pipe1).OutputTemperatureStatic(PLong)
                        End If
                        InTemperature = OutTemperature
                    End If

                ' LEV_COMBO_JUNCTION is not listed here, so it takes the pipe-end path under Case
                ' Else.
                Case JctTypeEnum.JCT, JctTypeEnum.DO_COMBO_JUNCTION
                    If Not StaticProps Then
                        OutTemperature = .OutputTemperatureStag
                        InTemperature = OutTemperature
                    Else
                        OutTemperature = .OutputTemperatureStag - JctDynTemperature(JctIndex, Direction)
                        InTemperature = OutTemperature
                    End If

                Case Else
                    ' A single-pipe junction reuses Pipe1's end for the outlet, so "Accross" gives
                    ' 0 for it. Static values come from TStatic, using that end's stagnation
                    ' temperature, pressure, Mach number, gamma and Rg.
                    Pipe1 = .PipeIndex(1)
                    PLong = FindPipeEndpoint(Pipe1, JctIndex)
                    If .NumberOfPipes > 1 Then
                        Pipe2 = .PipeIndex(2)
                        TmpLegIndex = FindPipeEndpoint(Pipe2, JctIndex)
                    Else
                        Pipe2 = Pipe1
                        TmpLegIndex = PLong
                    End If
                    If Not StaticProps Then
                        InTemperature = PipeObj(Pipe1).OutputTemperatureStag(PLong)
                        OutTemperature = PipeObj(Pipe2).OutputTemperatureStag(TmpLegIndex)
                    Else
                        With PipeObj(Pipe1)
                            InTemperature = TStatic(Pipe1, .OutputTemperatureStag(PLong), .OutputPressureStag(PLong), .OutputMachNumber(PLong), .OutputGamma(PLong), .OutputRg(PLong), -1)
                        End With
                        With PipeObj(Pipe2)
                            OutTemperature = TStatic(Pipe2, .OutputTemperatureStag(TmpLegIndex), .OutputPressureStag(TmpLegIndex), .OutputMachNumber(TmpLegIndex), .OutputGamma(TmpLegIndex), .OutputRg(TmpLegIndex), -1)
                        End With

                    End If

            End Select

            ' The status tests follow InOutJctPress. "Accross" is flagged for CLOSED, FOWARDS or
            ' BACKWARDS, because a difference needs both sides open.
            If Direction = "Inlet" Then
                If .SolutionStatus = JSTATUS.CLOSED Or .SolutionStatus = JSTATUS.BACKWARDS Then
                    InOutJctTemp = GetSpecialOutputFlags(4, False)
                Else
                    InOutJctTemp = InTemperature
                End If
            ElseIf Direction = "Outlet" Then
                If .SolutionStatus = JSTATUS.CLOSED Or .SolutionStatus = JSTATUS.FOWARDS Then
                    InOutJctTemp = GetSpecialOutputFlags(4, False)
                Else
                    InOutJctTemp = OutTemperature
                End If
            ElseIf Direction = "Accross" Then
                If (.SolutionStatus = JSTATUS.CLOSED Or .SolutionStatus = JSTATUS.BACKWARDS) Or .SolutionStatus = JSTATUS.FOWARDS Then
                    InOutJctTemp = GetSpecialOutputFlags(4, False)
                Else
                    InOutJctTemp = OutTemperature - InTemperature
                End If
            End If

        End With

    End Function

    ''' <summary>
    ''' True for EXIT or ORIFICE junctions with ExitType -1, for type 2 relief valves, for type 3
    ''' relief valves only when open with one open leg, and for pumps with SubmergedPump -1.
    ''' Execution also falls through to Error_Handler normally. When ErrorTrap is set, an error
    ''' jumps there and returns whatever value was assigned by then.
    ''' </summary>
    Friend Function Is_Exit_Type(ByRef JctIndex As Integer) As Boolean

        If ErrorTrap Then On Error GoTo Error_Handler

        Is_Exit_Type = False

        With JctObj(JctIndex)

            Select Case .JctType
                Case JctTypeEnum.EXIT
                    If .JValve.ExitType = -1 Then Is_Exit_Type = True

                Case JctTypeEnum.RELIEF
                    Select Case .JReliefValve.ValveType
                        Case 2
                            Is_Exit_Type = True
                        Case 3
                            If .GetJctState() = jctstatusEnum.jctstatusOpen And JctObj(JctIndex).NumOpenLegsAtJct = 1 Then Is_Exit_Type = True
                    End Select
                Case JctTypeEnum.ORIFICE
                    If .JOrifice.ExitType = -1 Then Is_Exit_Type = True
                Case JctTypeEnum.PUMP
                    If .JPump.SubmergedPump = -1 Then Is_Exit_Type = True
            End Select

        End With

Error_Handler:

    End Function

    Private Function IsKnownFlow(ByRef JctIndex As Integer) As Boolean
        IsKnownFlow = False

        ' Level and static junctions, flow pumps, dead ends and FCVs always count as known flow. A
        ' spray junction counts only when it is not open and has exactly one open leg. A relief
        ' valve counts only when it is type 1 or 2 and closed.
        If JctObj(JctIndex).JctType = JctTypeEnum.LEVEL Or JctObj(JctIndex).JctType = JctTypeEnum.STATIC Or JctIsFlowPump(JctIndex) Then
            IsKnownFlow = True
        ElseIf IsDeadEndType(JctIndex) Then
            IsKnownFlow = True
        ElseIf JctIsFCV(JctIndex) Then
            IsKnownFlow = True

        ElseIf JctObj(JctIndex).JctType = JctTypeEnum.SPRAY Then
            If Not SprayJctIsOpen(JctIndex) And JctObj(JctIndex).NumOpenLegsAtJct = 1 Then IsKnownFlow = True
        ElseIf JctObj(JctIndex).JctType = JctTypeEnum.RELIEF Then
            If JctObj(JctIndex).JReliefValve.ValveType = 1 Or JctObj(JctIndex).JReliefValve.ValveType = 2 Then
                If JctObj(JctIndex).GetJctState() = jctstatusEnum.jctstatusClosed AndAlso (JctObj(JctIndex).JReliefValve.ValveType = 1 Or JctObj(JctIndex).JReliefValve.ValveType = 2) Then
                    IsKnownFlow = True
                End If
            End If
        End If

    End Function

    Private Function IsKnownPressure(ByRef JctIndex As Integer) As Boolean

        With JctObj(JctIndex)
            ' Order matters here. Pressure, Mach, discharge, reference-pressure and open exit-type
            ' junctions count as known before the ModelStatus test. The spray, PRV, PSV and
            ' pump-control tests below it apply only when ModelStatus is 0.
            If .JctType = JctTypeEnum.PRESSURE Then
                IsKnownPressure = True
            ElseIf .JctType = JctTypeEnum.MACH Then
                IsKnownPressure = True
            ElseIf .JctType = JctTypeEnum.DISCHARGE Then
                IsKnownPressure = True
            ElseIf (.JctType = JctTypeEnum.ARBITRARY Or .JctType = JctTypeEnum.TANK Or .JctType = JctTypeEnum.LEVEL) And .IsReferencePressure() Then
                IsKnownPressure = True
            ' Open junctions that discharge to a fixed pressure count as known: exit-type EXIT or
            ' ORIFICE junctions, type 2 relief valves, and type 3 relief valves with one open leg.
            ElseIf .GetJctState() = jctstatusEnum.jctstatusOpen And ((.JctType = JctTypeEnum.EXIT And Is_Exit_Type(JctIndex)) Or (.JctType = JctTypeEnum.ORIFICE And Is_Exit_Type(JctIndex)) Or (.JctType = JctTypeEnum.RELIEF And ReliefValveType(JctIndex) = 2) Or
             (.JctType = JctTypeEnum.RELIEF And ReliefValveType(JctIndex) = 3 And .NumOpenLegsAtJct = 1)) Then
                IsKnownPressure = True
            ElseIf .ModelStatus <> 0 Then
                IsKnownPressure = False
            ElseIf .JctType = JctTypeEnum.SPRAY And .NumOpenLegsAtJct = 1 Then
                IsKnownPressure = True
            ElseIf JctIsPRV(JctIndex) Then
                IsKnownPressure = True
            ElseIf JctIsPSV(JctIndex) Then
                IsKnownPressure = True
            ElseIf PumpCtrlState(JctIndex) >= 5 Then
                IsKnownPressure = True
            Else
                IsKnownPressure = False
            End If
        End With

    End Function

    Private Function IsKnownTemperature(ByRef JctIndex As Integer) As Boolean

        With JctObj(JctIndex)
            ' Fixed-temperature types, plus anything Is_Exit_Type accepts, count as known; that
            ' includes a pump with SubmergedPump -1.
            If .JctType = JctTypeEnum.LEVEL Or .JctType = JctTypeEnum.PRESSURE Or .JctType = JctTypeEnum.MACH Or .JctType = JctTypeEnum.SPRAY Then
                IsKnownTemperature = True
            ElseIf Is_Exit_Type(JctIndex) Then
                IsKnownTemperature = True
            Else
                IsKnownTemperature = False
            End If
        End With

    End Function

    Private Function IsPipeInFlow(ByRef jct As Integer, ByRef Pipe As Integer) As Boolean

        With JctObj(jct)
            ' The comparison uses the signed indexes, so a pipe stored with a negative sign at
            ' this junction matches only when the caller passes that negative value.
            If .PipeIndexSigned(1) = Pipe Or .PipeIndexSigned(2) = Pipe Then
                IsPipeInFlow = True
            Else
                IsPipeInFlow = False
            End If
        End With

    End Function

    ''' <summary>
    ''' Only diagonal entries are written; ReDim clears and resizes DF on every call. Row JctCount
    ''' belongs to the junction JctNumOfEqn(JctCount).
    ''' </summary>
    Private Sub JacobianDiag(ByRef DF As Double(,))

        '
        '	   Purpose - Derivative associated with a valve
        '

        ReDim DF(NEQNS, NEQNS)

        Dim JctCount, LegCount As Integer, LegIndex As Integer
        Dim JctIndex As Integer
        Dim DPRelief As Double
        Dim TempFlowDir As Integer

        For JctCount = 1 To NEQNS
            JctIndex = JctNumOfEqn(JctCount)

            For LegCount = 1 To JctObj(JctIndex).NumLegsAtJct
                ' The sign of the leg's position at the junction is multiplied by the sign of the
                ' leg flow below, so TempFlowDir is -1 when the flow runs against the leg's
                ' orientation at this junction.
                TempFlowDir = Sign(JctObj(JctIndex).LegsAtJctSigned(LegCount), True)
                LegIndex = JctObj(JctIndex).LegsAtJct(LegCount)

                ' if the leg is a variable leg and is not zero flow (flow unknown), then add the appropriate change to the diagonal
                ' because at this point changes to a non zero flow do not change the jacobian values below
                With SolverLegObj(LegIndex)
                    TempFlowDir = TempFlowDir * Sign(.FlowLeg, True)
                    If .LegType = CLegObject.legtypeEnum.legtypeVariable Then
                        If .ChokeStatus <= 1 Or TempFlowDir = -1 Or .CriticalPressureStatus = 1 Then

                            ' only a zero flow leg or a valve with a check component will have derivatives that will effect the elements below the diagonal
                            If .ChokeStatus <= 1 Or .CriticalPressureStatus = 1 Then

                                ' check to see if it a leg added to the jct
                                If JctObj(JctIndex).LegsAtJctSigned(LegCount) > 0 Then
                                    ' The pressure difference runs from the leg's far junction to
                                    ' this one: the first junction for a positively signed leg and
                                    ' the last for a negative one, with dPAddLeg added or
                                    ' subtracted to match.
                                    DPRelief = JctObj(.FirstJctIndex).OutputPressureStag - JctObj(JctIndex).OutputPressureStag + .dPAddLeg
                                Else
                                    DPRelief = JctObj(.LastJctIndex).OutputPressureStag - JctObj(JctIndex).OutputPressureStag - .dPAddLeg
                                End If


                                ' make sure the leg isn't zero resistance AND pdrop isn't zero
                                If Abs(DPRelief) > 0# And Abs(.RLeg) > 0# Then
                                    ' This is the derivative of sqrt(dp/R) with respect to dp. For
                                    ' dp 4 and RLeg 1 the diagonal drops by 0.5/2 = 0.25.
                                    DF(JctCount, JctCount) = DF(JctCount, JctCount) - 0.5 / Sqrt(Abs(DPRelief) * .RLeg)
                                End If
                            Else
                                ' check to see if the leg resistance is zero, if not, put into the array
                                If Abs(.RLegChoke) > 0# Then
                                    ' Here the contribution is linear in resistance; for example,
                                    ' RLegChoke 5 lowers the diagonal by 0.2.
                                    DF(JctCount, JctCount) = DF(JctCount, JctCount) - 1 / .RLegChoke
                                End If
                            End If

                        End If
                    End If
                End With
            Next

            Select Case JctObj(JctIndex).JctType

                Case JctTypeEnum.SPRAY

                    ' An open spray junction with nonzero RSpray adds a square-root term when
                    ' unchoked; for dp -10 and RSpray 2.5 that is -0.5/5 = -0.1. When choked it
                    ' adds 1/RSpray, with the sign of dp: -0.4 for that dp.
                    DPRelief = P_Exit(JctIndex) - JctObj(JctIndex).OutputPressureStag
                    If Abs(DPRelief) > 0# Then
                        If SprayJctIsOpen(JctIndex) And JctObj(JctIndex).JSpray.RSpray <> 0! Then
                            If Not JctObj(JctIndex).JSpray.IsChoked Then
                                DF(JctCount, JctCount) = DF(JctCount, JctCount) - 0.5 / Sqrt(Abs(DPRelief * JctObj(JctIndex).JSpray.RSpray))
                            Else
                                If DPRelief >= 0.0# Then
                                    DF(JctCount, JctCount) = DF(JctCount, JctCount) + 1 / JctObj(JctIndex).JSpray.RSpray
                                Else
                                    DF(JctCount, JctCount) = DF(JctCount, JctCount) - 1 / JctObj(JctIndex).JSpray.RSpray
                                End If
                            End If
                        End If
                    End If

                Case JctTypeEnum.RELIEF
                    ' Only type 3 relief valves that are open and have nonzero RSpray contribute,
                    ' using the same formulas as the spray case.
                    If JctObj(JctIndex).JReliefValve.ValveType = 3 And ReliefValveJctIsOpen(JctIndex) And JctObj(JctIndex).JReliefValve.RSpray <> 0! Then
                        DPRelief = P_Exit(JctIndex) - JctObj(JctIndex).OutputPressureStag
                        If Abs(DPRelief) > 0# Then
                            If Not JctObj(JctIndex).JReliefValve.IsChoked Then
                                DF(JctCount, JctCount) = DF(JctCount, JctCount) - 0.5 / Sqrt(Abs(DPRelief * JctObj(JctIndex).JReliefValve.RSpray))
                            Else
                                If DPRelief >= 0.0# Then
                                    DF(JctCount, JctCount) = DF(JctCount, JctCount) + 1 / JctObj(JctIndex).JReliefValve.RSpray
                                Else
                                    DF(JctCount, JctCount) = DF(JctCount, JctCount) - 1 / JctObj(JctIndex).JReliefValve.RSpray
                                End If
                            End If
                        End If
                    End If

            End Select

            ' prevent a divide by zero
            If DF(JctCount, JctCount) = 0 Then DF(JctCount, JctCount) = 1.0#

        Next

    End Sub

#End Region

End Module
