' Refreshes the solver's per-junction data after design variables change, visiting either one
' junction or every junction. For each junction flagged dirty, it recomputes by junction type the
' loss constant in JctConstant, the fixed boundary flow in FlowJct, a set pressure or temperature,
' or the SpecialConditionSolver code. While doing so it raises local flags: a boundary flow moved,
' a controlled pressure changed, a special condition flipped, or a spray or relief valve was
' touched. After the loop those flags choose how much network setup reruns. A special-condition
' change reruns model status, leg status, the configuration check and known-flow mapping, unless
' the call comes from unarchiving. Otherwise only the lighter leg and flow-group mapping runs.
Option Compare Text

Imports ArrowGlobal.Arrow.GlobalMod
Partial Module SolveMod

	''' <summary>
	''' LocalJctIndex above zero limits the pass to that one junction, and zero visits them all.
	''' SpecialJctChange forces each visited junction's solver special condition back to its stored
	''' value. FromUnArchive skips both rebuild paths but still lets spray junctions update.
	''' </summary>
	Friend Sub UpdateSolverDataAffectedByDesignVariables(Optional ByVal LocalJctIndex As Integer = 0, Optional ByRef SpecialJctChange As Boolean = False, Optional ByRef FromUnArchive As Boolean = False)
		'Jcts with vars that can be affected by design variables
		Dim JctConstantDirty(MaxJctIndex) As Boolean
		Dim PipeIndex, JctIndex As Integer
		Dim FlowArea As Single
		Dim BoundaryDirty As Boolean
		Dim NewPressure As Single
		Dim ReturnValue, AnalysisTypeIsSteam As Boolean
		Dim I, LegIndex, SpecialConditionJct, PrevSpecialCondition, JIndex As Integer
		Dim InputElevVarChange, SomeMatrixStuff, PressureVarChange, IsTank, SpecialChange, bSpraysChanged As Boolean
		Dim ReActivateSpecialValve As Boolean
		Dim NewK As Single
		Dim TempJctFlow As Double, TempPipeFlow As Single

		BoundaryDirty = False
		PressureVarChange = False
		IsTank = False
		SpecialChange = False
		SomeMatrixStuff = False
		InputElevVarChange = False
		ReActivateSpecialValve = False
		bSpraysChanged = False

		' The names LegIndex and SpecialConditionJct are reused here as the loop bounds. For
		' example, LocalJctIndex = 5 loops 5 to 5, and 0 loops 1 to MaxJctIndex.
		If LocalJctIndex > 0 Then
			LegIndex = LocalJctIndex
			SpecialConditionJct = LocalJctIndex
		Else
			LegIndex = 1
			SpecialConditionJct = MaxJctIndex
		End If


		For JctIndex = LegIndex To SpecialConditionJct
			With JctObj(JctIndex)
				' The elevation flag is read before the dirty test, so a junction that isn't dirty
				' still counts toward InputElevVarChange.
				If .GSCDesignVariableElevation Then
					InputElevVarChange = True
				End If
				If JctObj(JctIndex).GSCDesignVariableDirty Then
					Select Case JctObj(JctIndex).JctType
						Case CJunction.SourceSinkType.jTBranch
							With .JBranch
								' The old flow is saved so a change can be detected. The boundary
								' flow is copied in only while the junction has no special
								' condition.
								TempPipeFlow = JctObj(JctIndex).FlowJct
								If JctObj(JctIndex).SpecialConditionSolver = 0 Then JctObj(JctIndex).FlowJct = .BoundaryFlowSolver
								ReturnValue = False
								' A changed branch flow marks the boundary dirty only when no leg
								' at the junction is of variable type. If any leg is variable, the
								' leg search alone is enough and the known-flow refresh is
								' skipped.
								If Not CommonNumbers.NearRealNumbers(TempPipeFlow, JctObj(JctIndex).FlowJct) Then
									For I = 1 To JctObj(JctIndex).NumLegsAtJct
										If SolverLegObj(JctObj(JctIndex).LegsAtJct(I)).LegType = CLegObject.LegTypeEnum.LegTypeVariable Then
											ReturnValue = True
											Exit For
										End If
									Next
									If ReturnValue = False Then BoundaryDirty = True
								End If
							End With
						Case CJunction.SourceSinkType.jCheckValve
							With .JCheckValve
								Select Case .LossType
									Case CKValveObject.LossTypeEnum.ltypeDia
										' The pipe whose flow direction feeds the conversion is
										' the first pipe when its signed index is positive, else
										' the second pipe.
										If JctObj(JctIndex).PipeIndexSigned(1) > 0 Then
											PipeIndex = JctObj(JctIndex).PipeIndex(1)
										Else
											PipeIndex = JctObj(JctIndex).PipeIndex(2)
										End If
										JctConstant(JctIndex, 0) = K_From_Cv_Or_Kv_Arrow(JctIndex, PipeObj(PipeIndex).OutputFlowPipe, .LossValue(diaChangeEnum.diaSolver), -1) * .LossMultiplierValue
									Case CKValveObject.LossTypeEnum.ltypekV
										If JctObj(JctIndex).PipeIndexSigned(1) > 0 Then
											PipeIndex = JctObj(JctIndex).PipeIndex(1)
										Else
											PipeIndex = JctObj(JctIndex).PipeIndex(2)
										End If
										JctConstant(JctIndex, 0) = K_From_Cv_Or_Kv_Arrow(JctIndex, PipeObj(PipeIndex).OutputFlowPipe, .LossValue(diaChangeEnum.diaSolver), -1) * .LossMultiplierValue
									Case CKValveObject.LossTypeEnum.ltypeK
										' A raw K is rescaled to the base area and then
										' multiplied. For example, K = 2, BaseAreaRatio = 0.5 and
										' multiplier 1.5 give 2 / 0.25 * 1.5 = 12.
										JctConstant(JctIndex, 0) = .LossValue(diaChangeEnum.diaSolver) / (JctObj(JctIndex).BaseAreaRatio ^ 2) * .LossMultiplierValue
								End Select
							End With
						Case CJunction.SourceSinkType.jControlValve
							With .JControlValve
								Select Case .ValveType
									Case CControlValveObject.ValveTypeEnum.vtypeF
										' ControlType 1 keeps FlowControlSolver as it is.
										' ControlType 0 rebuilds it from the solver design value
										' scaled by getDensity(1).
										If .ControlType = 1 Then
										ElseIf .ControlType = 0 Then
											.FlowControlSolver = JctObj(JctIndex).JControlValve(diaChangeEnum.diaSolver) * .getDensity(1)
										End If
										TempJctFlow = JctObj(JctIndex).FlowJct
										If Not CommonNumbers.NearRealNumbers(TempJctFlow, .FlowControlSolver) Then
											JctObj(JctIndex).FlowJct = .FlowControlSolver
											BoundaryDirty = True
										End If
										' Zero flow moves the junction into special condition 1,
										' and a nonzero flow takes it back to 0. SpecialChange is
										' raised only on such a transition, not when the state
										' already matches.
										If JctObj(JctIndex).FlowJct = 0.0 And JctObj(JctIndex).SpecialConditionSolver = 0 Then
											JctObj(JctIndex).SpecialConditionSolver = 1
											SpecialChange = True
										ElseIf JctObj(JctIndex).FlowJct <> 0.0 And JctObj(JctIndex).SpecialConditionSolver = 1 Then
											JctObj(JctIndex).SpecialConditionSolver = 0
											SpecialChange = True
										End If
									Case CControlValveObject.ValveTypeEnum.vtypePup
										' Pup valve is at outflow branch.
										.PrSet = .PressureControlSolver
										If .Stagnation = STPressure Then
											PipeIndex = JctObj(JctIndex).PipeIndex(2)
											.PrSet += DynPressureInPipe_Arrow(JctIndex, PipeIndex, PipeObj(PipeIndex).OutputFlowPipe, False, False)
										End If
										PressureVarChange = True
										JctObj(JctIndex).OutputPressureStag = .PrSet ' Set output data directly
									Case CControlValveObject.ValveTypeEnum.vtypeDuo
										' Duo valve is at inflow branch.
										.PrSet = .PressureControlSolver
										If .Stagnation = STPressure Then
											PipeIndex = JctObj(JctIndex).PipeIndex(1)
											.PrSet += DynPressureInPipe_Arrow(JctIndex, PipeIndex, PipeObj(PipeIndex).OutputFlowPipe, False, False)
										End If
										JctObj(JctIndex).OutputPressureStag = .PrSet ' Set output data directly
									Case CControlValveObject.ValveTypeEnum.vtypeATComp
										' This valve type stores the control pressure itself as
										' its junction constant, not a loss coefficient.
										JctConstant(JctIndex, 0) = .PressureControlSolver
								End Select
							End With
						Case CJunction.SourceSinkType.jFlowKnown
							With .JFlowKnown
								Select Case .Position
									' An inflow position stores the known flow as positive and an
									' outflow position as negative. For example, FlowSolver = 10
									' gives FlowJct = 10 or -10.
									Case FPIn
										TempJctFlow = JctObj(JctIndex).FlowJct
										If Not CommonNumbers.NearRealNumbers(TempJctFlow, .FlowSolver) Then
											JctObj(JctIndex).FlowJct = .FlowSolver
											BoundaryDirty = True
										End If
									Case FPOut
										TempJctFlow = JctObj(JctIndex).FlowJct
										If Not CommonNumbers.NearRealNumbers(TempJctFlow, -.FlowSolver) Then
											JctObj(JctIndex).FlowJct = -.FlowSolver
											BoundaryDirty = True
										End If
								End Select
								' The zero-flow special condition is evaluated after either
								' position has updated FlowJct, so it sees the new flow.
								If JctObj(JctIndex).FlowJct = 0.0 And JctObj(JctIndex).SpecialConditionSolver = 0 Then
									JctObj(JctIndex).SpecialConditionSolver = 1
									SpecialChange = True
								ElseIf JctObj(JctIndex).FlowJct <> 0.0 And JctObj(JctIndex).SpecialConditionSolver = 1 Then
									JctObj(JctIndex).SpecialConditionSolver = 0
									SpecialChange = True
								End If
								' Temperatures are pushed only when heat transfer is modeled. Both
								' stagnation and static outputs get the limited inflow
								' temperature.
								If IsHeatTransferModeled() Then
									Temperature_InFlowPipe(JctIndex) = .TemperatureSolver
									JctObj(JctIndex).OutputTemperatureStag = TemperatureLimit(Temperature_InFlowPipe(JctIndex))
									JctObj(JctIndex).OutputTemperatureStatic = TemperatureLimit(Temperature_InFlowPipe(JctIndex))
								End If
							End With
						Case CJunction.SourceSinkType.jGenComp
							With .JGenComp
								JctConstant(JctIndex, 0) = .Kv(diaChangeEnum.diaSolver) / (JctObj(JctIndex).BaseAreaRatio ^ 2) * .LossMultiplierValue
							End With
						Case CJunction.SourceSinkType.jHeatExchanger
							With .JHeatExch
								JctConstant(JctIndex, 0) = .SDrop(diaChangeEnum.diaSolver) / (JctObj(JctIndex).BaseAreaRatio ^ 2) * .LossMultiplierValue
							End With
						Case CJunction.SourceSinkType.jOrifice
							With .JOrifice

								' Don't adjust constant for orifice tables.
								If .OrificeType > CKValveObject.OrificeTypeEnum.otypeTable Then
									Select Case .LossType
										Case CKValveObject.LossTypeEnum.ltypeDia
											' FlowArea is the orifice-to-pipe area ratio, and the
											' constant then multiplies back by the pipe area. For
											' example, FlowAreaSolver 2 and pipe area 4 give a
											' ratio of 0.5, then 0.5 * 4 = 2 times LossValue. A
											' nonpositive LossValue leaves the previous constant
											' in place.
											FlowArea = .FlowAreaSolver / PipeObj(JctObj(JctIndex).PipeIndex(1)).Area(diaChangeEnum.diaSolverReduced)
											If .LossValue(diaChangeEnum.diaSolverReduced) > 0.0 Then
												JctConstant(JctIndex, 0) = .LossValue(diaChangeEnum.diaSolverReduced) * FlowArea * PipeObj(JctObj(JctIndex).PipeIndex(1)).Area(diaChangeEnum.diaSolverReduced) * .LossMultiplierValue
											End If
										Case CKValveObject.LossTypeEnum.ltypeK
											JctConstant(JctIndex, 0) = .LossValue(diaChangeEnum.diaSolver) / (JctObj(JctIndex).BaseAreaRatio ^ 2) * .LossMultiplierValue
									End Select
								Else
									JctConstant(JctIndex, 0) = .LossValue(diaChangeEnum.diaSolver) / (JctObj(JctIndex).BaseAreaRatio ^ 2) * .LossMultiplierValue
								End If

							End With
						Case CJunction.SourceSinkType.jPresKnown
							With .JPresKnown
								' Stagnation pressure is always set. Static pressure is set only
								' when the source isn't a stagnation-pressure junction.
								JctObj(JctIndex).OutputPressureStag = .PressureSolver
								If Not IsSourceJctStagnation(JctIndex) Then JctObj(JctIndex).OutputPressureStatic = .PressureSolver
								If IsHeatTransferModeled() Then
									Temperature_InFlowPipe(JctIndex) = .TemperatureSolver
									JctObj(JctIndex).OutputTemperatureStag = TemperatureLimit(Temperature_InFlowPipe(JctIndex))
								End If
							End With
						Case CJunction.SourceSinkType.jPump
							With .JPump
								Select Case .PumpType
									Case IPVariable
										Select Case .ControlType
											Case PQCurve
												' Zero speed uses special condition 2, which keeps
												' it apart from the zero-flow code 1 used by the
												' flow-controlled pump modes.
												If .SpeedSolver = 0.0 And JctObj(JctIndex).SpecialConditionSolver = 0 Then ' Special condition is zero speed.
													JctObj(JctIndex).SpecialConditionSolver = 2
													SpecialChange = True
												ElseIf .SpeedSolver <> 0.0 And JctObj(JctIndex).SpecialConditionSolver = 2 Then
													JctObj(JctIndex).SpecialConditionSolver = 0
													SpecialChange = True
												End If
											Case PQSimpleSpeed
												' The control flow is scaled by getDensity(1) and
												' then set as the pump flow.
												' UpdateSolverControlPoint runs after the flow is
												' set, so it sees the new value.
												.ControlValueSolver = .CompressorControlFlowVol * .getDensity(1)
												.PumpFlowSolver = .ControlValueSolver ' Set pump flow directly.
												TempJctFlow = JctObj(JctIndex).FlowJct
												If Not CommonNumbers.NearRealNumbers(TempJctFlow, .PumpFlowSolver) Then
													JctObj(JctIndex).FlowJct = .PumpFlowSolver
													BoundaryDirty = True
												End If
												.UpdateSolverControlPoint()
												If .PumpFlowSolver = 0.0 And JctObj(JctIndex).SpecialConditionSolver = 0 Then
													JctObj(JctIndex).SpecialConditionSolver = 1
													SpecialChange = True
												ElseIf .PumpFlowSolver <> 0.0 And JctObj(JctIndex).SpecialConditionSolver = 1 Then
													JctObj(JctIndex).SpecialConditionSolver = 0
													SpecialChange = True
												End If
											Case PQSimpleFlow
												.PumpFlowSolver = .ControlValueSolver ' Set pump flow directly.
												TempJctFlow = JctObj(JctIndex).FlowJct
												If Not CommonNumbers.NearRealNumbers(TempJctFlow, .PumpFlowSolver) Then
													JctObj(JctIndex).FlowJct = .PumpFlowSolver
													BoundaryDirty = True
												End If
												.UpdateSolverControlPoint()
												If .PumpFlowSolver = 0.0 And JctObj(JctIndex).SpecialConditionSolver = 0 Then
													JctObj(JctIndex).SpecialConditionSolver = 1
													SpecialChange = True
												ElseIf .PumpFlowSolver <> 0.0 And JctObj(JctIndex).SpecialConditionSolver = 1 Then
													JctObj(JctIndex).SpecialConditionSolver = 0
													SpecialChange = True
												End If
											Case PQConstantPressure
												NewPressure = .ControlValueSolver
												' DischargePressureSolver is always overwritten.
												' PressureVarChange is raised only when the new
												' value differs by more than NearRealNumbers allows,
												' and in the light path that triggers
												' ResetControlledDischargePressureJcts.
												If Not CommonNumbers.NearRealNumbers(NewPressure, .DischargePressureSolver) Then
													PressureVarChange = True
												End If
												.DischargePressureSolver = NewPressure
												.UpdateSolverControlPoint()
											Case PQConstantPressureReverse
												NewPressure = .ControlValueSolver
												If Not CommonNumbers.NearRealNumbers(NewPressure, .DischargePressureSolver) Then
													PressureVarChange = True
												End If
												.DischargePressureSolver = NewPressure
												.UpdateSolverControlPoint()

											Case PQConstantSuctionPressureFlow
												' The suction setpoint goes straight to the
												' junction's stagnation output pressure and doesn't
												' raise PressureVarChange.
												.SuctionPressureSolver = .ControlValueSolver
												JctObj(JctIndex).OutputPressureStag = .SuctionPressureSolver
												.UpdateSolverControlPoint()

											Case PQConstantSuctionPresReverse
												.SuctionPressureSolver = .ControlValueSolver
												JctObj(JctIndex).OutputPressureStag = .SuctionPressureSolver
												.UpdateSolverControlPoint()
										End Select
									Case IPFixed
										' A fixed pump's flow comes from the solver design volume
										' flow scaled by getDensity(1).
										.PumpFlowSolver = .CompressorDesignFlowVol(diaChangeEnum.diaSolver) * .getDensity(1) ' Set pump flow directly.
										TempJctFlow = JctObj(JctIndex).FlowJct
										If Not CommonNumbers.NearRealNumbers(TempJctFlow, .PumpFlowSolver) Then
											JctObj(JctIndex).FlowJct = .PumpFlowSolver
											BoundaryDirty = True
										End If
										If .PumpFlowSolver = 0.0 And JctObj(JctIndex).SpecialConditionSolver = 0 Then
											JctObj(JctIndex).SpecialConditionSolver = 1
											SpecialChange = True
										ElseIf .PumpFlowSolver <> 0.0 And JctObj(JctIndex).SpecialConditionSolver = 1 Then
											JctObj(JctIndex).SpecialConditionSolver = 0
											SpecialChange = True
										End If
									Case IPExternal
										' For an external pump, PumpFlowSolver isn't recomputed
										' here; whatever value it already holds is pushed into
										' FlowJct.
										TempJctFlow = JctObj(JctIndex).FlowJct
										If Not CommonNumbers.NearRealNumbers(TempJctFlow, .PumpFlowSolver) Then
											JctObj(JctIndex).FlowJct = .PumpFlowSolver
											BoundaryDirty = True
										End If
										If .PumpFlowSolver = 0.0 And JctObj(JctIndex).SpecialConditionSolver = 0 Then
											JctObj(JctIndex).SpecialConditionSolver = 1
											SpecialChange = True
										ElseIf .PumpFlowSolver <> 0.0 And JctObj(JctIndex).SpecialConditionSolver = 1 Then
											JctObj(JctIndex).SpecialConditionSolver = 0
											SpecialChange = True
										End If
								End Select
							End With
						Case CJunction.SourceSinkType.jReliefValve
							With .JReliefValve
								Select Case .LossType
									Case CKValveObject.LossTypeEnum.ltypeDia
										If JctObj(JctIndex).PipeIndexSigned(1) > 0 Then
											PipeIndex = JctObj(JctIndex).PipeIndex(1)
										Else
											PipeIndex = JctObj(JctIndex).PipeIndex(2)
										End If
										' Diameter and kV losses are converted through the pipe
										' flow direction without applying LossMultiplierValue. The
										' K and flow-area cases do apply it.
										NewK = .LossValue(diaChangeEnum.diaSolver)
										JctConstant(JctIndex, 0) = K_From_Cv_Or_Kv_Arrow(JctIndex, PipeObj(PipeIndex).OutputFlowPipe, NewK, -1)
									Case CKValveObject.LossTypeEnum.ltypekV
										If JctObj(JctIndex).PipeIndexSigned(1) > 0 Then
											PipeIndex = JctObj(JctIndex).PipeIndex(1)
										Else
											PipeIndex = JctObj(JctIndex).PipeIndex(2)
										End If
										NewK = .LossValue(diaChangeEnum.diaSolver)
										JctConstant(JctIndex, 0) = K_From_Cv_Or_Kv_Arrow(JctIndex, PipeObj(PipeIndex).OutputFlowPipe, NewK, -1)
									Case CKValveObject.LossTypeEnum.ltypeK
										If JctObj(JctIndex).PipeIndexSigned(1) > 0 Then
											PipeIndex = JctObj(JctIndex).PipeIndex(1)
										Else
											PipeIndex = JctObj(JctIndex).PipeIndex(2)
										End If
										JctConstant(JctIndex, 0) = .LossValue(diaChangeEnum.diaSolver) / (JctObj(JctIndex).BaseAreaRatio ^ 2) * .LossMultiplierValue

									Case CKValveObject.LossTypeEnum.ltypeFlowArea
										If JctObj(JctIndex).PipeIndexSigned(1) > 0 Then
											PipeIndex = JctObj(JctIndex).PipeIndex(1)
										Else
											PipeIndex = JctObj(JctIndex).PipeIndex(2)
										End If
										' Without flow-area units, FlowArea is 1, so the constant
										' becomes LossValue times the reduced pipe area times the
										' multiplier.
										If UnitsExist(.FlowAreaUnits) = True Then
											FlowArea = .FlowAreaSolver / PipeObj(JctObj(JctIndex).PipeIndex(1)).Area(diaChangeEnum.diaSolverReduced)
										Else
											FlowArea = 1
										End If
										JctConstant(JctIndex, 0) = .LossValue(diaChangeEnum.diaSolver) * FlowArea * PipeObj(JctObj(JctIndex).PipeIndex(1)).Area(diaChangeEnum.diaSolverReduced) * .LossMultiplierValue
										If .ValveType = CKValveObject.ValveTypeEnum.vtypeSpray Then
											If JctObj(JctIndex).PipeIndexSigned(1) > 0 Then
												PipeIndex = JctObj(JctIndex).PipeIndex(1)
											Else
												PipeIndex = JctObj(JctIndex).PipeIndex(2)
											End If
											' For a spray relief valve, the new constant is turned
											' back into a flow coefficient. RSpray is then built
											' from that coefficient and the junction's average
											' density, and MDotSpray takes the summed junction
											' flow.
											NewK = Cv_From_K_Arrow(PipeIndex, JctConstant(JctIndex, 0), True)
											.RSpray = 1 / (NewK ^ 2 * AvgRhoAtJct(JctIndex) * 62.375 * 4.964028560100001E-06)
											.MDotSpray = SumFlowAtJct(JctIndex)
										End If
								End Select
								' Every relief valve reaching this point requests a spray update,
								' whatever its loss type.
								bSpraysChanged = True
							End With
						Case CJunction.SourceSinkType.jTank
							With .JTank
								AnalysisTypeIsSteam = False
								IsTank = True
								'New stuff for special conditions counted by FindPipeEndpoint
								For I = 1 To JctObj(JctIndex).NumberOfPipes
									PipeIndex = JctObj(JctIndex).PipeIndex(I)
									If AnalysisTypeIsSteam Then
										PipeObj(PipeIndex).SetEndElevationsToJcts()
									End If
									If PipeObj(PipeIndex).SpecialConditionSolver = 1 And PipeObj(PipeIndex).SpecialCondition = 0 Then
										JIndex = FindPipeEndpoint(PipeIndex, JctIndex)
									ElseIf JctObj(JctIndex).PipeIndexSigned(I) > 0 And PipeObj(PipeIndex).OutputFlowPipe > 0 Or JctObj(JctIndex).PipeIndexSigned(I) < 0 And PipeObj(PipeIndex).OutputFlowPipe < 0 Then
										'Flow out
									End If
								Next I
								' The tank surface pressure becomes the junction's stagnation
								' output. Any temperature set is passed through TemperatureLimit.
								JctObj(JctIndex).OutputPressureStag = .SurfacePressureSolver
								If IsHeatTransferModeled() Then
									JctObj(JctIndex).OutputTemperatureStag = .TemperatureSolver
									JctObj(JctIndex).OutputTemperatureStag = TemperatureLimit(JctObj(JctIndex).OutputTemperatureStag)
								End If
							End With
						Case CJunction.SourceSinkType.jScreen
							With .JScreen
								' Only the K loss type updates a screen's constant. Other loss
								' types leave JctConstant unchanged.
								Select Case .LossType
									Case CKValveObject.LossTypeEnum.ltypeK
										If .ScreenType < STypeWedgeWire Then
											JctConstant(JctIndex, 0) = .LossValue(diaChangeEnum.diaSolver) / (JctObj(JctIndex).BaseAreaRatio ^ 2) * .LossMultiplierValue
										Else
											JctConstant(JctIndex, 0) = .LossValue(diaChangeEnum.diaSolver) / (JctObj(JctIndex).BaseAreaRatio ^ 2) * .LossMultiplierValue
										End If
								End Select
							End With
						Case CJunction.SourceSinkType.jSpray
							With .JSpray
								Select Case .LossType
									Case CKValveObject.LossTypeEnum.ltypeDia
										NewK = .CdASolver
								End Select
								' The constant is CdA times the hole count. For example, 0.01 * 20
								' = 0.2.
								NewK *= .SpargerHolesSolver 'the number of holes in the sparger pipe
								JctConstant(JctIndex, 0) = NewK
							End With
							bSpraysChanged = True
						Case CJunction.SourceSinkType.jThreeWayValve
							With .JThreeWayValve
								' The previous code is kept so SpecialChange is raised only when
								' it actually changes. Both coefficients zero gives 1, only the
								' first zero gives 3, only the second zero gives 4, and neither
								' zero gives 0. For example, Cv1 = 0 and Cv2 = 5 gives 3.
								PrevSpecialCondition = JctObj(JctIndex).SpecialConditionSolver
								Select Case .LossType
									Case CKValveObject.LossTypeEnum.ltypeDia
										If .Cv1Solver = 0 And .Cv2Solver = 0 Then
											JctObj(JctIndex).SpecialConditionSolver = 1
										ElseIf .Cv1Solver = 0 Then
											JctObj(JctIndex).SpecialConditionSolver = 3
										ElseIf .Cv2Solver = 0 Then
											JctObj(JctIndex).SpecialConditionSolver = 4
										Else
											JctObj(JctIndex).SpecialConditionSolver = 0
										End If

									Case CKValveObject.LossTypeEnum.ltypekV
										If .Kv1Solver = 0 And .Kv2Solver = 0 Then
											JctObj(JctIndex).SpecialConditionSolver = 1
										ElseIf .Kv1Solver = 0 Then
											JctObj(JctIndex).SpecialConditionSolver = 3
										ElseIf .Kv2Solver = 0 Then
											JctObj(JctIndex).SpecialConditionSolver = 4
										Else
											JctObj(JctIndex).SpecialConditionSolver = 0
										End If

								End Select
								If JctObj(JctIndex).SpecialConditionSolver <> PrevSpecialCondition Then
									SpecialChange = True
								End If
							End With
						Case CJunction.SourceSinkType.jValve
							With .JValve
								Select Case .LossType
									Case CKValveObject.LossTypeEnum.ltypeDia
										If JctObj(JctIndex).PipeIndexSigned(1) > 0 Then
											PipeIndex = JctObj(JctIndex).PipeIndex(1)
										Else
											PipeIndex = JctObj(JctIndex).PipeIndex(2)
										End If
										NewK = .LossValue(diaChangeEnum.diaSolver)
										JctConstant(JctIndex, 0) = K_From_Cv_Or_Kv_Arrow(JctIndex, PipeObj(PipeIndex).OutputFlowPipe, NewK, -1)
									Case CKValveObject.LossTypeEnum.ltypekV
										If JctObj(JctIndex).PipeIndexSigned(1) > 0 Then
											PipeIndex = JctObj(JctIndex).PipeIndex(1)
										Else
											PipeIndex = JctObj(JctIndex).PipeIndex(2)
										End If
										NewK = .LossValue(diaChangeEnum.diaSolver)
										JctConstant(JctIndex, 0) = K_From_Cv_Or_Kv_Arrow(JctIndex, PipeObj(PipeIndex).OutputFlowPipe, NewK, -1)
									Case CKValveObject.LossTypeEnum.ltypeK
										' A raw K here isn't divided by BaseAreaRatio squared. The
										' multiplier for all three loss types is applied once
										' after the Select.
										JctConstant(JctIndex, 0) = .LossValue(diaChangeEnum.diaSolver)
								End Select
								JctConstant(JctIndex, 0) = JctConstant(JctIndex, 0) * .LossMultiplierValue
								' A negative constant marks the valve closed (condition 1), and a
								' nonnegative one reopens it. Only a state flip raises
								' SpecialChange.
								If JctConstant(JctIndex, 0) < 0.0 And JctObj(JctIndex).SpecialConditionSolver = 0 Then
									JctObj(JctIndex).SpecialConditionSolver = 1 ' Special condition is closed.
									SpecialChange = True
								ElseIf JctConstant(JctIndex, 0) >= 0.0 And JctObj(JctIndex).SpecialConditionSolver = 1 Then
									JctObj(JctIndex).SpecialConditionSolver = 0 ' Special condition is gone.
									SpecialChange = True
								End If
							End With
						Case CJunction.SourceSinkType.jVenturi
							With .JVenturi
								JctConstant(JctIndex, 0) = .LossValue(diaChangeEnum.diaSolver) / (JctObj(JctIndex).BaseAreaRatio ^ 2) * .LossMultiplierValue
							End With

					End Select
				End If
				' Both flags are cleared for every junction in range, dirty or not, so a junction
				' is reprocessed only after something flags it again.
				.GSCDesignVariableElevation = False
				.GSCDesignVariableDirty = False
				' This runs after the type-specific updates, so it overrides any special condition
				' set above. A transient run restores the per-time-step value, and other runs
				' restore the input value.
				If SpecialJctChange = True Then
					If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS Then
						.SpecialConditionSolver = .SpecialConditionForTimeStep
					Else
						.SpecialConditionSolver = .SpecialCondition
					End If
				End If
				' An auto-closing control valve forces the full rebuild path even when no special
				' condition changed.
				If .JctType = CJunction.SourceSinkType.jControlValve AndAlso .ModelStatus = ModelStatusEnum.CV_AutoCloser Then ReActivateSpecialValve = True
			End With ' JctObj(JctIndex).
		Next

		'Check for changes in special conditions
		If (SpecialChange = True Or SpecialJctChange = True Or ReActivateSpecialValve = True) And FromUnArchive = False Then
			Call ClearModelStatus(True)
			Call ClearModelStatus(True)
			NumSpecialValveChange = 0

			'Special conditions have changed so redefine the legs and update the cases that have changed.
			Call SetModelStatus(False, False, False)
			Call SetModelStatus(True, False, True)
			Call DetermineLegStatus(False)

			ReturnValue = ChkConfig(False)

			' Must reset jcts with Req'd Pres not known when the special condition goes away
			ResetControlledDischargePressureJcts()

			' Set-type legs take their flow from the known flow found in the leg. This has to
			' follow DetermineLegStatus, which decides which legs are set.
			For LegIndex = 1 To NumSolverLegObjs
				With SolverLegObj(LegIndex)
					If .LegType = CLegObject.LegTypeEnum.LegTypeSet Or .LegType = CLegObject.LegTypeEnum.LegTypeSetExternal Or .LegType = CLegObject.LegTypeEnum.LegTypeSetInternal Then
						.FlowLeg = FindKnownFlowInLeg(LegIndex)
					End If
				End With
			Next
			' Choke status is cleared before known flows and flow groups are remapped, and
			' pressures are checked last against the new groups.
			ClearChokeStatus()
			MapKnownFlows(False)
			MapFlowGroups()
			CheckFlowGroupsForPressures()
		ElseIf FromUnArchive = False Then
			If IsTank = True Or InputElevVarChange = True Then
			End If

			If BoundaryDirty = True Then
				'BoundaryFlow can affect the leg flow, which affects design variables such as Diameter of a Pipe
				'and it affects the JctObj().FlowJct which affects a FlowKnown location that is affected by design variables
				For LegIndex = 1 To NumSolverLegObjs
					With SolverLegObj(LegIndex)
						If .LegType = CLegObject.LegTypeEnum.LegTypeSet Or .LegType = CLegObject.LegTypeEnum.LegTypeSetExternal Or .LegType = CLegObject.LegTypeEnum.LegTypeSetInternal Then
							.FlowLeg = FindKnownFlowInLeg(LegIndex)
						End If 'If LegType = type set.
					End With 'SolverLegObj(LegIndex)
				Next LegIndex
				ClearChokeStatus()
			End If

			' Leg status and flow mapping rerun on this path even when no boundary flow changed.
			Call DetermineLegStatus(False)
			MapKnownFlows(False)
			MapFlowGroups()
			CheckFlowGroupsForPressures()
			If PressureVarChange = True Then
				ResetControlledDischargePressureJcts()
			End If
		End If

		' Spray junctions update after either path, and also on an unarchive call, whenever a
		' spray or relief valve was visited.
		If bSpraysChanged Then
			UpdateSprayJcts()
		End If

		'If spray jcts are in the model and something has changed
		If SomeMatrixStuff = True Then
			For JctIndex = 1 To MaxJctIndex
				If JctObj(JctIndex).JctType = CJunction.SourceSinkType.jSpray And JctConstantDirty(JctIndex) = True Then
					With JctObj(JctIndex).JSpray
						' A junction with an equation number has a positive RSpray scaled by
						' DesignFactor. Otherwise its output pressure is taken from the exit
						' pressure.
						If JctObj(JctIndex).JctEqnNumber Then
							If .RSpray > 0.0 Then .RSpray = .RSpray * JctObj(JctIndex).DesignFactor
						Else
							JctObj(JctIndex).OutputPressureStag = .ExitPressureSolver
						End If
					End With
				End If
			Next JctIndex
		End If

	End Sub
End Module
