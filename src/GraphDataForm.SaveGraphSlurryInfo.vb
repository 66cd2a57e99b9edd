' Turns the settings chosen in the graph dialog into a plot on the shared graph form, and checks
' the start and stop times of the transient pipe and junction pages. SaveGraph runs in a fixed
' order: it validates the input, resets the graph form's animation state and the dirty flags, and
' picks the drawing routine that matches the form's usage type. It then applies the labels, sets
' the animation mode and type, and may show a warning about how system curves are computed.
' StartStop_Time_Status checks each time box on its own, then against the other box, then against
' the transient control stop time, and stops at the first failure. The graph form is reached
' through GlobalMod.FORMGraph, so nearly every step here changes state that the form shares with
' the rest of the program.
Partial Friend Class GraphDataForm
    Inherits System.Windows.Forms.Form

#Region "Fields"

#End Region

#Region "Save"

    ''' <summary>
    ''' Returns True only when validation passes, the chosen plot is drawn without ErrorFound being
    ''' set, and the animation setup below runs to the end. Every early Exit Function leaves the
    ''' False that the first line assigns.
    ''' </summary>
    Private Function SaveGraph() As Boolean
        SaveGraph = False
        Dim ErrorFound As Boolean
        ' ValidateMe runs before anything on the graph form is changed here, so rejected input
        ' returns False with the graph form's state untouched.
        If Not ValidateMe() Then Exit Function

        ' Hides the multi-graph panel and resets the skip-data state. It also records the current
        ' usage type as an integer in GraphTypeLastTime.
        GlobalMod.FORMGraph.pnlMultiGraph.Visible = False
        SkippedData = False
        skipdata = 1
        GraphTypeLastTime = CInt(mFormUsageType)

        ' Cleared before clear so that only the two system-curve cases below switch it on for
        ' their draw. It is switched off again after the dispatch.
        GlobalMod.FORMGraph.RunningSolverForSystemCurve = False
        GlobalMod.FORMGraph.clear(False)

        ' An animation that is playing, paused or stopped is moved to Terminate before the new
        ' plot is built. Any other mode is left as it is until the mode is assigned again after
        ' drawing.
        Select Case GlobalMod.FORMGraph.AnimationMode
            Case GlobalMod.AnimationModeEnum.AnimationModePlay, GlobalMod.AnimationModeEnum.AnimationModePause, GlobalMod.AnimationModeEnum.AnimationModeStop
                GlobalMod.FORMGraph.AnimationMode = GlobalMod.AnimationModeEnum.AnimationModeTerminate
        End Select

        ' For profile and gradeline plots, the animation time units are copied from that page's
        ' combo box before drawing. They are copied again after drawing at the end of SaveGraph.
        Select Case mFormUsageType
            Case formusageEnum.formusageGraphProfile
                GlobalMod.FORMGraph.AnimtaionTimeUnits = cmb_ProfileAnimationTimeUnits.AFTListSelectedNameText()
            Case formusageEnum.formusageGraphGradeline
                GlobalMod.FORMGraph.AnimtaionTimeUnits = cmb_GradelineAnimationTimeUnits.AFTListSelectedNameText()
        End Select

        ' The title, legend and Y-axis dirty flags are raised before drawing and lowered together
        ' after ApplyLabelsToGraph. DirtyColors is not raised here but is lowered with the others.
        ' Both design-alert flags start each save as False.
        DirtyGraphTitle = True
        DirtyLeftTitle = True
        DirtyBottomTitle = True
        DirtyLegend = True
        DirtyYAxis = True
        MaxDesignAlertExistsY1 = False
        MinDesignAlertExistsY2 = False

        GlobalMod.FORMGraph.EqualXDataPoints = True

        ' Each case draws one kind of plot and reports failure through ErrorFound, which is
        ' checked after the Select. If CheckMisaVoSetupOK fails for a pump system curve, the
        ' function exits right away, before the solver flag is set and before the transient output
        ' file is closed.
        Select Case mFormUsageType
            Case formusageEnum.formusagePumpSystemCurve
                If Not CheckMisaVoSetupOK() Then
                    Exit Function
                End If
                GlobalMod.FORMGraph.RunningSolverForSystemCurve = True
                DrawPumpSystemCurve(ErrorFound)

            Case formusageEnum.formusageGraphSystemCurve
                GlobalMod.FORMGraph.RunningSolverForSystemCurve = True
                DrawSystemCurve(ErrorFound)

            ' ScenarioIDXsExisting is cleared before SetupScenarios fills it, so indices from an
            ' earlier save are not plotted again. For scenarios 3 and 5 with a Y2 parameter
            ' chosen, the calls run as (3, Y1, first), (3, Y2, not first), (5, Y1, not first), (5,
            ' Y2, not first). IsFirstCall is True only for the very first Y1 call.
            Case formusageEnum.formusageTransientWHPipeData
                ScenarioIDXsExisting.Clear()
                Dim IsFirstCall As Boolean = True
                SetupScenarios()
                For Each idx As Integer In ScenarioIDXsExisting
                    Show_TransientPipeData(ErrorFound, False, idx, IsFirstCall)
                    IsFirstCall = False
                    ' A selected value of 0 or more marks a chosen Y2 parameter. A value below
                    ' zero plots only the Y1 series for each scenario.
                    If ErrorFound = False And cmb_TransientPipeParametersY2.AFTListSelectedValue >= 0 Then
                        Show_TransientPipeData(ErrorFound, True, idx, IsFirstCall)
                    End If
                    ' The loop stops at the first scenario that fails. The legend is set only when
                    ' every scenario drew without error.
                    If ErrorFound Then
                        Exit For
                    End If
                Next
                If Not ErrorFound Then
                    SetDefaultLegend(ErrorFound)
                End If

            ' Follows the same per-scenario pattern as pipe data. The Y2 test here uses
            ' SelectedIndex > 0, so the first entry of the Y2 list never adds a second series.
            Case formusageEnum.formusageTransientWHJctData
                ScenarioIDXsExisting.Clear()
                Dim IsFirstCall As Boolean = True
                SetupScenarios()
                For Each idx As Integer In ScenarioIDXsExisting
                    Show_TransientJunctionData(ErrorFound, False, idx, IsFirstCall)
                    IsFirstCall = False
                    If ErrorFound = False And cmb_TransientJunctionsParameterY2.SelectedIndex > 0 Then
                        Show_TransientJunctionData(ErrorFound, True, idx, IsFirstCall)
                    End If
                    If ErrorFound Then
                        Exit For
                    End If
                Next
                If Not ErrorFound Then
                    SetDefaultLegend(ErrorFound)
                End If

            ' PlotType is set to 0 for a profile and to 1 for a gradeline, after the draw call
            ' returns.
            Case formusageEnum.formusageGraphProfile
                Show_TransientProfileOnPath(ErrorFound, False)

                GlobalMod.FORMGraph.PlotType = 0

            Case formusageEnum.formusageGraphGradeline
                Show_TransientGradelineOnPath(ErrorFound, False)
                GlobalMod.FORMGraph.PlotType = 1

            Case formusageEnum.formusageGraphSolutions
                Show_SelectedSolutions(ErrorFound)

            ' The second XTS series is drawn only when the Y2 combo has a selection and the
            ' selected value is not -1. The legend is set only when both draws succeeded.
            Case formusageEnum.formusageTransientXTSData
                Show_TransientXTSData(ErrorFound, False)
                If (Not ErrorFound) AndAlso (Not (cmb_XTSParameterY2.AFTListSelectedValue = -1) And Not cmb_XTSParameterY2.SelectedIndex = -1) Then
                    Show_TransientXTSData(ErrorFound, True)
                End If
                If Not ErrorFound Then
                    SetDefaultLegend(ErrorFound)
                End If
            Case formusageEnum.formusageGraphSlurrySystemCurve

            ' Force data draws Y1, and then Y2 when the Y2 units combo value is not -1. Unlike the
            ' cases above, SetDefaultLegend runs whether or not ErrorFound was set, and the
            ' ErrorFound check after the Select still ends the save.
            Case formusageEnum.formusageTransientWHForceData
                Show_TransientForceData(ErrorFound, False)
                If (Not ErrorFound) Then
                    If cmb_YUnits_ForcesY2.AFTListSelectedValue() <> -1 Then
                        Show_TransientForceData(ErrorFound, True)
                    End If
                End If
                SetDefaultLegend(ErrorFound)

            Case formusageEnum.formusagePFA
                Show_PFAData(ErrorFound)

        End Select

        ' The solver flag and the output-file close run before the ErrorFound check, so they are
        ' reached whether or not drawing succeeded.
        GlobalMod.FORMGraph.RunningSolverForSystemCurve = False
        GlobalMod.TransOutFile.CloseFile(False)
        If ErrorFound Then Exit Function
        ApplyLabelsToGraph()
        If DirtyYAxis Or (LastUsageWasAnimation And Not AnimationSelected()) Then
        End If
        ' The flags are lowered only after labels have been applied. A failed draw exits above and
        ' leaves them raised.
        DirtyColors = False
        DirtyGraphTitle = False
        DirtyBottomTitle = False
        DirtyLeftTitle = False
        DirtyLegend = False
        DirtyYAxis = False

        ' The animation is configured only after a successful draw. A profile or gradeline in a WH
        ' or XTS transient analysis whose animate option is not None takes its type from the
        ' Output or Solver button. Its mode is then set to Initialize and immediately to Pause, so
        ' it ends up paused. Otherwise the mode is NotUsed, with type Time for profile and
        ' gradeline, and type Max for every other usage type.
        Select Case mFormUsageType
            Case formusageEnum.formusageGraphProfile
                ' The parentheses group the two transient analysis types. The Not-None test
                ' applies to either type.
                If (GlobalMod.FORMMDI.AnalysisType = GlobalMod.analysisTypeEnum.analysisTypeTransientWH Or GlobalMod.FORMMDI.AnalysisType = GlobalMod.analysisTypeEnum.analysisTypeTransientXTS) And Not opt_ProfileAnimateNone.Checked Then
                    If Opt_ProfileAnimateOutput.Checked Then GlobalMod.FORMGraph.AnimationType = GlobalMod.paramValEnum.paramValAnimateOutfile
                    If Opt_ProfileAnimateSolver.Checked Then GlobalMod.FORMGraph.AnimationType = GlobalMod.paramValEnum.paramValAnimateSolver
                    GlobalMod.FORMGraph.AnimationMode = GlobalMod.AnimationModeEnum.AnimationModeInitialize
                    GlobalMod.FORMGraph.AnimationMode = GlobalMod.AnimationModeEnum.AnimationModePause
                Else
                    GlobalMod.FORMGraph.AnimationMode = GlobalMod.AnimationModeEnum.AnimationModeNotUsed
                    GlobalMod.FORMGraph.AnimationType = GlobalMod.paramValEnum.paramValTime
                End If
                GlobalMod.FORMGraph.AnimtaionTimeUnits = cmb_ProfileAnimationTimeUnits.AFTListSelectedNameText

            Case formusageEnum.formusageGraphGradeline
                If (GlobalMod.FORMMDI.AnalysisType = GlobalMod.analysisTypeEnum.analysisTypeTransientWH Or GlobalMod.FORMMDI.AnalysisType = GlobalMod.analysisTypeEnum.analysisTypeTransientXTS) And Not OPT_GradelineAnimateNone.Checked Then
                    If OPT_GradelineAnimateOutput.Checked Then GlobalMod.FORMGraph.AnimationType = GlobalMod.paramValEnum.paramValAnimateOutfile
                    If OPT_GradelineAnimateSolver.Checked Then GlobalMod.FORMGraph.AnimationType = GlobalMod.paramValEnum.paramValAnimateSolver
                    GlobalMod.FORMGraph.AnimationMode = GlobalMod.AnimationModeEnum.AnimationModeInitialize
                    GlobalMod.FORMGraph.AnimationMode = GlobalMod.AnimationModeEnum.AnimationModePause
                Else
                    GlobalMod.FORMGraph.AnimationMode = GlobalMod.AnimationModeEnum.AnimationModeNotUsed
                    GlobalMod.FORMGraph.AnimationType = GlobalMod.paramValEnum.paramValTime
                End If
                GlobalMod.FORMGraph.AnimtaionTimeUnits = cmb_GradelineAnimationTimeUnits.AFTListSelectedNameText

            Case Else
                GlobalMod.FORMGraph.AnimationMode = GlobalMod.AnimationModeEnum.AnimationModeNotUsed
                GlobalMod.FORMGraph.AnimationType = GlobalMod.paramValEnum.paramValMax
        End Select

        'Message box to tell the user to use the converged solution
        If GlobalMod.FORMMDI.AnalysisType = GlobalMod.analysisTypeEnum.analysisTypeTransientXTS Or GlobalMod.FORMMDI.gscAccess = GlobalMod.gscAccessEnum.gscAccessUse Then

            ' The warning applies only to the system-curve and pump system-curve usage types. All
            ' other usage types jump straight to the label that returns True.
            Select Case mFormUsageType
                Case formusageEnum.formusageGraphSystemCurve, formusageEnum.formusagePumpSystemCurve
                Case Else
                    GoTo AlreadyDecidedNotToShowWarningMessage
            End Select

            Dim MsgBoxString As String
            ' The outer If guarantees that XTS analysis or GSC use holds, so one of these three
            ' branches always assigns the opening text. Both together give the combined text, and
            ' each alone gives its own text.
            If GlobalMod.FORMMDI.AnalysisType = GlobalMod.analysisTypeEnum.analysisTypeTransientXTS And GlobalMod.FORMMDI.gscAccess = GlobalMod.gscAccessEnum.gscAccessUse Then
                MsgBoxString = "System curve and Pump vs. system curve generation after an XTS and/or GSC run will show the curves based on the very first time step"
                MsgBoxString = MsgBoxString & " and initial user values, not the final XTS and/or GSC results."
            ElseIf GlobalMod.FORMMDI.AnalysisType = GlobalMod.analysisTypeEnum.analysisTypeTransientXTS Then
                MsgBoxString = "System curve and Pump vs. system curve generation after an XTS run will show " & _
                    "the curves at the very first time step."
            ElseIf GlobalMod.FORMMDI.gscAccess = GlobalMod.gscAccessEnum.gscAccessUse Then
                MsgBoxString = "System Curve and Pump vs. System Curve generation after a GSC run will show the curves " & _
                    "based on the initial user values, not the final GSC values."
            End If

            MsgBoxString = MsgBoxString & vbCrLf & vbCrLf & "To show the curves based on the final results, do the following:"
            MsgBoxString = MsgBoxString & vbCrLf
            MsgBoxString = MsgBoxString & vbCrLf & "1. Change to the Output window"
            MsgBoxString = MsgBoxString & vbCrLf & "2. Create a Disconnected Scenario from the Tools menu"
            MsgBoxString = MsgBoxString & vbCrLf & "3. Load that scenario in Scenario Manager"
            MsgBoxString = MsgBoxString & vbCrLf & "4. Generate the curve again"
            ' The alternative steps are appended only for a steady analysis with GSC in use. That
            ' combination takes the GSC-only text from the branch above and then receives both
            ' lists of steps.
            If GlobalMod.FORMMDI.AnalysisType = GlobalMod.analysisTypeEnum.analysisTypeSteady And _
                GlobalMod.FORMMDI.gscAccess = GlobalMod.gscAccessEnum.gscAccessUse Then
                MsgBoxString = MsgBoxString & vbCrLf & vbCrLf & "Alternatively, you can:"
                MsgBoxString = MsgBoxString & vbCrLf
                MsgBoxString = MsgBoxString & vbCrLf & "1. Use the 'Transfer Results to Initial' feature on the Edit menu to update the input values to the GSC results"
                MsgBoxString = MsgBoxString & vbCrLf & "2. Rerun the model (you can turn off GSC)"
                MsgBoxString = MsgBoxString & vbCrLf & "3. Generate the curve again"
            End If


            ' The warning does not change the result. SaveGraph still returns True once the
            ' message is dismissed.
            MsgBoxtoErrorMsg(MsgBoxString, MsgBoxStyle.Exclamation, GlobalMod.AFTAppName)

        End If
' Reached either by falling through after the warning or by the GoTo for usage types that skip it.
' Both paths return True.
AlreadyDecidedNotToShowWarningMessage:
        SaveGraph = True
    End Function

    Private Function SetupSlurryInfo() As Boolean
        SetupSlurryInfo = False
    End Function

    ''' <summary>
    ''' Returns True unless a check fails, and only the pipe and junction usage types are checked.
    ''' The checks run in order: the start box, the stop box, start greater than stop, start equal
    ''' to stop, start past the limit, then stop past the limit. The first failure clears the
    ''' offending box, shows a message, focuses the box and returns False.
    ''' </summary>
    Private Function StartStop_Time_Status() As Boolean
        StartStop_Time_Status = True
        Dim errormsg As String
        Dim StopTimeSec As Single
        Dim StartTime As Single
        Dim StopTime As Single
        Dim StartTimeJct As Single
        Dim StopTimeJct As Single

        Select Case mFormUsageType
            Case formusageEnum.formusageTransientWHPipeData
                With txt_TransientPipeStartTime
                    ' An empty box is rewritten as "0" and accepted. With start "2" and an empty
                    ' stop, the stop becomes "0", and 2 > 0 then triggers the stop-less-than-start
                    ' message. With both empty, both become 0 and the equality check rejects the
                    ' stop.
                    If String.IsNullOrEmpty(.Text) Then
                        .Text = "0"
                    ElseIf Single.TryParse(.Text, StartTime) Then
                        If CommonNumbers.CSingle(.Text, False, False) < 0 Then
                            .Text = ""
                            errormsg = "The start time cannot be negative. Please enter a new start time."
                            ShowMessage(errormsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
                            .Focus()
                            StartStop_Time_Status = False
                            Exit Function
                        End If
                    Else
                        .Text = ""
                        errormsg = "Only real numbers are allowed for the start time. Please enter a new start time."
                        ShowMessage(errormsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
                        .Focus()
                        StartStop_Time_Status = False
                        Exit Function
                    End If
                End With
                With txt_TransientPipeStoptime
                    If String.IsNullOrEmpty(.Text) Then
                        .Text = "0"
                    ElseIf Single.TryParse(.Text, StopTime) Then
                        If CommonNumbers.CSingle(.Text, False, False) < 0 Then
                            .Text = ""
                            errormsg = "The stop time cannot be negative. Please enter a new stop time."
                            ShowMessage(errormsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
                            .Focus()
                            StartStop_Time_Status = False
                            Exit Function
                        End If
                    Else
                        .Text = ""
                        errormsg = "Only real numbers are allowed for the stop time. Please enter a new stop time."
                        ShowMessage(errormsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
                        .Focus()
                        StartStop_Time_Status = False
                        Exit Function
                    End If
                End With
                ' The greater-than test comes before the equality test, so a reversed range and a
                ' zero-length range produce different messages. Both clear the stop box rather
                ' than the start box.
                If CommonNumbers.CSingle(txt_TransientPipeStartTime.Text, False, False) > CommonNumbers.CSingle(txt_TransientPipeStoptime.Text, False, False) Then
                    txt_TransientPipeStoptime.Text = ""
                    errormsg = "The stop time cannot be less than the start time. Please enter a new stop time."
                    ShowMessage(errormsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
                    txt_TransientPipeStoptime.Focus()
                    StartStop_Time_Status = False
                    Exit Function
                End If
                If CommonNumbers.CSingle(txt_TransientPipeStartTime.Text, False, False) = CommonNumbers.CSingle(txt_TransientPipeStoptime.Text, False, False) Then
                    txt_TransientPipeStoptime.Text = ""
                    errormsg = "The stop time must be greater than the start time. Please enter a new stop time."
                    ShowMessage(errormsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
                    txt_TransientPipeStoptime.Focus()
                    StartStop_Time_Status = False
                    Exit Function
                End If
                ' The limit is the transient control stop time in seconds multiplied by the
                ' conversion factor between seconds and the units shown in
                ' cmb_TransientPipeXUnits. If that factor is 1/60, a 120-second stop time gives a
                ' limit of 2, and a start of 2.5 is rejected.
                StopTimeSec = COMPDATA.TransientControl.StopTimeSeconds * UNITS.GetConversionFactor(UNITS.MeasuredVariable.TimeLarge, "Seconds", cmb_TransientPipeXUnits.Text)
                ' The test is strict, so a start equal to the limit passes here. The stop must
                ' then exceed the start, so it exceeds the limit and is rejected by the next
                ' check.
                If CommonNumbers.CSingle(txt_TransientPipeStartTime.Text, False, False) > StopTimeSec Then
                    txt_TransientPipeStartTime.Text = ""
                    errormsg = "The start time must be less than the transient control stop time. Please enter a new start time."
                    ShowMessage(errormsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
                    txt_TransientPipeStartTime.Focus()
                    StartStop_Time_Status = False
                    Exit Function
                End If
                ' The same limit is computed again for the stop check. A stop exactly equal to the
                ' limit is accepted.
                StopTimeSec = COMPDATA.TransientControl.StopTimeSeconds * UNITS.GetConversionFactor(UNITS.MeasuredVariable.TimeLarge, "Seconds", cmb_TransientPipeXUnits.Text)
                If CommonNumbers.CSingle(txt_TransientPipeStoptime.Text, False, False) > StopTimeSec Then
                    txt_TransientPipeStoptime.Text = ""
                    errormsg = "The stop time must be less than the transient control stop time. Please enter a new stop time."
                    ShowMessage(errormsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
                    txt_TransientPipeStoptime.Focus()
                    StartStop_Time_Status = False
                    Exit Function
                End If
            ' Repeats the pipe checks in the same order, using the junction start and stop boxes.
            Case formusageEnum.formusageTransientWHJctData
                With txt_TransientJunctionsStartTime
                    ' As on the pipe page, an empty junction box becomes "0". An empty stop
                    ' therefore fails one of the range checks that follow, unless the start is
                    ' negative or not a number.
                    If String.IsNullOrEmpty(.Text) Then
                        .Text = "0"
                    ElseIf Single.TryParse(.Text, StartTimeJct) Then
                        If CommonNumbers.CSingle(.Text, False, False) < 0 Then
                            .Text = ""
                            errormsg = "The start time cannot be negative. Please enter a new start time."
                            ShowMessage(errormsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
                            .Focus()
                            StartStop_Time_Status = False
                            Exit Function
                        End If
                    Else
                        .Text = ""
                        errormsg = "Only real numbers are allowed for the start time. Please enter a new start time."
                        ShowMessage(errormsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
                        .Focus()
                        StartStop_Time_Status = False
                        Exit Function
                    End If
                End With
                With txt_TransientJunctionsStoptime
                    If String.IsNullOrEmpty(.Text) Then
                        .Text = "0"
                    ElseIf Single.TryParse(.Text, StopTimeJct) Then
                        If CommonNumbers.CSingle(.Text, False, False) < 0 Then
                            .Text = ""
                            errormsg = "The stop time cannot be negative. Please enter a new stop time."
                            ShowMessage(errormsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
                            .Focus()
                            StartStop_Time_Status = False
                            Exit Function
                        End If
                    Else
                        .Text = ""
                        errormsg = "Only real numbers are allowed for the stop time. Please enter a new stop time."
                        ShowMessage(errormsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
                        .Focus()
                        StartStop_Time_Status = False
                        Exit Function
                    End If
                End With
                ' A reversed or zero-length junction range clears only the stop box and focuses
                ' it.
                If CommonNumbers.CSingle(txt_TransientJunctionsStartTime.Text, False, False) > CommonNumbers.CSingle(txt_TransientJunctionsStoptime.Text, False, False) Then
                    txt_TransientJunctionsStoptime.Text = ""
                    errormsg = "The stop time cannot be less than the start time. Please enter a new stop time."
                    ShowMessage(errormsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
                    txt_TransientJunctionsStoptime.Focus()
                    StartStop_Time_Status = False
                    Exit Function
                End If
                If CommonNumbers.CSingle(txt_TransientJunctionsStartTime.Text, False, False) = CommonNumbers.CSingle(txt_TransientJunctionsStoptime.Text, False, False) Then
                    txt_TransientJunctionsStoptime.Text = ""
                    errormsg = "The stop time must be greater than the start time. Please enter a new stop time."
                    ShowMessage(errormsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
                    txt_TransientJunctionsStoptime.Focus()
                    StartStop_Time_Status = False
                    Exit Function
                End If
                ' The junction limit uses cmb_TransientJunctionsXUnits, so it is expressed in the
                ' units shown on the junction page.
                StopTimeSec = COMPDATA.TransientControl.StopTimeSeconds * UNITS.GetConversionFactor(UNITS.MeasuredVariable.TimeLarge, "Seconds", cmb_TransientJunctionsXUnits.Text)
                If CommonNumbers.CSingle(txt_TransientJunctionsStartTime.Text, False, False) > StopTimeSec Then
                    txt_TransientJunctionsStartTime.Text = ""
                    errormsg = "The start time must be less than the transient control stop time. Please enter a new start time."
                    ShowMessage(errormsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
                    txt_TransientJunctionsStartTime.Focus()
                    StartStop_Time_Status = False
                    Exit Function
                End If
                StopTimeSec = COMPDATA.TransientControl.StopTimeSeconds * UNITS.GetConversionFactor(UNITS.MeasuredVariable.TimeLarge, "Seconds", cmb_TransientJunctionsXUnits.Text)
                If CommonNumbers.CSingle(txt_TransientJunctionsStoptime.Text, False, False) > StopTimeSec Then
                    txt_TransientJunctionsStoptime.Text = ""
                    errormsg = "The stop time must be less than the transient control stop time. Please enter a new stop time."
                    ShowMessage(errormsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
                    txt_TransientJunctionsStoptime.Focus()
                    StartStop_Time_Status = False
                    Exit Function
                End If

        End Select
    End Function

#End Region

End Class
