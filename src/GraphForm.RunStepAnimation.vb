' Runs step-by-step playback of transient results on this graph and keeps the surrounding document
' view up to date. All mode changes go through the AnimationMode property. Its Play branch turns
' on TimerAnimation, whose setter runs a blocking loop: StepAnimation advances the time slider,
' and Application.DoEvents lets the buttons set the pause or cancel flags that end the loop. Each
' time-slider change turns the slider position into a step and a time, redraws the profile and
' copies the position to the graphs in GraphsToAnimate. The speed slider sets both a per-step
' delay and how many positions each step skips.
Imports ArrowCommonGUI
Imports ArrowGlobal
Imports DevExpress.XtraEditors.DXErrorProvider
Imports DevExpress.XtraEditors.ViewInfo
Imports DevExpress.XtraPrinting
Imports EGIS.ShapeFileLib
Imports Northwoods.GoXWrappers
Imports System.IO

Partial Friend Class GraphForm
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Maps the visible axis corners to control pixels. Top-left comes from (minimum X, maximum Y)
    ''' and bottom-right from (maximum X, minimum Y), so width and height are positive when the axes
    ''' are not reversed. Any failure, such as a diagram that is not a SwiftPlotDiagram, returns the
    ''' empty 0,0,0,0 rectangle.
    ''' </summary>
    Public Function GetPaneRectangle() As Rectangle
        Dim R As New Rectangle(0, 0, 0, 0)
        Try
            Dim D = CType(GRA_Data.Diagram, DevExpress.XtraCharts.SwiftPlotDiagram)
            Dim Loc As DevExpress.XtraCharts.ControlCoordinates = D.DiagramToPoint(GraphAxisX.VisualRange.MinValue, GraphAxisY.VisualRange.MaxValue)
            Dim Loc1 As DevExpress.XtraCharts.ControlCoordinates = D.DiagramToPoint(GraphAxisX.VisualRange.MaxValue, GraphAxisY.VisualRange.MinValue)
            R = New Rectangle(Loc.Point.X, Loc.Point.Y, Loc1.Point.X - Loc.Point.X, Loc1.Point.Y - Loc.Point.Y)
        Catch ex As Exception
        End Try

        Return R
    End Function

    ''' <summary>
    ''' Position 10 is the default speed. Through SLD_AnimateSpeed_Change it gives DelaySpeed -1 (no
    ''' delay) and SkipSteps 0, so every slider position is shown.
    ''' </summary>
    Private Sub BTN_DefaultSpeed_Click(eventSender As Object, eventArgs As EventArgs) Handles BTN_DefaultSpeed.Click
        sld_AnimateSpeed.Value = 10
    End Sub

    Private Sub BTN_Pause_Click(eventSender As Object, eventArgs As EventArgs) Handles BTN_Pause.Click
        If Not EXE_Mode Then On Error Resume Next
        AnimationMode = AnimationModeEnum.AnimationModePause
    End Sub

    Private Sub BTN_Play_Click(eventSender As Object, eventArgs As EventArgs) Handles BTN_Play.Click
        If Not EXE_Mode Then On Error Resume Next
        AnimationMode = AnimationModeEnum.AnimationModePlay
    End Sub

    ''' <summary>
    ''' Capture setup must finish before playback begins; the Play click at the end is only reached
    ''' when nothing here threw.
    ''' </summary>
    Friend Sub BTN_Record_Click(eventSender As Object, eventArgs As EventArgs) Handles BTN_Record.Click
        Try
            ' Set before playback so that SLD_AnimateTime_Change calls WriteMovie when the slider
            ' moves while the mode is Stop.
            RecordAnimation = True
            ' check and setup move space on temp
            If Directory.Exists(My.Computer.FileSystem.SpecialDirectories.Temp & "\AFTMovie") Then
            Else
                Directory.CreateDirectory(My.Computer.FileSystem.SpecialDirectories.Temp & "\AFTMovie")
            End If
            ' Empties the capture folder so frames from an earlier recording are not mixed in.
            If Directory.Exists(My.Computer.FileSystem.SpecialDirectories.Temp & "\AFTMovie") Then
                For Each fil As String In Directory.GetFiles(My.Computer.FileSystem.SpecialDirectories.Temp & "\AFTMovie", "*.*")
                    File.Delete(fil)
                Next
            End If
            ' setup recorder
            If recorder Is Nothing Then
                recorder = New AFTScreenRecorder()
            End If
            ' The capture area is the tiler's client area below the top of GraphTilerMainUC1.
            ' Height is reduced by that top offset, and the origin is converted to screen
            ' coordinates.
            Dim dR As Rectangle = docGraphTiler.ClientRectangle
            dR.Height = dR.Height - docGraphTiler.GraphTilerMainUC1.Top
            Dim pt As Point
            ' When the results toolbar is visible, 24 more pixels are taken off the height and the
            ' origin moves down by 24, so the toolbar strip is left out of the capture.
            If docGraphTiler.GraphTilerMainUC1.Graph.tsb_Graph_Results.Visible Then
                dR.Height = dR.Height - 24
                pt = docGraphTiler.PointToScreen(New Point(0, docGraphTiler.GraphTilerMainUC1.Top + 24))
            Else
                pt = docGraphTiler.PointToScreen(New Point(0, docGraphTiler.GraphTilerMainUC1.Top))
            End If
            dR.Location = pt
            ' If RecordStart returns False, the recorder is stopped at once, but playback still
            ' starts below.
            If recorder.RecordStart(dR, False) Then
            Else
                recorder.RecordStop()
            End If
        Catch ex As Exception
            RecordAnimation = False
            ShowMessage(ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Error, Me)
            Exit Sub
        End Try

        ' Playback starts only when recorder setup did not throw.
        BTN_Play_Click(eventSender, eventArgs)
    End Sub

    ''' <summary>
    ''' Stop must come before Pause because the AnimationMode setter ignores a value equal to the
    ''' current mode. Stop cancels the run, rewinds the slider for output-file animation and resets
    ''' LastStep. Pause then shows the data-point values and re-enables Play.
    ''' </summary>
    Private Sub btn_Stop_Click(sender As Object, e As EventArgs) Handles btn_Stop.Click
        If Not EXE_Mode Then On Error Resume Next
        AnimationMode = AnimationModeEnum.AnimationModeStop
        AnimationMode = AnimationModeEnum.AnimationModePause
    End Sub

    ''' <summary>
    ''' Locks every control in the animation frame while playing, then re-enables only Stop, Pause
    ''' and the speed/time panel, so the user can interrupt or change speed but not step or seek.
    ''' </summary>
    Public Sub AnimationStart()
        For Each C As Control In FRM_Animation.Controls
            C.Enabled = False
        Next
        btn_Stop.Enabled = True
        BTN_Pause.Enabled = True
        pnl_TimeSpeed.Enabled = True
    End Sub

    ''' <summary>
    ''' Re-enables every control in the animation frame, undoing AnimationStart.
    ''' </summary>
    Public Sub AnimationStop()
        For Each C As Control In FRM_Animation.Controls
            C.Enabled = True
        Next
    End Sub

    ''' <summary>
    ''' Single entry point for animation state. The setter returns at once for an unchanged value,
    ''' applies the side effects of the new mode, raises AnimationStepped, and then, except for
    ''' Play, passes the same mode to each graph in GraphsToAnimate.
    ''' </summary>
    Friend Property AnimationMode() As AnimationModeEnum
        Get
            AnimationMode = mvarAnimationMode
        End Get
        Set(ByVal Value As AnimationModeEnum)
            If mvarAnimationMode = Value Then Exit Property

            mvarAnimationMode = Value
            ' A time factor of zero or less is replaced by 1 before any branch uses it.
            If TimeFactor <= 0 Then
                TimeFactor = 1
            End If
            Select Case mvarAnimationMode
                Case AnimationModeEnum.AnimationModeNotUsed
                    FRM_Animation.Visible = False
                    TimerAnimation = False
                    AnimationStop()
                ' Prepares a fresh run. Sliders are rebuilt, and the output file is opened only
                ' long enough for SetupMaxMinScale to fix the chart scale, then closed. LastStep
                ' goes back to 0.
                Case AnimationModeEnum.AnimationModeInitialize
                    FRM_Animation.Visible = False
                    GRA_Data.BringToFront()
                    SetupSpeedSlider()
                    SetupTimeSlider()
                    TimeFactor = Convert_From_seconds(TransientControl.TimeUnits)
                    TransOutFile.OpenFile(False, -1, False)
                    GraphGrTransObj.SetupMaxMinScale(GRA_Data, PlotType)
                    TransOutFile.CloseFile(False)
                    TimerAnimation = False
                    LastStep = 0
                    AnimationStop()
                ' Clears all three loop-exit flags before TimerAnimation is set. If the timer flag
                ' was off, that assignment does not return until the stepping loop ends, so the
                ' event below is raised for Play only after playback has paused, stopped or
                ' finished.
                Case AnimationModeEnum.AnimationModePlay
                    BTN_PreviousStep.Enabled = False
                    BTN_NextStep.Enabled = False
                    sld_AnimateTime.Enabled = False
                    If AnimationType = paramValEnum.paramValAnimateOutfile Then TransOutFile.OpenFile(False, -1, False)
                    FinishedAnimation = False
                    CancelAnimation = False
                    PauseAnimation = False
                    AnimationStart()
                    TimerAnimation = True
                ' Setting TimerAnimation False here is what ends a running loop. This branch is
                ' normally reached from a button click processed inside that loop's DoEvents call,
                ' and PauseAnimation makes the loop condition fail.
                Case AnimationModeEnum.AnimationModePause
                    PauseAnimation = True
                    TimerAnimation = False
                    If AnimationType = paramValEnum.paramValAnimateOutfile Then
                        BTN_PreviousStep.Enabled = True
                        sld_AnimateTime.Enabled = True
                    Else
                        BTN_NextStep.Enabled = False
                        sld_AnimateTime.Enabled = False
                    End If
                    BTN_NextStep.Enabled = True
                    If AnimationType = paramValEnum.paramValAnimateOutfile Then If TransOutFile IsNot Nothing Then TransOutFile.CloseFile(False)
                    ShowDataPointData(True)
                    BTN_Play.Enabled = True
                ' CancelAnimation makes a running loop exit. For output-file animation, rewinding
                ' the slider to its minimum fires SLD_AnimateTime_Change while the mode is already
                ' Stop, which redraws the first step and ends any recording.
                Case AnimationModeEnum.AnimationModeStop
                    CancelAnimation = True
                    TimerAnimation = False
                    BTN_PreviousStep.Enabled = True
                    BTN_NextStep.Enabled = True
                    sld_AnimateTime.Enabled = True
                    If AnimationType = paramValEnum.paramValAnimateOutfile Then
                        sld_AnimateTime.Value = sld_AnimateTime.Minimum
                        If TransOutFile IsNot Nothing Then TransOutFile.CloseFile(False)
                    End If
                    LastStep = 0
                    AnimationStop()
                Case AnimationModeEnum.AnimationModeTerminate
                    If AnimationType = paramValEnum.paramValAnimateOutfile Then If TransOutFile IsNot Nothing Then TransOutFile.CloseFile(False)
                    FRM_Animation.Visible = False
                    AnimationStop()
            End Select
            RaiseEvent AnimationStepped(Me, Value)
            ' Play is not passed to the other graphs; the other modes are passed down so linked
            ' graphs follow pause, stop and reset.
            If Value = AnimationModeEnum.AnimationModePlay Then Exit Property
            For Each grf As GraphForm In GraphsToAnimate
                grf.AnimationMode = Value
            Next
        End Set
    End Property

    ''' <summary>
    ''' The setter only acts on a change to True, and then runs playback synchronously. A change to
    ''' False just records the value; the loop that may be running sees the pause or cancel flag
    ''' instead.
    ''' </summary>
    Friend Property TimerAnimation() As Boolean
        Get
            TimerAnimation = mvarTimerAnimation
        End Get
        Set(ByVal Value As Boolean)
            If mvarTimerAnimation = Value Then Exit Property
            mvarTimerAnimation = Value
            If mvarTimerAnimation = True Then
                btn_Stop.Focus()
                ' Each pass moves the slider one increment, lets listeners read the mode, waits
                ' when DelaySpeed is positive, and pumps messages. Without DoEvents the Pause and
                ' Stop clicks could never set the flags that end the loop.
                Do Until CancelAnimation Or PauseAnimation Or FinishedAnimation
                    StepAnimation(True)
                    RaiseEvent AnimationStepped(Me, AnimationMode) 'gets mode
                    If DelaySpeed > 0 Then
                        Delay(DelaySpeed)
                    End If
                    Application.DoEvents()
                Loop
                ' On natural completion the same Stop-then-Pause sequence as the Stop button runs,
                ' leaving the graph paused with its data shown.
                If FinishedAnimation Then
                    AnimationMode = AnimationModeEnum.AnimationModeStop
                    AnimationMode = AnimationModeEnum.AnimationModePause
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Range 0 to 20 matches the cases in CalcSkipSteps and SLD_AnimateSpeed_Change.
    ''' </summary>
    Friend Sub SetupSpeedSlider()
        With sld_AnimateSpeed
            .SmallChange = 2
            .Minimum = 0
            .Maximum = 20 ' Make sure there is a Maximum greater than the SmallChange
        End With
        SkipSteps = CalcSkipSteps()

    End Sub
    ''' <summary>
    ''' Returns how many slider positions to skip per step. Positions 0 to 10 give 0; faster
    ''' positions grow the skip, for example 15 gives SS = 19 and 1 × (19 + 1) − 1 = 19, so each
    ''' step advances 20 positions. A value outside 0 to 20 leaves SS at 0.
    ''' </summary>
    Private Function CalcSkipSteps() As Integer
        Dim MinIncrement As Integer = 1
        Dim SS As Integer
        Select Case sld_AnimateSpeed.Value
            Case 0, 1, 2, 3, 4, 5, 6, 7, 8, 9, 10
                SS = 0
            Case 11
                SS = 1
            Case 12
                SS = 2
            Case 13
                SS = 4
            Case 14
                SS = 9
            Case 15
                SS = 19
            Case 16
                SS = 39
            Case 17
                SS = 99
            Case 18
                SS = 199
            Case 19
                SS = 399
            Case 20
                SS = 999
        End Select
        CalcSkipSteps = MinIncrement * (SS + 1) - 1
    End Function
    ''' <summary>
    ''' Each slider position is one saved output record, and the step number is the position times
    ''' Frequency. For example, 1000 total steps with Frequency 10 give SmallChange round(1000 / 20
    ''' / 10) = 5 and a Maximum taken from 100 by NearLong. A non-positive result forces Maximum to
    ''' 1.
    ''' </summary>
    Friend Sub SetupTimeSlider()
        With sld_AnimateTime
            .SmallChange = System.Math.Round(TransientControl.TotalTimeSteps / 20 / TransientControl.Frequency)
            .Minimum = 0
            Dim LgValue As Integer = NearLong(TransientControl.TotalTimeSteps / TransientControl.Frequency, False)
            If LgValue > 0 Then
                .Maximum = LgValue
            Else
                .Maximum = 1
            End If
            .Value = 0
        End With
    End Sub
    ''' <summary>
    ''' Plays from LastStep to the slider maximum in increments of SkipSteps + 1. A pause stores the
    ''' reached position in LastStep so the next run resumes there; a cancel resets it to 0.
    ''' </summary>
    Private Sub RunAnimation()
        With sld_AnimateTime
            For StepNum As Integer = LastStep To .Maximum Step SkipSteps + 1
                If StepNum < .Maximum Then .Value = StepNum
                If DelaySpeed > 0 Then
                    Delay(DelaySpeed)
                Else
                    Application.DoEvents()
                End If
                If CancelAnimation Then
                    LastStep = 0
                    Exit For
                End If
                If PauseAnimation Then
                    LastStep = StepNum
                    Exit For
                End If
            Next StepNum
        End With
        ' Running to the end without a pause or cancel ends in the same Stop-then-Pause sequence
        ' as the Stop button.
        If Not CancelAnimation And Not PauseAnimation Then
            AnimationMode = AnimationModeEnum.AnimationModeStop
            AnimationMode = AnimationModeEnum.AnimationModePause
        End If
    End Sub
    ''' <summary>
    ''' Moves the time slider one increment forward or back. An in-range target updates the slider
    ''' and LastStep. A target past the maximum ends playback only in Play mode; a target below the
    ''' minimum is ignored. Example: value 95, maximum 100, SkipSteps 9 gives 105, which sets
    ''' FinishedAnimation and leaves the slider at 95.
    ''' </summary>
    Friend Sub StepAnimation(Optional ByRef Forward As Boolean = True)
        With sld_AnimateTime
            Dim Inc As Integer = SkipSteps + 1
            Dim SN As Integer
            If Forward Then
                SN = .Value + Inc
            Else
                SN = .Value - Inc
            End If
            If SN <= .Maximum And SN >= .Minimum Then
                .Value = SN
                LastStep = SN
            ElseIf SN > .Maximum And AnimationMode = AnimationModeEnum.AnimationModePlay Then
                FinishedAnimation = True
                LastStep = 0
            End If
        End With
    End Sub
    ''' <summary>
    ''' Positions 0 to 9 give positive delays, longest at 0. Positions 10 and above give -1, which
    ''' callers treat as no delay because they test DelaySpeed &gt; 0. The skip is recomputed too,
    ''' so the top half of the slider speeds up by skipping records instead.
    ''' </summary>
    Friend Sub SLD_AnimateSpeed_Change(eventSender As Object, eventArgs As EventArgs) Handles sld_AnimateSpeed.ValueChanged
        If Not EXE_Mode Then On Error Resume Next
        Select Case sld_AnimateSpeed.Value
            Case 0
                DelaySpeed = 3
            Case 1
                DelaySpeed = 2
            Case 2
                DelaySpeed = 1
            Case 3
                DelaySpeed = 0.4
            Case 4
                DelaySpeed = 0.1
            Case 5
                DelaySpeed = 0.04
            Case 6
                DelaySpeed = 0.02
            Case 7
                DelaySpeed = 0.01
            Case 8
                DelaySpeed = 0.005
            Case 9
                DelaySpeed = 0.002
            Case Else
                DelaySpeed = -1
        End Select
        SkipSteps = CalcSkipSteps()
    End Sub
    ''' <summary>
    ''' Scenario indexes of this graph. The time-slider handler repeats its work once per entry, and
    ''' GraphPropertiesChanged picks the multi-scenario icon when there are more than one.
    ''' </summary>
    Friend Property ScenarioIDXsExisting As New List(Of Integer)
    Friend Property SeriesScenarioIDX As New Dictionary(Of Integer, Integer)
    ''' <summary>
    ''' The loop body does not read ScenarioIDX, so the update repeats once per entry in
    ''' ScenarioIDXsExisting and does nothing when the list is empty.
    ''' </summary>
    Friend Sub SLD_AnimateTime_Change(eventSender As Object, eventArgs As EventArgs) Handles sld_AnimateTime.ValueChanged
        Dim Cntr = 0
        For Each ScenarioIDX As Integer In ScenarioIDXsExisting
            If Not EXE_Mode Then On Error Resume Next
            ' Example: slider 5, Frequency 10, TimeStep 0.001, StartTime 0 gives step 50 and time
            ' 0.05, shown as "0.0500".
            CurrentStep = sld_AnimateTime.Value * TransientControl.Frequency
            CurrentTime = (CurrentStep * TransientControl.TimeStep) + TransientControl.StartTime
            ' Times of magnitude below 0.001 switch to scientific notation so they do not show as
            ' 0.0000. For example, 0.0002 shows as "2.00000E-04"; exactly zero keeps fixed format.
            If Math.Abs(CurrentTime) < 0.001 Then
                If CurrentTime = 0 Then
                    LBL_Time.Text = Format(CurrentTime, "0.0000")
                Else
                    LBL_Time.Text = Format(CurrentTime, "0.00000E+00")
                End If
            Else
                LBL_Time.Text = Format(CurrentTime, "0.0000")
            End If
            LBL_TimeStep.Text = ToSTR(CurrentStep)
            Dim AnimationTime = ConvertValue(TransObjTypeEnum.TransObjTypePipe,
                                             CurrentTime, AnimtaionTimeUnits, TransientControl.TimeUnits)
            Dim StopTime = ConvertValue(TransObjTypeEnum.TransObjTypePipe,
                                             TransientControl.StopTime, AnimtaionTimeUnits, TransientControl.TimeUnits)
            Dim StartTime = ConvertValue(TransObjTypeEnum.TransObjTypePipe,
                                             TransientControl.StartTime, AnimtaionTimeUnits, TransientControl.TimeUnits)
            UpdateTime()
            Select Case AnimationMode
                Case AnimationModeEnum.AnimationModePlay, AnimationModeEnum.AnimationModePause
                    ' Only steps between 0 and TotalTimeSteps are drawn, and PlotProfile is called
                    ' only for PlotType 0.
                    If CurrentStep >= 0 And CurrentStep <= TransientControl.TotalTimeSteps Then
                        TransOutFile.OpenFile(False, -1, False)
                        If PlotType = 0 Then GraphGrTransObj.PlotProfile(0, CurrentStep, False, Nothing, 0)
                    End If
                    If docGraphTiler.ControllerGraphAnimationMode = AnimationModeEnum.AnimationModePause Then
                        ShowDataPointData(True)
                    End If

                ' Stop mode is reached when the Stop branch rewinds the slider. The file is closed
                ' for output-file animation, and an active recording is ended here.
                Case AnimationModeEnum.AnimationModeStop
                    If CurrentStep >= 0 And CurrentStep <= TransientControl.TotalTimeSteps Then
                        TransOutFile.OpenFile(False, -1, False)
                        If PlotType = 0 Then GraphGrTransObj.PlotProfile(0, CurrentStep, False, Nothing, 0)

                        If AnimationType = paramValEnum.paramValAnimateOutfile Then
                            TransOutFile.CloseFile(False)
                        End If
                        If RecordAnimation Then
                            WriteMovie()
                        End If
                        ShowDataPointData(True)
                    End If
            End Select

            ' Copies the position to linked graphs. The inequality check stops two graphs that
            ' list each other from setting each other's slider back and forth.
            For Each grf As GraphForm In GraphsToAnimate
                If grf.sld_AnimateTime.Value <> sld_AnimateTime.Value Then grf.sld_AnimateTime.Value = sld_AnimateTime.Value
            Next
            Cntr += 1
        Next
    End Sub

    Friend Property ShowTime As Boolean
    Friend Property ShowTimeValue As Double
    Friend Property ShowCrosshairOther As Boolean
    Friend Property ShowCrosshairOtherValue As Double

    ''' <summary>
    ''' Works when the X axis Tag holds the unit wrapped in one character on each side, for example
    ''' "(s)" giving "s". A Tag that is missing or shorter than two characters throws, and the catch
    ''' leaves ShowTime False with ShowTimeValue unchanged.
    ''' </summary>
    Public Sub AddTimeLabel(seconds As Double)
        Try
            Dim unitStr = GraphAxisX.Tag.ToString
            unitStr = unitStr.Substring(1, unitStr.Length - 2)
            Dim family = GetUnitFamilyIndexFromUnitName(unitStr)
            ' The marker is only set for an axis in the time unit family; the seconds value is
            ' converted into the axis unit.
            If GetUnitFamilyName(family) = "Time Units" Then
                ShowTimeValue = Convert_From_seconds(unitStr) * seconds
                ShowTime = True
            Else
                ShowTimeValue = 0
                ShowTime = False
            End If

        Catch ex As Exception
            ShowTime = False
        End Try

    End Sub

    ''' <summary>
    ''' Refreshes the document tab and panel for the current graph set: toolbar, icon, tooltip text
    ''' and error label. It exits before anything else when DocPanel is missing, and after the chart
    ''' update when docTabMain is missing.
    ''' </summary>
    Public Sub GraphPropertiesChanged(ByVal GS As CGraphSet)
        If DocPanel Is Nothing Then Exit Sub

        Dim ds As DevExpress.XtraBars.Docking2010.Views.BaseDocument = docTabMain
        DocPanel.Text = ""
        If TypeOf Parent Is GraphTilerGraphUC Then
            ShowToolbar(True)
        Else
            ShowToolbar(False)
        End If
        GRA_Data.Update()

        If ds Is Nothing Then Exit Sub
        ' The icon index is GraphType plus offsets. An unnamed graph set gets the changed offset,
        ' and a named one gets the loaded offset plus the multi-scenario offset when more than one
        ' scenario index exists.
        If GraphGraphset.Name = "" Then
            ds.Image = Graph.GraphIcons.Images(GraphGraphset.GraphType + Graph.GraphIconsChanged)
            DocPanel.Image = Graph.GraphIcons.Images(GraphGraphset.GraphType + Graph.GraphIconsChanged)
        Else
            If ScenarioIDXsExisting.Count > 1 Then
                ds.Image = Graph.GraphIcons.Images(GraphGraphset.GraphType + Graph.GraphIconsloaded + Graph.GraphIconsMultiScenario)
                DocPanel.Image = Graph.GraphIcons.Images(GraphGraphset.GraphType + Graph.GraphIconsloaded + Graph.GraphIconsMultiScenario)
            Else
                ds.Image = Graph.GraphIcons.Images(GraphGraphset.GraphType + Graph.GraphIconsloaded)
                DocPanel.Image = Graph.GraphIcons.Images(GraphGraphset.GraphType + Graph.GraphIconsloaded)
            End If
        End If

        ' When the tiler holds graphs, the panel icon is replaced with index 10 plus the loaded
        ' offset, whatever was chosen above.
        If docGraphTiler.Graphs.Count > 0 Then DocPanel.Image = Graph.GraphIcons.Images(10 + Graph.GraphIconsloaded)

        ' Caption is always cleared. The descriptive text goes into Tag: empty graph, folder
        ' (Name, or DisplayName when Name is empty), or title with the list item name when there
        ' is one.
        If GraphGraphset.GraphType = -1 Then
            ds.Caption = ""
            ds.Tag = "New Graph (empty)"

        ElseIf docGraphTiler.GraphGroup IsNot Nothing Then
            If docGraphTiler.GraphGroup.Name = "" Then
                ds.Caption = ""
                ds.Tag = "Graph Folder: " & docGraphTiler.GraphGroup.DisplayName
            Else
                ds.Caption = ""
                ds.Tag = "Graph Folder: " & docGraphTiler.GraphGroup.Name
            End If
            ds.Image = Graph.GraphIcons.Images(10 + Graph.GraphIconsloaded)
        Else
            If GraphGraphset.Name = "" Then
                ds.Caption = ""
                ds.Tag = "Title: " & GraphHeaderNoTime
            Else
                ds.Caption = ""
                ds.Tag = "Title: " & GraphHeaderNoTime & vbNewLine & vbNewLine & "Graph List Item: " & GraphGraphset.Name
            End If
        End If

        RangeControl1.Client = GRA_Data

        ' With several scenarios, every distinct message is listed once, in first-seen order. With
        ' one scenario, only the first message is shown.
        If ErrorMessages.Count > 0 Then
            lblError.Text = ""
            If GraphGraphset.Scenarios.Count > 1 Then
                Dim errsAdded As New List(Of String)
                For Each errStr As String In ErrorMessages
                    If errsAdded.Contains(errStr) Then Continue For
                    lblError.Text &= errStr & vbNewLine
                    errsAdded.Add(errStr)
                Next
            Else
                lblError.Text = ErrorMessages(0)
            End If
            lblError.Visible = True
            btnError.Visible = False
        Else
            lblError.Text = ""
            lblError.Visible = False
            btnError.Visible = False
        End If

        ResizeMe()
        AddPFARecords()
    End Sub


    ''' <summary>
    ''' Unless the graph results window is already primary, any key press makes the graph tabber the
    ''' active content. Failures are ignored.
    ''' </summary>
    Private Sub GraphForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            If FORMMDI.PrimaryWindowActive = PrimaryWindowEnum.GRAPH_RESULTS_WINDOW Then Exit Sub
            FORMMDI.ActiveContentChanged(FormGraphTabber)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Ends the recording BTN_Record_Click started when the animation stops; the frames it took
    ''' stay in the AFTMovie folder under the temp folder.
    ''' </summary>
    Private Sub WriteMovie()
        ' Clearing the flag first means later Stop-mode slider changes do not call RecordStop
        ' again.
        RecordAnimation = False
        If recorder IsNot Nothing Then recorder.RecordStop()
    End Sub

End Class
