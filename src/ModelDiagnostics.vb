' Runs a fixed set of model checks on a background worker and shows the results as a colour-coded
' tree. When the form is shown, a BackgroundWorker calls RunTests, which evaluates each DIAG_
' function and passes its outcome to Run_Diagnostic; that filters by app number and cancellation
' and records a DiagnosticInfo row under a main source key in DiagnosticGridList. The worker then
' builds the tree's columns and appends nodes through Me.Invoke, and the completed handler ends
' tree initialisation and sizes the columns. The transient output file is opened on demand for
' output-based checks and closed at the end only if this form opened it. Closing mid-run cancels
' the worker and defers the close until it finishes, and Option Compare Text makes every string
' equality here, such as the tests against "None" and the impact texts, ignore case.
Option Compare Text

Imports System.ComponentModel
Imports DevExpress.Utils
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Columns
Imports DevExpress.XtraTreeList.Nodes
Imports DevExpress.XtraTreeList.ViewInfo

Partial Public Class ModelDiagnostics

    ''' <summary>
    ''' Top-level groups of the result tree and the keys of DiagnosticGridList. The explicit values
    ''' 7 to 13 continue the implicit numbering (Junctions is 6), so the sequence has no gaps.
    ''' RunTests records results under only seven of these keys, and only those seven get their own
    ''' caption in GetMainSourceTextFromEnum; the rest would display as Miscellaneous.
    ''' </summary>
    Friend Enum MainSourceNodesEnum                                         'Updated 3/7/16
        SolutionControl
        SystemProperties
        TransientControl
        SectionPipes
        UserOptionsGeneral
        Pipes
        Junctions
        LinkSegments = 7
        LinkViewInfo = 8
        NodeSegments = 9
        NodeViewInfo = 10
        ShapeFileInfo = 11
        ShapeFile_DEM_Info = 12
        Zones = 13
    End Enum

    ''' <summary>
    ''' Severity attached to each result, declared from NA, None and Unknown through Low to Severe.
    ''' GetImpactTextFromEnum turns it into the text stored in the tree, and
    ''' TREE_Diagnostics_NodeCellStyle compares that text to choose a row colour, so a change to a
    ''' member's text changes the colouring as well.
    ''' </summary>
    Friend Enum ImpactEnum
        NA
        None
        Unknown
        Low
        Medium
        High
        Severe
    End Enum

    ''' <summary>
    ''' Second-level label shown in the Data Source column of each result row. Every member
    ''' currently has a caption in GetDiagnosticSourceTextFromEnum, and a new member needs one there
    ''' too.
    ''' </summary>
    Friend Enum DiagnosticSourceEnum
        ViscosityModel
        SystemData
        FluidData
        Tolerance
        TransientSolverControl
        Advanced
        NFPAConfiguration
        SteadyOutput
        Pipemodel
        FittingsLosses
        PipesOptional
        AssignedPressure
        AssignedFlow
        TeeWye
        ControlValve
        CheckValve
        VolumeBalance
        Weir
        AnyResistanceCurve
        TransientOutput
        Pump
        VacuumBreaker
        General
    End Enum

    ''' <summary>
    ''' Results grouped by main source key. Filled by Run_Diagnostic on the worker thread, then
    ''' enumerated by LoadDataIntoTreeView, which also asks it for the highest impact of each group
    ''' to label the group row and decide whether to expand it.
    ''' </summary>
    Friend DiagnosticGridList As New SourceList

    ''' <summary>
    ''' Created in the Shown handler and Nothing before that, which is why FormClosing tests for
    ''' Nothing before reading IsBusy. Cancellation is cooperative only: RunTests, Run_Diagnostic
    ''' and LoadDataIntoTreeView poll CancellationPending and stop at their next check.
    ''' </summary>
    Private WithEvents RunTestsBackgroundWorker As BackgroundWorker
    ''' <summary>
    ''' True once OpenTransFile has opened the transient output file itself. CloseTransFile reads it
    ''' so that a file which was already open before the diagnostics ran is left open.
    ''' </summary>
    Private Property OutFileWasClosed As Boolean = False

    ''' <summary>
    ''' Set when the user closes the form while the worker is busy, so the form closes once the
    ''' worker has completed.
    ''' </summary>
    Private CloseAfterWorker As Boolean = False

    ''' <summary>
    ''' The diagnostics only run when the model is fully defined. Otherwise the form tells the
    ''' user and closes.
    ''' </summary>
    Private Sub ModelDiagnostics_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Visible = False

        Dim ModelDefined As Boolean = False
        ' The return value of CheckAllDefined alone chooses the branch: fonts, styles and the
        ' control box are applied only for a defined model; otherwise the user gets the message
        ' and the form closes.
        If WORKMOD.CheckAllDefined(ModelDefined) Then
            SetFonts(Me)
            SetFormStyles(Me, CommonControls.FormStyle.Other)
            AddOrRemoveControlBox(Me, True)
        Else
            ShowMessage("The model must be defined before running Model Diagnostics.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Starting the worker here, after Load has finished, means the progress panel is on screen
    ''' while the tests run.
    ''' </summary>
    Private Sub ModelDiagnostics_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        RunTestsBackgroundWorker = New BackgroundWorker
        ' Must be set before FormClosing can call CancelAsync; a BackgroundWorker without
        ' cancellation support throws from CancelAsync.
        RunTestsBackgroundWorker.WorkerSupportsCancellation = True
        ProgressPanel1.Show()
        RunTestsBackgroundWorker.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' Runs on a thread-pool thread. The order matters: RunTests has to fill DiagnosticGridList
    ''' first, SetUpTreeView then adds the columns and calls BeginInit on the UI thread, and
    ''' LoadDataIntoTreeView marshals every node append itself. The matching EndInit happens later
    ''' in RunWorkerCompleted.
    ''' </summary>
    Private Sub RunTestsBackgroundWorker_RunWorkerAsync() Handles RunTestsBackgroundWorker.DoWork
        RunTests()
        ' On the worker thread InvokeRequired is True, so the progress text and column setup are
        ' pushed to the UI thread and Invoke waits for them before the data load starts.
        If Me.InvokeRequired Then
            Me.Invoke(Sub() ProgressPanel1.Description = "Loading Test Data...")
            Me.Invoke(Sub() SetUpTreeView())
        Else
            ProgressPanel1.Description = "Loading Test Results..."
            SetUpTreeView()
        End If
        LoadDataIntoTreeView()
    End Sub

    ''' <summary>
    ''' Raised on the UI thread after DoWork returns, including after a cancelled run.
    ''' </summary>
    Private Sub RunTestsBackgroundWorkder_RunWorkerCompleted() Handles RunTestsBackgroundWorker.RunWorkerCompleted
        ' Ends the BeginInit started in SetUpTreeView, so it must run whether or not the load
        ' completed.
        FormatTreeView()
        ProgressPanel1.Hide()
        ' FormClosing set this flag and cancelled its close; by the time this event is raised the
        ' worker is no longer busy, so this Close passes through FormClosing.
        If CloseAfterWorker Then Me.Close()
    End Sub

    ''' <summary>
    ''' Opens the transient output file only when output exists and the file isn't open yet, then
    ''' reports whether it is open. Output checks call it once per pipe, so after the first
    ''' successful open later calls just return True. With no output it returns False, which
    ''' Run_Diagnostic turns into an Unknown result for tests that require output.
    ''' </summary>
    Private Function OpenTransFile() As Boolean
        If OutputData.IsThereOutput <> 0 AndAlso TransOutFile.FileIsOpen = False Then
            TransOutFile.OpenFile(False, -1, False)
            OutFileWasClosed = True
        End If
        OpenTransFile = TransOutFile.FileIsOpen
    End Function
    ''' <summary>
    ''' Called once, at the end of RunTests. Closes the file only when this form opened it; a file
    ''' that was open beforehand stays open.
    ''' </summary>
    Private Sub CloseTransFile()
        If TransOutFile.FileIsOpen AndAlso OutFileWasClosed Then
            TransOutFile.CloseFile(False)
        End If
    End Sub

    ''' <summary>
    ''' Records one test outcome. The test has already run by the time this is entered, because
    ''' callers pass the DIAG_ function's return value, so the cancellation check and the app-number
    ''' list only decide whether a row is added. A row whose app number is not in ValidAppNums is
    ''' simply not recorded, and nothing is recorded once cancellation is pending.
    ''' </summary>
    Private Sub Run_Diagnostic(ByVal ValidAppNums() As Integer, ByRef DiagnosticTestResult As Boolean, ByVal MainNode As MainSourceNodesEnum, ByVal SecondNode As DiagnosticSourceEnum,
                               ByVal DiagnosticName As String, ByVal DiagnosticDetails As String, ByVal DiagnosticImpact As ImpactEnum,
                               ByVal OutputRequired As Boolean, Optional ByVal ObjNameNumber As String = "")

        Dim ResultIsPositive As Boolean
        Dim DetailsFromTest As String
        Dim ImpactFromTest As ImpactEnum
        Dim ObjectNameAndNumber As String

        'Skip the test if the worker was cancelled or the diagnostic is not applicable to the current app
        If RunTestsBackgroundWorker.CancellationPending Then

        ElseIf ValidAppNums.Contains(GetAppNumber("")) Then

            'Initialize defaults for test results
            ResetTestResults(ResultIsPositive, ImpactFromTest, DetailsFromTest, ObjectNameAndNumber)

            'Apply test results if warranted
            If DiagnosticTestResult Then
                ' A positive result takes the caller's impact, details and object name; a negative
                ' one keeps the defaults from ResetTestResults, so it appears with impact None,
                ' empty details and no object label.
                ResultIsPositive = DiagnosticTestResult
                ImpactFromTest = DiagnosticImpact
                DetailsFromTest = DiagnosticDetails
                ObjectNameAndNumber = ObjNameNumber
            End If
            ' And does not short-circuit, so OpenTransFile runs for every recorded test and opens
            ' the output file, when output exists, even for tests that don't need it. When output
            ' is required but no file can be opened, the impact becomes Unknown and the details
            ' say there is nothing to test, whatever the test returned.
            If OutputRequired And (OpenTransFile() = False) Then
                ImpactFromTest = ImpactEnum.Unknown
                DetailsFromTest = "No output to test."
            End If

            'Record the resulting object in the Diagnostic list
            DiagnosticGridList.Add(MainNode, New DiagnosticInfo(SecondNode, DiagnosticName, ResultIsPositive, ImpactFromTest, DetailsFromTest, ObjectNameAndNumber))

        End If

    End Sub

    ''' <summary>
    ''' Evaluates every check in a fixed order: global sectioning, solution-control,
    ''' system-property, transient-control and user-option checks, then every junction and then
    ''' every pipe. Results are added to DiagnosticGridList in that order, which is the order rows
    ''' appear under each group in the tree. The junction and pipe loops stop early when
    ''' cancellation is requested, but CloseTransFile still runs afterwards.
    ''' </summary>
    Private Sub RunTests()

        'Pre-load COMPDATA variables for initial discrepancy assignment
        Dim SolutionDataDefaults As SolutionInfo
        ' Defaults are loaded into local copies so the "modified" checks can compare the current
        ' SolutionData, SystemData and TransientControl against them field by field.
        LoadSolutionCtrlPrefDefaults(SolutionDataDefaults)
        Dim SystemDataDefaults As SystemProperties
        Dim TransientControlDefaults As TransientControlStyle
        LoadTransientControlDefaults(TransientControlDefaults)
        LoadSysDataDefaults(SystemDataDefaults)

        ' Shared label for the object being tested. Each loop refreshes it before its
        ' Run_Diagnostic calls, so a row never carries a previous object's name; the global checks
        ' don't pass it and record an empty name.
        Dim jctNameAndNumber As String
        'Sectioning related
        'DIAG_Gen_SectioningExcessiveInControl
        Run_Diagnostic(New Integer() {9}, DIAG_Gen_SectioningExcessiveInControl, MainSourceNodesEnum.SectionPipes, DiagnosticSourceEnum.General, "Excessive number of sections in control pipe?", "There are more than 5 sections in the controlling pipe.", ImpactEnum.Medium, False)
        'DIAG_Gen_SectioningLargeVariance
        Run_Diagnostic(New Integer() {9}, DIAG_Gen_SectioningLargeVariance, MainSourceNodesEnum.SectionPipes, DiagnosticSourceEnum.General, "Large maximum sectioning variance?", "The selected sectioning causes a maximum wavespeed variance greater than 10%", ImpactEnum.High, False)

        'SolutionControl, Advanced
        'DIAG_Gen_AdvancedParametersModified
        Run_Diagnostic(New Integer() {1, 6}, DIAG_Gen_AdvancedParametersModified(SolutionDataDefaults), MainSourceNodesEnum.SolutionControl, DiagnosticSourceEnum.Advanced, "Advanced Parameters Modified?", "Any Advanced Parameter has been modified from the default.", ImpactEnum.Severe, False)
        'DIAG_Gen_HeatTransferSectioningModified
        Run_Diagnostic(New Integer() {1, 6}, DIAG_Gen_HeatTransferSectioningModified(SolutionDataDefaults), MainSourceNodesEnum.SolutionControl, DiagnosticSourceEnum.Advanced, "Heat Transfer Sectioning modified?", "Heat exchanger or pipe thermal sectioning has been modified from the default.", ImpactEnum.Medium, False)

        'SolutionControl, General
        'DIAG_Gen_IterationLimitsModified
        Run_Diagnostic(New Integer() {1, 6, 9, 20}, DIAG_Gen_IterationLimitsModified(SolutionDataDefaults), MainSourceNodesEnum.SolutionControl, DiagnosticSourceEnum.General, "Iteration Limits Modified?", "An Iteration Limit has been modified from its default.", ImpactEnum.Low, False)
        'DIAG_Gen_MatrixMethodNotGaussian
        Run_Diagnostic(New Integer() {1, 6, 9, 20}, DIAG_Gen_MatrixMethodNotGaussian, MainSourceNodesEnum.SolutionControl, DiagnosticSourceEnum.General, "Matrix Method Modified?", "The selected Matrix Method is anything other than Gaussian Elimination.", ImpactEnum.Low, False)
        'DIAG_Gen_PressureLimitsImposed
        Run_Diagnostic(New Integer() {6}, DIAG_Gen_PressureLimitsImposed, MainSourceNodesEnum.SolutionControl, DiagnosticSourceEnum.General, "Pressure Limits Imposed?", "A Pressure Limit has been entered.", ImpactEnum.High, False)
        'DIAG_Gen_RelaxationModified
        Run_Diagnostic(New Integer() {1, 6, 9, 20}, DIAG_Gen_RelaxationModified, MainSourceNodesEnum.SolutionControl, DiagnosticSourceEnum.General, "Relaxation Modified?", "Relaxation is not Automatic.", ImpactEnum.Low, False)
        'DIAG_Gen_TemperatureLimitsImposed
        Run_Diagnostic(New Integer() {1, 6, 9, 20}, DIAG_Gen_TemperatureLimitsImposed, MainSourceNodesEnum.SolutionControl, DiagnosticSourceEnum.General, "Temperature Limits Imposed?", "A Temperature Limit has been entered.", ImpactEnum.High, False)

        'SolutionControl, Tolerance
        'DIAG_Gen_ConcentrationTolerance
        Run_Diagnostic(New Integer() {6}, DIAG_Gen_ConcentrationTolerance(SolutionDataDefaults), MainSourceNodesEnum.SolutionControl, DiagnosticSourceEnum.Tolerance, "Concentration Tolerance Modified?", "The Concentration Tolerance is not Relative or the relative tolerance value has been modified from the default.", ImpactEnum.Medium, False)
        'DIAG_Gen_FlowTolerance
        Run_Diagnostic(New Integer() {1, 6, 9, 20}, DIAG_Gen_FlowTolerance(SolutionDataDefaults), MainSourceNodesEnum.SolutionControl, DiagnosticSourceEnum.Tolerance, "Flow Tolerance Modified?", "The Flow Tolerance is not Relative or the relative tolerance value has been modified from the default.", ImpactEnum.Medium, False)
        'DIAG_Gen_PressureTolerance
        Run_Diagnostic(New Integer() {1, 6, 9, 20}, DIAG_Gen_PressureTolerance(SolutionDataDefaults), MainSourceNodesEnum.SolutionControl, DiagnosticSourceEnum.Tolerance, "Pressure Tolerance Modified?", "The Pressure Tolerance is not Relative or the relative tolerance value has been modified from the default.", ImpactEnum.Medium, False)
        'DIAG_Gen_RelaxationToleranceSameOrder
        Run_Diagnostic(New Integer() {1, 6, 9, 20}, DIAG_Gen_RelaxationToleranceSameOrder, MainSourceNodesEnum.SolutionControl, DiagnosticSourceEnum.Tolerance, "Relaxation on order of Tolerance?", "Pressure or Flow Relative Tolerance is within one order of magnitude of its associated relaxation.", ImpactEnum.Severe, False)
        'DIAG_Gen_TemperatureTolerance
        Run_Diagnostic(New Integer() {1, 6}, DIAG_Gen_TemperatureTolerance(SolutionDataDefaults), MainSourceNodesEnum.SolutionControl, DiagnosticSourceEnum.Tolerance, "Temperature/Enthalpy Tolerance Modified?", "The Temperature/Enthalpy Tolerance is not Relative or the relative tolerance value has been modified from the default.", ImpactEnum.Medium, False)
        'DIAG_Gen_UnusalToleranceValues
        Run_Diagnostic(New Integer() {1, 6, 9, 20}, DIAG_Gen_UnusualToleranceValues, MainSourceNodesEnum.SolutionControl, DiagnosticSourceEnum.Tolerance, "Unusual tolerance values?", "A solution Tolerance has an unusual value - Relative Tolerance >= 0.01 or Absolute Tolerance >= 0.1", ImpactEnum.High, False)

        'System Properties, Fluid Data
        'DIAG_Gen_FluidUnusualProperties
        Run_Diagnostic(New Integer() {1, 9}, DIAG_Gen_FluidUnusualProperties, MainSourceNodesEnum.SystemProperties, DiagnosticSourceEnum.FluidData, "Fluid with unusual property values?", "A fluid property is outside the typical range. (Density 30 - 100 lbm/ft3)  (Viscosity 0.5 - 250 lbm/hr-ft) (Vapor Pressure > 100 psia) (Bulk Modulus 100-400 kpsia)", ImpactEnum.High, False)
        'DIAG_Gen_FluidDataNotConstant
        Run_Diagnostic(New Integer() {1, 9}, DIAG_Gen_FluidDataNotConstant, MainSourceNodesEnum.SystemProperties, DiagnosticSourceEnum.FluidData, "Non-constant fluid properties?", "Fluid Properties is set to Variable or a Heat Transfer mode.", ImpactEnum.Low, False)

        'SystemProperties, SystemData
        'DIAG_Gen_EnvironmentalPropertiesModified
        Run_Diagnostic(New Integer() {1, 6, 9, 20}, DIAG_Gen_EnvironmentalPropertiesModified(SystemDataDefaults), MainSourceNodesEnum.SystemProperties, DiagnosticSourceEnum.SystemData, "Environmental Properties modified?", "Ambient Pressure, Gravitational Acceleration, or Standard Conditions have been changed from the defaults.", ImpactEnum.Low, False)
        'DIAG_Gen_LaminarAndNonNewtonianCorrectionsModified
        Run_Diagnostic(New Integer() {1, 9}, DIAG_Gen_LaminarAndNonNewtonianCorrectionsModified(SystemDataDefaults), MainSourceNodesEnum.SystemProperties, DiagnosticSourceEnum.SystemData, "Laminar and Non-Newtonian Corrections modified?", "The Laminar and Non-Newtonian Correction method or losses it is applied to has been changed from the defaults.", ImpactEnum.High, False)
        'DIAG_Gen_TransitionReynoldsNumbersModified
        Run_Diagnostic(New Integer() {1, 6, 9, 20}, DIAG_Gen_TransitionReynoldsNumbersModified(SystemDataDefaults), MainSourceNodesEnum.SystemProperties, DiagnosticSourceEnum.SystemData, "Transition Reynolds Numbers modified?", "The laminar and turbulent transition Reynolds numbers have been changed from the defaults.", ImpactEnum.Medium, False)

        'SystemProperties, ViscosityModel
        'DIAG_Gen_ViscosityModelNotNewtonian
        Run_Diagnostic(New Integer() {1, 9}, DIAG_Gen_ViscosityModelNotNewtonian, MainSourceNodesEnum.SystemProperties, DiagnosticSourceEnum.ViscosityModel, "Non-Newtonian Viscosity Model?", "The fluid Viscosity Model is anything other than Newtonian.", ImpactEnum.Low, False)


        '*************Transient Control*****************
        'TransientControl, Advanced
        'DIAG_Gen_AdvancedParametersModified
        Run_Diagnostic(New Integer() {9, 20}, DIAG_Gen_AdvancedParametersModified(TransientControlDefaults), MainSourceNodesEnum.TransientControl, DiagnosticSourceEnum.Advanced, "Advanced Parameters Modified?", "Any Advanced Parameter has been modified from the default.", ImpactEnum.Severe, False)

        'TransientControl, General
        'DIAG_Gen_ArtificialTransientDetectionModified
        Run_Diagnostic(New Integer() {9}, DIAG_Gen_ArtificialTransientDetectionModified(TransientControlDefaults), MainSourceNodesEnum.TransientControl, DiagnosticSourceEnum.General, "Artificial Transient Detection Modified?", "Artificial Transients are allowed, or the detection criteria has been changed.", ImpactEnum.Severe, False)
        'DIAG_Gen_CavitationModelingDisabled
        Run_Diagnostic(New Integer() {9}, DIAG_Gen_CavitationModelingDisabled, MainSourceNodesEnum.TransientControl, DiagnosticSourceEnum.General, "Cavitation modeling disabled?", "Cavitation modeling has been disabled.", ImpactEnum.Medium, False)
        'DIAG_Gen_DGCMParamsModified
        Run_Diagnostic(New Integer() {9}, DIAG_Gen_DGCMParamsModified(TransientControlDefaults), MainSourceNodesEnum.TransientControl, DiagnosticSourceEnum.General, "DGCM parameters modified?", "DGCM parameters Initial Void Fraction or Void Fraction Reference Pressure have been modified, or PSI is not 0.95.", ImpactEnum.High, False)
        'DIAG_Gen_LimitedStepsSavedToOutput
        Run_Diagnostic(New Integer() {9}, DIAG_Gen_LimitedStepsSavedToOutput, MainSourceNodesEnum.TransientControl, DiagnosticSourceEnum.General, "Limited steps saved to Output?", "Output is not being saved to file every time step.", ImpactEnum.Low, False)
        'DIAG_Gen_TimeVaryingFrictionNotTVSimple
        Run_Diagnostic(New Integer() {9}, DIAG_Gen_TimeVaryingFrictionNotTVSimple, MainSourceNodesEnum.TransientControl, DiagnosticSourceEnum.General, "Time Varying friction not TV-Simple?", "Time varying friction is set to anything but TV-Simple.", ImpactEnum.Low, False)

        'User Interface details/General
        'DIAG_Gen_NFPAEnabled
        Run_Diagnostic(New Integer() {1}, DIAG_Gen_NFPAEnabled, MainSourceNodesEnum.UserOptionsGeneral, DiagnosticSourceEnum.NFPAConfiguration, "NFPA enabled?", "NFPA has been enabled.", ImpactEnum.Low, False)


        'JUNCTION TESTS
        For JctNum As Integer = 1 To MaxJctIndex
            ' Polled once per junction, so a close request stops the loop between objects; rows
            ' already recorded for earlier junctions stay in the list.
            If RunTestsBackgroundWorker.CancellationPending Then Exit For
            With JctObj(JctNum)
                ' The label produced here is what a positive row for this junction is recorded
                ' with.
                jctNameAndNumber = .NumberAndName(True, 1, False)
                'Junctions, Assigned Pressure
                'DIAG_Jct_AssignedPressurePipesInAndOut
                Run_Diagnostic(New Integer() {1, 6, 9, 20}, DIAG_Jct_AssignedPressurePipesInAndOut(JctNum), MainSourceNodesEnum.Junctions, DiagnosticSourceEnum.AssignedPressure, "Pipes flowing in and out?", "The following Assigned Pressures have pipes referenced for inflow and outflow.", ImpactEnum.High, False, jctNameAndNumber)

                'Junctions, Control Valve
                'DIAG_Jct_ControlValveDefaultActionsModified
                Run_Diagnostic(New Integer() {1, 6, 9, 20}, DIAG_Jct_ControlValveDefaultActionsModified(JctNum), MainSourceNodesEnum.Junctions, DiagnosticSourceEnum.ControlValve, "Use Default Actions cleared?", "The following control valves may be using non-default failure actions.", ImpactEnum.High, False, jctNameAndNumber)

                'Junctions, Any-Resistance Curve
                'DIAG_Jct_ValveCVvsOpenMissingZeroZeroPoint
                Run_Diagnostic(New Integer() {1, 6, 9, 20}, DIAG_Jct_ValveCVvsOpenMissingZeroZeroPoint(JctNum), MainSourceNodesEnum.Junctions, DiagnosticSourceEnum.General, "Cv not zero at 0% open?", "The following Valves or Control Valves are using a Cv vs Open % profile and do not have a 0 Cv, 0% Open datapoint.", ImpactEnum.Low, False, jctNameAndNumber)

                'Junctions, Check Valve
                'DIAG_Jct_CheckValvePositiveCloseVelocity
                Run_Diagnostic(New Integer() {1, 6, 9, 20}, DIAG_Jct_CheckValvePositiveCloseVelocity(JctNum), MainSourceNodesEnum.Junctions, DiagnosticSourceEnum.General, "Forward Velocity to close positive?", "The following Check Valves or Combined Check Valve/Pumps have a positive forward velocity to close.", ImpactEnum.Medium, False, jctNameAndNumber)

                'Junctions, General
                'DIAG_Jct_InfinitePipeUsed
                Run_Diagnostic(New Integer() {9}, DIAG_Jct_InfinitePipeUsed(JctNum), MainSourceNodesEnum.Junctions, DiagnosticSourceEnum.General, "Infinite Pipe in use?", "The following junctions have Infinite Pipe enabled.", ImpactEnum.High, False, jctNameAndNumber)
                'DIAG_Jct_ResistanceCurveLessThanThreePoints
                Run_Diagnostic(New Integer() {1, 6, 9, 20}, DIAG_Jct_ResistanceCurveLessThanThreePoints(JctNum), MainSourceNodesEnum.Junctions, DiagnosticSourceEnum.General, "Resistance Curve has fewer than 3 points?", "The following junctions have Resistance Curves formed from less than 3 points.", ImpactEnum.Severe, False, jctNameAndNumber)
                'DIAG_Jct_ResistanceCurveHasOffset
                Run_Diagnostic(New Integer() {1, 6, 9, 20}, DIAG_Jct_ResistanceCurveHasOffset(JctNum), MainSourceNodesEnum.Junctions, DiagnosticSourceEnum.General, "Resistance Curve non-zero loss at zero flow?", "The following Resistance Curves are flat or have zero flow losses greater than 5% of the maximum loss value entered.", ImpactEnum.Severe, False, jctNameAndNumber)
                'DIAG_Jct_ResistanceCurvePoorlyFormed
                Run_Diagnostic(New Integer() {1, 6, 9, 20}, DIAG_Jct_ResistanceCurvePoorlyFormed(JctNum), MainSourceNodesEnum.Junctions, DiagnosticSourceEnum.General, "Resistance Curve does not increase?", "The following Resistance Curves show decreasing (or flat) loss with increasing flow, for some positive flow range.", ImpactEnum.Severe, False, jctNameAndNumber)

                'Junctions, Transient Output
                'DIAG_JctTransOutput_StateChatter
                Run_Diagnostic(New Integer() {9}, DIAG_JctTransOutput_StateChatter(JctNum), MainSourceNodesEnum.Junctions, DiagnosticSourceEnum.General, "Special state chatter?", "The following junctions have special junction states that change within 2 time steps. Event messages must be saved for this check.", ImpactEnum.High, True, jctNameAndNumber)


                'Junctions, Pump
                'DIAG_Jct_ImpellerTrimUnreasonable
                Run_Diagnostic(New Integer() {1, 9}, DIAG_Jct_ImpellerTrimUnreasonable(JctNum), MainSourceNodesEnum.Junctions, DiagnosticSourceEnum.Pump, "Excessive or unreasonable impeller trim?", "The following pumps have an impeller trim outside of a reasonable range. (Reasonable trim 80-100%)", ImpactEnum.High, False, jctNameAndNumber)
                'DIAG_Jct_MultiplePumpsInJunction
                Run_Diagnostic(New Integer() {9}, DIAG_Jct_MultiplePumpsInJunction(JctNum), MainSourceNodesEnum.Junctions, DiagnosticSourceEnum.Pump, "Multiple pumps in parallel or series?", "The following pumps are representing more than one pump in series or parallel.", ImpactEnum.Low, False, jctNameAndNumber)
                'DIAG_Jct_NPSHRAffinityExponentModified
                Run_Diagnostic(New Integer() {1, 9}, DIAG_Jct_NPSHRAffinityExponentModified(JctNum), MainSourceNodesEnum.Junctions, DiagnosticSourceEnum.Pump, "NPSHR Affinity Exponent modified?", "The following pumps have a NPSHR Affinity Exponent other than 2.", ImpactEnum.Medium, False, jctNameAndNumber)
                'DIAG_Jct_UnusualSubmergedPumpInput
                Run_Diagnostic(New Integer() {1, 9}, DIAG_Jct_UnusualSubmergedPumpInput(JctNum), MainSourceNodesEnum.Junctions, DiagnosticSourceEnum.Pump, "Unusual submerged pump input?", "The following pumps have unusual submerged pump parameters. (HGL < inlet elevation or Inlet pressure <= Ambient pressure)", ImpactEnum.High, False, jctNameAndNumber)

                'Junctions, Tee/Wye
                'DIAG_Jct_DetailedTeesUsed
                Run_Diagnostic(New Integer() {1}, DIAG_Jct_DetailedTeesUsed(JctNum), MainSourceNodesEnum.Junctions, DiagnosticSourceEnum.TeeWye, "Detailed Tees in use?", "The following Tees are using the Detailed loss model.", ImpactEnum.Low, False, jctNameAndNumber)
                ' Same test as the row above, split by app: app 1 records a detailed tee as Low
                ' impact, apps 6, 9 and 20 as High. The app lists don't overlap, so at most one of
                ' the two rows is recorded, but DIAG_Jct_DetailedTeesUsed is evaluated for both
                ' calls.
                Run_Diagnostic(New Integer() {6, 9, 20}, DIAG_Jct_DetailedTeesUsed(JctNum), MainSourceNodesEnum.Junctions, DiagnosticSourceEnum.TeeWye, "Detailed Tees in use?", "The following Tees are using the Detailed loss model.", ImpactEnum.High, False, jctNameAndNumber)

                'Junctions, Vacuum Breaker
                'DIAG_Jct_VacuumBreakerExtNotAtmospheric
                Run_Diagnostic(New Integer() {9}, DIAG_Jct_VacuumBreakerExtNotAtmospheric(JctNum), MainSourceNodesEnum.Junctions, DiagnosticSourceEnum.VacuumBreaker, "Gas External Pressure not ambient?", "The following Vacuum Breakers have an external pressure different than the system ambient pressure.", ImpactEnum.Medium, False, jctNameAndNumber)
                'DIAG_Jct_VacuumBreakerInitialGasMass
                Run_Diagnostic(New Integer() {9}, DIAG_Jct_VacuumBreakerInitialGasMass(JctNum), MainSourceNodesEnum.Junctions, DiagnosticSourceEnum.VacuumBreaker, "Initial Gas Mass in System > 0?", "The following Vacuum Breakers have a non-zero Initial Gas Mass in System defined.", ImpactEnum.Low, False, jctNameAndNumber)

                'Junctions, Volume Balance
                'DIAG_Jct_VolumeBalanceExists
                Run_Diagnostic(New Integer() {1, 9}, DIAG_Jct_VolumeBalanceExists(JctNum), MainSourceNodesEnum.Junctions, DiagnosticSourceEnum.VolumeBalance, "Volume Balance in model?", "The following Volume Balance junctions exist in the model.", ImpactEnum.Medium, False, jctNameAndNumber)

                'Junctions, Weir
                'DIAG_Jct_WeirExists
                Run_Diagnostic(New Integer() {1, 9}, DIAG_Jct_WeirExists(JctNum), MainSourceNodesEnum.Junctions, DiagnosticSourceEnum.Weir, "Weir in model?", "The following Weir junctions exist in the model.", ImpactEnum.Medium, False, jctNameAndNumber)

            End With
        Next JctNum

        'PIPES LOOPS

        For PipeIndex As Integer = 1 To MaxPipeIndex
            ' Polled once per pipe, as in the junction loop.
            If RunTestsBackgroundWorker.CancellationPending Then Exit For
            'Pipes, Model
            With PipeObj(PipeIndex)
                ' Pipe labels reuse jctNameAndNumber, refreshed here for every pipe.
                jctNameAndNumber = .NumberAndName(True, 1, False)

                'Pipes, Optional
                'DIAG_Pipe_PartiallyFullUsed
                Run_Diagnostic(New Integer() {9}, DIAG_Pipe_PartiallyFullUsed(PipeIndex), MainSourceNodesEnum.Pipes, DiagnosticSourceEnum.PipesOptional, "Partially Full used?", "The following pipes are using Partially Full.", ImpactEnum.Severe, False, jctNameAndNumber)
                'DIAG_Pipe_StagnantRegionUsed
                Run_Diagnostic(New Integer() {9}, DIAG_Pipe_StagnantRegionUsed(PipeIndex), MainSourceNodesEnum.Pipes, DiagnosticSourceEnum.PipesOptional, "Stagnant Region used?", "The following pipes are using Stagnant Region. ", ImpactEnum.High, False, jctNameAndNumber)
                'DIAG_Pipe_UnusualDesignFactors
                Run_Diagnostic(New Integer() {1, 6, 9, 20}, DIAG_Pipe_UnusualDesignFactors(PipeIndex), MainSourceNodesEnum.Pipes, DiagnosticSourceEnum.PipesOptional, "Unusual Design Factors?", "The following pipes have Design Factors less than 0.5 or greater than 5.", ImpactEnum.High, False, jctNameAndNumber)


                'Pipes, Pipemodel
                'DIAG_Pipe_ExcessiveSections
                Run_Diagnostic(New Integer() {9}, DIAG_Pipe_ExcessiveSections(PipeIndex), MainSourceNodesEnum.Pipes, DiagnosticSourceEnum.Pipemodel, "Excessive number of sections?", "The following pipes have more than 500 sections.", ImpactEnum.Medium, False, jctNameAndNumber)
                'DIAG_Pipe_FrictionModelNotAbsolute
                Run_Diagnostic(New Integer() {1, 6, 9, 20}, DIAG_Pipe_FrictionModelNotAbsolute(PipeIndex), MainSourceNodesEnum.Pipes, DiagnosticSourceEnum.Pipemodel, "Friction model not Absolute?", "The following pipes have a Friction Model other than Absolute Roughness.", ImpactEnum.Medium, False, jctNameAndNumber)
                'DIAG_Pipe_UsingThinWallCorrelation
                Run_Diagnostic(New Integer() {9}, DIAG_Pipe_UsingThinWallCorrelation(PipeIndex), MainSourceNodesEnum.Pipes, DiagnosticSourceEnum.Pipemodel, "Thin Walled correlation?", "The following pipes are using Thin-Walled Pipe Supports. Thick Walled is more accurate in all cases if data is available to support it.", ImpactEnum.Low, False, jctNameAndNumber)
                'DIAG_Pipe_UnusualDimensions
                Run_Diagnostic(New Integer() {1, 6}, DIAG_Pipe_UnusualDimensions(PipeIndex), MainSourceNodesEnum.Pipes, DiagnosticSourceEnum.Pipemodel, "Unusual pipe dimensions?", "The following pipes have an unusual geometry. (Length < 0.5 ft or Diameter < 1"" or Diameter > 50% Length)", ImpactEnum.High, False, jctNameAndNumber)
                ' Paired with the previous call: apps 1 and 6 get the 0.5 ft wording and apps 9
                ' and 20 the 10 ft wording. DIAG_Pipe_UnusualDimensions picks the matching minimum
                ' length from the app number itself, so the recorded text and the test agree.
                Run_Diagnostic(New Integer() {9, 20}, DIAG_Pipe_UnusualDimensions(PipeIndex), MainSourceNodesEnum.Pipes, DiagnosticSourceEnum.Pipemodel, "Unusual pipe dimensions?", "The following pipes have an unusual geometry. (Length < 10 ft or Diameter < 1"" or Diameter > 50% Length)", ImpactEnum.High, False, jctNameAndNumber)
                'DIAG_Pipe_UnusualWavespeed
                Run_Diagnostic(New Integer() {9}, DIAG_Pipe_UnusualWavespeed(PipeIndex), MainSourceNodesEnum.Pipes, DiagnosticSourceEnum.Pipemodel, "Unusual wavespeed?", "The following pipes have a wavespeed less than 2000 ft/sec or greater than 5000 ft/sec.", ImpactEnum.High, False, jctNameAndNumber)
                'DIAG_Pipe_UserSpecifiedSizeUsed
                Run_Diagnostic(New Integer() {1, 6, 9, 20}, DIAG_Pipe_UserSpecifiedSizeUsed(PipeIndex), MainSourceNodesEnum.Pipes, DiagnosticSourceEnum.Pipemodel, "User specified size?", "The following pipes use a User Specified Material.", ImpactEnum.Low, False, jctNameAndNumber)

                'Pipes, Steady Output
                'DIAG_PipeSteadyOutput_LaminarCorrectionsUsed
                Run_Diagnostic(New Integer() {1, 9}, DIAG_PipeSteadyOutput_LaminarCorrectionsUsed(PipeIndex), MainSourceNodesEnum.Pipes, DiagnosticSourceEnum.SteadyOutput, "Laminar corrections enabled and laminar flow exists?", "The following pipes have laminar or transitional non-zero flow and a Laminar Correction has been enabled. Laminar corrections may have been applied.", ImpactEnum.High, True, jctNameAndNumber)
                'DIAG_PipeSteadyOutput_NegativeAbsolutePressuresExist
                Run_Diagnostic(New Integer() {1, 6, 9, 20}, DIAG_PipeSteadyOutput_NegativeAbsolutePressuresExist(PipeIndex), MainSourceNodesEnum.Pipes, DiagnosticSourceEnum.SteadyOutput, "Negative absolute pressures exist?", "The following pipes have steady pressures below zero absolute.", ImpactEnum.Medium, True, jctNameAndNumber)
                'DIAG_PipeSteadyOutput_NonNewtonianWithHighReynolds
                Run_Diagnostic(New Integer() {1, 9}, DIAG_PipeSteadyOutput_NonNewtonianWithHighReynolds(PipeIndex), MainSourceNodesEnum.Pipes, DiagnosticSourceEnum.SteadyOutput, "Power/Bingham Re > 100,000?", "The following pipes are using Power Law or Bingham Plastic Non-Newtonian fluid models with a large Reynolds number.", ImpactEnum.Low, True, jctNameAndNumber)

                'Pipes, Transient Output
                'DIAG_Pipe_Output_CavitationBelowWarningLevel
                Run_Diagnostic(New Integer() {9}, DIAG_PipeTransOutput_CavitationBelowWarningLevel(PipeIndex), MainSourceNodesEnum.Pipes, DiagnosticSourceEnum.TransientOutput, "Cavitation below warning levels?", "The following pipes have non-zero cavitation below warning levels.", ImpactEnum.Low, True, jctNameAndNumber)

            End With
        Next PipeIndex

        ' Reached even after a cancelled loop, so a file opened by OpenTransFile for the output
        ' checks is closed again.
        CloseTransFile()

    End Sub

    ''' <summary>
    ''' Sets the negative-result defaults: not positive, impact None, empty details and empty object
    ''' name. The object name is an optional ByRef argument, so a caller that leaves it out resets
    ''' only the first three values.
    ''' </summary>
    Private Sub ResetTestResults(ByRef TestResult As Boolean, ByRef ImpactOfTest As ImpactEnum, ByRef DiagnosticDetails As String, Optional ByRef ObjectNameAndNumber As String = "")
        TestResult = False
        ImpactOfTest = ImpactEnum.None
        DiagnosticDetails = ""
        ObjectNameAndNumber = ""
    End Sub

#Region "Set Up TreeView"

    ''' <summary>
    ''' Runs on the UI thread through Invoke from the worker. AddVisible gives each column the
    ''' passed string as its field name, and GetValue and FieldName lookups in the cell-style
    ''' handler rely on these exact strings. AppendNode fills columns by position in this order:
    ''' source, description, result, impact, details. The BeginInit here is balanced by EndInit in
    ''' FormatTreeView.
    ''' </summary>
    Private Sub SetUpTreeView()

        TREE_Diagnostics.BeginInit()

        'Add columns for display
        TREE_Diagnostics.Columns.AddVisible("Data Source")
        TREE_Diagnostics.Columns.AddVisible("Diagnostic Description")
        TREE_Diagnostics.Columns.AddVisible("Result")
        TREE_Diagnostics.Columns.AddVisible("Potential Impact")
        TREE_Diagnostics.Columns.AddVisible("Diagnostic Details")

        'Option settings
        TREE_Diagnostics.OptionsSelection.UseIndicatorForSelection = False
        ' Focused-row and indicator appearances are turned off so the impact colours set in the
        ' NodeCellStyle handler are not covered by a selection highlight.
        TREE_Diagnostics.OptionsSelection.EnableAppearanceFocusedRow = False
        TREE_Diagnostics.OptionsView.ShowIndicator = False

        'Option settings for all columns
        For Each col As TreeListColumn In TREE_Diagnostics.Columns
            ' Every column is read-only and fixed: no sorting, editing, focusing, moving or
            ' filtering, so rows keep the order in which RunTests produced them.
            col.OptionsColumn.AllowSort = False
            col.OptionsColumn.AllowEdit = False
            col.OptionsColumn.AllowFocus = False
            col.OptionsColumn.AllowMove = False
            col.OptionsColumn.AllowMoveToCustomizationForm = False
            col.OptionsFilter.AllowFilter = False
        Next

    End Sub

    ''' <summary>
    ''' Wraps AppendNode so the worker can call it through Me.Invoke and get the created node back.
    ''' The values in NewNodeData fill the columns left to right, and a Nothing ParentNode makes the
    ''' new node a root.
    ''' </summary>
    Private Function AppendNodeToTree(ByRef NewNodeData() As Object, ByRef ParentNode As TreeListNode) As TreeListNode
        Dim NewNode As TreeListNode
        NewNode = TREE_Diagnostics.AppendNode(NewNodeData, ParentNode)
        Return NewNode
    End Function

    ''' <summary>
    ''' Small wrapper so expansion can be marshalled to the UI thread through Me.Invoke.
    ''' </summary>
    Private Sub ExpandTreeNode(ByRef NodeToExpand As TreeListNode)
        NodeToExpand.Expand()
    End Sub

    ''' <summary>
    ''' Runs on the UI thread from RunWorkerCompleted, after every node has been appended.
    ''' </summary>
    Private Sub FormatTreeView()

        ' With AutoWidth off, BestFitColumns can size each column to its content instead of
        ' squeezing all five into the control's width; EndInit has to come before the fit so the
        ' finished tree is measured.
        TREE_Diagnostics.OptionsView.AutoWidth = False
        Me.TREE_Diagnostics.EndInit()
        TREE_Diagnostics.BestFitColumns()

    End Sub

#End Region

    ''' <summary>
    ''' Runs on the worker thread and builds a three-level tree: one root per main source key, one
    ''' child per DiagnosticInfo, and one grandchild per attached object string. Every tree call
    ''' goes through Me.Invoke, which blocks until the UI thread has done it, so each returned node
    ''' is ready to be used as a parent for the next append.
    ''' </summary>
    Private Sub LoadDataIntoTreeView()

        'Pull sub lists out of Source list for processing
        For Each mainDiagnosticListEntry As KeyValuePair(Of MainSourceNodesEnum, List(Of DiagnosticInfo)) In DiagnosticGridList
            ' Stops adding groups once a close has been requested; groups already appended remain.
            If RunTestsBackgroundWorker.CancellationPending Then Exit For
            Dim mainNodeOfList As MainSourceNodesEnum = mainDiagnosticListEntry.Key
            Dim mainDiagnosticList As List(Of DiagnosticInfo) = mainDiagnosticListEntry.Value

            'Add a main node to the tree if there are items for that node
            Dim MainSourceNode As TreeListNode = Nothing
            Dim NewMainSourceNodeData() As Object
            If mainDiagnosticList IsNot Nothing Then
                ' Group rows fill only the source and impact columns. The impact shown is the
                ' highest in the group, so the group row takes that level's colour.
                NewMainSourceNodeData = {GetMainSourceTextFromEnum(mainNodeOfList), "", "", GetImpactTextFromEnum(DiagnosticGridList.GetHighestImpact(mainNodeOfList))}
            End If
            ' MainSourceNode is still Nothing here, so the group node is appended as a root.
            MainSourceNode = Me.Invoke(Function() AppendNodeToTree(NewMainSourceNodeData, MainSourceNode))

            'If there are main nodes and sub nodes
            If mainDiagnosticList IsNot Nothing Then

                ' Counts from 1 and reads Item(index - 1), covering every entry in list order.
                For intCurrentNodeIndex As Integer = 1 To mainDiagnosticList.Count
                    Dim SubSourceNode As TreeListNode = Nothing
                    Dim newSubSourceNodeData() As Object
                    Dim CurrentDiagnostic As DiagnosticInfo = mainDiagnosticList.Item(intCurrentNodeIndex - 1)

                    'Add the sub node
                    If CurrentDiagnostic.Impact <> ImpactEnum.Unknown Then
                        ' Results with Unknown impact show "N/A" in the Result column instead of
                        ' the Boolean; since "N/A" does not parse as a Boolean, the style handler
                        ' leaves those rows unbolded.
                        newSubSourceNodeData = {GetDiagnosticSourceTextFromEnum(CurrentDiagnostic.DiagnosticSource), CurrentDiagnostic.DiagnosticTest, CurrentDiagnostic.DiagnosticResult, GetImpactTextFromEnum(CurrentDiagnostic.Impact), CurrentDiagnostic.ResultsDetails}
                    Else
                        newSubSourceNodeData = {GetDiagnosticSourceTextFromEnum(CurrentDiagnostic.DiagnosticSource), CurrentDiagnostic.DiagnosticTest, "N/A", GetImpactTextFromEnum(CurrentDiagnostic.Impact), CurrentDiagnostic.ResultsDetails}
                    End If
                    SubSourceNode = Me.Invoke(Function() AppendNodeToTree(newSubSourceNodeData, MainSourceNode))

                    'Only add child nodes if there are any to add
                    If CurrentDiagnostic.AttachedObjects IsNot Nothing Then
                        ' Each attached object string becomes a one-column child of the diagnostic
                        ' row, and the diagnostic row is expanded after each append so its objects
                        ' are visible.
                        For Each UserObjectInfo As String In CurrentDiagnostic.AttachedObjects
                            Dim newObjectNodeData() As Object = {UserObjectInfo}
                            Dim ObjectNode As TreeListNode = Me.Invoke(Function() AppendNodeToTree(newObjectNodeData, SubSourceNode))
                            Me.Invoke(Sub() ExpandTreeNode(SubSourceNode))
                        Next
                    End If

                Next
            End If

            'Expand Main Source Nodes with Impact
            If DiagnosticGridList.GetHighestImpact(mainNodeOfList) <> ImpactEnum.None Then
                ' Groups where the highest impact is None stay collapsed; any other level, Unknown
                ' included, opens the group.
                Me.Invoke(Sub() ExpandTreeNode(MainSourceNode))
            End If

        Next

    End Sub

    ''' <summary>
    ''' Captions for the seven keys RunTests records under; the other keys fall to Miscellaneous.
    ''' </summary>
    Friend Function GetMainSourceTextFromEnum(ByVal ValueIn As MainSourceNodesEnum) As String
        Select Case ValueIn
            Case MainSourceNodesEnum.SolutionControl
                Return "Solution Control"
            Case MainSourceNodesEnum.SystemProperties
                Return "System Properties"
            Case MainSourceNodesEnum.TransientControl
                Return "Transient Control"
            Case MainSourceNodesEnum.SectionPipes
                Return "Section Pipes"
            Case MainSourceNodesEnum.Pipes
                Return "Pipes"
            Case MainSourceNodesEnum.UserOptionsGeneral
                Return "User Options/General"
            Case MainSourceNodesEnum.Junctions
                Return "Junctions"
            Case Else
                Return "Miscellaneous"
        End Select
    End Function

    ''' <summary>
    ''' The returned texts are both displayed and compared by TREE_Diagnostics_NodeCellStyle to pick
    ''' colours. Every ImpactEnum member has a case here.
    ''' </summary>
    Friend Function GetImpactTextFromEnum(ByVal ValueIn As ImpactEnum) As String
        Select Case ValueIn
            Case ImpactEnum.NA
                Return "N/A"
            Case ImpactEnum.None
                Return "None"
            Case ImpactEnum.Low
                Return "Low"
            Case ImpactEnum.Medium
                Return "Medium"
            Case ImpactEnum.High
                Return "High"
            Case ImpactEnum.Severe
                Return "Severe"
            Case ImpactEnum.Unknown
                Return "Unknown"
        End Select
    End Function

    ''' <summary>
    ''' Every DiagnosticSourceEnum member has a case; a member added without one would make this
    ''' return Nothing and leave the Data Source cell empty.
    ''' </summary>
    Friend Function GetDiagnosticSourceTextFromEnum(ByVal ValueIn As DiagnosticSourceEnum) As String
        Select Case ValueIn
            Case DiagnosticSourceEnum.ViscosityModel
                Return "Viscosity Model"
            Case DiagnosticSourceEnum.Tolerance
                Return "Tolerance"
            Case DiagnosticSourceEnum.TransientSolverControl
                Return "Transient Solver Control"
            Case DiagnosticSourceEnum.SystemData
                Return "System Data"
            Case DiagnosticSourceEnum.FluidData
                Return "Fluid Data"
            Case DiagnosticSourceEnum.Advanced
                Return "Advanced"
            Case DiagnosticSourceEnum.NFPAConfiguration
                Return "NFPA Configuration"
            Case DiagnosticSourceEnum.SteadyOutput
                Return "Steady Output"
            Case DiagnosticSourceEnum.Pipemodel
                Return "Pipe Model"
            Case DiagnosticSourceEnum.FittingsLosses
                Return "Fitings and Losses"
            Case DiagnosticSourceEnum.PipesOptional
                Return "Optional"
            Case DiagnosticSourceEnum.AssignedPressure
                Return "Assigned Pressure"
            Case DiagnosticSourceEnum.AssignedFlow
                Return "Assigned Flow"
            Case DiagnosticSourceEnum.TeeWye
                Return "Tee/Wye"
            Case DiagnosticSourceEnum.ControlValve
                Return "Control Valve"
            Case DiagnosticSourceEnum.CheckValve
                Return "Check Valve"
            Case DiagnosticSourceEnum.VolumeBalance
                Return "Volume Balance"
            Case DiagnosticSourceEnum.Weir
                Return "Weir"
            Case DiagnosticSourceEnum.AnyResistanceCurve
                Return "Any - Resistance Curve"
            Case DiagnosticSourceEnum.TransientOutput
                Return "Transient Output"
            Case DiagnosticSourceEnum.Pump
                Return "Pump"
            Case DiagnosticSourceEnum.VacuumBreaker
                Return "Vacuum Breaker"
            Case DiagnosticSourceEnum.General
                Return "General"
        End Select
    End Function

    ''' <summary>
    ''' Called for each cell as it is drawn. The row's impact text decides the colour of the whole
    ''' row: the Potential Impact cell gets the solid colour and every other cell the same RGB at
    ''' alpha 48, a light tint. For example a Medium row paints its impact cell (240, 230, 140) and
    ''' the rest (48, 240, 230, 140). Rows whose Result is True are drawn bold.
    ''' </summary>
    Private Sub TREE_Diagnostics_NodeCellStyle(ByVal sender As Object, ByVal e As DevExpress.XtraTreeList.GetCustomNodeCellStyleEventArgs) Handles TREE_Diagnostics.NodeCellStyle

        ' Text is black for every row. Rows whose impact text is not listed below, such as N/A or
        ' the object rows that carry no impact value, keep the default background.
        e.Appearance.ForeColor = Color.Black
        Dim TransparentValue As Byte = 48
        Dim Impact As Object
        Dim ChosenColor As Color
        Dim Result As Boolean


        ' Reads the impact by column field name, so it depends on the column names set in
        ' SetUpTreeView.
        Impact = e.Node.GetValue("Potential Impact")

        'Set the background color based on impact level
        If Impact = GetImpactTextFromEnum(ImpactEnum.None) Then
            ' None rows get the default appearance back, with no background colour.
            e.Appearance.Reset()
            e.Appearance.ForeColor = Color.Black
        ElseIf Impact = GetImpactTextFromEnum(ImpactEnum.Low) Then
            If e.Column.FieldName = "Potential Impact" Then
                ChosenColor = Color.LightSteelBlue
            Else
                ' LightSteelBlue is (176, 196, 222), so the other cells get the same colour at
                ' alpha 48.
                ChosenColor = Color.FromArgb(TransparentValue, 176, 196, 222)
            End If

            e.Appearance.BackColor = ChosenColor
        ElseIf Impact = GetImpactTextFromEnum(ImpactEnum.Medium) Then
            If e.Column.FieldName = "Potential Impact" Then
                ChosenColor = Color.FromArgb(240, 230, 140)
            Else
                ChosenColor = Color.FromArgb(TransparentValue, 240, 230, 140)
            End If

            e.Appearance.BackColor = ChosenColor
        ElseIf Impact = GetImpactTextFromEnum(ImpactEnum.High) Then
            If e.Column.FieldName = "Potential Impact" Then
                ChosenColor = Color.FromArgb(255, 145, 120)
            Else
                ChosenColor = Color.FromArgb(TransparentValue, 255, 145, 120)
            End If

            e.Appearance.BackColor = ChosenColor
        ElseIf Impact = GetImpactTextFromEnum(ImpactEnum.Severe) Then
            If e.Column.FieldName = "Potential Impact" Then
                ChosenColor = Color.FromArgb(238, 130, 238)
            Else
                ChosenColor = Color.FromArgb(TransparentValue, 238, 130, 238)
            End If

            e.Appearance.BackColor = ChosenColor
        ElseIf Impact = GetImpactTextFromEnum(ImpactEnum.Unknown) Then
            If e.Column.FieldName = "Potential Impact" Then
                ChosenColor = Color.LightGray
            Else
                ' LightGray is (211, 211, 211), so Unknown rows follow the same solid-versus-tint
                ' pattern.
                ChosenColor = Color.FromArgb(TransparentValue, 211, 211, 211)
            End If

            e.Appearance.BackColor = ChosenColor
        End If

        'Make positive results bold
        If Boolean.TryParse(e.Node.GetValue("Result"), Result) AndAlso Result Then
            ' Result holds a Boolean for diagnostic rows, "N/A" for Unknown ones and nothing for
            ' group and object rows; only a value whose text parses as True makes the row bold.
            e.Appearance.FontStyleDelta = System.Drawing.FontStyle.Bold
        Else
            e.Appearance.FontStyleDelta = System.Drawing.FontStyle.Regular
        End If

    End Sub

#Region "Diagnostic Tests"

    'GLOBAL TESTS - these should move to event handlers for number and types of objects in a dialog, model input changes, or check data before runs.
    'Model Define/Run Tab
    'DIAG_Gen_EnvironmentalPropertiesModified (also Compressibility check) - system properties dlgEnvirConstants
    'DIAG_Gen_FluidDataNotConstant - system properties dlgProperties
    'DIAG_Gen_FluidUnusualProperties - system properties dlgProperties
    'DIAG_Gen_HeatTransferSectioningModified - sectioning MPassSections
    'DIAG_Gen_IterationLimitsModified 
    'DIAG_Gen_MatrixMethodNotGaussian
    'DIAG_Gen_PressureLimitsImposed
    'DIAG_Gen_RelaxationModified
    'DIAG_Gen_SectioningLargeVariance
    'DIAG_Gen_TemperatureLimitsImposed
    'DIAG_Gen_UnusalToleranceValues

    'GENERAL/USER OPTIONS
    'DIAG_Gen_NFPAEnabled - User Options Dialog

    Private Function DIAG_Gen_UnusualToleranceValues() As Boolean
        ' For each of pressure, flow, temperature/enthalpy and concentration, the absolute value
        ' is checked unless the type is purely relative, and the relative value unless the type is
        ' purely absolute; a type that is neither gets both checks. Thresholds are inclusive: an
        ' absolute-type pressure tolerance of 0.1 flags, while a relative-type flow tolerance of
        ' 0.005 passes.
        Return (SolutionData.PressureType <> ToleranceTypeEnum.toleranceRelative AndAlso SolutionData.AbsPressure >= 0.1) OrElse
                (SolutionData.FlowType <> ToleranceTypeEnum.toleranceRelative AndAlso SolutionData.AbsFlow >= 0.1) OrElse
                (SolutionData.TemperatureEnthalpyType <> ToleranceTypeEnum.toleranceRelative AndAlso SolutionData.AbsTemperatureEnthalpy >= 0.1) OrElse
                (SolutionData.ConcentrationType <> ToleranceTypeEnum.toleranceRelative AndAlso SolutionData.AbsConcentration >= 0.1) OrElse
                (SolutionData.PressureType <> ToleranceTypeEnum.toleranceAbsolute AndAlso SolutionData.RelPressure >= 0.01) OrElse
                (SolutionData.FlowType <> ToleranceTypeEnum.toleranceAbsolute AndAlso SolutionData.RelFlow >= 0.01) OrElse
                (SolutionData.TemperatureEnthalpyType <> ToleranceTypeEnum.toleranceAbsolute AndAlso SolutionData.RelTemperatureEnthalpy >= 0.01) OrElse
                (SolutionData.ConcentrationType <> ToleranceTypeEnum.toleranceAbsolute AndAlso SolutionData.RelConcentration >= 0.01)
    End Function

    Private Function DIAG_Gen_RelaxationToleranceSameOrder() As Boolean
        ' Flags when a relaxation is below 10.1 times its relative tolerance, so within about one
        ' order of magnitude. With RelFlow 0.01 the limit is 0.101: a flow relaxation of 0.1
        ' flags, 0.2 passes. A purely absolute type skips its quantity.
        Return (SolutionData.FlowType <> ToleranceTypeEnum.toleranceAbsolute AndAlso SolutionData.FlowRelaxation < 10.1 * SolutionData.RelFlow) OrElse
                (SolutionData.PressureType <> ToleranceTypeEnum.toleranceAbsolute AndAlso SolutionData.PressureRelaxation < 10.1 * SolutionData.RelPressure)
    End Function

    ''' <summary>
    ''' Checks every pipe and stops at the first one whose sectioning stretches it by more than 10%.
    ''' </summary>
    Private Function DIAG_Gen_SectioningLargeVariance() As Boolean
        'Test all pipes for wavespeed variance > 10%, return and exit on first failure.

        Dim sngSolverSpeed As Single
        Dim sngActualSpeed As Single
        Dim SectioningVariance As Single

        For PipeNum As Integer = 1 To MaxPipeIndex
            ' Length the solver represents: sections times solver wavespeed times time step.
            sngSolverSpeed = PipeObj(PipeNum).NSections * PipeObj(PipeNum).WavespeedSolver * TransientControl.TimeStepSeconds
            sngActualSpeed = PipeObj(PipeNum).LengthTotalFeet
            ' Percentage by which the solver length exceeds the real length. Example: 10 sections,
            ' 1000 ft/s and a 0.0111 s step give 111 ft; for a 100 ft pipe that is 11%, which
            ' flags, while a 0.011 s step gives exactly 10% and passes.
            SectioningVariance = 100 * ((sngSolverSpeed / sngActualSpeed) - 1)

            ' Only a solver length longer than the real one counts; a shorter one gives a negative
            ' variance and passes.
            If SectioningVariance > 10 Then
                Return True 'Exit function
            End If
        Next PipeNum
        Return False 'No failures found, exit False after testing all pipes.
    End Function

    ''' <summary>
    ''' Finds the smallest section count over all pipes and flags when even that exceeds 5. Pipes
    ''' with 8, 6 and 12 sections give a minimum of 6 and flag; one pipe with 5 sections clears the
    ''' test. The seed value comes from pipe 1, so at least one pipe must exist.
    ''' </summary>
    Private Function DIAG_Gen_SectioningExcessiveInControl() As Boolean
        'Find minimum number of sections over all pipes

        Dim MinNumSections As Integer

        'Setup initial value
        MinNumSections = PipeObj(1).NSections

        'Find minimum
        For i As Integer = 1 To MaxPipeIndex
            If PipeObj(i).NSections < MinNumSections Then
                MinNumSections = PipeObj(i).NSections
            End If
        Next i

        ' The comparison is strict, so a minimum of exactly 5 sections passes.
        If MinNumSections > 5 Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' A changed tolerance type or a changed relative value flags the result; the relative value is
    ''' compared with the default even when the type is not relative.
    ''' </summary>
    Private Function DIAG_Gen_ConcentrationTolerance(ByVal SolutionDataDefaults As SolutionInfo) As Boolean
        ' If the model has a non-relative, nonDefault Concentration tolerance, return True, exit false
        Return (SolutionDataDefaults.ConcentrationType <> SolutionData.ConcentrationType) OrElse (SolutionDataDefaults.RelConcentration <> SolutionData.RelConcentration)
    End Function

    ''' <summary>
    ''' Same type-or-relative-value comparison as the concentration check, applied to flow.
    ''' </summary>
    Private Function DIAG_Gen_FlowTolerance(ByVal SolutionDataDefaults As SolutionInfo) As Boolean
        ' If the model has a non-relative Flow tolerance, return True, exit false
        Return (SolutionDataDefaults.FlowType <> SolutionData.FlowType) OrElse (SolutionDataDefaults.RelFlow <> SolutionData.RelFlow)
    End Function

    ''' <summary>
    ''' Same comparison again, applied to pressure.
    ''' </summary>
    Private Function DIAG_Gen_PressureTolerance(ByVal SolutionDataDefaults As SolutionInfo) As Boolean
        ' If the model has a non-relative pressure tolerance, return True, exit false
        Return (SolutionDataDefaults.PressureType <> SolutionData.PressureType) OrElse (SolutionDataDefaults.RelPressure <> SolutionData.RelPressure)
    End Function

    ''' <summary>
    ''' AndAlso skips the comparison entirely when heat transfer is not modeled, so the result is
    ''' False then.
    ''' </summary>
    Private Function DIAG_Gen_TemperatureTolerance(ByVal SolutionDataDefaults As SolutionInfo) As Boolean
        ' If heat transfer is modeled and the temperature/enthalpy tolerance differs from the default, return True, exit false.
        Return IsHeatTransferModeled() AndAlso
            ((SolutionDataDefaults.TemperatureEnthalpyType <> SolutionData.TemperatureEnthalpyType) OrElse (SolutionDataDefaults.RelTemperatureEnthalpy <> SolutionData.RelTemperatureEnthalpy))
    End Function

    ''' <summary>
    ''' Any relaxation type other than automatic flags, whatever the relaxation values are.
    ''' </summary>
    Private Function DIAG_Gen_RelaxationModified() As Boolean
        Return SolutionData.RelaxationType <> relaxationTypeEnum.relaxationAutomatic
    End Function

    ''' <summary>
    ''' Compared against the defaults loaded at the start of RunTests, so a model whose values
    ''' happen to match the defaults passes.
    ''' </summary>
    Private Function DIAG_Gen_IterationLimitsModified(ByVal SolutionDataDefaults As SolutionInfo) As Boolean
        ' If any of 3 settings are different, return True exit False.
        Return (SolutionDataDefaults.MaxIterations <> SolutionData.MaxIterations) OrElse
            (SolutionDataDefaults.MaxIterBetweenFlowChangeLowering <> SolutionData.MaxIterBetweenFlowChangeLowering) OrElse
            (SolutionDataDefaults.Max_Local_Iterations <> SolutionData.Max_Local_Iterations)
    End Function

    Private Function DIAG_Gen_MatrixMethodNotGaussian() As Boolean
        'If anything other than Gaussian is used, return true.
        Return SolutionData.MatrixMethod <> matrixMethodEnum.matrixMethodGaussElim
    End Function

    ''' <summary>
    ''' The units field doubles as the on/off switch: the text None, in any letter case, means no
    ''' limits are imposed.
    ''' </summary>
    Private Function DIAG_Gen_PressureLimitsImposed() As Boolean
        'If Pressure limits are imposed, return true.
        Return SolutionData.MaxMinPressureLimitUnits <> "None"
    End Function

    ''' <summary>
    ''' Same units-as-switch test as the pressure limits.
    ''' </summary>
    Private Function DIAG_Gen_TemperatureLimitsImposed() As Boolean
        'If Temperature limits are imposed, return true.
        Return SolutionData.MaxMinTemperatureLimitUnits <> "None"
    End Function

    ''' <summary>
    ''' Two groups of fields are compared with the defaults, and a difference in any one of them
    ''' sets the flag. This overload takes a SolutionInfo and serves the solution-control row; the
    ''' transient-control row calls the overload below, chosen by parameter type.
    ''' </summary>
    Private Function DIAG_Gen_AdvancedParametersModified(ByVal SolutionDataDefaults As SolutionInfo) As Boolean
        ' Compare current advanced parameters to defaults - overloaded for Transient Control
        Dim AdvancedModified As Boolean = False

        If (SolutionDataDefaults.FlowBalance <> SolutionData.FlowBalance) OrElse (SolutionDataDefaults.EnergyBalance <> SolutionData.EnergyBalance) Then
            AdvancedModified = True
        End If
        If (SolutionDataDefaults.CheckRelaxResistance <> SolutionData.CheckRelaxResistance) OrElse (SolutionDataDefaults.ResistanceTol <> SolutionData.ResistanceTol) _
            OrElse (SolutionDataDefaults.DisableEnthalpyMatchLogic <> SolutionData.DisableEnthalpyMatchLogic) OrElse (SolutionDataDefaults.UseImprovedStagStaticMethod <> SolutionData.UseImprovedStagStaticMethod) _
            OrElse (SolutionDataDefaults.PressureMinAllowed <> SolutionData.PressureMinAllowed) Then
            AdvancedModified = True
        End If

        Return AdvancedModified
    End Function

    Private Function DIAG_Gen_AdvancedParametersModified(ByVal TransientControlDefaults As TransientControlStyle) As Boolean
    End Function

    Private Function DIAG_Gen_FluidDataNotConstant() As Boolean
        'Fluid data is constant if "Constant" is selected.  So a return of True from the function means variable data or heat transfer is in use.
        Return SystemData.VariableProperties <> propertyEnum.PropertiesConstant
    End Function

    Private Function DIAG_Gen_FluidUnusualProperties() As Boolean
    End Function

    ''' <summary>
    ''' A difference in either the heat exchanger or the pipe thermal section count flags.
    ''' </summary>
    Private Function DIAG_Gen_HeatTransferSectioningModified(ByVal SolutionDataDefaults As SolutionInfo) As Boolean
        Return (SolutionDataDefaults.NumHEXThermSections <> SolutionData.NumHEXThermSections) OrElse (SolutionDataDefaults.NumPipeThermSections <> SolutionData.NumPipeThermSections)
    End Function

    Private Function DIAG_Gen_ViscosityModelNotNewtonian() As Boolean
        'If the ViscosityModel equals Newtonian, return FALSE
        Return SystemData.ViscosityData.ViscosityModel <> viscosityModelEnum.viscosityModelNewtonian
    End Function

    ''' <summary>
    ''' Any access mode other than unavailable counts as enabled.
    ''' </summary>
    Private Function DIAG_Gen_NFPAEnabled() As Boolean
        'If there is access to NFPA menu, return True
        Return GeneralPref.NFPAAccessMode <> NFPAmodeEnum.NFPAmodeUnavailable
    End Function

    ''' <summary>
    ''' Nine fields are compared: ambient pressure and its variation, acceleration source, gravity,
    ''' the variable-gravity flag, and standard temperature and pressure together with their units.
    ''' A change of units alone, with the same number, still flags.
    ''' </summary>
    Private Function DIAG_Gen_EnvironmentalPropertiesModified(ByVal SystemDataDefaults As SystemProperties) As Boolean
        'Pressure, acceleration, and STP data have been modified
        If (SystemDataDefaults.AmbientPressureVariation <> SystemData.AmbientPressureVariation) OrElse
                (SystemDataDefaults.AmbientPressure <> SystemData.AmbientPressure) OrElse
                (SystemDataDefaults.AccelerationSource <> SystemData.AccelerationSource) OrElse
                (SystemDataDefaults.Gravity <> SystemData.Gravity) OrElse
                (SystemDataDefaults.VariableGExists <> SystemData.VariableGExists) OrElse
                (SystemDataDefaults.STPTemperature <> SystemData.STPTemperature) OrElse
                (SystemDataDefaults.STPTemperatureUnits <> SystemData.STPTemperatureUnits) OrElse
                (SystemDataDefaults.STPPressure <> SystemData.STPPressure) OrElse
                (SystemDataDefaults.STPPressureUnits <> SystemData.STPPressureUnits) Then
            Return True
        Else
            Return False
        End If
    End Function

    Private Function DIAG_Gen_TransitionReynoldsNumbersModified(ByVal SystemDataDefaults As SystemProperties) As Boolean
        ' Return true if either transition Reynolds number differs from the default
        Return (SystemDataDefaults.ReTransLam <> SystemData.ReTransLam) OrElse (SystemDataDefaults.ReTransTurb <> SystemData.ReTransTurb)
    End Function

    ''' <summary>
    ''' KCorrectForNonnewtonian is compared only at bit positions 1 to 4 as read by GetBit, so a
    ''' difference elsewhere in that value does not flag; the correction method, the turbulent-use
    ''' flag, the ATKF method and the junction setting are compared whole.
    ''' </summary>
    Private Function DIAG_Gen_LaminarAndNonNewtonianCorrectionsModified(ByVal SystemDataDefaults As SystemProperties) As Boolean
        ' Verifies if Corrections have been modified.
        If (SystemDataDefaults.KCorrectForNonnewtonianMethod <> SystemData.KCorrectForNonnewtonianMethod) OrElse (SystemDataDefaults.UseATKFInTurbulent <> SystemData.UseATKFInTurbulent) _
            OrElse (SystemDataDefaults.ATKFMethod <> SystemData.ATKFMethod) OrElse (GetBit(1, SystemDataDefaults.KCorrectForNonnewtonian) <> GetBit(1, SystemData.KCorrectForNonnewtonian)) OrElse
            (GetBit(2, SystemDataDefaults.KCorrectForNonnewtonian) <> GetBit(2, SystemData.KCorrectForNonnewtonian)) OrElse (GetBit(3, SystemDataDefaults.KCorrectForNonnewtonian) <> GetBit(3, SystemData.KCorrectForNonnewtonian)) _
            OrElse (GetBit(4, SystemDataDefaults.KCorrectForNonnewtonian) <> GetBit(4, SystemData.KCorrectForNonnewtonian)) OrElse (SystemDataDefaults.KCorrectForNonnewtonianJctsUsed <> SystemData.KCorrectForNonnewtonianJctsUsed) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' StopOnArtificialTransient is compared after Convert.ToBoolean, so values that convert to the
    ''' same Boolean, such as numeric 1 and -1, count as unchanged; the two criteria are compared
    ''' exactly.
    ''' </summary>
    Private Function DIAG_Gen_ArtificialTransientDetectionModified(ByVal TransientControlDefaults As TransientControlStyle) As Boolean
        'Verifies if the default detection parameters have been changed.
        Return (TransientControl.ArtificialTransientCriteria <> TransientControlDefaults.ArtificialTransientCriteria) OrElse
                (TransientControl.ArtificialTransientMinFlowCriteria <> TransientControlDefaults.ArtificialTransientMinFlowCriteria) OrElse
                (Convert.ToBoolean(TransientControl.StopOnArtificialTransient) <> Convert.ToBoolean(TransientControlDefaults.StopOnArtificialTransient))
    End Function

    ''' <summary>
    ''' A CavitationModel of 0 is what this check treats as disabled; any other value passes.
    ''' </summary>
    Private Function DIAG_Gen_CavitationModelingDisabled() As Boolean
        'Returns whether or not Cavitation modeling has been disabled.
        Return TransientControl.CavitationModel = 0
    End Function

    ''' <summary>
    ''' Applies only when CavitationModel is 2, and any other model returns False.
    ''' </summary>
    Private Function DIAG_Gen_DGCMParamsModified(ByVal TransientControlDefaults As TransientControlStyle) As Boolean
        'When the cavitation model is DGCM, return True if its parameters differ from the defaults
        If TransientControl.CavitationModel = 2 Then
            ' PSI is compared with the fixed 0.95F rather than the defaults structure, while the
            ' void fraction, its reference pressure and that pressure's units are compared with
            ' the defaults. The comparison is exact, so any PSI not exactly 0.95F flags.
            Return Not (TransientControl.PSI = 0.95F AndAlso TransientControl.VoidFraction = TransientControlDefaults.VoidFraction AndAlso
                TransientControl.VoidFractionReferencePressure = TransientControlDefaults.VoidFractionReferencePressure AndAlso
                TransientControl.VoidFractionReferencePressureUnits = TransientControlDefaults.VoidFractionReferencePressureUnits)
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' A Frequency of 1 is the only value that passes; anything else, 0 included, flags.
    ''' </summary>
    Private Function DIAG_Gen_LimitedStepsSavedToOutput() As Boolean
        'Returns whether output is saved less often than every time step.
        Return TransientControl.Frequency <> 1
    End Function

    Private Function DIAG_Gen_TimeVaryingFrictionNotTVSimple() As Boolean
        'Returns whether the transient friction model is anything but TV-Simple.
        Return TransientControl.TransientFrictionModel <> transientFrictionModelEnum.TV_Simple
    End Function

    Private Function DIAG_Pipe_FrictionModelNotAbsolute(ByVal PipeIndex As Integer) As Boolean
        'Return True if Friction Model is not set to Absolute Roughness
        Return PipeObj(PipeIndex).RoughnessType <> frictionModelEnum.Absolute
    End Function

    ''' <summary>
    ''' A material of None, in any letter case, is what this check treats as a user specified size.
    ''' </summary>
    Private Function DIAG_Pipe_UserSpecifiedSizeUsed(ByVal PipeIndex As Integer) As Boolean
        ' Tests if a User Specified Pipe Size is used
        Return PipeObj(PipeIndex).Material = "None"
    End Function

    ''' <summary>
    ''' Exactly 500 sections passes; 501 flags.
    ''' </summary>
    Private Function DIAG_Pipe_ExcessiveSections(ByVal PipeIndex As Integer) As Boolean
        ' Tests if a pipe is sectioned greater than 500 times
        Return PipeObj(PipeIndex).NSections > 500
    End Function

    Private Function DIAG_PipeTransOutput_CavitationBelowWarningLevel(ByVal PipeIndex As Integer) As Boolean
    End Function

    ''' <summary>
    ''' Flags pipes that are too short, too thick for their length or too narrow. The minimum length
    ''' depends on the app number, so the same function serves both app-specific rows in RunTests.
    ''' </summary>
    Private Function DIAG_Pipe_UnusualDimensions(ByVal PipeIndex As Integer) As Boolean
        Dim sngTotalLengthFeet As Single
        Dim sngIDFeet As Single
        Dim sngSlenderness As Single
        Dim IsTooSlender As Boolean

        sngTotalLengthFeet = PipeObj(PipeIndex).LengthTotalFeet
        ' Despite its name, sngIDFeet holds the solver-reduced inside diameter in inches (feet
        ' times 12).
        sngIDFeet = PipeObj(PipeIndex).IDFeet(diaChangeEnum.diaSolverReduced) * 12
        ' Both terms are in inches, so this is the diameter as a percentage of length. A 0.5 ft
        ' diameter on a 1 ft pipe gives 6 / 12 × 100 = 50, which flags; a 1 ft diameter on a 100
        ' ft pipe gives 1.
        sngSlenderness = sngIDFeet / (sngTotalLengthFeet * 12) * 100
        Dim LenUnits As String = PipeObj(PipeIndex).LengthUnits
        Dim IDUnits As String = PipeObj(PipeIndex).IDUnits

        'True if length < 6" (10 ft for apps 9 and 20), ID >= 50% of length, or ID < 1"
        Dim MinLengthFeet As Single = If(GetAppNumber("") = 9 OrElse GetAppNumber("") = 20, 10.0F, 0.5F)
        ' Example: a 0.05 ft diameter is 0.6 inches and flags on its own; a 5 ft pipe passes the
        ' length test in app 1 but flags in apps 9 and 20.
        IsTooSlender = (sngTotalLengthFeet < MinLengthFeet OrElse sngSlenderness >= 50 OrElse sngIDFeet < 1)

        ' Flags a length under 0.5 ft (10 ft for apps 9 and 20), a slenderness of 50% or
        ' more, or a diameter under 1 inch.
        Return IsTooSlender

    End Function

    Private Function DIAG_Pipe_UnusualWavespeed(ByVal PipeIndex As Integer) As Boolean
    End Function

    ''' <summary>
    ''' The input, losses and heat-transfer design factors are each checked; the bounds are
    ''' exclusive, so 0.5 and 5 pass, and the input factor is read through DesignFactor(diaInput).
    ''' </summary>
    Private Function DIAG_Pipe_UnusualDesignFactors(ByVal PipeIndex As Integer) As Boolean
        ' Tests if a pipe has the Design Factor greater than 5 or less than 0.5
        Return (PipeObj(PipeIndex).DesignFactor(diaChangeEnum.diaInput) < 0.5) OrElse (PipeObj(PipeIndex).DesignFactor(diaChangeEnum.diaInput) > 5) OrElse
            (PipeObj(PipeIndex).DesignFactorLosses < 0.5) OrElse (PipeObj(PipeIndex).DesignFactorLosses > 5) OrElse
            (PipeObj(PipeIndex).DesignFactorHeatTransfer < 0.5) OrElse (PipeObj(PipeIndex).DesignFactorHeatTransfer > 5)
    End Function

    Private Function DIAG_Pipe_StagnantRegionUsed(ByVal PipeIndex As Integer) As Boolean
        'Runs if the Reference Pressure is non-zero
        Return PipeObj(PipeIndex).ReferencePressure <> 0
    End Function

    ''' <summary>
    ''' Only these three restraint types count as using the thin-walled correlation; every other
    ''' restraint type returns False.
    ''' </summary>
    Private Function DIAG_Pipe_UsingThinWallCorrelation(ByVal PipeIndex As Integer) As Boolean
        'Return True if thin wall friction correction is set.
        Return PipeObj(PipeIndex).RestraintType = fatigueJointTypeEnum.fatigueBranchConnection OrElse
                PipeObj(PipeIndex).RestraintType = fatigueJointTypeEnum.fatigueTeeConnectionHotTGuide OrElse
                PipeObj(PipeIndex).RestraintType = fatigueJointTypeEnum.fatigueTeeConnectionRotationAllowed
    End Function

    Private Function DIAG_Pipe_PartiallyFullUsed(ByVal PipeIndex As Integer) As Boolean
        ' Simply returns whether or not Partial Full pipes are used within a data set
        Return PipeObj(PipeIndex).SupportsPartiallyFull
    End Function

    ''' <summary>
    ''' Flags laminar or transitional flow in a pipe when a laminar correction method is selected.
    ''' Without an output file it returns False, and Run_Diagnostic then marks the row Unknown
    ''' because this test is recorded with OutputRequired True.
    ''' </summary>
    Private Function DIAG_PipeSteadyOutput_LaminarCorrectionsUsed(ByVal PipeIndex As Integer) As Boolean
        'Verifies if Laminar corrections have been applied.
        If OpenTransFile() Then
            ' The output is addressed through GetObjIndexFromTag with the pipe's Number, not its
            ' PipeObj index.
            Dim Index As Integer = TransOutFile.GetObjIndexFromTag(TransObjTypeEnum.TransObjTypePipe, PipeObj(PipeIndex).Number, 0)
            If SystemData.KCorrectForNonnewtonianMethod <> kcorrectTypeEnum.kcorrectNone Then
                ' Flags when the value read with item 89 lies strictly between 0 and the turbulent
                ' transition Reynolds number from SystemData; a value of exactly 0 never flags.
                ' The same value is read twice.
                If TransOutFile.GetSingleValue(TransObjTypeEnum.TransObjTypePipe, Index, 89, 0, -1, "None", True, 0) < SystemData.ReTransTurb AndAlso TransOutFile.GetSingleValue(TransObjTypeEnum.TransObjTypePipe, Index, 89, 0, -1, "None", True, 0) > 0.0 Then Return True
            End If
            Return False
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Without output it returns False, and Run_Diagnostic still marks the row Unknown because
    ''' OutputRequired is True for this test.
    ''' </summary>
    Private Function DIAG_PipeSteadyOutput_NegativeAbsolutePressuresExist(ByVal PipeIndex As Integer) As Boolean
        'Verifies if the absolute pressure is negative.
        If OpenTransFile() Then
            Dim Index As Integer = TransOutFile.GetObjIndexFromTag(TransObjTypeEnum.TransObjTypePipe, PipeObj(PipeIndex).Number, 0)
            ' Any value below 0 read with item 15 flags; exactly 0 passes.
            Return TransOutFile.GetSingleValue(TransObjTypeEnum.TransObjTypePipe, Index, 15, 0, -1, "None", True, 0) < 0.0
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Without output this returns False and Run_Diagnostic marks the row Unknown, as for the other
    ''' steady-output checks.
    ''' </summary>
    Private Function DIAG_PipeSteadyOutput_NonNewtonianWithHighReynolds(ByVal PipeIndex As Integer) As Boolean
        'Power=3, bingham=4
        If OpenTransFile() Then
            Dim Index As Integer = TransOutFile.GetObjIndexFromTag(TransObjTypeEnum.TransObjTypePipe, PipeObj(PipeIndex).Number, 0)
            ' Uses the pipe's own viscosity model, not the system one; only Power Law or Bingham
            ' Plastic pipes go on to the value test, and only a value above 100000 from item 89
            ' flags.
            If PipeObj(PipeIndex).ViscosityData.ViscosityModel = viscosityModelEnum.viscosityModelPowerLaw OrElse PipeObj(PipeIndex).ViscosityData.ViscosityModel = viscosityModelEnum.viscosityModelBinghamPlastic Then
                If TransOutFile.GetSingleValue(TransObjTypeEnum.TransObjTypePipe, Index, 89, 0, -1, "None", True, 0) > 100000 Then Return True
            End If
            Return False
        Else
            Return False
        End If
    End Function

#Region "Junctions"

    ''' <summary>
    ''' Flags an assigned-pressure junction whose connected pipes have mixed signed indices.
    ''' Junctions of other types and those with one pipe return False; with no pipes the loop does
    ''' not run and the result is also False.
    ''' </summary>
    Private Function DIAG_Jct_AssignedPressurePipesInAndOut(ByVal JctIndex As Integer) As Boolean
        'Test assigned pressure junctions with more than 1 pipe for all pipes in.
        If JctObj(JctIndex).JctType <> JunctionTypeEnum.JctTypeKnownPressure OrElse JctObj(JctIndex).NumberOfPipes = 1 Then
            Return False
        Else
            'Assigned pressure has more than 1 pipe connected.  Test if all pipes have the same sign.
            For i As Integer = 2 To JctObj(JctIndex).NumberOfPipes
                ' Every pipe's sign is compared with the first one: signs +, +, - flag at the
                ' third pipe, while all + or all - pass.
                If Math.Sign(JctObj(JctIndex).PipeIndexSigned(i)) <> Math.Sign(JctObj(JctIndex).PipeIndexSigned(1)) Then
                    Return True
                End If
            Next i
            Return False
        End If
    End Function

    ''' <summary>
    ''' Only control valves are tested; a cleared Use Default Failure Action flag gives True.
    ''' </summary>
    Private Function DIAG_Jct_ControlValveDefaultActionsModified(ByVal JctIndex As Integer) As Boolean
        If JctObj(JctIndex).JctType <> JunctionTypeEnum.JctTypeControlValve Then
            Return False
        Else
            Return Not JctObj(JctIndex).JControlValve.UseDefaultFailureAction
        End If
    End Function

    ''' <summary>
    ''' For a valve or control valve with a Cv versus open % profile, flags when the profile gives a
    ''' non-zero value at 0. A profile with no data points is not tested, and other junction types
    ''' return False.
    ''' </summary>
    Private Function DIAG_Jct_ValveCVvsOpenMissingZeroZeroPoint(ByVal JctIndex As Integer) As Boolean
        If Not (JctObj(JctIndex).JctType = JunctionTypeEnum.JctTypeControlValve Or JctObj(JctIndex).JctType = JunctionTypeEnum.JctTypeValve) Then
            Return False
        Else
            If JctObj(JctIndex).JctType = JunctionTypeEnum.JctTypeValve Then
                If JctObj(JctIndex).JValve.OpenPctInfo.NumDataPoints > 0 Then
                    ' The valve and control valve branches make the same test on their own
                    ' OpenPctInfo.
                    If JctObj(JctIndex).JValve.OpenPctInfo.GetInterpolatedValue(0, 1, True, False, 0) <> 0 Then
                        Return True
                    End If
                End If
            Else
                If JctObj(JctIndex).JControlValve.OpenPctInfo.NumDataPoints > 0 Then
                    If JctObj(JctIndex).JControlValve.OpenPctInfo.GetInterpolatedValue(0, 1, True, False, 0) <> 0 Then
                        Return True
                    End If
                End If
            End If
            Return False
        End If
    End Function

    ''' <summary>
    ''' Only tee junctions count, and any loss type other than Basic is treated as Detailed.
    ''' </summary>
    Private Function DIAG_Jct_DetailedTeesUsed(ByVal JctIndex As Integer) As Boolean
        Return JctObj(JctIndex).JctType = JunctionTypeEnum.JctTypeTee AndAlso JctObj(JctIndex).JTeeWye.LossType <> TeeWyeLossTypeEnum.TeeWyeBasic
    End Function

    ''' <summary>
    ''' Known-pressure and known-flow junctions each carry a TransientSpecialCondition; the value 2
    ''' on either flags.
    ''' </summary>
    Private Function DIAG_Jct_InfinitePipeUsed(ByVal JctIndex As Integer) As Boolean
        Return (JctObj(JctIndex).JctType = JunctionTypeEnum.JctTypeKnownPressure AndAlso JctObj(JctIndex).JPresKnown.TransientSpecialCondition = 2) OrElse
                (JctObj(JctIndex).JctType = JunctionTypeEnum.JctTypeKnownFlow AndAlso JctObj(JctIndex).JFlowKnown.TransientSpecialCondition = 2)
    End Function

    ''' <summary>
    ''' Only the nine junction types listed, and only when their loss model is polynomial, go on to
    ''' the point count; every other junction returns False.
    ''' </summary>
    Private Function DIAG_Jct_ResistanceCurveLessThanThreePoints(ByVal JctIndex As Integer) As Boolean
        If Not ((JctObj(JctIndex).JctType = JunctionTypeEnum.JctTypeValve AndAlso JctObj(JctIndex).JValve.LossType = lossModelEnum.lossModelPolynomial) OrElse
         (JctObj(JctIndex).JctType = JunctionTypeEnum.JctTypeCheckValve AndAlso JctObj(JctIndex).JCheckValve.LossType = lossModelEnum.lossModelPolynomial) OrElse
        (JctObj(JctIndex).JctType = JunctionTypeEnum.JctTypeReliefValve AndAlso JctObj(JctIndex).JReliefValve.LossType = lossModelEnum.lossModelPolynomial) OrElse
         (JctObj(JctIndex).JctType = JunctionTypeEnum.JctTypeOrifice AndAlso JctObj(JctIndex).JOrifice.LossType = lossModelEnum.lossModelPolynomial) OrElse
         (JctObj(JctIndex).JctType = JunctionTypeEnum.JctTypeVenturi AndAlso JctObj(JctIndex).JVenturi.LossType = lossModelEnum.lossModelPolynomial) OrElse
         (JctObj(JctIndex).JctType = JunctionTypeEnum.JctTypeScreen AndAlso JctObj(JctIndex).JScreen.LossType = lossModelEnum.lossModelPolynomial) OrElse
         (JctObj(JctIndex).JctType = JunctionTypeEnum.JctTypeHeatExch AndAlso JctObj(JctIndex).JHeatExch.LossType = lossModelEnum.lossModelPolynomial) OrElse
         (JctObj(JctIndex).JctType = JunctionTypeEnum.JctTypeNozzleSpray AndAlso JctObj(JctIndex).JSpray.LossType = lossModelEnum.lossModelPolynomial) OrElse
         (JctObj(JctIndex).JctType = JunctionTypeEnum.JctTypeCombinedGC AndAlso JctObj(JctIndex).JGenComp.LossType = lossModelEnum.lossModelPolynomial)) Then
            Return False
        End If
        Dim RawDataFileName As String = JctObj(JctIndex).RawDataFileName
        ' AndAlso keeps GetDataSetIndex from being reached when no raw data file is named, so a
        ' curve without a raw data file never flags here. A named data set with two points flags;
        ' three or more pass.
        If RawDataFileName <> "None" AndAlso RawDataManager(RawDataManager.GetDataSetIndex(RawDataFileName)).NumDataPoints < 3 Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Flags a polynomial-loss resistance curve whose loss at zero flow is more than 5% of the
    ''' largest loss entered, or any non-zero loss when no raw data file is named. Junction types
    ''' without a resistance curve, and non-polynomial loss models, return False.
    ''' </summary>
    Private Function DIAG_Jct_ResistanceCurveHasOffset(ByVal Jctindex As Integer) As Boolean
        Dim RawDataSet As CRawDataSet

        ' Declared As Object so LossType, CurveFitType and CurveFitConstant can be read from each
        ' junction class by late binding.
        Dim ResFitObj As Object   'Don't use JSB!
        Select Case JctObj(Jctindex).JctType
            Case JunctionTypeEnum.JctTypeValve
                ResFitObj = JctObj(Jctindex).JValve
            Case JunctionTypeEnum.JctTypeCheckValve
                ResFitObj = JctObj(Jctindex).JCheckValve
            Case JunctionTypeEnum.JctTypeReliefValve
                ResFitObj = JctObj(Jctindex).JReliefValve
            Case JunctionTypeEnum.JctTypeOrifice
                ResFitObj = JctObj(Jctindex).JOrifice
            Case JunctionTypeEnum.JctTypeVenturi
                ResFitObj = JctObj(Jctindex).JVenturi
            Case JunctionTypeEnum.JctTypeScreen
                ResFitObj = JctObj(Jctindex).JScreen
            Case JunctionTypeEnum.JctTypeHeatExch
                ResFitObj = JctObj(Jctindex).JHeatExch
            Case JunctionTypeEnum.JctTypeNozzleSpray
                ResFitObj = JctObj(Jctindex).JSpray
            Case JunctionTypeEnum.JctTypeCombinedGC
                ResFitObj = JctObj(Jctindex).JGenComp
            Case Else
                Return False
        End Select
        If ResFitObj.LossType <> lossModelEnum.lossModelPolynomial Then Return False

        Dim MaxLoss As Single
        Const OffsetFraction As Single = 0.05
        Dim OffsetCutoff As Single
        Dim RawDataFileName As String = JctObj(Jctindex).RawDataFileName
        If RawDataFileName <> "None" Then
            RawDataSet = RawDataManager(RawDataManager.GetDataSetIndex(RawDataFileName))
            MaxLoss = RawDataSet.GetMaxYValue(1)
            ' Example: a raw data set whose largest Y value is 200 gives a cutoff of 10, so a
            ' zero-flow loss of 12 flags and 8 passes.
            OffsetCutoff = OffsetFraction * MaxLoss
        Else
            ' With no raw data file the cutoff is 0, so any non-zero loss at zero flow flags.
            OffsetCutoff = 0
        End If

        Dim FitType As curvefittypeEnums = ResFitObj.CurveFitType
        If FitType = curvefittypeEnums.curvefittypePolynomial Then
            ' For a polynomial fit CurveFitConstant(0) is the constant term, the loss the fit
            ' gives at zero flow.
            If Math.Abs(ResFitObj.CurveFitConstant(0)) > OffsetCutoff Then Return True
            Return False
        ElseIf FitType = curvefittypeEnums.curvefittypeXYInterpolation Then
            ' For an XY interpolation fit the data set itself is interpolated at 0 and compared
            ' with the same cutoff. Fit types other than these two reach the end and return the
            ' Boolean default, False.
            Return (Math.Abs(RawDataSet.GetInterpolatedValue(0, 1, True, False, 0)) > OffsetCutoff)
        End If

    End Function

    ''' <summary>
    ''' Flags a polynomial-loss resistance curve whose loss does not keep rising with positive flow.
    ''' For a polynomial fit it looks for places where the slope is zero or negative at positive
    ''' flow; for an XY interpolation fit it requires strictly rising Y values. Junction types
    ''' without a resistance curve and non-polynomial loss models return False.
    ''' </summary>
    Private Function DIAG_Jct_ResistanceCurvePoorlyFormed(ByVal JctIndex As Integer) As Boolean
        Dim RawDataSet As CRawDataSet
        Dim b, c, d, e As Double
        Dim Root1, Root2, Root3 As Double
        Dim i As Integer

        Dim ResFitObj As Object   'Don't use JSB!
        Select Case JctObj(JctIndex).JctType
            Case JunctionTypeEnum.JctTypeValve
                ResFitObj = JctObj(JctIndex).JValve
            Case JunctionTypeEnum.JctTypeCheckValve
                ResFitObj = JctObj(JctIndex).JCheckValve
            Case JunctionTypeEnum.JctTypeReliefValve
                ResFitObj = JctObj(JctIndex).JReliefValve
            Case JunctionTypeEnum.JctTypeOrifice
                ResFitObj = JctObj(JctIndex).JOrifice
            Case JunctionTypeEnum.JctTypeVenturi
                ResFitObj = JctObj(JctIndex).JVenturi
            Case JunctionTypeEnum.JctTypeScreen
                ResFitObj = JctObj(JctIndex).JScreen
            Case JunctionTypeEnum.JctTypeHeatExch
                ResFitObj = JctObj(JctIndex).JHeatExch
            Case JunctionTypeEnum.JctTypeNozzleSpray
                ResFitObj = JctObj(JctIndex).JSpray
            Case JunctionTypeEnum.JctTypeCombinedGC
                ResFitObj = JctObj(JctIndex).JGenComp
            Case Else
                Return False
        End Select
        If ResFitObj.LossType <> lossModelEnum.lossModelPolynomial Then Return False

        ' Small positive threshold so a slope or root that is only numerically above zero does not
        ' count.
        Dim Tol As Single = 0.0001
        Dim FitType As curvefittypeEnums = ResFitObj.CurveFitType
        If FitType = curvefittypeEnums.curvefittypePolynomial Then
            Select Case ResFitObj.NumCurveFitConsts
                ' A constant curve has no slope term to test and passes.
                Case 1
                Case 2
                    b = ResFitObj.CurveFitConstant(1)
                    ' A straight line a + b·x must have slope b of at least Tol; b = 0.00005 or
                    ' any negative b flags.
                    If b < Tol Then Return True
                Case 3
                    c = ResFitObj.CurveFitConstant(2)
                    b = ResFitObj.CurveFitConstant(1)
                    ' For a + b·x + c·x² the slope is zero at x = -b/(2c); testing -b/c has the
                    ' same sign, so a turning point at positive flow flags. Example: b = -2, c = 1
                    ' gives 2 > Tol and flags (minimum at x = 1); b = 2, c = 1 gives -2 and
                    ' passes.
                    If -b / c > Tol Then Return True
                Case 4
                    d = ResFitObj.CurveFitConstant(3)
                    c = ResFitObj.CurveFitConstant(2)
                    b = ResFitObj.CurveFitConstant(1)
                    Dim B1, A1 As Double
                    ' The slope of the cubic fit is 3d·x² + 2c·x + b, and these coefficients go to
                    ' QUADRATIC; a positive root means the slope reaches zero at a positive flow,
                    ' so the curve turns there.
                    A1 = 3 * d : B1 = 2 * c
                    QuarticSolution.QUADRATIC(A1, B1, b, Root1, Root2, i)
                    If Root1 > Tol OrElse Root2 > Tol Then Return True
                Case 5
                    e = ResFitObj.CurveFitConstant(4)
                    d = ResFitObj.CurveFitConstant(3)
                    c = ResFitObj.CurveFitConstant(2)
                    b = ResFitObj.CurveFitConstant(1)
                    Dim B1, A1, Q1 As Double
                    If e <> 0 Then
                        ' The slope of the quartic fit is 4e·x³ + 3d·x² + 2c·x + b, whose roots
                        ' come from CUBIC.
                        A1 = 4 * e : B1 = 3 * d : Q1 = 2 * c
                        QuarticSolution.CUBIC(A1, B1, Q1, b, Root1, Root2, Root3, i)
                    Else
                        ' With e = 0 the slope has no cubic term, so its roots come from QUADRATIC
                        ' instead.
                        B1 = 3 * d : Q1 = 2 * c
                        QuarticSolution.QUADRATIC(B1, Q1, b, Root1, Root2, i)
                    End If
                    If Root1 > Tol OrElse Root2 > Tol OrElse Root3 > Tol Then Return True
            End Select
        ElseIf FitType = curvefittypeEnums.curvefittypeXYInterpolation Then
            RawDataSet = RawDataManager(RawDataManager.GetDataSetIndex(JctObj(JctIndex).RawDataFileName))
            ' An interpolation curve needs at least two valid Y points to show any increase; fewer
            ' flags.
            If RawDataSet.NumValidYDataPoints(1) < 2 Then Return True
            For i = 1 To RawDataSet.NumValidYDataPoints(1) - 1
                ' Each Y must be strictly greater than the one before: Y values 1, 3, 3 flag at
                ' the flat step, while 1, 3, 4 pass.
                If RawDataSet.YValue(i, 1) >= RawDataSet.YValue(i + 1, 1) Then Return True
            Next
        End If
        Return False
    End Function

    ''' <summary>
    ''' Flags pumps whose impeller trim lies outside 80 to 100%, measured as a ratio. Pumps without
    ''' impeller variation, and all non-pump junctions, return False.
    ''' </summary>
    Private Function DIAG_Jct_ImpellerTrimUnreasonable(ByVal JctIndex As Integer) As Boolean
        Dim CurrentTrim As Single

        If JctObj(JctIndex).JctType <> JunctionTypeEnum.JctTypePump Then
            Return False
        Else
            DIAG_Jct_ImpellerTrimUnreasonable = False
            Select Case JctObj(JctIndex).JPump.ImpellerVariationType
                Case ImpellerSelectTypeEnum.ImpellerNone
                    Return False
                Case ImpellerSelectTypeEnum.ImpellerRatio
                    ' A ratio-type trim is used as entered.
                    CurrentTrim = JctObj(JctIndex).JPump.ImpellerRatio
                Case ImpellerSelectTypeEnum.ImpellerSize
                    ' A size-type trim is divided by the impeller diameter of the current
                    ' configuration: a size of 9 against a diameter of 12 gives 0.75 and flags.
                    CurrentTrim = JctObj(JctIndex).JPump.ImpellerSize / JctObj(JctIndex).JPump.PumpConfig(JctObj(JctIndex).JPump.CurrentConfig).ImpellerDia
            End Select
            ' The range is inclusive, so exactly 0.8 or 1.0 passes.
            If (CurrentTrim < 0.8 OrElse CurrentTrim > 1.0) Then
                Return True
            End If
            Return False
        End If
    End Function

    Private Function DIAG_Jct_MultiplePumpsInJunction(ByVal JctIndex As Integer) As Boolean
        If JctObj(JctIndex).JctType <> JunctionTypeEnum.JctTypePump Then
            Return False
        Else
            ' Flags when either count exceeds 1: two parallel pumps in series count 1 flag, and
            ' one of each passes.
            Return Not (JctObj(JctIndex).JPump.NumberParallelPumps <= 1 AndAlso JctObj(JctIndex).JPump.NumberSeriesPumps <= 1)
        End If
    End Function

    Private Function DIAG_Jct_NPSHRAffinityExponentModified(ByVal JctIndex As Integer) As Boolean
        If JctObj(JctIndex).JctType <> JunctionTypeEnum.JctTypePump Then
            Return False
        ElseIf JctObj(JctIndex).JPump.CurrentConfig = 0 Then
            ' A CurrentConfig of 0 returns False before PumpConfig is indexed; otherwise the
            ' current configuration's exponent must be exactly 2 to pass.
            Return False
        Else
            Return JctObj(JctIndex).JPump.PumpConfig(JctObj(JctIndex).JPump.CurrentConfig).NPSHAffinityExponent <> 2
        End If
    End Function

    ''' <summary>
    ''' Only submerged pumps are tested. The submerged input is flagged either as an elevation below
    ''' the junction's elevation or as a pressure at or below ambient, depending on its type.
    ''' </summary>
    Private Function DIAG_Jct_UnusualSubmergedPumpInput(ByVal JctIndex As Integer) As Boolean
        'Pump pressure with ambient of 0 or below is not practical
        If JctObj(JctIndex).JctType <> JunctionTypeEnum.JctTypePump Then
            Return False
        ElseIf Not JctObj(JctIndex).JPump.SubmergedPump Then
            Return False
        Else
            'Only unusual if input HGL < Elevation or Pr < Ambient
            Dim IsUnusual As Boolean = False
            If JctObj(JctIndex).JPump.SubmergedPumpPressureType = IntegralSubPumpEnum.SubmergedElevation Then
                ' The elevation-type input is converted to feet and compared with the first
                ' junction elevation; a value below it flags, while an equal value passes.
                If JctObj(JctIndex).JPump.SubmergedPumpPressure * UNITS.Convert_To_Feet(JctObj(JctIndex).JPump.SubmergedPumpPressureUnits) < JctObj(JctIndex).JctElevation(1) Then
                    IsUnusual = True
                End If
            Else
                ' Both pressures are converted to psid before subtracting, so the units may
                ' differ. Example: an input of 14.7 psia against an ambient of 14.7 psia gives 0
                ' and flags, as does anything lower.
                If JctObj(JctIndex).JPump.SubmergedPumpPressure * UNITS.Convert_To_psid(JctObj(JctIndex).JPump.SubmergedPumpPressureUnits) - SystemData.AmbientPressure * UNITS.Convert_To_psid(SystemData.AmbientPressureUnits) <= 0 Then
                    IsUnusual = True
                End If
            End If
            Return IsUnusual
        End If
    End Function

    Private Function DIAG_Jct_VacuumBreakerExtNotAtmospheric(ByVal JctIndex As Integer) As Boolean
    End Function
    Private Function DIAG_Jct_VacuumBreakerInitialGasMass(ByVal JctIndex As Integer) As Boolean
    End Function

    Private Function DIAG_Jct_VolumeBalanceExists(ByVal JctIndex As Integer) As Boolean
        Return JctObj(JctIndex).JctType = JunctionTypeEnum.JctTypeVolumeBalance
    End Function

    Private Function DIAG_Jct_WeirExists(ByVal JctIndex As Integer) As Boolean
        Return JctObj(JctIndex).JctType = JunctionTypeEnum.JctTypeWeir
    End Function

    Private Function DIAG_JctTransOutput_StateChatter(ByVal JctIndex As Integer) As Boolean
    End Function

    ''' <summary>
    ''' Check valves and pumps keep separate CloseVelocity fields; a value above 0 on either flags,
    ''' while 0 or a negative value passes.
    ''' </summary>
    Private Function DIAG_Jct_CheckValvePositiveCloseVelocity(ByVal JctIndex As Integer) As Boolean
        If (JctObj(JctIndex).JctType = JunctionTypeEnum.JctTypeCheckValve AndAlso JctObj(JctIndex).JCheckValve.CloseVelocity > 0) OrElse
            (JctObj(JctIndex).JctType = JunctionTypeEnum.JctTypePump AndAlso JctObj(JctIndex).JPump.CloseVelocity > 0) Then
            Return True
        Else
            Return False
        End If
    End Function

#End Region

#End Region

    ''' <summary>
    ''' The number is passed to Get_Help unchanged.
    ''' </summary>
    Private Sub ModelDiagnostics_HelpButtonClicked(ByVal sender As Object, ByVal e As CancelEventArgs) Handles MyBase.HelpButtonClicked
        Get_Help(13000)
        e.Cancel = True      'Suppress the Help Message Box
    End Sub

    ''' <summary>
    ''' Closing while the worker runs is cancelled here and requested from the worker instead; the
    ''' completed handler closes the form once the worker stops at its next cancellation check.
    ''' Before Shown has created the worker, or after it finishes, the close goes ahead at once.
    ''' </summary>
    Private Sub ModelDiagnostics_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        If RunTestsBackgroundWorker IsNot Nothing AndAlso RunTestsBackgroundWorker.IsBusy Then
            RunTestsBackgroundWorker.CancelAsync()
            ' The form stays open until the worker completes, then closes from there.
            CloseAfterWorker = True
            ' Cancelling the close keeps the tree and its controls alive while the worker is still
            ' invoking onto them.
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Supplies a tooltip with the full display text of the cell under the mouse, which helps when
    ''' a best-fitted column still truncates text. It returns at once when another handler already
    ''' set e.Info or the event is for a different control.
    ''' </summary>
    Private Sub ToolTipController1_GetActiveObjectInfo(sender As Object, e As ToolTipControllerGetActiveObjectInfoEventArgs) Handles ToolTipController1.GetActiveObjectInfo
        ' Avoid multiple calculations
        If e.Info IsNot Nothing OrElse e.SelectedControl IsNot TREE_Diagnostics Then Return

        Dim tree As TreeList = CType(e.SelectedControl, TreeList)
        Dim hit As TreeListHitInfo
        Dim objectInfo As Object
        Dim text As String

        ' Create a hit information object to check what 
        ' part of the Tree List is displayed under the tooltip.
        hit = tree.CalcHitInfo(e.ControlMousePosition)
        ' Check whether a cell is located under the tooltip.
        ' Set the 'objectInfo' variable to a tooltip's object.
        If hit.HitInfoType = HitInfoType.Cell Then
            ' The cell info object identifies which node and column the tip belongs to, so the
            ' controller can tell when the mouse has moved to a different cell and show new text.
            objectInfo = New TreeListCellToolTipInfo(hit.Node, hit.Column, Nothing)
            ' Set the pop-up text to the cell's display text.
            text = tree.GetRowCellDisplayText(hit.Node, hit.Column)
            e.Info = New ToolTipControlInfo(objectInfo, text)

        End If
    End Sub

End Class
