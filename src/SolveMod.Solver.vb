' Runs a Newton-Raphson network solve by nesting loops: an outer pass repeats the whole solution
' when special junction states change or the lumped start method hands over to the real method; a
' flow loop updates pressures, flows, concentrations and enthalpies in that order until all four
' agree; a pressure loop builds and solves the NxN Jacobian system; and an outflow-group loop
' re-solves energy and concentrations after flow groups are recalculated. All steps share
' module-level state (SolverError, iteration totals, local-iteration record arrays, COMPDATA
' flags), and every callee can set SolverError, so it is checked after each step. Failures leave
' through the labels at the end, which add flow iterations to the total or restore saved counters
' for graph runs. Reversing backflow pipe results runs once, after convergence.
Option Compare Text
Option Strict Off
Option Explicit On

Imports DevExpress.Utils.Paint
Imports System.Math
Partial Friend Module SolveMod

    '****************************************************************************************************
    '*** Newton-Raphson Balance in Pressures and Enthalpies "SOLVER" Modules
    '****************************************************************************************************

    '*** Flag to indicate a type of solver error that will prevent further
    '*** computations. If the type of error will not prevent further calculations
    '*** then the global is not used, instead the result is purged.
    '***----------------------------------------------------------------
    '***----------------------------------------------------------------

    Public Sub Solver(Optional ByRef RunSolverFlag As runsolverEnum = runsolverEnum.runsolverNewRun, _
            Optional ByRef ErrorFlag As Boolean = False, Optional ByRef IterationInfo As String = "", _
            Optional ByRef CurrentTimeStep As Integer = -1, _
            Optional ByRef SpecialJctsChanged As Boolean = False)
        ' Counters are reset inside the loops, so each one measures only its current pass; the
        ' running totals live in module-level variables.
        Dim i, NumFlowLoopIterations As Integer
        Dim k As Integer
        Dim NewtonErrorMat(,) As Double
        Dim NewtonError() As Double
        Dim GroupsChanged As Boolean
        Dim PressureBalanced As Boolean
        Dim Balanced As Boolean
        Dim EnergyBalanced As Boolean
        Dim ConcentrationsBalanced As Boolean
        Dim InMatrixSolve As Boolean
        Dim NumPressureLoopIterations As Integer
        Dim NumConcentrationLoopIterations As Integer
        Dim NumEnergyLoopIterations As Integer
        Dim NumLocalRetries As Integer
        Dim NumStartingLocalIterationStored As Integer
        Dim SaveTotalFlowIterations As Integer
        Dim SaveTotalTHIterations As Integer
        Dim SaveTotalPIterations As Integer
        Dim NumFlowPassIterations As Integer, FlowAdjusted As Boolean
        Dim RValue As Double
        Dim PressureDeltaExceededTolerance As Boolean
        Dim PreviousMatrixMethod As Integer

        '*** Initialize class-level variables
        SolverError = SolverErrorEnum.NO_ERRORS

        '*** Initialize the solution arrays
        If NEQNS > 0 Then
            ' Arrays are sized only when pressure equations exist; with NEQNS = 0 the matrix block
            ' below is skipped, so they are never used unsized.
            ReDim NewtonError(NEQNS)
            ReDim NewtonErrorMat(NEQNS, NEQNS)
        End If

        ' When lumped initialization is on and the chosen method is 5 or lower, method 6 is run
        ' first and the chosen method is parked in ActualMethodSelected; the end of the outer pass
        ' restores it and loops again, so the model is solved twice. Otherwise -1 marks that no
        ' switch is pending.
        If COMPDATA.SolutionData.UseLumpedMethodToInitialize And COMPDATA.SolutionData.SolutionMethod <= 5 Then
            ActualMethodSelected = COMPDATA.SolutionData.SolutionMethod
            COMPDATA.SolutionData.SolutionMethod = 6
        Else : ActualMethodSelected = -1
        End If
        UpdateDynamicMixtureFlags()
        SpecialJctsChanged = False

        ' Graph runs save the global totals so they can be put back at the end, leaving the
        ' user-visible iteration counts unchanged by curve points.
        If RunSolverFlag = runsolverEnum.runsolverGraph Then
            SaveTotalPIterations = TotalPIterations
            SaveTotalTHIterations = TotalTHIterations
            SaveTotalFlowIterations = TotalFlowIterations
        End If
        NumFlowLoopIterations = TotalFlowIterations

        ' Outer pass; it ends only through Exit Do when special junction states hold, or through a
        ' GoTo to the exit labels.
        Do
            ' Balanced is cleared on every pass so the flow loop below is always entered at least
            ' once, even after an earlier pass converged.
            Balanced = False
            NumFlowLoopIterations = 0
            NumLocalRetries = 0
            Do Until (PressureBalanced And Balanced And EnergyBalanced And ConcentrationsBalanced) _
                       Or (NumFlowLoopIterations > maxIter)
                ' Local iteration records are cleared for each flow pass, so the retry check after
                ' the updates sees only what this pass stored.
                NumLocalIterationStored = 0
                LocalIterationMsg = Nothing
                LocalIterationObj = Nothing
                LocalIterationCode = Nothing
                LocalIterationValue = Nothing
                LocalIterationTolerance = Nothing

                NumFlowLoopIterations = NumFlowLoopIterations + 1

                '*** Begin a matrix solution
                NumPressureLoopIterations = 0
                NumEnergyLoopIterations = 0
                NumConcentrationLoopIterations = 0
                PressureDeltaExceededTolerance = False
                ' RUpdate returns RValue, which the relaxed-resistance check compares against
                ' ResistanceTol after the flow update.
                RUpdate(PressureDeltaExceededTolerance, RValue)

                ' On the first flow pass a model with frictionless variable-flow legs returns at
                ' once through BackToCaller, with no error code set.
                If NumFlowLoopIterations = 1 Then
                    If FrictionlessVariableFlowLegsExist Then
                        GoTo BackToCaller
                    End If
                End If

                If SolverError <> SolverErrorEnum.NO_ERRORS Then GoTo xxSolveError

                ' PressureBalanced starts True so that a model with no pressure equations skips
                ' the matrix solve and still counts as pressure-balanced.
                PressureBalanced = True
                EnergyBalanced = False
                ConcentrationsBalanced = False
                If NEQNS > 0 Then
                    PressureBalanced = False
                    ' The matrix method is read once per flow pass, so changing it while the
                    ' pressure loop runs only takes effect on the next flow pass.
                    PreviousMatrixMethod = COMPDATA.SolutionData.MatrixMethod

                    'Verify that critical pressure flags are still valid, after new friction values
                    'are calculated.
                    UpdateCriticalPressureStatusInLegs()

                    ' The 0 passed here matches the one passed to CheckPressures after the loop,
                    ' so the exhaustive check compares against pressures saved before this solve.
                    If COMPDATA.SolutionData.UseExhaustivePressureTolerance Then
                        SaveCurrentPressures(0)
                    End If
                    ' The loop exits when the count passes maxIter, so a failed solve leaves
                    ' NumPressureLoopIterations at maxIter + 1, which is what the test after the
                    ' loop detects.
                    Do Until (PressureBalanced) Or (NumPressureLoopIterations > maxIter)
                        NumPressureLoopIterations = NumPressureLoopIterations + 1

                        '*** Here is where the NxN matrix is set up & solved
                        '*** Output parameters are NewtonError & NewtonErrorMat
                        FVector(NewtonError)
                        ' FVector fills the residual vector, then the two Jacobian calls fill the
                        ' diagonal and off-diagonal entries of the same matrix; all three must run
                        ' before the solve, because it uses both arrays.
                        JacobianDiag(NewtonErrorMat)
                        JacobianOffDiag(NewtonErrorMat)
                        InMatrixSolve = True

                        '*** Solve the existing NxN matrix
                        Select Case PreviousMatrixMethod
                            ' 0 selects plain Gaussian elimination, 1 elimination with pivoting, 2
                            ' LU decomposition; any other value falls back to plain elimination.
                            Case 0
                                Call GaussElimStandard(NewtonErrorMat, NewtonError, NEQNS)
                            Case 2
                                Call LUD(NewtonErrorMat, NewtonError, NEQNS)
                            Case 1
                                Call GaussElimWithPivoting(NewtonErrorMat, NewtonError, NEQNS)
                            Case Else
                                Call GaussElimStandard(NewtonErrorMat, NewtonError, NEQNS)
                        End Select

                        ' After the solve NewtonError holds the corrections; UpdatePressures
                        ' applies them and sets PressureBalanced. The last argument is False only
                        ' for graph runs.
                        If RunSolverFlag <> runsolverEnum.runsolverGraph Then
                            Call UpdatePressures(NewtonError, PressureBalanced, NumPressureLoopIterations, NumFlowLoopIterations, True)
                        Else
                            Call UpdatePressures(NewtonError, PressureBalanced, NumPressureLoopIterations, NumFlowLoopIterations, False)
                        End If

                        InMatrixSolve = False

                        'Verify that critical pressure flags are still valid, after new friction values
                        'are calculated.
                        UpdateCriticalPressureStatusInLegs()

                        ' The same error pattern recurs below: graph runs and optimization
                        ' contexts (gscAccessUse with at least one optimization call, or
                        ' CurrentOptimizationStatus of 1 or more) only set ErrorFlag for the
                        ' caller, while interactive runs record Exec_Time instead.
                        If SolverError <> SolverErrorEnum.NO_ERRORS Then
                            If RunSolverFlag = runsolverEnum.runsolverGraph Or _
                            (GlobalMod.FORMMDI.gscAccess = gscAccessEnum.gscAccessUse And TotalOptimizationCalls > 0) _
                            Or CurrentOptimizationStatus >= 1 Then
                                'Note: I would expect CurrentOptimizationStatus > 0 (Discovered 4/09)
                                ErrorFlag = True
                            Else
                                Exec_Time = CurrentRunTime(StartTime)
                            End If
                            ' BackToCaller skips xxSolveError, so iterations of this flow pass are
                            ' not added to TotalFlowIterations on this path.
                            GoTo BackToCaller
                        End If
                    Loop

                    ' The exhaustive check runs CheckPressures once more after the loop, using the
                    ' pressures saved before it.
                    If COMPDATA.SolutionData.UseExhaustivePressureTolerance Then
                        PressureDeltaExceededTolerance = True
                        CheckPressures(PressureBalanced, NumPressureLoopIterations, NumEnergyLoopIterations, NumFlowLoopIterations, True, 0)
                    End If

                    '*** Add the # of iterations to the total pressure iterations
                    TotalPIterations = TotalPIterations + NumPressureLoopIterations

                    ' Only a loop that ran out of iterations has a count above maxIter; a
                    ' converged loop exits with a count of maxIter or less.
                    If NumPressureLoopIterations > maxIter Then
                        If RunSolverFlag = runsolverEnum.runsolverGraph Or _
                        (GlobalMod.FORMMDI.gscAccess = gscAccessEnum.gscAccessUse And TotalOptimizationCalls > 0) _
                        Or CurrentOptimizationStatus >= 1 Then
                            'Note: I would expect CurrentOptimizationStatus > 0 (Discovered 4/09)
                            ErrorFlag = True
                        Else
                            ' In interactive runs the cursor is reset to the default before the
                            ' message box, so the user does not see a busy cursor while reading
                            ' it.
                            Exec_Time = CurrentRunTime(StartTime)
                            Dim Msg As String
                            Msg = "Did not converge on pressure solution in " _
                                & Format(maxIter, "####") & " iterations." & IterationInfo
                            System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
                            ShowMessage(Msg, MessageBoxButtons.OK, MessageBoxIcon.Information, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
                            ResetControlledDischargePressureJcts()
                        End If
                        ' The error code is set in every context; only the message box depends on
                        ' the run type.
                        SolverError = SolverErrorEnum.PRESSURE_CONVERGENCE_ERROR
                        GoTo BackToCaller
                    End If
                End If

                '*** Update Flow Variables
                If Not COMPDATA.SolutionData.FlowBalance Then
                    ' With flow balancing off, flows are taken as fixed and the flow test is
                    ' treated as met.
                    Balanced = True
                Else
                    ' Spray junctions are updated before every flow update, and again after it
                    ' when component types 16 or 21 are present.
                    UpdateSprayJcts()

                    If RunSolverFlag <> runsolverEnum.runsolverGraph Then
                        Call UpdateFlow(Balanced, NumFlowLoopIterations, True, True, runsolverEnum.runsolverNewRun)
                    Else
                        Call UpdateFlow(Balanced, NumFlowLoopIterations, False, False, runsolverEnum.runsolverResume)
                    End If

                    UpdateVolBalJcts()

                    If COMPDATA.NumberOfComponentTypes(16) + COMPDATA.NumberOfComponentTypes(21) > 0 Then
                        UpdateSprayJcts()
                    End If
                    If SolverError <> SolverErrorEnum.NO_ERRORS Then GoTo xxSolveError

                    ' GroupsChanged is an output here but is not read in this loop; the outflow
                    ' recalculation after the loop sets the value that is tested.
                    Call ReCalcFlowGroups(CLegObject.leggroupEnum.leggroupDependent, CLegObject.leggroupEnum.leggroupInflow, GroupsChanged)
                    If SolverError <> SolverErrorEnum.NO_ERRORS Then
                        If RunSolverFlag = runsolverEnum.runsolverGraph Or _
                        (GlobalMod.FORMMDI.gscAccess = gscAccessEnum.gscAccessUse And TotalOptimizationCalls > 0) _
                        Or CurrentOptimizationStatus >= 1 Then
                            'Note: I'd expect CurrentOptimizationStatus > 0 (Discovered 4/09)
                            ErrorFlag = True
                        Else
                            Exec_Time = CurrentRunTime(StartTime)
                        End If
                        GoTo xxSolveError
                    End If
                    ' Even with flows balanced, the pass is kept unbalanced while RValue exceeds
                    ' ResistanceTol; for example RValue 0.02 against a tolerance of 0.01 forces
                    ' another flow pass.
                    If (COMPDATA.SolutionData.CheckRelaxResistance And Balanced) Then   ' Balanced required to allow pressure solution to come to correct value
                        If RValue > COMPDATA.SolutionData.ResistanceTol Then
                            Balanced = False
                        End If
                    End If
                End If

                '*** Update concentrations
                If COMPDATA.SolutionData.ConcentrationBalance = True Then
                    ' Only one concentration update is made per flow pass; convergence comes from
                    ' repeating flow passes, and TotalCIterations counts each update.
                    NumConcentrationLoopIterations = 1

                    If RunSolverFlag <> runsolverEnum.runsolverGraph Then
                        Call UpdateConcentrations(ConcentrationsBalanced, NumPressureLoopIterations, NumEnergyLoopIterations, NumConcentrationLoopIterations, NumFlowLoopIterations, True, False)
                    Else
                        Call UpdateConcentrations(ConcentrationsBalanced, NumPressureLoopIterations, NumEnergyLoopIterations, NumConcentrationLoopIterations, NumFlowLoopIterations, False, False)
                    End If

                    TotalCIterations = TotalCIterations + 1
                    If SolverError <> SolverErrorEnum.NO_ERRORS Then
                        If RunSolverFlag = runsolverEnum.runsolverGraph Or _
                        (GlobalMod.FORMMDI.gscAccess = gscAccessEnum.gscAccessUse And TotalOptimizationCalls > 0) _
                        Or CurrentOptimizationStatus >= 1 Then
                            'Note: I'd expect CurrentOptimizationStatus > 0 (Discovered 4/09)
                            ErrorFlag = True
                        Else
                            Exec_Time = CurrentRunTime(StartTime)
                        End If
                        GoTo xxSolveError
                    End If
                Else
                    ConcentrationsBalanced = True
                End If

                '*** Update Enthalpies
                If COMPDATA.SolutionData.EnergyBalance = True And COMPDATA.SolutionData.SolutionMethod <> 7 Then
                    NumEnergyLoopIterations = 1

                    If RunSolverFlag <> runsolverEnum.runsolverGraph Then
                        Call UpdateEnthalpies(EnergyBalanced, NumPressureLoopIterations, NumEnergyLoopIterations, NumConcentrationLoopIterations, NumFlowLoopIterations, CLegObject.leggroupEnum.leggroupInflow, True, False, True)
                    Else
                        Call UpdateEnthalpies(EnergyBalanced, NumPressureLoopIterations, NumEnergyLoopIterations, NumConcentrationLoopIterations, NumFlowLoopIterations, CLegObject.leggroupEnum.leggroupInflow, False, False, True)
                    End If

                    ' TotalTHIterations grows by one for each enthalpy update, matching the single
                    ' update per flow pass.
                    TotalTHIterations = TotalTHIterations + 1
                    If SolverError <> SolverErrorEnum.NO_ERRORS Then
                        If RunSolverFlag = runsolverEnum.runsolverGraph Or _
                        (GlobalMod.FORMMDI.gscAccess = gscAccessEnum.gscAccessUse And TotalOptimizationCalls > 0) _
                        Or CurrentOptimizationStatus >= 1 Then
                            'Note: I believe CurrentOptimizationStatus > 0 happens before running ObjectiveFunc
                            ErrorFlag = True
                        Else
                            Exec_Time = CurrentRunTime(StartTime)
                        End If
                        GoTo xxSolveError
                    End If
                Else
                    EnergyBalanced = True
                End If

                ' *** Update Pump Head Pressures ***
                If COMPDATA.NumberOfComponentTypes(17) + COMPDATA.NumberOfComponentTypes(18) > 0 Then
                    Call UpdatePumpDPArrays()
                End If

                '*** Rerun the calculations in case flows changed
                '*** or we didn't balance on this loop because pump DP was
                '*** estimated first pass thru the loop
                If NumFlowLoopIterations <= 1 Or NumEnergyLoopIterations > 1 Then
                    Balanced = False
                End If

                ' When everything balances but local iteration records were stored and retries
                ' remain, Balanced is cleared to force another pass; with MaxLocalIterationRetries
                ' = 3, up to three extra passes can follow, since NumLocalRetries is reset only at
                ' the start of an outer pass.
                If PressureBalanced And Balanced And EnergyBalanced And ConcentrationsBalanced _
                AndAlso (NumLocalIterationStored > 0 And NumLocalRetries < COMPDATA.SolutionData.MaxLocalIterationRetries) Then
                    NumLocalRetries = NumLocalRetries + 1
                    Balanced = False
                    ' Outside sizing mode the retry message is posted unless gscAccessUse is
                    ' active or this is a graph run; in sizing mode it is posted only at
                    ' OptimizeLevel 2 or below and not for graph runs.
                    If GlobalMod.FORMMDI.APS_ANS_SizingMode = aps_ans_sizingmodeEnum.aps_ans_sizingmodeNone Then
                        If Not GlobalMod.FORMMDI.gscAccess = gscAccessEnum.gscAccessUse And RunSolverFlag <> runsolverEnum.runsolverGraph Then
                            AddMessageToIterateForm("A local iteration parameter did not meet required tolerance. Retry #" & ToSTR(NumLocalRetries) & ".")
                        End If
                    ElseIf Optimization.OptimizationData.OptimizeLevel <= 2 And RunSolverFlag <> runsolverEnum.runsolverGraph Then
                        AddMessageToIterateForm("A local iteration parameter did not meet required tolerance. Retry #" & ToSTR(NumLocalRetries) & ".")
                    End If
                End If
                ' With automated sizing, a GAFailed flag ends the solve immediately for non-graph
                ' runs.
                If IsAutomatedSizingUsedAny() AndAlso (GAFailed And RunSolverFlag <> runsolverEnum.runsolverGraph) Then
                    Exec_Time = CurrentRunTime(StartTime)
                    GoTo BackToCaller
                End If
                ' DoEvents lets the cancel form handle a click during a long graph run; cancelling
                ' sets ErrorFlag and jumps to the label that restores the saved totals.
                If RunSolverFlag = runsolverEnum.runsolverGraph AndAlso FormCancelGlobal IsNot Nothing Then
                    System.Windows.Forms.Application.DoEvents()
                    If FormCancelGlobal.DialogResult = Windows.Forms.DialogResult.Cancel Then
                        ErrorFlag = True
                        GoTo QuitSolverRightNow
                    End If
                End If
            Loop

            ' Snapshot of the local iteration records after the flow loop; the outflow stage
            ' compares against it and truncates back to it on each pass.
            NumStartingLocalIterationStored = NumLocalIterationStored

            If COMPDATA.SolutionData.FlowBalance Then
                ReCalcFlowGroups(CLegObject.leggroupEnum.leggroupOutflow, CLegObject.leggroupEnum.leggroupOutflow, GroupsChanged)
                'OK, I'm a nice guy.  We'll return results if maxiter tolerance was exceeded because
                'it may still be useful information.
                If SolverError <> SolverErrorEnum.NO_ERRORS Then GoTo xxSolveError

                ' If the outflow group recalculation stored new local records and retries remain,
                ' the groups are treated as changed so the energy and concentration loop below
                ' still runs.
                If NumLocalIterationStored > NumStartingLocalIterationStored And NumLocalRetries < COMPDATA.SolutionData.MaxLocalIterationRetries Then
                    GroupsChanged = True
                End If

                If GroupsChanged Then
                    '*** Set Balanced & EnergyBalanced to False so we iterate at least thru all loops once more
                    '*** If we didn't change the group #'s, then they were NOT changed in a prior call, so that
                    '*** "Changed" was an artifact ... we still ARE balanced, and do not have to iterate again

                    '*** Initialize EnergyBalanced to force an entry into the loop to
                    '*** recalc solution
                    EnergyBalanced = False
                    ConcentrationsBalanced = False

                    '*** Initialize iteration counters
                    NumEnergyLoopIterations = 0
                    NumConcentrationLoopIterations = 0

                    '*** Reset numtries counter
                    NumLocalRetries = 0

                    NumFlowPassIterations = 0
                    ' The loop ends when energy and concentrations both balance, or when either
                    ' counter passes maxIter.
                    Do Until (EnergyBalanced And ConcentrationsBalanced) _
                            Or (NumEnergyLoopIterations > maxIter) _
                            Or (NumConcentrationLoopIterations > maxIter)
                        'Following loop forces recalc of energy for inflow legs
                        NumFlowPassIterations = NumFlowPassIterations + 1
                        ' Records added by the previous pass of this loop are discarded: ReDim
                        ' Preserve keeps the entries up to the snapshot count, and a zero count
                        ' clears the arrays.
                        NumLocalIterationStored = NumStartingLocalIterationStored
                        If NumLocalIterationStored > 0 Then
                            ReDim Preserve LocalIterationMsg(NumLocalIterationStored)
                            ReDim Preserve LocalIterationObj(NumLocalIterationStored)
                            ReDim Preserve LocalIterationCode(NumLocalIterationStored)
                            ReDim Preserve LocalIterationValue(NumLocalIterationStored)
                            ReDim Preserve LocalIterationTolerance(NumLocalIterationStored)
                        Else
                            LocalIterationMsg = Nothing
                            LocalIterationObj = Nothing
                            LocalIterationCode = Nothing
                            LocalIterationValue = Nothing
                            LocalIterationTolerance = Nothing
                        End If
                        '*** Bump up the NumFlowIterations to reset the # of primitive iterations
                        '*** & to prevent the iteration tolerance from being set to energy order
                        '*** when UpdateEnthalpies is called
                        TotalFlowIterations = TotalFlowIterations + 1

                        ' When compressor or control valve flows were adjusted, known flows, flow
                        ' groups and dependent flows are rebuilt in that order, because each step
                        ' uses the one before it.
                        UpdateCompressorAndControlValveVolFlows(FlowAdjusted)
                        If FlowAdjusted Then
                            '*** Set any group variable flows that are sums of adjusted leg flows
                            SetSummedLegTypesToVariable()
                            '*** Operations needed to recalculate the group-flows on the new known legs
                            MapKnownFlows(False)
                            MapFlowGroups()
                            UpdateDependentFlows()
                        End If

                        ' The first pass skips this recalculation because the outflow groups were
                        ' just recalculated before the loop.
                        If NumFlowPassIterations > 1 Then
                            Call ReCalcFlowGroups(CLegObject.leggroupEnum.leggroupOutflow, CLegObject.leggroupEnum.leggroupOutflow, GroupsChanged)
                        End If
                        If COMPDATA.SolutionData.ConcentrationBalance Then
                            NumConcentrationLoopIterations = NumConcentrationLoopIterations + 1
                            TotalCIterations = TotalCIterations + 1
                            If RunSolverFlag <> runsolverEnum.runsolverGraph Then
                                Call UpdateConcentrations(ConcentrationsBalanced, NumPressureLoopIterations, NumEnergyLoopIterations, NumConcentrationLoopIterations, NumFlowLoopIterations, True, False)
                            Else
                                Call UpdateConcentrations(ConcentrationsBalanced, NumPressureLoopIterations, NumEnergyLoopIterations, NumConcentrationLoopIterations, NumFlowLoopIterations, False, False)
                            End If
                        Else
                            ConcentrationsBalanced = True
                        End If

                        ' Enthalpies here are updated for the outflow group, unlike the flow loop,
                        ' which uses the inflow group.
                        If COMPDATA.SolutionData.EnergyBalance = True And COMPDATA.SolutionData.SolutionMethod <> 7 Then
                            NumEnergyLoopIterations = NumEnergyLoopIterations + 1
                            If RunSolverFlag <> runsolverEnum.runsolverGraph Then
                                Call UpdateEnthalpies(EnergyBalanced, NumPressureLoopIterations, NumEnergyLoopIterations, NumConcentrationLoopIterations, NumFlowLoopIterations, CLegObject.leggroupEnum.leggroupOutflow, True, False, True)
                            Else
                                Call UpdateEnthalpies(EnergyBalanced, NumPressureLoopIterations, NumEnergyLoopIterations, NumConcentrationLoopIterations, NumFlowLoopIterations, CLegObject.leggroupEnum.leggroupOutflow, False, False, True)
                            End If
                        Else
                            EnergyBalanced = True
                        End If

                        If SolverError <> SolverErrorEnum.NO_ERRORS Then
                            If RunSolverFlag = runsolverEnum.runsolverGraph Or _
                            (GlobalMod.FORMMDI.gscAccess = gscAccessEnum.gscAccessUse And TotalOptimizationCalls > 0) _
                            Or CurrentOptimizationStatus >= 1 Then
                                'Note: I'd expect CurrentOptimizationStatus > 0 (Discovered 4/09)
                                ErrorFlag = True
                            Else
                                Exec_Time = CurrentRunTime(StartTime)
                            End If
                            GoTo xxSolveError
                        End If

                        ' As in the flow loop, a converged pass with new local records is retried
                        ' while retries remain, by clearing EnergyBalanced.
                        If EnergyBalanced And ConcentrationsBalanced Then
                            If NumLocalIterationStored > NumStartingLocalIterationStored And (NumLocalRetries < COMPDATA.SolutionData.MaxLocalIterationRetries) Then   'loop at least once due to changes in enthalpy and conductance
                                NumLocalRetries = NumLocalRetries + 1
                                EnergyBalanced = False
                                If GlobalMod.FORMMDI.APS_ANS_SizingMode = aps_ans_sizingmodeEnum.aps_ans_sizingmodeNone Then
                                    If Not GlobalMod.FORMMDI.gscAccess = gscAccessEnum.gscAccessUse And RunSolverFlag <> runsolverEnum.runsolverGraph Then
                                        AddMessageToIterateForm("A local iteration parameter did not meet required tolerance. Retry #" & ToSTR(NumLocalRetries) & ".")
                                    End If
                                ElseIf Optimization.OptimizationData.OptimizeLevel <= 2 And RunSolverFlag <> runsolverEnum.runsolverGraph Then
                                    AddMessageToIterateForm("A local iteration parameter did not meet required tolerance. Retry #" & ToSTR(NumLocalRetries) & ".")
                                End If
                            End If
                        End If
                    Loop
                End If
            End If

            ' Closed legs get their pressures once flows are final; the flow iterations of this
            ' outer pass are then added to the running total.
            UpdateClosedLegPressures()
            TotalFlowIterations = TotalFlowIterations + NumFlowLoopIterations
            'Switch to calculate in proper method if iterated with Lumped Adiabatic
            If COMPDATA.SolutionData.UseLumpedMethodToInitialize And ActualMethodSelected > -1 Then
                COMPDATA.SolutionData.SolutionMethod = ActualMethodSelected
                ActualMethodSelected = -1
                If GlobalMod.FORMMDI.APS_ANS_SizingMode = aps_ans_sizingmodeEnum.aps_ans_sizingmodeNone Then
                    If Not GlobalMod.FORMMDI.gscAccess = gscAccessEnum.gscAccessUse And RunSolverFlag <> runsolverEnum.runsolverGraph Then
                        AddMessageToIterateForm("Model converged using Lumped Adiabatic method")
                    End If
                ElseIf Optimization.OptimizationData.OptimizeLevel <= 2 And RunSolverFlag <> runsolverEnum.runsolverGraph Then
                    AddMessageToIterateForm("Model converged using Lumped Adiabatic method")
                End If
                ClearChokeUniqueLegs()
            Else
                ' SpecialJctStatusOK stays True when no check runs, so a model without special
                ' junctions, or with choke status not OK, exits the outer loop.
                Dim SpecialJctStatusOK As Boolean = True
                ' Sizing modes 0 and 1 check junction states here; transient runs past time step 0
                ' are never checked, and graph runs are checked only when valve state changes are
                ' allowed for system curves.
                If GlobalMod.FORMMDI.APS_ANS_SizingMode <= 1 Then
                    If SpecialJctsInModel And ChokeStatusOK() Then
                        If RunSolverFlag = runsolverEnum.RunSolverTransient Or RunSolverFlag = runsolverEnum.runsolverGraph Or GlobalMod.FORMMDI.gscAccess = gscAccessEnum.gscAccessUse Then
                            'do not add messages
                        Else
                            AddMessageToIterateForm("Checking for special junction states...")
                        End If
                        If (RunSolverFlag = runsolverEnum.runsolverGraph And SystemCurveValveStateChangesAllowed Or RunSolverFlag <> runsolverEnum.runsolverGraph) _
                        AndAlso Not (RunSolverFlag = runsolverEnum.RunSolverTransient And CurrentTimeStep > 0) Then
                            SpecialJctStatusOK = SpecialJctStatus(RunSolverFlag, CurrentTimeStep)
                        End If
                    End If
                ElseIf SpecialJctsInModel And Optimization.OptimizationData.OptimizeLevel <= 2 AndAlso ChokeStatusOK() Then
                    If RunSolverFlag = runsolverEnum.runsolverGraph Or GlobalMod.FORMMDI.gscAccess = gscAccessEnum.gscAccessUse Then
                        'do not add messages
                    Else
                        AddMessageToIterateForm("Checking for special junction states...")
                    End If
                    If (RunSolverFlag <> runsolverEnum.runsolverGraph) Or SystemCurveValveStateChangesAllowed Then
                        SpecialJctStatusOK = SpecialJctStatus(RunSolverFlag, -1)
                    End If
                End If

                ' A change in junction state rebuilds the model topology, reconfigures it and
                ' recomputes system pressures before the outer loop runs the solve again.
                If Not SpecialJctStatusOK Then
                    SpecialJctsChanged = True
                    SetModelStatus(False, False, False)
                    ' Only interactive steady-state runs without gscAccessUse use the True flags
                    ' here; every other run uses the False variants.
                    If RunSolverFlag <> runsolverEnum.runsolverGraph And GlobalMod.FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeSteady And GlobalMod.FORMMDI.gscAccess <> gscAccessEnum.gscAccessUse Then
                        SetModelStatus(True, True, True)
                        DetermineLegStatus(True)
                        DetermineIsolatedLoops()
                    Else
                        SetModelStatus(True, False, True)
                        DetermineLegStatus(False)
                        DetermineIsolatedLoops()
                    End If
                    ChkConfig(False)
                    Dim NoRefPress As Integer

                    ' *** Calculate system pressures ***
                    NoRefPress = ChkSysPress(True, False, False, True)
                    ' A zero result from ChkSysPress means no reference pressure was found, which
                    ' ends the solve with NO_REF_PRESSURE_ERROR.
                    If NoRefPress = 0 Then
                        SolverError = SolverErrorEnum.NO_REF_PRESSURE_ERROR
                        GoTo BackToCaller
                    Else
                        ResetControlledDischargePressureJcts()
                        ' Legs of any of the three set-flow types get their known flow looked up
                        ' again, since the rebuilt model may place it differently.
                        For i = 1 To NumSolverLegObjs
                            With SolverLegObj(i)
                                If .LegType = CLegObject.legtypeEnum.legtypeSet Or .LegType = CLegObject.legtypeEnum.legtypeSetInternal Or .LegType = CLegObject.legtypeEnum.legtypeSetExternal Then
                                    .FlowLeg = FindKnownFlowInLeg(i)
                                End If
                            End With
                        Next
                        For k = 1 To COMPDATA.NumberOfComponentTypes(21)
                            With JctReliefValve(k).JReliefValve
                                ' For relief valves of type 1 that are balanced and in state 0,
                                ' the output pressure moves halfway toward blowdown pressure; for
                                ' example blowdown 100 and output 120 give 110.
                                If .ValveType = 1 AndAlso .Balanced AndAlso .ValveState = 0 Then
                                    JctReliefValve(k).OutputPressureStag = 0.5 * (.PrBlowdown + JctReliefValve(k).OutputPressureStag)
                                End If
                            End With
                        Next
                        'reset choke status on all joints and legs in model
                        ClearChokeStatus()
                        MapKnownFlows(False)
                        MapFlowGroups()
                        ' Dependent flows are recomputed only when component type 9 is present or
                        ' controlled pumps exist.
                        If COMPDATA.NumberOfComponentTypes(9) > 0 _
                            Or ControlledPumpsExist() Then
                            UpdateDependentFlows()
                        End If
                        NoRefPress = ChkSysPress(False, False, False, False)
                        ' The second pressure check aborts only when it returns zero and also set
                        ' an error code; a zero result alone lets the rerun continue.
                        If NoRefPress = 0 AndAlso SolverError <> SolverErrorEnum.NO_ERRORS Then
                            GoTo BackToCaller
                        End If
                        CheckFlowGroupsForPressures()
                        ' With more than one pure fluid and concentration balance off, the flag is
                        ' switched on just for this concentration calculation and then set back to
                        ' False, its prior value.
                        If NumberOfPureFluids > 1 And Not COMPDATA.SolutionData.ConcentrationBalance Then
                            COMPDATA.SolutionData.ConcentrationBalance = True
                            CalcJctandPipeConcentrations(True, True)
                            COMPDATA.SolutionData.ConcentrationBalance = False
                        End If
                        If RunSolverFlag = runsolverEnum.RunSolverTransient Or RunSolverFlag = runsolverEnum.runsolverGraph Or GlobalMod.FORMMDI.gscAccess = gscAccessEnum.gscAccessUse Then
                            'do not add messages
                        Else
                            AddMessageToIterateForm("Re-running Solver because one or more special junction states changed...")
                        End If
                    End If
                Else
                    ' Junction states held, so the solution is final and the outer pass ends.
                    Exit Do
                End If
            End If
        Loop

        ' Post-processing runs only after the outer loop exits normally; the error paths above
        ' jump past it.
        CalcInternalResultsForSimpliedMethods()

        '***  first calculate the pressure difference for a blocked compressor leg
        If COMPDATA.NumberOfComponentTypes(17) > 0 Then
            ' Compressor best-efficiency data is updated only when component type 17 is present.
            Call UpdateCompressorBEP(0)
        End If
        ReverseResultsForBackflowPipes()
        '*** Check Number of Iterations
        '*** If > maxIteration then had a convergence problem,
        '*** In this case, it's not useful to process results,
        '*** tell the user
        If NumFlowLoopIterations > maxIter Then
            If RunSolverFlag = runsolverEnum.runsolverGraph Or _
            (GlobalMod.FORMMDI.gscAccess = gscAccessEnum.gscAccessUse And TotalOptimizationCalls > 0) _
            Or CurrentOptimizationStatus >= 1 Then
                'Note: I'd expect CurrentOptimizationStatus > 0 (Discovered 4/09)
                ErrorFlag = True
            Else
                Exec_Time = CurrentRunTime(StartTime)
                Dim Msg As String
                Msg = "Did not converge on Flow solution in " _
                    & Format(maxIter, "####") & " iterations." & IterationInfo
                System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
                ShowMessage(Msg, MessageBoxButtons.OK, MessageBoxIcon.Information, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
            End If
            SolverError = SolverErrorEnum.FLOWRATE_CONVERGENCE_ERROR
        End If
        ' Graph runs put the saved totals back so curve points do not add to the run's iteration
        ' counts.
        If RunSolverFlag = runsolverEnum.runsolverGraph Then
            TotalPIterations = SaveTotalPIterations
            TotalTHIterations = SaveTotalTHIterations
            TotalFlowIterations = SaveTotalFlowIterations
        End If
        GoTo 9999

' Error exits that arrive here add this pass's flow iterations to the total, then fall through to
' BackToCaller.
xxSolveError:
        TotalFlowIterations = TotalFlowIterations + NumFlowLoopIterations
' Non-graph runs return directly; graph runs fall through to restore the saved totals.
BackToCaller:
        If RunSolverFlag <> runsolverEnum.runsolverGraph Then
            GoTo 9999
        End If

' Cancelled graph runs arrive here directly and restore the totals without adding any iterations.
QuitSolverRightNow:
        If RunSolverFlag = runsolverEnum.runsolverGraph Then
            TotalPIterations = SaveTotalPIterations
            TotalTHIterations = SaveTotalTHIterations
            TotalFlowIterations = SaveTotalFlowIterations
        End If
9999:
    End Sub

    ''' <summary>
    ''' The solver stores a pipe's internal results from the end the flow enters. For pipes with
    ''' reverse flow this puts them back in the pipe's own direction (point 0 at its inlet), with X
    ''' measured from that inlet.
    ''' </summary>
    Private Sub ReverseResultsForBackflowPipes()
        Dim PipeIndex As Integer
        Dim k As Integer
        Dim NumSegs As Integer
        Dim Temp As PipeResultsType

        ' Pipes are scanned from index 1 up to MaxPipeIndex; only those with negative output flow
        ' are reversed.
        For PipeIndex = 1 To MaxPipeIndex
            If PipeObj(PipeIndex).OutputFlowPipe < 0 Then
                ' A pipe with NumSegs segments has NumSegs + 1 result points, indexed 0 through
                ' NumSegs.
                NumSegs = CInt(ActualPipeResultsSegments(PipeIndex))
                ' Swapping k with NumSegs - k for k up to (NumSegs - 1) \ 2 reverses every pair:
                ' NumSegs = 4 swaps 0↔4 and 1↔3 and leaves point 2 in place; NumSegs = 3 swaps 0↔3
                ' and 1↔2.
                For k = 0 To (NumSegs - 1) \ 2
                    Temp = InternalPipeResults(PipeIndex, k)
                    InternalPipeResults(PipeIndex, k) = InternalPipeResults(PipeIndex, NumSegs - k)
                    InternalPipeResults(PipeIndex, NumSegs - k) = Temp
                Next k
                ' After the swap, distances are re-measured from the other end; for a 100 ft pipe
                ' a point at X = 25 becomes 75.
                For k = 0 To NumSegs
                    InternalPipeResults(PipeIndex, k).X = CSng(PipeObj(PipeIndex).LengthTotalFeet - InternalPipeResults(PipeIndex, k).X)
                Next k
            End If
        Next PipeIndex
    End Sub

End Module
