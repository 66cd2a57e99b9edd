Option Explicit On

Imports System.Text
Imports DevExpress.Utils
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic

Partial Friend Class CurveFitConfigurationForm
    Inherits System.Windows.Forms.Form

#Region "HEX Data"
    'A HEX heat rate curve fit is an X-Y curve fit only. The Y axis variable is heat rate and the 2D or 3D
    'raw data values (by default) are raw data set #1

    ''' <summary>
    ''' Loads the heat exchanger's heat rate data, units, fit type and constants into the grid and
    ''' chart. LoadFlag stays True for the whole load so control changes are treated as loading, not
    ''' entry.
    ''' </summary>
    Friend Sub ShowHexHeatRateData(ByRef SourceForm As HexForm)
        ' In EXE_Mode any runtime error is skipped and the load continues with the next statement.
        ' Outside that mode errors propagate to the caller.
        If EXE_Mode Then On Error Resume Next

        Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor

        HelpContextID = 563

        LoadFormControls()
        ClearGraphs()

        'Let the form know data is being loaded not beign entered (this is important when
        'controls become available or not available when certain segments are selected in the config list
        'box - (e.g., the delete segment button should only be available when the selected item
        'in the config list is a end index of data set segment

        LoadFlag = True
        PumpConfigDataStatus = ConfigStatus.statusNONE

        OPT_ConfigurationMethod_Simple.Checked = True
        mvarFormUsageType = formusageEnum.formusageHexHeatRate

        'Configure the data grid (declare the size and the type of data in each column, etc.)
        mvarConfigType = pumpconfigtype.configOther
        mvarCurrentConfig = 0

        NumDataCols = 2

        'Size the data grid as well as variable arrays that are determined by the data grid size
        ReDim ColDataType(NumDataCols)
        ReDim ColEditType(NumDataCols)
        ReDim ColUnitFamily(NumDataCols)
        ReDim ColUnits(NumDataCols)
        ReDim ColCurveFitConstants(NumDataCols)
        ReDim ColDependantType(NumDataCols)
        ReDim ColYRawDataIndex(NumDataCols)
        ReDim ColPropertyObjIndex(NumDataCols)

        Dim I As Integer
        ' The loop starts at 1, so column 0 (the count column) never gets a ConstVal array.
        For I = 1 To NumDataCols
            ColCurveFitConstants(I).NumConstants = 0
            ColCurveFitConstants(I).CurveFitType = curvefittypeEnums.curvefittypePolynomial
            ' This gives five slots (0 to 4). The zeroing and copy loops below assume this size,
            ' so a saved constant count above 5 would run past the array.
            ReDim ColCurveFitConstants(I).ConstVal(4)
        Next I

        Dim GridCol As Integer
        GridCol = 0
        ColDataType(GridCol) = colDataTypeEnum.colDataTypeCount
        ColEditType(GridCol) = colEditTypeEnum.colEditFixed
        ColDependantType(GridCol) = colDependantTypeEnum.colNotCurveFit
        ColYRawDataIndex(GridCol) = -1 'signifies that the data comes from the x values of the raw data object
        GridCol = GridCol + 1
        ColDataType(GridCol) = colDataTypeEnum.colDataTypeVolMassFlow
        ColEditType(GridCol) = colEditTypeEnum.colEditYes
        ColDependantType(GridCol) = colDependantTypeEnum.colIndependantX
        ColYRawDataIndex(GridCol) = 0
        GridCol = GridCol + 1
        ColDataType(GridCol) = colDataTypeEnum.colDataTypeHeatRate
        ColEditType(GridCol) = colEditTypeEnum.colEditYes
        ColUnitFamily(GridCol) = 25
        ColDependantType(GridCol) = colDependantTypeEnum.colDependantY
        ColYRawDataIndex(GridCol) = 1

        NumDataCharts = 1
        ReDim DataChartDefinition(NumDataCharts - 1)
        With DataChartDefinition(0)
            .ChartOrder = 0
            .NumYCols = 1
            ' These arrays are 1-based in use. Index 0 is sized but never set.
            ReDim .YCol(.NumYCols)
            ReDim .YOnRight(.NumYCols)
            ReDim .YDataOnly(.NumYCols)
            ReDim .ShowYAxisText(.NumYCols)
            .XCol = 1
            .YCol(1) = 2
            .YOnRight(1) = False
            .YDataOnly(1) = False
            .ShowYAxisText(1) = True
            ' This reads YCol(1), so it must come after YCol(1) is assigned.
            .TabCaption = GetColDataTypeStringForCol(.YCol(1), False)
            .Title = ""
        End With

        Me.Width = 650
        Me.Height = 525

        Me.MinimumSize = New Size(New Point(485, 400))

        ' Row 1 holds the parameter name and row 2 its units, so data starts at grid row
        ' FirstDataRowOffset + 1. For example, raw point 1 goes to row 3.
        Me.GRD_Data.FrozenRows = 2
        ' This must follow the FrozenRows assignment, because the offset is read from the grid.
        FirstDataRowOffset = Me.GRD_Data.FrozenRows

        'This calls SizeGrid which also calls the ArrangeForm: which places all the child controls on the
        'Parent form. 
        SizeGrid(True, True)
        ArrangeForm()

        ' The status is set to statusNONE again after sizing and arranging, so the load starts
        ' from statusNONE whatever those calls changed.
        PumpConfigDataStatus = ConfigStatus.statusNONE

        Me.Text = SourceForm.FormJctObj.SpecificJunctionType.JctTypeName & " Heat Rate Curve Fit"

        'Get (instantiate) the raw data object
        With SourceForm
            ' The temp object is built from the file data set only the first time. Later openings
            ' reuse it, so values copied back by XferHexHeatRateDataFromForm are shown instead of
            ' being reloaded.
            If .TempHeatRawDataObj Is Nothing Then
                .TempHeatRawDataObj = New CRawDataSet
                'TempRawDataObj contains the data file definition from the SourceForm
                If UnitsExist(.FormJctObj.JHeatExch.HeatRateRawDataFileName) Then
                    Dim DataSetIndex As Integer
                    DataSetIndex = RawDataManager.GetDataSetIndex(.FormJctObj.JHeatExch.HeatRateRawDataFileName)
                    ' An index of zero or less leaves the new temp object without data, and the
                    ' grid then gets no data rows.
                    If DataSetIndex > 0 Then
                        With RawDataManager.Item(DataSetIndex)
                            Dim DataCopy As String
                            Dim Index As Integer

                            DataCopy = .BuildDataSetData(True)

                            Index = 1
                            With SourceForm.TempHeatRawDataObj
                                .ParseDataSetData(DataCopy, Index, True)
                                .TempObjIndex = DataSetIndex
                                .AddRefObj(SourceForm.cFormJCTObj.Number, ScenarioMgr.CurrentNumber, 1)
                            End With
                        End With
                    End If
                End If
            End If

            ' The form edits its own CRawDataSet instance. It reaches the source form's temp
            ' object only through CopyMeFrom in XferHexHeatRateDataFromForm.
            Me.RawDataObj = Nothing
            Me.RawDataObj = New CRawDataSet
            Me.RawDataObj.ResetNumYGroups(1)
            Me.RawDataObj.CopyMeFrom(.TempHeatRawDataObj)
        End With

        'Some configurations are special, the independant variable may be related to other junction parameters
        'and the units are not allowed to be changed. Also, the curve fit is typically defined in both the
        'BaseValue and Ratio variables.
        With SourceForm.cFormJCTObj.SpecificJunctionType

            'flow parameter (independant parameter)
            GridCol = 1
            FlowType = .HeatRateFlowType
            ColUnitFamily(GridCol) = FlowParameterUnitType(FlowType)
            GRD_Data.Cell(CellPropertySettings.flexcpText, 1, GridCol) = FlowParameterText(FlowType, 2)
            'flow parameter units (independant parameter)
            Dim Units As String
            Units = .HeatRateFlowUnits
            ' Units fall back in this order: the stored units, then the preferred units of the
            ' flow family, then a blank cell. In the blank case ColUnits holds "None" while the
            ' grid cell stays empty, so the two differ.
            If UnitsExist(Units) Then
                GRD_Data.Cell(CellPropertySettings.flexcpText, 2, GridCol) = Units
                ColUnits(GridCol) = Units
            Else
                Dim UnitTypeIndex As Integer
                UnitTypeIndex = FlowParameterUnitType(FlowType)
                If (UnitTypeIndex >= 0) Then
                    Units = ParameterData.PreferredUnits(UnitTypeIndex)
                    GRD_Data.Cell(CellPropertySettings.flexcpText, 2, GridCol) = Units
                    ColUnits(GridCol) = Units
                Else
                    GRD_Data.Cell(CellPropertySettings.flexcpText, 2, GridCol) = ""
                    ColUnits(GridCol) = "None"
                End If
            End If
            'Heat Rate units (dependant - nonindependant parameter)
            GridCol = 2
            GRD_Data.Cell(CellPropertySettings.flexcpText, 1, GridCol) = "Heat Rate"
            Units = .HeatRateCurveUnits
            If UnitsExist(Units) Then
                GRD_Data.Cell(CellPropertySettings.flexcpText, 2, GridCol) = Units
                ColUnits(GridCol) = Units
            Else
                ' This uses the same unit family (25) that ColUnitFamily gives the heat rate
                ' column.
                Units = ParameterData.PreferredUnits(25)
                GRD_Data.Cell(CellPropertySettings.flexcpText, 2, GridCol) = Units
                ColUnits(GridCol) = Units
            End If
        End With

        'load the data into the data grid
        With GRD_Data
            Dim Row As Integer
            For Row = 1 To RawDataObj.NumDataPoints
                .TextMatrix(Row + FirstDataRowOffset, 1) = CStr(RawDataObj.XValue(Row))
                Dim Col As Integer
                ' Col indexes ColYRawDataIndex, which holds NumDataCols+1 entries (0 to 2), so the
                ' grid must not have more than NumDataCols+1 columns.
                For Col = 1 To GRD_Data.Cols - 1
                    ' Only columns whose raw data index is above zero are filled here. Column 1
                    ' (index 0) and column 0 (index -1) are skipped, which is why the X values are
                    ' written separately on the line above.
                    If ColYRawDataIndex(Col) > 0 Then
                        ' Y values not above the special output flag show as empty cells rather
                        ' than as numbers.
                        If RawDataObj.YValue(Row, ColYRawDataIndex(Col)) > GetSpecialOutputFlags(0, True) Then
                            GRD_Data.TextMatrix(Row + FirstDataRowOffset, Col) = CStr(RawDataObj.YValue(Row, ColYRawDataIndex(Col)))
                        Else
                            GRD_Data.TextMatrix(Row + FirstDataRowOffset, Col) = ""
                        End If
                    End If
                Next Col
            Next Row
        End With

        With SourceForm.cFormJCTObj.SpecificJunctionType
            Dim GridRow As Integer

            'Curve fit type (polynomial versus table look up (xy interpolation)
            GridCol = 2
            ColCurveFitConstants(GridCol).CurveFitType = .HeatRateCurveFitType

            'Load the curve fit list box by first selecting the right control and then highlighting the selected item
            LST_CurveFitType.SelectedIndex = LST_CurveFitType.AFTListGetIndex(.HeatRateCurveFitType)

            'Load the curve fit constants

            'first initialize the correct constant array
            For GridRow = 0 To 4
                ColCurveFitConstants(GridCol).ConstVal(GridRow) = 0
            Next GridRow
            'second get the number of constants that need to be loaded
            ColCurveFitConstants(GridCol).NumConstants = .NumHeatRateCurveFitConsts

            'third get the constants
            For GridRow = 0 To .NumHeatRateCurveFitConsts - 1
                ColCurveFitConstants(GridCol).ConstVal(GridRow) = .HeatRateCurveFitConstant(GridRow)
            Next GridRow

            'get the maximum value for the independant variable (only useful for special curvefit cases
            'when the independant variable is calculated, not read from the raw data)
            mvarMaxGraphX = .HeatRateMaxGraphX

        End With

        'Update the frontend

        DisplayConstants()

        'write the graph toolbar max graph X variable
        If mvarMaxGraphX > 0 Then
            TXT_MaxX_0.Text = CStr(mvarMaxGraphX)
        Else
            TXT_MaxX_0.Text = ""
        End If

        'graph the data
        UpdateGraph(-1)

        Call LoadCurveFitComponents()
        ItemSelectedToFitCurve(8) = True

        ' UpdateGraph and LoadCurveFitComponents above still run with LoadFlag True, so they are
        ' treated as loading rather than user entry.
        LoadFlag = False

        ' The wait cursor is set again for UpdateEqn and the grid header and colour updates that
        ' follow.
        Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
        UpdateEqn()

        Dim ConstantIndex As Integer
        For ConstantIndex = 0 To 4
        Next ConstantIndex
        SetConstantGridHeaders()
        ColorDataGridOptionalColumns()

        Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default


    End Sub

    ''' <summary>
    ''' Writes the dialog's raw data, units, fit type, constants and max graph X back to the source
    ''' form's temp data and junction type.
    ''' </summary>
    Friend Sub XferHexHeatRateDataFromForm(ByRef SourceForm As HexForm)
        If EXE_Mode Then On Error Resume Next
        Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor

        'copy the data from raw data object into the configportion of the Hex object
        Call TransferUnitsToRawDataObj()
        SourceForm.TempHeatRawDataObj.CopyMeFrom(RawDataObj)

        Dim GridCol As Integer
        Dim ConstantIndex As Integer
        'Some configurations are special, the independant variable may be related to other junction parameters
        'and the units are not allowed to be changed. Also, the curve fit is typically defined in both the
        'BaseValue and Ratio variables.
        'flow parameter (independant parameter)
        With SourceForm.FormJctObj.SpecificJunctionType
            GridCol = 1
            ' Flow type and units are written only when column 1 is a flow column, and the heat
            ' rate settings only when column 2 is a heat rate column. Otherwise the junction keeps
            ' its previous values.
            If (ColDataType(GridCol) = colDataTypeEnum.colDataTypeVolMassFlow) Then
                .HeatRateFlowType = FlowType

                'flow parameter units (independant parameter)
                .HeatRateFlowUnits = GRD_Data.Cell(CellPropertySettings.flexcpText, 2, GridCol)
            End If

            'head unts (dependant - nonindependant parameter
            GridCol = 2
            If (ColDataType(GridCol) = colDataTypeEnum.colDataTypeHeatRate) Then
                'head units (dependant - nonindependant parameter)
                .HeatRateCurveUnits = GRD_Data.Cell(CellPropertySettings.flexcpText, 2, GridCol)

                'Curve fit model type (polynomial versus linear tables, etc.
                .HeatRateCurveFitType = ColCurveFitConstants(GridCol).CurveFitType
            End If

            'Save the curve fit constants
            Select Case .HeatRateCurveFitType
                Case curvefittypeEnums.curvefittypePolynomial
                    'first save the number of constants
                    .NumHeatRateCurveFitConsts = ColCurveFitConstants(GridCol).NumConstants
                    'second reset the curve fit constants
                    For ConstantIndex = 0 To 4
                        .HeatRateCurveFitConstant(ConstantIndex) = 0
                    Next ConstantIndex
                    'third load the constants
                    For ConstantIndex = 0 To ColCurveFitConstants(GridCol).NumConstants - 1
                        .HeatRateCurveFitConstant(ConstantIndex) = ColCurveFitConstants(GridCol).ConstVal(ConstantIndex)
                    Next ConstantIndex
                Case curvefittypeEnums.curvefittypeXYInterpolation
                    .NumHeatRateCurveFitConsts = 0 'no constants, they are all on the tabs
            End Select

            .HeatRateMaxGraphX = mvarMaxGraphX
        End With

        Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
    End Sub

#End Region

#Region "Configured by Pumps or other equipment"


    ''' <summary>
    ''' Turns on/off the flash timer (causes the create button to do a the font dialog flash.
    ''' </summary>
    ''' <param name="State"></param>
    ''' <remarks>The dialog flashes if the user enters a control and the create button has not been 
    ''' clicked on and the state of the dialog is a "create/edit" state and the grid contains data and also
    ''' the grid is not in full edit mode.</remarks>
    Private Sub ButtonFlash(ByRef State As Boolean)
        ' When flashing is turned off in preferences the call returns at once, leaving the timer
        ' and button colour as they are.
        If GeneralPref.NumFlashes = 0 Then Exit Sub

        ' The flash count restarts on every call, including stop calls.
        ButtonFlashCount = 0
        With TIM_ButtonFlash
            ' A True call while the timer is already running falls into this Else branch and stops
            ' the flash, so True toggles rather than restarts a running flash.
            If (State And Not .Enabled) Then
                ' 250 ms gives four ticks per second.
                .Interval = 250
                .Enabled = True
            Else
                .Enabled = False
                BTN_Create.BackColor = System.Drawing.SystemColors.Control
            End If
        End With
    End Sub

    Private Sub BTN_Create_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Create.Leave
        ButtonFlash(False)
    End Sub

    Private Sub BTN_DensityInfo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_DensityInfo.Click
        ShowMessage(New StringBuilder().AppendLine("The density is a REQUIRED fluid property, used for gas thermodynamic calculations in a fluid. Five density models are available. ").AppendLine().AppendLine("Method #1, the Ideal Gas method, does not require any information on density. It uses the molecular weight of the gas and the local pressure and temperature.").AppendLine().AppendLine("Method #2, the Redlich-Kwong method, employs critical property data entered as constants above.").AppendLine().AppendLine("Method #3, the Three-Parameter method, uses critical property data and the acentric factor entered as constants above.").AppendLine().AppendLine("Method #4 uses a constant compressibility factor, Z, entered above.").AppendLine().AppendLine("Method #5 uses a 1-D or 2-D table entered in the table area above. This allows the density dependence on temperature and pressure to be accounted for.").ToString(), MessageBoxButtons.OK, MessageBoxIcon.Information, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
    End Sub

    Private Sub BTN_EditDensityPressures_Click(eventSender As Object, eventArgs As EventArgs) Handles BTN_EditDensityPressures.Click
        ' The target grid is recorded before the shared context menu opens, so the menu handlers
        ' can tell which pressure grid to edit.
        CurrentEditGrid = EditGridEnum.editgridPressDensity
        ' The menu opens directly below the clicked button.
        mEditGrid.Show(CType(eventSender, Control), 0, CType(eventSender, Button).Height)
    End Sub

    Private Sub BTN_EditEnthalpyPressures_Click(eventSender As Object, eventArgs As EventArgs) Handles BTN_EditEnthalpyPressures.Click
        CurrentEditGrid = EditGridEnum.editgridPressEnthalpy
        mEditGrid.Show(CType(eventSender, Control), 0, CType(eventSender, Button).Height)
    End Sub

    Private Sub BTN_EnthalpyInfo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_EnthalpyInfo.Click
        ShowMessage(New StringBuilder().AppendLine("The enthalpy is a REQUIRED fluid property, used for energy balance calculations in a fluid. Three enthalpy models are available. At minimum, you need to provide reference conditions (used for Method #1). For simple calculations with relatively small pressure variations, Method #1 is generally sufficient.").AppendLine().AppendLine("Method #1, the Reference Enthalpy method, requires entry of an enthalpy and its corresponding temperature in the Reference Conditions area. This is a more limited form of Method #2.").AppendLine().AppendLine("Method #2, the Generalized Enthalpy method, employs critical property data. The Reference Conditions are required to determine a generalized enthalpy.").AppendLine().AppendLine("Method #3 uses a 1-D or 2-D table entered in the table area above. This allows the enthalpy dependence on temperature and pressure to be accounted for.").ToString, MessageBoxButtons.OK, MessageBoxIcon.Information, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
    End Sub

    Private Sub BTN_FluidConstantsInfo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_FluidConstantsInfo.Click
        ShowMessage("The molecular weight is a REQUIRED fluid property, while all others above are optional. The compressibility factor, Z, is used as a direct correction of the equation of state. The critical pressure, temperature and acentric factor are used in more sophisticated equation of state models.", MessageBoxButtons.OK, MessageBoxIcon.Information, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
    End Sub

    Private Sub GRD_Data_AfterEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_Data.AfterEdit
        ' Any committed cell edit marks the configuration as being edited.
        PumpConfigDataStatus = ConfigStatus.statusEditing
    End Sub

#End Region

End Class
