Option Compare Text
Option Strict Off
Option Explicit On

Imports DevExpress.XtraCharts
Imports System.Math
Imports C1.Win.C1FlexGrid
Partial Module SolveMod

    ''' <summary>
    ''' RunSolverFlag is only read here: a new run, or step 0 of a transient run, picks the weakest
    ''' control valve, and a transient run skips the relief-valve and check-valve checks.
    ''' CurrentTimeStep sets the event time and gates the integral-check-valve reopening test. At
    ''' its default of -1 that reopening test can never pass.
    ''' </summary>
    Private Function SpecialJctStatus(ByRef RunSolverFlag As runsolverEnum, Optional ByRef CurrentTimeStep As Integer = -1) As Boolean
        Dim JctNum, JctIndex, JctOutFlash, FromJctLeg, WithJctLeg, NumSpecialCV As Integer
        Dim JctFlash, XtsPress2 As Single
        Dim IsOpen, IsClosed As Boolean
        Dim JctStatus As jctstatusEnum
        Dim CVFailedFlag As CVFailedCause
        Dim ControlState As Integer
        Dim TimeSeconds As Single
        Dim DP As Double
        ' ClosedSPLegs holds the junction number of each state change found in this pass, in slots
        ' 1 to NumValveClosed. Slot 0 stays unused, and every append grows the array by one slot
        ' with ReDim Preserve.
        Dim ClosedSPLegs(), LegInd As Integer
        Dim BubblePressure As Single
        Dim NumClosedSPLegs As Integer
        Dim JctObjCrnt As CJctCommon
        Dim PumpObjCrnt As CJctPump
        Dim IsValveClosed As Boolean
        Dim RV As CJctReliefValve
        Dim CValveState As Integer
        Dim ReliefJctPress As Single
        Dim CurPipe As Integer
        Dim PriorSolverControlValveNumber As Integer

        ' Event time of this step. For example, with DeltaTime 0.01 s, StartTimeSeconds 0 and
        ' CurrentTimeStep 250, TimeSeconds is 2.5 s. With the default step of -1 it is one
        ' DeltaTime before the start time.
        TimeSeconds = CurrentTimeStep * DeltaTime + COMPDATA.TransientControl.StartTimeSeconds

        ' Both conditions are always evaluated because the operator is And. Exit Function leaves
        ' the Boolean result at its default of False, so the caller sees the same result as a pass
        ' that changed a junction.
        If FORMMDI.APS_ANS_SizingMode > 1 And OptimizationData.OptimizeLevel >= eOptimizeLevel.MinimumNumberOfControlValves Then
            'Exit function if in sizing mode. Waste if statement below to find special junction if in sizing mode
            Exit Function
        End If

        Dim JctFP As Single
        Dim LegI As Integer
        ' Stays True only if no branch below clears it. The function returns this value at the
        ' end.
        IsOpen = True
        ' Counts the entries appended to ClosedSPLegs. These include relief valves that opened and
        ' pumps that began controlling, not only valves that closed.
        Dim NumValveClosed As Integer = 0
        ' Set only by the PRV and PSV closed-leg branches. It decides whether
        ' UpdateClosedLegPressures runs after the loop.
        Dim outerLoopFailed As Boolean = False
        'Only need first (weakest) control valve in this solver pass -- all others will control at or above the blocked pressure
        If RunSolverFlag = runsolverEnum.runsolverNewRun Or (RunSolverFlag = runsolverEnum.RunSolverTransient And CurrentTimeStep = 0) Then
            ' Left at 0 in every other call, which enables every control-valve branch and the
            ' relief, check-valve and pump checks. A nonzero result limits the PRV, PSV and FCV
            ' branches to that junction and skips every non-control-valve check in this pass.
            PriorSolverControlValveNumber = WeakestControlValve()
        End If

        ' Junctions are indexed from 1, so slot 0 of JctObj is never visited.
        For JctNum = 1 To MaxJctIndex
            ' Junctions whose SpecialCondition is 5 are skipped entirely, so none of their state
            ' is re-evaluated here.
            If JctObj(JctNum).SpecialCondition <> 5 Then
                ' Reset for each junction so that a value produced for one valve never carries
                ' into the next valve's branch tests.
                ControlState = 0
                JctObjCrnt = JctObj(JctNum)
                With JctObjCrnt
                    ' A one-leg junction uses its own leg for both roles, so the closed-leg test
                    ' and the flow tests look at the same leg.
                    If .NumLegsAtJct = 1 Then
                        FromJctLeg = .JctInWhichLeg
                        WithJctLeg = FromJctLeg
                    Else
                        ' The first leg with a positive signed entry becomes FromJctLeg and the
                        ' other becomes WithJctLeg. For example, signed entries of -3 and 7 give
                        ' FromJctLeg = LegsAtJct(2) and WithJctLeg = LegsAtJct(1). Only legs 1 and
                        ' 2 are examined.
                        If .LegsAtJctSigned(1) > 0 Then
                            FromJctLeg = .LegsAtJct(1)
                            WithJctLeg = .LegsAtJct(2)
                        ElseIf .LegsAtJctSigned(2) > 0 Then
                            FromJctLeg = .LegsAtJct(2)
                            WithJctLeg = .LegsAtJct(1)
                        Else
                            ' When neither signed entry is positive, both roles fall back to
                            ' JctInWhichLeg, as for a one-leg junction.
                            FromJctLeg = .JctInWhichLeg
                            WithJctLeg = FromJctLeg
                        End If
                    End If
                    ' Used later in the pump check as the leg whose FlowLeg is passed to
                    ' CompressorDP.
                    JctOutFlash = FromJctLeg
                End With
                If JctObj(JctNum).JctType = JctTypeEnum.jctTypeControlValve Then
                    With JctObjCrnt
                        ' The junction number must match the weakest valve, or the weakest valve
                        ' must be 0. If it does not, control falls to the regain-control branch at
                        ' the end of this block.
                        If JctIsPRV(JctNum) And (PriorSolverControlValveNumber = JctNum Or PriorSolverControlValveNumber = 0) Then
                            ControlState = 0
                            ' The closed-leg test wins over the flow tests. A WithJctLeg of
                            ' legtypeClosed, with ValveState 0, is handled here, and
                            ' ControlValveStateChange is never called for it.
                            If SolverLegObj(WithJctLeg).LegType = CLegObject.legtypeEnum.legtypeClosed And .JControlValve.ValveState = 0 Then
                                'This leg is closed
                                If .ModelStatus > 2 And FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeSteady Then
                                    'Models with summary results capture word "SHUT IN" or "BLOCKED"
                                    .ModelStatus = GetStatusFromClosedBy(.JctClosedBy)
                                Else
                                    ' AlwaysControl only marks the valve inadequate with status
                                    ' 11. It neither clears IsOpen nor records the junction, so
                                    ' this alone does not make the function return False.
                                    If .JControlValve.AlwaysControl Then
                                        'Junction model status not OK
                                        .PutJctState(jctstatusEnum.jctstatusInadequate)
                                        .ModelStatus = 11
                                        .SpecialConditionSolver = SpecialCondEnum.SpecialCond_UpstreamBlocked
                                    ' Fail-closed on inlet failure: status 5, a CycleClosed
                                    ' special condition, and a request for closed-leg pressures to
                                    ' be recomputed after the loop.
                                    ElseIf .JControlValve.FailureActionInletSolver = 1 Then
                                        .PutJctState(jctstatusEnum.jctstatusClosed)
                                        .ModelStatus = 5
                                        .SpecialConditionSolver = SpecialCondEnum.SpecialCond_CycleClosed
                                        outerLoopFailed = True
                                        IsOpen = False
                                        NumValveClosed = NumValveClosed + 1
                                        ' The array grows by one slot so that
                                        ' ClosedSPLegs(NumValveClosed) exists before it is
                                        ' written.
                                        ReDim Preserve ClosedSPLegs(NumValveClosed)
                                        ClosedSPLegs(NumValveClosed) = JctNum
                                    ' Fail-open on inlet failure: the valve stays in the network
                                    ' as inadequate with status 6. A FailureActionInletSolver
                                    ' other than 0 or 1 changes nothing except the failure state
                                    ' below.
                                    ElseIf .JControlValve.FailureActionInletSolver = 0 Then
                                        .PutJctState(jctstatusEnum.jctstatusInadequate)
                                        .ModelStatus = 6
                                        .SpecialConditionSolver = SpecialCondEnum.SpecialCond_UpstreamBlocked
                                        outerLoopFailed = True
                                        IsOpen = False
                                        NumValveClosed = NumValveClosed + 1
                                        ReDim Preserve ClosedSPLegs(NumValveClosed)
                                        ClosedSPLegs(NumValveClosed) = JctNum
                                    End If
                                    ' Set to 1 in every non-summary case, including AlwaysControl.
                                    ' A later transient message compares the flag against this
                                    ' value.
                                    .JControlValve.SolverFailureState = 1
                                End If
                            Else
                                'Flow in this leg is not zero
                                XtsPress2 = 0.0!
                                ' ControlState was reset to 0 and XtsPress2 to zero just before
                                ' this call. The branches below read ControlState as 1 or 2 and
                                ' compare CVFailedFlag with the stored SolverFailureState. A False
                                ' result moves on to the regain-control test.
                                If ControlValveStateChange(JctNum, ControlState, CVFailedFlag, XtsPress2) Then

                                    'Found change in valve position
                                    If .JControlValve.AlwaysControl Then
                                        ' The valve keeps controlling with status 11. As in the
                                        ' closed-leg case, IsOpen is not cleared and nothing is
                                        ' recorded.
                                        .ModelStatus = 11
                                        ' A message is written only in an XTS transient analysis,
                                        ' and only when the new failure flag differs from the
                                        ' stored one. A valve that stays failed over many steps
                                        ' therefore logs the event once.
                                        If .JControlValve.SolverFailureState <> CVFailedFlag And FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS Then
                                            .AddTransientMessage(BuildEventMessage(JctNum, TimeSeconds, "failed (pressure was added to achieve control pressure)"), TimeSeconds)
                                        End If
                                    ElseIf ((ControlState = 2 And .JControlValve.FailureActionOutletSolver = 1) Or (ControlState = 1 And .JControlValve.FailureActionInletSolver = 1)) And .JControlValve.ValveState = 0 Then
                                        'Control State 2 means downstream pressure is higher (dpdtime is positive)-- applies to failure action outlet
                                        'Control State 1 means downstream pressure is lower (dpdtime is negative)-- applies to failure action inlet
                                        'Failure action is fail closed (1)
                                        .PutJctState(jctstatusEnum.jctstatusClosed)
                                        ' Reached when ControlState 2 pairs with an outlet failure
                                        ' action of 1, or ControlState 1 pairs with an inlet
                                        ' failure action of 1. For example, ControlState 1 with
                                        ' FailureActionInletSolver 1 closes the valve with status
                                        ' 5. Unlike the closed-leg case, outerLoopFailed is not
                                        ' set.
                                        .ModelStatus = 5
                                        .SpecialConditionSolver = SpecialCondEnum.SpecialCond_CycleClosed
                                        ' Clearing IsOpen makes the function return False for this
                                        ' pass.
                                        IsOpen = False
                                        NumValveClosed = NumValveClosed + 1
                                        ReDim Preserve ClosedSPLegs(NumValveClosed)
                                        ClosedSPLegs(NumValveClosed) = JctNum
                                        If .JControlValve.SolverFailureState <> CVFailedFlag And FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS Then
                                            .AddTransientMessage(BuildEventMessage(JctNum, TimeSeconds, "lost control and failed closed"), TimeSeconds)
                                        End If
                                    ElseIf ((ControlState = 2 And .JControlValve.FailureActionOutletSolver = 0) Or (ControlState = 1 And .JControlValve.FailureActionInletSolver = 0)) And .JControlValve.ValveState = 0 Then
                                        'Control State 2 means downstream pressure is higher (dpdtime is positive)-- applies to failure action outlet
                                        'Control State 1 means downstream pressure is lower (dpdtime is negative)-- applies to failure action inlet
                                        '.FailureAction = 0, Fail Open
                                        .PutJctState(jctstatusEnum.jctstatusInadequate)
                                        ' Same pairing of ControlState and failure action as
                                        ' above, but with action 0. The valve is left in place as
                                        ' inadequate with status 6 instead of being closed.
                                        .ModelStatus = 6
                                        .SpecialConditionSolver = SpecialCondEnum.SpecialCond_UpstreamBlocked
                                        IsOpen = False
                                        NumValveClosed = NumValveClosed + 1
                                        ReDim Preserve ClosedSPLegs(NumValveClosed)
                                        ClosedSPLegs(NumValveClosed) = JctNum

                                        If .JControlValve.SolverFailureState <> CVFailedFlag And FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS Then
                                            .AddTransientMessage(BuildEventMessage(JctNum, TimeSeconds, "lost control and failed open"), TimeSeconds)
                                        End If
                                    End If
                                    ' Stored after the branches, so the message tests above
                                    ' compared against the previous pass's flag. Storing it
                                    ' earlier would suppress every message.
                                    .JControlValve.SolverFailureState = CVFailedFlag
                                ElseIf ControlValveXTSRegainControl(JctNum, TimeSeconds) Then
                                    ' The valve is restored to open with no special condition.
                                    ' Clearing IsOpen below makes the function return False for
                                    ' this pass.
                                    .PutJctState(jctstatusEnum.jctstatusOpen)
                                    .ModelStatus = JctDimEnum.jctdimOK
                                    .SpecialConditionSolver = SpecialCondEnum.SpecialCond_NoSpecialCondition
                                    IsOpen = False
                                    .JControlValve.SolverFailureState = 0
                                    ' The failure state is reset to 0 before logging. This message
                                    ' is not limited to XTS analyses, unlike the failure messages.
                                    .AddTransientMessage(BuildEventMessage(JctNum, TimeSeconds, "regained control"), TimeSeconds)

                                End If
                            End If

                        ElseIf JctIsPSV(JctNum) And (PriorSolverControlValveNumber = JctNum Or PriorSolverControlValveNumber = 0) Then
                            ' PSVs follow exactly the same closed-leg, state-change and regain
                            ' rules as the PRV branch above, including setting outerLoopFailed
                            ' when the controlled leg is closed.
                            ControlState = 0
                            ' Same closed-leg test as for the PRV: a closed WithJctLeg with
                            ' ValveState 0 skips the flow-based check.
                            If SolverLegObj(WithJctLeg).LegType = CLegObject.legtypeEnum.legtypeClosed And .JControlValve.ValveState = 0 Then
                                'This leg is closed
                                If .ModelStatus > 2 And FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeSteady Then
                                    'Models with summary results capture word "SHUT IN" or "BLOCKED"
                                    .ModelStatus = GetStatusFromClosedBy(.JctClosedBy)
                                Else
                                    If .JControlValve.AlwaysControl Then
                                        'Junction model status not OK
                                        .PutJctState(jctstatusEnum.jctstatusInadequate)
                                        .ModelStatus = 11
                                        .SpecialConditionSolver = SpecialCondEnum.SpecialCond_UpstreamBlocked
                                    ElseIf .JControlValve.FailureActionInletSolver = 1 Then
                                        .PutJctState(jctstatusEnum.jctstatusClosed)
                                        .ModelStatus = 5
                                        .SpecialConditionSolver = SpecialCondEnum.SpecialCond_CycleClosed
                                        outerLoopFailed = True
                                        IsOpen = False
                                        NumValveClosed = NumValveClosed + 1
                                        ReDim Preserve ClosedSPLegs(NumValveClosed)
                                        ClosedSPLegs(NumValveClosed) = JctNum
                                    ElseIf .JControlValve.FailureActionInletSolver = 0 Then
                                        .PutJctState(jctstatusEnum.jctstatusInadequate)
                                        .ModelStatus = 6
                                        .SpecialConditionSolver = SpecialCondEnum.SpecialCond_UpstreamBlocked
                                        outerLoopFailed = True
                                        IsOpen = False
                                        NumValveClosed = NumValveClosed + 1
                                        ReDim Preserve ClosedSPLegs(NumValveClosed)
                                        ClosedSPLegs(NumValveClosed) = JctNum
                                    End If
                                    ' Set to 1 whatever branch ran above, matching the PRV case.
                                    .JControlValve.SolverFailureState = 1
                                End If
                            Else
                                'Flow in this leg is not zero
                                XtsPress2 = 0.0!
                                ' Same contract as the PRV call. ControlState selects between the
                                ' outlet and inlet failure actions below.
                                If ControlValveStateChange(JctNum, ControlState, CVFailedFlag, XtsPress2) Then

                                    'Found change in valve position
                                    If .JControlValve.AlwaysControl Then
                                        .ModelStatus = 11
                                        If .JControlValve.SolverFailureState <> CVFailedFlag And FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS Then
                                            .AddTransientMessage(BuildEventMessage(JctNum, TimeSeconds, "failed (pressure was added to achieve control pressure)"), TimeSeconds)
                                        End If
                                    ElseIf ((ControlState = 2 And .JControlValve.FailureActionOutletSolver = 1) Or (ControlState = 1 And .JControlValve.FailureActionInletSolver = 1)) And .JControlValve.ValveState = 0 Then
                                        'Control State 2 means downstream pressure is higher (dpdtime is positive)-- applies to failure action outlet
                                        'Control State 1 means downstream pressure is lower (dpdtime is negative)-- applies to failure action inlet
                                        'Failure action is fail closed (1)
                                        .PutJctState(jctstatusEnum.jctstatusClosed)
                                        .ModelStatus = 5
                                        .SpecialConditionSolver = SpecialCondEnum.SpecialCond_CycleClosed
                                        IsOpen = False
                                        NumValveClosed = NumValveClosed + 1
                                        ReDim Preserve ClosedSPLegs(NumValveClosed)
                                        ClosedSPLegs(NumValveClosed) = JctNum
                                        If .JControlValve.SolverFailureState <> CVFailedFlag And FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS Then
                                            .AddTransientMessage(BuildEventMessage(JctNum, TimeSeconds, "lost control and failed closed"), TimeSeconds)
                                        End If
                                    ElseIf ((ControlState = 2 And .JControlValve.FailureActionOutletSolver = 0) Or (ControlState = 1 And .JControlValve.FailureActionInletSolver = 0)) And .JControlValve.ValveState = 0 Then
                                        'Control State 2 means downstream pressure is higher (dpdtime is positive)-- applies to failure action outlet
                                        'Control State 1 means downstream pressure is lower (dpdtime is negative)-- applies to failure action inlet
                                        '.FailureAction = 0, Fail Open
                                        .PutJctState(jctstatusEnum.jctstatusInadequate)
                                        .ModelStatus = 6
                                        .SpecialConditionSolver = SpecialCondEnum.SpecialCond_UpstreamBlocked
                                        IsOpen = False
                                        NumValveClosed = NumValveClosed + 1
                                        ReDim Preserve ClosedSPLegs(NumValveClosed)
                                        ClosedSPLegs(NumValveClosed) = JctNum

                                        If .JControlValve.SolverFailureState <> CVFailedFlag And FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS Then
                                            .AddTransientMessage(BuildEventMessage(JctNum, TimeSeconds, "lost control and failed open"), TimeSeconds)
                                        End If
                                    End If
                                    ' Stored last so that the message tests above compared against
                                    ' the flag from the previous pass.
                                    .JControlValve.SolverFailureState = CVFailedFlag
                                ElseIf ControlValveXTSRegainControl(JctNum, TimeSeconds) Then
                                    .PutJctState(jctstatusEnum.jctstatusOpen)
                                    .ModelStatus = JctDimEnum.jctdimOK
                                    .SpecialConditionSolver = SpecialCondEnum.SpecialCond_NoSpecialCondition
                                    IsOpen = False
                                    .JControlValve.SolverFailureState = 0
                                    .AddTransientMessage(BuildEventMessage(JctNum, TimeSeconds, "regained control"), TimeSeconds)

                                End If
                            End If

                        ElseIf JctIsFCV(JctNum) And (PriorSolverControlValveNumber = JctNum Or PriorSolverControlValveNumber = 0) Then
                            'Only care about the condition where flow comes back into the FROM Pipe-- this is the end of the system and the FCV could implode

                            ControlState = 0
                            ' For FCVs, the closed-leg branches below never set outerLoopFailed,
                            ' so an FCV alone never triggers UpdateClosedLegPressures.
                            If SolverLegObj(WithJctLeg).LegType = CLegObject.legtypeEnum.legtypeClosed And .JControlValve.ValveState = 0 Then
                                'This leg is closed
                                If .ModelStatus > 2 And FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeSteady Then
                                    'Models with summary results capture word "SHUT IN" or "BLOCKED"
                                    .ModelStatus = GetStatusFromClosedBy(.JctClosedBy)
                                Else
                                    ' Status 11 only. The FCV is not marked inadequate here,
                                    ' unlike the PRV and PSV cases.
                                    If .JControlValve.AlwaysControl Then
                                        .ModelStatus = 11
                                    ' The ValveState 0 test is repeated here, although the
                                    ' enclosing If already requires it, so these two branches
                                    ' behave exactly like the PRV inlet-action branches apart from
                                    ' outerLoopFailed.
                                    ElseIf .JControlValve.FailureActionInletSolver = 1 And .JControlValve.ValveState = 0 Then
                                        .PutJctState(jctstatusEnum.jctstatusClosed)
                                        .ModelStatus = 5
                                        .SpecialConditionSolver = SpecialCondEnum.SpecialCond_CycleClosed
                                        IsOpen = False
                                        NumValveClosed = NumValveClosed + 1
                                        ReDim Preserve ClosedSPLegs(NumValveClosed)
                                        ClosedSPLegs(NumValveClosed) = JctNum
                                    ElseIf .JControlValve.FailureActionInletSolver = 0 And .JControlValve.ValveState = 0 Then
                                        .PutJctState(jctstatusEnum.jctstatusInadequate)
                                        .ModelStatus = 6
                                        .SpecialConditionSolver = SpecialCondEnum.SpecialCond_UpstreamBlocked
                                        IsOpen = False
                                        NumValveClosed = NumValveClosed + 1
                                        ReDim Preserve ClosedSPLegs(NumValveClosed)
                                        ClosedSPLegs(NumValveClosed) = JctNum
                                    End If
                                    ' Set to 1 for every non-summary outcome, as in the other
                                    ' valve types.
                                    .JControlValve.SolverFailureState = 1
                                End If
                            Else
                                XtsPress2 = 0.0!
                                ' ControlState is not consulted for FCVs. Only
                                ' FailureActionInletSolver decides between failing closed and
                                ' failing open, whichever direction the change came from.
                                If ControlValveStateChange(JctNum, ControlState, CVFailedFlag, XtsPress2) Then
                                    If .JControlValve.AlwaysControl Then
                                        .ModelStatus = 11
                                        If .JControlValve.SolverFailureState <> CVFailedFlag And FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS Then
                                            ' The message wording refers to control flow rather
                                            ' than control pressure, matching the FCV's role.
                                            .AddTransientMessage(BuildEventMessage(JctNum, TimeSeconds, "failed (pressure was added to achieve control flow)"), TimeSeconds)
                                        End If
                                    ElseIf .JControlValve.FailureActionInletSolver = 1 And .JControlValve.ValveState = 0 Then
                                        .PutJctState(jctstatusEnum.jctstatusClosed)
                                        .ModelStatus = 5
                                        .SpecialConditionSolver = SpecialCondEnum.SpecialCond_CycleClosed
                                        IsOpen = False
                                        NumValveClosed = NumValveClosed + 1
                                        ReDim Preserve ClosedSPLegs(NumValveClosed)
                                        ClosedSPLegs(NumValveClosed) = JctNum
                                        If .JControlValve.SolverFailureState <> CVFailedFlag And FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS Then
                                            .AddTransientMessage(BuildEventMessage(JctNum, TimeSeconds, "lost control and failed closed"), TimeSeconds)
                                        End If
                                    ElseIf .JControlValve.FailureActionInletSolver = 0 And .JControlValve.ValveState = 0 Then
                                        .PutJctState(jctstatusEnum.jctstatusInadequate)
                                        .ModelStatus = 6
                                        .SpecialConditionSolver = SpecialCondEnum.SpecialCond_UpstreamBlocked
                                        IsOpen = False
                                        NumValveClosed = NumValveClosed + 1
                                        ReDim Preserve ClosedSPLegs(NumValveClosed)
                                        ClosedSPLegs(NumValveClosed) = JctNum
                                        If .JControlValve.SolverFailureState <> CVFailedFlag And FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS Then
                                            .AddTransientMessage(BuildEventMessage(JctNum, TimeSeconds, "lost control and failed open"), TimeSeconds)
                                        End If
                                    End If
                                    ' Stored after the branches so that each failure message is
                                    ' logged once per change of flag.
                                    .JControlValve.SolverFailureState = CVFailedFlag
                                ElseIf ControlValveXTSRegainControl(JctNum, TimeSeconds) Then
                                    .PutJctState(jctstatusEnum.jctstatusOpen)
                                    .ModelStatus = JctDimEnum.jctdimOK
                                    .SpecialConditionSolver = SpecialCondEnum.SpecialCond_NoSpecialCondition
                                    IsOpen = False
                                    .JControlValve.SolverFailureState = 0
                                    .AddTransientMessage(BuildEventMessage(JctNum, TimeSeconds, "regained control"), TimeSeconds)

                                End If
                            End If
                        ElseIf ControlValveXTSRegainControl(JctNum, TimeSeconds) Then
                            'for valves which no longer need to control
                            .PutJctState(jctstatusEnum.jctstatusOpen)
                            ' Reached for control valves that are not a PRV, PSV or FCV eligible
                            ' in this pass, for example every valve except the weakest one when a
                            ' weakest valve was chosen. Such a valve can still be returned to
                            ' normal operation.
                            .ModelStatus = JctDimEnum.jctdimOK
                            .SpecialConditionSolver = SpecialCondEnum.SpecialCond_NoSpecialCondition
                            IsOpen = False
                            .JControlValve.SolverFailureState = 0
                            .AddTransientMessage(BuildEventMessage(JctNum, TimeSeconds, "regained control"), TimeSeconds)

                        End If
                    End With
                    '---------------------------------- START OF RELIEF VALVE CHECK
                ElseIf JctObj(JctNum).JctType = JctTypeEnum.jctTypeReliefValve And RunSolverFlag <> runsolverEnum.RunSolverTransient And PriorSolverControlValveNumber = 0 Then
                    ' RV refers to the relief-valve object that the junction holds, and its
                    ' ValveState and RSpray are changed through it. Only the Tank, Static and
                    ' PPCOT valve types are handled; any other type produces no change.
                    RV = JctObj(JctNum).JReliefValve
                    Select Case RV.ValveType
                        Case ReliefValveTypeEnum.Tank, ReliefValveTypeEnum.Static
                            ' ReliefJctPress receives the pressure reported in the messages below.
                            ' It is only used when the call returns True.
                            If ReliefValveStateChange(JctNum, ReliefJctPress) Then
                                'Create special condition when Relief Valve is open and check for cycles
                                Select Case RV.ValveState
                                    ' ValveState 1 means the valve was closed, and it is set to 0
                                    ' here to mark it open. This opening is the only relief-valve
                                    ' outcome that clears IsOpen and is recorded in ClosedSPLegs.
                                    Case 1       'Valve was closed changed to open-- create special condition
                                        JctObj(JctNum).ModelStatus = JctDimEnum.jctdimRLO
                                        RV.ValveState = 0
                                        If JctObj(JctNum).JReliefValve.OpeningType = eOpeningType.PressureOmitted Then
                                            ' With the PressureOmitted opening type, RSpray is
                                            ' fixed at 1 whenever the valve opens.
                                            RV.RSpray = 1.0F
                                        End If
                                        IsOpen = False
                                        NumValveClosed = NumValveClosed + 1
                                        ReDim Preserve ClosedSPLegs(NumValveClosed)
                                        ClosedSPLegs(NumValveClosed) = JctNum
                                        ' One message slot is appended per opening, so
                                        ' SpecialValveChange grows in step with
                                        ' NumSpecialValveChange across the whole run.
                                        NumSpecialValveChange = NumSpecialValveChange + 1
                                        ReDim Preserve SpecialValveChange(NumSpecialValveChange)
                                        ' An unbalanced valve reports the pressure difference
                                        ' across it. A balanced valve with remote sensing reports
                                        ' the remote pipe's pressure. Any other balanced valve
                                        ' reports the pressure at the valve.
                                        If Not RV.Balanced Then
                                            SpecialValveChange(NumSpecialValveChange) = LanguageObj.GetLangString(LangGroupEnum.langgroupSPECIAL_VALVE_INFO, "Relief Valve at Junction xxxx opened because the pressure difference across valve when closed was yyyy", JctObj(JctNum).NumberAndName(False, 1, True), CStr(FormatStandard(ReliefJctPress, True) & " " & RV.CrackPressureUnits), "", "")
                                        ElseIf RV.UseRemoteSensing Then
                                            ' RemoteLocationType 2 selects the outlet wording, and
                                            ' every other value selects the inlet wording.
                                            If RV.RemoteLocationType = 2 Then
                                                SpecialValveChange(NumSpecialValveChange) = LanguageObj.GetLangString(LangGroupEnum.langgroupSPECIAL_VALVE_INFO, "Relief Valve at Junction xxxx opened because the pressure at the outlet of Pipe yyyy was zzzz", JctObj(JctNum).NumberAndName(False, 1, True), RV.RemotePipeNumber, CStr(FormatStandard(ReliefJctPress, True) & " " & RV.RemoteSetpointHighUnits), "")
                                            Else
                                                SpecialValveChange(NumSpecialValveChange) = LanguageObj.GetLangString(LangGroupEnum.langgroupSPECIAL_VALVE_INFO, "Relief Valve at Junction xxxx opened because the pressure at the inlet of Pipe yyyy was zzzz", JctObj(JctNum).NumberAndName(False, 1, True), RV.RemotePipeNumber, CStr(FormatStandard(ReliefJctPress, True) & " " & RV.RemoteSetpointHighUnits), "")
                                            End If
                                        Else
                                            SpecialValveChange(NumSpecialValveChange) = LanguageObj.GetLangString(LangGroupEnum.langgroupSPECIAL_VALVE_INFO, "Relief Valve at Junction xxxx opened because the pressure at the valve when closed was yyyy", JctObj(JctNum).NumberAndName(False, 1, True), CStr(FormatStandard(ReliefJctPress, True) & " " & RV.CrackPressureUnits), "", "")
                                        End If

                                    ' A change reported while ValveState is already 0 means the
                                    ' valve, once open, would close again. The status is set to
                                    ' RLC and a four-line warning is added, but IsOpen is left
                                    ' True and nothing is recorded.
                                    Case 0
                                        JctObj(JctNum).ModelStatus = JctDimEnum.jctdimRLC
                                        ' Four slots are reserved at once and filled from the
                                        ' lowest up. For example, a count of 2 becomes 6, and
                                        ' slots 3, 4, 5 and 6 receive the warning, the two
                                        ' explanation lines and the pressure line.
                                        NumSpecialValveChange = NumSpecialValveChange + 4
                                        ReDim Preserve SpecialValveChange(NumSpecialValveChange)
                                        SpecialValveChange(NumSpecialValveChange - 3) = "***" & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "WARNING", "", "", "", "") & "***" & LanguageObj.GetLangString(LangGroupEnum.langgroupSPECIAL_VALVE_INFO, "Unique solution not possible - Relief valve cycles.", "", "", "", "")
                                        ' The continuation lines are indented with 15 spaces so
                                        ' that they sit under the warning line.
                                        SpecialValveChange(NumSpecialValveChange - 2) = "".PadLeft(15) & LanguageObj.GetLangString(LangGroupEnum.langgroupSPECIAL_VALVE_INFO, "If relief valve at Junction xxxx is closed the upstream pressure is higher than cracking pressure.", JctObj(JctNum).NumberAndName(False, 1, True), "", "", "")
                                        SpecialValveChange(NumSpecialValveChange - 1) = "".PadLeft(15) & LanguageObj.GetLangString(LangGroupEnum.langgroupSPECIAL_VALVE_INFO, "But when the valve is open, the upstream pressure is lower than cracking pressure and the valve would close.", "", "", "", "")
                                        SpecialValveChange(NumSpecialValveChange) = "".PadLeft(15) & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Pressure", "", "", "", "") & " = " & CStr(FormatStandard(ReliefJctPress, True)) & " " & RV.CrackPressureUnits
                                End Select
                            End If
                        ' PPCOT valves use the same opening and cycling logic as Tank and Static
                        ' valves, except that they set the junction's stagnation pressure on
                        ' opening instead of adjusting RSpray.
                        Case ReliefValveTypeEnum.PPCOT
                            If ReliefValveStateChange(JctNum, ReliefJctPress) Then
                                'Create special condition when Relief Valve is open and check for cycles
                                Select Case RV.ValveState
                                    Case 1       'Valve was closed changed to open-- create special condition
                                        JctObj(JctNum).ModelStatus = JctDimEnum.jctdimRLO
                                        RV.ValveState = 0
                                        ' The junction's output stagnation pressure is fixed at
                                        ' the P_Exit value for this junction as soon as the valve
                                        ' opens.
                                        JctObj(JctNum).OutputPressureStag = P_Exit(JctNum)
                                        IsOpen = False
                                        NumValveClosed = NumValveClosed + 1
                                        ReDim Preserve ClosedSPLegs(NumValveClosed)
                                        ClosedSPLegs(NumValveClosed) = JctNum
                                        NumSpecialValveChange = NumSpecialValveChange + 1
                                        ReDim Preserve SpecialValveChange(NumSpecialValveChange)
                                        If Not RV.Balanced Then
                                            SpecialValveChange(NumSpecialValveChange) = LanguageObj.GetLangString(LangGroupEnum.langgroupSPECIAL_VALVE_INFO, "Relief Valve at Junction xxxx opened because the pressure difference across valve when closed was yyyy", JctObj(JctNum).NumberAndName(False, 1, True), CStr(FormatStandard(ReliefJctPress, True) & " " & RV.CrackPressureUnits), "", "")
                                        ElseIf RV.UseRemoteSensing Then
                                            If RV.RemoteLocationType = 2 Then
                                                SpecialValveChange(NumSpecialValveChange) = LanguageObj.GetLangString(LangGroupEnum.langgroupSPECIAL_VALVE_INFO, "Relief Valve at Junction xxxx opened because the pressure at the outlet of Pipe yyyy was zzzz", JctObj(JctNum).NumberAndName(False, 1, True), RV.RemotePipeNumber, CStr(FormatStandard(ReliefJctPress, True) & " " & RV.RemoteSetpointHighUnits), "")
                                            Else
                                                SpecialValveChange(NumSpecialValveChange) = LanguageObj.GetLangString(LangGroupEnum.langgroupSPECIAL_VALVE_INFO, "Relief Valve at Junction xxxx opened because the pressure at the inlet of Pipe yyyy was zzzz", JctObj(JctNum).NumberAndName(False, 1, True), RV.RemotePipeNumber, CStr(FormatStandard(ReliefJctPress, True) & " " & RV.RemoteSetpointHighUnits), "")
                                            End If
                                        Else
                                            SpecialValveChange(NumSpecialValveChange) = LanguageObj.GetLangString(LangGroupEnum.langgroupSPECIAL_VALVE_INFO, "Relief Valve at Junction xxxx opened because the pressure at the valve when closed was yyyy", JctObj(JctNum).NumberAndName(False, 1, True), CStr(FormatStandard(ReliefJctPress, True) & " " & RV.CrackPressureUnits), "", "")
                                        End If

                                    Case 0
                                        JctObj(JctNum).ModelStatus = JctDimEnum.jctdimRLC
                                        NumSpecialValveChange = NumSpecialValveChange + 4
                                        ReDim Preserve SpecialValveChange(NumSpecialValveChange)
                                        SpecialValveChange(NumSpecialValveChange - 3) = "***" & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "WARNING", "", "", "", "") & "***" & LanguageObj.GetLangString(LangGroupEnum.langgroupSPECIAL_VALVE_INFO, "Unique solution not possible - Relief valve cycles.", "", "", "", "")
                                        SpecialValveChange(NumSpecialValveChange - 2) = "".PadLeft(15) & LanguageObj.GetLangString(LangGroupEnum.langgroupSPECIAL_VALVE_INFO, "If relief valve at Junction xxxx is closed the upstream pressure is higher than cracking pressure.", JctObj(JctNum).NumberAndName(False, 1, True), "", "", "")
                                        SpecialValveChange(NumSpecialValveChange - 1) = "".PadLeft(15) & LanguageObj.GetLangString(LangGroupEnum.langgroupSPECIAL_VALVE_INFO, "But when the valve is open, the upstream pressure is lower than cracking pressure and the valve would close.", "", "", "", "")
                                        SpecialValveChange(NumSpecialValveChange) = "".PadLeft(15) & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Pressure", "", "", "", "") & " = " & CStr(FormatStandard(ReliefJctPress, True)) & " " & RV.CrackPressureUnits
                                End Select
                            End If
                    End Select


                ElseIf JctObj(JctNum).JctType = JctTypeEnum.jctTypeCheckValve And RunSolverFlag <> runsolverEnum.RunSolverTransient And PriorSolverControlValveNumber = 0 Then
                    ' Check valves are skipped in transient runs and whenever a weakest control
                    ' valve narrows the pass.
                    With JctObj(JctNum).JCheckValve
                        If CheckValveStateChange(JctNum) Then
                            ' ValveState 0 means open. Only the open-to-closed change sets status
                            ' 5 and clears IsOpen. When the valve was already closed, its
                            ' ValveState is left untouched.
                            If .ValveState = 0 Then
                                'was open, now closed
                                .ValveState = 1
                                JctObj(JctNum).ModelStatus = 5
                                IsOpen = False
                            End If
                            ' Counted and recorded for either direction of change, even though
                            ' only the closing case clears IsOpen.
                            NumValveClosed = NumValveClosed + 1
                            ReDim Preserve ClosedSPLegs(NumValveClosed)
                            ClosedSPLegs(NumValveClosed) = JctNum
                        End If
                    End With
                ElseIf JctObj(JctNum).JctType = JctTypeEnum.jctTypePump And PriorSolverControlValveNumber = 0 Then
                    ' Pump checks run in transient runs too, but only when no weakest control
                    ' valve narrows the pass.
                    PumpObjCrnt = JctObj(JctNum).JPump
                    Dim ConvertContrSeedDP As Single
                    With PumpObjCrnt
                        If (.PumpType = PumpTypeEnum.IsCentrifugal) Then
                            ' Discharge-pressure control starts only for a pump that is not yet
                            ' controlling and has an empty JctClosedBy. Once IsPumpControlling is
                            ' True, this test cannot fire again.
                            If .IsControlDischargePressurePump = True And .IsPumpControlling = False And String.IsNullOrEmpty(JctObj(JctNum).JctClosedBy) Then
                                'Don't control on bubble point model-- this will be taken care of in bubble point model code
                                If Not .SubmergedPump Then
                                    ' The pressure control setting is evaluated from the dynamic
                                    ' pressure of PipeIndex(2), or of PipeIndex(1) for a submerged
                                    ' pump.
                                    CurPipe = JctObj(JctNum).PipeIndex(2)
                                Else
                                    CurPipe = JctObj(JctNum).PipeIndex(1)
                                End If
                                If .ControlIfExceeded = PumpControlEnum.pumpcontrolifspecified Then
                                    ' The pump's outlet pressure is estimated as the junction
                                    ' stagnation pressure plus CompressorDP at the flow of
                                    ' JctOutFlash. Control begins when that sum is above the
                                    ' control pressure. For example, 100 plus 40 against a setting
                                    ' of 130 starts control.
                                    If (JctObj(JctNum).OutputPressureStag + CompressorDP(JctNum, SolverLegObj(JctOutFlash).FlowLeg, False, -1.0F, False, False, -1.0F)) > .PumpControlPressure(CSng(DynPressureInPipe_Arrow(JctNum, CurPipe, PipeObj(CurPipe).OutputFlowPipe, False, False))) Then
                                        .IsPumpControlling = True
                                        IsOpen = False 'Just for solver speed to set IsOpen=False.  Solver will function properly either way
                                        NumValveClosed = NumValveClosed + 1
                                        ReDim Preserve ClosedSPLegs(NumValveClosed)
                                        ClosedSPLegs(NumValveClosed) = JctNum
                                    End If
                                ' The opposite mode starts control when the estimated outlet
                                ' pressure is below the control pressure.
                                ElseIf .ControlIfExceeded = PumpControlEnum.pumpcontrolifnotexceeded Then
                                    ' Unlike the suction case, the junction's stagnation pressure
                                    ' is not overwritten here.
                                    If (JctObj(JctNum).OutputPressureStag + CompressorDP(JctNum, SolverLegObj(JctOutFlash).FlowLeg, False, -1.0F, False, False, -1.0F)) < .PumpControlPressure(CSng(DynPressureInPipe_Arrow(JctNum, CurPipe, PipeObj(CurPipe).OutputFlowPipe, False, False))) Then
                                        .IsPumpControlling = True
                                        IsOpen = False 'Just for solver speed to set IsOpen=False.  Solver will function properly either way
                                        NumValveClosed = NumValveClosed + 1
                                        ReDim Preserve ClosedSPLegs(NumValveClosed)
                                        ClosedSPLegs(NumValveClosed) = JctNum
                                    End If
                                End If
                            ' Suction control is checked only when discharge control did not
                            ' apply, and it uses the same not-yet-controlling and
                            ' empty-JctClosedBy conditions.
                            ElseIf .IsControlSuctionPressurePump = True And .IsPumpControlling = False And String.IsNullOrEmpty(JctObj(JctNum).JctClosedBy) Then
                                'Default to first for now
                                CurPipe = JctObj(JctNum).PipeIndex(1)
                                If .ControlIfExceeded = PumpControlEnum.pumpcontrolifspecified Then
                                    ' Compares the junction's stagnation pressure itself, without
                                    ' adding the pump head, against the control pressure from
                                    ' PipeIndex(1).
                                    If JctObj(JctNum).OutputPressureStag > .PumpControlPressure(CSng(DynPressureInPipe_Arrow(JctNum, CurPipe, PipeObj(CurPipe).OutputFlowPipe, False, False))) Then
                                        .IsPumpControlling = True
                                        IsOpen = False 'Just for solver speed to set IsOpen=False.  Solver will function properly either way
                                        NumValveClosed = NumValveClosed + 1
                                        ReDim Preserve ClosedSPLegs(NumValveClosed)
                                        ClosedSPLegs(NumValveClosed) = JctNum
                                        ' Once control starts, the junction's stagnation pressure
                                        ' is pinned to the control pressure, evaluated a second
                                        ' time from the same pipe.
                                        JctObj(JctNum).OutputPressureStag = .PumpControlPressure(CSng(DynPressureInPipe_Arrow(JctNum, CurPipe, PipeObj(CurPipe).OutputFlowPipe, False, False)))
                                    End If
                                ElseIf .ControlIfExceeded = PumpControlEnum.pumpcontrolifnotexceeded Then
                                    ' Below-setting mode: when triggered, it pins the pressure in
                                    ' the same way as the mode above, only in a different order of
                                    ' statements.
                                    If JctObj(JctNum).OutputPressureStag < .PumpControlPressure(CSng(DynPressureInPipe_Arrow(JctNum, CurPipe, PipeObj(CurPipe).OutputFlowPipe, False, False))) Then
                                        .IsPumpControlling = True
                                        JctObj(JctNum).OutputPressureStag = .PumpControlPressure(CSng(DynPressureInPipe_Arrow(JctNum, CurPipe, PipeObj(CurPipe).OutputFlowPipe, False, False)))
                                        IsOpen = False 'Just for solver speed to set IsOpen=False.  Solver will function properly either way
                                        NumValveClosed = NumValveClosed + 1
                                        ReDim Preserve ClosedSPLegs(NumValveClosed)
                                        ClosedSPLegs(NumValveClosed) = JctNum
                                    End If
                                End If

                            End If
                        End If

                        ' The integral check valve is tested for every pump type, not only
                        ' centrifugal pumps, and may run in the same pass as a control change
                        ' above.
                        If .IntegralCheckValve Then
                            If Not .IntegralCheckValveClosed Then
                                'Was open, now need to test to see if it closes
                                If SolverLegObj(FromJctLeg).FlowLeg < .CloseFlowrateSolver Then
                                    ' An open valve closes when the flow in FromJctLeg drops below
                                    ' CloseFlowrateSolver, so reverse or zero flow below a
                                    ' positive threshold closes it.
                                    JctObj(JctNum).PutJctState(jctstatusEnum.jctstatusClosed)
                                    JctObj(JctNum).ModelStatus = 5
                                    IsOpen = False
                                    .IntegralCheckValveClosed = True
                                    NumValveClosed = NumValveClosed + 1
                                    ReDim Preserve ClosedSPLegs(NumValveClosed)
                                    ClosedSPLegs(NumValveClosed) = JctNum
                                End If
                            ElseIf FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS Then
                                ' A closed valve can reopen only in an XTS transient analysis. The
                                ' upstream pressure is the submerged pressure for a submerged
                                ' pump, and otherwise element 2 of the PipeIndex(1) pipe's
                                ' stagnation pressure.
                                If .SubmergedPump Then
                                    'Checkvalve opens when terminal pressure is greater than submerged pressure
                                    JctFlash = CSng(JctObj(JctNum).JPump.SubmergedPressureSolver)
                                Else
                                    JctFlash = CSng(PipeObj(JctObj(JctNum).PipeIndex(1)).OutputPressureStag(2))
                                End If
                                ' Adds the pump's CompressorDP at zero flow, giving the pressure
                                ' the pump could develop against a closed valve.
                                JctFlash = JctFlash + CompressorDP(JctNum, 0.0#, False, -1.0F, False, False, -1.0F)                   'Current compressor dp at zero flow
                                ' The opposing pressure is element 1 of the PipeIndex(2) pipe's
                                ' stagnation pressure.
                                XtsPress2 = CSng(PipeObj(JctObj(JctNum).PipeIndex(2)).OutputPressureStag(1))
                                ' For example, an upstream pressure of 50 plus a zero-flow head of
                                ' 30 gives 80. Against a downstream pressure of 75, the difference
                                ' of 5 reopens the valve only if it exceeds DeltaPressureSolver.
                                ' The time-step test keeps step 0 and the default step of -1 from
                                ' reopening it.
                                If JctFlash - XtsPress2 > .DeltaPressureSolver And CurrentTimeStep > 0 Then 'and not on initial steady solver run to be able to compare to xstpstrt guesses
                                    JctObj(JctNum).PutJctState(jctstatusEnum.jctstatusOpen)
                                    JctObj(JctNum).ModelStatus = JctDimEnum.jctdimOK
                                    IsOpen = False
                                    ' Reopening clears IsOpen but is not counted or recorded in
                                    ' ClosedSPLegs.
                                    .IntegralCheckValveClosed = False
                                End If
                            End If
                        End If

                    End With
                End If
            End If
        Next 'JctNum
        ' Runs once after all junctions, so that every closed PRV or PSV leg from this pass is
        ' included.
        If outerLoopFailed Then UpdateClosedLegPressures()
        ' True only if no branch above cleared IsOpen.
        SpecialJctStatus = IsOpen
    End Function

End Module
