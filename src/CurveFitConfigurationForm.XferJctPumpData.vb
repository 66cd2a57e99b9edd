' Copies the curve-fit form's edited grid, fit and reference settings back onto a junction or pump
' object, and handles the form's table and configuration buttons. Both transfer methods first call
' TransferUnitsToRawDataObj, which writes the unit text from grid row 2 into RawDataObj. They then
' set types, units, fit constants and reference density or inlet conditions on the target. The
' pump path also rebuilds the pump's configuration list from the form's parallel arrays
' mvarPumpConfig, mvarConfigRawData and mvarOriginalConfigIndex, which the Delete handler compacts
' when a configuration is removed.
#Region "Imports"

Imports System.Text
Imports System.Windows.Forms
Imports DevExpress.Spreadsheet
Imports DevExpress.XtraSpreadsheet
Imports C1.Win.C1FlexGrid.Classic

#End Region 'Imports

Partial Friend Class CurveFitConfigurationForm
	Inherits System.Windows.Forms.Form

#Region "Methods"

#Region "Main Methods"

	''' <summary>
	''' Copies the form's state onto a junction. The raw data goes into SourceForm.cTempRawDataObj
	''' after its units are refreshed, and the type, units, fit and density settings go onto the
	''' SpecificJunctionType object.
	''' </summary>
	Friend Sub XferJctDataFromForm(ByRef SourceForm As JUNCTION.iSpecWinCurveData)

		' When EXE_Mode is set, a runtime error skips to the next statement, so a failed
		' assignment leaves that property unchanged while the rest still transfer.
		If EXE_Mode Then On Error Resume Next 'DO NOT DELETE THIS LINE!!!

		Dim i As Integer
		Dim SpecJctObj As Object

		Cursor.Current = Cursors.WaitCursor

		' Must run before CopyMeFrom so that the copied raw data carries the units currently shown
		' in grid row 2.
		TransferUnitsToRawDataObj()

		With SourceForm.cTempRawDataObj
			.CopyMeFrom(RawDataObj)
		End With

		' Held as Object, so the property assignments below are bound at run time.
		SpecJctObj = SourceForm.cFormJctObj.SpecificJunctionType
		With SpecJctObj

			'Set the XY raw data type and associated units properties...
			If ColDataType(1) = colDataTypeEnum.colDataTypeVolMassFlow Then
				.FlowType = FlowType
				.FlowUnits = GRD_Data.Cell(CellPropertySettings.flexcpText, 2, GetGridColForDataType(colDataTypeEnum.colDataTypeVolMassFlow))
			ElseIf ColDataType(1) = colDataTypeEnum.colDataTypeHeadPressure Then
				.PressureType = PressureType
				.PressureUnits = GRD_Data.Cell(CellPropertySettings.flexcpText, 2, GetGridColForDataType(colDataTypeEnum.colDataTypeHeadPressure))
			End If
			' Column 2 is tested separately from column 1. With flow in column 1 and head/pressure
			' in column 2, both sets of units are written; if column 1 was already head/pressure,
			' the same pressure settings are simply written again.
			If ColDataType(2) = colDataTypeEnum.colDataTypeHeadPressure Then
				.PressureType = PressureType
				.PressureUnits = GRD_Data.Cell(CellPropertySettings.flexcpText, 2, GetGridColForDataType(colDataTypeEnum.colDataTypeHeadPressure))
			End If

			'Set the curve fit type...
			i = 2
			' The fit type and constants always come from ColCurveFitConstants entry 2, because i
			' is fixed at 2.
			.CurveFitType = ColCurveFitConstants(i).CurveFitType
			Select Case .CurveFitType
				Case curvefittypeEnums.curvefittypePolynomial, _
					curvefittypeEnums.curvefittypeVariableK, _
					curvefittypeEnums.curvefittypeSpecialValve
					.NumCurveFitConsts = ColCurveFitConstants(i).NumConstants
					' All five slots are zeroed before copying, so values from an earlier longer
					' fit can't survive. For example, going from 5 constants to 3 leaves slots 3
					' and 4 at 0. With NumConstants of 0, the second loop doesn't run.
					For j As Integer = 0 To 4
						.CurveFitConstant(j) = 0
					Next j
					For j As Integer = 0 To ColCurveFitConstants(i).NumConstants - 1
						.CurveFitConstant(j) = ColCurveFitConstants(i).ConstVal(j)
					Next j
				Case curvefittypeEnums.curvefittypeXYInterpolation
					' Only the count is set here, and the stored CurveFitConstant values are left
					' as they were. Other fit types change neither the count nor the constants.
					.NumCurveFitConsts = 0
			End Select

			'Set the reference fluid density type, user-specified ref fluid density, and user-specified density units
			If OPT_NoDensityCorrection.Checked Then
				' The three option buttons are tested in order. If none is checked, RefDensityType
				' keeps its previous value, and the user value and units are written only in the
				' user-specified branch.
				.RefDensityType = refdensityEnum.NoCorrection
			ElseIf OPT_WaterSTP.Checked Then
				.RefDensityType = refdensityEnum.WaterAtSTP
			ElseIf OPT_UserSpecified.Checked Then
				.RefDensityType = refdensityEnum.UserSpecified
				.RefDensityUserValue = CommonNumbers.CSingle(TXT_UserRefDensity.Text, False, False)
				.RefDensityUserUnits = CMB_UserRefDensityUnits.AFTListSelectedNameText()
			End If

			' mvarMaxGraphX is passed on so the junction keeps the graph's X limit.
			.MaxGraphX = mvarMaxGraphX
		End With 'SpecJctObj

		Cursor.Current = Cursors.Default

	End Sub


	''' <summary>
	''' Writes the unit text from grid row 2 into RawDataObj's XUnits and YUnits, with columns
	''' chosen by form usage type. ColYRawDataIndex maps a grid column to its Y series, and a value
	''' of 0 means the column is not a Y series. Nothing is written when RawDataObj is Nothing or
	''' the usage type has no case below.
	''' </summary>
	Private Sub TransferUnitsToRawDataObj()

		If EXE_Mode Then On Error Resume Next 'DO NOT DELETE THIS LINE!!!

		Dim i As Integer

		Select Case mvarFormUsageType
			Case formusageEnum.formusageNonPumpJct, _
				formusageEnum.formusageSpecialValve, _
				formusageEnum.formusageHexHeatRate
				If Not RawDataObj Is Nothing Then
					With RawDataObj
						' In these usages the X units always come from the flow column, whatever
						' column position it has.
						.XUnits = GRD_Data.Cell(CellPropertySettings.flexcpText, 2, GetGridColForDataType(colDataTypeEnum.colDataTypeVolMassFlow))
						For i = 1 To GRD_Data.Cols - 1
							If ColYRawDataIndex(i) > 0 Then
								Select Case ColDataType(i)
									' K-variable columns are skipped, so their YUnits entry keeps
									' its earlier value.
									Case colDataTypeEnum.colDataTypeKVariable
										'do nothing...
									Case Else
										.YUnits(ColYRawDataIndex(i)) = GRD_Data.Cell(CellPropertySettings.flexcpText, 2, i)
								End Select
							End If
						Next i
					End With 'RawDataObj
				End If

			Case formusageEnum.formusagePump
				If Not RawDataObj Is Nothing Then
					With RawDataObj
						.XUnits = GRD_Data.Cell(CellPropertySettings.flexcpText, 2, GetGridColForDataType(colDataTypeEnum.colDataTypeVolMassFlow))
						' Pump Y series are fixed rather than mapped: series 1 and 2 take the
						' head/pressure column's units, and series 3 takes the efficiency/power
						' column's units.
						.YUnits(1) = GRD_Data.Cell(CellPropertySettings.flexcpText, 2, GetGridColForDataType(colDataTypeEnum.colDataTypeHeadPressure))
						.YUnits(2) = GRD_Data.Cell(CellPropertySettings.flexcpText, 2, GetGridColForDataType(colDataTypeEnum.colDataTypeHeadPressure))
						.YUnits(3) = GRD_Data.Cell(CellPropertySettings.flexcpText, 2, GetGridColForDataType(colDataTypeEnum.colDataTypeEffPower))
					End With 'RawDataObj
				End If

			Case formusageEnum.formusageFluidProperties
				If Not RawDataObj Is Nothing Then
					With RawDataObj
						For i = 1 To GRD_Data.Cols - 1
							If ColYRawDataIndex(i) > 0 Then
								.YUnits(ColYRawDataIndex(i)) = GRD_Data.Cell(CellPropertySettings.flexcpText, 2, i)
							ElseIf ColYRawDataIndex(i) = 0 And _
								ColDependantType(i) = colDependantTypeEnum.colIndependantX Then
								' The independent-variable choice decides the X units. Value 0
								' takes the column's unit text, values 1 and 2 store "Percent",
								' and any other value leaves XUnits unchanged.
								Select Case CMB_FluidPropertyIndependentVariable.AFTListSelectedValue()
									Case 0
										.XUnits = GRD_Data.Cell(CellPropertySettings.flexcpText, 2, i)
									Case 1
										.XUnits = "Percent"
									Case 2
										.XUnits = "Percent"
									Case Else
										'do nothing
								End Select
							End If
						Next i
					End With 'RawDataObj
				End If

			Case formusageEnum.formusagePipeProperties, _
				formusageEnum.formusageInsulationProperties, _
				formusageEnum.formusageSolidProperties, _
				formusageEnum.formusageNSLPowerLaw, _
				formusageEnum.formusageNSLBinghamPlastic
				If Not RawDataObj Is Nothing Then
					With RawDataObj
						For i = 1 To GRD_Data.Cols - 1
							If ColYRawDataIndex(i) > 0 Then
								.YUnits(ColYRawDataIndex(i)) = GRD_Data.Cell(CellPropertySettings.flexcpText, 2, i)
							ElseIf ColYRawDataIndex(i) = 0 And _
								ColDependantType(i) = colDependantTypeEnum.colIndependantX Then
								.XUnits = GRD_Data.Cell(CellPropertySettings.flexcpText, 2, i)
							End If
						Next i
					End With 'RawDataObj
				End If

			Case formusageEnum.formusageReliefValve
				If Not RawDataObj Is Nothing Then
					With RawDataObj
						' For relief valves, X is the head/pressure column, and the one Y series
						' is given the units "None".
						.XUnits = GRD_Data.Cell(CellPropertySettings.flexcpText, 2, GetGridColForDataType(colDataTypeEnum.colDataTypeHeadPressure))
						.YUnits(1) = "None"
					End With 'RawDataObj
				End If

			Case formusageEnum.formusageCheckValveDecelData
				If Not RawDataObj Is Nothing Then
					With RawDataObj
						' Unlike the other cases this loop starts at column 0, and it tests the
						' dependent type before the Y index.
						For i = 0 To GRD_Data.Cols - 1
							If ColDependantType(i) = colDependantTypeEnum.colIndependantX Then
								.XUnits = GRD_Data.Cell(CellPropertySettings.flexcpText, 2, i)
							ElseIf ColDependantType(i) = colDependantTypeEnum.colDependantY Then
								If ColYRawDataIndex(i) > 0 Then
									.YUnits(ColYRawDataIndex(i)) = GRD_Data.Cell(CellPropertySettings.flexcpText, 2, i)
								End If
							End If
						Next i
					End With 'RawDataObj
				End If

		End Select

	End Sub


	''' <summary>
	''' Copies the form's state onto the pump. Units are refreshed first, then flow, pressure and
	''' power types and units are set from grid row 2, the configuration list is rebuilt, and the
	''' reference conditions are set last.
	''' </summary>
	Friend Sub XferPumpDataFromForm(ByRef FormJctObj As CJctCommon)

		If EXE_Mode Then On Error Resume Next 'DO NOT DELETE THIS LINE!!!

		Dim i As Integer
		Dim CurrentConfig As Integer
		Dim MsgStr As String

		Cursor.Current = Cursors.WaitCursor
		TransferUnitsToRawDataObj()

		With FormJctObj.JPump
			.FlowType = FlowType
			.FlowUnits = GRD_Data.Cell(CellPropertySettings.flexcpText, 2, GetGridColForDataType(colDataTypeEnum.colDataTypeVolMassFlow))
			.PressureType = PressureType
			.PressureUnits = GRD_Data.Cell(CellPropertySettings.flexcpText, 2, GetGridColForDataType(colDataTypeEnum.colDataTypeHeadPressure))
			.PowerType = PowerType
			.PowerUnits = GRD_Data.Cell(CellPropertySettings.flexcpText, 2, GetGridColForDataType(colDataTypeEnum.colDataTypeEffPower))
			Select Case mvarConfigType
				Case pumpconfigtype.configMultiple
					' The old current index is saved before ClearConfigs so NewConfigNumber can
					' map it to its new position. If the old index was positive and the new one is
					' 0, that configuration was deleted, and the user is warned with text chosen
					' by component type.
					CurrentConfig = .CurrentConfig
					.ClearConfigs()
					.CurrentConfig = NewConfigNumber(CurrentConfig)
					If .CurrentConfig = 0 And CurrentConfig > 0 Then
						Beep()
						Select Case PumpCompType
							Case pumpcomptypeEnum.pumpcomptypePump
								MsgStr = "The current configuration has been deleted. Please choose another pump configuration."
								ShowMessage(MsgStr, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
							Case pumpcomptypeEnum.pumpcomptypeCompressor
								MsgStr = "The current configuration has been deleted. Please choose another compressor configuration."
								ShowMessage(MsgStr, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
							Case pumpcomptypeEnum.pumpcomptypeFan
								MsgStr = "The current configuration has been deleted. Please choose another fan configuration."
								ShowMessage(MsgStr, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
							Case pumpcomptypeEnum.pumpcomptypePAT
								MsgStr = "The current configuration has been deleted. Please choose another pump as turbine configuration."
								ShowMessage(MsgStr, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
						End Select
					End If
					' Configurations are appended in form order 1 to mvarNumPumpConfigs, and each
					' slot is added before it is assigned.
					For i = 1 To mvarNumPumpConfigs
						.AddPumpConfig()
						.PumpConfig(i) = mvarPumpConfig(i)
					Next i
				Case Else
					' In simple mode only form slot 1 is kept, stored at index mvarCurrentConfig.
					' Nothing is stored when mvarCurrentConfig is 0.
					.ClearConfigs()
					If mvarCurrentConfig > 0 Then
						.AddPumpConfig()
						.PumpConfig(mvarCurrentConfig) = mvarPumpConfig(1)
					End If
			End Select

			' The header text in row 1 of the head/pressure column chooses the branch.
			' "Compression Ratio" sets reference inlet conditions, and anything else sets
			' reference density as the junction path does. An unchecked option group leaves its
			' previous values.
			Select Case GRD_Data.TextMatrix(1, GetGridColForDataType(colDataTypeEnum.colDataTypeHeadPressure))
				Case "Compression Ratio"
					If OPT_ISOConditions.Checked Then
						.RefInletConditionsType = refInletConditionsEnum.ISO
					ElseIf OPT_UserSpecifiedInletConditions.Checked Then
						.RefInletConditionsType = refInletConditionsEnum.UserSpecified
						.RefInletStaticPressure = CommonNumbers.CSingle(TXT_RefInletStaticPressure.Text, False, False)
						.RefInletStaticTemperature = CommonNumbers.CSingle(TXT_RefInletStaticTemperature.Text, False, False)
						.RefInletStaticPressureUnits = CMB_RefInletStaticPressureUnits.AFTListSelectedNameText()
						.RefInletStaticTemperatureUnits = CMB_RefInletStaticTemperatureUnits.AFTListSelectedNameText()
					End If
				Case Else
					If OPT_NoDensityCorrection.Checked Then
						.RefDensityType = refdensityEnum.NoCorrection
					ElseIf OPT_WaterSTP.Checked Then
						.RefDensityType = refdensityEnum.WaterAtSTP
					ElseIf OPT_UserSpecified.Checked Then
						.RefDensityType = refdensityEnum.UserSpecified
						.RefDensityUserValue = CommonNumbers.CSingle(TXT_UserRefDensity.Text, False, False)
						.RefDensityUserUnits = CMB_UserRefDensityUnits.AFTListSelectedNameText()
					End If
			End Select

			' MaxGraphX is stored only on the selected configuration, so it is skipped when none
			' is selected.
			If mvarCurrentConfig > 0 Then
				.PumpConfig(mvarCurrentConfig).MaxGraphX = mvarMaxGraphX
			End If
		End With 'FormJctObj.JPump

		Cursor.Current = Cursors.Default

	End Sub


	Private Sub ClearAllData_DEAD()

	End Sub


	Private Sub ClearRawData(ByVal LocalEditGrid As EditGridEnum)

		' This acts only when the user answers Yes to the prompt, whose default button is No.
		If EXE_Mode Then On Error Resume Next 'DO NOT DELETE THIS LINE!!!

		Dim ReturnValue As DialogResult

		ReturnValue = ShowMessage("Clear all data in table?", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button2, Nothing)

		If ReturnValue = Windows.Forms.DialogResult.Yes Then

			ClearGrid(LocalEditGrid)

		End If

	End Sub


	''' <summary>
	''' Selects rows from FrozenRows + 1 to the last row and columns 1 to the last column, so column
	''' 0 is left out. The clipboard is cleared before the selection's Clip text is placed on it,
	''' and any error is shown to the user.
	''' </summary>
	Private Sub CopyGridData(ByRef Grid1 As C1FlexGridClassic)

		Try
			With Grid1
				.Select(.FrozenRows + 1, 1, .Rows - 1, .Cols - 1)
				My.Computer.Clipboard.Clear()
				My.Computer.Clipboard.SetText(.Clip)
			End With 'grid1
		Catch ex As Exception
			ShowMessage(ex, Me, "")
		End Try

	End Sub


	''' <summary>
	''' Expands a single data row into three points. For example, row 3 holding 100 and 50 becomes
	''' 0/0, 100/50 and 200/200. Column 1 doubles while column 2 quadruples (2 squared), so all
	''' three points lie on one parabola through the origin.
	''' </summary>
	Private Sub BTN_CreateQuadratic_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_CreateQuadratic.Click

		Dim MsgStr As String
		Dim flow1 As Single
		Dim flow2 As Single

		If NumDataRows() = 1 Then

			With GRD_Data
				flow1 = CommonNumbers.CSingle(.TextMatrix(3, 1), False, False)
				flow2 = CommonNumbers.CSingle(.TextMatrix(3, 2), False, False)
				.TextMatrix(3, 1) = "0"
				.TextMatrix(3, 2) = "0"
				.TextMatrix(4, 1) = flow1
				.TextMatrix(4, 2) = flow2
				.TextMatrix(5, 1) = 2.0F * flow1
				.TextMatrix(5, 2) = 4.0F * flow2
				.Refresh()
			End With ' grd_Data

		Else

			MsgStr = "To use a quadratic fill there must be data only in row #1."
			ShowMessage(MsgStr, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)

		End If

	End Sub


	''' <summary>
	''' Acts only on a selected leaf node that has a parent, and only while a configuration is
	''' current. The confirmation text shows "Unspecified" when RPM is negative, or when the
	''' diameter is negative or has no units.
	''' </summary>
	Private Sub BTN_Delete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Delete.Click

		If EXE_Mode Then On Error Resume Next 'DO NOT DELETE THIS LINE!!!

		Dim ReturnValue As DialogResult
		Dim i As Integer
		Dim Msg As StringBuilder
		Dim pumpConfig As CPumpConfiguration

		If TVW_PumpConfigs.SelectedNode Is Nothing Then Return
		If TVW_PumpConfigs.SelectedNode.Nodes.Count > 0 Then Return
		If TVW_PumpConfigs.SelectedNode.Parent Is Nothing Then Return
		If mvarCurrentConfig = 0 Then Return

		pumpConfig = mvarPumpConfig(mvarCurrentConfig)

		Msg = New StringBuilder()
		Msg.AppendLine("Are you sure you want to delete the following configuration?")
		Msg.Append(" "c, 3)
		If pumpConfig.RPM < 0F Then
			Msg.AppendLine("Unspecified RPM")
		Else
			Msg.Append(pumpConfig.RPM.ToString)
			Msg.AppendLine(" RPM")
		End If
		Msg.Append(" "c, 3)
		If pumpConfig.ImpellerDia < 0F Or String.IsNullOrEmpty(pumpConfig.ImpellerDiaUnits) Then
			Msg.AppendLine("Unspecified Dia.")
		Else
			Msg.Append(pumpConfig.ImpellerDia.ToString)
			Msg.Append(" ")
			Msg.AppendLine(pumpConfig.ImpellerDiaUnits.Trim)
		End If

		ReturnValue = ShowMessage(Msg.ToString, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button2, Nothing)
		pumpConfig = Nothing

		If ReturnValue = Windows.Forms.DialogResult.Yes Then

			mvarPumpConfig(mvarCurrentConfig) = Nothing
			mvarConfigRawData(mvarCurrentConfig) = Nothing
			' Shifts later entries down one place in the three parallel arrays, then clears the
			' last slot and shrinks the arrays. For example, with 4 configurations and number 2
			' deleted, 3 moves to 2, 4 moves to 3, and the upper bound becomes 3.
			For i = mvarCurrentConfig + 1 To mvarNumPumpConfigs
				mvarPumpConfig(i - 1) = mvarPumpConfig(i)
				mvarConfigRawData(i - 1) = mvarConfigRawData(i)
				mvarOriginalConfigIndex(i - 1) = mvarOriginalConfigIndex(i)
			Next i
			mvarPumpConfig(mvarNumPumpConfigs) = Nothing
			mvarConfigRawData(mvarNumPumpConfigs) = Nothing

			mvarNumPumpConfigs -= 1
			ReDim Preserve mvarPumpConfig(mvarNumPumpConfigs)
			ReDim Preserve mvarConfigRawData(mvarNumPumpConfigs)
			ReDim Preserve mvarOriginalConfigIndex(mvarNumPumpConfigs)

		End If

		' These steps run whether or not the deletion was confirmed, so answering No still clears
		' the editing panel, deselects the node and disables the tabs.
		If mvarConfigType = pumpconfigtype.configMultiple Then
			BuildConfigTree()
		End If
		' The simple configuration option becomes available again once at most one configuration
		' remains.
		If mvarNumPumpConfigs <= 1 Then
			OPT_ConfigurationMethod_Simple.Enabled = True
		End If
		ClearPumpConfig()
		mvarCurrentConfig = 0
		BTN_Delete.Enabled = False
		TVW_PumpConfigs.SelectedNode = Nothing
		EnableTabs(False)

	End Sub


	Private Sub BTN_DensityConversion_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_DensityConversion.Click

		If EXE_Mode Then On Error Resume Next 'DO NOT DELETE THIS LINE!!!

		' The dialog is shown modally, and its density and units are copied back only if it wasn't
		' cancelled. The units are matched by their text in the combo list.
		WeightDensityConversionForm.ShowDialog(Me)

		With WeightDensityConversionForm
			If Not .Cancelled Then
				TXT_MaterialDensity.Text = .TXT_MaterialDensity.Text
				CMB_MaterialDensityUnits.SelectedIndex = Find_ComboBox_ListIndex(CMB_MaterialDensityUnits, .CMB_DensityUnits.Text, False, False)
			End If
		End With

	End Sub

#End Region 'Main Methods

#Region "Private Methods"

#End Region 'Private Methods

#End Region 'Methods

End Class
