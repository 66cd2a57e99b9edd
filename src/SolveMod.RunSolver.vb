Option Strict Off
Option Explicit On

Imports CodeBase.GlobalMod

Partial Module SolveMod

#Region "Main Routine"

    Public Sub RunSolver(ByVal RunSolverFlag As runsolverEnum, Optional ByRef ErrorFlag As Boolean = False, Optional ByRef IterationInfo As String = "")

        If GeneralDebugFlag = gendebugEnum.gendebugModelRun Then
            WriteDebugLineToFile("Starting RunSolver", 0, "", 1, 0, False)
        End If

        ' Without these features enabled, goal seek is forced off and the analysis is forced to
        ' steady, whatever the model requests.
        If GSCEnabled = False Then FORMMDI.gscAccess = gscAccessEnum.gscAccessUnavailable
        If XTSEnabled = False Then FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeSteady

        If RunSolverFlag = runsolverEnum.runsolverGraph Then
            EraseSolverArrays()
        End If

        Call SetupSystemData(True)  'This sets data values used by the Solver, including flow directions initially (for transients, this is not from iteration to iteration)

        Call SetupAmbientFluids()

        If (FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientWH Or FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS) Then
            If CheckMultiEventsConsistent() = False Then
                SolverError = SolverErrorEnum.MULTI_CONDITION_EVENT_ERROR
                GoTo ErrorHandler
            End If
        End If

        Dim TransientFlag As Boolean
        Dim TransientStartStep As Integer
        Dim TransientLastStep As Integer
        Dim RunEH As Boolean
        Dim OptimizationFlag As Integer
        Dim ContinueOptimization As Boolean
        Dim MaxViolation As Single

        ' Steady runs fix the step range to 0..0, which makes the main solve loop run once.
        ' Transient runs step from 0 to the transient control's last time step.
        If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeSteady Then
            TransientFlag = False
            TransientStartStep = 0
            TransientLastStep = 0
            Call SetupInitialSolverData(analysisTypeEnum.analysisTypeSteady, True)
        Else
            TransientFlag = True
            TransientStartStep = 0
            TransientLastStep = TransientControl.TotalTimeSteps
            Call SetupInitialSolverData(analysisTypeEnum.analysisTypeTransientXTS, True)
        End If

        Dim GSCFlag As Boolean
        ' Goal seek is never used for graph runs. RunEH is cleared only on the goal seek path.
        If FORMMDI.gscAccess <> gscAccessEnum.gscAccessUse Or RunSolverFlag = runsolverEnum.runsolverGraph Then
            GSCFlag = False
        Else
            GSCFlag = True
            RunEH = False
        End If

        Dim InfoForm1 As InfoForm
        Dim frm As InfoForm
        Dim SetupMessage As String
        Dim SetupResult As Integer
        Dim ConditionMessage As String

        If GSCFlag Then
            OptimizationUse = OptimizationUseEnum.OptimizationUseGSC
            If GSCManager.SetupSolver(SetupMessage) = False Then
                InfoForm1 = New InfoForm
                With InfoForm1
                    .Text = "Goal Seek and Control Initialization Problems"
                    .LBL_Question.Text = "The information listed below describes potential problems with the Goal Seek and Control input data. Do you want to continue the run?"
                    AddStringArrayToListBox(.LST_Info, SetupMessage, True)
                    .ShowOKCancel()
                    InfoForm1.ShowDialog()
                    ' CInt(True) is -1, so a cancelled dialog gives a nonzero result and stops the
                    ' run. OK continues despite the listed problems.
                    SetupResult = CInt(.Cancelled)
                End With
                If SetupResult <> 0 Then
                    SolverError = SolverErrorEnum.GSC_SETUP_ERROR
                    GoTo ErrorHandler
                End If
            End If
            ' Unlike the setup warnings above, inconsistent variables and goals always stop the
            ' run; the dialog only informs.
            If GSCManager.CheckVariablesAndGoals(SetupMessage) = False Then
                frm = New InfoForm
                With frm
                    .Text = "Goal Seek and Control Inconsistencies"
                    AddStringArrayToListBox(.LST_Info, SetupMessage, True)
                    .ShowData(0, 0, True)
                End With
                frm.ShowDialog()
                SolverError = SolverErrorEnum.GSC_SETUP_ERROR
                GoTo ErrorHandler
            End If
        End If

        Dim InvalidReliefJcts() As String

        Dim NumInvalidReliefJcts As Integer = 0
        ' Each relief valve with remote sensing must point to a pipe tag that still maps to a pipe
        ' index; 0 means no pipe. The name list is 1-based and grows by one per bad valve.
        For N As Integer = 1 To NumberOfComponentTypes(21)
            With JctReliefValve(N).JReliefValve
                If .UseRemoteSensing Then
                    If PipeIndexFromTag(.RemotePipeNumber) = 0 Then
                        NumInvalidReliefJcts += 1
                        ReDim Preserve InvalidReliefJcts(NumInvalidReliefJcts)
                        InvalidReliefJcts(NumInvalidReliefJcts) = JctReliefValve(N).NumberAndName(True, 1, False)
                    End If
                End If
            End With
        Next N
        Dim CloseCounter As Integer
        ' All bad valves are listed in one message before the run stops, rather than stopping at
        ' the first.
        If NumInvalidReliefJcts > 0 Then
            ConditionMessage = "The folowing Relief Valves use Remote Sensing, and refer to pipes that no longer exist:" + vbCrLf + vbCrLf
            For CloseCounter = 1 To NumInvalidReliefJcts
                ConditionMessage += "    " + InvalidReliefJcts(CloseCounter) + vbCrLf
            Next CloseCounter
            ConditionMessage += vbCrLf + "Please make the necessary corrections."
            ShowMessage(ConditionMessage, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
            SolverError = SolverErrorEnum.GENERAL_ERROR
            GoTo ErrorHandler
        End If

        Dim FoundError As Boolean = False
        Dim BleedMessage As String = ""
        CheckInterstageBleedConfigurations(FoundError, BleedMessage)
        If FoundError = True Then
            ShowMessage(BleedMessage, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
            SolverError = SolverErrorEnum.GENERAL_ERROR
            GoTo ErrorHandler
        End If

        Call WkspGroups.SetObjectIndices()

        If (IsAutomatedSizingUsedAny() = True) Then
            ' Sizing at level 4 or above takes precedence over goal seek, so GSCFlag is cleared
            ' and only the sizing code runs.
            If OptimizationData.OptimizeLevel >= 4 Then
                OptimizationUse = OptimizationUseEnum.OptimizationUseOptimize
                GSCFlag = False
            End If
        End If

        ' Reset once per call, before the retry label, so the retry limit counts passes within
        ' this call only.
        numErrorTraps = 0 'Counts # of times program has looped back to try to solve w/ valve configuration change
        TotalOptimizationCalls = 0
        NumSpecialValveChange = 0

        ' The cancel state is read from the form before the form's flag is cleared further down.
        If FORMIterate IsNot Nothing Then
            SolverCancelFlag = FORMIterate.Cancelled
        Else
            SolverCancelFlag = False
        End If

        ' A resumed run skips all setup and jumps straight to the phase recorded in
        ' CurrentOptimizationStatus (0 solve, 1 continuous sizing, 2 discrete sizing). StartTime
        ' is pushed back by the time already used. For example, Timer 1000 and Exec_Time 12 give
        ' StartTime 988, so the clock carries on from 12 s.
        If RunSolverFlag = runsolverEnum.runsolverResume Then
            StartTime = CSng(DateAndTime.Timer - Exec_Time)
            Select Case CurrentOptimizationStatus
                Case 0
                    GoTo RunSolverStartSolver
                Case 1
                    GoTo RunSolverContinuousSizingOptimization
                Case 2
                    GoTo RunSolverDiscreteSizingOptimization
                ' Debug.Assert stops only debug builds. Otherwise execution continues into a fresh
                ' run from here.
                Case Else
                    'Halt Program
                    System.Diagnostics.Debug.Assert(False)
            End Select
        End If

        FlowRelaxLoweredVal = -1
        FlowTolLoweredVal = -1

        StartTime = CSng(DateAndTime.Timer) 'Start timer for general use
        ProtectCheckTime = StartTime    'timer for doing protection checks every X seconds

        If FORMIterate IsNot Nothing Then FORMIterate.Cancelled = False

        If GeneralDebugFlag = gendebugEnum.gendebugModelRun Then
            WriteDebugLineToFile("RunSolver: Starting loop", 0, "", 1, 0, False)
        End If

        'Start Main Loop ==========================================
        ' This loop will let us try the solver again if a line bursts or a chillsetter fails

RunSolverNewRun:

        ' Every retry from the error handler re-enters here. Everything above this point runs once
        ' per call, including SetupSystemData, the relief valve and bleed checks and the goal seek
        ' setup dialogs. Everything below runs again on a retry.
        numErrorTraps = numErrorTraps + 1
        SolverError = SolverErrorEnum.NO_ERRORS

        ' Graph runs clear model status and set up without creating an output file or running the
        ' sizing and cost checks.
        If RunSolverFlag = runsolverEnum.runsolverGraph Then
            ErrorFlag = False 'if running from graph, clear graph flag. Do not need to clear status from graph run
            Call ClearModelStatus(True)
            Call SetupModelToRun(True, False, True)
            If SolverError <> SolverErrorEnum.NO_ERRORS And ErrorTrap = True Then GoTo ErrorHandler
        Else
            IterationInfo = ""
            For J As Integer = 1 To MaxPipeIndex
                PipeObj(J).ResetPipeIDandArea()  'Called here before setup of Hydraulic data - updates PipeID for heat transfer
            Next J
            ' Transient runs must match the steady data before setup; any error stops here.
            If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS Or FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientWH Then
                Call SteadyTransientConsistent()
                If SolverError <> SolverErrorEnum.NO_ERRORS Then GoTo ErrorHandler
            End If
            Call CheckAllCPFluidsExist()    'check for text comps w/ fluid properties, but no gas constituents
            If SolverError <> SolverErrorEnum.NO_ERRORS Then GoTo ErrorHandler
            Call CheckReferenceProperties()     'Applies to pipes with Delta option, when incompatible gas speicified
            If SolverError <> SolverErrorEnum.NO_ERRORS Then GoTo ErrorHandler
            Call SetupModelToRun(True, True, True)  'This sets data values specific to the Solver
            If SolverError <> SolverErrorEnum.NO_ERRORS And ErrorTrap = True Then GoTo ErrorHandler
            ' The output file is created only on the first pass. A retry from the error handler
            ' returns here while the file from the first pass is still open.
            If RunSolverFlag <> runsolverEnum.runsolverGraph And numErrorTraps = 1 Then
                TransOutFile.CreateAndOpenFile() ' This writes in format specifier to process header at top of file
                If SolverError <> SolverErrorEnum.NO_ERRORS Then GoTo ErrorHandler
            End If
            Call DetermineIsolatedLoops()   ' Need to call this before setting up flow groups, since it modifies the connectivity data.
        End If

        If IsAutomatedSizingUsedAny() = True Then
            ' Cost and sizing setup runs only for real runs with a sizing level above 0.
            If OptimizationData.OptimizeLevel > 0 And RunSolverFlag <> runsolverEnum.runsolverGraph Then
                Dim TimeOpt As Single = CSng(DateAndTime.Timer)
                Select Case OptimizationData.OptimizeLevel
                    Case 4, 5
                        ' Levels 4 and 5 need at least one objective cost type; level 2 only needs
                        ' something to show in the cost report.
                        If OptimizationData.NumObjectiveCostTypes = 0 Then
                            ConditionMessage = "No objective has been set for sizing. Please select an item in the ‘Include in Sizing Objective’ column on Sizing Objective panel of the Sizing window."
                            ShowMessage(ConditionMessage, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
                            SolverError = SolverErrorEnum.OPTIMIZATION_SETUP_ERROR
                            GoTo ErrorHandler
                        End If
                    Case 2
                        If OptimizationData.InfoOnlyCostTypes.Count = 0 Then
                            ConditionMessage = ("Nothing has been selected to show in the Cost Report. Please choose items to show in the Cost Report on Sizing Objective panel of the Sizing window.")
                            ShowMessage(ConditionMessage, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
                            SolverError = SolverErrorEnum.OPTIMIZATION_SETUP_ERROR
                            GoTo ErrorHandler
                        End If
                    Case Else
                End Select
                Call AddMessageToIterateForm("Checking sizing setup...")

                SolverError = CheckForUserPipeMaterials()
                If SolverError <> SolverErrorEnum.NO_ERRORS Then
                    GoTo ErrorHandler
                End If
                SolverError = ChkPipeAndJctCostDBs()
                If SolverError <> SolverErrorEnum.NO_ERRORS Then
                    GoTo ErrorHandler
                End If
                SetUniquePipes()
                SetPipeCosts()
                SortOutputByTag()
                TimeOpt = CSng(DateAndTime.Timer)
                SolverError = CheckForPipeCosts(PipeIndexFromRow, True)
                If SolverError <> SolverErrorEnum.NO_ERRORS Then
                    GoTo ErrorHandler
                End If
                SolverError = SetAndCheckJctCosts(JctIndexFromRow, True)
                If SolverError <> SolverErrorEnum.NO_ERRORS Then
                    GoTo ErrorHandler
                End If
                ' Any model setup failure is reported as OPTIMIZATION_SETUP_ERROR, which the error
                ' handler does not display.
                SolverError = CheckModelSetup(PipeIndexFromRow, JctIndexFromRow, True)   'check model for consistencies before worrying about size
                If SolverError <> SolverErrorEnum.NO_ERRORS Then
                    SolverError = SolverErrorEnum.OPTIMIZATION_SETUP_ERROR
                    GoTo ErrorHandler
                End If

                Dim NonCriticalErrors As Integer
                NonCriticalErrors = CheckModelSetupNonCritical(PipeIndexFromRow, JctIndexFromRow, True)   'check for non-critical errors and inconsistencies
                CheckCostReportConsistency()
                ' StartTime is pushed forward by the time spent in these checks, so the reported
                ' run time leaves them out. StartTime 100 and a 3 s check give 103.
                StartTime = CSng(StartTime + (DateAndTime.Timer - TimeOpt))
            End If
        ElseIf CostSettings.CostLevel >= 2 And RunSolverFlag <> runsolverEnum.runsolverGraph Then
            'We need to make sure costs are OK at this point even if not being included 
            If ShowFullCostInfo() = False Then                      'If there is cost info, the option is already checked for consistency
                CheckOptCostConsistency()
            End If

            SolverError = ChkPipeAndJctCostDBs()

            If SolverError <> SolverErrorEnum.NO_ERRORS Then
                GoTo ErrorHandler
            End If
            Call SetUniquePipes()
            Call SetPipeCosts()     'This needs to be called after ChkSysData calls map Index routines
            Call SortOutputByTag()  'Handy for cost report processing
            Dim TimeOpt As Single
            TimeOpt = CSng(DateAndTime.Timer)
            SolverError = CheckForPipeCosts(PipeIndexFromRow, True)
            If SolverError <> SolverErrorEnum.NO_ERRORS Then
                GoTo ErrorHandler
            End If
            SolverError = SetAndCheckJctCosts(JctIndexFromRow, True)
            If SolverError <> SolverErrorEnum.NO_ERRORS Then
                GoTo ErrorHandler
            End If
            SolverError = CheckModelSetup(PipeIndexFromRow, JctIndexFromRow, True)   'check model for consistencies before worrying about cost
            If SolverError <> SolverErrorEnum.NO_ERRORS Then
                SolverError = SolverErrorEnum.OPTIMIZATION_SETUP_ERROR
                GoTo ErrorHandler
            End If
            CheckCostReportConsistency()
            StartTime = CSng(StartTime + (DateAndTime.Timer - TimeOpt))
        End If

        If RunSolverFlag <> runsolverEnum.runsolverGraph Then
            ' Configuration, pump curve and pressure failures leave through the handler that
            ' closes the iterate form and deletes the output file without showing a solver error.
            If ChkConfig(True) = False Then GoTo ErrorHandlerWithoutOutputFile
        Else
            If ChkConfig(False) = False Then GoTo ErrorHandlerWithoutOutputFile
        End If    'Checks that all comps are connected to pipes, adj to right types of components, etc.

        Dim TimePipeCurves As Single

        If RunSolverFlag <> runsolverEnum.runsolverGraph Then
            TimePipeCurves = CSng(DateAndTime.Timer)
            If ChkPumpCurves() = False Then GoTo ErrorHandlerWithoutOutputFile   'This routine checks to see if there are pumps without pump curves, and if so adds a default pump curve with no head
            StartTime = CSng(StartTime + (DateAndTime.Timer - TimePipeCurves))
            If ChkSysPress(True, False, False, False) = False Then
                ' Marks that there is no output before leaving.
                OutputData.IsThereOutput = 0
                GoTo ErrorHandlerWithoutOutputFile
            End If
            'This sets the initial junction and pipe flows and Jct P's if appropriate. If its not the first iteration (i.e. iterating), sets pipe resistance.
            'The pipe resistances are used in PipeFlowPred to begin Newton-Raphson iterations for hydraulic solution
            Call InitialGuess(True)
            If SolverError <> SolverErrorEnum.NO_ERRORS Then GoTo ErrorHandler  'can happen if choke has zero diameter
        Else
            Call InitialGuess(False)
            If SolverError <> SolverErrorEnum.NO_ERRORS Then GoTo ErrorHandlerGraph  'can happen if choke has zero diameter
            If ChkSysPress(False, ErrorFlag, True, False) = False Then GoTo ErrorHandlerWithoutOutputFile   ' set checktanks variable so that "update take" routine not called inside ChkSysPress
        End If

        'Map flows which are known from being adjacent to ext-flow-known junctions. This is the only known flow mapping that needs to be done from scratch each iteration
        'Set up flow groups. This must come AFTER MapKnownExtFlows (since KnownFlow's are used for defining some choke settings)
        Call MapKnownFlows(False)    '(do not force recalculation of HGLPointUpstream values of pipes for Newtonian Steady flow system)
        Call MapFlowGroups()
        Call ReduceEquations()
        Call CheckIfMixtureIsUniform()
        Call CheckFlowGroupsForPressures()
        ' An archive run stops once flow groups exist, loads stored results and exits without
        ' solving or writing output.
        If RunSolverFlag = runsolverEnum.runsolverArchive Then
            GoTo UseArchiveDataRun
        End If
        If RunSolverFlag <> runsolverEnum.runsolverGraph Then Call AdjHeadsEqual()

        OptimizationFlag = 0

        If IsAutomatedSizingUsedAny() = True Then
            If OptimizationData.OptimizeLevel >= 4 And RunSolverFlag <> runsolverEnum.runsolverGraph Then
                'Initialize and check some DOT parameters
                InitializeDOT(0)
                ' Sizing needs at least one pipe to size, and Method 4 also needs at least one
                ' design requirement.
                If GetNumDesignVariables() = 0 Then
                    ConditionMessage = "Cannot size. There are no pipes selected to size."
                    ShowMessage(ConditionMessage, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
                    SolverError = SolverErrorEnum.OPTIMIZATION_SETUP_ERROR
                    GoTo ErrorHandler
                End If
                If GetNumConstraints() = 0 And OptimizationData.Method = 4 Then
                    ConditionMessage = "Cannot size. There are no design requirements. The Modern Penalty Method requires at least one design requirement."
                    ShowMessage(ConditionMessage, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
                    SolverError = SolverErrorEnum.OPTIMIZATION_SETUP_ERROR
                    GoTo ErrorHandler
                End If
            End If

            If RunSolverFlag <> runsolverEnum.runsolverGraph Then    'Be sure already circulated at least once  (can happen if IN graph and not out yet
                Dim TimeSize As Single
                TimeSize = CSng(DateAndTime.Timer)
                ' Any size-check failure is reported as OPTIMIZATION_SETUP_SIZE.
                SolverError = CheckModelSize()
                If SolverError <> SolverErrorEnum.NO_ERRORS Then
                    SolverError = SolverErrorEnum.OPTIMIZATION_SETUP_SIZE
                    GoTo ErrorHandler
                End If
                StartTime = CSng(StartTime + (DateAndTime.Timer - TimeSize))
            End If
        ElseIf GSCFlag Then
            If RunSolverFlag <> runsolverEnum.runsolverGraph Then    'Be sure already circulated at least once  (can happen if IN graph and not out yet
                ' Goal seek needs at least one applied variable before the solver starts.
                If GSCManager.NumAppliedUniqueVariables(False) = 0 Then
                    ConditionMessage = "Cannot perform goal seek. There are no variable parameters set."
                    ShowMessage(ConditionMessage, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
                    SolverError = SolverErrorEnum.GSC_SETUP_ERROR
                    GoTo ErrorHandler
                End If
            End If
        End If

RunSolverStartSolver:

        '****************************************
        'Now calculate system at current  settings"
        '****************************************
        If GSCFlag Then
            ' A goal seek run always starts at phase 0, so a later resume restarts the solve.
            ContinueOptimization = False
            CurrentOptimizationStatus = 0
        End If

        '===========================================================================================================
        '----------------------------------------- START: Runsolver Code -------------------------------------------
        '===========================================================================================================

        If RunSolverFlag = runsolverEnum.runsolverGraph Then
            Call Solver(RunSolverFlag, ErrorFlag, IterationInfo, -1, False)
            If SolverError <> SolverErrorEnum.NO_ERRORS Or ErrorFlag Then GoTo ErrorHandlerGraph
        Else

            AddMessageToIterateForm("Running Solver...")

            Dim TransientLoopIterationsForObjective As Integer
            Dim J As Integer
            Dim TransientDouble As Single
            Dim OutputWritten As Boolean

            ' J is raised at the top of the loop, so the first pass uses TransientStartStep. For a
            ' steady run both bounds are 0, so the loop body runs exactly once with J = 0.
            J = TransientStartStep - 1
            Do
                If GSCFlag Then
                    OptimizationFlag = 0
                    Optimization.ClearBestObjective()
                End If
                J += 1
                If TransientFlag Then
                    ' Simulated time of this step. Start 0, DeltaTime 0.5 and J = 4 give 2.0 s.
                    TransientDouble = TransientStartTimeSeconds + (J * DeltaTime)
                    TransientLoopIterationsForObjective += 1
                    If J > 0 Then Call SetRelaxationParams(True)    'if at Step 0 in transients, still need to restore values that were saved before starting transients
                    NumTransientIterations = 1
                    ' Transient should not have to switch into steady state any time during the simulation
                    RunEH = False
                End If

TransientControlValveTest:
                TotalOptimizationCalls = 0
                ' Without goal seek, OptimizationFlag is 0 and this loop solves once. With goal
                ' seek, the first pass sets the flag to 1 so that a second pass happens. After
                ' that OptimizeContinuous sets the flag, and the loop ends when it drops to 0 or
                ' below.
                Do
                    'Always do first solver iteration without prediction,since prediction assumes previous guesses were correct and "overpredicts" correction 

                    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                    ' Optimization Calls to new Run - Steady state sizing prerequisite
                    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

                    If GSCFlag = True Then
                        If TotalOptimizationCalls > 0 Then

                            ' The 1 set on the first pass only keeps the loop going. The
                            ' optimizer's first real call starts from 0.
                            If TotalOptimizationCalls = 1 Then OptimizationFlag = 0

                            Optimization.OptimizeContinuous(OptimizationFlag, False)

                            If SolverError <> SolverErrorEnum.NO_ERRORS Then
                                GoTo RunSolverPostProcess
                            End If
                            UpdateDesignVariables()
                            UpdateSolverDataAffectedByDesignVariables(0, RunEH, False)
                            Call SetRelaxationParams(True)
                            Call ResetControlledDischargePressureJcts() 'This sets PresKnown data based on temporal change data set in Inputs.
                            ' This doesn't go in the Node-Link routines needed for the transient analysis method
                            NonConvergedFlowSolutionFound = False
                            NumTriesToFindNonConvergedFlowSolution = 0
                        Else
                            OptimizationFlag = 1
                            'Get initial deltas for Goals for setting up relaxation params. Runs thru and doesn't do anything
                        End If
                    Else
                        OptimizationFlag = 0
                    End If
                    If TransientFlag = True And J > 0 Then
                        ' Step 0 is solved as a normal run. Later steps use the multi-time-step
                        ' transient solver.
                        Solver(runsolverEnum.RunSolverTransient, False, "", J, RunEH)   'multi-time step solver used for 2nd through last time steps
                    Else
                        Solver(RunSolverFlag, False, "", J, RunEH) 'If SavePipeRes = True, save Pipe Resistance between time steps. For transients, this saves last value (hopefully similar to next one)
                    End If
                    ' A cancel inside the solver skips the rest of the loop and goes to
                    ' post-processing.
                    If SolverError = SolverErrorEnum.CANCEL_SOLVER Then GoTo RunSolverPostProcess

                    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                    ' Optimization Calls to new Run - Steady state sizing prerequisite
                    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

                    If GSCFlag Then    'Save output here from solver run so that UpdateOptimization routine has most recently updated results on calculated output
                        ' have converged (this used to be done several lines down after the solver optimization was complete). 
                        If TotalOptimizationCalls = 0 Then
                            InitializeDOT(J)
                            UpdateInitialRPRM()
                            GSCManager.InitializeGoals()
                            UpdateOptimizationParameters(True)
                        Else
                            If SolverError = SolverErrorEnum.NO_ERRORS Then SaveRecentOutputToTempVars()
                            UpdateOptimizationParameters(False)
                        End If
                        If SolverError <> SolverErrorEnum.NO_ERRORS Then
                            If SolverError = SolverErrorEnum.CANCEL_SOLVER Then
                                GoTo RunSolverPostProcess
                            End If
                            ' Any error other than cancel is dropped and the last converged output
                            ' is put back, so goal seek continues from a valid state.
                            SolverError = SolverErrorEnum.NO_ERRORS 'Could be a goal order error - program can continue after error msg
                            LoadRecentOutputFromTempVars()  'Reset output to the last converged version
                        End If
                        TotalOptimizationCalls += 1
                        FORMIterate.TXT_Opt_Iter.Text = ToSTR(TotalOptimizationCalls)
                        FORMIterate.TXT_Cost.Text = CStr(Optimization.GetObjectiveString(2))
                        FORMIterate.TXT_BestCost.Text = Optimization.GetBestObjective(1)
                        My.Application.DoEvents()
                        ' Need a spot to cancel out if desired. Try here.
                        If OptimizationFlag = 3 Then
                            WriteLog()
                            GoTo ErrorHandler
                        End If
                    End If

                Loop Until OptimizationFlag <= 0
                ' Final goal seek values are stored once the loop for this time step has ended.
                If GSCFlag Then GSCManager.UpdateFinalValues()

                If TransientFlag And RunSolverFlag <> runsolverEnum.runsolverGraph Then Call ReviewControlValveFailure(TransientDouble) 'Need to review chokes for special case of control valve being shut and then opened slightly  
                ' An error here deletes the partial output file, so no incomplete results are
                ' kept.
                If SolverError <> SolverErrorEnum.NO_ERRORS Then
                    TransOutFile.CloseAndDeleteFile()
                    GoTo RunSolverPostProcess    'This is successful end to while loop
                End If

                If RunSolverFlag <> runsolverEnum.runsolverGraph Then
                    If TransientFlag = False Then

                        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                        ' This section deals with Steady State conditions 
                        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''

                        Call ReviewControlValveFailure(-1)  'Look for chokes set to Pressure Control that should have failed (based on Positive choke results)
                        ' Final head, pressure and temperature differences are computed before
                        ' writing. Sizing runs write their output only in post-processing, after
                        ' the final design is in place.
                        Call CalcFinalDH()
                        Call CalcFinalDP()
                        Call CalcFinalDT()
                        If Not IsAutomatedSizingUsedAny() Then
                            AddMessageToIterateForm("Writing output to file...")
                            TransOutFile.WriteCurrentOutput()
                        End If

                    Else
                        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                        ' This section deals with Transient conditions 
                        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                        If J = 0 Then
                            ' Transient data is set up once, after the step 0 solve.
                            Call SetupTransientData_Arrow()

                        End If
                        ' Tank levels are updated before the convergence check below uses them.
                        If J > 0 And TransientControl.DifferenceMethod = 1 And NumFiniteTanks > 0 Then Call TankUpdate(0)
                        ' For DifferenceMethod 1, the same time step is solved again until the
                        ' finite tanks converge, and always at least twice. The jump goes past the
                        ' J increment and the reset of NumTransientIterations, so the count keeps
                        ' growing. With MaxIterations 10, a ninth solve that is still unconverged
                        ' ends the run.
                        If J > 0 And (FiniteTanksConverged() = False Or NumTransientIterations <= 1) And TransientControl.DifferenceMethod = 1 Then
                            NumTransientIterations += 1
                            If NumTransientIterations >= TransientControl.MaxIterations Then
                                TransOutFile.CloseAndDeleteFile()
                                SolverError = SolverErrorEnum.TRANSIENT_ITERATION_ERROR
                                GoTo RunSolverPostProcess
                            End If
                            ' Relaxation is restored here because the jump target is past the
                            ' SetRelaxationParams call at the top of the step.
                            Call SetRelaxationParams(True)  'Don't need to run extra iteration for tank alone
                            GoTo TransientControlValveTest
                        End If

                        ' Accumulated data starts from the first real time step, not from step 0.
                        If J > 0 Then UpdateAccumulatedData()
                        OutputWritten = False
                        ' TransientLoopIterationsForObjective is counted once per time step, not
                        ' once per tank re-solve. With Frequency 5, output is written at steps 0,
                        ' 5, 10 and so on.
                        If TransientLoopIterationsForObjective >= TransientControl.Frequency Or J = 0 Then
                            CalcFinalDH()
                            TransOutFile.WriteCurrentOutput()
                            TransientLoopIterationsForObjective = 0
                            OutputWritten = True
                        End If
                        If EventsExist Then UpdateEvents(TransientDouble)
                        ' Before the last step, boundary data is moved to the next time. On the
                        ' last step only the tanks are brought forward to the end time.
                        If J < TransientLastStep Then
                            TransientUpdate(TransientDouble, J, 0, TransientLastStep, True)
                            ResetControlledDischargePressureJcts()
                        Else
                            TransientUpdateTank(0, TransientDouble, J, TransientDouble + DeltaTime, False, False, False, 0)
                        End If
                        ' Tank output for this step is rewritten after the tank update, and only
                        ' when this step's output was written.
                        If OutputWritten And J > 0 And NumFiniteTanks > 0 And TransientControl.DifferenceMethod = 1 Then
                            TransOutFile.UpdateTankOutput(J)
                        End If
                        If SolverError <> SolverErrorEnum.NO_ERRORS Then
                            TransOutFile.CloseAndDeleteFile()
                            GoTo RunSolverPostProcess
                        End If
                        If J + 1 <= TransientLastStep Then
                            UpdateFormIterateTimeStep(J + 1)
                        End If
                    End If
                End If

            Loop While J < TransientLastStep
        End If

        '===========================================================================================================
        '------------------------------------------ END: Runsolver Code --------------------------------------------
        '===========================================================================================================

        If RunSolverFlag = runsolverEnum.runsolverGraph Then GoTo DoNotWriteToOutputFile


        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' Sizing - Get the initial design cost if not already determined
        ' Always printing the initial design, warning if infeasible
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

        If IsAutomatedSizingUsedAny() Then
            ' The initial design's cost and feasibility are recorded before optimizing and are
            ' always reported, even when the design is infeasible.
            If OptimizationData.OptimizeLevel >= 4 Then
                UpdateOptimizationParameters(True)
                Call UpdateInitialRPRM()
                ConditionMessage = "Initial design is"
                If ConstraintViolated(MaxViolation, True) Then
                    ConditionMessage += " infeasible."
                    InitialObjectiveFeasible = False
                Else
                    ConditionMessage += " feasible."
                    InitialObjectiveFeasible = True
                End If
                InitialObjectiveValue = GetObjectiveValue(2, True)
                AddMessageToIterateForm(ConditionMessage + " Cost of initial design is " + GetObjectiveString(2) + " (" + CostSettings.UserCostUnits + ") ...")
            ElseIf OptimizationData.OptimizeLevel = 2 Then
                ' Level 2 only reports the cost of the existing design; no sizing is done.
                OriginalDesignInitalCost = CalcInitalCostOnly()  'This one sets initial cost - for Sizing codes this is already being done
            End If
        End If 'sizing


'=============================================================================================================
'            CONTINUOUS SIZING ALGORITHMS START HERE
'=============================================================================================================
RunSolverContinuousSizingOptimization:

        '===========================================================================================================
        ' Optimize the continuous design if sizing
        '===========================================================================================================

        If (IsAutomatedSizingUsedAny() = True) Then
            ' Continuous sizing runs for level 4 or 5 with Method 3 or lower or a continuous-type
            ' GA, and for Method 4 only at level 4. Method 4 at level 5 goes straight to the
            ' discrete section, which handles its continuous phase through PenaltyPhase.
            If (OptimizationData.OptimizeLevel >= 4 And (OptimizationData.Method <= 3 Or IsGAContinuousTypeMethod()) Or _
                OptimizationData.OptimizeLevel = 4 And OptimizationData.Method = 4) Then

                ' The start message is skipped on a resume, because the status is already 1 then.
                If CurrentOptimizationStatus = 0 Then 'Initialize doubles to be initially feasible within tolerance (this tolerance has a small # added to it)
                    AddMessageToIterateForm("Performing continuous sizing...")
                End If

                ' Status 1 lets a resume come back into this loop.
                ContinueOptimization = False
                CurrentOptimizationStatus = 1

                Do
                    ''''''''''''''''''''''''''''''''''
                    'Performs optimization calculations
                    ''''''''''''''''''''''''''''''''''
                    OptimizeContinuous(OptimizationFlag, ContinueOptimization)
                    If SolverError <> SolverErrorEnum.NO_ERRORS Then
                        GoTo RunSolverPostProcess   'This is successful end to while loop
                    End If

                    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                    ' There is a call to solve with updated diameters here
                    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                    UpdateLinkedParameters()    'Reset LinkedParameters; UnitHTC must be set before calling SetupSolverOnlyArrays_DiameterDependent
                    SetupSolverOnlyArrays_DiameterDependent()
                    Call SetRelaxationParams(True)
                    ClearChokeStatus()  'Reset choke variables, since they can change when diameter changes. This is called inside Solver with Runsolver routine, 
                    ' but GSC now requires this statement to remain in the Runsolver routine.
                    Call Solver(runsolverEnum.runsolverNewRun, False, "", -1, False)
                    If SolverError = SolverErrorEnum.CANCEL_SOLVER Then GoTo RunSolverPostProcess

                    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                    ' Continuous sizing - Save Optimization Info and new best objective function
                    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

                    UpdateOptimizationParameters(False)

                    If SolverError <> SolverErrorEnum.NO_ERRORS Then
                        If SolverError = SolverErrorEnum.CANCEL_SOLVER Then
                            GoTo RunSolverPostProcess   'This is successful end to while loop
                        End If
                        SolverError = SolverErrorEnum.NO_ERRORS 'Could be a goal order error - program can continue after error msg
                    End If
                    TotalOptimizationCalls += 1
                    FORMIterate.TXT_Opt_Iter.Text = ToSTR(TotalOptimizationCalls)
                    FORMIterate.TXT_Cost.Text = CStr(Optimization.GetObjectiveString(2))
                    FORMIterate.TXT_BestCost.Text = Optimization.GetBestObjective(1)
                    Application.DoEvents()
                    ' Flag 3 ends sizing through the error handler.
                    If OptimizationFlag = 3 Then GoTo ErrorHandler
                Loop Until OptimizationFlag <= 0

                ' An infeasible continuous result skips discrete sizing entirely and goes to
                ' post-processing with an error.
                If ConstraintViolated(MaxViolation, False) Then  'save current design since it was best possible
                    SolverError = SolverErrorEnum.CONTINUOUS_INFEASIBLE_ERROR
                    GoTo RunSolverPostProcess
                End If
            End If
        End If

        '=========================================================================================================
        ' END: Optimize the continuous design if sizing
        '=========================================================================================================


'=============================================================================================================
'            DISCRETE SIZING ALGORITHMS START HERE
'=============================================================================================================
RunSolverDiscreteSizingOptimization:

        '=========================================================================================================
        ' Initialize the discrete design run for sizing
        '=========================================================================================================

        'Adjust goals for decremental moves if fewer needed for 2nd iteration - do at beginning because head changes can remove items for 2nd iteration
        If IsAutomatedSizingUsedAny() = True AndAlso OptimizationData.OptimizeLevel = 5 Then

            OptimizationFlag = 0
            ' DOC or GA setup runs only on entry from the continuous phase or a fresh run. A
            ' resume with status 2 keeps the existing optimizer state.
            If CurrentOptimizationStatus <= 1 Then
                If OptimizationData.Method <= 3 Or IsGAContinuousTypeMethod() Then
                    AddMessageToIterateForm("Continuous cost was... " + Optimization.GetObjectiveString(2) + " (" + CostSettings.UserCostUnits + ")" + "  (Solver Calls = " + FORMIterate.TXT_Opt_Iter.Text + ", Time = " + FORMIterate.TXT_Time.Text + ") ...")
                End If
                If OptimizationData.Method <> 4 Then
                    AddMessageToIterateForm("Performing discrete sizing...")
                Else
                    AddMessageToIterateForm("Performing continuous sizing...")
                End If

                ' Methods up to 4 use the DOC optimizer. Method 5 and above use the GA.
                If OptimizationData.Method <= 4 Then   'These use the DOC
                    Optimization.InitializeDOC()   ' OptimizeLevel may also be set within InitializeDOT
                Else 'This code is new, start of adding in other optimization types into Global Optimization041616
                    InitializeGA()
                End If

                Application.DoEvents()
            End If
            ' Status 2 lets a resume come back into the discrete loop.
            CurrentOptimizationStatus = 2
            ContinueOptimization = False
            Dim GARunCount As Integer = 0

            'There used to be a 'RunNewRun' variable here, set to False at start and false after iterating. 
            'This made sizing run again after resizing JS coefficients. But this code did not reduce the number of iterations.

            Do
                If OptimizationData.Method <= 4 Then
                    Call OptimizeDiscrete(OptimizationFlag, ContinueOptimization)
                    ' PenaltyPhase 1 marks the end of the penalty method's continuous phase.
                    ' Setting it to 2 makes these messages appear once.
                    If PenaltyPhase = 1 Then
                        AddMessageToIterateForm("Continuous cost was... " + Optimization.GetObjectiveString(2) + "  (Solver Calls = " + FORMIterate.TXT_Opt_Iter.Text + ", Time = " + FORMIterate.TXT_Time.Text + ") ...")
                        AddMessageToIterateForm("Performing discrete sizing...")
                        PenaltyPhase = 2 'Don't redo the continuous cost sizing every time
                    End If
                ElseIf OptimizationData.Method >= 5 Then
                    OptimizeGA(OptimizationFlag, GARunCount)
                End If
                If SolverError <> SolverErrorEnum.NO_ERRORS Then
                    If SolverError = SolverErrorEnum.CANCEL_SOLVER Then
                        GoTo RunSolverPostProcess   'This is successful end to while loop 
                    End If
                    SolverError = SolverErrorEnum.NO_ERRORS 'Could be a goal order error
                End If

                UpdateLinkedParameters()    'Reset LinkedParameters; UnitHTC must be set before calling SetupSolverOnlyArrays_DiameterDependent
                SetupSolverOnlyArrays_DiameterDependent()
                Call SetRelaxationParams(True)
                ClearChokeStatus()  'Reset choke variables, since they can change when diameter changes. This is called inside Solver with Runsolver routine, 
                ' but GSC now requires this statement to remain in the Runsolver routine.
                Call Solver(runsolverEnum.runsolverNewRun, False, "", -1, False)

                If SolverError = SolverErrorEnum.CANCEL_SOLVER Then
                    GoTo RunSolverPostProcess   'This is successful end to while loop 
                End If

                '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                ' DISCRETE CYCLE SIZING - Save Optimization Info and new best objective function
                ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

                UpdateOptimizationParameters(False)

                If SolverError <> SolverErrorEnum.NO_ERRORS Then
                    If SolverError = SolverErrorEnum.CANCEL_SOLVER Then
                        GoTo RunSolverPostProcess   'This is successful end to while loop
                    End If
                    ' For GA methods a failed solve is recorded in GAFailed and the search
                    ' continues. Other methods just clear the error.
                    If OptimizationData.Method = 5 Or IsGAContinuousTypeMethod() Then
                        ' Indicate failure of discrete sizing - only for fatal errors here - otherwise keep on trucking
                        SolverError = SolverErrorEnum.NO_ERRORS
                        GAFailed = True
                    Else
                        SolverError = SolverErrorEnum.NO_ERRORS 'Could be a goal order error - program can continue after error msg
                    End If
                End If

                TotalOptimizationCalls += 1 'I add this here instead of up by circulate call so that it shows after partial finish of solver if line goes into 2Ph 
                With FORMIterate
                    ' Don't put in cancel conditions or error exits in middle of sizing - put in top or bottom of loop
                    .TXT_Opt_Iter.Text = ToSTR(TotalOptimizationCalls)
                    .TXT_Cost.Text = CStr(Optimization.GetObjectiveString(2))
                    ' During PenaltyPhase 0 of Method 4 the best objective is read with argument
                    ' 1, matching the continuous loop. Otherwise argument 2 is used.
                    If OptimizationData.Method = 4 And PenaltyPhase = 0 Then
                        .TXT_BestCost.Text = Optimization.GetBestObjective(1)
                    Else
                        .TXT_BestCost.Text = Optimization.GetBestObjective(2)
                    End If
                    Application.DoEvents()
                End With

            Loop Until OptimizationFlag <= 0

            ' This error is not NO_ERRORS, so post-processing takes the cancelled-or-error branch
            ' for this run.
            If ConstraintViolated(MaxViolation, False) Then  'save current design since it was best possible
                SolverError = SolverErrorEnum.DISCRETE_INFEASIBLE_ERROR
            End If

        End If

'=============================================================================================================
'            END DISCRETE SIZING ALGORITHMS
'=============================================================================================================

RunSolverPostProcess:

        '=========================================================================================================
        ' RunSolver Postprocess
        '=========================================================================================================

        If GeneralDebugFlag = gendebugEnum.gendebugModelRun Then
            WriteDebugLineToFile("RunSolver: Finishing up", 0, "", 1, 0, False)
        End If

        ' Sizing runs at level 4 or above write their only output here, from the transferred
        ' optimized design. A cancelled or failed run deletes the file and resets the model.
        If IsAutomatedSizingUsedAny() Then
            If CInt(CostOrSizingLevel()) > 0 Then
                ' Calculate the final cost for discrete sizing results
                CalcFinalCosts()
            End If
            SendFinalMessages()
            If OptimizationData.OptimizeLevel >= 4 And FORMIterate.Cancelled = False And SolverError = SolverErrorEnum.NO_ERRORS Then
                TransferContinuousDataToPipes() 'Put final optimized diam, linear costs and linear costs into their proper place
                For J As Integer = 1 To MaxPipeIndex  'If the code ever cycled, these flags are garbage. Need to reset for GOP output file 
                    PipeObj(J).UpdateOptimizedParams()
                Next J
                TransOutFile.WriteCurrentOutput()
                TransOutFile.WriteCostReportData() 'Writes out cost report if price info is available for components
                FindMaxMinDia()
                TransOutFile.CloseFile(False)
            ElseIf FORMIterate.Cancelled = False And SolverError = SolverErrorEnum.NO_ERRORS Then
                CalcFinalDH()
                TransOutFile.WriteCurrentOutput()
                TransOutFile.WriteCostReportData() 'Writes out cost report if price info is available for components
                TransOutFile.CloseFile(False)
            Else    'If cancelled or error, close files and reset done variables
                TransOutFile.CloseAndDeleteFile()
                ResetModelToOnCancel()
            End If
        Else
            ' Without sizing, the results were already written during the solve loop; only the
            ' cost report is added before closing.
            If Not FORMIterate.Cancelled And SolverError = SolverErrorEnum.NO_ERRORS Then
                If TransientFlag = True And CostSettings.CostLevel > 0 Then
                    CalcFinalCosts()
                End If
                TransOutFile.WriteCostReportData()
                TransOutFile.CloseFile(False)
            Else
                TransOutFile.CloseAndDeleteFile()
                ResetModelToOnCancel()
            End If
            SendFinalMessages()
        End If

        ' Results become the next initial guess only after a successful, uncancelled run, and
        ' never for level 4 or 5 sizing.
        If SolverError = SolverErrorEnum.NO_ERRORS And OutputData.AutoTransfer = 1 And Not FORMIterate.Cancelled AndAlso OptimizationData.OptimizeLevel < 4 Then
            SaveResultsAsInitialGuess(False)
        End If

        ' A finished run's results are kept in the current scenario and shown from there.
        If SolverError = SolverErrorEnum.NO_ERRORS And Not FORMIterate.Cancelled Then
            ScenarioMgr.ActiveScenario.ArchiveData(False)
            DisplayArchiveData()
        End If

        '------------------------------------------
        CurrentOptimizationStatus = 0
        With FORMIterate.BTN_ViewOutput
            If .Enabled And .Visible Then .Focus()
        End With

        ' The form timer starts after any run that was not cancelled: value 5 interactively when
        ' output goes to a printer or file, value 1 in batch mode.
        If SolverError <> SolverErrorEnum.CANCEL_SOLVER Then
            If BatchMode = False Then
                If OutputData.OutputToPrinter = 1 Or OutputData.OutputToFile = 1 Then
                    FORMIterate.UseTimer = True
                    FORMIterate.StartTimer(5)
                End If
            Else
                FORMIterate.UseTimer = True
                FORMIterate.StartTimer(1)
            End If
        End If

        ' The optimization file is open only for goal seek or sizing runs, so only those close it.
        If GSCFlag = True Then
            CloseOptFile()
        ElseIf IsAutomatedSizingUsedAny() = True Then
            CloseOptFile()
        End If
        Exit Sub

ErrorHandler:

        If GeneralDebugFlag = gendebugEnum.gendebugModelRun Then
            WriteDebugLineToFile("RunSolver: Error occurred, cleaning up", 0, "", 1, 0, False)
        End If

        ' Only the first pass may retry. numErrorTraps goes up by one each time execution reaches
        ' the RunSolverNewRun label, so a second FAILED_TO_COMPUTE_ERROR falls through to the
        ' normal error path. The jump back happens before the output file is closed below.
        If SolverError = SolverErrorEnum.FAILED_TO_COMPUTE_ERROR And numErrorTraps <= 1 Then
            Err.Clear()
            FORMMDI.MNU_ViewExtended(False) 'Go to next valve configuration - which sets fail ID to zero
            GoTo RunSolverNewRun  'try running solver again
        End If

        ' Reached only when no retry is made. The partial output file is deleted and the phase is
        ' reset, so a later resume cannot restart mid-optimization.
        TransOutFile.CloseAndDeleteFile()
        CurrentOptimizationStatus = 0

        Select Case SolverError
            ' Cancel and setup errors get no message here. The setup checks in this routine show
            ' their own message or dialog before raising these.
            Case SolverErrorEnum.CANCEL_SOLVER, SolverErrorEnum.GSC_SETUP_ERROR, SolverErrorEnum.OPTIMIZATION_SETUP_ERROR
            Case Else
                Exec_Time = CurrentRunTime(StartTime)
                ConditionMessage = "Error occurred while running Solver." + vbCrLf + GetErrorMessage(SolverError)
                ShowMessage(ConditionMessage, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
                If BatchMode = False Then
                    AddMessageToIterateForm("Error occurred running solver. " + GetErrorMessage(SolverError))
                    FORMIterate.Text = "Error"
                    FORMIterate.BTN_Pause.Enabled = False
                    Application.DoEvents()
                Else
                    FORMIterate.Close()
                End If
        End Select

        If GSCFlag = True Then
            CloseOptFile()
        ElseIf IsAutomatedSizingUsedAny() = True Then
            CloseOptFile()
        End If
        Exit Sub

ErrorHandlerWithoutOutputFile:

        If GeneralDebugFlag = gendebugEnum.gendebugModelRun Then
            WriteDebugLineToFile("RunSolver: Exiting", 0, "", 1, 0, False)
        End If

        CurrentOptimizationStatus = 0
        Err.Clear()

        ' The iterate form is closed and released here, so later code must not use it after this
        ' path.
        If FORMIterate Is Nothing Then
        Else
            FORMIterate.Close()
            FORMIterate = Nothing
        End If

        TransOutFile.CloseAndDeleteFile()

        If GSCFlag = True Then
            CloseOptFile()
        ElseIf IsAutomatedSizingUsedAny() = True Then
            CloseOptFile()
        End If
        Exit Sub

UseArchiveDataRun:

        ReadArchiveDataIntoSolver()
        Exit Sub

ErrorHandlerGraph:

        ' Graph errors are shown as information, with the iteration details, and returned through
        ' ErrorFlag. Execution then falls through to the end of the routine.
        ConditionMessage = "Error occurred while running Solver." + IterationInfo + vbCrLf + GetErrorMessage(SolverError)
        ShowMessage(ConditionMessage, MessageBoxButtons.OK, MessageBoxIcon.Information, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
        ErrorFlag = True

DoNotWriteToOutputFile:

    End Sub

#End Region

    ''' <summary>
    ''' Called once the flow groups are mapped and before sizing and the solve. No file says which
    ''' heads it makes equal, and no routine after it reads anything it could set, so it changes nothing.
    ''' </summary>
    Friend Sub AdjHeadsEqual()
    End Sub

End Module
