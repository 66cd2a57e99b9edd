' Assigns stagnant pressures to runs of pipes in isolated legs, and also holds a few output and
' cancel helpers. UpdateIsolatedRefPressures walks each isolated leg junction by junction and
' groups consecutive pipes whose SolutionStatus is 8 into runs. It picks one pressure source per
' run, either a junction already at status 0 or the first pipe with a reference pressure, and
' hands the run to SetIsolatedPipeRunPressure. That routine spreads the pressure hydrostatically
' through the run's pipes and junctions and sets their status to 0. This can give other runs a
' known end, so the caller repeats its sweep until a sweep changes nothing. Extra reference
' pressures found in a run are collected and reported in a modal dialog, which also sets
' SolverError.
Partial Module SolveMod

#Region " Variables - not maintained between solution windows, so passed down in subroutine calls."
#End Region

#Region "Variables Maintained between Solution Windows"
#End Region

    ''' <summary>
    ''' IsolatedLegList is read from index 1 to NumIsolatedLegs, so slot 0 is not used. PipeSeqNum
    ''' counts pipes in walk order and is used as an index into SolverLegObj(LegIdx).PipeIndex, both
    ''' here and in SetIsolatedPipeRunPressure. The walk from FirstJctIndex must therefore visit
    ''' pipes in the same order as that array.
    ''' </summary>
    Private Sub UpdateIsolatedRefPressures(ByVal NumIsolatedLegs As Integer, ByRef IsolatedLegList() As Integer)
        Dim Changed As Integer, PipeSeqNum As Integer, EndRun As Integer
        Dim DupPipeList() As Integer
        Dim Msg() As String
        Dim NumTrailLines As Integer, FoundIndex As Integer, NumHeaderLines As Integer
        Dim NextJct As Integer, StopHere As Integer, CurJct As Integer, LegIdx As Integer
        Dim PAmbient As Single
        Dim Idx As Integer, LegLoop As Integer, NumDups As Integer, PrevPipe As Integer
        Dim LastJct As Integer, CurPipe As Integer, PressSeqNum As Integer
        Dim RunPressure As Double
        Dim PressUpDown As Integer, StartRun As Integer
        Dim InfoFrm As InfoForm

        ' NumDups and DupPipeList live across all sweeps, and each addition is checked against the
        ' list first, so a pipe is listed once however many sweeps reach it.
        NumDups = 0
        Changed = -1
        ' Changed is set to -1 whenever a run gets its pressure, and a sweep that assigns nothing
        ' ends the loop. Each assignment moves the run's pipes from status 8 to 0, so they cannot
        ' form a run again in a later sweep.
        Do While Changed <> 0
            Changed = 0
            For LegLoop = 1 To NumIsolatedLegs
                LegIdx = IsolatedLegList(LegLoop)
                CurJct = SolverLegObj(LegIdx).FirstJctIndex
                CurPipe = SolverLegObj(LegIdx).PipeIndex(1)
                PipeSeqNum = 1
                LastJct = SolverLegObj(LegIdx).LastJctIndex
                ' A run can begin at the leg's first junction only when that junction already has
                ' status 0 and the first pipe is status 8. The junction's pressure then seeds the
                ' run, and PressSeqNum=1 marks the first pipe as the one holding it.
                If JctObj(CurJct).SolutionStatus = 0 And PipeObj(CurPipe).SolutionStatus = 8 Then
                    StartRun = 1
                    EndRun = 1
                    PressSeqNum = PipeSeqNum
                    PressUpDown = FindPipeEndpoint(CurPipe, CurJct)
                    If JctObj(CurJct).SpecificJunctionType.JctHasPipeValues Then
                        ' For a junction with per-pipe values, the junction pressure is shifted to
                        ' the pipe's connection elevation. With JctElevation(1)=10 ft and the pipe
                        ' connecting at 4 ft, RunPressure is the junction pressure plus the HToP
                        ' factor times 6.
                        RunPressure = JctObj(CurJct).OutputPressureStag + HToP(CurPipe, G, True, False) * (JctObj(CurJct).JctElevation(1) - JctObj(CurJct).PipeElevationFeet(PipeObj(CurPipe).Number))
                    Else
                        RunPressure = JctObj(CurJct).OutputPressureStag
                    End If
                Else
                    ' Zero in StartRun, EndRun and PressSeqNum means no run is open and no
                    ' pressure source has been found.
                    StartRun = 0
                    EndRun = 0
                    PressSeqNum = 0
                End If

                Do
                    If PipeObj(CurPipe).SolutionStatus = 8 Then
                        ' The first status-8 pipe after a gap opens a run, and EndRun follows
                        ' every status-8 pipe after it.
                        If StartRun = 0 Then
                            StartRun = PipeSeqNum
                        End If
                        EndRun = PipeSeqNum
                        ' Only pipes whose reference pressure units are recognised count as a
                        ' pressure source.
                        If CommonStrings.UnitsExist(PipeObj(CurPipe).ReferencePressureUnits) Then
                            ' The first such pipe in an open run supplies RunPressure. A later one
                            ' in the same run goes to the duplicate list instead.
                            If PressSeqNum = 0 Then
                                PressSeqNum = PipeSeqNum
                                If PipeObj(CurPipe).ReferencePressureType = 0 Then
                                    ' Type 0 is handled as a head: the value is converted to feet
                                    ' and multiplied by the pipe's HToP factor. Any other type is
                                    ' converted to psia using the ambient pressure at the
                                    ' reference location.
                                    RunPressure = PipeObj(CurPipe).ReferencePressure * UNITS.Convert_To_Feet(PipeObj(CurPipe).ReferencePressureUnits) * PipeObj(CurPipe).HToP
                                Else
                                    PAmbient = GetPAmbientAt(GlobalMod.PressureAmbientLocationEnum.UsePipeIndex, CurPipe, PipeObj(CurPipe).ReferencePressureLocation, 0, 0)
                                    RunPressure = UNITS.ConvertPressure(PipeObj(CurPipe).ReferencePressure, PipeObj(CurPipe).ReferencePressureUnits, "psia", PAmbient)
                                End If
                                ' The reference location becomes the end at which RunPressure
                                ' applies. The value 1 is reported as upstream in the duplicate
                                ' message, and in SetIsolatedPipeRunPressure it means the pipe's
                                ' in end.
                                PressUpDown = PipeObj(CurPipe).ReferencePressureLocation
                            Else
                                FoundIndex = 0
                                For Idx = 1 To NumDups
                                    If DupPipeList(Idx) = CurPipe Then
                                        FoundIndex = Idx
                                        Exit For
                                    End If
                                Next
                                If FoundIndex = 0 Then
                                    NumDups = NumDups + 1
                                    ReDim Preserve DupPipeList(NumDups)
                                    DupPipeList(NumDups) = CurPipe
                                End If
                            End If
                        End If
                    ElseIf StartRun > 0 Then
                        If PressSeqNum > 0 Then
                            SetIsolatedPipeRunPressure(RunPressure, LegIdx, PressSeqNum, PressUpDown, StartRun, EndRun)
                            Changed = -1
                        End If
                        StartRun = 0
                        EndRun = 0
                        PressSeqNum = 0
                    End If

                    NextJct = PipeObj(CurPipe).GetOtherJctIndex(CurJct)
                    ' A junction that flow cannot pass also closes the open run, and any pressure
                    ' already found is applied to it.
                    If Not Solver3.CanFlowGoThroughJct(NextJct) Then
                        If PressSeqNum > 0 Then
                            SetIsolatedPipeRunPressure(RunPressure, LegIdx, PressSeqNum, PressUpDown, StartRun, EndRun)
                            Changed = -1
                        End If
                        StartRun = 0
                        EndRun = 0
                        PressSeqNum = 0
                    ElseIf StartRun > 0 Then
                        ' At a passable junction, the run stops if the junction already carries a
                        ' pressure. That is status 0, or status 10 reached through PipeIndex(1),
                        ' or status 9 reached through PipeIndex(2).
                        StopHere = 0
                        If JctObj(NextJct).SolutionStatus = 0 Then
                            StopHere = -1
                        ElseIf JctObj(NextJct).SolutionStatus = 10 And JctObj(NextJct).PipeIndex(1) = CurPipe Then
                            StopHere = -1
                        ElseIf JctObj(NextJct).SolutionStatus = 9 And JctObj(NextJct).PipeIndex(2) = CurPipe Then
                            StopHere = -1
                        End If
                        If StopHere <> 0 Then
                            ' The junction's pressure takes precedence over a pipe reference
                            ' pressure already found in this run, so the pipe at PressSeqNum is
                            ' added to the duplicate list.
                            If PressSeqNum > 0 Then
                                FoundIndex = 0
                                PrevPipe = SolverLegObj(LegIdx).PipeIndex(PressSeqNum)
                                For Idx = 1 To NumDups
                                    If DupPipeList(Idx) = PrevPipe Then
                                        FoundIndex = Idx
                                        Exit For
                                    End If
                                Next
                                If FoundIndex = 0 Then
                                    NumDups = NumDups + 1
                                    ReDim Preserve DupPipeList(NumDups)
                                    DupPipeList(NumDups) = PrevPipe
                                End If
                            End If
                            ' The run is then set from its far end: the current pipe holds the
                            ' pressure, at its endpoint touching NextJct.
                            PressSeqNum = PipeSeqNum
                            PressUpDown = FindPipeEndpoint(CurPipe, NextJct)
                            If JctObj(NextJct).SpecificJunctionType.JctHasPipeValues Then
                                RunPressure = JctObj(NextJct).OutputPressureStag + HToP(CurPipe, G, True, False) * (JctObj(NextJct).JctElevation(1) - JctObj(NextJct).PipeElevationFeet(PipeObj(CurPipe).Number))
                            Else
                                RunPressure = JctObj(NextJct).OutputPressureStag
                            End If
                            SetIsolatedPipeRunPressure(RunPressure, LegIdx, PressSeqNum, PressUpDown, StartRun, EndRun)
                            Changed = -1
                            StartRun = 0
                            EndRun = 0
                            PressSeqNum = 0
                        End If
                    End If

                    ' Step to the next pipe. A two-pipe junction gives the other pipe. At a larger
                    ' junction, the first other pipe belonging to this leg is taken; if there is
                    ' none, CurPipe becomes 0 and the walk ends.
                    CurJct = NextJct
                    If NextJct <> LastJct Then
                        If JctObj(NextJct).NumberOfPipes = 2 Then
                            If JctObj(NextJct).PipeIndex(1) = CurPipe Then
                                CurPipe = JctObj(NextJct).PipeIndex(2)
                            Else
                                CurPipe = JctObj(NextJct).PipeIndex(1)
                            End If
                        Else
                            PrevPipe = CurPipe
                            CurPipe = 0
                            With JctObj(NextJct)
                                For Idx = 1 To .NumberOfPipes
                                    If .PipeIndex(Idx) <> PrevPipe AndAlso PipeObj(.PipeIndex(Idx)).PipeInWhichLeg = LegIdx Then
                                        CurPipe = .PipeIndex(Idx)
                                        Exit For
                                    End If
                                Next
                            End With
                        End If
                    ElseIf PressSeqNum > 0 Then
                        ' Reaching the leg's last junction flushes any open run that has a
                        ' pressure source.
                        SetIsolatedPipeRunPressure(RunPressure, LegIdx, PressSeqNum, PressUpDown, StartRun, EndRun)
                        Changed = -1
                        StartRun = 0
                        EndRun = 0
                        PressSeqNum = 0
                    End If
                    PipeSeqNum = PipeSeqNum + 1
                Loop Until NextJct = LastJct Or CurPipe = 0
            Next
        Loop

        ' Msg is filled from index 1: three header lines, one line per duplicate pipe, then a
        ' blank line and an instruction. With NumDups=2, the array is dimensioned to 7, rows 1 to
        ' 7 are used, and ShowDataWithArray is given 7 lines.
        If NumDups > 0 Then
            NumHeaderLines = 3
            NumTrailLines = 2
            ReDim Msg(NumDups + NumHeaderLines + NumTrailLines)
            Msg(1) = "Only one pressure may be specified in a stagnant region."
            Msg(2) = "The following pipe(s) specify duplicate stagnant region pressures and will be ignored:"
            Msg(3) = ""
            For Idx = 1 To NumDups
                If PipeObj(DupPipeList(Idx)).ReferencePressureLocation = 1 Then
                    Msg(Idx + NumHeaderLines) = PipeObj(DupPipeList(Idx)).NumberAndName(True, 1, True) & " - Pressure specified = " & PipeObj(DupPipeList(Idx)).ReferencePressure & " " & PipeObj(DupPipeList(Idx)).ReferencePressureUnits & " (upstream)"
                Else
                    Msg(Idx + NumHeaderLines) = PipeObj(DupPipeList(Idx)).NumberAndName(True, 1, True) & " - Pressure specified = " & PipeObj(DupPipeList(Idx)).ReferencePressure & " " & PipeObj(DupPipeList(Idx)).ReferencePressureUnits & " (downstream)"
                End If
            Next
            Msg(NumDups + NumHeaderLines + 1) = ""
            Msg(NumDups + NumHeaderLines + 2) = "Please remove the duplicate stagnant region pressure(s) from the respective pipe(s)."
            InfoFrm = New InfoForm
            With InfoFrm
                .Text = "Duplicate Stagnant Region Pressures"
                .LBL_Header.Text = ""
                .ShowDataWithArray(0, 0, Msg, NumDups + NumHeaderLines + NumTrailLines, True, True)
            End With
            ' The dialog is modal, so SolverError is set only after the user closes it.
            InfoFrm.ShowDialog()
            SolverError = SolverErrorEnum.DUPLICATE_REF_PRESSURES
        End If
    End Sub

    ''' <summary>
    ''' The callers pass StartPipeRun &lt;= PressureInPipeSeqNum &lt;= EndPipeRun, all positions in
    ''' SolverLegObj(LegIndex).PipeIndex. Pass 1 walks from the pressure pipe back to StartPipeRun,
    ''' and pass 2 walks from it forward to EndPipeRun. Each pass restarts from SetPressure and
    ''' PressureUpDown.
    ''' </summary>
    Private Sub SetIsolatedPipeRunPressure(ByVal SetPressure As Double, ByVal LegIndex As Integer, ByVal PressureInPipeSeqNum As Integer, ByVal PressureUpDown As Integer, ByVal StartPipeRun As Integer, ByVal EndPipeRun As Integer)
        Dim SeqNum As Integer
        Dim Pressure As Double
        Dim UpDown As Integer, JctIdx As Integer
        Dim Pass As Integer
        Dim PipeIdx As Integer, InEnd As Integer, OutEnd As Integer

        Pass = 1
        Do
            SeqNum = PressureInPipeSeqNum
            Pressure = SetPressure
            UpDown = PressureUpDown
            Do
                PipeIdx = SolverLegObj(LegIndex).PipeIndex(SeqNum)
                ' A positive signed index means the leg runs from pipe end 1 to end 2, so end 1 is
                ' the in end; otherwise the ends swap.
                If SolverLegObj(LegIndex).PipeIndexSigned(SeqNum) > 0 Then
                    InEnd = 1
                    OutEnd = 2
                Else
                    InEnd = 2
                    OutEnd = 1
                End If
                ' Pass 1 moves against the leg direction, so the junction it handles is at each
                ' pipe's in end. Pass 2 moves with the leg direction and uses the out end.
                If Pass = 1 Then
                    JctIdx = PipeObj(PipeIdx).JctIndexAtPipeEnd(InEnd)
                Else
                    JctIdx = PipeObj(PipeIdx).JctIndexAtPipeEnd(OutEnd)
                End If

                If Pass = 2 And SeqNum = PressureInPipeSeqNum Then
                    'This pipe was already set in the first pass
                ElseIf UpDown = 1 Then
                    ' UpDown 1 means Pressure is known at the in end, and the out end gains the
                    ' hydrostatic difference. Example: with the in end at 100 ft and the out end
                    ' at 90 ft, the out pressure is Pressure plus HToP times 10.
                    PipeObj(PipeIdx).OutputPressureStag(InEnd) = Pressure
                    PipeObj(PipeIdx).OutputPressureStag(OutEnd) = Pressure + HToP(PipeIdx, G, True, True) * (PipeObj(PipeIdx).PipeElevationFeet(InEnd) - PipeObj(PipeIdx).PipeElevationFeet(OutEnd))
                    PipeObj(PipeIdx).SolutionStatus = 0
                Else
                    ' Any other UpDown means Pressure is known at the out end, and the in end is
                    ' worked back by the same difference.
                    PipeObj(PipeIdx).OutputPressureStag(InEnd) = Pressure - HToP(PipeIdx, G, True, True) * (PipeObj(PipeIdx).PipeElevationFeet(InEnd) - PipeObj(PipeIdx).PipeElevationFeet(OutEnd))
                    PipeObj(PipeIdx).OutputPressureStag(OutEnd) = Pressure
                    PipeObj(PipeIdx).SolutionStatus = 0
                End If

                If Pass = 1 Then
                    ' At the run's first pipe, the in-end junction is a boundary. Its status is
                    ' settled and its pressure is taken from the pipe, but Pressure is not carried
                    ' on, because the pass ends here.
                    If SeqNum = StartPipeRun Then
                        If JctObj(JctIdx).SolutionStatus = 9 Then
                            JctObj(JctIdx).SolutionStatus = 0
                        ElseIf JctObj(JctIdx).SolutionStatus = 8 And JctObj(JctIdx).NumberOfPipes = 2 Then
                            If Solver3.CanFlowGoThroughJct(JctIdx) Then
                                JctObj(JctIdx).SolutionStatus = 0
                            ElseIf JctObj(JctIdx).PipeIndex(1) = PipeIdx Then
                                JctObj(JctIdx).SolutionStatus = 9
                            Else
                                JctObj(JctIdx).SolutionStatus = 10
                            End If
                        Else
                            JctObj(JctIdx).SolutionStatus = 0
                        End If
                        If JctObj(JctIdx).SpecificJunctionType.JctHasPipeValues Then
                            ' This is the inverse of the caller's shift: pipe pressure plus HToP
                            ' times (connection elevation minus junction elevation).
                            JctObj(JctIdx).OutputPressureStag = PipeObj(PipeIdx).OutputPressureStag(InEnd) + HToP(PipeIdx, G, True, False) * (JctObj(JctIdx).PipeElevationFeet(PipeObj(PipeIdx).Number) - JctObj(JctIdx).JctElevation(1))
                        Else
                            JctObj(JctIdx).OutputPressureStag = PipeObj(PipeIdx).OutputPressureStag(InEnd)
                        End If
                    Else
                        ' At an interior junction, its pressure is set from this pipe. Pressure is
                        ' then rebuilt for the previous pipe in the leg, whose out end touches
                        ' this junction, hence UpDown=2.
                        If JctObj(JctIdx).SpecificJunctionType.JctHasPipeValues Then
                            JctObj(JctIdx).OutputPressureStag = PipeObj(PipeIdx).OutputPressureStag(InEnd) + HToP(PipeIdx, G, True, False) * (JctObj(JctIdx).PipeElevationFeet(PipeObj(PipeIdx).Number) - JctObj(JctIdx).JctElevation(1))
                            Pressure = JctObj(JctIdx).OutputPressureStag
                            If SeqNum - 1 >= StartPipeRun Then
                                ' For a junction with per-pipe values, Pressure is moved from the
                                ' junction elevation to the previous pipe's connection elevation.
                                Pressure = Pressure + HToP(PipeIdx, G, True, False) * (JctObj(JctIdx).JctElevation(1) - JctObj(JctIdx).PipeElevationFeet(PipeObj(SolverLegObj(LegIndex).PipeIndex(SeqNum - 1)).Number))
                            End If
                        ElseIf JctObj(JctIdx).PipeIndex(2) = PipeIdx And JctObj(JctIdx).NumberOfPipes = 2 Then
                            ' On a two-pipe junction, here and in the matching pass-2 branch, the
                            ' stored junction pressure equals the pressure of the pipe at its
                            ' PipeIndex(1) side, and DP_JctHydro separates it from the
                            ' PipeIndex(2) side.
                            JctObj(JctIdx).OutputPressureStag = PipeObj(PipeIdx).OutputPressureStag(InEnd) + DP_JctHydro(JctIdx)
                            Pressure = JctObj(JctIdx).OutputPressureStag
                        Else
                            JctObj(JctIdx).OutputPressureStag = PipeObj(PipeIdx).OutputPressureStag(InEnd) + HToP(PipeIdx, G, True, False) * (JctObj(JctIdx).PipeElevationFeet(PipeObj(PipeIdx).Number) - JctObj(JctIdx).JctElevation(1))
                            Pressure = JctObj(JctIdx).OutputPressureStag
                        End If
                        JctObj(JctIdx).SolutionStatus = 0
                        UpDown = 2
                    End If
                ElseIf SeqNum = EndPipeRun Then
                    ' This mirrors pass 1: at the run's last pipe, the out-end junction is the
                    ' boundary, and here a status of 10 rather than 9 is cleared to 0.
                    If JctObj(JctIdx).SolutionStatus = 10 Then
                        JctObj(JctIdx).SolutionStatus = 0
                    ElseIf JctObj(JctIdx).SolutionStatus = 8 And JctObj(JctIdx).NumberOfPipes = 2 Then
                        If Solver3.CanFlowGoThroughJct(JctIdx) Then
                            JctObj(JctIdx).SolutionStatus = 0
                        ElseIf JctObj(JctIdx).PipeIndex(1) = PipeIdx Then
                            JctObj(JctIdx).SolutionStatus = 9
                        Else
                            JctObj(JctIdx).SolutionStatus = 10
                        End If
                    Else
                        JctObj(JctIdx).SolutionStatus = 0
                    End If
                    If JctObj(JctIdx).SpecificJunctionType.JctHasPipeValues Then
                        JctObj(JctIdx).OutputPressureStag = PipeObj(PipeIdx).OutputPressureStag(OutEnd) + HToP(PipeIdx, G, True, False) * (JctObj(JctIdx).PipeElevationFeet(PipeObj(PipeIdx).Number) - JctObj(JctIdx).JctElevation(1))
                    Else
                        JctObj(JctIdx).OutputPressureStag = PipeObj(PipeIdx).OutputPressureStag(OutEnd)
                    End If
                Else
                    ' At an interior junction, Pressure is rebuilt for the next pipe, whose in end
                    ' touches this junction, hence UpDown=1.
                    If JctObj(JctIdx).SpecificJunctionType.JctHasPipeValues Then
                        JctObj(JctIdx).OutputPressureStag = PipeObj(PipeIdx).OutputPressureStag(OutEnd) + HToP(PipeIdx, G, True, False) * (JctObj(JctIdx).PipeElevationFeet(PipeObj(PipeIdx).Number) - JctObj(JctIdx).JctElevation(1))
                        Pressure = JctObj(JctIdx).OutputPressureStag
                        If SeqNum + 1 <= EndPipeRun Then
                            Pressure = Pressure + HToP(PipeIdx, G, True, False) * (JctObj(JctIdx).JctElevation(1) - JctObj(JctIdx).PipeElevationFeet(PipeObj(SolverLegObj(LegIndex).PipeIndex(SeqNum + 1)).Number))
                        End If
                    ElseIf JctObj(JctIdx).PipeIndex(1) = PipeIdx And JctObj(JctIdx).NumberOfPipes = 2 Then
                        JctObj(JctIdx).OutputPressureStag = PipeObj(PipeIdx).OutputPressureStag(OutEnd)
                        Pressure = JctObj(JctIdx).OutputPressureStag + DP_JctHydro(JctIdx)
                    Else
                        JctObj(JctIdx).OutputPressureStag = PipeObj(PipeIdx).OutputPressureStag(OutEnd) + HToP(PipeIdx, G, True, False) * (JctObj(JctIdx).PipeElevationFeet(PipeObj(PipeIdx).Number) - JctObj(JctIdx).JctElevation(1))
                        Pressure = JctObj(JctIdx).OutputPressureStag + DP_JctHydro(JctIdx)
                    End If
                    JctObj(JctIdx).SolutionStatus = 0
                    UpDown = 1
                End If

                ' The pass ends once SeqNum steps outside the run. In pass 2, the pressure pipe
                ' itself is not rewritten, but its out-end junction is still handled.
                If Pass = 1 Then
                    SeqNum = SeqNum - 1
                Else
                    SeqNum = SeqNum + 1
                End If
            Loop Until SeqNum < StartPipeRun Or SeqNum > EndPipeRun
            Pass = Pass + 1
        Loop While Pass <= 2
    End Sub

    ''' <summary>
    ''' Returns the 1-based row in MSSlurryOutput whose object index and scenario both match. It
    ''' returns 0 when no row matches or when ObjType is any other type.
    ''' </summary>
    Private Function GetOutputRowForObjIndex(ByVal ObjType As COMPDATA.objtypesEnum, ByVal ObjIndex As Integer, ByVal SceanrioIndex As Integer) As Integer
        Dim RowIndex As Integer = 0
        Dim Idx As Integer

        Select Case ObjType
            Case COMPDATA.objtypesEnum.objtypeSlurryOutput
                With MSSlurryOutput
                    For Idx = 1 To .NumItems
                        If .CurrentScenarioObjIndex(Idx) = ObjIndex AndAlso .ScenIndex(Idx) = SceanrioIndex Then
                            RowIndex = Idx
                            Exit For
                        End If
                    Next
                End With
        End Select

        Return RowIndex
    End Function

    Private Sub AutoVaryValveUpdate(ByVal LocalAutoVaryCurrentCycleTime_ms As Single)
    End Sub

    Private Sub AutoVaryValveSetup(ByVal JctIndex As Integer)
    End Sub

    Private Sub AutoVaryValveFinish()
    End Sub

    Private Sub AutoVaryWriteOutput(ByVal JctIndex As Integer, ByVal ThisIsThePrimaryValve As Boolean)
    End Sub

    ''' <summary>
    ''' With MultiScenDisplay equal to 1, this is true only when the current scenario number appears
    ''' in MSOutputScenarioIndex(1..MSOutputNumScenarios). Otherwise it is true whenever
    ''' IsThereOutput is nonzero.
    ''' </summary>
    Friend Function IsCurrentScenarioOutputDisplayed() As Boolean
        Dim Displayed As Boolean = False
        Dim Idx As Integer

        If COMPDATA.OutputData.MultiScenDisplay = 1 Then
            For Idx = 1 To MSOutputNumScenarios
                If MSOutputScenarioIndex(Idx) = COMPDATA.ScenarioMgr.CurrentNumber Then
                    Displayed = True
                End If
            Next
        ElseIf COMPDATA.OutputData.IsThereOutput <> 0 Then
            Displayed = True
        End If

        Return Displayed
    End Function

    ''' <summary>
    ''' Clears the model status, sets GraphicsChange, then sets the status again. In the
    ''' gendebugInterCancel debug mode, Err.Description is written to the debug file after each of
    ''' the two calls.
    ''' </summary>
    Friend Sub ResetModelToOnCancel()
        ClearModelStatus(True)
        GraphicsChange = True
        If GeneralDebugFlag = GlobalMod.gendebugEnum.gendebugInterCancel Then
            CommonFiles.WriteDebugLineToFile("ClearModelStatus Error = " & Err.Description, 0, "", 1, 0, False)
        End If

        SetModelStatus(False, False, True)
        If GeneralDebugFlag = GlobalMod.gendebugEnum.gendebugInterCancel Then
            CommonFiles.WriteDebugLineToFile("SetModelStatus Error = " & Err.Description, 0, "", 1, 0, False)
        End If
    End Sub

End Module
