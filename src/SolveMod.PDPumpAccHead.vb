' Computes, for each positive-displacement pump, a suction-side acceleration head. It walks pipe
' by pipe from the pump's upstream pipe back to a tank or reservoir and sums a per-pipe term. It
' also opens and closes the per-scenario transient output files. CalcPDPumpAccHead stores each
' pipe's term in the pump's PDAccHeadPipeList and the sum in OutputAccHeadTotal, and uses negative
' PipeTag markers whenever no sum can be formed. OpenMSOutputFiles and CloseMSOutputFiles share
' the MSOutputTransFile array, and Option Compare Text makes string comparisons in this module
' case-insensitive.
Option Compare Text

Partial Friend Module SolveMod

#Region "Common Object Methods"

#Region "Power Pump Routines"
  Private Sub CalcPDPumpAccHead()
    Dim OutputAccHeadPipe As Single
    Dim PumpFlownt() As Double
    Dim i As Integer
    Dim PumpIndex As Integer
    Dim PipeToSum As Integer
    Dim SumPipeList As CJctPump.PDAccHeadItem
    Dim PathDirectionMatch As Boolean
    Dim potentialPipe As Integer
    Dim potentialJct As Integer
    Dim nextPipeIndex As Integer
    Dim nextPipeNumber As Integer
    Dim PipeIndex As Integer
    Dim PipeNumber As Integer
    Dim JctIndex As Integer
    Dim PipeVisited() As Boolean

    SumPipeList = New CJctPump.PDAccHeadItem
    ' PumpFlownt is indexed by pipe index, is filled one pipe at a time by GetPipeOutputVars in
    ' feet/sec, and is reused across pumps.
    ReDim PumpFlownt(MaxPipeIndex)

    For PumpIndex = 1 To COMPDATA.NumberOfComponentTypes(JctTypeEnum.PumpType)
      PipeToSum = 0
      ' The visited flags are reset for each pump, so two pumps may share pipes, but a pipe
      ' reached twice within one trace ends that trace.
      ReDim PipeVisited(MaxPipeIndex)
      With JctPump(PumpIndex).JPump
        JctPump(PumpIndex).JPump.PDAccHeadPipeList.Clear()
        Try
          If .PumpCategory = CJctPump.PumpTypeEnum.PDPump And .CalcPDAccHead And Not .SubmergedPump Then
            .PDAccHeadPipeList.Clear()
            .OutputAccHeadTotal = 0
            'Find Upstream pipe
            PipeIndex = JctPump(PumpIndex).GetUpstreamPipeIndex
            PipeVisited(PipeIndex) = True
            PipeNumber = PipeObj(PipeIndex).Number
            Call GetPipeOutputVars(PumpFlownt, 7, "feet/sec", PipeIndex, False, True, -1, False, 3)

            ' The absolute value makes the flow direction irrelevant. Example: 100 ft length, 2
            ' ft/s, 300 RPM, C 0.2 and K 2 give 100*2*300*0.2/2/32.17404 ≈ 186.5.
            OutputAccHeadPipe = CSng(PipeObj(PipeIndex).LengthTotalFeet * Math.Abs(PumpFlownt(PipeIndex)) * .PDAccHead_SpeedRPM * .PDAccHead_C / .PDAccHead_K / 32.17404)
            .OutputAccHeadTotal = .OutputAccHeadTotal + OutputAccHeadPipe
            PipeToSum = PipeToSum + 1
            SumPipeList.PipeTag = PipeNumber
            SumPipeList.PDAccHead = OutputAccHeadPipe
            ' List keys run 1, 2, 3 in trace order, starting with the pump's own upstream pipe.
            .PDAccHeadPipeList.Add(PipeToSum, SumPipeList)
            JctIndex = PipeObj(PipeIndex).UpstreamJctIndex

            Do Until JctObj(JctIndex).JctType = JctTypeEnum.Tank Or JctObj(JctIndex).JctType = JctTypeEnum.Reservoir
              potentialPipe = 0
              potentialJct = -1
              ' At a branch, only open pipes (empty PipeClosedBy) other than the one just walked
              ' are tested.
              If JctObj(JctIndex).NumberOfPipes > 2 Then 'this branch traces from a branching junction back and checks flows to ensure there is no way to get to the pump. Only check upstream moving
                For i = 1 To JctObj(JctIndex).NumberOfPipes
                  If JctObj(JctIndex).PipeIndex(i) <> PipeIndex Then
                    If PipeObj(JctObj(JctIndex).PipeIndex(i)).PipeClosedBy.Length = 0 Then
                      Call GetPipeOutputVars(PumpFlownt, 7, "feet/sec", JctObj(JctIndex).PipeIndex(i), False, True, -1, False, 3)
                      'upstream direction pipe
                      If CommonNumbers.Sign(JctObj(JctIndex).PipeNumber(i) * PumpFlownt(JctObj(JctIndex).PipeIndex(i)), True) > 0 Then
                        potentialPipe = potentialPipe + 1
                        ' Despite its name, potentialJct holds a pipe index, which becomes the
                        ' next PipeIndex.
                        potentialJct = JctObj(JctIndex).PipeIndex(i)
                        PathDirectionMatch = JctObj(JctIndex).PipeNumber(i) > 0
                      End If
                    End If
                  End If
                Next i
                If potentialPipe = 1 Then 'this should be the only upstream moving pipe... 
                  PipeIndex = potentialJct
                  PipeNumber = PipeObj(PipeIndex).Number
                Else
                  'could be undirected flow or  more than one pipe is flowing to this junction tag the junction
                  PipeToSum = PipeToSum + 1
                  ' When zero or several pipes feed the junction, the trace stops with a -3 marker
                  ' whose PDAccHead holds the junction index, and the total becomes the special
                  ' output flag.
                  SumPipeList.PipeTag = -3
                  SumPipeList.PDAccHead = JctIndex
                  .PDAccHeadPipeList.Add(PipeToSum, SumPipeList)
                  .OutputAccHeadTotal = COMMON.GetSpecialOutputFlags(4, False)
                  Exit Do
                End If

              Else
                'just find the next pipe...
                nextPipeIndex = PipeIndex
                nextPipeNumber = PipeNumber
                ' With two pipes this picks the other one. At a single-pipe dead end, PipeIndex is
                ' left unchanged, so the visited check below tags the junction.
                For i = 1 To JctObj(JctIndex).NumberOfPipes
                  If JctObj(JctIndex).PipeIndex(i) <> PipeIndex Then
                    nextPipeIndex = JctObj(JctIndex).PipeIndex(i)
                    nextPipeNumber = PipeObj(nextPipeIndex).Number
                    If JctObj(JctIndex).PipeNumber(i) > 0 Then
                      PathDirectionMatch = True
                    Else
                      PathDirectionMatch = False
                    End If
                  End If
                Next i
                PipeIndex = nextPipeIndex
                PipeNumber = nextPipeNumber
              End If
              ' This also ends closed loops, which would otherwise never reach a tank or
              ' reservoir.
              If PipeVisited(PipeIndex) Then
                PipeToSum = PipeToSum + 1
                SumPipeList.PipeTag = -3
                SumPipeList.PDAccHead = JctIndex
                .PDAccHeadPipeList.Add(PipeToSum, SumPipeList)
                .OutputAccHeadTotal = COMMON.GetSpecialOutputFlags(4, False)
                Exit Do
              End If
              PipeVisited(PipeIndex) = True
              Call GetPipeOutputVars(PumpFlownt, 7, "feet/sec", PipeIndex, False, True, -1, False, 3)

              OutputAccHeadPipe = CSng(PipeObj(PipeIndex).LengthTotalFeet * Math.Abs(PumpFlownt(PipeIndex)) * .PDAccHead_SpeedRPM * .PDAccHead_C / .PDAccHead_K / 32.17404)
              .OutputAccHeadTotal = .OutputAccHeadTotal + OutputAccHeadPipe
              PipeToSum = PipeToSum + 1
              SumPipeList.PipeTag = PipeNumber
              SumPipeList.PDAccHead = OutputAccHeadPipe
              .PDAccHeadPipeList.Add(PipeToSum, SumPipeList)

              ' A positive PipeNumber entry continues from the pipe's upstream junction, and a
              ' negative one from its downstream junction.
              If PathDirectionMatch Then
                JctIndex = PipeObj(PipeIndex).UpstreamJctIndex
              Else
                JctIndex = PipeObj(PipeIndex).DownstreamJctIndex
              End If

            Loop
          Else
            ' Reached when the pump is not a PD pump, has CalcPDAccHead off, or is submerged. A
            ' SubmergedPump value of -1 gets a single -2 marker, and every other case leaves the
            ' list empty.
            If JctPump(PumpIndex).JPump.SubmergedPump = -1 Then
              PipeToSum = PipeToSum + 1
              SumPipeList.PipeTag = -2
              SumPipeList.PDAccHead = 0
              .PDAccHeadPipeList.Add(PipeToSum, SumPipeList)
              .OutputAccHeadTotal = COMMON.GetSpecialOutputFlags(4, False)
            Else
              JctPump(PumpIndex).JPump.PDAccHeadPipeList.Clear()
              .OutputAccHeadTotal = COMMON.GetSpecialOutputFlags(4, False)
            End If
          End If
        Catch ex As Exception
          ' Entries added before the exception stay in the list, and the -1 marker is appended
          ' after them.
          PipeToSum = PipeToSum + 1
          SumPipeList.PipeTag = -1
          SumPipeList.PDAccHead = 0
          .PDAccHeadPipeList.Add(PipeToSum, SumPipeList)
          .OutputAccHeadTotal = COMMON.GetSpecialOutputFlags(4, False)
        End Try
      End With
    Next

  End Sub

  Friend Sub OpenMSOutputFiles()
    Dim Scenario As Integer
    For Scenario = 1 To MSOutputNumScenarios
      ' When display mode is Both and a later scenario and scenario 1 are both the current
      ' scenario, that slot shares scenario 1's file object instead of opening a second file.
      If Scenario > 1 And MSOutputScenarioIndex(Scenario) = COMPDATA.ScenarioMgr.CurrentNumber And MSOutputScenarioIndex(1) = COMPDATA.ScenarioMgr.CurrentNumber And COMPDATA.ScenarioMgr.MSOutputDispCurrent = CScenarioManager.outscenDispCurrentEnum.outscenDispCurrentBoth Then
        'if this scenario and the first one are both the current scenario, reuse the first file in order to avoid duplicate files
        MSOutputTransFile(MSOutputTransFileIndex(Scenario)) = MSOutputTransFile(1)
      Else
        MSOutputTransFile(MSOutputTransFileIndex(Scenario)).OpenFile(False, MSOutputScenarioIndex(Scenario), False)
      End If
    Next
  End Sub

  Friend Sub CloseMSOutputFiles()
    Dim Scenario As Integer
    For Scenario = 1 To MSOutputNumScenarios
      ' Slots here are addressed directly by scenario number 1 to MSOutputNumScenarios, whereas
      ' OpenMSOutputFiles addresses them through MSOutputTransFileIndex.
      MSOutputTransFile(Scenario).CloseFile(False)
    Next
  End Sub


#End Region

#End Region
End Module
