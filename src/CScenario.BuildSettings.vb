' Reads a scenario's solver settings and visual-preference data from the input read module. The
' data goes into this class's control fields and into structures the caller passes by reference.
' Each routine first selects a section with SendDataToReadMod: 0 for settings and -2 for visual
' preferences. For scenario 0 it calls this object, and for any other index it goes through the
' scenario manager. GetInputLine then fetches keyed values one at a time, and a key absent from
' the input leaves its target as it was, apart from a few explicit defaults. Checklist, access,
' workspace view and output-file values are read only for scenario 0, while tolerances, limits and
' iteration settings are read for every scenario.
Option Strict Off
Option Explicit On
Imports C1.Win.C1FlexGrid
Imports System.Linq
Partial Friend Class CScenario

	Private ScenarioLastWorkspaceXValue As Single 'define the current location of the users view on the workspace
	Private ScenarioLastWorkspaceYValue As Single 'define the current location of the users view on the workspace
	Private ScenarioLastZoom As Single 'define last zoom level for this scenario
	''' <summary>
	''' Nine flags, indices 0 through 8, filled from the ChecklistFlags line when scenario 0 is
	''' read.
	''' </summary>
	Private ScenarioChecklist(8) As Integer	'stores what is checked in the info checklist for each scenario
	Private mvarScenarioOutputFileName As String 'output file name for this scenario

	Private ScenarioAnalysisType As Integer '1=Net Present Value, 2=Life Cycle Costing, 3= Both
	Private ScenarioGscAccess As Integer '0=All projects, 2= localized projects only if turned on
	''' <summary>
	''' Has no default in BuildSettings, so when SLRModel is absent it keeps whatever it held
	''' before.
	''' </summary>
	Private ScenarioSSLModel As Integer '0= none, 1= EPRI
	''' <summary>
	''' Set to 0 on every scenario-0 read of BuildSettings; no input key sets it.
	''' </summary>
	Private ScenarioPFAAccess As Integer '0-no pfa, 1-with pfa

	''' <summary>
	''' Fills LocalSettingsUDT in place, so any field whose key is missing keeps the value the
	''' caller passed in, and the caller's structure acts as the default set. Scenario 0 also sets
	''' this object's control fields. On return ErrLocation holds the label of a value-and-units
	''' pair that failed to split, or a checklist error, and is empty otherwise.
	''' </summary>
	Private Sub BuildSettings(ByRef ScenarioIndex As Integer, ByRef LocalSettingsUDT As COMPDATA.SolutionInfo, ByRef ErrLocation As String)
		' In EXE mode a runtime error resumes at the next statement, so a failed conversion skips
		' only that assignment and the read goes on; otherwise errors propagate to the caller.
		If EXE_Mode Then On Error Resume Next

		Dim StringData As String
		Dim InputExist As Integer
		Dim RowNum As Integer
		Dim ErrCount As Integer
		Dim MinIndex As Integer
		Dim MaxIndex As Integer

		' Cleared first so that text left in the caller's variable is not mistaken for an error
		' from this read.
		ErrLocation = ""
		' Selecting the section must come before any GetInputLine call, because every lookup below
		' reads from whatever section the read module was last given.
		If ScenarioIndex = 0 Then
			SendDataToReadMod(0)
		Else
			COMPDATA.ScenarioMgr.Scenario(ScenarioIndex).SendDataToReadMod(0)
		End If

		' Control-level settings belong to scenario 0 only; other scenarios skip straight to the
		' view and tolerance reads.
		If ScenarioIndex = 0 Then
			'get checklist flags
			GetInputLine("ChecklistFlags", InputExist, StringData, ErrLocation)
			If InputExist = False And RowNum Then Exit Sub
			If InputExist > 0 Then
				ErrLocation = "ChecklistFlags"
				MaxIndex = -1
				MinIndex = 0
				GetIntArray(StringData, MinIndex, MaxIndex, ScenarioChecklist, ErrCount, ErrLocation, False)
				' A nonzero error count ends the whole read here, leaving ErrLocation as
				' ChecklistFlags and skipping every later key.
				If ErrCount > 0 Then Exit Sub
			End If

			'access controls
			GetInputLine("AnalysisType", InputExist, StringData, ErrLocation)
			If InputExist = False And RowNum Then Exit Sub
			If InputExist > 0 Then
				' Apps 9 and 20 turn a stored 2 into 1, and every other app turns a stored 3 into
				' 1. For example, a stored 3 stays 3 under app 9 but becomes 1 under any other
				' app.
				ScenarioAnalysisType = CInteger(StringData, False)
				If COMMON.GetAppNumber("") = 9 Or COMMON.GetAppNumber("") = 20 Then
					If ScenarioAnalysisType = 2 Then ScenarioAnalysisType = 1
				Else
					If ScenarioAnalysisType = 3 Then ScenarioAnalysisType = 1
				End If
			Else
				' With no AnalysisType key, apps 9 and 20 default to 3 and other apps default to
				' 1.
				If COMMON.GetAppNumber("") = 9 Or COMMON.GetAppNumber("") = 20 Then
					ScenarioAnalysisType = 3
				Else
					ScenarioAnalysisType = 1
				End If
			End If

			GetInputLine("GSC Access", InputExist, StringData, ErrLocation)
			If InputExist = False And RowNum Then Exit Sub
			If InputExist > 0 Then
				ScenarioGscAccess = CInteger(StringData, False)
			Else
				' Defaults to 2 when the key is missing, unlike the SLR model, which keeps its old
				' value.
				ScenarioGscAccess = 2
			End If

			GetInputLine("SLRModel", InputExist, StringData, ErrLocation)
			If InputExist = False And RowNum Then Exit Sub
			If InputExist > 0 Then
				ScenarioSSLModel = CInteger(StringData, False)
			End If

			GetInputLine("CostCalcMode", InputExist, StringData, ErrLocation)
			If InputExist = False And RowNum Then Exit Sub
			If InputExist > 0 Then
				ScenarioCostCalcMode = CInteger(StringData, False)
			Else
				' CostCalcMode falls back to 0 and SizingAccess to 1 when their keys are absent.
				ScenarioCostCalcMode = 0
			End If

			GetInputLine("SizingAccess", InputExist, StringData, ErrLocation)
			If InputExist = False And RowNum Then Exit Sub
			If InputExist > 0 Then
				ScenarioSizingAccess = CInteger(StringData, False)
			Else
				ScenarioSizingAccess = 1
			End If

			ScenarioPFAAccess = 0
		End If 'end of scenario 0 only data for control

		' Workspace position, zoom and background picture are also read for scenario 0 only; a
		' missing key keeps the previous view value.
		If ScenarioIndex = 0 Then
			GetInputLine("LastWorkspaceXValue", InputExist, StringData, ErrLocation)
			If InputExist = False And RowNum Then Exit Sub
			If InputExist > 0 Then
				ScenarioLastWorkspaceXValue = CSingle(StringData, True, False)
			End If
			GetInputLine("LastWorkspaceYValue", InputExist, StringData, ErrLocation)
			If InputExist = False And RowNum Then Exit Sub
			If InputExist > 0 Then
				ScenarioLastWorkspaceYValue = CSingle(StringData, True, False)
			End If
			GetInputLine("Zoom", InputExist, StringData, ErrLocation)
			If InputExist = False And RowNum Then Exit Sub
			If InputExist > 0 Then
				ScenarioLastZoom = CSingle(StringData, True, False)
			End If
			GetInputLine("BackgroundPicturePath", InputExist, StringData, ErrLocation)
			If InputExist = False And RowNum Then Exit Sub
			If InputExist > 0 Then
				If ScenarioIndex = 0 Then
					ScenarioBackgroundPicturePath = Trim(StringData)
				Else
					mvarParentBackgroundPicturePath = Trim(StringData)
				End If
			End If
		End If
		' From here on, values are read for every scenario and written into LocalSettingsUDT.
		GetInputLine("PresTolType", InputExist, StringData, ErrLocation)
		If InputExist = False And RowNum Then Exit Sub
		If InputExist > 0 Then
			LocalSettingsUDT.PressureType = CInteger(StringData, False)
		End If
		GetInputLine("PresAbsTolType", InputExist, StringData, ErrLocation)
		If InputExist = False And RowNum Then Exit Sub
		If InputExist > 0 Then
			LocalSettingsUDT.AbsPressureType = CInteger(StringData, False)
		End If
		GetInputLine("PresAbsTol", InputExist, StringData, ErrLocation)
		If InputExist = False And RowNum Then Exit Sub
		If InputExist > 0 Then
			ErrLocation = "Absolute Pressure Tolerance"
			' The label is set before the split so that, if the split fails, ErrLocation names
			' this field and the read stops, skipping all later keys.
			SplitValueAndUnits(StringData, LocalSettingsUDT.AbsPressure, LocalSettingsUDT.PressureUnits, ErrLocation)
			If ErrLocation > vbNullString Then Exit Sub
			' When the units are recognized, the absolute type is derived from them: units in
			' family 0 give type 0 and any other known units give 1. This overrides the
			' PresAbsTolType value read just above, so that key has to be read first for the units
			' to win.
			If UnitsExist(LocalSettingsUDT.PressureUnits) Then
				If IsUnitsInFamily(0, LocalSettingsUDT.PressureUnits) Then
					LocalSettingsUDT.AbsPressureType = 0
				Else
					LocalSettingsUDT.AbsPressureType = 1
				End If
			End If
		End If
		GetInputLine("PresRelTol", InputExist, StringData, ErrLocation)
		If InputExist = False And RowNum Then Exit Sub
		If InputExist > 0 Then
			LocalSettingsUDT.RelPressure = CSingle(StringData, True, False)
		End If
		GetInputLine("Exhaustive", InputExist, StringData, ErrLocation)
		If InputExist = False And RowNum Then Exit Sub
		If InputExist > 0 Then
			LocalSettingsUDT.UseExhaustivePressureTolerance = CBoolean(StringData)
		End If
		GetInputLine("EnthTolType", InputExist, StringData, ErrLocation)
		If InputExist = False And RowNum Then Exit Sub
		If InputExist > 0 Then
			LocalSettingsUDT.TemperatureEnthalpyType = CInteger(StringData, False)
		End If
		GetInputLine("EnthAbsTol", InputExist, StringData, ErrLocation)
		If InputExist = False And RowNum Then Exit Sub
		If InputExist > 0 Then
			ErrLocation = "Absolute Enthalpy Tolerance"
			SplitValueAndUnits(StringData, LocalSettingsUDT.AbsTemperatureEnthalpy, LocalSettingsUDT.TemperatureEnthalpyUnits, ErrLocation)
			If ErrLocation > vbNullString Then Exit Sub
		End If
		GetInputLine("EnthRelTol", InputExist, StringData, ErrLocation)
		If InputExist = False And RowNum Then Exit Sub
		If InputExist > 0 Then
			LocalSettingsUDT.RelTemperatureEnthalpy = CSingle(StringData, True, False)
		End If
		GetInputLine("FlowTolType", InputExist, StringData, ErrLocation)
		If InputExist = False And RowNum Then Exit Sub
		If InputExist > 0 Then
			LocalSettingsUDT.FlowType = CInteger(StringData, False)
		End If
		GetInputLine("FlowAbsTolType", InputExist, StringData, ErrLocation)
		If InputExist = False And RowNum Then Exit Sub
		If InputExist > 0 Then
			LocalSettingsUDT.AbsFlowType = CInteger(StringData, False)
		End If
		GetInputLine("FlowAbsTol", InputExist, StringData, ErrLocation)
		If InputExist = False And RowNum Then Exit Sub
		If InputExist > 0 Then
			ErrLocation = "Absolute Flow Tolerance"
			SplitValueAndUnits(StringData, LocalSettingsUDT.AbsFlow, LocalSettingsUDT.FlowUnits, ErrLocation)
			If ErrLocation > vbNullString Then Exit Sub
			'set new abs flow number type var
			If UnitsExist(LocalSettingsUDT.FlowUnits) Then
				' Same rule as for pressure, with family 4: units in that family give type 0,
				' other known units give 1, and this overrides the FlowAbsTolType read above.
				If IsUnitsInFamily(4, LocalSettingsUDT.FlowUnits) Then
					LocalSettingsUDT.AbsFlowType = 0
				Else
					LocalSettingsUDT.AbsFlowType = 1
				End If
			End If
		End If
		GetInputLine("FlowRelTol", InputExist, StringData, ErrLocation)
		If InputExist = False And RowNum Then Exit Sub
		If InputExist > 0 Then
			LocalSettingsUDT.RelFlow = CSingle(StringData, True, False)
		End If
		GetInputLine("ConsTolType", InputExist, StringData, ErrLocation)
		If InputExist = False And RowNum Then Exit Sub
		If InputExist > 0 Then
			LocalSettingsUDT.ConcentrationType = CInteger(StringData, False)
		End If
		GetInputLine("ConsAbsTol", InputExist, StringData, ErrLocation)
		If InputExist = False And RowNum Then Exit Sub
		If InputExist > 0 Then
			ErrLocation = "Absolute Consentration Tolerance"
			SplitValueAndUnits(StringData, LocalSettingsUDT.AbsConcentration, LocalSettingsUDT.ConcentrationUnits, ErrLocation)
			' do not complain here, res may be mass fraction - use default
			If ErrLocation > vbNullString Then
				LocalSettingsUDT.ConcentrationUnits = "Percent"
			End If
		End If
		GetInputLine("ConsRelTol", InputExist, StringData, ErrLocation)
		If InputExist = False And RowNum Then Exit Sub
		If InputExist > 0 Then
			LocalSettingsUDT.RelConcentration = CSingle(StringData, True, False)
		End If
		GetInputLine("Method", InputExist, StringData, ErrLocation)
		If InputExist = False And RowNum Then Exit Sub
		If InputExist > 0 Then
			LocalSettingsUDT.SolutionMethod = CInteger(StringData, False)
			' Only methods 2 through 7 are accepted; any other stored number becomes 5. For
			' example, 1 or 8 both become 5.
			If LocalSettingsUDT.SolutionMethod < 2 Or LocalSettingsUDT.SolutionMethod > 7 Then LocalSettingsUDT.SolutionMethod = 5
		End If
		' Segment Units is read before Segments so that the None check on the segment count sees
		' this file's units.
		GetInputLine("Segment Units", InputExist, StringData, ErrLocation)
		If InputExist = False And RowNum Then Exit Sub
		If InputExist > 0 Then LocalSettingsUDT.LengthSegmentUnits = Trim(StringData)
		GetInputLine("Segments", InputExist, StringData, ErrLocation)
		If InputExist = False And RowNum Then Exit Sub
		If InputExist > 0 Then
			LocalSettingsUDT.LengthSegments = CSingle(StringData, True, False)
			' A count below 1 is raised to 2 only when the units are None. For example, 0.5 with
			' None becomes 2, while 0.5 with any other units is kept.
			If LocalSettingsUDT.LengthSegments < 1 And LocalSettingsUDT.LengthSegmentUnits = "None" Then
				LocalSettingsUDT.LengthSegments = 2
			End If
		End If

		GetInputLine("Mach Size", InputExist, StringData, ErrLocation)
		If InputExist = False And RowNum Then Exit Sub
		If InputExist > 0 Then
			LocalSettingsUDT.MachSize = CSingle(StringData, True, False)
		End If
		GetInputLine("IsothermalTemp", InputExist, StringData, ErrLocation)
		If InputExist = False And RowNum Then Exit Sub
		If InputExist > 0 Then
			LocalSettingsUDT.IsothermalTemperature = CSingle(StringData, True, False)
		End If
		GetInputLine("IsothermalTempUnits", InputExist, StringData, ErrLocation)
		If InputExist = False And RowNum Then Exit Sub
		If InputExist > 0 Then LocalSettingsUDT.IsothermalTemperatureUnits = Trim(StringData)
		GetInputLine("UsePipeIsothermal", InputExist, StringData, ErrLocation)
		If InputExist = False And RowNum Then Exit Sub
		If InputExist > 0 Then
			LocalSettingsUDT.UsePipeIsothermalWhenAvailable = CBoolean(StringData)
		End If

		GetInputLine("UseLumpedMethodToInitialize", InputExist, StringData, ErrLocation)
		If InputExist = False And RowNum Then Exit Sub
		If InputExist > 0 Then
			LocalSettingsUDT.UseLumpedMethodToInitialize = CBoolean(StringData)
		End If
		' Lumped initialization is switched off for methods 6 and 7. This runs even when neither
		' key was present, using whatever SolutionMethod already held.
		If LocalSettingsUDT.SolutionMethod = 6 Or LocalSettingsUDT.SolutionMethod = 7 Then
			LocalSettingsUDT.UseLumpedMethodToInitialize = False
		End If

		GetInputLine("RelaxationType", InputExist, StringData, ErrLocation)
		If InputExist = False And RowNum Then Exit Sub
		If InputExist > 0 Then
			LocalSettingsUDT.RelaxationType = CInteger(StringData, False)
		End If
		GetInputLine("FlowRelaxation", InputExist, StringData, ErrLocation)
		If InputExist = False And RowNum Then Exit Sub
		If InputExist > 0 Then
			LocalSettingsUDT.FlowRelaxation = CSingle(StringData, True, False)
		End If
		GetInputLine("PresRelaxation", InputExist, StringData, ErrLocation)
		If InputExist = False And RowNum Then Exit Sub
		If InputExist > 0 Then
			LocalSettingsUDT.PressureRelaxation = CSingle(StringData, True, False)
		End If
		GetInputLine("ResistRelaxation", InputExist, StringData, ErrLocation)
		If InputExist = False And RowNum Then Exit Sub
		If InputExist > 0 Then
			LocalSettingsUDT.ResistanceRelaxation = CSingle(StringData, True, False)
		End If

		GetInputLine("TempLimitUpper", InputExist, StringData, ErrLocation)
		If InputExist = False And RowNum Then Exit Sub
		If InputExist > 0 Then
			ErrLocation = "Upper Temperature Limit"
			' Both temperature limits write one shared units field, so when both lines are present
			' the lower limit's units, read second, are the ones kept.
			SplitValueAndUnits(StringData, LocalSettingsUDT.MaxTemperatureLimit, LocalSettingsUDT.MaxMinTemperatureLimitUnits, ErrLocation)
			If ErrLocation > vbNullString Then Exit Sub
		End If
		GetInputLine("TempLimitLower", InputExist, StringData, ErrLocation)
		If InputExist = False And RowNum Then Exit Sub
		If InputExist > 0 Then
			ErrLocation = "Lower Temperature Limit"
			SplitValueAndUnits(StringData, LocalSettingsUDT.MinTemperatureLimit, LocalSettingsUDT.MaxMinTemperatureLimitUnits, ErrLocation)
			If ErrLocation > vbNullString Then Exit Sub
		End If
		GetInputLine("PresLimitUpper", InputExist, StringData, ErrLocation)
		If InputExist = False And RowNum Then Exit Sub
		If InputExist > 0 Then
			ErrLocation = "Upper Pressure Limit"
			' The pressure limits share one units field in the same way, and the lower limit's
			' units, read last, take effect.
			SplitValueAndUnits(StringData, LocalSettingsUDT.MaxPressureLimit, LocalSettingsUDT.MaxMinPressureLimitUnits, ErrLocation)
			If ErrLocation > vbNullString Then Exit Sub
		End If
		GetInputLine("PresLimitLower", InputExist, StringData, ErrLocation)
		If InputExist = False And RowNum Then Exit Sub
		If InputExist > 0 Then
			ErrLocation = "Lower Pressure Limit"
			SplitValueAndUnits(StringData, LocalSettingsUDT.MinPressureLimit, LocalSettingsUDT.MaxMinPressureLimitUnits, ErrLocation)
			If ErrLocation > vbNullString Then Exit Sub
		End If

		GetInputLine("FlowBalance", InputExist, StringData, ErrLocation)
		If InputExist = False And RowNum Then Exit Sub
		If InputExist > 0 Then
			LocalSettingsUDT.FlowBalance = CBoolean(StringData)
		End If
		GetInputLine("EnergyBalance", InputExist, StringData, ErrLocation)
		If InputExist = False And RowNum Then Exit Sub
		If InputExist > 0 Then
			LocalSettingsUDT.EnergyBalance = CBoolean(StringData)
		End If
		GetInputLine("ConcentrationBalance", InputExist, StringData, ErrLocation)
		If InputExist = False And RowNum Then Exit Sub
		If InputExist > 0 Then
			LocalSettingsUDT.ConcentrationBalance = CBoolean(StringData)
		End If

		GetInputLine("Maximum Iterations", InputExist, StringData, ErrLocation)
		If InputExist = False And RowNum Then Exit Sub
		If InputExist > 0 Then
			LocalSettingsUDT.MaxIterations = CInteger(StringData, False)
		End If
		GetInputLine("Maximum Local Iterations", InputExist, StringData, ErrLocation)
		If InputExist = False And RowNum Then Exit Sub
		If InputExist > 0 Then
			' The local-iteration maximum and the non-progress count are converted with CLong,
			' while the other iteration counts use CInteger.
			LocalSettingsUDT.Max_Local_Iterations = CLong(StringData, False)
		End If
		GetInputLine("MaxLocalIterationRetries", InputExist, StringData, ErrLocation)
		If InputExist = False And RowNum Then Exit Sub
		If InputExist > 0 Then
			LocalSettingsUDT.MaxLocalIterationRetries = CInteger(StringData, False)
		End If

		GetInputLine("NumInternalSectionsSimplied", InputExist, StringData, ErrLocation)
		If InputExist = False And RowNum Then Exit Sub
		If InputExist > 0 Then
			LocalSettingsUDT.NumInternalSectionsForSimpliedMethods = CInteger(StringData, False)
		End If
		GetInputLine("Local Iteration Tolerance", InputExist, StringData, ErrLocation)
		If InputExist = False And RowNum Then Exit Sub
		If InputExist > 0 Then
			LocalSettingsUDT.ToleranceOnLocalIteration = CSingle(StringData, True, False)
		End If
		GetInputLine("SolverNonProgress", InputExist, StringData, ErrLocation)
		If InputExist = False And RowNum Then Exit Sub
		If InputExist > 0 Then
			LocalSettingsUDT.SolverNonProgressIterations = CLong(StringData, False)
		End If

		GetInputLine("Keep Iteration History", InputExist, StringData, ErrLocation)
		If InputExist = False And RowNum Then Exit Sub
		If InputExist > 0 Then
			LocalSettingsUDT.KeepHistory = CInteger(StringData, False)
		End If

		GetInputLine("Matrix Method", InputExist, StringData, ErrLocation)
		If InputExist = False And RowNum Then Exit Sub
		If InputExist > 0 Then
			LocalSettingsUDT.MatrixMethod = CInteger(StringData, False)
		End If

		'gs relax
		GetInputLine("GS Relax", InputExist, StringData, ErrLocation)
		If InputExist = False And RowNum Then Exit Sub
		If InputExist > 0 Then
			LocalSettingsUDT.GSRelax = CSingle(StringData, True, False)
		End If
		'new method for detection changes in flow balance in simplied algebraic methods
		GetInputLine("AutoDetect", InputExist, StringData, ErrLocation)
		If InputExist = False And RowNum Then Exit Sub
		If InputExist > 0 Then
			LocalSettingsUDT.MaxIterBetweenFlowChangeLowering = CInteger(StringData, False)
		End If
		'new autorelax method variable
		GetInputLine("AutoRelax", InputExist, StringData, ErrLocation)
		If InputExist = False And RowNum Then Exit Sub
		If InputExist > 0 Then
			LocalSettingsUDT.UseAutoRelaxWhenFixed = CInteger(StringData, False)
		End If

		'set iteration vars to default
		SetLocalIterationVars(2, -1, True)

		'temp sec count
		GetInputLine("NumHEXThermSections", InputExist, StringData, ErrLocation)
		If InputExist = False And RowNum Then Exit Sub
		If InputExist > 0 Then
			LocalSettingsUDT.NumHEXThermSections = CInteger(StringData, False)
		End If

		'hyd local resistence relaxiation
		GetInputLine("CheckRelaxResistance", InputExist, StringData, ErrLocation)
		If InputExist = False And RowNum Then Exit Sub
		If InputExist > 0 Then
			LocalSettingsUDT.CheckRelaxResistance = CBoolean(StringData)
		End If
		GetInputLine("ResistanceTol", InputExist, StringData, ErrLocation)
		If InputExist = False And RowNum Then Exit Sub
		If InputExist > 0 Then
			LocalSettingsUDT.ResistanceTol = CSingle(StringData, True, False)
		End If

		'disable enthalpy match logic
		GetInputLine("DisableEnthalpyMatchLogic", InputExist, StringData, ErrLocation)
		If InputExist = False And RowNum Then Exit Sub
		If InputExist > 0 Then
			LocalSettingsUDT.DisableEnthalpyMatchLogic = CBoolean(StringData)
		End If

		'use improved static calc method
		GetInputLine("UseImprovedStagStaticMethod", InputExist, StringData, ErrLocation)
		If InputExist = False And RowNum Then Exit Sub
		If InputExist > 0 Then
			LocalSettingsUDT.UseImprovedStagStaticMethod = CBoolean(StringData)
		End If

		'new min calc press tol value (note added for 6.1 update adding support for static to stagnation conversion methodology)
		GetInputLine("PressureMinAllowed", InputExist, StringData, ErrLocation)
		If InputExist = False And RowNum Then Exit Sub
		If InputExist > 0 Then
			LocalSettingsUDT.PressureMinAllowed = CSingle(StringData, True, False)
		End If

		' The output file name is handled for scenario 0 only, and it is decided from the stored
		' name as well as the value read here.
		If ScenarioIndex = 0 Then
			'output file selection 2/8/2019 modifications - output file names are now set and stored in base file, not the saved file
			GetInputLine("OutputFile", InputExist, StringData, ErrLocation)
			If InputExist = False And RowNum Then Exit Sub
			'check edge cases for backward compatibility from when this data was read from the open saved file
			'when we open the base input file with VB6 - the file name will be here - the new versions it is always empty string - input file names is what excel uses in response from vb6 server - set in base.bse file - so we ignore this value or if file name changes, we zero it out and set in base file name when its read later
			If Not EmptyString(mvarScenarioOutputFileName) Then
				'file already set from base file - discard if file name input here has changed
				If OutputFileNameDifferentFromInput(mvarScenarioOutputFileName) Then
					mvarScenarioOutputFileName = ""
				End If
			Else
				' A name is taken only when the key was present and its text is non-empty;
				' otherwise the stored name becomes empty.
				If EmptyString(StringData) = False And InputExist > 0 Then
					mvarScenarioOutputFileName = StringData
					If OutputFileNameDifferentFromInput(mvarScenarioOutputFileName) Then
						mvarScenarioOutputFileName = ""
					End If
				Else
					mvarScenarioOutputFileName = ""
				End If
			End If
		End If

		' RowNum is never assigned in this sub, so it stays 0, and Not RowNum is -1, which counts
		' as True. Reaching this line therefore clears ErrLocation, including a label left behind
		' by the concentration fallback.
		If Not RowNum Then ErrLocation = ""
	End Sub

	''' <summary>
	''' Selects section -2 for this scenario or the indexed one, builds the display-variable string,
	''' and lets IOFILES.BuildVRControlData fill LocalVRDataUDT in place, with ErrLocation passed
	''' straight through to that call.
	''' </summary>
	Private Sub BuildVRControl(ByRef ScenarioIndex As Integer, ByRef LocalVRDataUDT As GRAPHICS.VisualPrefInfo, ByRef ErrLocation As String)
		If EXE_Mode Then On Error Resume Next

		If ScenarioIndex = 0 Then
			SendDataToReadMod(-2)
		Else
			COMPDATA.ScenarioMgr.Scenario(ScenarioIndex).SendDataToReadMod(-2)
		End If

		' The display string always comes from this object's mvarParentVRData, whatever
		' ScenarioIndex is.
		Dim displayVariables As String = BuildFullVRShowString(mvarParentVRData)
		IOFILES.BuildVRControlData(ScenarioIndex, LocalVRDataUDT, displayVariables, ErrLocation)

	End Sub

End Class
