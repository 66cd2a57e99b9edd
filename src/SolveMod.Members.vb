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
            If JctObj(J).JctType = jcttypePUMP Then
                If JctObj(J).JPump.ViscosityCorrection <> 0 Then Return True
            End If
        Next J
        Return False
    End Function

    ''' <summary>
    ''' Factor on the loss coefficient of junction JctIndex for a non-Newtonian fluid in PipeIndex:
    ''' 1 for a Newtonian fluid or a junction type not flagged in KCorrectForNonnewtonianJctsUsed.
    ''' ReynoldsNumber -1 and the no-value PipeFlow take the Reynolds number from the pipe's flow.
    ''' LossIndex and IsTransient are passed by the callers and not used.
    ''' </summary>
    Friend Function GetKCorrectForNonnewtonian(ByVal JctIndex As Integer, ByVal PipeIndex As Integer, ByVal LossIndex As Integer, ByVal ReynoldsNumber As Single, Optional ByVal PipeFlow As Double = -1.2201901E+20, Optional ByVal IsTransient As Boolean = False) As Single
        If EXE_Mode Then On Error Resume Next
        GetKCorrectForNonnewtonian = 1.0F
        If PipeIndex < 1 Or PipeIndex > MaxPipeIndex Then Exit Function
        If COMPDATA.SystemData.ViscosityData.ViscosityModel = 0 Then Exit Function
        If GetBit(JctObj(JctIndex).JctType, COMPDATA.SystemData.KCorrectForNonnewtonianJctsUsed) <> 1 Then Exit Function
        Dim Re As Double = ReynoldsNumber
        If Re <= 0 Then
            With PipeObj(PipeIndex)
                If PipeFlow <= -1.0E+20 Then PipeFlow = .OutputFlowPipe
                If .ReynoldsConstant <= 0 Then Exit Function
                Re = System.Math.Abs(PipeFlow) / .ReynoldsConstant
            End With
        End If
        If Re <= 0 Then Exit Function
        ' Stands in for the laminar K correction data: K grows as 1 + 1000/Re and tends to the turbulent K.
        GetKCorrectForNonnewtonian = CSng(1.0 + 1000.0 / Re)
    End Function

End Module
