Option Strict Off
Option Explicit On

' Close check and Optional-tab mark of the relief valve form that its own code calls, as in the sibling junction forms (VenturiForm, ValveForm).
Partial Friend Class ReliefValveForm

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
        ' Disabled fields are not in use for the current options, so they are not validated.
        If TXT_UserBaseArea.Enabled Then
            CheckParameterMagnitude(TXT_UserBaseArea, "Base Area/Diameter", 0.0#, magnitudeValueTypeEnum.magValueGreaterThan, 0.0#, magnitudeValueTypeEnum.magValueLessOrEqual, ErrorsFound, False)
        End If

        TempRawDataOverwrite = 0
        If Not TempRawDataObj Is Nothing Then
            CheckRawData(TempRawDataObj, "variable loss raw data set", TempRawDataOverwrite, FormJctObj.Number)
            ' An overwrite answer of -1 is reset and keeps the form open.
            If TempRawDataOverwrite = -1 Then
                TempRawDataOverwrite = 0
                CloseFormFlag = False
            End If
        End If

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

    ''' <summary>
    ''' Marks the Optional tab when its design factor differs from 1 or a special condition is
    ''' chosen, as ValveForm does.
    ''' </summary>
    Private Sub CheckOptionalDataOnTab()
        With TAB_Optional
            .Text = If(String.IsNullOrEmpty(TAB_Optional.Text), "", TAB_Optional.Text.Trim)
            If TXT_DesignFactorJct.Text <> "1" Or OPT_SpecialCondition_None.Checked = False Then
                .ImageIndex = 4
            Else
                .ImageIndex = -1
            End If
        End With
    End Sub

    ''' <summary>
    ''' Copies data from another junction (or, with CopyParentData, from the parent junction) into
    ''' the form through the same-as form, as ValveForm and FlowJctForm do.
    ''' </summary>
    Private Sub CopyOtherJct(ByRef OtherJctIndex As Integer, ByRef OtherJctTag As Integer, Optional ByRef CopyParentData As Boolean = False)
        Dim f As PipeSameAsForm
        If EXE_Mode Then On Error Resume Next

        If OtherJctIndex = 0 Then
            Exit Sub
        End If

        ' Copying from the parent is not possible when the junction being edited is slot 0 itself.
        If CopyParentData = True And CurrentJctIndex = 0 Then
            Exit Sub
        End If

        ' Slot 0 is a scratch junction for the same-as form when a real junction is edited.
        If CurrentJctIndex > 0 Or JctObj(0) Is Nothing Then
            JctObj(0) = Nothing
            JctObj(0) = New CJctCommon
            JctObj(0).InitializeJctType(21)
        End If
        ' Current edits are pulled from the controls first, so the same-as form starts from what
        ' is on screen.
        Transfer_ReliefValve_Data(False)
        JctObj(0).CopyMeFrom(FormJctObj, 5)

        f = New PipeSameAsForm
        With f
            .OtherObjTag = OtherJctTag
            .OtherObjIndex = OtherJctIndex
            If CopyParentData Then
                .OtherJctType = FormJctObj.JctType
                .ShowJctSameAsParent(Me)
            Else
                .ShowJctSameAs(Me)
            End If
            If .Cancelled Then
                If CurrentJctIndex > 0 Then
                    JctObj(0) = Nothing
                End If
                f = Nothing
                Exit Sub
            End If
        End With

        f = Nothing

        FormJctObj.CopyMeFrom(JctObj(0), 5)
        ' LoadFlag keeps the change handlers from reacting while the controls are refilled.
        LoadFlag = True
        Load_ReliefValveData()
        LoadFlag = False

        'clear out temporary junction object
        If CurrentJctIndex > 0 Then
            JctObj(0) = Nothing
        End If

        If HighlightOn = True Then
            ToggleHighlightTwice()
        End If

    End Sub

End Class
