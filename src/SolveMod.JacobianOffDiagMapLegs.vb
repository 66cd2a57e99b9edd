' Builds the off-diagonal Jacobian terms for the junction-pressure equations and classifies
' junctions and flow legs for the leg-based network solver. All routines read and write the shared
' JctObj, SolverLegObj and PipeObj arrays, and loops walk them from index 1. MapKnownFlows
' repeatedly derives leg flows from flows already known at leg end junctions until a full pass
' changes nothing. It then seeds the remaining legs with starting flows, copies leg flows to pipes
' and recounts the equations. The junction predicates (end point, pressure linkage, valve and pump
' kinds) are consulted by this mapping and by the caller-side setup that MapLegs drives.
Option Compare Text
Option Strict Off
Option Explicit On

Partial Module SolveMod
	
	
	''' <summary>
	''' For each equation row i, adds to DF the derivative of the junction's leg flows with respect
	''' to the pressure at the far junction of each variable leg. The unchoked flow form
	''' sqrt(|dP|/R) gives 0.5/sqrt(|dP|*R). A choked leg gives the constant 1/RLegChoke. Terms are
	''' added, so DF must already hold the diagonal or zeros before the call.
	''' </summary>
	Private Sub JacobianOffDiag(ByRef DF(,) As Double)

		Dim LegSign, i, jct1, jct2, eqn1, eqn2, legno As Integer
		Dim dP As Double

		'****************************************************************
		'  PURPOSE: TO ADD THE OFF DIAGONAL TERMS TO THE JACOBIAN
		'****************************************************************


		'----------------------------------------------------------------------
		'           ADD IN PRESSURE DROP EQNS
		'----------------------------------------------------------------------

		'----------------------------------------------------------------------
		'  GO THROUGH THE JUNCTION PRESSURE EQUATIONS
		'----------------------------------------------------------------------
		For i = 1 To NEQNS

			' JctNumOfEqn maps row i back to its junction, and DF columns are also equation
			' numbers, so only far junctions that own an equation receive a column term.
			jct1 = JctNumOfEqn(i)

			'----------------------------------------------------------------------
			'  GO THROUGH LEGS AT A JUNCTION
			'----------------------------------------------------------------------
			For legno = 1 To JctObj(jct1).NumLegsAtJct

				'  SET SIGN OF EQUATION BASES ON TARGET JUNCTION

				LegSign = Sign(JctObj(jct1).LegsAtJctSigned(legno), True)

				'  GET THE LEG EQUATION
				eqn1 = JctObj(jct1).LegsAtJct(legno)
				With SolverLegObj(eqn1)
					' LegSign is the product of the Sign results for the signed leg entry at this
					' junction and for the leg flow, and it gates the choked term below.
					LegSign = LegSign * Sign(.FlowLeg, True)

					' Only variable legs contribute. A positive signed entry takes FirstJctIndex
					' as the far junction and any other entry takes LastJctIndex.
					If (.LegType = CLegObject.legtypeEnum.legtypeVariable) Then

						'  IF DOWNSTREAM TYPE JUNCTION OF PRESSURE KNOWN, THEN PUT IN DP TERM
						If JctObj(jct1).LegsAtJctSigned(legno) > 0 Then
							' End Line
							jct2 = .FirstJctIndex
						Else
							jct2 = .LastJctIndex
						End If

						'*******************************************************************
						'  GET THE LEG EQUATION (HERE TRANSFER PRESSURE AS A KNOWN)
						eqn2 = JctObj(jct2).JctEqnNumber
						If eqn2 > 0 Then 'jcts in upstream reservoirs have eqn# = -1
							' The square-root form is used while ChokeStatus is 0 or 1 or the
							' critical pressure flag is 1, and the linear choked form is used
							' otherwise.
							If .ChokeStatus <= 1 Or .CriticalPressureStatus = 1 Then
								If JctObj(jct1).LegsAtJctSigned(legno) > 0 Then
									' Example: this junction at 120, far junction at 100 and
									' dPAddLeg 5 gives dP = 15 for a positive entry and 25 for a
									' negative one.
									dP = JctObj(jct1).OutputPressureStag - JctObj(jct2).OutputPressureStag - .dPAddLeg
								Else
									dP = JctObj(jct1).OutputPressureStag - JctObj(jct2).OutputPressureStag + .dPAddLeg
								End If
								' Skipping zero dP or zero resistance keeps the square root in the
								' denominator from being zero.
								If Math.Abs(dP) > 0.0# And Math.Abs(.RLeg) > 0.0# Then
									' Example: dP = 4 and RLeg = 1 adds 0.5/Sqrt(4) = 0.25 to
									' DF(i, eqn2).
									DF(i, eqn2) = DF(i, eqn2) + 0.5 / Sqrt((Math.Abs(dP) * .RLeg))
								End If
							Else
								' The choked term is added only when LegSign is exactly 1, so a
								' leg whose combined sign is -1 or 0 contributes nothing here.
								If LegSign = 1 And Math.Abs(.RLegChoke) > 0.0# Then
									DF(i, eqn2) = DF(i, eqn2) + 1.0# / .RLegChoke
								End If
							End If
						End If

					Else
						dP = 0.0#
					End If

				End With

			Next legno

		Next i

	End Sub
	
	''' <summary>
	''' Returns -1 when the junction ends a leg and 0 when a leg passes through it. IncludeClosed
	''' controls whether pipes closed by another component still count toward the branching test in
	''' the pipe-count cases.
	''' </summary>
	Private Function JctAtLegEndPoint(ByRef jct As Integer, ByRef IncludeClosed As Boolean) As Integer
		
		Dim JctTypeAtLegEndPoint, i, PipeAtJct, pipeindex As Integer
		Dim jctObjArray As CJctCommon 'dimmed here as a class object

		'****************************************************************
		'  FUNCTION: JctAtLegEndPoint
		'
		'  PURPOSE: TO CHECK IF A JUNCTION IS A REAL ENDPOINT OR NOT
		'
		'  RETURNS  -1 = END
		'            0 = MID-POINT
		'*****************************************************************

		jctObjArray = JctObj(jct)

		' Junction types that no case below sets keep 0 and are treated as mid-points.
		JctTypeAtLegEndPoint = 0

		'----------------------------------------------------------------------
		'  CHECK FOR A FLOW OR PRESSURE KNOWN OR UNKNOWN JUNCTION
		'----------------------------------------------------------------------
		With jctObjArray
			Select Case .JctType

				Case 2
					JctTypeAtLegEndPoint = -1
					 
					'********************************************************************
				Case 3, 4, 11, 18, 19, 26
					JctTypeAtLegEndPoint = -1
					 
					'********************************************************************
				Case 16
					' Type 16 ends a leg when it joins more than two pipes, or with two or fewer
					' when SpecialConditionSolver is 0.
					If .NumberOfPipes > 2 Then
						JctTypeAtLegEndPoint = -1
					Else
						If .SpecialConditionSolver = 0 Then JctTypeAtLegEndPoint = -1
					End If
					 
					'********************************************************************
					
				Case 7, 27
					
					' Only pipes whose PipeClosedBy is empty are counted. Example: three pipes
					' with one closed leaves 2 open, so the junction stays a mid-point.
					If Not IncludeClosed Then
						PipeAtJct = 0
						For i = 1 To .NumberOfPipes
							pipeindex = JUNCTION.GetNthPipeIndex(jct, i, False)
							If pipeindex > 0 Then
								If PipeObj(pipeindex).PipeClosedBy = "" Then PipeAtJct = PipeAtJct + 1
							End If
						Next i
						If PipeAtJct > 2 Then JctTypeAtLegEndPoint = -1
					Else
						JctTypeAtLegEndPoint = -1
					End If
					 
					'********************************************************************
				Case 1
					
					' A type 1 junction with boundary flow always ends a leg, whatever its pipe
					' count.
					If .JBranch.IsThereBoundaryFlow Then
						JctTypeAtLegEndPoint = -1
					Else
						
						If Not IncludeClosed Then
							PipeAtJct = 0
							For i = 1 To .NumberOfPipes
								pipeindex = .PipeIndex(i)
								If pipeindex > 0 Then
									If PipeObj(pipeindex).PipeClosedBy = "" Then PipeAtJct = PipeAtJct + 1
								End If
							Next i
							If PipeAtJct > 2 Then JctTypeAtLegEndPoint = -1
						Else
							' With IncludeClosed, every attached pipe counts, so three pipes make
							' an end point even if one is closed.
							If .NumberOfPipes > 2 Then JctTypeAtLegEndPoint = -1
						End If
					End If
					 
					'********************************************************************
				Case 8, 12
					
					If Is_Exit_Type(jct) Then JctTypeAtLegEndPoint = -1
					 
					'********************************************************************
				Case 28
					JctTypeAtLegEndPoint = -1
					 
					'********************************************************************
				Case 21
					
					With .JReliefValve
						' Valve type 1 ends a leg only while closed, type 2 always does, type 3
						' only while open, and any other valve type stays a mid-point.
						Select Case .ValveType
							Case 1
								If jctObjArray.GetJctState() = GlobalMod.jctstatusEnum.jctstatusClosed Then
									JctTypeAtLegEndPoint = -1
								End If
							Case 2
								JctTypeAtLegEndPoint = -1
							Case 3
								If jctObjArray.GetJctState() = GlobalMod.jctstatusEnum.jctstatusOpen Then
									JctTypeAtLegEndPoint = -1
								End If
						End Select
					End With
					 
					'********************************************************************
				Case 17
					
					' Pumps end a leg when they control discharge or suction pressure or set the
					' flow.
					If JctIsControlDischargePressurePump(jct) Then
						JctTypeAtLegEndPoint = -1
					ElseIf JctIsControlSuctionPressurePump(jct) Then 
						JctTypeAtLegEndPoint = -1
					ElseIf JctIsFlowPump(jct) Then 
						JctTypeAtLegEndPoint = -1
					End If
					 
					'********************************************************************
				Case Else
					' Types with no case of their own end a leg only when they qualify as PRV, PSV
					' or FCV by the tests further down.
					If JctIsPRV(jct) Then
						JctTypeAtLegEndPoint = -1
					ElseIf JctIsPSV(jct) Then 
						JctTypeAtLegEndPoint = -1
					ElseIf JctIsFCV(jct) Then 
						JctTypeAtLegEndPoint = -1
					End If
			End Select
		End With

		JctAtLegEndPoint = JctTypeAtLegEndPoint
		
		' This only clears the local reference; the JctObj entry is untouched.
		jctObjArray = Nothing
		
	End Function
	
	''' <summary>
	''' Decides whether the junction's pressure is imposed on the given leg. Junction types not
	''' handled below always return False.
	''' </summary>
	Friend Function JctCanSetLegPressure(ByRef LegIndex As Integer, ByRef JctIndex As Integer) As Boolean
		
		Dim LegIsSet As Boolean
		'******************************************************************
		' PURPOSE: TO CHECK IF JUNCTION PRESSURE CAN SET LEG PRESSURE
		'          OR IF JUNCTION PRESSURE MUST BE SET BY LEG PRESSURE
		'
		'   RETURNS:    true = LEG PRESSURE CAN SET JUNCTION PRESSURE
		'               false = JUNCTION PRESSURE IS SET BY TREE SOLVER
		'*******************************************************************

		LegIsSet = False

		With JctObj(JctIndex)
			' Types 2 and 4 return True for any leg, including LegIndex 0.
			Select Case .JctType
				Case 2
					
					LegIsSet = True
				Case 4
					
					LegIsSet = True
				Case 16
					
					' Type 16 sets leg pressure only when SprayJctIsOpen is true and ModelStatus
					' is 0.
					If SprayJctIsOpen(JctIndex) And .ModelStatus = 0 Then LegIsSet = True
					'*****************************************************************
				Case 8, 12
					' Exit-type junctions link their pressure only while their state is open; type
					' 21 uses the same rule.
					If Is_Exit_Type(JctIndex) And .GetJctState() = GlobalMod.jctstatusEnum.jctstatusOpen Then LegIsSet = True
					'*****************************************************************
				Case 21
					If Is_Exit_Type(JctIndex) And .GetJctState() = GlobalMod.jctstatusEnum.jctstatusOpen Then LegIsSet = True
					'******************************************************************
				Case 9
					
					' Valves need a positive LegIndex, because the leg is compared with the leg
					' that holds one of the valve's pipes.
					If LegIndex > 0 Then
						If JctIsPRV(JctIndex) And .GetJctState() = GlobalMod.jctstatusEnum.jctstatusOpen Then
							' An open PRV sets pressure only on the leg holding its second pipe,
							' and only when ModelStatus is 0 and that leg is not closed.
							If LegIndex = PipeObj(.PipeIndex(2)).PipeInWhichLeg And .ModelStatus = 0 And SolverLegObj(LegIndex).LegType <> CLegObject.legtypeEnum.legtypeClosed Then
								
								'***************** PRV ************************************
								LegIsSet = True
							End If
						ElseIf JctIsPSV(JctIndex) And .GetJctState() = GlobalMod.jctstatusEnum.jctstatusOpen Then 
							
							' An open PSV applies the same test to the leg holding its first pipe.
							If LegIndex = PipeObj(.PipeIndex(1)).PipeInWhichLeg And .ModelStatus = 0 And SolverLegObj(LegIndex).LegType <> CLegObject.legtypeEnum.legtypeClosed Then
								
								'***************** PSV *************************************
								LegIsSet = True
							End If
						End If
					End If
					'******************************************************************
				Case 17
					
					'******************** GENERAL PUMP LINKAGE
					If PumpCtrlState(JctIndex) >= 5 Then
						' Only pumps with control state 5 or above link their pressure to a leg.
						' The leg must hold pipe 1 or pipe 2. Each branch then checks its own pipe.
						If LegIndex = PipeObj(.PipeIndex(2)).PipeInWhichLeg Or LegIndex = PipeObj(.PipeIndex(1)).PipeInWhichLeg Then
							If JctIsControlDischargePressurePump(JctIndex) Then
								If LegIndex = PipeObj(.PipeIndex(2)).PipeInWhichLeg Then
									LegIsSet = True
								End If
							ElseIf JctIsControlSuctionPressurePump(JctIndex) Then 
								If LegIndex = PipeObj(.PipeIndex(1)).PipeInWhichLeg Then
									LegIsSet = True
								End If
							End If
						End If
					End If
					'******************************************************************
			End Select
		End With

		JctCanSetLegPressure = LegIsSet
		
	End Function
	
	''' <summary>
	''' Returns True for every type 11 junction and for a type 21 junction of valve type 2 while it
	''' is closed; all other junctions return False.
	''' </summary>
	Private Function IsDeadEndType(ByRef JctIndex As Integer) As Boolean
		'******************************************************************
		'    PURPOSE: TO IDENTIFY A DEAD-END COMPONENT
		'
		'    RETURNS   true = DEAD-END
		'             false = NOT DEAD-END
		'*******************************************************************

		Dim IsDeadEnd As Boolean

		IsDeadEnd = False
		
		With JctObj(JctIndex)
			Select Case .JctType
				Case 11
					IsDeadEnd = True
					'********************************************************************
				Case 21
					If .JReliefValve.ValveType = 2 Then
						If .GetJctState() = GlobalMod.jctstatusEnum.jctstatusClosed Then
							IsDeadEnd = True
						End If
					End If
					'********************************************************************
				
			End Select
		End With
		IsDeadEndType = IsDeadEnd
		
	End Function
	
	''' <summary>
	''' Returns stagnation minus static pressure at the junction. Junctions with more than two pipes
	''' are averaged, and otherwise one pipe end supplies Mach, gamma and stagnation state. EndPoint
	''' is ByRef and is overwritten with the pipe's end number whenever a pipe is used.
	''' </summary>
	Function JctDynPress(ByRef JctIndex As Integer, ByRef EndPoint As Integer, Optional ByRef JctPressure As Single = -1) As Single
		
		Dim MaxFlowEndpoint, MaxPipeIndex, i, PipeIndex As Integer
		Dim Mach, MaxFlow, Gamma As Single
		Dim Temperature, Pressure As Double
		Dim PipeObjArray As CPipe
		
		'**********************************************************************
		'  PURPOSE: TO COMPUTE THE DYNAMIC PRESSURE AT A JUNCTION
		'***********************************************************************

		'----------------------------------------------------------
		'  EXCLUDE COMPONENTS THAT HAVE NO DYNAMIC PRESSURE
		'----------------------------------------------------------
		If JctObj(JctIndex).JctType = 2 Then
			PipeIndex = JctObj(JctIndex).PipeIndex(1)
			' The empty Then branch lets a type 2 junction continue to the pipe calculation only
			' when its first pipe is regularly choked, flows into the junction and EndPoint is 1;
			' every other type 2 case returns 0.
			If PipeObj(PipeIndex).ChokeStatus = GlobalMod.ChokeParams.CHOKED_REGULAR And SOLVMOD2.IsFlowIntoJct(JctIndex, PipeIndex) And EndPoint = 1 Then
			Else
				JctDynPress = 0.0#
				Exit Function
			End If
		ElseIf JctObj(JctIndex).JctType = 28 Then
			JctDynPress = 0.0#
			Exit Function
		ElseIf JctObj(JctIndex).JctType = 4 Then 
			PipeIndex = JctObj(JctIndex).PipeIndex(1)
			' Type 4 returns 0 only for choked inflow at EndPoint 2, and otherwise falls through
			' to the pipe calculation even with more than two pipes.
			If (PipeObj(PipeIndex).ChokeStatus = GlobalMod.ChokeParams.CHOKED_REGULAR Or JctObj(JctIndex).JPresKnown.StaticKChoked = True) And SOLVMOD2.IsFlowIntoJct(JctIndex, PipeIndex) And EndPoint = 2 Then
				JctDynPress = 0.0#
				Exit Function
			End If
		ElseIf JctObj(JctIndex).NumberOfPipes > 2 Then 
			
			' The averaging branch is reached only by types other than 2, 28 and 4, because those
			' are caught by the earlier branches.
			JctDynPress = SOLVMOD2.AverageJunctionDynamicPressure(JctIndex, JctPressure)
			Exit Function
		End If

		MaxFlow = 0.0#
		MaxFlowEndpoint = 0.0#
		Mach = 0.0#
		

		If JctObj(JctIndex).NumberOfPipes = 1 Then
			PipeIndex = JctObj(JctIndex).PipeIndex(1)
			' A single pipe is used whatever EndPoint was passed in, and EndPoint is replaced by
			' that pipe's actual end at this junction.
			EndPoint = FindPipeEndpoint(PipeIndex, JctIndex)
			With PipeObj(PipeIndex)
				Mach = CSng(.OutputMachNumber(EndPoint))
				Gamma = .OutputGamma(EndPoint)
				MaxFlow = Math.Abs(CSng(.OutputFlowPipe))
				Pressure = .OutputPressureStag(EndPoint)
				Temperature = .OutputTemperatureStag(EndPoint)
			End With
		Else
			' The requested EndPoint picks the first pipe with a positive signed index when it is
			' 1, or the first negative one when it is 2. If none matches, MaxFlow stays 0 and the
			' result is 0.
			For i = 1 To JctObj(JctIndex).NumberOfPipes
				PipeIndex = JctObj(JctIndex).PipeIndexSigned(i)
				If EndPoint = 1 And PipeIndex > 0 Then
					EndPoint = FindPipeEndpoint(PipeIndex, JctIndex)
					With PipeObj(PipeIndex)
						Mach = CSng(.OutputMachNumber(EndPoint))
						Gamma = .OutputGamma(EndPoint)
						MaxFlow = Math.Abs(CSng(.OutputFlowPipe))
						Pressure = .OutputPressureStag(EndPoint)
						Temperature = .OutputTemperatureStag(EndPoint)
					End With
					Exit For
					
				ElseIf EndPoint = 2 And PipeIndex < 0 Then 
					PipeIndex = Math.Abs(PipeIndex)
					EndPoint = FindPipeEndpoint(PipeIndex, JctIndex)
					With PipeObj(PipeIndex)
						Mach = CSng(.OutputMachNumber(EndPoint))
						Gamma = .OutputGamma(EndPoint)
						MaxFlow = Math.Abs(CSng(.OutputFlowPipe))
						Pressure = .OutputPressureStag(EndPoint)
						Temperature = .OutputTemperatureStag(EndPoint)
					End With
					Exit For
				End If
			Next i
		End If
		' A nonzero Single converts to True, so the result is 0 for zero pipe flow.
		If MaxFlow Then
			' A JctPressure above zero replaces the pipe's stagnation pressure, and the default of
			' -1 keeps the pipe value.
			If JctPressure > 0 Then Pressure = JctPressure
			JctDynPress = Pressure - SOLVMOD2.PStatic(PipeIndex, Pressure, Mach, Gamma, PipeObj(PipeIndex).OutputRg(1), Temperature, PipeObj(PipeIndex).OutputTemperatureStatic(EndPoint), -1)
		Else
			JctDynPress = 0.0#
		End If
		
	End Function
	
	''' <summary>
	''' Returns True for a type 1 junction whose legs all point the same way relative to it, so that
	''' the boundary flow must balance them. JctIndex 0 and other junction types return False.
	''' </summary>
	Private Function JctIsBranchFlow(ByRef JctIndex As Integer) As Boolean
		
		Dim LineArrow, i, LegIndex As Integer
		
		'*******************************************************************
		' PURPOSE: TO IDENTIFY A BRANCH JUNCTION THAT HAS BOUNDARY FLOW
		'
		'  RETURNS:  true = BRANCH WITH BOUNDARY FLOW
		'           false = ALL OTHER JUNCTION TYPES
		'******************************************************************

		Dim IsBranchFlow As Boolean

		IsBranchFlow = False
		
		If JctIndex = 0 Then Exit Function

		If JctObj(JctIndex).JctType <> 1 Then Exit Function

		LineArrow = 0

		LegIndex = JctObj(JctIndex).LegsAtJct(1)
		With SolverLegObj(LegIndex)
			' LineArrow is 1 when the leg starts here with negative flow or ends here with
			' non-negative flow, and -1 for the two opposite pairs.
			If .FirstJctIndex = JctIndex And .FlowLeg >= 0.0# Then
				
				LineArrow = -1
			ElseIf .FirstJctIndex = JctIndex And .FlowLeg < 0.0#  Then 
				
				LineArrow = 1
			ElseIf .LastJctIndex = JctIndex And .FlowLeg >= 0.0#  Then 
				
				LineArrow = 1
			ElseIf .LastJctIndex = JctIndex And .FlowLeg < 0.0#  Then 
				
				LineArrow = -1
			End If
		End With

		' Any later leg pointing the other way sets LineArrow to 0 and stops the scan. Example:
		' two legs both ending here with positive flow keep 1, so the result is True.
		For i = 2 To JctObj(JctIndex).NumLegsAtJct
			LegIndex = JctObj(JctIndex).LegsAtJct(i)
			With SolverLegObj(LegIndex)
				If .FirstJctIndex = JctIndex And .FlowLeg >= 0.0#  Then
					If LineArrow = 1 Then LineArrow = 0
				ElseIf .FirstJctIndex = JctIndex And .FlowLeg < 0.0#  Then 
					If LineArrow = -1 Then LineArrow = 0
				ElseIf .LastJctIndex = JctIndex And .FlowLeg >= 0.0#  Then 
					If LineArrow = -1 Then LineArrow = 0
				ElseIf .LastJctIndex = JctIndex And .FlowLeg < 0.0#  Then 
					If LineArrow = 1 Then LineArrow = 0
				End If
			End With
			If LineArrow = 0 Then Exit For
		Next i

		If LineArrow Then IsBranchFlow = True

		JctIsBranchFlow = IsBranchFlow
		
	End Function
	
	''' <summary>
	''' A type 9 junction that is not in the inadequate state counts as FCV when its active override
	''' is the high-flow function, or when no override is active and ValveType is 2.
	''' </summary>
	Friend Function JctIsFCV(ByRef JctIndex As Integer) As Boolean
		
		Dim OverrideFunction As GlobalMod.cvoverrideFunctionEnum
		Dim UnderOverride As Boolean
		Dim JctObjArray As CJctControlValve
		
		'*******************************************************************
		'  RETURNS: true  = FCV
		'           false = NOT FCV
		'******************************************************************
		
		JctIsFCV = False
		
		If JctObj(JctIndex).JctType = 9 And JctObj(JctIndex).GetJctState() <> GlobalMod.jctstatusEnum.jctstatusInadequate Then
			JctObjArray = JctObj(JctIndex).JControlValve
			With JctObjArray
				
				If .OverrideState = GlobalMod.cvoverrideStateEnum.cvoverrideStateOverrideActive Then
					OverrideFunction = .OverrideFunction
					If OverrideFunction = GlobalMod.cvoverrideFunctionEnum.cvoverrideFunctionHighFlow Then
						JctIsFCV = True
					End If
				Else
					Select Case .ValveType
						
						Case 2
							
							JctIsFCV = True
							
					End Select
				End If
				
			End With
			JctObjArray = Nothing
		End If
	End Function
	
	''' <summary>
	''' True only for type 17 junctions with SpecialConditionSolver 0 whose pump is a fixed-flow or
	''' control-flow pump.
	''' </summary>
	Friend Function JctIsFlowPump(ByRef JctIndex As Integer) As Boolean
		
		Dim JctObjPump As CJctPump
		
		'*******************************************************************
		'  PURPOSE: TO IDENTIFY A PUMP WITH A FIXED OR CONTROL FLOW RATE
		'
		'  RETURNS:  true = PUMP WITH FIXED OR CONTROL FLOW
		'           false = ALL OTHER TYPES
		'******************************************************************
		JctIsFlowPump = False
		
		If JctObj(JctIndex).JctType = 17 And JctObj(JctIndex).SpecialConditionSolver = 0 Then
			JctObjPump = JctObj(JctIndex).JPump
			With JctObjPump
				If .IsFixedFlowPump Then
					JctIsFlowPump = True
				ElseIf .IsControlFlowPump Then 
					JctIsFlowPump = True
				End If
			End With
			JctObjPump = Nothing
		End If
	End Function
	
	''' <summary>
	''' Unlike JctIsFlowPump, this ignores SpecialConditionSolver. CheckPressureOnly set to True
	''' excludes the flow pumps and leaves only discharge and suction pressure control.
	''' </summary>
	Private Function JctIsControlOrFlowPump(ByRef JctIndex As Integer, Optional ByRef CheckPressureOnly As Boolean = False) As Boolean
		
		Dim JctObjPump As CJctPump
		
		'*******************************************************************
		'  PURPOSE: TO IDENTIFY A PUMP WITH A FIXED FLOW OR PRESSURE CONTROL
		'
		'  RETURNS:  true = PUMP OF INTEREST
		'           false = ALL OTHER TYPES
		'******************************************************************
		JctIsControlOrFlowPump = False
		
		If JctObj(JctIndex).JctType = 17 Then
			JctObjPump = JctObj(JctIndex).JPump
			With JctObjPump
				If .IsFixedFlowPump And CheckPressureOnly = False Then
					JctIsControlOrFlowPump = True
				ElseIf .IsControlFlowPump And CheckPressureOnly = False Then 
					JctIsControlOrFlowPump = True
				ElseIf .IsControlDischargePressurePump Then 
					JctIsControlOrFlowPump = True
				ElseIf .IsControlSuctionPressurePump Then 
					JctIsControlOrFlowPump = True
				End If
			End With
			JctObjPump = Nothing
		End If
		
	End Function
	
	''' <summary>
	''' Only ValveType 3 is tested, with no check of junction state or override.
	''' </summary>
	Friend Function JctIsPDCV(ByRef JctIndex As Integer) As Boolean
		'******************************************************************
		'  PURPOSE: TO IDENTIFY A PRESSURE DROP CONTROL VALVE JUNCTION
		'
		' RETURNS:   true = PDCV
		'           false = JUST NOT
		'******************************************************************

		JctIsPDCV = False
		
		If JctObj(JctIndex).JctType <> 9 Then Exit Function
		
		If JctObj(JctIndex).JControlValve.ValveType = 3 Then JctIsPDCV = True
	End Function
	
	''' <summary>
	''' Counts as PRV when the active override is the high outlet pressure function, or when no
	''' override is active and ValveType is 0. Inadequate-state valves always return False.
	''' </summary>
	Friend Function JctIsPRV(ByRef JctIndex As Integer) As Boolean
		
		Dim JctObjArray As CJctControlValve
		Dim OverrideFunction As GlobalMod.cvoverrideFunctionEnum
		Dim UnderOverride As Boolean
		
		'*******************************************************************
		'  RETURNS: true = PRV overridden on high outlet pressure
		'           false = ALL OTHER TYPES
		'******************************************************************
		
		JctIsPRV = False
		
		If JctObj(JctIndex).JctType = 9 And JctObj(JctIndex).GetJctState() <> GlobalMod.jctstatusEnum.jctstatusInadequate Then
			JctObjArray = JctObj(JctIndex).JControlValve
			With JctObjArray
				
				If .OverrideState = GlobalMod.cvoverrideStateEnum.cvoverrideStateOverrideActive Then
					OverrideFunction = .OverrideFunction
					If OverrideFunction = GlobalMod.cvoverrideFunctionEnum.cvoverrideFunctionHighOutletPressure Then
						JctIsPRV = True
					End If
				Else
					Select Case .ValveType
						
						Case 0
							JctIsPRV = True
					End Select
				End If
				
			End With
			JctObjArray = Nothing
		End If
	End Function
	
	''' <summary>
	''' Counts as PSV when the active override is the low inlet pressure function, or when no
	''' override is active and ValveType is 1.
	''' </summary>
	Friend Function JctIsPSV(ByRef JctIndex As Integer) As Boolean
		
		Dim JctObjArray As CJctControlValve
		Dim OverrideFunction As GlobalMod.cvoverrideFunctionEnum
		Dim UnderOverride As Boolean
		
		'******************************************************************
		'  RETURNS:  true = PSV overridden on high inlet pressure
		'           false = ALL OTHER TYPES
		'******************************************************************
		
		JctIsPSV = False
		
		If JctObj(JctIndex).JctType = 9 And JctObj(JctIndex).GetJctState() <> GlobalMod.jctstatusEnum.jctstatusInadequate Then
			JctObjArray = JctObj(JctIndex).JControlValve
			With JctObjArray
				
				If .OverrideState = GlobalMod.cvoverrideStateEnum.cvoverrideStateOverrideActive Then
					OverrideFunction = .OverrideFunction
					If OverrideFunction = GlobalMod.cvoverrideFunctionEnum.cvoverrideFunctionLowInletPressure Then
						JctIsPSV = True
					End If
				Else
					Select Case .ValveType
						Case 1
							JctIsPSV = True
					End Select
				End If
				
			End With
			JctObjArray = Nothing
		End If
	End Function
	
	Private Function JetPumpDP(ByRef jct As Integer) As Single
		
		Dim jctObjArray As CJctCommon 'dimmed here as a class object
		Dim Mprim, MSec, mtot As Double
		Dim TPR, TPS, TPT, TSR, TSS, TST, TTR, TTS, TTT As Single
		Dim Dx As Double
		Dim AreaPrim, AreaSec, AreaLoss, AreaT, AreaTAverage As Single
		Dim DPPrim As Double

	End Function

	''' <summary>
	''' Each pass looks at legs whose LegType is below 4 and tries each end junction. When every
	''' other leg at that junction has a known flow, the leg becomes Summed with the flow that
	''' balances the junction. When some of them are dependent, it becomes DependentIndirect. A
	''' change marks the pass as changed, so the loop repeats until a whole pass changes nothing.
	''' </summary>
	Private Sub MapKnownFlows(Optional ByVal CalledDuringTankUpdate As Boolean = False)

		' Starting at -1 forces the first pass.
		Dim LegsChanged As Integer = -1
		Dim EndPoint As Integer
		Dim SumFlow, SumFlowUser As Double
		Dim jct As Integer
		Dim CanSetFlow As Boolean
		Dim Leg, LegSign, i, NumSummed, NumDependent, OtherLeg As Integer

		'******************************************************************
		'  PURPOSE: TO SET LEG FLOWS THAT FOLLOW FROM KNOWN FLOWS
		'           AT THE JUNCTIONS AT THE LEG END POINTS
		'******************************************************************

		Do While LegsChanged <> 0
			LegsChanged = 0
			For Leg = 1 To NumSolverLegObjs
				' Every leg's FlowGroup is reset to variable on every pass, including legs that
				' are skipped.
				SolverLegObj(Leg).FlowGroup = CLegObject.leggroupEnum.leggroupVariable
				If SolverLegObj(Leg).LegType < 4 Then
					For EndPoint = 1 To 2
						jct = SolverLegObj(Leg).JctIndexAtEndPoint(EndPoint)
						With JctObj(jct)
							' CanSetFlow is False where the junction itself fixes pressure or
							' flow, such as reference-pressure types with more than one pipe,
							' pressure-controlled pumps and exit-type relief valves.
							CanSetFlow = True
							If .JctType = 16 And .SpecialConditionSolver = 0 Then
								CanSetFlow = False
							ElseIf .JctType = 19 Then
								' Exit For leaves the end-point loop, so a type 19 or 18 junction
								' at the first end stops the second end from being tried.
								Exit For
							ElseIf .JctType = 2 And .NumberOfPipes > 1 And Not .SystemCurveIsFixedFlow Then
								CanSetFlow = False
							ElseIf .JctType = 4 And .NumberOfPipes > 1 Then
								CanSetFlow = False
							ElseIf .JctType = 24 And .IsReferencePressure() And JctObj(jct).NumberOfPipes > 1 Then
								CanSetFlow = False
							ElseIf .JctType = 22 And .IsReferencePressure() And JctObj(jct).NumberOfPipes > 1 Then
								CanSetFlow = False
							ElseIf .JctType = 3 And .IsReferencePressure() And JctObj(jct).NumberOfPipes > 1 Then
								CanSetFlow = False
							ElseIf .JctType = 18 Then
								Exit For
							ElseIf JctIsControlDischargePressurePump(jct) Or JctIsControlSuctionPressurePump(jct) Then
								CanSetFlow = False
							ElseIf .JctType = 26 And .SpecialConditionSolver = 0 Then
								CanSetFlow = False
							ElseIf (.JctType = 21 And Is_Exit_Type(jct)) Or (.JctType = 21 AndAlso .JReliefValve.ValveType = 1 AndAlso JctObj(jct).JReliefValve.Balanced AndAlso .JReliefValve.ValveState = 0) Then
								CanSetFlow = False
							ElseIf .JctType = 28 Then
								CanSetFlow = False
							End If
						End With

						If CanSetFlow Then
							NumSummed = 0
							NumDependent = 0
							' A type 1 junction with nonzero FlowJct starts the sum with that
							' boundary flow.
							If JctObj(jct).JctType = 1 And JctObj(jct).FlowJct <> 0.0# Then
								SumFlow = JctObj(jct).FlowJct
								SumFlowUser = SumFlow
							Else
								SumFlow = 0.0#
								SumFlowUser = 0.0#
							End If
							LegSign = 1
							For i = 1 To JctObj(jct).NumLegsAtJct
								OtherLeg = JctObj(jct).LegsAtJct(i)
								' The leg being solved contributes only its orientation sign.
								If Leg = OtherLeg Then
									LegSign = Math.Sign(JctObj(jct).LegsAtJctSigned(i))
								ElseIf SolverLegObj(OtherLeg).LegType >= 4 And Not (SolverLegObj(OtherLeg).LegType = CLegObject.legtypeEnum.legtypeTopping) Then
									NumSummed = NumSummed + 1
									SumFlow = SumFlow + SolverLegObj(OtherLeg).FlowLeg * Math.Sign(JctObj(jct).LegsAtJctSigned(i))
									SumFlowUser = SumFlowUser + SolverLegObj(OtherLeg).FlowLegUserUnits * Sign(JctObj(jct).LegsAtJctSigned(i), True)
								ElseIf SolverLegObj(OtherLeg).LegType >= 1 And Not (SolverLegObj(OtherLeg).LegType = CLegObject.legtypeEnum.legtypeTopping) And (Not JctIsPRV(jct) And Not JctIsPSV(jct) And PumpCtrlState(jct) <= 4) Then
									NumDependent = NumDependent + 1
									SumFlow = SumFlow + SolverLegObj(OtherLeg).FlowLeg * Math.Sign(JctObj(jct).LegsAtJctSigned(i))
									SumFlowUser = SumFlowUser + SolverLegObj(OtherLeg).FlowLegUserUnits * Sign(JctObj(jct).LegsAtJctSigned(i), True)
								Else
									' Any other leg makes the junction unusable, so both counts
									' are cleared and no assignment is made from this end.
									NumSummed = 0
									NumDependent = 0
									Exit For
								End If
							Next i

							If NumSummed > 0 And NumDependent = 0 And SolverLegObj(Leg).LegType < 4 Then
								With SolverLegObj(Leg)
									.LegType = CLegObject.legtypeEnum.legtypeSummed
									' Example: a solved leg with sign +1 and one known leg of flow
									' 5 with sign -1 gives SumFlow -5 and FlowLeg = -5 * -1 = 5,
									' so the signed sum at the junction is zero.
									.FlowLeg = SumFlow * -LegSign
									.FlowLegUserUnits = SumFlowUser * -LegSign
								End With
								LegsChanged = -1
								Exit For
							End If

							' The dependent assignment applies only to legs whose LegType is below
							' 2.
							If NumDependent > 0 And SolverLegObj(Leg).LegType < 2 Then
								With SolverLegObj(Leg)
									.LegType = CLegObject.legtypeEnum.legtypeDependentIndirect
									.FlowLeg = SumFlow * -LegSign
									.FlowLegUserUnits = SumFlowUser * -LegSign
								End With
								LegsChanged = -1
								Exit For
							End If
						End If
					Next EndPoint
				End If
			Next Leg
		Loop

		' Starting guesses must exist before leg flows are copied to pipes, and NEQNS is set last
		' so it counts the final leg types.
		InitializeLegFlows(CalledDuringTankUpdate)
		TransferLegFlowToPipe(0)
		SetNEQNS()

	End Sub

	''' <summary>
	''' During a tank update, variable legs restart from their first pipe's flow. Any leg of type 3
	''' or lower that still has zero flow gets a guess from each pipe at Mach 0.1, using the
	''' smallest pipe flow magnitude.
	''' </summary>
	Private Sub InitializeLegFlows(ByVal CalledDuringTankUpdate As Boolean)

		Dim Leg, PipeIndex As Integer
		Dim MachFunc, MinFlow As Single
		Dim PipeNo As Integer

		'******************************************************************
		'  PURPOSE: TO GIVE LEGS WITHOUT A FLOW AN INITIAL FLOW GUESS
		'******************************************************************

		For Leg = 1 To NumSolverLegObjs
			With SolverLegObj(Leg)
				If CalledDuringTankUpdate And .LegType = CLegObject.legtypeEnum.legtypeVariable Then
					.FlowLeg = PipeObj(.PipeIndex(1)).OutputFlowPipe
				End If
				' The guess overwrites the Mach numbers at both ends and OutputFlowPipe of every
				' pipe in the leg.
				If .LegType <= 3 And .FlowLeg = 0.0# Then
					MinFlow = 1.0E+30
					For PipeNo = 1 To SolverLegObj(Leg).NumPipes
						PipeIndex = SolverLegObj(Leg).PipeIndex(PipeNo)
						With PipeObj(PipeIndex)
							.OutputMachNumber(1) = 0.1
							.OutputMachNumber(2) = 0.1
							MachFunc = SOLVMOD2.MachFunction(.OutputMachNumber(1), .OutputGamma(1), .OutputZ(1), .OutputRg(1))
							' Compressible flow form: P0 * A * MachFunction / sqrt(T0), signed by
							' the pipe's orientation in the leg.
							.OutputFlowPipe = Sign(SolverLegObj(Leg).PipeIndexSigned(PipeNo), True) * .OutputPressureStag(1) * .Area(GlobalMod.diaChangeEnum.diaSolverReduced) * MachFunc / Sqrt(Math.Abs(.OutputTemperatureStag(1)))
							MinFlow = Minimum(Math.Abs(.OutputFlowPipe), MinFlow)
						End With
					Next PipeNo
					' The leg receives the smallest magnitude, so its guess is never negative; a
					' leg with no pipes keeps 1.0E+30.
					.FlowLeg = MinFlow
				End If
			End With
		Next Leg

	End Sub

	''' <summary>
	''' With a ready model, runs steady-state setup, configuration checks and an initial guess, then
	''' maps flow groups and checks them for pressures. Otherwise it only sets connection indexes
	''' and model status.
	''' </summary>
	Friend Sub MapLegs()

		Dim Analysis As GlobalMod.analysisTypeEnum
		Dim ResetToIndependentSettings, TransientMapping, RepositionJctPressureGuess As Boolean
		Dim dummyIntArray() As Double

		' With ErrorTrap set, a failing step is skipped and the remaining steps still run.
		If ErrorTrap Then On Error Resume Next
		'******************************************************************
		' PURPOSE: TO ORIENT FLOW LEGS THAT FORM PATHS TO
		'          UNKNOWN PRESSURES
		'*******************************************************************

		If FORMMDI.ModelReady Then
			Analysis = GlobalMod.analysisTypeEnum.analysisTypeSteady
			ResetToIndependentSettings = True
			SetupInitialSolverData(Analysis, ResetToIndependentSettings)
			TransientMapping = True
			RepositionJctPressureGuess = False
			SetupModelToRun(TransientMapping, RepositionJctPressureGuess, True)
			ChkConfig(False)
			InitialGuess(False)

			'  ESTABLISH THE CONNECTION INDEXES
			'  CAUSES VOLUMES WITHOUT LIMITING FLOWS TO BE SET CLOSED

			SOLVMOD2.MapFlowGroups()
			SOLVMOD2.CheckFlowGroupsForPressures()
		Else
			SetSolverObjConnectionIndexes(COMPDATA.objtypesEnum.objtypeBoth, 0)
			SetModelStatus(False, False, True)
		End If

	End Sub
	
	Friend Function GetLegTypeShort(ByVal Leg As Integer) As String
		
		Dim LegType As String
		Dim LegTypeIndex As CLegObject.legtypeEnum
		If ErrorTrap Then On Error Resume Next
		'******************************************************************
		'    PURPOSE: TO CREATE SHORT NAMES FOR LEG TYPE
		'******************************************************************
		LegTypeIndex = SolverLegObj(Leg).LegType
		Select Case LegTypeIndex
			Case CLegObject.legtypeEnum.legtypeVariable
				LegType = "Var"
			Case CLegObject.legtypeEnum.legtypeDependent
				LegType = "Dep"
			Case CLegObject.legtypeEnum.legtypeDependentIndirect
				LegType = "Dep InDir"
			Case CLegObject.legtypeEnum.legtypeDependentDirect
				LegType = "Dep Dir"
			Case CLegObject.legtypeEnum.legtypeSummed
				LegType = "Sum"
			Case CLegObject.legtypeEnum.legtypeSet
				LegType = "Set"
			Case CLegObject.legtypeEnum.legtypeSetExternal
				LegType = "Set Ext"
			Case CLegObject.legtypeEnum.legtypeSetInternal
				LegType = "Set Int"
			Case CLegObject.legtypeEnum.legtypeClosed
				LegType = "Cls"
			Case CLegObject.legtypeEnum.legtypeTopping
				LegType = "Top"
		End Select
		
		' A leg type outside the listed cases leaves LegType unset, which concatenates as empty
		' and returns just the prefix.
		GetLegTypeShort = "LT: " & LegType
	End Function
	
	''' <summary>
	''' Returns the largest flow times stagnation enthalpy magnitude over the junction's pipes. Each
	''' pipe uses end 2 when its signed index is positive and end 1 when it is negative. Zero
	''' entries are skipped, and a junction with no pipes returns 0.
	''' </summary>
	Private Function MaxFlowEnergyIntoJct(ByRef JctIndex As Integer) As Double
		
		Dim MaxFlowEnergyIn As Single
		Dim MaxEnergy As Single
		Dim Temperature As Double
		Dim i, PipeIndex As Integer
		
		' Find temperature if reference temperature is defined
		Temperature = CalcTRef(JctIndex)
		MaxEnergy = 0.0#
		
		For i = 1 To JctObj(JctIndex).NumberOfPipes
			PipeIndex = JctObj(JctIndex).PipeIndex(i)
			If JctObj(JctIndex).PipeIndexSigned(i) > 0 Then
				MaxFlowEnergyIn = Math.Abs(PipeObj(PipeIndex).OutputFlowPipe * PipeObj(PipeIndex).OutputEnthalpyStag(2))
				If MaxFlowEnergyIn > MaxEnergy Then MaxEnergy = MaxFlowEnergyIn
			ElseIf JctObj(JctIndex).PipeIndexSigned(i) < 0 Then 
				
				MaxFlowEnergyIn = Math.Abs(PipeObj(PipeIndex).OutputFlowPipe * PipeObj(PipeIndex).OutputEnthalpyStag(1))
				If MaxFlowEnergyIn > MaxEnergy Then MaxEnergy = MaxFlowEnergyIn
			End If
		Next i
		
		MaxFlowEnergyIntoJct = MaxEnergy
		
	End Function
End Module
