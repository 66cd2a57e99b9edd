' Works out, from the angles of the three pipes at a Tee/Wye junction, which pipe goes into
' diagram slots 'a', 'b' and 'c' and what Rotation and Flip the diagram takes. It then reports the
' outcome in LBL_ArrangeWarning and moves the form between the Auto and User arrangement options.
' DetermineAutoArrangement sorts each angle into one of four 90-degree quadrants. Two pipes
' sharing a quadrant make a Wye, and it sets the Wye type option; one pipe in each of three
' quadrants makes a Tee, where each pipe's downstream junction is used to pick 'a'.
' OPT_AutoArrange_Click runs the search unless LoadFlag is set, and TeeWyeForm_Shown holds that
' flag while it replays the option handlers. Rotation is shared with the spin timer, which steps
' it through 0 to 3, and DetermineAutoArrangement labels BTN_Flip from it.
Partial Friend Class TeeWyeForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each failure path checks OPT_UserArrange, disables OPT_AutoArrange, leaves a warning in
    ''' LBL_ArrangeWarning and returns. Only a full pass ends on the success message with
    ''' OPT_AutoArrange checked. Quadrant numbers 1 to 4 below stand for the NegXNegY, NegXPosY,
    ''' PosXPosY and PosXNegY lists, in that order.
    ''' </summary>
    Private Sub DetermineAutoArrangement()
        ' AutoArranging stays True while the method works, and every exit path shown sets it back
        ' to False.
        AutoArranging = True

        ' In Global Edit the automatic option is switched off before any pipe angle is read.
        If FormUsage = specwinUsageEnum.specwinUsageGlobalEdit Then
            LBL_ArrangeWarning.Visible = True
            LBL_ArrangeWarning.Text = "Arrangement cannot be specified in Global Edit. " & _
                                        "Please revisit junctions individually to configure the diagram."

            OPT_AutoArrange.Enabled = False
            OPT_UserArrange.Checked = True

            AutoArranging = False
            Return
        End If

        ' Exactly three angles are required, because the checks further on only accept a layout
        ' with a total of three placed pipes.
        If PipeAngles.Count <> 3 Then
            LBL_ArrangeWarning.Visible = True
            LBL_ArrangeWarning.Text = "Can not automatically determine arrangement. Tee/Wye junction must have all 3 pipes connected. " & _
                                        "Please connect pipes and return or configure arrangement appropriately and connect pipes later."

            OPT_AutoArrange.Enabled = False
            OPT_UserArrange.Checked = True

            AutoArranging = False
            Return
        End If

        ' Each list collects PipeAngles keys whose angle falls inside that quadrant: 0 up to 45 or
        ' above 315 goes to NegXNegY, 45 to 135 to NegXPosY, 135 to 225 to PosXPosY and 225 to 315
        ' to PosXNegY, with the boundary values themselves excluded.
        Dim PipesNegXNegY As New List(Of Integer)
        Dim PipesNegXPosY As New List(Of Integer)
        Dim PipesPosXPosY As New List(Of Integer)
        Dim PipesPosXNegY As New List(Of Integer)

        ' An angle exactly on a boundary (45, 135, 225 or 315) skips the quadrant lists and is
        ' held here instead, with -1 meaning none. A second pipe on the same boundary overwrites
        ' the first, so the first drops out of the count and the layout becomes ambiguous.
        Dim PipeNegYNumber As Integer = -1
        Dim PipePosYNumber As Integer = -1
        Dim PipeNegXNumber As Integer = -1
        Dim PipePosXNumber As Integer = -1

        Try
            For Each PipeIndex As Integer In PipeAngles.Keys
                Dim PipeAngle As Integer = PipeAngles(PipeIndex)

                If ((PipeAngle >= 0 And PipeAngle < 45) Or _
                    (PipeAngle > 315)) Then
                    PipesNegXNegY.Add(PipeIndex)

                ElseIf ((PipeAngle > 45 And PipeAngle < 135)) Then
                    PipesNegXPosY.Add(PipeIndex)

                ElseIf ((PipeAngle > 135 And PipeAngle < 225)) Then
                    PipesPosXPosY.Add(PipeIndex)

                ElseIf ((PipeAngle > 225 And PipeAngle < 315)) Then
                    PipesPosXNegY.Add(PipeIndex)
                End If

                If PipeAngle = 45 Then
                    PipeNegYNumber = PipeIndex
                ElseIf PipeAngle = 135 Then
                    PipeNegXNumber = PipeIndex
                ElseIf PipeAngle = 225 Then
                    PipePosYNumber = PipeIndex
                ElseIf PipeAngle = 315 Then
                    PipePosXNumber = PipeIndex
                End If

            Next

            ' Boundary pipes are placed after the loop. A pair on adjacent boundaries shares the
            ' quadrant between them, so 45 and 315 both go to NegXNegY. Otherwise a lone boundary
            ' pipe joins the quadrant that ends at its angle, so 45 goes to NegXNegY. Only the
            ' first matching branch runs, and only numbers above zero count.
            If (PipeNegYNumber > 0 And PipePosXNumber > 0) Then
                PipesNegXNegY.Add(PipeNegYNumber)
                PipesNegXNegY.Add(PipePosXNumber)
            ElseIf (PipeNegYNumber > 0 And PipeNegXNumber > 0) Then
                PipesNegXPosY.Add(PipeNegYNumber)
                PipesNegXPosY.Add(PipeNegXNumber)
            ElseIf (PipeNegXNumber > 0 And PipePosYNumber > 0) Then
                PipesPosXPosY.Add(PipeNegXNumber)
                PipesPosXPosY.Add(PipePosYNumber)
            ElseIf (PipePosYNumber > 0 And PipePosXNumber > 0) Then
                PipesPosXNegY.Add(PipePosYNumber)
                PipesPosXNegY.Add(PipePosXNumber)
            ElseIf PipeNegYNumber > 0 Then
                PipesNegXNegY.Add(PipeNegYNumber)
            ElseIf PipeNegXNumber > 0 Then
                PipesNegXPosY.Add(PipeNegXNumber)
            ElseIf PipePosYNumber > 0 Then
                PipesPosXPosY.Add(PipePosYNumber)
            ElseIf PipePosXNumber > 0 Then
                PipesPosXNegY.Add(PipePosXNumber)
            End If

            ' Pipe counts per quadrant, in the order 1 to 4. A valid layout totals 3 with no
            ' quadrant holding 3. Either one quadrant holds 2 (a Wye) or three quadrants hold 1
            ' each (a Tee).
            Dim PipesByQuadrent() As Integer = {PipesNegXNegY.Count, PipesNegXPosY.Count, _
                                                PipesPosXPosY.Count, PipesPosXNegY.Count}

            Dim Wye As Boolean = False
            Dim WyeIndex As Integer = -1

            Dim Ambiguous As Boolean = False
            Dim AmountOfPipes As Integer = 0

            For I As Integer = 0 To PipesByQuadrent.Length - 1
                If PipesByQuadrent(I) = 2 Then
                    Wye = True
                    WyeIndex = I + 1
                ElseIf PipesByQuadrent(I) = 3 Then
                    Ambiguous = True
                End If

                AmountOfPipes += PipesByQuadrent(I)
            Next

            ' A total short of three comes from dropped boundary pipes or angles outside every
            ' range. For example, angles 45, 225 and 100 place only 45 from the boundaries, giving
            ' a total of 2.
            If AmountOfPipes <> 3 Then Ambiguous = True

            If Ambiguous Then
                LBL_ArrangeWarning.Visible = True
                OPT_UserArrange.Checked = True
                OPT_AutoArrange.Enabled = False

                LBL_ArrangeWarning.Visible = True
                LBL_ArrangeWarning.Text = "Can not automatically determine arrangement. " & _
                                            "Pipe angles are too close together. " & _
                                            "Please configure the diagram below to match " & _
                                            "pipe arrangement with system design."

                AutoArranging = False
                Return
            End If

            ' A Wye keeps Flip False. The two-pipe quadrant sets Rotation (1, 2 and 3 for
            ' quadrants 1 to 3, and 0 for quadrant 4), its pipes become 'a' and 'b', and the
            ' single pipe in the opposite quadrant becomes 'c'.
            If Wye Then
                OPT_Type_Wye.Checked = True

                Dim Downstream As Integer = -1
                For I As Integer = 0 To PipesByQuadrent.Length - 1
                    If PipesByQuadrent(I) = 2 Then
                        Downstream = I + 1
                    End If
                Next

                Select Case Downstream
                    Case 1
                        Rotation = 1
                        Flip = False

                        ' Quadrant 1 straddles 0/360, so it does not use the lower-angle rule of
                        ' the other cases. With both angles below 46, such as 10 and 30, 10 goes
                        ' in 'a'. With both above 314, such as 320 and 350, 350 goes in 'a'. With
                        ' one on each side, such as 350 and 10, 350 goes in 'a'.
                        If PipeAngles(PipesNegXNegY(0)) < 46 And PipeAngles(PipesNegXNegY(1)) < 46 Then
                            If PipeAngles(PipesNegXNegY(0)) < PipeAngles(PipesNegXNegY(1)) Then
                                Change_ComboBox_ListIndex(CMB_Pipes_a, "P" & PipesNegXNegY(0), False, False, False)
                                Change_ComboBox_ListIndex(CMB_Pipes_b, "P" & PipesNegXNegY(1), False, False, False)
                            Else
                                Change_ComboBox_ListIndex(CMB_Pipes_a, "P" & PipesNegXNegY(1), False, False, False)
                                Change_ComboBox_ListIndex(CMB_Pipes_b, "P" & PipesNegXNegY(0), False, False, False)
                            End If

                        ElseIf PipeAngles(PipesNegXNegY(0)) > 314 And PipeAngles(PipesNegXNegY(1)) > 314 Then
                            If PipeAngles(PipesNegXNegY(0)) > PipeAngles(PipesNegXNegY(1)) Then
                                Change_ComboBox_ListIndex(CMB_Pipes_a, "P" & PipesNegXNegY(0), False, False, False)
                                Change_ComboBox_ListIndex(CMB_Pipes_b, "P" & PipesNegXNegY(1), False, False, False)
                            Else
                                Change_ComboBox_ListIndex(CMB_Pipes_a, "P" & PipesNegXNegY(1), False, False, False)
                                Change_ComboBox_ListIndex(CMB_Pipes_b, "P" & PipesNegXNegY(0), False, False, False)
                            End If

                        ElseIf PipeAngles(PipesNegXNegY(0)) > 314 Then
                            Change_ComboBox_ListIndex(CMB_Pipes_a, "P" & PipesNegXNegY(0), False, False, False)
                            Change_ComboBox_ListIndex(CMB_Pipes_b, "P" & PipesNegXNegY(1), False, False, False)
                        Else
                            Change_ComboBox_ListIndex(CMB_Pipes_a, "P" & PipesNegXNegY(1), False, False, False)
                            Change_ComboBox_ListIndex(CMB_Pipes_b, "P" & PipesNegXNegY(0), False, False, False)
                        End If

                        ' The single pipe is read from the opposite quadrant. If it actually sits
                        ' in an adjacent quadrant, this list is empty, indexing it throws, and the
                        ' Catch block reports the failure; the same holds in cases 2 to 4.
                        Change_ComboBox_ListIndex(CMB_Pipes_c, "P" & PipesPosXPosY(0), False, False, False)

                    Case 2
                        Rotation = 2
                        Flip = False

                        ' Here and in cases 3 and 4, the smaller angle goes to 'a': angles 60 and
                        ' 120 put the pipe at 60 in 'a' and the one at 120 in 'b'.
                        If PipeAngles(PipesNegXPosY(0)) < PipeAngles(PipesNegXPosY(1)) Then
                            Change_ComboBox_ListIndex(CMB_Pipes_a, "P" & PipesNegXPosY(0), False, False, False)
                            Change_ComboBox_ListIndex(CMB_Pipes_b, "P" & PipesNegXPosY(1), False, False, False)
                        Else
                            Change_ComboBox_ListIndex(CMB_Pipes_a, "P" & PipesNegXPosY(1), False, False, False)
                            Change_ComboBox_ListIndex(CMB_Pipes_b, "P" & PipesNegXPosY(0), False, False, False)
                        End If

                        Change_ComboBox_ListIndex(CMB_Pipes_c, "P" & PipesPosXNegY(0), False, False, False)

                    Case 3
                        Rotation = 3
                        Flip = False

                        If PipeAngles(PipesPosXPosY(0)) < PipeAngles(PipesPosXPosY(1)) Then
                            Change_ComboBox_ListIndex(CMB_Pipes_a, "P" & PipesPosXPosY(0), False, False, False)
                            Change_ComboBox_ListIndex(CMB_Pipes_b, "P" & PipesPosXPosY(1), False, False, False)
                        Else
                            Change_ComboBox_ListIndex(CMB_Pipes_a, "P" & PipesPosXPosY(1), False, False, False)
                            Change_ComboBox_ListIndex(CMB_Pipes_b, "P" & PipesPosXPosY(0), False, False, False)
                        End If

                        Change_ComboBox_ListIndex(CMB_Pipes_c, "P" & PipesNegXNegY(0), False, False, False)

                    Case 4
                        Rotation = 0
                        Flip = False

                        If PipeAngles(PipesPosXNegY(0)) < PipeAngles(PipesPosXNegY(1)) Then
                            Change_ComboBox_ListIndex(CMB_Pipes_a, "P" & PipesPosXNegY(0), False, False, False)
                            Change_ComboBox_ListIndex(CMB_Pipes_b, "P" & PipesPosXNegY(1), False, False, False)
                        Else
                            Change_ComboBox_ListIndex(CMB_Pipes_a, "P" & PipesPosXNegY(1), False, False, False)
                            Change_ComboBox_ListIndex(CMB_Pipes_b, "P" & PipesPosXNegY(0), False, False, False)
                        End If

                        Change_ComboBox_ListIndex(CMB_Pipes_c, "P" & PipesNegXPosY(0), False, False, False)

                End Select

            Else
                ' Tee layout: Upstream is the 1-based number of the one empty quadrant. The pipe
                ' opposite it becomes 'c', and the other two are side pipes.
                Dim Upstream As Integer = -1
                For I As Integer = 0 To PipesByQuadrent.Length - 1
                    If PipesByQuadrent(I) = 0 Then
                        Upstream = I + 1
                    End If
                Next

                ' Scans the junction's three connected pipes for those whose DownstreamJctIndex is
                ' this junction. The first such pipe is taken. A later one replaces it only if it
                ' lies in a side quadrant for the current Upstream: quadrants 2 and 4 when
                ' Upstream is 1 or 3, or quadrants 1 and 3 when it is 2 or 4. The quadrant lists
                ' hold PipeAngles keys, which are compared here against each pipe's Number.
                Dim UpstreamPipe As Integer = -1
                For Count As Integer = 1 To 3
                    If PipeObj(FormJctObj.PipeIndex(Count)).DownstreamJctIndex = FormJctObj.JctIndex Then
                        If UpstreamPipe > -1 Then

                            Select Case Upstream
                                Case 1, 3
                                    If PipesPosXNegY(0) = PipeObj(FormJctObj.PipeIndex(Count)).Number Or PipesNegXPosY(0) = PipeObj(FormJctObj.PipeIndex(Count)).Number Then
                                        UpstreamPipe = PipeObj(FormJctObj.PipeIndex(Count)).Number
                                    End If
                                Case 2, 4
                                    If PipesNegXNegY(0) = PipeObj(FormJctObj.PipeIndex(Count)).Number Or PipesPosXPosY(0) = PipeObj(FormJctObj.PipeIndex(Count)).Number Then
                                        UpstreamPipe = PipeObj(FormJctObj.PipeIndex(Count)).Number
                                    End If
                            End Select

                        Else
                            UpstreamPipe = PipeObj(FormJctObj.PipeIndex(Count)).Number
                        End If
                    End If
                Next

                ' The pipe opposite the empty quadrant is always 'c', so it cannot be 'a'.
                Dim BranchPipes() As List(Of Integer) = {PipesPosXPosY, PipesPosXNegY, PipesNegXNegY, PipesNegXPosY}
                ' BranchPipes is ordered so that index Upstream - 1 gives the quadrant opposite
                ' the empty one. Upstream 1 picks PosXPosY, 2 picks PosXNegY, 3 picks NegXNegY and
                ' 4 picks NegXPosY.
                If BranchPipes(Upstream - 1)(0) = UpstreamPipe Then UpstreamPipe = -1

                ' No side pipe has this junction as its downstream end, so 'a' cannot be
                ' chosen.
                If UpstreamPipe = -1 Then
                    LBL_ArrangeWarning.Visible = True
                    OPT_UserArrange.Checked = True
                    OPT_AutoArrange.Enabled = False

                    AutoArranging = False

                    LBL_ArrangeWarning.Visible = True
                    LBL_ArrangeWarning.Text = "Can not automatically determine arrangement. " & _
                                                "Could not find upstream pipe to determine 'a'. " & _
                                                "Please configure the diagram below to match " & _
                                                "pipe arrangement with system design."

                    Exit Sub
                End If

                ' 'a' is the upstream pipe and 'b' the other side pipe, while Flip records which
                ' side 'a' lies on. Rotation matches the Wye case for the same quadrant number.
                ' For example, with quadrant 1 empty, an upstream pipe in PosXNegY leaves Flip
                ' False, but one in NegXPosY sets Flip True.
                Select Case Upstream
                    Case 1
                        'if found PipesPOsXNegY to be a
                        If PipesPosXNegY(0) = UpstreamPipe Then
                            Flip = False
                            Change_ComboBox_ListIndex(CMB_Pipes_a, "P" & UpstreamPipe, False, False, False)
                            Change_ComboBox_ListIndex(CMB_Pipes_b, "P" & PipesNegXPosY(0), False, False, False)
                            'if found PipesNegX to be a
                        ElseIf PipesNegXPosY(0) = UpstreamPipe Then
                            Flip = True
                            Change_ComboBox_ListIndex(CMB_Pipes_a, "P" & UpstreamPipe, False, False, False)
                            Change_ComboBox_ListIndex(CMB_Pipes_b, "P" & PipesPosXNegY(0), False, False, False)
                        End If

                        Change_ComboBox_ListIndex(CMB_Pipes_c, "P" & PipesPosXPosY(0), False, False, False)
                        Rotation = 1

                    Case 2
                        'if found PipesPosXPosY to be a
                        If PipesPosXPosY(0) = UpstreamPipe Then
                            Flip = True
                            Change_ComboBox_ListIndex(CMB_Pipes_a, "P" & UpstreamPipe, False, False, False)
                            Change_ComboBox_ListIndex(CMB_Pipes_b, "P" & PipesNegXNegY(0), False, False, False)
                            'if found PipesNegXNegY to be a
                        ElseIf PipesNegXNegY(0) = UpstreamPipe Then
                            Flip = False
                            Change_ComboBox_ListIndex(CMB_Pipes_a, "P" & UpstreamPipe, False, False, False)
                            Change_ComboBox_ListIndex(CMB_Pipes_b, "P" & PipesPosXPosY(0), False, False, False)
                        End If

                        Change_ComboBox_ListIndex(CMB_Pipes_c, "P" & PipesPosXNegY(0), False, False, False)
                        Rotation = 2

                    Case 3
                        'if found PipesPosXNegY to be 'a'
                        If PipesPosXNegY(0) = UpstreamPipe Then
                            Flip = True
                            Change_ComboBox_ListIndex(CMB_Pipes_a, "P" & UpstreamPipe, False, False, False)
                            Change_ComboBox_ListIndex(CMB_Pipes_b, "P" & PipesNegXPosY(0), False, False, False)
                            'if found PipesNegXPosY to be 'a'
                        ElseIf PipesNegXPosY(0) = UpstreamPipe Then
                            Flip = False
                            Change_ComboBox_ListIndex(CMB_Pipes_a, "P" & UpstreamPipe, False, False, False)
                            Change_ComboBox_ListIndex(CMB_Pipes_b, "P" & PipesPosXNegY(0), False, False, False)
                        End If

                        Change_ComboBox_ListIndex(CMB_Pipes_c, "P" & PipesNegXNegY(0), False, False, False)
                        Rotation = 3

                    Case 4
                        'if found PipesPosXPosY to be a
                        If PipesPosXPosY(0) = UpstreamPipe Then
                            Flip = False
                            Change_ComboBox_ListIndex(CMB_Pipes_a, "P" & UpstreamPipe, False, False, False)
                            Change_ComboBox_ListIndex(CMB_Pipes_b, "P" & PipesNegXNegY(0), False, False, False)
                            'if found PipesNegXNegY to be a
                        ElseIf PipesNegXNegY(0) = UpstreamPipe Then
                            Flip = True
                            Change_ComboBox_ListIndex(CMB_Pipes_a, "P" & UpstreamPipe, False, False, False)
                            Change_ComboBox_ListIndex(CMB_Pipes_b, "P" & PipesPosXPosY(0), False, False, False)
                        End If

                        Change_ComboBox_ListIndex(CMB_Pipes_c, "P" & PipesNegXPosY(0), False, False, False)
                        Rotation = 0

                End Select

            End If

            ' Both branches above always leave Rotation between 0 and 3, so one of the two
            ' captions is always applied: even values get Flip X and odd values get Flip Y.
            Select Case Rotation
                Case 0, 2
                    BTN_Flip.Text = "Flip X"
                Case 1, 3
                    BTN_Flip.Text = "Flip Y"
            End Select

            LBL_ArrangeWarning.Visible = True
            LBL_ArrangeWarning.Text = "Automatic arrangement based on workspace layout was successful. " & _
                                        "Please confirm that the diagram below is configured " & _
                                        "to accurately match the design of the system."

            ' ChangeGraphics is called only after Rotation, Flip and all three pipe boxes have
            ' been set.
            ChangeGraphics(False)
            OPT_AutoArrange.Checked = True

        Catch ex As Exception
            ' Any exception in the steps above, such as indexing an empty quadrant list, ends up
            ' here. The form then falls back to user arrangement with a general message.
            LBL_ArrangeWarning.Visible = True
            LBL_ArrangeWarning.Text = "Automatic arrangement could not be determined. " & _
                                        "Please ensure that the Tee/Wye arrangement below is configured appropriately."
            OPT_AutoArrange.Enabled = False
            OPT_UserArrange.Checked = True

            AutoArranging = False
            Return
        End Try

        ' Reached only when the Try block completes, since every other path returns or exits
        ' first.
        AutoArranging = False
    End Sub

    ''' <summary>
    ''' Replays each option's CheckedChanged handler with Nothing arguments, so each handler runs
    ''' once against the options' initial values. LoadFlag is True only during that replay, and
    ''' OPT_AutoArrange_Click does nothing while it is set.
    ''' </summary>
    Private Sub TeeWyeForm_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        LoadFlag = True

        OPT_LossType_Simple_CheckedChanged(Nothing, Nothing)
        OPT_LossType_Detailed_CheckedChanged(Nothing, Nothing)

        OPT_Type_Rounded_CheckedChanged(Nothing, Nothing)
        OPT_Type_Sharp_CheckedChanged(Nothing, Nothing)
        OPT_Type_AreaChange_CheckedChanged(Nothing, Nothing)
        OPT_Type_Wye_CheckedChanged(Nothing, Nothing)

        LoadFlag = False

        BTN_OK.Focus()
    End Sub

    ''' <summary>
    ''' Clicking the caption label checks its radio button, and LBL_Detailed below works the same
    ''' way.
    ''' </summary>
    Private Sub LBL_Simple_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LBL_Simple.Click
        OPT_LossType_Simple.Checked = True
    End Sub

    Private Sub LBL_Detailed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LBL_Detailed.Click
        OPT_LossType_Detailed.Checked = True
    End Sub

    ''' <summary>
    ''' Runs the search on each click of the Auto option, unless LoadFlag is set by the Shown
    ''' handler.
    ''' </summary>
    Private Sub OPT_AutoArrange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_AutoArrange.Click
        If Not LoadFlag Then
            DetermineAutoArrangement()
        End If
    End Sub

    ''' <summary>
    ''' Checked is not tested, so this runs whenever the option changes state in either direction.
    ''' Only a text containing "successful" is replaced, so failure warnings left by
    ''' DetermineAutoArrangement stay visible.
    ''' </summary>
    Private Sub OPT_UserArrange_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_UserArrange.CheckedChanged
        If LBL_ArrangeWarning.Text.Contains("successful") Then
            LBL_ArrangeWarning.Visible = True
            LBL_ArrangeWarning.Text = "User arrangement is selected. Please ensure " & _
                                    "that the diagram below matches the system design. " & _
                                    "Click 'Auto' to have " & AFTAppName & " find the best arrangement " & _
                                    "(this may change the current layout)."
        End If
    End Sub

    ''' <summary>
    ''' On each tick, while TIM_Spin is enabled and EXE_Mode is off, Rotation steps through 0, 1, 2,
    ''' 3 and back to 0 (3 + 1 = 4 wraps to 0) before the diagram is redrawn.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TIM_Spin.Tick
        If Not EXE_Mode Then
            If TIM_Spin.Enabled Then
                Rotation = Rotation + 1
                If Rotation = 4 Then Rotation = 0
                ChangeGraphics(False)
            End If
        End If
    End Sub

End Class
