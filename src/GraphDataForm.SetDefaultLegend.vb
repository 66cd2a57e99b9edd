' Builds the chart's legend and axis titles from the form's current selections in one Select on
' mFormUsageType. Each branch sizes GRAPHICS.NumSetTitles and writes titles from slot 1 upward, in
' the same order the series were added to FORMGraph.GRA_Data. Several branches also set
' TempGraphTitle, TempBottomTitle, TempLeftTitle and TempRightTitle. Some hide design-alert
' series, using the Boolean array held in a design-alert check box's Tag. A closing loop pairs
' title i with series i - 1, so the count and order of titles must follow the series collection.
' Option Compare Text makes the = string tests case-insensitive, but String.Contains calls stay
' case-sensitive.
Option Compare Text

#Region "Imports"

Imports System.IO
Imports System.Management
Imports C1.Win.C1FlexGrid

Imports ARROWGRAPH
Imports DevExpress.XtraCharts

#End Region

Partial Friend Class GraphDataForm
	Inherits System.Windows.Forms.Form


#Region "Methods"

	''' <summary>
	''' Fills GRAPHICS.NumSetTitles (slot 0 unused) with legend titles for the current graph usage
	''' type and gives each chart series its title. It also sets the graph and axis titles and the
	''' design-alert series visibility where the usage type needs them.
	''' </summary>
	Private Sub SetDefaultLegend(ByRef ErrorFlag As Boolean)

		Dim JunctionCounter As Integer
		Dim j As Integer
		Dim k As Integer
		Dim JctGrTypeString As String
		Dim StringIn As String
		Dim val As Integer
		Dim SwitchIn() As Boolean
		Dim Y1SwitchesIn() As Boolean
		Dim ScenarioIdx As Integer
		Dim PumpNumArray(1) As Integer ' Used to hold index associated with each selected junction
		Dim CheckedPumpNumber As Integer
		Dim PumpCurvesIdentical As Boolean
		Dim NumSeries As Integer
		Dim ScenarioCounter As Integer
		Dim LoopCounter As Integer
		Dim n As Integer
		Dim i As Integer
		Dim NumYParameters As Integer
		Dim ProfileGroupsIndex As Integer
		Dim les As Integer
		Dim Y1AxisTitleBUff As String
		Dim ParameterCombo As AFTComboBox
		Dim FormResultsCounter As Integer
		Dim NumSurges As Integer
		Dim valCounty As Integer
		Dim TransHydTypeCounter As Integer

		' Starting from a one-slot array means a usage type not matched below leaves no titles.
		' The closing loop then runs zero times and no series is retitled.
		ReDim GRAPHICS.NumSetTitles(0)
		Dim PumpString As String = "Pump"
		' When COMMON.GetAppNumber returns 6, pump-related titles read Compressor/Fan in place of
		' Pump. The string is passed into SetPumpTitles and is also used for the slurry pump curve
		' title.
		If COMMON.GetAppNumber("") = 6 Then PumpString = "Compressor/Fan"

		' mFormUsageType picks the branch, and each branch sizes NumSetTitles before writing into
		' it, because the ReDim above left only slot 0.
		Select Case mFormUsageType
			Case formusageEnum.formusagePumpSystemCurve
				' Curve type index 3 has a fixed layout of five titles in slots 1 to 5. Slot 6 is
				' sized but left Nothing.
				If cmb_PvSCurveType.SelectedIndex = 3 Then
					'-----------------------------------------------------------------------------------------------------
					'Set the legend array and count accordingly for the Bleed Head plots
					'-----------------------------------------------------------------------------------------------------
					ReDim GRAPHICS.NumSetTitles(6)
					' Every user-visible string goes through LanguageObj.GetLangString with a
					' language group and an English key, so the legend follows the active
					' language.
					GRAPHICS.NumSetTitles(1) = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "Bleed Head", "", "", "", "")
					GRAPHICS.NumSetTitles(2) = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "Discharge Head [Bleed Closed]", "", "", "", "")
					GRAPHICS.NumSetTitles(3) = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "Discharge Head [Bleed Open]", "", "", "", "")
					GRAPHICS.NumSetTitles(4) = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "Bleed Operation", "", "", "", "")
					GRAPHICS.NumSetTitles(5) = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "Discharge Operation", "", "", "", "")
				Else

					' Has to be done this way, because if one pump is removed, it should not throw off GRAPHICS.NumSetTitles's total number of data series
					If PumpCurveExists() = True Then
						'-----------------------------------------------------------------------------------------------------
						'Set the legend array and count accordingly for the composite and individual pump curves
						'-----------------------------------------------------------------------------------------------------
						'If multiple pumps selected, determine which pump curve combinations exist and make pump titles accordingly
						PumpCurvesIdentical = CheckPumpCurvesIdentical()
						' CheckedPumpNumber stays 1 for curve types other than 1 and 2. The
						' efficiency title below reads that as a single pump.
						CheckedPumpNumber = 1
						If cmb_PvSCurveType.SelectedIndex = 1 Or cmb_PvSCurveType.SelectedIndex = 2 Then
							CheckedPumpNumber = chklst_PvSMultiplePumps.CheckedItems.Count
							If CheckedPumpNumber > 1 Then
								' PumpNumArray is one-based like the titles. With three checked
								' pumps it is sized 0..3 and filled at 1..3 in list order, leaving
								' slot 0 unused.
								ReDim PumpNumArray(CheckedPumpNumber)
								j = 0
								With chklst_PvSMultiplePumps
									For k = 0 To .Items.Count - 1
										If .GetItemChecked(k) = True Then
											j = j + 1
											' Each checked item's Value is cast to Integer and
											' passed through JctIndexFromTag before being stored.
											PumpNumArray(j) = JctIndexFromTag(CType(chklst_PvSMultiplePumps.Items(k).Value, Integer))
										End If
									Next
								End With
							End If
						End If

						' The branches test curve type, the two show check boxes and
						' PumpCurvesIdentical in order, so the first match wins. Only the third
						' branch passes True as the last SetPumpTitles argument, and only the
						' sixth adds slots beyond the series count.
						If cmb_PvSCurveType.SelectedIndex = 1 And chk_PvSShowIndividualPumpCurves.CheckState = System.Windows.Forms.CheckState.Checked And chk_PvSShowCompositePumpCurves.CheckState = System.Windows.Forms.CheckState.Checked And PumpCurvesIdentical = True Then
							' NumSeries is the chart's series count, so slots 1..NumSeries line up
							' with series 0..NumSeries - 1 in the closing loop.
							NumSeries = ((FORMGraph.GRA_Data.Series).Count)
							ReDim GRAPHICS.NumSetTitles(NumSeries)
							Call SetPumpTitles(CheckedPumpNumber, PumpString, False)

						ElseIf cmb_PvSCurveType.SelectedIndex = 1 And chk_PvSShowIndividualPumpCurves.CheckState = System.Windows.Forms.CheckState.Checked And PumpCurvesIdentical = True Then
							NumSeries = ((FORMGraph.GRA_Data.Series).Count)
							ReDim GRAPHICS.NumSetTitles(NumSeries)
							Call SetPumpTitles(CheckedPumpNumber, PumpString, False)

						ElseIf cmb_PvSCurveType.SelectedIndex = 1 And chk_PvSShowIndividualPumpCurves.CheckState = System.Windows.Forms.CheckState.Checked And PumpCurvesIdentical = False Then
							NumSeries = ((FORMGraph.GRA_Data.Series).Count)
							ReDim GRAPHICS.NumSetTitles(NumSeries)
							Call SetPumpTitles(CheckedPumpNumber, PumpString, True)

						ElseIf cmb_PvSCurveType.SelectedIndex = 2 And chk_PvSShowIndividualPumpCurves.CheckState = System.Windows.Forms.CheckState.Checked And chk_PvSShowCompositePumpCurves.CheckState = System.Windows.Forms.CheckState.Checked And PumpCurvesIdentical = True Then
							NumSeries = ((FORMGraph.GRA_Data.Series).Count)
							ReDim GRAPHICS.NumSetTitles(NumSeries)
							Call SetPumpTitles(CheckedPumpNumber, PumpString, False)

						ElseIf cmb_PvSCurveType.SelectedIndex = 2 And chk_PvSShowIndividualPumpCurves.CheckState = System.Windows.Forms.CheckState.Checked And PumpCurvesIdentical = True Then
							NumSeries = ((FORMGraph.GRA_Data.Series).Count)
							ReDim GRAPHICS.NumSetTitles(NumSeries)
							Call SetPumpTitles(CheckedPumpNumber, PumpString, False)

						ElseIf cmb_PvSCurveType.SelectedIndex = 2 And chk_PvSShowIndividualPumpCurves.CheckState = System.Windows.Forms.CheckState.Checked And PumpCurvesIdentical = False Then
							NumSeries = ((FORMGraph.GRA_Data.Series).Count)
							' For curve type 2 with individual curves shown and differing pump
							' curves, the array gets CheckedPumpNumber extra slots. With 4 series
							' and 3 checked pumps it is sized 0..7.
							ReDim GRAPHICS.NumSetTitles(NumSeries + CheckedPumpNumber)
							Call SetPumpTitles(CheckedPumpNumber, PumpString, False)

						Else
							NumSeries = ((FORMGraph.GRA_Data.Series).Count)
							ReDim GRAPHICS.NumSetTitles(NumSeries)
							Call SetPumpTitles(CheckedPumpNumber, PumpString, False)
						End If

						If chk_PvSShowCompositeEfficiencyCurve.CheckState = System.Windows.Forms.CheckState.Checked Then
							' The efficiency title goes into the last slot if SetPumpTitles left
							' it Nothing; otherwise the array grows by one. With slots 0..5 and
							' slot 5 filled, the array becomes 0..6 and the title lands at 6.
							j = GRAPHICS.NumSetTitles.GetUpperBound(0)
							If GRAPHICS.NumSetTitles(j) Is Nothing Then
							Else
								ReDim Preserve GRAPHICS.NumSetTitles(GRAPHICS.NumSetTitles.GetUpperBound(0) + 1)
								j = j + 1
							End If
							' Zero or one checked pump, or a curve type that left
							' CheckedPumpNumber at 1, gets the plain Efficiency title. Two or more
							' checked pumps get Composite Efficiency.
							If CheckedPumpNumber <= 1 Then
								GRAPHICS.NumSetTitles(j) = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "Efficiency", "", "", "", "")
							Else
								GRAPHICS.NumSetTitles(j) = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "Composite Efficiency", "", "", "", "")
							End If
						End If

					Else
						' With no pump curve only a single System Curve title is kept, whatever
						' the series count. The NumSeries read here is replaced by 1 two lines
						' later.
						NumSeries = ((FORMGraph.GRA_Data.Series).Count)
						ReDim GRAPHICS.NumSetTitles(1)

						GRAPHICS.NumSetTitles(1) = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "System Curve", "", "", "", "")
						NumSeries = 1
					End If
				End If


			' Fixed layout: one System Curve title in slot 1, mapped to series 0.
			Case formusageEnum.formusageGraphSystemCurve
				ReDim GRAPHICS.NumSetTitles(1)
				GRAPHICS.NumSetTitles(1) = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "System Curve", "", "", "", "")


				NumSeries = 1

			Case formusageEnum.formusageTransientWHPipeData


				' Titles are written per scenario in this order: one per listed pipe station for
				' Y1, then the Y1 design-alert lines, then, when a Y2 parameter is chosen, the
				' same again for Y2. The next scenario continues from the following slot.
				NumSeries = ((FORMGraph.GRA_Data.Series).Count)
				ReDim GRAPHICS.NumSetTitles(NumSeries)

				'---------------
				'Y1 Axis Params and Legend Titles Setup
				'---------------
				ScenarioCounter = 1
				LoopCounter = 0
				' ScenarioIDXsExisting sets the scenario order of the titles. When it holds more
				' than one scenario, each title gets a scenario-name prefix.
				For Each ScenarioIdx In ScenarioIDXsExisting
					For Each Y1AxisPlotListItemIDX As AFTListItem In lst_TransientPipeSections.Items
						' The pipe number is cut from the list item's Name up to its first tab,
						' after P characters are removed. It is then passed through
						' PipeIndexFromTag to reach the PipeObj entry whose NSections gives the
						' outlet station.
						n = CType(Y1AxisPlotListItemIDX.Name.Replace("P", "").Substring(0, Y1AxisPlotListItemIDX.Name.IndexOf(Convert.ToChar(9))), Integer)
						j = PipeObj(PipeIndexFromTag(n)).NSections
						' Names containing INLET after ToUpperAFT get station 0, and names
						' containing OUTLET get the pipe's NSections; any other name uses the text
						' after the tab. For a pipe with 10 sections the outlet suffix reads ",
						' Sta. 10 (Outlet)".
						If ToUpperAFT(Y1AxisPlotListItemIDX.Name).Contains("INLET") Then
							JctGrTypeString = ", Sta. 0 (Inlet)"
						ElseIf ToUpperAFT(Y1AxisPlotListItemIDX.Name).Contains("OUTLET") Then
							JctGrTypeString = ", Sta. " & j.ToString & " (Outlet)"
						Else
							JctGrTypeString = ", Sta. " & Y1AxisPlotListItemIDX.Name.Substring(Y1AxisPlotListItemIDX.Name.IndexOf(Convert.ToChar(9)) + 1)
						End If
						GRAPHICS.NumSetTitles(ScenarioCounter) = PipeTransOutputParams(cmb_TransientPipeParameters.AFTListSelectedValue).HeaderNoUnits & " - P" & n & " " & JctGrTypeString
						' The scenario prefix lets the same station plotted for two scenarios be
						' told apart in the legend.
						If ScenarioIDXsExisting.Count > 1 Then GRAPHICS.NumSetTitles(ScenarioCounter) = COMPDATA.ScenarioMgr.Scenario(ScenarioIdx).Name & " - " & GRAPHICS.NumSetTitles(ScenarioCounter)
						ScenarioCounter += 1
					Next
					' The design-alert check box keeps a Boolean array in its Tag. Element 0
					' drives the Y1 alert series and element 1 drives the Y2 alert series.
					SwitchIn = CType(CHK_TransientPipeDesignAlerts.Tag, Boolean())
					If MaxDesignAlertExistsY1 And MinDesignAlertExistsY1 Then
						GRAPHICS.NumSetTitles(ScenarioCounter) = MaxDesignAlertDescriptionY1
						GRAPHICS.NumSetTitles(ScenarioCounter + 1) = MinDesignAlertDescriptionY1
						' Titles are one-based while series are zero-based, so the title at
						' ScenarioCounter belongs to series ScenarioCounter - 1. With both alerts
						' present and the counter at 5, titles 5 and 6 map to series 4 and 5.
						FORMGraph.GRA_Data.Series(ScenarioCounter - 1).Visible = SwitchIn(0)
						FORMGraph.GRA_Data.Series(ScenarioCounter).Visible = SwitchIn(0)
						ScenarioCounter = ScenarioCounter + 2
					Else
						' With only one alert present, just that alert takes a slot and the
						' counter moves by one, so no empty slot is left between scenarios.
						If MaxDesignAlertExistsY1 Then
							GRAPHICS.NumSetTitles(ScenarioCounter) = MaxDesignAlertDescriptionY1
							FORMGraph.GRA_Data.Series(ScenarioCounter - 1).Visible = SwitchIn(0)
							ScenarioCounter += 1
						End If
						If MinDesignAlertExistsY1 Then
							GRAPHICS.NumSetTitles(ScenarioCounter) = MinDesignAlertDescriptionY1
							FORMGraph.GRA_Data.Series(ScenarioCounter - 1).Visible = SwitchIn(0)
							ScenarioCounter += 1
						End If
					End If

					'---------------
					'Y2 Axis Params and Legend Titles
					'---------------
					If cmb_TransientPipeParametersY2.AFTListSelectedValue > -1 Then
						' The Y2 loop repeats the Y1 station formatting, using the Y2 parameter's
						' header. It runs only when the Y2 combo's AFTListSelectedValue is above
						' -1.
						For Each Y2AxisPlotListItemIDX As AFTListItem In lst_TransientPipeSections.Items
							n = CType(Y2AxisPlotListItemIDX.Name.Replace("P", "").Substring(0, Y2AxisPlotListItemIDX.Name.IndexOf(Convert.ToChar(9))), Integer)
							j = PipeObj(PipeIndexFromTag(n)).NSections
							If ToUpperAFT(Y2AxisPlotListItemIDX.Name).Contains("INLET") Then
								JctGrTypeString = ", Sta. 0 (Inlet)"
							ElseIf ToUpperAFT(Y2AxisPlotListItemIDX.Name).Contains("OUTLET") Then
								JctGrTypeString = ", Sta. " & j.ToString & " (Outlet)"
							Else
								JctGrTypeString = ", Sta. " & Y2AxisPlotListItemIDX.Name.Substring(Y2AxisPlotListItemIDX.Name.IndexOf(Convert.ToChar(9)) + 1)
							End If
							GRAPHICS.NumSetTitles(ScenarioCounter) = PipeTransOutputParams(cmb_TransientPipeParametersY2.AFTListSelectedValue).HeaderNoUnits & " - P" & n & " " & JctGrTypeString
							If ScenarioIDXsExisting.Count > 1 Then GRAPHICS.NumSetTitles(ScenarioCounter) = COMPDATA.ScenarioMgr.Scenario(ScenarioIdx).Name & " - " & GRAPHICS.NumSetTitles(ScenarioCounter)
							ScenarioCounter += 1
						Next
						' Y2 alert series follow the same one-based to zero-based mapping as Y1,
						' but their visibility is taken from SwitchIn(1).
						If MaxDesignAlertExistsY2 And MinDesignAlertExistsY2 Then
							GRAPHICS.NumSetTitles(ScenarioCounter) = MaxDesignAlertDescriptionY2
							GRAPHICS.NumSetTitles(ScenarioCounter + 1) = MinDesignAlertDescriptionY2
							FORMGraph.GRA_Data.Series(ScenarioCounter - 1).Visible = SwitchIn(1)
							FORMGraph.GRA_Data.Series(ScenarioCounter).Visible = SwitchIn(1)
							ScenarioCounter = ScenarioCounter + 2
						Else
							If MaxDesignAlertExistsY2 Then
								GRAPHICS.NumSetTitles(ScenarioCounter) = MaxDesignAlertDescriptionY2
								FORMGraph.GRA_Data.Series(ScenarioCounter - 1).Visible = SwitchIn(1)
								ScenarioCounter += 1
							End If
							If MinDesignAlertExistsY2 Then
								GRAPHICS.NumSetTitles(ScenarioCounter) = MinDesignAlertDescriptionY2
								FORMGraph.GRA_Data.Series(ScenarioCounter - 1).Visible = SwitchIn(1)
								ScenarioCounter += 1
							End If
						End If
					End If


					LoopCounter += 1
				Next

				' StringIn holds the Y1 parameter's OutputCtrlName. It becomes the first part of
				' the graph title and the left axis title.
				If cmb_TransientPipeParameters.SelectedIndex > -1 Then
					StringIn = PipeTransOutputParams(cmb_TransientPipeParameters.AFTListSelectedValue).OutputCtrlName
				End If

				TempGraphTitle = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, StringIn, "", "", "", "")
				' The Y2 name is added to the graph title only when it differs from Y1, so
				' choosing the same parameter on both axes does not repeat it.
				If cmb_TransientPipeParametersY2.AFTListSelectedValue > -1 And Not cmb_TransientPipeParametersY2.AFTListSelectedValue = cmb_TransientPipeParameters.AFTListSelectedValue Then
					TempGraphTitle &= ", " & LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, PipeTransOutputParams(cmb_TransientPipeParametersY2.AFTListSelectedValue).OutputCtrlName, "", "", "", "")
				End If

				TempGraphTitle = TempGraphTitle & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "vs.", "", "", "", "") & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Time", "", "", "", "")
				'BUG 6871 - allow for no units being displayed if they are missing in the template file
				TempBottomTitle = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Time", "", "", "", "")
				' Units are added in parentheses only when UnitsExist accepts the combo text. A
				' template without units therefore gives a bare Time title, and the same test
				' guards the axis titles below.
				If UnitsExist(cmb_TransientPipeXUnits.Text) Then
					TempBottomTitle = TempBottomTitle & " " & AddParen(cmb_TransientPipeXUnits.Text, False)
				End If

				TempLeftTitle = StringIn
				If UnitsExist(cmb_TransientPipeYUnits.Text) Then
					TempLeftTitle = TempLeftTitle & " " & AddParen(cmb_TransientPipeYUnits.Text, False)
				End If

				' StringIn is reused for the right axis. With a Y2 parameter it becomes that
				' parameter's name; without one the right title repeats the Y1 name.
				If cmb_TransientPipeParametersY2.AFTListSelectedValue > -1 Then
					StringIn = PipeTransOutputParams(cmb_TransientPipeParametersY2.AFTListSelectedValue).OutputCtrlName
				End If
				TempRightTitle = StringIn

				If UnitsExist(cmb_TransientPipeYUnitsY2.Text) Then
					TempRightTitle = TempRightTitle & " " & AddParen(cmb_TransientPipeYUnitsY2.Text, False)
				End If

				' When both axes show EGL, HGL or Elevation, the left title becomes a combined
				' label such as EGL/HGL followed by the Y1 units in parentheses. The first
				' matching pair wins, and the units are added here without the UnitsExist test.
				If TempLeftTitle.Contains("EGL") And TempRightTitle.Contains("HGL") Then
					TempLeftTitle = "EGL/HGL " & AddParen(cmb_TransientPipeYUnits.Text, False)
				ElseIf TempLeftTitle.Contains("EGL") And TempRightTitle.Contains("Elevation") Then
					TempLeftTitle = "EGL/Elevation " & AddParen(cmb_TransientPipeYUnits.Text, False)
				ElseIf TempLeftTitle.Contains("HGL") And TempRightTitle.Contains("EGL") Then
					TempLeftTitle = "HGL/EGL " & AddParen(cmb_TransientPipeYUnits.Text, False)
				ElseIf TempLeftTitle.Contains("HGL") And TempRightTitle.Contains("Elevation") Then
					TempLeftTitle = "HGL/Elevation " & AddParen(cmb_TransientPipeYUnits.Text, False)
				ElseIf TempLeftTitle.Contains("Elevation") And TempRightTitle.Contains("EGL") Then
					TempLeftTitle = "Elevation/EGL " & AddParen(cmb_TransientPipeYUnits.Text, False)
				ElseIf TempLeftTitle.Contains("Elevation") And TempRightTitle.Contains("HGL") Then
					TempLeftTitle = "Elevation/HGL " & AddParen(cmb_TransientPipeYUnits.Text, False)
				End If

			Case formusageEnum.formusageTransientWHJctData
				' Same per-scenario order as the pipe branch: one Y1 title per listed junction,
				' then the Y1 alert titles, then the Y2 titles and Y2 alerts.
				NumSeries = ((FORMGraph.GRA_Data.Series).Count)
				ReDim GRAPHICS.NumSetTitles(NumSeries)

				ScenarioCounter = 1
				For Each ScenarioIdx In ScenarioIDXsExisting
					For Each Y1AxisPlotListItemIDX As AFTListItem In lst_TransientJunctions.Items
						' The list item's Value is passed through JctIndexFromTag to find the
						' JctObj entry that supplies the number-and-name text.
						val = Y1AxisPlotListItemIDX.Value
						JunctionCounter = JctIndexFromTag(val)
						'---------------
						'Y1 Axis Params and Legend Titles Setup
						'---------------
						GRAPHICS.NumSetTitles(ScenarioCounter) = cmb_TransientJunctionsParameter.SelectedItem.name & " - " & JctObj(JunctionCounter).NumberAndName(True, 1, True)
						If ScenarioIDXsExisting.Count > 1 Then GRAPHICS.NumSetTitles(ScenarioCounter) = COMPDATA.ScenarioMgr.Scenario(ScenarioIdx).Name & " - " & GRAPHICS.NumSetTitles(ScenarioCounter)
						ScenarioCounter += 1
					Next
					' SwitchIn is read from the junction design-alert check box. Element 0 governs
					' the Y1 alert series and element 1 the Y2 alert series.
					SwitchIn = CType(chk_TransientJunctionsDesignAlerts.Tag, Boolean())
					If MaxDesignAlertExistsY1 And MinDesignAlertExistsY1 Then
						GRAPHICS.NumSetTitles(ScenarioCounter) = MaxDesignAlertDescriptionY1
						GRAPHICS.NumSetTitles(ScenarioCounter + 1) = MinDesignAlertDescriptionY1
						FORMGraph.GRA_Data.Series(ScenarioCounter - 1).Visible = SwitchIn(0)
						FORMGraph.GRA_Data.Series(ScenarioCounter).Visible = SwitchIn(0)
						ScenarioCounter = ScenarioCounter + 2
					Else
						If MaxDesignAlertExistsY1 Then
							GRAPHICS.NumSetTitles(ScenarioCounter) = MaxDesignAlertDescriptionY1
							FORMGraph.GRA_Data.Series(ScenarioCounter - 1).Visible = SwitchIn(0)
							ScenarioCounter += 1
						End If
						If MinDesignAlertExistsY1 Then
							GRAPHICS.NumSetTitles(ScenarioCounter) = MinDesignAlertDescriptionY1
							FORMGraph.GRA_Data.Series(ScenarioCounter - 1).Visible = SwitchIn(0)
							ScenarioCounter += 1
						End If
					End If
					'---------------
					'Y2 Axis Params and Legend Titles
					'---------------
					If cmb_TransientJunctionsParameterY2.SelectedIndex > 0 Then
						' Here Y2 counts as chosen when the Y2 combo's SelectedIndex is above 0,
						' so index 0 adds no Y2 titles. The pipe branch tests AFTListSelectedValue
						' against -1 instead.
						For Each Y2AxisPlotListItemIDX As AFTListItem In lst_TransientJunctions.Items
							val = Y2AxisPlotListItemIDX.Value
							JunctionCounter = JctIndexFromTag(val)
							GRAPHICS.NumSetTitles(ScenarioCounter) = cmb_TransientJunctionsParameterY2.SelectedItem.name & " - " & JctObj(JunctionCounter).NumberAndName(True, 1, True)
							If ScenarioIDXsExisting.Count > 1 Then GRAPHICS.NumSetTitles(ScenarioCounter) = COMPDATA.ScenarioMgr.Scenario(ScenarioIdx).Name & " - " & GRAPHICS.NumSetTitles(ScenarioCounter)
							ScenarioCounter += 1
						Next
						' The right axis title is set inside the scenario loop, so it is written
						' again with the same value for each scenario.
						StringIn = COMPDATA.JctTransGraphOutputParams(cmb_TransientJunctionsParameterY2.AFTListSelectedValue).OutputCtrlName
						If UnitsExist(cmb_TransientJunctionsY2Units.Text) Then
							TempRightTitle = StringIn & " " & AddParen(cmb_TransientJunctionsY2Units.Text, False)
						Else
							TempRightTitle = StringIn
						End If

						If MaxDesignAlertExistsY2 And MinDesignAlertExistsY2 Then
							GRAPHICS.NumSetTitles(ScenarioCounter) = MaxDesignAlertDescriptionY2
							GRAPHICS.NumSetTitles(ScenarioCounter + 1) = MinDesignAlertDescriptionY2
							FORMGraph.GRA_Data.Series(ScenarioCounter - 1).Visible = SwitchIn(1)
							FORMGraph.GRA_Data.Series(ScenarioCounter).Visible = SwitchIn(1)
							ScenarioCounter = ScenarioCounter + 2
						Else
							If MaxDesignAlertExistsY2 Then
								GRAPHICS.NumSetTitles(ScenarioCounter) = MaxDesignAlertDescriptionY2
								FORMGraph.GRA_Data.Series(ScenarioCounter - 1).Visible = SwitchIn(1)
								ScenarioCounter += 1
							End If
							If MinDesignAlertExistsY2 Then
								GRAPHICS.NumSetTitles(ScenarioCounter) = MinDesignAlertDescriptionY2
								FORMGraph.GRA_Data.Series(ScenarioCounter - 1).Visible = SwitchIn(1)
								ScenarioCounter += 1
							End If
						End If
					End If
				Next

				' The graph title joins the Y1 OutputCtrlName with the translated vs. and Time.
				' This branch builds no combined EGL/HGL axis label.
				StringIn = COMPDATA.JctTransGraphOutputParams(cmb_TransientJunctionsParameter.AFTListSelectedValue).OutputCtrlName

				TempGraphTitle = StringIn & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "vs.", "", "", "", "") & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Time", "", "", "", "")
				TempBottomTitle = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Time", "", "", "", "")
				If UnitsExist(cmb_TransientJunctionsXUnits.Text) Then
					TempBottomTitle = TempBottomTitle & " " & AddParen(cmb_TransientJunctionsXUnits.Text, False)
				End If

				TempLeftTitle = StringIn
				If UnitsExist(cmb_TransientJunctionsYUnits.Text) Then
					TempLeftTitle = TempLeftTitle & " " & AddParen(cmb_TransientJunctionsYUnits.Text, False)
				End If

			Case formusageEnum.formusageGraphProfile
				'Graph type is profile we are graphing:
				'Per Scenario 1 plot per ParamValEnum (Max, Min, SS, DAMAX, DAMIN )
				'Each element of ProfilePlots collection is an enumeration used as an index.
				NumSeries = FORMGraph.GraphGrTransObj.ProfilePlots.Count - 1



				If NumSeries <> 0 Then

					NumYParameters = 1
					If cmb_ProfileParametersY2.AFTListSelectedValue > -1 Then NumYParameters = 2

					' Both arrays get one slot per plot kind, profile group, Y parameter and
					' scenario, plus one. With NumProfilePlots 3, 2 groups, 2 Y parameters and 1
					' scenario, they are sized 0..13. NumSetTitlesVisible runs parallel to the
					' titles, holding a shown flag per slot.
					ReDim GRAPHICS.NumSetTitles(FORMGraph.GraphGrTransObj.NumProfilePlots * FORMGraph.GraphGrTransObj.ProfileGroups.Count * NumYParameters * ScenarioIDXsExisting.Count + 1)
					ReDim GRAPHICS.NumSetTitlesVisible(FORMGraph.GraphGrTransObj.NumProfilePlots * FORMGraph.GraphGrTransObj.ProfileGroups.Count * NumYParameters * ScenarioIDXsExisting.Count + 1)

					' Y1Y2Val is set again at the top of each Y pass from the Y1 or Y2 combo. It
					' chooses the header and the Elevation case below.
					Dim Y1Y2Val As transFilePipeEnum = CType(cmb_ProfileParameters.SelectedItem.value, transFilePipeEnum)

					i = 1
					' j carries on across scenarios, Y parameters, groups and plot kinds. Titles
					' are therefore laid out by scenario, then Y1 before Y2, then group, then plot
					' kind.
					j = 1
					For Each ScenarioIdx In ScenarioIDXsExisting
						For k = 1 To NumYParameters
							If k = 1 Then
								Y1Y2Val = CType(cmb_ProfileParameters.SelectedItem.value, transFilePipeEnum)
							Else
								Y1Y2Val = CType(cmb_ProfileParametersY2.SelectedItem.value, transFilePipeEnum)
							End If

							StringIn = ""
							' And binds tighter than Or, so the prefix is set for TransientWH runs
							' with TransientDataExists, or for TransientXTS runs. The prefix is
							' used only on steady-state plot titles.
							If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientWH And TransientDataExists Or FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS Then StringIn = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "Steady-State", "", "", "", "") & " "

							' With TransientWH data the header comes from PipeTransOutputParams
							' for the chosen enum value. Otherwise the combo item's own name is
							' translated.
							If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientWH And TransientDataExists Then
								Y1AxisTitleBUff = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, COMPDATA.PipeTransOutputParams(Y1Y2Val).HeaderNoUnits, "", "", "", "")
							Else
								If k = 1 Then
									Y1AxisTitleBUff = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, cmb_ProfileParameters.SelectedItem.name, "", "", "", "")
								Else
									Y1AxisTitleBUff = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, cmb_ProfileParametersY2.SelectedItem.name, "", "", "", "")
								End If
							End If

							For ProfileGroupsIndex = 0 To FORMGraph.GraphGrTransObj.ProfileGroups.Count - 1
								For les = 1 To FORMGraph.GraphGrTransObj.ProfilePlots.Count - 1
									' The enum's ToString is written first. Each plot kind handled
									' in the Select below overwrites it, and any other kind keeps
									' the enum name as its title.
									GRAPHICS.NumSetTitles(j) = FORMGraph.GraphGrTransObj.ProfilePlots(les).ToString
									' Each slot starts visible and is switched off when the
									' matching ParameterCurrent flag for its axis is off.
									' Steady-state slots are forced back on for steady analyses.
									GRAPHICS.NumSetTitlesVisible(j) = True
									Select Case k
										Case 1
											Select Case FORMGraph.GraphGrTransObj.ProfilePlots(les)
												Case paramValEnum.paramValMax
													If Not ParameterCurrent.Y1Maximum Then GRAPHICS.NumSetTitlesVisible(j) = False
												Case paramValEnum.paramValMin
													If Not ParameterCurrent.Y1Minimum Then GRAPHICS.NumSetTitlesVisible(j) = False
												Case paramValEnum.paramValDesignAlertMax
													If Not ParameterCurrent.Y1DesignAlerts Then GRAPHICS.NumSetTitlesVisible(j) = False
												Case paramValEnum.paramValDesignAlertMin
													If Not ParameterCurrent.Y1DesignAlerts Then GRAPHICS.NumSetTitlesVisible(j) = False
												Case paramValEnum.paramValSteadyState
													If Not ParameterCurrent.Y1SteadyState Then GRAPHICS.NumSetTitlesVisible(j) = False
													If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeSteady Then GRAPHICS.NumSetTitlesVisible(j) = True
											End Select
										Case 2
											Select Case FORMGraph.GraphGrTransObj.ProfilePlots(les)
												Case paramValEnum.paramValMax
													If Not ParameterCurrent.Y2Maximum Then GRAPHICS.NumSetTitlesVisible(j) = False
												Case paramValEnum.paramValMin
													If Not ParameterCurrent.Y2Minimum Then GRAPHICS.NumSetTitlesVisible(j) = False
												Case paramValEnum.paramValDesignAlertMax
													If Not ParameterCurrent.Y2DesignAlerts Then GRAPHICS.NumSetTitlesVisible(j) = False
												Case paramValEnum.paramValDesignAlertMin
													If Not ParameterCurrent.Y2DesignAlerts Then GRAPHICS.NumSetTitlesVisible(j) = False
												Case paramValEnum.paramValSteadyState
													If Not ParameterCurrent.Y2SteadyState Then GRAPHICS.NumSetTitlesVisible(j) = False
													If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeSteady Then GRAPHICS.NumSetTitlesVisible(j) = True

											End Select
									End Select

									Select Case FORMGraph.GraphGrTransObj.ProfilePlots(les)
										Case paramValEnum.paramValAnimateOutfile, paramValEnum.paramValAnimateSolver
											' Animation titles end with a tab so the group name
											' below can be inserted before it, keeping the tab as
											' the last character.
											GRAPHICS.NumSetTitles(j) = Y1AxisTitleBUff & Convert.ToChar(9)
										Case paramValEnum.paramValMax
											GRAPHICS.NumSetTitles(j) = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "Max", "", "", "", "") & " " & Y1AxisTitleBUff
										Case paramValEnum.paramValMin
											GRAPHICS.NumSetTitles(j) = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "Min", "", "", "", "") & " " & Y1AxisTitleBUff
										Case paramValEnum.paramValSteadyState
											' Elevation titles drop the Steady-State prefix; other
											' steady-state titles keep it.
											If Y1Y2Val = transFilePipeEnum.transFilePipeElevation Then
												GRAPHICS.NumSetTitles(j) = Y1AxisTitleBUff
											Else
												GRAPHICS.NumSetTitles(j) = StringIn & Y1AxisTitleBUff
											End If
										Case paramValEnum.paramValDesignAlertMax
											Select Case k
												Case 1
													GRAPHICS.NumSetTitles(j) = MaxDesignAlertDescriptionY1
												Case 2
													GRAPHICS.NumSetTitles(j) = MaxDesignAlertDescriptionY2
											End Select
										Case paramValEnum.paramValDesignAlertMin
											Select Case k
												Case 1
													GRAPHICS.NumSetTitles(j) = MinDesignAlertDescriptionY1
												Case 2
													GRAPHICS.NumSetTitles(j) = MinDesignAlertDescriptionY2
											End Select
									End Select
									' Only groups with a positive ProfileGroups entry add their
									' name, and that entry is the key used to fetch GroupName from
									' GraphGrTransObj. A Max title then reads "Max <header> -
									' <group name>".
									If FORMGraph.GraphGrTransObj.ProfileGroups.Item(ProfileGroupsIndex) > 0 Then
										If GRAPHICS.NumSetTitles(j).Contains(Convert.ToChar(9)) Then
											GRAPHICS.NumSetTitles(j) = GRAPHICS.NumSetTitles(j).Replace(Convert.ToChar(9), " - " & FORMGraph.GraphGrTransObj(FORMGraph.GraphGrTransObj.ProfileGroups(ProfileGroupsIndex)).GroupName & Convert.ToChar(9))
										Else
											GRAPHICS.NumSetTitles(j) = GRAPHICS.NumSetTitles(j) & " - " & FORMGraph.GraphGrTransObj(FORMGraph.GraphGrTransObj.ProfileGroups(ProfileGroupsIndex)).GroupName
										End If
									End If

									' The scenario prefix is applied last, giving "<scenario> -
									' <title> - <group name>" when several scenarios are plotted.
									If ScenarioIDXsExisting.Count > 1 Then GRAPHICS.NumSetTitles(j) = COMPDATA.ScenarioMgr.Scenario(ScenarioIdx).Name & " - " & GRAPHICS.NumSetTitles(j)
									j += 1
								Next
							Next
						Next
					Next
				End If
			Case formusageEnum.formusageGraphSolutions
				'Graph type is solutions
				NumSeries = chklst_SolutionsParameters.CheckedItems.Count
				ReDim GRAPHICS.NumSetTitles(NumSeries)


				With chklst_SolutionsParameters
					LoopCounter = 0
					For JunctionCounter = 0 To .CheckedItems.Count - 1
						LoopCounter = LoopCounter + 1
						GRAPHICS.NumSetTitles(LoopCounter) = chklst_SolutionsParameters.CheckedItems(JunctionCounter).Name
					Next
				End With

			Case formusageEnum.formusageTransientXTSData
				' Layout: one title per checked object for Y1, then the Y1 Max and Min alert
				' slots, then, with a Y2 parameter, the same again for Y2. The alert slots are
				' reserved even when no alert exists; an empty description or an off switch hides
				' the series instead.
				NumSeries = FORMGraph.GRA_Data.Series.Count
				ReDim GRAPHICS.NumSetTitles(NumSeries)

				LoopCounter = 0
				Y1SwitchesIn = CType(chk_XTSDesignAlerts.Tag, Boolean())
				ParameterCombo = cmb_XTSParameterY
				With chklst_XTSObjects

					For FormResultsCounter = 0 To .CheckedItems.Count - 1
						LoopCounter = LoopCounter + 1
						' The checked item's Value goes through CommonStrings.ToSTR into the
						' Integer JunctionCounter. It is then mapped by PipeIndexFromTag or
						' JctIndexFromTag, depending on the selected object type.
						JunctionCounter = CommonStrings.ToSTR(.CheckedItems(FormResultsCounter).Value)
						' With no object type selected the method returns at once, before the
						' closing loop, so no series gets new legend text.
						If cmb_XTSTypes.SelectedIndex < 0 Then Exit Sub
						' Pipe and non-pipe titles differ only in the Pipe or Junction word and in
						' which object array supplies NumberAndName.
						If cmb_XTSTypes.Items(cmb_XTSTypes.SelectedIndex).Value = COMPDATA.objtypesEnum.objtypePipeTransient Then
							JunctionCounter = PipeIndexFromTag(JunctionCounter)
							StringIn = PipeObj(JunctionCounter).NumberAndName(False, 1, True)
							GRAPHICS.NumSetTitles(LoopCounter) = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, ParameterCombo.AFTListSelectedNameText, "", "", "", "") & " - " & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Pipe", "", "", "", "") & " " & StringIn

						Else
							JunctionCounter = JctIndexFromTag(JunctionCounter)
							StringIn = JctObj(JunctionCounter).NumberAndName(False, 1, True)
							GRAPHICS.NumSetTitles(LoopCounter) = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, ParameterCombo.AFTListSelectedNameText, "", "", "", "") & " - " & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Junction", "", "", "", "") & " " & StringIn
						End If

					Next
				End With
				LoopCounter = LoopCounter + 1

				GRAPHICS.NumSetTitles(LoopCounter) = MaxDesignAlertDescriptionY1
				' Y1SwitchesIn(0) is the Y1 alert switch. With 3 checked objects the Max and Min
				' alert titles land at slots 4 and 5 and control series 3 and 4.
				If MaxDesignAlertDescriptionY1 = "" Or Not Y1SwitchesIn(0) Then FORMGraph.GRA_Data.Series(LoopCounter - 1).Visible = False

				LoopCounter = LoopCounter + 1
				GRAPHICS.NumSetTitles(LoopCounter) = MinDesignAlertDescriptionY1
				If MinDesignAlertDescriptionY1 = "" Or Not Y1SwitchesIn(0) Then FORMGraph.GRA_Data.Series(LoopCounter - 1).Visible = False


				' Y2 is present when the Y2 combo's SelectedIndex is above 0. The Y2 alert series
				' use Y1SwitchesIn(1).
				If cmb_XTSParameterY2.SelectedIndex > 0 Then
					'y 2 axis
					ParameterCombo = cmb_XTSParameterY2
					With chklst_XTSObjects

						For FormResultsCounter = 0 To .CheckedItems.Count - 1

							LoopCounter = LoopCounter + 1
							JunctionCounter = CommonStrings.ToSTR(.CheckedItems(FormResultsCounter).Value)
							If cmb_XTSTypes.SelectedIndex < 0 Then Exit Sub
							If cmb_XTSTypes.Items(cmb_XTSTypes.SelectedIndex).Value = COMPDATA.objtypesEnum.objtypePipeTransient Then
								JunctionCounter = PipeIndexFromTag(JunctionCounter)
								StringIn = PipeObj(JunctionCounter).NumberAndName(False, 1, True)
								GRAPHICS.NumSetTitles(LoopCounter) = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, ParameterCombo.AFTListSelectedNameText, "", "", "", "") & " - " & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Pipe", "", "", "", "") & " " & StringIn
							Else
								JunctionCounter = JctIndexFromTag(JunctionCounter)
								StringIn = JctObj(JunctionCounter).NumberAndName(False, 1, True)
								GRAPHICS.NumSetTitles(LoopCounter) = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, ParameterCombo.AFTListSelectedNameText, "", "", "", "") & " - " & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Junction", "", "", "", "") & " " & StringIn
							End If
						Next
					End With

					LoopCounter = LoopCounter + 1
					GRAPHICS.NumSetTitles(LoopCounter) = MaxDesignAlertDescriptionY2
					If MaxDesignAlertDescriptionY2 = "" Or Not Y1SwitchesIn(1) Then FORMGraph.GRA_Data.Series(LoopCounter - 1).Visible = False

					LoopCounter = LoopCounter + 1
					GRAPHICS.NumSetTitles(LoopCounter) = MinDesignAlertDescriptionY2
					If MinDesignAlertDescriptionY2 = "" Or Not Y1SwitchesIn(1) Then FORMGraph.GRA_Data.Series(LoopCounter - 1).Visible = False

				End If

			Case formusageEnum.formusageGraphSlurrySystemCurve


				' Without the pump curve there is one System Curve title. With it, the pump title
				' takes slot 1 and System Curve moves to slot 2.
				If chk_SlurryShowPumpCurve.Checked = False Then
					ReDim GRAPHICS.NumSetTitles(1)
					GRAPHICS.NumSetTitles(1) = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "System Curve", "", "", "", "")


					NumSeries = 1
				Else
					ReDim GRAPHICS.NumSetTitles(2)
					' The key passed for translation is built from PumpString, so it reads Pump
					' Curve or Compressor/Fan Curve.
					GRAPHICS.NumSetTitles(1) = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, PumpString & " Curve", "", "", "", "")
					GRAPHICS.NumSetTitles(2) = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "System Curve", "", "", "", "")


					NumSeries = 2
				End If

				' The water curve title is appended after the others, at slot 2 or 3, so it maps
				' to the last series.
				If chk_SlurryShowWaterCurve.Checked = True Then
					NumSeries = NumSeries + 1
					ReDim Preserve GRAPHICS.NumSetTitles(NumSeries)
					GRAPHICS.NumSetTitles(NumSeries) = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "Water System Curve", "", "", "", "")


				End If


			Case formusageEnum.formusageTransientWHForceData
				' StringIn holds the untranslated Force key. It is translated for the graph title
				' but used as it stands for the axis titles.
				StringIn = "Force"
				NumSurges = 1

				TempGraphTitle = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, StringIn, "", "", "", "") & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "vs.", "", "", "", "") & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Time", "", "", "", "")
				'BUG 6871 - allow for no units being displayed if they are missing in the template file
				TempBottomTitle = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Time", "", "", "", "")
				If UnitsExist(cmb_XUnits_Forces.Text) Then
					TempBottomTitle = TempBottomTitle & " " & AddParen(cmb_XUnits_Forces.Text, False)
				End If

				TempLeftTitle = StringIn
				If UnitsExist(cmb_YUnits_Forces.Text) Then
					TempLeftTitle = TempLeftTitle & " " & AddParen(cmb_YUnits_Forces.Text, False)
				End If

				TempRightTitle = StringIn

				' A Y2 units choice doubles the title count only when UnitsExist accepts its text.
				' With value -1 or rejected units, NumSurges stays 1.
				If cmb_YUnits_ForcesY2.AFTListSelectedValue = -1 Then
					'Nothing Selected
				Else
					If UnitsExist(cmb_YUnits_ForcesY2.Text) Then
						TempRightTitle = TempRightTitle & " " & AddParen(cmb_YUnits_ForcesY2.Text, False)
						NumSurges = 2
					End If
				End If

				' Sized to the titles written below. For example, 4 checked forces, NumSurges 2
				' and 3 scenarios give slots 1..24.
				ReDim GRAPHICS.NumSetTitles(chklst_Forces.CheckedItems.Count * NumSurges * ScenarioIDXsExisting.Count)
				LoopCounter = 0


				For Each ScenarioIdx In ScenarioIDXsExisting
					For valCounty = 0 To chklst_Forces.CheckedItems.Count - 1
						LoopCounter = LoopCounter + 1
						GRAPHICS.NumSetTitles(LoopCounter) = chklst_Forces.CheckedItems(valCounty).name
						If ScenarioIDXsExisting.Count > 1 Then GRAPHICS.NumSetTitles(LoopCounter) = COMPDATA.ScenarioMgr.Scenario(ScenarioIdx).Name & " - " & GRAPHICS.NumSetTitles(LoopCounter)
					Next
					' For the second axis the same force names are written again unchanged, so the
					' Y1 and Y2 series for one force share a title.
					If NumSurges = 2 Then
						For valCounty = 0 To chklst_Forces.CheckedItems.Count - 1
							LoopCounter = LoopCounter + 1
							GRAPHICS.NumSetTitles(LoopCounter) = chklst_Forces.CheckedItems(valCounty).name
							If ScenarioIDXsExisting.Count > 1 Then GRAPHICS.NumSetTitles(LoopCounter) = COMPDATA.ScenarioMgr.Scenario(ScenarioIdx).Name & " - " & GRAPHICS.NumSetTitles(LoopCounter)
						Next
					End If
				Next

			Case formusageEnum.formusagePFA
				' Titles are copied from the series' own LegendText, and the last slot, one past
				' the series count, stays Nothing. The closing loop then writes each title back as
				' the series Tag as well.
				ReDim GRAPHICS.NumSetTitles(FORMGraph.GRA_Data.Series.Count + 1)

				For TransHydTypeCounter = 0 To FORMGraph.GRA_Data.Series.Count - 1
					GRAPHICS.NumSetTitles(TransHydTypeCounter + 1) = FORMGraph.GRA_Data.Series(TransHydTypeCounter).LegendText
				Next
		End Select
		' Each series takes its title as tag and legend text.
		For i = 1 To Math.Min(GRAPHICS.NumSetTitles.GetUpperBound(0), FORMGraph.GRA_Data.Series.Count)
			' Math.Min keeps both sides in range: extra titles are ignored, and extra series keep
			' their earlier legend text. With titles 1..7 and 5 series, only titles 1..5 are used.
			FORMGraph.GRA_Data.Series(i - 1).Tag = GRAPHICS.NumSetTitles(i)
			FORMGraph.GRA_Data.Series(i - 1).LegendText = GRAPHICS.NumSetTitles(i)
		Next
	End Sub

#End Region

End Class
