Imports Arrow.DBInterface
Imports System.Text

Partial Friend Class CScenario


	'Holds the total jct and pipe tags and names for the scenario
	'Keeps the group IDs
	Private mvarScenarioJctTagsTotal As New List(Of Integer)
	Private mvarScenarioJctNameTotal As New List(Of String)
	Private mvarScenarioJctTypeTotal As New List(Of Integer)
	Private mvarScenarioPipeTagsTotal As New List(Of Integer)
	Private mvarScenarioPipeNameTotal As New List(Of String)
	'Holds the data from the scenario groups input
	Private mvarScenarioGroupDataLine As New List(Of String)
	Private mvarScenarioGroupDataOperation As New List(Of String)
	Private mvarScenarioGroupDataGroupName As New List(Of String)
	Private mvarScenarioGroupDataGroupType As New List(Of CGroup.grouptypeEnum)
	'NOTE: The number of lines needs to be the same as for the other scenario group data lists
	Friend NumScenarioGroups As Integer
	'For the groups used in the scenario
	Private mvarScenarioGroup() As CGroup
	Private ScenarioSysProps As COMPDATA.SystemProperties
	'Holds the fluid group that is applied at the parent level
	Private mvarParentFluidGroupApplied As CDynArray
	'Holds the fluid group applied to the scenario
	Private ScenarioFluidGroupApplied As CDynArray
	'Holds the multi-lists of the GSC variables that are applied to the scenario
	Private ScenarioGSCVariables As CDynArray
	Private ScenarioGSCGoals As CDynArray
    'The iteration information filename that is applied to the scenario (for transient)
    Private mvarTransientOutputFileName As String
    Private mvarTransientOutputFileNameFullPath As String

    'Archive Data ***************************************************************************
    Private mvarNumArchiveSets As Integer

    'Junction data arrays
    'Number of junctions
    Private mvarNumArchiveJcts As Integer
    'Junction data (Archive Number, Junction Number)
    Private mvarJctArchiveData(,) As String

    'Pipe data arrays
    'Number of pipes
    Private mvarNumArchivePipes As Integer
    'Pipe data (Archive Number, Pipe Number)
    Private mvarPipeArchiveData(,) As String

    'General network data
    Private mvarGeneralDataArchive() As String

    'Special (special sculpturing, control)
	Private mvarSpecialValveChange() As String

	'Optimizer/automatic sizer data
	Private mvarGenOptDataArchive() As String

	'Legs and control loops
	Private mvarNumArchiveLegs As Integer
	Private mvarLegArchiveData(,) As String

	'Event messages (transient and steady)
	Private mvarTransientMessageArchiveNumber() As Integer
	Private mvarTransientMessageArchive(,) As String
	Private mvarTransientMessageArchiveJctTag(,) As Integer

	'Transient junction extrapolation mesage
	Private mvarTransientJctExtrapolation() As String

	'Optimizer/automatic sizer junction data
	Private mvarNumArchiveOptJcts As Integer
	Private mvarOptJctArchiveData(,) As String

	'Optimizer/automatic sizer pipe data
	Private mvarNumArchiveOptPipes As Integer
	Private mvarOptPipeArchiveData(,) As String

	'Cost junction data (archives)
	Private mvarNumArchiveCostJcts As Integer
	Private mvarCostJctArchiveData(,) As String

	'Cost pipe data (archives)
	Private mvarNumArchiveCostPipes As Integer
	Private mvarCostPipeArchiveData(,) As String

	'GSC variable archive
	Private mvarNumArchiveGSCVariables As Integer
	Private mvarGSCVariableArchiveData(,) As String

	'GSC goal archive
	Private mvarNumArchiveGSCGoals As Integer
	Private mvarGSCGoalArchiveData(,) As String


	'End Archive Data ***************************************************************************



	Friend ReadOnly Property ScenarioGroupDataLine(Index As Integer) As String
		Get
			If EXE_Mode Then On Error Resume Next

            ' Group data lines are 0-based, unlike ScenarioGroup, which is 1-based. Out-of-range
            ' indexes return "" instead of raising.
            If Index >= 0 And Index < NumScenarioGroupDataLines Then
                Return mvarScenarioGroupDataLine(Index)
            Else
                Return ""
            End If
        End Get
	End Property

	Friend ReadOnly Property ScenarioGroupDataOperation(Index As Integer) As String
		Get
			If EXE_Mode Then On Error Resume Next

            If Index >= 0 And Index < NumScenarioGroupDataLines Then
                Return mvarScenarioGroupDataOperation(Index)
            Else
                Return ""
            End If
        End Get
	End Property

	Friend ReadOnly Property ScenarioGroupDataGroupName(ScenarioGroupIndex As Integer) As String
		Get
			If EXE_Mode Then On Error Resume Next

            ' An out-of-range index yields "None" rather than "", so callers can show it directly
            ' as a group name.
            If ScenarioGroupIndex >= 0 And ScenarioGroupIndex < NumScenarioGroupDataLines Then
                Return mvarScenarioGroupDataGroupName(ScenarioGroupIndex)
            Else
                Return "None"
            End If
        End Get
	End Property

	Friend ReadOnly Property ScenarioGroupDataGroupType(Index As Integer) As String
		Get
			If EXE_Mode Then On Error Resume Next

            ' The enum is returned through an implicit String conversion, which gives its numeric
            ' value as text, not its name.
            If Index >= 0 And Index < NumScenarioGroupDataLines Then
                Return mvarScenarioGroupDataGroupType(Index)
            Else
                Return ""
            End If
        End Get
	End Property


	Friend ReadOnly Property ScenarioGroup(Index As Integer) As CGroup
		Get
			If EXE_Mode Then On Error Resume Next

            ' Groups are 1-based: index 0 and anything above NumScenarioGroups return Nothing.
            If Index > 0 And Index <= NumScenarioGroups Then
                Return mvarScenarioGroup(Index)
            Else
                Return Nothing
            End If
        End Get
	End Property

	Friend Property TransientOutputFileName() As String
		Get
            Return mvarTransientOutputFileName
        End Get
		Set(value As String)
            ' The full path is rebuilt only when the name changes. Assigning the same name again
            ' keeps the path already stored.
            If value <> mvarTransientOutputFileName Then
                mvarTransientOutputFileName = value
                ' A null or empty name clears the full path instead of building one from an empty
                ' file name.
                If String.IsNullOrEmpty(mvarTransientOutputFileName) Then
                    mvarTransientOutputFileNameFullPath = ""
                Else
                    If DemoType = 1 Then
                        mvarTransientOutputFileNameFullPath = BuildFilePath(mvarTransientOutputFileName, 1, 0)
                    Else
                        mvarTransientOutputFileNameFullPath = BuildFilePath(mvarTransientOutputFileName, 7, 0)
                    End If
                End If
            End If
        End Set
	End Property

	Friend ReadOnly Property TransientOutputFileNameFullPath() As String
		Get
            Return mvarTransientOutputFileNameFullPath
        End Get
	End Property


	Friend ReadOnly Property TransientMessageArchiveNumber(ArchiveNum As Integer) As Integer
		Get
            ' Archive sets are 1-based. Out of range, the getter falls through and returns the
            ' type default: 0 here, Nothing for the String getters below.
            If ArchiveNum > 0 And ArchiveNum <= mvarNumArchiveSets Then Return mvarTransientMessageArchiveNumber(ArchiveNum)
        End Get
	End Property

	Friend ReadOnly Property CostJctArchiveData(JctPointer As Integer, ArchiveNum As Integer) As String
		Get
            ' Both pointers must be within the counts from the last ArchiveData call. Otherwise
            ' Nothing is returned, not an empty string.
            If JctPointer > 0 And JctPointer <= mvarNumArchiveCostJcts And ArchiveNum > 0 And ArchiveNum <= mvarNumArchiveSets Then Return mvarCostJctArchiveData(JctPointer, ArchiveNum)
        End Get
	End Property

	Friend ReadOnly Property CostPipeArchiveData(PipePointer As Integer, ArchiveNum As Integer) As String
		Get
            If PipePointer > 0 And PipePointer <= mvarNumArchiveCostPipes And ArchiveNum > 0 And ArchiveNum <= mvarNumArchiveSets Then Return mvarCostPipeArchiveData(PipePointer, ArchiveNum)
        End Get
	End Property

	Friend ReadOnly Property GSCVariableArchiveData(VarPointer As Integer, ArchiveNum As Integer) As String
		Get
            If VarPointer > 0 And VarPointer <= mvarNumArchiveGSCVariables And ArchiveNum > 0 And ArchiveNum <= mvarNumArchiveSets Then Return mvarGSCVariableArchiveData(VarPointer, ArchiveNum)
        End Get
	End Property


	Friend ReadOnly Property FluidGroupApplied(Optional UseParentData As Boolean = False) As CDynArray
		Get
            If UseParentData Then
                Return mvarParentFluidGroupApplied
            Else
                Return ScenarioFluidGroupApplied
            End If
        End Get
	End Property

	Friend ReadOnly Property GSCVaraiblesApplied() As CDynArray
		Get
            Return ScenarioGSCVariables
        End Get
	End Property

	Friend ReadOnly Property NumArchiveGSCVariables() As Integer
		Get
            Return mvarNumArchiveGSCVariables
        End Get
	End Property

	Friend ReadOnly Property NumArchiveGSCGoals() As Integer
		Get
            Return mvarNumArchiveGSCGoals
        End Get
	End Property

	Friend ReadOnly Property GSCGoalArchiveData(GoalPointer As Integer, ArchiveNum As Integer) As String
		Get
            If GoalPointer > 0 And GoalPointer <= mvarNumArchiveGSCGoals And ArchiveNum > 0 And ArchiveNum <= mvarNumArchiveSets Then Return mvarGSCGoalArchiveData(GoalPointer, ArchiveNum)
        End Get
	End Property

	Friend ReadOnly Property GSCGoalsApplied() As CDynArray
		Get
            Return ScenarioGSCGoals
        End Get
	End Property



	Friend ReadOnly Property OptJctArchiveData(JctPointer As Integer, ArchiveNum As Integer) As String
		Get
            If JctPointer > 0 And JctPointer <= mvarNumArchiveOptJcts And ArchiveNum > 0 And ArchiveNum <= mvarNumArchiveSets Then Return mvarOptJctArchiveData(JctPointer, ArchiveNum)
        End Get
	End Property

	Friend ReadOnly Property OptPipeArchiveData(PipePointer As Integer, ArchiveNum As Integer) As String
		Get
            If PipePointer > 0 And PipePointer <= mvarNumArchiveOptPipes And ArchiveNum > 0 And ArchiveNum <= mvarNumArchiveSets Then Return mvarOptPipeArchiveData(PipePointer, ArchiveNum)
        End Get
	End Property

	Friend ReadOnly Property NumArchiveOptJcts() As Integer
		Get
            Return mvarNumArchiveOptJcts
        End Get
	End Property

	Friend ReadOnly Property NumArchiveOptPipes() As Integer
		Get
            Return mvarNumArchiveOptPipes
        End Get
	End Property

	Friend ReadOnly Property GenOptDataArchive(ArchiveNum As Integer) As String
		Get
            If ArchiveNum > 0 And ArchiveNum <= mvarNumArchiveSets Then Return mvarGenOptDataArchive(ArchiveNum)
        End Get
	End Property

	Friend ReadOnly Property NumArchiveCostJcts() As Integer
		Get
            Return mvarNumArchiveCostJcts
        End Get
	End Property

	Friend ReadOnly Property NumArchiveCostPipes() As Integer
		Get
            Return mvarNumArchiveCostPipes
        End Get
	End Property


	Friend ReadOnly Property ScenarioEqnOfState() As String
		Get
			If EXE_Mode Then On Error Resume Next

            ' "None" is returned when the first project fluid is not set, so no state model text
            ' is read for an empty fluid list.
            If ScenarioSysProps.ProjectFluid(1) IsNot Nothing Then
                Return GetStateModelText(ScenarioSysProps.StateModel)
            Else
                Return "None"
            End If
        End Get
	End Property


	''' <summary>
	''' Keeps the pipe tag and name lists parallel and in ascending tag order. An existing tag only
	''' has its name replaced, so tags never repeat. For example, tags [2,5,9] plus 6 inserts at
	''' index 2, giving [2,5,6,9].
	''' </summary>
	Friend Sub AddPipeTagNameToList(PipeTag As Integer, PipeName As String)
		If EXE_Mode Then On Error Resume Next

		Dim InsertIndex As Integer
		Dim Index1 As Integer

		Index1 = mvarScenarioPipeTagsTotal.IndexOf(PipeTag)
		If Index1 = -1 Then
			'Find the insertion point for the tag so that it will be in numerical order
			InsertIndex = 0
			' This relies on NumScenarioPipesTotal matching the tag list count. A larger value
			' would index past the end of the list.
			Do While InsertIndex < NumScenarioPipesTotal AndAlso mvarScenarioPipeTagsTotal.Item(InsertIndex) <= PipeTag
				InsertIndex += 1
			Loop
			mvarScenarioPipeTagsTotal.Insert(InsertIndex, PipeTag)
			mvarScenarioPipeNameTotal.Insert(InsertIndex, PipeName)
		Else
			'Assign the current name
			mvarScenarioPipeNameTotal(Index1) = PipeName
		End If
	End Sub

	''' <summary>
	''' Same ordering rule as AddPipeTagNameToList, with a third parallel list for the type. For an
	''' existing tag only the name is updated; the stored type is kept.
	''' </summary>
	Friend Sub AddJctTagNameToList(JctTag As Integer, JctName As String, JctType As Integer)
		If EXE_Mode Then On Error Resume Next

		Dim Index1 As Integer
		Dim InsertIndex As Integer

		Index1 = mvarScenarioJctTagsTotal.IndexOf(JctTag)
		If Index1 = -1 Then
			'Find the insertion point for the tag so that it will be in numerical order
			InsertIndex = 0
			' This relies on NumScenarioJctsTotal matching the tag list count, the same as for
			' pipes.
			Do While InsertIndex < NumScenarioJctsTotal AndAlso mvarScenarioJctTagsTotal.Item(InsertIndex) <= JctTag
				InsertIndex += 1
			Loop
			mvarScenarioJctTagsTotal.Insert(InsertIndex, JctTag)
			mvarScenarioJctNameTotal.Insert(InsertIndex, JctName)
			mvarScenarioJctTypeTotal.Insert(InsertIndex, JctType)
		Else
			'Assign the current name
			mvarScenarioJctNameTotal(Index1) = JctName
		End If

	End Sub


	''' <summary>
	''' Stores the current solver output in archive set mvarNumArchiveSets. Arrays are indexed
	''' (item, set), with items from 1 to the max index and sets from 1. CreateNewSet = True appends
	''' a set. False overwrites the last set, or creates set 1 if none exists.
	''' </summary>
	Friend Sub ArchiveData(ByRef CreateNewSet As Boolean)
		Dim I As Integer, J As Integer, K As Integer
		Dim OutStr As New StringBuilder
		Dim NumTags As Integer, TagsWithMessages As Integer

		'Set the special case
		NumTags = NumberOfJctEventMessages()
		' With no event messages the message arrays still get an upper bound of 1. For example,
		' NumTags = 0 gives TagsWithMessages = 1, so the second dimension is 0..1, while the copy
		' loop below writes nothing.
		If NumTags = 0 Then
			TagsWithMessages = 1
		Else
			TagsWithMessages = NumTags
		End If

		' On Error Resume Next is switched on only after NumberOfJctEventMessages has run, so an
		' error in that call is not suppressed even in EXE_Mode.
		If EXE_Mode Then On Error Resume Next

		If mvarNumArchiveSets = 0 Then
			'Increment the archive sets
			mvarNumArchiveSets = 1

			ReDim mvarJctArchiveData(MaxJctIndex, 1)
			ReDim mvarPipeArchiveData(MaxPipeIndex, 1)
			ReDim mvarGeneralDataArchive(1)
			ReDim mvarSpecialValveChange(1)
			ReDim mvarGenOptDataArchive(1)
			ReDim mvarLegArchiveData(GetNumLegsInSolver, 1)
			ReDim mvarTransientMessageArchive(1, TagsWithMessages)
			ReDim mvarTransientMessageArchiveJctTag(1, TagsWithMessages)
			ReDim mvarTransientMessageArchiveNumber(1)
			ReDim mvarTransientJctExtrapolation(1)

			'Not necessary to check OptimizerRan because all pipes have the data (optimizer or not)
			If IsAutomatedSizingUsedAny() Then
				ReDim mvarOptJctArchiveData(MaxJctIndex, 1)
				ReDim mvarOptPipeArchiveData(MaxPipeIndex, 1)
			End If

			'IMPORTANT NOTE: Several tests must be done for the cost and gsc archives because these optimization operations can be done without running the network solver. That is, these data change and we want to make sure that the archives are recorded. The archives only occur after a solver run or network load (either produces identical cost data anyway). Thus, when we create the arrays, need to assume the worst case for array size; otherwise, if optimization is doen without a solver run or load, these arrays will be incorrecly dimensioned and cause subsequent writing to go past the array bounds.

			'NOTE: THIS IS TRUE EVEN THOUGH COSTS ARE ONLY UPDATED FOR THE FINAL CONVERGED CONDITION!
			ReDim mvarCostJctArchiveData(MaxJctIndex, 1)
			ReDim mvarCostPipeArchiveData(MaxPipeIndex, 1)
			' With no GSC variables or goals, a 1 x 1 array is still created so the array is never
			' Nothing. The counts set later stay 0, so the getters ignore it.
			If GSCManager.NumVariables > 0 Then
				ReDim mvarGSCVariableArchiveData(GSCManager.NumVariables, 1)
			Else
				ReDim mvarGSCVariableArchiveData(1, 1)
			End If
			If GSCManager.NumGoals > 0 Then
				ReDim mvarGSCGoalArchiveData(GSCManager.NumGoals, 1)
			Else
				ReDim mvarGSCGoalArchiveData(1, 1)
			End If
		Else
			' A new set grows the set dimension by one. The item dimension is re-read from
			' MaxJctIndex, MaxPipeIndex and GetNumLegsInSolver, so it follows the current network
			' size.
			If CreateNewSet Then
				'Increment the archive sets
				mvarNumArchiveSets += 1

				mvarJctArchiveData = ResizeArchive(mvarJctArchiveData, MaxJctIndex, mvarNumArchiveSets)
				mvarPipeArchiveData = ResizeArchive(mvarPipeArchiveData, MaxPipeIndex, mvarNumArchiveSets)
				ReDim Preserve mvarGeneralDataArchive(mvarNumArchiveSets)
				ReDim Preserve mvarSpecialValveChange(mvarNumArchiveSets)
				ReDim Preserve mvarGenOptDataArchive(mvarNumArchiveSets)
				ReDim Preserve mvarLegArchiveData(GetNumLegsInSolver, mvarNumArchiveSets)
				'ReDim Preserve can not be used for multidimensional arrays, so make it larger
				mvarTransientMessageArchive = ResizeArchive(mvarTransientMessageArchive, mvarNumArchiveSets, Math.Max(TagsWithMessages, mvarTransientMessageArchive.GetUpperBound(1)))
				mvarTransientMessageArchiveJctTag = ResizeArchive(mvarTransientMessageArchiveJctTag, mvarNumArchiveSets, Math.Max(TagsWithMessages, mvarTransientMessageArchiveJctTag.GetUpperBound(1)))
				ReDim Preserve mvarTransientMessageArchiveNumber(mvarNumArchiveSets)

				ReDim Preserve mvarTransientJctExtrapolation(mvarNumArchiveSets)

				'Not necessary to check OptimizerRan because all pipes will have the data
				If IsAutomatedSizingUsedAny() Then
					mvarOptJctArchiveData = ResizeArchive(mvarOptJctArchiveData, MaxJctIndex, mvarNumArchiveSets)
					mvarOptPipeArchiveData = ResizeArchive(mvarOptPipeArchiveData, MaxPipeIndex, mvarNumArchiveSets)
				End If

				mvarCostJctArchiveData = ResizeArchive(mvarCostJctArchiveData, MaxJctIndex, mvarNumArchiveSets)
				mvarCostPipeArchiveData = ResizeArchive(mvarCostPipeArchiveData, MaxPipeIndex, mvarNumArchiveSets)
				If GSCManager.NumVariables > 0 Then
					mvarGSCVariableArchiveData = ResizeArchive(mvarGSCVariableArchiveData, GSCManager.NumVariables, mvarNumArchiveSets)
				Else
					ReDim mvarGSCVariableArchiveData(1, 1)
				End If
				If GSCManager.NumGoals > 0 Then
					mvarGSCGoalArchiveData = ResizeArchive(mvarGSCGoalArchiveData, GSCManager.NumGoals, mvarNumArchiveSets)
				Else
					ReDim mvarGSCGoalArchiveData(1, 1)
				End If
			Else
				' With no new set, the arrays are resized to the current counts and the last set
				' is written over below.
				ReDim Preserve mvarJctArchiveData(MaxJctIndex, mvarNumArchiveSets)
				ReDim Preserve mvarPipeArchiveData(MaxPipeIndex, mvarNumArchiveSets)
				ReDim Preserve mvarGeneralDataArchive(mvarNumArchiveSets)
				ReDim Preserve mvarSpecialValveChange(mvarNumArchiveSets)
				ReDim Preserve mvarGenOptDataArchive(mvarNumArchiveSets)
				ReDim Preserve mvarLegArchiveData(GetNumLegsInSolver, mvarNumArchiveSets)
				'ReDim Preserve can not be used for multidimensional arrays, so make it larger
				ReDim Preserve mvarTransientMessageArchive(mvarNumArchiveSets, TagsWithMessages)
				ReDim Preserve mvarTransientMessageArchiveJctTag(mvarNumArchiveSets, TagsWithMessages)
				ReDim Preserve mvarTransientMessageArchiveNumber(mvarNumArchiveSets)

				ReDim Preserve mvarTransientJctExtrapolation(mvarNumArchiveSets)

				'Not necessary to check OptimizerRan because all pipes will have the data
				If IsAutomatedSizingUsedAny() Then
					mvarOptJctArchiveData = ResizeArchive(mvarOptJctArchiveData, MaxJctIndex, mvarNumArchiveSets)
					mvarOptPipeArchiveData = ResizeArchive(mvarOptPipeArchiveData, MaxPipeIndex, mvarNumArchiveSets)
				End If

				'The same as above - if the cost iteration is saved, then these archives need to be created even if calculations are not done (because iteration save does not require a network load!)
				mvarCostJctArchiveData = ResizeArchive(mvarCostJctArchiveData, MaxJctIndex, mvarNumArchiveSets)
				mvarCostPipeArchiveData = ResizeArchive(mvarCostPipeArchiveData, MaxPipeIndex, mvarNumArchiveSets)
				If GSCManager.NumVariables > 0 Then
					mvarGSCVariableArchiveData = ResizeArchive(mvarGSCVariableArchiveData, GSCManager.NumVariables, mvarNumArchiveSets)
				Else
					ReDim mvarGSCVariableArchiveData(1, 1)
				End If
				If GSCManager.NumGoals > 0 Then
					mvarGSCGoalArchiveData = ResizeArchive(mvarGSCGoalArchiveData, GSCManager.NumGoals, mvarNumArchiveSets)
				Else
					ReDim mvarGSCGoalArchiveData(1, 1)
				End If
			End If
		End If

		' The archive counts are set from the current network each run. The getters bound-check
		' against these, not against the array sizes.
		mvarNumArchiveJcts = MaxJctIndex
		For I = 1 To MaxJctIndex
			mvarJctArchiveData(I, mvarNumArchiveSets) = JctObj(I).ArchiveOutput
		Next

		mvarNumArchivePipes = MaxPipeIndex
		For I = 1 To MaxPipeIndex
			mvarPipeArchiveData(I, mvarNumArchiveSets) = PipeObj(I).ArchiveOutput
		Next

		'If the optimizer has not been run, then there may be data in the
		'arrays, but it only has the data from OPC_Initialize in it
		mvarNumArchiveOptJcts = 0

		If IsAutomatedSizingUsedAny() Then
			mvarNumArchiveOptPipes = MaxPipeIndex
			For I = 1 To MaxPipeIndex
				mvarOptPipeArchiveData(I, mvarNumArchiveSets) = PipeObj(I).ArchiveOptimizationOutput
			Next
		Else
			mvarNumArchiveOptPipes = 0
		End If

		' Cost counts are 0 when no cost or sizing level is active. The Cost getters then return
		' Nothing for any pointer.
		If CostOrSizingLevel() = optlevelEnum.optlevelNone Then
			mvarNumArchiveCostJcts = 0
		Else
			mvarNumArchiveCostJcts = MaxJctIndex
			For I = 1 To MaxJctIndex
				mvarCostJctArchiveData(I, mvarNumArchiveSets) = JctObj(I).ArchiveCostOutput
			Next
		End If
		If CostOrSizingLevel() = optlevelEnum.optlevelNone Then
			mvarNumArchiveCostPipes = 0
		Else
			'Sept 24, 2010: Don't do pipe costs for Surge
			If GetAppNumber("") = 18 Then
				mvarNumArchiveCostPipes = 0
			Else
				mvarNumArchiveCostPipes = MaxPipeIndex
				For I = 1 To MaxPipeIndex
					mvarCostPipeArchiveData(I, mvarNumArchiveSets) = PipeObj(I).ArchiveCostOutput
				Next
			End If
		End If

		' GSC output is archived only when GSC access is in use. Otherwise both counts are 0,
		' whatever GSCManager holds.
		If FORMMDI.gscAccess = gscAccessEnum.gscAccessUse Then
			mvarNumArchiveGSCVariables = GSCManager.NumVariables
			For I = 1 To mvarNumArchiveGSCVariables
				mvarGSCVariableArchiveData(I, mvarNumArchiveSets) = GSCManager.VariableObj(I).ArchiveOutput
			Next I
			mvarNumArchiveGSCGoals = GSCManager.NumGoals
			For I = 1 To mvarNumArchiveGSCGoals
				mvarGSCGoalArchiveData(I, mvarNumArchiveSets) = GSCManager.GoalObj(I).ArchiveOutput
			Next I
		Else
			mvarNumArchiveGSCVariables = 0
			mvarNumArchiveGSCGoals = 0
		End If

		If mvarNumArchiveSets >= 1 Then
			'General network data
			ArchiveGeneralInfo(1, OutStr)
			mvarGeneralDataArchive(mvarNumArchiveSets) = OutStr.ToString

			'Special (special sculpturing, control)
			ArchiveGeneralInfo(2, OutStr)
			mvarSpecialValveChange(mvarNumArchiveSets) = OutStr.ToString

			If IsAutomatedSizingUsedAny() Then
				'Optimizer/automaitc sizer data
				ArchiveGeneralInfo(3, OutStr)
				mvarGenOptDataArchive(mvarNumArchiveSets) = OutStr.ToString
			End If

			'Legs and control loops
			mvarNumArchiveLegs = GetNumLegsInSolver()
			For I = 1 To mvarNumArchiveLegs
				ArchiveLegData(I, OutStr)
				mvarLegArchiveData(I, mvarNumArchiveSets) = OutStr.ToString
			Next I

			'Event messages (transient and steady)
			mvarTransientMessageArchiveNumber(mvarNumArchiveSets) = NumTags
			For I = 1 To NumTags
				mvarTransientMessageArchive(mvarNumArchiveSets, I) = EventMessagesByTime(I)
				mvarTransientMessageArchiveJctTag(mvarNumArchiveSets, I) = EventJctNumberByTime(I)
			Next

			'Transient junction extrapolation mesage
			mvarTransientJctExtrapolation(mvarNumArchiveSets) = ""
			For I = 1 To MaxJctIndex
				If JctObj(I).TransientDataExtrapolated Then
					If String.IsNullOrEmpty(mvarTransientJctExtrapolation(mvarNumArchiveSets)) Then
						mvarTransientJctExtrapolation(mvarNumArchiveSets) = ToSTR(JctObj(I).Number)
					Else
						mvarTransientJctExtrapolation(mvarNumArchiveSets) &= "," & ToSTR(JctObj(I).Number)
					End If
				End If
			Next
		End If

	End Sub


	Private Shared Function ResizeArchive(Of T)(Source(,) As T, Upper1 As Integer, Upper2 As Integer) As T(,)
		Dim Result(Upper1, Upper2) As T
		If Source IsNot Nothing Then
			For I As Integer = 0 To Math.Min(Source.GetUpperBound(0), Upper1)
				For J As Integer = 0 To Math.Min(Source.GetUpperBound(1), Upper2)
					Result(I, J) = Source(I, J)
				Next
			Next
		End If
		Return Result
	End Function


	''' <summary>
	''' Merges the scenario's database entries into DBConnect, which is 1-based with element 0
	''' unused. Entries are matched by Description. A new entry is appended, a matching entry is
	''' replaced by the newly parsed object, and an entry flagged deleted is removed by shifting
	''' later ones down.
	''' </summary>
	Private Sub BuildDBConnects(ByRef ScenarioIndex As Integer, ByRef NumDBConnects As Integer, ByRef DBConnect() As CDatabaseObject, ByRef ErrLocation As String)
		'Build the database objects needed for the scenarios
		If EXE_Mode Then On Error Resume Next
		Dim FatalError As Integer
		Dim NumDatabases As Integer
		Dim ScenIndex As Integer
		Dim DataStr As String
		Dim InputCode As Integer
		Dim I As Integer
		Dim ScenarioDBCon As CDatabaseObject
		Dim DataItem As String
		Dim NumScenarioDBCon As Integer
		Dim CurrentIndex As Integer

		ErrLocation = ""

		'Since GC scenarios can have different DB connections than the parent
		'data, the number of connections needs to be determined from the current
		'scenario and then the information read.

		If ScenarioIndex = 0 Then
			SendDataToReadMod(-1)
		Else
			COMPDATA.ScenarioMgr.Scenario(ScenarioIndex).SendDataToReadMod(-1)
		End If

		NumScenarioDBCon = NumDBConnects

		'Get the number of databases
		NumDatabases = 0
		InputCode = 0
		GetInputLine("Number of Databases", InputCode, DataStr, ErrLocation)
		If InputCode = 0 And FatalError Then Exit Sub
		' When the count line is missing, NumDatabases stays 0 and nothing is merged.
		If InputCode > 0 Then NumDatabases = CInteger(DataStr, False)

		For ScenIndex = 1 To NumDatabases
			' Keys are read as "Database1" to "DatabaseN" in order.
			DataItem = "Database" & ToSTR(ScenIndex)
			GetInputLine(DataItem, InputCode, DataStr, ErrLocation)
			If InputCode = 0 And FatalError Then Exit Sub
			If InputCode > 0 Then
				ScenarioDBCon = Nothing
				ScenarioDBCon = New CDatabaseObject
				ScenarioDBCon.ParseDBInfo(DataStr, "")

				'Now check to see if there is a data base with this name in place
				CurrentIndex = 0
				' Only the first entry with a matching Description is used.
				For I = 1 To NumDBConnects
					If DBConnect(I).Description = ScenarioDBCon.Description Then
						CurrentIndex = I
						Exit For
					End If
				Next
                    ' A deleted entry with no match in the list is simply skipped.
                    If Not ScenarioDBCon.DBDeletedFlag Then
                        'If not in the list, then copy the object and update the number of databases in the system
                        If CurrentIndex = 0 Then
                            NumDBConnects += 1
                            'NOTE: A dynamic array can not be used in .NET - have to redefine the array each time because it may have objects that need to be removed.
                            'Changed the following MAXDatabases to the current number of database connections for the scenario.  These are the only objects that will remain in the final list
                            ReDim Preserve DBConnect(NumDBConnects)
                            CurrentIndex = NumDBConnects
                        End If
                        'Copy the object into the DBconnect list
                        DBConnect(CurrentIndex) = ScenarioDBCon
                    Else
                        'If the database object has been flagged for deletion, then remove it from the list and subtract from the number of databases
                        If CurrentIndex > 0 Then
                            'Remove the object
                            For I = CurrentIndex + 1 To NumDBConnects
                                'Move this object down one in the list
                                DBConnect(I - 1) = DBConnect(I)
                            Next I

                            'Decrement the number of database connections
                            NumScenarioDBCon -= 1
                            NumDBConnects -= 1
                            'NOTE: A dynamic array can not be used in .NET - have to redefine the array each time because it may have objects that need to be removed
                            'Changed the following MAXDatabases to the current number of database connections for the scenario.  These are the only objects that will remain in the final list
                            ReDim Preserve DBConnect(NumDBConnects)
                        End If
                    End If
            End If
        Next

		'End the use of the temporary database
		ScenarioDBCon = Nothing

	End Sub

End Class
