' Supplies the curve-fit configuration form with column labels, with lookups from a data type to
' its curve-fit list entry or single-series chart, and with the handlers behind its list, graph
' and option controls. Labels come from ColDataType for each grid column; flow, pressure and power
' text is built by JUNCTION from the form's FlowType, PressureType and PowerType and from its
' usage mode. Both lookups go through GetGridColForDataType, so a data type matches only by the
' grid column it maps to. The six maximum-X text boxes are kept equal to one another, and each
' graph update button reads its own box into mvarMaxGraphX before syncing and redrawing. Option
' and check handlers toggle inputs and tabs and move PumpConfigDataStatus between editing and
' curve-done.
Imports System.Math
Imports C1.Win.C1FlexGrid.Classic
Imports DevExpress.XtraEditors
Imports MatLibArrow8V.MatMath
Imports C1.Win.C1FlexGrid

Partial Friend Class CurveFitConfigurationForm
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Builds a column header label from ColDataType(nCol): a long descriptive name when ShortForm
	''' is False, otherwise a compact symbol. Types matched by neither Select leave the initial
	''' empty string. Some labels depend on the form usage mode; for example, a bulk-modulus column
	''' reads Bulk Modulus or K for fluid properties and Modulus of Elasticity or E otherwise.
	''' </summary>
	Private Function GetColDataTypeStringForCol(ByVal nCol As Integer, Optional ByRef ShortForm As Boolean = False) As String
		Dim StringToReturn As String = ""
		If ShortForm = False Then
			Select Case ColDataType(nCol)
				Case colDataTypeEnum.colDataTypeCount
					StringToReturn = "Item Count"
				Case colDataTypeEnum.colDataTypeVolMassFlow
					' Flow text uses FlowType with 0 for the long form; the short form below
					' passes 1.
					StringToReturn = JUNCTION.FlowParameterText(FlowType, 0)
				Case colDataTypeEnum.colDataTypeHeadPressure
					If mvarFormUsageType = formusageEnum.formusagePump Then
						' For pumps, PressureType 8 passes 2 as the second argument to
						' PressureParameterText and every other pressure type passes 1; the short
						' form below always passes 1 for pumps.
						If PressureType = 8 Then
							StringToReturn = JUNCTION.PressureParameterText(PressureType, 2, 0, False)
						Else
							StringToReturn = JUNCTION.PressureParameterText(PressureType, 1, 0, False)
						End If
					ElseIf mvarFormUsageType = formusageEnum.formusageReliefValve Then
						' Relief valves pass 2 when UsePressureNotDeltaP is set, else 0, which is
						' the same value used for every other usage mode.
						If UsePressureNotDeltaP Then
							StringToReturn = JUNCTION.PressureParameterText(PressureType, 2, 0, False)
						Else
							StringToReturn = JUNCTION.PressureParameterText(PressureType, 0, 0, False)
						End If
					Else
						StringToReturn = JUNCTION.PressureParameterText(PressureType, 0, 0, False)
					End If
				Case colDataTypeEnum.colDataTypeNPSH
					' NPSH uses the same JUNCTION call in both the long and short forms.
					StringToReturn = JUNCTION.PressureParameterText(PressureType, 0, 1, True)
				Case colDataTypeEnum.colDataTypeEffPower
					StringToReturn = JUNCTION.EfficiencyParameterText(PowerType, 0)
				Case colDataTypeEnum.colDataTypeKVariable
					StringToReturn = "K Value"
				Case colDataTypeEnum.colDataTypeCvVariable
					StringToReturn = "Cv Value"
				Case colDataTypeEnum.colDataTypeKvVariable
					StringToReturn = "Kv Value"
				Case colDataTypeEnum.colDataTypeHeatRate
					StringToReturn = "Heat Rate"
				Case colDataTypeEnum.colDataTypeSpecificHeat
					StringToReturn = "Specific Heat"
				' In the long form, plain and tabular density share one label; the short form
				' below gives each table column its own pressure.
				Case colDataTypeEnum.colDataTypeDensity, colDataTypeEnum.colDataTypeDensityTable
					StringToReturn = "Density"
				Case colDataTypeEnum.colDataTypeEnthalpyTable
					StringToReturn = "Enthalpy"
				Case colDataTypeEnum.colDataTypeRidityCoeff
					StringToReturn = "Rigidity Coefficient"
				Case colDataTypeEnum.colDataTypeShearRate
					StringToReturn = "Shear Rate"
				Case colDataTypeEnum.colDataTypeShearStress
					StringToReturn = "Shear Stress"
				Case colDataTypeEnum.colDataTypeLogShearRate
					' Only the power-law usage wraps this label in Log(); the short form always
					' shows the Log() version.
					If mvarFormUsageType = formusageEnum.formusageNSLPowerLaw Then
						StringToReturn = "Log(Shear Rate * (1+3n)/4n)"
					Else
						StringToReturn = "Shear Rate * (1+3n)/4n"
					End If
				Case colDataTypeEnum.colDataTypeLogShearStress
					StringToReturn = "Log(Shear Stress)"
				Case colDataTypeEnum.colDataTypeSolidRatio
					StringToReturn = "Solid Ratio"
				Case colDataTypeEnum.colDataTypeTemperature
					StringToReturn = "Temperature"
				Case colDataTypeEnum.colDataTypeThermalConductivity
					StringToReturn = "Thermal Conductivity"
				Case colDataTypeEnum.colDataTypeVaporPressure
					StringToReturn = "Vapor Pressure"
				Case colDataTypeEnum.colDataTypeViscosity
					StringToReturn = "Viscosity"
				Case colDataTypeEnum.colDataTypeBulkModulus
					If mvarFormUsageType = formusageEnum.formusageFluidProperties Then
						StringToReturn = "Bulk Modulus"
					Else
						StringToReturn = "Modulus of Elasticity"
					End If
				Case colDataTypeEnum.colDataTypePoissonRatio
					StringToReturn = "Poisson Ratio"
				Case colDataTypeEnum.colDataTypeTime
					StringToReturn = "Time"
				Case colDataTypeEnum.colDataTypeYieldStress
					StringToReturn = "Yield Stress"
				Case colDataTypeEnum.colDataTypeAcceleration
					' Acceleration columns are labelled as deceleration in both forms.
					StringToReturn = "Deceleration"
				Case colDataTypeEnum.colDataTypeVelocity
					StringToReturn = "Velocity"
			End Select
		Else
			Select Case ColDataType(nCol)
				Case colDataTypeEnum.colDataTypeCount
					StringToReturn = "Count"
				Case colDataTypeEnum.colDataTypeVolMassFlow
					StringToReturn = JUNCTION.FlowParameterText(FlowType, 1)
				' Short pressure labels ignore PressureType 8 and the relief-valve option; only
				' pumps differ, passing 1 instead of 0.
				Case colDataTypeEnum.colDataTypeHeadPressure
					If mvarFormUsageType = formusageEnum.formusagePump Then
						StringToReturn = JUNCTION.PressureParameterText(PressureType, 1, 1, False)
					Else
						StringToReturn = JUNCTION.PressureParameterText(PressureType, 0, 1, False)
					End If
				Case colDataTypeEnum.colDataTypeNPSH
					StringToReturn = JUNCTION.PressureParameterText(PressureType, 0, 1, True)
				Case colDataTypeEnum.colDataTypeEffPower
					StringToReturn = JUNCTION.EfficiencyParameterText(PowerType, 0)
				Case colDataTypeEnum.colDataTypeKVariable
					StringToReturn = "K"
				Case colDataTypeEnum.colDataTypeCvVariable
					StringToReturn = "Cv"
				Case colDataTypeEnum.colDataTypeKvVariable
					StringToReturn = "Kv"
				Case colDataTypeEnum.colDataTypeHeatRate
					StringToReturn = "q"
				Case colDataTypeEnum.colDataTypeDensity
					StringToReturn = "Rho"
				Case colDataTypeEnum.colDataTypeEnthalpyTable
					Dim TabNum As Integer
					' Table columns are contiguous from FirstEnthalpyCol, so the offset plus one
					' is the row in GRD_PressEnthalpy that holds that table's pressure. Example:
					' nCol = FirstEnthalpyCol + 2 gives TabNum 3; if row 3, column 1 reads 500,
					' the label is H @ P=500, and if it is blank the label falls back to H @ P3.
					TabNum = nCol - FirstEnthalpyCol + 1
					If GRD_PressEnthalpy.TextMatrix(TabNum, 1).Trim.Length > 0 Then
						StringToReturn = "H @ P=" & GRD_PressEnthalpy.TextMatrix(TabNum, 1).Trim
					Else
						StringToReturn = "H @ P" & TabNum.ToString
					End If
				Case colDataTypeEnum.colDataTypeDensityTable
					Dim TabNum As Integer
					' Same scheme as the enthalpy tables, offset from FirstDensityCol into
					' GRD_PressDensity.
					TabNum = nCol - FirstDensityCol + 1
					If GRD_PressDensity.TextMatrix(TabNum, 1).Trim.Length > 0 Then
						StringToReturn = "Rho @ P=" & GRD_PressDensity.TextMatrix(TabNum, 1).Trim
					Else
						StringToReturn = "Rho @ P" & TabNum.ToString
					End If
				Case colDataTypeEnum.colDataTypeRidityCoeff
					StringToReturn = "Rig. Coef."
				Case colDataTypeEnum.colDataTypeShearRate
					StringToReturn = "8V/D"
				Case colDataTypeEnum.colDataTypeShearStress
					StringToReturn = "Tau"
				Case colDataTypeEnum.colDataTypeLogShearRate
					StringToReturn = "Log(8V/D*(1+3n)/4n)"
				Case colDataTypeEnum.colDataTypeLogShearStress
					StringToReturn = "Log(Tau)"
				Case colDataTypeEnum.colDataTypeSolidRatio
					StringToReturn = "% Solid"
				Case colDataTypeEnum.colDataTypeSpecificHeat
					StringToReturn = "cp"
				Case colDataTypeEnum.colDataTypeTemperature
					StringToReturn = "T"
				Case colDataTypeEnum.colDataTypeThermalConductivity
					StringToReturn = "k"
				Case colDataTypeEnum.colDataTypeVaporPressure
					StringToReturn = "Pv"
				Case colDataTypeEnum.colDataTypeViscosity
					StringToReturn = "Mu"
				Case colDataTypeEnum.colDataTypeBulkModulus
					If mvarFormUsageType = formusageEnum.formusageFluidProperties Then
						StringToReturn = "K"
					Else
						StringToReturn = "E"
					End If
				Case colDataTypeEnum.colDataTypePoissonRatio
					StringToReturn = "nu"
				Case colDataTypeEnum.colDataTypeTime
					StringToReturn = "t"
				Case colDataTypeEnum.colDataTypeYieldStress
					StringToReturn = "Yld Stress"
				Case colDataTypeEnum.colDataTypeAcceleration
					StringToReturn = "Decel."
				Case colDataTypeEnum.colDataTypeVelocity
					StringToReturn = "Vel"
			End Select
		End If
		Return StringToReturn
	End Function
	''' <summary>
	''' Returns the position in LST_CurveFitComponents of the first entry whose Value equals the
	''' grid column mapped to CurveDataType, or -1 when that column is not in the list.
	''' </summary>
	Private Function GetCurveFitIndexForType(ByVal CurveDataType As colDataTypeEnum) As Integer
		Dim ColNum As Integer
		ColNum = GetGridColForDataType(CurveDataType)
		With LST_CurveFitComponents
			For I As Integer = 0 To .AFTList.Count - 1
				If .AFTList(I).Value = ColNum Then Return I
			Next
		End With
		Return -1
	End Function
	''' <summary>
	''' Returns the first of the NumDataCharts chart definitions that plots exactly one Y series and
	''' whose single Y column, stored at YCol(1), is the grid column mapped to CurveDataType. Charts
	''' with several Y columns never match, and -1 means none was found.
	''' </summary>
	Private Function GetGraphIndexForType(ByVal CurveDataType As colDataTypeEnum) As Integer
		Dim ColNum As Integer
		ColNum = GetGridColForDataType(CurveDataType)
		For I As Integer = 0 To NumDataCharts - 1
			With DataChartDefinition(I)
				If .NumYCols = 1 Then
					If .YCol(1) = ColNum Then Return I
				End If
			End With
		Next
		Return -1
	End Function

#Region "Control Load/Change Procedures"

	''' <summary>
	''' Sets LoadFlag and the wait cursor before populating controls; neither is reset here, so
	''' LoadFlag is still True on return and clearing it is left to the caller.
	''' </summary>
	Private Sub LoadFormControls()
		LoadFlag = True
		Cursor.Current = Cursors.WaitCursor

		CommonControls.SetGridMaxRows(GRD_Data, 3)

		Call UNITS.LoadUnitsInCombo(CMB_ImpellerDiaUnits, 10)
		' Fills the curve-fit type list with the default pair and selects its first entry.
		Me.LoadCurveFitTypes(LST_CurveFitType, 0, True)
	End Sub


	''' <summary>
	''' With SpecialType 0 the list gets types 1 and 2 (Polynomial and Interpolated X-Y Data); any
	''' other value adds only that one type, so -2 gives just Variable K. Each item carries its type
	''' number as Value, and BindStart and BindEnd bracket the additions. The first item is selected
	''' only when SetListIndex is True and the list is non-empty, so SelectedIndex is never set to 0
	''' on an empty list.
	''' </summary>
	Private Sub LoadCurveFitTypes(ByRef ListName As AFTListBox, Optional ByRef SpecialType As Integer = 0, Optional ByRef SetListIndex As Boolean = True)
		Dim I As Integer
		With ListName
			.BindStart()
			If SpecialType = 0 Then
				For I = 1 To 2
					.AFTListAdd(Me.GetCurveFitTypeText(I), I)
				Next
			Else
				.AFTListAdd(Me.GetCurveFitTypeText(SpecialType), SpecialType)
			End If
			.BindEnd()
			If SetListIndex And .AFTList.Count > 0 Then
				.SelectedIndex = 0
			End If
		End With
	End Sub
	''' <summary>
	''' Maps a curve-fit type number to its display text; the special types are negative, and any
	''' number other than 1, 2, -2 or -4 returns Nothing.
	''' </summary>
	Private Function GetCurveFitTypeText(ByRef Index As Integer) As String
		Select Case Index
			Case 1
				Return "Polynomial"
			Case -2
				Return "Variable K"
			Case 2
				Return "Interpolated X-Y Data"
			Case -4
				Return "Pressure Ratio"
		End Select
		Return Nothing
	End Function

	''' <summary>
	''' The three selection buttons pass modes -1, 0 and 1 to CommonControls.ListSelect on the
	''' curve-fit components list.
	''' </summary>
	Private Sub BTN_Select_All_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_Select_All.Click
		Call CommonControls.ListSelect(-1, LST_CurveFitComponents, True)
	End Sub
	Private Sub BTN_Select_None_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_Select_None.Click
		Call CommonControls.ListSelect(0, LST_CurveFitComponents, True)
	End Sub
	Private Sub BTN_Select_Invert_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_Select_Invert.Click
		Call CommonControls.ListSelect(1, LST_CurveFitComponents, True)
	End Sub
	Private Sub BTN_UpdateGraph_0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_UpdateGraph_0.Click
		' The typed value is captured from this tab's box before the Leave handler copies the same
		' text into the other five boxes, so every tab shows the maximum X that UpdateGraph(-1)
		' then uses. The other five update buttons follow the same steps with their own boxes.
		mvarMaxGraphX = CommonNumbers.CSingle(TXT_MaxX_0.Text, False, False)
		Me.TXT_MaxX_0_Leave(TXT_MaxX_0, New System.EventArgs)
		Me.UpdateGraph(-1)
	End Sub
	Private Sub BTN_UpdateGraph_1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_UpdateGraph_1.Click
		mvarMaxGraphX = CommonNumbers.CSingle(TXT_MaxX_1.Text, False, False)
		Me.TXT_MaxX_1_Leave(TXT_MaxX_1, New System.EventArgs)
		Me.UpdateGraph(-1)
	End Sub
	Private Sub BTN_UpdateGraph_2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_UpdateGraph_2.Click
		mvarMaxGraphX = CommonNumbers.CSingle(TXT_MaxX_2.Text, False, False)
		Me.TXT_MaxX_2_Leave(TXT_MaxX_2, New System.EventArgs)
		Me.UpdateGraph(-1)
	End Sub
	Private Sub BTN_UpdateGraph_3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_UpdateGraph_3.Click
		mvarMaxGraphX = CommonNumbers.CSingle(TXT_MaxX_3.Text, False, False)
		Me.TXT_MaxX_3_Leave(TXT_MaxX_3, New System.EventArgs)
		Me.UpdateGraph(-1)
	End Sub
	Private Sub BTN_UpdateGraph_4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_UpdateGraph_4.Click
		mvarMaxGraphX = CommonNumbers.CSingle(TXT_MaxX_4.Text, False, False)
		Me.TXT_MaxX_4_Leave(TXT_MaxX_4, New System.EventArgs)
		Me.UpdateGraph(-1)
	End Sub
	Private Sub BTN_UpdateGraph_5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_UpdateGraph_5.Click
		mvarMaxGraphX = CommonNumbers.CSingle(TXT_MaxX_5.Text, False, False)
		Me.TXT_MaxX_5_Leave(TXT_MaxX_5, New System.EventArgs)
		Me.UpdateGraph(-1)
	End Sub
	''' <summary>
	''' Each Leave handler copies its box's text into the other five, so whichever tab was edited
	''' last sets the shared maximum-X text; no parsing happens here.
	''' </summary>
	Private Sub TXT_MaxX_0_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TXT_MaxX_0.Leave
		TXT_MaxX_1.Text = TXT_MaxX_0.Text
		TXT_MaxX_2.Text = TXT_MaxX_0.Text
		TXT_MaxX_3.Text = TXT_MaxX_0.Text
		TXT_MaxX_4.Text = TXT_MaxX_0.Text
		TXT_MaxX_5.Text = TXT_MaxX_0.Text
	End Sub
	Private Sub TXT_MaxX_1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TXT_MaxX_1.Leave
		TXT_MaxX_0.Text = TXT_MaxX_1.Text
		TXT_MaxX_2.Text = TXT_MaxX_1.Text
		TXT_MaxX_3.Text = TXT_MaxX_1.Text
		TXT_MaxX_4.Text = TXT_MaxX_1.Text
		TXT_MaxX_5.Text = TXT_MaxX_1.Text
	End Sub
	Private Sub TXT_MaxX_2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TXT_MaxX_2.Leave
		TXT_MaxX_0.Text = TXT_MaxX_2.Text
		TXT_MaxX_1.Text = TXT_MaxX_2.Text
		TXT_MaxX_3.Text = TXT_MaxX_2.Text
		TXT_MaxX_4.Text = TXT_MaxX_2.Text
		TXT_MaxX_5.Text = TXT_MaxX_2.Text
	End Sub
	Private Sub TXT_MaxX_3_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TXT_MaxX_3.Leave
		TXT_MaxX_0.Text = TXT_MaxX_3.Text
		TXT_MaxX_1.Text = TXT_MaxX_3.Text
		TXT_MaxX_2.Text = TXT_MaxX_3.Text
		TXT_MaxX_4.Text = TXT_MaxX_3.Text
		TXT_MaxX_5.Text = TXT_MaxX_3.Text
	End Sub
	Private Sub TXT_MaxX_4_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TXT_MaxX_4.Leave
		TXT_MaxX_0.Text = TXT_MaxX_4.Text
		TXT_MaxX_1.Text = TXT_MaxX_4.Text
		TXT_MaxX_2.Text = TXT_MaxX_4.Text
		TXT_MaxX_3.Text = TXT_MaxX_4.Text
		TXT_MaxX_5.Text = TXT_MaxX_4.Text
	End Sub
	Private Sub TXT_MaxX_5_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TXT_MaxX_5.Leave
		TXT_MaxX_0.Text = TXT_MaxX_5.Text
		TXT_MaxX_1.Text = TXT_MaxX_5.Text
		TXT_MaxX_2.Text = TXT_MaxX_5.Text
		TXT_MaxX_3.Text = TXT_MaxX_5.Text
		TXT_MaxX_4.Text = TXT_MaxX_5.Text
	End Sub
	''' <summary>
	''' Values above -99999 are converted implicitly to text and written to all six boxes, so 12.5
	''' becomes 12.5; -99999 itself and anything below it blank every box.
	''' </summary>
	Private Sub SetAllMaxXTextTo(ByRef NewValue As Single)
		If NewValue > -99999 Then
			Dim txt As String
			txt = NewValue
			TXT_MaxX_0.Text = txt
			TXT_MaxX_1.Text = txt
			TXT_MaxX_2.Text = txt
			TXT_MaxX_3.Text = txt
			TXT_MaxX_4.Text = txt
			TXT_MaxX_5.Text = txt
		Else
			TXT_MaxX_0.Text = ""
			TXT_MaxX_1.Text = ""
			TXT_MaxX_2.Text = ""
			TXT_MaxX_3.Text = ""
			TXT_MaxX_4.Text = ""
			TXT_MaxX_5.Text = ""
		End If
	End Sub
	''' <summary>
	''' Unlike the BEP handlers below, this has no Checked guard, so it runs both when the option is
	''' checked and when it is unchecked.
	''' </summary>
	Private Sub OPT_MCalc_Calculated_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_MCalc_Calculated.CheckedChanged

		TXT_MValue.Text = ""
		CommonControls.EnableTextBox(TXT_MValue, False, False, False)
		CommonControls.ChangeTextBoxEditing(False, TXT_MValue)
		BTN_SlurryCalcM.Enabled = False

	End Sub
	''' <summary>
	''' Also unguarded; it makes TXT_MValue editable again but leaves its text as it was, whereas
	''' the calculated option clears it.
	''' </summary>
	Private Sub OPT_MCalc_User_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_MCalc_User.CheckedChanged

		CommonControls.EnableTextBox(TXT_MValue, True, False, False)
		CommonControls.ChangeTextBoxEditing(True, TXT_MValue)
		BTN_SlurryCalcM.Enabled = True

	End Sub
	Private Sub OPT_BEP_Calculate_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_BEP_Calculate.CheckedChanged
		' CheckedChanged also fires when an option loses its check, so this guard acts only on the
		' newly selected option.
		If OPT_BEP_Calculate.Checked = False Then Exit Sub
		' Switching the BEP source marks the curve as done unless the form is in editing status,
		' which is left unchanged.
		If PumpConfigDataStatus <> ConfigStatus.statusEditing Then PumpConfigDataStatus = ConfigStatus.statusCurveDone
		CommonControls.EnableTextBox(TXT_BEP, False, False, False)
		LBL_BEPUnits.Enabled = False
		TXT_BEP.Text = ""
		LBL_BEPUnits.Text = ""
	End Sub
	Private Sub OPT_BEP_UserSpecified_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_BEP_UserSpecified.CheckedChanged
		If OPT_BEP_UserSpecified.Checked = False Then Exit Sub
		If PumpConfigDataStatus <> ConfigStatus.statusEditing Then PumpConfigDataStatus = ConfigStatus.statusCurveDone
		CommonControls.EnableTextBox(TXT_BEP, True, False, False)
		LBL_BEPUnits.Enabled = True
		TXT_BEP.Text = ""
		' The BEP units label takes the units of the flow column, found through
		' GetGridColForDataType.
		LBL_BEPUnits.Text = ColUnits(GetGridColForDataType(colDataTypeEnum.colDataTypeVolMassFlow))
	End Sub
	Private Sub CHK_ConstantSolidProps_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CHK_ConstantSolidProps.CheckedChanged
		' Only Checked and Unchecked are handled; an indeterminate state changes nothing.
		Select Case CHK_ConstantSolidProps.CheckState

			Case CheckState.Checked
				LBL_SolidTempUnits.Visible = True
				CMB_SolidTemperatureUnits.Visible = True
				LBL_SolidDensity.Visible = True
				TXT_SolidDensity.Visible = True
				CMB_SolidDensityUnits.Visible = True
				LBL_SolidSpecifiHeat.Visible = True
				TXT_SolidSpecificHeat.Visible = True
				CMB_SolidSpecificHeatUnits.Visible = True
				LBL_SolidConductivity.Visible = True
				TXT_SolidConductivity.Visible = True
				CMB_SolidConductivityUnits.Visible = True
				LBL_PropNote.Visible = False

				' Constant solid properties hide every graph tab and the pump data tab and force
				' editing status.
				TAB_Graph_0.TabVisible = False
				TAB_Graph_1.TabVisible = False
				TAB_Graph_2.TabVisible = False
				TAB_Graph_3.TabVisible = False
				TAB_Graph_4.TabVisible = False
				TAB_Graph_5.TabVisible = False
				TAB_PumpData.TabVisible = False

				PumpConfigDataStatus = ConfigStatus.statusEditing

			Case CheckState.Unchecked
				LBL_SolidTempUnits.Visible = False
				CMB_SolidTemperatureUnits.Visible = False
				LBL_SolidDensity.Visible = False
				TXT_SolidDensity.Visible = False
				CMB_SolidDensityUnits.Visible = False
				LBL_SolidSpecifiHeat.Visible = False
				TXT_SolidSpecificHeat.Visible = False
				CMB_SolidSpecificHeatUnits.Visible = False
				LBL_SolidConductivity.Visible = False
				TXT_SolidConductivity.Visible = False
				CMB_SolidConductivityUnits.Visible = False
				LBL_PropNote.Visible = True

				' Unchecking restores only the pump data tab; the graph tabs stay hidden here, and
				' the first data tab is then selected.
				TAB_PumpData.TabVisible = True

				TAB_Data.SelectedIndex = 0

		End Select
	End Sub
	Private Sub CHK_UseMeshData_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CHK_UseMeshData.CheckedChanged
		If CHK_UseMeshData.CheckState = CheckState.Checked Then
			' Using mesh data enables the mesh frame and makes D50 and D85 read-only, then derives
			' both values from the grid.
			CommonControls.EnableControlsInContainer(Me, FRM_MeshData, True, False, False)
			CommonControls.EnableTextBox(TXT_D50, False, False, False)
			CommonControls.EnableTextBox(TXT_D85, False, False, False)

			UpdateD50D85FromGrid()

		Else
			' Without mesh data, the mesh grid is disabled and D50 and D85 become editable for
			' direct entry.
			CommonControls.EnableGrid(GRD_MeshData, False, False)
			CommonControls.EnableTextBox(TXT_D50, True, False, False)
			CommonControls.EnableTextBox(TXT_D85, True, False, False)
		End If

	End Sub
	Private Sub CMB_SolidTemperatureUnits_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMB_SolidTemperatureUnits.SelectedIndexChanged

	End Sub
	Private Sub BTN_SlurryCalcM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SlurryCalcM.Click

	End Sub
#End Region

End Class
