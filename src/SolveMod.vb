Option Compare Text
Option Explicit On

Imports System.Text


Partial Friend Module SolveMod

    Const LEFT_TO_RIGHT As Integer = 1
    Const RIGHT_TO_LEFT As Integer = 2
    Const NEITHER As Integer = 4 ' also used in Fluid Sources in Model

    Friend MatLibTest As New MatLibArrow8.MatLibA8 '0.01s  23000bytes 100s of events

    Private API674DataLines As New List(Of String)
    Private API674WarningLines As New List(Of String)

    Friend LocalIterationMode As Integer
    Friend AutoDetectLocal As Integer
    Friend Const AutoDetectMultiplier As Double = 100
    Friend Const AutoDetectCount As Integer = 20
    Friend Const ITER_STORE_CONTINUE As Integer = 2
    Friend NumLocalIterationStored As Integer
    Friend LocalIterationMsg() As String
    Friend LocalIterationObj() As Integer
    Friend LocalIterationCode() As Integer
    Friend LocalIterationValue() As Single
    Friend LocalIterationTolerance() As Single

    Private LastDisplayTime As Single


    Private FlowAtEqnJct() As Single

    Private Pressure_Tol_Factor_Abs As Single
    Private Flow_Tol_Factor_Abs As Single
    Friend Enthalpy_Tol_Factor_Abs As Single

    Private AbsFlowTolerance As Single
    Private RelFlowTolerance As Single
    Private AbsPressureTolerance As Single
    Private RelPressureTolerance As Single
    Friend AbsTemperatureEnthalpyTolerance As Single
    Friend RelTemperatureEnthalpyTolerance As Single
    Friend AbsConcentrationTolerance As Single
    Friend RelConcentrationTolerance As Single

    Friend P_Exit() As Single
    Private SpecialJctsInModel As Boolean

    Friend Temperature_InFlowPipe() As Double
    Friend Concentration_BranchInFlow(,) As Double
    Friend OldConcentration() As Double

    Private C_System(,) As Double

    Friend Mw_Prop() As Single
    Friend Rg_Prop() As Single
    Friend Tc_Prop() As Single
    Friend Pc_Prop() As Single
    Friend HRef_Prop() As Single
    Friend TRef_Prop() As Single
    Friend Temp_Prop() As Integer

    Private RefTemp() As Single
    Private RefEnthalpy() As Single

    Private MaxTemperatureLimit As Double
    Private MinTemperatureLimit As Double

    Friend MaxPressureLimit As Double
    Friend MinPressureLimit As Double

    Friend IgnoreTPLimits As Boolean

    Friend JctFluidSource() As Boolean

    Friend History() As HistoryInfo


    ' Used in the CheckErrorTraps function to determine which type of 
    ' check is being made at whatever location it is being called from.
    ' Used in the iteration history

    Friend SolverError As SolverErrorEnum

    ' Used only for General Error Handling and Debugging
    ' ( Assures Calculated results are physically "reasonable" )

    Private maxIter As Integer
    'Number of equations to solve
    Private NEQNS As Short

    'Acceleration of gravity in m/sec^2
    Friend G As Single
    Private UserRelax As Integer
    Private FlowRelax As Single
    Private PressureRelax As Single

    Private diameter() As Double
    Friend DT_In() As Single
    Friend DT_Out() As Single
    Friend DP_In() As Single
    Friend DP_Out() As Single
    Friend DH_In() As Single
    Friend DH_Out() As Single
    Friend JctConstant(,) As Single
    Private JctNumOfEqn() As Integer
    Friend KLJ_UpJctFlowPositive() As Single
    Friend KLJ_UpJctFlowNegative() As Single
    Friend KLJ_DownJctFlowPositive() As Single
    Friend KLJ_DownJctFlowNegative() As Single
    Friend StartDateAndTime As String
    Private VersionRunForArchive As String
    Friend HistoryNumber As Integer
    Friend ProtectCheckTime As Single
    Private Exec_Time As Single
    Private TotalOptimizationCalls As Integer

    Friend TotalPIterations As Integer
    Friend TotalTHIterations As Integer
    Friend TotalCIterations As Integer
    Friend TotalFlowIterations As Integer

    Friend MaxPipeResultsSegments As Long

    Friend ActualPipeResultsSegments() As Long

    Friend InternalPipeResults(,) As PipeResultsType
    Friend InternalPipeResults_Resound(,) As PipeResultsType

    Friend SegmentLength As Single

    'JctType = 1 - boundary jcts
    'JctType = 2 - ALL jcts 
    'PipeType = 1 - rvalves only?
    'PipeType = 2 - all pipes.

    'Special Jct Handling

    Private NumSpecialValveChange As Integer
    Private SpecialValveChange() As String

    Friend JctIndexFromRow() As Integer
    Friend PipeIndexFromRow() As Integer
    Friend PipeTagArray() As Integer
    Friend JctTagArray() As Integer

    'Variables to ID Topping Jcts
    Private JctAlreadyChecked() As Integer
    Private NumToppingJcts As Integer
    Private ToppingJctIndex() As Integer
    Private SetToppingJctIndex() As Integer
    Private SetToppingPres() As Double

    Private SolverCancelFlag As Boolean

    Friend ErrorTrap As Boolean

    Friend CurrentOptimizationStatus As Integer
    Friend Const JCON = 25036.849038259825
    Friend Const RCON = 5.40395279239963
    Friend Const CV_TO_CdA As Double = 0.00018279880617578758

    Friend ActualMethodSelected As Integer 'used for indexing into CHEMPAK data for the actual fluid method selected

    Friend Const CP_PRESSURE_UNITS = "Pascals"
    Friend Const CP_TEMPERATURE_UNITS = "deg. K"
    Friend Const CP_DENSITY_UNITS = "kg/m3"
    Friend Const CP_ENTHALPY_UNITS = "kJ/kg"
    Friend Const CP_ENTROPY_UNITS = "kJ/kg-K"
    Friend Const CP_SPECHEAT_P_UNITS = "kJ/kg-K"
    Friend Const CP_VISCOSITY_UNITS = "kg/sec-m"
    Friend Const CP_CONDUCTIVITY_UNITS = "W/m-K"

    Friend CP_HighTemp As Single    'New limits for clear fluid Upper Bounds
    Friend CP_LowTemp As Single     'New limits for clear fluid Upper Bounds
    Friend CP_HighPressure As Single    'New limits for clear fluid Upper Bounds
    Friend CP_LowPressure As Single     'New limits for clear fluid Upper Bounds

    Friend UpdateChempakEveryCall As Boolean

    Friend CP_ErrorValue As Single  'Should agree to value in CHEMPAK. Error traped -99999.00

    Friend NumberOfPureFluids As Integer ' number of pure fluids in the fluid, assigns IR value
    Friend PureFluidNameAlias() As String
    Friend PureFluidNames() As String ' nl,02, 02, etc 
    Friend PureFluidIR() As Long '0, 2, 3, etc IR value associated with each of ten fluids allowed
    'IR(0) is gasoline, always 0
    'IR(1) is always kept as Nitrogen, 2, C(0) = 1 assures it does not play a role.
    'remember IRIndex(1) = pORNot_Assigned and C(0) = 0
    Friend MassFractionHolder() As Single
    Friend MoleFractionHolder() As Single
    Friend Const MASS_TO_MOLE = 1
    Friend Const MOLE_TO_MASS = 2

    Friend SpecialBalanceConcentration() As Boolean

    'Used to determine which way Flow Balance Concentrations are calculated.
    Friend Const UPSTREAM = 1
    Friend Const DOWNSTREAM = 2
    Friend Const BOTH = 3

    Friend ConductivityObj As CMatInsThermalProps

    'recording the number of times encountering an error trap during optimzation so the warning on the input screen will not be displayed on the output
    Friend numErrorTraps As Integer

    'Keep track of the lowest relative change in flows so that when the solution fails to converge, the output shows the lowest solution found
    Private LowestRelFlowChange As Single
    Private LowestAbsFlowChange As Single

    Private NumIterationsSinceFlowChangeLowered As Integer

    Friend GAFailed As Boolean ' the final solution during optimization is not feasible
    Friend SolverFailed As Integer 'Solver continued with extrapolated value due to local minimum in transient optimization

    Friend UserStopGA As Boolean 'flag to determine if user has interrupted optimization

    'This is used to get the index back into the legs data
    Friend NumSolverLegObjs As Integer
    Friend SolverLegObj() As CLegObject ' LegObjects used by the solver for transient
    Private NumLegsBeingChecked As Integer
    Private LegsBeingChecked() As Integer 'array of local indexes of legs currently being checked
    Private LegCheckedStartJctIndex() As Integer

    Private NumSolverLoopObjs As Integer
    Private SolverLoopObj() As CLoopObj

    Private BatchFlagPrintOutput As Boolean
    Private BatchFlagSaveOutputFile As Boolean
    Private BatchFlagExportOutput As Boolean
    Private BatchFlagSavePDFFile As Boolean
    Friend BatchFlagConvertFiles As Boolean

    Private EventsExist As Boolean 'Determine if Model has any Event's

    Friend AllPipesIsothermal As Boolean ' added 06/12/2015 for PH1 pipe property rvalue warning

    'used to determine a reasonable Minimum for the valve's vena contracta
    Friend FlowRateMinAllowed As Double  'Must be in user's units

    ' Counters and Dimensioned Arrays for Events ID

    Friend NumEventMessagesAllJcts As Integer
    Friend EventMessagesByTime() As String
    Friend EventJctNumberByTime() As Integer
    Friend EventMessagesActualTime() As Single


    Private TransientStartTimeSeconds As Single
    Private TransientStopTimeSeconds As Single
    Private AllowExtrapolation As Boolean

    'for Models without Events .
    'However DeltaTime not assigned or Calculated for Models with events
    Private DeltaTime As Single
    Private StartTimeStep As Integer

    Friend TransientSolverError As SolverErrorEnum
    'threads (which are in SolveTransientInFile) needs to know if there was
    'an error.  SolverError is already used and I didn't want to check for ClearSolver in thread

    'Used to Keep track of # Iterations Solver has taken for Transients Output
    Private NumTransientIterations As Integer

    Friend BatchErrorArrayString As String
    Friend BatchErrorArray() As String
    Friend NumBatchErrorArray As Integer

    Private NumFiniteTanks As Integer

    'MultiScenario Output Variables
    'or to be used for MultiScenario and MSOptimization
    Friend MSOutputExists As Boolean            'flag to indicate that at least one MS or MSOptimization scenario has been run 
    Private MSPipeOutput As CMSOutput
    Private MSJctOutput As CMSOutput
    Private MSPumpSumOutput As CMSOutput
    Private MSValveSumOutput As CMSOutput
    Private MSHexSumOutput As CMSOutput
    Private MSTankSumOutput As CMSOutput
    Friend MSOptPipeOutput As CMSOutput
    Private MSSlurryOutput As CMSOutput
    Private MSOutputNumScenarios As Integer
    Private MSOutputScenarioIndex() As Integer 'index into Arrow scenario array for this output scenario
    Private MSOutputScenarioColor() As System.Drawing.Color   'Color associated with this scenario (used for Excel )
    Private MSOutputTransFileIndex() As Integer
    Private MSOutputTransFile() As CTransientOutput       ' (Optl) used when RT2MS used 

    Friend OutputDataFromArchive As Boolean

    Private NonConvergedFlowSolutionFound As Boolean  'Solution didn't come close either
    Private NumTriesToFindNonConvergedFlowSolution As Integer
    Private FlowRelaxLoweredVal As Single
    Private FlowTolLoweredVal As Single

    Friend ReadOnly Property GetMSValveSumOutput() As CMSOutput
        Get
            ' Returns Nothing after ClearMSOutputParams, so callers must check before use.
            GetMSValveSumOutput = MSValveSumOutput
        End Get
    End Property


    ''' <summary>
    ''' Builds one archive record into the supplied builder. DataType 1 holds run statistics, 2
    ''' the special valve changes and 3 the optimization results. Any other value leaves the
    ''' builder empty.
    ''' </summary>
    Friend Sub ArchiveGeneralInfo(ByRef DataType As Integer, ByVal LocalStringBuilder As System.Text.StringBuilder)

        Dim k As Integer

        ' Emptied first so the builder holds only this record, whatever was left in it before.
        LocalStringBuilder.Clear()

        Select Case DataType

            Case 1

                ' Fields are comma-separated in a fixed order. Adding, removing or moving one
                ' changes the layout of every record written.
                LocalStringBuilder.Append(StartDateAndTime)

                LocalStringBuilder.Append("," & CDecimalWrite(ToSTR(Exec_Time)))

                LocalStringBuilder.Append("," & ToSTR(FORMOutput.WarningLevel))
                LocalStringBuilder.Append("," & ToSTR(TotalPIterations))
                LocalStringBuilder.Append("," & ToSTR(TotalTHIterations))
                LocalStringBuilder.Append("," & ToSTR(TotalFlowIterations))
                LocalStringBuilder.Append("," & ToSTR(TotalCIterations))
                LocalStringBuilder.Append("," & ToSTR(TotalOptimizationCalls))
                LocalStringBuilder.Append("," & CDecimalWrite(ToSTR(FlowRelaxLoweredVal)))
                LocalStringBuilder.Append("," & CDecimalWrite(ToSTR(FlowTolLoweredVal)))
                LocalStringBuilder.Append("," & RemoveFluidComma(VersionRunForArchive, "", True))


            Case 2

                LocalStringBuilder.Append(ToSTR(NumSpecialValveChange))

                ' Entries are read from index 1, so the array needs NumSpecialValveChange + 1
                ' slots. A count of zero writes only "0".
                For k = 1 To NumSpecialValveChange

                    ' Each entry is written as its length followed by its text, so a reader
                    ' can take the text whole even when it contains commas. Example: entries
                    ' "AB" and "C,D" give "2,2,AB,3,C,D".
                    LocalStringBuilder.Append("," & CStr(SpecialValveChange(k).Length))
                    LocalStringBuilder.Append("," & SpecialValveChange(k))

                Next

            Case 3

                ' Without optimization the record stays empty rather than holding zero-filled
                ' fields.
                If Optimization.OptimizationData.OptimizeLevel > 0 Then

                    LocalStringBuilder.Append(ToSTR(Optimization.GetNumDesignVariables()))
                    LocalStringBuilder.Append("," & ToSTR(Optimization.GetNumConstraints()))

                    'DefaultUnits
                    If Not UnitsExist(Optimization.CostSettings.UserCostUnits) Then
                        'Update the Default Units  
                        Optimization.SetOutputCostUnits(-1, 0)
                    End If
                    LocalStringBuilder.Append("," & CDecimalWrite(ToSTR(Optimization.GetObjectiveValue(1, False))))

                    LocalStringBuilder.Append("," & CDecimalWrite(ToSTR(Optimization.OptimizationData.ObjScaleFactor)))

                    LocalStringBuilder.Append("," & CBooleanWrite(Optimization.InitialObjectiveFeasible))
                    LocalStringBuilder.Append("," & CDecimalWrite(ToSTR(Optimization.InitialObjectiveValue)))

                End If

        End Select

    End Sub


    ''' <summary>
    ''' Returns -1 when the run must stop and 0 to carry on. SolverCancelFlag is checked before
    ''' the window so a cancel still works when no iteration window exists. The call blocks for
    ''' as long as the window stays paused.
    ''' </summary>
    Friend Function CancelSolver() As Integer

        CancelSolver = 0

        If SolverCancelFlag Then
            SolverError = SolverErrorEnum.CANCEL_SOLVER ' Setting this value has no effect to the Solver Loop AFAICT
            Return -1
        End If

        ' With no iteration window there is nothing to pause or cancel from, so the run
        ' carries on with 0.
        If FORMIterate Is Nothing Then
            Exit Function
        End If

        If FORMIterate.Cancelled Then
            SolverError = SolverErrorEnum.CANCEL_SOLVER
            Return -1
        End If

        ' paused
        If FORMIterate.Paused Then

            Dim OldClockSetting As Single
            ' Elapsed run time is read before waiting because the wall clock keeps running
            ' during the pause.
            OldClockSetting = COMMON.CurrentRunTime(StartTime)

            ' Busy-waits while the window is paused. DoEvents lets the window handle its own
            ' clicks; without it Paused could never clear and the solver would hang here. Only
            ' SolverCancelFlag ends the wait early, because FORMIterate.Cancelled is not
            ' tested inside the loop.
            While FORMIterate.Paused And Not SolverCancelFlag
                System.Windows.Forms.Application.DoEvents()
            End While

            If SolverCancelFlag Then
                SolverError = SolverErrorEnum.CANCEL_SOLVER ' Setting this value has no effect to the Solver Loop AFAICT
                Return -1
            Else
                ' StartTime is shifted so that Timer minus StartTime again equals the run time
                ' captured before the pause, which leaves the paused span out of the clock.
                ' Example: 12 s had elapsed at pause and Timer reads 500 on resume, so
                ' StartTime becomes 488.
                StartTime = CSng(DateAndTime.Timer - OldClockSetting)
            End If

        End If
    End Function

    Friend Sub dbgPrintDFandFVector(ByRef DF(,) As Double, ByRef FVctr() As Double, Optional ByVal SendToGenDebugFile As Boolean = False)

        'debugging function to print the iteration matrix
        Dim sChar As String
        Dim i, j As Integer

        ' The clipboard is cleared even when output goes to the debug file.
        ' My.Computer.Clipboard needs an STA thread, so calling this from a worker thread
        ' throws.
        My.Computer.Clipboard.Clear()
        Dim SChar2 As String = ""
        ' DF and FVctr are 1-based and must cover NEQNS rows and columns. Each SChar2 row is a
        ' DF row separated by tabs, with the FVctr entry as the last column, so the text
        ' pastes into a spreadsheet as a grid.
        For j = 1 To NEQNS
            sChar = ""
            For i = 1 To NEQNS
                sChar = sChar & Format(DF(j, i), "0.00000e+000") & "  "
                ' Tabs go only between columns, so each row has NEQNS + 1 fields and no
                ' leading tab.
                If i > 1 Then SChar2 = SChar2 & vbTab
                SChar2 = SChar2 & ToSTR(DF(j, i))
            Next i
            sChar = sChar & " | " & Format(FVctr(j), "0.00000e+000")

            SChar2 = SChar2 & vbTab & ToSTR(FVctr(j)) & vbCrLf

        Next j


        If SendToGenDebugFile Then
            WriteDebugLineToFile(SChar2, 0, "", 1, 0, False)
        Else
            My.Computer.Clipboard.SetText(SChar2)
        End If

    End Sub

    Friend Function GetNumLegsInSolver() As Integer
        GetNumLegsInSolver = NumSolverLegObjs
    End Function

    Private Sub dbgPrintMatrixDiagZeros(ByRef DF(,) As Double)
        If EXE_Mode Then Exit Sub
        Dim j, i As Integer

        For j = 1 To NEQNS
            If NearRealNumbers(DF(j, j), 0, 0.99999) Then
                i = JctNumOfEqn(j)
            End If
        Next j
    End Sub

    Friend Sub ClearMSOutputParams()

        ' CloseMSOutputFiles is called while the output objects are still set. Keep it ahead
        ' of the resets below.
        CloseMSOutputFiles()


        ' Only the scenario count and the output objects are reset here. MSOutputExists and
        ' the per-scenario arrays keep their values.
        MSOutputNumScenarios = 0
        MSPipeOutput = Nothing
        MSJctOutput = Nothing
        MSPumpSumOutput = Nothing
        MSValveSumOutput = Nothing
        MSHexSumOutput = Nothing
        MSOptPipeOutput = Nothing
        MSTankSumOutput = Nothing
        MSTankSumOutput = Nothing
        MSSlurryOutput = Nothing


    End Sub


End Module
