Option Strict Off
Option Explicit On

' The valve form's transfer routine: the reverse of Load_ValveData, written after the sibling
' junction forms (OrificeForm, ElbowForm, ControlValveForm).
Partial Friend Class ValveForm

    ''' <summary>
    ''' Copies the form's controls back into FormJctObj: the common junction data first, then the
    ''' valve's own fields, the multiplier grid, the percent open table, the transient and sizing
    ''' data, raw data, custom data and design alerts.
    ''' </summary>
    Private Sub Transfer_Valve_Data(ByVal ChangeTag As Boolean)
        Dim DataSource As GlobalMod.datasourceEnum
        Dim i As Integer
        Dim j As Integer
        Dim LossArray(9) As Single
        Dim CustomString As String
        Dim CustomLabel As String
        Dim aItem As AFTListItem

        If EXE_Mode Then On Error Resume Next

        JUNCTION.XferCommonJctData(Me, ChangeTag)

        With FormJctObj.JValve

            ' ExitType -1 is an exit valve with a back pressure (and, with heat transfer, a back
            ' temperature); a blank box stores the units "None".
            If CHK_ExitValve.CheckState = CheckState.Checked Then
                .ExitType = -1
                .BackPressureType = 1
                If Len(TXT_BackPressure.Text) > 0 Then
                    .BackPressure = CSingle(TXT_BackPressure.Text, False, False)
                    .BackPressureUnits = CMB_BackPressureUnits.Text
                Else
                    .BackPressureUnits = "None"
                End If
                If OUTPUT.IsHeatTransferModeled() Then
                    If Len(TXT_BackTemperature.Text) > 0 Then
                        .BackTemperature = CSingle(TXT_BackTemperature.Text, False, False)
                        .BackTemperatureUnits = CMB_BackTemperatureUnits.Text
                    Else
                        .BackTemperatureUnits = "None"
                    End If
                End If
            Else
                .ExitType = 0
                .BackPressureType = 1
                .BackPressure = 0
                .BackPressureUnits = "None"
                .BackTemperature = 0
                .BackTemperatureUnits = "None"
            End If

            If OPT_ValveSource_Handbook.Checked Then
                .ValveSource = GlobalMod.valveSourceEnum.valveSourceHandbook
            ElseIf OPT_ValveSource_User.Checked Then
                .ValveSource = GlobalMod.valveSourceEnum.valveSourceUser
            ElseIf OPT_ValveSource_Darby3K.Checked Then
                .ValveSource = GlobalMod.valveSourceEnum.valveSourceDarby3K
            ElseIf OPT_ValveSource_EquivLength.Checked Then
                .ValveSource = GlobalMod.valveSourceEnum.valveSourceEquivLength
            End If

            ' Loss types as Load_ValveData reads them: 0 Cv, 7 Kv, 1 K, 3 resistance curve.
            If OPT_Loss_CvConstant.Checked Then
                .LossType = 0
            ElseIf OPT_Loss_KvConstant.Checked Then
                .LossType = 7
            ElseIf OPT_Loss_KConstant.Checked Then
                .LossType = 1
            ElseIf OPT_Loss_ResistanceCurve.Checked Then
                .LossType = 3
            End If

            ' Blank loss boxes are stored as -1.
            Select Case .ValveSource
                Case GlobalMod.valveSourceEnum.valveSourceHandbook
                    If CMB_GenericValves.SelectedIndex >= 0 Then
                        .AddLossIndex = CMB_GenericValves.AFTListSelectedValue
                    End If
                    If Len(TXT_Loss.Text) > 0 Then
                        .LossValueUser = CSingle(TXT_Loss.Text, False, False)
                    Else
                        .LossValueUser = -1
                    End If

                Case GlobalMod.valveSourceEnum.valveSourceUser
                    Select Case .LossType
                        Case 0, 7
                            If OPT_FromOpenPctTable.Checked Then
                                .CvKvFromTable = 1
                            Else
                                .CvKvFromTable = 0
                            End If
                            If Len(TXT_PctOpen.Text) > 0 Then
                                .PctOpen = CSingle(TXT_PctOpen.Text, False, False)
                            Else
                                .PctOpen = 0
                            End If
                            If Len(TXT_Loss.Text) > 0 Then
                                .LossValueUser = CSingle(TXT_Loss.Text, False, False)
                            Else
                                .LossValueUser = -1
                            End If
                        Case 3
                            ' A curve takes its loss from the curve.
                            .LossValueUser = 0
                        Case Else
                            If Len(TXT_Loss.Text) > 0 Then
                                .LossValueUser = CSingle(TXT_Loss.Text, False, False)
                            Else
                                .LossValueUser = -1
                            End If
                    End Select

                Case GlobalMod.valveSourceEnum.valveSourceDarby3K
                    .Darby3KLossType = CMB_AltLoss.AFTListSelectedValue
                    ' Only selection 11 takes typed coefficients.
                    If .Darby3KLossType = 11 And Len(TXT_Loss.Text) > 0 Then .LossValueUser = CSingle(TXT_Loss.Text, False, False) Else .LossValueUser = -1
                    If .Darby3KLossType = 11 And Len(TXT_Loss2.Text) > 0 Then .LossValueUser2 = CSingle(TXT_Loss2.Text, False, False) Else .LossValueUser2 = -1
                    If .Darby3KLossType = 11 And Len(TXT_Loss3.Text) > 0 Then .LossValueUser3 = CSingle(TXT_Loss3.Text, False, False) Else .LossValueUser3 = -1

                Case GlobalMod.valveSourceEnum.valveSourceEquivLength
                    .EquivLengthLossType = CMB_AltLoss.AFTListSelectedValue
                    ' Only selection 3 takes typed values.
                    If .EquivLengthLossType = 3 And Len(TXT_Loss.Text) > 0 Then .LossValueUser = CSingle(TXT_Loss.Text, False, False) Else .LossValueUser = -1
                    If .EquivLengthLossType = 3 And Len(TXT_Loss2.Text) > 0 Then .LossValueUser2 = CSingle(TXT_Loss2.Text, False, False) Else .LossValueUser2 = -1
            End Select

            If CHK_Special.Visible Then
                If CHK_Special.CheckState = CheckState.Checked Then .SpecialLossType = 1 Else .SpecialLossType = 0
            End If

            ' Cv and Kv valves carry xt, Fd, Fl and the valve's inside diameter; the others a
            ' restricted area.
            If .LossType = 0 Or .LossType = 7 Then
                If Len(TXT_xt.Text) > 0 Then .XTUser = CSingle(TXT_xt.Text, False, False) Else .XTUser = 0
                If Len(TXT_FD.Text) > 0 Then .FD = CSingle(TXT_FD.Text, False, False) Else .FD = 0
                If Len(TXT_FL.Text) > 0 Then .FL = CSingle(TXT_FL.Text, False, False) Else .FL = 0
                If Len(TXT_ID.Text) > 0 Then
                    .ID = CSingle(TXT_ID.Text, False, False)
                    .IDUnits = CMB_IDUnits.Text
                Else
                    .ID = 0
                    .IDUnits = "None"
                End If
            Else
                If Len(TXT_RestrictedArea.Text) > 0 Then
                    .RestrictedArea = CSingle(TXT_RestrictedArea.Text, False, False)
                    .RestrictedAreaUnits = CMB_RestrictedAreaUnits.Text
                Else
                    .RestrictedArea = 0
                    .RestrictedAreaUnits = "None"
                End If
            End If

            .BaseAreaUnits = "None"
            .BaseAreaType = CMB_BaseAreaType.AFTListSelectedValue
            If .BaseAreaType < 0 Then .BaseAreaType = 0
            If .BaseAreaType >= 2 Then
                .BaseAreaValue = CSingle(TXT_UserBaseArea.Text, False, False)
                .BaseAreaUnits = CMB_UserBaseAreaUnits.Text
            Else
                .BaseAreaValue = 0
                .BaseAreaUnits = "None"
            End If

            ' The multipliers are rebuilt from the grid: row 0 is the header, column 1 the
            ' diameter and columns 2 to 9 the eight values Load_ValveData shows. Rows without a
            ' numeric diameter are dropped; a non-numeric value is stored as the special output flag.
            With GRD_LossMultiplier
                FormJctObj.JValve.ClearAllLossMultipliers(False)
                FormJctObj.JValve.LossMultipliers.XUnits = CMB_MultiplierDiameterUnits.Text
                For i = 1 To .Rows - 1
                    If IsNumeric(.TextMatrix(i, 1)) Then
                        For j = 2 To 9
                            If j < .Cols AndAlso IsNumeric(.TextMatrix(i, j)) Then
                                LossArray(j) = CSingle(.TextMatrix(i, j), False, False)
                            Else
                                LossArray(j) = CSingle(ToSTR(COMMON.GetSpecialOutputFlags(3, False)), False, False)
                            End If
                        Next j
                        FormJctObj.JValve.AddLossMultiplier_Arrow(CSingle(.TextMatrix(i, 1), False, False), LossArray(2), LossArray(3), LossArray(4), LossArray(5), LossArray(6), LossArray(7), LossArray(8), LossArray(9))
                    End If
                Next i
            End With
        End With

        TransferOpenPctData()
        TransferTransientData()

        ' The Grove Flexflo option keeps its own time units on the second transient table, which
        ' Load_ValveData reads back into CMB_GroveFlexFloUnits.
        With FormJctObj.JValve
            If CHK_GroveFlexFlo.Visible Then
                .GroveFlexflowUsed = (CHK_GroveFlexFlo.CheckState = CheckState.Checked)
                If .GroveFlexflowUsed Then .TransientData(1).XUnits = CMB_GroveFlexFloUnits.Text
            End If
        End With

        TransferOptimizationData()

        ' Pending raw data goes to the object; mode 3 first moves every reference under the old name.
        If Not TempRawDataObj Is Nothing And TempRawDataOverwrite > 0 Then
            SetRawData(TempRawDataObj, TempRawDataOverwrite)
            If TempRawDataOverwrite = 3 Then
                RawDataManager.UpdateDataForAllReferences(FormJctObj, 1, FormJctObj.RawDataFileName, TempRawDataObj.RefKey, 0)
            End If
            FormJctObj.RawDataFileName = TempRawDataObj.RefKey
        Else
            If (FormJctObj.RawDataFileName = JctObj(CurrentJctIndex).RawDataFileName) = False And EmptyString(FormJctObj.RawDataFileName) = False Then
                TempRawDataOverwrite = 4
            End If
        End If

        ' With a custom name, any custom field that now holds a value resets the name to "None".
        If EmptyString(FormJctObj.CustomName) = False Then
            CustomString = FormJctObj.JValve.BuildJctTypeData(True)
            CustomLabel = FormJctObj.JValve.BuildJctTypeScenarioData(3, 2, CustomString, 0, 2, OriginalCustomData, 0, 0, DataSource, "", -1, 0, 0, 0)
            If FormUsage <> specwinUsageEnum.specwinUsageCustomJctEdit Then CustomLabel = FormJctObj.JValve.RemoveNonCustomData(CustomLabel)
            If AreAllFieldsNull(CustomLabel, False) = False Then
                FormJctObj.CustomName = "None"
            End If
        End If

        ' Alerts are cleared and rebuilt from the checked items, so unchecked alerts drop off.
        With FormJctObj
            .ClearAllDesignAlerts()
            For Each aItem In LST_DesignAlerts.CheckedItems
                .AddDesignAlert(aItem.Value, 2, COMPDATA.objtypesEnum.objtypeJct)
            Next aItem
        End With
    End Sub

End Class
