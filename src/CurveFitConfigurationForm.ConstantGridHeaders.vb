' Sets up the grid GRD_Data that holds curve-fit input data, and copies pump settings from the
' form's controls into the current pump configuration. SetConstantGridHeaders writes the row-0
' column titles, the Parameter and Units captions, and the data row numbers. It picks which
' columns to title from mvarFormUsageType and finds each column through GetGridColForDataType.
' SizeGrid sets row heights, column widths and alignment for the same usage types, then fits the
' grid width to its columns. Both the header code and TransferOtherPumpData read unit text from
' grid row 2, so that row must be filled before they run. A SizeGrid call that resets columns
' discards columns 2 and up, so headers written before it are lost.
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic

Partial Friend Class CurveFitConfigurationForm
    Inherits System.Windows.Forms.Form

#Region "Variables"
#End Region

    ''' <summary>
    ''' Writes fixed header text for the current usage type: row 0 gets each column's title and
    ''' column 0 gets the row captions. Columns are looked up by data type through
    ''' GetGridColForDataType rather than by fixed index.
    ''' </summary>
    Private Sub SetConstantGridHeaders()

        ' When EXE_Mode is True, each failing statement below is skipped and the method carries
        ' on, so a missing column or object leaves the headers partly written instead of raising
        ' an error; otherwise an error ends the method.
        If EXE_Mode Then On Error Resume Next

        Dim Row As Integer
        Dim ContentColNum As Integer
        Dim ColVal As colDataTypeEnum
        Dim FixedLabel As String
        With GRD_Data

            .set_FixedAlignment(0, CType(AlignmentSettings.flexAlignCenterBottom, C1.Win.C1FlexGrid.Classic.AlignmentSettings))
            .set_ColAlignment(0, CType(AlignmentSettings.flexAlignCenterBottom, C1.Win.C1FlexGrid.Classic.AlignmentSettings))

            ' Rows 1 and 2 of column 0 caption the rows that hold each column's parameter name and
            ' its units; row 2 is the row later read back for unit text.
            .set_TextMatrix(1, 0, "Parameter")
            .set_TextMatrix(2, 0, "Units")

            ' Data rows are numbered from the row after FirstDataRowOffset, each showing Row minus
            ' 2: row 3 shows 1 and row 10 shows 8 whatever the offset, so the offset only decides
            ' where numbering starts.
            For Row = FirstDataRowOffset + 1 To .Rows - 1
                .set_TextMatrix(Row, 0, (Row - 2))
            Next
            .set_FixedAlignment(1, CType(AlignmentSettings.flexAlignCenterBottom, C1.Win.C1FlexGrid.Classic.AlignmentSettings))
            .set_ColAlignment(1, CType(AlignmentSettings.flexAlignRightBottom, C1.Win.C1FlexGrid.Classic.AlignmentSettings))

            ' Each usage type titles only its own columns. Types not listed, and SpecialValve and
            ' SolidProperties whose cases are empty, leave row 0 as it was, because Visual Basic
            ' cases do not fall through.
            Select Case mvarFormUsageType

                Case formusageEnum.formusagePump

                    ' Pump mode writes the flow, head/pressure and efficiency/power titles without
                    ' checking the returned column number, so it relies on all three columns
                    ' existing; the flow title's second line is the flow parameter text for
                    ' FlowType.
                    ColVal = colDataTypeEnum.colDataTypeVolMassFlow
                    ContentColNum = GetGridColForDataType(ColVal)
                    .set_TextMatrix(0, ContentColNum, "Flow" + vbNewLine + JUNCTION.FlowParameterText(FlowType, 1))
                    ColVal = colDataTypeEnum.colDataTypeHeadPressure
                    ContentColNum = GetGridColForDataType(ColVal)
                    .set_FixedAlignment(ContentColNum, CType(AlignmentSettings.flexAlignCenterBottom, C1.Win.C1FlexGrid.Classic.AlignmentSettings))
                    .set_ColAlignment(ContentColNum, CType(AlignmentSettings.flexAlignRightBottom, C1.Win.C1FlexGrid.Classic.AlignmentSettings))
                    .set_TextMatrix(0, ContentColNum, "Head/Pressure" + vbNewLine + JUNCTION.PressureParameterText(PressureType, 0, 1, False))
                    ColVal = colDataTypeEnum.colDataTypeEffPower
                    ContentColNum = GetGridColForDataType(ColVal)
                    .set_FixedAlignment(ContentColNum, CType(AlignmentSettings.flexAlignCenterBottom, C1.Win.C1FlexGrid.Classic.AlignmentSettings))
                    .set_ColAlignment(ContentColNum, CType(AlignmentSettings.flexAlignRightBottom, C1.Win.C1FlexGrid.Classic.AlignmentSettings))
                    ' The newline plus a space gives this title a second line, like the other two
                    ' pump headers.
                    .set_TextMatrix(0, ContentColNum, "Efficiency/Power" + vbNewLine + " ")

                Case formusageEnum.formusageNonPumpJct, formusageEnum.formusageReliefValve

                    ColVal = colDataTypeEnum.colDataTypeVolMassFlow
                    ContentColNum = GetGridColForDataType(ColVal)
                    ' A column number of 0 or less means the data type has no data column, since
                    ' column 0 holds row captions; each title in this case is written only when
                    ' its column was found.
                    If ContentColNum > 0 Then .set_TextMatrix(0, ContentColNum, "Flow" + vbNewLine + JUNCTION.FlowParameterText(FlowType, 1) + vbNewLine)

                    ColVal = colDataTypeEnum.colDataTypeHeadPressure
                    ContentColNum = GetGridColForDataType(ColVal)
                    If ContentColNum > 0 Then
                        .set_FixedAlignment(ContentColNum, CType(AlignmentSettings.flexAlignCenterBottom, C1.Win.C1FlexGrid.Classic.AlignmentSettings))
                        .set_ColAlignment(ContentColNum, CType(AlignmentSettings.flexAlignRightBottom, C1.Win.C1FlexGrid.Classic.AlignmentSettings))
                        .set_TextMatrix(0, ContentColNum, "Pressure" + vbNewLine + JUNCTION.PressureParameterText(PressureType, 0, 1, False) + vbNewLine & "(" + GRD_Data.get_Cell(CellPropertySettings.flexcpText, 2, ContentColNum) + ")")
                        .set_TextMatrix(0, ContentColNum, "Pressure" + vbNewLine + JUNCTION.PressureParameterText(PressureType, 0, 1, False))
                    End If

                    ' The K, Cv and Kv loss-factor columns are each titled only if present, so
                    ' whichever of them the grid holds gets its label and the rest are skipped.
                    ColVal = colDataTypeEnum.colDataTypeKVariable
                    ContentColNum = GetGridColForDataType(ColVal)
                    If ContentColNum > 0 Then
                        .set_FixedAlignment(ContentColNum, CType(AlignmentSettings.flexAlignCenterBottom, C1.Win.C1FlexGrid.Classic.AlignmentSettings))
                        .set_ColAlignment(ContentColNum, CType(AlignmentSettings.flexAlignRightBottom, C1.Win.C1FlexGrid.Classic.AlignmentSettings))
                        .set_TextMatrix(0, ContentColNum, "Loss Factor" & vbNewLine & "K")
                    End If

                    ColVal = colDataTypeEnum.colDataTypeCvVariable
                    ContentColNum = GetGridColForDataType(ColVal)
                    If ContentColNum > 0 Then
                        .set_FixedAlignment(ContentColNum, CType(AlignmentSettings.flexAlignCenterBottom, C1.Win.C1FlexGrid.Classic.AlignmentSettings))
                        .set_ColAlignment(ContentColNum, CType(AlignmentSettings.flexAlignRightBottom, C1.Win.C1FlexGrid.Classic.AlignmentSettings))
                        .set_TextMatrix(0, ContentColNum, "Loss Factor" & vbNewLine & "Cv")
                    End If

                    ColVal = colDataTypeEnum.colDataTypeKvVariable
                    ContentColNum = GetGridColForDataType(ColVal)
                    If ContentColNum > 0 Then
                        .set_FixedAlignment(ContentColNum, CType(AlignmentSettings.flexAlignCenterBottom, C1.Win.C1FlexGrid.Classic.AlignmentSettings))
                        .set_ColAlignment(ContentColNum, CType(AlignmentSettings.flexAlignRightBottom, C1.Win.C1FlexGrid.Classic.AlignmentSettings))
                        .set_TextMatrix(0, ContentColNum, "Loss Factor" & vbNewLine & "Kv")
                    End If

                Case formusageEnum.formusageFluidProperties

                    ' Here the loop variable walks data columns 1 to NumDataCols, not rows. A
                    ' column is treated as a property column when ColPropertyObjIndex is 0 or
                    ' more; otherwise it is titled only if its dependant type is the independent
                    ' X.
                    For Row = 1 To NumDataCols
                        'Determine type of column and then set the column header properly. the GetColumnHeader function returns the String appropriate for the
                        'argument passed.  If the column is a constant property the the column Header will need to be invoked twice (second pass without
                        'the MinObjRequirements Argument.
                        If ColPropertyObjIndex(Row) >= 0 Then

                            ' A property column gets an aligned header only when the fluid object
                            ' reports that property as polynomial; other property columns keep
                            ' their existing row-0 text.
                            If mvarFluidObj(ColPropertyObjIndex(Row)) And mvarFluidObj.PhysicalPropertyIsPolynomial(ColPropertyObjIndex(Row)) Then

                                .set_FixedAlignment(Row, CType(AlignmentSettings.flexAlignCenterBottom, C1.Win.C1FlexGrid.Classic.AlignmentSettings))
                                .set_ColAlignment(Row, CType(AlignmentSettings.flexAlignRightBottom, C1.Win.C1FlexGrid.Classic.AlignmentSettings))

                                ' GetColDataTypeStringForCol with True supplies the one-line label
                                ' that forms the whole header here, unlike the two-line headers in
                                ' the heat-rate and shear cases.
                                FixedLabel = GetColDataTypeStringForCol(Row, True)

                                .set_TextMatrix(0, Row, FixedLabel)
                            End If

                        ElseIf ColDependantType(Row) = colDependantTypeEnum.colIndependantX Then

                            FixedLabel = GetColDataTypeStringForCol(Row, True)

                            .set_TextMatrix(0, Row, FixedLabel)
                            ' The max, min and reference temperature unit labels copy row 2 of the
                            ' independent column, so they show the same units as that column.
                            LBL_MaxTempUnits.Text = CStr(GRD_Data.get_Cell(CellPropertySettings.flexcpText, 2, Row))
                            LBL_MinTempUnits.Text = CStr(GRD_Data.get_Cell(CellPropertySettings.flexcpText, 2, Row))
                            LBL_RefTempUnits.Text = CStr(GRD_Data.get_Cell(CellPropertySettings.flexcpText, 2, Row))
                        End If
                        ' Only fluid-property mode auto-sizes each column after titling it; pipe
                        ' and insulation columns keep the widths set in SizeGrid.
                        GRD_Data.AutoSizeCol(Row, 25)
                    Next

                Case formusageEnum.formusagePipeProperties
                    For Row = 1 To NumDataCols
                        'Determine type of column and then set the column header properly. the GetColumnHeader function returns the String appropriate for the
                        'argument passed.  If the column is a constant property the the column Header will need to be invoked twice (second pass without
                        'the MinObjRequirements Argument.
                        If ColPropertyObjIndex(Row) >= 0 Then

                            ' Same rule as the fluid case, but polynomial status comes from the
                            ' material object.
                            If mvarMaterialObj.PhysicalPropertyIsPolynomial(ColPropertyObjIndex(Row)) Then

                                .set_FixedAlignment(Row, CType(AlignmentSettings.flexAlignCenterBottom, C1.Win.C1FlexGrid.Classic.AlignmentSettings))
                                .set_ColAlignment(Row, CType(AlignmentSettings.flexAlignRightBottom, C1.Win.C1FlexGrid.Classic.AlignmentSettings))

                                FixedLabel = GetColDataTypeStringForCol(Row, True)

                                .set_TextMatrix(0, Row, FixedLabel)
                            End If

                        ElseIf ColDependantType(Row) = colDependantTypeEnum.colIndependantX Then

                            FixedLabel = GetColDataTypeStringForCol(Row, True)

                            .set_TextMatrix(0, Row, FixedLabel)
                            ' Pipe mode copies the units only to the max and min temperature
                            ' labels; the reference label is left alone.
                            LBL_MaxTempUnits.Text = CStr(GRD_Data.get_Cell(CellPropertySettings.flexcpText, 2, Row))
                            LBL_MinTempUnits.Text = CStr(GRD_Data.get_Cell(CellPropertySettings.flexcpText, 2, Row))

                        End If
                    Next

                Case formusageEnum.formusageInsulationProperties

                    For Row = 1 To NumDataCols
                        'Determine type of column and then set the column header properly. the GetColumnHeader function returns the String appropriate for the
                        'argument passed.  If the column is a constant property the the column Header will need to be invoked twice (second pass without
                        'the MinObjRequirements Argument.
                        If ColPropertyObjIndex(Row) >= 0 Then

                            ' Insulation follows the pipe pattern, with the insulation object
                            ' deciding which property columns get headers.
                            If mvarInsulationObj.PhysicalPropertyIsPolynomial(ColPropertyObjIndex(Row)) Then

                                .set_FixedAlignment(Row, CType(AlignmentSettings.flexAlignCenterBottom, C1.Win.C1FlexGrid.Classic.AlignmentSettings))
                                .set_ColAlignment(Row, CType(AlignmentSettings.flexAlignRightBottom, C1.Win.C1FlexGrid.Classic.AlignmentSettings))

                                FixedLabel = GetColDataTypeStringForCol(Row, True)

                                .set_TextMatrix(0, Row, FixedLabel)
                            End If

                        ElseIf ColDependantType(Row) = colDependantTypeEnum.colIndependantX Then

                            FixedLabel = GetColDataTypeStringForCol(Row, True)

                            .set_TextMatrix(0, Row, FixedLabel)
                            LBL_MaxTempUnits.Text = CStr(GRD_Data.get_Cell(CellPropertySettings.flexcpText, 2, Row))
                            LBL_MinTempUnits.Text = CStr(GRD_Data.get_Cell(CellPropertySettings.flexcpText, 2, Row))

                        End If
                    Next

                Case formusageEnum.formusageSpecialValve

                Case formusageEnum.formusageHexHeatRate
                    ColVal = colDataTypeEnum.colDataTypeVolMassFlow
                    ContentColNum = GetGridColForDataType(ColVal)
                    If ContentColNum > 0 Then
                        .set_FixedAlignment(ContentColNum, CType(AlignmentSettings.flexAlignCenterBottom, C1.Win.C1FlexGrid.Classic.AlignmentSettings))
                        .set_ColAlignment(ContentColNum, CType(AlignmentSettings.flexAlignRightBottom, C1.Win.C1FlexGrid.Classic.AlignmentSettings))
                        .set_TextMatrix(0, ContentColNum, "Flow" + vbNewLine + JUNCTION.FlowParameterText(FlowType, 1) + vbNewLine)
                    End If

                    ColVal = colDataTypeEnum.colDataTypeHeatRate
                    ContentColNum = GetGridColForDataType(ColVal)
                    If ContentColNum > 0 Then
                        .set_FixedAlignment(ContentColNum, CType(AlignmentSettings.flexAlignCenterBottom, C1.Win.C1FlexGrid.Classic.AlignmentSettings))
                        .set_ColAlignment(ContentColNum, CType(AlignmentSettings.flexAlignRightBottom, C1.Win.C1FlexGrid.Classic.AlignmentSettings))
                        ' The heat-rate header has two lines: the label from
                        ' GetColDataTypeStringForCol with False on top and the label with True
                        ' below.
                        .set_TextMatrix(0, ContentColNum, GetColDataTypeStringForCol(ContentColNum, False) & vbNewLine & GetColDataTypeStringForCol(ContentColNum, True))
                    End If

                Case formusageEnum.formusageSolidProperties
                Case formusageEnum.formusageNSLPowerLaw, formusageEnum.formusageNSLBinghamPlastic

                    ColVal = colDataTypeEnum.colDataTypeShearRate
                    ContentColNum = GetGridColForDataType(ColVal)
                    If ContentColNum > 0 Then
                        .set_FixedAlignment(ContentColNum, CType(AlignmentSettings.flexAlignCenterBottom, C1.Win.C1FlexGrid.Classic.AlignmentSettings))
                        .set_ColAlignment(ContentColNum, CType(AlignmentSettings.flexAlignRightBottom, C1.Win.C1FlexGrid.Classic.AlignmentSettings))
                        ' Shear rate and shear stress use the same two-line header as heat rate,
                        ' each written only if its column exists.
                        .set_TextMatrix(0, ContentColNum, GetColDataTypeStringForCol(ContentColNum, False) & vbNewLine & GetColDataTypeStringForCol(ContentColNum, True))
                    End If

                    ColVal = colDataTypeEnum.colDataTypeShearStress
                    ContentColNum = GetGridColForDataType(ColVal)
                    If ContentColNum > 0 Then
                        .set_FixedAlignment(ContentColNum, CType(AlignmentSettings.flexAlignCenterBottom, C1.Win.C1FlexGrid.Classic.AlignmentSettings))
                        .set_ColAlignment(ContentColNum, CType(AlignmentSettings.flexAlignRightBottom, C1.Win.C1FlexGrid.Classic.AlignmentSettings))
                        .set_TextMatrix(0, ContentColNum, GetColDataTypeStringForCol(ContentColNum, False) & vbNewLine & GetColDataTypeStringForCol(ContentColNum, True))
                    End If

                Case formusageEnum.formusageCheckValveDecelData

                    ColVal = colDataTypeEnum.colDataTypeAcceleration
                    ContentColNum = GetGridColForDataType(ColVal)
                    If ContentColNum > 0 Then
                        .set_FixedAlignment(ContentColNum, CType(AlignmentSettings.flexAlignCenterBottom, C1.Win.C1FlexGrid.Classic.AlignmentSettings))
                        .set_ColAlignment(ContentColNum, CType(AlignmentSettings.flexAlignRightBottom, C1.Win.C1FlexGrid.Classic.AlignmentSettings))
                        ' Check valve deceleration headers use only the False form of the label,
                        ' as a single line.
                        .set_TextMatrix(0, ContentColNum, GetColDataTypeStringForCol(ContentColNum, False))
                    End If

                    ColVal = colDataTypeEnum.colDataTypeVelocity
                    ContentColNum = GetGridColForDataType(ColVal)
                    If ContentColNum > 0 Then
                        .set_FixedAlignment(ContentColNum, CType(AlignmentSettings.flexAlignCenterBottom, C1.Win.C1FlexGrid.Classic.AlignmentSettings))
                        .set_ColAlignment(ContentColNum, CType(AlignmentSettings.flexAlignRightBottom, C1.Win.C1FlexGrid.Classic.AlignmentSettings))
                        .set_TextMatrix(0, ContentColNum, GetColDataTypeStringForCol(ContentColNum, False))
                    End If

            End Select
        End With

    End Sub
    ''' <summary>
    ''' Sets row heights, column widths and alignment for the current usage type, then sets the grid
    ''' width to the sum of its column widths, never wider than it was on entry. ResetColumns
    ''' rebuilds the column count from NumDataCols.
    ''' </summary>
    Private Sub SizeGrid(Optional ByRef SuppressVisibleChange As Boolean = False, Optional ByVal ResetColumns As Boolean = True)

        ' With EXE_Mode set, errors are skipped and sizing continues, so a grid hidden at the
        ' start is still shown again at the end even if a width call fails.
        If EXE_Mode Then On Error Resume Next

        Dim Col As Integer
        Dim Row As Integer
        Dim OrigWidth As Single
        Dim RowColOffset As Single = 21
        Dim WorksheetWidth As Single
        With GRD_Data
            ' The grid is hidden while its columns change and shown again at the end. Both steps
            ' test the same flag, so a call that suppresses the change never toggles visibility.
            If Not SuppressVisibleChange Then .Visible = False
            ' The width on entry caps the final width, so this method can narrow the grid but
            ' never widen it beyond what it already was.
            OrigWidth = .Width
            If ResetColumns Then
                ' Dropping to two columns discards columns 2 and up before growing to NumDataCols
                ' + 1, so every data column after the first comes back empty and without a header;
                ' SetConstantGridHeaders has to run again afterwards.
                .Cols = 2
                .Cols = NumDataCols + 1
            End If
            ' With sorting off, clicking a header cannot reorder the data rows away from their
            ' numbered order.
            .Sort = SortSettings.flexSortNone
            .AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
            ' Row 0 gets height 30; every other row, including the Parameter and Units rows, gets
            ' 17.
            .set_RowHeight(0, 30)
            For Row = 1 To .Rows - 1
                .set_RowHeight(Row, 17)
            Next Row
            .set_ColWidth(0, 60)
            ' WorksheetWidth starts with the 60 of column 0 and adds each data column's width as
            ' it is set.
            WorksheetWidth = .get_ColWidth(0)
            .set_FixedAlignment(0, CType(AlignmentSettings.flexAlignCenterBottom, C1.Win.C1FlexGrid.Classic.AlignmentSettings))
            For Col = 1 To .Cols - 1
                Select Case mvarFormUsageType
                    Case formusageEnum.formusagePump
                        ' Pump widths are 100 for efficiency/power, 80 for NPSH and 85 for every
                        ' other column.
                        If Col = GetGridColForDataType(colDataTypeEnum.colDataTypeEffPower) Then
                            .set_ColWidth(Col, 100)
                        ElseIf Col = GetGridColForDataType(colDataTypeEnum.colDataTypeNPSH) Then
                            .set_ColWidth(Col, 80)
                        Else
                            .set_ColWidth(Col, 85)
                        End If
                    Case formusageEnum.formusageReliefValve
                        .set_ColWidth(Col, 85)
                    Case formusageEnum.formusageNonPumpJct, formusageEnum.formusageSpecialValve, formusageEnum.formusageHexHeatRate
                        .set_ColWidth(Col, 95)
                    Case formusageEnum.formusageFluidProperties
                        ' Thermal conductivity and vapor pressure columns get 110; other fluid
                        ' columns get 80.
                        If Col = GetGridColForDataType(colDataTypeEnum.colDataTypeThermalConductivity) Or Col = GetGridColForDataType(colDataTypeEnum.colDataTypeVaporPressure) Then
                            .set_ColWidth(Col, 110)
                        Else
                            .set_ColWidth(Col, 80)
                        End If
                    ' SolidProperties sets no width, so its columns keep whatever width they
                    ' already had, and that width is still added to the total below.
                    Case formusageEnum.formusageSolidProperties
                    Case formusageEnum.formusageNSLPowerLaw, formusageEnum.formusageNSLBinghamPlastic
                        .set_ColWidth(Col, 85)
                    Case formusageEnum.formusageCheckValveDecelData
                        .set_ColWidth(Col, 100)
                    ' Any usage type not listed, including pipe and insulation properties, gets
                    ' 110 per column.
                    Case Else
                        .set_ColWidth(Col, 110)
                End Select
                WorksheetWidth = WorksheetWidth + .get_ColWidth(Col)
                .set_FixedAlignment(Col, CType(AlignmentSettings.flexAlignCenterBottom, C1.Win.C1FlexGrid.Classic.AlignmentSettings))
                .set_ColAlignment(Col, CType(AlignmentSettings.flexAlignRightBottom, C1.Win.C1FlexGrid.Classic.AlignmentSettings))
                ' The Parameter and Units rows are left-aligned cell by cell, overriding the right
                ' alignment just set for the whole column.
                .set_Cell(CellPropertySettings.flexcpAlignment, 1, Col, AlignmentSettings.flexAlignLeftCenter)
                .set_Cell(CellPropertySettings.flexcpAlignment, 2, Col, AlignmentSettings.flexAlignLeftCenter)
            Next Col
            ' Worked example: a pump grid with flow, head/pressure and efficiency/power columns
            ' gives 60 + 85 + 85 + 100 = 330, and adding RowColOffset of 21 makes 351; if the grid
            ' was 300 wide on entry, the next line cuts it back to 300.
            .Width = WorksheetWidth + RowColOffset
            If .Width > OrigWidth Then .Width = OrigWidth
            If Not SuppressVisibleChange Then .Visible = True
        End With

    End Sub

    ''' <summary>
    ''' Copies the runout flow, best efficiency point, POR and AOR inputs into the pump
    ''' configuration chosen by mvarCurrentConfig. Wherever an input is blank, unparsable,
    ''' non-positive or switched off, it stores -1 (0 for BEP) and units "None".
    ''' </summary>
    Private Sub TransferOtherPumpData()

        If EXE_Mode Then On Error Resume Next
        Dim LZ As Single
        ' Nothing is stored when mvarCurrentConfig is 0 or negative, so configuration index 0 is
        ' never written here.
        If mvarCurrentConfig > 0 Then
            With mvarPumpConfig(mvarCurrentConfig)
                ' The flow type is saved even when no runout flow is given.
                .RunoutFlowType = FlowType
                'The Runout Flow Rate text box can be hidden completely depending on the parent and user action
                If Not String.IsNullOrEmpty(TXT_RunoutFlowRate.Text) Then
                    ' Blank text means no runout flow, and a value of 0 or less is also reset to
                    ' -1 with units "None", so -1 is the single marker for an unset runout flow.
                    .RunoutFlow = CommonNumbers.CSingle(TXT_RunoutFlowRate.Text, False, False)
                    If (.RunoutFlow > 0) Then
                        ' Units are copied from row 2 of the flow column, so the stored value is
                        ' tagged with the grid's current flow units.
                        .RunoutFlowUnits = CType(GRD_Data.get_Cell(CellPropertySettings.flexcpText, 2, GetGridColForDataType(colDataTypeEnum.colDataTypeVolMassFlow)), String)
                    Else
                        .RunoutFlow = -1
                        .RunoutFlowUnits = "None"
                    End If
                Else
                    .RunoutFlow = -1
                    .RunoutFlowUnits = "None"
                End If
                ' Choosing calculate, or entering a BEP of 0 or less, stores 0 with units "None";
                ' for BEP the unset marker is 0, not the -1 used for runout, POR and AOR.
                If OPT_BEP_Calculate.Checked Or CommonNumbers.CSingle(TXT_BEP.Text, False, False) <= 0 Then
                    .BEPUser = 0
                    .BEPUserUnits = "None"
                Else
                    .BEPUser = CommonNumbers.CSingle(TXT_BEP.Text, False, False)
                    .BEPUserUnits = CType(GRD_Data.get_Cell(CellPropertySettings.flexcpText, 2, GetGridColForDataType(colDataTypeEnum.colDataTypeVolMassFlow)), String)
                End If
                ' Fans never keep POR data: all three POR fields become -1 whichever option button
                ' is checked.
                If OPT_PORNone.Checked Or PumpCompType = pumpcomptypeEnum.pumpcomptypeFan Then
                    .PORSourceType = -1
                    .PORUpper = -1
                    .PORLower = -1
                Else
                    ' Compressors always store source type 0, the same as user-specified;
                    ' otherwise API 610 stores 610 and any other choice stores the value selected
                    ' in CMB_HIStandard.
                    If OPT_PORUserSpec.Checked Or PumpCompType = pumpcomptypeEnum.pumpcomptypeCompressor Then
                        .PORSourceType = 0
                    ElseIf OPT_PORAPI610.Checked() Then
                        .PORSourceType = 610
                    Else
                        .PORSourceType = CMB_HIStandard.AFTListSelectedValue
                    End If
                    ' Each POR limit must parse as a Single and be greater than 0; text such as
                    ' "abc", "0" or "-5" stores -1.
                    If Single.TryParse(TXT_PORHigh.Text, LZ) Then
                        If LZ > 0 Then
                            .PORUpper = CommonNumbers.CSingle(TXT_PORHigh.Text, False, False)
                        Else
                            .PORUpper = -1
                        End If
                    Else
                        .PORUpper = -1
                    End If

                    If Single.TryParse(TXT_PORLow.Text, LZ) Then
                        If LZ > 0 Then
                            .PORLower = CommonNumbers.CSingle(TXT_PORLow.Text, False, False)
                        Else
                            .PORLower = -1
                        End If
                    Else
                        .PORLower = -1
                    End If
                    ' If both limits end up unset, the source type is reset to -1, so a chosen
                    ' standard with no limits is stored as no POR. Example: high "120" and low
                    ' blank give upper 120 and lower -1, and the source type is kept.
                    If .PORLower <= 0 And .PORUpper <= 0 Then .PORSourceType = -1
                End If

                ' AOR follows the same rule as POR: the None option, or a fan, sets all four flows
                ' to -1 with units "None".
                If OPT_AORNone.Checked Or PumpCompType = pumpcomptypeEnum.pumpcomptypeFan Then
                    .AORLowFlowFullSpeed = -1
                    .AORLowFlowMinSpeed = -1
                    .AORHighFlowFullSpeed = -1
                    .AORHighFlowMinSpeed = -1
                    .AORFlowUnits = "None"
                Else
                    ' Each of the four AOR flows is stored only if it parses and is positive,
                    ' otherwise -1; here the stored value is the parsed number itself.
                    If Single.TryParse(TXT_AORLowFlowFullSpeed.Text, LZ) Then
                        If LZ > 0 Then
                            .AORLowFlowFullSpeed = LZ
                        Else
                            .AORLowFlowFullSpeed = -1
                        End If
                    Else
                        .AORLowFlowFullSpeed = -1
                    End If
                    If Single.TryParse(TXT_AORLowFlowMinSpeed.Text, LZ) Then
                        If LZ > 0 Then
                            .AORLowFlowMinSpeed = LZ
                        Else
                            .AORLowFlowMinSpeed = -1
                        End If
                    Else
                        .AORLowFlowMinSpeed = -1
                    End If
                    If Single.TryParse(TXT_AORHighFlowFullSpeed.Text, LZ) Then
                        If LZ > 0 Then
                            .AORHighFlowFullSpeed = LZ
                        Else
                            .AORHighFlowFullSpeed = -1
                        End If
                    Else
                        .AORHighFlowFullSpeed = -1
                    End If
                    If Single.TryParse(TXT_AORHighFlowMinSpeed.Text, LZ) Then
                        If LZ > 0 Then
                            .AORHighFlowMinSpeed = LZ
                        Else
                            .AORHighFlowMinSpeed = -1
                        End If
                    Else
                        .AORHighFlowMinSpeed = -1
                    End If
                    ' With EnableMisaVoFeatures, the units are the trimmed text after the first
                    ' colon of LBL_AORFlowUnits (up to any second colon), so "Flow: gpm" stores
                    ' "gpm"; the label text must contain a colon.
                    If EnableMisaVoFeatures Then
                        .AORFlowUnits = LBL_AORFlowUnits.Text.Split(":"c)(1).Trim
                    Else
                        .AORFlowUnits = LBL_AORFlowUnitsLower.Text
                    End If
                End If
            End With
        End If
    End Sub


End Class
