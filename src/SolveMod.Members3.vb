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

End Module
