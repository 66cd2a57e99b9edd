' Checks, after a solve, every junction whose pressure loss comes from a resistance curve, and
' warns when the solved flow falls outside the X range of that curve's raw dataset. For each open
' junction of a supported type, the solved flow is read in English units. It is then turned into
' the curve's flow variable (volume flow, mass flow or velocity) using the first connected pipe's
' solver area, and scaled into the dataset's X units. That value is compared with the dataset
' minimum and maximum, and at most one caution per junction is added to the output form's general
' warnings list. Option Compare Text makes string comparisons case-insensitive, and Option Strict
' Off lets Double results narrow silently into the Single locals.
Option Compare Text
Option Explicit On
Option Strict Off

Partial Module SolveMod

	''' <summary>
	''' Solved junction flows must already be available, since GetJctOutputVars reads them. The
	''' visible effects here are only new entries in FORMOutput.LST_GeneralWarnings and a raised
	''' FORMOutput.WarningLevel.
	''' </summary>
	Private Sub ChkResistanceCurveFlowRange()
		'---- chk that solution flow is within region where curve data exists
		Dim MaxValue As Single
		Dim MinValue As Single
		Dim Jct As CJctCommon
		' Holds the flow converted into the curve's X units. Being a Single, it narrows the Double
		' returned by FindFlowVariable before the range test.
		Dim CFactor As Single
		' Indexed by junction number and refilled for each junction by GetJctOutputVars; only slot
		' JctInd is read.
		Dim VarValues() As Double
		' VarVOK marks a flow below the curve minimum and VarVHI one above the maximum; the
		' If/ElseIf tests mean at most one is set per junction.
		Dim VarVOK As Boolean
		Dim VarVHI As Boolean
		Dim FlowVal As Double
		Dim PipeInd As Integer
		Dim DatasetNum As Integer
		Dim MessStr As String
		Dim Units As String
		Dim Area As Single

		' JctInd is not declared here, so with Option Explicit On it lives at a wider scope; this
		' loop overwrites it and leaves it at MaxJctIndex + 1.
		For JctInd = 1 To MaxJctIndex
			' Reallocated each pass so that slot JctInd exists (bounds 0 to MaxJctIndex) and
			' starts at zero before it is filled.
			ReDim VarValues(MaxJctIndex)
			' All flags and values are reset before any GoTo, so a skipped junction cannot report
			' using the previous junction's flags, CFactor or range.
			VarVOK = False
			VarVHI = False
			CFactor = 0
			MinValue = 0
			MaxValue = 0
			Jct = JctObj(JctInd)
			' A non-empty JctClosedBy skips the junction with no warning.
			If Jct.JctClosedBy.Length <> 0 Then
				GoTo CheckNextJct
			End If
			Select Case Jct.JctType
				Case ComponentType.jTyp_Valve
					' Only a curve-based loss has a dataset range to check; any other loss source
					' skips the junction.
					If Jct.JValve.LossType <> LossSource.lsCurve Then
						GoTo CheckNextJct
					End If
					' A result of 0 or less means no dataset matched the file name. CFactor and
					' the range then stay 0, neither flag can be set, and Units is never read for
					' this junction.
					DatasetNum = RawDataManager.GetDataSetIndex(JctObj(JctInd).RawDataFileName)
					If DatasetNum > 0 Then
						MinValue = RawDataManager(DatasetNum).GetMinXValue
						MaxValue = RawDataManager(DatasetNum).GetMaxXValue
						Units = RawDataManager(DatasetNum).XUnits
						PipeInd = JctObj(JctInd).PipeIndex(1)
						Area = PipeObj(PipeInd).Area(diaChangeEnum.diaSolverReduced)
						' Asks for junction mass flow in lbm/sec in the English unit system, which
						' matches the base units the conversion factors below start from.
						Call GetJctOutputVars(VarValues, OutputVariableEnum.ovirJctMassFlow, "lbm/sec", JctInd, True, -1, False, UnitSystemType.usEnglish)
						' Taking the absolute value compares reverse flow by magnitude, so -12.5
						' lbm/sec is tested as 12.5.
						FlowVal = Math.Abs(VarValues(JctInd))
						' Converts the mass flow into the curve's flow type using the first pipe's
						' solver-reduced area. The result is in the English base unit that the
						' matching Convert_From call expects.
						CFactor = FindFlowVariable(JctInd, PipeInd, Jct.JValve.FlowType, FlowVal, Area, -1)
						' Scales into the dataset's X units; for example, a factor of 10 turns 2
						' into 20. A FlowType outside these three cases leaves CFactor unscaled.
						Select Case Jct.JValve.FlowType
							Case IEComponentClass.FlowVarType.Vol_Flow_Rate
								CFactor = CFactor * CodeBase.UNITS.Convert_From_CFS(Units)
							Case IEComponentClass.FlowVarType.Mass_Flow_Rate
								CFactor = CFactor * CodeBase.UNITS.Convert_from_lbm_s(Units)
							Case IEComponentClass.FlowVarType.Velocity
								CFactor = CFactor * CodeBase.UNITS.Convert_From_FPS(Units)
						End Select
					End If
					' Only values strictly above the threshold from GetSpecialOutputFlags(0, True)
					' are range-checked. The curve ends count as inside: with a range of 5 to 50,
					' 4 sets VarVOK, 50 sets nothing and 60 sets VarVHI.
					If CFactor > COMMON.GetSpecialOutputFlags(0, True) Then
						If CFactor < MinValue Then
							VarVOK = True
						ElseIf CFactor > MaxValue Then
							VarVHI = True
						End If
					End If
				' Check valves repeat the valve steps, reading LossType and FlowType from
				' JCheckValve instead.
				Case ComponentType.jTyp_CheckValve
					If Jct.JCheckValve.LossType <> LossSource.lsCurve Then
						GoTo CheckNextJct
					End If
					DatasetNum = RawDataManager.GetDataSetIndex(JctObj(JctInd).RawDataFileName)
					If DatasetNum > 0 Then
						MinValue = RawDataManager(DatasetNum).GetMinXValue
						MaxValue = RawDataManager(DatasetNum).GetMaxXValue
						Units = RawDataManager(DatasetNum).XUnits
						PipeInd = JctObj(JctInd).PipeIndex(1)
						Area = PipeObj(PipeInd).Area(diaChangeEnum.diaSolverReduced)

						Call GetJctOutputVars(VarValues, OutputVariableEnum.ovirJctMassFlow, "lbm/sec", JctInd, True, -1, False, UnitSystemType.usEnglish)
						FlowVal = Math.Abs(VarValues(JctInd))
						CFactor = FindFlowVariable(JctInd, PipeInd, Jct.JCheckValve.FlowType, FlowVal, Area, -1)
						Select Case Jct.JCheckValve.FlowType
							Case IEComponentClass.FlowVarType.Vol_Flow_Rate
								CFactor = CFactor * CodeBase.UNITS.Convert_From_CFS(Units)
							Case IEComponentClass.FlowVarType.Mass_Flow_Rate
								CFactor = CFactor * CodeBase.UNITS.Convert_from_lbm_s(Units)
							Case IEComponentClass.FlowVarType.Velocity
								CFactor = CFactor * CodeBase.UNITS.Convert_From_FPS(Units)
						End Select
					End If
					If CFactor > COMMON.GetSpecialOutputFlags(0, True) Then
						If CFactor < MinValue Then
							VarVOK = True
						ElseIf CFactor > MaxValue Then
							VarVHI = True
						End If
					End If
				' Relief valves repeat the valve steps, except that the flow read depends on the
				' valve type.
				Case ComponentType.jTyp_ReliefValve
					If Jct.JReliefValve.LossType <> LossSource.lsCurve Then
						GoTo CheckNextJct
					End If
					DatasetNum = RawDataManager.GetDataSetIndex(JctObj(JctInd).RawDataFileName)
					If DatasetNum > 0 Then
						MinValue = RawDataManager(DatasetNum).GetMinXValue
						MaxValue = RawDataManager(DatasetNum).GetMaxXValue
						Units = RawDataManager(DatasetNum).XUnits
						PipeInd = JctObj(JctInd).PipeIndex(1)
						Area = PipeObj(PipeInd).Area(diaChangeEnum.diaSolverReduced)
						' A ValveType of 3 reads the valve flow output; every other type reads the
						' junction mass flow.
						If Jct.JReliefValve.ValveType = 3 Then
							Call GetJctOutputVars(VarValues, OutputVariableEnum.ovirJctValveFlow, "lbm/sec", JctInd, True, -1, False, UnitSystemType.usEnglish)
						Else
							Call GetJctOutputVars(VarValues, OutputVariableEnum.ovirJctMassFlow, "lbm/sec", JctInd, True, -1, False, UnitSystemType.usEnglish)
						End If
						FlowVal = Math.Abs(VarValues(JctInd))
						CFactor = FindFlowVariable(JctInd, PipeInd, Jct.JReliefValve.FlowType, FlowVal, Area, -1)
						Select Case Jct.JReliefValve.FlowType
							Case IEComponentClass.FlowVarType.Vol_Flow_Rate
								CFactor = CFactor * CodeBase.UNITS.Convert_From_CFS(Units)
							Case IEComponentClass.FlowVarType.Mass_Flow_Rate
								CFactor = CFactor * CodeBase.UNITS.Convert_from_lbm_s(Units)
							Case IEComponentClass.FlowVarType.Velocity
								CFactor = CFactor * CodeBase.UNITS.Convert_From_FPS(Units)
						End Select
					End If
					If CFactor > COMMON.GetSpecialOutputFlags(0, True) Then
						If CFactor < MinValue Then
							VarVOK = True
						ElseIf CFactor > MaxValue Then
							VarVHI = True
						End If
					End If
				' Orifices repeat the valve steps unchanged, using JOrifice's LossType and
				' FlowType.
				Case ComponentType.jTyp_Orifice
					If Jct.JOrifice.LossType <> LossSource.lsCurve Then
						GoTo CheckNextJct
					End If
					DatasetNum = RawDataManager.GetDataSetIndex(JctObj(JctInd).RawDataFileName)
					If DatasetNum > 0 Then
						MinValue = RawDataManager(DatasetNum).GetMinXValue
						MaxValue = RawDataManager(DatasetNum).GetMaxXValue
						Units = RawDataManager(DatasetNum).XUnits
						PipeInd = JctObj(JctInd).PipeIndex(1)
						Area = PipeObj(PipeInd).Area(diaChangeEnum.diaSolverReduced)
						Call GetJctOutputVars(VarValues, OutputVariableEnum.ovirJctMassFlow, "lbm/sec", JctInd, True, -1, False, UnitSystemType.usEnglish)
						FlowVal = Math.Abs(VarValues(JctInd))
						CFactor = FindFlowVariable(JctInd, PipeInd, Jct.JOrifice.FlowType, FlowVal, Area, -1)
						Select Case Jct.JOrifice.FlowType
							Case IEComponentClass.FlowVarType.Vol_Flow_Rate
								CFactor = CFactor * CodeBase.UNITS.Convert_From_CFS(Units)
							Case IEComponentClass.FlowVarType.Mass_Flow_Rate
								CFactor = CFactor * CodeBase.UNITS.Convert_from_lbm_s(Units)
							Case IEComponentClass.FlowVarType.Velocity
								CFactor = CFactor * CodeBase.UNITS.Convert_From_FPS(Units)
						End Select
					End If
					If CFactor > COMMON.GetSpecialOutputFlags(0, True) Then
						If CFactor < MinValue Then
							VarVOK = True
						ElseIf CFactor > MaxValue Then
							VarVHI = True
						End If
					End If
				' Venturis repeat the valve steps unchanged, using JVenturi's LossType and
				' FlowType.
				Case ComponentType.jTyp_Venturi
					If Jct.JVenturi.LossType <> LossSource.lsCurve Then
						GoTo CheckNextJct
					End If
					DatasetNum = RawDataManager.GetDataSetIndex(JctObj(JctInd).RawDataFileName)
					If DatasetNum > 0 Then
						MinValue = RawDataManager(DatasetNum).GetMinXValue
						MaxValue = RawDataManager(DatasetNum).GetMaxXValue
						Units = RawDataManager(DatasetNum).XUnits
						PipeInd = JctObj(JctInd).PipeIndex(1)
						Area = PipeObj(PipeInd).Area(diaChangeEnum.diaSolverReduced)
						Call GetJctOutputVars(VarValues, OutputVariableEnum.ovirJctMassFlow, "lbm/sec", JctInd, True, -1, False, UnitSystemType.usEnglish)
						FlowVal = Math.Abs(VarValues(JctInd))
						CFactor = FindFlowVariable(JctInd, PipeInd, Jct.JVenturi.FlowType, FlowVal, Area, -1)
						Select Case Jct.JVenturi.FlowType
							Case IEComponentClass.FlowVarType.Vol_Flow_Rate
								CFactor = CFactor * CodeBase.UNITS.Convert_From_CFS(Units)
							Case IEComponentClass.FlowVarType.Mass_Flow_Rate
								CFactor = CFactor * CodeBase.UNITS.Convert_from_lbm_s(Units)
							Case IEComponentClass.FlowVarType.Velocity
								CFactor = CFactor * CodeBase.UNITS.Convert_From_FPS(Units)
						End Select
					End If
					If CFactor > COMMON.GetSpecialOutputFlags(0, True) Then
						If CFactor < MinValue Then
							VarVOK = True
						ElseIf CFactor > MaxValue Then
							VarVHI = True
						End If
					End If
				' Screens repeat the valve steps unchanged, using JScreen's LossType and FlowType.
				Case ComponentType.jTyp_Screen
					If Jct.JScreen.LossType <> LossSource.lsCurve Then
						GoTo CheckNextJct
					End If
					DatasetNum = RawDataManager.GetDataSetIndex(JctObj(JctInd).RawDataFileName)
					If DatasetNum > 0 Then
						MinValue = RawDataManager(DatasetNum).GetMinXValue
						MaxValue = RawDataManager(DatasetNum).GetMaxXValue
						Units = RawDataManager(DatasetNum).XUnits
						PipeInd = JctObj(JctInd).PipeIndex(1)
						Area = PipeObj(PipeInd).Area(diaChangeEnum.diaSolverReduced)
						Call GetJctOutputVars(VarValues, OutputVariableEnum.ovirJctMassFlow, "lbm/sec", JctInd, True, -1, False, UnitSystemType.usEnglish)
						FlowVal = Math.Abs(VarValues(JctInd))
						CFactor = FindFlowVariable(JctInd, PipeInd, Jct.JScreen.FlowType, FlowVal, Area, -1)
						Select Case Jct.JScreen.FlowType
							Case IEComponentClass.FlowVarType.Vol_Flow_Rate
								CFactor = CFactor * CodeBase.UNITS.Convert_From_CFS(Units)
							Case IEComponentClass.FlowVarType.Mass_Flow_Rate
								CFactor = CFactor * CodeBase.UNITS.Convert_from_lbm_s(Units)
							Case IEComponentClass.FlowVarType.Velocity
								CFactor = CFactor * CodeBase.UNITS.Convert_From_FPS(Units)
						End Select
					End If
					If CFactor > COMMON.GetSpecialOutputFlags(0, True) Then
						If CFactor < MinValue Then
							VarVOK = True
						ElseIf CFactor > MaxValue Then
							VarVHI = True
						End If
					End If
				' Heat exchangers repeat the valve steps unchanged, using JHeatExch's LossType and
				' FlowType.
				Case ComponentType.jTyp_HeatExch
					If Jct.JHeatExch.LossType <> LossSource.lsCurve Then
						GoTo CheckNextJct
					End If
					DatasetNum = RawDataManager.GetDataSetIndex(JctObj(JctInd).RawDataFileName)
					If DatasetNum > 0 Then
						MinValue = RawDataManager(DatasetNum).GetMinXValue
						MaxValue = RawDataManager(DatasetNum).GetMaxXValue
						Units = RawDataManager(DatasetNum).XUnits
						PipeInd = JctObj(JctInd).PipeIndex(1)
						Area = PipeObj(PipeInd).Area(diaChangeEnum.diaSolverReduced)
						Call GetJctOutputVars(VarValues, OutputVariableEnum.ovirJctMassFlow, "lbm/sec", JctInd, True, -1, False, UnitSystemType.usEnglish)
						FlowVal = Math.Abs(VarValues(JctInd))
						CFactor = FindFlowVariable(JctInd, PipeInd, Jct.JHeatExch.FlowType, FlowVal, Area, -1)
						Select Case Jct.JHeatExch.FlowType
							Case IEComponentClass.FlowVarType.Vol_Flow_Rate
								CFactor = CFactor * CodeBase.UNITS.Convert_From_CFS(Units)
							Case IEComponentClass.FlowVarType.Mass_Flow_Rate
								CFactor = CFactor * CodeBase.UNITS.Convert_from_lbm_s(Units)
							Case IEComponentClass.FlowVarType.Velocity
								CFactor = CFactor * CodeBase.UNITS.Convert_From_FPS(Units)
						End Select
					End If
					If CFactor > COMMON.GetSpecialOutputFlags(0, True) Then
						If CFactor < MinValue Then
							VarVOK = True
						ElseIf CFactor > MaxValue Then
							VarVHI = True
						End If
					End If
				' Sprays repeat the valve steps, except that the flow read depends on the pipe
				' count.
				Case ComponentType.jTyp_Spray
					If Jct.JSpray.LossType <> LossSource.lsCurve Then
						GoTo CheckNextJct
					End If
					DatasetNum = RawDataManager.GetDataSetIndex(JctObj(JctInd).RawDataFileName)
					If DatasetNum > 0 Then
						MinValue = RawDataManager(DatasetNum).GetMinXValue
						MaxValue = RawDataManager(DatasetNum).GetMaxXValue
						Units = RawDataManager(DatasetNum).XUnits
						PipeInd = JctObj(JctInd).PipeIndex(1)
						Area = PipeObj(PipeInd).Area(diaChangeEnum.diaSolverReduced)
						' With one connected pipe the junction mass flow is used; with more pipes
						' the valve flow output is read instead.
						If Jct.NumberOfPipes = 1 Then
							Call GetJctOutputVars(VarValues, OutputVariableEnum.ovirJctMassFlow, "lbm/sec", JctInd, True, -1, False, UnitSystemType.usEnglish)
						Else
							Call GetJctOutputVars(VarValues, OutputVariableEnum.ovirJctValveFlow, "lbm/sec", JctInd, True, -1, False, UnitSystemType.usEnglish)
						End If
						FlowVal = Math.Abs(VarValues(JctInd))
						CFactor = FindFlowVariable(JctInd, PipeInd, Jct.JSpray.FlowType, FlowVal, Area, -1)
						Select Case Jct.JSpray.FlowType
							Case IEComponentClass.FlowVarType.Vol_Flow_Rate
								CFactor = CFactor * CodeBase.UNITS.Convert_From_CFS(Units)
							Case IEComponentClass.FlowVarType.Mass_Flow_Rate
								CFactor = CFactor * CodeBase.UNITS.Convert_from_lbm_s(Units)
							Case IEComponentClass.FlowVarType.Velocity
								CFactor = CFactor * CodeBase.UNITS.Convert_From_FPS(Units)
						End Select
					End If
					If CFactor > COMMON.GetSpecialOutputFlags(0, True) Then
						If CFactor < MinValue Then
							VarVOK = True
						ElseIf CFactor > MaxValue Then
							VarVHI = True
						End If
					End If

				' General components repeat the valve steps unchanged, using JGenComp's LossType
				' and FlowType.
				Case ComponentType.jTyp_GenComp
					If Jct.JGenComp.LossType <> LossSource.lsCurve Then
						GoTo CheckNextJct
					End If
					DatasetNum = RawDataManager.GetDataSetIndex(JctObj(JctInd).RawDataFileName)
					If DatasetNum > 0 Then
						MinValue = RawDataManager(DatasetNum).GetMinXValue
						MaxValue = RawDataManager(DatasetNum).GetMaxXValue
						Units = RawDataManager(DatasetNum).XUnits
						PipeInd = JctObj(JctInd).PipeIndex(1)
						Area = PipeObj(PipeInd).Area(diaChangeEnum.diaSolverReduced)
						Call GetJctOutputVars(VarValues, OutputVariableEnum.ovirJctMassFlow, "lbm/sec", JctInd, True, -1, False, UnitSystemType.usEnglish)
						FlowVal = Math.Abs(VarValues(JctInd))
						CFactor = FindFlowVariable(JctInd, PipeInd, Jct.JGenComp.FlowType, FlowVal, Area, -1)
						Select Case Jct.JGenComp.FlowType
							Case IEComponentClass.FlowVarType.Vol_Flow_Rate
								CFactor = CFactor * CodeBase.UNITS.Convert_From_CFS(Units)
							Case IEComponentClass.FlowVarType.Mass_Flow_Rate
								CFactor = CFactor * CodeBase.UNITS.Convert_from_lbm_s(Units)
							Case IEComponentClass.FlowVarType.Velocity
								CFactor = CFactor * CodeBase.UNITS.Convert_From_FPS(Units)
						End Select
					End If
					If CFactor > COMMON.GetSpecialOutputFlags(0, True) Then
						If CFactor < MinValue Then
							VarVOK = True
						ElseIf CFactor > MaxValue Then
							VarVHI = True
						End If
					End If
				' Any other junction type has no curve range to check.
				Case Else
					GoTo CheckNextJct
			End Select
' Every path for a junction, skipped or checked, ends here, so the warning step runs exactly once
' per loop pass.
CheckNextJct:
			' Releases this pass's junction reference; the next pass assigns a fresh one.
			Jct = Nothing
			' A low flow is reported in preference to a high one, though the checks above never
			' set both.
			If VarVOK Then
				' GetLangString returns the localized template. The three arguments after it fill
				' xxxx, yyyy and zzzz with the junction number and name, the converted flow and
				' the dataset X units. Units always belongs to this junction, because a flag can
				' only be set when a dataset was found.
				MessStr = "***" & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "CAUTION", "", "", "", "") & "*** " &
				 LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Flow solution for Junction xxxx is below the " &
				 "minimum value specified for the resistance curve. Flow rate: yyyy zzzz.", JctObj(JctInd).NumberAndName(False, 1, False), CommonStrings.ToSTR(CFactor), Units, "")
				' Appends to the general warnings list, so each out-of-range junction adds one
				' line after any warnings already there.
				FORMOutput.LST_GeneralWarnings.Items.Add(MessStr)
				' Sets the level to 2 outright rather than comparing it with the current level.
				FORMOutput.WarningLevel = 2
			ElseIf VarVHI Then
				' Same message build as the low case, with the template stating that the flow is
				' above the curve maximum.
				MessStr = "***" & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "CAUTION", "", "", "", "") & "*** " &
				  LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Flow solution for Junction xxxx is above the " &
				  "maximum value specified for the resistance curve. Flow rate: yyyy zzzz.", JctObj(JctInd).NumberAndName(False, 1, False), CommonStrings.ToSTR(CFactor), Units, "")
				FORMOutput.LST_GeneralWarnings.Items.Add(MessStr)
				' Each high-flow caution sets the same warning level as a low-flow one.
				FORMOutput.WarningLevel = 2
			End If
		Next JctInd

	End Sub
End Module
