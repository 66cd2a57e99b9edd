' Solver support routines that prepare the pipe-and-junction network before and during a solve.
' SetModelStatus can rebuild the legs, then resets pipe and junction model statuses and closes
' legs. Closures come from the user, from special junctions and from dead ends, and the
' propagation repeats until a sweep closes nothing more. SetLegPressures then walks one leg from
' either end, pushing junction pressures into pipes; the shared SolutionStatus codes 8, 9 and 10
' let it notice when work from the other end has already arrived. SetUpFluidSource flags
' fluid-feeding junctions, and the remaining helpers convert mixture fractions, fill concentration
' rows and rescale variable-loss curve constants. Results go into module-level arrays such as
' PipeObj, JctObj, SolverLegObj, JctConstant and C_System rather than being returned.
Option Compare Text
Option Strict Off
Option Explicit On

Imports DevExpress.XtraPrinting

Imports System.Runtime.InteropServices
Imports DevExpress
Imports System.Math
Imports DevExpress.Utils.Drawing
Imports DevExpress.XtraBars.Navigation
Imports DevExpress.Office.Utils
Imports DevExpress.XtraCharts
Imports C1.Win.C1FlexGrid
Imports EGIS.ShapeFileLib
Imports DevExpress.XtraSpreadsheet.Commands
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.ButtonPanel
Imports DevExpress.XtraTreeList.Nodes
Imports System.Drawing
Imports System.Windows.Forms
Imports Northwoods.Go
Imports DevExpress.Utils


Partial Module SolveMod

    ''' <summary>
    ''' Walks one leg pipe by pipe, starting at its first pipe when LegEnd is 1 and at its last pipe
    ''' otherwise, heading for the junction at the opposite end of the leg; InitialJctIndex must sit
    ''' on that starting pipe. At each pipe it hands the junction pressure, plus any compressor
    ''' rise, to TransferJctResultsToPipe. It stops early at closed valves, a closed compressor
    ''' control, an already-closed pipe or a junction that flow cannot pass, and it raises AtEnd
    ''' when it meets work already done from the other end.
    ''' </summary>
    Public Sub SetLegPressures(ByRef Leg As Integer, ByRef InitialJctIndex As Integer, ByRef LegEnd As Integer, ByRef AtEnd As Integer)
        'this routine accepts a pipe from the leg list  - this pipe
        'must have atleast one point of pressure defined, this routine will
        'find the other point and set it relative to this pressure
        Dim SaveJctIndex As Integer
        Dim SavePipeIndex As Integer
        Dim PipeLocalJctIndex As Integer
        Dim FirstJctIndex As Integer
        Dim NextJctIndex As Integer
        Dim NextPipeIndex As Integer
        Dim EndOfLegJctIndex As Integer
        Dim InitialPressureAtJct As Double
        Dim ClosedPipeIndex As Integer

        ' AtEnd is cleared first, so every early Exit Do leaves it unset unless a branch below
        ' explicitly raises it.
        AtEnd = 0
        SaveJctIndex = InitialJctIndex

        ' The starting pipe and the target junction come from opposite ends of the leg, so a walk
        ' from either end always runs toward the other end.
        With SolverLegObj(Leg)
            If LegEnd = 1 Then
                SavePipeIndex = SolverLegObj(Leg).PipeIndex(1)
                EndOfLegJctIndex = .LastJctIndex
            Else
                SavePipeIndex = SolverLegObj(Leg).LastPipeIndex(False)
                EndOfLegJctIndex = .FirstJctIndex
            End If
        End With
        Do
            ' GetOtherJctIndex gives the junction across the current pipe; it becomes the current
            ' junction at the bottom of the loop.
            NextJctIndex = PipeObj(SavePipeIndex).GetOtherJctIndex(SaveJctIndex)

            'we have local junction index and next junction Index
            If JctObj(SaveJctIndex).JctType = 9 And JctObj(SaveJctIndex).GetJctState = jctstatusEnum.jctstatusClosed Then Exit Do
            If JctObj(SaveJctIndex).JctType = 10 And JctObj(SaveJctIndex).GetJctState = jctstatusEnum.jctstatusClosed Then Exit Do
            ' A closed type 21 junction stops the walk only for valve types 1 and 2; any other
            ' valve type jumps to L1 and is walked through like an open junction.
            If (JctObj(SaveJctIndex).JctType = 21 And JctObj(SaveJctIndex).GetJctState = jctstatusEnum.jctstatusClosed) Then
                Select Case JctObj(SaveJctIndex).JReliefValve.ValveType
                    Case 1, 2 ' pressure relief or back pressure

                    Case Else
                        GoTo L1
                End Select
                Exit Do
            End If
            ' A type 17 junction whose SpecialConditionSolver is 1 also ends the walk before any
            ' pressure is set.
            If (JctObj(SaveJctIndex).JctType = 17) And JctObj(SaveJctIndex).SpecialConditionSolver = 1 Then 'fcv closed
                Exit Do
            End If
L1:

            '   are we the initial junction
            Select Case JctObj(SaveJctIndex).JctType
                ' Only a type 17 junction contributes a pressure change; every other type passes
                ' its pressure on with a zero offset.
                Case 17 'compressor
                    If PumpCtrlState(SaveJctIndex) <= 3 Then
                        ' With PumpCtrlState at most 3, the rise comes from CompressorDP at the
                        ' pipe flow, scaled by CommonNumbers.Sign of that flow. It is negated when
                        ' the walk enters the pipe from the pipe's downstream junction. Above 3,
                        ' the negated DP_FCV_or_PumpFlow result is used instead.
                        InitialPressureAtJct = CompressorDP(SaveJctIndex, PipeObj(SavePipeIndex).OutputFlowPipe, False, -1, False, False, -1) * CommonNumbers.Sign(PipeObj(SavePipeIndex).OutputFlowPipe, True)
                        If PipeObj(SavePipeIndex).DownstreamJctIndex = SaveJctIndex Then
                            InitialPressureAtJct = -InitialPressureAtJct
                        End If
                    Else
                        InitialPressureAtJct = -DP_FCV_or_PumpFlow(SaveJctIndex, True)  ' FCV and PumpFlow
                    End If

                Case Else
                    InitialPressureAtJct = 0.0#
            End Select

            ' find the pressure by id
            FirstJctIndex = FindPipeEndpoint(SavePipeIndex, SaveJctIndex)
            ' FindPipeEndpoint tells which end of the pipe a junction sits at, so NextPipeIndex
            ' holds the next junction's end number here, not a pipe index, until it is reused when
            ' advancing.
            NextPipeIndex = FindPipeEndpoint(SavePipeIndex, NextJctIndex)
            With PipeObj(SavePipeIndex)
                ' A pipe already at ModelStatus 1 gets its marker updated and the walk ends.
                ' SolutionStatus 8 becomes 9 when the next junction is at end 2 and 10 otherwise.
                ' A later walk that finds 10 while LegEnd is 1, or 9 while LegEnd is 2, resets the
                ' marker to 0 and raises AtEnd.
                If .ModelStatus = 1 Then
                    'has no other values been added to solution status
                    If .SolutionStatus = 8 Then
                        If NextPipeIndex = 2 Then
                            .SolutionStatus = 9
                        Else
                            .SolutionStatus = 10
                        End If
                    ElseIf (.SolutionStatus = 10) And LegEnd = 1 Then
                        .SolutionStatus = 0
                        AtEnd = TRUE
                    ElseIf (.SolutionStatus = 9) And LegEnd = 2 Then 'our leg is traversed so get the last pipe
                        .SolutionStatus = 0
                        AtEnd = TRUE
                    End If
                    TransferJctResultsToPipe(SaveJctIndex, SavePipeIndex, InitialPressureAtJct, False, True)
                    Exit Do '	already solved    no sense re-solving
                Else
                    ' An open pipe simply has its marker cleared before pressure is carried across
                    ' it.
                    .SolutionStatus = 0
                End If
            End With
            'have we reached the end of our leg or empty of unsolved pressure sections


            If CanFlowGoThroughJct(NextJctIndex) = False Then
                ' A junction serving a single leg is finished outright.
                If JctObj(NextJctIndex).NumLegsAtJct = 1 Then
                    JctObj(NextJctIndex).SolutionStatus = 0
                    TransferJctResultsToPipe(SaveJctIndex, SavePipeIndex, InitialPressureAtJct, True, False)
                Else
                    ' From the first end, a two-pipe junction still at 8 is tagged 9 or 10
                    ' depending on whether the current pipe is its first or second pipe. Finding
                    ' 10 there instead resets the junction to 0 and raises AtEnd.
                    If LegEnd = 1 Then
                        TransferJctResultsToPipe(SaveJctIndex, SavePipeIndex, InitialPressureAtJct, True, False)
                        With JctObj(NextJctIndex)
                            If (.SolutionStatus = 8) And (.NumberOfPipes = 2) Then
                                If .PipeIndex(1) = SavePipeIndex Then
                                    .SolutionStatus = 9
                                Else
                                    .SolutionStatus = 10
                                End If
                            ElseIf .SolutionStatus = 10 Then
                                If .PipeIndexSigned(1) < 0 Then
                                    ClosedPipeIndex = .PipeIndex(1)
                                ElseIf .PipeIndexSigned(2) < 0 Then
                                    ClosedPipeIndex = .PipeIndex(2)
                                End If
                                .SolutionStatus = 0
                                AtEnd = TRUE
                            End If
                        End With
                    Else
                        ' From the last end, DP_In records the pressure mismatch across the pipe:
                        ' the next junction's stagnation pressure minus the current one, adjusted
                        ' by the pipe's hydrostatic term. That term is added when the next
                        ' junction is at end 1 and subtracted otherwise. Example: next 50, current
                        ' 40, hydrostatic 3, next at end 1 gives 50 - (40 + 3) = 7.
                        TransferJctResultsToPipe(SaveJctIndex, SavePipeIndex, InitialPressureAtJct, False, False)
                        If JctObj(NextJctIndex).SolutionStatus = 9 Then
                            If NextPipeIndex = 1 Then
                                DP_In(SavePipeIndex) = JctObj(NextJctIndex).OutputPressureStag - (JctObj(SaveJctIndex).OutputPressureStag + PipeObj(SavePipeIndex).PipeDP_Hydro)
                            Else
                                DP_In(SavePipeIndex) = JctObj(NextJctIndex).OutputPressureStag - (JctObj(SaveJctIndex).OutputPressureStag - PipeObj(SavePipeIndex).PipeDP_Hydro)
                            End If
                            JctObj(NextJctIndex).SolutionStatus = 0
                            AtEnd = TRUE
                        ElseIf (JctObj(NextJctIndex).SolutionStatus = 8) And (JctObj(NextJctIndex).NumberOfPipes = 2) Then
                            If NextPipeIndex = 1 Then
                                DP_In(SavePipeIndex) = JctObj(SaveJctIndex).OutputPressureStag + PipeObj(SavePipeIndex).PipeDP_Hydro
                                JctObj(NextJctIndex).SolutionStatus = 10
                            Else
                                DP_In(SavePipeIndex) = JctObj(SaveJctIndex).OutputPressureStag - PipeObj(SavePipeIndex).PipeDP_Hydro
                                JctObj(NextJctIndex).SolutionStatus = 9
                            End If
                        End If
                    End If
                End If
                ' Whatever happened above, a next junction that is solver-closed, at ModelStatus 5
                ' or in the closed state ends the walk here.
                If (JctObj(NextJctIndex).SpecialConditionSolver = 1) Or (JctObj(NextJctIndex).ModelStatus = 5) Or (JctObj(NextJctIndex).GetJctState = jctstatusEnum.jctstatusClosed) Then Exit Do
            Else
                ' For a passable junction whose pressure is not known, the transfer also pushes
                ' the value on toward the next junction; a known-pressure junction only feeds the
                ' pipe, with the two transfer flags swapped.
                If Not IsKnownPressure(NextJctIndex) Then
                    TransferJctResultsToPipe(SaveJctIndex, SavePipeIndex, InitialPressureAtJct, True, False)
                    'code to make a fixed flow pump act as constant flow, much fewer to use - we do not make interation convergence any harder? The number match
                    If JctObj(NextJctIndex).JctType = 27 And SolverLegObj(Leg).LegType = CLegObject.legtypeEnum.legtypeClosed Then
                        '     the 'fxdflowpump' generates a pressure, it is not know yet -check it it is a closed leg
                        '     end conditions are code elswhere


                    ElseIf (LegEnd = 2) And NextJctIndex = EndOfLegJctIndex Then
                        If JctObj(NextJctIndex).SolutionStatus = 9 Then
                            JctObj(NextJctIndex).SolutionStatus = 0
                            AtEnd = TRUE
                        ElseIf (JctObj(NextJctIndex).SolutionStatus = 8) And (JctObj(NextJctIndex).NumberOfPipes = 2) Then
                            JctObj(NextJctIndex).SolutionStatus = 10
                        Else
                            JctObj(NextJctIndex).SolutionStatus = 0
                        End If
                    Else
                        JctObj(NextJctIndex).SolutionStatus = 0
                    End If
                Else
                    TransferJctResultsToPipe(SaveJctIndex, SavePipeIndex, InitialPressureAtJct, False, True)
                End If

            End If

            ' The next junction becomes the current one; the pipe advances only while the leg's
            ' end has not been reached, so after the loop SavePipeIndex names the last pipe
            ' handled.
            SaveJctIndex = NextJctIndex
            If NextJctIndex <> EndOfLegJctIndex Then
                ' may to have to skip an active pipe
                If JctObj(NextJctIndex).NumberOfPipes = 2 Then
                    If JctObj(NextJctIndex).PipeIndex(1) = SavePipeIndex Then
                        SavePipeIndex = JctObj(NextJctIndex).PipeIndex(2)
                    Else
                        SavePipeIndex = JctObj(NextJctIndex).PipeIndex(1)
                    End If

                Else       ' find a inactive pipe in the leg to continue on2
                    ' At a junction with more pipes, the previous pipe is kept in NextPipeIndex,
                    ' and the first other pipe belonging to this same leg is taken. If none is
                    ' found, SavePipeIndex stays 0 and the loop stops.
                    NextPipeIndex = SavePipeIndex
                    SavePipeIndex = 0
                    With JctObj(NextJctIndex)
                        For PipeLocalJctIndex = 1 To .NumberOfPipes
                            If .PipeIndex(PipeLocalJctIndex) <> NextPipeIndex Then
                                If PipeObj(.PipeIndex(PipeLocalJctIndex)).PipeInWhichLeg = Leg Then
                                    SavePipeIndex = .PipeIndex(PipeLocalJctIndex)
                                    Exit For
                                End If
                            End If
                        Next PipeLocalJctIndex
                    End With
                End If
            End If
        Loop Until (NextJctIndex = EndOfLegJctIndex) Or (SavePipeIndex = FALSE)
        ' drop through if SavePipeIndex = FALSE - this should not be!!!!!!!!
        If SavePipeIndex = 0 Then
            ' Running out of pipes, or reaching the far junction through a pipe whose marker ended
            ' at 0, both count as reaching the end of the leg.
            AtEnd = TRUE
        ElseIf NextJctIndex = EndOfLegJctIndex AndAlso PipeObj(SavePipeIndex).SolutionStatus = 0 Then
            AtEnd = TRUE
        End If
    End Sub

    ''' <summary>
    ''' Marks the objects of one leg as selected. ObjectType 1 selects pipes only, 2 a filtered set
    ''' of junctions only, and 3 pipes plus every junction; any other value selects pipes plus the
    ''' filtered junctions. Junctions are reached by chaining: the leg's first junction is seeded
    ''' once, then each pipe moves JctIndex across to its other end.
    ''' </summary>
    Private Sub SetLegSelected(ByRef LegIndex As Integer, ByRef ObjectType As Integer)
        Dim PipeIndex As Integer
        Dim JctIndex As Integer
        Dim LastDataType As Integer
        Dim NextLocPipe As Integer

        For NextLocPipe = 1 To SolverLegObj(LegIndex).NumPipes
            PipeIndex = SolverLegObj(LegIndex).PipeIndex(NextLocPipe)
            If ObjectType <> 2 Then PipeObj(PipeIndex).Selected = True

            Do
                ' Only on the very first pass does LastDataType still hold its starting value. The
                ' first pipe therefore visits both the leg's first junction and its far end, while
                ' later pipes visit only their far end.
                If LastDataType = FALSE Then
                    LastDataType = 1
                    JctIndex = SolverLegObj(LegIndex).FirstJctIndex
                ElseIf PipeObj(PipeIndex).UpstreamJctIndex = JctIndex Then
                    LastDataType = 2
                    JctIndex = PipeObj(PipeIndex).DownstreamJctIndex
                Else
                    LastDataType = 2
                    JctIndex = PipeObj(PipeIndex).UpstreamJctIndex
                End If
                ' A pipe with no junction at its far end stops the whole selection, not just this
                ' pipe.
                If (JctIndex = FALSE) And (LastDataType = 2) Then Exit For
                If (JctIndex > 0) And ObjectType <> 1 Then
                    If ObjectType = 3 Then
                        JctObj(JctIndex).Selected = True
                    Else
                        ' Continue Do jumps to the Until test, so a filtered junction is skipped
                        ' without ending the walk. Skipped are junctions joining more than two
                        ' legs, types 2 and 4 without a fixed-flow system curve, and type 1
                        ' junctions with non-zero boundary flow in existing units.
                        If JctObj(JctIndex).NumLegsAtJct > 2 Then Continue Do
                        If ((JctObj(JctIndex).JctType = 2) Or (JctObj(JctIndex).JctType = 4)) And ((JctObj(JctIndex).SystemCurveIsFixedFlow = False)) Then Continue Do
                        If JctObj(JctIndex).JctType = 1 Then
                            If UnitsExist(JctObj(JctIndex).JBranch.BoundaryFlowUnits) And (JctObj(JctIndex).JBranch.BoundaryFlow <> 0.0#) Then
                            Else
                                JctObj(JctIndex).Selected = True
                            End If
                        Else
                            JctObj(JctIndex).Selected = True
                        End If
                    End If
                End If
            Loop Until LastDataType = 2
        Next NextLocPipe
    End Sub


    ''' <summary>
    ''' Recomputes ModelStatus and the closed-by tags. With no legs, it only applies each selected
    ''' object's SpecialConditionSolver. Otherwise it resets everything and closes legs from user or
    ''' special closures, then repeatedly closes legs left without another open path, and finally
    ''' marks isolated multi-pipe type 2/4 junctions. Tags are built by appending P or J plus the
    ''' object number to the tag of the leg's first pipe.
    ''' </summary>
    Friend Sub SetModelStatus(ByRef RunningSolver As Boolean, Optional ByRef ShowFormIterateMessages As Boolean = False, Optional ByRef ResetLegs As Boolean = True)

        Dim WhatLeg As Integer
        Dim WhichPipe As Integer
        Dim NextLegJct As Integer
        Dim PipeLocalEndIndex As Integer
        Dim TestInt As Integer
        Dim AddStatus As Integer
        Dim NewStatus As Integer
        Dim ClosedBy As String
        Dim LegCount As Integer
        Dim PipeLocPipeIndex As Integer
        Dim PipeLocalEndIndex2 As Integer
        Dim PipeInWhichLeg As Integer
        Dim NumJctPossibleConnected As Integer
        Dim PipeLocJctIndex As Integer
        Dim NextLocJct As Integer

        ' Legs are rebuilt first because every later step indexes SolverLegObj; the first argument
        ' is False when called during a solve.
        If ResetLegs = True Then
            If RunningSolver = True Then
                DetermineLegsNew(False, ShowFormIterateMessages) 'want to resolve legs - could have changed in the FORMIterate
            Else
                DetermineLegsNew(True, ShowFormIterateMessages)
            End If
        End If
        'set up simplist fluid model
        If NumSolverLegObjs = 0 Then
            ' The Length bound and Nothing test skip selections that point past the arrays or at
            ' empty slots. SpecialConditionSolver 0 opens the object, -1 leaves its status alone,
            ' and any other value closes it with its own tag. Junctions also map 2 to ModelStatus
            ' 2 with no tag.
            For PipeLocPipeIndex = 1 To SelectedObjs.NumSelectedPipes()
                FORMWorkspace.WorkspacePipeIndex = SelectedObjs.GetSelectedPipe(PipeLocPipeIndex)
                If Not FORMWorkspace.WorkspacePipeIndex > PipeObj.Length - 1 AndAlso PipeObj(FORMWorkspace.WorkspacePipeIndex) IsNot Nothing Then
                    With PipeObj(FORMWorkspace.WorkspacePipeIndex)
                        If (.SpecialConditionSolver = 0) Then
                            .ModelStatus = 0        'should this be calculated somewhere else??  Is this enough??
                            .PipeClosedBy = ""
                        ElseIf .SpecialConditionSolver = -1 Then
                            ' do nothing.. don't set the ModelStatus; it shouldn't Then be closed.
                        Else
                            .ModelStatus = 1        'should this be calculated somewhere else??  Is this enough??
                            .PipeClosedBy = "P" & ToSTR(.Number)
                        End If
                    End With
                End If
            Next PipeLocPipeIndex

            For PipeLocPipeIndex = 1 To SelectedObjs.NumSelectedJcts()
                FORMWorkspace.WorkspaceJctIndex = SelectedObjs.GetSelectedJct(PipeLocPipeIndex)
                If Not FORMWorkspace.WorkspaceJctIndex > JctObj.Length - 1 AndAlso JctObj(FORMWorkspace.WorkspaceJctIndex) IsNot Nothing Then
                    With JctObj(FORMWorkspace.WorkspaceJctIndex)
                        If (.SpecialConditionSolver = 0) Then
                            .ModelStatus = 0
                            .JctClosedBy = ""
                        ElseIf .SpecialConditionSolver = 2 Then
                            .ModelStatus = 2
                            .JctClosedBy = ""
                        ElseIf .SpecialConditionSolver = -1 Then
                            'don't do anything...shouldnt be closed
                        Else
                            .ModelStatus = 1
                            .JctClosedBy = "J" & ToSTR(.Number)
                        End If
                    End With
                End If
            Next PipeLocPipeIndex
        Else

            ' WhatLeg serves as a junction index in this loop. Statuses 5, 6 and 7 survive the
            ' reset, and so does 11 during a transient XTS analysis or when gscAccess is not Use;
            ' every other junction restarts at 0.
            For WhatLeg = 1 To MaxJctIndex
                With JctObj(WhatLeg)
                    If .ModelStatus = 5 Or .ModelStatus = 6 Or .ModelStatus = 7 Then
                        'nothing here
                    Else
                        If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS And .ModelStatus = 11 Then GoTo Not_a_Valid_Jct
                        If Not FORMMDI.gscAccess = gscAccessEnum.gscAccessUse And .ModelStatus = 11 Then GoTo Not_a_Valid_Jct
                        .ModelStatus = 0 ' only valid status -set to solve, not in solution or closed
Not_a_Valid_Jct:
                    End If
                    ' Type 11 junctions keep their closed-by tag across the reset.
                    If .JctType <> 11 Then .JctClosedBy = "" 'may have to change this??
                End With
            Next WhatLeg
            ' All pipes restart open with no tag, since closures are rebuilt from scratch below.
            For PipeLocPipeIndex = 1 To MaxPipeIndex
                PipeObj(PipeLocPipeIndex).ModelStatus = 0
                PipeObj(PipeLocPipeIndex).PipeClosedBy = "" 'may have to change this??
            Next PipeLocPipeIndex

            For WhatLeg = 1 To MaxJctIndex
                With JctObj(WhatLeg)
                    ' LegCount acts as a flag: any non-zero value means the legs at this junction
                    ' get closed, with AddStatus as the junction's resulting status.
                    LegCount = 0
                    ' SpecialCondition 2 gives ModelStatus 2 without closing legs. The one
                    ' exception is a type 17 junction in the closed state, which falls through to
                    ' the remaining tests.
                    If (.SpecialCondition = 2) And (.JctType = 17) And (.GetJctState <> jctstatusEnum.jctstatusClosed) Then
                        .ModelStatus = 2
                    ElseIf (.SpecialCondition = 2) And (Not .JctType = 17) Then
                        .ModelStatus = 2
                    ElseIf (.SpecialConditionSolver = 1) Or (.ModelStatus = 5) Then
                        LegCount = -1
                        AddStatus = 1
                        If ((.JctType = 16) And (.NumberOfPipes > 1)) Then
                            LegCount = 0
                        End If
                        If .ModelStatus = 5 Then AddStatus = .ModelStatus
                    ' Type 21 relief valves close their legs only while at ModelStatus 0. Valve
                    ' type 1 also needs SpecialConditionSolver 0 or 5, type 2 needs nothing more,
                    ' and type 3 closes nothing here.
                    ElseIf .JctType = 21 Then
                        Select Case .JReliefValve.ValveType
                            Case 1  'if 0 then the pressure is atmospheric or downstream system we do nothing, if the relief valve is set as closed it is
                                'generally turned off as an open, or on at a set pressure
                                'if Within XTS we have set status as 5 then we set this as an open junction directing pressure to the system
                                If (.ModelStatus = 0) And ((.SpecialConditionSolver = 0) Or (.SpecialConditionSolver = 5)) Then
                                    LegCount = -1
                                    AddStatus = .ModelStatus
                                End If
                            Case 2 'back pressure relief, like a pressure regulator, if we need to add the setpoint make it a K?
                                If .ModelStatus = 0 Then
                                    LegCount = -1
                                    AddStatus = .ModelStatus
                                End If
                            Case 3 'jreliefvalvecontrol so no model status here
                        End Select
                    ElseIf IsDeadEndType(WhatLeg) Then
                        LegCount = -1
                        AddStatus = .ModelStatus
                    ElseIf (.JctType = 27) And ((.SpecialConditionSolver <> 0)) Then 'setup by the user
                        Select Case .SpecialConditionSolver
                            Case 3
                                PipeInWhichLeg = .PipeIndex(2)
                            Case 4
                                PipeInWhichLeg = .PipeIndex(3)
                            Case 1
                                PipeInWhichLeg = 0
                            Case Else
                                PipeInWhichLeg = 0
                        End Select
                        If PipeInWhichLeg > 0 Then
                            ClosedBy = PipeObj(PipeInWhichLeg).PipeClosedBy & "J" & ToSTR(.Number)
                            NextLegJct = PipeObj(PipeInWhichLeg).PipeInWhichLeg
                            If NextLegJct > 0 Then
                                CloseLegByUser(NextLegJct, ClosedBy, NewStatus)
                            End If
                        End If
                    End If
                    ' Each leg touching the junction is closed, tagged from that leg's first pipe.
                    ' A junction with no legs through it falls back to JctInWhichLeg, and one in
                    ' no leg at all is just tagged with its own number.
                    If LegCount <> 0 Then
                        If JctObj(WhatLeg).NumLegsAtJct > 0 Then 'if there are no legs at junction pick the other  one
                            For PipeLocalEndIndex = 1 To JctObj(WhatLeg).NumLegsAtJct
                                NextLegJct = JctObj(WhatLeg).LegsAtJct(PipeLocalEndIndex)
                                WhichPipe = SolverLegObj(NextLegJct).PipeIndex(1)
                                If WhichPipe > 0 Then
                                    ClosedBy = PipeObj(WhichPipe).PipeClosedBy & "J" & ToSTR(.Number)
                                    CloseLegByUser(NextLegJct, ClosedBy, NewStatus)
                                End If
                                .ModelStatus = AddStatus
                            Next PipeLocalEndIndex
                        Else
                            NextLegJct = JctObj(WhatLeg).JctInWhichLeg
                            If NextLegJct > 0 Then
                                WhichPipe = SolverLegObj(NextLegJct).PipeIndex(1)
                                ClosedBy = PipeObj(WhichPipe).PipeClosedBy & "J" & ToSTR(.Number)
                                CloseLegByUser(NextLegJct, ClosedBy, NewStatus)
                                .ModelStatus = AddStatus
                            Else
                                .ModelStatus = AddStatus
                                .JctClosedBy = "J" & ToSTR(.Number)
                            End If
                        End If
                    End If
                End With
            Next WhatLeg
            ' A pipe closed by the user closes its whole leg; a pipe in no leg is marked closed on
            ' its own.
            For WhichPipe = 1 To MaxPipeIndex
                With PipeObj(WhichPipe)
                    If .SpecialConditionSolver = 1 Then
                        NextLegJct = PipeObj(WhichPipe).PipeInWhichLeg
                        If NextLegJct > 0 Then
                            TestInt = SolverLegObj(NextLegJct).PipeIndex(1)
                            ClosedBy = .PipeClosedBy & "P" & ToSTR(.Number)
                            CloseLegByUser(NextLegJct, ClosedBy, NewStatus)
                            .ModelStatus = 1
                        Else
                            .ModelStatus = 1
                            .PipeClosedBy = "P" & ToSTR(.Number)
                        End If
                    End If
                End With
            Next WhichPipe

            ' did we just get close another line in this leg
            PipeLocalEndIndex = TRUE
            ' Closing one leg can leave a neighbouring leg with no open outlet, so
            ' PipeLocalEndIndex doubles as a changed flag and the sweep repeats until a full pass
            ' closes nothing.
            Do While PipeLocalEndIndex <> FALSE
                PipeLocalEndIndex = 0
                For WhatLeg = 1 To NumSolverLegObjs
                    For NextLegJct = 1 To 2
                        PipeLocJctIndex = SolverLegObj(WhatLeg).JctIndexAtEndPoint(NextLegJct)
                        ' Multi-pipe type 2 and 4 junctions without a fixed-flow system curve are
                        ' skipped here and handled by the final sweep.
                        If PipeLocJctIndex > 0 Then

                            'Did not handle if 4 pipes at junction.. if 2 of them are closed but there are two open pipes
                            If (((JctObj(PipeLocJctIndex).JctType = 4) Or (JctObj(PipeLocJctIndex).JctType = 2))) _
                                And ((JctObj(PipeLocJctIndex).NumberOfPipes > 1)) _
                                And (JctObj(PipeLocJctIndex).SystemCurveIsFixedFlow = False) Then GoTo move_on
                            WhichPipe = SolverLegObj(WhatLeg).PipeIndex(1)
                            If WhichPipe > 0 Then
                                ' For a still-open leg, the open pipes at the end junction are
                                ' counted. One extra is added for a type 1 boundary flow, a type
                                ' 16 junction with SpecialConditionSolver 0, or a valve type 3
                                ' relief junction at condition 2 or status 7. A count of exactly 1
                                ' closes the leg and requests another sweep. Example: three pipes,
                                ' two already closed, no extra gives 1, so the leg closes; with a
                                ' boundary flow the count is 2 and it stays open.
                                If PipeObj(WhichPipe).ModelStatus = 0 Then
                                    PipeLocPipeIndex = 0
                                    For NextLocJct = 1 To JctObj(PipeLocJctIndex).NumberOfPipes
                                        ' Non-positive results from GetNthPipeIndex are ignored,
                                        ' so only real pipe indexes are counted.
                                        PipeLocalEndIndex2 = GetNthPipeIndex(PipeLocJctIndex, NextLocJct, False)
                                        If PipeLocalEndIndex2 > 0 Then
                                            If PipeObj(PipeLocalEndIndex2).ModelStatus = 0 Then PipeLocPipeIndex = PipeLocPipeIndex + 1
                                        End If
                                    Next NextLocJct


                                    If JctObj(PipeLocJctIndex).JctType = 1 Then
                                        If (JctObj(PipeLocJctIndex).JBranch.IsThereBoundaryFlow = True) Then PipeLocPipeIndex = PipeLocPipeIndex + 1 'treated like a wall???
                                    ElseIf JctObj(PipeLocJctIndex).JctType = 16 Then     ' for main line LDF Cv closing off side line
                                        If JctObj(PipeLocJctIndex).SpecialConditionSolver = 0 Then PipeLocPipeIndex = PipeLocPipeIndex + 1
                                    ElseIf JctObj(PipeLocJctIndex).JctType = 21 Then
                                        If (JctObj(PipeLocJctIndex).JReliefValve.ValveType = 3) AndAlso (JctObj(PipeLocJctIndex).SpecialConditionSolver = 2 Or JctObj(PipeLocJctIndex).ModelStatus = 7) Then PipeLocPipeIndex = PipeLocPipeIndex + 1
                                    End If
                                    'Can we close off Junction
                                    If (PipeLocPipeIndex = 1) And (JctObj(PipeLocJctIndex).NumberOfPipes > 1) Then
                                        BuildClosedByTags(PipeLocJctIndex, WhatLeg, ClosedBy, PipeLocalEndIndex)
                                        CloseLegByUser(WhatLeg, ClosedBy, NewStatus)
                                        PipeLocalEndIndex = TRUE
                                    Else
                                        ' Otherwise any tag left on the junction from an earlier
                                        ' sweep is cleared.
                                        JctObj(PipeLocJctIndex).JctClosedBy = ""
                                    End If
                                Else
                                    ' When the leg is already closed, a two-pipe end junction can
                                    ' carry the closure on. BuildClosedByTags sets AddStatus when
                                    ' there is something to close, and CloseLegByUser then applies
                                    ' the new tag.
                                    If JctObj(PipeLocJctIndex).NumberOfPipes = 2 Then
                                        AddStatus = FALSE
                                        BuildClosedByTags(PipeLocJctIndex, WhatLeg, ClosedBy, AddStatus)
                                        If AddStatus <> FALSE Then
                                            CloseLegByUser(WhatLeg, ClosedBy, NewStatus)
                                            PipeLocalEndIndex = TRUE
                                        End If
                                    End If
                                End If
                            End If
                        End If
move_on:
                    Next NextLegJct
                Next WhatLeg
            Loop

            ' Final sweep over leg ends: an untagged multi-pipe type 2 or 4 junction without fixed
            ' flow is closed only when every pipe at it already carries a closed-by tag. Its
            ' status is then derived from the tag by GetStatusFromClosedBy.
            For WhatLeg = 1 To NumSolverLegObjs        ' was MaxArrayIndexLegs
                For NextLegJct = 1 To 2
                    PipeLocJctIndex = SolverLegObj(WhatLeg).JctIndexAtEndPoint(NextLegJct)
                    If (PipeLocJctIndex > 0) Then
                        If (JctObj(PipeLocJctIndex).JctClosedBy = "") Then
                            If (((JctObj(PipeLocJctIndex).JctType = 4) Or (JctObj(PipeLocJctIndex).JctType = 2))) _
                                                    And ((JctObj(PipeLocJctIndex).NumberOfPipes > 1)) _
                                                    And (JctObj(PipeLocJctIndex).SystemCurveIsFixedFlow = False) Then
                                ' NumJctPossibleConnected is a found flag; the scan stops at the
                                ' first pipe with an empty tag.
                                NumJctPossibleConnected = 0
                                For NextLocJct = 1 To JctObj(PipeLocJctIndex).NumberOfPipes
                                    PipeLocalEndIndex2 = GetNthPipeIndex(PipeLocJctIndex, NextLocJct, False)
                                    If PipeLocalEndIndex2 > 0 Then
                                        If (PipeObj(PipeLocalEndIndex2).PipeClosedBy = "") Then
                                            NumJctPossibleConnected = 1
                                            Exit For
                                        End If
                                    End If
                                Next NextLocJct

                                If (NumJctPossibleConnected = 0) Then
                                    BuildClosedByTags(PipeLocJctIndex, WhatLeg, ClosedBy, PipeLocalEndIndex)
                                    JctObj(PipeLocJctIndex).JctClosedBy = ClosedBy
                                    JctObj(PipeLocJctIndex).ModelStatus = GetStatusFromClosedBy(ClosedBy)
                                End If
                            End If

                        End If
                    End If '  pipelocjctindex > 0
                Next NextLegJct
            Next WhatLeg

            If ResetLegs And RunningSolver Then DetermineLegsNew(False, False) 'want to resolve legs - could have changed in the Iterate



            If GeneralDebugFlag = gendebugEnum.gendebugInterCancel Then
                WriteDebugLineToFile("Leaving SetModelStatus Error = " & Err.Description, 0, "", 1, 0, False)
            End If
        End If

    End Sub


    '  Junctions of type 2,4 are fluid sources
    '  Junctions of type 1 with flow are fluid sources
    Public Sub SetUpFluidSource()
        ' Every junction's flag is cleared first, then set for types 2 and 4 unless they join two
        ' or more pipes with BalanceEnergy -1. Type 3 is set when JFlowKnown.Position is 0, and
        ' type 1 when its boundary flow is positive; all other types stay non-sources.
        Dim PipeLocalEndIndex As Integer
        For PipeLocalEndIndex = 1 To MaxJctIndex
            JctFluidSource(PipeLocalEndIndex) = False
            Select Case JctObj(PipeLocalEndIndex).JctType
                Case 2
                    If JctObj(PipeLocalEndIndex).NumberOfPipes >= 2 And JctObj(PipeLocalEndIndex).JTank.BalanceEnergy = -1 Then
                    Else
                        JctFluidSource(PipeLocalEndIndex) = True
                    End If
                Case 4
                    If JctObj(PipeLocalEndIndex).NumberOfPipes >= 2 And JctObj(PipeLocalEndIndex).JPresKnown.BalanceEnergy = -1 Then
                    Else
                        JctFluidSource(PipeLocalEndIndex) = True
                    End If
                Case 3
                    If JctObj(PipeLocalEndIndex).JFlowKnown.Position = 0 Then
                        JctFluidSource(PipeLocalEndIndex) = True
                    End If
                Case 1
                    If JctObj(PipeLocalEndIndex).JBranch.BoundaryFlow > 0.0 Then
                        JctFluidSource(PipeLocalEndIndex) = True
                    End If
            End Select
        Next PipeLocalEndIndex

    End Sub

    ''' <summary>
    ''' Finds which end of the pipe the junction sits on and returns the static density at that end
    ''' from DensityStaticInPipe, narrowed to Single.
    ''' </summary>
    Friend Function GetRhoAtJct(ByRef JctIndex As Integer, ByRef PipeIndex As Integer) As Single
        'can be used by solver methods but will set the density and absolute
        'viscosity
        Dim Loc As Integer
        Loc = FindPipeEndpoint(PipeIndex, JctIndex)
        GetRhoAtJct = DensityStaticInPipe(PipeIndex, Loc, -1.0E+20)    'possibly if this fails we should use the tank fluid
    End Function

    Private Function GetMuAtJct(ByRef JctIndex As Integer, ByRef PipeIndex As Integer) As Single
        'not used anymore
    End Function


    ''' <summary>
    ''' Sets concentration row Index to one pure fluid: every component is zeroed and nFluid gets 1,
    ''' so nFluid must lie within 1 to NumberOfPureFluids.
    ''' </summary>
    Private Sub SetPureConcentration(ByRef Index As Integer, ByRef nFluid As Integer)
        Dim LocalFluidIndex As Integer
        For LocalFluidIndex = 1 To NumberOfPureFluids
            C_System(Index, LocalFluidIndex) = 0.0#
        Next LocalFluidIndex
        C_System(Index, nFluid) = 1.0#

    End Sub

    ''' <summary>
    ''' Converts between mole and mass fractions by weighting each component with Mw_Prop, then
    ''' renormalizes so the fractions sum to 1. Example with weights 2 and 18: mole 0.5/0.5 becomes
    ''' 1 and 9, total 10, giving mass 0.1/0.9. Any other MixType leaves NewFraction's incoming
    ''' values and only normalizes them, and a zero total skips normalization.
    ''' </summary>
    Private Sub SwitchMixtureFraction(ByVal MixType As Integer, ByRef OldFraction() As Single, ByRef NewFraction() As Single)
        'internally XTS uses a mole fraction of components
        'GO uses mass fractions
        Dim TotalFraction As Single
        Dim LocalPure As Integer
        TotalFraction = 0.0#   'used as a check
        For LocalPure = 1 To NumberOfPureFluids
            Select Case MixType
                Case 2  'mole concentration to mass concentration
                    NewFraction(LocalPure) = OldFraction(LocalPure) * Mw_Prop(LocalPure)
                Case 1   'mass concentration to mole concentration
                    NewFraction(LocalPure) = OldFraction(LocalPure) / Mw_Prop(LocalPure)
                    'we will normalize below
            End Select
            TotalFraction = TotalFraction + NewFraction(LocalPure)
        Next LocalPure
        If TotalFraction > 0.0# Then
            'we must normalize
            For LocalPure = 1 To NumberOfPureFluids
                NewFraction(LocalPure) = NewFraction(LocalPure) / TotalFraction
            Next LocalPure
        End If
    End Sub

    ''' <summary>
    ''' Stores a junction's variable-loss curve constants in JctConstant, rescaled by the flow-unit
    ''' factor for FlowType 0, 1 or 2 and copied as-is for FlowType 3. Other LossType values, or a
    ''' PressureType other than 1 for types 3, 5 and 8, store nothing, leaving earlier JctConstant
    ''' values in place. CurveFitConstants must reach index 4.
    ''' </summary>
    Friend Sub SetupJctVarLoss(ByRef JctIndex As Integer, ByRef LossType As Integer, ByRef FlowType As Integer, ByRef FlowUnits As String, ByRef PressureType As Integer, ByRef PressureUnits As String, ByRef CurveFitConstants() As Single)
        Dim loc As Integer
        Select Case LossType
            Case 2
                ' For LossType 2, constants 0 to 2 are each divided by the conversion factor
                ' raised to their own index. Example: constant 2 equal to 8 with factor 2 becomes
                ' 8 / 2^2 = 2.
                For loc = 0 To 2
                    Select Case FlowType
                        Case 0
                            JctConstant(JctIndex, loc) = CurveFitConstants(loc) / (Convert_To_CFS(FlowUnits) ^ loc)
                        Case 1
                            JctConstant(JctIndex, loc) = CurveFitConstants(loc) / (Convert_To_lbm_s(FlowUnits) ^ loc)
                        Case 2
                            JctConstant(JctIndex, loc) = CurveFitConstants(loc) / (Convert_to_FPS(FlowUnits) ^ loc)
                        Case 3
                            JctConstant(JctIndex, loc) = CurveFitConstants(loc)
                    End Select
                Next loc
                ' Constant 4 is stored unchanged first because it is the exponent that scales
                ' constant 3; with exponent 1.5 and factor 4, constant 3 is divided by 8.
                JctConstant(JctIndex, 4) = CurveFitConstants(4)
                Select Case FlowType
                    Case 0
                        JctConstant(JctIndex, 3) = CurveFitConstants(3) / (Convert_To_CFS(FlowUnits) ^ JctConstant(JctIndex, 4))
                    Case 1
                        JctConstant(JctIndex, 3) = CurveFitConstants(3) / (Convert_To_lbm_s(FlowUnits) ^ JctConstant(JctIndex, 4))
                    Case 2
                        JctConstant(JctIndex, 3) = CurveFitConstants(3) / (Convert_to_FPS(FlowUnits) ^ JctConstant(JctIndex, 4))
                    Case 3
                        JctConstant(JctIndex, 3) = CurveFitConstants(3)
                End Select
            Case 3, 5, 8
                Select Case PressureType
                    'If the variable loss only has flow dp is to be calculated here from the constants
                    'if flow and dp then dp is user defined and will be used to calculate the constants
                    Case 1
                        'currently within the dll we test for back flow which will give a dp equal to zero at zero flow
                        ' this treats a back flow as a orifice and means that the function overpredicts the curve
                        'However dp is not exactly zero and as such the function would be a little different
                        'Even for a vena contracta cubic the curve is supposed to be fit before it 0 dp so adding an extra constant 2
                        ' constant will not be enough to note that - the function sticks up
                        For loc = 0 To 4
                            ' For pressure-defined curves, all five constants are converted from
                            ' PressureUnits by ConvertPressure and then divided by the factor
                            ' raised to their index. Here constant 4 is scaled like a coefficient
                            ' rather than kept as an exponent.
                            Select Case FlowType
                                Case 0
                                    JctConstant(JctIndex, loc) = ConvertPressure(CurveFitConstants(loc), PressureUnits, "", -1) / (Convert_To_CFS(FlowUnits) ^ loc)
                                Case 1
                                    JctConstant(JctIndex, loc) = ConvertPressure(CurveFitConstants(loc), PressureUnits, "", -1) / (Convert_To_lbm_s(FlowUnits) ^ loc)
                                Case 2
                                    JctConstant(JctIndex, loc) = ConvertPressure(CurveFitConstants(loc), PressureUnits, "", -1) / (Convert_to_FPS(FlowUnits) ^ loc)
                                Case 3
                                    JctConstant(JctIndex, loc) = ConvertPressure(CurveFitConstants(loc), PressureUnits, "", -1)
                            End Select
                        Next loc
                End Select
        End Select
    End Sub
End Module
