' Works out which pipes and junctions of the solver's legs are closed, what type each leg has and
' what solution status its junctions and pipes take, and reports energy totals and energy balance
' warnings after a steady analysis. CloseLegByUser walks one leg pipe by pipe and copies a
' closed-by tag and its status onto the pipes and junctions it crosses. It stops at the first
' junction that other open pipes still feed. DetermineLegsNew sets up the SolverLegObj array, and
' DetermineLegStatus reads that array to classify each leg and stamp statuses. All methods share
' the SolverLegObj, PipeObj and JctObj arrays and change them in place.
Option Compare Text
Option Strict Off
Option Explicit On
Imports System.Math
Partial Module SolveMod

    ''' <summary>
    ''' StoppedInLeg comes back as 0 when every pipe of the leg was closed, or -1 when the walk
    ''' halted at a junction on the far side of a pipe; pipes after that point are left untouched.
    ''' </summary>
    Private Sub CloseLegByUser(ByRef LegIndex As Integer, ByRef ClosedByTag As String, ByRef StoppedInLeg As Integer)
        'Marks legs closed by user (or by junction)
        'Note. Have to call this for IsDeadEndType junctions
        'Also for junctions with 2 or more starting pipes
        'And 1 pipe in any other direction

        'Also checks valves
        'And checks junctions with bdry flows

        Dim NumFollowingPipes As Integer, CurrentJctIndex As Integer
        Dim DirectionType As Integer
        Dim Status As Integer, CurrentPipeIndex As Integer
        Dim J As Integer, PipeCount As Integer
        Dim PipeInd As Integer, ClosedBy As String
        Dim clb As String
        Dim StartJct As Integer
        Dim FollowDirectionType As Integer
        Dim FirstPipeInOldLeg As Boolean

        'Init variables
        DirectionType = 0
        ' Reset so a caller never sees a stale -1 from an earlier call.
        StoppedInLeg = 0

        'Set inital conditions
        clb = ClosedByTag  'FUDGE - otherwise ClosedByTag gets munged
        ' The first pipe is tagged before the loop and tagged again on the loop's first pass, so
        ' it carries the tag even when the leg has no pipes to loop over.
        CurrentPipeIndex = SolverLegObj(LegIndex).PipeIndex(1)
        PipeObj(CurrentPipeIndex).PipeClosedBy = clb
        ' One status is derived from the tag and applied to every pipe and to each junction whose
        ' status is not protected below.
        Status = GetStatusFromClosedBy(clb)

        For PipeCount = 1 To SolverLegObj(LegIndex).NumPipes
            'Set pipe status
            CurrentPipeIndex = SolverLegObj(LegIndex).PipeIndex(PipeCount)
            ' A pipe whose ModelStatus is already 1 keeps it; only its closed-by tag changes.
            If PipeObj(CurrentPipeIndex).ModelStatus <> 1 Then PipeObj(CurrentPipeIndex).ModelStatus = Status
            PipeObj(CurrentPipeIndex).PipeClosedBy = clb

            ' On the first pipe the loop runs twice: once for the leg's first junction, then for
            ' the pipe's far end. For later pipes DirectionType is already 2, so it runs once for
            ' the far end of that pipe.
            Do
                'Get junction attached to pipe to close
                If DirectionType = 0 Then
                    ' DirectionType 1 marks the first-junction pass and keeps the Do loop going
                    ' for a second pass.
                    DirectionType = 1
                    CurrentJctIndex = SolverLegObj(LegIndex).FirstJctIndex
                ElseIf PipeObj(CurrentPipeIndex).UpstreamJctIndex = CurrentJctIndex Then
                    DirectionType = 2
                    CurrentJctIndex = PipeObj(CurrentPipeIndex).DownstreamJctIndex
                Else
                    DirectionType = 2
                    CurrentJctIndex = PipeObj(CurrentPipeIndex).UpstreamJctIndex
                End If
                ClosedBy = ""
                ' Index 0 means no junction at this end, and the walk treats it as a stop point.
                If CurrentJctIndex = 0 Then
                    FollowDirectionType = 0
                Else
                    'Check the junctions in the line, that change the status of the pipes
                    FollowDirectionType = -1
                    If JctObj(CurrentJctIndex).JctType = 1 Then
                        ' Counts other open pipes (ModelStatus 0 and not in this leg) that could
                        ' still carry flow through the junction. Example: a four-pipe junction
                        ' with two such pipes gives 2, which is more than 1, so the walk stops.
                        NumFollowingPipes = 0
                        For J = 1 To JctObj(CurrentJctIndex).NumberOfPipes
                            FirstPipeInOldLeg = False
                            PipeInd = GetNthPipeIndex(CurrentJctIndex, J, FirstPipeInOldLeg)
                            If PipeInd > 0 Then
                                If PipeObj(PipeInd).ModelStatus = 0 And PipeObj(PipeInd).PipeInWhichLeg <> LegIndex Then NumFollowingPipes = NumFollowingPipes + 1
                            End If
                        Next J
                        If JctObj(CurrentJctIndex).NumberOfPipes > 2 And NumFollowingPipes > 1 Then
                            FollowDirectionType = 0
                        ElseIf JctObj(CurrentJctIndex).JBranch.IsThereBoundaryFlow And NumFollowingPipes > 0 Then
                            FollowDirectionType = 0
                        ElseIf JctObj(CurrentJctIndex).NumberOfPipes > 2 Then
                            ' When BuildClosedByTags leaves ClosedBy non-empty, that value
                            ' replaces clb as this junction's tag further down.
                            BuildClosedByTags(CurrentJctIndex, LegIndex, ClosedBy, StartJct)
                        End If
                    ElseIf IsBranchType(CurrentJctIndex) Then
                        NumFollowingPipes = 0
                        For J = 1 To JctObj(CurrentJctIndex).NumberOfPipes
                            FirstPipeInOldLeg = False
                            PipeInd = GetNthPipeIndex(CurrentJctIndex, J, FirstPipeInOldLeg)
                            If PipeInd > 0 Then
                                If PipeObj(PipeInd).ModelStatus = 0 And PipeObj(PipeInd).PipeInWhichLeg <> LegIndex Then NumFollowingPipes = NumFollowingPipes + 1
                            End If
                        Next J
                        If JctObj(CurrentJctIndex).NumberOfPipes > 2 And NumFollowingPipes > 1 Then
                            FollowDirectionType = 0
                        ElseIf JctObj(CurrentJctIndex).NumberOfPipes > 2 Then
                            BuildClosedByTags(CurrentJctIndex, LegIndex, ClosedBy, StartJct)
                        End If
                    ElseIf JctObj(CurrentJctIndex).JctType = 4 Then
                        ' Types 4 and 2 only stop the walk when more than one pipe is attached; a
                        ' single-pipe end junction is closed with the leg.
                        If JctObj(CurrentJctIndex).NumberOfPipes > 1 Then FollowDirectionType = 0
                    ElseIf JctObj(CurrentJctIndex).JctType = 2 Then
                        If JctObj(CurrentJctIndex).NumberOfPipes > 1 Then FollowDirectionType = 0
                    ElseIf JctObj(CurrentJctIndex).JctType = 24 Then
                        ' Type 24 stops the walk only when it is a reference pressure junction
                        ' with more than one pipe.
                        If JctObj(CurrentJctIndex).IsReferencePressure() And JctObj(CurrentJctIndex).NumberOfPipes > 1 Then FollowDirectionType = 0
                    ElseIf JctObj(CurrentJctIndex).JctType = 7 Or JctObj(CurrentJctIndex).JctType = 27 Then
                        NumFollowingPipes = 0
                        For J = 1 To JctObj(CurrentJctIndex).NumberOfPipes
                            FirstPipeInOldLeg = False
                            PipeInd = GetNthPipeIndex(CurrentJctIndex, J, FirstPipeInOldLeg)
                            If PipeInd > 0 Then
                                If PipeObj(PipeInd).ModelStatus = 0 And PipeObj(PipeInd).PipeInWhichLeg <> LegIndex Then NumFollowingPipes = NumFollowingPipes + 1
                            End If
                        Next J
                        ' Types 7 and 27 stop on more than one open following pipe whatever their
                        ' pipe count; otherwise a combined tag is built.
                        If NumFollowingPipes > 1 Then
                            FollowDirectionType = 0
                        Else
                            BuildClosedByTags(CurrentJctIndex, LegIndex, ClosedBy, StartJct)
                        End If
                    ElseIf JctObj(CurrentJctIndex).JctType = 9 Then
                        ' A type 9 junction with ModelStatus 5 stops the walk but still takes clb
                        ' as its tag. Valve type 3 never stops the walk. Other valves stop it
                        ' unless they always control or their state is inadequate.
                        If JctObj(CurrentJctIndex).ModelStatus = 5 Then
                            FollowDirectionType = 0
                            JctObj(CurrentJctIndex).JctClosedBy = clb
                        ElseIf JctObj(CurrentJctIndex).JControlValve.ValveType <> 3 Then
                            'Conditions:
                            '1. Must be a valve
                            '2. If Valve always in control mode, then we need pressure
                            If JctObj(CurrentJctIndex).JControlValve.AlwaysControl = False And JctObj(CurrentJctIndex).GetJctState <> jctstatusEnum.jctstatusInadequate Then
                                FollowDirectionType = 0
                            End If
                        End If
                    ElseIf JctObj(CurrentJctIndex).JctType = 10 Then
                        ' Type 10 never stops the walk; with ModelStatus 5 it is tagged here, and
                        ' the status check below keeps that 5.
                        If JctObj(CurrentJctIndex).ModelStatus = 5 Then
                            JctObj(CurrentJctIndex).JctClosedBy = clb
                        End If
                    ElseIf JctObj(CurrentJctIndex).JctType = 16 Then
                        NumFollowingPipes = 0
                        For J = 1 To JctObj(CurrentJctIndex).NumberOfPipes
                            FirstPipeInOldLeg = False
                            PipeInd = GetNthPipeIndex(CurrentJctIndex, J, FirstPipeInOldLeg)
                            If PipeInd > 0 Then
                                If PipeObj(PipeInd).ModelStatus = 0 And PipeObj(PipeInd).PipeInWhichLeg <> LegIndex Then NumFollowingPipes = NumFollowingPipes + 1
                            End If
                        Next J
                        ' Type 16 stops when more than one open pipe follows. It also stops when
                        ' it is open itself with any following pipe and SpecialConditionSolver is
                        ' 0. Otherwise, with more than one pipe, a combined tag is built.
                        If JctObj(CurrentJctIndex).NumberOfPipes > 1 And NumFollowingPipes > 1 Then
                            FollowDirectionType = 0
                        ElseIf JctObj(CurrentJctIndex).ModelStatus = 0 And NumFollowingPipes > 0 And JctObj(CurrentJctIndex).SpecialConditionSolver = 0 Then
                            FollowDirectionType = 0
                        Else
                            If JctObj(CurrentJctIndex).NumberOfPipes > 1 Then
                                BuildClosedByTags(CurrentJctIndex, LegIndex, ClosedBy, StartJct)
                            End If
                        End If
                    End If
                End If

                'Close new pipe if we can
                If FollowDirectionType <> 0 Then
                    ' Junction statuses 1, 5, 2 and 7 are kept as they are; any other status is
                    ' overwritten with the leg's closure status.
                    Select Case JctObj(CurrentJctIndex).ModelStatus
                        Case 1, 5
                            'Do nothing
                        Case 2, 7
                            'Do nothing
                        Case Else
                            JctObj(CurrentJctIndex).ModelStatus = Status
                    End Select
                    If String.IsNullOrEmpty(ClosedBy) = False Then
                        JctObj(CurrentJctIndex).JctClosedBy = ClosedBy
                    Else
                        JctObj(CurrentJctIndex).JctClosedBy = clb
                    End If
                Else
                    ' A stop at the leg's first junction (DirectionType 1) only skips closing that
                    ' junction, and the walk goes on to the far end of pipe 1. A stop at a far end
                    ' ends the whole walk.
                    If DirectionType = 2 Then
                        StoppedInLeg = -1
                        Exit For
                    End If
                End If
            Loop While DirectionType <> 2

        Next PipeCount
    End Sub

    'Determines all legs from start to source, or start to other junction
    'Legs are bounded my main junctions, which are source/sink junctions and branch junctions
    'If there are no main junctions, each leg is an isolated line of pipes
    'Each leg radiates out from the main junction or starts at the first found pipe in the isolated line of linear pipes
    'Otherwise each leg starts at a main junction nearest branch junction
    'Each leg ends at another nearest branch junction or nearest main junction
    Friend Sub DetermineLegsNew(ByRef IncludeClosed As Boolean, Optional ByRef ShowFormIterateMessages As Boolean = False)
        Dim NumCurrentLegs As Integer

        ' Application.DoEvents lets the iterate form repaint the message before the leg setup
        ' runs.
        If ShowFormIterateMessages = True Then
            AddMessageToIterateForm(("Determining connectivity..."))
            ' Scrolls the message list so the newest line is visible.
            FORMIterate.LST_Message.TopIndex = FORMIterate.LST_Message.Items.Count - 1
            Application.DoEvents()
        End If

        'Setup solver leg objects
        SetupSolverLegObjects(IncludeClosed)

        'This is a fudge
        'Device upstream of leg 1 may be another leg and we get Error 9 (index out of range)
        NumCurrentLegs = NumSolverLegObjs
        If NumCurrentLegs < 1 Then NumCurrentLegs = 1
    End Sub 'determinelegs

    ''' <summary>
    ''' Each leg starts as variable and is then reclassified from its end junctions. The walk goes
    ''' from the first junction pipe by pipe to the last, setting leg type and the SolutionStatus of
    ''' the junctions and pipes it passes. In a closed leg these get 8; otherwise they get 0.
    ''' </summary>
    Friend Sub DetermineLegStatus(Optional ByRef ShowFormIterateMessages As Boolean = False)
        'Assigns solution status to junctions within closed legs using this rule
        '1   Adequate entering if connected pipe in closed leg

        'Set up variables and init locals
        Dim LegInd As Integer
        Dim JctInd As Integer
        Dim PipeCount As Integer
        Dim NumOpenLegsAtJct As Integer
        Dim CurrentPipeIndex As Integer
        Dim LegNumber As Integer
        Dim PipeIndex As Integer
        Dim PipeInd As Integer
        Dim ClosedLegJctStatus As Integer
        Dim GoOn As Integer
        Dim PipeInLeg As Boolean

        If ShowFormIterateMessages = True Then
            If IsFormLoaded(("FormIterate")) = -1 Then
                If FORMIterate.Visible = True Then
                    AddMessageToIterateForm(("Determining status..."))
                End If
            End If
        End If

        'Init by setting leg is variable
        For LegInd = 1 To NumSolverLegObjs
            ' Later checks overwrite earlier ones, so the last match wins. Example: a PSV at the
            ' first end gives DependentDirect, but an FCV at the last end then sets SetInternal.
            SolverLegObj(LegInd).LegType = CLegObject.legtypeEnum.legtypeVariable

            'Used for closed legs
            ClosedLegJctStatus = 0

            'First test the first and last junctions of the leg
            If JctObj(SolverLegObj(LegInd).FirstJctIndex).JctType = 9 Then
                JctInd = SolverLegObj(LegInd).FirstJctIndex
                If JctIsPSV(JctInd) Then
                    SolverLegObj(LegInd).LegType = CLegObject.legtypeEnum.legtypeDependentDirect
                ElseIf JctIsFCV(JctInd) Then
                    SolverLegObj(LegInd).LegType = CLegObject.legtypeEnum.legtypeSetInternal
                End If
            End If

            If JctObj(SolverLegObj(LegInd).LastJctIndex).JctType = 9 Then
                JctInd = SolverLegObj(LegInd).LastJctIndex
                JctInd = SolverLegObj(LegInd).LastJctIndex
                If JctIsPRV(JctInd) Then
                    SolverLegObj(LegInd).LegType = CLegObject.legtypeEnum.legtypeDependentDirect
                ElseIf JctIsFCV(JctInd) Then
                    SolverLegObj(LegInd).LegType = CLegObject.legtypeEnum.legtypeSetInternal
                End If
            End If

            If JctObj(SolverLegObj(LegInd).FirstJctIndex).JctType = 17 Then
                JctInd = SolverLegObj(LegInd).FirstJctIndex
                ' Pumps controlling suction pressure matter at the first end, and pumps
                ' controlling discharge pressure at the last end.
                If JctIsControlSuctionPressurePump(JctInd) Then
                    SolverLegObj(LegInd).LegType = CLegObject.legtypeEnum.legtypeDependentDirect
                End If
            End If

            If JctObj(SolverLegObj(LegInd).LastJctIndex).JctType = 17 Then
                JctInd = SolverLegObj(LegInd).LastJctIndex
                If JctIsControlDischargePressurePump(JctInd) Then
                    SolverLegObj(LegInd).LegType = CLegObject.legtypeEnum.legtypeDependentDirect
                End If
            End If

            If JctObj(SolverLegObj(LegInd).FirstJctIndex).JctType = 28 Then
                SolverLegObj(LegInd).LegType = CLegObject.legtypeEnum.legtypeDependent
            End If

            If JctObj(SolverLegObj(LegInd).FirstJctIndex).JctType = 21 Then
                JctInd = SolverLegObj(LegInd).FirstJctIndex
                ' A type 21 junction at the first end with ValveType 1 and ValveState 0 resets the
                ' leg to variable, undoing any earlier end-junction setting.
                If JctObj(JctInd).JReliefValve.ValveType = 1 And JctObj(JctInd).JReliefValve.ValveState = 0 Then
                    SolverLegObj(LegInd).LegType = CLegObject.legtypeEnum.legtypeVariable
                End If
            End If

            With SolverLegObj(LegInd)
                JctInd = .FirstJctIndex
                PipeIndex = .PipeIndex(1)
                ' The walk needs a starting pipe that touches the first junction. If pipe 1 does
                ' not, the leg's LastPipeIndex(False) is used instead.
                If PipeObj(PipeIndex).UpstreamJctIndex <> JctInd And PipeObj(PipeIndex).DownstreamJctIndex <> JctInd Then
                    PipeIndex = .LastPipeIndex(False)
                End If
            End With

            'Its a closed leg
            If PipeIndex > 0 Then
                ' Only the starting pipe's closed-by tag decides whether the leg is closed at this
                ' point. ClosedLegJctStatus is fixed here and does not change when later checks
                ' close the leg.
                If String.IsNullOrEmpty(PipeObj(PipeIndex).PipeClosedBy) = False Then
                    SolverLegObj(LegInd).LegType = CLegObject.legtypeEnum.legtypeClosed
                    ClosedLegJctStatus = 8
                End If
            End If

            'Follow the leg and set the status
            Do
                ' These type checks run at every junction the walk reaches, not just the ends.
                ' Relief valve type 2 closes the leg when its ModelStatus is 0; type 1 also needs
                ' SpecialConditionSolver 0.
                If JctObj(JctInd).JctType = 21 And SolverLegObj(LegInd).LegType <> CLegObject.legtypeEnum.legtypeClosed And ReliefValveType(JctInd) <= 2 And JctObj(JctInd).GetJctState = jctstatusEnum.jctstatusClosed Then
                    Select Case ReliefValveType(JctInd)
                        Case 2
                            If JctObj(JctInd).ModelStatus = 0 Then
                                SolverLegObj(LegInd).LegType = CLegObject.legtypeEnum.legtypeClosed
                            End If

                        Case 1
                            If JctObj(JctInd).ModelStatus = 0 And JctObj(JctInd).SpecialConditionSolver = 0 Then
                                SolverLegObj(LegInd).LegType = CLegObject.legtypeEnum.legtypeClosed
                            End If
                    End Select

                ElseIf IsDeadEndType(JctInd) And SolverLegObj(LegInd).LegType <> CLegObject.legtypeEnum.legtypeClosed Then
                    SolverLegObj(LegInd).LegType = CLegObject.legtypeEnum.legtypeClosed

                ElseIf JctObj(JctInd).JctType = 3 And Not JctObj(JctInd).IsReferencePressure() And SolverLegObj(LegInd).LegType <> CLegObject.legtypeEnum.legtypeClosed Then
                    SolverLegObj(LegInd).LegType = CLegObject.legtypeEnum.legtypeSetExternal

                ElseIf JctIsFlowPump(JctInd) And SolverLegObj(LegInd).LegType <> CLegObject.legtypeEnum.legtypeClosed Then
                    SolverLegObj(LegInd).LegType = CLegObject.legtypeEnum.legtypeSetInternal
                End If

                'Junctions at ends of each leg can be in other legs - these are handled here
                If JctObj(JctInd).NumLegsAtJct >= JctObj(JctInd).NumberOfPipes Then
                    If JctObj(JctInd).NumLegsAtJct > 1 Then
                        ' Stays -1 unless another leg that is not closed meets at the
                        ' junction; in that case the junction is left at status 0.
                        NumOpenLegsAtJct = -1
                        ' PipeCount is reused here to index legs at the junction, not pipes.
                        For PipeCount = 1 To JctObj(JctInd).NumLegsAtJct
                            LegNumber = JctObj(JctInd).LegsAtJct(PipeCount)

                            If LegInd <> LegNumber And SolverLegObj(LegNumber).LegType <> CLegObject.legtypeEnum.legtypeClosed Then
                                NumOpenLegsAtJct = 0
                                Exit For
                            End If
                        Next PipeCount

                        If NumOpenLegsAtJct = -1 Then
                            JctObj(JctInd).SolutionStatus = ClosedLegJctStatus
                        Else
                            JctObj(JctInd).SolutionStatus = 0
                        End If

                    ElseIf IsKnownPressure(JctInd) Then
                        JctObj(JctInd).SolutionStatus = 0

                    Else
                        JctObj(JctInd).SolutionStatus = ClosedLegJctStatus
                    End If
                End If

                ' The walk stops at the leg's last junction or when no next pipe was found.
                ' Because the loop test comes last, that final junction still gets the type and
                ' end-point checks on its own pass.
                GoOn = -1
                If JctInd <> SolverLegObj(LegInd).LastJctIndex And PipeIndex > 0 Then
                    GoOn = 0
                    ' The pipe is stamped before crossing it, so every pipe walked gets the leg's
                    ' status.
                    PipeObj(PipeIndex).SolutionStatus = ClosedLegJctStatus
                    JctInd = PipeObj(PipeIndex).GetOtherJctIndex(JctInd)

                    With JctObj(JctInd)
                        ' A junction in no leg is interior to this leg. The code takes it as
                        ' having two pipes and steps to whichever one it did not arrive on.
                        If .NumLegsAtJct = 0 Then
                            'Its a mid open leg junction
                            .SolutionStatus = ClosedLegJctStatus

                            'Find the other pipe
                            If .PipeIndex(1) = PipeIndex Then
                                PipeIndex = .PipeIndex(2)
                            Else
                                PipeIndex = .PipeIndex(1)
                            End If

                        ' This is the junction's NumOpenLegsAtJct property, not the local counter.
                        ' The leg type is compared numerically with 8. The scan looks for another
                        ' pipe of this same leg; if none is found, PipeIndex becomes 0 and the
                        ' walk ends.
                        ElseIf .NumOpenLegsAtJct = 0 And SolverLegObj(LegInd).LegType < 8 Then
                            .SolutionStatus = ClosedLegJctStatus

                            CurrentPipeIndex = 0
                            For PipeCount = 1 To .NumberOfPipes
                                PipeInLeg = False
                                PipeInd = GetNthPipeIndex(JctInd, PipeCount, PipeInLeg)
                                If PipeInd > 0 And PipeInd <> PipeIndex Then
                                    If PipeObj(PipeInd).PipeInWhichLeg = LegInd Then
                                        CurrentPipeIndex = PipeInd
                                        Exit For
                                    End If
                                End If
                            Next PipeCount
                            PipeIndex = CurrentPipeIndex
                        Else
                            ' Otherwise the walk ends here. The junction is stamped only when each
                            ' of its pipes lies in some leg.
                            If .NumLegsAtJct = .NumberOfPipes Then 'end point - status can never be open if pipe in another leg
                                .SolutionStatus = ClosedLegJctStatus
                            End If
                            PipeIndex = 0
                        End If
                    End With
                End If
            Loop While GoOn = 0

        Next LegInd
    End Sub

    Private Function DP_PumpSuctionControl(ByRef jct As Integer, ByRef Leg As Integer) As Single

    End Function

    Public Sub DispGenEnergy()
        Dim Energy As Single
        Dim unit0 As String
        Dim Leg As Integer

        ' Only steady analyses report totals. TotalInFlowEnergy(1) gives inflow and
        ' TotalInFlowEnergy(-1) gives outflow, and both are converted from Btu/s to the user's
        ' preferred unit 25.
        If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeSteady Then
            Leg = 1

            unit0 = COMPDATA.ParameterData.PreferredUnits(25)

            Energy = UNITS.Convert_From_Btu_p_s((unit0)) * TotalInFlowEnergy((1))
            FORMOutput.LST_GeneralOutput.Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupOVERALL_VALUES, "Total Energy Inflow", "", "", "", "") & "= " _
                        & FormattedNumber(Energy, Energy, Energy, COMPDATA.OutputData.Digits) & " " & unit0.Trim)

            Energy = UNITS.Convert_From_Btu_p_s((unit0)) * TotalInFlowEnergy((-1))
            FORMOutput.LST_GeneralOutput.Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupOVERALL_VALUES, "Total Energy Outflow", "", "", "", "") & "= " _
                        & FormattedNumber(Energy, Energy, Energy, COMPDATA.OutputData.Digits) & " " & unit0.Trim)
        End If
    End Sub


    ''' <summary>
    ''' For each steady-state junction, compares the energy flowing in against the junction's own
    ''' flow times its enthalpy. It warns when the gap exceeds a tolerance, then checks that
    ''' two-pipe junctions pass the same stagnation enthalpy through.
    ''' </summary>
    Public Sub DispGenEnergyBal()
        Dim unit0 As String
        Dim JctInflow As Single
        Dim jct As Integer

        Dim TAccy As Double
        Dim FLAG As Integer, DesignAccuracy As Single
        Dim P As Integer, h As Double

        If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeSteady Then
            'Figure out the tolerance
            If (COMPDATA.SolutionData.TemperatureEnthalpyType = 1) And (COMPDATA.SolutionData.FlowType = 1) Then
                DesignAccuracy = Maximum((AbsTemperatureEnthalpyTolerance), (AbsFlowTolerance))
            Else
                DesignAccuracy = AbsTemperatureEnthalpyTolerance
            End If

            unit0 = COMPDATA.ParameterData.PreferredUnits(25)

            For jct = 1 To MaxJctIndex
                ' Known-pressure junctions, FCVs and types 15, 17 and 3 are not balance-checked.
                If Not IsKnownPressure(jct) And Not JctIsFCV(jct) And JctObj(jct).JctType <> 15 And JctObj(jct).JctType <> 17 And JctObj(jct).JctType <> 3 Then
                    TAccy = CalcTRef(jct)
                    FLAG = 0
                    ' With no junction flow, the whole net inflow is the imbalance. Otherwise the
                    ' energy carried by the junction flow is subtracted first.
                    If JctObj(jct).FlowJct = 0 Then
                        'Input junction or flowjunction with zero flow?
                        JctInflow = System.Math.Abs(FlowEnergyIntoJct(jct))
                    ElseIf JctFluidSource(jct) Then
                        ' With flag 1, Temperature_InFlowPipe is multiplied by the flow directly.
                        ' Otherwise it is converted through H_From_T using the junction's
                        ' stagnation pressure and its first pipe.
                        If JctObj(jct).JBranch.BoundaryTempEnthFlag = 1 Then
                            JctInflow = System.Math.Abs(FlowEnergyIntoJct(jct) - JctObj(jct).FlowJct * Temperature_InFlowPipe(jct))
                        Else
                            P = JctObj(jct).PipeIndex(1)
                            h = CDouble(Temperature_InFlowPipe(jct))
                            JctInflow = System.Math.Abs(FlowEnergyIntoJct(jct) - JctObj(jct).FlowJct * H_From_T(h, JctObj(jct).OutputPressureStag, P))
                        End If
                    Else
                        JctInflow = System.Math.Abs(FlowEnergyIntoJct(jct) - JctObj(jct).FlowJct * JctObj(jct).OutputEnthalpyStag)
                    End If

                    ' Type 0 allows ten times the largest energy flow into the junction. Otherwise
                    ' that limit is scaled by the tolerance. Example: tolerance 0.001 and a
                    ' maximum of 500 allow an imbalance up to 5.
                    If COMPDATA.SolutionData.TemperatureEnthalpyType = 0 Then
                        If JctInflow > 10 * MaxFlowEnergyIntoJct(jct) Then FLAG = -1
                    Else
                        If JctInflow > 10 * DesignAccuracy * MaxFlowEnergyIntoJct(jct) Then FLAG = -1
                    End If

                    If FLAG = -1 Then
                        ' Any failing junction raises the output warning level to 3 and adds one
                        ' warning line per junction.
                        FORMOutput.WarningLevel = 3
                        FORMOutput.LST_GeneralWarnings.Items.Add(("***") & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "WARNING", "", "", "", "") & ("*** ") & LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_CHECKS, "Energy may not be balanced at Junction xxxx", ToSTR(JctObj(jct).Number), "", "", "") & (" (") & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "total", "", "", "", "") & ("= ") & ToSTR(UNITS.Convert_From_Btu_p_s((unit0)) * JctInflow) & (" ") & unit0.Trim & (")"))
                    End If

                End If
            Next jct

            'Check that inlet and outlet pipes of junctions have same enthalpy
            For jct = 1 To MaxJctIndex
                If JctObj(jct).NumberOfPipes = 2 Then
                    ' Types 17, 15 and 26 are skipped. Type 1 is checked only when it has no
                    ' junction flow.
                    If JctObj(jct).JctType <> 17 And JctObj(jct).JctType <> 15 And (JctObj(jct).JctType <> 1 Or JctObj(jct).FlowJct = 0) And JctObj(jct).JctType <> 26 Then
                        If CheckSameEnthalpyInOutPipes(jct, False) = False Then
                            FORMOutput.WarningLevel = 3
                            FORMOutput.LST_GeneralWarnings.Items.Add(("***") & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "WARNING", "", "", "", "") & ("*** ") & LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_CHECKS, "The inlet and outlet pipes at Junction xxxx do not have the same stagnation enthalpy.", ToSTR(JctObj(jct).Number), "", "", ""))
                        End If
                    End If
                End If
            Next jct
        End If
    End Sub

End Module
