Option Compare Text
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Windows.Forms
Imports DevExpress.XtraEditors
Imports DevExpress.XtraCharts
Partial Module SolveMod

    ''' <summary>
    ''' Builds SolverLegObj(1 To NumSolverLegObjs) in fixed passes. The passes start at fixed-flow
    ''' junctions, then fixed-pressure junctions, then terminating junctions, then leftover pipes,
    ''' then leftover junctions, and finally closed terminating junctions. Each pass only picks up
    ''' items that earlier passes left undone. Afterwards leg numbers and positions are written back
    ''' to junctions and pipes.
    ''' </summary>
    Private Sub SetupSolverLegObjects(ByRef IncludeClosed As Boolean)

        ' this module sets up the legs. It starts by initializing all pipes and junctions
        ' to an internal "doneflag = 0". 
        ' then it starts at each pipe or junction that is not an end pipe or junction:
        '   it finds the next pipe or junction that has one end connected to a fixed flow source (not a terminating junction)
        '   if it does not find one, then check the other end
        '   if doneflag = 0 then set the leg information
        Dim LegToCheck As Integer
        Dim i As Integer
        Dim PipeDone() As Boolean
        Dim JctDone() As Boolean
        Dim IsFixedTank As Boolean
        Dim IsFlowSCurveRecursion As Boolean
        Dim SomeNotDone As Boolean

        ' put basic internal stuff in to start out
        SetupBasicInternalJctArrays()

        ClearSolverLegObjs()
        NumSolverLegObjs = 0
        ' With no pipes and no junctions the routine returns with NumSolverLegObjs = 0 and no leg
        ' data written back.
        If MaxPipeIndex + MaxJctIndex = 0 Then Exit Sub
        Dim j As Integer
        Dim GoodPipeIndex As Integer
        If MaxPipeIndex > 0 Then
            ReDim PipeDone(MaxPipeIndex)
            For j = 1 To MaxPipeIndex
                PipeDone(j) = False
            Next j
        Else
            ' A one-element array is kept even when the count is zero, so the later IsBoolArrayAll
            ' checks and indexing always receive an allocated array. Index 0 is unused.
            ReDim PipeDone(1)
        End If
        If MaxJctIndex > 0 Then

            ReDim JctDone(MaxJctIndex)
            For j = 1 To MaxJctIndex
                JctDone(j) = False
            Next j
        Else
            ReDim JctDone(1)
        End If
        If GeneralDebugFlag = gendebugEnum.gendebugModelRun Then _
            WriteDebugLineToFile("SetupSolverLegObjects: Starting to setup legs:" & ToSTR(MaxJctIndex), 0, "", 1, 0, False)

        ' for each junction that has known flow
        For i = 1 To MaxJctIndex
            ' make sure it is not already in a leg

            'Determine if a REQ Flow is able to set a Leg
            If JctObj(i).JctType = jcttypeREQFLOW Then
                ' form leg at a junction that has a known flow, 
                If (JctObj(i).JFlowKnown.Position = 0) And
                        (JctObj(i).NumberOfPipes = 1) Then
                    ' A closed junction starts a leg only when IncludeClosed is set, and a
                    ' known-flow junction that uses reference pressure never starts one in this
                    ' pass.
                    If (((JctObj(i).JctClosedBy = "") Or IncludeClosed) = True) And Not JctObj(i).JFlowKnown.UseReferencePressure Then    'optimization does not previously check for closed pipes at this stage but needs to
                        GoodPipeIndex = JctObj(i).PipeIndex(1)
                        If Not PipeDone(GoodPipeIndex) Then
                            CreateLegsRecursive(i, GoodPipeIndex, PipeDone, JctDone, IncludeClosed, IsFlowSCurveRecursion)
                        End If
                    End If
                End If


            ElseIf JctObj(i).SystemCurveIsFixedFlow Then
                GoodPipeIndex = JctObj(i).SystemCurvePipeIndexWithFlow
                CreateLegsRecursive(i, GoodPipeIndex, PipeDone, JctDone,
                    IncludeClosed, IsFlowSCurveRecursion)
            End If
        Next i
        If GeneralDebugFlag = gendebugEnum.gendebugModelRun Then _
            WriteDebugLineToFile("SetupSolverLegObjects: Done with flows:" & ToSTR(NumSolverLegObjs), 0, "", 1, 0, False)

        'form legs for junctions and pipes pressure or Q-P driver, and Pressure system curve junctions
        'must treat these separately.
        ' if a Q-P junction has a pressure driver on the input, then the driver is treated as a
        ' fixed flow, not a fixed pressure.
        Dim j1 As Integer
        For i = 1 To MaxJctIndex ' form legs starting ONLY at junctions
            ' but there is no algorithm for trying to set up legs with the mixed junction snave for the pressure driven junctions
            IsFixedTank = False
            Select Case JctObj(i).JctType
                Case 4
                    IsFixedTank = True
                Case jcttypeTANK
                    If JctObj(i).JTank.IsReferencePressure Then
                        IsFixedTank = True
                    End If
                Case jcttypeVALVE
                    If JctObj(i).JValve.ExitType <> 0 Then
                        IsFixedTank = True
                    End If
                Case jcttypeORIFICE
                    If JctObj(i).JOrifice.ExitType <> 0 Then
                        IsFixedTank = True
                    End If
            End Select
            ' A system-curve junction with fixed flow already got its leg in the flow pass, so it
            ' never starts a pressure leg here, whatever its type.
            If JctObj(i).SystemCurveIsFixedFlow Then
                IsFixedTank = False
            End If
            If IsFixedTank Then

                With JctObj(i)
                    For j1 = 1 To .NumberOfPipes

                        If .PipeIndexSigned(j1) < 0 Then
                            'it must be using reference pressure
                            ' jctObj(i).pipeindex is negative
                            ' and if the pipe is not done already
                            '   [if the entry was previously processed, then abs(jctObj(i).pipeindex)=j]
                            If (Not PipeDone(.PipeIndex(j1))) And _
                               ((PipeObj(.PipeIndex(j1)).PipeClosedBy = "") Or IncludeClosed) Then
                                ' pipeDone will be set to true in the CreateLegsRecursive when it backs out.
                                CreateLegsRecursive(i, .PipeIndex(j1), PipeDone, JctDone, _
                                                             IncludeClosed, IsFlowSCurveRecursion)
                            End If
                        End If
                    Next j1
                End With
            End If
        Next

        If GeneralDebugFlag = gendebugEnum.gendebugModelRun Then _
            WriteDebugLineToFile("SetupSolverLegObjects: Done with pressures:" & ToSTR(NumSolverLegObjs), 0, "", 1, 0, False)

        ' The later passes run only while some pipe or junction has no leg, and each pass sets
        ' SomeNotDone again for the next one.
        If Not (COMMON.IsBoolArrayAll(True, PipeDone, MaxPipeIndex) And _
          COMMON.IsBoolArrayAll(True, JctDone, MaxJctIndex)) Then
            'if there are any pipes or junctions that are not in a leg, then
            ' try to form legs if they have a terminating junction on one end
            For i = 1 To MaxJctIndex
                If JctAtLegEndPoint(i, IncludeClosed) Then
                    With JctObj(i)
                        For j1 = 1 To .NumberOfPipes
                            ' An index of zero or below means there is no usable pipe in that
                            ' slot, and it is skipped.
                            LegToCheck = GetNthPipeIndex(i, j1, False)
                            If (LegToCheck > 0) Then
                                If Not PipeDone(LegToCheck) And _
                                   ((PipeObj(LegToCheck).PipeClosedBy = "") Or _
                                   IncludeClosed) Then
                                    ' create legs recursively
                                    CreateLegsRecursive(i, LegToCheck, PipeDone, JctDone, IncludeClosed, IsFlowSCurveRecursion)
                                End If
                            End If
                        Next j1
                    End With
                End If
            Next i
            If Not (COMMON.IsBoolArrayAll(True, PipeDone, MaxPipeIndex) And _
                   COMMON.IsBoolArrayAll(True, JctDone, MaxJctIndex)) Then
                SomeNotDone = True
            End If
        End If
        If GeneralDebugFlag = gendebugEnum.gendebugModelRun Then _
            WriteDebugLineToFile("SetupSolverLegObjects: Done with terminating junctions:" & ToSTR(NumSolverLegObjs), 0, "", 1, 0, False)
        If GeneralDebugFlag = gendebugEnum.gendebugModelRun Then _
            WriteDebugLineToFile("SetupSolverLegObjects: SomeNotDone= " & ToSTR(SomeNotDone), 0, "", 1, 0, False)

        Dim j2 As Integer
        If SomeNotDone Then 'check all pipes that are not done to try to form legs
            'if there are pipes that are not in a leg, then form a leg if there is a junction
            '  on one end, even if that junction is dead-ended.
            For j2 = 1 To MaxPipeIndex
                If Not PipeDone(j2) Then
                    With PipeObj(j2)
                        If (.PipeClosedBy = "") Or IncludeClosed Then
                            If .UpstreamJctIndex > 0 Then
                                CreateLegsRecursive(.UpstreamJctIndex, j2, PipeDone, JctDone, _
                                                 IncludeClosed, IsFlowSCurveRecursion)
                            Else
                                ' A pipe with no upstream junction starts its leg from junction
                                ' index 0.
                                CreateLegsRecursive(0, j2, PipeDone, JctDone, _
                                   IncludeClosed, IsFlowSCurveRecursion)
                            End If

                        End If
                    End With
                End If
            Next j2
            'now, if there are any junctions, not already in a leg, then form a leg
            ' beginning with that junction. This is done so that junctions and pipes
            ' that are unconnected still have legs formed
            If GeneralDebugFlag = gendebugEnum.gendebugModelRun Then _
                WriteDebugLineToFile("SetupSolverLegObjects: Done with pipes:" & ToSTR(NumSolverLegObjs), 0, "", 1, 0, False)
            For i = 1 To MaxJctIndex
                If Not JctDone(i) Then
                    With JctObj(i)
                        If (.JctClosedBy = "" Or IncludeClosed) Then
                            If .NumberOfPipes > 0 Then
                                For j2 = 1 To .NumberOfPipes
                                    ' if the junction is not in a leg already, then start with it. 
                                    ' how could it be in a leg already if all the legs were setup at each junction above?
                                    ' because the code above stops the leg when it gets to closed junctions
                                    LegToCheck = GetNthPipeIndex(i, j2, False)
                                    If LegToCheck > 0 Then
                                        If Not PipeDone(LegToCheck) Then
                                            CreateLegsRecursive(i, LegToCheck, PipeDone, JctDone, IncludeClosed, IsFlowSCurveRecursion)
                                        End If
                                    End If
                                Next j2
                            Else
                                ' A junction with no pipes gets a leg of its own with pipe index
                                ' 0, so unconnected junctions are still covered.
                                CreateLegsRecursive(i, 0, PipeDone, JctDone, IncludeClosed, IsFlowSCurveRecursion)
                            End If
                        End If
                    End With
                End If
            Next i
            SomeNotDone = Not (COMMON.IsBoolArrayAll(True, PipeDone, MaxPipeIndex) And _
                   COMMON.IsBoolArrayAll(True, JctDone, MaxJctIndex))
            If GeneralDebugFlag = gendebugEnum.gendebugModelRun Then _
                WriteDebugLineToFile("SetupSolverLegObjects: Done with junctions:" & ToSTR(NumSolverLegObjs), 0, "", 1, 0, False)
            If GeneralDebugFlag = gendebugEnum.gendebugModelRun Then _
                WriteDebugLineToFile("SetupSolverLegObjects: SomeNotDone= " & ToSTR(SomeNotDone), 0, "", 1, 0, False)
        End If

        ' This runs only when closed items are excluded and something is still left over. The call
        ' below passes True for IncludeClosed so that a closed end junction can still start a leg.
        ' The later retries do not test PipeClosedBy at all.
        If Not IncludeClosed And SomeNotDone Then

            ' correct for cases of closed terminating junctions that may not have a pipe that is open adjacent to it
            ' then a leg will be formed for it that may include an open pipe on the other end of the terminating closed junction
            For i = 1 To MaxJctIndex
                If JctAtLegEndPoint(i, True) Then
                    With JctObj(i)
                        For j1 = 1 To .NumberOfPipes
                            LegToCheck = GetNthPipeIndex(i, j1, False)
                            If (LegToCheck > 0) Then
                                If Not PipeDone(LegToCheck) Then
                                    CreateLegsRecursive(i, LegToCheck, PipeDone, JctDone, True, IsFlowSCurveRecursion)
                                End If
                            End If
                        Next j1
                    End With
                End If
            Next i

            SomeNotDone = Not (COMMON.IsBoolArrayAll(True, PipeDone, MaxPipeIndex) And _
                   COMMON.IsBoolArrayAll(True, JctDone, MaxJctIndex))
            If GeneralDebugFlag = gendebugEnum.gendebugModelRun Then _
                WriteDebugLineToFile("SetupSolverLegObjects: Done with closed terminating junctions:" & ToSTR(NumSolverLegObjs), 0, "", 1, 0, False)
            If GeneralDebugFlag = gendebugEnum.gendebugModelRun Then _
                WriteDebugLineToFile("SetupSolverLegObjects: SomeNotDone= " & ToSTR(SomeNotDone), 0, "", 1, 0, False)

            If SomeNotDone Then 'check all pipes that are not done to try to form legs

                For j2 = 1 To MaxPipeIndex
                    If Not PipeDone(j2) Then
                        With PipeObj(j2)
                            If .UpstreamJctIndex > 0 Then
                                CreateLegsRecursive(.UpstreamJctIndex, j2, PipeDone, JctDone, IncludeClosed, IsFlowSCurveRecursion)
                            Else
                                CreateLegsRecursive(0, j2, PipeDone, JctDone, IncludeClosed, IsFlowSCurveRecursion)
                            End If

                        End With
                    End If
                Next j2
                If GeneralDebugFlag = gendebugEnum.gendebugModelRun Then _
                    WriteDebugLineToFile("SetupSolverLegObjects: Done with closed pipes:" & ToSTR(NumSolverLegObjs), 0, "", 1, 0, False)
                If GeneralDebugFlag = gendebugEnum.gendebugModelRun Then _
                    WriteDebugLineToFile("SetupSolverLegObjects: SomeNotDone= " & ToSTR(SomeNotDone), 0, "", 1, 0, False)
                For i = 1 To MaxJctIndex
                    If Not JctDone(i) Then
                        With JctObj(i)
                            If .NumberOfPipes > 0 Then
                                For j2 = 1 To .NumberOfPipes
                                    LegToCheck = GetNthPipeIndex(i, j2, False)
                                    If LegToCheck > 0 Then
                                        If Not PipeDone(LegToCheck) Then
                                            CreateLegsRecursive(i, LegToCheck, PipeDone, JctDone, IncludeClosed, IsFlowSCurveRecursion)
                                        End If
                                    End If
                                Next j2
                            Else
                                CreateLegsRecursive(i, 0, PipeDone, JctDone, IncludeClosed, IsFlowSCurveRecursion)
                            End If
                        End With
                    End If
                Next i
                If GeneralDebugFlag = gendebugEnum.gendebugModelRun Then _
                    WriteDebugLineToFile("SetupSolverLegObjects: Done with closed junctions:" & ToSTR(NumSolverLegObjs), 0, "", 1, 0, False)
                If GeneralDebugFlag = gendebugEnum.gendebugModelRun Then _
                    WriteDebugLineToFile("SetupSolverLegObjects: SomeNotDone= " & ToSTR(SomeNotDone), 0, "", 1, 0, False)

            End If
        End If

        ' Every junction gets AddLegToJct(0, True) before any leg is registered. This must stay
        ' ahead of the registration loop, because the NumLegsAtJct tests there rely on what that
        ' loop adds.
        For j = 1 To MaxJctIndex
            JctObj(j).AddLegToJct(0, True)
        Next j

        If GeneralDebugFlag = gendebugEnum.gendebugModelRun Then _
            WriteDebugLineToFile("SetupSolverLegObjects: Setting leg info:" & ToSTR(NumSolverLegObjs), 0, "", 1, 0, False)
        If GeneralDebugFlag = gendebugEnum.gendebugModelRun Then _
            WriteDebugLineToFile("SetupSolverLegObjects: Error =" & ToSTR(Err.Number), 0, "", 1, 0, False)
        For i = 1 To NumSolverLegObjs
            With SolverLegObj(i)
                ' set junction leg value
                ' if the junction does not already have a leg defined for it (i.e. GetLeg = 0)
                ' if this is done egarding closed pipes (MAY need to do those also)
                If .FirstJctIndex > 0 Then
                    ' The first junction is registered with the negated leg number and the last
                    ' junction with the positive one, so the sign records which end of the leg a
                    ' junction sits on. For example, leg 3 is added as -3 at its first junction
                    ' and as +3 at its last.
                    JctObj(.FirstJctIndex).AddLegToJct(i * -1, False)
                    ' A closed leg never overrides a leg number the junction already holds, so the
                    ' earlier leg wins.
                    If (.LegType = CLegObject.legtypeEnum.legtypeClosed) And (JctObj(.FirstJctIndex).JctInWhichLeg > 0) Then
                        'keep first leg if closed 04/2022
                    ElseIf JctObj(.FirstJctIndex).NumLegsAtJct = 1 Then
                        ' if this is only leg connected to junction
                        JctObj(.FirstJctIndex).JctInWhichLeg = i
                        ' Position numbering depends on StartingJctMissing. For a leg with NumJcts
                        ' = 4 whose starting junction is present, the ends get positions 0 and 3.
                        ' If the starting junction is missing, the ends get 1 and 4.
                        If Not .StartingJctMissing Then
                            'set position index to zero if this is the starting junction
                            JctObj(.FirstJctIndex).LegPositionIndex = 0
                        Else
                            JctObj(.FirstJctIndex).LegPositionIndex = 1
                        End If
                    Else
                        ' if computerized connectivity matrix shows that more than one leg
                        ' is connected to this junction, then set to special condition
                        JctObj(.FirstJctIndex).JctInWhichLeg = 0
                        ' JctInWhichLeg = 0 together with LegPositionIndex = -1 marks a junction
                        ' shared by more than one leg.
                        JctObj(.FirstJctIndex).LegPositionIndex = -1
                    End If

                    If (.LegType = CLegObject.legtypeEnum.legtypeClosed) Then
                        JctObj(.FirstJctIndex).NumClosedLegsAtJct += 1
                    End If
                End If

                ' NumJcts > 1 keeps a single-junction leg from being registered at the same
                ' junction a second time as its last junction.
                If .LastJctIndex > 0 And .NumJcts > 1 Then
                    JctObj(.LastJctIndex).AddLegToJct(i, False)
                    If (.LegType = CLegObject.legtypeEnum.legtypeClosed) And (JctObj(.LastJctIndex).JctInWhichLeg > 0) Then
                        'keep first leg if closed 04/2022
                    ElseIf JctObj(.LastJctIndex).NumLegsAtJct = 1 Then
                        ' if this is the ending junction then there is only one leg there
                        JctObj(.LastJctIndex).JctInWhichLeg = i
                        If Not .StartingJctMissing Then
                            'set position index to .NumJcts if this leg does not start at a fixed flow pipe
                            JctObj(.LastJctIndex).LegPositionIndex = .NumJcts - 1
                        Else
                            JctObj(.LastJctIndex).LegPositionIndex = .NumJcts
                        End If
                    ' When the first and last junctions are the same, the junction keeps whatever
                    ' the first-junction step gave it.
                    ElseIf .LastJctIndex = .FirstJctIndex Then
                        'ignore if first and last are the same. This is either a loop or an errror (flow to tank only)
                    Else
                        JctObj(.LastJctIndex).JctInWhichLeg = 0
                        JctObj(.LastJctIndex).LegPositionIndex = -1
                    End If
                    If (.LegType = CLegObject.legtypeEnum.legtypeClosed) Then
                        JctObj(.LastJctIndex).NumClosedLegsAtJct += 1
                    End If
                End If

                ' set pipe leg value
                For j = 1 To .NumPipes
                    ' Pipe entries of 0 are skipped. A pipe's LegPositionIndex is its 1-based
                    ' order within the leg.
                    If .PipeIndex(j) > 0 Then
                        PipeObj(.PipeIndex(j)).PipeInWhichLeg = i
                        PipeObj(.PipeIndex(j)).LegPositionIndex = j
                    End If
                Next j

                ' put different leg values in for any junctions internal to the leg
                ' internal to the leg means not one of the two end junctions.
                For j = 1 To .NumJcts
                    If Not .StartingJctMissing Then
                        ' With the starting junction present, JctIndex is read from slot 1 up to
                        ' NumJcts - 1 and stored at position j - 1. Slot 0 is skipped because it
                        ' is the first junction, and the last junction is skipped by value.
                        If (j > 1 And .JctIndex(j - 1) <> .LastJctIndex) Then
                            If .JctIndex(j - 1) > 0 Then
                                JctObj(.JctIndex(j - 1)).JctInWhichLeg = i
                                JctObj(.JctIndex(j - 1)).LegPositionIndex = j - 1
                            End If
                        End If
                    Else
                        ' With the starting junction missing, positions follow j directly, and
                        ' both end junctions are skipped by comparing index values.
                        If .JctIndex(j) > 0 And .JctIndex(j) <> .FirstJctIndex And .JctIndex(j) <> .LastJctIndex Then
                            JctObj(.JctIndex(j)).JctInWhichLeg = i
                            JctObj(.JctIndex(j)).LegPositionIndex = j
                        End If
                    End If

                Next j
            End With
        Next i
        If GeneralDebugFlag = gendebugEnum.gendebugModelRun Then _
            WriteDebugLineToFile("SetupSolverLegObjects: Number of Pipes =" & ToSTR(MaxPipeIndex), 0, "", 1, 0, False)
        If GeneralDebugFlag = gendebugEnum.gendebugModelRun Then _
            WriteDebugLineToFile("SetupSolverLegObjects: Number of Junctions =" & ToSTR(MaxJctIndex), 0, "", 1, 0, False)
        If GeneralDebugFlag = gendebugEnum.gendebugModelRun Then _
            WriteDebugLineToFile("SetupSolverLegObjects: Number of Legs =" & ToSTR(NumSolverLegObjs), 0, "", 1, 0, False)
        If GeneralDebugFlag = gendebugEnum.gendebugModelRun Then _
            WriteDebugLineToFile("SetupSolverLegObjects: Error =" & ToSTR(Err.Number), 0, "", 1, 0, False)

    End Sub
    Friend Sub ShowOptimizationAssistant()

        Dim i As Integer
        ' Without any automated sizing in use, no dialog is shown at all.
        If IsAutomatedSizingUsedAny() = False Then Exit Sub
        My.Forms.InfoForm = Nothing ' drops lines that a check run without the assistant left there
        Dim xf As InfoForm = My.Forms.InfoForm 'the shared info form, which the checks below fill
        With xf
            .HelpTopic = 2523

            ' The cost and setup checks run only when a sizing level and at least one goal are
            ' both set. Otherwise a single hint is listed instead.
            If OptimizationData.OptimizeLevel = 0 Then
                With .LST_Info
                    .AFTListAdd("The model is not being sized. ")
                    .AFTListAdd("You can choose the sizing type from the Sizing Control on the Analysis Menu.")
                End With

            ElseIf OptimizationData.NumObjectiveCostTypes = 0 Then
                With .LST_Info
                    .AFTListAdd("No goal has been set for the sizing. ")
                    .AFTListAdd("Please choose an goal from the Sizing Control on the Analysis Menu.")
                End With

            Else

                ' Keep this order. The four checks take the row index arrays and run only after
                ' unique pipes, costs and tag sorting are set up.
                SetUniquePipes()

                'setup the cost information, put in warnings when there is a problem
                SetPipeCosts()
                SortOutputByTag()

                ' The returned counts are discarded. Problems reach the user only through the
                ' entries each check adds to the shared form's LST_Info.
                i = CheckForPipeCosts(PipeIndexFromRow, False)

                i = SetAndCheckJctCosts(JctIndexFromRow, False)

                i = CheckModelSetup(PipeIndexFromRow, JctIndexFromRow, False)

                i = CheckModelSetupNonCritical(PipeIndexFromRow, JctIndexFromRow, False)

            End If
            ' An empty list gets an explicit no-problems line so the dialog is never blank. The
            ' title and header are the same in both branches.
            If .LST_Info.Items.Count = 0 Then
                .LST_Info.AFTListAdd("No problems found with model.")
                .Text = "Automated Sizing Assistant"
                .LBL_Header.Text = "Items found analyzing model:"
            Else
                .Text = "Automated Sizing Assistant"
                .LBL_Header.Text = "Items found analyzing model:"
            End If
            .ShowData(0, 0, True)
        End With
        xf.ShowDialog()
        xf.Dispose()

    End Sub
    ''' <summary>
    ''' Sets the starting solver state of every control valve, relief valve, check valve, pump and
    ''' loss valve from its special condition and ModelStatus. Other junction types are left as they
    ''' are. Leg setup calls this first.
    ''' </summary>
    Friend Sub SetupBasicInternalJctArrays()
        Dim i As Integer
        Dim JctObjI As CJctCommon

        For i = 1 To MaxJctIndex 'create initial junction flags
            JctObjI = JctObj(i)
            If JctObjI.JctType = jcttypeControlVALVE Then
                ' Every control valve not in the inadequate state is closed here first. So the
                ' open-valve branch further down is reached only by a valve left open while
                ' inadequate, and that branch then also marks it Check.
                If JctObjI.GetJctState <> jctstatusEnum.jctstatusInadequate Then JctObjI.JControlValve.ValveState = jctcontrolvalvesubCLOSED
                If JctObjI.SpecialConditionSolver = spcondtypeSpecifiedFLOW Then 'KV has a specified flow
                    If JctObjI.ModelStatus <> iterationstatusCheck Then JctObjI.ModelStatus = iterationstatusNone
                    JctObjI.JControlValve.ValveState = jctcontrolvalvesubOPEN
                ElseIf JctObjI.ModelStatus = iterationstatusCheck Then
                    'this is used in case we are using JCT class values
                    JctObjI.JControlValve.ValveState = jctcontrolvalvesubOPEN
                ElseIf JctObjI.JControlValve.ValveState = jctcontrolvalvesubOPEN Then
                    JctObjI.ModelStatus = iterationstatusCheck
                    JctObjI.JControlValve.ValveState = jctcontrolvalvesubOPEN
                ElseIf JctObjI.SpecialConditionSolver = spcondtypeTerminatedLEG_CustomOut Then
                    JctObjI.JControlValve.ValveState = jctcontrolvalvesubCUSTOMLEG
                End If
            ElseIf JctObjI.JctType = jcttypeRELIEFVALVE Then
                If JctObjI.SpecialConditionSolver = 5 Then
                    JctObjI.JReliefValve.ValveState = jctrvOPEN
                ElseIf JctObjI.SpecialConditionSolver = 2 Then
                    JctObjI.JReliefValve.ValveState = jctrvCLOSED
                ElseIf JctObjI.ModelStatus = iterationstatusClosed Then 'it is adjacent to a deadend
                    JctObjI.JReliefValve.ValveState = jctrvCLOSED
                ElseIf JctObjI.ModelStatus = iterationstatusOpen Then 'it is adjacent to a closed leg
                    JctObjI.JReliefValve.ValveState = jctrvCLOSED
                Else
                    JctObjI.JReliefValve.ValveState = jctrvOPEN
                End If
            ElseIf JctObjI.JctType = jcttypeCheckVALVE Then
                ' A check valve starts open only with a specified flow or a Check status. Every
                ' other case starts closed.
                If JctObjI.SpecialConditionSolver = spcondtypeSpecifiedFLOW Then 'It has a specified flow
                    If JctObjI.ModelStatus <> iterationstatusCheck Then JctObjI.ModelStatus = iterationstatusNone
                    JctObjI.JCheckValve.ValveState = jctcvOPEN
                ElseIf JctObjI.ModelStatus = iterationstatusCheck Then
                    JctObjI.JCheckValve.ValveState = jctcvOPEN
                Else
                    JctObjI.JCheckValve.ValveState = jctcvCLOSED
                End If
            ElseIf JctObjI.JctType = jcttypePUMP Then
                ' Unlike the control and check valves, a pump with specified flow has ModelStatus
                ' reset to None even when it was Check.
                If (JctObjI.SpecialConditionSolver = spcondtypeSpecifiedFLOW) Then 'Pump is initialized but has a specified flow so 
                    JctObjI.ModelStatus = iterationstatusNone
                    JctObjI.JPump.PumpState = jctpmpOPEN
                ElseIf (JctObjI.ModelStatus = iterationstatusCheck) Then 'pump is initialized and operating so
                    JctObjI.JPump.PumpState = jctpmpOPEN
                Else 'turn the pump off and leave elevation at static level
                    JctObjI.JPump.PumpState = jctpmpCLOSED
                End If
            ElseIf JctObjI.JctType = jcttypeVALVE Then
                ' A loss valve starts open only when its flow is specified. Otherwise it starts
                ' closed.
                If (JctObjI.SpecialConditionSolver = spcondtypeSpecifiedFLOW) Then
                    JctObjI.ModelStatus = iterationstatusNone
                    JctObjI.JValve.ValveState = jctlossvalveOPEN
                Else
                    JctObjI.JValve.ValveState = jctlossvalveCLOSED
                End If
            End If
            JctObjI = Nothing
        Next
    End Sub
    ''' <summary>
    ''' Clamps a temperature into [MinTemperatureLimit, MaxTemperatureLimit] unless IgnoreTPLimits
    ''' is set. With limits of 0 to 100, an input of 120 returns 100 and -5 returns 0. The minimum
    ''' is checked last, so it wins if the limits cross. InTemp itself is never changed.
    ''' </summary>
    Friend Function TemperatureLimit(ByRef InTemp As Double) As Double
        TemperatureLimit = InTemp
        If IgnoreTPLimits Then Exit Function
        If (InTemp > MaxTemperatureLimit) = True Then TemperatureLimit = MaxTemperatureLimit
        If (InTemp < MinTemperatureLimit) = True Then TemperatureLimit = MinTemperatureLimit
    End Function

    Private Sub CalcLegHydroPress()

    End Sub
    Private Sub CalcPipeJctEnergy(ByRef RunningSolver As Boolean, Optional ByVal CalcPipeValsBecauseOfGSC As Boolean = False)
        Dim j As Integer
        Dim DummyPressureDriveValue As Double
        Dim DummyPipesHaveElev As Boolean
        ' Pipe values are recalculated only when requested. Pipes with zero output flow are
        ' skipped, and each pipe is passed as its negated index.
        If CalcPipeValsBecauseOfGSC = True Then
            For j = 1 To MaxPipeIndex
                With PipeObj(j)
                    If Not .OutputFlowPipe = 0.0# Then
                        LegCalcKnownMdot(0, .OutputFlowPipe, DummyPressureDriveValue, DummyPipesHaveElev,
                                         -1 * j, 0.99F, True)
                    End If
                End With
            Next j
        End If

        ' The thermal link update runs on every call, whether or not pipe values were
        ' recalculated.
        Call UpdateThermalLinkHex(0)

    End Sub
    Friend Function CalcPumpIdealPower(ByRef JctIndex As Integer, ByRef RunningSolver As Boolean) As Single
    End Function
End Module
