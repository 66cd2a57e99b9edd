' Computes pump efficiency and power for one configuration, using either a polynomial
' (`cREGRESSCURVE`) or an interpolated raw data set (`cLINEARINTERP`), chosen by `PowerType` and
' `EffCurveFitType`, and finds the best-efficiency flow by scanning efficiency over flow.
' `CalcPower` and `CalcEfficiency` call each other by mode: in efficiency mode power is ideal
' compressor power divided by efficiency, and in power mode efficiency is ideal power over the
' curve power. `UpdateBEP` first zeroes the BEP fields, then fills `mvarBEP_Flow` from a user
' value, the data set's maximum or that scan. It also enumerates the property-definition table one
' entry per call, and snapshots and restores MD parameters through `mvarMDStore`, which
' `MakeTempJctTypeMDSettings` must fill before `ResetJctTypeMDToTempSettings` rebuilds from it.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic

Partial Friend Class CJctPump
	
	
	'Corresponds to Solve or UseCurve and Compute Power Flag
	' Defines Flowtype = 0 = Volume
	'                  = 1 = Mass
	'These parameters are meant to be used to describe
	' the possible pump types that can be modelled
	'THIS MODEL CALCULATES EFFICIENCY (PO=Actual(Q)/Polynomial)
	
	'CDynArray is an object that contains the methods that
	' allow the array to be dynamically resized
	'DESIGNATION IN ARRAY IS ValveType, ValveClosureMode
	
	'Keep track of peak efficiency
	
	'Flag indicates whether it is a constant efficiency table
	
	
	'returns a status: input < 0; output = 0 if not defined, 1 if is defined

	Sub GetPropertyDefinedString(ByRef PrevLineNumber As Integer, ByRef ReturnStatus As Integer, ByRef DefinitionOnly As Boolean, ByRef DefinedString As String)
		
		Dim m As Integer
		Dim n As Integer
		Dim TempStatus As Integer
		
		' In EXE mode, runtime errors are skipped instead of raised.
		If EXE_Mode Then On Error Resume Next
		
		' -2 resets the table to empty with room for 100 entries. Any other negative value asks
		' for a count, and a value of 0 or more asks for the next matching entry after that index.
		If PrevLineNumber = -2 Then
			mvarNumPropDefs = 0
			ReDim mvarPropDefString(100)
			ReDim mvarPropDefStatus(100)
			Exit Sub
		End If
		
		If PrevLineNumber < 0 Then
			n = 1
		Else
			n = PrevLineNumber + 1
		End If
		If n > mvarNumPropDefs Then
			PrevLineNumber = 0
			DefinedString = ""
			Exit Sub
		Else
			TempStatus = 0
			For m = n To mvarNumPropDefs
				' `ReturnStatus` 2 matches every entry; otherwise the stored status must equal it.
				' With statuses [1,0,1] and `ReturnStatus` 1, a start of -1 returns the count 2; a
				' start of 1 skips entry 2 and returns entry 3 with `PrevLineNumber` set to 3; a
				' start of 3 gives 0 and an empty string.
				If mvarPropDefStatus(m) = ReturnStatus Or ReturnStatus = 2 Then
					If PrevLineNumber < 0 Then
						TempStatus = TempStatus + 1
					Else
						If DefinitionOnly Then
							DefinedString = mvarPropDefString(m)
						Else
							If mvarPropDefStatus(m) = 0 Then
								DefinedString = mvarPropDefString(m) & " = Undefined"
							Else
								DefinedString = mvarPropDefString(m) & " = Defined"
							End If
						End If
						PrevLineNumber = m
						Exit For
					End If
				Else
					' Reaching the last entry with no match sets `PrevLineNumber` to 0, the end
					' marker callers loop on.
					If m = mvarNumPropDefs And PrevLineNumber >= 0 Then
						PrevLineNumber = 0
						DefinedString = ""
					End If
				End If
			Next m
			' In count mode the count is returned through `PrevLineNumber`.
			If PrevLineNumber < 0 Then
				PrevLineNumber = TempStatus
				DefinedString = ""
			End If
		End If
		
	End Sub

	Public Function CalcEfficiency(ByRef LocalConfig As Integer, ByRef Flowrate As Double, Optional ByRef Density As Single = -1, Optional ByVal AllowEfficiencyOver100 As Boolean = False, Optional ByVal AllowEfficiencyZeroAndBelow As Boolean = False, Optional ByVal DoNotUseFourQuadrant As Boolean = True) As Double
		Dim j As Integer
		Dim PumpPress As Double
		Dim Flow As Double
		Dim k As Integer
		Dim MinCurveRange As Double
		Dim MaxCurveRange As Double
		Dim MaxEfficiency As Double
		Dim PumpCurveHead As Double
		Dim DeltaFlow As Double
		Dim CompPowerF As Double
		Dim FluidPower As Double
		Dim IdealPow As Double
		Dim tempsinglevariable As Single
		Dim TempStatus As Integer
		Dim AdjDensity As Double
		Dim Efficiency As Double
		
		Efficiency = 0
		
		' A negative density means none was given, so 0.07 is used in its place.
		If Density < 0 Then
			AdjDensity = 0.07
		Else
			AdjDensity = Density
		End If
		
		' An out-of-range configuration leaves efficiency at 0.
		If LocalConfig > 0 And LocalConfig <= mvarNumConfigs Then
			With mvarPumpConfig(LocalConfig)
				
				If .EfficiencyDataExists Then
					Select Case PowerType
						
						'Efficiency Case
						Case cPUMPLINKEFFICIENCY
							'CAHNGED TO SUPPORT EFFICIENCY POLY OR TABLE
							Select Case .EffCurveFitType
								Case cREGRESSCURVE
									For k = 0 To .NumEffCurveFitConsts - 1
										' The polynomial is summed as c0 + c1·Q + c2·Q²…; with
										' constants 0.1 and 0.02 at Q = 10, the sum is 0.3 before
										' unit scaling.
										Efficiency = Efficiency + .EffCurveFitConstant(k) * Flowrate ^ k
									Next 
								Case cLINEARINTERP
									'should function for critical dP also
									Flow = Flowrate
									TempStatus = COMPDATA.RawDataManager.GetDataSetIndex(.RawDataFileName)
									If TempStatus > 0 Then
										If COMPDATA.RawDataManager.Item(TempStatus).NumDataPoints > 1 Then
											With COMPDATA.RawDataManager.Item(TempStatus)
												Efficiency = .GetInterpolatedValue(Flow, 2, True, False, 0)
											End With
										End If
									End If
								Case Else
							End Select
							' The fitted value is scaled by the unit factor and by 100 to give a
							' percentage.
							Efficiency = Efficiency * convert_to_decimal((PowerUnits)) * 100
						Case cPUMPLINKPOWER
							' Actual power comes from the power curve, converted to Btu/s so that
							' it matches the ideal power.
							FluidPower = CalcPower(LocalConfig, Flowrate, AdjDensity) * convert_to_Btu_p_s((PowerUnits))
							Flow = Flowrate
							
							' Ideal power takes mass flow in lb/s, so volume flow is turned into
							' mass by multiplying by density.
							If FlowType = cMASSFLOW Then
								Flow = Flowrate * convert_to_lbm_s((FlowUnits))
							Else
								Flow = Flowrate * convert_to_CFS((FlowUnits)) * AdjDensity
							End If
							IdealPow = CalcCompressorIdealPower(ParentJctIndex, False, Flow)
							If IdealPow > 0 Then
								' Efficiency is ideal power over actual power; for example, 8 over
								' 10 gives 80.
								Efficiency = IdealPow / FluidPower * 100
							Else
								Efficiency = 0
							End If
						Case Else
					End Select
				Else
					' A configuration with no efficiency data is treated as 100% efficient.
					Efficiency = 100
				End If
				
			End With
		End If
		
		' The result is clamped to 0–100 unless the caller allows values outside it; for example,
		' 120 becomes 100.
		If Efficiency < 0 And Not AllowEfficiencyZeroAndBelow Then Efficiency = 0
		If Efficiency > 100 And Not AllowEfficiencyOver100 Then Efficiency = 100
		CalcEfficiency = Efficiency
		
	End Function

	Function GetCurveRefDensity() As Object
		' With no parent junction, 62.375 is returned. Otherwise the parent's solver density is
		' used if it is positive, else `getDensity(0)`.
		If ParentJctIndex = 0 Then
			GetCurveRefDensity = 62.375
		Else
			If JctObj(Math.Abs(ParentJctIndex)).CurveRefDensitySolver > 0 Then
				GetCurveRefDensity = JctObj(Math.Abs(ParentJctIndex)).CurveRefDensitySolver
			Else
				GetCurveRefDensity = getDensity((0))
			End If
		End If
	End Function
	
	Public Function CalcPower(ByRef LocalConfig As Integer, ByRef Flowrate As Double, Optional ByRef Density As Single = -1) As Double
		
		Dim j As Integer
		Dim PumpPress As Double
		Dim Flow As Single
		Dim k As Integer
		Dim MinCurveRange As Double
		Dim MaxCurveRange As Double
		Dim MaxEfficiency As Double
		Dim PumpCurveHead As Double
		Dim DeltaFlow As Double
		Dim CompPowerF As Single
		Dim pv_dens As Single
		Dim Efficiency As Single
		Dim MassFlow As Single
		Dim TempSingleVariable As Single
		Dim TempStatus As Integer
		Dim PumpType As Integer
		Dim TempPower As Double
		Dim bLocalForceCurveVsFourQuad_Flag As Boolean
		
		Efficiency = 0
		CompPowerF = 0
		
		' `Flowrate` is `ByRef`, so a negative flow is also reset to 0 in the caller's variable.
		If Flowrate < 0 Then
			Flowrate = 0
		End If
		
		If Density < 0 Then
			pv_dens = 0.07
		Else
			pv_dens = Density
		End If
		
		If LocalConfig > 0 And LocalConfig <= mvarNumConfigs Then
			With mvarPumpConfig(LocalConfig)
				
				' Without efficiency data the efficiency path is forced at 100%, so the power
				' equals the ideal power.
				If Not .EfficiencyDataExists Then
					Efficiency = 100
					PumpType = cPUMPLINKEFFICIENCY
				Else
					PumpType = PowerType
				End If
				
				Select Case PumpType
					Case cPUMPLINKEFFICIENCY
						' Efficiency is still 0 only when data exists, so it is then read from the
						' curve.
						If Efficiency = 0 Then
							Efficiency = CalcEfficiency(LocalConfig, Flowrate, pv_dens)
						End If
						
						'Convert flowrate to mass flow in lb/s
						Select Case FlowType
							Case cVOLFLOW
								MassFlow = Flowrate * convert_to_CFS((FlowUnits)) * pv_dens
							Case cMASSFLOW
								MassFlow = Flowrate * convert_to_lbm_s((FlowUnits))
						End Select
						
						'Determine Power Used
						If Efficiency > 0 Then
							' Power is ideal power divided by the efficiency fraction; 8 at 80%
							' gives 10. A zero efficiency yields 0 rather than a division.
							TempPower = CalcCompressorIdealPower(ParentJctIndex, False, MassFlow) / (Efficiency / 100)
						Else
							TempPower = 0
						End If
						
					Case cPUMPLINKPOWER
						'Power is being directly defined by flow (incl. cases where Eff > 100%)
						Select Case .EffCurveFitType
							' In power mode the efficiency-curve constants and data set hold power
							' directly against flow.
							Case cREGRESSCURVE
								'Compute ratio directly from equation
								For j = 0 To .NumEffCurveFitConsts - 1
									TempPower = TempPower + .EffCurveFitConstant(j) * Flowrate ^ j
								Next 
							Case cLINEARINTERP
								Flow = Flowrate
								TempStatus = COMPDATA.RawDataManager.GetDataSetIndex(.RawDataFileName)
								If TempStatus > 0 Then
									If COMPDATA.RawDataManager.Item(TempStatus).NumDataPoints > 1 Then
										With COMPDATA.RawDataManager.Item(TempStatus)
											TempPower = .GetInterpolatedValue(Flow, 2, True, False, 0)
										End With
									End If
								End If
						End Select
					Case Else
				End Select
				
			End With
		End If
		
		' Negative curve power is clamped to 0.
		If TempPower < 0 Then TempPower = 0
		CalcPower = TempPower
		
	End Function
	'Flow is expected in pps
	Public Function CalcPowerSolverUnits(ByVal LocalConfig As Integer, ByVal MassFlowOnePump As Double, Optional ByVal UseKnownSpeed As Boolean = False, Optional ByVal KnownSpeed As Double = Double.NaN, Optional ByVal ForceUseOfStandardPumpCurve As Boolean = False) As Double

	End Function
	
	'Flowrate assumed to be in ft3/s
	Public Function CalcPowerSolverUnits_DEAD(ByRef LocalConfig As Integer, ByRef Flowrate As Double, Optional ByVal DoNotUseFourQuadrant As Boolean = True) As Double
	End Function
	
	Public Sub UpdateBEP(ByRef LocalConfig As Integer, Optional ByVal MaxFlow As Double = 0, Optional ByRef Density As Single = -1, Optional ByRef MaxEfficiency As Single = 0)
		
		Dim dFlow As Double
		Dim dEfficiency As Double
		Dim pump_param() As Single
		Dim i As Integer
		Dim j As Integer
		Dim sFlow As Single
		Dim sEfficiency As Single
		Dim sDensity As Single
		Dim AdjDensity As Single
		Dim tempstatus As Integer
		
		' The BEP fields are cleared first, so every early exit leaves a BEP flow of 0.
		mvarBEP_Flow = 0
		mvarBEP_DH = 0
		mvarMaxEfficiency = 0
		
		If LocalConfig > 0 Then
			' Data-existence flags are refreshed before `EfficiencyDataExists` is tested below.
			mvarPumpConfig(LocalConfig).UpdateCheckForDataExist()
		End If
		
		If Density < 0 Then
			AdjDensity = 0.07
		Else
			AdjDensity = Density
		End If
		
		If LocalConfig > 0 And LocalConfig <= mvarNumConfigs Then
			With mvarPumpConfig(LocalConfig)
				' A BEP flow entered by the user with units takes priority over any search.
				If UnitsExist((.BEPUserUnits)) Then
					mvarBEP_Flow = .BEPUser
				Else
					
					If Not .EfficiencyDataExists Then
						Exit Sub
					End If
					' In power mode while `LoadFlag` is set, no BEP is computed.
					If (PowerType = cPUMPLINKPOWER And LoadFlag) Then
						Exit Sub
					End If
					
					If PowerType = cPUMPLINKEFFICIENCY And .EffCurveFitType = cLINEARINTERP Then
						tempstatus = COMPDATA.RawDataManager.GetDataSetIndex(.RawDataFileName)
						If tempstatus > 0 Then
							If COMPDATA.RawDataManager.Item(tempstatus).NumDataPoints > 1 Then
								With COMPDATA.RawDataManager.Item(tempstatus)
									' For tabulated efficiency, the BEP is the independent value
									' where column 3 peaks, so no scan is needed.
									mvarBEP_Flow = .GetIndependentAtMaxValue(3)
								End With
							End If
						End If
					Else
						If .EffCurveFitType = cREGRESSCURVE Then
							' The flow limit for a polynomial curve comes from the zero of the
							' `CurveFitConstant` curve.
							ReDim pump_param(.NumCurveFitConsts)
							For i = 0 To .NumCurveFitConsts - 1
								pump_param(i) = .CurveFitConstant(i)
							Next 
							'Find out if a max limit was given by the caller of Routine
							If MaxFlow = 0 Then
								'Find out if max zero exists; if it does the zero will
								' be the max limit of the curve
								MaxFlow = FindPumpCurveZero(pump_param, .NumCurveFitConsts)
								' If no positive zero is found, the limit falls back to
								' `MaxGraphX`, then to 50.
								If MaxFlow <= 0 Then
									If .MaxGraphX > 0 Then
										MaxFlow = .MaxGraphX
									Else
										MaxFlow = 50
									End If
								End If
							End If
						Else
							tempstatus = COMPDATA.RawDataManager.GetDataSetIndex(.RawDataFileName)
							If tempstatus > 0 Then
								With COMPDATA.RawDataManager.Item(tempstatus)
									If .NumDataPoints > 1 Then
										' For data sets, the limit is the last tabulated X value.
										MaxFlow = .XValue(.NumDataPoints)
									End If
								End With
							End If
						End If
						If .RunoutFlow > 0 Then
							' A positive runout flow caps the scan range.
							If MaxFlow > .RunoutFlow Then MaxFlow = .RunoutFlow
						End If
						'Loop from 0 to max flow
						sFlow = 0.0001 * MaxFlow
						' `MaxEfficiency` is `ByRef`, so the caller receives the peak efficiency
						' found.
						MaxEfficiency = 0
						' A zero range would give a zero step, so the scan is skipped.
						If MaxFlow > 0 Then
							For dFlow = 0 To MaxFlow Step sFlow
								sEfficiency = CalcEfficiency(LocalConfig, dFlow, AdjDensity)
								' The strict comparison keeps the lowest flow when efficiencies
								' tie.
								If sEfficiency > MaxEfficiency Then
									MaxEfficiency = sEfficiency
									mvarBEP_Flow = dFlow
								End If
							Next dFlow
						End If
					End If
					
				End If
			End With
		End If
	End Sub
	
	Public Sub ResetJctTypeMDToTempSettings(Optional ByRef ClearTempOnly As Boolean = False)
		
		Dim j As Integer
		
		If EXE_Mode Then On Error Resume Next
		
		' `ClearTempOnly` just discards the snapshot and leaves the current parameters untouched.
		If ClearTempOnly Then
			mvarMDStore = Nothing
			Exit Sub
		End If
		
		'Rebuild the Valve Parameters that were stored into the temporary store
		ClearAllJctTypeMDParams()
		
		' The current list is emptied first, then each element saved by
		' `MakeTempJctTypeMDSettings` is re-added in its stored order.
		With mvarMDStore
			For j = 1 To .NumElements
				SetJctTypeMDParam(.Element(j), True)
			Next j
		End With
		
	End Sub
	
	Public Sub MakeTempJctTypeMDSettings()
		
		Dim j As Integer
		
		If EXE_Mode Then On Error Resume Next
		
		' Any earlier snapshot is replaced, and parameters 1 to `mvarNumMDParameters` are copied
		' into a new store.
		mvarMDStore = Nothing
		mvarMDStore = New CDynArray
		
		For j = 1 To mvarNumMDParameters
			Call mvarMDStore.AddElement(mvarMDParameters(j), -1)
		Next j
		
	End Sub
	
	Public Sub ClearAllJctTypeMDParams()
		
		If EXE_Mode Then On Error Resume Next
		
		mvarNumMDParameters = 0
		' The array is kept at size 1 with a count of 0, since entries are indexed from 1.
		ReDim mvarMDParameters(1)
	End Sub
	
	Public Sub TransferMDSettings()
		
		Dim valvemd As CJctPump
		Dim j As Integer
		
		If EXE_Mode Then On Error Resume Next
		
		' Parameters are copied from the shared `AllJctTypeObj.JPump` instance, replacing this
		' object's list by index 1 to `NumMDParams`.
		valvemd = AllJctTypeObj.JPump
		
		With valvemd
			mvarNumMDParameters = .NumMDParams
			ReDim mvarMDParameters(mvarNumMDParameters)
			For j = 1 To mvarNumMDParameters
				mvarMDParameters(j) = .MDParam(j)
			Next 
		End With
		
	End Sub
End Class
