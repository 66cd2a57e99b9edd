' Copies the solver settings entered on the solution-control form into the shared SolutionData
' record and keeps the form's controls consistent while the user edits them. TransferGeneral reads
' relaxation, balance, limit and iteration fields, and TransferSpecial reads the
' advanced-parameter grid and heat-exchanger sectioning; both write to SolutionData, so the one
' that runs later decides FlowBalance and EnergyBalance. ShowFromSolutionProgress clears
' CalledFromMenu, which ArrangeForm then reads to lock the solution-method choices. The
' CheckedChanged handlers for pressure, flow, enthalpy and concentration tolerance types switch
' between absolute, relative and combined entry.
Option Compare Text
Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports C1.Win.C1FlexGrid.Classic
Imports ArrowViewer.EnumsModule
Imports ArrowViewer.Forms

Partial Friend Class SolutionControlForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' CompleteDefinition is only ever set to False here and never back to True, so the caller must
    ''' set it True first and read it afterwards to learn whether a required value came out as zero.
    ''' </summary>
    Private Sub TransferGeneral(ByRef CompleteDefinition As Boolean)

        ' If neither relaxation option is checked, RelaxationType keeps its previous value, and
        ' the Fixed branch below follows that value rather than the buttons.
        If OPT_Relax_Automatic.Checked = True Then
            SolutionData.RelaxationType = RelaxationMethod.Automatic
        ElseIf OPT_Relax_Fixed.Checked = True Then
            SolutionData.RelaxationType = RelaxationMethod.Fixed
        End If

        ' The three relaxation factors and the auto-relax flag are read only in Fixed mode, so
        ' under Automatic they keep whatever SolutionData already held.
        If SolutionData.RelaxationType = RelaxationMethod.Fixed Then
            SolutionData.FlowRelaxation = CSingle(TXT_FlowRelaxation.Text, False, False)
            SolutionData.PressureRelaxation = CSingle(TXT_PressureRelaxation.Text, False, False)
            SolutionData.ResistanceRelaxation = CSingle(TXT_ResistanceRelaxation.Text, False, False)
            ' Any one factor that converts to zero makes the definition incomplete, e.g. flow 0.5,
            ' pressure 0, resistance 0.5 sets CompleteDefinition to False.
            If SolutionData.FlowRelaxation = 0 Or SolutionData.PressureRelaxation = 0 Or SolutionData.ResistanceRelaxation = 0 Then
                CompleteDefinition = False
            End If
            If CHK_UseAutoRelax.CheckState = CheckState.Checked Then
                SolutionData.UseAutoRelaxWhenFixed = True
            Else
                SolutionData.UseAutoRelaxWhenFixed = False
            End If
        End If

        ' The checkbox states the negative ("No flow balance"), so an unchecked box means
        ' FlowBalance is True.
        If CHK_NoFlowBalance.CheckState = CheckState.Unchecked Then
            SolutionData.FlowBalance = True
        Else
            SolutionData.FlowBalance = False
        End If

        If CHK_NoEnergyBalance.CheckState = CheckState.Unchecked Then
            SolutionData.EnergyBalance = True
        Else
            SolutionData.EnergyBalance = False
        End If

        ' -10000 marks a limit as not set; both limits start at this marker so that a blank text
        ' box leaves the marker in place.
        SolutionData.MaxTemperatureLimit = -10000
        SolutionData.MinTemperatureLimit = -10000

        ' The units field is written whenever either limit is entered, e.g. max "500" with min
        ' blank gives MaxTemperatureLimit 500, MinTemperatureLimit -10000 and the combo's units.
        If TXT_MaximumTemperatureLimit.Text <> "" Then
            SolutionData.MaxMinTemperatureLimitUnits = CMB_TemperatureLimitUnits.Text.Trim()
            SolutionData.MaxTemperatureLimit = CSingle(TXT_MaximumTemperatureLimit.Text, False, False)
        End If

        If TXT_MinimumTemperatureLimit.Text <> "" Then
            SolutionData.MaxMinTemperatureLimitUnits = CMB_TemperatureLimitUnits.Text.Trim()
            SolutionData.MinTemperatureLimit = CSingle(TXT_MinimumTemperatureLimit.Text, False, False)
        End If

        ' Only when both limits are still the marker do the units become "None", which tells later
        ' readers that no temperature limit applies.
        If SolutionData.MaxTemperatureLimit = -10000 And SolutionData.MinTemperatureLimit = -10000 Then
            SolutionData.MaxMinTemperatureLimitUnits = "None"
        End If

        ' Pressure limits follow the same marker and "None" rule as the temperature limits above.
        SolutionData.MaxPressureLimit = -10000
        SolutionData.MinPressureLimit = -10000

        If TXT_MaximumPressureLimit.Text <> "" Then
            SolutionData.MaxMinPressureLimitUnits = CMB_PressureLimitUnits.Text.Trim()
            SolutionData.MaxPressureLimit = CSingle(TXT_MaximumPressureLimit.Text, False, False)
        End If

        If TXT_MinimumPressureLimit.Text <> "" Then
            SolutionData.MaxMinPressureLimitUnits = CMB_PressureLimitUnits.Text.Trim()
            SolutionData.MinPressureLimit = CSingle(TXT_MinimumPressureLimit.Text, False, False)
        End If

        If SolutionData.MaxPressureLimit = -10000 And SolutionData.MinPressureLimit = -10000 Then
            SolutionData.MaxMinPressureLimitUnits = "None"
        End If

        ' Err is cleared first so that only an error recorded during the CInteger call below
        ' triggers the fallback.
        Err.Clear()
        SolutionData.MaxIterations = CInteger(TXT_MaxIterations.Text, False)

        ' On a conversion error the iteration cap becomes Integer.MaxValue, which leaves the
        ' global iteration count effectively unlimited.
        If Err.Number > 0 Then
            SolutionData.MaxIterations = Integer.MaxValue
        End If

        ' A zero cap on global or local iterations marks the definition incomplete rather than
        ' being replaced by a default.
        If SolutionData.MaxIterations = 0 Then CompleteDefinition = False
        SolutionData.Max_Local_Iterations = CLong(TXT_LocalIterations.Text, False)
        If SolutionData.Max_Local_Iterations = 0 Then CompleteDefinition = False
        SolutionData.MaxLocalIterationRetries = CLong(CMB_LocalIteration.Text, False)
        ' A zero or negative retry count falls back to 3, e.g. an empty or "0" combo entry gives 3
        ' retries.
        If SolutionData.MaxLocalIterationRetries <= 0 Then SolutionData.MaxLocalIterationRetries = 3
        SolutionData.ToleranceOnLocalIteration = CSingle(TXT_LocalIterationTolerance.Text, False, False)
        ' The local-iteration tolerance has a floor of 1, so an entry of 0.5 is stored as 1.
        If SolutionData.ToleranceOnLocalIteration < 1 Then SolutionData.ToleranceOnLocalIteration = 1

        ' The non-progress iteration count is read only when automated sizing is in use; otherwise
        ' SolutionData keeps its earlier value.
        If IsAutomatedSizingUsedAny() = True Then
            SolutionData.SolverNonProgressIterations = CLong(TXT_SolverNonprogress.Text, False)
        End If

        ' The CheckState enum value is stored directly, so Unchecked gives 0, Checked 1 and
        ' Indeterminate 2.
        SolutionData.KeepHistory = CInt(CHK_KeepHistory.CheckState)
        SolutionData.MatrixMethod = CMB_MatrixMethod.AFTListSelectedValue

        ' A blank auto-detect field stores 0 instead of being passed to CInteger.
        If TXT_AutoDetect.Text <> "" Then
            SolutionData.MaxIterBetweenFlowChangeLowering = CInteger(TXT_AutoDetect.Text, False)
        Else
            SolutionData.MaxIterBetweenFlowChangeLowering = 0
        End If

    End Sub

    ''' <summary>
    ''' Each advanced-parameter row is located with GridRowForObjIndex rather than a fixed row
    ''' number, and a checked column 1 selects the built-in value while column 2 holds the user's
    ''' setting; because Option Compare Text is on, "Yes" also matches "yes" or "YES".
    ''' </summary>
    Private Sub TransferSpecial()

        Dim NonCondensibleFlag As Integer

        ' A zero or negative section count is replaced by 10.
        SolutionData.NumHEXThermSections = CInteger(TXT_NumHEXThermSections.Text)
        If SolutionData.NumHEXThermSections <= 0 Then SolutionData.NumHEXThermSections = 10

        ' Every heat-exchanger junction from index 1 to MaxJctIndex receives the same section
        ' count, so they stay in step with SolutionData.
        For NonCondensibleFlag = 1 To MaxJctIndex ' need to set the ThermalHexSection variables so they'll be ready for conversion
            If JctObj(NonCondensibleFlag).JctType = JctType.HeatExchanger Then
                JctObj(NonCondensibleFlag).JHeatExch.NumThermalHexSections = SolutionData.NumHEXThermSections
            End If
        Next NonCondensibleFlag

        Dim rowSpecSSBox2 As Integer = GridRowForObjIndex(GRD_AdvancedParams, 1, 1)
        ' When the box is checked, or column 2 reads "Yes", CheckRelaxResistance is True; any
        ' other text gives False.
        If GRD_AdvancedParams.Cell(CellPropertySettings.flexcpChecked, rowSpecSSBox2, 1) = CellCheckedSettings.flexChecked Then
            SolutionData.CheckRelaxResistance = True
        ElseIf GRD_AdvancedParams.TextMatrix(rowSpecSSBox2, 2) = "Yes" Then '5.03
            SolutionData.CheckRelaxResistance = True
        Else
            SolutionData.CheckRelaxResistance = False
        End If

        Dim rowSpecSSBox3 As Integer = GridRowForObjIndex(GRD_AdvancedParams, 2, 1)
        ' A checked box or a value of zero or less in column 2 gives the tolerance 0.001, e.g.
        ' "0.0005" is kept and "0" becomes 0.001.
        If GRD_AdvancedParams.Cell(CellPropertySettings.flexcpChecked, rowSpecSSBox3, 1) = CellCheckedSettings.flexChecked Then
            SolutionData.ResistanceTol = 0.001
        Else
            ' CSng raises an exception for text it cannot convert, so column 2 of this row must
            ' hold a number whenever the box is unchecked.
            Dim tempVar As Single = CSng(GRD_AdvancedParams.TextMatrix(rowSpecSSBox3, 2))
            If tempVar > 0 Then
                SolutionData.ResistanceTol = tempVar
            Else
                SolutionData.ResistanceTol = 0.001
            End If
        End If

        Dim rowSpecSSBox4 As Integer = GridRowForObjIndex(GRD_AdvancedParams, 3, 1)
        ' For the balance rows the meanings are reversed: "Yes" in column 2 turns the balance off,
        ' while a checked box or any other text leaves it on.
        If GRD_AdvancedParams.Cell(CellPropertySettings.flexcpChecked, rowSpecSSBox4, 1) = CellCheckedSettings.flexChecked Then
            SolutionData.FlowBalance = True
        ElseIf GRD_AdvancedParams.TextMatrix(rowSpecSSBox4, 2) = "Yes" Then '5.03
            SolutionData.FlowBalance = False
        Else
            SolutionData.FlowBalance = True
        End If

        Dim rowSpecSSBox5 As Integer = GridRowForObjIndex(GRD_AdvancedParams, 4, 1)
        If GRD_AdvancedParams.Cell(CellPropertySettings.flexcpChecked, rowSpecSSBox5, 1) = CellCheckedSettings.flexChecked Then
            SolutionData.EnergyBalance = True
        ElseIf GRD_AdvancedParams.TextMatrix(rowSpecSSBox5, 2) = "Yes" Then '5.03
            SolutionData.EnergyBalance = False
        Else
            SolutionData.EnergyBalance = True
        End If

        Dim rowSpecSSBox6 As Integer = GridRowForObjIndex(GRD_AdvancedParams, 5, 1)
        ' Here a checked box means the logic stays enabled, and only "Yes" with the box unchecked
        ' sets DisableEnthalpyMatchLogic to True.
        If GRD_AdvancedParams.Cell(CellPropertySettings.flexcpChecked, rowSpecSSBox6, 1) = CellCheckedSettings.flexChecked Then
            SolutionData.DisableEnthalpyMatchLogic = False
        ElseIf GRD_AdvancedParams.TextMatrix(rowSpecSSBox6, 2) = "Yes" Then
            SolutionData.DisableEnthalpyMatchLogic = True
        Else
            SolutionData.DisableEnthalpyMatchLogic = False
        End If

        Dim rowSpecSSBox7 As Integer = GridRowForObjIndex(GRD_AdvancedParams, 6, 1)
        ' The improved method is used only when the box is unchecked and column 2 reads "Yes".
        If GRD_AdvancedParams.Cell(CellPropertySettings.flexcpChecked, rowSpecSSBox7, 1) = CellCheckedSettings.flexChecked Then
            SolutionData.UseImprovedStagStaticMethod = False
        ElseIf GRD_AdvancedParams.TextMatrix(rowSpecSSBox7, 2) = "Yes" Then
            SolutionData.UseImprovedStagStaticMethod = True
        Else
            SolutionData.UseImprovedStagStaticMethod = False
        End If


        Dim rowSpecSSBox9 As Integer = GridRowForObjIndex(GRD_AdvancedParams, 7, 1)
        ' The minimum allowed pressure follows the same rule as ResistanceTol: a checked box or a
        ' non-positive entry gives 0.0001, otherwise the grid value is stored.
        If GRD_AdvancedParams.Cell(CellPropertySettings.flexcpChecked, rowSpecSSBox9, 1) = CellCheckedSettings.flexChecked Then
            SolutionData.PressureMinAllowed = 0.0001
        Else
            Dim tempVar2 As Single = CSng(GRD_AdvancedParams.TextMatrix(rowSpecSSBox9, 2))
            If tempVar2 > 0 Then
                SolutionData.PressureMinAllowed = tempVar2
            Else
                SolutionData.PressureMinAllowed = 0.0001
            End If
        End If


    End Sub

    ''' <summary>
    ''' Puts the form into the state used when it is opened from solution progress: CalledFromMenu
    ''' becomes False and the lumped solution methods are locked, except that a checked lumped
    ''' option stays enabled so the current choice remains visible.
    ''' </summary>
    Friend Sub ShowFromSolutionProgress()
        CalledFromMenu = False

        If OPT_SolutionMethod_LumpedAdiabatic.Checked Then
            ' EnableOptions is called with the checked option before that option alone is enabled
            ' again.
            EnableOptions(OPT_SolutionMethod_LumpedAdiabatic, False)
            OPT_SolutionMethod_LumpedAdiabatic.Enabled = True
        ElseIf OPT_SolutionMethod_LumpedIsothermal.Checked Then
            EnableOptions(OPT_SolutionMethod_LumpedIsothermal, False)
            OPT_SolutionMethod_LumpedIsothermal.Enabled = True
            ' The isothermal temperature label, text box and units combo are also disabled, so the
            ' temperature cannot be changed while the isothermal method stays selected.
            LBL_IsothermalTemperature.Enabled = False
            EnableTextBox(TXT_IsothermalTemperature, False, False, False)
            CMB_IsothermalTemperatureUnits.Enabled = False
        Else
            OPT_SolutionMethod_LumpedAdiabatic.Enabled = False
            OPT_SolutionMethod_LumpedIsothermal.Enabled = False
        End If

        ' These two boxes are locked whichever method is selected.
        CHK_UseLumpedMethodFirst.Enabled = False
        CHK_AllowIsothermalPipeOverride.Enabled = False

    End Sub

    Private Sub ArrangeForm()

        ' In EXE_Mode, errors while arranging controls are passed over so that the rest of the
        ' layout still runs.
        If EXE_Mode Then On Error Resume Next

        SetFormStyles(Me, 0)

        SSTab_SpecialControls.TabVisible = True
        FRM_HTSectioning.Visible = True

        FRM_SlurryParams.Visible = False

        ' put HeatExchanger section where slurry Params is
        FRM_HTSectioning.Top = FRM_SlurryParams.Top

        SSTab_OptimizationSpecific.TabVisible = False
        FRM_Disable.Visible = False
        ' BTN_SameAsParent is disabled when the current scenario number is 1.
        If ScenarioMgr.CurrentNumber = 1 Then
            BTN_SameAsParent.Enabled = False
        End If

        ' The form becomes read-only for the viewer build, and also for a read-only scenario when
        ' pfaAccess is anything other than pfaAccessUse; OK is hidden and Cancel is relabelled
        ' Close.
        If ViewerVersion Then
            BTN_OK.Visible = False
            LBL_ReadOnly.Visible = True
            BTN_Cancel.Text = "Close"
        ElseIf ScenarioMgr.ActiveScenario.ReadOnlyScenarioFlag > 0 And FORMMDI.pfaAccess <> pfaAccessEnum.pfaAccessUse Then
            BTN_OK.Visible = False
            LBL_ReadOnly.Visible = True
            BTN_Cancel.Text = "Close"
        End If

        BTN_AppDefaults.Text = AppName.Trim + " Default"

        ' When CalledFromMenu is False, history keeping is locked, and every solution-method
        ' option except the checked one is disabled so the method cannot be switched.
        If Not CalledFromMenu Then

            CHK_KeepHistory.Enabled = False
            If Not OPT_SolutionMethod_MachMarch.Checked Then OPT_SolutionMethod_MachMarch.Enabled = False
            If Not OPT_SolutionMethod_LengthMarch.Checked Then OPT_SolutionMethod_LengthMarch.Enabled = False
            If Not OPT_SolutionMethod_MachLengthLimits.Checked Then OPT_SolutionMethod_MachLengthLimits.Enabled = False
            If Not OPT_SolutionMethod_LengthMachLimits.Checked Then OPT_SolutionMethod_LengthMachLimits.Enabled = False
            If Not OPT_SolutionMethod_LumpedAdiabatic.Checked Then OPT_SolutionMethod_LumpedAdiabatic.Enabled = False
            If Not OPT_SolutionMethod_LumpedIsothermal.Checked Then OPT_SolutionMethod_LumpedIsothermal.Enabled = False

        End If

    End Sub

    Friend Sub ShowFromMenu_DEAD()

    End Sub

    ''' <summary>
    ''' Loads the INI solution preferences into the controls without keeping them in SolutionData:
    ''' the record is saved, overwritten by Read_INI_SolutionPreferences, shown through
    ''' Load_SolutionData, and then the saved value is assigned back.
    ''' </summary>
    Private Sub BTN_UserDefault_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_UserDefault.Click

        Dim SaveSolutionData As SolutionInfo, ReturnValue As Integer

        If EXE_Mode Then On Error Resume Next

        ' A ReturnValue of 1 from CheckINIFile ends the handler before any data is touched.
        CheckINIFile(ReturnValue)
        If ReturnValue = 1 Then
            Exit Sub
        End If

        Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' The value is saved before the INI read so that it can be assigned back once the controls
        ' have been filled.
        SaveSolutionData = SolutionData

        Read_INI_SolutionPreferences(SolutionData)
        Load_SolutionData()

        SolutionData = SaveSolutionData

        Windows.Forms.Cursor.Current = Cursors.Default

        ' Focus moves to OK only if it is visible and enabled, which it is not on a read-only
        ' form.
        With BTN_OK
            If .Visible And .Enabled Then .Focus()
        End With

    End Sub

    ''' <summary>
    ''' In absolute mode the relative field is disabled and cleared, so a stale relative value
    ''' cannot be carried along with the absolute one.
    ''' </summary>
    Private Sub OPT_PressureToleranceType_Absolute_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_PressureToleranceType_Absolute.CheckedChanged

        CMB_Pressure_AbsToleranceUnits.Enabled = True
        TXT_Pressure_Tolerance_Relative.Enabled = False
        LBL_Pressure_Tolerance_Relative.Enabled = False
        TXT_Pressure_Tolerance_Absolute.Enabled = True
        LBL_Pressure_Tolerance_Absolute.Enabled = True
        TXT_Pressure_Tolerance_Relative.Text = ""

        With TXT_Pressure_Tolerance_Absolute
            If .Enabled And .Visible Then .Focus()
        End With

    End Sub

    ''' <summary>
    ''' Both and Either enable both fields and the units combo, and neither clears any text; focus
    ''' goes to the absolute field.
    ''' </summary>
    Private Sub OPT_PressureToleranceType_Both_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_PressureToleranceType_Both.CheckedChanged

        CMB_Pressure_AbsToleranceUnits.Enabled = True
        TXT_Pressure_Tolerance_Relative.Enabled = True
        LBL_Pressure_Tolerance_Relative.Enabled = True
        TXT_Pressure_Tolerance_Absolute.Enabled = True
        LBL_Pressure_Tolerance_Absolute.Enabled = True
        With TXT_Pressure_Tolerance_Absolute
            If .Enabled And .Visible Then .Focus()
        End With

    End Sub

    Private Sub OPT_PressureToleranceType_Either_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_PressureToleranceType_Either.CheckedChanged

        CMB_Pressure_AbsToleranceUnits.Enabled = True
        TXT_Pressure_Tolerance_Relative.Enabled = True
        LBL_Pressure_Tolerance_Relative.Enabled = True
        TXT_Pressure_Tolerance_Absolute.Enabled = True
        LBL_Pressure_Tolerance_Absolute.Enabled = True
        With TXT_Pressure_Tolerance_Absolute
            If .Enabled And .Visible Then .Focus()
        End With

    End Sub

    ''' <summary>
    ''' Relative mode also disables the absolute units combo, because only the absolute value
    ''' carries units, and it clears the absolute field.
    ''' </summary>
    Private Sub OPT_PressureToleranceType_Relative_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_PressureToleranceType_Relative.CheckedChanged

        CMB_Pressure_AbsToleranceUnits.Enabled = False
        TXT_Pressure_Tolerance_Relative.Enabled = True
        LBL_Pressure_Tolerance_Relative.Enabled = True
        TXT_Pressure_Tolerance_Absolute.Enabled = False
        LBL_Pressure_Tolerance_Absolute.Enabled = False
        TXT_Pressure_Tolerance_Absolute.Text = ""
        With TXT_Pressure_Tolerance_Relative
            If .Enabled And .Visible Then .Focus()
        End With

    End Sub

    ''' <summary>
    ''' The flow tolerance handlers follow the same enable, clear and focus pattern as the pressure
    ''' ones.
    ''' </summary>
    Private Sub OPT_FlowToleranceType_Absolute_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_FlowToleranceType_Absolute.CheckedChanged

        CMB_Flowrate_AbsToleranceUnits.Enabled = True
        TXT_Flowrate_Tolerance_Relative.Enabled = False
        LBL_Flowrate_Tolerance_Relative.Enabled = False
        TXT_Flowrate_Tolerance_Absolute.Enabled = True
        LBL_Flowrate_Tolerance_Absolute.Enabled = True
        TXT_Flowrate_Tolerance_Relative.Text = ""

        With TXT_Flowrate_Tolerance_Absolute
            If .Enabled And .Visible Then .Focus()
        End With

    End Sub

    Private Sub OPT_FlowToleranceType_Both_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_FlowToleranceType_Either.CheckedChanged

        CMB_Flowrate_AbsToleranceUnits.Enabled = True
        TXT_Flowrate_Tolerance_Relative.Enabled = True
        LBL_Flowrate_Tolerance_Relative.Enabled = True
        TXT_Flowrate_Tolerance_Absolute.Enabled = True
        LBL_Flowrate_Tolerance_Absolute.Enabled = True
        With TXT_Flowrate_Tolerance_Absolute
            If .Enabled And .Visible Then .Focus()
        End With

    End Sub

    Private Sub OPT_FlowToleranceType_Either_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_FlowToleranceType_Both.CheckedChanged

        CMB_Flowrate_AbsToleranceUnits.Enabled = True
        TXT_Flowrate_Tolerance_Relative.Enabled = True
        LBL_Flowrate_Tolerance_Relative.Enabled = True
        TXT_Flowrate_Tolerance_Absolute.Enabled = True
        LBL_Flowrate_Tolerance_Absolute.Enabled = True
        With TXT_Flowrate_Tolerance_Absolute
            If .Enabled And .Visible Then .Focus()
        End With

    End Sub

    Private Sub OPT_FlowToleranceType_Relative_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_FlowToleranceType_Relative.CheckedChanged

        CMB_Flowrate_AbsToleranceUnits.Enabled = False
        TXT_Flowrate_Tolerance_Relative.Enabled = True
        LBL_Flowrate_Tolerance_Relative.Enabled = True
        TXT_Flowrate_Tolerance_Absolute.Enabled = False
        LBL_Flowrate_Tolerance_Absolute.Enabled = False
        TXT_Flowrate_Tolerance_Absolute.Text = ""
        With TXT_Flowrate_Tolerance_Relative
            If .Enabled And .Visible Then .Focus()
        End With

    End Sub

    ''' <summary>
    ''' The enthalpy tolerance handlers apply the same pattern to the enthalpy fields and their
    ''' units combo.
    ''' </summary>
    Private Sub OPT_EnthalpyToleranceType_Absolute_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_EnthalpyToleranceType_Absolute.CheckedChanged

        CMB_Enthalpy_AbsToleranceUnits.Enabled = True
        TXT_Enthalpy_Tolerance_Relative.Enabled = False
        LBL_Enthalpy_Tolerance_Relative.Enabled = False
        TXT_Enthalpy_Tolerance_Absolute.Enabled = True
        LBL_Enthalpy_Tolerance_Absolute.Enabled = True
        TXT_Enthalpy_Tolerance_Relative.Text = ""

        With TXT_Enthalpy_Tolerance_Absolute
            If .Enabled And .Visible Then .Focus()
        End With

    End Sub

    Private Sub OPT_EnthalpyToleranceType_Both_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_EnthalpyToleranceType_Both.CheckedChanged

        CMB_Enthalpy_AbsToleranceUnits.Enabled = True
        TXT_Enthalpy_Tolerance_Relative.Enabled = True
        LBL_Enthalpy_Tolerance_Relative.Enabled = True
        TXT_Enthalpy_Tolerance_Absolute.Enabled = True
        LBL_Enthalpy_Tolerance_Absolute.Enabled = True

        With TXT_Enthalpy_Tolerance_Absolute
            If .Enabled And .Visible Then .Focus()
        End With

    End Sub

    Private Sub OPT_EnthalpyToleranceType_Either_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_EnthalpyToleranceType_Either.CheckedChanged

        CMB_Enthalpy_AbsToleranceUnits.Enabled = True
        TXT_Enthalpy_Tolerance_Relative.Enabled = True
        LBL_Enthalpy_Tolerance_Relative.Enabled = True
        TXT_Enthalpy_Tolerance_Absolute.Enabled = True
        LBL_Enthalpy_Tolerance_Absolute.Enabled = True

        With TXT_Enthalpy_Tolerance_Absolute
            If .Enabled And .Visible Then .Focus()
        End With

    End Sub

    Private Sub OPT_EnthalpyToleranceType_Relative_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_EnthalpyToleranceType_Relative.CheckedChanged

        CMB_Enthalpy_AbsToleranceUnits.Enabled = False
        TXT_Enthalpy_Tolerance_Relative.Enabled = True
        LBL_Enthalpy_Tolerance_Relative.Enabled = True
        TXT_Enthalpy_Tolerance_Absolute.Enabled = False
        LBL_Enthalpy_Tolerance_Absolute.Enabled = False
        TXT_Enthalpy_Tolerance_Absolute.Text = ""
        With TXT_Enthalpy_Tolerance_Relative
            If .Enabled And .Visible Then .Focus()
        End With

    End Sub

    ''' <summary>
    ''' Concentration tolerances have no units combo, so these handlers switch only the text boxes
    ''' and labels.
    ''' </summary>
    Private Sub OPT_ConcentrationToleranceType_Absolute_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_ConcentrationToleranceType_Absolute.CheckedChanged

        TXT_Concentration_Tolerance_Relative.Enabled = False
        LBL_Concentration_Tolerance_Relative.Enabled = False
        TXT_Concentration_Tolerance_Absolute.Enabled = True
        LBL_Concentration_Tolerance_Absolute.Enabled = True
        TXT_Concentration_Tolerance_Relative.Text = ""

        If TXT_Concentration_Tolerance_Absolute.Visible And TXT_Concentration_Tolerance_Absolute.Enabled Then
            TXT_Concentration_Tolerance_Absolute.Focus()
        End If

    End Sub

    Private Sub OPT_ConcentrationToleranceType_Both_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_ConcentrationToleranceType_Both.CheckedChanged

        TXT_Concentration_Tolerance_Relative.Enabled = True
        LBL_Concentration_Tolerance_Relative.Enabled = True
        TXT_Concentration_Tolerance_Absolute.Enabled = True
        LBL_Concentration_Tolerance_Absolute.Enabled = True

        If TXT_Concentration_Tolerance_Absolute.Visible And TXT_Concentration_Tolerance_Absolute.Enabled Then
            TXT_Concentration_Tolerance_Absolute.Focus()
        End If

    End Sub

    Private Sub OPT_ConcentrationToleranceType_Either_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_ConcentrationToleranceType_Either.CheckedChanged

        TXT_Concentration_Tolerance_Relative.Enabled = True
        LBL_Concentration_Tolerance_Relative.Enabled = True
        TXT_Concentration_Tolerance_Absolute.Enabled = True
        LBL_Concentration_Tolerance_Absolute.Enabled = True

        If TXT_Concentration_Tolerance_Absolute.Visible And TXT_Concentration_Tolerance_Absolute.Enabled Then
            TXT_Concentration_Tolerance_Absolute.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Relative mode clears the absolute concentration field and moves focus to the relative one
    ''' when it is shown and enabled.
    ''' </summary>
    Private Sub OPT_ConcentrationToleranceType_Relative_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_ConcentrationToleranceType_Relative.CheckedChanged

        TXT_Concentration_Tolerance_Relative.Enabled = True
        LBL_Concentration_Tolerance_Relative.Enabled = True
        TXT_Concentration_Tolerance_Absolute.Enabled = False
        LBL_Concentration_Tolerance_Absolute.Enabled = False
        TXT_Concentration_Tolerance_Absolute.Text = ""

        If TXT_Concentration_Tolerance_Relative.Visible And TXT_Concentration_Tolerance_Relative.Enabled Then
            TXT_Concentration_Tolerance_Relative.Focus()
        End If

    End Sub
End Class
