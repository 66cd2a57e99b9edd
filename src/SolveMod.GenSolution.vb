' Builds the general solution summary shown on the output form and supplies the helpers it needs.
' DispGenSolution appends run details, solver errors, timing, iteration counts, model size, sizing
' level and matrix method to the form's general output list. Solver errors and a user-stopped
' sizing run are also written to the general warnings list, and the form's warning level is
' raised. All of this is read from module-level solver state such as SolverError, Exec_Time, the
' iteration totals, JctObj and PipeObj. GetLMTDHex derives a log mean temperature difference for
' one heat exchanger junction from pipe and secondary-side temperatures, and DispGenMinMaxTemp
' scans every junction end for steady-state temperature extremes.
Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Math
Imports DevExpress.XtraEditors

Partial Module SolveMod

	'CHANGEVB6TOVBNET:Maintain the same name for compatibility with v8 compiled solvers

	'Iteration history

	''Iteration counts

#Region "Solver Display Functions"

	''' <summary>
	''' Appends lines to LST_GeneralOutput in a fixed order, so the list reads top to bottom in the
	''' same order as the code. Any exception is passed to WriteLog and not rethrown, so a failure
	''' partway through leaves the lines already added on the form.
	''' </summary>
	Private Sub DispGenSolution()
		''Moved from Output.frm DisplayGenSolution
		''Displays the general solution information

		Try

			With FORMOutput.LST_GeneralOutput
				' Both strings are assigned only inside the Select below when SolverError is not
				' NO_ERRORS, and they are read only under the same condition.
				Dim Errstr As String
				Dim ErrorString As String

				' Program description
				.Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Title") & ": " & OutputData.Title.Trim)
				.Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Analysis run on") & ": " & StartDateAndTime)
				.Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Application version") & ": " & VersionRunForArchive)

				' File name and date/time information
				.Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Input File") & ": " & ProjectPathName)
				' The scenario path is shown only when the project has more than one scenario; the
				' output file line is always written for the current scenario.
				If ScenarioMgr.NumScenarios > 1 Then
					.Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Scenario") & ": " & ScenarioMgr.Scenario(ScenarioMgr.CurrentNumber).FullPath)
				End If
				.Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Output File") & ": " & ScenarioMgr.Scenario(ScenarioMgr.CurrentNumber).TransientOutputFileNameFullPath) ''2019/05/22 Add to more directly show the filename to avoid confusion

				''2013.09.18 Added to separate the critical messages with CAPS and color
				Select Case SolverError
					' Select Case uses the first matching case, so the two infeasible errors must
					' come before the general "Is <> NO_ERRORS" case, which would also match them.
					Case SolverErrorEnum.CONTINUOUS_INFEASIBLE_ERROR, SolverErrorEnum.DISCRETE_INFEASIBLE_ERROR
						Errstr = "*** " & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "CRITICAL WARNING") & "*** "
						ErrorString = "*** " & LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "These results do not represent a valid automated sizing solution. See Pipe or Junction Design Requirement tables for a list of violated design requirements. Use only for error resolution purposes.")
						FORMOutput.WarningLevel = 4
					Case Is <> SolverErrorEnum.NO_ERRORS
						Errstr = "*** " & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "ERROR") & "*** "
						ErrorString = "***" & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "CRITICAL WARNING") & "*** " & "*** " & LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "These results do not represent a converged solution. Use only for error resolution purposes.")
						FORMOutput.WarningLevel = 4
				End Select

				' This test matches the Select above exactly, which guarantees that Errstr and
				' ErrorString were assigned before they are used here.
				If SolverError <> SolverErrorEnum.NO_ERRORS Then ' Display error encountered, if any, in General Solution Warnings
					With FORMOutput.LST_GeneralWarnings
						' Called on the warnings list before the error block is appended to it.
						AddBlankLineIfNeeded(FORMOutput.LST_GeneralWarnings)
					End With
					' Each error line goes to both lists: the error text, the explanatory warning,
					' then a blank separator.
					Dim theError As String = GetErrorMessage(SolverError)
					.Items.Add(Errstr & theError)
					FORMOutput.LST_GeneralWarnings.Items.Add(Errstr & theError)
					.Items.Add(ErrorString)
					FORMOutput.LST_GeneralWarnings.Items.Add(ErrorString)
					.Items.Add("")
					FORMOutput.LST_GeneralWarnings.Items.Add("") ''2017.09.15 Added per request

				End If

				''11/12/2014 - added for stopping GA optimization feature
				If UserStopGA Then
					' Reuses ErrorString and writes only to the warnings list. Because
					' WarningLevel is set to 3 after the solver-error block, a run with both a
					' solver error and a user stop ends at level 3.
					ErrorString = "***" & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "WARNING") & "*** " & "*** " & LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "User prematurely terminated automated sizing. Results may not represent the best possible sizing solution.")
					FORMOutput.LST_GeneralWarnings.Items.Add(ErrorString)
					FORMOutput.WarningLevel = 3

				End If

				' Only the value 1 produces a line; any other correlation value adds nothing.
				Select Case NusseltCorrelation
					Case 1
						.Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Kays and Crawford Nusselt number correlation was used"))
				End Select

				If UseFilmReynolds Then
					.Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Friction factor calculated using film temperature"))
				End If

				If UseAlternateSmoothFriction Then
					.Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Alternate smooth pipe friction model used"))
				End If
				' A spacer separating the run details from the timing and count section.
				.Items.Add(" ")

			End With
			' Timing information
			With FORMOutput.LST_GeneralOutput
				' Under a minute, the time is shown as seconds with two decimals. At 60 seconds or
				' more, TimeDisplay's text comes first, then the seconds in parentheses, e.g. 75.5
				' gives "... (75.50 seconds)".
				If Exec_Time < 60 Then
					.Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Execution Time") & "= " & Format(Exec_Time, "0.00 ") & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "seconds"))
				Else
					.Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Execution Time") & "= " & TimeDisplay(Exec_Time, , , 2) & " (" & Format(Exec_Time, "0.00 ") & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "seconds") & ")")
				End If
				If SolutionData.KeepHistory = 1 Then
					.Items.Add("".PadLeft(3) & "(" & LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Iteration History was ON") & ")")
				End If

				''Number of iterations
				.Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Total Number Of Pressure Iterations") & "= " & ToSTR(TotalPIterations))
				.Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Total Number Of Flow Iterations") & "= " & ToSTR(TotalFlowIterations))
				.Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Total Number Of Enthalpy Iterations") & "= " & ToSTR(TotalTHIterations))

				''2013.09.18 Added for concentration iteration count
				If SolutionData.ConcentrationBalance Then .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Total Number Of Concentration Iterations") & "= " & ToSTR(TotalCIterations))

				' Both the call-count line and the sizing-level block below depend on this check,
				' so neither appears for models without automated sizing.
				If IsAutomatedSizingUsedAny() Then
					.Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Total Number Of Automated Sizing Calls") & "= " & ToSTR(TotalOptimizationCalls))
				End If

				''Number of pipes and junctions
				.Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Number Of Pipes") & "= " & ToSTR(MaxPipeIndex))
				' MaxPipeIndex and MaxJctIndex are reported directly as the pipe and junction
				' counts.
				.Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Number Of Junctions") & "= " & ToSTR(MaxJctIndex))

				If IsAutomatedSizingUsedAny() Then
					''Optimization Level
					Select Case OptimizationData.OptimizeLevel
						' An OptimizeLevel outside these four values adds no sizing-level line.
						Case OptimizationFlagsEnum.OPTIMIZE_NO_SIZING
							.Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Sizing Level") & "= " & LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "No Sizing"))
						Case OptimizationFlagsEnum.OPTIMIZE_ENUMERATED_COSTS
							.Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Sizing Level") & "= " & LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Calculate Costs Only"))
						Case OptimizationFlagsEnum.OPTIMIZE_CONTINUOUS
							.Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Sizing Level") & "= " & LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Continous Sizing"))
						Case OptimizationFlagsEnum.OPTIMIZE_DISCRETE
							.Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Sizing Level") & "= " & LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Full Discrete Sizing"))
					End Select
				End If

				'' 11/06/2014 - for displaying the appropriate matrix method in Edit and Output screens
				.Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Matrix Method") & "= " & LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, GetMatrixMethodText(SolutionData.MatrixMethod)))
			End With

			' Adds the workspace labels note only when the labels are not at their default
			' location.
			If AllJctTypeObj.WSLabelDefaultLocation = False Then
				FORMOutput.LST_GeneralOutput.Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Workspace labels"))
			End If

		Catch ex As System.Exception

			WriteLog(ex)

		End Try

	End Sub

	''' <summary>
	''' Returns 0 for non-heat-exchanger junctions, for junctions with SpecialCondition 1 or a
	''' non-empty JctClosedBy, and for the input modes listed below. The early Exit Function
	''' statements return 0 because the function result is never assigned before them and a Single
	''' defaults to 0.
	''' </summary>
	Private Function GetLMTDHex(ByRef JctIndex As Integer) As Single
		'' Refactored 03/03/2017

		Dim TcoldOut As Single
		Dim TcoldIn As Single
		Dim ThotIn As Single
		Dim ThotOut As Single
		Dim LMTD As Single
		Dim DeltaT1 As Single
		Dim DeltaT2 As Single

		Dim UpStreamPipeNumber As Integer
		Dim DownStreamPipeNumber As Integer
		Dim UpStramPipeLocation As Integer
		Dim DownStramPipeLocation As Integer
		Dim hexchangertype As Integer
		Dim Qh As Single

		LMTD = 0.0
		If JctObj(JctIndex).JctType <> JunctionFlagsEnum.HEAT_EXCH_BURST Then Exit Function

		If JctObj(JctIndex).SpecialCondition = 1 Then Exit Function 'Skip if junction is in Freeze Spec condition

		If String.IsNullOrEmpty(JctObj(JctIndex).JctClosedBy) = False Then Exit Function 'Skip if junction is in Close/Open Spec condition

		' The start and stop pipes are the primary stream's two sides; FindPipeEndpoint gives
		' which end of each pipe touches this junction, and that end indexes
		' OutputTemperatureStatic.
		UpStreamPipeNumber = JctObj(JctIndex).PipeIndex(JunctionPipeFlagsEnum.PIPE_START)
		DownStreamPipeNumber = JctObj(JctIndex).PipeIndex(JunctionPipeFlagsEnum.PIPE_STOP)
		UpStramPipeLocation = FindPipeEndpoint(UpStreamPipeNumber, JctIndex)
		DownStramPipeLocation = FindPipeEndpoint(DownStreamPipeNumber, JctIndex)

		With JctObj(JctIndex).JHeatExch
			hexchangertype = .HexType
			Select Case hexchangertype
				' These modes never compute an LMTD and return 0.
				Case MSHexinputModeEnum.MSHEX_INLETTEMPSONLY, MSHexinputModeEnum.MSHEX_OUTLETTEMPSONLY, MSHexinputModeEnum.MSHEX_USER_COEFFICIENT_AND_BURST_AREA, MSHexinputModeEnum.MSHEX_USER_COEFFICIENT_AND_AREA, MSHexinputModeEnum.MSHEX_U_OVERALL_AND_AREA, MSHexinputModeEnum.MSHEX_U_OVERALL_AND_BURST_AREA
					LMTD = 0
				Case Else
					' The sign of HeatRateSolver and the primary flow direction together decide
					' which pipe temperature is treated as which end. The secondary outlet is
					' always derived as Qh / HexCSecond + SecondInletTempSolver.
					Qh = .HeatRateSolver
					'' Need to get all four temperatures for LMTD method
					If Qh >= 0 Then
						If PipeObj(UpStreamPipeNumber).OutputFlowPipe >= 0.0 Then
							ThotIn = PipeObj(UpStreamPipeNumber).OutputTemperatureStatic(UpStramPipeLocation)
							TcoldOut = PipeObj(DownStreamPipeNumber).OutputTemperatureStatic(DownStramPipeLocation)
							TcoldIn = .SecondInletTempSolver
							If .HexCSecond > 0.0 Then
								' Example: Qh = 100, HexCSecond = 20 and a secondary inlet of 30
								' give 100 / 20 + 30 = 35. When HexCSecond is not positive, the
								' secondary outlet is set equal to its inlet.
								ThotOut = Qh / .HexCSecond + .SecondInletTempSolver
							Else
								ThotOut = TcoldIn
							End If
						Else
							' With reversed primary flow, the stop pipe feeds the junction, so the
							' roles of the upstream and downstream temperatures swap.
							TcoldIn = PipeObj(UpStreamPipeNumber).OutputTemperatureStatic(UpStramPipeLocation)
							ThotOut = PipeObj(DownStreamPipeNumber).OutputTemperatureStatic(DownStramPipeLocation)
							ThotIn = .SecondInletTempSolver
							If .HexCSecond > 0.0 Then
								TcoldOut = Qh / .HexCSecond + .SecondInletTempSolver
							Else
								TcoldOut = ThotIn
							End If
						End If
					Else
						If PipeObj(UpStreamPipeNumber).OutputFlowPipe >= 0.0 Then
							TcoldOut = PipeObj(UpStreamPipeNumber).OutputTemperatureStatic(UpStramPipeLocation)
							ThotOut = PipeObj(DownStreamPipeNumber).OutputTemperatureStatic(DownStramPipeLocation)
							ThotIn = .SecondInletTempSolver
							If .HexCSecond > 0.0 Then
								TcoldIn = Qh / .HexCSecond + .SecondInletTempSolver
							Else
								TcoldIn = ThotIn
							End If
						Else
							ThotOut = PipeObj(UpStreamPipeNumber).OutputTemperatureStatic(UpStramPipeLocation)
							TcoldOut = PipeObj(DownStreamPipeNumber).OutputTemperatureStatic(DownStramPipeLocation)
							TcoldIn = .SecondInletTempSolver
							If .HexCSecond > 0.0 Then
								ThotIn = Qh / .HexCSecond + .SecondInletTempSolver
							Else
								ThotIn = TcoldIn
							End If
						End If
					End If
					' The countercurrent modes pair each inlet with the opposite stream's outlet.
					' All other modes pair inlet with inlet and outlet with outlet.
					Select Case hexchangertype
						Case MSHexinputModeEnum.MSHEX_USER_COEFFICIENT_AND_BURST_AREA_COUNTERCURRENT, MSHexinputModeEnum.MSHEX_HEAT_RATE_AND_EFFECTIVENESS_COUNTERCURRENT, MSHexinputModeEnum.MSHEX_U_OVERALL_AND_AREA_COUNTERCURRENT
							DeltaT1 = ThotIn - TcoldOut
							DeltaT2 = ThotOut - TcoldIn
						Case Else
							DeltaT1 = ThotIn - TcoldIn
							DeltaT2 = ThotOut - TcoldOut
					End Select

					' A zero difference would make Log(DeltaT2 / DeltaT1) infinite or divide by
					' zero, so 0 is returned instead.
					If (DeltaT1 = 0.0) Or (DeltaT2 = 0.0) Then
						LMTD = 0.0
						Exit Function
					End If
					' Equal differences give 0 / Log(1) = 0/0, so this case also returns 0.
					If DeltaT1 = DeltaT2 Then
						LMTD = 0.0
						Exit Function
					End If

					' Differences of opposite sign would take the log of a negative ratio and
					' produce NaN.
					If Sign(DeltaT1) <> Sign(DeltaT2) Then
						LMTD = 0.0
						Exit Function
					Else
						' Example: DeltaT1 = 20 and DeltaT2 = 10 give (10 - 20) / ln(0.5) = -10 /
						' -0.693 ≈ 14.43. Abs keeps the result positive when both differences are
						' negative, e.g. -20 and -10 also give 14.43.
						LMTD = Abs((DeltaT2 - DeltaT1) / Log(DeltaT2 / DeltaT1))
					End If
			End Select
		End With

		GetLMTDHex = LMTD ''Need to correct this previously assumed Delta T = 1 C

	End Function

	''' <summary>
	''' Runs only for steady-state analysis. It compares the inlet and outlet static temperatures of
	''' every junction, skips values not above GetSpecialOutputFlags(0, True), and writes one
	''' maximum line and one minimum line.
	''' </summary>
	Sub DispGenMinMaxTemp()
		''Purpose: Display general minimum and maximum temperature information
		''  Refactored 08/02/2019
		Dim N, N1 As Integer
		Dim Temp As Single
		Dim JctTemp As Single
		Dim MinTempJ As Integer ''2018.06.07 Previously this was a byref returned from solver
		' Declared with bounds 0 to 2; only entries 1 (inlet) and 2 (outlet) are filled.
		Dim JunctionEnd(2) As String
		Dim index As Integer '1 = Inlet, 2 = Outlet
		Dim minindex As Integer
		Dim maxTemp As Single
		Dim maxindex As Integer

		''Added 2017-04-12
		If FORMMDI.AnalysisType <> analysisTypeEnum.analysisTypeSteady Then Exit Sub

		JunctionEnd(1) = " " & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Inlet", "", "", "", "")
		JunctionEnd(2) = " " & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Outlet", "", "", "", "")

		' The maximum starts at 0 and the minimum at 10^10. If no qualifying temperature passes
		' these bounds, the initial values and indices are what gets reported.
		maxTemp = 0.0
		MinTempJ = 1
		maxindex = 1
		Temp = 10 ^ 10 ''Arbitrary max value

		' maxindex and MinTempJ store JctObj(N1).Number, the junction's display number, not the
		' loop position.
		For N1 = 1 To MaxJctIndex

			'Added the condition: if the temperature does not exist at inlet or outlet do not consider it. 2016.05.17
			JctTemp = InOutJctTemp(N1, "Inlet", True)
			If JctTemp > GetSpecialOutputFlags(0, True) Then
				' The strict comparisons keep the first extreme found on ties, and each inlet is
				' tested before its outlet.
				If JctTemp > maxTemp Then
					maxTemp = JctTemp
					maxindex = JctObj(N1).Number
					index = 1
				End If
				If JctTemp < Temp Then
					Temp = JctTemp
					MinTempJ = JctObj(N1).Number
					minindex = 1
				End If
			End If

			JctTemp = InOutJctTemp(N1, "Outlet", True)
			If JctTemp > GetSpecialOutputFlags(0, True) Then
				If JctTemp > maxTemp Then
					maxTemp = JctTemp
					maxindex = JctObj(N1).Number
					index = 2
				End If
				If JctTemp < Temp Then
					Temp = JctTemp
					MinTempJ = JctObj(N1).Number
					minindex = 2
				End If
			End If

		Next

		' The search compares temperatures in the solver's values; only the two results are
		' converted to preferred unit 7, passing an empty source unit.
		maxTemp = UNITS.ConvertTemperature(maxTemp, "", ParameterData.PreferredUnits(7))
		Temp = UNITS.ConvertTemperature(Temp, "", ParameterData.PreferredUnits(7))

		With FORMOutput.LST_GeneralOutput.Items
			' The formatted value with its unit and the junction number with its end label are
			' passed as the extra arguments alongside the template text containing xxxx and yyyy.
			.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupOVERALL_VALUES, "Maximum Static Temperature is xxxx at Junction yyyy", CommonNumbers.FormattedNumber(maxTemp, Abs(maxTemp), Abs(maxTemp), OutputData.Digits) & " " & ParameterData.PreferredUnits(7), ToSTR(maxindex) & JunctionEnd(index), "", ""))

			.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupOVERALL_VALUES, "Minimum Static Temperature is xxxx at Junction yyyy", CommonNumbers.FormattedNumber(Temp, Abs(Temp), Abs(Temp), OutputData.Digits) & " " & ParameterData.PreferredUnits(7), ToSTR(MinTempJ) & JunctionEnd(minindex), "", ""))
		End With
	End Sub

	''' <summary>
	''' Fills RowIndexArray from position 1 with the ObjIndex entries of the summary output matching
	''' the grid, and sets NumDataObjs to its item count. Steady and transient grids of the same
	''' kind share one source.
	''' </summary>
	Friend Sub GetMSRowIndexForSummary(ByRef LocalSummaryGrid As OutputForm.summarygridEnum, ByRef NumDataObjs As Integer, ByRef RowIndexArray() As Integer)
		Dim Index As Integer

		Select Case LocalSummaryGrid
			Case OutputForm.summarygridEnum.summarygridPump, OutputForm.summarygridEnum.summarygridPumpTrans
				NumDataObjs = MSPumpSumOutput.NumItems
				' ReDim with NumDataObjs gives indices 0 to NumDataObjs, and element 0 is left
				' unused. For example, 3 items give an array of length 4 with positions 1 to 3
				' filled. For grid types not listed here, both ByRef arguments are left as passed
				' in.
				ReDim RowIndexArray(NumDataObjs)
				For Index = 1 To NumDataObjs
					RowIndexArray(Index) = MSPumpSumOutput.ObjIndex(Index)
				Next
			Case OutputForm.summarygridEnum.summarygridValve, OutputForm.summarygridEnum.summarygridValveTrans
				NumDataObjs = MSValveSumOutput.NumItems
				ReDim RowIndexArray(NumDataObjs)
				For Index = 1 To NumDataObjs
					RowIndexArray(Index) = MSValveSumOutput.ObjIndex(Index)
				Next
			Case OutputForm.summarygridEnum.summarygridHex, OutputForm.summarygridEnum.summarygridHexTrans
				NumDataObjs = MSHexSumOutput.NumItems
				ReDim RowIndexArray(NumDataObjs)
				For Index = 1 To NumDataObjs
					RowIndexArray(Index) = MSHexSumOutput.ObjIndex(Index)
				Next
			Case OutputForm.summarygridEnum.summarygridTank, OutputForm.summarygridEnum.summarygridTankTrans
				NumDataObjs = MSTankSumOutput.NumItems
				ReDim RowIndexArray(NumDataObjs)
				For Index = 1 To NumDataObjs
					RowIndexArray(Index) = MSTankSumOutput.ObjIndex(Index)
				Next
		End Select

	End Sub

#End Region

    ' The name of a matrix method of Solution Control (GlobalMod.mtrxEnum).
    Friend Function GetMatrixMethodText(ByVal MatrixMethod As Integer) As String
        ' DispGenSolution passes this text to GetLangString as the string to translate. Any value
        ' other than these three returns an empty string.
        Select Case MatrixMethod
            Case mtrxEnum.mtrxGaussElim : Return "Gaussian Elimination"
            Case mtrxEnum.mtrxGaussElimWithPivoting : Return "Gaussian Elimination with Pivoting"
            Case mtrxEnum.mtrxLUDecomp : Return "LU Decomposition"
        End Select
        Return ""
    End Function

End Module
