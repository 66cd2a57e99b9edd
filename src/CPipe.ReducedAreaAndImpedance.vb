' Gathers several CPipe members: constraint list upkeep, the flow area left after internal
' insulation for each geometry, cumulative length and interpolated elevation along the length
' segments, lookup of pipe design alert limits in fixed units for graph arrows, impedance display
' conversion, and the special symbol test. The length and elevation routines share the 1-based
' segment arrays bounded by mvarNumLengthSegments. The reduced area relies on
' ReducedHydraulicDiameterForInternalInsulation and ReducedDuctDimensionForInternalInsulation for
' geometries 0, 3 and 4.
Option Strict Off
Option Explicit On

Partial Friend Class CPipe

	'Number of length segments
	
	'NonCylindrical dimensions
	
	'Geometry index
	
	'Used to find nums for design alerts
	
	'Used to find nums for constraints
	
	'GSC worksheet function availability
	
	'Analysis/staged solver solution
	
	'Duct solver dimensions
	
	'Added to hold one dimensional values
	
	'Length segments

	Friend Sub DeleteConstraint(ByRef Index As Integer)
		If EXE_Mode Then On Error Resume Next
		' Removes a name by copying the last name into its slot and then shrinking the count, so
		' the order of names is not kept. Deleting the last index copies it onto itself.
		mvarConstraintName(Index) = mvarConstraintName(mvarNumConstraints)
		mvarNumConstraints = mvarNumConstraints - 1
		If mvarNumConstraints > 0 Then
			ReDim Preserve mvarConstraintName(mvarNumConstraints)
		Else
			' With no constraints left, the array is reset to the same state ClearConstraints
			' leaves.
			ReDim mvarConstraintName(1)
		End If
	End Sub
	
	Friend Sub ClearConstraints()
		mvarNumConstraints = 0
		ReDim mvarConstraintName(1)
	End Sub
	
	Private Function ReducedAreaForInternalInsulation(Optional ByRef diaChangeType As diaChangeEnum = GlobalMod.diaChangeEnum.diaSolver, Optional ByRef ErrorFlag As Boolean = False) As Single
		If EXE_Mode Then On Error Resume Next
		Dim InputSolverValue As Single
		Dim HeightFt As Single
		Dim WidthFt As Single
		Dim DiaFt As Single
		Dim DuctWidthFt As Single
		Dim DuctHeightFt As Single

		' Takes the input or solver area as the starting value. Any other change type leaves it at
		' zero, which the geometry checks below clamp.
		Select Case diaChangeType
			Case diaChangeEnum.diaInput, diaChangeEnum.diaInputReduced
				InputSolverValue = mvarArea
				DiaFt = mvarIDFeet
			Case diaChangeEnum.diaSolver, diaChangeEnum.diaSolverReduced
				InputSolverValue = mvarSolverAreaSqFt
				DiaFt = mvarSolverIDFeet
			Case Else
				'do nothing
		End Select

		' For geometry 0 or 3, any applied internal resistance in entries 3 to 5 replaces the area
		' with pi/4 times the reduced hydraulic diameter squared. For example, a 1 ft diameter
		' gives 0.785 sq ft.
		Select Case mvarGeometry
			Case 0, 3
				'Calculate value (properly reduced for internal insulation) if internal insulation applied
                For i As Integer = 3 To 5
                    With mvarHTResistance(i)
                        If .InternalResistanceFlag = -1 And .Applied <> 0 Then
                            InputSolverValue = 0.785398175 * (ReducedHydraulicDiameterForInternalInsulation(diaChangeType, False) ^ 2)
                        End If
                    End With
                Next
				' A non-positive area is replaced by 0.00001 and ErrorFlag is set, so the returned
				' area stays positive.
				If InputSolverValue <= 0 Then
					InputSolverValue = 0.00001
					ErrorFlag = True
				End If
			Case 1
				If CommonStrings.UnitsExist(mvarNonCylinderDimension1Units) And CommonStrings.UnitsExist(mvarNonCylinderDimension2Units) Then
					'Width
					WidthFt = UNITS.Convert_To_Feet(mvarNonCylinderDimension1Units) * mvarNonCylinderDimension1
					WidthFt = WidthFt - 2.0# * InternalInsulationTotalThicknessFt
					'Height
					HeightFt = UNITS.Convert_To_Feet(mvarNonCylinderDimension2Units) * mvarNonCylinderDimension2
					' Treats dimension 1 as the outer diameter and dimension 2 as the inner one.
					' Only the outer diameter is reduced by insulation. For example, W=2,
					' thickness 0.25 gives 1.5; with H=1, the area is 0.785*(2.25-1)=0.98. If
					' either unit is missing, the starting area is kept.
					InputSolverValue = 0.785398175 * (WidthFt ^ 2 - HeightFt ^ 2)
					If InputSolverValue <= 0 Then
						InputSolverValue = 0.00001
						ErrorFlag = True
					End If
				End If
			Case 2
				'Do nothing... handled in Select Case diaChangeType above
			Case 4
				'Duct
				DuctWidthFt = ReducedDuctDimensionForInternalInsulation(mvarSolverDuctWidthFeet, False)
				DuctHeightFt = ReducedDuctDimensionForInternalInsulation(mvarSolverDuctHeightFeet, False)
				' A rectangular duct's area is its reduced width times its reduced height. For
				' example, 2 ft by 1 ft gives 2 sq ft.
				InputSolverValue = DuctWidthFt * DuctHeightFt
				If InputSolverValue <= 0 Then
					InputSolverValue = 0.00001
					ErrorFlag = True
				End If
			Case Else
				'do nothing
		End Select

		ReducedAreaForInternalInsulation = InputSolverValue

	End Function
	
	Friend Function LengthCumulative(ByVal Index As Integer) As Single
		If EXE_Mode Then On Error Resume Next
		Dim i As Integer
		Dim LengthFt As Single

		LengthFt = 0.0#
		' An index at or past the segment count returns the total length. Otherwise the first
		' Index segments are summed, and an index of 0 or less gives 0. For example, segments 10,
		' 20, 30 with Index 2 give 30.
		If Index >= mvarNumLengthSegments Then
			Index = mvarNumLengthSegments
			LengthFt = LengthTotalFeet
		Else
			For i = 1 To Index
				LengthFt = LengthFt + mvarLengthSegmentLengthFeet(i)
			Next i
		End If


		LengthCumulative = LengthFt
	End Function
	
	Friend Function DesignAlertExists_FathomArrow(ByRef GraphParam As GraphProfileEnum, ByRef MaxMin As MaxMinEnum, ByRef DesignAlertValue As Single, Optional ByRef DesignAlertName As String = "") As Boolean
		Dim i As Integer
		Dim j As Integer
		Dim k As Integer
		Dim exists As Boolean

		DesignAlertValue = 0.0#
		exists = False
		' Only pipe-type alert sets are searched. The first parameter matching MaxMin and the code
		' for GraphParam wins and is converted to psia, lbm/s, deg R, cfs or ft/s. DesignAlertName
		' holds the last pipe set examined, so it is only meaningful when the result is True.
		For i = 1 To NumDesignAlerts
			j = DesignAlertMgr.GetDAIndexFromSetID(mvarDesignAlertSetID(i))
			If DesignAlertMgr.DesignAlertSet(j).DASetObjType = objtypesEnum.objtypePipe Then
				DesignAlertName = DesignAlertMgr.DesignAlertSet(j).DASetName
				For k = 1 To DesignAlertMgr.DesignAlertSet(j).NumDesignAlertParams
					With DesignAlertMgr.DesignAlertSet(j).DesignAlertParam(k)
						If .MinMax = MaxMin Then
							Select Case GraphParam
								Case GraphProfileEnum.GraphProfilePressureStagnation
									If .Parameter = 13 Then
										exists = True
										DesignAlertValue = UNITS.ConvertPressure(.Value, .Units, "psia", -1)
										GoTo getout
									End If
								Case GraphProfileEnum.GraphProfilePressureStatic
									If .Parameter = 10 Then
										exists = True
										DesignAlertValue = UNITS.ConvertPressure(.Value, .Units, "psia", -1)
										GoTo getout
									End If
								Case GraphProfileEnum.GraphProfileMassFlowrate
									If .Parameter = 4 Then
										exists = True
										DesignAlertValue = .Value * UNITS.Convert_To_lbm_s(.Units)
										GoTo getout
									End If
								Case GraphProfileEnum.GraphProfileTemperatureStatic
									If .Parameter = 34 Then
										exists = True
										DesignAlertValue = UNITS.ConvertTemperature(.Value, .Units, "deg. R")
										GoTo getout
									End If
								Case GraphProfileEnum.GraphProfileTemperatureStagnation
									If .Parameter = 37 Then
										exists = True
										DesignAlertValue = UNITS.ConvertTemperature(.Value, .Units, "deg. R")
										GoTo getout
									End If
								Case GraphProfileEnum.GraphProfileVolumetricFlowrate
									If .Parameter = 3 Then
										exists = True
										DesignAlertValue = .Value * UNITS.Convert_To_CFS(.Units)
										GoTo getout
									End If
								Case GraphProfileEnum.GraphProfileVelocity
									If .Parameter = 7 Then
										exists = True
										DesignAlertValue = .Value * UNITS.Convert_to_FPS(.Units)
										GoTo getout
									End If
							End Select
						End If
					End With
				Next k
			End If
		Next i
getout: 
		DesignAlertExists_FathomArrow = exists
	End Function
	
	Private Function ImpedanceUserUnits() As String
		'Returns constant impedance units (pressure / (mass flow))
		ImpedanceUserUnits = ParameterData.PreferredUnits(12) & "/(" & ParameterData.PreferredUnits(5) & ")"
	End Function
	
	Private Function ImpedanceUserValue() As Single
		'Converts internal value to user units as defined above
		'For display in forms only
		Dim tempUserP As Single
		Dim tempUserW As Single
		
		' A non-positive B leaves the function at its default of 0. Otherwise B is scaled by the
		' preferred pressure factor and divided by the preferred mass flow factor.
		If B <= 0 Then
			'Do nothing... return zero
		Else
			'No need to clean up strings (no symbolic units)
			tempUserP = UNITS.ConvertPressure(1, "", ParameterData.PreferredUnits(12), -1)
			tempUserW = UNITS.Convert_from_lbm_s(ParameterData.PreferredUnits(5))
			ImpedanceUserValue = (B * tempUserP) / tempUserW
		End If
		
	End Function
	
	Friend Function IntermedElevFt(ByRef LocationFt As Single) As Single
		Dim i As Integer
		Dim LengthFt As Single
		Dim lengthstartft As Single
		Dim lengthendft As Single
		Dim elevstartft As Single
		Dim elevendft As Single

		' Locations at or before the start return the inlet elevation, and those at or past the
		' total length return the outlet elevation.
		If LocationFt <= 0.0 Then
			IntermedElevFt = PipeElevationFeet(1)
		ElseIf LocationFt >= LengthTotalFeet Then 
			IntermedElevFt = PipeElevationFeet(2)
		Else
			LengthFt = 0.0#
			lengthstartft = 0.0#
			' Finds the first segment whose end passes the location and interpolates linearly
			' between its start elevation (the previous segment's end, or the inlet for segment 1)
			' and its end elevation. For example, segments 10 and 10 with end elevations 5 and 8
			' and a location of 15 give 6.5. If the segments sum to less than the location, the
			' result stays 0.
			For i = 1 To mvarNumLengthSegments
				LengthFt = LengthFt + mvarLengthSegmentLengthFeet(i)
				If LocationFt < LengthFt Then
					If i = 1 Then
						elevstartft = PipeElevationFeet(1)
					Else
						elevstartft = mvarLengthSegmentEndElevFeet(i - 1)
					End If
					elevendft = mvarLengthSegmentEndElevFeet(i)
					lengthendft = LengthFt
					IntermedElevFt = CommonNumbers.Interpolate_Y(LocationFt, lengthstartft, lengthendft, elevstartft, elevendft)
					Exit For
				Else
					lengthstartft = LengthFt
				End If
			Next i
		End If
	End Function
	
	Friend Function SpecialSymbolsExist() As Boolean
		Dim tempExists As Boolean
		
		tempExists = False
		' Special symbols are shown only for a pipe with a positive index. They appear when it has
		' a special condition, or when it is a GSC goal or variable while GSC access is set to
		' use.
		If PipeIndex > 0 Then
			If SpecialCondition > 0 Then
				tempExists = True
			ElseIf IsGSCGoal And (FORMMDI.gscAccess = gscAccessEnum.gscAccessUse) Then  
				tempExists = True
			ElseIf IsGSCVariable And (FORMMDI.gscAccess = gscAccessEnum.gscAccessUse) Then  
				tempExists = True
			End If
		End If
		
		SpecialSymbolsExist = tempExists
		
	End Function
End Class
