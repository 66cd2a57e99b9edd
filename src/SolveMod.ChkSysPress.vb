' Monitors how the flow solution converges and steps the flow relaxation (and, where relative
' tolerance applies, the relative flow tolerance) down a fixed ladder when the largest flow change
' stops setting new lows. It also copies junction and pipe outputs to and from per-object
' temporary values and rebuilds each solver leg's flow from its first pipe. ChkSysPress checks
' that every unsolved leg is tied to a pressure boundary and, if any is not, lists the junctions
' in a dialog. ChkTempRange warns when pipe temperatures leave the first project fluid's range.
' All members work on the shared 1-based JctObj, PipeObj and SolverLegObj arrays and the
' module-level relaxation and progress counters.
Imports C1.Win.C1FlexGrid.Classic

Partial Module SolveMod

    'Checks flow solution progress.
    '
    Private Sub CheckFlowSolutionProgress(ByRef MaxAbsFlowrateChange As Single, ByRef MaxRelFlowrateChange As Single, ByRef ShowFormIterateMessages As Boolean)
        ' InitialMsg stays unset unless a relaxation step is taken below, so the
        ' String.IsNullOrEmpty test further down only updates the relaxation label after an actual
        ' change.
        Dim InitialMsg As String
        Dim UnitLabel As String
        Dim FlowUnits As String
        Dim FlowStr As String

        'if the flow rate has changed then update the max rate rethinking the system could be not developing
        NumIterationsSinceFlowChangeLowered = NumIterationsSinceFlowChangeLowered + 1
        ' The counter is first incremented and then reset only when a new minimum appears, so it
        ' counts iterations since the last record low. For example, with LowestAbsFlowChange at
        ' 0.5, a change of 0.4 resets it to 0 and stores 0.4, and a following change of 0.45
        ' leaves it at 1. The absolute change is skipped when FlowType is 1, the relative-only
        ' case shown in the label below.
        If (MaxAbsFlowrateChange < LowestAbsFlowChange) And (COMPDATA.SolutionData.FlowType <> 1) Then
            NumIterationsSinceFlowChangeLowered = 0
            LowestAbsFlowChange = MaxAbsFlowrateChange
        End If
        ' The relative change is tracked unless FlowType is 0. For FlowType 2 or 3, a new low in
        ' either measure resets the counter.
        If MaxRelFlowrateChange < LowestRelFlowChange And (COMPDATA.SolutionData.FlowType <> 0) Then
            NumIterationsSinceFlowChangeLowered = 0
            LowestRelFlowChange = MaxRelFlowrateChange
        End If


        'check to see if the numiterations without flow change lowered should be exceeded.
        If NumIterationsSinceFlowChangeLowered > COMPDATA.SolutionData.MaxIterBetweenFlowChangeLowering Then
            'because the user hasn't specified a change the program will lower the relaxation factor if possible.


            NumIterationsSinceFlowChangeLowered = 0
            ' The counter has already been reset to 0, so another step needs another full window
            ' without progress. Relaxation is only lowered when RelaxationType is 0 or the fixed
            ' type allows automatic fallback.
            If COMPDATA.SolutionData.RelaxationType = 0 Or COMPDATA.SolutionData.UseAutoRelaxWhenFixed Then

                ' Each call moves one rung down the ladder 0.1, 0.05, 0.01, 0.005, 0.001. The
                ' thresholds sit slightly above each rung so that Single rounding does not
                ' re-trigger the same rung. For example, 0.5 becomes 0.1, and on the next stall
                ' 0.1 fails the first test but passes the 0.05001 test, giving 0.05.
                ' FlowRelaxLoweredVal records the rung reached.
                If FlowRelax > 0.10001 Then
                    FlowRelax = 0.1
                    InitialMsg = "Flow rate relaxation lowered to 0.1"
                    FlowRelaxLoweredVal = FlowRelax
                ElseIf FlowRelax > 0.05001 Then
                    FlowRelax = 0.05
                    InitialMsg = "Flow rate relaxation lowered to 0.05"
                    FlowRelaxLoweredVal = FlowRelax
                ElseIf FlowRelax > 0.01001 Then
                    FlowRelax = 0.01
                    InitialMsg = "Flow rate relaxation lowered to 0.01"
                    FlowRelaxLoweredVal = FlowRelax
                ElseIf FlowRelax > 0.00501 Then
                    FlowRelax = 0.005
                    InitialMsg = "Flow rate relaxation lowered to 0.005"
                    FlowRelaxLoweredVal = FlowRelax
                ElseIf FlowRelax > 0.00101 Then
                    FlowRelax = 0.001
                    InitialMsg = "Flow rate relaxation lowered to 0.001"
                    FlowRelaxLoweredVal = FlowRelax

                ElseIf IsAutomatedSizingUsedAny() Then
                    If Optimization.OptimizationData.Method = 5 Or (Optimization.IsGAContinuousTypeMethod And CurrentOptimizationStatus = 2) Then
                        GAFailed = True
                    End If
                    'optimization updates LastIteration System Curve through SavesystemCurve in VarMod.
                    If (NumIterationsSinceFlowChangeLowered > COMPDATA.SolutionData.SolverNonProgressIterations) And (CurrentOptimizationStatus >= 1) Then
                        SolverError = SolverErrorEnum.NONPROGRESS_ERROR
                        SetRelaxationParams(True)
                    End If
                End If

                ' The label only changes when a relaxation step set InitialMsg.
                If ShowFormIterateMessages And (Not String.IsNullOrEmpty(InitialMsg)) Then
                    GlobalMod.FORMIterate.LBL_Relaxation.Text = "Automatic: " & InitialMsg
                    Application.DoEvents()
                End If

                ' A relative tolerance exists for every FlowType except 0. It is tightened to one
                ' hundredth of the new relaxation. For example, with FlowRelax at 0.05 the limit
                ' is 0.0005 + 0.00001 = 0.00051, so a tolerance of 0.001 drops to 0.0005. The
                ' 0.00001 margin stops a repeat drop caused by rounding.
                If COMPDATA.SolutionData.FlowType <> 0 Then
                    'if a relative tolerance is used in the program then the flow tolerance will be modified to match.
                    If RelFlowTolerance > (FlowRelax / 100 + 0.00001) Then
                        RelFlowTolerance = FlowRelax / CSingle(100, False, False)
                        If ShowFormIterateMessages Then
                            InitialMsg = "Relative flow tolerance lowered to " & Format(RelFlowTolerance, "0.0#####E+00") & " because relaxation was reduced automatically."
                            AddMessageToIterateForm(InitialMsg)
                            FlowTolLoweredVal = RelFlowTolerance
                        End If

                        'display tolerance changes in the form
                        FlowStr = "".PadLeft(15)
                        ' ParameterData.FlowType selects volumetric or mass wording, and
                        ' PreferredUnits entry 4 or 5 supplies the matching unit text for the
                        ' unused-absolute line.
                        If COMPDATA.ParameterData.FlowType = 0 Then
                            UnitLabel = "Vol. Flow Rate: "
                            FlowUnits = COMPDATA.ParameterData.PreferredUnits(4)
                        Else
                            UnitLabel = "Mass Flow Rate: "
                            FlowUnits = COMPDATA.ParameterData.PreferredUnits(5)
                        End If
                        If ShowFormIterateMessages Then
                            With GlobalMod.FORMIterate.LBL_Flow
                                ' Case 1 shows relative only, case 2 shows absolute OR relative,
                                ' and case 3 shows absolute AND relative. FlowType 0 never reaches
                                ' here because of the check above.
                                Select Case COMPDATA.SolutionData.FlowType
                                    Case 1
                                        .Text = UnitLabel & Format(RelFlowTolerance, "0.0#####E+00") & " Relative Change"
                                        .Text = .Text & vbCrLf & FlowStr & "Not used (Absolute Change " & FlowUnits & ")"
                                    Case 2
                                        .Text = UnitLabel & Format(COMPDATA.SolutionData.AbsFlow, "0.0#####E+00") & " " & COMPDATA.SolutionData.FlowUnits & " Absolute Change"
                                        .Text = .Text & vbCrLf & FlowStr & "OR " & Format(RelFlowTolerance, "0.0#####E+00") & " Relative Change"
                                    Case 3
                                        .Text = UnitLabel & Format(COMPDATA.SolutionData.AbsFlow, "0.0#####E+00") & " " & COMPDATA.SolutionData.FlowUnits & " Absolute Change"
                                        .Text = .Text & vbCrLf & FlowStr & "AND " & Format(RelFlowTolerance, "0.0#####E+00") & " Relative Change"
                                End Select
                            End With
                        End If
                    End If
                End If
            ElseIf NumIterationsSinceFlowChangeLowered > COMPDATA.SolutionData.SolverNonProgressIterations And CurrentOptimizationStatus >= 1 Then
                ' When relaxation is not managed automatically, non-progress during optimization
                ' is reported without changing FlowRelax.
                SolverError = SolverErrorEnum.NONPROGRESS_ERROR
            End If
        End If

    End Sub

    'load recent output from temp values
    Private Sub LoadRecentOutputFromTempVars()
        Dim ctr As Integer, ctr1 As Integer

        'should use saved flow rate to load values
        For ctr = 1 To MaxJctIndex
            ' Each junction and pipe restores its own outputs from its temporary values through
            ' its LoadRecentOutputFromTempVars method.
            JctObj(ctr).LoadRecentOutputFromTempVars()
        Next ctr
        For ctr = 1 To MaxPipeIndex
            PipeObj(ctr).LoadRecentOutputFromTempVars()
        Next ctr

        ' Every leg flow is first set to 1 and then replaced in the next loop.
        For ctr1 = 1 To NumSolverLegObjs
            SolverLegObj(ctr1).FlowLeg = 1
        Next

        For ctr1 = 1 To NumSolverLegObjs
            With SolverLegObj(ctr1)
                ' The leg flow is taken from the restored output flow of the leg's first pipe,
                ' signed by PipeIndexSigned(1) so that it follows the leg's orientation. For
                ' example, a signed index of -7 with pipe 7 flowing 2.0 gives -2.0.
                .FlowLeg = System.Math.Sign(.PipeIndexSigned(1)) * PipeObj(.PipeIndex(1)).OutputFlowPipe
            End With
        Next

    End Sub

    'save recent output from COM to temp values for COM
    Private Sub SaveRecentOutputToTempVars()
        Dim ctr As Integer
        ' Each junction and pipe copies its current outputs into its own temporary values; the
        ' Load routine above reads them back.
        For ctr = 1 To MaxJctIndex
            JctObj(ctr).SaveRecentOutputToTempVars()
        Next ctr
        For ctr = 1 To MaxPipeIndex
            PipeObj(ctr).SaveRecentOutputToTempVars()
        Next ctr

    End Sub

    'check solution for far pressures physically connected by no flowpaths and same 
    'pressure elements that haven't been solved and error
    Private Function ChkSysPress(Optional ByRef ShowFormIterateMessages As Boolean = False, Optional ByRef ErrorFlag As Boolean = False, Optional ByRef IsSystemCurve As Boolean = False, Optional IsAfterSpecialJctChange As Boolean = False) As Boolean
        Dim InSolution As Integer, FarInSolution As Integer, DownstreamInSol As Integer
        Dim LegInSolution() As Integer, FoundOne As Integer
        Dim haserror As Boolean
        Dim Str As String
        Dim FormFarPressureNotDefinedForm As PressureNotDefinedForm
        Dim StrEndPoint As String()
        Dim PressureApplied As Integer
        Dim TotalPressuresNotDefined As Integer
        Dim FoundJctNumber() As Integer, JctInSolution() As Integer


        Dim ctr2 As Integer
        Dim ctr As Integer
        Dim LegNumber As Integer
        Dim ctr1 As Integer
        Dim FarPipe As Integer
        Dim JctCnt As Integer

        '** Counting is for mismatch between needed and specified pressure values.

        ReDim LegInSolution(NumSolverLegObjs)
        ' Maps the side codes stored in JctInSolution: 1 Upstream, 2 Downstream, 3 Both Sides, 4
        ' All Sides. Slot 0 is unused.
        StrEndPoint = {Nothing, "Upstream", "Downstream", "Both Sides", "All Sides"}
        ' haserror starts True and becomes False only when unpressured legs are found. The
        ' function therefore returns True when every leg is tied to a pressure, and False when the
        ' dialog is shown and ErrorFlag is set.
        haserror = True
        ' First pass: LegInSolution is -1 where a leg's pressure is fixed and 0 where it is still
        ' unknown. PRVs fix the leg at PipeIndex(2) and PSVs the leg at PipeIndex(1).
        ' Pressure-controlled pumps fix the discharge leg, or the suction leg for submerged or
        ' suction-control pumps. Junctions that can set leg pressure mark every leg they touch.
        For InSolution = 1 To MaxJctIndex
            With JctObj(InSolution)

                'the small flow areas may use PRV st pressures, bpvs use downstream or upstream pressure depending on whether you
                'have a pumpisolationvalve.


                If .JctType = 9 Then
                    'pressure of EPS obvoiusly does not always need to be applied
                    If JctIsPRV(InSolution) Then
                        LegInSolution(PipeObj(.PipeIndex(2)).PipeInWhichLeg) = -1
                    ElseIf JctIsPSV(InSolution) Then
                        LegInSolution(PipeObj(.PipeIndex(1)).PipeInWhichLeg) = -1
                    End If
                ElseIf PumpCtrlState(InSolution) >= 5 Then 'pump control
                    'determine if pressure is necessary - uses pressure differential.
                    If .JPump.IsControlDischargePressurePump Then
                        If Not IsSubmergedPump(InSolution) Then
                            LegInSolution(PipeObj(.PipeIndex(2)).PipeInWhichLeg) = -1
                        Else
                            LegInSolution(PipeObj(.PipeIndex(1)).PipeInWhichLeg) = -1
                        End If
                    ElseIf .JPump.IsControlSuctionPressurePump Then
                        LegInSolution(PipeObj(.PipeIndex(1)).PipeInWhichLeg) = -1
                    End If
                ElseIf JctCanSetLegPressure(0, InSolution) Then
                    For LegNumber = 1 To .NumLegsAtJct
                        LegInSolution(.LegsAtJct(LegNumber)) = -1
                    Next LegNumber
                End If

            End With

        Next InSolution


        'Consolidate pressures that are connected by pipes that haven't been solved yet
        FoundOne = True
        ' Propagation repeats until a full pass marks nothing new. For example, known leg A, a
        ' plain junction J and unknown leg B: pass 1 marks B and sets FoundOne, and pass 2 finds
        ' nothing and ends the loop. FoundOne is an Integer, so True and False are stored as -1
        ' and 0.
        Do Until FoundOne = False
            FoundOne = False
            For LegNumber = 1 To NumSolverLegObjs
                If LegInSolution(LegNumber) = 0 Then
                    For ctr1 = 1 To 2
                        InSolution = SolverLegObj(LegNumber).JctIndexAtEndPoint(ctr1)
                        PressureApplied = 0

                        'when an eps jct is immediately downstream or upstream of an EASP use the
                        'eps jct's specified pressure values and the node will mark it as pressure specified

                        If JctObj(InSolution).JctType = 9 And Not JctIsPDCV(InSolution) And (JctObj(InSolution).GetJctState <> jctstatusEnum.jctstatusInadequate) Then
                            ' Junctions whose PressureApplied is -1 do not pass pressure through
                            ' to the unknown leg. These are active type 9 valves other than PDCVs,
                            ' flow pumps or pumps in control state 4 or higher, exit types, and
                            ' relief valves of type 1 or 2.
                            PressureApplied = -1
                        ElseIf (JctIsFlowPump(InSolution) Or PumpCtrlState(InSolution) >= 4) Then
                            PressureApplied = -1
                        ElseIf Is_Exit_Type(InSolution) Then
                            PressureApplied = -1
                        ElseIf JctObj(InSolution).JctType = 21 Then
                            Select Case JctObj(InSolution).JReliefValve.ValveType
                                Case 1, 2 : PressureApplied = -1
                            End Select
                        End If
                        If PressureApplied = 0 Then
                            For ctr = 1 To JctObj(InSolution).NumLegsAtJct
                                'other pressures hasn't been applied as matching for no flow with one side having a pressure, the other one should.
                                DownstreamInSol = JctObj(InSolution).LegsAtJct(ctr)
                                ' An unknown leg inherits pressure from any other known leg at the
                                ' junction, but only from legs with LegType below 8. A topping
                                ' entry at the junction or a closed leg also counts as
                                ' pressure-defined.
                                If DownstreamInSol <> LegNumber And LegInSolution(DownstreamInSol) = -1 And SolverLegObj(DownstreamInSol).LegType < 8 Then
                                    ' the legnumber has pressure that needs to be applied.
                                    LegInSolution(LegNumber) = -1
                                    FoundOne = True
                                    Exit For
                                ElseIf GetToppingArrIndex(InSolution, 2) > 0 Then
                                    LegInSolution(LegNumber) = -1
                                    FoundOne = True
                                    Exit For
                                ElseIf SolverLegObj(LegNumber).LegType = CLegObject.legtypeEnum.legtypeClosed Then
                                    LegInSolution(LegNumber) = -1
                                    FoundOne = True
                                    Exit For
                                End If
                            Next ctr
                        End If 'PressureApplied = 0

                        ' Once the leg is marked, its second end junction need not be examined.
                        If LegInSolution(LegNumber) = -1 Then Exit For
                    Next ctr1
                End If
            Next LegNumber
        Loop

        '****************************
        'So up until here ChkSysPress has done a consolidation of pressure nodes into one only for each 
        'pressure application. Now ChkSysPress will error check the nodes that don't have a pressure node
        '****************************

        'first count the number of vacant legs (not solved legs)
        FarInSolution = 0
        ' Only unknown legs with LegType below 8 count toward the error. Higher leg types are
        ' ignored throughout the remaining check.
        For LegNumber = 1 To NumSolverLegObjs
            If LegInSolution(LegNumber) = 0 And SolverLegObj(LegNumber).LegType < 8 Then
                FarInSolution = FarInSolution + 1
            End If
        Next LegNumber


        If FarInSolution > 0 Then
            haserror = False

            ' FoundJctNumber collects junction numbers in order of discovery. JctInSolution is
            ' indexed by junction slot and holds the side code used for the StrEndPoint label.
            ReDim FoundJctNumber(MaxJctIndex), JctInSolution(MaxJctIndex)
            JctCnt = 0

            For LegNumber = 1 To NumSolverLegObjs
                If LegInSolution(LegNumber) = 0 And SolverLegObj(LegNumber).LegType < 8 Then
                    For ctr1 = 1 To 2
                        FoundOne = 0
                        InSolution = SolverLegObj(LegNumber).JctIndexAtEndPoint(ctr1)
                        If ctr1 = 1 Then
                            ' FarPipe is the leg's pipe touching this end. IsPipeInFlow uses it to
                            ' decide whether the missing pressure is on the junction's inlet or
                            ' outlet side.
                            FarPipe = SolverLegObj(LegNumber).PipeIndex(1)
                        Else
                            FarPipe = SolverLegObj(LegNumber).LastPipeIndex(False)
                        End If

                        ' Only junction kinds that normally act as pressure boundaries are
                        ' reported here. These are type 3 junctions that are not reference
                        ' pressures, PRV, PSV and FCV valves, flow or pressure-control pumps, and
                        ' type 1 relief valves.
                        If JctObj(InSolution).JctType = 3 And Not JctObj(InSolution).IsReferencePressure Then
                            FoundOne = -1
                            ' A JFlowKnown position of 0 reports the missing pressure as
                            ' Downstream, and any other position as Upstream.
                            If JctObj(InSolution).JFlowKnown.Position = 0 Then DownstreamInSol = 2 Else DownstreamInSol = 1

                        ElseIf JctObj(InSolution).JctType = 9 Then
                            If JctIsPRV(InSolution) And IsPipeInFlow(InSolution, FarPipe) Then
                                FoundOne = -1
                                DownstreamInSol = 1
                            ElseIf JctIsPSV(InSolution) And Not IsPipeInFlow(InSolution, FarPipe) Then
                                FoundOne = -1
                                DownstreamInSol = 2
                            ElseIf JctIsFCV(InSolution) Then
                                If IsPipeInFlow(InSolution, FarPipe) Then
                                    FoundOne = -1
                                    DownstreamInSol = 1
                                Else
                                    FoundOne = -1
                                    DownstreamInSol = 2
                                End If
                            End If

                        ElseIf JctObj(InSolution).JctType = 17 Then
                            If JctIsFlowPump(InSolution) Then
                                If IsPipeInFlow(InSolution, FarPipe) Then
                                    FoundOne = -1
                                    DownstreamInSol = 1
                                Else
                                    FoundOne = -1
                                    DownstreamInSol = 2
                                End If
                            ElseIf JctIsControlDischargePressurePump(InSolution) And IsPipeInFlow(InSolution, FarPipe) Then
                                FoundOne = -1
                                DownstreamInSol = 1
                            ElseIf JctIsControlSuctionPressurePump(InSolution) And Not IsPipeInFlow(InSolution, FarPipe) Then
                                FoundOne = -1
                                DownstreamInSol = 2
                            End If
                        ElseIf JctObj(InSolution).JctType = 21 Then
                            If JctObj(InSolution).JReliefValve.ValveType = 1 Then
                                If IsPipeInFlow(InSolution, FarPipe) Then
                                    FoundOne = -1
                                    DownstreamInSol = 1
                                Else
                                    FoundOne = -1
                                    DownstreamInSol = 2
                                End If
                            End If

                        End If
                        If FoundOne = -1 Then
                            ' A junction reached a second time, for example from unknown legs on
                            ' both of its sides, is labelled Both Sides.
                            If JctInSolution(InSolution) > 0 Then
                                JctInSolution(InSolution) = 3
                            Else
                                JctCnt += 1
                                FoundJctNumber(JctCnt) = JctObj(InSolution).Number
                                JctInSolution(InSolution) = DownstreamInSol
                            End If
                        End If
                    Next ctr1
                End If
            Next LegNumber

            ' If no boundary-type junction was found, every end junction of the unknown legs is
            ' listed. The codes count how many times each junction is touched, and the next loop
            ' turns every code other than 3 or 4 into 4, All Sides.
            If JctCnt = 0 Then
                For LegNumber = 1 To NumSolverLegObjs
                    If LegInSolution(LegNumber) = 0 And SolverLegObj(LegNumber).LegType < 8 Then
                        For ctr1 = 1 To 2
                            InSolution = SolverLegObj(LegNumber).JctIndexAtEndPoint(ctr1)
                            If JctInSolution(InSolution) = 0 Then
                                JctCnt = JctCnt + 1
                                FoundJctNumber(JctCnt) = JctObj(InSolution).Number
                                JctInSolution(InSolution) = 1
                            Else
                                JctInSolution(InSolution) = JctInSolution(InSolution) + 1
                            End If
                        Next ctr1
                    End If
                Next LegNumber

                For InSolution = 1 To MaxJctIndex
                    If JctInSolution(InSolution) <> 3 And JctInSolution(InSolution) <> 4 Then JctInSolution(InSolution) = 4
                Next InSolution
            End If


            ' Sorts the junction numbers so the grid rows run in ascending order. Each number is
            ' mapped back to its array slot with JctIndexFromTag.
            Call Sort_Integer_Array(FoundJctNumber, JctCnt)

            FormFarPressureNotDefinedForm = New PressureNotDefinedForm
            ' Row 0 is the header, and rows 1 to JctCnt hold one junction each.
            With FormFarPressureNotDefinedForm.GRD_PressuresNotDefined
                .Rows = JctCnt + 1
                .Cols = 3
                .Row = 0
                .Col = 0
                .Text = "Jct"
                .Col = 1
                .Text = "Name"
                .Col = 2
                .Text = "Pressure Not" & vbCrLf & "Defined"
            End With

            ctr2 = 0
            ' FoundOne is reused here as the row counter.
            For FoundOne = 1 To JctCnt
                'the name of the Junction
                InSolution = JctIndexFromTag(FoundJctNumber(FoundOne))


                Str = ToSTR(FoundJctNumber(FoundOne)) & vbTab & JctObj(InSolution).Name & vbTab & StrEndPoint(JctInSolution(InSolution))

                With FormFarPressureNotDefinedForm.GRD_PressuresNotDefined

                    .Row = FoundOne
                    .Col = 0
                    .Text = ToSTR(FoundJctNumber(FoundOne))
                    .Col = 1
                    .Text = " " & JctObj(InSolution).Name
                    .Col = 2
                    .Text = " " & StrEndPoint(JctInSolution(InSolution))
                End With
            Next FoundOne


            With FormFarPressureNotDefinedForm.GRD_PressuresNotDefined
                .FixedAlignment(0) = AlignmentSettings.flexAlignLeftBottom
                .FixedAlignment(1) = AlignmentSettings.flexAlignLeftBottom
                .FixedAlignment(2) = AlignmentSettings.flexAlignLeftBottom
            End With

            ' The iteration form is closed before the dialog is shown, which decides below whether
            ' the dialog gets an owner.
            If ShowFormIterateMessages Then
                'when errors display always should close this form.
                GlobalMod.FORMIterate.Close()
            End If

            ' ErrorFlag is passed ByRef, so the caller sees the failure as well as the False
            ' return value.
            ErrorFlag = True
            FormFarPressureNotDefinedForm.IsSystemCurve = IsSystemCurve
            FormFarPressureNotDefinedForm.IsAfterSpecialJctChange = IsAfterSpecialJctChange
            Cursor.Current = Cursors.Default
            ' The dialog is modal. It is owned by the iteration form only when that form still
            ' exists and is visible.
            If GlobalMod.FORMIterate Is Nothing Then
                FormFarPressureNotDefinedForm.ShowDialog()
            Else
                If GlobalMod.FORMIterate.Visible Then
                    FormFarPressureNotDefinedForm.ShowDialog(GlobalMod.FORMIterate)
                Else
                    FormFarPressureNotDefinedForm.ShowDialog()
                End If
            End If
        End If
        Return haserror
    End Function

    'this subroutine checks the temperature range of the piping system and warns
    'the user if it is outside of this range.
    '
    Private Sub ChkTempRange()
        Dim MaxTemp As Single
        Dim MinTemp As Single
        Dim ctr As Integer
        Dim SegmentStr As String

        ' The check only runs for database source 1, fluid type 1 and independent variable type 0
        ' of the first project fluid; otherwise it returns without warnings.
        If COMPDATA.SystemData.DatabaseSource <> 1 Then Return
        If COMPDATA.SystemData.ProjectFluid(1).FluidType <> 1 Then Return
        If COMPDATA.SystemData.ProjectFluid(1).IndependentVariableType <> 0 Then Return

        ' A limit of zero or less is treated as unset. MaxTemp or MinTemp then stays 0, and the ">
        ' 0" guards in the comparisons below skip that check.
        If COMPDATA.SystemData.ProjectFluid(1).MaxTemp > 0 Then MaxTemp = UNITS.ConvertTemperature(COMPDATA.SystemData.ProjectFluid(1).MaxTemp, COMPDATA.SystemData.ProjectFluid(1).TemperatureUnits, "")
        If COMPDATA.SystemData.ProjectFluid(1).MinTemp > 0 Then MinTemp = UNITS.ConvertTemperature(COMPDATA.SystemData.ProjectFluid(1).MinTemp, COMPDATA.SystemData.ProjectFluid(1).TemperatureUnits, "")

        'check entire system
        For ctr = 1 To MaxPipeIndex
            ' Only pipes with no PipeClosedBy text are checked.
            If String.IsNullOrEmpty(PipeObj(ctr).PipeClosedBy) Then
                SegmentStr = " " & ToSTR(PipeObj(ctr).Number) & " "
                ' Index 1 is the pipe inlet and index 2 the exit. Each breach adds its own warning
                ' line and raises WarningLevel to 3, so one pipe can add up to two warnings, since
                ' a value cannot be both above the maximum and below the minimum.
                If PipeObj(ctr).OutputTemperatureStag(1) > MaxTemp And MaxTemp > 0 Then
                    GlobalMod.FORMOutput.WarningLevel = 3
                    GlobalMod.FORMOutput.LST_GeneralWarnings.Items.Add("***" & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "WARNING", "", "", "", "") & "*** " & LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_CHECKS, "Temperature at inlet of pipe xxxx is above max fluid temperature range.", SegmentStr, "", "", ""))
                End If
                If PipeObj(ctr).OutputTemperatureStag(2) > MaxTemp And MaxTemp > 0 Then
                    GlobalMod.FORMOutput.LST_GeneralWarnings.Items.Add("***" & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "WARNING", "", "", "", "") & "*** " & LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_CHECKS, "Temperature at exit of pipe xxxx is above max fluid temperature range.", SegmentStr, "", "", ""))
                    GlobalMod.FORMOutput.WarningLevel = 3
                End If
                If PipeObj(ctr).OutputTemperatureStag(1) < MinTemp And MinTemp > 0 Then
                    GlobalMod.FORMOutput.LST_GeneralWarnings.Items.Add("***" & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "WARNING", "", "", "", "") & "*** " & LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_CHECKS, "Temperature at inlet of pipe xxxx is below min fluid temperature range.", SegmentStr, "", "", ""))
                    GlobalMod.FORMOutput.WarningLevel = 3
                End If
                If PipeObj(ctr).OutputTemperatureStag(2) < MinTemp And MinTemp > 0 Then
                    GlobalMod.FORMOutput.LST_GeneralWarnings.Items.Add("***" & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "WARNING", "", "", "", "") & "*** " & LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_CHECKS, "Temperature at exit of pipe xxxx is below min fluid temperature range.", SegmentStr, "", "", ""))
                    GlobalMod.FORMOutput.WarningLevel = 3
                End If
            End If
        Next ctr
    End Sub

End Module
