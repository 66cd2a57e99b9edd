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

End Module
