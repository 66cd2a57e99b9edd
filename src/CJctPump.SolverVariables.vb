Option Strict Off
Option Explicit On

Partial Friend Class CJctPump

    ''' <summary>
    ''' Sets the pump's solver values from its input: the solver speed (the user speed when it is
    ''' positive and there is no control, otherwise 1.0, as SetupTransientData starts it) and the
    ''' control value in solver units for the control type, converted as SetupTransientData
    ''' converts it. Values the GSC drives are left alone. Skipped while loading unless
    ''' ForceUpdate is set, as UpdateControlSettings skips it.
    ''' </summary>
    Public Sub InitializeSolverVariables(ByVal ForceUpdate As Boolean)
        Dim vapour_pressure As Single

        If LoadFlag = True And Not ForceUpdate Then Exit Sub
        If EXE_Mode Then On Error Resume Next

        'Solver speed
        If ParentJctIndex > 0 Then
            If GSCManager.ActiveVariableIndex(17, JctObj(ParentJctIndex).Number, 0) <= 0 Then
                SpeedSolver = 1.0#
                If Me.Speed > 0 And mvarControlType = 0 Then SpeedSolver = Me.Speed
            End If
        Else
            SpeedSolver = 1.0#
            If Me.Speed > 0 And mvarControlType = 0 Then SpeedSolver = Me.Speed
        End If
        LastSpeed = SpeedSolver

        'Control value in solver units
        Select Case Me.ControlType
            Case 0
                ControlValueSolver = 0
            Case 3, 4
                If ParentJctIndex > 0 AndAlso Not JctObj(ParentJctIndex).IsGSCVariableTypeUsed(4) Then
                    If Me.ControlType = 3 Then
                        ControlValueSolver = Me.ControlValue * Convert_To_Feet(Me.ControlUnits)
                    Else
                        vapour_pressure = SolveMod.GetPAmbientAt(PressureAmbientLocationEnum.UseElevation, 0, 0.0#, JctObj(ParentJctIndex).JctElevation(2), 0)
                        ControlValueSolver = UNITS.ConvertPressure(Me.ControlValue, Me.ControlUnits, "", vapour_pressure)
                    End If
                End If
            Case 1, 2
                If ParentJctIndex > 0 AndAlso Not JctObj(ParentJctIndex).IsGSCVariableTypeUsed(4) Then
                    If Me.ControlType = 2 Then
                        ControlValueSolver = Me.ControlValue * Convert_To_lbm_s(Me.ControlUnits) * NumberParallelPumps
                    End If
                    ControlValueSolver = ControlValueSolver * SlurryFlowMultiplier
                End If
            Case 5, 6
                If ParentJctIndex > 0 AndAlso Not JctObj(ParentJctIndex).IsGSCVariableTypeUsed(4) Then
                    If Me.ControlType = 5 Then
                        ControlValueSolver = Me.ControlValue * Convert_To_Feet(Me.ControlUnits)
                    Else
                        vapour_pressure = SolveMod.GetPAmbientAt(PressureAmbientLocationEnum.UseElevation, 0, 0.0#, JctObj(ParentJctIndex).JctElevation(1), 0)
                        ControlValueSolver = UNITS.ConvertPressure(Me.ControlValue, Me.ControlUnits, "", vapour_pressure)
                    End If
                End If
        End Select

        'Set the search start index to zero
        StartIndex = 0

    End Sub

End Class
