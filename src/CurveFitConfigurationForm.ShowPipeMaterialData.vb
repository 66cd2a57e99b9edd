' Sets up the curve-fit form for editing a pipe material's physical properties, and holds helpers
' that other uses of the same form call. ShowPipeMaterialData first defines three data columns:
' temperature as X, and thermal conductivity and bulk modulus as Y. It then defines two charts
' that each plot one Y column against temperature. Next it fills the grid from the source
' material's raw data, picks each column's units, copies the stored curve-fit constants and
' redraws. The per-column arrays and FirstDataRowOffset are form-level state that the helpers
' below read, so the column layout must exist before the grid is filled or graphed.
Option Strict Off
Option Explicit On

Imports ARROW.Arrow_Automation

Imports C1.Win.C1FlexGrid
Imports Arrow.Utilities.General.COMMON
Imports Arrow.CommonNumbers
Imports Arrow.General_Reports
Imports Arrow.General_Graphing
Imports OpenLibrary
Imports Arrow.Utilities.General
Imports Arrow.CommonStrings
Imports Arrow.CommonControls
Imports ARROW.COMPDATA
Imports Arrow.RENVEVIANumerics
Imports ARROW.GlobalSpace
Imports OpenLibrary.Units
Imports OpenLibrary.Curve_Fit
Partial Friend Class CurveFitConfigurationForm
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Works on a fresh CPipeMaterial copy rather than SourceMaterialObj, which is only read here.
    ''' The order matters: column and chart definitions come first, then grid sizing, then data,
    ''' units and constants, and finally the equation and header refresh.
    ''' </summary>
    Friend Sub ShowPipeMaterialData(ByRef SourceForm As Form, Optional ByRef SourceMaterialObj As CPipeMaterial = Nothing)

        Dim Idx As Integer
        Dim ColIdx As Integer
        Dim ColNum As Integer
        Dim DefaultFluidSpecificHeatUnits As String

        ' In EXE_Mode a failing step is skipped and setup continues; otherwise errors propagate to
        ' the caller.
        If EXE_Mode Then On Error Resume Next

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        Me.HelpContextID = 529
        LoadFormControls()
        'LOAD GRID FLAG
        ClearGraphs()
        ' LoadFlag stays True through the whole load and is cleared only after data, constants and
        ' graphs are in place.
        LoadFlag = True
        ' Any working material left from an earlier use of the form is dropped, so values from a
        ' previous session cannot leak into this one.
        mvarMaterialObj = Nothing
        mvarMaterialObj = New CPipeMaterial
        PumpConfigDataStatus = ConfigStatus.statusNONE
        OPT_ConfigurationMethod_Simple.Checked = True
        mvarFormUsageType = formusageEnum.formusagePipeProperties
        mvarConfigType = pumpconfigtype.configOther
        mvarCurrentConfig = 0

        ' Arrays are dimensioned 0 to NumDataCols, so index 0 is the fixed count column and 1 to 3
        ' are the data columns.
        NumDataCols = 3
        ReDim ColDataType(NumDataCols)
        ReDim ColEditType(NumDataCols)
        ReDim ColUnitFamily(NumDataCols)
        ReDim ColUnits(NumDataCols)
        ReDim ColCurveFitConstants(NumDataCols)
        ReDim ColDependantType(NumDataCols)
        ReDim ColYRawDataIndex(NumDataCols)
        ReDim ColPropertyObjIndex(NumDataCols)
        ' Each data column starts as a polynomial with no constants and five constant slots (0 to
        ' 4); the values are overwritten later from the material object.
        For ColIdx = 1 To NumDataCols
            ColCurveFitConstants(ColIdx).NumConstants = 0
            ColCurveFitConstants(ColIdx).CurveFitType = GlobalMod.curvefittypeEnums.curvefittypePolynomial
            ReDim ColCurveFitConstants(ColIdx).ConstVal(4)
        Next ColIdx

        ' ColYRawDataIndex maps a grid column to a raw-data group: -1 for the count column, 0 for
        ' X, and 1 or 2 for the Y groups. ColPropertyObjIndex selects the slot in the material
        ' object that holds that column's units and fit constants.
        ColNum = 0
        ColDataType(ColNum) = colDataTypeEnum.colDataTypeCount
        ColEditType(ColNum) = ColEditTypeEnum.colEditFixed
        ColDependantType(ColNum) = colDependantTypeEnum.colNotCurveFit
        ColYRawDataIndex(ColNum) = -1 'INCREMENTING INDEX
        ColPropertyObjIndex(ColNum) = -1 'POINTS TO THE INDEX OF THIS DATA TYPE UTILIZED BY THE PHYSICAL PROPERTY OBJECT


        ColNum = ColNum + 1
        ColDataType(ColNum) = colDataTypeEnum.colDataTypeTemperature
        ColEditType(ColNum) = ColEditTypeEnum.colEditYes
        ColUnitFamily(ColNum) = UnitFamilyEnum.UnitsTemperature
        ColDependantType(ColNum) = colDependantTypeEnum.colIndependantX
        ColYRawDataIndex(ColNum) = 0 'INCREMENTING INDEX
        ColPropertyObjIndex(ColNum) = -1 'POINTS TO THE INDEX OF THIS DATA TYPE UTILIZED BY THE PHYSICAL PROPERTY OBJECT

        ColNum = ColNum + 1
        ColDataType(ColNum) = colDataTypeEnum.colDataTypeThermalConductivity
        ColEditType(ColNum) = ColEditTypeEnum.colEditYes
        ColUnitFamily(ColNum) = UnitFamilyEnum.UnitsThermalConductivity
        ColDependantType(ColNum) = colDependantTypeEnum.colDependantY
        ColYRawDataIndex(ColNum) = 1 'INCREMENTING INDEX
        ColPropertyObjIndex(ColNum) = 1 'POINTS TO THE INDEX OF THIS DATA TYPE UTILIZED BY THE PHYSICAL PROPERTY OBJECT

        ColNum = ColNum + 1
        ColDataType(ColNum) = colDataTypeEnum.colDataTypeBulkModulus
        ' Bulk modulus is the only optional column, so a material can be saved with only thermal
        ' conductivity data.
        ColEditType(ColNum) = ColEditTypeEnum.colEditOptional
        ColUnitFamily(ColNum) = UnitFamilyEnum.UnitsStress
        ColDependantType(ColNum) = colDependantTypeEnum.colDependantY
        ColYRawDataIndex(ColNum) = 2 'INCREMENTING INDEX
        ColPropertyObjIndex(ColNum) = 3 'POINTS TO THE INDEX OF THIS DATA TYPE UTILIZED BY THE PHYSICAL PROPERTY OBJECT

        'NOW LOAD THE CHART STRUCTURE
        NumDataCharts = 2
        ' Chart arrays run 0 to NumDataCharts - 1, while each YCol-style array is sized 0 to
        ' NumYCols and only index 1 is used.
        ReDim DataChartDefinition(NumDataCharts - 1)
        With DataChartDefinition(0)
            .ChartOrder = 0
            .NumYCols = 1
            ReDim .YCol(.NumYCols)
            ReDim .YOnRight(.NumYCols)
            ReDim .YDataOnly(.NumYCols)
            ReDim .ShowYAxisText(.NumYCols)
            ' Both charts use column 1 (temperature) as X; this chart plots column 2, and its tab
            ' caption comes from that column's type name.
            .XCol = 1
            .YCol(1) = 2
            .YOnRight(1) = False
            .YDataOnly(1) = False
            .ShowYAxisText(1) = True
            .TabCaption = GetColDataTypeStringForCol(.YCol(1), False)
            .Title = ""
        End With

        With DataChartDefinition(1)
            .ChartOrder = 1
            .NumYCols = 1
            ReDim .YCol(.NumYCols)
            ReDim .YOnRight(.NumYCols)
            ReDim .YDataOnly(.NumYCols)
            ReDim .ShowYAxisText(.NumYCols)
            .XCol = 1
            ' The second chart plots column 3, bulk modulus, against the same temperature X
            ' column.
            .YCol(1) = 3
            .YOnRight(1) = False
            .YDataOnly(1) = False
            .ShowYAxisText(1) = True
            .TabCaption = GetColDataTypeStringForCol(.YCol(1), False)
            .Title = ""
        End With

        Width = 650
        Height = 550

        MinimumSize = New System.Drawing.Size(New System.Drawing.Point(485, 450))

        ' Grid rows 1 and 2 hold the column name and units, so with an offset of 2 the first data
        ' point lands in grid row 3.
        GRD_Data.FrozenRows = 2
        FirstDataRowOffset = GRD_Data.FrozenRows

        SizeGrid(True, True)

        ArrangeForm()

        'SET THE FLAG TO INDICATE THAT THERE IS NO DATA TO SAVE AGAINST
        PumpConfigDataStatus = ConfigStatus.statusNONE

        Text = "Pipe Physical Properties"

        ' The density conversion button stays enabled only for standard-geometry pipes.
        If SourceMaterialObj.Geometry <> pipeEnums.pipeStandard Then
            BTN_DensityConversion.Enabled = False
        End If
        Load_Density_Units(CMB_MaterialDensityUnits)

        OriginalCustomIndex = 0

        ' Set temperature units are taken as the sign that the source already has property data
        ' worth copying. Otherwise only the name is carried over and shown, and the name box is
        ' passed to EnableTextBox with False flags.
        If UnitsExist(SourceMaterialObj.TemperatureUnits) Then
            mvarMaterialObj.CopyMeFromPhysicalProperties(SourceMaterialObj)
            mvarMaterialObj.Name = SourceMaterialObj.Name
            LoadEditPipeData()
        Else
            mvarMaterialObj.Name = SourceMaterialObj.Name
            TXT_Name.Text = mvarMaterialObj.Name
            EnableTextBox(TXT_Name, False, False, False)
        End If

        'LOAD THE PROPRTY
        RawDataObj = Nothing
        ' RawDataObj always starts as an empty set and receives the source data only when the
        ' source has at least one raw data set.
        RawDataObj = New CRawDataSet

        'LOAD THE VALUES  FOR THE STANDARD PIPES, AND THE GOOD TO MEASURED PIPES
        If SourceMaterialObj.RawDataSet IsNot Nothing And SourceMaterialObj.NumRawDataSets > 0 Then

            ' Data point Idx goes to grid row Idx + FirstDataRowOffset, and its X value goes to
            ' column 1.
            With SourceMaterialObj.RawDataSet
                For Idx = 1 To .NumDataPoints
                    GRD_Data.TextMatrix(Idx + FirstDataRowOffset, 1) = .XValue(Idx)
                    For ColIdx = 1 To GRD_Data.Cols - 1
                        ' Only Y columns with a group index between 1 and NumYGroups get values.
                        ' For example, with NumYGroups = 1 the bulk modulus column (group 2) is
                        ' blanked in every row. Columns 0 and 1 have indexes below 1 and are left
                        ' alone.
                        If ColYRawDataIndex(ColIdx) > 0 And ColYRawDataIndex(ColIdx) <= .NumYGroups Then
                            ' Y values not above the GetSpecialOutputFlags(0, True) threshold are
                            ' shown as empty cells instead of numbers.
                            If .YValue(Idx, ColYRawDataIndex(ColIdx)) > GetSpecialOutputFlags(0, True) Then
                                GRD_Data.TextMatrix(Idx + FirstDataRowOffset, ColIdx) = .YValue(Idx, ColYRawDataIndex(ColIdx))

                            Else
                                GRD_Data.TextMatrix(Idx + FirstDataRowOffset, ColIdx) = ""
                            End If
                        ElseIf ColYRawDataIndex(ColIdx) > 0 Then
                            GRD_Data.TextMatrix(Idx + FirstDataRowOffset, ColIdx) = ""
                        End If
                    Next ColIdx
                Next Idx
            End With

            'COPY IN THE SORTED VERSION OF THE DATA
            RawDataObj.CopyMeFrom(SourceMaterialObj.RawDataSet)

        End If

        ' COPY IN THE COLUMN HEADINGS
        With mvarMaterialObj
            ' For each column, row 1 gets the type name and row 2 gets the units. The material's
            ' own units are used when set, otherwise the preferred units of the column's unit
            ' family. ColUnits keeps the same string so later conversions match the header.
            ' DefaultFluidSpecificHeatUnits is only a scratch variable reused for each column.
            ColNum = 1
            GRD_Data.Cell(CellPropertySettings.flexcpText, 1, ColNum) = GetColDataTypeStringForCol(ColNum, False)
            DefaultFluidSpecificHeatUnits = .TemperatureUnits
            If UnitsExist(DefaultFluidSpecificHeatUnits) Then
                GRD_Data.Cell(CellPropertySettings.flexcpText, 2, ColNum) = DefaultFluidSpecificHeatUnits
                ColUnits(ColNum) = DefaultFluidSpecificHeatUnits
            Else
                DefaultFluidSpecificHeatUnits = ParameterData.PreferredUnits(ColUnitFamily(ColNum))
                GRD_Data.Cell(CellPropertySettings.flexcpText, 2, ColNum) = DefaultFluidSpecificHeatUnits
                ColUnits(ColNum) = DefaultFluidSpecificHeatUnits
            End If

            ColNum = 2
            GRD_Data.Cell(CellPropertySettings.flexcpText, 1, ColNum) = GetColDataTypeStringForCol(ColNum, False)
            ' Column 2's units come from property slot 1 and column 3's from slot 3, following
            ' ColPropertyObjIndex.
            DefaultFluidSpecificHeatUnits = .PropertyUnits(ColPropertyObjIndex(ColNum))
            If UnitsExist(DefaultFluidSpecificHeatUnits) Then
                GRD_Data.Cell(CellPropertySettings.flexcpText, 2, ColNum) = DefaultFluidSpecificHeatUnits
                ColUnits(ColNum) = DefaultFluidSpecificHeatUnits
            Else
                DefaultFluidSpecificHeatUnits = ParameterData.PreferredUnits(ColUnitFamily(ColNum))
                GRD_Data.Cell(CellPropertySettings.flexcpText, 2, ColNum) = DefaultFluidSpecificHeatUnits
                ColUnits(ColNum) = DefaultFluidSpecificHeatUnits
            End If

            ColNum = 3
            GRD_Data.Cell(CellPropertySettings.flexcpText, 1, ColNum) = GetColDataTypeStringForCol(ColNum, False)
            DefaultFluidSpecificHeatUnits = .PropertyUnits(ColPropertyObjIndex(ColNum))
            If UnitsExist(DefaultFluidSpecificHeatUnits) Then
                GRD_Data.Cell(CellPropertySettings.flexcpText, 2, ColNum) = DefaultFluidSpecificHeatUnits
                ColUnits(ColNum) = DefaultFluidSpecificHeatUnits
            Else
                DefaultFluidSpecificHeatUnits = ParameterData.PreferredUnits(ColUnitFamily(ColNum))
                GRD_Data.Cell(CellPropertySettings.flexcpText, 2, ColNum) = DefaultFluidSpecificHeatUnits
                ColUnits(ColNum) = DefaultFluidSpecificHeatUnits
            End If
        End With

        'UPDATE THE DISPLAYED CONSTANTS
        With mvarMaterialObj
            ' Only the Y columns 2 and 3 carry fit constants. All five slots are zeroed first so
            ' slots beyond the stored count never keep old values. For example, with
            ' NumCurveFitConsts = 3, slots 0 to 2 are copied and slots 3 and 4 stay 0.
            ' LST_CurveFitType is set on each pass, so it ends up showing column 3's fit type.
            For ColIdx = 2 To NumDataCols
                ColCurveFitConstants(ColIdx).CurveFitType = .CurveFitType(ColPropertyObjIndex(ColIdx))
                LST_CurveFitType.SelectedIndex = LST_CurveFitType.AFTListGetIndex(ColCurveFitConstants(ColIdx).CurveFitType)
                For Idx = 0 To 4
                    ColCurveFitConstants(ColIdx).ConstVal(Idx) = 0
                Next Idx
                ColCurveFitConstants(ColIdx).NumConstants = .NumCurveFitConsts(ColPropertyObjIndex(ColIdx))
                For Idx = 0 To .NumCurveFitConsts(ColPropertyObjIndex(ColIdx)) - 1
                    ColCurveFitConstants(ColIdx).ConstVal(Idx) = .CurveFitConst(ColPropertyObjIndex(ColIdx), Idx)
                Next Idx
            Next ColIdx
        End With

        DisplayConstants()

        UpdateGraph(-1)

        'FILL THE CURVE FIT TYPE LIST
        LoadCurveFitComponents()

        'THIS IS TO FORCE RECALCULATION OF THE AREAS
        ItemSelectedToFitCurve(ColDataType(2)) = True

        ' LoadFlag is cleared before UpdateEqn and the header and colour refresh, so those calls
        ' run as normal edits rather than during a load.
        LoadFlag = False
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        UpdateEqn()
        SetConstantGridHeaders()
        ' do the color formatting here...
        ColorDataGridOptionalColumns()
        SizeGridGeneric(GRD_Data, 20, 0, False, False)

    End Sub

    ''' <summary>
    ''' Starts from mvarMinGraphX. Pump, valve, heat-rate and similar usages always pin the axis at
    ''' 0. Property usages with a non-negative start instead use the smallest X in the grid, padded
    ''' to expose the first point. For example, a minimum of 100 becomes 95 and a minimum of -20
    ''' becomes -22. Any other usage keeps mvarMinGraphX. The value is then passed through
    ''' RoundNumber.
    ''' </summary>
    Private Function GetMinXAxisValue(ByRef LocalConstants As Single(), Optional ByRef NumConstants As Integer = 0) As Single

        Dim result As Single = 0
        Dim ValMin As Single

        ValMin = mvarMinGraphX
        Select Case mvarFormUsageType
            Case formusageEnum.formusageNonPumpJct, formusageEnum.formusagePump, formusageEnum.formusageSpecialValve, formusageEnum.formusageHexHeatRate, formusageEnum.formusageReliefValve, formusageEnum.formusageCheckValveDecelData
                ValMin = 0.0#
            Case formusageEnum.formusageSolidProperties, formusageEnum.formusageFluidProperties, formusageEnum.formusageInsulationProperties, formusageEnum.formusagePipeProperties
                ' DO THIS TO IMPROVE THE DATAPOINT EXPOSURE
                If ValMin >= 0 Then
                    ValMin = MinRawDataIndependentVar()
                    If ValMin > 0 Then
                        ValMin = ValMin * 0.95
                    Else
                        ' A zero or negative minimum is multiplied by 1.1, which moves a negative
                        ' value further below zero and leaves zero at 0.
                        ValMin = ValMin * 1.1
                    End If
                End If

        End Select

        ValMin = RoundNumber(ValMin, -1, 1)

        result = ValMin

        Return result
    End Function

    ''' <summary>
    ''' Counts only the leading run of usable tables, from index 0 up to 10, and stops at the first
    ''' missing one. For example, if tables 0 and 1 are valid, 2 is not and 3 is, the result is 2.
    ''' Interpolation fits check the stored table data, while other fit types check grid columns
    ''' from FirstEnthalpyCol or FirstDensityCol onward. Any usage other than fluid properties, or
    ''' any other data type, returns 0.
    ''' </summary>
    Private Function GetNumTableCurves(ByRef DataType As colDataTypeEnum) As Integer

        Dim Idx As Integer
        Dim result As Integer = 0

        If mvarFormUsageType = formusageEnum.formusageFluidProperties Then
            Select Case DataType
                Case colDataTypeEnum.colDataTypeEnthalpyTable
                    If getCurveType() = GlobalMod.curvefittypeEnums.curvefittypeXYInterpolation Then
                        For Idx = 0 To 9
                            If IsEnthalpyTableDataValid(Idx) Then
                                result = result + 1
                            Else
                                Exit For
                            End If
                        Next Idx
                    Else
                        For Idx = 0 To 9
                            If DataExistsForColumn(FirstEnthalpyCol + Idx, 0) Then
                                result = result + 1
                            Else
                                Exit For
                            End If
                        Next Idx
                    End If

                Case colDataTypeEnum.colDataTypeDensityTable
                    If getCurveType() = GlobalMod.curvefittypeEnums.curvefittypeXYInterpolation Then
                        For Idx = 0 To 9
                            If IsDensityTableDataValid(Idx) Then
                                result = result + 1
                            Else
                                Exit For
                            End If
                        Next Idx
                    Else
                        For Idx = 0 To 9
                            If DataExistsForColumn(FirstDensityCol + Idx, 0) Then
                                result = result + 1
                            Else
                                Exit For
                            End If
                        Next Idx
                    End If
            End Select
        End If

        Return result
    End Function
    ''' <summary>
    ''' Scans column 1 from the first data row and skips empty cells. A disabled grid returns 0. An
    ''' enabled grid with no X values returns the 1.0E+30 start value, which GetMinXAxisValue then
    ''' scales and rounds.
    ''' </summary>
    Private Function MinRawDataIndependentVar() As Single

        Dim X As Single
        Dim RowIdx As Integer

        Dim Result As Single

        If GRD_Data.Enabled = True Then
            Result = 1.0E+30

            For RowIdx = FirstDataRowOffset + 1 To GRD_Data.Rows - 1
                If Not String.IsNullOrEmpty(GRD_Data.TextMatrix(RowIdx, 1)) Then
                    X = CSingle(GRD_Data.TextMatrix(RowIdx, 1), False, False)
                    Result = Minimum(Result, X)
                End If
            Next RowIdx
        Else
            Result = 0
        End If

        MinRawDataIndependentVar = Result

        Return Result
    End Function
    ''' <summary>
    ''' Clears only the charts counted by the current NumDataCharts. ShowPipeMaterialData calls this
    ''' before resetting NumDataCharts, so the charts left by the previous layout are the ones
    ''' emptied. Indexes above 4 fall back to GRA_Curve_0.
    ''' </summary>
    Private Sub ClearGraphs()

        Dim ChartIdx As Integer
        Dim GraphObject As RENVEVIAGraph
        For ChartIdx = 0 To NumDataCharts - 1
            Select Case ChartIdx
                Case 0
                    GraphObject = GRA_Curve_0
                Case 1
                    GraphObject = GRA_Curve_1
                Case 2
                    GraphObject = GRA_Curve_2
                Case 3
                    GraphObject = GRA_Curve_3
                Case 4
                    GraphObject = GRA_Curve_4
                Case Else
                    GraphObject = GRA_Curve_0
            End Select
            GraphObject.Series.Clear()
        Next ChartIdx

    End Sub

    ''' <summary>
    ''' Checks run in a fixed order, and only the first failure's message is shown. Focus moves to
    ''' the offending text box only when that box is enabled and visible. If nothing fails, msg
    ''' stays Nothing, no message appears and True is returned.
    ''' </summary>
    Private Function CheckFluidPropsComplete() As Boolean

        If EXE_Mode Then On Error Resume Next

        Dim msg As String

        CheckFluidPropsComplete = False

        'NOW CHECK THE CRITICAL DATA INPUT
        If String.IsNullOrEmpty(TXT_Name.Text) Then
            With TXT_Name
                If .Enabled And .Visible Then
                    .Focus()
                End If
            End With
            msg = "No fluid name has been assigned yet."

        ElseIf GetCustomFluidIndex(TXT_Name.Text) > 0 And GetCustomFluidIndex(TXT_Name.Text) <> OriginalCustomIndex Then
            With TXT_Name
                If .Enabled And .Visible Then
                    .Focus()
                End If
            End With
            msg = "That fluid name has already been assigned. Cannot accept duplicates."
        ElseIf String.IsNullOrEmpty(TXT_MaxTemp.Text) And CMB_FluidPropertyIndependentVariable.AFTListSelectedValue = 0 Then
            With TXT_MaxTemp
                If .Enabled And .Visible Then
                    .Focus()
                End If
            End With
            msg = "A maximum temperature has not been specified."
        ElseIf String.IsNullOrEmpty(TXT_MinTemp.Text) And CMB_FluidPropertyIndependentVariable.AFTListSelectedValue = 0 Then
            With TXT_MinTemp
                If .Enabled And .Visible Then
                    .Focus()
                End If
            End With
            msg = "A minimum temperature has not been specified."
        ElseIf CSingle(TXT_MinTemp.Text, False, False) > CSingle(TXT_MaxTemp.Text, False, False) And CMB_FluidPropertyIndependentVariable.AFTListSelectedValue = 0 Then
            With TXT_MinTemp
                If .Enabled And .Visible Then
                    .Focus()
                End If
            End With
            msg = "Minimum temperature is greater than the maximum."
        ElseIf Not DataExistsForColumn(GetGridColForDataType(colDataTypeEnum.colDataTypeViscosity), 0) Then
            msg = "All viscosity constants are zero."
        ElseIf Not DataExistsForColumn(GetGridColForDataType(colDataTypeEnum.colDataTypeSpecificHeat), 0) Then
            msg = "All specific heat constants are zero."
        ElseIf CSingle(GRD_FluidConstants.TextMatrix(1, 1), False, False) <= 0 Then
            msg = "Molecular weight data not entered."
        ElseIf String.IsNullOrEmpty(TXT_RefEnthalpy.Text) Then
            msg = "Reference enthalpy data not entered."
        ElseIf String.IsNullOrEmpty(TXT_RefTemp.Text) Then
            msg = "Reference temperature data not entered."
        End If

        If Not String.IsNullOrEmpty(msg) Then
            ShowMessage(msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            CheckFluidPropsComplete = False
        Else
            CheckFluidPropsComplete = True
        End If

    End Function
    ''' <summary>
    ''' The temperature limits are filled only for a temperature independent variable. The pressure
    ''' grids are set up before their rows are written. Grid row Idx holds table pressure point Idx
    ''' - 1, so row 1 shows point 0.
    ''' </summary>
    Private Sub LoadEditFluidData()

        Dim Idx As Integer
        Dim Task As Boolean

        With Me
            .TXT_Name.Text = mvarFluidObj.FluidName
            EnableTextBox(.TXT_Name, False, False, False)
            CMB_FluidPropertyIndependentVariable.SelectedIndex = CMB_FluidPropertyIndependentVariable.AFTListGetIndex(mvarFluidObj.IndependentVariableType)
            Select Case mvarFluidObj.IndependentVariableType
                Case explicitYField.explicitYFieldTemperature
                    .TXT_MaxTemp.Text = CStr(mvarFluidObj.MaxTemp)
                    .TXT_MinTemp.Text = CStr(mvarFluidObj.MinTemp)
                Case explicitYField.explicitYFieldPressure
                Case explicitYField.explicitYFieldEnthalpy
                Case Else
            End Select
            DisplayConstants()
            SetupPressDensityGrid()
            SetupPressEnthGrid()

            If mvarFluidObj(8) Then

                For Idx = 1 To mvarFluidObj.NumPressure_EnthalpyCurves
                    GRD_PressEnthalpy.TextMatrix(Idx, 1) = CStr(mvarFluidObj.EnthalpyTablePressurePoint(Idx - 1))
                Next Idx
            End If
            If UnitsExist(mvarFluidObj.Pressure_EnthalpyUnits) Then
                CMB_PressEnthUnits.AFTListSetSelectedItem(mvarFluidObj.Pressure_EnthalpyUnits, True)
            End If
            If mvarFluidObj(9) Then

                For Idx = 1 To mvarFluidObj.NumPressure_DensityCurves
                    GRD_PressDensity.TextMatrix(Idx, 1) = CStr(mvarFluidObj.DensityTablePressurePoint(Idx - 1))
                Next Idx
            End If
            If UnitsExist(mvarFluidObj.Pressure_DensityUnits) Then
                CMB_PressDensityUnits.AFTListSetSelectedItem(mvarFluidObj.Pressure_DensityUnits, True)
            End If

            SetConstantGridHeaders()

            ' A reference temperature of -99999 or lower is treated as unset, leaving both
            ' reference text boxes empty and the units combo unchanged.
            If mvarFluidObj.RefTemp > -99999.0# Then
                .TXT_RefTemp.Text = CStr(mvarFluidObj.RefTemp)
                .TXT_RefEnthalpy.Text = CStr(mvarFluidObj.RefEnthalpy)
                Task = Change_ComboBox_ListIndex(.CMB_RefEnthalpyUnits, mvarFluidObj.RefEnthalpyUnits, False, False, False)
            Else
                .TXT_RefTemp.Text = ""
                .TXT_RefEnthalpy.Text = ""
            End If
        End With

    End Sub

    ''' <summary>
    ''' Runs only for the power-law usage, and exits on a zero slope (which would divide by zero in
    ''' 4 * Slope) or on zero points. The arrays are ReDimmed ByRef, so the caller receives them
    ''' sized 0 to NumberOfDataPoints with index 0 unused.
    ''' </summary>
    Private Sub FillNSLPowerLawColumns(ByRef Slope As Single, ByRef NumberOfDataPoints As Integer, ByRef X1() As Single, ByRef Y1() As Single)

        Dim row1 As Integer
        Dim GridRow As Integer

        If mvarFormUsageType <> formusageEnum.formusageNSLPowerLaw Then Exit Sub

        If Slope = 0 Or NumberOfDataPoints = 0 Then Exit Sub


        ReDim X1(NumberOfDataPoints)
        ReDim Y1(NumberOfDataPoints)

        With GRD_Data
            For row1 = 1 To NumberOfDataPoints
                GridRow = row1 + FirstDataRowOffset
                X1(row1) = CSingle(.TextMatrix(GridRow, GetGridColForDataType(colDataTypeEnum.colDataTypeShearRate)), False, False)
                ' Shear rate is scaled by (1 + 3n) / (4n) and then logged. For example, n = 0.5
                ' gives a factor of 1.25, so a rate of 80 becomes 100 and its log10 is 2.
                X1(row1) = X1(row1) * (1 + 3 * Slope) / (4 * Slope)
                X1(row1) = log10(X1(row1))

                ' Results are written two columns to the right of the source shear-rate and
                ' shear-stress columns, so the grid layout must keep those columns free.
                .TextMatrix(GridRow, GetGridColForDataType(colDataTypeEnum.colDataTypeShearRate) + 2) = X1(row1).ToString
                Y1(row1) = CSingle(.TextMatrix(GridRow, GetGridColForDataType(colDataTypeEnum.colDataTypeShearStress)), False, False)
                Y1(row1) = log10(Y1(row1))

                .TextMatrix(GridRow, GetGridColForDataType(colDataTypeEnum.colDataTypeShearStress) + 2) = Y1(row1).ToString
            Next row1
        End With

    End Sub
    ''' <summary>
    ''' Uses the same slope correction of shear rate as the power-law case, but without logarithms,
    ''' and copies shear stress unchanged. For example, a slope of 1 gives a factor of (1 + 3) / 4 =
    ''' 1, so the rate is unchanged. Values go two columns right of their source columns, and the
    ''' arrays come back sized 0 to NumberOfDataPoints with index 0 unused.
    ''' </summary>
    Friend Sub FillNSLBinghamPlasticColumns(ByRef Slope As Single, ByRef NumberOfDataPoints As Integer, ByRef X1() As Single, ByRef Y1() As Single)

        Dim row As Integer
        Dim GridRow As Integer

        If mvarFormUsageType <> formusageEnum.formusageNSLBinghamPlastic Then Exit Sub

        If Slope = 0 Or NumberOfDataPoints = 0 Then Exit Sub
        ReDim X1(NumberOfDataPoints)
        ReDim Y1(NumberOfDataPoints)

        With GRD_Data
            For row = 1 To NumberOfDataPoints
                GridRow = row + FirstDataRowOffset
                X1(row) = CSingle(GRD_Data.TextMatrix(GridRow, GetGridColForDataType(colDataTypeEnum.colDataTypeShearRate)), False, False)
                X1(row) = X1(row) * (1 + 3 * Slope) / (4 * Slope)
                GRD_Data.TextMatrix(GridRow, GetGridColForDataType(colDataTypeEnum.colDataTypeShearRate) + 2) = X1(row).ToString
                Y1(row) = CSingle(GRD_Data.TextMatrix(GridRow, GetGridColForDataType(colDataTypeEnum.colDataTypeShearStress)), False, False)
                GRD_Data.TextMatrix(GridRow, GetGridColForDataType(colDataTypeEnum.colDataTypeShearStress) + 2) = Y1(row).ToString
            Next row
        End With

    End Sub

End Class
