#Region "Imports"

Option Explicit On

Imports System.Text

#End Region

Partial Friend Class CScenarioManager

#Region "Member Variables"

	'Used to keep track of parents junctions and pipes to speed up loading of data.
	'IE when a child file is loaded it needs to search all parent files for relevent data.

#End Region

#Region "Friend Member Variables"

	'always \ but could be altered in future

#End Region

#Region "Setup"

	''' <summary>
	''' Returns an empty string on success and error text otherwise. An unknown path returns
	''' ToStr(False) instead.
	''' </summary>
	Friend Function SetScenario(ByRef ScenarioPathName As String) As String
		Dim WorkError As String
		Dim ErrorString As String
		Dim ErrorMessage As String
		Dim ScenarioIndex As Integer
		Dim OutputOK As Boolean
		Dim UnArchOK As Boolean
		Dim ThisScenario As CScenario

		Dim SB As StringBuilder
		Dim IsometricState As Boolean

		'If the scenario being loaded has userdefined graphic pipes that have vertex, then we must load the scenario
		'in isometric mode otherwise the pipes will not look right.
		If FORMWorkspace.DiagramWS.AFTPipeDrawStyle = AFTDiagram.AFTPipeDrawStyleEnum.Isometric Then
			IsometricState = True
			WORKMOD.SetSnapToState(False)
			WORKMOD.SetIsometricState(False, True)	 'if we do not turn this off here then the state gets saved as ISOMETRIC which then
			System.Windows.Forms.Application.DoEvents()
		End If

		'NOTE: we still need to set the raw output data in the junctions before using the rest of this code
		UnArchOK = False
		SolveMod.SolverError = SolveMod.SolverErrorEnum.NO_ERRORS

		'Find the scenario based on its path name
		ScenarioIndex = GetScenarioIndex(ScenarioPathName)
		If ScenarioIndex = 0 Then
			If IsometricState = True Then RestoreIsometricState()
			Return ToStr(False)
		End If

		UNITS.UnitsConversionMessageForm = Nothing
		CurrentPathName = ScenarioPathName
		mvarCurrentNumber = ScenarioIndex

		FORMMDI.displayStatus("Loading Scenario -- Setting Up Parent Data")
		' Parent data is rebuilt before LoadScenario, so the merged parent state is ready when the
		' child is loaded.
		BuildParentData(ScenarioIndex)
		ThisScenario = mvarScenario(ScenarioIndex)

		WorkError = ThisScenario.LoadScenario(True)
		If ComplexityLevel >= GlobalMod.eDisplayControlLevels.Student Then
			'UPGRADE_WARNING: Couldn't resolve default property of object mvarScenario(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			mvarScenario(1).ChangeToStudentJunctionsTypes()
			Select Case SystemData.VariableProperties
				Case VariablePropertiesEnum.AdvancedProperty, VariablePropertiesEnum.StudentProperty
					SystemData.VariableProperties = VariablePropertiesEnum.NoProperty
				Case Else
			End Select
		End If

		' The workspace is marked changed even when LoadScenario reports an error below.
		WorkspaceChangeFlag = True

		'if there is an error in loading the scenario then return
		If WorkError <> vbNullString Then
			SetScenario = WorkError
			If IsometricState = True Then RestoreIsometricState()
			Exit Function
		End If

		'Read the scenario file and set the object which are used to store scenario data
		Call CheckOutputUnits()

		FORMMDI.displayStatus("Loading Scenario -- Setting Up Object Connections")
		Call COMPDATA.AutoConnectAll(True) 'migrate 5/16/06
		Call SolveMod.SetSolverObjConnectionIndexes(COMPDATA.objtypesEnum.objtypeBoth, 0)

		COMPDATA.DesignAlertMgr.ReMapAllObjectsAndSets()
		If IsAutomatedSizingUsedAny() Then
			OptimizationData.DependentDesignJctMgr.ReconstructOnLoad()
		End If

		FORMMDI.displayStatus("Loading Scenario -- Setting Up Final Information")

		ErrorMessage = "Setting the maximum/minimum pipe diameters"
		Call PIPEMOD.FindMaxMinDia()

		If IsAutomatedSizingUsedAny() Then
			Call SetCostReportParamAvailibility(costcalcmodeEnum.costcalcmodeAnalysisError, OptimizationData.ObjectiveCategory, OptimizationData.ObjectiveCostType(eCostCategory.costPDPipes))
		Else
			Call SetCostReportParamAvailibility(CInt(FORMMDI.costcalcMode), CostSettings.CostDataType, CostSettings.CostType(eCostCategory.costPDPipes))
		End If

		Call SetUserCostReportUnits()

		' The generation is the number of separators in the path, so "Base\A\B" gives 2 and the
		' base scenario gives 0.
		mvarGeneration = CountCharacterOccurence(mvarCurrentPathName, ScenarioPathSeparator)

		'Set the raw data in the objects from the file storage for the scenaio data.
		'This is the pipelib data in the batch solver run.
		ErrorMessage = "Setting raw data references"
		Call COMPDATA.SetRawDataReferences(COMPDATA.DataDisplayCategory.Data_Orig)

		'unarchieve output data
		OutputOK = True
		' Batch runs and models with unresolved fluid references skip unarchiving, so no stored
		' results are shown for them.
		If BatchMode Then
			OutputOK = False
		Else
			'The check for the FluidIRsNotFound is needed until we can run all the scenarios in a model and display output.
			'When we have reached that capability then we can remove this portion of code.
			If FluidIRsNotFound IsNot Nothing AndAlso FluidIRsNotFound.Count > 0 Then
				OutputOK = False
			End If
		End If
		If OutputOK Then

			UnArchOK = True
			FORMOutput.ClearFormOutputCtrls(COMPDATA.DataDisplayCategory.Data_Orig)

			FORMMDI.displayStatus("Loading Scenario -- Setting Up To Unarchive Output Data")

			' An empty string means the solver is ready. Any other text jumps to UnarchError.
			ErrorMessage = SetupSolverForUnarchive()
			If GeneralDebugFlag = gendebugEnum.gendebugStatup Then Call WriteDebugLineToFile("Back from SetupSolverForUnarchive, error = " & ErrorMessage)

			If ErrorMessage = vbNullString Then
				FORMMDI.displayStatus("Loading Scenario -- Unarchiving Output Data")

				If ErrorTrap = False Then On Error GoTo 0

				If FORMMDI.AnalysisType = GlobalMod.analysisTypeEnum.analysisTypeSteady Then
					If GeneralDebugFlag = gendebugEnum.gendebugStatup Then Call WriteDebugLineToFile("Calling DisplayArchiveData steady")
					Call DisplayArchiveData()
				Else
					'Make sure the file exists otherwise there is nothing to unarchive
					If CommonFiles.FileExists(mvarScenario(ScenarioIndex).TransientOutputFileNameFullPath) Then
						If GeneralDebugFlag = gendebugEnum.gendebugStatup Then Call WriteDebugLineToFile("Calling DisplayArchiveData transient")
						Call DisplayArchiveData()
					End If
				End If

				'Notify the user 
				If Not String.IsNullOrWhiteSpace(mvarScenario(ScenarioIndex).TransientOutputFileNameFullPath) Then
					' This warning appears for either analysis type when a transient output path
					' is set but the file is missing.
					If Not CommonFiles.FileExists(mvarScenario(ScenarioIndex).TransientOutputFileNameFullPath) Then
						SB = New StringBuilder
						SB.AppendLine("The file (").Append(mvarScenario(ScenarioIndex).TransientOutputFileName).AppendLine(") containing the results for this scenario could not be found. Some output may not be able to be shown.")
						SB.AppendLine("Please contact the person who provided the model file and request the file.")
						ShowMessage(SB, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
					End If
				End If
			Else
				' UnArchOK is always True when this jump is taken.
				GoTo UnarchError
			End If
		End If

		If COMPDATA.OutputData.IsThereOutput Then
			If GeneralDebugFlag = gendebugEnum.gendebugStatup Then Call WriteDebugLineToFile("Calling SetModelStatus with output")
			' The third argument is False only when archived output was found. Without output,
			' label directions are also shown.
			Call SolveMod.SetModelStatus(False, False, False)
		Else
			If GeneralDebugFlag = gendebugEnum.gendebugStatup Then Call WriteDebugLineToFile("Calling SetModelStatus no output")
			Call SolveMod.SetModelStatus(False, False, True)
			If GeneralDebugFlag = gendebugEnum.gendebugStatup Then Call WriteDebugLineToFile("Calling ShowLabelDirections no output")
			Call FORMOutput.ShowLabelDirections(True)
		End If


		If GeneralDebugFlag = gendebugEnum.gendebugStatup Then Call WriteDebugLineToFile("Done in SetScenario")

		ErrorString = ""


		'Set The Status Bar with the current scenario
		FORMMDI.displayStatus(GetTrimmedScenarioName(COMPDATA.ScenarioMgr.CurrentPathName, "Scenario: "))

		If IsometricState = True Then RestoreIsometricState()

		SetScenario = ErrorString
		Exit Function

UnarchError:  '**************************************************
		If UnArchOK Then 

			If GeneralDebugFlag = gendebugEnum.gendebugStatup Then Call WriteDebugLineToFile("Unarchive error in SetScenario, err =" & CStr(Err.Number) & ", " & Err.Description)

			' The failure is shown to the user and the output windows are cleared. ErrorMessage is
			' then emptied, so the caller still treats the scenario as loaded.
			WorkError = "Error " & ToLowerAFT(ErrorMessage) & ". Please re-run the scenario to create output data."
			Call ShowMessage(WorkError, MessageBoxButtons.OK, MessageBoxIcon.Information)

			Call GRAPHICS.ClearOutputWindows(False, True, False, False, False)

			ErrorMessage = ""

		End If

		If IsometricState = True Then RestoreIsometricState()

		SetScenario = ErrorMessage

	End Function

	' Turns isometric drawing and snapping back on, as SetScenario found them before the load.
	Private Sub RestoreIsometricState()
		My.Application.DoEvents()
		WORKMOD.SetSnapToState(True)
		WORKMOD.SetIsometricState(True, True)
		WORKMOD.SnapAllPipeAndJunctions(True, False)
	End Sub

	Friend Sub ClearAllScenarios()
		'This routine is used to remove all the scenarios
		Dim j As Integer

		' In EXE mode, errors here are skipped and clearing carries on.
		If EXE_Mode Then On Error Resume Next

		' Scenario slots run from 1 to mvarNumScenarios, so slot 0 is not cleared.
		For j = mvarNumScenarios To 1 Step -1
			'UPGRADE_WARNING: Couldn't resolve default property of object mvarScenario(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			mvarScenario(j) = Nothing
		Next j
		mvarScenarioNameIndexDictionary.Clear()
		mvarScenarioHierarchyDictionary.Clear()
		mvarNumScenarios = 0
		' "None" is the current path after clearing, and index 0 means no current scenario.
		mvarCurrentPathName = "None"
		mvarCurrentNumber = 0
		InitialScenarioNum = 0
	End Sub

	Friend Sub ClearAllButBaseScenario()
		'This routine is used to remove all the scenarios accept the base scenario
		Dim j As Integer

		If EXE_Mode Then On Error Resume Next

		' Slot 1 is the base scenario and is kept. Both dictionaries are then rebuilt so they hold
		' only the base, with no children in the hierarchy.
		For j = mvarNumScenarios To 2 Step -1
			'UPGRADE_WARNING: Couldn't resolve default property of object mvarScenario(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			mvarScenario(j) = Nothing
		Next j
		mvarNumScenarios = 1
		'UPGRADE_WARNING: Couldn't resolve default property of object mvarScenario(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		mvarCurrentPathName = mvarScenario(1).FullPath
		mvarCurrentNumber = 1
		InitialScenarioNum = 1

		mvarScenarioNameIndexDictionary.Clear()
		'UPGRADE_WARNING: Couldn't resolve default property of object mvarScenario(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		mvarScenarioNameIndexDictionary.Add(mvarScenario(1).FullPath, 1)

		mvarScenarioHierarchyDictionary.Clear()
		'UPGRADE_WARNING: Couldn't resolve default property of object mvarScenario(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		mvarScenarioHierarchyDictionary.Add(mvarScenario(1).FullPath, New List(Of String))
	End Sub

#End Region

#Region "Build Parent Data"

	Friend Sub BuildParentData(ByRef ScenarioIndex As Integer, Optional ByRef BuildDataForThisScenario As Boolean = False)
		' ************************************************************
		' Build the parent junction and pipe data base for all parents

		Dim i As Integer
		Dim StartPos As Integer
		Dim ParentPath As String
		Dim ParentIndex As Integer
		Dim ParentDataString As String
		Dim PathLeft As String
		Dim Delim As Integer
		Dim j As Integer
		Dim ParentName As String

		If EXE_Mode Then On Error Resume Next

		StartPos = 1
		Delim = sepTypeEnum.FullName

		NumParentJcts = 0
		' The lists are 1-based: slot 0 is never used, and the Num counters hold the highest used
		' index. An index of 0 from FindParentArrayIndex is treated as "not found".
		ReDim mvarParentJctTags(1)
		ReDim mvarParentJctData(1)
		NumParentPipes = 0
		ReDim mvarParentPipeTags(1)
		ReDim mvarParentPipeData(1)

		' With BuildDataForThisScenario set, the walk includes the scenario's own path. Otherwise
		' it stops at its parent.
		If BuildDataForThisScenario Then
			'UPGRADE_WARNING: Couldn't resolve default property of object Scenario(ScenarioIndex). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			ParentName = Me.Scenario(ScenarioIndex).FullPath

		Else
			'UPGRADE_WARNING: Couldn't resolve default property of object Scenario(ScenarioIndex). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			ParentName = Me.Scenario(ScenarioIndex).Parent
		End If

		'We must get the first parent name since this routine loads ALL of the parent data for all parents.

		'First get the very first and each subsequent parent
		Call GetStringData(ParentName, StartPos, Delim, ParentPath, i)
		PathLeft = ParentPath

		' The loop runs while GetStringData reports NoErrorRet. StartPos is carried between calls,
		' so each call returns the next segment of ParentName.
		Do While i = ErrorReturnCodes.NoErrorRet
			'get this parent object
			ParentIndex = GetScenarioIndex(PathLeft)
			' A zero index ends the walk, so only the ancestors found so far are merged.
			If ParentIndex = 0 Then
				'GetScenarioIndex should not return zero since all parents should exist.
				Exit Do
			End If

			With Me.Scenario(ParentIndex)
				For j = 0 To .NumScenarioJcts - 1
					ParentDataString = .ScenarioJctListData(j, False)
					Call MergeData(eObjectType.JUNCT, ParentDataString)
				Next j

				For j = 0 To .NumScenarioPipes - 1
					ParentDataString = .ScenarioPipeListData(j, False)
					Call MergeData(eObjectType.Pipe, ParentDataString)
				Next j
			End With

			Call GetStringData(ParentName, StartPos, CType(Delim, sepTypeEnum), ParentPath, i)
			' The path grows one segment at a time, for example "Base", then "Base\A", then
			' "Base\A\B". Ancestors are merged from the root down, so a nearer parent's changes
			' override older ones.
			PathLeft = PathLeft & ScenarioPathSeparator & ParentPath
		Loop
	End Sub

	Private Sub MergeData(ByRef ObjType As Integer, ByRef DataString As String)
		'This event is used to merge current data from the parents with the changes
		' from the parent to the child scenarios.  It is called from the BuildParentData routine.

		Dim OldDataIndex As Integer
		Dim OldDataString As String
		Dim ObjAppTag As Integer

		If EXE_Mode Then On Error Resume Next

		'Search the list of all junctions from the parent scenarios to see if anything
		'needs to be deleted or replaced.
		'If the junction has not yet been added it is possible
		'to find multiple deleted junctions in the the data.  If we already deleted a junction
		'then do not try re-delete it only to not find it.

		'UPGRADE_WARNING: Couldn't resolve default property of object ObjType. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		If DataString.StartsWith("DELETED") Then

			'This is a deleted item that should be removed from the array

			'UPGRADE_WARNING: Couldn't resolve default property of object ObjType. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			ObjAppTag = COMPDATA.GetObjTag(ObjType, DataString)
			OldDataIndex = FindParentArrayIndex(ObjType, ObjAppTag)
			' A DELETED record whose tag is not in the list is skipped. The junction may already
			' have been removed by an earlier ancestor, or may never have been added.
			If OldDataIndex > 0 Then
				'found, so delete
				'UPGRADE_WARNING: Couldn't resolve default property of object ObjType. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
				If ObjType = 1 Then
					' Swap-remove: the last entry overwrites the deleted slot, then the count and
					' array shrink by one, so entry order is not kept. With 5 junctions, deleting
					' index 2 moves entry 5 into slot 2 and trims the arrays to upper bound 4.
					mvarParentJctTags(OldDataIndex) = mvarParentJctTags(NumParentJcts)
					mvarParentJctData(OldDataIndex) = mvarParentJctData(NumParentJcts)
					NumParentJcts = NumParentJcts - 1
					ReDim Preserve mvarParentJctTags(NumParentJcts)
					ReDim Preserve mvarParentJctData(NumParentJcts)
					'UPGRADE_WARNING: Couldn't resolve default property of object ObjType. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
				ElseIf ObjType = 2 Then
					mvarParentPipeTags(OldDataIndex) = mvarParentPipeTags(NumParentPipes)
					mvarParentPipeData(OldDataIndex) = mvarParentPipeData(NumParentPipes)
					NumParentPipes = NumParentPipes - 1
					ReDim Preserve mvarParentPipeTags(NumParentPipes)
					ReDim Preserve mvarParentPipeData(NumParentPipes)
				End If
			End If
		Else
			'UPGRADE_WARNING: Couldn't resolve default property of object ObjType. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			ObjAppTag = COMPDATA.GetObjTag(ObjType, DataString)
			OldDataIndex = FindParentArrayIndex(ObjType, ObjAppTag)
			If OldDataIndex = 0 Then
				'UPGRADE_WARNING: Couldn't resolve default property of object ObjType. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
				If ObjType = 1 Then
					NumParentJcts = NumParentJcts + 1
					ReDim Preserve mvarParentJctTags(NumParentJcts)
					ReDim Preserve mvarParentJctData(NumParentJcts)
					mvarParentJctTags(NumParentJcts) = ObjAppTag
					mvarParentJctData(NumParentJcts) = DataString
					'UPGRADE_WARNING: Couldn't resolve default property of object ObjType. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
				ElseIf ObjType = 2 Then
					NumParentPipes = NumParentPipes + 1
					ReDim Preserve mvarParentPipeTags(NumParentPipes)
					ReDim Preserve mvarParentPipeData(NumParentPipes)
					mvarParentPipeTags(NumParentPipes) = ObjAppTag
					mvarParentPipeData(NumParentPipes) = DataString
				End If
			Else
				'we found this junction in the list of those already stored...so change it
				'UPGRADE_WARNING: Couldn't resolve default property of object ObjType. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
				If ObjType = 1 Then
					OldDataString = mvarParentJctData(OldDataIndex)
					mvarParentJctData(OldDataIndex) = BuildJctScenarioData(eModelDataCategory.ModelStateData, OldDataString, DataString, "")
					'UPGRADE_WARNING: Couldn't resolve default property of object ObjType. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
				ElseIf ObjType = 2 Then
					OldDataString = mvarParentPipeData(OldDataIndex)
					mvarParentPipeData(OldDataIndex) = BuildPipeScenarioData(eModelDataCategory.ModelStateData, OldDataString, DataString, "", False, GlobalMod.appNumbers.appNumberCurrent, 0.0F)
				End If
			End If
		End If
	End Sub

#End Region

End Class
