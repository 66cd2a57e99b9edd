Option Compare Text
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports DevExpress.XtraSpreadsheet.Functions
Imports System.Data.OleDb
Imports System.IO
Imports System.Math


Partial Module SolveMod

    ''' <summary> Checks to see if any transient or fixed flow (source) junctions that have steady state input override values are consistent with the steady-state  input. (4-27-2020) </summary>
    Private Sub SteadyTransientConsistent()
        Dim TempStr As String
        Dim InfoFormObj As New InfoForm()
        Dim J As Integer
        Dim NumBadPoints As Integer = 0

        For J = 1 To MaxJctIndex

            With JctObj(J)
                ' Only junctions with transient data or JctType 2 are checked. A fixed-flow system
                ' curve skips the check.
                If .TransientDataExists() Or .JctType = 2 Then
                    ' A fixed system curve overrides transient data.
                    If Not .SpecificJunctionType.SteadyTransientConsistent(JctObj(J), TempStr) And Not .SystemCurveIsFixedFlow Then
                        ' The title and header are set once, on the first inconsistency found.
                        If NumBadPoints = 0 Then
                            InfoFormObj.Text = "Inconsistent Input"
                            InfoFormObj.LBL_Header.Text = "Inconsistencies exist between steady-state and initial transient input:"
                        End If
                        NumBadPoints = NumBadPoints + 1
                        ' A blank line separates each entry after the first.
                        If NumBadPoints > 1 Then InfoFormObj.LST_Info.AFTListAdd(" ", -1)
                        CommonControls.AddStringArrayToListBox(InfoFormObj.LST_Info, "Junction " & .NumberAndName(False, 1, True) & " - " & TempStr, False)
                    End If
                End If
            End With
        Next

        ' Batch runs write to the log and set BatchFileError instead of showing a dialog.
        ' SolverError is set in both cases and left unchanged when everything agrees.
        If NumBadPoints > 0 Then
            If Not BatchMode Then
                InfoFormObj.ShowData(0, 0, True)
                InfoFormObj.ShowDialog()
            Else
                'Print info to batch log
                InfoFormObj.PrintFormToBatchLog(True)
                BatchFileError = True
            End If
            SolverError = SolverErrorEnum.INCONSISTENT_TRANSIENT_ERROR

        End If

    End Sub

    ''' <summary> Updates the resistance factor in the pipes and legs using the current mass-flow rates. </summary>
    ''' <param name="UseArchivedPipeResistance">   Optional parameter which causes PRatioChange to be computed
    '''                                 but not applied. (4-27-2020) </param>
    ''' <param name="ResistanceChange">            (4-16-2020) </param>
    Private Sub RUpdate(Optional ByRef UseArchivedPipeResistance As Boolean = False, Optional ByRef ResistanceChange As Double = 0.0)

        'If "UseArchivedPipeResistance" is TRUE then
        '    PRatioChange is computed but should NOT be applied..
        '       UseArchivedPipeResistance = TRUE when:
        '         GOAL SEEK input or Incremental Transient solver is active
        '           in TRANSIENTMOD.PLOTPOINTS when SolverError = NO_ERRORS
        '           or SolverError = MATRIX_ERROR

        ' Give a guess for P pipe ratio
        Dim J, DownJct As Integer
        Dim UpJct As Integer
        Dim FtMultDefault As Double
        Dim E As Double
        Dim R2 As Double
        Dim R3 As Double
        Dim PLeg As Double
        Dim FlowNoP As Double 'flow in the leg computed without the press drop in pipes/jcts
        Dim LegWithPressDrops As Boolean 'assume no negative leg pres drops
        Dim FixedFlowLegExists As Boolean
        Dim FlowLeg As Double
        Dim PRelaxed As Single 'pressure relaxation factor
        Dim RLegNow As Double
        Dim LineTemp As String
        Dim FromPipeIndex As Integer
        Dim ToPipeIndex As Integer
        Dim PipeToFromJctInLeg1 As Integer
        Dim PipeToFromJptInLeg2 As Integer

        Dim EndTolerance As Double = 0.000001

        ' Reset so the value reflects only this call's legs.
        ResistanceChange = 0

        If AllJctTypeObj.IconIndex > 0 Then
            FtMultDefault = AllJctTypeObj.CheckAndSetIconColors(-2)

            If GeneralDebugFlag = gendebugEnum.gendebugMatLib Then
                LineTemp = "Ratio = " & FtMultDefault
                WriteDebugLineToFile(LineTemp, 0, "", 1, 0, False)
            End If

            FtMultDefault = System.Math.Abs(FtMultDefault)
            ' A ratio close enough to 1 is snapped to exactly 1 and the default label location is
            ' used.
            If NearRealNumbers(FtMultDefault, 1.0, 0.99999) Then
                FtMultDefault = 1
                AllJctTypeObj.WSLabelDefaultLocation = True
            ElseIf MaxPipeIndex <= 5 Then

                'For small systems use a ratio of 1
                FtMultDefault = 1
                AllJctTypeObj.WSLabelDefaultLocation = True
            Else
                AllJctTypeObj.WSLabelDefaultLocation = False


                ' A zero ratio cannot be scaled by powers of ten, so a fixed default is used.
                If FtMultDefault = 0 Then
                    FtMultDefault = 53.67
                ElseIf FtMultDefault > AutoDetectMultiplier Then
                    ' Scales the ratio into the band 10 to 100 by powers of ten. Example: 2500
                    ' becomes 250, then 25, and 0.3 becomes 3, then 30. A value of exactly 10 or
                    ' 100 is left unchanged.
                    Do While FtMultDefault >= AutoDetectMultiplier
                        FtMultDefault = FtMultDefault / 10
                    Loop
                ElseIf FtMultDefault < 10 Then
                    Do
                        FtMultDefault = FtMultDefault * 10
                    Loop Until FtMultDefault > 10

                End If
            End If
        Else
            FtMultDefault = 1

            AllJctTypeObj.WSLabelDefaultLocation = True

        End If

        For J = 1 To NumSolverLegObjs

            With SolverLegObj(J)
                ' FtMultDefault can only be above 2 when the scaling branch ran. Every other path
                ' sets it to 1, so R3 stays 1 for those models.
                If FtMultDefault > 2 Then
                    If .LegType = CLegObject.legtypeEnum.legtypeVariable Then
                        E = FtMultDefault
                    Else
                        E = FtMultDefault
                    End If

                    ' R3 mixes the leg number J with the junction numbers at both ends, then
                    ' scales it the same way. Example: E=25, J=3, ends 4 and 6 gives 75-4-6=65,
                    ' which is left as is.
                    R3 = (E * J) - .JctIndexAtEndPoint(1) - .JctIndexAtEndPoint(2)
                    R3 = System.Math.Abs(R3)
                    If R3 <= 0 Then
                        R3 = 53.67
                    ElseIf R3 > AutoDetectMultiplier Then
                        Do While R3 >= AutoDetectMultiplier
                            R3 = R3 / 10
                        Loop
                    ElseIf R3 < 10 Then
                        Do
                            R3 = R3 * 10
                        Loop Until R3 > 10

                    End If
                Else
                    R3 = 1
                End If

                ' Relaxation needs a positive resistance from an earlier pass. Otherwise
                ' PRelaxed=1 and RLegNow=0, so the new value is used in full.
                If .RLeg > 0 And SolutionData.ResistanceRelaxation > 0 Then
                    PRelaxed = SolutionData.ResistanceRelaxation
                    RLegNow = .RLeg
                Else
                    PRelaxed = 1
                    RLegNow = 0
                End If

                'MainLeg has a pump or Prv pipe down stream
                If .LegType = CLegObject.legtypeEnum.legtypeVariable Then
                    ' The flow sign picks which end is up- or downstream. For negative flow the
                    ' first and last junctions and pipes swap roles.
                    If .FlowLeg >= 0 Then
                        DownJct = .FirstJctIndex
                        UpJct = .LastJctIndex
                        FromPipeIndex = .PipeIndex(1)
                        ToPipeIndex = .LastPipeIndex(False)
                        PipeToFromJctInLeg1 = FindPipeEndpoint(FromPipeIndex, DownJct)
                        PipeToFromJptInLeg2 = FindPipeEndpoint(ToPipeIndex, UpJct)
                    Else
                        DownJct = .LastJctIndex
                        UpJct = .FirstJctIndex
                        FromPipeIndex = .LastPipeIndex(False)
                        ToPipeIndex = .PipeIndex(1)
                        PipeToFromJctInLeg1 = FindPipeEndpoint(FromPipeIndex, DownJct)
                        PipeToFromJptInLeg2 = FindPipeEndpoint(ToPipeIndex, UpJct)
                    End If
                    'LegWithPressDrops = TRUE is leg pres drop CAN be positive or negative
                    'LegWithPressDrops = FALSE is leg pres drop CANNOT be negative

                    FlowLeg = .FlowLeg
                    FlowNoP = 0
                    ' LegCalcKnownMdot fills FlowNoP and LegWithPressDrops, which are used below.
                    Call LegCalcKnownMdot(J, FlowLeg, FlowNoP, LegWithPressDrops, 0, 0.99F, True)

                    ' A solver error at or below -5 stops the update, and the remaining legs keep
                    ' their old resistances.
                    If SolverError <= -5 Then Exit For

                    'LegWithPressDrops is determined in LegCalcKnownMdot
                    'PLeg = net pressure drop in a leg (without a pump or PRV)
                    'P1 without a pump or a PRV
                    If FlowLeg >= 0 Then
                        If PumpCtrlState(DownJct) >= 5 Or JctIsPRV(DownJct) Then
                            PLeg = PipeObj(FromPipeIndex).OutputPressureStag(PipeToFromJctInLeg1)
                        Else
                            'Pipe is control valve or is part of some other leg directly or
                            '  indirectly fed by a fixed flow leg without a pump or PRV
                            PLeg = JctObj(DownJct).OutputPressureStag
                        End If
                    Else
                        PLeg = (JctObj(DownJct).OutputPressureStag) 'P1
                    End If
                    If FlowLeg >= 0 Then
                        R2 = (PLeg + .dPAddLeg()) - FlowNoP
                    Else
                        R2 = PLeg - .dPAddLeg - FlowNoP
                    End If
                    FixedFlowLegExists = True
                    ' A negligible net drop with no added drop marks a frictionless leg. It gets
                    ' RLeg=-1 and skips the resistance calculation.
                    If System.Math.Abs(R2) / PLeg < EndTolerance And System.Math.Abs(.dPAddLeg) < EndTolerance Then
                        If IsFrictionLessLeg(J) Then
                            'Leg with zero flow rate and zero press drop
                            .RLeg = -1
                            FixedFlowLegExists = False
                        End If
                    End If

                    If FixedFlowLegExists Then
                        ' Near-zero flow would divide by almost zero, so a resistance of 1 is used
                        ' instead.
                        If (System.Math.Abs(FlowLeg) < EndTolerance) Then
                            .RLeg = 1
                        Else
                            ' Resistance is the pressure drop over the flow squared, times R3.
                            ' Example: R2=400, FlowLeg=20, R3=1 gives 400/400=1.
                            .RLeg = System.Math.Abs(R2 / FlowLeg ^ 2) * R3

                            If PRelaxed < 1 Then
                                If RLegNow > 0 And .ChokeStatus <= CLegObject.ChokeEnum.RateDecrChokedDownStream Then
                                    Dim RLegChange As Double
                                    ' Relative change is measured before relaxation, so it shows
                                    ' the unrelaxed jump. Example: RLegNow=2 and a new value of 3
                                    ' give 0.5. ResistanceChange keeps the largest change over all
                                    ' legs.
                                    RLegChange = System.Math.Abs((.RLeg - RLegNow) / RLegNow)
                                    ResistanceChange = Maximum(ResistanceChange, RLegChange)
                                End If
                                ' Moves only part way toward the new value. Example: RLegNow=2,
                                ' new value 3 and PRelaxed=0.5 give 2.5.
                                .RLeg = RLegNow + PRelaxed * (.RLeg - RLegNow)
                                .RLeg = System.Math.Abs(.RLeg)
                            End If
                            ' A zero resistance is replaced by 1, so RLeg is never left at 0 here.
                            If .RLeg = 0 Then .RLeg = 1
                        End If
                    End If

                    .RLegChoke = 1
                    ' For legs choked at both ends, the choke resistance is linear in flow,
                    ' |PLeg/FlowLeg|, not quadratic.
                    If .ChokeStatus >= CLegObject.ChokeEnum.RateDecrChokedBoth And System.Math.Abs(FlowLeg) > EndTolerance Then
                        .RLegChoke = System.Math.Abs(PLeg / FlowLeg)
                    End If
                Else
                    ' Legs that are not of the variable type get a placeholder resistance of 1.
                    .RLeg = 1 'Temp value added later
                    .RLegChoke = 1
                End If

                ' Cancel is checked after each leg. With archived resistance in use, the elapsed
                ' time is not refreshed.
                If CancelSolver() Then
                    Exit For
                ElseIf Not UseArchivedPipeResistance Then
                    UpdateFormIterateTime()
                End If
            End With
        Next

    End Sub

    ''' <summary> Saves the current pressure in the junctions in variable "OldOutputPressureStag" (4-27-2020)</summary>
    ''' <param name="CheckType"> 0 = Check all junctions, 1 = check only the junctions that vary. </param>
    Private Sub SaveCurrentPressures(Optional ByRef CheckType As Integer = 0)

        Dim J, FirstJct, LastJct, JJct As Integer
        Dim JJctNum() As Integer
        ' JJctNum maps loop position to junction number, so one loop serves both modes. Element 0
        ' is never used.
        If CheckType = 0 Then
            FirstJct = 1
            LastJct = MaxJctIndex 'Last junction
            ReDim JJctNum(LastJct)
            For J = FirstJct To LastJct
                JJctNum(J) = J
            Next
        Else
            FirstJct = 1
            LastJct = NEQNS
            ReDim JJctNum(LastJct)

            For J = FirstJct To LastJct
                JJctNum(J) = JctNumOfEqn(J)
            Next
        End If

        For JJct = FirstJct To LastJct
            With JctObj(JJctNum(JJct))


                'Save current junction pressure
                .OldOutputPressureStag = .OutputPressureStag
            End With
        Next

    End Sub

    ''' <summary> Updates the IterateFORM Textbox "txt_Time" with the current solution time. </summary>
    Friend Sub UpdateFormIterateTime()
        If FORMIterate Is Nothing Then Exit Sub

        Dim RunTime As Single
        With FORMIterate
            RunTime = CurrentRunTime(StartTime)

            ' The display is refreshed only when more than 5 has passed since the last refresh, or
            ' on the first call. DoEvents then lets the form repaint and handle pending input such
            ' as Cancel.
            If RunTime - 5 > LastDisplayTime Or LastDisplayTime = 0 Then
                LastDisplayTime = RunTime
                .TXT_Time.Text = TimeDisplay(RunTime, False, False, 2, -1)
                Application.DoEvents()
            End If

        End With
    End Sub

    ''' <summary> Saves the model, making the converged solution the initial guess (clears output data from file) </summary>
    ''' <param name="SolveSystemCurve">   (4-27-2020) </param>
    Friend Sub SaveResultsAsInitialGuess(Optional ByRef SolveSystemCurve As Boolean = False) '

        'If RunState is using SystemCurve interpolated to a target zone, it corrects 
        'input data to give desired system curve and this routine makes it the initial
        'solution (as if running steady-state)

        'Added SolveSystem to allow reporting points on the Result Curve by solving System Curve
        If IsAutomatedSizingUsedAny() AndAlso SolveSystemCurve = False AndAlso OptimizationData.OptimizeLevel >= 4 Then
            ' Automated sizing at optimization level 4 or higher does not overwrite the initial
            ' guess unless a system curve is being solved.
            Exit Sub
        End If

        Dim Multiplier As Single
        If ParameterData.FlowType = 0 Then
            Multiplier = Convert_From_CFS(ParameterData.PreferredUnits(4))
        Else
            Multiplier = Convert_from_lbm_s(ParameterData.PreferredUnits(5))
        End If

        Dim J As Integer
        Dim Temp2Str As String
        Temp2Str = GetPreferredFlowUnits(ParameterData.FlowType)
        For J = 1 To MaxPipeIndex
            With PipeObj(J)
                .InitialFlowType = ParameterData.FlowType
                .InitialFlowUnits = Temp2Str.Trim

                'Preserve  current flow
                If ParameterData.FlowType = 0 Then
                    .InitialFlow = (.OutputFlowPipe * Multiplier) / DensityStaticInPipe(J, 0, -1.0E+20)
                Else
                    .InitialFlow = .OutputFlowPipe * Multiplier
                End If

            End With
        Next

        If ParameterData.PressureType = 0 Then _
             Multiplier = Convert_From_Feet(ParameterData.PreferredUnits(0))
        Temp2Str = GetPreferredPressureUnits(ParameterData.PressureType, False)
        For J = 1 To MaxJctIndex
            With JctObj(J)
                .InitialPressureType = ParameterData.PressureType
                .InitialPressureUnits = Temp2Str

                If .InitialPressureType = 0 Then
                Else
                    .InitialPressure = ConvertPressure(JctObj(J).OutputPressureStag, "", ParameterData.PreferredUnits(6), -1)
                End If
            End With
        Next

        Temp2Str = ParameterData.PreferredUnits(7).Trim
        For J = 1 To MaxJctIndex
            With JctObj(J)
                .InitialTemperatureUnits = Temp2Str
                .InitialTemperature = ConvertTemperature(.OutputTemperatureStag, "", Temp2Str)
                ' The temperature is passed through TemperatureLimit before it becomes the initial
                ' value.
                .InitialTemperature = TemperatureLimit(.InitialTemperature)

            End With
        Next

        'Save the file and erase the output data
        If Not SolveSystemCurve Then
            Dim NoMainFormErrorMessage As Boolean
            ' With SaveModel=1 the project is saved now. Otherwise the flag makes the output be
            ' erased later.
            If OutputData.SaveModel = 1 Then


                SaveProjectDialog(NoMainFormErrorMessage, True)

            Else
                'Change ModelSavedflag to modelnotsavedeeraseoutputrequired to get code in SetMod
                ' to erase output file
                ModelSavedFlag = ModelSaveFlagEnum.modelNotSavedEraseOutputRequired
            End If
        End If
    End Sub

    ''' <summary> Selects the legs and flow paths of the selected pipes and junctions. </summary>
    ''' <param name="ObjectType"> Object type passed on to the leg selection routines. </param>
    Friend Sub SelectLegItems(ByRef ObjectType As Integer)

        Dim JJct As Integer
        Dim PIndex As Integer 'Pipe index
        Dim I, II, III As Integer
        Dim LegIndex, JctIndex As Integer
        Dim PJunc As Integer

        ' Select a leg by choosing any pipe in the leg
        ' Select a leg by choosing any junction in the leg
        '*************Select Pipe**********************
        'Deseletec all pipes and junctions
        'Turn all JctIcons Off
        If (SelectedObjs.NumSelectedPipes() + SelectedObjs.NumSelectedJcts()) = 0 Then
            Exit Sub
        End If

        Dim OldJctOnOff() As jctstatusEnum 'junction state
        ' The array is given at least one element so ReDim stays valid when there are no
        ' junctions.
        If MaxJctIndex > 0 Then
            ReDim OldJctOnOff(MaxJctIndex)
        Else
            ReDim OldJctOnOff(1)
        End If
        ' Junction states are recorded before DetermineLegsNew runs and put back after it, only
        ' when IsThereOutput is -1.
        If OutputData.IsThereOutput = -1 Then
            For JJct = 1 To MaxJctIndex
                OldJctOnOff(JJct) = JctObj(JJct).GetJctState()
            Next
        End If
        'Determine NumLegs and NumInEqns 
        'Determine the junctions in each leg
        Dim InputOnly As Boolean = True
        Dim LocalObjTypes As Boolean = False
        ' Connection indexes are set before the legs are determined.
        SetSolverObjConnectionIndexes(objtypesEnum.objtypeBoth, 0)

        DetermineLegsNew(InputOnly, LocalObjTypes)

        If OutputData.IsThereOutput = -1 Then
            For JJct = 1 To MaxJctIndex
                JctObj(JJct).PutJctState(OldJctOnOff(JJct))
            Next
        End If

        ' With no legs, the routine exits before the current selection is cleared.
        If NumSolverLegObjs = 0 Then Exit Sub

        ' The diagram selection and object flags are cleared. SelectedObjs still holds the picks
        ' used below to reselect whole legs.
        FORMWorkspace.DiagramWS.Selection.Clear()

        For I = 1 To SelectedObjs.NumSelectedPipes()
            PIndex = SelectedObjs.GetSelectedPipe(I)
            PipeObj(PIndex).Selected = False
        Next I

        For I = 1 To SelectedObjs.NumSelectedJcts()
            JctIndex = SelectedObjs.GetSelectedJct(I)
            JctObj(JctIndex).Selected = False
        Next I

        For I = 1 To SelectedObjs.NumSelectedPipes()
            PIndex = SelectedObjs.GetSelectedPipe(I)
            PJunc = PipeObj(PIndex).PipeInWhichLeg
            ' Pipes that are not in any leg are skipped.
            If PJunc > 0 Then 'select junctions within the leg
                SetLegSelected(PJunc, ObjectType)

                Dim DownJct As Integer 'DOWNSTREAM End OF pipeLEG
                DownJct = SolverLegObj(PJunc).FirstJctIndex
                ' Flow paths are followed from both ends of the leg.
                SetFlowPathLegs(PJunc, DownJct, ObjectType)

                JctIndex = SolverLegObj(PJunc).LastJctIndex
                SetFlowPathLegs(PJunc, JctIndex, ObjectType)
            End If
        Next I

        For II = 1 To SelectedObjs.NumSelectedJcts()
            JctIndex = SelectedObjs.GetSelectedJct(II)

            With JctObj(JctIndex)
                'This select does not form a rect of any kind
                If Not ObjectType = 1 Then .Selected = True
                If .NumLegsAtJct > 0 Then
                    For III = 1 To .NumLegsAtJct
                        LegIndex = .LegsAtJct(III)
                        SetLegSelected(LegIndex, ObjectType)
                        'Mark the other pipes that are also in the flow path from the selected pipe
                        JJct = SolverLegObj(LegIndex).FirstJctIndex
                        ' The path is followed from the leg's end opposite the selected junction.
                        If JJct = JctIndex Then JJct = SolverLegObj(LegIndex).LastJctIndex
                        SetFlowPathLegs(LegIndex, JJct, ObjectType)

                    Next

                Else
                    ' A junction with no legs at it lies inside a leg, so that leg is used and
                    ' both its ends are followed.
                    LegIndex = .JctInWhichLeg

                    If LegIndex > 0 Then 'select junctions within the leg
                        SetLegSelected(LegIndex, ObjectType)

                        JJct = SolverLegObj(LegIndex).FirstJctIndex
                        'Mark the other pipes that are also in the flow path from the selected pipe
                        SetFlowPathLegs(LegIndex, JJct, ObjectType)
                        JJct = SolverLegObj(LegIndex).LastJctIndex
                        SetFlowPathLegs(LegIndex, JJct, ObjectType)
                    End If
                End If
            End With
        Next

        'This stores the selected colors for the pipes and junctions
        '   for the last selected model
        SetSelectedArrays()
        SetSelectedArraysForDiagram()

    End Sub

    ''' <summary> Various tasks to complete the solution process. </summary>
    Private Sub SendFinalMessages()
        Dim ErrorMessage As String 'string that tells what the error is
        Dim TempStr As String

        ' The protection check can replace any earlier solver result.
        If ProtectCheckTime < GetSpecialOutputFlags(0, True) Then
            SolverError = SolverErrorEnum.PROTECTION_ERROR
        End If

        ' Zero is success, a positive value is reported as error text, and the rest are cancel,
        ' protection or convergence failures.
        If SolverError = SolverErrorEnum.NO_ERRORS Then
            Exec_Time = CurrentRunTime(StartTime)
            TransferCompleteToForm()
        ElseIf SolverError > 0 Then
            TempStr = "Error occurred: " & ErrorToString(CInt(SolverError))
            AddMessageToIterateForm(TempStr)
            FORMIterate.Text = "Error"

        Else
            If SolverError = SolverErrorEnum.CANCEL_SOLVER Then
                'Message is displayed when Cancel button is clicked in IterateForm
            ElseIf SolverError = SolverErrorEnum.PROTECTION_ERROR Then
                ErrorMessage = GetErrorMessage(SolverError)
                FORMIterate.LST_Message.Items.Add((ErrorMessage))
                ' Scrolls the list so the newest message is visible.
                FORMIterate.LST_Message.TopIndex = FORMIterate.LST_Message.Items.Count - 1

                FORMIterate.Text = "Protection Not Found"
                FORMIterate.BTN_ViewOutput.Enabled = False
                FORMIterate.BTN_Pause.Enabled = False
                TempStr = "Copy protection not found."
                ShowMessage(TempStr, MessageBoxButtons.OK, MessageBoxIcon.Error, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)

            ElseIf SolverError < 0 Then
                ErrorMessage = GetErrorMessage(SolverError)
                AddMessageToIterateForm(ErrorMessage)
                FORMIterate.Text = "Convergence Failed"
                ' For XTS transient runs, View Output stays disabled after a failed convergence.
                If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS Then
                    FORMIterate.BTN_ViewOutput.Enabled = False
                Else
                    FORMIterate.BTN_ViewOutput.Enabled = True
                End If
                FORMIterate.BTN_Pause.Enabled = False
            End If
        End If
    End Sub

End Module
