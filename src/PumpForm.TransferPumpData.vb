' Copies the pump data entered on this form into FormJctObj.JPump, then into the transient, raw
' data, custom name and design alert state of FormJctObj. The common junction fields go first,
' then the pump category, which decides whether acceleration head and takeoff junction data apply.
' The pump type then picks which speed, control, design flow and PD fields are read; the fields
' that type does not use are reset to "None", 0 or -1. Slurry derating, thermodynamics, stagnation
' basis, parallel pump count and the motor/VFD efficiency grid follow. After that come the
' transient data, pending raw data entries, a custom name check and a rebuild of the design
' alerts.
Option Compare Text
Option Strict Off
Option Explicit On

Imports System.Math
Imports System.Drawing.Color
Imports System.Drawing.SystemIcons
Imports System.Drawing.Bitmap
Imports C1.Win.C1FlexGrid
Imports DevExpress.XtraEditors
Imports DevExpress.XtraBars
Imports DevExpress.XtraNavBar

Partial Friend Class PumpForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm
    Implements JUNCTION.iSpecWinCurveData
    Implements JUNCTION.iCommonJunctionTransientform

    '  Have form receive JctObj (as the current) Junction object from JunctionCalcs

    Private Sub Transfer_Pump_Data(ByVal ChangeTag As Boolean)

        Dim TempBoolean As Boolean, AnyEffData As Boolean, DataSource As datasourceEnum
        Dim I As Integer, j As Integer, TempText As String, C1 As Single, Q1 As Single

        ' In EXE_Mode a failed conversion, such as CSingle on non-numeric text, skips only that
        ' statement and leaves the old property value in place. Outside EXE_Mode the error is
        ' raised to the caller.
        If EXE_Mode Then On Error Resume Next

        ' Shared junction fields are copied before any pump-specific field is written.
        XferCommonJctData(Me, ChangeTag)

        With FormJctObj.JPump

            ' The Select simply stores the checkbox state in IntegralCheckValve.
            TempBoolean = FRM_CloseVelocity.RENVEVIACheckBox.Checked
            Select Case TempBoolean
                Case False : .IntegralCheckValve = False
                Case True : .IntegralCheckValve = True
            End Select

            ' The options are tested in order, and PumpCategory keeps its previous value if none
            ' is checked. ISBF is only reached through the centrifugal option with the interstage
            ' bleed frame checked.
            If OPT_Category_Centrifugal.Checked = True Then
                .PumpCategory = pumpcategoryCentrifugal
                If FRM_InterstageBleedFlow.RENVEVIAChecked = True Then .PumpCategory = pumpcategoryISBF
            ElseIf OPT_Category_PD.Checked = True Then
                .PumpCategory = pumpcategoryPD
            ElseIf OPT_Category_Fan.Checked = True Then
                .PumpCategory = pumpcategoryFan
            ElseIf OPT_Category_PAT.Checked = True Then
                .PumpCategory = pumpcategoryPAT
            End If

            ' Only the PD category writes the acceleration head fields; other categories leave
            ' them untouched. With the frame unchecked the fields are reset to none and zero, so
            ' stale values do not remain.
            If .PumpCategory = pumpcategoryPD Then
                If FRM_PDAccHead.RENVEVIAChecked Then
                    .CalcPDAccHead = True
                    .PDAccHead_PumpType = CMB_AccHead_PumpType.AFTListSelectedValue
                    .PDAccHead_C = CSingle(TXT_AccHead_C.Text)
                    .PDAccHead_FluidType = CMB_AccHead_FluidType.AFTListSelectedValue
                    .PDAccHead_K = CSingle(TXT_AccHead_K.Text)
                    .PDAccHead_SpeedRPM = CSingle(TXT_AccHead_SpeedRPM.Text)
                Else
                    .CalcPDAccHead = False
                    .PDAccHead_PumpType = PumpTypeNone
                    .PDAccHead_C = 0
                    .PDAccHead_FluidType = AccumNonIdealFluidType.FluidRatioNone
                    .PDAccHead_K = 0
                    .PDAccHead_SpeedRPM = 0
                End If
            End If


            ' Only ISBF stores a takeoff junction, and -1 means no junction. When OPT_UpstreamJct
            ' is checked, the upstream side is stored as -1 and the value from the downstream
            ' combo is kept, and the other option does the reverse.
            Select Case .PumpCategory
                Case pumpcategoryISBF
                    If OPT_UpstreamJct.Checked Then
                        .UpstreamJctForTakeoffCalcs = -1
                        .DownstreamJctForTakeoffCalcs = Me.CMB_SelectDownstreamJct.AFTListSelectedValue
                    Else
                        .UpstreamJctForTakeoffCalcs = Me.CMB_SelectUpstreamJct.AFTListSelectedValue
                        .DownstreamJctForTakeoffCalcs = -1
                    End If
                Case Else
                    .UpstreamJctForTakeoffCalcs = -1
                    .DownstreamJctForTakeoffCalcs = -1
            End Select


            ' If no type option is checked, PumpType keeps its previous value and the Select below
            ' acts on that value.
            If OPT_Type_PumpCurve.Checked = True Then
                .PumpType = pumptypePumpCurve
            ElseIf OPT_Type_VolumetricFlowFixed.Checked = True Then
                .PumpType = pumptypeFixedFlowRate
            ElseIf OPT_Type_MassFlowFixed.Checked = True Then
                .PumpType = pumptypeFixedMassFlow
            ElseIf OPT_Type_HeadRiseFixed.Checked = True Then
                .PumpType = GlobalMod.PumpTypeEnum.pumptypeFixedHeadRise
            ElseIf OPT_Type_PressureRiseFixed.Checked = True Then
                .PumpType = GlobalMod.PumpTypeEnum.pumptypeFixedPressureRise
            ElseIf OPT_Type_FixedCompressionRatio.Checked = True Then
                .PumpType = GlobalMod.PumpTypeEnum.pumptypeFixedCompressionRatio
            End If

            Select Case .PumpType
                Case pumptypePumpCurve

                    ' Option 0 takes speed directly and option 1 takes a control setpoint. Speed
                    ' is entered as a percent: "85" gives 0.85, and a blank box gives 1. A blank
                    ' minimum speed is stored as -1.
                    Select Case GetOption(FRM_Speed)
                        Case 0
                            If Not String.IsNullOrEmpty(TXT_Speed.Text) Then .Speed = CDouble(TXT_Speed.Text) / 100 Else .Speed = 1

                            If Not String.IsNullOrEmpty(TXT_MinSpeed.Text) Then .MinPumpSpeed = CDouble(TXT_MinSpeed.Text) / 100 Else .MinPumpSpeed = -1

                            ' Just set control values to zero/none, since we are using setpoint
                            '   for speed
                            .ControlValue = 0 : .ControlUnits = "None" : .ControlType = controltypeNone
                        ' Any other option value leaves speed and control fields as they were.
                        Case 1
                            ' Setting it to 1 so that if switching back and forth between
                            '   Speed and Control Setpoint options, the speed value remains unchanged
                            .Speed = 1 : .MinPumpSpeed = -1

                            ' The stagnation control option is stored even when the setpoint text
                            ' is blank.
                            .ControlPressureStagnation = GetOption(FRM_StagnationControl)

                            If Not String.IsNullOrEmpty(TXT_ControlSetpoint.Text) Then
                                .ControlValue = CSingle(TXT_ControlSetpoint.Text)
                                .ControlUnits = CMB_ControlSetpointUnits.Text
                                ' The slurry flow type is only stored in settling slurry mode, so
                                ' in other modes the previous value stays.
                                If SlurryMode() = slurrymodeEnum.slurrymodeSettling Then .SlurryFlowType = CMB_ControlFlowTypeSlurry.SelectedIndex
                            Else
                                .ControlValue = 0 : .ControlUnits = "None"
                            End If
                            ' ControlType comes from the option frame whether or not a setpoint
                            ' value was entered.
                            .ControlType = GetOption(FRM_Control)
                    End Select
                    ' The combo's "(none)" entry is stored as "None", and without
                    ' EnableMisaVoFeatures the group is always "None".
                    If EnableMisaVoFeatures Then
                        If CMB_PipingGroup.AFTListSelectedNameText = "(none)" Then
                            .PipingGroup = "None"
                        Else
                            .PipingGroup = CMB_PipingGroup.AFTListSelectedNameText
                        End If
                    Else
                        .PipingGroup = "None"
                    End If
                    ' Design flow/head, PD flowrate type and nominal efficiency units belong to
                    ' the fixed pump types, so a pump curve clears them.
                    .ControlIfExceeded = GetOption(FRM_ControlExceed)
                    .DesignFlowHeadUnits = "None" : .DesignFlowHead = 0
                    .PD_FlowrateType = FlowRateTypeNone
                    .NominalEfficiencyUnits = "None"
                    ' UpdateBEP runs for each configuration from 1 to NumConfigs, and with zero
                    ' configurations the loop body never runs.
                    For I = 1 To .NumConfigs
                        '      I have added the following to cover the situation where a motor with
                        '        built in VFD, where motor curves are used, but speed is not adjusted
                        '        upwards from 1 to 1.759 on page 2 of the pump data form, so that
                        '        motor and VFD efficiencies of motor with integral VFD are zero.
                        .UpdateBEP(I, , , )
                    Next I

                ' Fixed flow types have no control setpoint. Speed is read as a percent, as in the
                ' curve branch, and CurrentConfig is reset to 0.
                Case pumptypeFixedFlowRate, pumptypeFixedMassFlow

                    .ControlType = controltypeNone : .ControlValue = 0 : .ControlUnits = "None"

                    If Not String.IsNullOrEmpty(TXT_Speed.Text) Then .Speed = CDouble(TXT_Speed.Text) / 100 Else .Speed = 1

                    .CurrentConfig = 0

                    If SlurryMode() = slurrymodeEnum.slurrymodeSettling Then .SlurryFlowType = CMB_FlowTypeSlurry.SelectedIndex

                    ' A blank design value stores 0 with units "None". Otherwise the value is
                    ' stored with the selected unit text.
                    If Not String.IsNullOrEmpty(TXT_AssignedFlowPressure.Text) Then
                        .DesignFlowHead = CSingle(TXT_AssignedFlowPressure.Text)
                        .DesignFlowHeadUnits = CMB_FlowPressureUnits.SelectedItem.ToString
                    Else
                        .DesignFlowHeadUnits = "None"
                        .DesignFlowHead = 0
                    End If

                    ' Nominal efficiency follows the same pattern, with blank giving 0 and "None".
                    If Not String.IsNullOrEmpty(TXT_NominalEfficiency.Text) Then
                        .NominalEfficiencyUnits = CMB_NominalEfficiencyUnits.Text
                        .NominalEfficiency = CSingle(TXT_NominalEfficiency.Text)
                    Else
                        .NominalEfficiencyUnits = "None"
                        .NominalEfficiency = 0
                    End If

                ' Fixed rise and ratio types store Speed as -1 and also drop control data.
                Case GlobalMod.PumpTypeEnum.pumptypeFixedPressureRise, GlobalMod.PumpTypeEnum.pumptypeFixedHeadRise, GlobalMod.PumpTypeEnum.pumptypeFixedCompressionRatio

                    .ControlType = controltypeNone : .ControlValue = 0 : .ControlUnits = "None"
                    .Speed = -1
                    .CurrentConfig = 0

                    ' The fixed option gives a fixed flowrate. Otherwise the simple or detailed
                    ' periodic option sets PD_FlowrateType, which stays unchanged if neither is
                    ' checked.
                    If OPT_FixedCond_Fixed.Checked = True Then      '  FIXED FLOWRATE
                        .PD_FlowrateType = FlowRateTypeFixed
                        If SlurryMode() = slurrymodeEnum.slurrymodeSettling Then .SlurryFlowType = CMB_FlowTypeSlurry.SelectedIndex
                    Else        '  PERIODIC FLOWRATE
                        If OPT_FixedCond_Periodic_Simple.Checked = True Then
                            .PD_FlowrateType = FlowRateTypePeriodicSimple
                        ElseIf OPT_FixedCond_Periodic_Detailed.Checked = True Then
                            .PD_FlowrateType = FlowRateTypePeriodicDetailed
                        End If
                        .PD_NumHeads = CInt(CMB_NumHeads.SelectedItem)
                        ' A blank RPM box leaves PD_SpeedRPM at its previous value.
                        If Not String.IsNullOrEmpty(TXT_FixedCond_PeriodicRPM.Text) Then .PD_SpeedRPM = CSingle(TXT_FixedCond_PeriodicRPM.Text)
                        If SlurryMode() = slurrymodeEnum.slurrymodeSettling Then .SlurryFlowType = CMB_FixedCond_NomFlowSlurry.SelectedIndex

                        ' Bore, stroke and rod length are read only for the detailed periodic
                        ' model. A blank box sets that unit to "None" but keeps the old numeric
                        ' value.
                        If OPT_FixedCond_Periodic_Detailed.Checked = True Then
                            If Not String.IsNullOrEmpty(TXT_Bore.Text) Then
                                .PD_Bore = CSingle(TXT_Bore.Text)
                                .PD_BoreUnits = CMB_BoreUnits.SelectedItem.ToString
                            Else
                                .PD_BoreUnits = "None"
                            End If
                            If Not String.IsNullOrEmpty(TXT_Stroke.Text) Then
                                .PD_Stroke = CSingle(TXT_Stroke.Text)
                                .PD_StrokeUnits = CMB_StrokeUnits.SelectedItem.ToString
                            Else
                                .PD_StrokeUnits = "None"
                            End If
                            If Not String.IsNullOrEmpty(TXT_RodLength.Text) Then
                                .PD_RodLength = CSingle(TXT_RodLength.Text)
                                .PD_RodLengthUnits = CMB_RodLengthUnits.SelectedItem.ToString
                            Else
                                .PD_RodLengthUnits = "None"
                            End If
                        End If


                    End If

                    ' The design value and nominal efficiency are read for these types in the same
                    ' way as for fixed flow types.
                    If Not String.IsNullOrEmpty(TXT_AssignedFlowPressure.Text) Then
                        .DesignFlowHead = CSingle(TXT_AssignedFlowPressure.Text)
                        .DesignFlowHeadUnits = CMB_FlowPressureUnits.SelectedItem.ToString
                    Else
                        .DesignFlowHeadUnits = "None"
                        .DesignFlowHead = 0
                    End If

                    If Not String.IsNullOrEmpty(TXT_NominalEfficiency.Text) Then
                        .NominalEfficiencyUnits = CMB_NominalEfficiencyUnits.Text
                        .NominalEfficiency = CSingle(TXT_NominalEfficiency.Text)
                    Else
                        .NominalEfficiencyUnits = "None"
                        .NominalEfficiency = 0
                    End If

            End Select

            ' The derating method is stored first, because the Select below reads it back from the
            ' pump object.
            .SlurryDerateMethod = GetOption(FRM_DeratingMethod)

            Select Case FormJctObj.JPump.SlurryDerateMethod
                Case Is = derateMethodFlowrateHead, derateMethodUserImpellerSize
                    .SlurryDerateImpellerLink = GetOption(FRM_DeratingData)
                    If Not String.IsNullOrEmpty(TXT_DerateImpellerSize.Text) Then
                        .SlurryDerateImpellerSize = CSingle(TXT_DerateImpellerSize.Text)
                        .SlurryDerateImpellerSizeUnits = CMB_DerateImpellerSizeUnits.Text
                    Else
                        .SlurryDerateImpellerSize = 0
                        .SlurryDerateImpellerSizeUnits = "None"
                    End If

                    .SlurryEffDeratingType = GetOption(FRM_EffDerating)

                    ' The override value is stored only when override is selected and the box is
                    ' not blank; otherwise the previous value stays.
                    If .SlurryEffDeratingType = effderateOverride And Not String.IsNullOrEmpty(TXT_EffDerating.Text) Then _
                            .SlurryEffDeratingValue = CSingle(TXT_EffDerating.Text)

                    ' Percent fines apply only to the user impeller size method, and blank gives
                    ' 0.
                    If .SlurryDerateMethod = derateMethodUserImpellerSize Then
                        If Not String.IsNullOrEmpty(TXT_DeratePercentFines.Text) Then
                            .SlurryDeratePercentFines = CSingle(TXT_DeratePercentFines.Text)
                        Else
                            .SlurryDeratePercentFines = 0
                        End If
                    End If

                ' Each coefficient starts at -1 and is replaced only if its box has text. For
                ' example, head "0.9" with the other boxes blank gives CH 0.9, CQ -1 and CE -1.
                Case Is = derateMethodUserCurve  '  User Derating
                    .UserPumpCH = -1 : .UserPumpCQ = -1 : .UserPumpCE = -1

                    If Not String.IsNullOrEmpty(TXT_UserHeadDerating.Text) Then .UserPumpCH = CSingle(TXT_UserHeadDerating.Text)
                    If Not String.IsNullOrEmpty(TXT_UserFlowDerating.Text) Then .UserPumpCQ = CSingle(TXT_UserFlowDerating.Text)
                    If Not String.IsNullOrEmpty(TXT_UserEffDerating.Text) Then .UserPumpCE = CSingle(TXT_UserEffDerating.Text)

                ' With no derating, all three coefficients are -1. Any other method value leaves
                ' them unchanged.
                Case Is = derateMethodNone
                    .UserPumpCH = -1 : .UserPumpCQ = -1 : .UserPumpCE = -1
            End Select

            ' The type is reset and then overwritten from the option frame, while the percentage
            ' becomes 0 in "Percent".
            .ThermalEffType = thermaleffEnum.thermaleffNone
            .ThermalPercentage = 0
            .ThermalPercentageUnits = "Percent"
            .ThermalEffType = GetOption(FRM_CompressionThermodynamics)
            If .ThermalEffType = thermaleffPolytropic Then .PolytropicConstant = CSingle(TXT_PolytropicConstant.Text)

            ' This If/Else fixes the final polytropic constant: 0 when adiabatic is checked, else
            ' the text value. The same applies whatever ThermalEffType was set to above.
            If OPT_Thermal_Adiabatic.Checked Then
                .PolytropicConstant = 0
            Else
                .PolytropicConstant = CSingle(TXT_PolytropicConstant.Text)
            End If


            If OPT_Stagnation_Stagnation.Checked = True Then
                .Stagnation = stagnBasisStagnation
            Else
                .Stagnation = stagnBasisStatic
            End If


            ' These four values are set the same way for every pump, whatever the form shows.
            .ViscosityCorrection = theoreticalviscosityCorrectionMethod
            .MaxEfficiencyType = maxeffEnum.maxeffBestPoint
            .MaxEfficiencyFlow = 0.0!
            .MaxEfficiencyFlowUnits = "None"

            ' With interstage bleed the count is forced to 0. Otherwise option 0 gives 0, option 1
            ' the combo count, and option 2 the negated count, so "3" is stored as -3. Any other
            ' option leaves NumPumps unchanged.
            If FRM_InterstageBleedFlow.RENVEVIAChecked = True Then
                .NumPumps = 0
            Else
                Select Case GetOption(FRM_NumParallelPumps)
                    Case 0
                        .NumPumps = 0
                    Case 1
                        .NumPumps = CInteger(CMB_NumPumps.Text)
                    Case 2
                        .NumPumps = -CInteger(CMB_NumPumps.Text) 'Data in form has positive number for max number of
                End Select
            End If


            ' Existing motor and VFD curves are cleared so that only the grid's current rows
            ' remain. TempBoolean now records whether any point was added.
            .ClearAllMotorAndVFDEffData(False)
            TempBoolean = False
            With GRD_EfficiencyData
                ' Row 0 is skipped. Columns 1 and 2 give a motor point, and columns 3 and 4 a VFD
                ' point. A pair is ignored unless both cells are numeric, so partly filled rows
                ' add nothing.
                For I = 1 To .Rows - 1
                    If IsNumeric(.TextMatrix(I, 1)) And IsNumeric((.TextMatrix(I, 2))) Then
                        Q1 = CSingle(.TextMatrix(I, 1)) : C1 = CSingle(.TextMatrix(I, 2))
                        FormJctObj.JPump.AddMotorEff(Q1, C1)
                        TempBoolean = True
                    End If
                    If IsNumeric(.TextMatrix(I, 3)) And IsNumeric((.TextMatrix(I, 4))) Then
                        Q1 = CSingle(.TextMatrix(I, 3)) : C1 = CSingle(.TextMatrix(I, 4))
                        FormJctObj.JPump.AddVFDEff(Q1, C1)
                        TempBoolean = True
                    End If
                Next I
            End With


            '  Transfer optimization data, if applicable
            TransferOptimizationData()


            ' Unit labels are set only if at least one point was added: the X units come from the
            ' power unit combo and the Y units are percent. With no points, every unit is None.
            If TempBoolean = True Then
                .MotorEfficiency.XUnits = CMB_EffPowerUnits.Text
                .VFDEfficiency.XUnits = CMB_EffPowerUnits.Text

                .MotorEfficiency.YUnits(CommonConstants.MOTKWEFFICIENCY) = CommonConstants.UNITPercent
                .VFDEfficiency.YUnits(CommonConstants.MOTKWEFFICIENCY) = CommonConstants.UNITPercent

            Else
                .MotorEfficiency.XUnits = CommonConstants.UNITNone
                .VFDEfficiency.XUnits = CommonConstants.UNITNone
                .MotorEfficiency.YUnits(CommonConstants.MOTKWEFFICIENCY) = CommonConstants.UNITNone
                .VFDEfficiency.YUnits(CommonConstants.MOTKWEFFICIENCY) = CommonConstants.UNITNone
            End If

        End With        ' FormJctObj.JPump

        ' Transient data is transferred after the steady pump fields are complete.
        TransferTransientData()

        ' Pending raw data entries are indexed from 1 to NumTempRawData, and empty slots are
        ' skipped.
        If NumTempRawData > 0 Then
            For I = 1 To NumTempRawData
                If mvarTempRawDataObj(I) IsNot Nothing Then
                    ' A positive overwrite value applies the entry. For a positive config index
                    ' with value 3, all references are updated while RawDataFileName still holds
                    ' the old name. Only after that is the name replaced by the new RefKey and the
                    ' custom name cleared.
                    If mvarTempRawDataOverwrite(I) > 0 Then
                        SetRawData(mvarTempRawDataObj(I), mvarTempRawDataOverwrite(I))
                        If mvarRawDataConfigIndex(I) > 0 Then
                            With FormJctObj.JPump.PumpConfig(mvarRawDataConfigIndex(I))
                                If mvarTempRawDataOverwrite(I) = 3 Then
                                    RawDataManager.UpdateDataForAllReferences(FormJctObj, 1, .RawDataFileName, mvarTempRawDataObj(I).RefKey, objRawData)
                                End If
                                .RawDataFileName = mvarTempRawDataObj(I).RefKey
                            End With

                            FormJctObj.CustomName = "None"
                        End If
                    ElseIf mvarTempRawDataOverwrite(I) = 0 And mvarTempRawDataObj(I).TempObjIndex > 0 Then
                        If RawDataManager.Item(mvarTempRawDataObj(I).TempObjIndex).NumRefObjects = 0 Then
                            FormJctObj.JPump.PumpConfig(mvarRawDataConfigIndex(I)).RawDataFileName = mvarTempRawDataObj(I).RefKey
                            mvarTempRawDataOverwrite(I) = rawdataOVerwriteExisting
                        End If
                    ElseIf mvarTempRawDataOverwrite(I) = 0 And EmptyString(mvarTempRawDataObj(I).RefKey) Then
                        mvarTempRawDataOverwrite(I) = rawdataOVerwriteExisting
                        SetRawData(mvarTempRawDataObj(I), mvarTempRawDataOverwrite(I))

                        FormJctObj.JPump.PumpConfig(mvarRawDataConfigIndex(I)).RawDataFileName = mvarTempRawDataObj(I).RefKey
                    End If
                End If
            Next I
        End If

        ' The pump data is rebuilt as text, with non-custom data removed unless the form is
        ' editing a custom junction. If any field remains non-null, the junction no longer matches
        ' its custom entry and CustomName becomes "None".
        If Not EmptyString(FormJctObj.CustomName) Then
            TempText = FormJctObj.JPump.BuildJctTypeData(True)
            TempText = FormJctObj.JPump.BuildJctTypeScenarioData(objPump, PumpPerformanceData, TempText, 0, 2, OriginalCustomData, 0, 0, DataSource, "", -1, 0, 0, 0, -1)
            If Not FormUsage = GlobalMod.specwinUsageEnum.specwinUsageCustomJctEdit Then TempText = FormJctObj.JPump.RemoveNonCustomData(TempText)
            If Not AreAllFieldsNull(TempText, 1) Then FormJctObj.CustomName = "None"
        End If

        ' Design alerts are rebuilt from scratch, and each checked list item is added as a data
        ' entry alert for a junction.
        With FormJctObj
            .ClearAllDesignAlerts()
            Dim ControlListItem As AFTListItem
            For Each ControlListItem In Me.LST_DesignAlerts.CheckedItems
                .AddDesignAlert(ControlListItem.Value, AlertCategoryEnum.AlertCategoryDataEntry, COMPDATA.objtypesEnum.objtypeJct)
            Next
        End With


    End Sub


End Class
