' Event handlers for the grids of a curve-fit configuration form: they keep column types, units,
' labels and graphs consistent as the user edits. When a combo in the main data grid closes with a
' new value, the handler commits the text. It then branches on form usage type and on row: row 1
' selects a parameter type and row 2 selects units. From that it updates the units row, the
' per-column unit cache ColUnits, form labels, curve-fit list names and chart captions, then
' redraws the graph and equation. The fluid-constants grid allows edits only in column 1 and in
' two unit combos of column 2. The mesh grid allows edits only in column 2, checks each value as a
' real number from 0 to 100, and recomputes D50/D85 after the edit. The pressure-density and
' pressure-enthalpy grids refresh the constant headers after each edit.
Imports C1.Win.C1FlexGrid.Classic
Imports C1.Win.C1FlexGrid

Partial Friend Class CurveFitConfigurationForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The user's combo choice is stored in the cell first, and every later step reads it back from
    ''' the grid. All handling ends with a header refresh and with the configuration marked as being
    ''' edited.
    ''' </summary>
    Private Sub GRD_Data_ComboCloseUp(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_Data.ComboCloseUp
        ' When EXE_Mode is true, a runtime error in any step below is skipped and execution goes
        ' on with the next statement. Otherwise the error propagates out of the handler.
        If EXE_Mode Then On Error Resume Next
        Dim Resp As String
        Dim I As Integer
        Dim UnitStr As String
        Dim UnitIndex As Integer

        With GRD_Data

            ' If the chosen text equals the current cell text, nothing changed. The handler leaves
            ' before any unit, label or status update, so picking the same item again does not
            ' mark the configuration as edited.
            If .EditText = .TextMatrix(eventArgs.Row, eventArgs.Col) Then Exit Sub

            'Accept new text value in combo
            Resp = .EditText
            ' The edit text is written back at once, because the type lookups below read the cell
            ' through Cell(flexcpText, ...) and must see the new choice, not the old one.
            .TextMatrix(eventArgs.Row, eventArgs.Col) = .EditText

            ' This runs for any changed row of the head/pressure column, including a row-2 unit
            ' change. It always tests the row-1 text, so the panel, frame caption and button
            ' position follow whatever type is currently shown there.
            If eventArgs.Col = GetGridColForDataType(colDataTypeEnum.colDataTypeHeadPressure) Then
                If .TextMatrix(1, eventArgs.Col) = "Compression Ratio" Then
                    .ColWidth(eventArgs.Col) = 120
                    PNL_CompressionRatioReference.Visible = True
                    FRM_ReferenceDensity.Text = "Reference Inlet Conditions"
                    BTN_RefDesnityInfo.Left = 140
                Else
                    .ColWidth(eventArgs.Col) = 85
                    PNL_CompressionRatioReference.Visible = False
                    FRM_ReferenceDensity.Text = "Reference Density"
                    BTN_RefDesnityInfo.Left = 104
                End If
            End If

            ' Row 1 holds the parameter-type choice and row 2 holds the units choice. Changes in
            ' any other row only get the header refresh and status update at the end.
            Select Case eventArgs.Row
                Case 1
                    Select Case mvarFormUsageType
                        Case formusageEnum.formusagePump
                            Select Case ColDataType(eventArgs.Col)
                                Case colDataTypeEnum.colDataTypeVolMassFlow
                                    ' The flow type comes from the combo text.
                                    ' FlowParameterUnitType maps it to an index into
                                    ' ParameterData.PreferredUnits, and that preferred unit
                                    ' becomes the new text of the units row (row 2).
                                    FlowType = GetFlowTypeFromComboText(CStr(.Cell(CellPropertySettings.flexcpText, eventArgs.Row, eventArgs.Col)))
                                    UnitIndex = CInt(FlowParameterUnitType(FlowType))
                                    ' A FlowType of 3 gets an empty unit string instead of a
                                    ' preferred unit. That empty string then goes to the units
                                    ' row, the runout label, the operating-region labels and
                                    ' ColUnits alike.
                                    If FlowType <> 3 Then
                                        UnitStr = ParameterData.PreferredUnits(UnitIndex)
                                        .Cell(CellPropertySettings.flexcpText, 2, eventArgs.Col) = UnitStr
                                    Else
                                        UnitStr = ""
                                        .Cell(CellPropertySettings.flexcpText, 2, eventArgs.Col) = UnitStr
                                    End If
                                    LBL_RunOutUnits.Text = UnitStr
                                    ' EnableMisaVoFeatures decides which labels show the flow
                                    ' units: one combined label with a "Flow Units:" prefix, or
                                    ' separate lower and upper labels.
                                    If EnableMisaVoFeatures Then
                                        LBL_AORFlowUnits.Text = "Flow Units:  " & UnitStr
                                    Else
                                        LBL_AORFlowUnitsLower.Text = UnitStr
                                        LBL_AORFlowUnitsUpper.Text = UnitStr
                                    End If
                                    I = GetGridColForDataType(colDataTypeEnum.colDataTypeVolMassFlow)
                                    ColUnits(I) = UnitStr
                                    ' The best-efficiency-point units label is only kept in step
                                    ' when the user-specified option is selected.
                                    If OPT_BEP_UserSpecified.Checked Then
                                        LBL_BEPUnits.Text = ColUnits(I)
                                    End If
                                    ' A runout flow rate that was already entered stays in the old
                                    ' flow type, so the user is warned only when that text box is
                                    ' not empty.
                                    If TXT_RunoutFlowRate.Text <> "" Then
                                        ShowMessage("Warning: The flow rate type changed. The End of Curve Flow Rate value (on Configuration Data tab) may need to be adjusted.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                                    End If

                                Case colDataTypeEnum.colDataTypeHeadPressure
                                    PressureType = GetPressureTypeFromComboText(CStr(.Cell(CellPropertySettings.flexcpText, eventArgs.Row, eventArgs.Col)))
                                    UnitIndex = CInt(PressureParameterUnitType(PressureType))
                                    UnitStr = ParameterData.PreferredUnits(UnitIndex)
                                    .Cell(CellPropertySettings.flexcpText, 2, eventArgs.Col) = UnitStr
                                    I = GetGridColForDataType(colDataTypeEnum.colDataTypeHeadPressure)
                                    ColUnits(I) = UnitStr
                                    ' The second argument to PressureParameterText is 2 for
                                    ' PressureType 8 and 1 otherwise. The non-pump junction branch
                                    ' below passes 0. The result becomes the display name of the
                                    ' head/pressure entry in the curve-fit list.
                                    If PressureType = 8 Then
                                        LST_CurveFitComponents.AFTList(GetCurveFitIndexForType(colDataTypeEnum.colDataTypeHeadPressure)).Name = PressureParameterText(PressureType, 2, 0, False)
                                    Else
                                        LST_CurveFitComponents.AFTList(GetCurveFitIndexForType(colDataTypeEnum.colDataTypeHeadPressure)).Name = PressureParameterText(PressureType, 1, 0, False)
                                    End If
                                    LST_CurveFitComponents.Refresh()

                                ' No type-dependent update is made for the NPSH column here. Its
                                ' units follow the head/pressure units through the row-2 branch
                                ' instead.
                                Case colDataTypeEnum.colDataTypeNPSH

                                Case colDataTypeEnum.colDataTypeEffPower
                                    PowerType = GetPowerTypeFromComboText(CStr(.Cell(CellPropertySettings.flexcpText, eventArgs.Row, eventArgs.Col)))
                                    UnitIndex = CInt(EfficiencyParameterUnitType(PowerType))
                                    UnitStr = ParameterData.PreferredUnits(UnitIndex)
                                    .Cell(CellPropertySettings.flexcpText, 2, eventArgs.Col) = ParameterData.PreferredUnits(UnitIndex)
                                    LST_CurveFitComponents.AFTList(GetCurveFitIndexForType(colDataTypeEnum.colDataTypeEffPower)).Name = EfficiencyParameterText(PowerType, 0)
                                    ' The graph tab index is 3 plus the graph index for the
                                    ' efficiency/power type. For example, a graph index of 1
                                    ' renames tab page 4.
                                    TAB_Data.TabPages(3 + GetGraphIndexForType(colDataTypeEnum.colDataTypeEffPower)).Text = "  " & EfficiencyParameterText(PowerType, 0) & " Graph  "
                                    I = GetGridColForDataType(colDataTypeEnum.colDataTypeEffPower)
                                    ColUnits(I) = UnitStr
                                    LST_CurveFitComponents.AFTList(GetCurveFitIndexForType(colDataTypeEnum.colDataTypeEffPower)).Name = EfficiencyParameterText(PowerType, 0)
                                    LST_CurveFitComponents.Refresh()
                                    ' Only PowerType 0 and 1 set the chart caption and title. Any
                                    ' other value leaves the previous captions in
                                    ' DataChartDefinition(2) unchanged.
                                    With DataChartDefinition(2)
                                        Select Case PowerType
                                            Case 0
                                                .TabCaption = "Efficiency Graph"
                                                .Title = "Efficiency"
                                            Case 1
                                                .TabCaption = "Power Graph"
                                                .Title = "Power"
                                        End Select
                                    End With
                            End Select
                            ' The reference-density frame is refreshed after every row-1 change in
                            ' pump mode, whichever column was edited, including NPSH and unmatched
                            ' columns.
                            Call SetRefDensityFrame()

                        Case formusageEnum.formusageNonPumpJct
                            Select Case ColDataType(eventArgs.Col)
                                Case colDataTypeEnum.colDataTypeVolMassFlow
                                    FlowType = GetFlowTypeFromComboText(CStr(.Cell(CellPropertySettings.flexcpText, eventArgs.Row, eventArgs.Col)))
                                    UnitIndex = CInt(FlowParameterUnitType(FlowType))
                                    If FlowType <> 3 Then
                                        UnitStr = ParameterData.PreferredUnits(UnitIndex)
                                        .Cell(CellPropertySettings.flexcpText, 2, eventArgs.Col) = UnitStr
                                    Else
                                        UnitStr = ""
                                        .Cell(CellPropertySettings.flexcpText, 2, eventArgs.Col) = UnitStr
                                    End If
                                    LBL_RunOutUnits.Text = UnitStr
                                    I = GetGridColForDataType(colDataTypeEnum.colDataTypeVolMassFlow)
                                    ColUnits(I) = UnitStr

                                Case colDataTypeEnum.colDataTypeHeadPressure
                                    PressureType = GetPressureTypeFromComboText(CStr(.Cell(CellPropertySettings.flexcpText, eventArgs.Row, eventArgs.Col)))
                                    UnitIndex = CInt(PressureParameterUnitType(PressureType))
                                    UnitStr = ParameterData.PreferredUnits(UnitIndex)
                                    .Cell(CellPropertySettings.flexcpText, 2, eventArgs.Col) = UnitStr
                                    I = GetGridColForDataType(colDataTypeEnum.colDataTypeHeadPressure)
                                    ColUnits(I) = UnitStr
                                    LST_CurveFitComponents.AFTList(GetCurveFitIndexForType(colDataTypeEnum.colDataTypeHeadPressure)).Name = PressureParameterText(PressureType, 0, 0, False)
                                    LST_CurveFitComponents.Refresh()
                            End Select
                            Call SetRefDensityFrame()

                        ' In property-table and special-valve modes, a type change in row 1
                        ' triggers nothing beyond the graph and equation refresh after this
                        ' Select.
                        Case formusageEnum.formusageFluidProperties, formusageEnum.formusagePipeProperties, formusageEnum.formusageInsulationProperties, formusageEnum.formusageSolidProperties

                        Case formusageEnum.formusageSpecialValve

                        ' Heat-rate mode has no FlowType 3 special case, so the flow units always
                        ' come from PreferredUnits.
                        Case formusageEnum.formusageHexHeatRate
                            Select Case ColDataType(eventArgs.Col)
                                Case colDataTypeEnum.colDataTypeVolMassFlow
                                    FlowType = GetFlowTypeFromComboText(CStr(.Cell(CellPropertySettings.flexcpText, eventArgs.Row, eventArgs.Col)))
                                    UnitIndex = CInt(FlowParameterUnitType(FlowType))
                                    UnitStr = ParameterData.PreferredUnits(UnitIndex)
                                    .Cell(CellPropertySettings.flexcpText, 2, eventArgs.Col) = UnitStr
                                    I = GetGridColForDataType(colDataTypeEnum.colDataTypeVolMassFlow)
                                    ColUnits(I) = UnitStr

                                Case colDataTypeEnum.colDataTypeHeatRate
                                    ' The heat-rate column uses a fixed index into PreferredUnits
                                    ' rather than one derived from a type selection. The Cv and Kv
                                    ' columns below do the same with their own fixed indexes.
                                    UnitIndex = 25
                                    UnitStr = ParameterData.PreferredUnits(UnitIndex)
                                    .Cell(CellPropertySettings.flexcpText, 2, eventArgs.Col) = UnitStr
                                    I = GetGridColForDataType(colDataTypeEnum.colDataTypeHeatRate)
                                    ColUnits(I) = UnitStr
                            End Select

                        Case formusageEnum.formusageReliefValve
                            Select Case ColDataType(eventArgs.Col)
                                Case colDataTypeEnum.colDataTypeHeadPressure
                                    PressureType = GetPressureTypeFromComboText(CStr(.Cell(CellPropertySettings.flexcpText, eventArgs.Row, eventArgs.Col)))
                                    UnitIndex = CInt(PressureParameterUnitType(PressureType))
                                    UnitStr = ParameterData.PreferredUnits(UnitIndex)
                                    .Cell(CellPropertySettings.flexcpText, 2, eventArgs.Col) = UnitStr
                                    I = GetGridColForDataType(colDataTypeEnum.colDataTypeHeadPressure)
                                    ColUnits(I) = UnitStr

                                Case colDataTypeEnum.colDataTypeCvVariable
                                    UnitIndex = 31
                                    UnitStr = ParameterData.PreferredUnits(UnitIndex)
                                    .Cell(CellPropertySettings.flexcpText, 2, eventArgs.Col) = UnitStr
                                    I = GetGridColForDataType(colDataTypeEnum.colDataTypeCvVariable)
                                    ColUnits(I) = UnitStr

                                Case colDataTypeEnum.colDataTypeKvVariable
                                    UnitIndex = 40
                                    UnitStr = ParameterData.PreferredUnits(UnitIndex)
                                    .Cell(CellPropertySettings.flexcpText, 2, eventArgs.Col) = UnitStr
                                    I = GetGridColForDataType(colDataTypeEnum.colDataTypeKvVariable)
                                    ColUnits(I) = UnitStr
                            End Select
                    End Select
                    ' Every row-1 change, in any usage mode, ends with a full graph redraw
                    ' (argument -1) and an equation rebuild.
                    Call UpdateGraph(-1)
                    Call UpdateEqn()

                Case 2
                    ' The units text is read back from the cell that was already overwritten with
                    ' the edit text above.
                    UnitStr = CStr(.Cell(CellPropertySettings.flexcpText, 2, eventArgs.Col))
                    ' ColUnits for the edited column only changes when UnitsExist accepts the
                    ' string; otherwise the previous entry stays. The copies made further below
                    ' use UnitStr whether or not this check passed.
                    If UnitsExist(UnitStr) Then
                        ColUnits(eventArgs.Col) = UnitStr
                    End If
                    ' The warning only appears for the flow column, and only when a runout flow
                    ' rate has already been entered.
                    If TXT_RunoutFlowRate.Text <> "" And ColDataType(eventArgs.Col) = colDataTypeEnum.colDataTypeVolMassFlow Then
                        ShowMessage("Warning: The flow rate units changed. The End of Curve Flow Rate value (on Configuration Data tab) may need to be adjusted.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                    End If

                    Select Case mvarFormUsageType
                        Case formusageEnum.formusagePump
                            ' In pump mode, head/pressure units are copied to the NPSH column in
                            ' both the ColUnits cache and the grid, so the two columns always
                            ' share units.
                            If ColDataType(eventArgs.Col) = colDataTypeEnum.colDataTypeHeadPressure Then
                                I = GetGridColForDataType(colDataTypeEnum.colDataTypeNPSH)
                                ColUnits(I) = UnitStr
                                .Cell(CellPropertySettings.flexcpText, 2, I) = UnitStr
                            ElseIf ColDataType(eventArgs.Col) = colDataTypeEnum.colDataTypeVolMassFlow Then
                                LBL_RunOutUnits.Text = UnitStr
                                If EnableMisaVoFeatures Then
                                    LBL_AORFlowUnits.Text = "Flow Units: " & UnitStr
                                Else
                                    LBL_AORFlowUnitsLower.Text = UnitStr
                                    LBL_AORFlowUnitsUpper.Text = UnitStr
                                End If
                                If OPT_BEP_UserSpecified.Checked Then
                                    LBL_BEPUnits.Text = UnitStr
                                End If
                            End If

                        Case formusageEnum.formusageInsulationProperties
                            ' A ColPropertyObjIndex of 0 or more means the column maps to a
                            ' property slot on the insulation object, so the units are stored
                            ' there. Otherwise only a temperature column updates the object's
                            ' temperature units.
                            If ColPropertyObjIndex(eventArgs.Col) >= 0 Then
                                mvarInsulationObj.PropertyUnits(ColPropertyObjIndex(eventArgs.Col)) = CStr(.Cell(CellPropertySettings.flexcpText, 2, eventArgs.Col))
                            ElseIf ColDataType(eventArgs.Col) = colDataTypeEnum.colDataTypeTemperature Then
                                mvarInsulationObj.TemperatureUnits = CStr(.Cell(CellPropertySettings.flexcpText, 2, eventArgs.Col))
                            End If

                        Case formusageEnum.formusagePipeProperties
                            If ColPropertyObjIndex(eventArgs.Col) >= 0 Then
                                mvarMaterialObj.PropertyUnits(ColPropertyObjIndex(eventArgs.Col)) = CStr(.Cell(CellPropertySettings.flexcpText, 2, eventArgs.Col))
                            ElseIf ColDataType(eventArgs.Col) = colDataTypeEnum.colDataTypeTemperature Then
                                mvarMaterialObj.TemperatureUnits = CStr(.Cell(CellPropertySettings.flexcpText, 2, eventArgs.Col))
                            End If

                        Case formusageEnum.formusageFluidProperties
                            If ColPropertyObjIndex(eventArgs.Col) >= 0 Then
                                ' The fluid object gets the new units for the property slot that
                                ' this column maps to, exactly as in the insulation and pipe
                                ' branches above.
                                mvarFluidObj.PropertyUnits(ColPropertyObjIndex(eventArgs.Col)) = CStr(.Cell(CellPropertySettings.flexcpText, 2, eventArgs.Col))
                                Select Case ColDataType(eventArgs.Col)
                                    Case colDataTypeEnum.colDataTypeEnthalpyTable
                                        ' An enthalpy table takes ten columns starting at
                                        ' FirstEnthalpyCol, and a unit change in one column is
                                        ' copied to the other nine. For example, with
                                        ' FirstEnthalpyCol = 5 and an edit in column 7, columns 5,
                                        ' 6 and 8 through 14 get the new units.
                                        For I = FirstEnthalpyCol To FirstEnthalpyCol + 9
                                            If I <> eventArgs.Col Then
                                                ColUnits(I) = UnitStr
                                                .Cell(CellPropertySettings.flexcpText, 2, I) = UnitStr
                                            End If
                                        Next I
                                    Case colDataTypeEnum.colDataTypeDensityTable
                                        ' Density tables use the same ten-column rule, starting at
                                        ' FirstDensityCol.
                                        For I = FirstDensityCol To FirstDensityCol + 9
                                            If I <> eventArgs.Col Then
                                                ColUnits(I) = UnitStr
                                                .Cell(CellPropertySettings.flexcpText, 2, I) = UnitStr
                                            End If
                                        Next I
                                End Select
                            ElseIf ColDataType(eventArgs.Col) = colDataTypeEnum.colDataTypeTemperature Then
                                mvarFluidObj.TemperatureUnits = CStr(.Cell(CellPropertySettings.flexcpText, 2, eventArgs.Col))
                            End If

                        Case formusageEnum.formusageSolidProperties

                        Case formusageEnum.formusageNSLBinghamPlastic
                            ' For Bingham plastic, the units are also stored in ColUnits two
                            ' columns to the right of the edited one. The grid text of that column
                            ' is not changed.
                            ColUnits(eventArgs.Col + 2) = UnitStr
                    End Select
                    Call UpdateGraph(-1)
                    Call UpdateEqn()
            End Select
        End With

        ' The constant grid headers are rebuilt after every changed combo, whichever row or usage
        ' mode was involved.
        Call SetConstantGridHeaders()
        ' Any committed combo change marks the configuration data as being edited.
        PumpConfigDataStatus = ConfigStatus.statusEditing
    End Sub

#Region "Basic Pump Configuration and Fluid Constants Grid Handlers"
    Private Sub GRD_FluidConstants_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_FluidConstants.BeforeEdit
        ' ComboList is cleared first. Column 1 then gets a plain text editor and does not reuse a
        ' list left over from the last unit cell.
        GRD_FluidConstants.ComboList = ""

        ' Editable cells are every row of column 1, plus rows 3 and 4 of column 2. Any other cell
        ' is cancelled here, before a list is chosen.
        If eventArgs.Col = 1 Or (eventArgs.Col = 2 And eventArgs.Row = 4) Or (eventArgs.Col = 2 And eventArgs.Row = 3) Then
        Else
            eventArgs.Cancel = True
            Exit Sub
        End If

        With GRD_FluidConstants
            Select Case eventArgs.Col
                Case 2
                    Select Case eventArgs.Row
                        Case 3
                            ' Rows 3 and 4 of column 2 get unit drop-downs built from unit
                            ' categories 6 and 7.
                            .ComboList = GetGridComboUnitString(6)
                        Case 4
                            .ComboList = GetGridComboUnitString(7)
                        Case 1, 2, 5
                            eventArgs.Cancel = True
                    End Select
            End Select
        End With
    End Sub

    ''' <summary>
    ''' This commits the chosen combo text into the cell the same way as the main data grid handler
    ''' does, with no further processing.
    ''' </summary>
    Private Sub GRD_FluidConstants_ComboCloseUp(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_FluidConstants.ComboCloseUp
        Dim Resp As String

        With GRD_FluidConstants

            If .EditText = .TextMatrix(eventArgs.Row, eventArgs.Col) Then Exit Sub

            'Accept new text value in combo
            Resp = .EditText
            .TextMatrix(eventArgs.Row, eventArgs.Col) = .EditText
        End With
    End Sub
    Private Sub GRD_FluidConstants_StartEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_FluidConstants.StartEdit


    End Sub
#End Region

#Region "Basic Sauter Mean Configuration Grid Handlers"
    ''' <summary>
    ''' After each committed percentage edit, the D50 and D85 values are recalculated from the whole
    ''' mesh grid.
    ''' </summary>
    Private Sub GRD_MeshData_AfterEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_MeshData.AfterEdit
        Call UpdateD50D85FromGrid()

    End Sub

    ''' <summary>
    ''' Only column 2, the percentage left on each mesh, can be edited. All other columns are
    ''' read-only.
    ''' </summary>
    Private Sub GRD_MeshData_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_MeshData.BeforeEdit
        If eventArgs.Col <> 2 Then
            eventArgs.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' An empty edit is accepted with no checks. A non-empty edit must parse as a Single and pass
    ''' the magnitude check, or the edit is cancelled and the old value stays.
    ''' </summary>
    Private Sub GRD_MeshData_ValidateEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_MeshData.ValidateEdit
        Dim NewValue As Single
        Dim ErrorFound As Boolean
        Dim Msg As String

        With GRD_MeshData
            If Not String.IsNullOrEmpty(.EditText) Then
                ' Single.TryParse uses the current culture, so the decimal separator must match
                ' the user's regional settings.
                If Not Single.TryParse(.EditText, NewValue) Then
                    Msg = "Only real numbers are allowed. Please enter a new value."
                    ShowMessage(Msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                    eventArgs.Cancel = True
                    Exit Sub
                End If

                ErrorFound = False
                ' CheckParameterMagnitude works on a text box, not a string. The edit text is
                ' therefore copied into TXT_CheckPct before the check runs.
                TXT_CheckPct.Text = .EditText
                Select Case eventArgs.Col
                    Case 2
                        ' The value is checked against 0 and 100, with the le comparison type on
                        ' both bounds. ErrorFound comes back set when the check fails.
                        Call CheckParameterMagnitude(TXT_CheckPct, "Percentage Left on Mesh", 0.0F, magnitudeValueTypeEnum.le, 100.0F, magnitudeValueTypeEnum.le, ErrorFound, False)
                End Select

                If ErrorFound Then
                    eventArgs.Cancel = True
                    Exit Sub
                End If
            End If

            ' Reaching this line means the text was empty or passed every check, so the edit is
            ' allowed.
            eventArgs.Cancel = False
        End With
    End Sub

    ''' <summary>
    ''' Editing the pressure-density table can affect the constant headers, so they are rebuilt
    ''' after each edit.
    ''' </summary>
    Private Sub GRD_PressDensity_AfterEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_PressDensity.AfterEdit
        Call SetConstantGridHeaders()

    End Sub

    ''' <summary>
    ''' The pressure-enthalpy table gets the same header rebuild after each edit.
    ''' </summary>
    Private Sub GRD_PressEnthalpy_AfterEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_PressEnthalpy.AfterEdit
        Call SetConstantGridHeaders()

    End Sub
#End Region

End Class
