' Builds the chart series for the one selected pump's head curve: an uncorrected curve and, when
' asked, one corrected for pump station piping loss, at full, minimum or actual speed. The flow
' range and point count come from the form's text boxes and combo. Each flow is turned into lbm/s
' for SOLVMOD2.CompressorDP, and the result is scaled into the chosen y unit. Each point is added
' to a series and passed to AORPORProc, which is called in a fixed order: AddPump, then
' ProcessPoints per point, then FinalizePoints. Trace lines for every point are appended to the
' shared CurveExplanationString.
Option Compare Text
Option Strict Off
Option Explicit On

Imports DevExpress.XtraCharts

Partial Friend Class GraphDataForm
	Inherits System.Windows.Forms.Form

#Region "Private Functions"
	''' <summary>
	''' Gets all of the necessary information to print single pump curves and system curves from a single pump
	''' </summary>
	Private Function DrawSinglePumpSystemCurveOnlyPumpComp(ByVal ShowOriginalCurves As Boolean, ByVal ShowCorrectedCurves As Boolean, ByRef ErrorFlag As Boolean, Optional ByVal PumpSpeed As Graph.AORPORProcessor.PumpSpeedEnum = Graph.AORPORProcessor.PumpSpeedEnum.None) As List(Of Series)

		' Result list. It stays empty when no pump curve is defined and holds at most two series,
		' uncorrected first, then corrected.
		Dim PumpCorrected As List(Of Series) = New List(Of Series)

		Dim Drop As Single
		Dim ModifiedCurve, JctDensity As Single
		Dim i As Integer
		Dim CompressorCorrection As Integer
		Dim SystemCurve As Boolean 'this is used to tell the program whether or not to add the system curve and its points
		Dim PumpCurve As Boolean 'this is used to tell the program whether or not to add the pump curve and its points, especially if these are being printed separately
		Dim ModifiedSupplyPressure As Single
		Dim PumpSpeedL As Single 'This is the speed used in the calculations.  It can be equal to A Speed, Max Throttle Speed, or MinSpeed.
		Dim XDataLen As Single
		Dim PumpCurveToCorrection As Single 'This is the correction from the end of the corected curve to the corrected system curve.
		Dim MaxPipeHead As Single
		Dim XCurvePointInc As Single
		Dim CurvePoints As Integer
		Dim Stationindex As Integer
		Dim DefinedPumpCurve As Boolean
		Dim PumpIndexSingle As Integer
		Dim XCurveUnits, YCurveUnits As String
		Dim XUnitIndex, YUnitIndex As Integer
		Dim AdjustedFlow(0 To GlobalMod.MaxJctIndex) As Double
		Dim ExplainString As String
		Dim PumpCalcListLocalArray(0 To 4) As Single
		Dim PointsForCurveString As Boolean
		Dim ReachedRunout As Boolean
		Dim PlotDrop, PlotFlow As Single
		Dim LastDrop, LastFlow, LastModified As Single

		PointsForCurveString = True
		Dim FlowCorrection As Single
		Dim DP_Converter As Single

		Dim AdjustedPumpScaling As Double

		Dim RunoutFlow As Single 'This holds the converted from value of the runout flow for the pump.

		CompressorCorrection = 0

		DefinedPumpCurve = PumpCurveExists()

		' Takes the first pump selected in the tree; the full-speed case reads the same index
		' again.
		PumpIndexSingle = tvw_PVSMultiPump.GetPumps(GraphDatMultiPump.GetPumpsEnum.Selected, False) _
	(0).index
		' Stationindex is set only under the same condition that later guards the piping-loss
		' lookup.
		If EnableMisaVoFeatures And ShowCorrectedCurves Then Stationindex = GetPumpStationIndex(PumpIndexSingle)
		XCurveUnits = Me.cmb_PvSXUnits.Text
		YCurveUnits = Me.cmb_PvSYUnits.Text

		' Both unit indexes are fixed at 1, so each Select Case on XUnitIndex below takes its
		' lbm/s branch.
		XUnitIndex = 1
		YUnitIndex = 1
		' Point count minus one gives the number of intervals; e.g. 11 points over 0 to 100 give
		' 10 intervals and an increment of 10.
		CurvePoints = CommonNumbers.CInteger(Me.cmb_PvSDataPoints.Text, False) - 1
		Dim XPipeCurveStartdbl As Single = CommonNumbers.CSingle(Me.txt_PvSFlowStart.Text, False, False)
		Dim XPipeCurveStopdbl As Single = CommonNumbers.CSingle(Me.txt_PvSFlowEnd.Text, False, False)

		XCurvePointInc = (XPipeCurveStopdbl - XPipeCurveStartdbl) / CurvePoints

		' A zero start flow is moved up by one increment unless MisaVo features are on. The span
		' then shrinks, e.g. 0 to 100 with 11 points plots 10, 19, 28 ... 100.
		If XPipeCurveStartdbl = 0 And EnableMisaVoFeatures = False Then
			XPipeCurveStartdbl = XCurvePointInc
		End If


		'Gets the runout flow of the pump and converts from CFS to lbm/s if needed
		With JctObj(PumpIndexSingle).JPump
			JctDensity = SOLVMOD2.DensityStaticInPipe(JctObj(PumpIndexSingle).PipeIndex(1), 2, -1.0E+20)
			' With flow units "none" the factor is 0, so it adds nothing to the flow conversion.
			If .FlowUnits = "none" Then
				RunoutFlow = 0
			Else

				' RunoutFlow is a conversion factor from the pump's stored flow unit into the
				' plotted x unit. For a volumetric stored type (FlowType 0) it passes through
				' lbm/s using the pipe density.
				Select Case .FlowType
					Case 0
						Select Case XUnitIndex
							Case 0
								RunoutFlow = UNITS.Convert_From_CFS(.FlowUnits) * UNITS.Convert_To_CFS(Me.cmb_PvSXUnits.Text)
							Case 1
								RunoutFlow = UNITS.Convert_From_CFS(.FlowUnits) * (UNITS.Convert_To_lbm_s(Me.cmb_PvSXUnits.Text) / JctDensity)

						End Select
					Case 1
						Select Case XUnitIndex
							Case 0
								RunoutFlow = UNITS.Convert_from_lbm_s(.FlowUnits) * (UNITS.Convert_To_CFS(Me.cmb_PvSXUnits.Text) * JctDensity)
							Case 1
								RunoutFlow = UNITS.Convert_from_lbm_s(.FlowUnits) * UNITS.Convert_To_lbm_s(Me.cmb_PvSXUnits.Text)
						End Select
				End Select
			End If
		End With

		'Converts from the defined Flow Type into lbm/s for converting to head
		Select Case XUnitIndex
			Case 0
				' FlowCorrection turns a plotted x value into lbm/s for CompressorDP and the
				' piping-loss table.
				FlowCorrection = UNITS.Convert_To_CFS(Me.cmb_PvSXUnits.Text) * JctDensity
			Case 1
				FlowCorrection = UNITS.Convert_To_lbm_s(Me.cmb_PvSXUnits.Text)
		End Select

		' Factor from the default pressure unit into the chosen y unit; every head value is
		' multiplied by it.
		DP_Converter = UNITS.ConvertPressure(1.0, "", Me.cmb_PvSYUnits.Text, -1)


		If DefinedPumpCurve = True Then

			SystemCurve = False
			PumpCurve = False


			' Chooses the speed to compute at and which series to keep. PumpCurve is set only in
			' Case Else, so full and minimum speed never yield a corrected series.
			Select Case PumpSpeed
				Case Graph.AORPORProcessor.PumpSpeedEnum.FullSpeed
					PumpSpeedL = 1.0#
					PumpIndexSingle = tvw_PVSMultiPump.GetPumps(GraphDatMultiPump.GetPumpsEnum.Selected, False)(0).index
					If Me.GetPumpSpeedLocal(PumpIndexSingle, False) <> 1.0 And PumpCalcList(0).showFull Then
						SystemCurve = True
					End If
					' Dividing the configured runout by the factor puts it in x units, then speed
					' scales it; e.g. 50 / 0.5 * 0.8 gives a runout of 80.
					PumpCurveToCorrection = JctObj(PumpIndexSingle).JPump.PumpConfig(JctObj(PumpIndexSingle).JPump.CurrentConfig).RunoutFlow / RunoutFlow * PumpSpeedL

				Case Graph.AORPORProcessor.PumpSpeedEnum.MinSpeed
					' Minimum speed is used only when it lies strictly between 0 and 1 and ShowMin
					' is on. Otherwise the speed is 1.0 and no series is kept.
					If JctObj(PumpIndexSingle).JPump.MinPumpSpeed > 0.0# And JctObj(PumpIndexSingle).JPump.MinPumpSpeed < 1.0# And PumpCalcList(0).ShowMin Then
						PumpSpeedL = JctObj(PumpIndexSingle).JPump.MinPumpSpeed
						SystemCurve = True
					Else
						PumpSpeedL = 1.0#
					End If
					PumpCurveToCorrection = JctObj(PumpIndexSingle).JPump.PumpConfig(JctObj(PumpIndexSingle).JPump.CurrentConfig).RunoutFlow / RunoutFlow * PumpSpeedL

				Case Else
					' Actual speed: the catalog flag keeps the uncorrected series and the
					' corrected flag keeps the corrected one.
					PumpSpeedL = Me.GetPumpSpeedLocal(PumpIndexSingle, False)


					If PumpCalcList(0).showCatalog Then
						SystemCurve = True
					End If
					If PumpCalcList(0).showCorrected Then
						PumpCurve = True
					End If

					' Runout is scaled by JPump.Speed when that speed is not 1.0, rather than by
					' PumpSpeedL.
					If JctObj(PumpIndexSingle).JPump.Speed = 1.0# Then
						PumpCurveToCorrection = JctObj(PumpIndexSingle).JPump.PumpConfig(JctObj(PumpIndexSingle).JPump.CurrentConfig).RunoutFlow / RunoutFlow * PumpSpeedL
					Else
						PumpCurveToCorrection = JctObj(PumpIndexSingle).JPump.PumpConfig(JctObj(PumpIndexSingle).JPump.CurrentConfig).RunoutFlow / RunoutFlow * JctObj(PumpIndexSingle).JPump.Speed
					End If
			End Select


			' Exit Function returns Nothing here, not the empty list, so callers get Nothing when
			' neither series is wanted.
			If SystemCurve = False And PumpCurve = False Then
				Exit Function
			End If

			ReachedRunout = False
			MaxPipeHead = 0.0#

			Dim TempCurveCorr As Series
			Dim TempCurveOrig As Series

			TempCurveOrig = GlobalMod.FORMGraph.GraphSeriesSwiftNew
			TempCurveCorr = GlobalMod.FORMGraph.GraphSeriesSwiftNew

			' The uncorrected entry is always registered. The corrected one is registered only
			' under the same ShowCorrectedCurves flag that gates its ProcessPoints and
			' FinalizePoints calls.
			AORPORProc.AddPump(PumpIndexSingle, PumpSpeed, False, Me.cmb_PvSXUnits.Text, XUnitIndex, PumpSpeedL)
			If ShowCorrectedCurves = True Then
				AORPORProc.AddPump(PumpIndexSingle, PumpSpeed, True, Me.cmb_PvSXUnits.Text, XUnitIndex, PumpSpeedL)
			End If

			If PointsForCurveString = True And DefinedPumpCurve = True Then
				CurveExplanationString = CurveExplanationString & vbCr
				ExplainString = "PLOTTING PUMP CURVE"
				CurveExplanationString = CurveExplanationString & vbCr & ExplainString
				CurveExplanationString = CurveExplanationString & vbCr
			End If


			'This does the math for the pump curve only
			With GlobalMod.FORMGraph 'This set of loops calculates the pump curves for both the system piping and individual pipe sections
				For i = 1 To CurvePoints + 1
					' Spreads points evenly from start to stop, so the last i gives exactly the
					' stop flow.
					XDataLen = CSng(((i - 1) / CurvePoints * (XPipeCurveStopdbl - XPipeCurveStartdbl)) + XPipeCurveStartdbl)
					' The first point at or past runout is pulled back to the runout flow, so the
					' curve ends exactly there.
					If XDataLen >= PumpCurveToCorrection And PumpCurveToCorrection > 0.0# And ReachedRunout = False Then
						XDataLen = PumpCurveToCorrection
						ReachedRunout = True
					End If


					'Determine the total pump supply
					Drop = SOLVMOD2.CompressorDP(PumpIndexSingle, XDataLen * FlowCorrection, True, PumpSpeedL, False, False, JctDensity) * DP_Converter
					' Negative pressures are clipped to 0 so the plot never goes below the axis.
					If Drop < 0 Then
						Drop = 0
					End If


					If PointsForCurveString = True Then
						ExplainString = "Graphed Data Point #" & CStr(i) & " Pump Flow = " & CommonNumbers.FormattedNumber(XDataLen, XDataLen, XDataLen, -1) & " " & XCurveUnits
						ExplainString = ExplainString & ", Pump Pressure/Head = " & CommonNumbers.FormattedNumber(Drop, Drop, Drop, -1) & " " & YCurveUnits
						CurveExplanationString = CurveExplanationString & vbCr & ExplainString
					End If


					If EnableMisaVoFeatures And ShowCorrectedCurves Then


						Try
							' If the lookup fails, ErrorFlag is set and the loop goes on using the
							' previous AdjustedPumpScaling, which is 0 on the first point.
							AdjustedPumpScaling = PumpStationInfo(Stationindex).PumpStationPipingdP.GetInterpolatedValue(XDataLen * FlowCorrection, 1, True, False, 0)

						Catch ex As Exception
							ErrorFlag = True
						End Try

						' The piping loss is in the default pressure unit, so it is scaled by
						' DP_Converter before it is subtracted. ModifiedSupplyPressure is assigned
						' only here and otherwise stays 0.
						ModifiedSupplyPressure = Drop - AdjustedPumpScaling * DP_Converter

						If PointsForCurveString = True Then
							' The trace shows the loss in psid and in y units, at the flow in
							' lbm/s and in x units.
							ExplainString = "  Pump Station Piping Loss = " & CommonNumbers.FormattedNumber(AdjustedPumpScaling, AdjustedPumpScaling, AdjustedPumpScaling, -1) & " psid (" & CommonNumbers.FormattedNumber(AdjustedPumpScaling * DP_Converter, AdjustedPumpScaling * DP_Converter, AdjustedPumpScaling * DP_Converter, -1) & " " & YCurveUnits
							ExplainString = ExplainString & ") @ " & CommonNumbers.FormattedNumber(XDataLen * FlowCorrection, XDataLen * FlowCorrection, XDataLen * FlowCorrection, -1) & " lbm/s (" & CommonNumbers.FormattedNumber(XDataLen, XDataLen, XDataLen, -1) & " " & XCurveUnits & ")"
							CurveExplanationString = CurveExplanationString & vbCr & ExplainString
							ExplainString = "  Corrected Data Point #" & CStr(i) & " Pump Flow = " & CommonNumbers.FormattedNumber(XDataLen, XDataLen, XDataLen, -1) & " " & XCurveUnits
							ExplainString = ExplainString & ", Pump Pressure/Head = " & CommonNumbers.FormattedNumber(ModifiedSupplyPressure, ModifiedSupplyPressure, ModifiedSupplyPressure, -1) & " " & YCurveUnits
							CurveExplanationString = CurveExplanationString & vbCr & ExplainString
						End If

					End If


					If PointsForCurveString = True Then
						CurveExplanationString = CurveExplanationString & vbCr
					End If


					'Finds the Maximum pump head over the pipe
					MaxPipeHead = CSng(CommonNumbers.Maximum(Drop, MaxPipeHead))

					' Past runout the last in-range point is plotted again; e.g. with runout 55,
					' flows 60 and 70 both plot as (55, head at 55).
					If XDataLen <= PumpCurveToCorrection Or PumpCurveToCorrection <= 0.0# Then
						PlotDrop = Drop
						PlotFlow = XDataLen
						LastFlow = XDataLen
						LastDrop = Drop
						ModifiedCurve = ModifiedSupplyPressure
						LastModified = ModifiedSupplyPressure
					Else
						PlotDrop = LastDrop
						PlotFlow = LastFlow
						ModifiedCurve = LastModified
					End If

					' Each point is handed to AORPORProc right after it is added, before the next
					' flow is computed.
					GlobalMod.FORMGraph.GraphSeriesAddPoint(TempCurveOrig, PlotFlow, PlotDrop, True)
					AORPORProc.ProcessPoints(PumpIndexSingle, TempCurveOrig, PumpSpeed, False)

					If ShowCorrectedCurves = True Then
						GlobalMod.FORMGraph.GraphSeriesAddPoint(TempCurveCorr, PlotFlow, ModifiedCurve, True)
						AORPORProc.ProcessPoints(PumpIndexSingle, TempCurveCorr, PumpSpeed, True)
					End If

				Next
			End With

			' Finalizing runs once after all points, for the same series that were registered by
			' AddPump.
			AORPORProc.FinalizePoints(PumpIndexSingle, PumpSpeed, False)
			If ShowCorrectedCurves = True Then
				AORPORProc.FinalizePoints(PumpIndexSingle, PumpSpeed, True)
			End If

			' The legend reads number:Uncorrected:speed label:percent; e.g. a minimum speed of 0.6
			' gives ":Uncorrected:Min:60%".
			If ShowOriginalCurves = True And SystemCurve = True Then
				Select Case PumpSpeed
					Case Graph.AORPORProcessor.PumpSpeedEnum.FullSpeed
						TempCurveOrig.LegendText = JctObj(PumpIndexSingle).Number & ":Uncorrected:Full:" & "100%"


					Case Graph.AORPORProcessor.PumpSpeedEnum.MinSpeed
						TempCurveOrig.LegendText = JctObj(PumpIndexSingle).Number & ":Uncorrected:Min:" & JctObj(PumpIndexSingle).JPump.MinPumpSpeed * 100 & "%"
					Case Else
						If PumpSpeedL <> 1 Then
							TempCurveOrig.LegendText = JctObj(PumpIndexSingle).Number & ":Uncorrected:A:" & PumpSpeedL * 100 & "%"
						Else
							TempCurveOrig.LegendText = JctObj(PumpIndexSingle).Number & ":Uncorrected:A:" & "100%"
						End If
				End Select
				PumpCorrected.Add(TempCurveOrig)
			End If

			' The corrected series needs both the caller's flag and PumpCurve, which only the
			' actual-speed case sets.
			If ShowCorrectedCurves = True And PumpCurve = True Then
				Select Case PumpSpeed
					Case Graph.AORPORProcessor.PumpSpeedEnum.FullSpeed
						TempCurveCorr.LegendText = JctObj(PumpIndexSingle).Number & ":Corrected:Full:" & "100%"
					Case Graph.AORPORProcessor.PumpSpeedEnum.MinSpeed
						TempCurveCorr.LegendText = JctObj(PumpIndexSingle).Number & ":Corrected:Min:" & JctObj(PumpIndexSingle).JPump.MinPumpSpeed * 100 & "%"
					Case Else
						If PumpSpeedL <> 1 Then
							TempCurveCorr.LegendText = JctObj(PumpIndexSingle).Number & ":Corrected:A:" & PumpSpeedL * 100 & "%"
						Else
							TempCurveCorr.LegendText = JctObj(PumpIndexSingle).Number & ":Corrected:A:" & "100%"
						End If
				End Select
				PumpCorrected.Add(TempCurveCorr)
			End If

		End If

		' Reached only when no pump curve is defined or after the curves are built, so this
		' returns a list, possibly empty.
		Return PumpCorrected

	End Function
#End Region

End Class
