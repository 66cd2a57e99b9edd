' Supplies the solver with junction and pipe property helpers. They give averaged density and
' compressibility at a junction, saturation temperature, enthalpy at a given temperature and
' pressure, length-weighted whole-pipe heat-transfer coefficients and junction inlet or outlet
' enthalpies. They also test for choked flow, flow direction, frictionless legs, exit-type
' junctions and stagnation boundaries. Every routine reads the shared JctObj, PipeObj,
' SolverLegObj or InternalPipeResults arrays, and the property routines branch on
' COMPDATA.SystemData.DatabaseSource. Pipe end values are found through FindPipeEndpoint, which
' gives end 1 or 2 of a pipe at a junction. Several routines leave early when SolverError equals
' STMCALC_ERROR, and their return value then stays at its default.
Option Strict Off
Option Explicit On

Imports CodeBase.GlobalMod

Partial Module SOLVMOD2
	
	' This function gets the density in the pipe at the End Point
	
	Private Function GetRhoAverageAtJct(ByRef JctIndex As Integer) As Double
		' Averages the static density at the junction end of each connected pipe whose ChokeStatus
		' is UNCHOKED. Choked pipes are left out of both the sum and the count, so end densities
		' 2.0 and 3.0 plus one choked pipe give (2.0+3.0)/2 = 2.5.
		Dim JctRhoSum, JctRho As Double
		Dim Pipe As Integer
		Dim EndPoint As Integer
		Dim entry, MyPipeCount As Integer
		
		JctRhoSum = 0
		
		With JctObj(JctIndex)
			MyPipeCount = 0
			For entry = 1 To .NumberOfPipes
				If PipeObj(.PipeIndex(entry)).ChokeStatus = ChokeParams.UNCHOKED Then
                    Pipe = .PipeIndex(entry)
					EndPoint = FindPipeEndpoint(Pipe, JctIndex)
                    JctRho = DensityStaticInPipe(Pipe, EndPoint, -1.0E+20)
					JctRhoSum = JctRhoSum + JctRho
					MyPipeCount = MyPipeCount + 1
				End If
			Next entry
			' Returns 0 when no pipe is unchoked or the summed density is not positive, so a 0
			' result means no usable average exists.
			If JctRhoSum > 0 And MyPipeCount > 0 Then
				GetRhoAverageAtJct = JctRhoSum / MyPipeCount
			Else
				GetRhoAverageAtJct = 0
			End If
		End With
		
	End Function
	
	' Gets the saturation temperature for a given partial pressure in a Pipe or Junction
	Friend Function GetSaturationTemperature(ByRef PipeIndex As Integer, ByRef PureFluidNumber As Integer, ByRef EndPoint As Integer, ByRef Partial_Pressure As Double) As Single
		' Returns a Single saturation temperature at the given pipe end, or a special flag value
		' when none can be given. Source 4 uses the steam routine on the end's static pressure,
		' and sources other than 2 and 6 return the not-applicable flag. Sources 2 and 6 take each
		' component's partial pressure and keep the highest saturation temperature.
		' Partial_Pressure is ByRef and holds the last processed component's partial pressure on
		' return.
		Dim PureIndex As Integer
		Dim FluidNumber2 As Integer
		Dim Pressure As Double
		Dim StartFluid As Integer
		Dim LastFluid As Integer
		Dim index As Integer
		Dim MaxSatTemp As Single
		Dim Amedium1() As Double
		
		If COMPDATA.SystemData.DatabaseSource = 4 Then
			'------------------------------------------------------------------------------------------
			' Arrow Steam
			'------------------------------------------------------------------------------------------
			
			Pressure = GlobalMod.PipeObj(PipeIndex).OutputPressureStatic(EndPoint)
			' Clamps the pressure into the range PressureLimit allows before the property call.
			Pressure = PressureLimit(Pressure)
			
			GetSaturationTemperature = SteamCalcProp(FLUID.stmcalcPropEnum.stmcalcPressure, FLUID.stmcalcPropEnum.stmcalcSaturatedVapor, FLUID.stmcalcPropEnum.stmcalcTemperature, Pressure, 0)
			' A non-positive result is treated as a failed lookup and replaced by the no-flow
			' flag.
			If GetSaturationTemperature <= 0 Then
                GetSaturationTemperature = GetSpecialOutputFlags(HELP_NUMBERS.SOLVER_MESSAGES.UNDEFINED_NO_FLOW, False)
			End If
			
		ElseIf COMPDATA.SystemData.DatabaseSource <> 2 And COMPDATA.SystemData.DatabaseSource <> 6 Then 
            GetSaturationTemperature = GetSpecialOutputFlags(HELP_NUMBERS.SOLVER_MESSAGES.NA_FOR_MODIFIED_LOSSES, False) ' Saturation Temperature

        Else
            '------------------------------------------------------------------------------------------
            ' MOL HMT or REFPROP
            '------------------------------------------------------------------------------------------
            With GlobalMod.PipeObj(PipeIndex)
                ' The concentrations are saved because SetPurePipeConcentration below overwrites
                ' them for each component. The matching restore follows the loop.
                .SaveRestoreConcentrations(saverestoreEnum.dataSave)
                ' Starts at 0 so that Maximum keeps the highest component result. If no selected
                ' component has a positive mass fraction, the function returns 0.
                MaxSatTemp = 0

                ' Copy outlet mass fractions into working array
                For index = 1 To NumberOfPureFluids
                    MassFractionHolder(index) = .OutputConc(index)
                Next index

                ' Find the partial pressures of each component
                ' Convert to mole fractions for partial pressure calcs
                SwitchMixtureFraction(1, MassFractionHolder, MoleFractionHolder)
                ' if flag passed is zero, do all pure fluids, else just do one specific fluid
                If PureFluidNumber = 0 Then
                    StartFluid = 1
                    LastFluid = NumberOfPureFluids
                Else
                    StartFluid = PureFluidNumber
                    LastFluid = PureFluidNumber
                End If

                For PureIndex = StartFluid To LastFluid ' loop thru all pure fluids
                    ' For each component, get saturation temperature
                    With GlobalMod.PipeObj(PipeIndex)
                        ' Components absent from the outlet mixture are skipped, since their mole
                        ' fraction and partial pressure would be zero.
                        If MassFractionHolder(PureIndex) > 0 Then
                            Call SetPurePipeConcentration(PipeIndex, PureIndex)

                            ' Static pressure is recomputed after the pure concentration is set,
                            ' from the end's stagnation pressure, Mach number, gamma, Rg and
                            ' temperatures. It is then scaled by the mole fraction, so static 100
                            ' with mole fraction 0.25 gives a partial pressure of 25.
                            Pressure = PStatic(PipeIndex, .OutputPressureStag(EndPoint), .OutputMachNumber(EndPoint), .OutputGamma(EndPoint), .OutputRg(EndPoint), .OutputTemperatureStag(EndPoint), .OutputTemperatureStatic(EndPoint), -1)
                            Partial_Pressure = Pressure * MoleFractionHolder(PureIndex)

                            ' switch back to mixture if necessary
                            If NumberOfPureFluids > 1 Then Call AFTSetConcentrations(NumberOfPureFluids, PipeIndex, objtypesEnum.objtypePipe, True)

                            ' Source 6 builds a single-fluid composition in Amedium1 for this
                            ' component. Source 2 uses the other property routine with the same
                            ' partial pressure.
                            If COMPDATA.SystemData.DatabaseSource = 6 Then
                                ' refprop call for Tsat( P) of a single component
                                Call RefProp.ConfigCompositionArray_SingleFLuid(PureFluidIR(PureIndex), Amedium1)
                                MaxSatTemp = CommonNumbers.Maximum(MaxSatTemp, RefProp.GetProperty_FromPT(RefProp.DynamicPropertyEnum.SaturationTemperature, Partial_Pressure, 0, Amedium1, 1))

                            Else
                                ' AFT Chempak version
                                MaxSatTemp = CommonNumbers.Maximum(MaxSatTemp, RENVEVIAGetChempakPropertyPT(HorizontalPropertiesEnum.Temperature, Partial_Pressure, 0, -1, FluidNumber2, 0, True, 1))
                            End If
                        End If
                    End With
                Next PureIndex

                GetSaturationTemperature = MaxSatTemp
            End With
            '-----------------------------
            ' Restore original Concentrations
            '-----------------------------
            Call PipeObj(PipeIndex).SaveRestoreConcentrations(saverestoreEnum.dataRestore)
            ' Re-applies the restored mixture concentrations so that later property calls see the
            ' full mixture again. A single-fluid system skips this.
            If NumberOfPureFluids > 1 Then Call AFTSetConcentrations(NumberOfPureFluids, PipeIndex, objtypesEnum.objtypePipe, True)
        End If

	End Function
	
	' Get Z at Spray Jct
	
	Private Function GetZAtSprayJct(ByRef JctIndex As Integer) As Double
		' Returns a compressibility factor for the junction. It first looks for a pipe with
		' positive flow whose signed index has a different sign from its flow, and takes that
		' pipe's Z at the junction end. If none is found, it averages Z over every pipe with
		' positive flow.
		Dim ZSum As Double
		Dim MyPipeNumber As Integer
		Dim MyPipeCount As Integer
		Dim EndPoint As Integer
		
		ZSum = 0
		
		With JctObj(JctIndex)
			' ZSum doubles as a marker: -1 after the loop means the first search found no matching
			' pipe.
			ZSum = -1
			For MyPipeNumber = 1 To .NumberOfPipes
				If PipeObj(.PipeIndex(MyPipeNumber)).OutputFlowPipe > 0 Then
					If System.Math.Sign(.PipeIndexSigned(MyPipeNumber)) <> System.Math.Sign(PipeObj(.PipeIndex(MyPipeNumber)).OutputFlowPipe) Then
						EndPoint = FindPipeEndpoint(.PipeIndex(MyPipeNumber), JctIndex)
						ZSum = PipeObj(.PipeIndex(MyPipeNumber)).OutputZ(EndPoint)
						' A zero Z from the matched pipe is replaced by 1.
						If ZSum = 0 Then
							ZSum = 1
						End If
						' Only the first matching pipe is used.
						Exit For
					End If
				End If
			Next MyPipeNumber
			
			If ZSum < 0 Then
				MyPipeCount = 0
				ZSum = 0
				For MyPipeNumber = 1 To .NumberOfPipes
					If PipeObj(.PipeIndex(MyPipeNumber)).OutputFlowPipe > 0 Then
						EndPoint = FindPipeEndpoint(.PipeIndex(MyPipeNumber), JctIndex)
						ZSum = ZSum + PipeObj(.PipeIndex(MyPipeNumber)).OutputZ(EndPoint)
						MyPipeCount = MyPipeCount + 1
					End If
				Next MyPipeNumber
				' Guards the division when no pipe has positive flow. With ZSum also forced to 1,
				' the result is then 1. Z values 0.9 and 0.95 average to 0.925.
				If MyPipeCount = 0 Then
					MyPipeCount = 1
				End If
				If ZSum = 0 Then
					ZSum = 1
				End If
				GetZAtSprayJct = ZSum / MyPipeCount
			Else
				GetZAtSprayJct = ZSum
			End If
		End With
		
	End Function
	
	' This routine gets the enthalpy at a given temperature and pressure
	Friend Function H_From_T(ByVal T1 As Double, ByVal P1 As Double, ByRef Index As Integer) As Double
		' Index encodes the object. A positive value is a pipe index, and a negative value is a
		' negated junction index, so -3 means junction 3. Zero leaves both indexes at 0.
		Dim AFTType As Integer
		Dim JctIndex As Integer
		Dim PipeIndex As Integer
		Dim junk2 As Integer
		
		AFTType = 1
		
		If Index > 0 Then
			PipeIndex = Index
		ElseIf Index < 0 Then 
			JctIndex = -Index
		End If
		
		' Pressure and temperature are clamped before any property call. As ByVal arguments, the
		' clamped values don't reach the caller.
		P1 = PressureLimit(P1)
		T1 = TemperatureLimit(T1)
		
		' Source 3 sets nothing, and unlisted sources match no case, so both return 0.
		Select Case COMPDATA.SystemData.DatabaseSource
			Case 1 ' incompressible fluid
				' The incompressible models here take a pipe index only, so a junction request
				' uses pipe 1's data.
				If Index < 0 Then
					PipeIndex = 1
				End If
				Select Case COMPDATA.SystemData.EnthalpyModel
					Case EnthalpyModelEnum.EnthalpyModelReference ' Use Reference temperature and specific heat
						H_From_T = CalcRefEnthalpy(T1, PipeIndex)
					Case EnthalpyModelEnum.EnthalpyModelGeneralized ' Use integration of Generalized correlations
						H_From_T = CalcGeneralizedEnthalpy(T1, P1, PipeIndex)
					Case EnthalpyModelEnum.EnthalpyModelTable ' Use interpolation from Enthalpy table
						H_From_T = CalcTableLookupEnthalpy(T1, P1, PipeIndex)
				End Select
			Case 2 ' AFT Chempak
				If Index > 0 Then
					' The property call below receives no composition, so the pipe's or junction's
					' concentrations are set first.
					Call AFTSetConcentrations(NumberOfPureFluids, PipeIndex, objtypesEnum.objtypePipe, COMPDATA.SolutionData.ConcentrationBalance)
				Else
					Call AFTSetConcentrations(NumberOfPureFluids, JctIndex, objtypesEnum.objtypeJct, COMPDATA.SolutionData.ConcentrationBalance)
				End If
				H_From_T = RENVEVIAGetChempakPropertyPT(HorizontalPropertiesEnum.Enthalpy, P1, T1, 0, junk2, 0, True, 1)
			Case 3 ' NIST software
			Case 4 ' Arrow Steam Function call
				H_From_T = SteamCalcProp(FLUID.stmcalcPropEnum.stmcalcPressure, FLUID.stmcalcPropEnum.stmcalcTemperature, FLUID.stmcalcPropEnum.stmcalcEnthalpy, P1, T1)
			Case 6
				If Index > 0 Then
					' This source passes the object's FluidComposition directly instead of setting
					' shared concentrations. An Index of 0 takes the junction branch with JctIndex
					' 0.
					H_From_T = RefProp.GetProperty_FromPT(RefProp.DynamicPropertyEnum.Enthalpy, P1, T1, PipeObj(PipeIndex).FluidComposition, 1)
				Else
					H_From_T = RefProp.GetProperty_FromPT(RefProp.DynamicPropertyEnum.Enthalpy, P1, T1, JctObj(JctIndex).FluidComposition, 1)
				End If
		End Select
	End Function
	
	' This is Whole Pipe heat transfer Value.  It is calculated at the last step of the solution
	' It is not averaged at the nodes, just averaged across the whole pipe.
	' This value should be correct for all models, particularly non-visible ones
	' since they are loaded into the array.
	
	Friend Function hc_internal_Wholepipe(ByRef PipeIndex As Integer)
		' Length-weighted average of the internal heat-transfer coefficient. Each computational
		' section's coefficient is multiplied by its length, the X difference from the previous
		' station, and the sum is divided by the total pipe length. Station 0 holds the starting
		' X, so sections of 10 and 30 ft with coefficients 4 and 8 give (40+240)/40 = 7.
		Dim GetHT_Coeff_Renamed As Single
		Dim compindex As Long
		
		GetHT_Coeff_Renamed = 0
		With PipeObj(PipeIndex)
            For compindex = 1 To .NumCompSections
                GetHT_Coeff_Renamed = GetHT_Coeff_Renamed + InternalPipeResults(PipeIndex, compindex).HT_coeff * (InternalPipeResults(PipeIndex, compindex).X - InternalPipeResults(PipeIndex, compindex - 1).X)
            Next compindex
			hc_internal_Wholepipe = GetHT_Coeff_Renamed / .LengthTotalFeet
		End With
	End Function
	
	' This is Whole Pipe heat transfer Value.  It is calculated at the last step of the solution
	' It is not averaged at the nodes, just averaged across the whole pipe.
	' This value should be correct for all models, particularly non-visible ones
	' since they are loaded into the array.
	
	Friend Function hc_external_Wholepipe(ByRef PipeIndex As Integer)
		' Same length-weighted average as the internal version, applied to the external
		' coefficient.
		Dim GetHT_Coeff_Ext_Renamed As Single
		Dim compindex As Long
		
		GetHT_Coeff_Ext_Renamed = 0
		With PipeObj(PipeIndex)
			' When ConductivitySourceType of resistance 6 is 0, the single value stored at station
			' 0 is returned without averaging.
			If .HTResistance(6).ConductivitySourceType = 0 Then
                hc_external_Wholepipe = InternalPipeResults(PipeIndex, 0).HT_coeff_Ext
            Else
                For compindex = 1 To .NumCompSections
                    GetHT_Coeff_Ext_Renamed = GetHT_Coeff_Ext_Renamed + InternalPipeResults(PipeIndex, compindex).HT_coeff_Ext * (InternalPipeResults(PipeIndex, compindex).X - InternalPipeResults(PipeIndex, compindex - 1).X)
                Next compindex
                hc_external_Wholepipe = GetHT_Coeff_Ext_Renamed / .LengthTotalFeet
            End If
		End With
	End Function
	
	' Returns the enthalpy at the inlet or outlet of a junction, or the change across it
	
	Friend Function InOutJctEnthalpy(ByRef JctIndex As Integer, ByRef Direction As String, Optional ByRef StaticProps As Boolean = False) As Single
		' Direction = "Inlet", "Outlet", or "Across"
		Dim EnthalpyInlet, EnthalpyOutlet As Single
		' Inlet and outlet enthalpy are chosen by junction type. Tank, dead-end and pump junctions
		' use the junction's stagnation enthalpy for both. Known or unknown pressure junctions and
		' QTee junctions do the same, minus JctDynEnthalpy when static values are asked. Every
		' other type takes the inlet from the first connected pipe's end and the outlet from the
		' second, or from the first again when there is only one.
		Dim AmbientTemperature, AmbientPressure, MyZ As Double
		Dim Pipe1, Pipe2 As Integer
		Dim EndPoint1, EndPoint2 As Integer
		Dim vel, gamma1, gamma2, Myrg, mach1, mach2 As Double
		
		With JctObj(JctIndex)
			Select Case .JctType
				Case jctElementsConnectedEnum.jctTypeTankJct, jctElementsConnectedEnum.jctTypeDeadend, jctElementsConnectedEnum.jctTypePump
					EnthalpyInlet = .OutputEnthalpyStag
					EnthalpyOutlet = EnthalpyInlet
				Case jctElementsConnectedEnum.jctTypePressureKnown, jctElementsConnectedEnum.jctTypePressureUnknown, jctElementsConnectedEnum.jctTypeQTee
					If Not StaticProps Then
						EnthalpyInlet = .OutputEnthalpyStag
						EnthalpyOutlet = EnthalpyInlet
					Else
						EnthalpyInlet = .OutputEnthalpyStag - JctDynEnthalpy(JctIndex, Direction)
						EnthalpyOutlet = EnthalpyInlet
					End If
				Case Else
					' The order of entries in PipeIndex decides which pipe counts as inlet and
					' which as outlet. Flow direction is not checked here.
					Pipe1 = .PipeIndex(1)
					EndPoint1 = FindPipeEndpoint(Pipe1, JctIndex)
					If .NumberOfPipes > 1 Then
						Pipe2 = .PipeIndex(2)
						EndPoint2 = FindPipeEndpoint(Pipe2, JctIndex)
					Else
						Pipe2 = Pipe1
						EndPoint2 = EndPoint1
					End If
					If Not StaticProps Then
						EnthalpyInlet = PipeObj(Pipe1).OutputEnthalpyStag(EndPoint1)
						EnthalpyOutlet = PipeObj(Pipe2).OutputEnthalpyStag(EndPoint2)
					Else
						With PipeObj(Pipe1)
							EnthalpyInlet = .OutputEnthalpyStag(EndPoint1)
							' The static pressure and temperature come back in AmbientPressure and
							' AmbientTemperature, which serve here only as inputs to the sonic
							' speed.
							Call GetPandTStatic(Pipe1, .OutputPressureStag(EndPoint1), .OutputTemperatureStag(EndPoint1), .OutputMachNumber(EndPoint1), .OutputGamma(EndPoint1), Myrg, AmbientPressure, AmbientTemperature, -1)
							MyZ = .OutputZ(EndPoint1)
							Myrg = .OutputRg(EndPoint1)
							gamma1 = .OutputGamma(EndPoint1)
							mach1 = .OutputMachNumber(EndPoint1)
							vel = a_sonic(Pipe1, AmbientTemperature, AmbientPressure, MyZ, gamma1, Myrg)
							' On a property error, the function returns early with its default 0
							' result instead of an enthalpy.
							If SolverError = SolverErrorEnum.STMCALC_ERROR Then
								Exit Function
							Else
								' Static enthalpy is the stagnation value minus half the squared
								' velocity, where velocity is the sonic speed times the Mach
								' number, divided by the fixed constant. Sonic speed 1000 and Mach
								' 0.5 give 0.5×1,000,000×0.25 = 125,000 before the division.
								EnthalpyInlet = EnthalpyInlet - 0.5 * vel ^ 2 * mach1 ^ 2 / 25036.849038259825
							End If
						End With
						With PipeObj(Pipe2)
							EnthalpyOutlet = .OutputEnthalpyStag(EndPoint2)
							Call GetPandTStatic(Pipe2, .OutputPressureStag(EndPoint2), .OutputTemperatureStag(EndPoint2), .OutputMachNumber(EndPoint2), .OutputGamma(EndPoint2), Myrg, AmbientPressure, AmbientTemperature, -1)
							MyZ = .OutputZ(EndPoint2)
							Myrg = .OutputRg(EndPoint2)
							gamma2 = .OutputGamma(EndPoint2)
							mach2 = .OutputMachNumber(EndPoint2)
							vel = a_sonic(Pipe2, AmbientTemperature, AmbientPressure, MyZ, gamma2, Myrg)
							If SolverError = SolverErrorEnum.STMCALC_ERROR Then
								Exit Function
							Else
								EnthalpyOutlet = EnthalpyOutlet - 0.5 * vel ^ 2 * mach2 ^ 2 / 25036.849038259825
							End If
						End With
					End If
			End Select
			
			' Blocked-flow statuses replace the result with the no-flow flag. Inlet uses two
			' blockage statuses, Outlet uses two, and Across uses all three. A Direction other
			' than the three exact strings returns 0.
			If Direction = "Inlet" Then
				If .SolutionStatus = SolutionStatusEnum.Flow_Into_Blockage Or .SolutionStatus = SolutionStatusEnum.Flow_Into_Unset_Pres_BC_And_Blockage Then
					InOutJctEnthalpy = GetSpecialOutputFlags(HELP_NUMBERS.SOLVER_MESSAGES.UNDEFINED_NO_FLOW, False)
				Else
					InOutJctEnthalpy = EnthalpyInlet
				End If
			ElseIf Direction = "Outlet" Then 
				If .SolutionStatus = SolutionStatusEnum.Flow_Into_Blockage Or .SolutionStatus = SolutionStatusEnum.Flow_Out_Of_Blockage Then
					InOutJctEnthalpy = GetSpecialOutputFlags(HELP_NUMBERS.SOLVER_MESSAGES.UNDEFINED_NO_FLOW, False)
				Else
					InOutJctEnthalpy = EnthalpyOutlet
				End If
			ElseIf Direction = "Across" Then 
				If .SolutionStatus = SolutionStatusEnum.Flow_Into_Blockage Or .SolutionStatus = SolutionStatusEnum.Flow_Into_Unset_Pres_BC_And_Blockage Or .SolutionStatus = SolutionStatusEnum.Flow_Out_Of_Blockage Then
					InOutJctEnthalpy = GetSpecialOutputFlags(HELP_NUMBERS.SOLVER_MESSAGES.UNDEFINED_NO_FLOW, False)
				Else
					InOutJctEnthalpy = EnthalpyOutlet - EnthalpyInlet
				End If
			End If
		End With
		
	End Function
	
	'  Determine if this is an exit type junction
	Private Function Is_Exit_Type(ByRef JctIndex As Integer) As Boolean
		' When ErrorTrap is set, any runtime error jumps to the handler and returns the value set
		' so far, which starts as False.
		If ErrorTrap Then On Error GoTo ErrorHandler
		
		Is_Exit_Type = False ' set normal state
		With GlobalMod.JctObj(JctIndex)
			Select Case .JctType
				Case jctElementsConnectedEnum.jctTypeValve
					' An ExitType of -1 marks the valve as an exit. Any other value does not.
					If .JValve.ExitType = -1 Then
						Is_Exit_Type = True
					Else
						Is_Exit_Type = False
					End If
				' This branch reads the relief-valve data. A pressure-reducing style is an exit. A
				' relief style is an exit only when open with exactly one open leg. Other styles
				' keep False.
				Case 21 : With .JReliefValve
						Select Case .ValveType
							Case PRVStyleEnum.pressureReducingValve 'Pressure Reducing Valve
								Is_Exit_Type = True
							Case PRVStyleEnum.pressureReliefValve 'Pressure Relief Valve
								If GlobalMod.JctObj(JctIndex).GetJctState = GlobalMod.jctstatusEnum.jctstatusOpen And GlobalMod.JctObj(JctIndex).NumOpenLegsAtJct = 1 Then
									Is_Exit_Type = True
								Else
									Is_Exit_Type = False
								End If
						End Select
					End With
				Case jctElementsConnectedEnum.jctTypeOrifice
					If .JOrifice.ExitType = -1 Then
						Is_Exit_Type = True
					Else
						Is_Exit_Type = False
					End If
			End Select
		End With
		
' Normal flow also reaches this label, which simply returns.
ErrorHandler: 
		Exit Function
	End Function
	
	' Determine if the flow is choked at the junction
	Friend Function IsFlowChokedAtJct(ByVal jct As Integer, ByVal Pipe As Integer, ByVal Flow1 As Double, ByVal To1 As Double, ByVal Po1 As Double, ByVal Area1 As Single, ByVal GAMMA As Double, ByVal Z1 As Double, ByVal Rg As Double, ByVal M1 As Double) As Boolean
		' Compares the absolute flow against a choked flow capacity for the junction. Valve-type
		' junctions with a Cv or external-curve loss, or for type 21 loss types 5 and 8, supply a
		' flow coefficient, a pressure-drop ratio Xpk and a factor t1. Otherwise a positive Area1
		' gives the capacity from the Mach-1 flow function. When neither applies, the result is
		' False.
		Dim k, Xpk, N6 As Single
		Dim Cv, t1 As Single
		Dim endpoint As Integer
		Dim Pcrit As Double
		Dim ValveLoss As Double
		Dim FlowCapacity As Double
		Dim HasCv As Boolean
		Dim Rho1 As Double
		Dim Ps1, Ts1 As Double
		Dim pipenumber, jctnumber As Integer
		
		IsFlowChokedAtJct = False
		
		HasCv = False
		
		With JctObj(jct)
			Select Case .JctType
				Case 8
					If .JValve.LossType = VLoss.vlossCv Then
						HasCv = True
						ValveLoss = .JValve.LossValue(diaChangeEnum.diaSolver) * .JValve.LossMultiplierValue
						Xpk = .JValve.XT(diaChangeEnum.diaSolver)
						t1 = .JValve.FP
						' An FP other than 1 swaps the plain XT for XtpSolver.
						If t1 <> 1 Then
							Xpk = .JValve.XtpSolver
						End If
					ElseIf .JValve.LossType = VLoss.vlossExternalCurve Then 
						HasCv = True
						Cv = .JValve.LossValue(diaChangeEnum.diaSolver) * .JValve.LossMultiplierValue
						' An external-curve value is converted with Kv_To_Cv before use.
						ValveLoss = Kv_To_Cv(Cv)
						Xpk = .JValve.XT(diaChangeEnum.diaSolver)
						t1 = .JValve.FP
						If t1 <> 1 Then
							Xpk = .JValve.XtpSolver
						End If
					Else
						HasCv = False
					End If
				Case 10
					With .JCheckValve
						' Unlike the other valve branches, the check-valve branch never swaps to
						' XtpSolver when FP differs from 1.
						If .LossType = VLoss.vlossCv Then
							HasCv = True
							ValveLoss = .LossValue(diaChangeEnum.diaSolver) * .LossMultiplierValue
							Xpk = .XtSolver
							t1 = .FP
						ElseIf .LossType = VLoss.vlossExternalCurve Then 
							HasCv = True
							Cv = .LossValue(diaChangeEnum.diaSolver) * .LossMultiplierValue
							ValveLoss = Kv_To_Cv(Cv)
							Xpk = .XtSolver
							t1 = .FP
						Else
							HasCv = False
						End If
					End With
				Case 21
					' Type 21 with ValveType 3 is skipped, so HasCv stays False.
					If GlobalMod.JctObj(jct).JReliefValve.ValveType <> 3 Then
						With .JReliefValve
							If .LossType = VLoss.vlossCv Then
								HasCv = True
								ValveLoss = .LossValue(diaChangeEnum.diaSolver) * .LossMultiplierValue
								Xpk = .XtSolver
								t1 = .FP
								If t1 <> 1 Then
									Xpk = .XtpSolver
								End If
							ElseIf .LossType = VLoss.vlossExternalCurve Then 
								HasCv = True
								Cv = .LossValue(diaChangeEnum.diaSolver) * .LossMultiplierValue
								ValveLoss = Kv_To_Cv(Cv)
								Xpk = .XtSolver
								t1 = .FP
								If t1 <> 1 Then
									Xpk = .XtpSolver
								End If
							ElseIf .LossType = 5 Or .LossType = 8 Then 
								HasCv = True
								' When the variable Cv is not yet set (0 or below), MaxCv and the
								' fixed Xt are used instead.
								If (.LossType = 5 Or .LossType = 8) And .VariableCvValue <= 0 Then
									ValveLoss = .MaxCv * .LossMultiplierValue
									Xpk = .XtSolver
								Else
									ValveLoss = .VariableCvValue * .LossMultiplierValue
									Xpk = .VariableXtValue
								End If
								t1 = .FP
								If t1 <> 1 Then
									Xpk = .XtpSolver
								End If
							Else
								HasCv = False
							End If
						End With
					End If
				Case 9
					' Type 9 supplies its fully-open Cv and Xt only for the two pressure-control
					' models. Other models fall back to Area1.
					If .ModelStatus = VctlModels.vctlPressure Or .ModelStatus = VctlModels.vctlPressureStdCV Then
						With .JControlValve
							If .LossType = VLoss.vlossCv Then
								HasCv = True
								ValveLoss = .FullyOpenCV
								Xpk = .FullOpenXt
								t1 = .FP
								If t1 <> 1 Then
									Xpk = .XtpSolver
								End If
							ElseIf .LossType = VLoss.vlossExternalCurve Then 
								HasCv = True
								ValveLoss = .FullyOpenCV
								Xpk = .FullOpenXt
								t1 = .FP
								If t1 <> 1 Then
									Xpk = .XtpSolver
								End If
							End If
						End With
					Else
						HasCv = False
					End If
				Case Else
			End Select
		End With
		
		
		'If passed the Xt of the valve or orifice is zero, then calculate Xt  pressure
		If Xpk <= 0 Then
			' With no usable Xt, Xpk is derived from end 2 of the first connected pipe: the static
			' pressure, the critical pressure at Mach 1, and k = gamma/1.4. With Ps1 100, Pcrit 53
			' and gamma 1.4, Xpk is (100-53)/100/1 = 0.47.
			PipeNumber = JctObj(jct).PipeIndex(1)
			EndPoint = 2
			If PipeNumber > 0 Then
				Ps1 = PStatic(PipeNumber, PipeObj(PipeNumber).OutputPressureStag(EndPoint), PipeObj(PipeNumber).OutputMachNumber(EndPoint), PipeObj(PipeNumber).OutputGamma(EndPoint), PipeObj(PipeNumber).OutputRg(EndPoint), PipeObj(PipeNumber).OutputTemperatureStag(EndPoint), PipeObj(PipeNumber).OutputTemperatureStatic(EndPoint), -1)
				Pcrit = PStatic(PipeNumber, PipeObj(PipeNumber).OutputPressureStag(EndPoint), 1, PipeObj(PipeNumber).OutputGamma(EndPoint), PipeObj(PipeNumber).OutputRg(EndPoint), PipeObj(PipeNumber).OutputTemperatureStag(EndPoint), PipeObj(PipeNumber).OutputTemperatureStatic(EndPoint), -1)
				k = PipeObj(PipeNumber).OutputGamma(EndPoint) / 1.4
			Else
				' When the first pipe index is not positive, end 1 of the second entry and the
				' junction's stagnation pressure are used.
				JctNumber = JctObj(jct).PipeIndex(2)
				EndPoint = 1
				Ps1 = JctObj(jct).OutputPressureStag
				Pcrit = PStatic(JctNumber, JctObj(jct).OutputPressureStag, 1, PipeObj(JctNumber).OutputGamma(EndPoint), PipeObj(JctNumber).OutputRg(EndPoint), PipeObj(JctNumber).OutputTemperatureStag(EndPoint), PipeObj(JctNumber).OutputTemperatureStatic(EndPoint), -1)
				k = PipeObj(JctNumber).OutputGamma(EndPoint) / 1.4
				If SolverError = SolverErrorEnum.STMCALC_ERROR Then Exit Function
			End If
			Xpk = (Ps1 - Pcrit) / Ps1 / k
		End If
		
		' Cv takes priority over area. When neither is available, the result stays False.
		If HasCv Or Area1 > 0.00000001 Then
			' Check for valves and orifices
			If HasCv = True Then
				N6 = 63.3
				k = GAMMA / 1.4
				' Upstream static pressure and temperature come from the passed stagnation values
				' and Mach number, and they feed the density.
				Call GetPandTStatic(Pipe, Po1, To1, M1, GAMMA, Rg, Ps1, Ts1, -1)
				Rho1 = rho(Pipe, Ps1, Ts1, Rg, Z1)
				' After a property error, the function leaves with False. Capacity is
				' ValveLoss×0.667×N6×t1×√(k·Xpk·Ps1·Rho1)/3600. For example, ValveLoss 10, t1 1, k
				' 1, Xpk 0.5, Ps1 100 and Rho1 0.5 give 10×0.667×63.3×5/3600 ≈ 0.586.
				If SolverError = SolverErrorEnum.STMCALC_ERROR Then Exit Function
				' Find the critical coefficient, and calculate the amount of flow required for choked
				FlowCapacity = ValveLoss * 0.667 * N6 * t1 * (k * Xpk * Ps1 * Rho1) ^ 0.5 / 3600
			ElseIf Area1 > 0.00000001 Then 
				' Area capacity is the area times Po1/√|To1| times MachFunction at Mach 1. Abs
				' keeps the root defined if To1 is negative.
				FlowCapacity = Area1 * Po1 / (System.Math.Sqrt(System.Math.Abs(To1))) * MachFunction(1, GAMMA, Z1, Rg)
				' Type 16 with SprayType 1 multiplies the single-opening capacity by
				' SpargerHolesSolver.
				If JctObj(jct).JctType = 16 Then
					If JctObj(jct).JSpray.SprayType = 1 Then
						FlowCapacity = FlowCapacity * JctObj(jct).JSpray.SpargerHolesSolver
					End If
				End If
				
			End If
			' Flow in either direction above 99.9% of capacity counts as choked, so capacity 2.0
			' flags any flow beyond 1.998.
			If System.Math.Abs(Flow1) > 0.999 * FlowCapacity Then IsFlowChokedAtJct = True ' flow blockage has occured at this Jct.
		End If
	End Function
	
	' This function determines whether flow is 'trying' to go into the leg defined by the pipe
	' between the junctions.
	
	Friend Function IsFlowIntoJct(ByVal jct As Integer, ByVal Pipe As Integer) As Boolean
		' Flow enters the junction when positive flow arrives at the pipe's end 2, or negative
		' flow at its end 1. Zero flow returns False.
		Dim PrevEndPoint As Integer
		
		' Pipe 0 means the junction's first connected pipe is used.
		If Pipe = 0 Then ' this is the first junction
			Pipe = JctObj(jct).PipeIndex(1)
		End If
		PrevEndPoint = FindPipeEndpoint(Pipe, jct)
		If PipeObj(Pipe).OutputFlowPipe > 0 And PrevEndPoint = 2 Then
			IsFlowIntoJct = True
		ElseIf PipeObj(Pipe).OutputFlowPipe < 0 And PrevEndPoint = 1 Then 
			IsFlowIntoJct = True
		Else
			IsFlowIntoJct = False
		End If
	End Function
	
	' Check if all pipes in the Leg have friction factor of zero
	
	Friend Function IsFrictionLessLeg(ByRef Leg As Integer) As Boolean
		' Returns False at the first pipe whose roughness type is not blank, or whose end-1 or
		' end-2 junction makes KJct return True. Only a leg passing every check returns True, and
		' a leg with no pipes also returns True.
		Dim entry, PipeNumber, junction As Integer
		
		With SolverLegObj(Leg)
			IsFrictionLessLeg = True
			For entry = 1 To .NumPipes
				PipeNumber = .PipeIndex(entry)
				If PipeObj(PipeNumber).RoughnessType <> RoughnessTypeEnum.ROUGH_BLANK Then
					IsFrictionLessLeg = False
					Exit Function
				End If
				junction = PipeObj(PipeNumber).JctIndexAtPipeEnd(1)
				If KJct(junction, PipeNumber, .FlowLeg, 0, -1, 0) Then
					IsFrictionLessLeg = False
					Exit Function
				End If
				junction = PipeObj(PipeNumber).JctIndexAtPipeEnd(2)
				If KJct(junction, PipeNumber, .FlowLeg, 0, -1, 0) Then
					IsFrictionLessLeg = False
					Exit Function
				End If
			Next entry
		End With
		
	End Function
	
	' Given the Leg and EndPoint return true if EndPoint is
	' saturated and is a left variable.
	
	Private Function IsKnownPressureAtEndOfLeg(ByRef Leg As Integer, ByRef EndPoint As Integer) As Boolean
		' True when JctCanSetLegPressure lets the junction at this end of the leg set its
		' pressure, or when GetToppingArrIndex with argument 2 is True for it.
		Dim JctIndex As Integer
		
		JctIndex = SolverLegObj(Leg).JctIndexAtEndPoint(EndPoint)
		IsKnownPressureAtEndOfLeg = JctCanSetLegPressure(Leg, JctIndex) Or GetToppingArrIndex(JctIndex, 2)
	End Function
	
	' Determine the inlet conditions of an isothermal pipe
	Private Sub IsothermalPipeInlet(ByRef Pipe As Integer, ByRef T1 As Double, ByRef Po_Local As Double, ByRef To_Local As Double, ByRef mdot1 As Double, ByRef P1 As Double, ByRef M1 As Double, ByRef Z1 As Double, ByRef Rg As Double, ByRef CP1 As Single, ByRef GAMMA As Double)
		' Fixed-point iteration with the static temperature held at the pipe's ambient
		' temperature. Static pressure, stagnation temperature, Z and Mach number are recomputed
		' in turn until the Mach number changes by less than 1e-6 relative, or the local iteration
		' limit is passed. Results return through the ByRef arguments.
		Dim IterationDifference, TempVar2 As Double
		Dim Iterations As Long
		Dim junk As Double
		Dim LocalErrorExit As Integer
		Dim Str As String
		Dim LastCheck1 As Double
		
		T1 = PipeObj(Pipe).AmbientTemperatureDegR
		
		' Stagnation temperature starts at the static value and is refined in the loop.
		To_Local = T1
		Iterations = 0
		IterationDifference = 0.000001
		LocalErrorExit = -1
		Do 
			Iterations = Iterations + 1
			LastCheck1 = M1
			
			P1 = PStatic(Pipe, Po_Local, M1, GAMMA, Rg, To_Local, T1, -1)
			
			To_Local = TStag(Pipe, T1, P1, M1, GAMMA, Rg, To_Local)
			
			Z1 = Z(Pipe, P1, T1, Z1)
			If SolverError = SolverErrorEnum.STMCALC_ERROR Then
				Exit Sub
			End If
			
			' Mach number is recovered from the flow function of mdot1 through the reduced solver
			' area, using the latest Po_Local, To_Local and Z1.
			M1 = M_Trans(F_Trans(Po_Local, To_Local, mdot1, PipeObj(Pipe).Area(diaChangeEnum.diaSolverReduced)), Z1, GAMMA, Rg)
			' A zero Mach number leaves the loop before the relative change divides by it.
			If M1 = 0 Then
				Exit Do
			End If
			TempVar2 = System.Math.Abs((M1 - LastCheck1) / M1)
			' Once the change falls within 100 times the tolerance (for example 5e-5 against 1e-4)
			' and local auto-detect is on, DetectLocalIteration may end the loop with
			' LocalErrorExit -2. A SolverError of -5 or lower stops the routine instead.
			If TempVar2 < (IterationDifference * 100) And AutoDetectLocal = Autodetect.autodetectnow_local Then
				Str = "Mach Number"
				DetectLocalIteration(-Pipe, Str, 315, TempVar2, IterationDifference, LocalErrorExit, junk)
				If SolverError <= -5 Then Exit Sub
				If LocalErrorExit = -2 Then
					Exit Do
				End If
			End If
		Loop Until TempVar2 < IterationDifference Or Iterations > COMPDATA.SolutionData.Max_Local_Iterations
		
		' CP1 uses the final static temperature and pressure.
		CP1 = CP_Arrow(Pipe, T1, P1)
		
		' Exceeding the limit only records a message string. The last iterate is still returned.
		If Iterations > COMPDATA.SolutionData.Max_Local_Iterations Then
			Str = "Mach Number"
			SetLocalIterationStrings(-Pipe, Str, 215, TempVar2, IterationDifference)
		End If
		
	End Sub
	
	' Determine if junction is a source stagnation or static boundary condition
	
	Friend Function IsSourceJctStagnation(ByRef jct As Integer) As Boolean
		Dim result As Boolean
		
		' Defaults to True, so any junction type not listed counts as a stagnation boundary.
		result = True
		
		With GlobalMod.JctObj(jct)
			Select Case .JctType
				Case jctElementsConnectedEnum.jctTypePressureKnown
					result = True
				Case jctElementsConnectedEnum.jctTypePressureUnknown
					result = False
				Case jctElementsConnectedEnum.jctTypeDeadend
					' For a dead end, a Stagnation field of 0 gives True and any other value gives
					' False.
					If .JPresKnown.Stagnation = 0 Then
						result = True
					Else
						result = False
					End If
				Case jctElementsConnectedEnum.jctTypeTankJct
					result = True
			End Select
		End With
		
		IsSourceJctStagnation = result
	End Function
End Module
