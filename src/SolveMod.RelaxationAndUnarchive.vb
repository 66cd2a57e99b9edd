Option Compare Text
Option Strict On
Option Explicit On
#Region "Imports"
Imports C1.Win.C1FlexGrid

#End Region

Partial Module SolveMod
	''' <summary> Set relaxation parameters (indirectly the iteration parameters) </summary>
	''' <param name="UpdateFormIterateLocal"></param> 
	''' <remarks> If UpdateFormIterateLocal is set, LBL_Relaxation.text on FORMIterate is updated
	''' </remarks>
	Private Sub SetRelaxationParams(Optional ByRef UpdateFormIterateLocal As Boolean = True)

		' Start the lowest-change trackers at a huge value so the first iteration's flow change
		' always counts as a new lowest.
		Const BIGSingle As Single = 1.0E30F
		Dim I As Integer

		LowestAbsFlowChange = BIGSingle
		LowestRelFlowChange = BIGSingle
		Dim LBL_Text_New As String
		Dim LBL_Text_Existing As String

		If COMPDATA.SolutionData.RelaxationType = 0 Then
			UserRelax = 0
			PressureRelax = 0.5
			FlowRelax = 0.5
			' Component type 18 takes precedence: when any are present, the pump check below is
			' skipped and flow relaxation stays at 0.02.
			If COMPDATA.NumberOfComponentTypes(18) > 0 Then
				FlowRelax = 0.02
			ElseIf COMPDATA.NumberOfComponentTypes(17) > 0 Then
				For I = 1 To COMPDATA.NumberOfComponentTypes(17)
					Dim JunctionIndex As Integer
					JunctionIndex = JctIndexFromTag(GlobalMod.JctPump(I).Number)
					' VB "And" does not short-circuit, so all three conditions are evaluated for
					' every pump. The first pump that meets them sets 0.1 and ends the search.
					If PUMPMod.PumpCtrlState(JunctionIndex) <= 3 And Not JctIsFlowPump(JunctionIndex) And GlobalMod.JctObj(JunctionIndex).SpecialConditionSolver = 0 Then
						FlowRelax = 0.1
						Exit For  'if any pumps have partial speed flow boundary controls (ie., not partial power control)
					End If
					'then set default flow relaxation to .1
				Next
			End If
		Else
			' -1 marks relaxation as user-specified, while 0 marks automatic.
			UserRelax = -1
			FlowRelax = COMPDATA.SolutionData.FlowRelaxation
			PressureRelax = COMPDATA.SolutionData.PressureRelaxation
		End If

		' When FlowType is 0, RelFlowTolerance is not reset here and keeps whatever value it
		' already had.
		If COMPDATA.SolutionData.FlowType <> 0 Then RelFlowTolerance = COMPDATA.SolutionData.RelFlow
		' Restart the stall counter along with the reset trackers above.
		NumIterationsSinceFlowChangeLowered = 0
		If UpdateFormIterateLocal Then
			LBL_Text_Existing = GlobalMod.FORMIterate.LBL_Relaxation.Text
			If COMPDATA.SolutionData.RelaxationType = 0 Then
				LBL_Text_New = "Automatic"
			Else
				LBL_Text_New = "Flow Rate = " & ToSTR(FlowRelax) & ", Pressure = " & ToSTR(PressureRelax)
			End If
			' The label is written only when its text changes, which avoids needless repaints
			' between iterations.
			If LBL_Text_Existing <> LBL_Text_New Then GlobalMod.FORMIterate.LBL_Relaxation.Text = LBL_Text_New
			'screen update
		End If

	End Sub
	''' <summary> Set solver junction index values </summary>
	''' <param name="LocalObjType">Optional Object type to reset: both pipes and junctions, just pipes or junctions</param> 
	''' <param name="ObjIndex">Optional index of single object (pipe or junction) to reset</param>
	''' <remarks>If object type is both, but object index is provided, properties of only that object index
	''' are reset 
	''' Note that initial junction numbers still stored in pipe because they are used to recover
	''' required reverse flow rate.
	''' </remarks>
	Friend Sub SetSolverObjConnectionIndexes(Optional ByRef LocalObjType As objtypesEnum = objtypesEnum.objtypeBoth, Optional ByRef ObjIndex As Integer = 0)
		Dim StartIndex As Integer
		Dim EndIndex As Integer
		Dim i As Integer
		Dim j As Integer
		If LocalObjType = objtypesEnum.objtypeBoth Or LocalObjType = objtypesEnum.objtypePipe Then
			' ObjIndex 0 means every object. With objtypeBoth and a nonzero ObjIndex, that one
			' number is used as both a pipe index and a junction index.
			If ObjIndex = 0 Then
				StartIndex = 1
				EndIndex = GlobalMod.MaxPipeIndex
			Else
				StartIndex = ObjIndex
				EndIndex = ObjIndex
			End If

			For i = StartIndex To EndIndex
				With GlobalMod.PipeObj(i)
					j = .UpstreamJctLabel
					.UpstreamJctIndex = JctIndexFromTag(j)
					j = .DownstreamJctLabel
					.DownstreamJctIndex = JctIndexFromTag(j)
				End With
			Next i
		End If

		If LocalObjType = objtypesEnum.objtypeBoth Or LocalObjType = objtypesEnum.objtypeJct Then
			If ObjIndex = 0 Then
				StartIndex = 1
				EndIndex = GlobalMod.MaxJctIndex
			Else
				StartIndex = ObjIndex
				EndIndex = ObjIndex
			End If

			For i = StartIndex To EndIndex
				With GlobalMod.JctObj(i)
					' Slot 0 is not a connected pipe. Real connections occupy 1 to NumberOfPipes.
					.PipeIndex(0) = 0
					For j = 1 To .NumberOfPipes
						.PipeIndex(j) = JUNCTION.GetNthPipeIndex(i, j, False)
					Next j
				End With
			Next i
		End If

	End Sub
	''' <summary> Setup solver for analysis when unarchiving the model for display </summary>
	''' <returns>"" if OK, else message saying that something is awry</returns>
	''' <remarks></remarks>
	Friend Function SetupSolverForUnarchive() As String
		SetupSolverForUnarchive = ""
		' Clear any earlier error so the check after SetupModelToRun reflects only this setup.
		SolverError = SolverErrorEnum.NO_ERRORS

		If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("In SetupSolverForUnarchive, data available = " & ToSTR(COMPDATA.ScenarioMgr.DoesCurrentHaveDataAvailable()), 0, "", 1, 0, False)
		' Having no data yet returns "" as well, so callers cannot tell this case apart from a
		' completed setup.
		If Not COMPDATA.ScenarioMgr.DoesCurrentHaveDataAvailable() Then SetupSolverForUnarchive = "" : Exit Function ' no data yet
		If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("In SetupSolverForUnarchive, model defined = " & ToSTR(COMPDATA.AreAllObjDefined()), 0, "", 1, 0, False)
		If Not COMPDATA.AreAllObjDefined() Then SetupSolverForUnarchive = "- Model Is Not all defined" : Exit Function

		Dim Message As String = "Setting connection data" : If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("SetupSolverForUnarchive: " & Message, 0, "", 1, 0, False)
		COMPDATA.AutoConnectAll(True)             ' Autoconnect model components

		Message = "Setting up arrays And status" : If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("SetupSolverForUnarchive: " & Message, 0, "", 1, 0, False)
		SetupSystemData(False)
		SetupAmbientFluids()
		If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeSteady Then
			If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("Calling SetupInitialSolverData steady", 0, "", 1, 0, False)
			SetupInitialSolverData(analysisTypeEnum.analysisTypeSteady, True)
		Else
			If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("Calling SetupInitialSolverData transient", 0, "", 1, 0, False)
			SetupInitialSolverData(analysisTypeEnum.analysisTypeTransientXTS, True)
		End If
		Message = "Setting up model to run" : If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("SetupSolverForUnarchive: " & Message, 0, "", 1, 0, False)
		SetupModelToRun(True, False, True)
		' On failure, the returned text names the step being run, not the specific error.
		If SolverError <> SolverErrorEnum.NO_ERRORS Then SetupSolverForUnarchive = Message : Exit Function

		Message = "Checking configuration" : If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("SetupSolverForUnarchive: " & Message, 0, "", 1, 0, False)
		ChkConfig(False)

		If IsAutomatedSizingUsedAny() Then
			' With automated sizing, costs are set only at optimization level 2 or higher.
			' Otherwise, the cost or sizing level decides.
			If Optimization.OptimizationData.OptimizeLevel >= 2 Then
				Message = "Setting the pipe costs" : If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("SetupSolverForUnarchive: " & Message, 0, "", 1, 0, False)
				SetUniquePipes()
				Optimization.SetPipeCosts()
				' Index 0 is left at 0. Entries 1 to MaxJctIndex list every junction, so costs are
				' set for all of them.
				Dim JctList(GlobalMod.MaxJctIndex) As Integer
				Dim II As Integer
				For II = 1 To GlobalMod.MaxJctIndex
					JctList(II) = II
				Next
				Message = "Setting the junction costs" : If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("SetupSolverForUnarchive: " & Message, 0, "", 1, 0, False)
				Dim JctError As Boolean = False
				JctError = CBool(Optimization.SetAndCheckJctCosts(JctList, False))
			End If
		Else
			If CostOrSizingLevel() >= 2 Then
				Message = "Setting the pipe costs" : If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("SetupSolverForUnarchive: " & Message, 0, "", 1, 0, False)
				SetUniquePipes()
				Optimization.SetPipeCosts()
				Dim JctList(GlobalMod.MaxJctIndex) As Integer
				Dim II As Integer
				For II = 1 To GlobalMod.MaxJctIndex
					JctList(II) = II
				Next
				Message = "Setting the junction costs" : If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("SetupSolverForUnarchive: " & Message, 0, "", 1, 0, False)
				Dim JctError As Boolean = False
				JctError = CBool(Optimization.SetAndCheckJctCosts(JctList, False))
			End If
		End If

		Message = "Setting the equations" : If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("SetupSolverForUnarchive: " & Message, 0, "", 1, 0, False)
		' The equation count is set after the costs and configuration checks above.
		SetNEQNS()
		'.. this call is also made from MAINWindow() just prior to starting a run.
		If GSCEnabled = True And FORMMDI.gscAccess = GlobalMod.gscAccessEnum.gscAccessUse Then
			If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("SetupSolverForUnarchive: calling GSCManager.SetupSolver", 0, "", 1, 0, False)
			Dim GSCSetupOK As Boolean = GlobalMod.GSCManager.SetupSolver(Message)
		End If
		' Reaching this line means setup continued past the error check, so "" is returned.
		SetupSolverForUnarchive = ""
		If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("Leaving SetupSolverForUnarchive", 0, "", 1, 0, False)

	End Function
End Module
