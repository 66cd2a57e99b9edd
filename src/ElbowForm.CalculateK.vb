Option Strict Off
Option Explicit On

' The elbow form's computed bend loss, as UpdateLossValue asks for it: the selected bend type
' (0 smooth, 1 standard, 2 mitre, the ElbowType order of Load_ElbowData), the angle box and the
' r/d box go to JUNCTION.CalcBend_K with the upstream pipe's inside diameter in feet, scaled to the
' form's base area as the orifice form does.
Partial Friend Class ElbowForm

    ''' <summary>
    ''' K of a smooth, standard or mitre bend on pipe PipeIndex. Any other type has no computed K
    ''' here and returns -1, the value UpdateLossValue shows as blank.
    ''' </summary>
    Private Function Calculate_K(ByVal PipeIndex As Integer) As Single
        If EXE_Mode Then On Error Resume Next

        Dim ElbowType As Integer
        Dim d As Single
        Dim Angle As Single
        Dim R_D As Single

        Calculate_K = -1
        If Me.OPT_Type_Smooth.Checked Then
            ElbowType = 0
        ElseIf Me.OPT_Type_Standard.Checked Then
            ElbowType = 1
        ElseIf Me.OPT_Type_Mitre.Checked Then
            ElbowType = 2
        Else
            Exit Function
        End If

        ' UpdateLossValue calls this only when the pipe's ID units exist.
        d = PipeObj(PipeIndex).ID * Convert_To_Feet(PipeObj(PipeIndex).IDUnits)
        If Me.OPT_Angle_90.Checked Then
            Angle = 90
        Else
            Angle = CommonNumbers.CSingle(Me.TXT_Angle.Text, False, False)
        End If
        R_D = CommonNumbers.CSingle(Me.TXT_R_D.Text, False, False)

        Calculate_K = CSng(CalcBend_K(ElbowType, d, Angle, R_D, BaseAreaRatioSpecWindow(Me, Nothing, 0)))
    End Function

End Class
