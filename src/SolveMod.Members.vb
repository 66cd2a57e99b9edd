Option Strict Off
Option Explicit On

Partial Module SolveMod

    ''' <summary>
    ''' The K factor of the pipe's additional losses (fittings), scaled by its loss design factor.
    ''' PipeFlow is passed to flow-dependent losses; the no-value marker the callers pass (or none)
    ''' leaves them at their stored flow.
    ''' </summary>
    Friend Function GetPipeKFactor(ByVal PipeIndex As Integer, Optional ByVal PipeFlow As Double = -1.2201901E+20) As Single
        If EXE_Mode Then On Error Resume Next
        Dim KFactor As Single
        With PipeObj(PipeIndex)
            If PipeFlow <= -1.0E+20 Then
                KFactor = .AddLossK(True)
            Else
                KFactor = .AddLossObj.CalcTotalK(True, PipeIndex, 0, PipeFlow)
            End If
            If .DesignFactorLosses > 0 Then KFactor = KFactor * .DesignFactorLosses
        End With
        GetPipeKFactor = KFactor
    End Function

    ''' <summary>
    ''' Speed of the pump at junction JctIndex as a fraction of full speed: the solver's speed when
    ''' the solution has one, else the speed the user gave (UseInputSpeed takes that one always);
    ''' 1 when neither is set.
    ''' </summary>
    Friend Function GetPumpSpeed(ByVal JctIndex As Integer, Optional ByVal UseInputSpeed As Boolean = False) As Single
        If EXE_Mode Then On Error Resume Next
        GetPumpSpeed = 1.0F
        If JctIndex < 1 Or JctIndex > MaxJctIndex Then Exit Function
        With JctObj(JctIndex).JPump
            If Not UseInputSpeed And .SpeedSolver > 0 Then
                GetPumpSpeed = .SpeedSolver
            ElseIf .Speed > 0 Then
                GetPumpSpeed = .Speed
            End If
        End With
    End Function

    ''' <summary>True when a pump of the model applies a viscosity correction.</summary>
    Friend Function ViscousPumpCorrectionsExist(ByVal StartJctIndex As Integer) As Boolean
        If EXE_Mode Then On Error Resume Next
        Dim J As Integer
        For J = System.Math.Max(StartJctIndex, 1) To MaxJctIndex
            If JctObj(J).JctType = 17 Then
                If JctObj(J).JPump.ViscosityCorrection <> 0 Then Return True
            End If
        Next J
        Return False
    End Function

End Module
