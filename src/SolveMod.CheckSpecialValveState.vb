' Turns valve outcomes already stored by the solver into lines on the output form's general
' warnings list. First it copies the queued special valve change messages. Then it walks junction
' rows 1 to MaxJctIndex and reports three cases: closed check valves, control valves that failed
' to hold their setpoint, and control valves where pressure was added to reach it. Message text is
' looked up through LanguageObj, and each kind of finding sets the form's WarningLevel: 1 or 3 for
' queued messages, 2 for cautions, 3 for failed valves and 4 for added pressure. Transient XTS
' runs get the time control was first lost or pressure first added, while the pressure breakdown
' is computed only for steady runs.
Option Compare Text

#Region "Imports"

Imports System.Math

#End Region

Partial Module SolveMod
	
#Region "CheckSpecialValveState"
	''' <summary>
	''' Relies on results the solver has already stored in SpecialValveChange, JctObj and PipeObj,
	''' so it produces meaningful output only after those are filled for the current run.
	''' </summary>
	Private Sub CheckSpecialValveState()
		
		' LST is another name for LST_GeneralWarnings; some lines add through it and others
		' through the full path, but both reach the same list.
		Dim LST As ListBox = GlobalMod.FORMOutput.LST_GeneralWarnings
		Dim SK As String
		Dim I As Integer
		Dim DP As Double
		Dim DPLoss As Double

		Dim FirstPass As Boolean = True
        ' SpecialValveChange is read from index 1 up to NumSpecialValveChange, so a count of zero
        ' adds nothing and element 0 is never shown.
        For I = 1 To NumSpecialValveChange
			If (FirstPass = False)
				CommonControls.AddBlankLineIfNeeded(GlobalMod.FORMOutput.LST_GeneralWarnings)
				FirstPass = True
			End If
            LST.Items.Add(SpecialValveChange(I))
            ' Each queued message sets WarningLevel to 1, and the next line raises it to 3 when
            ' the text contains "***" anywhere, since IndexOf returns -1 only when the marker is
            ' absent; the lines built below use the same "***" framing.
            GlobalMod.FORMOutput.WarningLevel = 1
            If SpecialValveChange(I).IndexOf("***") >= 0 Then GlobalMod.FORMOutput.WarningLevel = 3
        Next I

		FirstPass = True
		For I = 1 To GlobalMod.MaxJctIndex
			Dim row As Integer = JctIndexFromRow(I)
			' Only simple check valves and special control valves are examined; junctions of any
			' other type pass through the loop without output.
			If GlobalMod.JctObj(row).JctType = JctTypeEnum.jcttypeSimpleCheckValve Then
				' A closed check valve is reported as a caution, except when its SpecialCondition
				' is stuck closed; such a junction produces no message even though it is closed.
				If GlobalMod.JctObj(row).GetJctState() = jctstatusEnum.jctstatusClosed And GlobalMod.JctObj(row).SpecialCondition <> SpecialConditionEnum.specialconditionStuckValveClosed Then
					If (FirstPass = False)
						CommonControls.AddBlankLineIfNeeded(GlobalMod.FORMOutput.LST_GeneralWarnings)
						FirstPass = True
					End If
                    LST.Items.Add("***" & GlobalMod.LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "CAUTION", "", "", "", "") & "*** " & GlobalMod.LanguageObj.GetLangString(LangGroupEnum.langgroupSPECIAL_VALVE_INFO, "Check Valve closed at Junction xxxx", GlobalMod.JctObj(row).NumberAndName(False, 1, True), "", "", ""))
                    GlobalMod.FORMOutput.WarningLevel = 2
                End If
			ElseIf GlobalMod.JctObj(row).JctType = JctTypeEnum.jcttypeSpecialContValve Then
				' ValveFailed is tested first, so a valve that both failed and added pressure is
				' reported only through this branch, never through the added-pressure branch
				' below.
				If GlobalMod.JctObj(row).JControlValve.ValveFailed Then
					If (FirstPass = False) Then
						CommonControls.AddBlankLineIfNeeded(GlobalMod.FORMOutput.LST_GeneralWarnings)
						FirstPass = True
					End If
					With GlobalMod.JctObj(row).JControlValve
						' In transient XTS runs, a valve with its own failure actions
						' (UseDefaultFailureAction false) gets an extra caution when the solver's
						' inlet or outlet action differs from the one stored for the valve; the
						' message says the default actions were used.
						If GlobalMod.FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS
							If Not .UseDefaultFailureAction Then
								If (.FailureActionInlet <> .FailureActionInletSolver) Or (.FailureActionOutlet <> .FailureActionOutletSolver)
                                    GlobalMod.FORMOutput.WarningLevel = 2
                                    SK = GlobalMod.LanguageObj.GetLangString(LangGroupEnum.langgroupSPECIAL_VALVE_INFO, "Default control valve actions at Junction xxxx used when setpoint not achievable because analysis is transient", GlobalMod.JctObj(row).NumberAndName(False, 1, True), "", "", "")
                                    GlobalMod.FORMOutput.LST_GeneralWarnings.Items.Add("***" & GlobalMod.LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "CAUTION", "", "", "", "") & "*** " & SK)
                                End If
							End If
						End If
					End With
					' SK takes the PRV, PSV or FCV wording; these three valve types are the only
					' ones given text here.
					Select Case GlobalMod.JctObj(row).JControlValve.ValveType
					Case ValveTypeEnum.valvetypePRV
                        SK = GlobalMod.LanguageObj.GetLangString(LangGroupEnum.langgroupSPECIAL_VALVE_INFO, "PRV could not control pressure at Junction xxxx", GlobalMod.JctObj(row).NumberAndName(False, 1, True), "", "", "")
					Case ValveTypeEnum.valvetypePSV
                        SK = GlobalMod.LanguageObj.GetLangString(LangGroupEnum.langgroupSPECIAL_VALVE_INFO, "PSV could not control pressure at Junction xxxx", GlobalMod.JctObj(row).NumberAndName(False, 1, True), "", "", "")
					Case ValveTypeEnum.valvetypeFCV
                        SK = GlobalMod.LanguageObj.GetLangString(LangGroupEnum.langgroupSPECIAL_VALVE_INFO, "FCV could not control flow at Junction xxxx", GlobalMod.JctObj(row).NumberAndName(False, 1, True), "", "", "")
					End Select
					' For transient runs, ValveFailureTime is snapped to the nearest output time
					' step and formatted by CurrentTimeText, then appended after a period, e.g.
					' "PRV could not control pressure at Junction ... . First time when control
					' was lost was ...".
					If GlobalMod.FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS
                        SK = SK & ". " & GlobalMod.LanguageObj.GetLangString(LangGroupEnum.langgroupSPECIAL_VALVE_INFO, "First time when control was lost was xxxx", GlobalMod.FORMOutput.CurrentTimeText(OUTPUT.GetNearestTimeStep(GlobalMod.JctObj(row).JControlValve.ValveFailureTime, True), True), "", "", "")
                    End If
                    ' The failure line is tagged WARNING and sets WarningLevel 3, above the 2 used
                    ' for cautions. For the same junction it comes after any failure-action
                    ' caution.
                    LST.Items.Add("***" & GlobalMod.LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "WARNING", "", "", "", "") & "*** " & SK)
                    GlobalMod.FORMOutput.WarningLevel = 3
                    '' This condition added pressure to acheive control pressure
				ElseIf GlobalMod.JctObj(row).JControlValve.ValveAddedPressure
                    ' Flow comes from the pipe at the valve's upstream end and is narrowed to
                    ' Single; only a positive value lets the pressure breakdown below be computed.
                    Dim I1 As Integer = GlobalMod.JctObj(row).PipeIndex(PipeEndEnum.pipeEndUpstream)
                    Dim Q As Single = CSng(GlobalMod.PipeObj(I1).OutputFlowPipe)
					If (FirstPass = False)
						CommonControls.AddBlankLineIfNeeded(GlobalMod.FORMOutput.LST_GeneralWarnings)
						FirstPass = True
					End If
                    ' PFullOpen starts at 0 and stays there unless the steady-state block runs, so
                    ' every "PFullOpen > 0" test below also implies a steady run with positive
                    ' upstream flow. DP and DPLoss are read only behind that test, so values left
                    ' from an earlier junction are never printed.
                    Dim PFullOpen As Double = 0.0
                    If Q > 0.00# And GlobalMod.FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeSteady Then
                        ' Both arrays have bounds 0 to 1 and only element 1 is used, matching the
                        ' count of one junction passed to GetValveSumOutputVars.
                        Dim Val(1) As Double
                        Dim Jct(1) As Integer
                        Jct(1) = row
						' Asks for the valve summary value of the junction in Jct(1), in psid, and
						' receives it in Val(1), which becomes the actual pressure drop DP.
						Call GetValveSumOutputVars(1, Jct, Val, 4, "psid", 1, True, -1, False)
                        DP = Val(1)

                        ' KFullOpen is the K value from GetKCorrectForNonnewtonian for this
                        ' junction and its upstream pipe. GetFullOpenDP combines it with Q to give
                        ' the drop the valve would have when fully open, in psid like DP.
                        Dim KFullOpen As Single = GetKCorrectForNonnewtonian(row, GlobalMod.JctObj(row).PipeIndex(PipeEndEnum.pipeEndUpstream), 0, -1, -1.2201901E+20F, False)
                        PFullOpen = GlobalMod.JctObj(row).JControlValve.GetFullOpenDP(CDbl(Q), KFullOpen)

                        ' The added pressure is the full-open drop minus the actual drop, taken
                        ' while both are still in psid. For example, PFullOpen 12 psid and DP 5
                        ' psid give DPLoss 7 psid; only then are all three converted to the unit
                        ' in PreferredUnits(11).
                        DPLoss = PFullOpen - DP
                        DP = UNITS.ConvertPressure(DP, "psid", COMPDATA.ParameterData.PreferredUnits(11), -1.0F)
                        PFullOpen = UNITS.ConvertPressure(PFullOpen, "psid", COMPDATA.ParameterData.PreferredUnits(11), -1.0F)
                        DPLoss = UNITS.ConvertPressure(DPLoss, "psid", COMPDATA.ParameterData.PreferredUnits(11), -1.0F)
                    End If
                    Select Case GlobalMod.JctObj(row).JControlValve.ValveType
                        Case ValveTypeEnum.valvetypePRV
                            ' Each PRV failure state picks its own suffix, and only
                            ' CouldNotKeepPressureAbove adds the pressure breakdown line. A
                            ' SolverFailureState not listed here adds no line at all, yet
                            ' WarningLevel still becomes 4 below.
                            Select Case GlobalMod.JctObj(row).JControlValve.SolverFailureState
                                Case ValveFailureStateEnum.failurestateCouldNotKeepPressureAbove
                                    LST.Items.Add("***" & GlobalMod.LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "CRITICAL WARNING", "", "", "", "") & "*** " & GlobalMod.LanguageObj.GetLangString(LangGroupEnum.langgroupSPECIAL_VALVE_INFO, "PRV could not control pressure at Junction xxxx", GlobalMod.JctObj(row).NumberAndName(False, 1, True), "", "", "") & " - " & GlobalMod.LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Pressure was added to achieve control pressure. See Valve Summary for more information.", "", "", "", ""))
									' Values are formatted with COMPDATA.OutputData.Digits, and
									' the unit name appears once, after DPLoss.
									If PFullOpen > 0.0#
                                        LST.Items.Add("***" & GlobalMod.LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "CRITICAL WARNING", "", "", "", "") & "*** " & GlobalMod.JctObj(row).NumberAndName(True, 1, False) & " " & GlobalMod.LanguageObj.GetLangString(LangGroupEnum.langgroupSPECIAL_VALVE_INFO, "PRV added pressure", "", "", "", "") & " = " & CommonNumbers.FormattedNumber(DPLoss, DPLoss, DPLoss, COMPDATA.OutputData.Digits) & " " & COMPDATA.ParameterData.PreferredUnits(11) & ", " & GlobalMod.LanguageObj.GetLangString(LangGroupEnum.langgroupSPECIAL_VALVE_INFO, "Pressure loss when valve is fully open", "", "", "", "") & " = " & CommonNumbers.FormattedNumber(PFullOpen, PFullOpen, PFullOpen, COMPDATA.OutputData.Digits) & ", " & GlobalMod.LanguageObj.GetLangString(LangGroupEnum.langgroupSPECIAL_VALVE_INFO, "Actual pressure loss", "", "", "", "") & " = " & CommonNumbers.FormattedNumber(DP, DP, DP, COMPDATA.OutputData.Digits))
                                    End If
                                Case ValveFailureStateEnum.failurestateReversed
                                    LST.Items.Add("***" & GlobalMod.LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "CRITICAL WARNING", "", "", "", "") & "*** " & GlobalMod.LanguageObj.GetLangString(LangGroupEnum.langgroupSPECIAL_VALVE_INFO, "PRV could not control pressure at Junction xxxx", GlobalMod.JctObj(row).NumberAndName(False, 1, True), "", "", "") & " - " & GlobalMod.LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Reverse flow through valve. See Valve Summary for more information.", "", "", "", ""))
                                Case ValveFailureStateEnum.failurestateReversedAddedPressure
                                    LST.Items.Add("***" & GlobalMod.LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "CRITICAL WARNING", "", "", "", "") & "*** " & GlobalMod.LanguageObj.GetLangString(LangGroupEnum.langgroupSPECIAL_VALVE_INFO, "PRV could not control pressure at Junction xxxx", GlobalMod.JctObj(row).NumberAndName(False, 1, True), "", "", "") & " - " & GlobalMod.LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Reverse flow through valve, pressure was added to achieve control pressure. See Valve Summary for more information.", "", "", "", ""))
                                Case ValveFailureStateEnum.failurestateChoked
                                    LST.Items.Add("***" & GlobalMod.LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "CRITICAL WARNING", "", "", "", "") & "*** " & GlobalMod.LanguageObj.GetLangString(LangGroupEnum.langgroupSPECIAL_VALVE_INFO, "PRV could not control pressure at Junction xxxx", GlobalMod.JctObj(row).NumberAndName(False, 1, True), "", "", "") & " - " & GlobalMod.LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Flow through valve is choked, pressure was added to achieve control pressure. See Valve Summary for more information.", "", "", "", ""))
                            End Select
                        ' The PSV case mirrors the PRV case. It uses the PSV states
                        ' CouldNotKeepPressureBelow, ReversedPSV and ReversedAddedPressurePSV and
                        ' shares Choked; again only the first prints the breakdown.
                        Case ValveTypeEnum.valvetypePSV
                            Select Case GlobalMod.JctObj(row).JControlValve.SolverFailureState
                                Case ValveFailureStateEnum.failurestateCouldNotKeepPressureBelow
                                    LST.Items.Add("***" & GlobalMod.LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "CRITICAL WARNING", "", "", "", "") & "*** " & GlobalMod.LanguageObj.GetLangString(LangGroupEnum.langgroupSPECIAL_VALVE_INFO, "PSV could not control pressure at Junction xxxx", GlobalMod.JctObj(row).NumberAndName(False, 1, True), "", "", "") & " - " & GlobalMod.LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Pressure was added to achieve control pressure. See Valve Summary for more information.", "", "", "", ""))
									If PFullOpen > 0.0#
                                        LST.Items.Add("***" & GlobalMod.LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "CRITICAL WARNING", "", "", "", "") & "*** " & GlobalMod.JctObj(row).NumberAndName(True, 1, False) & " " & GlobalMod.LanguageObj.GetLangString(LangGroupEnum.langgroupSPECIAL_VALVE_INFO, "PSV added pressure", "", "", "", "") & " = " & CommonNumbers.FormattedNumber(DPLoss, DPLoss, DPLoss, COMPDATA.OutputData.Digits) & " " & COMPDATA.ParameterData.PreferredUnits(11) & ", " & GlobalMod.LanguageObj.GetLangString(LangGroupEnum.langgroupSPECIAL_VALVE_INFO, "Pressure loss when valve is fully open", "", "", "", "") & " = " & CommonNumbers.FormattedNumber(PFullOpen, PFullOpen, PFullOpen, COMPDATA.OutputData.Digits) & ", " & GlobalMod.LanguageObj.GetLangString(LangGroupEnum.langgroupSPECIAL_VALVE_INFO, "Actual pressure loss", "", "", "", "") & " = " & CommonNumbers.FormattedNumber(DP, DP, DP, COMPDATA.OutputData.Digits))
                                    End If
                                Case ValveFailureStateEnum.failurestateReversedPSV
                                    LST.Items.Add("***" & GlobalMod.LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "CRITICAL WARNING", "", "", "", "") & "*** " & GlobalMod.LanguageObj.GetLangString(LangGroupEnum.langgroupSPECIAL_VALVE_INFO, "PSV could not control pressure at Junction xxxx", GlobalMod.JctObj(row).NumberAndName(False, 1, True), "", "", "") & " - " & GlobalMod.LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Reverse flow through valve. See Valve Summary for more information.", "", "", "", ""))
                                Case ValveFailureStateEnum.failurestateReversedAddedPressurePSV
                                    LST.Items.Add("***" & GlobalMod.LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "CRITICAL WARNING", "", "", "", "") & "*** " & GlobalMod.LanguageObj.GetLangString(LangGroupEnum.langgroupSPECIAL_VALVE_INFO, "PSV could not control pressure at Junction xxxx", GlobalMod.JctObj(row).NumberAndName(False, 1, True), "", "", "") & " - " & GlobalMod.LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Reverse flow through valve, pressure was added to achieve control pressure. See Valve Summary for more information.", "", "", "", ""))
                                Case ValveFailureStateEnum.failurestateChoked
                                    LST.Items.Add("***" & GlobalMod.LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "CRITICAL WARNING", "", "", "", "") & "*** " & GlobalMod.LanguageObj.GetLangString(LangGroupEnum.langgroupSPECIAL_VALVE_INFO, "PSV could not control pressure at Junction xxxx", GlobalMod.JctObj(row).NumberAndName(False, 1, True), "", "", "") & " - " & GlobalMod.LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Flow through valve is choked, pressure was added to achieve control pressure. See Valve Summary for more information.", "", "", "", ""))
                            End Select
                        ' FCV messages do not depend on SolverFailureState: every FCV reaching
                        ' this branch gets the pressure-added line, plus the breakdown when
                        ' PFullOpen is positive.
                        Case ValveTypeEnum.valvetypeFCV
                            LST.Items.Add("***" & GlobalMod.LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "CRITICAL WARNING", "", "", "", "") & "*** " & GlobalMod.LanguageObj.GetLangString(LangGroupEnum.langgroupSPECIAL_VALVE_INFO, "FCV could not control flow at Junction xxxx", GlobalMod.JctObj(row).NumberAndName(False, 1, True), "", "", "") & " - " & GlobalMod.LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Pressure was added to achieve control flow. See Valve Summary for more information.", "", "", "", ""))
                            If PFullOpen > 0.0#
                                LST.Items.Add("***" & GlobalMod.LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "CRITICAL WARNING", "", "", "", "") & "*** " & GlobalMod.JctObj(row).NumberAndName(True, 1, False) & " " & GlobalMod.LanguageObj.GetLangString(LangGroupEnum.langgroupSPECIAL_VALVE_INFO, "FCV added pressure", "", "", "", "") & " = " & CommonNumbers.FormattedNumber(DPLoss, DPLoss, DPLoss, COMPDATA.OutputData.Digits) & " " & COMPDATA.ParameterData.PreferredUnits(11) & ", " & GlobalMod.LanguageObj.GetLangString(LangGroupEnum.langgroupSPECIAL_VALVE_INFO, "Pressure loss when valve is fully open", "", "", "", "") & " = " & CommonNumbers.FormattedNumber(PFullOpen, PFullOpen, PFullOpen, COMPDATA.OutputData.Digits) & ", " & GlobalMod.LanguageObj.GetLangString(LangGroupEnum.langgroupSPECIAL_VALVE_INFO, "Actual pressure loss", "", "", "", "") & " = " & CommonNumbers.FormattedNumber(DP, DP, DP, COMPDATA.OutputData.Digits))
                            End If
                    End Select
                    ' PFullOpen is 0 in transient runs, so these runs get no breakdown. Instead
                    ' they report the first time pressure was added, snapped to the nearest output
                    ' time step the same way as the control-loss time.
                    If GlobalMod.FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS
                        SK = "***" & GlobalMod.LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "CRITICAL WARNING", "", "", "", "") & "*** "
                        SK = SK & GlobalMod.LanguageObj.GetLangString(LangGroupEnum.langgroupSPECIAL_VALVE_INFO, "First time when pressure was added was xxxx", GlobalMod.FORMOutput.CurrentTimeText(OUTPUT.GetNearestTimeStep(GlobalMod.JctObj(row).JControlValve.ValveFailureTime, True), True), "", "", "")
                        LST.Items.Add(SK)
                    End If
                    ' Level 4 is the highest WarningLevel this routine assigns, and it is set only
                    ' here, for added pressure.
                    GlobalMod.FORMOutput.WarningLevel = 4
                End If
			End If
		Next

	End Sub
#End Region

End Module
