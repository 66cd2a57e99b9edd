Option Strict Off
Option Explicit On

' Members of CurveFitConfigurationForm that its pieces use.
Partial Friend Class CurveFitConfigurationForm

    ''' <summary>
    ''' Shows the units of the flow column beside the End of Curve flow rate, as the grid's unit
    ''' change does.
    ''' </summary>
    Private Sub SetRunoutUnitText()
        LBL_RunOutUnits.Text = ColUnits(GetGridColForDataType(colDataTypeEnum.colDataTypeVolMassFlow))
    End Sub

    ''' <summary>
    ''' Shows the units of the flow column on the allowable operating region labels, as the grid's
    ''' unit change does.
    ''' </summary>
    Private Sub SetAORUnitText()
        Dim UnitStr As String = ColUnits(GetGridColForDataType(colDataTypeEnum.colDataTypeVolMassFlow))
        If EnableMisaVoFeatures Then
            LBL_AORFlowUnits.Text = "Flow Units:  " & UnitStr
        Else
            LBL_AORFlowUnitsLower.Text = UnitStr
            LBL_AORFlowUnitsUpper.Text = UnitStr
        End If
    End Sub


    ''' <summary>
    ''' Shows configuration mvarCurrentConfig: its name, speed and impeller, the head and
    ''' efficiency curve fits, the End of Curve flow, BEP and operating ranges, and its raw data in
    ''' the grid. The reverse of what BTN_Accept stores for a pump.
    ''' </summary>
    Private Sub LoadConfigData()
        Dim RowIndex As Integer
        Dim ColumnIndex As Integer
        Dim GridGroupColumn As Integer

        If EXE_Mode Then On Error Resume Next
        If mvarCurrentConfig <= 0 Or mvarCurrentConfig > mvarNumPumpConfigs Then Exit Sub

        ClearGrid(EditGridEnum.editgridData)
        RawDataObj = mvarConfigRawData(mvarCurrentConfig)

        With mvarPumpConfig(mvarCurrentConfig)
            TXT_ConfigName.Text = .ConfigName
            ' -1 and "None" are the values stored for an unspecified speed or impeller.
            If .RPM > 0 Then CMB_RPM.Text = CStr(.RPM) Else CMB_RPM.Text = ""
            If .ImpellerDia > 0 And UnitsExist(.ImpellerDiaUnits) Then
                CMB_ImpellerDia.Text = CStr(.ImpellerDia)
                CommonControls.Change_ComboBox_ListIndex(CMB_ImpellerDiaUnits, .ImpellerDiaUnits, False, False, False)
            Else
                CMB_ImpellerDia.Text = ""
            End If
            mvarMaxGraphX = .MaxGraphX

            GridGroupColumn = GetGridColForDataType(colDataTypeEnum.colDataTypeHeadPressure)
            ColCurveFitConstants(GridGroupColumn).CurveFitType = .CurveFitType
            For ColumnIndex = 0 To 4
                ColCurveFitConstants(GridGroupColumn).ConstVal(ColumnIndex) = 0
            Next ColumnIndex
            ColCurveFitConstants(GridGroupColumn).NumConstants = .NumCurveFitConsts
            For ColumnIndex = 0 To .NumCurveFitConsts - 1
                ColCurveFitConstants(GridGroupColumn).ConstVal(ColumnIndex) = .CurveFitConstant(ColumnIndex)
            Next ColumnIndex

            GridGroupColumn = GetGridColForDataType(colDataTypeEnum.colDataTypeEffPower)
            ColCurveFitConstants(GridGroupColumn).CurveFitType = .EffCurveFitType
            For ColumnIndex = 0 To 4
                ColCurveFitConstants(GridGroupColumn).ConstVal(ColumnIndex) = 0
            Next ColumnIndex
            ColCurveFitConstants(GridGroupColumn).NumConstants = .NumEffCurveFitConsts
            For ColumnIndex = 0 To .NumEffCurveFitConsts - 1
                ColCurveFitConstants(GridGroupColumn).ConstVal(ColumnIndex) = .EffCurveFitConstant(ColumnIndex)
            Next ColumnIndex

            If .RunoutFlow > 0 Then TXT_RunoutFlowRate.Text = CStr(.RunoutFlow) Else TXT_RunoutFlowRate.Text = ""
            If .BEPUser > 0 Then
                OPT_BEP_UserSpecified.Checked = True
                TXT_BEP.Text = CStr(.BEPUser)
            Else
                OPT_BEP_Calculate.Checked = True
                TXT_BEP.Text = ""
            End If

            ' Source type -1 is no range, 0 user specified, 610 API 610, any other an HI standard.
            Select Case .PORSourceType
                Case -1
                    OPT_PORNone.Checked = True
                Case 0
                    OPT_PORUserSpec.Checked = True
                Case 610
                    OPT_PORAPI610.Checked = True
                Case Else
                    OPT_PORHIStandard.Checked = True
                    CMB_HIStandard.AFTListSetSelectedItem(.PORSourceType, True)
            End Select
            If .PORUpper > 0 Then TXT_PORHigh.Text = CStr(.PORUpper) Else TXT_PORHigh.Text = ""
            If .PORLower > 0 Then TXT_PORLow.Text = CStr(.PORLower) Else TXT_PORLow.Text = ""

            If .AORLowFlowFullSpeed > 0 Or .AORLowFlowMinSpeed > 0 Or .AORHighFlowFullSpeed > 0 Or .AORHighFlowMinSpeed > 0 Then
                OPT_AORUserSpec.Checked = True
            Else
                OPT_AORNone.Checked = True
            End If
            If .AORLowFlowFullSpeed > 0 Then TXT_AORLowFlowFullSpeed.Text = CStr(.AORLowFlowFullSpeed) Else TXT_AORLowFlowFullSpeed.Text = ""
            If .AORLowFlowMinSpeed > 0 Then TXT_AORLowFlowMinSpeed.Text = CStr(.AORLowFlowMinSpeed) Else TXT_AORLowFlowMinSpeed.Text = ""
            If .AORHighFlowFullSpeed > 0 Then TXT_AORHighFlowFullSpeed.Text = CStr(.AORHighFlowFullSpeed) Else TXT_AORHighFlowFullSpeed.Text = ""
            If .AORHighFlowMinSpeed > 0 Then TXT_AORHighFlowMinSpeed.Text = CStr(.AORHighFlowMinSpeed) Else TXT_AORHighFlowMinSpeed.Text = ""
        End With

        ' Points as BTN_Accept stores them: X in the flow column, grid column c in Y group c - 1;
        ' values at or below the special output flag are blanks.
        If Not RawDataObj Is Nothing Then
            With GRD_Data
                For RowIndex = 1 To RawDataObj.NumDataPoints
                    .set_TextMatrix(RowIndex + FirstDataRowOffset, GetGridColForDataType(colDataTypeEnum.colDataTypeVolMassFlow), RawDataObj.XValue(RowIndex))
                    For ColumnIndex = 1 To .Cols - 1
                        If ColDependantType(ColumnIndex) = colDependantTypeEnum.colDependantY Then
                            If RawDataObj.YValue(RowIndex, ColumnIndex - 1) > GetSpecialOutputFlags(0, True) Then
                                .set_TextMatrix(RowIndex + FirstDataRowOffset, ColumnIndex, RawDataObj.YValue(RowIndex, ColumnIndex - 1))
                            Else
                                .set_TextMatrix(RowIndex + FirstDataRowOffset, ColumnIndex, "")
                            End If
                        End If
                    Next ColumnIndex
                Next RowIndex
            End With
        End If

        If mvarMaxGraphX > 0 Then SetAllMaxXTextTo(mvarMaxGraphX)
        DisplayConstants()
        SetRunoutUnitText()
        SetAORUnitText()
        EnableTabs(True)
    End Sub

End Class
