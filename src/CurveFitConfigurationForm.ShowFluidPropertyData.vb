' Prepares this curve-fit form for entering or changing a custom fluid's property data.
' ShowFluidPropertyData resets the form and, in edit mode, copies the source fluid. It fills the
' independent-variable list, whose change handler calls SetupFluidGrid to size the per-column
' arrays (ColDataType, ColUnits, ColYRawDataIndex, ColPropertyObjIndex and others). It then copies
' raw data points and stored curve-fit constants into those columns and builds the fluid constants
' grid. LoadFlag stays True while this runs, so the handler skips clearing and rearranging the
' grid mid-load. The column arrays must be sized before units, raw data or constants are written
' to them.
Option Strict Off
Option Explicit On
Imports C1.Win.C1FlexGrid.Classic

Partial Friend Class CurveFitConfigurationForm
	Inherits System.Windows.Forms.Form
	' SPECIAL LOAD FLAG TO CONTROL LOADING OF DATA GRID
	' Corresponding Units Family
	' Type of Data in Column (X var or dependant Var)
	' Column number in RawDatasetObject
	' Data Type Code Used in Fluid Object
	' The first row of data in the Data Grid.
	' Will be 2 for pumps and valves, which will have two rows of descriptive information at the top of the grid.
	' this will be 0 for heat ex pipes, since they have only a single row of headers.
	' The type of configuration for a pump.
	' May be overrided here


	Private Function GetMaxXAxisValue(ByRef LocalConstants() As Single, Optional ByRef NumConstants As Integer = 0, Optional ByRef RoundValue As Boolean = False) As Single
		
		' Working copy of the raw data's largest X value, used only in the pump case.
		Dim MaxData As Single
		' Set when the runout flow rate is smaller than the data's largest X; a set flag skips
		' rounding so the axis still reaches the data.
		Dim Overflow As Boolean
		Dim tempRefParam4 As Integer
		Dim tempRefParam5 As Integer
		
		Overflow = False
		' Starts from the stored graph maximum. Each case below falls back only while the result
		' is still zero or negative.
		GetMaxXAxisValue = mvarMaxGraphX
		
		Select Case mvarFormUsageType
			Case formusageEnum.formusagePump
				' For pumps, the runout flow rate text overrides the stored maximum. Example:
				' runout 100 with data reaching 120 gives 120 with Overflow set.
				GetMaxXAxisValue = CSingle(TXT_RunoutFlowRate.Text, False, False)
				If GetMaxXAxisValue > 0 Then
					MaxData = MaxRawDataIndependentVar
					If MaxData > GetMaxXAxisValue Then
						GetMaxXAxisValue = MaxData
						Overflow = True
					End If
				End If
				If GetMaxXAxisValue <= 0 And NumConstants > 1 Then
					' Needs more than one curve constant; FindPumpCurveZero gets the constants and
					' their count.
					GetMaxXAxisValue = FindPumpCurveZero(LocalConstants, NumConstants)
				End If
				If GetMaxXAxisValue <= 0 Then
					' Adds 5% headroom: a largest data X of 200 gives 210. An empty or
					' non-positive data set falls through to the fixed 50.
					GetMaxXAxisValue = MaxRawDataIndependentVar * 1.05
				End If
				If GetMaxXAxisValue <= 0 Then
					GetMaxXAxisValue = 50
				End If
			Case formusageEnum.formusageNonPumpJct, formusageEnum.formusageSpecialValve, formusageEnum.formusageHexHeatRate, formusageEnum.formusageReliefValve, formusageEnum.formusageCheckValveDecelData
				If GetMaxXAxisValue <= 0 Then
					GetMaxXAxisValue = MaxRawDataIndependentVar * 1.05
				End If
				If GetMaxXAxisValue <= 0 Then
					GetMaxXAxisValue = 50
				End If
			Case formusageEnum.formusageFluidProperties, formusageEnum.formusagePipeProperties, formusageEnum.formusageInsulationProperties, formusageEnum.formusageSolidProperties
				If GetMaxXAxisValue <= 0 Then
					GetMaxXAxisValue = MaxRawDataIndependentVar * 1.05
				End If
				If GetMaxXAxisValue <= 0 Then
					' Property forms fall back to the maximum temperature box. The
					' independent-variable handler sets that box to "100" for the pressure-based
					' types.
					GetMaxXAxisValue = CSingle(TXT_MaxTemp.Text, False, False)
				End If
		End Select 
		
		' Values below 10000 pass 1 to RoundNumber and larger ones pass 2. The arguments go
		' through temporaries because RoundNumber takes them ByRef.
		If RoundValue And Not Overflow Then
			If GetMaxXAxisValue < 10000 Then
				tempRefParam5 = 1
				GetMaxXAxisValue = RoundNumber(GetMaxXAxisValue, 1, tempRefParam5)
			Else
				tempRefParam4 = 2
				GetMaxXAxisValue = RoundNumber(GetMaxXAxisValue, 1, tempRefParam4)
			End If
		End If
		
	End Function
	''' <summary>
	''' Counts grid rows holding both an X value and a column 2 value, after RemoveNonNumericInGrid
	''' strips non-numeric entries from the grid.
	''' </summary>
	Private Function NumDataRows() As Integer
		
		Call RemoveNonNumericInGrid(GRD_Data, 3, -1)
		
		With GRD_Data
			NumDataRows = 0
			' FirstDataRowOffset counts the fixed name and units rows, so with an offset of 2 the
			' first data row is 3.
			For i As Integer = FirstDataRowOffset + 1 To .Rows - 1
				' A row is counted only when both column 1 and column 2 are non-empty. Rows with
				' only table-column data are not counted.
				If (Not String.IsNullOrEmpty(CStr(.TextMatrix(i, 1))) And Not String.IsNullOrEmpty(CStr(.TextMatrix(i, 2)))) Then
					NumDataRows = NumDataRows + 1
				End If
			Next 
		End With
	End Function
	''' <summary>
	''' Rebuilds the checklist of fittable columns, binding each entry to its grid column number so
	''' ItemIsChecked can look it up by column.
	''' </summary>
	Private Sub LoadCurveFitComponents()

		With LST_CurveFitComponents
			.BindStart()
			For i As Integer = 1 To NumDataCols
				If ColDependantType(i) = colDependantTypeEnum.colDependantY Then .AFTListAdd(GetColDataTypeStringForCol(i, False), i)
			Next 
			.BindEnd()
		End With
		
		
		' Runs the Select All button handler directly after the list is rebuilt.
		BTN_Select_All_Click(BTN_Select_All, New System.EventArgs())
		
	End Sub
	''' <summary>
	''' True once any data row has both an X value and a value in the given density table column.
	''' DensityCurve is an offset from the column GetGridColForDataType returns for density tables.
	''' </summary>
	Private Function IsDensityTableDataValid(ByRef DensityCurve As Integer) As Boolean
		
		' In EXE_Mode an error does not stop the method; it returns whatever result had been
		' reached, False unless a match was found.
		If EXE_Mode Then On Error Resume Next
		
		Dim DensityColNum As Integer
		
		' If the first density table column is 17, curve 0 is column 17 and curve 9 is column 26.
		DensityColNum = GetGridColForDataType(colDataTypeEnum.colDataTypeDensityTable) + DensityCurve
		
		IsDensityTableDataValid = False
		
		With GRD_Data
			For i As Integer = FirstDataRowOffset + 1 To .Rows - 1
				If Not String.IsNullOrEmpty(CStr(.TextMatrix(i, 1))) Then
					' Only rows with an X value count, so a table value without a matching X does
					' not make the data valid.
					If Not String.IsNullOrEmpty(CStr(.TextMatrix(i, DensityColNum))) Then
						IsDensityTableDataValid = True
						Exit For
					End If
				End If
			Next 
		End With
		
	End Function
	''' <summary>
	''' Same test as IsDensityTableDataValid, applied to the enthalpy table columns offset by
	''' EnthCurve.
	''' </summary>
	Private Function IsEnthalpyTableDataValid(ByRef EnthCurve As Integer) As Boolean
		
		If EXE_Mode Then On Error Resume Next
		
		Dim EnthColNum As Integer
		
		EnthColNum = GetGridColForDataType(colDataTypeEnum.colDataTypeEnthalpyTable) + EnthCurve
		
		IsEnthalpyTableDataValid = False
		
		With GRD_Data
			For i As Integer = FirstDataRowOffset + 1 To .Rows - 1
				If Not String.IsNullOrEmpty(CStr(.TextMatrix(i, 1))) Then
					If Not String.IsNullOrEmpty(CStr(.TextMatrix(i, EnthColNum))) Then
						IsEnthalpyTableDataValid = True
						Exit For
					End If
				End If
			Next 
		End With
		
	End Function
	''' <summary>
	''' Returns whether the list entry bound to Parameter is checked.
	''' </summary>
	Private Function ItemIsChecked(ByRef Parameter As Integer) As Boolean
		
		Dim ListIndex As Integer
		
		' Translates the bound column number into the list position before reading the checked
		' state.
		ListIndex = LST_CurveFitComponents.AFTListGetIndex(Parameter)
		ItemIsChecked = LST_CurveFitComponents.GetItemChecked(ListIndex)
		
	End Function
	''' <summary>
	''' Entry point that opens the form for a new fluid, or for an existing one when LocalEditMode
	''' is True. In edit mode SourceFluidObj provides everything loaded, and its raw data set,
	''' constants and units are read in both modes.
	''' </summary>
	Friend Sub ShowFluidPropertyData(ByRef SourceForm As System.Windows.Forms.Form, Optional ByRef SourceFluidObj As CFluid = Nothing, Optional ByRef LocalEditMode As Boolean = False)
		
		If EXE_Mode Then On Error Resume Next
		
		System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
		
		HelpContextID = 517
		
		Call LoadFormControls()
		Call ClearGraphs()
		
		' Holds the independent-variable handler back from clearing GRD_Data and rearranging the
		' form while the grid is being filled.
		LoadFlag = True
		
		mvarFluidObj = Nothing
		mvarFluidObj = New CFluid
		
		PumpConfigDataStatus = ConfigStatus.statusNONE
		
		OPT_ConfigurationMethod_Simple.Checked = True
		
		mvarFormUsageType = formusageEnum.formusageFluidProperties
		mvarConfigType = pumpconfigtype.configOther
		
		mvarCurrentConfig = 0
		
		Width = 650
		Height = 550
		MinimumSize = New System.Drawing.Size(New System.Drawing.Point(485, 450))
		
		' Two frozen rows hold each column's property name (row 1) and units (row 2), so data
		' begins at row FirstDataRowOffset + 1.
		GRD_Data.FrozenRows = 2
		FirstDataRowOffset = GRD_Data.FrozenRows
		
		If Not LocalEditMode Then
			Text = "Add New Fluid"
		Else
			Text = "Change Fluid Data"
		End If
		
		' Save index of custom fluid we are adding to or reviewing
		OriginalCustomIndex = 0
		
		If LocalEditMode Then
			' The fluid name is copied separately and then used to find the custom-fluid index
			' that OriginalCustomIndex records.
			mvarFluidObj.CopyMeFromFluidData(SourceFluidObj, False, False)
			mvarFluidObj.FluidName = SourceFluidObj.FluidName
			OriginalCustomIndex = GetCustomFluidIndex(mvarFluidObj.FluidName)
		End If
		
		' Filling the list can select index 0, which runs the selection handler; that handler
		' calls SetupFluidGrid to size the column arrays used below.
		Call LoadFluidPropertyIndependentTypes()
		
		If LocalEditMode Then
			mvarFluidObj.IndependentVariableType = SourceFluidObj.IndependentVariableType
			If Not mvarFluidObj.IndependentVariableType = 0 Then
				' A type of 0 is already the default selection, so only non-zero types are
				' reselected here.
				CMB_FluidPropertyIndependentVariable.SelectedIndex = CMB_FluidPropertyIndependentVariable.AFTListGetIndex(mvarFluidObj.IndependentVariableType)
			End If
		End If
		
		' Must arrange the form before assigning values to other user interface variables
		ArrangeForm()
		
		LoadFluidPropertyUnits()
		
		RawDataObj = Nothing
		RawDataObj = New CRawDataSet
		
		Dim i As Integer
		Dim j As Integer
		Dim SourceRawDataObj As CRawDataSet
		Dim NumEnthToLoad As Integer
		Dim NumDensToLoad As Integer
		
		' Raw data is loaded only when the source holds at least one raw data set.
		If Not SourceFluidObj.RawDataSet Is Nothing And SourceFluidObj.NumRawDataSets > 0 Then
			'load raw data from object
			SourceRawDataObj = SourceFluidObj.RawDataSet
			NumEnthToLoad = SourceFluidObj.NumPressure_EnthalpyCurves
			For i = 0 To 9
				If i < NumEnthToLoad Then
					' Enthalpy table columns map to consecutive raw data columns starting at
					' GetEnthalpyTableRawDataFirstCol; slots beyond the curve count are set to 0,
					' which means no data.
					ColYRawDataIndex(FirstEnthalpyCol + i) = mvarFluidObj.GetEnthalpyTableRawDataFirstCol + i
				Else
					ColYRawDataIndex(FirstEnthalpyCol + i) = 0
				End If
			Next 
			NumDensToLoad = SourceFluidObj.NumPressure_DensityCurves
			For i = 0 To 9
				If i < NumDensToLoad Then
					' Density tables continue right after the last enthalpy table. Example:
					' enthalpy tables in raw columns 6 to 8 put the density tables at 9 onward.
					' With no enthalpy curves, the last property column (raw index 5) is used as
					' the base, so the density tables start at 6.
					ColYRawDataIndex(FirstDensityCol + i) = ColYRawDataIndex(FirstEnthalpyCol + NumEnthToLoad - 1) + i + 1
				Else
					ColYRawDataIndex(FirstDensityCol + i) = 0
				End If
			Next 
			For i = 1 To SourceRawDataObj.NumDataPoints
				GRD_Data.TextMatrix(i + FirstDataRowOffset, 1) = CStr(SourceRawDataObj.XValue(i))
				' Column 1 has raw index 0 and is skipped here, since the X value was written just
				' above.
				For j = 1 To GRD_Data.Cols - 1
					If ColYRawDataIndex(j) > 0 Then
						' Values not above the threshold from GetSpecialOutputFlags(0, True) are
						' shown as empty cells rather than numbers.
						If SourceRawDataObj.YValue(i, ColYRawDataIndex(j)) > GetSpecialOutputFlags(0, True) Then
							GRD_Data.TextMatrix(i + FirstDataRowOffset, j) = CStr(SourceRawDataObj.YValue(i, ColYRawDataIndex(j)))
						Else
							GRD_Data.TextMatrix(i + FirstDataRowOffset, j) = ""
						End If
					End If
				Next 
			Next 
			SourceRawDataObj = Nothing
			With RawDataObj
				' The form's working raw data set is filled by CopyMeFrom from the source's set,
				' after the grid was filled from the same set.
				.CopyMeFrom(SourceFluidObj.RawDataSet)
			End With
		End If
		
		' Setup the current form lists
		If LocalEditMode Then
			CMB_FluidPropertyIndependentVariable.SelectedIndex = CMB_FluidPropertyIndependentVariable.AFTListGetIndex(mvarFluidObj.IndependentVariableType)
			
			' Edit mode loads the rest of the fluid's data through LoadEditFluidData. New fluids
			' get empty ten-point pressure grids instead.
			Call LoadEditFluidData()
		Else
			CMB_FluidPropertyIndependentVariable.SelectedIndex = CMB_FluidPropertyIndependentVariable.AFTListGetIndex(0)
			
			Call SetupPressDensityGrid()
			Call SetupPressEnthGrid()
		End If
		
		With mvarFluidObj
			
			' 6/19/98 - Newly added.  Bring out any curve fit data that may already be available.
			Dim CurveFitType As Integer
			' Every dependent column starts with the fluid's viscosity fit type. Only column 2's
			' type sets the fit-type list, where the fluid polynomial type maps to list value 1.
			CurveFitType = .ViscosityCurveFitType
			For i = 2 To NumDataCols
				ColCurveFitConstants(i).CurveFitType = CurveFitType
				If i = 2 Then 'cmtCurveFitViscosity
					Select Case ColCurveFitConstants(i).CurveFitType
						Case curvefittypeEnums.curvefittypePolynomialFluid 'cmtCurveFitFluidViscosity
							LST_CurveFitType.SelectedIndex = LST_CurveFitType.AFTListGetIndex(1)
						Case Else
							LST_CurveFitType.SelectedIndex = LST_CurveFitType.AFTListGetIndex(CInt(ColCurveFitConstants(i).CurveFitType))
					End Select
				End If
				' All five constant slots are zeroed first, so slots beyond the stored count read
				' as 0.
				For j = 0 To 4
					ColCurveFitConstants(i).ConstVal(j) = 0
				Next 
				ColCurveFitConstants(i).NumConstants = .NumCurveFitConsts(ColPropertyObjIndex(i), -1)
				Select Case ColPropertyObjIndex(i)
					' Table properties (8 and 9) store a set of constants per curve, selected by
					' the column's offset from its group's first column (0 to 9). Other properties
					' read set 1.
					Case 8 'enthalpy tables
						For j = 0 To .NumCurveFitConsts(ColPropertyObjIndex(i), -1) - 1
							ColCurveFitConstants(i).ConstVal(j) = .CurveFitConstant(ColPropertyObjIndex(i), j, i - FirstEnthalpyCol)
						Next 
					Case 9 'rho = dens (independent points) curves
						For j = 0 To .NumCurveFitConsts(ColPropertyObjIndex(i), -1) - 1
							ColCurveFitConstants(i).ConstVal(j) = .CurveFitConstant(ColPropertyObjIndex(i), j, i - FirstDensityCol)
						Next 
					Case Else
						For j = 0 To .NumCurveFitConsts(ColPropertyObjIndex(i), -1) - 1
							ColCurveFitConstants(i).ConstVal(j) = .CurveFitConstant(ColPropertyObjIndex(i), j, 1)
						Next 
				End Select
			Next 
		End With
			
		Call DisplayConstants()
		
		' Load fluid constants
		With GRD_FluidConstants
			' A header row plus five constants gives six rows. Values are shown only when present:
			' molecular weight and Z when positive, the acentric factor when non-zero, Pc and Tc
			' when their units exist.
			.Cols = 3
			.Rows = 6
			.TextMatrix(0, 0) = "Constant"
			.TextMatrix(0, 1) = "Value"
			.TextMatrix(0, 2) = "Units"
			.TextMatrix(1, 0) = "Molecular Weight"
			.TextMatrix(2, 0) = "Compressibility Factor"
			.TextMatrix(3, 0) = "Critical Pressure"
			.TextMatrix(4, 0) = "Critical Temperature"
			.TextMatrix(5, 0) = "Acentric Factor"
			If SourceFluidObj.MolecularWeight > 0 Then
				.TextMatrix(1, 1) = CStr(SourceFluidObj.MolecularWeight)
			End If
			.TextMatrix(1, 2) = "amu"
			' Unit cells for constants that have no unit choice are given the button-face color.
			SetGridCellColor(GRD_FluidConstants, System.Drawing.SystemColors.ButtonFace, 1, 2)
			If SourceFluidObj.Z > 0 Then
				.TextMatrix(2, 1) = CStr(SourceFluidObj.Z)
			End If
			SetGridCellColor(GRD_FluidConstants, OptionalColor, 2, 1)
			SetGridCellColor(GRD_FluidConstants, System.Drawing.SystemColors.ButtonFace, 2, 2)
			If UnitsExist(SourceFluidObj.PcUnits) Then
				.TextMatrix(3, 1) = CStr(SourceFluidObj.PC)
				.TextMatrix(3, 2) = SourceFluidObj.PcUnits
			Else
				' Without stored units, Pc and Tc show the preferred units for their unit
				' families, and their value cells stay empty.
				.TextMatrix(3, 2) = ParameterData.PreferredUnits(6)
			End If
			SetGridCellColor(GRD_FluidConstants, OptionalColor, 3, 1)
			.Cell(CellPropertySettings.flexcpData, 3, 2) = 1
			If UnitsExist(SourceFluidObj.TcUnits) Then
				.TextMatrix(4, 1) = CStr(SourceFluidObj.TC)
				.TextMatrix(4, 2) = SourceFluidObj.TcUnits
			Else
				.TextMatrix(4, 2) = ParameterData.PreferredUnits(7)
			End If
			SetGridCellColor(GRD_FluidConstants, OptionalColor, 4, 1)
			.Cell(CellPropertySettings.flexcpData, 4, 2) = 1
			If Not SourceFluidObj.AcentricFactor = 0 Then
				.TextMatrix(5, 1) = CStr(SourceFluidObj.AcentricFactor)
			End If
			SetGridCellColor(GRD_FluidConstants, OptionalColor, 5, 1)
			SetGridCellColor(GRD_FluidConstants, System.Drawing.SystemColors.ButtonFace, 5, 2)
			
			.FixedAlignment(0) = AlignmentSettings.flexAlignCenterCenter
			.FixedAlignment(1) = AlignmentSettings.flexAlignCenterCenter
			.FixedAlignment(2) = AlignmentSettings.flexAlignCenterCenter
			.ColAlignment(0) = AlignmentSettings.flexAlignLeftCenter
			.ColAlignment(1) = AlignmentSettings.flexAlignRightCenter
			.ColAlignment(2) = AlignmentSettings.flexAlignLeftCenter
			
			' Minimum widths are enforced before the generic sizing and the autosize of the value
			' column.
			If .ColWidth(1) < 1000 Then .ColWidth(1) = 1000
			If .ColWidth(2) < 1500 Then .ColWidth(2) = 1500
			SizeGridGeneric(GRD_FluidConstants, 10, 0, False, False)
			.AutoSizeCol(1, 20)
			
		End With
		
		UpdateGraph(-1)
		
		LoadCurveFitComponents()
		
		ItemSelectedToFitCurve(16) = True 'Fluid Enthalpy
		ItemSelectedToFitCurve(18) = True 'Fluid Density
		ItemSelectedToFitCurve(15) = True ' Viscosity
		
		' Cleared only after the grid, lists and graph are loaded, so edits made from here on run
		' the handlers' full paths.
		LoadFlag = False
		
		System.Windows.Forms.Cursor.Current = Cursors.Default
		
		'Assure that the equation graph display is correct.
		UpdateEqn()
		
	End Sub
	''' <summary>
	''' Builds the pressure grid for density tables: a header plus rows P1 to P10, one per density
	''' table column. Clear() first removes any previous pressures.
	''' </summary>
	Private Sub SetupPressDensityGrid()
		
		If EXE_Mode Then On Error Resume Next
		
		Dim i As Integer
		
		With GRD_PressDensity
			.Cols = 2
			.Rows = 11
			.Clear()
			
			.TextMatrix(0, 0) = "Point"
			.TextMatrix(0, 1) = "Pressure"
			.FixedAlignment(0) = AlignmentSettings.flexAlignCenterBottom
			.FixedAlignment(1) = AlignmentSettings.flexAlignCenterBottom
			.ColWidth(0) = 50
			.ColWidth(1) = 65
			.ColAlignment(0) = AlignmentSettings.flexAlignCenterBottom
			.ColAlignment(1) = AlignmentSettings.flexAlignRightBottom
			For i = 1 To 10
				.TextMatrix(i, 0) = "P" & CStr(i)
			Next 
			
			' Color Optional Data:
			.Cell(CellPropertySettings.flexcpBackColor, 1, 1, .Rows - 1, 1) = OptionalColor
			
		End With
		
	End Sub
	''' <summary>
	''' Same layout as SetupPressDensityGrid, applied to the enthalpy table pressures.
	''' </summary>
	Private Sub SetupPressEnthGrid()
		
		If EXE_Mode Then On Error Resume Next
		
		Dim i As Integer
		
		With GRD_PressEnthalpy
			.Cols = 2
			.Rows = 11
			.Clear()
			
			.TextMatrix(0, 0) = "Point"
			.TextMatrix(0, 1) = "Pressure"
			.FixedAlignment(0) = AlignmentSettings.flexAlignCenterBottom
			.FixedAlignment(1) = AlignmentSettings.flexAlignCenterBottom
			.ColWidth(0) = 50
			.ColWidth(1) = 65
			.ColAlignment(0) = AlignmentSettings.flexAlignCenterBottom
			.ColAlignment(1) = AlignmentSettings.flexAlignRightBottom
			For i = 1 To 10
				.TextMatrix(i, 0) = "P" & CStr(i)
			Next 
			
			' Color Optional Data:
			.Cell(CellPropertySettings.flexcpBackColor, 1, 1, .Rows - 1, 1) = OptionalColor
			
		End With
		
	End Sub
	''' <summary>
	''' Writes each column's name into grid row 1 and its units into row 2, keeping ColUnits in step
	''' with row 2.
	''' </summary>
	Private Sub LoadFluidPropertyUnits()
		
		If EXE_Mode Then On Error Resume Next
		
		Dim i As Integer
		Dim LocalUnits As String

		With mvarFluidObj
			' Set Grid units
			i = 1
			' A temperature independent variable uses the fluid's temperature units, or the
			' family's preferred units if none exist. Any other type is labeled "Percent".
			If .IndependentVariableType = 0 Then
				GRD_Data.Cell(CellPropertySettings.flexcpText, 1, i) = GetColDataTypeStringForCol(i, False)
				LocalUnits = .TemperatureUnits
				If UnitsExist(LocalUnits) Then
					GRD_Data.Cell(CellPropertySettings.flexcpText, 2, i) = LocalUnits
					ColUnits(i) = LocalUnits
				Else
					LocalUnits = ParameterData.PreferredUnits(ColUnitFamily(i))
					GRD_Data.Cell(CellPropertySettings.flexcpText, 2, i) = LocalUnits
					ColUnits(i) = LocalUnits
				End If
			Else
				GRD_Data.Cell(CellPropertySettings.flexcpText, 1, i) = GetColDataTypeStringForCol(i, False)
				LocalUnits = "Percent"
				GRD_Data.Cell(CellPropertySettings.flexcpText, 2, i) = LocalUnits
				ColUnits(i) = LocalUnits
			End If
			' Now rest of the data
			For i = 2 To NumDataCols
				' Set column headers to fluid property data type string
				GRD_Data.Cell(CellPropertySettings.flexcpText, 1, i) = GetColDataTypeStringForCol(i, False)
				' Columns with unit family -1 get a name but no units.
				If ColUnitFamily(i) <> -1 Then
					LocalUnits = .PropertyUnits(ColPropertyObjIndex(i))
					' Stored units are kept only if they exist and belong to the column's family.
					' Otherwise the family's preferred units replace them.
					If UnitsExist(LocalUnits) And IsUnitsInFamily(ColUnitFamily(i), LocalUnits) Then
						GRD_Data.Cell(CellPropertySettings.flexcpText, 2, i) = LocalUnits
						ColUnits(i) = LocalUnits
					Else
						LocalUnits = ParameterData.PreferredUnits(ColUnitFamily(i))
						GRD_Data.Cell(CellPropertySettings.flexcpText, 2, i) = LocalUnits
						ColUnits(i) = LocalUnits
					End If
				End If
			Next 
			
		End With
		
		' The pressure unit lists are filled with absolute pressure units.
		Call UNITS.Load_PressureAbsolute_Units(CMB_PressEnthUnits)
		Call UNITS.Load_PressureAbsolute_Units(CMB_PressDensityUnits)
		Call UNITS.Load_Enthalpy_Units(CMB_RefEnthalpyUnits)

	End Sub

	''' <summary>
	''' Applies a new independent variable type and rebuilds the column layout for it. This handler
	''' also runs during form load, while LoadFlag is True.
	''' </summary>
	Private Sub CMB_FluidPropertyIndependentVariable_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_FluidPropertyIndependentVariable.SelectedIndexChanged
		
		mvarFluidObj.IndependentVariableType = CMB_FluidPropertyIndependentVariable.AFTListSelectedValue
		' The grid is cleared only outside loading, so data written by ShowFluidPropertyData
		' survives the first selection.
		If Not LoadFlag Then GRD_Data.Clear()
		Call SetupFluidGrid()
		
		Select Case mvarFluidObj.IndependentVariableType
			Case 0 ' Temperature
				TAB_ConfigData.TabVisible = True
				Call EnableTextBox(TXT_MaxTemp, True, False, False)
				Call EnableTextBox(TXT_MinTemp, True, False, False)
				TAB_Graph_2.Text = "  " & GetFluidPropertyText(2, False) & "  "
				TAB_Graph_3.Text = "  " & GetFluidPropertyText(3, False) & "  "
			Case 1, 2 ' Pressure and enthalpy, pressure and density
				' Pressure-based types disable the temperature range boxes and set them to 0 and
				' 100, and they hide the configuration data tab.
				Call EnableTextBox(TXT_MaxTemp, False, False, False)
				Call EnableTextBox(TXT_MinTemp, False, False, False)
				TXT_MaxTemp.Text = "100"
				TXT_MinTemp.Text = "0"
				TAB_ConfigData.TabVisible = False
				TAB_Graph_2.Text = "  " & GetFluidPropertyText(6, False) & "  "
				TAB_Graph_3.Text = "  " & GetFluidPropertyText(7, False) & "  "
		End Select 
		' Outside loading, the layout, units, fit list and optional-column colors are rebuilt for
		' the new columns. During loading ShowFluidPropertyData does these steps itself.
		If Not LoadFlag Then
			ArrangeForm()
			Call LoadFluidPropertyUnits()
			Call LoadCurveFitComponents()
			Call ColorDataGridOptionalColumns()
		End If
		
		Call DisplayConstants()

		TAB_Data.SelectedIndex = 0

	End Sub
	''' <summary>
	''' Adds only the entry with value 0 to the independent-variable list. If nothing is selected,
	''' the first item is selected.
	''' </summary>
	Private Sub LoadFluidPropertyIndependentTypes()

		On Error Resume Next
		With CMB_FluidPropertyIndependentVariable
			.BindStart()
			.AFTListAdd(FluidIndVarText(0, True, 0), 0)
			.BindEnd()
			If .SelectedIndex < 0 Then .SelectedIndex = 0
		End With
		
	End Sub

	''' <summary>
	''' Lays out the fluid property grid: the independent variable in column 1; density, viscosity,
	''' specific heat, thermal conductivity and vapor pressure in columns 2 to 6 (the order
	''' ImportFile reads them in); then ten enthalpy table columns and ten density table columns,
	''' whose raw data groups ShowFluidPropertyData assigns. One graph per property column, and one
	''' for the enthalpy tables.
	''' </summary>
	Private Sub SetupFluidGrid()
		Dim iCol As Integer
		Dim i As Integer
		' Property index (CFluid numbering), data type and unit family of columns 2 to 6.
		Dim PropIndex() As Integer = {0, 1, 2, 3, 4}
		Dim PropType() As colDataTypeEnum = {colDataTypeEnum.colDataTypeDensity, colDataTypeEnum.colDataTypeViscosity, colDataTypeEnum.colDataTypeSpecificHeat, colDataTypeEnum.colDataTypeThermalConductivity, colDataTypeEnum.colDataTypeVaporPressure}
		Dim PropFamily() As Integer = {8, 19, 16, 15, 12}

		If EXE_Mode Then On Error Resume Next

		' Gives FirstEnthalpyCol 7, FirstDensityCol 17 and NumDataCols 26. The ReDims make each
		' array cover indices 0 to 26.
		FirstEnthalpyCol = 2 + PropIndex.Length
		FirstDensityCol = FirstEnthalpyCol + 10
		NumDataCols = FirstDensityCol + 9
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
			' Each column gets five constant slots, 0 to 4, which ShowFluidPropertyData fills.
			ReDim ColCurveFitConstants(iCol).ConstVal(4)
		Next iCol

		' Column 0 is a fixed, non-fitted count column.
		ColDataType(0) = colDataTypeEnum.colDataTypeCount
		ColEditType(0) = colEditTypeEnum.colEditFixed
		ColDependantType(0) = colDependantTypeEnum.colNotCurveFit
		ColYRawDataIndex(0) = -1
		ColPropertyObjIndex(0) = -1

		' Type 0 is temperature; the other types are a percentage.
		ColDataType(1) = colDataTypeEnum.colDataTypeTemperature
		ColEditType(1) = colEditTypeEnum.colEditYes
		' Unit family 22 is used for every independent variable type except 0.
		If mvarFluidObj.IndependentVariableType = 0 Then ColUnitFamily(1) = UnitFamilyEnum.UnitsTemperature Else ColUnitFamily(1) = 22
		ColDependantType(1) = colDependantTypeEnum.colIndependantX
		ColYRawDataIndex(1) = 0
		ColPropertyObjIndex(1) = -1

		For i = 0 To PropIndex.Length - 1
			iCol = 2 + i
			ColDataType(iCol) = PropType(i)
			ColEditType(iCol) = colEditTypeEnum.colEditOptional
			ColUnitFamily(iCol) = PropFamily(i)
			ColDependantType(iCol) = colDependantTypeEnum.colDependantY
			' Property columns 2 to 6 take raw data indices 1 to 5. Table columns get theirs from
			' ShowFluidPropertyData.
			ColYRawDataIndex(iCol) = i + 1
			ColPropertyObjIndex(iCol) = PropIndex(i)
		Next i

		For i = 0 To 9
			iCol = FirstEnthalpyCol + i
			ColDataType(iCol) = colDataTypeEnum.colDataTypeEnthalpyTable
			ColEditType(iCol) = colEditTypeEnum.colEditOptional
			ColUnitFamily(iCol) = 21
			ColDependantType(iCol) = colDependantTypeEnum.colDependantY
			ColPropertyObjIndex(iCol) = 8
			iCol = FirstDensityCol + i
			ColDataType(iCol) = colDataTypeEnum.colDataTypeDensityTable
			ColEditType(iCol) = colEditTypeEnum.colEditOptional
			ColUnitFamily(iCol) = 8
			ColDependantType(iCol) = colDependantTypeEnum.colDependantY
			ColPropertyObjIndex(iCol) = 9
		Next i

		' Six charts result: five with one property column each, and a sixth that plots the ten
		' enthalpy table columns (7 to 16). The density table columns have no chart.
		NumDataCharts = PropIndex.Length + 1
		ReDim DataChartDefinition(NumDataCharts - 1)
		For i = 0 To NumDataCharts - 1
			With DataChartDefinition(i)
				.ChartOrder = i
				If i < PropIndex.Length Then .NumYCols = 1 Else .NumYCols = 10
				' The Y arrays are used from index 1, so they are sized to NumYCols.
				ReDim .YCol(.NumYCols)
				ReDim .YOnRight(.NumYCols)
				ReDim .YDataOnly(.NumYCols)
				ReDim .ShowYAxisText(.NumYCols)
				.XCol = 1
				If i < PropIndex.Length Then
					.YCol(1) = 2 + i
				Else
					For iCol = 1 To .NumYCols
						.YCol(iCol) = FirstEnthalpyCol + iCol - 1
					Next iCol
				End If
				.ShowYAxisText(1) = True
				' The tab caption and the only visible Y-axis text both come from the chart's
				' first Y column.
				.TabCaption = GetColDataTypeStringForCol(.YCol(1), False)
				.Title = ""
			End With
		Next i

		SizeGrid(True, True)
	End Sub

End Class
