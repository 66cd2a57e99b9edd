Option Strict Off
Option Explicit On

' Close check of the control valve form that its own code calls, written after the sibling junction forms (VenturiForm, FlowJctForm).
Partial Friend Class ControlValveForm

    ''' <summary>
    ''' Checks the entries before the form closes, as the sibling junction forms do (VenturiForm,
    ''' FlowJctForm). Returns -1 when every check passes and 0 when any check fails.
    ''' </summary>
    Private Function DataOnCloseOK() As Integer

        If EXE_Mode Then On Error GoTo PROC_ERR

        Dim ErrorsFound As Boolean

        DataOnCloseOK = -1

        CloseFormFlag = True
        ErrorsFound = False

        If CurrentJctIndex > 0 Then
            ' A blank number is restored from the stored junction instead of being validated.
            If (TXT_JctNumber.Text = "") Then
                TXT_JctNumber.Text = ToSTR(JctObj(CurrentJctIndex).Number)
            Else
                ChkJctNum(Me, ErrorsFound)
            End If
        End If

        CheckParameterMagnitude(TXT_DesignFactorJct, "Design Factor", 0.0#, magnitudeValueTypeEnum.magValueGreaterThan, 0.0#, magnitudeValueTypeEnum.magValueLessOrEqual, ErrorsFound, False)
        CheckSpecWinPressure(TXT_InitialPressure, CMB_InitialPressureUnits, "Initial Pressure", ErrorsFound, OPT_InitialPressure_Pressure.Checked)
        CheckSpecWinTemperature(TXT_InitialTemperature, CMB_InitialTemperatureUnits, ErrorsFound)

        ' A CloseFormFlag already cleared elsewhere also blocks closing.
        If Not CloseFormFlag Then ErrorsFound = True

        If ErrorsFound Then
            DataOnCloseOK = 0
            Exit Function
        End If

PROC_EXIT:
        Exit Function

PROC_ERR:
        Call ShowMessage(Me.Name & ": " & "DataOnCloseOK" & ": " & Err.Number & ": " & Err.Description)
        Resume PROC_EXIT

    End Function

End Class
