' Copies selected tank properties from another junction's tank into this tank, and builds the text
' lines that describe this tank's properties in the network grid popup. Both methods use the same
' jctTanklistItems codes. The copy routine reads that code from each checked grid row's RowData.
' The popup routine records the code for each line it builds. The copy routine checks transient
' model choices and transient data units as it goes. It reports any problem by adding messages to
' the parent junction's error list, which it reaches through GlobalMod.JctObj(ParentJctIndex).
Imports VB = Microsoft.VisualBasic

Partial Friend Class CJctTank
	
	
	
	''' <summary>
	''' Returns True once at least one error message has been added for this junction. It returns
	''' False when nothing was rejected, and also when no rows are checked. Each checked row copies
	''' one group of values from SourceJct's tank into this tank. Rows are handled in grid order, so
	''' a row can depend on values that an earlier row has just copied.
	''' </summary>
	Public Function CopyJctTypeDataFromGrid(ByRef SourceJct As CJctCommon, ByRef GEGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic) As Boolean
        ' -------------------------------------------------------
        ' Goes through the grid based on what is selected (checked rows)
        ' and move the data from the incoming structure to the destination
        ' structure.
        ' -------------------------------------------------------
        Dim TempTank As CJctTank
		' PipeIndex is the source pipe position that feeds the current pipe in the K factor and
		' pipe depth copies.
		Dim PipeIndex As Integer
        Dim IndxCurrentPipe As Integer
		Dim TempString As String
		Dim CountOne As Integer
        ' TransientError is declared outside the row loop, so its value carries over to every
        ' later row in the same call. Only the transient model row resets or sets it.
        Dim TransientError As Boolean ' True if there are transient errors
		
		' In EXE_Mode, any statement that raises an error is skipped and the loop goes on. A run
		' can therefore copy some groups and not others.
		If EXE_Mode = True Then On Error Resume Next
		
		' Initialization

		CopyJctTypeDataFromGrid = False
		TransientError = False
		' TempTank refers to the source junction's tank. The code only reads from it.
		TempTank = SourceJct.JTank
		
		' Need to see if all items in the reservoir editor
		' grid are selected
		For IndxCurrentPipe = 0 To GEGrid.Rows - 1
			If GEGrid.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, IndxCurrentPipe, 1) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked Then
				' Need to make append all of the information to the end of the
				' existing arrays 'JTank' in this pipe object.
				' -------------------------------------
				' GRID --> COMMON STRUCTURE
				' -------------------------------------
				Select Case GEGrid.RowData(IndxCurrentPipe)
					Case jctTanklistItems.jctTanklistTankType
						' If this row comes before the transient model row, the pairing check
						' further down uses the newly copied TankType rather than the old one.
						TankType = TempTank.TankType
					Case jctTanklistItems.jctTanklistKnownParameters
						KnownParametersInitially = TempTank.KnownParametersInitially
					Case jctTanklistItems.jctTanklistLiquidElevation
						LiquidSurfaceType = TempTank.LiquidSurfaceType
						LiquidElevation = TempTank.LiquidElevation
						LiquidElevationUnits = TempTank.LiquidElevationUnits
					Case jctTanklistItems.jctTanklistSurfPres
						SurfacePressure = TempTank.SurfacePressure
						SurfacePressureUnits = TempTank.SurfacePressureUnits
					Case jctTanklistItems.jctTanklistDensity
						Density = TempTank.Density
						' The density and temperature units are trimmed when copied. The other
						' units are copied as they are.
						DensityUnits = TempTank.DensityUnits.Trim
					Case jctTanklistItems.jctTanklistTemperature
						Temperature = TempTank.Temperature
						TemperatureUnits = TempTank.TemperatureUnits.Trim
					Case jctTanklistItems.jctTanklistBalEnergy
						BalanceEnergy = TempTank.BalanceEnergy
					Case jctTanklistItems.jctTanklistBalConcentration
						BalanceConcentration = TempTank.BalanceConcentration
					Case jctTanklistItems.jctTanklistTankElevationBottom
						TankElevationBottom = TempTank.TankElevationBottom
						TankElevationBottomUnits = TempTank.TankElevationBottomUnits
					Case jctTanklistItems.jctTanklistTankHeight
						TankHeight = TempTank.TankHeight
						TankHeightUnits = TempTank.TankHeightUnits
					Case jctTanklistItems.jctTanklistTankArea
						UseTankVolumeData = TempTank.UseTankVolumeData
						TankArea = TempTank.TankArea
						TankAreaUnits = TempTank.TankAreaUnits
						' The existing volume data is cleared before CopyMeFrom runs, so no points
						' from the old table remain among the copied ones.
						ClearAllTankVolumeData(False)
						TankVolumeData.CopyMeFrom(TempTank.TankVolumeData)
					Case jctTanklistItems.jctTanklistPolytropicConstant
						PolytropicConstant = TempTank.PolytropicConstant
					Case jctTanklistItems.jctTanklistPressureMax
						PressureMax = TempTank.PressureMax
						PressureMaxUnits = TempTank.PressureMaxUnits
					Case jctTanklistItems.jctTanklistPressureMin
						PressureMin = TempTank.PressureMin
						PressureMinUnits = TempTank.PressureMinUnits
					Case jctTanklistItems.jctTanklistTransientModel
						' The flag is reset here so each check of the transient model starts
						' clean. Its result then decides whether the transient data rows handled
						' later in this call are copied.
						TransientError = False
						' Validate that the model selected is OK for the specific tank model
						Select Case TankType
							Case 0
								Select Case TempTank.TransientModel
									Case 3 ' invalid pairing
										TransientError = True
								End Select
							Case 1
								Select Case TempTank.TransientModel
									Case 1 ' invalid pairing
										TransientError = True
									Case 3 ' invalid pairing
										TransientError = True
								End Select
							Case 2
								Select Case TempTank.TransientModel
									Case 1 ' invalid pairing
										TransientError = True
									Case 2 ' invalid pairing
										TransientError = True
								End Select
						End Select
						' When the pairing is rejected, TransientModel keeps its old value, and a
						' message naming the junction by its number goes to the parent junction.
						If TransientError = True Then
							' Add an error message explaining that the reservoir model does not
							' allow the selected transient type.
							GlobalMod.JctObj(ParentJctIndex).AddStringToErrorArray("Junction J" & ToSTR(GlobalMod.JctObj(ParentJctIndex).Number) & " - Invalid Transient Type for currently applied Tank Model")
							CopyJctTypeDataFromGrid = True
						Else
							TransientModel = TempTank.TransientModel
						End If
					Case jctTanklistItems.jctTanklistKFactors
						' Pipes are numbered from 1. When both junctions have the same pipe count,
						' each pipe takes the source value at the same position. Otherwise, every
						' pipe takes source pipe 1's values. For example, if this junction has 3
						' pipes and the source has 2, all three pipes get the source's pipe-1
						' K_In, K_Out, LossType and R_D.
						For CountOne = 1 To NumJctTypePipes
							If NumJctTypePipes = SourceJct.NumberOfPipes Then
								PipeIndex = CountOne
							Else
								PipeIndex = 1
							End If
							mvarK_In(CountOne) = TempTank.K_In(PipeIndex)
							mvarK_Out(CountOne) = TempTank.K_Out(PipeIndex)
							mvarLossType(CountOne) = TempTank.LossType(PipeIndex)
							mvarR_D(CountOne) = TempTank.R_D(PipeIndex)
						Next CountOne
					Case jctTanklistItems.jctTanklistPipeDepth
						' The elevation flag and depth units are copied once. The per-pipe depths
						' then follow the same pipe-count rule as the K factors.
						UsePipeElevation = TempTank.UsePipeElevation
						DepthUnits = TempTank.DepthUnits
						For CountOne = 1 To NumJctTypePipes
							If NumJctTypePipes = SourceJct.NumberOfPipes Then
								PipeIndex = CountOne
							Else
								PipeIndex = 1
							End If
							mvarPipeDepthElev(CountOne) = TempTank.PipeDepthElev(PipeIndex)
						Next CountOne
					Case jctTanklistItems.jctTanklistFluid
						FluidName = TempTank.FluidName
					Case jctTanklistItems.jctTanklistFirstTransientData
						' Skipped when a transient model row handled earlier in this call was
						' rejected. If the model row is unchecked or comes later in the grid,
						' TransientError is still False here and the data is checked normally.
						If TransientError = False Then
							' The expected units come from this tank's current TransientModel,
							' which may have just been copied. For example, model 2 expects
							' SurfacePressureUnits, and model 3 expects PressureMaxUnits.
							Select Case TransientModel
								Case 0 ' None
									TempString = "None"
								Case 1 ' Liquid Surface Elevation
									TempString = LiquidElevationUnits
								Case 2 ' Surface Pressure
									TempString = SurfacePressureUnits
								Case 3 ' Relief Pressure
									TempString = PressureMaxUnits
							End Select
							' Rejected only when all three hold: the source data's first Y units
							' differ from the expected units, the expected units exist, and the
							' source units are not "Percent". For example, expected "psia" with
							' source "bar" is rejected, and "Percent" data is always accepted.
							If TempString <> TempTank.TransientData(0).YUnits(1) And UnitsExist(TempString) = True And TempTank.TransientData(0).YUnits(1) <> "Percent" Then
								Call GlobalMod.JctObj(ParentJctIndex).AddStringToErrorArray("Junction J" & ToSTR(GlobalMod.JctObj(ParentJctIndex).Number) & " - New transient data units (" & TempTank.TransientData(0).YUnits(1) & ") do not match original Tank Model/Transient Type units (" & TempString & ").")
								Call GlobalMod.JctObj(ParentJctIndex).AddStringToErrorArray("  -- Set the transient data units for J" & ToSTR(GlobalMod.JctObj(ParentJctIndex).Number) & " by selecting the correct Tank Model/Transient Type units")
								Call GlobalMod.JctObj(ParentJctIndex).AddStringToErrorArray("  -- on the Model/Transient tabs, or by applying changes to the J" & ToSTR(GlobalMod.JctObj(ParentJctIndex).Number) & " Reservoir Model and Transient Type.")
								CopyJctTypeDataFromGrid = True
							Else
								' The old first data set is cleared before copying, and the
								' percent flag is copied along with the data so the data is read
								' the same way it was in the source.
								ClearAllTransientData(0, False)
								TransientData(0).CopyMeFrom(TempTank.TransientData(0))
								PctDependentValues = TempTank.PctDependentValues
							End If
						End If
					Case jctTanklistItems.jctTanklistSecondTransientData
						If TransientError = False Then
							Select Case TransientModel
								Case 0 ' None
									TempString = "None"
								Case 1 ' Liquid Surface Elevation
									TempString = LiquidElevationUnits
								Case 2 ' Surface Pressure
									TempString = SurfacePressureUnits
								Case 3 ' Relief Pressure
									TempString = PressureMaxUnits
							End Select
							' Same unit rule as the first data set, applied to data set index 1.
							If TempString <> TempTank.TransientData(1).YUnits(1) And UnitsExist(TempString) = True And TempTank.TransientData(1).YUnits(1) <> "Percent" Then
								Call GlobalMod.JctObj(ParentJctIndex).AddStringToErrorArray("Junction J" & ToSTR(GlobalMod.JctObj(ParentJctIndex).Number) & " - New transient data units (" & TempTank.TransientData(1).YUnits(1) & ") do not match original Tank Model/Transient Type units (" & TempString & ").")
								Call GlobalMod.JctObj(ParentJctIndex).AddStringToErrorArray("  -- Set the transient data units for J" & ToSTR(GlobalMod.JctObj(ParentJctIndex).Number) & " by selecting the correct Tank Model/Transient Type units")
								Call GlobalMod.JctObj(ParentJctIndex).AddStringToErrorArray("  -- on the Model/Transient tabs, or by applying changes to the J" & ToSTR(GlobalMod.JctObj(ParentJctIndex).Number) & " Reservoir Model and Transient Type.")
 								CopyJctTypeDataFromGrid = True
							Else
								' Clearing and copying index 1 leaves the first data set as it is.
								ClearAllTransientData(1, False)
								TransientData(1).CopyMeFrom(TempTank.TransientData(1))
								PctDependentValues = TempTank.PctDependentValues ' set to 1 to use percent data for any item
							End If
						End If
					Case jctTanklistItems.jctTanklistTransientSpecialCondition
						TransientSpecialCondition = TempTank.TransientSpecialCondition
					Case jctTanklistItems.jctTanklistRepeatTransient
						' Both repeat flags are copied together, one for each transient data set
						' index.
						RepeatTransient(0) = TempTank.RepeatTransient(0)
						RepeatTransient(1) = TempTank.RepeatTransient(1)
					Case jctTanklistItems.jctTanklistAbsoluteTime
						AbsoluteTime = TempTank.AbsoluteTime
					Case jctTanklistItems.jctTanklistFirstEvent
						' The eight event arrays hold one event across the same index, so index 0
						' is copied as a whole to keep its parameter, operator, value, units and
						' locations together.
						EventParameter(0) = TempTank.EventParameter(0)
						EventOperator(0) = TempTank.EventOperator(0)
						EventValue(0) = TempTank.EventValue(0)
						EventValueUnits(0) = TempTank.EventValueUnits(0)
						EventFirstLocation(0) = TempTank.EventFirstLocation(0)
						EventFirstObject(0) = TempTank.EventFirstObject(0)
						EventSecondLocation(0) = TempTank.EventSecondLocation(0)
						EventSecondObject(0) = TempTank.EventSecondObject(0)
					Case jctTanklistItems.jctTanklistSecondEvent
						' Index 1 is copied as a whole in the same way, and the first event is
						' left as it is.
						EventParameter(1) = TempTank.EventParameter(1)
						EventOperator(1) = TempTank.EventOperator(1)
						EventValue(1) = TempTank.EventValue(1)
						EventValueUnits(1) = TempTank.EventValueUnits(1)
						EventFirstLocation(1) = TempTank.EventFirstLocation(1)
						EventFirstObject(1) = TempTank.EventFirstObject(1)
						EventSecondLocation(1) = TempTank.EventSecondLocation(1)
						EventSecondObject(1) = TempTank.EventSecondObject(1)
				End Select
			End If
		Next IndxCurrentPipe
		' Only the local reference is released; the source junction's tank is not changed.
		TempTank = Nothing

	End Function
	
	''' <summary>
	''' Builds the popup description lines and returns them as a String array. The function has no
	''' As clause, so the array comes back as an Object. When TypeFlag is 2, items with no data are
	''' still listed as "Unspecified" or "None". Other flag values list mainly items that have data.
	''' </summary>
	Public Function FillJctTypePopUp(ByVal TypeFlag As Integer, ByRef Parent As CJctCommon)
        ' ---------------------------------------------------------
        ' Creates a listing for the popup menu box in the network grid for the tank
        ' junction as used with the new Generalized Editor.
        ' ---------------------------------------------------------
        Dim stEventDescription1 As String
		Dim stEventDescription2 As String
		Dim NoDataDefinedString As String
		Dim ArraySize, sqCount As Integer
		' The two arrays are filled at the same index, so each line has its jctTanklistItems code
		' beside it.
		Dim ReturnStringList() As String
		Dim ReturnOutPutList() As Integer
		
		If EXE_Mode = True Then On Error Resume Next
		
        ' Fills listing of Generalized Editor properties and values
        NoDataDefinedString = "Unspecified"
		' ReDim to 40 gives indices 0 to 40. Index 0 is never written, so up to 40 lines fit.
		ArraySize = 40 ' Need to update if more entries in listing for a tank
		ReDim ReturnStringList(ArraySize)
		ReDim ReturnOutPutList(ArraySize)
        ' -------------------------------------------------
        ' Reservoir Information
        ' -------------------------------------------------
        sqCount = 0
        ' XTSEnabled controls the type and known-parameters lines here, and also the whole tank
        ' geometry and pressure limit block further down.
        If XTSEnabled Then
            sqCount = sqCount + 1
            ReturnOutPutList(sqCount) = jctTanklistItems.jctTanklistTankType
            ReturnStringList(sqCount) = "Reservoir Type: " & GetTankTypeText(TankType)
        End If
        If XTSEnabled Then
            sqCount = sqCount + 1
            ReturnOutPutList(sqCount) = jctTanklistItems.jctTanklistKnownParameters
            ReturnStringList(sqCount) = "Known Parameters Initially: "
            Select Case KnownParametersInitially
                Case 0
                    ReturnStringList(sqCount) = ReturnStringList(sqCount) & "Liquid Level and Surface Pressure"
                Case 1
                    ReturnStringList(sqCount) = ReturnStringList(sqCount) & "Surface Pressure Known, Liquid Level To Be Calculated"
                Case 2
                    ReturnStringList(sqCount) = ReturnStringList(sqCount) & "Liquid Level Known, Surface Pressure To Be Calculated"
            End Select
        End If
        ' -------------------------------------------------
        ' Fluid identifier
        ' -------------------------------------------------
        If EmptyString(FluidName) = False Then
            sqCount = sqCount + 1
            ReturnOutPutList(sqCount) = jctTanklistItems.jctTanklistFluid
            ReturnStringList(sqCount) = "Fluid= " & FluidName.Trim
        Else
            sqCount = sqCount + 1
            ReturnOutPutList(sqCount) = jctTanklistItems.jctTanklistFluid
            ReturnStringList(sqCount) = "Fluid= " & NoDataDefinedString
        End If
        ' -------------------------------------------------
        ' Pressure information
        ' -------------------------------------------------
        If UnitsExist(SurfacePressureUnits) Then
            sqCount = sqCount + 1
            ReturnOutPutList(sqCount) = jctTanklistItems.jctTanklistSurfPres
            ReturnStringList(sqCount) = "Pressure= " & ToSTR(SurfacePressure) & " " & SurfacePressureUnits
        Else
            If TypeFlag = 2 Then
                sqCount = sqCount + 1
                ReturnOutPutList(sqCount) = jctTanklistItems.jctTanklistSurfPres
                ReturnStringList(sqCount) = "Pressure= " & NoDataDefinedString
            End If
        End If
        ' --------------------------------------------------
        ' Temperature information if necessary
        ' --------------------------------------------------
        If UnitsExist(TemperatureUnits) Then ' Must have temperature units defined
            sqCount = sqCount + 1
            ReturnOutPutList(sqCount) = jctTanklistItems.jctTanklistTemperature
            ReturnStringList(sqCount) = "Temperature= " & ToSTR(Temperature) & " " & TemperatureUnits
        Else
            ' The temperature placeholder also needs heat transfer to be modeled, so a full
            ' listing without heat transfer leaves it out.
            If TypeFlag = 2 And IsHeatTransferModeled() = True Then
                sqCount = sqCount + 1
                ReturnOutPutList(sqCount) = jctTanklistItems.jctTanklistTemperature
                ReturnStringList(sqCount) = "Temperature= " & NoDataDefinedString
            End If
        End If
        ' --------------------------------------------------
        ' Balance Energy information if necessary
        ' -------------------------------------------------- 
        If IsHeatTransferModeled() = True Or TypeFlag = 2 Then
            sqCount = sqCount + 1
            ReturnOutPutList(sqCount) = jctTanklistItems.jctTanklistBalEnergy
            ' A value of -1 matches the Visual Basic value of True, so -1 shows ON and any other
            ' value shows OFF.
            If BalanceEnergy = -1 Then
                ReturnStringList(sqCount) = "Energy Balance= ON"
            Else
                ReturnStringList(sqCount) = "Energy Balance= OFF"
            End If
        End If
        ' --------------------------------------------------
        ' Balance Concentration information if necessary
        ' --------------------------------------------------
        If TypeFlag = 2 Then
            sqCount = sqCount + 1
            ReturnOutPutList(sqCount) = jctTanklistItems.jctTanklistBalConcentration
            If BalanceConcentration = -1 Then
                ReturnStringList(sqCount) = "Concentration Balance= ON"
            Else
                ReturnStringList(sqCount) = "Concentration Balance= OFF"
            End If
        End If
        ' --------------------------------------------------
        ' Tank bottom elevation information if necessary
        ' -------------------------------------------------- 
        If XTSEnabled Then
            ' Bottom elevation, height and area are shown only when TankType is 1 or more and
            ' their units exist.
            If UnitsExist(TankElevationBottomUnits) And TankType >= 1 Then
                sqCount = sqCount + 1
                ReturnOutPutList(sqCount) = jctTanklistItems.jctTanklistTankElevationBottom
                ReturnStringList(sqCount) = "Tank Bottom Elevation= " & ToSTR(TankElevationBottom) & " " & TankElevationBottomUnits
            Else
                If TypeFlag = 2 Then
                    sqCount = sqCount + 1
                    ReturnOutPutList(sqCount) = jctTanklistItems.jctTanklistTankElevationBottom
                    ReturnStringList(sqCount) = "Tank Bottom Elevation= " & NoDataDefinedString
                End If
            End If
            ' --------------------------------------------------
            ' Tank Height elevation information if necessary
            ' -------------------------------------------------- 
            If UnitsExist(TankHeightUnits) And TankType >= 1 Then
                sqCount = sqCount + 1
                ReturnOutPutList(sqCount) = jctTanklistItems.jctTanklistTankHeight
                ReturnStringList(sqCount) = "Tank Height= " & ToSTR(TankHeight) & " " & TankHeightUnits
            Else
                If TypeFlag = 2 Then
                    sqCount = sqCount + 1
                    ReturnOutPutList(sqCount) = jctTanklistItems.jctTanklistTankHeight
                    ReturnStringList(sqCount) = "Tank Height= " & NoDataDefinedString
                End If
            End If
            ' --------------------------------------------------
            ' Tank area information is necessary
            ' --------------------------------------------------
            If UseTankVolumeData > 0 And TankType >= 1 Then
                sqCount = sqCount + 1
                ReturnOutPutList(sqCount) = jctTanklistItems.jctTanklistTankArea
                ReturnStringList(sqCount) = "Non-Uniform Tank Area"
                If mvarTankVolumeData.NumDataPoints > 0 Then
                    sqCount = sqCount + 1
                    ReturnOutPutList(sqCount) = jctTanklistItems.jctTanklistTankArea
                    ReturnStringList(sqCount) = "Tank Area Data Exists"
                Else
                    sqCount = sqCount + 1
                    ReturnOutPutList(sqCount) = jctTanklistItems.jctTanklistTankArea
                    ReturnStringList(sqCount) = "Tank Area Data Does Not Exist"
                End If
            Else
                If UnitsExist(TankAreaUnits) And TankType >= 1 Then
                    sqCount = sqCount + 1
                    ReturnOutPutList(sqCount) = jctTanklistItems.jctTanklistTankArea
                    ReturnStringList(sqCount) = "Tank Area= " & ToSTR(TankArea) & " " & TankAreaUnits
                Else
                    If TypeFlag = 2 Then
                        sqCount = sqCount + 1
                        ReturnOutPutList(sqCount) = jctTanklistItems.jctTanklistTankArea
                        ReturnStringList(sqCount) = "Tank Area = None"
                    End If
                End If
            End If
            ' --------------------------------------------------
            ' Polytropic information is necessary for cylinder (gas-filled)
            ' --------------------------------------------------
            If TankType = 2 Then
                sqCount = sqCount + 1
                ReturnOutPutList(sqCount) = jctTanklistItems.jctTanklistPolytropicConstant
                ReturnStringList(sqCount) = "Polytropic Constant= " & ToSTR(PolytropicConstant)
            Else
                If TypeFlag = 2 Then
                    sqCount = sqCount + 1
                    ReturnOutPutList(sqCount) = jctTanklistItems.jctTanklistPolytropicConstant
                    ReturnStringList(sqCount) = "Polytropic Constant= " & NoDataDefinedString
                End If
            End If
            ' --------------------------------------------------
            ' Maximum and minimum pressure information
            ' for transient with pressure surge
            ' --------------------------------------------------
            If UnitsExist(PressureMaxUnits) And TankType = 2 Then
                sqCount = sqCount + 1
                ReturnOutPutList(sqCount) = jctTanklistItems.jctTanklistPressureMax
                ReturnStringList(sqCount) = "Maximum Pressure= " & ToSTR(PressureMax) & " " & PressureMaxUnits
            Else
                If TypeFlag = 2 Then
                    sqCount = sqCount + 1
                    ReturnOutPutList(sqCount) = jctTanklistItems.jctTanklistPressureMax
                    ReturnStringList(sqCount) = "Maximum Pressure= " & NoDataDefinedString
                End If
            End If
            If UnitsExist(PressureMinUnits) And TankType = 2 Then
                sqCount = sqCount + 1
                ReturnOutPutList(sqCount) = jctTanklistItems.jctTanklistPressureMin
                ReturnStringList(sqCount) = "Minimum Pressure= " & ToSTR(PressureMin) & " " & PressureMinUnits
            Else
                If TypeFlag = 2 Then
                    sqCount = sqCount + 1
                    ReturnOutPutList(sqCount) = jctTanklistItems.jctTanklistPressureMin
                    ReturnStringList(sqCount) = "Minimum Pressure= " & NoDataDefinedString
                End If
            End If
        End If
        ' ---------------------------------------------
        ' K factor information goes here
        ' ---------------------------------------------
        If TypeFlag = 2 Then
            sqCount = sqCount + 1
            ReturnOutPutList(sqCount) = jctTanklistItems.jctTanklistKFactors
            ReturnStringList(sqCount) = "K Factor Data"
        End If
        ' -------------------------------------------------
        ' Transient Event Descriptions If needed
        ' -------------------------------------------------
        Call GenerateTransientEventStrings(mvarEventParameter, mvarEventOperator, mvarEventValue, mvarEventValueUnits, mvarEventFirstLocation, mvarEventFirstObject, mvarEventSecondLocation, mvarEventSecondObject, stEventDescription1, stEventDescription2)
        ' And binds tighter than Or, so this reads as TypeFlag = 2 Or (AbsoluteTime >= 1 And
        ' either event parameter >= 0). For example, with TypeFlag 1 and AbsoluteTime 0, no event
        ' lines appear even when events are set.
        If TypeFlag = 2 Or AbsoluteTime >= 1 And (mvarEventParameter(0) >= 0 Or mvarEventParameter(1) >= 0) Then
            sqCount = sqCount + 1
            ReturnOutPutList(sqCount) = jctTanklistItems.jctTanklistFirstEvent
            If mvarEventParameter(0) < 0 Then
                If TypeFlag = 2 Then
                    ReturnStringList(sqCount) = "First Event = Unspecified"
                End If
            Else
                ReturnStringList(sqCount) = "First Event = " & stEventDescription1
            End If
            ' The second event is listed for AbsoluteTime 2 or 3, the dual-event modes, when it is
            ' set, or for a full listing.
            If (AbsoluteTime >= 2 And mvarEventParameter(1) >= 0) Or TypeFlag = 2 Then
                sqCount = sqCount + 1
                ReturnOutPutList(sqCount) = jctTanklistItems.jctTanklistSecondEvent
                If mvarEventParameter(1) < 0 Then
                    If TypeFlag = 2 Then
                        ReturnStringList(sqCount) = "Second Event = Unspecified"
                    End If
                Else
                    ReturnStringList(sqCount) = "Second Event = " & stEventDescription2
                End If
            End If
        End If
        ' -------------------------------------------------
        ' Transient Model and time information goes here, if necessary
        ' -------------------------------------------------
        If mvarTransientData(0).YDataVaries(1) Or mvarTransientData(1).YDataVaries(1) Or TypeFlag = 2 Then
            sqCount = sqCount + 1
            ReturnOutPutList(sqCount) = jctTanklistItems.jctTanklistTransientModel
            ReturnStringList(sqCount) = "Transient Model: "
            Select Case TransientModel
                Case 0
                    ReturnStringList(sqCount) = ReturnStringList(sqCount) & "None"
                Case 1
                    ReturnStringList(sqCount) = ReturnStringList(sqCount) & "Liquid Surface Elevation"
                Case 2
                    ReturnStringList(sqCount) = ReturnStringList(sqCount) & "Surface Pressure"
                Case 3
                    ReturnStringList(sqCount) = ReturnStringList(sqCount) & "Relief Pressure"
            End Select
            sqCount = sqCount + 1
            ReturnOutPutList(sqCount) = jctTanklistItems.jctTanklistAbsoluteTime
            ' AbsoluteTime 0 to 3 maps to start time, single event, cyclic dual events and
            ' sequential dual events.
            Select Case AbsoluteTime
                Case 0
                    ReturnStringList(sqCount) = "Transient Initiation: Start Time"
                Case 1
                    ReturnStringList(sqCount) = "Transient Initiation: Single Event"
                Case 2
                    ReturnStringList(sqCount) = "Transient Initiation: Cyclic Dual Events"
                Case 3
                    ReturnStringList(sqCount) = "Transient Initiation: Sequential Dual Events"
            End Select
            sqCount = sqCount + 1
            ReturnOutPutList(sqCount) = jctTanklistItems.jctTanklistFirstTransientData
            ReturnStringList(sqCount) = "First Transient Data"
            If mvarTransientData(0).YDataVaries(1) Then
                ReturnStringList(sqCount) = ReturnStringList(sqCount) & " = Exists"
            Else
                ReturnStringList(sqCount) = ReturnStringList(sqCount) & " = Unspecified"
            End If
            ' The second data line is shown for the dual-event modes (AbsoluteTime 2 or 3) or in a
            ' full listing.
            If AbsoluteTime >= 2 Or TypeFlag = 2 Then
                sqCount = sqCount + 1
                ReturnOutPutList(sqCount) = jctTanklistItems.jctTanklistSecondTransientData
                ReturnStringList(sqCount) = "Second Transient Data"
                If mvarTransientData(1).YDataVaries(1) Then
                    ReturnStringList(sqCount) = ReturnStringList(sqCount) & " = Exists"
                Else
                    ReturnStringList(sqCount) = ReturnStringList(sqCount) & " = Unspecified"
                End If
            End If
            If TypeFlag = 2 Then
                sqCount = sqCount + 1
                ReturnOutPutList(sqCount) = jctTanklistItems.jctTanklistRepeatTransient
                ReturnStringList(sqCount) = "Repeat Transient= "
                ' The answer is Yes when either repeat flag is set. The two flags are not shown
                ' separately.
                If (mvarRepeatTransient(0) Or mvarRepeatTransient(1)) Then
                    ReturnStringList(sqCount) = ReturnStringList(sqCount) & "Yes"
                Else
                    ReturnStringList(sqCount) = ReturnStringList(sqCount) & "No"
                End If
            End If
            ' Condition 1 is always listed inside this section. Condition 0 is listed only in a
            ' full listing.
            Select Case TransientSpecialCondition
                Case 0
                    If TypeFlag = 2 Then
                        sqCount = sqCount + 1
                        ReturnOutPutList(sqCount) = jctTanklistItems.jctTanklistTransientSpecialCondition
                        ReturnStringList(sqCount) = "Transient Special Condition: None"
                    End If
                Case 1
                    sqCount = sqCount + 1
                    ReturnOutPutList(sqCount) = jctTanklistItems.jctTanklistTransientSpecialCondition
                    ReturnStringList(sqCount) = "Transient Special Condition: Ignore Data"
            End Select
        End If
        ' -------------------------------------------------
        ' Cost Information (if pipe is being sized)
        ' or cost data exists if available
        ' -------------------------------------------------
        If IsAutomatedSizingUsedAny() = True Then
            Select Case mvarOptimizeFlag
                Case 5
                    sqCount = sqCount + 1
                    ReturnOutPutList(sqCount) = 112 'mypopFlag4
                    ReturnStringList(sqCount) = "Sizing Level= Sized"
                Case 2, 3
                    sqCount = sqCount + 1
                    ReturnOutPutList(sqCount) = 112 'mypopFlag4
                    If mvarOptimizeFlag = 3 Then
                        ReturnStringList(sqCount) = "Sizing Level= CostUsed in Sizing"
                    Else
                        ReturnStringList(sqCount) = "Sizing Level= Cost Report Only"
                    End If
                Case Else
                    sqCount = sqCount + 1
                    ReturnOutPutList(sqCount) = 112 'mypopFlag4
                    ReturnStringList(sqCount) = "Sizing Level= None"
            End Select
        Else
            If ShowFullCostInfo() = True Then
                Select Case mvarOptimizeFlag
                    Case 2
                        sqCount = sqCount + 1
                        ReturnOutPutList(sqCount) = 112 'mypopFlag4
                        ReturnStringList(sqCount) = "Cost Report= Included"
                    Case Else
                        sqCount = sqCount + 1
                        ReturnOutPutList(sqCount) = 112 'mypopFlag4
                        ReturnStringList(sqCount) = "Cost Report= Not Included"
                End Select
            End If
        End If
        ' The line count is stored so callers know how many entries are filled. The slots after it
        ' stay empty.
        NumJctTypePopUpLines = sqCount
        ' The whole array is returned, including index 0 and any unused slots up to 40, so
        ' NumJctTypePopUpLines marks where the lines end.
        Return ReturnStringList
	End Function
	
End Class
