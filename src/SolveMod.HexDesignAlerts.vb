' Checks every hex summary junction's assigned design alerts against solved output, lists each
' limit violation as a warning, and highlights the offending cells in the hex summary grid. The
' walk goes through each junction, then its hex summary alert sets, then each alert parameter and
' each of its time sets. For each one it resolves an output parameter ID and reads the value
' through the hex summary output readers. In transient waterhammer runs without solver errors, the
' transient output file is opened before the walk and closed after it. Warning text is written
' only when SetupOutput is True, while grid coloring follows the value at the current time step.
Option Compare Text

Partial Module SolveMod

#Region "Variables"
#End Region

#Region "DispHexDesignAlerts() - Check and display design alerts for hex summary objects"
	'The SetupOutput flag should only be turned on (True) if the value will be used in a constraint
	Private Sub DispHexDesignAlerts(Optional ByRef SetupOutput As Boolean = True, Optional ByRef TimeStep As Integer = -1)
		Dim AlertIndex As Integer, ColLoop As Integer, OutColNum As Integer
		Dim RowLoop As Integer, NumJcts As Integer, JctIDLoop As Integer
		Dim JctID As Integer, JctIDList(GlobalMod.MaxJctIndex) As Integer
		Dim ObjLoop As Integer, DALoop As Integer
		Dim ParamID As Integer
		Dim OutStr As String, FlagMaxParam As MaxMinEnum
		Dim TmpDbl() As Double, LoValues(1) As Double, CurValue As Double
		Dim MinValue As Double, MaxValue As Double
		Dim MinOutStr As String, MaxOutStr As String
		Dim TimeSteps_PvsT As Integer, TimeSteps_PvsTIdx As Integer
		Dim TimeSetsFirstIndex As Integer, OutputType As Integer
		Dim TimeSets As Integer, FlagDesignAlertFailure As Boolean
		Dim Units As String, HeaderText As String
		Dim BackColor As System.Drawing.Color
		Dim IsBad As Boolean, CheckUpstreamAlert As Boolean
		Dim UseGlobalDAFlag As Boolean, CheckDownstreamAlert As Boolean
		Dim NumOutputValues As Integer
		Dim ColOrderIndex As Integer
		Dim ValueSource As Integer, HLoops As Integer
		Dim HMaxLoops As Integer
		Dim NoUpstreamAlerts As Boolean, NoDownstreamAlerts As Boolean
		Dim DesignAlertMsg As String
		Dim UpstreamMsgText As String
		Dim DownstreamMsgText As String
		Dim DisplayedWarningHeader As Boolean, JctRowInSmySumGrid As Integer
		Const LF As String = Chr(10)

		' Suffixes added to alert messages when a parameter's output type marks it as upstream (1)
		' or downstream (2); the leading space separates each suffix from the message body.
		UpstreamMsgText = " " & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Upstream", "", "", "", "")
		DownstreamMsgText = " " & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Downstream", "", "", "", "")

		OutStr = ""
		' Stays True until the first violation of this call is listed, so the section header and
		' the summary grid flag are written at most once per call.
		DisplayedWarningHeader = True

		'Get a list of the hex summary objects
		FillJctArray(ObjSelectEnum.ObjSelectAll, JctIDList, NumJcts, True, -1, 15)	'Fill the array with the object numbers
		' With no hex summary junctions nothing is checked and the transient file is never opened.
		If (NumJcts = 0) Then Exit Sub					'None found

		' OutColNum stays 0, so the colored column is the parameter's GridColumn from the display
		' order.
		OutColNum = 0

		'Open the transient output file for read
		If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientWH And TransientSolverError = SolverErrorEnum.NO_ERRORS Then
			' Opened only for transient waterhammer runs that solved without errors; the close at
			' the end tests the same condition, so open and close pair up.
			TransOutFile.OpenFile(False, -1, False)
		End If

		For ObjLoop = 1 To NumJcts 'Step thru the hex summaries
			JctID = JctIDList(ObjLoop)	 'Get the array index to the object data

			If (JctObj(JctID).NumDesignAlerts > 0) Then		   'Does this object have design alert parameters?
				' The output reader writes its value into element 1, so sizing the array to JctID
				' keeps that index in range for any positive JctID.
				ReDim TmpDbl(JctID)
			End If
			For DALoop = 1 To JctObj(JctID).NumDesignAlerts		 'Loop thru assigned alerts
				' Alert sets are stored on the junction by set ID; only sets whose object type is
				' hex summary are evaluated, and any other set is skipped.
				AlertIndex = DesignAlertMgr.GetDAIndexFromSetID(JctObj(JctID)(DALoop))
				If (DesignAlertMgr.DesignAlertSet(AlertIndex).DASetObjType = objtypesEnum.objtypeHexSummary) Then
					For ColLoop = 1 To DesignAlertMgr.DesignAlertSet(AlertIndex).NumDesignAlertParams 'Loop through the DA parameters for this object
						ParamID = 0
						ColOrderIndex = 0
						UseGlobalDAFlag = False
						' These resets keep values from the previous parameter from carrying into
						' this one.
						NoDownstreamAlerts = False

						'Get the parameter information
						With DesignAlertMgr.DesignAlertSet(AlertIndex).DesignAlertParam(ColLoop)
							FlagMaxParam = .MinMax	  'Is this entry a MAX alert or a MIN alert?

							NoUpstreamAlerts = False
							IsBad = False

							' Time set 0 asks only for the number of time sets, returned in
							' TimeSetsFirstIndex; each set from 1 up is then resolved separately
							' below, giving ParamID, OutputType and ColOrderIndex.
							DesignAlertMgr.GetCalcOutputParamIDFromAlertParam(objtypesEnum.objtypeHexSummary, .Parameter, 0, FlagMaxParam, TimeSetsFirstIndex, ParamID, OutputType, ColOrderIndex)

							For TimeSets = 1 To TimeSetsFirstIndex
								DesignAlertMgr.GetCalcOutputParamIDFromAlertParam(objtypesEnum.objtypeHexSummary, .Parameter, TimeSets, FlagMaxParam, ValueSource, ParamID, OutputType, ColOrderIndex)

								' Any OutputType other than 1 or 2 appends OutStr, which is empty,
								' so nothing is added to the message.
								Select Case OutputType
									Case 1
										HeaderText = UpstreamMsgText
									Case 2
										HeaderText = DownstreamMsgText
									Case Else
										HeaderText = OutStr
								End Select

								' A ParamID of 0 means no output parameter was resolved for this
								' time set, so the set is skipped; Not applies to the whole
								' comparison.
								If Not ParamID = 0 And Not NoUpstreamAlerts Then
									Units = .Units				   'Save the units for this parameter (they are the same for both the maximum and minimum)

									'Use the Units of the first group. Since the Design Alert constraint page requires all units to be the
									'same for all groups, using subsequent group units would be an identical value.
									Select Case FORMMDI.AnalysisType
										Case analysisTypeEnum.analysisTypeSteady, analysisTypeEnum.analysisTypeTransientWH  'Steady State
											' Steady and waterhammer runs read one value for this
											' junction (array {0, JctID}, count 1), and that value
											' serves as the current, minimum and maximum value.
											If ParamID >= 0 Then Call GetHexSumOutputVars(1, (New Integer() {0, JctID}), TmpDbl, ParamID, Units, 1, True, TimeStep, False)
											CurValue = TmpDbl(1)
											MaxValue = CurValue
											MinValue = CurValue
										Case analysisTypeEnum.analysisTypeTransientXTS

											If (SetupOutput) Then
												' With SetupOutput on, the full time history is
												' loaded into LoValues and scanned for the extreme
												' on the alert's side; MinOutStr or MaxOutStr
												' receives the time text shown later in the message.
												Call GetHexOutputVarsTimeRangeSingleHex(LoValues, TimeSteps_PvsT, ParamID, Units, JctID, True)
												Select Case FlagMaxParam
													Case MaxMinEnum.MinFlag
														CommonNumbers.FindMaxMinLimitInArrayD(LoValues, TimeSteps_PvsT, 0, MaxMinEnum.MinFlag, MinValue, TimeSteps_PvsTIdx, 1, MinOutStr, True, .Value)

													Case MaxMinEnum.MaxFlag
														CommonNumbers.FindMaxMinLimitInArrayD(LoValues, TimeSteps_PvsT, 0, MaxMinEnum.MaxFlag, MaxValue, TimeSteps_PvsTIdx, 1, MaxOutStr, True, .Value)
												End Select
											End If

											' A separate read at the requested TimeStep supplies
											' the current value, which drives grid coloring.
											Call GetHexSumOutputVars(1, (New Integer() {0, JctID}), TmpDbl, ParamID, Units, 1, True, TimeStep, True)
											'Use the current time output for a current problem status
											CurValue = TmpDbl(1)

									End Select

									'Check if the DA is flagged for the TimeStep currently being solved
									CheckUpstreamAlert = False
									' A violation needs the value past the limit and also above
									' the threshold from GetSpecialOutputFlags(0, True). Example:
									' a minimum alert of 10 with a current value of 8 is flagged
									' if the threshold is below 8, while a value of 12 is not
									' flagged.
									Select Case FlagMaxParam
										Case MaxMinEnum.MinFlag
											If CurValue < .Value And CurValue > GetSpecialOutputFlags(0, True) Then
												CheckUpstreamAlert = True
											End If
										Case MaxMinEnum.MaxFlag
											If CurValue > .Value And CurValue > GetSpecialOutputFlags(0, True) Then
												CheckUpstreamAlert = True
											End If
									End Select

									If (SetupOutput) Then
										'Save information to check for DA after all time steps are done
										FlagDesignAlertFailure = False
										' Tests the extreme value rather than the current one: the
										' single solved value for steady or waterhammer runs, or
										' the minimum or maximum over all time steps for XTS.
										Select Case FlagMaxParam
											Case MaxMinEnum.MinFlag
												If MinValue < .Value And MinValue > GetSpecialOutputFlags(0, True) Then		   'Min failure
													If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientWH Then
														If .Parameter >= 0 Then
															' The placeholders xxxx, yyyy and zzzz are filled
															' with the parameter name stripped of its average
															' marker, the limit with units, and the junction
															' label: number and name here, number only in the
															' other branch.
															DesignAlertMsg = LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_CHECKS, "Steady-State xxxx Is below the minimum design alert of yyyy at Junction zzzz", CommonStrings.StripAvg(COMPDATA.HexSumOutputParams(.Parameter).OutputCtrlName), CommonStrings.ToSTR(.Value) & " " & .Units, JctObj(JctID).NumberAndName(False, 1, True), "")
														End If
													Else
														If .Parameter >= 0 Then
															DesignAlertMsg = LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_CHECKS, "xxxx Is below the minimum design alert of yyyy at Junction zzzz", CommonStrings.StripAvg(COMPDATA.HexSumOutputParams(.Parameter).OutputCtrlName), CommonStrings.ToSTR(.Value) & " " & .Units, CommonStrings.ToSTR(JctObj(JctID).Number), "")
														End If
													End If
													' The upstream/downstream suffix is added first,
													' then for XTS the time of the extreme in
													' parentheses.
													DesignAlertMsg = DesignAlertMsg & HeaderText
													If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS Then
														DesignAlertMsg = DesignAlertMsg & " " & CommonStrings.AddParen(MinOutStr & " " & COMPDATA.OutputData.TimeFormat, False)
													End If
													FlagDesignAlertFailure = True
												End If

											Case MaxMinEnum.MaxFlag
												If MaxValue > .Value And MaxValue > GetSpecialOutputFlags(0, True) Then	   'Max failure
													If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientWH Then
														If .Parameter >= 0 Then
															DesignAlertMsg = LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_CHECKS, "Steady-State xxxx is above the maximum design alert of yyyy at Junction zzzz", CommonStrings.StripAvg(COMPDATA.HexSumOutputParams(.Parameter).OutputCtrlName), CommonStrings.ToSTR(.Value) & " " & .Units, JctObj(JctID).NumberAndName(False, 1, True), "")
														End If
													Else
														If .Parameter >= 0 Then
															DesignAlertMsg = LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_CHECKS, "xxxx is above the maximum design alert of yyyy at Junction zzzz", CommonStrings.StripAvg(COMPDATA.HexSumOutputParams(.Parameter).OutputCtrlName), CommonStrings.ToSTR(.Value) & " " & .Units, CommonStrings.ToSTR(JctObj(JctID).Number), "")
														End If
													End If
													DesignAlertMsg = DesignAlertMsg & HeaderText
													If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS Then
														DesignAlertMsg = DesignAlertMsg & " " & CommonStrings.AddParen(MaxOutStr & " " & COMPDATA.OutputData.TimeFormat, False)
													End If
													FlagDesignAlertFailure = True
												End If
										End Select

										If FlagDesignAlertFailure And Not IsBad Then
											With FORMOutput.LST_GeneralWarnings
												If DisplayedWarningHeader Then
													' Sets column 0 of the hex summary grid's ColData
													' and adds the section header before the first
													' message of this call.
													FORMOutput.GRDLST_Summary(OutputForm.summarygridEnum.summarygridHex).ColData(0) = 1
													CommonControls.AddBlankLineIfNeeded(FORMOutput.LST_GeneralWarnings)
													.Items.Add("===== " & LanguageObj.GetLangString(LangGroupEnum.langgroupCONSTRAINTS, "Heat Exchanger Design Alerts", "", "", "", "") & " =====")
													DisplayedWarningHeader = False
												End If
												.Items.Add(DesignAlertMsg)
												' Warning level 3 and DesignAlertsExist tell the
												' output form that design alerts were raised.
												FORMOutput.WarningLevel = 3
												FORMOutput.DesignAlertsExist = True
											End With
										End If
									End If

									' Coloring requires a violation at the current time step, a
									' junction that is shown in output, and a non-negative
									' ParamID.
									If CheckUpstreamAlert And Not NoUpstreamAlerts AndAlso JctObj(JctID).ShowInOutput <> 0 AndAlso ParamID >= 0 Then
										Dim JctRowInSmyGrid As Integer = 0
										' Row 0 is skipped; the junction's row is the one whose
										' RowData holds JctID. If no row matches, JctRowInSmyGrid
										' stays 0 and nothing is colored.
										For JctRowInSmySumGrid = 1 To FORMOutput.GRDLST_Summary(OutputForm.summarygridEnum.summarygridHex).Rows - 1
											If FORMOutput.GRDLST_Summary(OutputForm.summarygridEnum.summarygridHex).RowData(JctRowInSmySumGrid) = JctID Then
												JctRowInSmyGrid = JctRowInSmySumGrid
												Exit For
											End If
										Next

										If JctRowInSmyGrid > 0 Then
											'Find DA in output values and set grid
											For HLoops = 1 To COMPDATA.OutputData.NumHexSumParamsUsed
												' Every displayed column whose parameter ID matches
												' is colored, so a parameter listed more than once
												' gets each of its cells marked.
												If COMPDATA.OutputData.DisplayOrderHexSum(HLoops).ParamID = ParamID Then
													HMaxLoops = COMPDATA.OutputData.DisplayOrderHexSum(HLoops).GridColumn + OutColNum
													' With reverse colors, the design alert back color
													' is set and then inverted; otherwise only the back
													' color is set.
													If COMPDATA.OutputData.DesignAlertReverseColors Then
														Call CommonControls.SetGridCellColor(FORMOutput.GRDLST_Summary(OutputForm.summarygridEnum.summarygridHex), COMPDATA.OutputData.DesignAlertBackColor, JctRowInSmyGrid, HMaxLoops)
														Call CommonControls.SetGridCellColorInvert(FORMOutput.GRDLST_Summary(OutputForm.summarygridEnum.summarygridHex), True, JctRowInSmyGrid, HMaxLoops)
													Else
														Call CommonControls.SetGridCellColor(FORMOutput.GRDLST_Summary(OutputForm.summarygridEnum.summarygridHex), COMPDATA.OutputData.DesignAlertBackColor, JctRowInSmyGrid, HMaxLoops)
													End If
												End If
											Next HLoops
										End If
									End If
								End If
							Next TimeSets
						End With
					Next ColLoop

				End If
			Next DALoop
		Next ObjLoop

		'Close the transient output file for read
		If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientWH And TransientSolverError = SolverErrorEnum.NO_ERRORS Then
			' Closed under the same condition that opened it.
			TransOutFile.CloseFile(False)
		End If
	End Sub
#End Region

End Module
