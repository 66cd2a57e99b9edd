' Copies the solver settings held in CompData.SolutionData into the controls of
' SolutionControlForm and fills the unit lists those controls use. Load_SolutionData works in a
' fixed order: pressure, enthalpy, flow and concentration tolerances, then relaxation, solution
' method, balance flags, global limits and advanced options, and it finishes with
' FillAdvancedGrid. Each tolerance group is cleared first, then the radio button for the stored
' type is checked and only the text boxes that type uses are filled. Unit selection passes the
' stored unit name to Change_ComboBox_ListIndex against lists that LoadUnits fills. Loading also
' writes back once: solution method code 1 is rewritten to 6 in CompData itself.
Option Strict Off
Option Explicit On

Imports DevExpress.XtraBars.Navigation
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository

Partial Friend Class SolutionControlForm
	Inherits System.Windows.Forms.Form

#Region "Load"
	''' <summary>
	''' Tolerance type codes are shared by all four tolerance groups: 0 absolute, 1 relative, 2
	''' either, 3 both. The absolute units combo is set only for types 0, 2 and 3, because a
	''' relative tolerance has no units here.
	''' </summary>
	Private Sub Load_SolutionData()

		'Initialize the tolerance text
		TXT_Pressure_Tolerance_Absolute.Text = ""
		TXT_Pressure_Tolerance_Relative.Text = ""

		' RefreshComboBoxes holds only the result of the latest Change_ComboBox_ListIndex call. It
		' is read only in the isothermal and limit branches, where a false result keeps the value
		' box blank.
		Dim RefreshComboBoxes As Boolean
		Dim RefreshCalcs As Boolean
		' Clearing happens before the Select, so a type outside 0 to 3 leaves the group with no
		' button checked by this code.
		Call ClearOptions(FRM_Pressure)

		' The order of the cases is not numeric: code 2 maps to Either and code 3 maps to Both.
		Select Case CompData.SolutionData.PressureType

			Case 0
				OPT_PressureToleranceType_Absolute.Checked = True
			Case 1
				OPT_PressureToleranceType_Relative.Checked = True
			Case 3
				OPT_PressureToleranceType_Both.Checked = True
			Case 2
				OPT_PressureToleranceType_Either.Checked = True

		End Select

		' This is a second pass over the same code. Text boxes were blanked above, so a type that
		' uses only one value leaves the other box empty.
		Select Case CompData.SolutionData.PressureType
            Case 0
                TXT_Pressure_Tolerance_Absolute.Text = ToSTR(CompData.SolutionData.AbsPressure)
                RefreshComboBoxes = Change_ComboBox_ListIndex(CMB_Pressure_AbsToleranceUnits, CompData.SolutionData.PressureUnits.Trim(), False, False, False)
            Case 1
                TXT_Pressure_Tolerance_Relative.Text = ToSTR(CompData.SolutionData.RelPressure)
            Case 2, 3
                TXT_Pressure_Tolerance_Absolute.Text = ToSTR(CompData.SolutionData.AbsPressure)
                TXT_Pressure_Tolerance_Relative.Text = ToSTR(CompData.SolutionData.RelPressure)
                RefreshComboBoxes = Change_ComboBox_ListIndex(CMB_Pressure_AbsToleranceUnits, CompData.SolutionData.PressureUnits.Trim(), False, False, False)
        End Select

        CHK_UseExhaustivePressureTolerance.Checked = CompData.SolutionData.UseExhaustivePressureTolerance

		' The same test also enables or disables FRM_GlobalTemperatureLimits. The
		' temperature-limit load further down checks that frame's Enabled state, so this block
		' must run first.
		If IsHeatTransferModeled() Then

            ' Energy balance is being done so allow setting of enthalpy limits.
            EnableControlsInContainer(Me, FRM_EnthalpyTolerance, True, False, True)
            EnableControlsInContainer(Me, FRM_GlobalTemperatureLimits, True, False, True)

            'load enthalpy tolerance controls
            TXT_Enthalpy_Tolerance_Absolute.Text = ""
            TXT_Enthalpy_Tolerance_Relative.Text = ""
            ' The enthalpy controls are reset only when heat transfer is modeled. When it is not,
            ' the controls keep their text and are only disabled.
            ClearOptions(FRM_EnthalpyTolerance)

            Select Case CompData.SolutionData.TemperatureEnthalpyType
                Case 0
                    OPT_EnthalpyToleranceType_Absolute.Checked = True
                Case 1
                    OPT_EnthalpyToleranceType_Relative.Checked = True
                Case 3
                    OPT_EnthalpyToleranceType_Both.Checked = True
                Case 2
                    OPT_EnthalpyToleranceType_Either.Checked = True
            End Select

            Select Case CompData.SolutionData.TemperatureEnthalpyType
                Case 0
                    TXT_Enthalpy_Tolerance_Absolute.Text = ToSTR(CompData.SolutionData.AbsTemperatureEnthalpy)
                    RefreshComboBoxes = Change_ComboBox_ListIndex(CMB_Enthalpy_AbsToleranceUnits, CompData.SolutionData.TemperatureEnthalpyUnits.Trim(), False, False, False)
                Case 1
                    TXT_Enthalpy_Tolerance_Relative.Text = ToSTR(CompData.SolutionData.RelTemperatureEnthalpy)
                Case 2, 3
                    TXT_Enthalpy_Tolerance_Absolute.Text = ToSTR(CompData.SolutionData.AbsTemperatureEnthalpy)
                    TXT_Enthalpy_Tolerance_Relative.Text = ToSTR(CompData.SolutionData.RelTemperatureEnthalpy)
                    RefreshComboBoxes = Change_ComboBox_ListIndex(CMB_Enthalpy_AbsToleranceUnits, CompData.SolutionData.TemperatureEnthalpyUnits.Trim(), False, False, False)
            End Select

		Else
            'Disable controls since no energy balance done.
            EnableControlsInContainer(Me, FRM_EnthalpyTolerance, False, False, True)
            EnableControlsInContainer(Me, FRM_GlobalTemperatureLimits, False, False, True)

        End If

        'load flowrate tolerance controls
        TXT_Flowrate_Tolerance_Absolute.Text = ""
		TXT_Flowrate_Tolerance_Relative.Text = ""
        ClearOptions(FRM_Flowrate)

        ' Flow follows the same type mapping as pressure, with its own absolute units combo.
        Select Case CompData.SolutionData.FlowType
			Case 0
				OPT_FlowToleranceType_Absolute.Checked = True
			Case 1
				OPT_FlowToleranceType_Relative.Checked = True
			Case 3
				OPT_FlowToleranceType_Both.Checked = True
			Case 2
				OPT_FlowToleranceType_Either.Checked = True
		End Select

        Select Case CompData.SolutionData.FlowType
            Case 0
                TXT_Flowrate_Tolerance_Absolute.Text = ToSTR(CompData.SolutionData.AbsFlow)
                RefreshComboBoxes = Change_ComboBox_ListIndex(CMB_Flowrate_AbsToleranceUnits, CompData.SolutionData.FlowUnits.Trim(), False, False, False)
            Case 1
                TXT_Flowrate_Tolerance_Relative.Text = ToSTR(CompData.SolutionData.RelFlow)
            Case 2, 3
                TXT_Flowrate_Tolerance_Absolute.Text = ToSTR(CompData.SolutionData.AbsFlow)
                TXT_Flowrate_Tolerance_Relative.Text = ToSTR(CompData.SolutionData.RelFlow)
                RefreshComboBoxes = Change_ComboBox_ListIndex(CMB_Flowrate_AbsToleranceUnits, CompData.SolutionData.FlowUnits.Trim(), False, False, False)
        End Select

		'load concentration tolerance controls
		TXT_Concentration_Tolerance_Absolute.Text = ""
		TXT_Concentration_Tolerance_Relative.Text = ""
		ClearOptions(FRM_ConcentrationTolerance)

		' Concentration has no units combo, so types 0, 2 and 3 set text boxes only.
		Select Case CompData.SolutionData.ConcentrationType

			Case 0
				OPT_ConcentrationToleranceType_Absolute.Checked = True
			Case 1
				OPT_ConcentrationToleranceType_Relative.Checked = True
			Case 3
				OPT_ConcentrationToleranceType_Both.Checked = True
			Case 2
				OPT_ConcentrationToleranceType_Either.Checked = True

		End Select

		Select Case CompData.SolutionData.ConcentrationType

			Case 0
                TXT_Concentration_Tolerance_Absolute.Text = ToSTR(CompData.SolutionData.AbsConcentration)
			Case 1
                TXT_Concentration_Tolerance_Relative.Text = ToSTR(CompData.SolutionData.RelConcentration)
            Case 2, 3
                TXT_Concentration_Tolerance_Absolute.Text = ToSTR(CompData.SolutionData.AbsConcentration)
                TXT_Concentration_Tolerance_Relative.Text = ToSTR(CompData.SolutionData.RelConcentration)

		End Select

		' load relaxation controls
		Select Case CompData.SolutionData.RelaxationType

			Case 0
				OPT_Relax_Automatic.Checked = True
			Case 1
				OPT_Relax_Fixed.Checked = True

		End Select

		' Relaxation factors are loaded only for fixed relaxation, type 1. Under automatic
		' relaxation these boxes and CHK_UseAutoRelax are left as they were.
		If CompData.SolutionData.RelaxationType = 1 Then

			TXT_FlowRelaxation.Text = ToSTR(CompData.SolutionData.FlowRelaxation)
			TXT_PressureRelaxation.Text = ToSTR(CompData.SolutionData.PressureRelaxation)
            TXT_ResistanceRelaxation.Text = ToSTR(CompData.SolutionData.ResistanceRelaxation)

            ' The value is compared with -1, the number VB's True converts to. Any other value,
            ' including 1, unchecks the box.
            If CompData.SolutionData.UseAutoRelaxWhenFixed = -1 Then
                CHK_UseAutoRelax.CheckState = System.Windows.Forms.CheckState.Checked
            Else
                CHK_UseAutoRelax.CheckState = System.Windows.Forms.CheckState.Unchecked
            End If

		End If

		' load solution methods controls
		ClearOptions(_FRM_TabFolder_0)

		' The remap changes CompData, not just the form, so code 1 is stored as lumped adiabatic,
		' 6, from here on.
		If CompData.SolutionData.SolutionMethod = 1 Then
			CompData.SolutionData.SolutionMethod = 6 ' First lumped method originally
		End If

		' Codes 0 and anything outside 2 to 7 check no method button.
		Select Case CompData.SolutionData.SolutionMethod

			Case 2
				OPT_SolutionMethod_MachMarch.Checked = True
			Case 3
				OPT_SolutionMethod_LengthMarch.Checked = True
			Case 4
				OPT_SolutionMethod_MachLengthLimits.Checked = True
			Case 5
				OPT_SolutionMethod_LengthMachLimits.Checked = True
			Case 6
				OPT_SolutionMethod_LumpedAdiabatic.Checked = True
			Case 7
				OPT_SolutionMethod_LumpedIsothermal.Checked = True
		End Select

		' Code 0 has a case with an empty body. Code 6 has no case here, so lumped adiabatic loads
		' no extra fields.
		Select Case CompData.SolutionData.SolutionMethod
			Case 0

			Case 7

				TXT_IsothermalTemperature.Text = ""
                ' The temperature text is shown only when stored units exist and the combo
                ' accepted them. Otherwise it stays blank, so no value appears beside an
                ' unselected unit.
                If UnitsExist(CompData.SolutionData.IsothermalTemperatureUnits) Then
                    RefreshComboBoxes = Change_ComboBox_ListIndex(CMB_IsothermalTemperatureUnits, CompData.SolutionData.IsothermalTemperatureUnits.Trim(), False, False, False)
                    If RefreshComboBoxes Then
                        TXT_IsothermalTemperature.Text = ToSTR(CompData.SolutionData.IsothermalTemperature)
                    End If
                End If

                SetCheckBox(CHK_AllowIsothermalPipeOverride, CompData.SolutionData.UsePipeIsothermalWhenAvailable)

			' In this nested test, methods 2, 4 and 5 load the Mach increment, and methods 3, 4
			' and 5 load length segments. For example, method 4 loads both, and method 3 loads
			' only segments.
			Case 2, 3, 4, 5
				Select Case CompData.SolutionData.SolutionMethod
					Case 2, Is >= 4
                        ' A MachSize of zero or less leaves the text box unchanged.
                        If CompData.SolutionData.MachSize > 0 Then TXT_MachIncrement.Text = ToSTR(CompData.SolutionData.MachSize)
				End Select
				Select Case CompData.SolutionData.SolutionMethod
					Case 3, Is >= 4
                        TXT_LengthSegments.Text = ToSTR(CompData.SolutionData.LengthSegments)
                        ' When no length units are stored, the segments are read as a percentage.
                        ' When units are stored, the absolute option is checked and the unit is
                        ' selected.
                        If Not UnitsExist(CompData.SolutionData.LengthSegmentUnits) Then
                            OPT_IncrementType_Percentage.Checked = True
                        Else
                            OPT_IncrementType_Absolute.Checked = True
                            RefreshComboBoxes = Change_ComboBox_ListIndex(CMB_LengthUnits, CompData.SolutionData.LengthSegmentUnits, False, False, False)
                        End If
				End Select

                ' The lumped-first option applies to all four marching methods, 2 to 5.
                SetCheckBox(CHK_UseLumpedMethodFirst, CompData.SolutionData.UseLumpedMethodToInitialize)

		End Select

		' These checkboxes are inverted: a False balance flag checks the "No" box.
		If Not CompData.SolutionData.EnergyBalance Then
			CHK_NoEnergyBalance.CheckState = System.Windows.Forms.CheckState.Checked
		Else
			CHK_NoEnergyBalance.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If
		If Not CompData.SolutionData.FlowBalance Then
			CHK_NoFlowBalance.CheckState = System.Windows.Forms.CheckState.Checked
		Else
			CHK_NoFlowBalance.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If

		' load global limit controls
		If FRM_GlobalTemperatureLimits.Enabled Then

			TXT_MaximumTemperatureLimit.Text = ""
            TXT_MinimumTemperatureLimit.Text = ""

			If UnitsExist(CompData.SolutionData.MaxMinTemperatureLimitUnits) Then
                RefreshComboBoxes = Change_ComboBox_ListIndex(CMB_TemperatureLimitUnits, CompData.SolutionData.MaxMinTemperatureLimitUnits.Trim(), False, False, False)
                If RefreshComboBoxes Then
                    ' A limit at or below -10000 leaves its box blank. For example, -10000 shows
                    ' nothing and -9999 is displayed.
                    If CompData.SolutionData.MaxTemperatureLimit > -10000 Then TXT_MaximumTemperatureLimit.Text = ToSTR(CompData.SolutionData.MaxTemperatureLimit)
                    If CompData.SolutionData.MinTemperatureLimit > -10000 Then TXT_MinimumTemperatureLimit.Text = ToSTR(CompData.SolutionData.MinTemperatureLimit)
                End If
			End If

        End If

		' Nothing in this method changes the pressure-limit frame's Enabled state, so whatever
		' state it already has decides whether this loads.
		If FRM_GlobalPressureLimits.Enabled Then

			TXT_MaximumPressureLimit.Text = ""
			TXT_MinimumPressureLimit.Text = ""

			If UnitsExist(CompData.SolutionData.MaxMinPressureLimitUnits) Then
                RefreshComboBoxes = Change_ComboBox_ListIndex(CMB_PressureLimitUnits, CompData.SolutionData.MaxMinPressureLimitUnits.Trim(), False, False, False)
                If RefreshComboBoxes Then
                    If CompData.SolutionData.MaxPressureLimit > -10000 Then TXT_MaximumPressureLimit.Text = ToSTR(CompData.SolutionData.MaxPressureLimit)
                    If CompData.SolutionData.MinPressureLimit > -10000 Then TXT_MinimumPressureLimit.Text = ToSTR(CompData.SolutionData.MinPressureLimit)
                End If
			End If
		End If

		' load advanced controls
		TXT_MaxIterations.Text = ToSTR(CompData.SolutionData.MaxIterations)
        TXT_LocalIterations.Text = ToSTR(CompData.SolutionData.Max_Local_Iterations)
        ' The retry count is selected by its string form, so the combo must contain that exact
        ' text.
        RefreshComboBoxes = Change_ComboBox_ListIndex(CMB_LocalIteration, ToSTR(CompData.SolutionData.MaxLocalIterationRetries), False, False, False)
        TXT_LocalIterationTolerance.Text = ToSTR(CompData.SolutionData.ToleranceOnLocalIteration)
		' The non-progress count is shown only when automated sizing is used anywhere. Otherwise
		' the box is not touched.
		If IsAutomatedSizingUsedAny() Then
			TXT_SolverNonprogress.Text = ToSTR(CompData.SolutionData.SolverNonProgressIterations)
        End If
        ' KeepHistory is assigned straight to CheckState, which Option Strict Off permits. The
        ' value converts to the enum: 0 Unchecked, 1 Checked, 2 Indeterminate.
        CHK_KeepHistory.CheckState = CompData.SolutionData.KeepHistory
        ' SelectedIndex is set from AFTListGetIndex, given the stored MatrixMethod value.
        CMB_MatrixMethod.SelectedIndex = CMB_MatrixMethod.AFTListGetIndex(CompData.SolutionData.MatrixMethod)
        ' A value of zero or less leaves TXT_AutoDetect unchanged.
        If CompData.SolutionData.MaxIterBetweenFlowChangeLowering > 0 Then TXT_AutoDetect.Text = ToSTR(CompData.SolutionData.MaxIterBetweenFlowChangeLowering)

        'Set the number of thermal sections
        TXT_NumHEXThermSections.Text = ToSTR(CompData.SolutionData.NumHEXThermSections)

        'Limitation displayed on the form
        Dim Message As String
        ' The label text is rebuilt in full on every load, one indented line per supported model.
        Message = "Heat exchanger thermal sectioning only works for these heat exchanger models:" & ControlChars.NewLine
        Message = Message & ControlChars.NewLine & "  - Controlled Downstream Temperature"
        Message = Message & ControlChars.NewLine & "  - Enthalpy Stagnation Rise"
        Message = Message & ControlChars.NewLine & "  - Specified Heat Rate In Constant"
        Message = Message & ControlChars.NewLine & "  - Specified Heat Rate In vs. Flow"
        Message = Message & ControlChars.NewLine & "  - Temperature Stagnation Rise"
        LBL_HEXLimitation.Text = Message

        ' The grid is filled last, after every other control holds the loaded values.
        FillAdvancedGrid()

	End Sub
#End Region

#Region "Units"
	''' <summary>
	''' Names the pressure and flow units and then fills every units combo that Load_SolutionData
	''' selects from.
	''' </summary>
	Private Sub LoadUnits()

		'Set the units names
		Call LoadInitialPressureUnits(COMPDATA.ParameterData.PressureType, (CMB_Pressure_AbsToleranceUnits), True)
		Call LoadFlowRateUnits(COMPDATA.ParameterData.FlowType, (CMB_Flowrate_AbsToleranceUnits))

		'Load the units lists into the combo boxes
		Call Load_PressureAbsolute_Units(CMB_Pressure_AbsToleranceUnits)
		Call Load_MassFlowRate_Units(CMB_Flowrate_AbsToleranceUnits)
		Call Load_Enthalpy_Units(CMB_Enthalpy_AbsToleranceUnits)
		Call Load_Temperature_Units(CMB_TemperatureLimitUnits)
		Call Load_Pressure_Units(CMB_PressureLimitUnits)
		' The isothermal combo gets the same temperature list as the limit combo, but as a
		' separate fill.
		Call Load_Temperature_Units(CMB_IsothermalTemperatureUnits)

	End Sub
#End Region

End Class
