Option Strict Off
Option Explicit On

' The heat exchanger form's transfer and unload routines: the reverse of Load_HexData, written
' after the sibling junction forms (OrificeForm, ValveForm).
Partial Friend Class HexForm

    ''' <summary>
    ''' Copies the form's controls back into FormJctObj: the common junction data first, then the
    ''' loss model, the thermal data, the base area, the multiplier grid, the sizing option, raw
    ''' data, custom data and design alerts.
    ''' </summary>
    Private Sub Transfer_Hex_Data(ByVal ChangeTag As Boolean)
        Dim DataSource As GlobalMod.datasourceEnum
        Dim i As Integer
        Dim j As Integer
        Dim LossArray(5) As Single
        Dim CustomString As String
        Dim CustomLabel As String
        Dim aItem As AFTListItem
        Dim LinkIndex As Integer

        If EXE_Mode Then On Error Resume Next

        JUNCTION.XferCommonJctData(Me, ChangeTag)

        With FormJctObj.JHeatExch
            ' Loss types as Load_HexData reads them: 1 K, 3 resistance curve, 4 tube configuration.
            If OPT_Loss_KConstant.Checked Then
                .LossType = 1
                If Len(TXT_Loss.Text) > 0 Then
                    .LossValueUser = CSingle(TXT_Loss.Text, False, False)
                Else
                    .LossValueUser = -1
                End If
            ElseIf OPT_Loss_ResistanceCurve.Checked Then
                .LossType = 3
                .LossValueUser = 0
            ElseIf OPT_Loss_TubeConfiguration.Checked Then
                .LossType = 4
                .LossValueUser = 0
            End If
        End With

        ' The tube geometry is kept on the object only for the tube configuration model.
        If OPT_Loss_TubeConfiguration.Checked Then TransferTubeData()

        With FormJctObj.JHeatExch
            ' The thermal boxes are enabled only when heat transfer is modeled, and Load_HexData
            ' fills them only then.
            If IsHeatTransferModeled() Then
                .HexType = CMB_HeatExchangerType.AFTListSelectedValue
                Select Case .HexType
                    Case 0
                        If Len(TXT_Thermal_HeatFlowIn.Text) > 0 Then
                            .HeatRate = CSingle(TXT_Thermal_HeatFlowIn.Text, False, False)
                            .HeatRateUnits = CMB_ThermalUnits_HeatFlowIn.Text
                        Else
                            .HeatRate = 0
                            .HeatRateUnits = "None"
                        End If
                    Case 7, 8, 10, 11
                        If Len(TXT_Thermal_ControlledOutletTemperature.Text) > 0 Then
                            .HeatRate = CSingle(TXT_Thermal_ControlledOutletTemperature.Text, False, False)
                            .HeatRateUnits = CMB_ThermalUnits_ControlledOutletTemperature.Text
                        Else
                            .HeatRate = 0
                            .HeatRateUnits = "None"
                        End If
                    Case 1, 2, 3, 4, 5, 6, 9
                        ' A linked secondary heat exchanger supplies the second fluid; the combo
                        ' holds junction indexes and the object keeps the junction number.
                        .LinkThermalToHexNumber = 0
                        If CHK_HeatTransferSecondary.CheckState = CheckState.Checked And CMB_HeatTransferSecondary.SelectedIndex >= 0 Then
                            LinkIndex = CInteger(ToSTR(CMB_HeatTransferSecondary.AFTListSelectedValue), False)
                            If LinkIndex > 0 Then .LinkThermalToHexNumber = JctObj(LinkIndex).Number
                        Else
                            If Len(TXT_Thermal_FlowRate.Text) > 0 Then
                                .SecondFlowRate = CSingle(TXT_Thermal_FlowRate.Text, False, False)
                                .SecondFlowRateUnits = CMB_ThermalUnits_FlowRate.Text
                            Else
                                .SecondFlowRate = 0
                                .SecondFlowRateUnits = "None"
                            End If
                            If Len(TXT_Thermal_SpecificHeat.Text) > 0 Then
                                .SecondSpecificHeat = CSingle(TXT_Thermal_SpecificHeat.Text, False, False)
                                .SecondSpecificHeatUnits = CMB_ThermalUnits_SpecificHeat.Text
                            Else
                                .SecondSpecificHeat = 0
                                .SecondSpecificHeatUnits = "None"
                            End If
                            If Len(TXT_Thermal_InletTemperature.Text) > 0 Then
                                .SecondInletTemp = CSingle(TXT_Thermal_InletTemperature.Text, False, False)
                                .SecondInletTempUnits = CMB_ThermalUnits_InletTemperature.Text
                            Else
                                .SecondInletTemp = 0
                                .SecondInletTempUnits = "None"
                            End If
                        End If
                        If Len(TXT_Thermal_HeatTransferArea.Text) > 0 Then
                            .SecondArea = CSingle(TXT_Thermal_HeatTransferArea.Text, False, False)
                            .SecondAreaUnits = CMB_ThermalUnits_HeatTransferArea.Text
                        Else
                            .SecondArea = 0
                            .SecondAreaUnits = "None"
                        End If
                        If Len(TXT_Thermal_OverallHeatTransfer.Text) > 0 Then
                            .SecondConvCoefficient = CSingle(TXT_Thermal_OverallHeatTransfer.Text, False, False)
                            .SecondConvCoefficientUnits = CMB_ThermalUnits_OverallHeatTransfer.Text
                        Else
                            .SecondConvCoefficient = 0
                            .SecondConvCoefficientUnits = "None"
                        End If
                End Select
                If Len(TXT_DesignFactorHeatTransfer.Text) > 0 Then
                    .DesignFactorHeatTransfer = CSingle(TXT_DesignFactorHeatTransfer.Text, False, False)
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
            ' diameter and the next columns the multipliers. Rows without a numeric diameter are
            ' dropped; a non-numeric or missing value is stored as the special output flag.
            With GRD_LossMultiplier
                FormJctObj.JHeatExch.ClearAllLossMultipliers(False)
                FormJctObj.JHeatExch.LossMultipliers.XUnits = CMB_MultiplierDiameterUnits.Text
                For i = 1 To .Rows - 1
                    If IsNumeric(.TextMatrix(i, 1)) Then
                        For j = 2 To 5
                            If j < .Cols AndAlso IsNumeric(.TextMatrix(i, j)) Then
                                LossArray(j) = CSingle(.TextMatrix(i, j), False, False)
                            Else
                                LossArray(j) = CSingle(ToSTR(COMMON.GetSpecialOutputFlags(3, False)), False, False)
                            End If
                        Next j
                        FormJctObj.JHeatExch.AddLossMultiplier_Arrow(CSingle(.TextMatrix(i, 1), False, False), LossArray(2), LossArray(3), LossArray(4), LossArray(5))
                    End If
                Next i
            End With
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
            CustomString = FormJctObj.JHeatExch.BuildJctTypeData(True)
            CustomLabel = FormJctObj.JHeatExch.BuildJctTypeScenarioData(3, 2, CustomString, 0, 2, OriginalCustomData, 0, 0, DataSource, "", -1, 0, 0, 0)
            If FormUsage <> specwinUsageEnum.specwinUsageCustomJctEdit Then CustomLabel = FormJctObj.JHeatExch.RemoveNonCustomData(CustomLabel)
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

    ''' <summary>
    ''' Moves the form's data into FormJctObj and then into JctObj(CurrentJctIndex). Returns False,
    ''' leaving the junction as it was, when the save-state check refuses (-999).
    ''' </summary>
    Private Function UnloadJctData() As Boolean
        Dim OldRawDataFileName As String
        Dim ActiveScens(ScenarioMgr.NumParentJcts) As Boolean

        If EXE_Mode Then On Error Resume Next

        Transfer_Hex_Data(True)
        If FormUsage = specwinUsageEnum.specwinUsageNormal Then
            ModelSavedStateAfterClose = FormJctObj.GetSaveStateAndCheckForClearOutput_JunctionPropertyChanges(OutputDependentBuildStringUponEntry, FullBuildStringUponFormEntry)
            If ModelSavedStateAfterClose = -999 Then
                ModelSavedStateAfterClose = ModelSavedFlag
                UnloadJctData = False
                Exit Function
            End If
        End If

        With JctObj(CurrentJctIndex)
            ' The old raw data name is kept to move or drop its references below.
            OldRawDataFileName = .RawDataFileName
            If ((.RawDataFileName = FormJctObj.RawDataFileName) = False) And EmptyString(.RawDataFileName) = False Then
                Call RawDataManager.RemoveRawDataReference(.RawDataFileName, .Number, ScenarioMgr.CurrentNumber)
            End If
            ' The icon size is compared before the copy makes the two equal.
            If FormJctObj.ImageSize <> .ImageSize And .Selected Then
                GraphicsChange = True
            End If
            .CopyMeFrom(FormJctObj, 2)
        End With

        If FormUsage = specwinUsageEnum.specwinUsageNormal Then Call JUNCTION.DoFinalJctSpecXfer(CurrentJctIndex)

        ' With ElevationSpecified = 2, this junction's elevation becomes the default for the next one.
        With JctObj(CurrentJctIndex)
            If ParameterData.ElevationSpecified = 2 Then
                ParameterData.LastElevation = .Elevation
                ParameterData.LastElevationUnits = .ElevationUnits
            End If
        End With

        If EmptyString(JctObj(CurrentJctIndex).RawDataFileName) And EmptyString(OldRawDataFileName) = False Then
            TempRawDataOverwrite = 4
        End If
        ' Modes 1 and 4: the raw data is not in the manager yet, so the scenario copy is updated
        ' and the references move from the old name to the new one.
        If TempRawDataOverwrite = 1 Or TempRawDataOverwrite = 4 Then
            With ScenarioMgr
                .Scenario(.CurrentNumber).UpdateScenarioJct(CurrentJctIndex, ActiveScens, False)
            End With
            With JctObj(CurrentJctIndex)
                RawDataManager.ChangeRawDataRefsOnDataSetChange(.Number, 1, OldRawDataFileName, .RawDataFileName)
            End With
        End If

        UnloadJctData = True
    End Function

End Class
