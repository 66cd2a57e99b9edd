' Sets up and validates the curve-fit form for entering insulation physical properties.
' ShowInsulationPropertyData builds a three-column grid layout: a fixed count column 0,
' temperature as the X column 1 and thermal conductivity as the Y column 2. It records per-column
' metadata arrays and a single chart definition, then fills headers, units, curve-fit constants
' and raw data points from the source insulation object. The helpers that color optional columns,
' hide columns and map data types or property indexes back to grid columns all read those metadata
' arrays, so they only work after the arrays are sized and filled. The validators check the name,
' temperature and density text boxes in a fixed order and report only the first failure.
Partial Friend Class CurveFitConfigurationForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Colors every optional column and places the legend label at the right edge of the first
    ''' optional column. RunningColX already includes the current column's width when the match is
    ''' tested. For example, with column 1 at width 80 and an optional column 2 at width 100,
    ''' FirstOptionalColX becomes 180. Column 0's width is never added.
    ''' </summary>
    Private Sub ColorDataGridOptionalColumns()
        Dim iCol As Integer
        Dim FirstOptionalColX As Single
        Dim RunningColX As Single

        Dim FoundOptionalCol As Boolean
        With GRD_Data
            FirstOptionalColX = 0.0#
            RunningColX = 0.0#
            FoundOptionalCol = False
            For iCol = 1 To NumDataCols
                RunningColX += .ColWidth(iCol)
                If ColEditType(iCol) = colEditTypeEnum.colEditOptional Then
                    FoundOptionalCol = True
                    ' Zero serves as the "not found yet" marker, so only the first optional column
                    ' sets the label position.
                    If FirstOptionalColX = 0.0# Then
                        FirstOptionalColX = RunningColX
                    End If
                    ' The color starts at row 3, the first data row after the caption row 1 and
                    ' units row 2, so the header cells keep their own color.
                    .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpBackColor, 3, iCol, .Rows - 1, iCol) = OptionalColor
                End If
            Next iCol
        End With
        ' With no optional columns the label is hidden, and its Left falls back to the grid's own
        ' left edge.
        LBL_OptionalColor.Visible = FoundOptionalCol
        LBL_OptionalColor.BackColor = OptionalColor
        LBL_OptionalColor.Left = GRD_Data.Left + FirstOptionalColX
    End Sub
    ''' <summary>
    ''' Hides columns marked colEditHidden but never unhides any, so columns hidden earlier stay
    ''' hidden.
    ''' </summary>
    Private Sub HideHiddenColumns()
        Dim iCol As Integer

        With GRD_Data
            For iCol = 1 To NumDataCols
                If ColEditType(iCol) = colEditTypeEnum.colEditHidden Then
                    .ColHidden(iCol) = True
                End If
            Next iCol
        End With
    End Sub
    Private Sub LoadEditPipeData()
        With Me
            .TXT_Name.Text = mvarMaterialObj.Name
            CommonControls.EnableTextBox(.TXT_Name, False, False, False)
            .TXT_MaxTemp.Text = mvarMaterialObj.MaxTemp
            .TXT_MinTemp.Text = mvarMaterialObj.MinTemp
            ' Density is shown only when the first property value is positive and its units are
            ' known. The text is written only if the units combo could be switched to those units,
            ' so a failed switch leaves the old text in place.
            If mvarMaterialObj.PropertyVal(0, 0) > 0.0# And UnitsExist(mvarMaterialObj.PropertyUnits(0)) Then
                If CommonControls.Change_ComboBox_ListIndex(.CMB_MaterialDensityUnits, mvarMaterialObj.PropertyUnits(0), False, False, False) Then
                    .TXT_MaterialDensity.Text = mvarMaterialObj.PropertyVal(0, 0)
                End If
            End If
        End With
    End Sub
    Friend Sub ShowInsulationPropertyData(ByRef SourceForm As Form, Optional ByRef SourceInsulationObj As CInsulation = Nothing, Optional ByRef LocalEditMode As Boolean = False)
        ' When EXE_Mode is set, any runtime error in the rest of this setup is skipped and
        ' execution resumes at the next statement.
        If EXE_Mode Then On Error Resume Next

        Dim iCol As Integer
        Dim j As Integer
        Cursor.Current = Cursors.WaitCursor
        Me.HelpContextID = 526
        LoadFormControls()
        ClearGraphs()
        ' LoadFlag stays True through the whole load and is cleared only after the constants,
        ' graph and curve-fit components have been populated.
        LoadFlag = True
        mvarInsulationObj = Nothing
        mvarInsulationObj = New CInsulation
        PumpConfigDataStatus = ConfigStatus.statusNONE
        OPT_ConfigurationMethod_Simple.Checked = True
        mvarFormUsageType = formusageEnum.formusageInsulationProperties
        mvarConfigType = pumpconfigtype.configOther
        mvarCurrentConfig = 0
        ' Each ReDim gives indexes 0 to NumDataCols, which is three slots, and discards earlier
        ' contents; slot 0 belongs to the count column.
        NumDataCols = 2
        ReDim ColDataType(NumDataCols)
        ReDim ColEditType(NumDataCols)
        ReDim ColUnitFamily(NumDataCols)
        ReDim ColUnits(NumDataCols)
        ReDim ColCurveFitConstants(NumDataCols)
        ReDim ColDependantType(NumDataCols)
        ReDim ColYRawDataIndex(NumDataCols)
        ReDim ColPropertyObjIndex(NumDataCols)
        For iCol = 1 To NumDataCols
            ColCurveFitConstants(iCol).NumConstants = 0
            ColCurveFitConstants(iCol).CurveFitType = curvefittypeEnums.curvefittypePolynomial
            ' ConstVal(4) gives five slots, 0 to 4, matching the zeroing loop further down; column
            ' 0's constants are left uninitialized.
            ReDim ColCurveFitConstants(iCol).ConstVal(4)
        Next iCol
        With Me
            ' Column 0 is the fixed row-count column; -1 marks it as having no raw-data or
            ' property mapping.
            iCol = 0
            ColDataType(iCol) = colDataTypeEnum.colDataTypeCount
            ColEditType(iCol) = colEditTypeEnum.colEditFixed
            ColDependantType(iCol) = colDependantTypeEnum.colNotCurveFit
            ColYRawDataIndex(iCol) = -1
            ColPropertyObjIndex(iCol) = -1
            iCol = 1
            ColDataType(iCol) = colDataTypeEnum.colDataTypeTemperature
            ColEditType(iCol) = colEditTypeEnum.colEditYes
            ColUnitFamily(iCol) = 7
            ColDependantType(iCol) = colDependantTypeEnum.colIndependantX
            ' A raw-data index of 0 keeps the temperature column out of the Y-fill loop below,
            ' which needs an index above 0; it is filled from XValue instead.
            ColYRawDataIndex(iCol) = 0
            ColPropertyObjIndex(iCol) = -1
            iCol = 2
            ColDataType(iCol) = colDataTypeEnum.colDataTypeThermalConductivity
            ColEditType(iCol) = colEditTypeEnum.colEditYes
            ColUnitFamily(iCol) = 15
            ColDependantType(iCol) = colDependantTypeEnum.colDependantY
            ColYRawDataIndex(iCol) = 1
            ' Property index 1 ties this column to the insulation object's conductivity entries.
            ' The validator finds this column again through GetGridColForPropertyIndex(1).
            ColPropertyObjIndex(iCol) = 1
            NumDataCharts = 1
            ReDim DataChartDefinition(NumDataCharts - 1)
            With DataChartDefinition(0)
                .ChartOrder = 0
                .NumYCols = 1
                ' The Y arrays are sized NumYCols, which is 1, and only index 1 is used, so the
                ' chart plots column 1 against column 2.
                ReDim .YCol(.NumYCols)
                ReDim .YOnRight(.NumYCols)
                ReDim .YDataOnly(.NumYCols)
                ReDim .ShowYAxisText(.NumYCols)
                .XCol = 1
                .YCol(1) = 2
                .YOnRight(1) = False
                .YDataOnly(1) = False
                .ShowYAxisText(1) = True
                .TabCaption = Me.GetColDataTypeStringForCol(.YCol(1), False)
                .Title = ""
            End With
            Me.Width = 650
            Me.Height = 550
            Me.MinimumSize = New System.Drawing.Size(New System.Drawing.Point(485, 450))
            ' Two frozen rows hold the caption and the units, and FirstDataRowOffset shifts data
            ' below them, so data point 1 lands in grid row 3.
            GRD_Data.FrozenRows = 2
            FirstDataRowOffset = GRD_Data.FrozenRows
            Me.SizeGrid(True, True)
            ArrangeForm()
            PumpConfigDataStatus = ConfigStatus.statusNONE
            If Not LocalEditMode Then
                Me.Text = "Insulation Physical Properties"
            Else
                Me.Text = "Change Insulation Physical Properties"
            End If
            Call Load_Density_Units(.CMB_MaterialDensityUnits)
            ' OriginalCustomIndex stays 0 for a new insulation. In edit mode it takes the source's
            ' own index, which lets the duplicate-name check accept the unchanged name.
            OriginalCustomIndex = 0
            ' Physical properties are copied only in edit mode and only when the source has known
            ' temperature units; otherwise the fresh empty CInsulation is kept.
            If UnitsExist(SourceInsulationObj.TemperatureUnits) And LocalEditMode Then
                mvarInsulationObj.CopyMeFromPhysicalProperties(SourceInsulationObj)
                mvarInsulationObj.Name = SourceInsulationObj.Name
                LoadEditInsulationData()
                OriginalCustomIndex = GetCustomInsulationIndex(SourceInsulationObj.Name)
            End If
            RawDataObj = Nothing
            RawDataObj = New CRawDataSet
            ' A new raw data set with one Y group replaces any earlier one; it is filled only when
            ' the source actually carries raw data.
            RawDataObj.ResetNumYGroups(1)
            Dim iRow As Integer
            If SourceInsulationObj.RawDataSet Is Nothing = False And SourceInsulationObj.NumRawDataSets > 0 Then
                With SourceInsulationObj.RawDataSet
                    For iRow = 1 To .NumDataPoints
                        GRD_Data.TextMatrix(iRow + FirstDataRowOffset, 1) = .XValue(iRow)
                        For iCol = 1 To GRD_Data.Cols - 1
                            If ColYRawDataIndex(iCol) > 0 Then
                                Dim YValue As Double
                                YValue = .YValue(iRow, ColYRawDataIndex(iCol))
                                ' Y values that are not above the threshold from
                                ' GetSpecialOutputFlags are shown as blank cells rather than
                                ' numbers.
                                If YValue > GetSpecialOutputFlags(0, True) Then
                                    GRD_Data.TextMatrix(iRow + FirstDataRowOffset, iCol) = .YValue(iRow, ColYRawDataIndex(iCol))
                                Else
                                    GRD_Data.TextMatrix(iRow + FirstDataRowOffset, iCol) = ""
                                End If
                            End If
                        Next iCol
                    Next iRow
                End With
                With RawDataObj
                    ' The grid shows the source points, and RawDataObj keeps its own copy of the
                    ' whole source raw data set.
                    .CopyMeFrom(SourceInsulationObj.RawDataSet)
                End With
            End If
            With mvarInsulationObj
                iCol = 1
                GRD_Data.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, 1, iCol) = Me.GetColDataTypeStringForCol(iCol, False)
                Dim TempUnits As String
                TempUnits = .TemperatureUnits
                ' Each header gets a caption in row 1 and units in row 2; when the object lacks
                ' known units, the column family's preferred units are used. ColUnits always
                ' mirrors the units text written to the grid.
                If UnitsExist(TempUnits) Then
                    GRD_Data.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, 2, iCol) = TempUnits
                    ColUnits(iCol) = TempUnits
                Else
                    TempUnits = COMPDATA.ParameterData.PreferredUnits(ColUnitFamily(iCol))
                    GRD_Data.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, 2, iCol) = TempUnits
                    ColUnits(iCol) = TempUnits
                End If
                iCol = 2
                GRD_Data.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, 1, iCol) = Me.GetColDataTypeStringForCol(iCol, False)
                TempUnits = .PropertyUnits(ColPropertyObjIndex(iCol))
                If UnitsExist(TempUnits) Then
                    GRD_Data.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, 2, iCol) = TempUnits
                    ColUnits(iCol) = TempUnits
                Else
                    TempUnits = COMPDATA.ParameterData.PreferredUnits(ColUnitFamily(iCol))
                    GRD_Data.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, 2, iCol) = TempUnits
                    ColUnits(iCol) = TempUnits
                End If
                iCol = 2
                ' The curve-fit type comes from property index 1, and the list selection is synced
                ' to it so the list and the constants agree.
                ColCurveFitConstants(iCol).CurveFitType = .CurveFitType(ColPropertyObjIndex(iCol))
                LST_CurveFitType.SelectedIndex = LST_CurveFitType.AFTListGetIndex(ColCurveFitConstants(iCol).CurveFitType)
                ' All five slots are cleared first so that unused ones hold no stale values. For
                ' example, three stored constants fill slots 0 to 2 and leave slots 3 and 4 at
                ' zero.
                For j = 0 To 4
                    ColCurveFitConstants(iCol).ConstVal(j) = 0
                Next j
                ColCurveFitConstants(iCol).NumConstants = .NumCurveFitConsts(ColPropertyObjIndex(iCol))
                For j = 0 To .NumCurveFitConsts(ColPropertyObjIndex(iCol)) - 1
                    ColCurveFitConstants(iCol).ConstVal(j) = .CurveFitConstant(ColPropertyObjIndex(iCol), j)
                Next j
            End With
            ' These calls run while LoadFlag is still True; the equation, constant headers and
            ' optional-column coloring follow only after the flag is cleared.
            DisplayConstants()
            UpdateGraph(-1)
            LoadCurveFitComponents()
            Me.ItemSelectedToFitCurve(16) = True
            LoadFlag = False
            Cursor.Current = Cursors.WaitCursor
            UpdateEqn()
            SetConstantGridHeaders()
            ColorDataGridOptionalColumns()
        End With
    End Sub
    Private Sub LoadEditInsulationData()
        With Me
            .TXT_Name.Text = mvarInsulationObj.Name
            CommonControls.EnableTextBox(.TXT_Name, False, False, False)
            .TXT_MaxTemp.Text = mvarInsulationObj.MaxTemp
            .TXT_MinTemp.Text = mvarInsulationObj.MinTemp
            ' Unlike the pipe version, the density comes from the first curve-fit constant of
            ' property 0. It is shown only when positive and only if the units combo accepts the
            ' stored units.
            If mvarInsulationObj.CurveFitConstant(0, 0) > 0.0# And UnitsExist(mvarInsulationObj.PropertyUnits(0)) Then
                If Change_ComboBox_ListIndex(.CMB_MaterialDensityUnits, mvarInsulationObj.PropertyUnits(0), False, False, False) Then
                    .TXT_MaterialDensity.Text = mvarInsulationObj.CurveFitConstant(0, 0)
                End If
            End If
        End With
    End Sub
    Private Function CheckInsulationPropsComplete() As Boolean
        If EXE_Mode Then On Error Resume Next

        Dim ErrorMessage As String
        CheckInsulationPropsComplete = False
        'Check that a name and three data points have been entered.
        Dim TestString As String
        ' Surrounding spaces are trimmed and the text passes through RemoveFluidComma; a name that
        ' comes out empty is rejected.
        TestString = CommonStrings.RemoveFluidComma(TXT_Name.Text.Trim(), "", True)
        If String.IsNullOrEmpty(TestString) Then
            With TXT_Name
                If .Enabled And .Visible Then
                    .Focus()
                End If
            End With
            ErrorMessage = "No insulation name has been assigned yet."
        ElseIf (GetCustomInsulationIndex(TXT_Name.Text) > 0) And (GetCustomInsulationIndex(TXT_Name.Text) <> OriginalCustomIndex) Then
            With TXT_Name
                If .Enabled And .Visible Then
                    .Focus()
                End If
            End With
            ErrorMessage = "There is already an insulation with that name. Please enter a new name."
        End If
        ' The empty branch skips the remaining checks once a name error is set, so only one
        ' message is ever reported.
        If String.IsNullOrEmpty(ErrorMessage) = False Then
        ElseIf String.IsNullOrEmpty(TXT_MaxTemp.Text) Then
            With TXT_MaxTemp
                If .Enabled And .Visible Then
                    .Focus()
                End If
            End With
            ErrorMessage = "A maximum temperature has not been specified."
        ElseIf String.IsNullOrEmpty(TXT_MinTemp.Text) Then
            With TXT_MinTemp
                If .Enabled And .Visible Then
                    .Focus()
                End If
            End With
            ErrorMessage = "A minimum temperature has not been specified."
        ElseIf CommonNumbers.CSingle(TXT_MinTemp.Text, False, False) > CommonNumbers.CSingle(TXT_MaxTemp.Text, False, False) Then
            With TXT_MinTemp
                If .Enabled And .Visible Then
                    .Focus()
                End If
            End With
            ErrorMessage = "Minimum temperature is greater than the maximum."
        ElseIf Me.DataExistsForColumn(GetGridColForPropertyIndex(1), 0) = False Then
            ErrorMessage = "All conductivity constants are zero."
        ElseIf CommonNumbers.CSingle(TXT_MaterialDensity.Text, False, False) = 0 Then
            ' The tab holding the density box is brought forward first so the focus call can reach
            ' it.
            TAB_Data.SelectedTab = TAB_EnthalpyData
            With TXT_MaterialDensity
                If .Enabled And .Visible Then
                    .Focus()
                End If
            End With
            ErrorMessage = "Density not entered."
        End If
        If String.IsNullOrEmpty(ErrorMessage) = False Then
            COMMON.ShowMessage(ErrorMessage, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
        Else
            ' True is returned only when every check passed and no message was shown.
            CheckInsulationPropsComplete = True
        End If
    End Function
    ''' <summary>
    ''' Checks only the temperature limits, in the same order and with the same messages as the
    ''' insulation validator, without the name, conductivity or density checks.
    ''' </summary>
    Private Function CheckMaterialPropsComplete() As Boolean
        If EXE_Mode Then On Error Resume Next

        Dim ErrorMessage As String
        CheckMaterialPropsComplete = False
        If String.IsNullOrEmpty(TXT_MaxTemp.Text) Then
            With TXT_MaxTemp
                If .Enabled And .Visible Then
                    .Focus()
                End If
            End With
            ErrorMessage = "A maximum temperature has not been specified."
        ElseIf String.IsNullOrEmpty(TXT_MinTemp.Text) Then
            With TXT_MinTemp
                If .Enabled And .Visible Then
                    .Focus()
                End If
            End With
            ErrorMessage = "A minimum temperature has not been specified."
        ElseIf CommonNumbers.CSingle(TXT_MinTemp.Text, False, False) > CommonNumbers.CSingle(TXT_MaxTemp.Text, False, False) Then
            With TXT_MinTemp
                If .Enabled And .Visible Then
                    .Focus()
                End If
            End With
            ErrorMessage = "Minimum temperature is greater than the maximum."
        End If
        If String.IsNullOrEmpty(ErrorMessage) = False Then
            COMMON.ShowMessage(ErrorMessage, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
        Else
            CheckMaterialPropsComplete = True
        End If
    End Function
    Private Function getCurveType() As curvefittypeEnums
        Dim LocalCurveType As curvefittypeEnums
        LocalCurveType = CType(LST_CurveFitType.SelectedItem, AFTListItem).Value
        ' In fluid-properties usage, polynomial is mapped to its fluid variant. Otherwise a
        ' constant selection is replaced by the first list entry's value whenever the list is not
        ' empty.
        If mvarFormUsageType = formusageEnum.formusageFluidProperties And
            LocalCurveType = curvefittypeEnums.curvefittypePolynomial Then
            LocalCurveType = curvefittypeEnums.curvefittypePolynomialFluid
        ElseIf LocalCurveType = curvefittypeEnums.curvefittypeConstant And LST_CurveFitType.AFTList.Count > 0 Then
            LocalCurveType = LST_CurveFitType.AFTList(0).Value
        End If
        getCurveType = LocalCurveType
    End Function
    ''' <summary>
    ''' Returns the first column whose data type matches, scanning from column 0. A result of 0 can
    ''' mean either a match at the count column or no match at all; for this layout, temperature
    ''' gives 1.
    ''' </summary>
    Private Function GetGridColForDataType(ByVal DataType As colDataTypeEnum) As Integer
        Dim iCol As Integer
        Dim iColFound As Integer
        iColFound = 0
        For iCol = 0 To NumDataCols
            If ColDataType(iCol) = DataType Then
                iColFound = iCol
                Exit For
            End If
        Next iCol
        GetGridColForDataType = iColFound
    End Function
    ''' <summary>
    ''' Works like the data-type lookup but matches ColPropertyObjIndex. In this layout, 1 gives
    ''' column 2, while any index with no match falls back to 0.
    ''' </summary>
    Private Function GetGridColForPropertyIndex(ByVal iPropIndex As Integer) As Integer
        Dim iCol As Integer
        Dim iColFound As Integer
        iColFound = 0
        For iCol = 0 To NumDataCols
            If ColPropertyObjIndex(iCol) = iPropIndex Then
                iColFound = iCol
                Exit For
            End If
        Next iCol
        GetGridColForPropertyIndex = iColFound
    End Function
End Class
