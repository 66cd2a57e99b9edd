' Loads this curve fit form either for a junction's loss curve or for a relief valve's Cv or Kv
' curve. Each loader resets the form's mode flags, lays out a three-column grid (row count, one X
' column, one Y column) with one chart, and fills the grid from raw data held by the calling form.
' It then copies in the stored curve fit type and constants. The caller's cached raw data set is
' built from the stored data file only while it is still Nothing, and the form's RawDataObj is a
' new set filled from it on each call. LoadFlag stays True from before the controls are set until
' just before UpdateEqn.
Option Strict Off
Option Explicit On
Partial Friend Class CurveFitConfigurationForm
	Inherits System.Windows.Forms.Form
	
	
	''''''''''' Need to know which junction is calling so we can
	''''''''''' load information into the correct family of junctions

	Friend Sub ShowJctData(ByRef SourceForm As JUNCTION.iSpecWinCurveData, Optional ByVal IsVariableK As Boolean = False)
		
		Dim ColNum As Integer
		Dim Index1 As Integer
		Dim IndexName As String
		Dim ObjIndex As Integer
		Dim WhichKey As Integer
		Dim WhichUnits As String
		Dim WhichUnitsNum As Integer
		Dim RowNum As Integer
		
		' When EXE_Mode is set, any run-time error skips to the next statement and the rest of the
		' load continues. Otherwise errors go back to the caller.
		If EXE_Mode Then
			On Error Resume Next
		End If
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		HelpContextID = 563
		LoadFormControls()
		ClearGraphs()
		
		LoadFlag = True
		
		PumpConfigDataStatus = ConfigStatus.statusNONE
		OPT_ConfigurationMethod_Simple.Checked = True
		mvarFormUsageType = formusageEnum.formusageNonPumpJct
		mvarConfigType = pumpconfigtype.configOther
		mvarCurrentConfig = 0
		
		''''''''' For Arrow supports only vol flow, velocity, pressure loss
		NumDataCols = 2
		' ReDim to NumDataCols gives indices 0 to 2: column 0 is the fixed count column, 1 the X
		' column and 2 the Y column. ReDim without Preserve also clears per-column settings left
		' from an earlier load.
		ReDim ColDataType(NumDataCols)
		ReDim ColEditType(NumDataCols)
		ReDim ColUnitFamily(NumDataCols)
		ReDim ColUnits(NumDataCols)
		ReDim ColCurveFitConstants(NumDataCols)
		ReDim ColDependantType(NumDataCols)
		ReDim ColYRawDataIndex(NumDataCols)
		ReDim ColPropertyObjIndex(NumDataCols)
		
		For ColNum = 1 To NumDataCols
			ColCurveFitConstants(ColNum).NumConstants = 0
			ColCurveFitConstants(ColNum).CurveFitType = curvefittypeEnums.curvefittypePolynomial
			' Five constant slots, 0 to 4, so each column holds at most five curve fit constants.
			ReDim ColCurveFitConstants(ColNum).ConstVal(4)
		Next 

		Index1 = 0
		ColDataType(Index1) = colDataTypeEnum.colDataTypeCount
		ColEditType(Index1) = colEditTypeEnum.colEditFixed
		ColUnitFamily(Index1) = 7
		ColDependantType(Index1) = colDependantTypeEnum.colNotCurveFit
		' ColYRawDataIndex maps a grid column to its raw data source: -1 for none, 0 for the X
		' values and 1 for the first Y group. The grid fill below treats only values above 0 as Y
		' indices.
		ColYRawDataIndex(Index1) = -1
		
		Index1 = Index1 + 1
		ColDataType(Index1) = colDataTypeEnum.colDataTypeVolMassFlow
		ColEditType(Index1) = colEditTypeEnum.colEditYes
		ColDependantType(Index1) = colDependantTypeEnum.colIndependantX
		ColYRawDataIndex(Index1) = 0
		
		Index1 = Index1 + 1
		' Column 2 holds either a variable K value or a pressure loss. The same flag later decides
		' whether the column gets units and whether fit item 6 or 3 is selected.
		If IsVariableK Then
			ColDataType(Index1) = colDataTypeEnum.colDataTypeKVariable
		Else
			ColDataType(Index1) = colDataTypeEnum.colDataTypeHeadPressure
		End If
		ColEditType(Index1) = colEditTypeEnum.colEditYes
		ColDependantType(Index1) = colDependantTypeEnum.colDependantY
		ColYRawDataIndex(Index1) = 1
		
		''''''''' Only one chart.
		NumDataCharts = 1
		' NumDataCharts - 1 gives a single chart at index 0. Each Y array is sized NumYCols, so
		' slot 1 holds the one Y column, plotted against grid column 1.
		ReDim DataChartDefinition(NumDataCharts - 1)
		DataChartDefinition(0).ChartOrder = 0
		DataChartDefinition(0).NumYCols = 1
		ReDim DataChartDefinition(0).YCol(DataChartDefinition(0).NumYCols)
		ReDim DataChartDefinition(0).YOnRight(DataChartDefinition(0).NumYCols)
		ReDim DataChartDefinition(0).YDataOnly(DataChartDefinition(0).NumYCols)
		ReDim DataChartDefinition(0).ShowYAxisText(DataChartDefinition(0).NumYCols)
		DataChartDefinition(0).XCol = 1
		DataChartDefinition(0).YCol(1) = 2
		DataChartDefinition(0).YOnRight(1) = False
		DataChartDefinition(0).YDataOnly(1) = False
		DataChartDefinition(0).ShowYAxisText(1) = True
		DataChartDefinition(0).TabCaption = "Junction Graph"
		DataChartDefinition(0).Title = ""
		
		Me.Width = 650
		Me.Height = 525
		Me.MinimumSize = New System.Drawing.Size(New System.Drawing.Point(485, 400))
		
		' Two frozen header rows hold the column name (row 1) and units (row 2). Data point n goes
		' in grid row n + 2, so the first point sits in row 3.
		GRD_Data.FrozenRows = 2
		FirstDataRowOffset = GRD_Data.FrozenRows
		
		SizeGrid(True, True)
		ArrangeForm()
		
		PumpConfigDataStatus = ConfigStatus.statusNONE
		Me.Text = SourceForm.cFormJctObj.SpecificJunctionType.JctTypeName & " Loss Curve Fit"
		
		With SourceForm
			' The temporary set is built only once per calling form. If UnitsExist rejects the
			' file name, or the manager returns an index of 0 or below, it stays an empty new set.
			' Later calls reuse whatever the caller holds.
			If .cTempRawDataObj Is Nothing Then
				.cTempRawDataObj = New CRawDataSet
				If UnitsExist(.cFormJctObj.RawDataFileName) Then
					ObjIndex = COMPDATA.RawDataManager.GetDataSetIndex(.cFormJctObj.RawDataFileName)
					If ObjIndex > 0 Then
						IndexName = COMPDATA.RawDataManager(ObjIndex).BuildDataSetData(True)
						With .cTempRawDataObj
							' Sect Name is not used or even present in raw date build string, pass index name as sect name
							.ParseDataSetData(IndexName, 1, True)
							.TempObjIndex = ObjIndex
							.AddRefObj(SourceForm.cFormJctObj.Number, COMPDATA.ScenarioMgr.CurrentNumber, 1)
						End With
					End If
				End If
			End If
			' RawDataObj is recreated on every load with one Y group and filled from the caller's
			' temporary set through CopyMeFrom.
			RawDataObj = Nothing
			RawDataObj = New CRawDataSet
			RawDataObj.ResetNumYGroups(1)
			RawDataObj.CopyMeFrom(.cTempRawDataObj)
		End With
		
		With SourceForm.cFormJctObj.SpecificJunctionType
			'''''''' Flow vector/Variable continuousflow ??
			ColNum = 1
			FlowType = .FlowType
			' The flow header shows the stored flow units if UnitsExist accepts them, or else the
			' preferred units of the flow family. A negative family gives a blank units cell and
			' the text None.
			ColUnitFamily(ColNum) = FlowParameterUnitType(FlowType)
			GRD_Data.set_Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, 1, ColNum, JUNCTION.FlowParameterText(FlowType, 2))
			WhichUnits = .FlowUnits
			If UnitsExist(WhichUnits) Then
				GRD_Data.set_Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, 2, ColNum, WhichUnits)
				ColUnits(ColNum) = WhichUnits
			Else
				WhichUnitsNum = FlowParameterUnitType(FlowType)
				If WhichUnitsNum >= 0 Then
					WhichUnits = COMPDATA.ParameterData.PreferredUnits(WhichUnitsNum)
					GRD_Data.set_Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, 2, ColNum, WhichUnits)
					ColUnits(ColNum) = WhichUnits
				Else
					GRD_Data.set_Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, 2, ColNum, "")
					ColUnits(ColNum) = "None"
				End If
			End If
			
			ColNum = 2
			' For variable K the two header cells are only greyed, so ColUnitFamily(2) and
			' ColUnits(2) keep the defaults from the ReDim above.
			If IsVariableK Then ''''If parentobj is a pipe junciton then one it will be variable
				Call SetGridCellColor(GRD_Data, System.Drawing.SystemColors.ButtonFace, 1, ColNum)
				Call SetGridCellColor(GRD_Data, System.Drawing.SystemColors.ButtonFace, 2, ColNum)
			Else
				PressureType = .PressureType
				ColUnitFamily(ColNum) = PressureParameterUnitType(PressureType)
				GRD_Data.set_Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, 1, ColNum, JUNCTION.PressureParameterText(PressureType, 0, 2, False))
				WhichUnits = .PressureUnits
				If UnitsExist(WhichUnits) Then
					GRD_Data.set_Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, 2, ColNum, WhichUnits)
					ColUnits(ColNum) = WhichUnits
				Else
					WhichUnits = COMPDATA.ParameterData.PreferredUnits(PressureParameterUnitType(PressureType))
					GRD_Data.set_Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, 2, ColNum, WhichUnits)
					ColUnits(ColNum) = WhichUnits
				End If
			End If
			
			If SourceForm.cFormJctObj.JctType = JUNCTION.JUNCTION_TYPE.jtSpray Then
				JctIsSpray = True
			Else
				JctIsSpray = False
			End If
		End With 
		
		With GRD_Data
			' Each raw point writes its X value to column 1. The inner loop fills only columns
			' whose ColYRawDataIndex is above 0, which here is column 2. A Y value not greater
			' than the GetSpecialOutputFlags(0, True) threshold is shown as an empty cell.
			For RowNum = 1 To RawDataObj.NumDataPoints
				.set_TextMatrix(RowNum + FirstDataRowOffset, 1, RawDataObj.XValue(RowNum))
				For ColNum = 1 To GRD_Data.Cols - 1
					If ColYRawDataIndex(ColNum) > 0 Then
						If RawDataObj.YValue(RowNum, ColYRawDataIndex(ColNum)) > GetSpecialOutputFlags(0, True) Then '''''' for special pump, second col is max flow vector in pump rawdata, put into col 1 of grid
							GRD_Data.set_TextMatrix(RowNum + FirstDataRowOffset, ColNum, RawDataObj.YValue(RowNum, ColYRawDataIndex(ColNum)))
						Else
							GRD_Data.set_TextMatrix(RowNum + FirstDataRowOffset, ColNum, "")
						End If
					End If
				Next 
			Next 
		End With
		Load_Density_Units(CMB_UserRefDensityUnits)
		With SourceForm.cFormJctObj.SpecificJunctionType
			' Only the user specified case fills the density text and units. A type matching no
			' case leaves the three options unchanged.
			Select Case .RefDensityType
				Case refdensityEnum.NoCorrection
					OPT_NoDensityCorrection.Checked = True
				Case refdensityEnum.WaterAtSTP
					OPT_WaterSTP.Checked = True
				Case refdensityEnum.UserSpecified
					OPT_UserSpecified.Checked = True
					TXT_UserRefDensity.Text = .RefDensityUserValue
					CMB_UserRefDensityUnits.AFTListSetSelectedItem(.RefDensityUserUnits)
			End Select
		End With
		With SourceForm.cFormJctObj.SpecificJunctionType
			ColCurveFitConstants(2).CurveFitType = .CurveFitType
			''''''' Note, can't really tell if curve fit type chosen on old junctions was variable or regular polynomial, 
			''''''' this question has come up before and this is the best I can figure out:
			If .CurveFitType = curvefittypeEnums.curvefittypeVariableK Then
				' This runs before the SelectedIndex lookup below, so AFTListGetIndex searches the
				' reloaded list.
				LoadCurveFitTypes(LST_CurveFitType, -2, True)
			End If
			LST_CurveFitType.SelectedIndex = LST_CurveFitType.AFTListGetIndex(.CurveFitType)
			
			'''''''''''''''''''''''' Zero out curve fit constants to make sure there is no old crap in there
			For WhichKey = 0 To 4
				' After this pass, slots beyond NumCurveFitConsts stay zero. A count of 0 makes
				' the copy loop below run no times.
				ColCurveFitConstants(2).ConstVal(WhichKey) = 0
			Next 
			
			ColCurveFitConstants(2).NumConstants = .NumCurveFitConsts
			For WhichKey = 0 To .NumCurveFitConsts - 1
				ColCurveFitConstants(2).ConstVal(WhichKey) = .CurveFitConstant(WhichKey)
			Next 
			
			''''''''''''''''''' JCT GRAPH
			mvarMaxGraphX = .MaxGraphX
		End With 
		
		''''''' Grad specific stuff
		DisplayConstants()
		' A MaxGraphX of 0 or below leaves the max X box blank. For example, 0 gives an empty box
		' and 150 gives the text 150.
		If mvarMaxGraphX > 0 Then
			TXT_MaxX_0.Text = CStr(mvarMaxGraphX)
		Else
			TXT_MaxX_0.Text = ""
		End If
		' The graph and curve fit components are refreshed only after the grid, units and
		' constants above are loaded.
		UpdateGraph(-1)
		LoadCurveFitComponents()
		''''''' Then load stuff from junction into grid if it exists?
		If IsVariableK Then ''''''''''''''''''''''''''' Load from curve fit  params
			ItemSelectedToFitCurve(6) = True
		Else
			ItemSelectedToFitCurve(3) = True
		End If
		
		' LoadFlag is cleared before UpdateEqn and the later density frame, header and color
		' calls, so those run after loading is done.
		LoadFlag = False
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		
		UpdateEqn()
		
		SetRefDensityFrame()
		
		SetConstantGridHeaders()
		
		ColorDataGridOptionalColumns()
		
		GRD_Data.Focus()
		' Row 3 is the first data row (two frozen rows plus one), and column 1 is the X column.
		GRD_Data.Row = 3
		GRD_Data.Col = 1
		
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
	End Sub

	''' <summary>
	''' The relief valve's loss curve: pressure (column 1) against Cv or Kv (column 2), as the
	''' valve's variable loss option chooses. Otherwise loaded as ShowJctData loads a junction.
	''' </summary>
	Friend Sub ShowReliefValveData(ByRef SourceForm As ReliefValveForm)
		Dim ColNum As Integer
		Dim RowNum As Integer
		Dim ObjIndex As Integer
		Dim WhichKey As Integer
		Dim WhichUnits As String

		' As in ShowJctData, errors are skipped only in EXE_Mode.
		If EXE_Mode Then On Error Resume Next
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		HelpContextID = 563
		LoadFormControls()
		ClearGraphs()
		LoadFlag = True

		PumpConfigDataStatus = ConfigStatus.statusNONE
		OPT_ConfigurationMethod_Simple.Checked = True
		mvarFormUsageType = formusageEnum.formusageReliefValve
		mvarConfigType = pumpconfigtype.configOther
		mvarCurrentConfig = 0

		NumDataCols = 2
		ReDim ColDataType(NumDataCols)
		ReDim ColEditType(NumDataCols)
		ReDim ColUnitFamily(NumDataCols)
		ReDim ColUnits(NumDataCols)
		ReDim ColCurveFitConstants(NumDataCols)
		ReDim ColDependantType(NumDataCols)
		ReDim ColYRawDataIndex(NumDataCols)
		ReDim ColPropertyObjIndex(NumDataCols)
		For ColNum = 1 To NumDataCols
			ColCurveFitConstants(ColNum).NumConstants = 0
			ColCurveFitConstants(ColNum).CurveFitType = curvefittypeEnums.curvefittypePolynomial
			ReDim ColCurveFitConstants(ColNum).ConstVal(4)
		Next

		' The column layout matches ShowJctData, except that column 1 holds pressure as X and
		' column 2 holds Cv or Kv as Y.
		ColDataType(0) = colDataTypeEnum.colDataTypeCount
		ColEditType(0) = colEditTypeEnum.colEditFixed
		ColUnitFamily(0) = 7
		ColDependantType(0) = colDependantTypeEnum.colNotCurveFit
		ColYRawDataIndex(0) = -1

		ColDataType(1) = colDataTypeEnum.colDataTypeHeadPressure
		ColEditType(1) = colEditTypeEnum.colEditYes
		ColDependantType(1) = colDependantTypeEnum.colIndependantX
		ColYRawDataIndex(1) = 0

		' The Y data type and its unit family follow the option on the relief valve form. The type
		' is reused later as the index into ItemSelectedToFitCurve.
		If SourceForm.OPT_Loss_KvVariable.Checked Then
			ColDataType(2) = colDataTypeEnum.colDataTypeKvVariable
			ColUnitFamily(2) = 40
		Else
			ColDataType(2) = colDataTypeEnum.colDataTypeCvVariable
			ColUnitFamily(2) = 31
		End If
		ColEditType(2) = colEditTypeEnum.colEditYes
		ColDependantType(2) = colDependantTypeEnum.colDependantY
		ColYRawDataIndex(2) = 1

		NumDataCharts = 1
		ReDim DataChartDefinition(NumDataCharts - 1)
		With DataChartDefinition(0)
			.ChartOrder = 0
			.NumYCols = 1
			ReDim .YCol(.NumYCols)
			ReDim .YOnRight(.NumYCols)
			ReDim .YDataOnly(.NumYCols)
			ReDim .ShowYAxisText(.NumYCols)
			.XCol = 1
			.YCol(1) = 2
			.YOnRight(1) = False
			.YDataOnly(1) = False
			.ShowYAxisText(1) = True
			' The caption is built from column 2's data type string, so it names Cv or Kv to match
			' the chosen option.
			.TabCaption = GetColDataTypeStringForCol(2, False) & " Graph"
			.Title = ""
		End With

		Me.Width = 650
		Me.Height = 525
		Me.MinimumSize = New System.Drawing.Size(New System.Drawing.Point(485, 400))
		GRD_Data.FrozenRows = 2
		FirstDataRowOffset = GRD_Data.FrozenRows
		SizeGrid(True, True)
		ArrangeForm()

		PumpConfigDataStatus = ConfigStatus.statusNONE
		Me.Text = SourceForm.cFormJctObj.SpecificJunctionType.JctTypeName & " Loss Curve Fit"

		' The temporary set is built from the stored data file only on the first call, as in ShowJctData.
		With SourceForm
			If .cTempRawDataObj Is Nothing Then
				.cTempRawDataObj = New CRawDataSet
				If UnitsExist(.cFormJctObj.RawDataFileName) Then
					ObjIndex = COMPDATA.RawDataManager.GetDataSetIndex(.cFormJctObj.RawDataFileName)
					If ObjIndex > 0 Then
						With .cTempRawDataObj
							.ParseDataSetData(COMPDATA.RawDataManager(ObjIndex).BuildDataSetData(True), 1, True)
							.TempObjIndex = ObjIndex
							.AddRefObj(SourceForm.cFormJctObj.Number, COMPDATA.ScenarioMgr.CurrentNumber, 1)
						End With
					End If
				End If
			End If
			RawDataObj = New CRawDataSet
			RawDataObj.ResetNumYGroups(1)
			RawDataObj.CopyMeFrom(.cTempRawDataObj)
		End With

		With SourceForm.cFormJctObj.SpecificJunctionType
			PressureType = .PressureType
			ColUnitFamily(1) = PressureParameterUnitType(PressureType)
			GRD_Data.set_Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, 1, 1, GetColDataTypeStringForCol(1, False))
			WhichUnits = .PressureUnits
			' If the stored pressure units are not accepted, they fall back to the preferred units
			' of the pressure family.
			If Not UnitsExist(WhichUnits) Then WhichUnits = COMPDATA.ParameterData.PreferredUnits(ColUnitFamily(1))
			GRD_Data.set_Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, 2, 1, WhichUnits)
			ColUnits(1) = WhichUnits

			GRD_Data.set_Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, 1, 2, GetColDataTypeStringForCol(2, False))
			' Y units come from the raw data set's first Y group rather than from the junction
			' type. They fall back to the preferred units of the Cv or Kv family.
			WhichUnits = RawDataObj.YUnits(1)
			If Not UnitsExist(WhichUnits) Then WhichUnits = COMPDATA.ParameterData.PreferredUnits(ColUnitFamily(2))
			GRD_Data.set_Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, 2, 2, WhichUnits)
			ColUnits(2) = WhichUnits

			ColCurveFitConstants(2).CurveFitType = .CurveFitType
			LST_CurveFitType.SelectedIndex = LST_CurveFitType.AFTListGetIndex(.CurveFitType)
			' There is no zeroing pass here: ConstVal was freshly ReDim'd above, so slots past
			' NumCurveFitConsts keep their defaults.
			ColCurveFitConstants(2).NumConstants = .NumCurveFitConsts
			For WhichKey = 0 To .NumCurveFitConsts - 1
				ColCurveFitConstants(2).ConstVal(WhichKey) = .CurveFitConstant(WhichKey)
			Next
			mvarMaxGraphX = .MaxGraphX
		End With

		With GRD_Data
			For RowNum = 1 To RawDataObj.NumDataPoints
				.set_TextMatrix(RowNum + FirstDataRowOffset, 1, RawDataObj.XValue(RowNum))
				' Only Y group 1 is read, and it goes straight into column 2. Values not above the
				' GetSpecialOutputFlags(0, True) threshold show as blank.
				If RawDataObj.YValue(RowNum, 1) > GetSpecialOutputFlags(0, True) Then
					.set_TextMatrix(RowNum + FirstDataRowOffset, 2, RawDataObj.YValue(RowNum, 1))
				Else
					.set_TextMatrix(RowNum + FirstDataRowOffset, 2, "")
				End If
			Next
		End With

		DisplayConstants()
		If mvarMaxGraphX > 0 Then
			TXT_MaxX_0.Text = CStr(mvarMaxGraphX)
		Else
			TXT_MaxX_0.Text = ""
		End If
		UpdateGraph(-1)
		LoadCurveFitComponents()
		' The index is the column 2 data type, so the selected item is the Cv or Kv variable one.
		ItemSelectedToFitCurve(ColDataType(2)) = True

		' As in ShowJctData, LoadFlag is cleared before UpdateEqn. Row 3, column 1 is the first
		' data cell.
		LoadFlag = False
		UpdateEqn()
		ColorDataGridOptionalColumns()
		GRD_Data.Row = 3
		GRD_Data.Col = 1
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
	End Sub

End Class
