' Loads check valve deceleration data into a two-column grid (acceleration as X, velocity as Y)
' and a single chart, and later writes the edited points and curve fit back to the caller. Other
' routines copy insulation and pipe material properties from the form into their objects, compute
' D50 and D85 from a mesh-size grid, and fill the RPM and impeller diameter combo boxes with
' distinct values. The members share form state: RawDataObj as the working copy of the points, the
' per-column arrays such as ColCurveFitConstants and ColYRawDataIndex, and LoadFlag.
' ShowCheckValveDecelData must run before XferheckValveDecelDataFromForm, because the transfer
' reads the RawDataObj and column 2 constants that the show routine sets up.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid.Classic
Imports VB = Microsoft.VisualBasic

Partial Friend Class CurveFitConfigurationForm
	Inherits System.Windows.Forms.Form
	
	
	' CurveFit Grid Globals
	' for each column
	' the dependent variable, based on the independent variable
	' This defines the index of the raw data object for each column. The only column that uses
	' this right now is the X column, which are index number is stored here.
	' PumpCurveType colums use this array as a pointer back to the raw data object (could be more than one)
	' a composite curve made up of all the conditions. The ColPropertyObjIndex indicates the ColCurveFitConstants
	' and arrays that are needed to genenrate the equations. If, for instance, ColPropertyObjIndex(1)=2 then
	' the "1" iteration of the ColCurveFitConstants and  UseCurveFitConstants arrays contain the
	' the curve that should be used as column 1's composite curve.
	
	' DataChart use global variables
	
	
	
	Friend Sub ShowCheckValveDecelData(ByRef SourceDecelData As CRawDataSet, ByVal LocalJctNumber As Integer, ByVal LocalCurveFitType As GlobalMod.curvefittypeEnums, ByVal LocalNumCurveFitConsts As Integer, ByVal LocalCurveFitConstant() As Single, ByVal LocalMaxGraphX As Single)
		' In EXE_Mode any runtime error is skipped and execution resumes at the next statement, so
		' a failing step leaves the remaining setup running on partly built state.
		If GlobalMod.EXE_Mode Then On Error Resume Next
		
		Dim ColNum, ColIndex, i, RowNum, DataSetIndex As Integer
		Dim DataSetData, UnitsStr As String
		
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		HelpContextID = 10572
		LoadFormControls()
		ClearGraphs()
		' LoadFlag stays True until the grid, constants and graph are loaded; UpdateD50D85FromGrid
		' checks it to suppress its warning during loading.
		LoadFlag = True
		PumpConfigDataStatus = ConfigStatus.statusNONE
		OPT_ConfigurationMethod_Simple.Checked = True
		mvarFormUsageType = formusageEnum.formusageCheckValveDecelData
		mvarConfigType = pumpconfigtype.configOther
		mvarCurrentConfig = 0
		
		' Set up the grid column definitions
		NumDataCols = 2
		' Each array gets indices 0 to 2: column 0 is the fixed count column, column 1 the X
		' column and column 2 the Y column.
		ReDim ColDataType(NumDataCols)
		ReDim ColEditType(NumDataCols)
		ReDim ColUnitFamily(NumDataCols)
		ReDim ColUnits(NumDataCols)
		ReDim ColCurveFitConstants(NumDataCols)
		ReDim ColDependantType(NumDataCols)
		ReDim ColYRawDataIndex(NumDataCols)
		ReDim ColPropertyObjIndex(NumDataCols)
		
		' The loop starts at 1, so only the data columns get a ConstVal array; its indices 0 to 4
		' hold five constants, which the later loops that zero indices 0 to 4 depend on.
		For i = 1 To NumDataCols
			ColCurveFitConstants(i).NumConstants = 0
			ColCurveFitConstants(i).CurveFitType = GlobalMod.curvefittypeEnums.curvefittypePolynomial
			ReDim ColCurveFitConstants(i).ConstVal(4)
		Next i
		
		ColNum = 0
		ColDataType(ColNum) = colDataTypeEnum.colDataTypeCount
		ColEditType(ColNum) = colEditTypeEnum.colEditFixed
		ColUnitFamily(ColNum) = -1
		ColDependantType(ColNum) = colDependantTypeEnum.colNotCurveFit
		ColYRawDataIndex(ColNum) = -1
		
		ColNum = ColNum + 1
		ColDataType(ColNum) = colDataTypeEnum.colDataTypeAcceleration
		ColEditType(ColNum) = colEditTypeEnum.colEditYes
		' When the source data has no units, the unit family chosen here supplies the preferred
		' units written to the units row.
		ColUnitFamily(ColNum) = 41
		ColDependantType(ColNum) = colDependantTypeEnum.colIndependantX
		' An index of 0 makes the grid-fill loop skip column 1, which is filled from XValue
		' instead; column 2 maps to Y group 1 of the raw data.
		ColYRawDataIndex(ColNum) = 0
		
		ColNum = ColNum + 1
		ColDataType(ColNum) = colDataTypeEnum.colDataTypeVelocity
		ColEditType(ColNum) = colEditTypeEnum.colEditYes
		ColUnitFamily(ColNum) = 3
		ColDependantType(ColNum) = colDependantTypeEnum.colDependantY
		ColYRawDataIndex(ColNum) = 1
		
		' Set up the chart definition
		NumDataCharts = 1
		' The chart array is zero-based, but YCol, YOnRight, YDataOnly and ShowYAxisText are
		' one-based: ReDim to NumYCols = 1 gives indices 0 and 1, and only index 1 is used.
		ReDim DataChartDefinition(NumDataCharts - 1)
		With DataChartDefinition(0)
			.ChartOrder = 0
			.NumYCols = 1
			ReDim .YCol(.NumYCols)
			ReDim .YOnRight(.NumYCols)
			ReDim .YDataOnly(.NumYCols)
			ReDim .ShowYAxisText(.NumYCols)
			' XCol and YCol refer to grid columns, so the chart plots column 2 against column 1.
			.XCol = 1
			.YCol(1) = 2
			.YOnRight(1) = False
			.YDataOnly(1) = False
			.ShowYAxisText(1) = True
			.TabCaption = "Graph"
			.Title = ""
		End With
		
		Me.Width = 650
		Me.Height = 525
		Me.MinimumSize = New System.Drawing.Size(New System.Drawing.Point(485, 400))
		
		' Row 1 holds the data type names and row 2 holds the units, so data point 1 lands in grid
		' row 3. Row 1 is then hidden.
		GRD_Data.FrozenRows = 2
		FirstDataRowOffset = GRD_Data.FrozenRows
		SizeGrid(True, True)
		ArrangeForm()
		GRD_Data.set_RowHidden(1, True)
		
		PumpConfigDataStatus = ConfigStatus.statusNONE
		Me.Text = "Check Valve Performance Characteristics"
		
		' SourceDecelData is ByRef, so a set created here is returned to the caller. It is filled
		' from the raw data manager only when its RefKey passes UnitsExist and the manager returns
		' a positive index.
		If SourceDecelData Is Nothing Then
			SourceDecelData = New CRawDataSet
			If CommonStrings.UnitsExist(SourceDecelData.RefKey) Then
				DataSetIndex = COMPDATA.RawDataManager.GetDataSetIndex(SourceDecelData.RefKey)
				If DataSetIndex > 0 Then
					DataSetData = COMPDATA.RawDataManager(DataSetIndex).BuildDataSetData(True)
					With SourceDecelData
						.ParseDataSetData(DataSetData, 1, True)
						.TempObjIndex = DataSetIndex
						.AddRefObj(LocalJctNumber, (COMPDATA.ScenarioMgr.CurrentNumber), 1)
					End With
				End If
			End If
		End If
		
		RawDataObj = Nothing
		' RawDataObj is the form's working copy with one Y group; grid edits go into it, and the
		' caller's set changes only when XferheckValveDecelDataFromForm copies it back.
		RawDataObj = New CRawDataSet
		RawDataObj.ResetNumYGroups(1)
		RawDataObj.CopyMeFrom(SourceDecelData)
		
		' Set the column headers and units
		With SourceDecelData
			ColNum = 1
			GRD_Data.set_Cell(CellPropertySettings.flexcpText, 1, ColNum, GetColDataTypeStringForCol(ColNum, False))
			UnitsStr = .XUnits
			' Units stored with the data take priority; otherwise the preferred units of the
			' column's unit family are shown and recorded in ColUnits.
			If CommonStrings.UnitsExist(UnitsStr) Then
				GRD_Data.set_Cell(CellPropertySettings.flexcpText, 2, ColNum, UnitsStr)
				ColUnits(ColNum) = UnitsStr
			Else
				UnitsStr = COMPDATA.ParameterData.PreferredUnits(ColUnitFamily(ColNum))
				GRD_Data.set_Cell(CellPropertySettings.flexcpText, 2, ColNum, UnitsStr)
				ColUnits(ColNum) = UnitsStr
			End If
			
			ColNum = 2
			GRD_Data.set_Cell(CellPropertySettings.flexcpText, 1, ColNum, GetColDataTypeStringForCol(ColNum, False))
			UnitsStr = .YUnits(1)
			If CommonStrings.UnitsExist(UnitsStr) Then
				GRD_Data.set_Cell(CellPropertySettings.flexcpText, 2, ColNum, UnitsStr)
				ColUnits(ColNum) = UnitsStr
			Else
				UnitsStr = COMPDATA.ParameterData.PreferredUnits(ColUnitFamily(ColNum))
				GRD_Data.set_Cell(CellPropertySettings.flexcpText, 2, ColNum, UnitsStr)
				ColUnits(ColNum) = UnitsStr
			End If
		End With
		
		' Fill the grid with the raw data
		With GRD_Data
			' With 5 data points, grid rows 3 to 7 are filled: X goes into column 1, and the inner
			' loop writes only columns whose ColYRawDataIndex is positive, which here is column 2.
			For RowNum = 1 To RawDataObj.NumDataPoints
				.set_TextMatrix(RowNum + FirstDataRowOffset, 1, CStr(RawDataObj.XValue(RowNum)))
				For ColIndex = 1 To GRD_Data.Cols - 1
					If ColYRawDataIndex(ColIndex) > 0 Then
						' A Y value at or below the value returned by GetSpecialOutputFlags(0,
						' True) is shown as an empty cell instead of a number.
						If RawDataObj.YValue(RowNum, ColYRawDataIndex(ColIndex)) > COMMON.GetSpecialOutputFlags(0, True) Then
							GRD_Data.set_TextMatrix(RowNum + FirstDataRowOffset, ColIndex, CStr(RawDataObj.YValue(RowNum, ColYRawDataIndex(ColIndex))))
						Else
							GRD_Data.set_TextMatrix(RowNum + FirstDataRowOffset, ColIndex, "")
						End If
					End If
				Next ColIndex
			Next RowNum
		End With
		
		' Load the curve fit data
		ColIndex = 2
		ColCurveFitConstants(ColIndex).CurveFitType = LocalCurveFitType
		LST_CurveFitType.SelectedIndex = LST_CurveFitType.AFTListGetIndex(LocalCurveFitType)
		' All five constants are cleared first so slots past LocalNumCurveFitConsts don't keep old
		' values. LocalNumCurveFitConsts must be 0 to 5 to fit ConstVal(0 To 4), and
		' LocalCurveFitConstant must hold at least that many elements.
		For i = 0 To 4
			ColCurveFitConstants(ColIndex).ConstVal(i) = 0
		Next i
		ColCurveFitConstants(ColIndex).NumConstants = LocalNumCurveFitConsts
		For i = 0 To LocalNumCurveFitConsts - 1
			ColCurveFitConstants(ColIndex).ConstVal(i) = LocalCurveFitConstant(i)
		Next i
		
		mvarMaxGraphX = LocalMaxGraphX
		DisplayConstants()
		' A maximum of zero or less leaves the box blank.
		If mvarMaxGraphX > 0 Then
			TXT_MaxX_0.Text = CStr(mvarMaxGraphX)
		Else
			TXT_MaxX_0.Text = ""
		End If
		
		UpdateGraph(-1)
		LoadCurveFitComponents()
		ItemSelectedToFitCurve(27) = True
		
		' LoadFlag is cleared before UpdateEqn and the header and color updates, so those run as
		' normal, not as part of loading.
		LoadFlag = False
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		UpdateEqn()
		SetConstantGridHeaders()
		ColorDataGridOptionalColumns()
		
		GRD_Data.Focus()
		' Row 3 is the first data row below the two frozen rows, and column 1 is the X column.
		GRD_Data.Row = 3
		GRD_Data.Col = 1
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
	End Sub
	
	''' <summary>
	''' Reverses ShowCheckValveDecelData. The grid's points are copied into the caller's set, and
	''' the column 2 fit is returned. Polynomial fits zero five slots and then copy NumConstants
	''' values, so LocalCurveFitConstant needs at least five elements. XY interpolation sets the
	''' count to 0 and leaves the array unchanged. Any other fit type changes neither the count nor
	''' the array.
	''' </summary>
	Friend Sub XferheckValveDecelDataFromForm(ByRef SourceDecelData As CRawDataSet, ByRef LocalCurveFitType As GlobalMod.curvefittypeEnums, ByRef LocalNumCurveFitConsts As Integer, ByRef LocalCurveFitConstant() As Single, ByRef LocalMaxGraphX As Single)
		If GlobalMod.EXE_Mode Then On Error Resume Next
		
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		' This is called before the copy so whatever it changes in RawDataObj is included in what
		' SourceDecelData receives.
		TransferUnitsToRawDataObj()
		SourceDecelData.CopyMeFrom(RawDataObj)
		
		Dim i As Integer
		Dim ColNum As Integer = 2
		LocalCurveFitType = ColCurveFitConstants(ColNum).CurveFitType
		Select Case LocalCurveFitType
			Case GlobalMod.curvefittypeEnums.curvefittypePolynomial
				LocalNumCurveFitConsts = ColCurveFitConstants(ColNum).NumConstants
				For i = 0 To 4
					LocalCurveFitConstant(i) = 0
				Next i
				For i = 0 To ColCurveFitConstants(ColNum).NumConstants - 1
					LocalCurveFitConstant(i) = ColCurveFitConstants(ColNum).ConstVal(i)
				Next i
			Case GlobalMod.curvefittypeEnums.curvefittypeXYInterpolation
				LocalNumCurveFitConsts = 0
		End Select
		
		LocalMaxGraphX = mvarMaxGraphX
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
	End Sub
	
	Friend Sub ShowSpecialValveData(ByRef SourceForm As System.Windows.Forms.Form)
		If GlobalMod.EXE_Mode Then On Error Resume Next
		
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		' Sets the loading flag, help context and config status, and clears the graphs; SourceForm
		' is not read here.
		LoadFlag = True
		HelpContextID = 563
		ClearGraphs()
		PumpConfigDataStatus = ConfigStatus.statusNONE
	End Sub
	
	''' <summary>
	''' Writes the name, temperature limits and units, then properties 0 to 2, into the insulation
	''' object that SourceForm holds. For polynomial properties, units come from the grid when the
	''' column has data, otherwise "None". Only when those units pass UnitsExist are the list's
	''' curve type and the column's constants stored. A used, non-polynomial property 0 is stored
	''' from the density text box.
	''' </summary>
	Friend Sub XferInsulationDataFromForm(ByRef SourceForm As InsulationEditListForm)
		If GlobalMod.EXE_Mode Then On Error Resume Next
		
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		TransferUnitsToRawDataObj()
		
		Dim ColNum, PropIndex, i As Integer
		Dim InsulationObj As CInsulation = SourceForm.CurrentInsulationObj
		InsulationObj.Name = TXT_Name.Text.Trim()
		InsulationObj.Name = CommonStrings.Clean_String(InsulationObj.Name)
		' CSng raises an error on empty or non-numeric text; under On Error Resume Next the
		' assignment is skipped and the old limit stays.
		InsulationObj.MaxTemp = CSng(TXT_MaxTemp.Text)
		InsulationObj.MinTemp = CSng(TXT_MinTemp.Text)
		' Temperature units are read from the units row (row 2) of column 1, the X column.
		InsulationObj.TemperatureUnits = CStr(GRD_Data.get_Cell(CellPropertySettings.flexcpText, 2, 1))
		
		For PropIndex = 0 To 2
			If InsulationObj.PhysicalPropertyIsPolynomial(PropIndex) Then
				ColNum = GetGridColForPropertyIndex(PropIndex)
				' The answer depends on the curve type currently selected on the form, not on this
				' property (see DataExistsForColumn).
				If DataExistsForColumn(ColNum) Then
					InsulationObj.PropertyUnits(PropIndex) = CStr(GRD_Data.get_Cell(CellPropertySettings.flexcpText, 2, ColNum))
				Else
					InsulationObj.PropertyUnits(PropIndex) = "None"
				End If
				If CommonStrings.UnitsExist(InsulationObj.PropertyUnits(PropIndex)) Then
					InsulationObj.CurveFitType(PropIndex) = LST_CurveFitType.AFTListSelectedValue()
					Select Case InsulationObj.CurveFitType(PropIndex)
						' Type value 1 copies the column's constants, zero-padded to five. Type
						' value 2 sets the count to 0. Any other value leaves the count and
						' constants as they were.
						Case 1
							InsulationObj.NumCurveFitConsts(PropIndex) = ColCurveFitConstants(ColNum).NumConstants
							For i = 0 To 4
								InsulationObj(PropIndex, i) = 0
							Next i
							For i = 0 To ColCurveFitConstants(ColNum).NumConstants - 1
								InsulationObj(PropIndex, i) = ColCurveFitConstants(ColNum).ConstVal(i)
							Next i
						Case 2
							InsulationObj.NumCurveFitConsts(PropIndex) = 0
					End Select
				End If
			ElseIf InsulationObj.PhysicalPropertyIsUsed(PropIndex) Then
				Select Case PropIndex
					Case 0
						InsulationObj.PropertyUnits(PropIndex) = CMB_MaterialDensityUnits.Text
						' Density is stored as a one-constant curve; for example, text "50" gives
						' constants (50, 0, 0, 0, 0) with a count of 1.
						InsulationObj.CurveFitType(PropIndex) = 1
						InsulationObj.NumCurveFitConsts(PropIndex) = 1
						For i = 0 To 4
							InsulationObj(PropIndex, i) = 0
						Next i
						InsulationObj(PropIndex, 0) = CommonNumbers.CSingle(TXT_MaterialDensity.Text)
				End Select
			End If
		Next PropIndex
		
		' The working raw data is attached when present; otherwise any raw data set on the object
		' is removed.
		If Not RawDataObj Is Nothing Then
			InsulationObj.CreateRawDataSet(RawDataObj)
		Else
			InsulationObj.DestroyRawDataSet()
		End If
		' Only the local reference is dropped; the object is still held by
		' SourceForm.CurrentInsulationObj.
		InsulationObj = Nothing
		
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
	End Sub
	
	''' <summary>
	''' Same flow as XferInsulationDataFromForm, but over properties 0 to 4, writing into
	''' LocalMaterialObj; SourceForm is not read and no name is set.
	''' </summary>
	Friend Sub XferPipeMaterialDataFromForm(ByRef SourceForm As MaterialEditForm, ByRef LocalMaterialObj As CPipeMaterial)
		If GlobalMod.EXE_Mode Then On Error Resume Next
		
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		TransferUnitsToRawDataObj()
		
		Dim ColNum, PropIndex, i As Integer
		Dim MaterialObj As CPipeMaterial = LocalMaterialObj
		MaterialObj.MaxTemp = CSng(TXT_MaxTemp.Text)
		MaterialObj.MinTemp = CSng(TXT_MinTemp.Text)
		MaterialObj.TemperatureUnits = CStr(GRD_Data.get_Cell(CellPropertySettings.flexcpText, 2, 1))
		
		For PropIndex = 0 To 4
			' VB's And evaluates both calls. A property that is polynomial but unused also fails
			' the ElseIf, so nothing about it is written.
			If MaterialObj.PhysicalPropertyIsPolynomial(PropIndex) And MaterialObj.PhysicalPropertyIsUsed(PropIndex) Then
				ColNum = GetGridColForPropertyIndex(PropIndex)
				If DataExistsForColumn(ColNum) Then
					MaterialObj.PropertyUnits(PropIndex) = CStr(GRD_Data.get_Cell(CellPropertySettings.flexcpText, 2, ColNum))
				Else
					MaterialObj.PropertyUnits(PropIndex) = "None"
				End If
				If CommonStrings.UnitsExist(MaterialObj.PropertyUnits(PropIndex)) Then
					MaterialObj.CurveFitType(PropIndex) = LST_CurveFitType.AFTListSelectedValue()
					Select Case MaterialObj.CurveFitType(PropIndex)
						Case 1
							MaterialObj.NumCurveFitConsts(PropIndex) = ColCurveFitConstants(ColNum).NumConstants
							For i = 0 To 4
								MaterialObj(PropIndex, i) = 0
							Next i
							For i = 0 To ColCurveFitConstants(ColNum).NumConstants - 1
								MaterialObj(PropIndex, i) = ColCurveFitConstants(ColNum).ConstVal(i)
							Next i
						Case 2
							MaterialObj.NumCurveFitConsts(PropIndex) = 0
					End Select
				End If
			ElseIf MaterialObj.PhysicalPropertyIsUsed(PropIndex) Then
				Select Case PropIndex
					Case 0
						MaterialObj.PropertyUnits(PropIndex) = CMB_MaterialDensityUnits.Text
						MaterialObj.CurveFitType(PropIndex) = 1
						MaterialObj.NumCurveFitConsts(PropIndex) = 1
						For i = 0 To 4
							MaterialObj(PropIndex, i) = 0
						Next i
						MaterialObj(PropIndex, 0) = CommonNumbers.CSingle(TXT_MaterialDensity.Text)
				End Select
			End If
		Next PropIndex
		
		If Not RawDataObj Is Nothing Then
			MaterialObj.CreateRawDataSet(RawDataObj)
		Else
			MaterialObj.DestroyRawDataSet()
		End If
		MaterialObj = Nothing
		
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
	End Sub
	
	
	'''''''''''''''''''''''''MESH GRID ROUTINES BEGIN'''''''''''''''''''''''''''''''''''
	
	Private Sub UpdateD50D85FromGrid()
		' This routine calculates D50 and D85 from the data in the mesh grid.  D50 is the interpolated value
		' at the 50th percentile of solid weight.
		Dim LocalRawDataObj As CRawDataSet
		Dim NumDataPoints, i As Integer
		Dim D50 As Single
		
		
		' check to see that data has been entered into table
		If ColumnEmpty(GRD_MeshData, 2) Then
			' While LoadFlag is set, the warning is suppressed and the D50 and D85 boxes are
			' simply cleared.
			If Not LoadFlag Then
				Beep()
				System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
				ShowMessage("You must enter a particle size distribution data in table below.", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation, Me, -1, System.Windows.Forms.MessageBoxDefaultButton.Button1, Nothing)
			End If
			TXT_D50.Text = ""
			TXT_D85.Text = ""
			Exit Sub
		End If
		
		' Create the raw data set for the irregular data
		LocalRawDataObj = New CRawDataSet
		With GRD_MeshData
			' Only rows with a % Retained value become points, with % Retained (column 2) as X and
			' the size in microns (column 1) as Y, so sizes are interpolated at a given
			' percentage.
			For i = 1 To .Rows - 1
				' check to make sure indep variable is not empty string
				
				If Not String.IsNullOrEmpty(.get_TextMatrix(i, 2)) Then
					NumDataPoints = LocalRawDataObj.AddXYData(CommonNumbers.CSingle(.get_TextMatrix(i, 2)), CommonNumbers.CSingle(.get_TextMatrix(i, 1)), 1, -3, False)
				End If
			Next i
		End With
		
		' Determine the number of data points
		If LocalRawDataObj.NumDataPoints > 0 Then
			' D50 is read at X = 50 and D85 at X = 15 on the same percent-retained axis; a result
			' of zero or less leaves the box blank.
			D50 = LocalRawDataObj.GetInterpolatedValue(50, 1, True, False, 0)
			If D50 <= 0 Then
				TXT_D50.Text = ""
			Else
				' Interpolated sizes are in microns; mm-to-feet divided by 1000 gives feet, which
				' are then converted to the D50 combo's units. For example, 250 microns shown in
				' mm becomes 0.25. The D85 value uses the same combo.
				D50 = D50 * Convert_To_Feet("mm") / 1000
				D50 = D50 * Convert_From_Feet(CMB_D50_Units.Text)
				TXT_D50.Text = FormattedNumber(D50, D50, D50, 3)
			End If
			D50 = LocalRawDataObj.GetInterpolatedValue(15, 1, True, False, 0)
			If D50 <= 0 Then
				TXT_D85.Text = ""
			Else
				D50 = D50 * Convert_To_Feet("mm") / 1000
				D50 = D50 * Convert_From_Feet(CMB_D50_Units.Text)
				TXT_D85.Text = FormattedNumber(D50, D50, D50, 3)
			End If
		Else
			TXT_D50.Text = ""
			TXT_D85.Text = ""
		End If
	End Sub
	
	Private Sub SetupMeshSizeGrid()
		With GRD_MeshData
			.Clear()
			' Resets to the header row plus seven fixed rows. Each AddItem string fills the mesh
			' label, the size in microns and an empty % Retained cell, matching the columns
			' UpdateD50D85FromGrid reads.
			.Rows = 1
			.Cols = 3
			.set_RowHeight(0, 30)
			' add list of mesh sizes to first column
			.AddItem("+20" & vbTab & "841" & vbTab)
			.AddItem("+35" & vbTab & "500" & vbTab)
			.AddItem("+60" & vbTab & "250" & vbTab)
			.AddItem("+100" & vbTab & "149" & vbTab)
			.AddItem("+200" & vbTab & "74" & vbTab)
			.AddItem("+325" & vbTab & "44" & vbTab)
			.AddItem("+19 Micron" & vbTab & "19" & vbTab)
			' add header
			.set_TextMatrix(0, 0, "Tyler" & vbCrLf & "Mesh Size")
			.set_TextMatrix(0, 1, "Size" & vbCrLf & "(Micron)")
			.set_TextMatrix(0, 2, "% Retained" & vbCrLf & "On Mesh")
			
			' Set column 1 attributes
			GRD_MeshData.AutoSizeCol(0)
			.set_FixedAlignment(0, AlignmentSettings.flexAlignCenterCenter)
			.set_ColAlignment(0, AlignmentSettings.flexAlignCenterCenter)
			
			' Set column 2 attributes
			GRD_MeshData.AutoSizeCol(1)
			.set_FixedAlignment(1, AlignmentSettings.flexAlignCenterCenter)
			
			' Set column 3 attributes
			GRD_MeshData.AutoSizeCol(2)
			.set_FixedAlignment(2, AlignmentSettings.flexAlignCenterCenter)
		End With
	End Sub
	
	'''''''''''''''''''''''''MESH GRID ROUTINES END'''''''''''''''''''''''''''''''


	Private Function DataExistsForColumn(ByVal YColNum As Integer, Optional ByRef EnthCurveNumber As Integer = 0) As Boolean
		Dim i As Integer
		
		' The curve type is the form-wide selection. For any type not listed, the function keeps
		' its default of False.
		Select Case getCurveType()
			Case GlobalMod.curvefittypeEnums.curvefittypeXYInterpolation
				DataExistsForColumn = False
				
				With GRD_Data
					
					If ColYRawDataIndex(YColNum) > 0 Then
						' At least two valid Y points are needed; a column with a single point
						' counts as having no data.
						If RawDataObj.NumValidYDataPoints(ColYRawDataIndex(YColNum)) > 1 Then
							DataExistsForColumn = True
						End If
					End If
					
				End With
				
			Case GlobalMod.curvefittypeEnums.curvefittypePolynomial, _
					GlobalMod.curvefittypeEnums.curvefittypeVariableK, _
					GlobalMod.curvefittypeEnums.curvefittypePolynomialFluid, _
					GlobalMod.curvefittypeEnums.curvefittypeSpecialValve
				
				With ColCurveFitConstants(YColNum)
					If .NumConstants = 0 Then
						DataExistsForColumn = False
					Else
						For i = 0 To .NumConstants - 1
							' Any nonzero constant counts as data; for example, NumConstants 3
							' with values (0, 0, 0) returns False.
							If .ConstVal(i) <> 0 Then
								DataExistsForColumn = True
								Exit Function
							End If
						Next i
						DataExistsForColumn = False
					End If
				End With
				
		End Select
	End Function
	
	' Fill RPM combo box with used RPM values for the different pump configurations
	Private Sub FillComboRPM()
		With CMB_RPM
			' clear out combo box and turn on "Binding Mode"
			.BindStart()
			
			Dim i, j As Integer
			Dim Add As Boolean
			' Configs are 1-based. Non-positive RPMs are skipped, and a value is added only if no
			' earlier config has the same RPM, so the first occurrence of each value wins.
			For i = 1 To mvarNumPumpConfigs
				If mvarPumpConfig(i).RPM > 0 Then
					Add = True
					For j = i - 1 To 1 Step -1
						If mvarPumpConfig(j).RPM = mvarPumpConfig(i).RPM Then
							Add = False
							Exit For
						End If
					Next j
					If Add Then
						.AFTListAdd(mvarPumpConfig(i).RPM, -1)
					End If
				End If
			Next i
			
			' insert the items into the correct position and turn off "bind mode"
			.BindEnd()
			' The first item is selected only when at least one RPM was added.
			If .Items.Count > 0 Then .SelectedIndex = 0
			
		End With
	End Sub
	
	Private Sub FillComboImpellerDia()
		With CMB_ImpellerDia
			' clear out combo box and turn on "Binding Mode"
			.BindStart()
			
			Dim i, j As Integer
			Dim Add As Boolean
			' Same distinct-value scan as FillComboRPM, applied to impeller diameters.
			For i = 1 To mvarNumPumpConfigs
				If mvarPumpConfig(i).ImpellerDia > 0 Then
					Add = True
					For j = i - 1 To 1 Step -1
						If mvarPumpConfig(j).ImpellerDia = mvarPumpConfig(i).ImpellerDia Then
							Add = False
							Exit For
						End If
					Next j
					If Add Then
						.AFTListAdd(mvarPumpConfig(i).ImpellerDia, -1)
					End If
				End If
			Next i
			
			' insert the items into the correct position and turn off "bind mode"
			.BindEnd()
			If .Items.Count > 0 Then .SelectedIndex = 0
			
		End With
	End Sub
	
	
	
	Private Sub TXT_RunoutFlowRate_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_RunoutFlowRate.Click
		' set the pump config status var, unless it is being edited
		If PumpConfigDataStatus <> ConfigStatus.statusEditing Then
			PumpConfigDataStatus = ConfigStatus.statusCurveDone
		End If
		
	End Sub
	
	Private Sub TXT_RunoutFlowRate_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_RunoutFlowRate.Leave
		' Update Pump Graph runout values.
		ResetPumpGraphsMaxXVals()
	End Sub
	
	Private Function MaxRawDataIndependentVar() As Single
		Dim FlowVal As Single
		Dim i As Integer
		
		If GRD_Data.Enabled Then
			' Starts at -1.0E+30, so a grid with no data rows returns that value; a disabled grid
			' returns 0 instead.
			MaxRawDataIndependentVar = -1.0E+30
			
			With GRD_Data
				' Scans column 1 (the X column) from the first row below the frozen header rows to
				' the last row.
				For i = FirstDataRowOffset + 1 To .Rows - 1
					
					FlowVal = CommonNumbers.CSingle((.get_TextMatrix(i, 1)))
					MaxRawDataIndependentVar = CommonNumbers.Maximum(MaxRawDataIndependentVar, FlowVal)
				Next i
			End With
		Else
			MaxRawDataIndependentVar = 0
		End If
		
	End Function
	
	
End Class
