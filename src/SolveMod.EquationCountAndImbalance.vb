Option Strict Off
Option Explicit On

Partial Module SolveMod

    ''' <summary>
    ''' Numbers the solver's junction equations. Every junction whose pressure the solver must find
    ''' (the ones InitializeSolver gives a pressure guess: not a known pressure and not a set
    ''' topping junction) gets the next equation number in JctEqnNumber, and JctNumOfEqn maps the
    ''' equation back to the junction. The others get 0. NEQNS is the count.
    ''' </summary>
    Friend Sub SetNEQNS()
        Dim i As Integer
        NEQNS = 0
        If MaxJctIndex > 0 Then
            ReDim JctNumOfEqn(MaxJctIndex)
        Else
            JctNumOfEqn = Nothing
        End If
        For i = 1 To MaxJctIndex
            If IsKnownPressure(i) Or IsSetToppingJct(i) Then
                JctObj(i).JctEqnNumber = 0
            Else
                NEQNS += 1S
                JctNumOfEqn(NEQNS) = i
                JctObj(i).JctEqnNumber = NEQNS
            End If
        Next i
        If NEQNS > 0 Then
            ReDim Preserve JctNumOfEqn(NEQNS)
        Else
            JctNumOfEqn = Nothing
        End If
    End Sub

    ''' <summary>
    ''' The net flow the pipes at one junction leave at it, summed as TotalInFlow sums it for each
    ''' junction. FlowType 0 divides by density to give volume flow, and any other value sums mass
    ''' flow. The callers negate it for output. No caller passes True for the last argument.
    ''' </summary>
    Friend Function FlowImbalance(ByVal JctIndex As Integer, ByVal FlowType As Integer, ByVal Reserved As Boolean) As Single
        Dim PipeIndex, StartFlag As Integer
        Dim PipeFlow As Single = 0
        For StartFlag = 1 To JctObj(JctIndex).NumberOfPipes
            PipeIndex = JctObj(JctIndex).PipeIndexSigned(StartFlag)
            If PipeIndex = 0 Then Continue For
            If FlowType = 0 Then
                If PipeIndex > 0 Then
                    PipeFlow = PipeFlow - (Sign(PipeIndex, True) * PipeObj(Math.Abs(PipeIndex)).OutputFlowPipe) / DensityStaticInPipe(Math.Abs(PipeIndex), 2, -1.0E+20)
                Else
                    PipeFlow = PipeFlow - (Sign(PipeIndex, True) * PipeObj(Math.Abs(PipeIndex)).OutputFlowPipe) / DensityStaticInPipe(Math.Abs(PipeIndex), 1, -1.0E+20)
                End If
            Else
                PipeFlow = PipeFlow - Math.Sign(PipeIndex) * PipeObj(Math.Abs(PipeIndex)).OutputFlowPipe
            End If
        Next StartFlag
        Return PipeFlow
    End Function

    ''' <summary>
    ''' Puts the final temperature change added at the inflow junction of each pipe, as CalcFinalDH
    ''' does for enthalpy: valves (PRV, FCV) not in the inadequate state and pumps or sources at
    ''' the pipe's upstream junction. Both arrays are reallocated with zeros on each call.
    ''' </summary>
    Friend Sub CalcFinalDT()
        Dim PipeIndex, UpJctIndex, JctIndex As Integer

        ReDim DT_In(MaxPipeIndex)
        ReDim DT_Out(MaxPipeIndex)

        For PipeIndex = 1 To MaxPipeIndex
            GetPipeUpDownJcts(PipeIndex, UpJctIndex, JctIndex)
            If PipeObj(PipeIndex).OutputFlowPipe <> 0 Then
                DT_In(PipeIndex) = 0
                DT_Out(PipeIndex) = 0
                If JctObj(UpJctIndex).JctType = CJctCommon.jnctypeEnum.jTypeControlValve And JctObj(UpJctIndex).GetJctState <> GlobalMod.jctstatusEnum.jctstatusInadequate Then
                    If JctIsPRV(UpJctIndex) Then
                        DT_In(PipeIndex) = CSng(JctObj(UpJctIndex).OutputTemperatureStag - PipeObj(PipeIndex).OutputTemperatureStag(1))
                    ElseIf JctIsPSV(UpJctIndex) Then
                        DT_In(PipeIndex) = 0
                    ElseIf JctIsFCV(UpJctIndex) Then
                        DT_In(PipeIndex) = CSng(JctObj(UpJctIndex).OutputTemperatureStag - PipeObj(PipeIndex).OutputTemperatureStag(1))
                    End If
                ElseIf JctObj(UpJctIndex).JctType = CJctCommon.jnctypeEnum.jTypePump Or JctObj(UpJctIndex).JctType = CJctCommon.jnctypeEnum.jTypeSource Then
                    DT_In(PipeIndex) = CSng(JctObj(UpJctIndex).OutputTemperatureStag - PipeObj(PipeIndex).OutputTemperatureStag(1))
                End If
            End If
        Next PipeIndex

    End Sub

    ''' <summary>
    ''' The hydrostatic pressure difference across a junction: from its outlet elevation
    ''' (JctElevation(2), the side of its second pipe) to its inlet elevation (JctElevation(1)),
    ''' with the density of the outlet pipe. The pressure at the junction is the outlet pipe's inlet
    ''' pressure plus this value.
    ''' </summary>
    Friend Function DP_JctHydro(ByRef JctIndex As Integer) As Single
        Dim PipeIdx As Integer
        With JctObj(JctIndex)
            If .NumberOfPipes >= 2 Then
                PipeIdx = .PipeIndex(2)
            ElseIf .NumberOfPipes = 1 Then
                PipeIdx = .PipeIndex(1)
            End If
            If PipeIdx <= 0 Then Return 0
            Return HToP(PipeIdx, G, True, False) * (.JctElevation(2) - .JctElevation(1))
        End With
    End Function

End Module
