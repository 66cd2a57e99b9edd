' Holds the pipe's output values, heat-transfer inputs, duct dimensions and fluid properties, and
' recomputes derived values when certain inputs change. The setters for U, its units and heat flux
' units first reset the derived heat values, then fill only the ones the current HeatTransferModel
' uses, converting from the user's units. The dimension and roughness getters return input or
' solver values, optionally reduced for internal insulation, depending on the diaChangeType
' argument. ChkPipeMSTConsistency writes the true size from material, size and type into ID or the
' non-cylindrical dimensions, and UpdatePipeOnMSTAndIDChange pushes such a change through area,
' loss K, wall thickness and convection coefficients. The loss routines add entries, rebuild the
' loss string and then recompute K.
Option Strict Off
Option Explicit On

Partial Friend Class CPipe

	'Geometry

	'Other consants

	'Output variables
	'Used for diameter adjustment for the internal insulation when applicable

	'Physical proeprties

	'HT variables

	'Scatter plot

	Friend Property HeatFluxWithConvectionUnits() As String
		Get
			HeatFluxWithConvectionUnits = mvarHeatFluxWithConvectionUnits
		End Get
		Set(ByVal Value As String)
			mvarHeatFluxWithConvectionUnits = Value
			' Reset to 0 first, so missing units or any model other than 5 or 6 leave no flux from
			' an earlier setting.
			mvarPipeHeatFluxWithConvection = 0
			If UnitsExist(mvarHeatFluxWithConvectionUnits) Then
				Select Case HeatTransferModel
					Case 5, 6
						' The value in user units times the per-second factor gives Btu/s-ft2, and
						' times 3600 gives a per-hour flux.
						mvarPipeHeatFluxWithConvection = mvarHeatFluxWithConvection * Convert_To_Btu_p_s_ft2(mvarHeatFluxWithConvectionUnits) * 3600.0
				End Select
			End If
		End Set
	End Property

	Friend Overloads Property OutputPressureStatic(ByVal Location As Integer) As Double
		Get
			On Error Resume Next
			' Location 1 selects the inlet; any other value, such as 0 or 2, selects the outlet.
			If Location = 1 Then
				OutputPressureStatic = mvarPipePressureInletStatic
			Else
				OutputPressureStatic = mvarPipePressureOutletStatic
			End If
		End Get
		Set(ByVal Value As Double)
			On Error Resume Next
			If Location = 1 Then
				mvarPipePressureInletStatic = Value
			Else
				mvarPipePressureOutletStatic = Value
			End If
		End Set
	End Property

	Friend Overloads Property OutputTemperatureStatic(ByVal Location As Integer) As Double
		Get
			On Error Resume Next
			If Location = 1 Then
				OutputTemperatureStatic = mvarPipeTempInletStatic
			Else
				OutputTemperatureStatic = mvarPipeTempOutletStatic
			End If
		End Get
		Set(ByVal Value As Double)
			On Error Resume Next
			If Location = 1 Then
				mvarPipeTempInletStatic = Value
			Else
				mvarPipeTempOutletStatic = Value
			End If
		End Set
	End Property
	Friend Property U() As Single
		Get
			U = mvarU
		End Get
		Set(ByVal Value As Single)
			mvarU = Value
			' Both derived values are reset to -1 as a marker for "not set"; model 3 then fills
			' only the flux and model 4 only the rate, and empty units leave both at -1.
			mvarPipeHeatFlux = -1
			mvarPipeHeatRate = -1
			If UnitsExist(mvarU_Units) Then
				Select Case HeatTransferModel
					Case 3
						' U reads back the value just stored, so the flux uses the new value.
						mvarPipeHeatFlux = U * Convert_To_Btu_p_s_ft2(mvarU_Units)
					Case 4
						mvarPipeHeatRate = U * Convert_To_Btu_p_s(mvarU_Units)
				End Select
			End If
		End Set
	End Property
	Friend Property U_Units() As String
		Get
			U_Units = mvarU_Units
		End Get
		Set(ByVal Value As String)
			mvarU_Units = Value
			' All four derived values are reset to -1 before conversion; in models 2, 5, 6 and 7
			' the flux and rate keep that marker.
			mvarAmbientConvectionCoef = -1
			mvarInternalConvectionCoefUser = -1
			mvarPipeHeatFlux = -1
			mvarPipeHeatRate = -1
			'pre 6.8 set up for better output format in reports
			If UnitsExist(mvarU_Units) Then
				Select Case HeatTransferModel
					Case 2, 5, 6, 7
						Dim ConversionFactor As Single
						ConversionFactor = Convert_To_Btu_p_hr_ft2_R(mvarU_Units)
						' The internal coefficient comes from resistance 1 only when that
						' resistance is applied and its coefficient is positive; otherwise it
						' stays -1.
						If mvarHTResistance(1).Applied And mvarHTResistance(1).ConvectionCoeff > 0 Then
							mvarInternalConvectionCoefUser = ConversionFactor * mvarHTResistance(1).ConvectionCoeff
						End If
						' The ambient coefficient comes from resistance 6 only when that
						' resistance is applied with source type 0, so model 7 always leaves it at
						' -1.
						If mvarHTResistance(6).Applied <> 0 AndAlso (mvarHTResistance(6).ConductivitySourceType = 0 And HeatTransferModel <> 7) Then
							mvarAmbientConvectionCoef = ConversionFactor * mvarHTResistance(6).ConvectionCoeff
						End If
					Case 3
						' Uses the current U, so setting U then U_Units, or U_Units then U, gives
						' the same flux or rate.
						mvarPipeHeatFlux = U * Convert_To_Btu_p_s_ft2(mvarU_Units)
					Case 4
						mvarPipeHeatRate = U * Convert_To_Btu_p_s(mvarU_Units)
				End Select
			End If
		End Set
	End Property
	Friend Property RoughnessDB() As String
		Get
			RoughnessDB = mvarRoughnessDB
		End Get
		Set(ByVal Value As String)
			mvarRoughnessDB = Value
			' Setting the input roughness also overwrites the solver copy, so both views agree
			' until the solver copy is changed separately.
			mvarSolverRoughnessDB = mvarRoughnessDB
		End Set
	End Property


	Friend ReadOnly Property RoughnessDBSelect(Optional ByVal diaChangeType As diaChangeEnum = diaChangeEnum.diaSolver) As String
		Get
			'Choose diaChangeType based on Dia 
			'type set by calling subroutine

			Select Case diaChangeType
				' Roughness is not reduced for insulation, so the plain and reduced variants of
				' each kind return the same string.
				Case diaChangeEnum.diaInput, diaChangeEnum.diaInputReduced
					RoughnessDBSelect = mvarRoughnessDB
				Case diaChangeEnum.diaSolver, diaChangeEnum.diaSolverReduced
					RoughnessDBSelect = mvarSolverRoughnessDB
			End Select
		End Get
	End Property
	Friend ReadOnly Property InternalConvectionCoefUser() As Single
		Get
			InternalConvectionCoefUser = mvarInternalConvectionCoefUser
		End Get
	End Property

	''' <summary>
	''' With the default diaSolverReduced, the result is the stored solver width, reduced when
	''' internal insulation exists.
	''' </summary>
	Friend ReadOnly Property DuctWidthFeet(Optional ByVal diaChangeType As diaChangeEnum = diaChangeEnum.diaSolverReduced) As Double
		Get
			'Choose diaChangeType based on Dia 
			'type set by calling subroutine
			Select Case diaChangeType
				Case diaChangeEnum.diaInput
					DuctWidthFeet = mvarDuctWidthFeet
				Case diaChangeEnum.diaInputReduced
					If InternalInsulationExists Then
						' The input-reduced width is computed on each call, while the
						' solver-reduced width is read from a stored value.
						DuctWidthFeet = ReducedDuctDimensionForInternalInsulation(mvarDuctWidthFeet, False)
					Else
						DuctWidthFeet = mvarDuctWidthFeet
					End If
				Case diaChangeEnum.diaSolver
					DuctWidthFeet = mvarSolverDuctWidthFeet
				Case diaChangeEnum.diaSolverReduced
					If InternalInsulationExists Then
						DuctWidthFeet = mvarSolverDuctWidthFeetReduced
					Else
						DuctWidthFeet = mvarSolverDuctWidthFeet
					End If
			End Select
		End Get
	End Property

	Friend ReadOnly Property DuctHeightFeet(Optional ByVal diaChangeType As diaChangeEnum = diaChangeEnum.diaSolverReduced) As Double
		Get
			'Choose diaChangeType based on Dia 
			'type set by calling subroutine
			Select Case diaChangeType
				Case diaChangeEnum.diaInput
					DuctHeightFeet = mvarDuctHeightFeet
				Case diaChangeEnum.diaInputReduced
					If InternalInsulationExists Then
						' Follows the same rules as DuctWidthFeet, applied to the height.
						DuctHeightFeet = ReducedDuctDimensionForInternalInsulation(mvarDuctHeightFeet, False)
					Else
						DuctHeightFeet = mvarDuctHeightFeet
					End If
				Case diaChangeEnum.diaSolver
					DuctHeightFeet = mvarSolverDuctHeightFeet
				Case diaChangeEnum.diaSolverReduced
					If InternalInsulationExists Then
						DuctHeightFeet = mvarSolverDuctHeightFeetReduced
					Else
						DuctHeightFeet = mvarSolverDuctHeightFeet
					End If
			End Select
		End Get
	End Property


	Friend Property SP_X(ByVal Index As Integer) As Single
		Get
			' No error handler here, so an index outside mvarSP_X raises an error to the caller.
			SP_X = mvarSP_X(Index)
		End Get
		Set(ByVal Value As Single)
			mvarSP_X(Index) = Value
		End Set
	End Property

	Friend Property SP_Y(ByVal Index As Integer) As Single
		Get
			SP_Y = mvarSP_Y(Index)
		End Get
		Set(ByVal Value As Single)
			mvarSP_Y(Index) = Value
		End Set
	End Property

	Friend ReadOnly Property HToP() As Single
		Get
			HToP = mvarHToP
		End Get
	End Property

	Friend Property vp(Optional ByVal Location As Integer = 1) As Single
		Get
			On Error Resume Next
			' The default Location 1 reads the inlet; any other value reads the outlet.
			If Location = 1 Then vp = mvarvpInlet Else vp = mvarvpOutlet
		End Get
		Set(ByVal Value As Single)
			On Error Resume Next
			If Location = 1 Then mvarvpInlet = Value Else mvarvpOutlet = Value
		End Set
	End Property

	Friend Property rho() As Single
		Get
			rho = mvarrho
		End Get
		Set(ByVal Value As Single)
			Dim FluidObj As CFluid
			FluidObj = New CFluid
			' HToP and the downstream pump refresh run only when the density actually changes.
			If mvarrho <> Value Then
				mvarrho = Value
				mvarHToP = mvarrho * SystemData.Gravity * 0.0069444438888889
				' A downstream junction of type 17 has its JPump recompute values that depend on
				' density.
				If DownstreamJctIndex > 0 AndAlso JctObj(DownstreamJctIndex).JctType = 17 Then
					JctObj(DownstreamJctIndex).JPump.UpdateDensityDependentValues()
				End If
			End If
			' The scaled curve is rebuilt on every assignment, even an unchanged one, provided
			' density and the reduced solver ID are both positive.
			If mvarrho > 0 And IDFeet(diaChangeEnum.diaSolverReduced) > 0 Then
				Select Case SystemData.VariableProperties
					' Cases 1 and 3 use this pipe's own fluid and viscosity data; every other
					' setting uses project fluid 1 and the system viscosity data.
					Case 1, 3
						If ViscosityData.ViscosityModel = 6 Then
							FluidObj = SystemData.ProjectFluid(FluidIndex)
							If FluidObj.NSLScaleIDFeet > 0 Then
								' The parentheses make the ID an expression, so even a ByRef
								' parameter cannot write back into IDFeet.
								Call NSLCalcScaledCurve(FluidObj.NSLScaleIDFeet, FluidObj.NSLScaleData, (IDFeet(diaChangeEnum.diaSolverReduced)), NSLResistanceData, rho)
							End If
							FluidObj = Nothing
						End If
					Case Else
						FluidObj = SystemData.ProjectFluid(1)
						If SystemData.ViscosityData.ViscosityModel = 6 Then
							FluidObj = SystemData.ProjectFluid(1)
							If FluidObj.NSLScaleIDFeet > 0 Then
								Call NSLCalcScaledCurve(FluidObj.NSLScaleIDFeet, FluidObj.NSLScaleData, (IDFeet(diaChangeEnum.diaSolverReduced)), NSLResistanceData, rho)
							End If
							FluidObj = Nothing
						End If
				End Select
			End If
		End Set
	End Property

	Friend Property mu() As Single
		Get
			mu = mvarmu
		End Get
		Set(ByVal Value As Single)
			mvarmu = Value
		End Set
	End Property

	Friend ReadOnly Property LengthTotalMeters() As Single
		Get
			LengthTotalMeters = mvarLengthTotalMeters
		End Get
	End Property

	Friend Property ViscosityData() As CViscosityModel
		Get
			On Error Resume Next
			ViscosityData = mvarViscosityData
		End Get
		Set(ByVal Value As CViscosityModel)
			On Error Resume Next
			mvarViscosityData = Nothing
			mvarViscosityData = Value
		End Set
	End Property

	Friend Sub ChkPipeMSTConsistency(ByRef SourcePipeIndex As Integer, ByRef SourcePipeGeom As Integer, ByRef ErrorFlag As Integer, ByRef ErrorString As String)
		'SourcePipeIndex & SourcePipeType multiply tested duing CTRLFILEVRSN=8
		'6.9 changes variabels names
		'PipeIndex, mvarGeometry, mvarDiameter, mvarPipeHTDiameterUnits, 
		' mvarA, mvarB, mvarA1, mvarA2, mvarB1, mvarB2
		Dim SourceIndex As Integer
		Dim SourceType As Integer
		Dim sDiameter As Single
		Dim sDiameterUnits As String
		Dim sDimension1 As Single
		Dim sDimension1Units As String
		Dim sDimension2 As Single
		Dim sDimension2Units As String

		' Outputs are cleared so the caller sees flag 0 and an empty string unless the final
		' branch sets the error.
		ErrorFlag = 0
		ErrorString = ""
		' An index of 0 means check this pipe with its own geometry; otherwise the given pipe
		' index and geometry supply the true size.
		If SourcePipeIndex = 0 Then
			SourceType = mvarGeometry
			SourceIndex = PipeIndex
		Else
			SourceType = SourcePipeGeom
			SourceIndex = SourcePipeIndex
		End If
		'Get the true size from it's material, size & material type
		If SourceType = 0 Then
			GetTrueSize(SourceIndex, sDiameter, sDiameterUnits)
		Else
			GetTrueDimNonCyl(SourceIndex, sDimension1, sDimension1Units, sDimension2, sDimension2Units, sDiameter, sDiameterUnits)
		End If

		'First case: true dia found. Could be because the pipe
		'is cylindrical, or because it is non-cylindrical and has
		'cylindrical part
		If (sDiameter > 0 And SourceType = 0) Then
			' When checking this pipe and both unit strings exist, the true diameter is converted
			' through feet into the pipe's existing units. For example, 2 in shown in feet becomes
			' 2 times the inch-to-feet factor times the feet factor of 1.
			If SourcePipeIndex = 0 And UnitsExist(sDiameterUnits) _
			And UnitsExist(mvarIDUnits) Then
				mvarID = sDiameter * Convert_To_Feet(sDiameterUnits) _
						* Convert_From_Feet(mvarIDUnits)

				mvarIDUnits = mvarIDUnits.Trim()
			Else
				' Otherwise the source's raw value and units replace the pipe's values.
				mvarID = sDiameter
				mvarIDUnits = sDiameterUnits.Trim()
			End If
			'Second case.  No round dia; use non-cylindrical dims
		ElseIf (sDimension1 > 0 And sDimension2 > 0) And Not (SourceType = 0) Then
			'Use first dimension
			If SourcePipeIndex = 0 And UnitsExist(sDimension1Units) _
					And UnitsExist(mvarNonCylinderDimension1Units) Then
				mvarNonCylinderDimension1 = sDimension1 * Convert_To_Feet(sDimension1Units) _
					* Convert_From_Feet(mvarNonCylinderDimension1Units)
				mvarNonCylinderDimension1Units = mvarNonCylinderDimension1Units.Trim()
			Else
				mvarNonCylinderDimension1 = sDimension1
				mvarNonCylinderDimension1Units = sDimension1Units
			End If
			'Use second dimension
			If SourcePipeIndex = 0 And UnitsExist(sDimension2Units) _
						 And UnitsExist(mvarNonCylinderDimension2Units) Then
				mvarNonCylinderDimension2 = sDimension2 * Convert_To_Feet(sDimension2Units) _
				   * Convert_From_Feet(mvarNonCylinderDimension2Units)
				mvarNonCylinderDimension2Units = mvarNonCylinderDimension2Units.Trim()
			Else
				mvarNonCylinderDimension2 = sDimension2
				mvarNonCylinderDimension2Units = sDimension2Units
			End If
			'Also get the ID
			If SourcePipeIndex = 0 And UnitsExist(sDiameterUnits) _
		   And UnitsExist(mvarIDUnits) Then
				mvarID = sDiameter * Convert_To_Feet(sDiameterUnits) _
						* Convert_From_Feet(mvarIDUnits)

				mvarIDUnits = mvarIDUnits.Trim()
			Else
				mvarID = sDiameter
				mvarIDUnits = sDiameterUnits.Trim()
			End If
		ElseIf (Not EmptyString(Material) Or Not EmptyString(Size) _
			Or Not EmptyString(MaterialType)) Then
			'No info on material-size-materialtype
			ErrorString = "Pipe " & ToSTR(mvarNumber) _
				& ", error setting '" & Material & " " _
				& Size & " " & MaterialType
			ErrorFlag = 1
		End If
	End Sub

	Friend Sub UpdatePipeOnMSTAndIDChange()
		' The ID change is applied first so that area, loss K, wall thickness and convection
		' coefficients are all derived from it in this order.
		Call IDChange()
		CalcPipeArea(diaChangeEnum.diaInput, False)
		' Additional loss K is recomputed only when the pipe has losses listed.
		If PipeLossString <> "" Then Call UpdateAdditionalLossK(diaChangeEnum.diaInput)
		Call UpdateHTWallThickness(diaChangeEnum.diaInput)
		Call UpdateConvCoefficients(0)
	End Sub

	Friend Function RemoveDisconnectedDBs(Optional ByRef CheckOnly As Boolean = False) As Boolean
		Dim LocalIndex As Integer
		Dim I As Integer
		Dim Delete As Boolean
		On Error Resume Next
		'HT
		RemoveDisconnectedDBs = False
		' Each removal restarts the scan from entry 1, and the loop ends after a full pass removes
		' nothing. With CheckOnly set, Delete is never set, so only one pass runs and only the
		' first bad entry is reported.
		Delete = True
		Do While Delete = True
			Delete = False
			'Remove database approach
			For I = 1 To mvarNumCostDBsUsed
				' The %ALL% entry stops the scan, so entries after it are never checked.
				If mvarCostDBDesc(I) = "%ALL%" Then Exit For
				LocalIndex = GetDBIndex(mvarCostDBDesc(I))
				If LocalIndex = 0 Then
					If CheckOnly = False Then
						Call RemoveCostDB(mvarCostDBDesc(I))
						Delete = True
					End If
					RemoveDisconnectedDBs = True
					Exit For
				Else
					' An entry is removed when its database is missing, or when neither field 12
					' nor field 13 is connected.
					If Not DatabaseObj(LocalIndex).IsDBFieldConnected(12) And _
							Not DatabaseObj(LocalIndex).IsDBFieldConnected(13) Then
						If CheckOnly = False Then
							Call RemoveCostDB(mvarCostDBDesc(I))
							Delete = True
						End If
						RemoveDisconnectedDBs = True
						Exit For
					End If
				End If
			Next I
		Loop
		' An empty list gets the %ALL% entry, so the list never ends up empty after this call.
		If mvarNumCostDBsUsed = 0 Then
			Call AddCostDB("%ALL%") 'to get any spec!
		End If
	End Function

	Friend Sub AddNewLossToPipe(ByRef RefID As Integer, ByRef LocalQuantity As Integer,
		Optional ByRef LossCategory As CAddLoss.addlossCatEnum = -1, Optional ByRef LocalAngle As Single = 0,
		Optional ByRef LocalAreaRatio As Single = 0)
		Dim I As Integer
		On Error Resume Next
		' A RefID of zero or less is ignored.
		If RefID <= 0 Then Exit Sub
		' LossCategory is ByRef, so looking up the category here also changes the caller's
		' variable.
		If LossCategory = -1 Then LossCategory = AddLossMgr.GetAddLossCatFromRef(RefID)
		I = AddLossMgr.GetAddLossIndex(RefID)
		Call mvarAddLossObj.AddNewLoss(LossCategory, RefID, LocalQuantity, LocalAngle, LocalAreaRatio, I)
		' The loss string is rebuilt before K is recomputed from the input dimensions, so both
		' reflect the new entry.
		mvarPipeLossString = mvarAddLossObj.BuildLossString()
		Call UpdateAdditionalLossK(diaChangeEnum.diaInput)
	End Sub

	Friend Sub CombineLossesFromPipe(ByRef OtherPipeIndex As Integer)
		Dim I As Integer
		Dim J As Integer
		On Error Resume Next
		' A missing source pipe leaves this pipe's losses unchanged; with On Error Resume Next, a
		' failing entry is skipped and the loop goes on.
		If PipeObj(OtherPipeIndex) Is Nothing Then Exit Sub
		With PipeObj(OtherPipeIndex).AddLossObj
			For I = 1 To .NumAddLosses
				' Each loss ID from the other pipe is mapped to its manager index before it is
				' appended to this pipe's losses.
				J = AddLossMgr.GetAddLossIndex(.LossID(I))
				Call mvarAddLossObj.AddNewLoss(.LossCategory(I), .LossID(I), .Quantity(I), .Angle(I), .AreaRatio(I), J)
			Next I
		End With
		mvarPipeLossString = mvarAddLossObj.BuildLossString()
		Call UpdateAdditionalLossK(diaChangeEnum.diaInput)
	End Sub

End Class
