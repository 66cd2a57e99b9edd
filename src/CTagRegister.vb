''' <summary>
''' Keeps a register of pipe or junction tag numbers, each held as a CTagNode keyed by tag in a
''' sorted list that records which scenarios use it, alongside a fixed array that maps a tag number
''' to the index of its object. Adding, changing and deleting tags update both structures. A
''' deletion can be only marked for a scenario, which raises a flag so that CleanUpDeletedTags, also
''' run by IsTagOKToUse and FindNextTag, later purges those nodes and the raw data that refers to
''' them. ResetTagIndexMap rebuilds the map wholesale from the object arrays, and the debug routines
''' write the register and map to text files.
''' </summary>
Friend Class CTagRegister
	
	'==============================================================================
	'Used to track Pipe or Junction tags.
	'==============================================================================
	
	
	Friend RegisterType As Integer  '[1=Jct, 2=Pipe]
	
	''' <summary>
	''' Keyed by tag number, so a position in this list follows ascending tag order and shifts
	''' whenever a tag is added or removed; positions returned by AddTag or GetTagRegIndex are only
	''' good until the next change.
	''' </summary>
	Private TagNodeList As SortedList(Of Integer, CTagNode) 'List of all tags
	
	''' <summary>
	''' Set by DeleteTag when MarkOnly is True and cleared at the end of CleanUpDeletedTags, letting
	''' a fast cleanup return at once when nothing has been marked.
	''' </summary>
	Private mvarThereAreMarkedTags As Boolean  'Flag the need for the DeleteMarkedTags call
	
	''' <summary>
	''' Indexed directly by tag number (bounds 0 to 100000) and holding the object index for that
	''' tag, with 0 meaning no mapping.
	''' </summary>
	Private mvarTagIndexMap(100000) As Integer
	
	
	''' <summary>
	''' FileNum selects the output: 0 opens TagIndexMap.txt here and closes it at the end, a
	''' positive value writes to a file the caller already opened, and the default -1 passes every
	''' guard below without printing anything.
	''' </summary>
	Friend Sub dbgPrintTagIndexMap(Optional ByVal FileNum As Integer = - 1, Optional ByRef AppendFile As Boolean = False)
		
		'Log the current tag index map to disk.
		'DEBUG ONLY, for customer support
		
		Dim DebugMessage As String
		Dim Tag As Integer
		Dim CloseFileWhenDone As Boolean
		
		If FileNum = 0 Then
			FileNum = FreeFile
			If AppendFile Then
				FileOpen(FileNum, BuildFilePath("TagIndexMap.txt", 1, 0), OpenMode.Append)
			Else
				FileOpen(FileNum, BuildFilePath("TagIndexMap.txt", 1, 0), OpenMode.Output)
			End If
			CloseFileWhenDone = True
		End If
		
		If RegisterType = 2 Then
			DebugMessage = "===== Pipe Tag/Index Map ====="
		Else
			DebugMessage = "===== Junction Tag/Index Map ====="
		End If
		If (FileNum > 0) Then
			PrintLine(FileNum, DebugMessage)
		End If
		
		' Each nonzero map entry is checked against the object array: an index past the last
		' object is an error, and an object whose Number is not the tag is a mismatch.
		For Tag = 1 To 99999
			If (mvarTagIndexMap(Tag) > 0) Then
				If (RegisterType = 2) Then
					If (mvarTagIndexMap(Tag) > MaxPipeIndex) Then
						DebugMessage = "Error, PipeIndex doesn't exist"
					Else
						If (PipeObj(mvarTagIndexMap(Tag)).Number = Tag) Then
							DebugMessage = "OK"
						Else
							DebugMessage = "Mismatch, PipeObj(n).Number = " & ToSTR(PipeObj(mvarTagIndexMap(Tag)).Number)
						End If
					End If
				Else
					If (mvarTagIndexMap(Tag) > MaxJctIndex) Then
						DebugMessage = "Error, JctIndex doesn't exist"
					Else
						If (JctObj(mvarTagIndexMap(Tag)).Number = Tag) Then
							DebugMessage = "OK"
						Else
							DebugMessage = "Mismatch, JctObj(n).Number = " & ToSTR(JctObj(mvarTagIndexMap(Tag)).Number)
						End If
					End If
				End If
				DebugMessage = "Tag: " & ToSTR(Tag) & " is index " & ToSTR(mvarTagIndexMap(Tag)) & ", " & DebugMessage
				If (FileNum > 0) Then
					PrintLine(FileNum, DebugMessage)
				End If
			End If
		Next Tag
		
		If (FileNum > 0) Then
			PrintLine(FileNum, "==============================")
		End If
		
		If (CloseFileWhenDone = True) Then
			FileClose(FileNum)
		End If
		
	End Sub
	
	
	
	''' <summary>
	''' Returns 0 for any tag outside 1 to 100000, so callers can treat 0 as "no object" without a
	''' bounds check of their own.
	''' </summary>
	Friend Function GetObjIndexFromTag(ByRef TagNumber As Integer) As Integer
		
		If (TagNumber > 0 And TagNumber <= 99999) Then
			GetObjIndexFromTag = mvarTagIndexMap(TagNumber)
		ElseIf (TagNumber = 100000) Then
			GetObjIndexFromTag = mvarTagIndexMap(TagNumber)
		Else
			GetObjIndexFromTag = 0
		End If
		
	End Function
	
	
	
	''' <summary>
	''' Lists every tag present in the current scenario and flags it as an index error when the
	''' index found for it is out of range or points at an object whose Number differs from the tag.
	''' </summary>
	Friend Sub dbgPrintTagsInCurrentScenario(Optional ByVal FileNum As Integer = - 1)
		
		' When EXE_Mode is on, a runtime error skips to the next statement instead of stopping, so
		' the routine carries on past a bad entry.
		If EXE_Mode Then On Error Resume Next
		
		Dim CloseFileWhenDone As Boolean
		Dim IsOK As Boolean
		Dim ThisTagNode As CTagNode
		Dim Index As Integer
		Dim ErrMsg As String
		Dim tmpStr As String
		Dim I As Integer
		
		If FileNum = 0 Then
			FileNum = FreeFile
			FileOpen(FileNum, BuildFilePath("TagIndexMap.txt", 1, 0), OpenMode.Output)
			CloseFileWhenDone = True
		End If
		
		ErrMsg = "===== Tag Index Map for: " & ScenarioMgr.Scenario(ScenarioMgr.CurrentNumber).FullPath & " ====="
		If (FileNum > 0) Then
			PrintLine(FileNum, ErrMsg)
		End If
		
		For I = 0 To TagNodeList.Count - 1
			
			ThisTagNode = TagNodeList.Values(I)
			If (ThisTagNode.IsTagInCurrentScenario = True) Then
				
				IsOK = True
				Select Case RegisterType
					Case 2
						tmpStr = "P"
						Index = PipeIndexFromTag(ThisTagNode.TagNumber)
						If (Index <= 0 Or Index > MaxPipeIndex) Then
							IsOK = False
						Else
							If (PipeObj(Index).Number <> ThisTagNode.TagNumber) Then
								IsOK = False
							End If
						End If
					Case 1
						tmpStr = "J"
						Index = JctIndexFromTag(ThisTagNode.TagNumber)
						If (Index <= 0 Or Index > MaxJctIndex) Then
							IsOK = False
						Else
							If (JctObj(Index).Number <> ThisTagNode.TagNumber) Then
								IsOK = False
							End If
						End If
				End Select
				
				ErrMsg = tmpStr & ToSTR(ThisTagNode.TagNumber) & " index = " & ToSTR(Index)
				If (IsOK = False) Then
					ErrMsg = ErrMsg & " INDEX ERROR"
				Else
					ErrMsg = ErrMsg & " OK"
				End If
				If (FileNum > 0) Then
					PrintLine(FileNum, ErrMsg)
				End If
				
			End If
			ThisTagNode = Nothing
		Next 
		
		If (CloseFileWhenDone = True) Then
			FileClose(FileNum)
		End If
		
	End Sub
	
	
	
	''' <summary>
	''' Asks every tag node to copy its membership of one scenario path to another, so a duplicated
	''' scenario uses the same tags.
	''' </summary>
	Friend Sub DuplicateScenarioTags(ByRef OriginalPathScenario As String, ByRef NewPathScenario As String)
		
		If EXE_Mode Then On Error Resume Next
		
		Dim I As Integer
		
		For I = 0 To TagNodeList.Count - 1
			TagNodeList.Values(I).DuplicateScenarioTags(OriginalPathScenario, NewPathScenario)
		Next I
		
	End Sub
	
	
	''' <summary>
	''' Gives the zero-based position of the tag in sorted order, or -1 if it is not registered;
	''' with tags 5, 12 and 30, tag 12 gives 1.
	''' </summary>
	Friend Function GetTagRegIndex(ByRef TagNumber As Integer) As Integer
		
		If TagNodeList.ContainsKey(TagNumber) Then
			GetTagRegIndex = TagNodeList.IndexOfKey(TagNumber)
		Else
			GetTagRegIndex = -1
		End If
		
	End Function
	
	
	''' <summary>
	''' A tag is usable only if it lies in 1 to 99999 and is not registered; a registered tag gets a
	''' second chance after a fast cleanup, which may purge it if its deletion was only marked.
	''' </summary>
	Friend Function IsTagOKToUse(ByRef CheckTag As Integer) As Boolean
		
		If EXE_Mode Then On Error Resume Next
		
		If CheckTag < 1 Or CheckTag > 99999 Then
			IsTagOKToUse = False
		ElseIf TagNodeList.ContainsKey(CheckTag) = False Then
			IsTagOKToUse = True
		Else
			CleanUpDeletedTags(True)
			If TagNodeList.ContainsKey(CheckTag) = False Then
				IsTagOKToUse = True
			Else
				IsTagOKToUse = False
			End If
		End If
		
	End Function
	
	
	''' <summary>
	''' With MarkOnly the scenario entry is only flagged as deleted for a later CleanUpDeletedTags;
	''' otherwise the scenario is removed at once.
	''' </summary>
	Friend Sub DeleteTag(ByRef TagNumber As Integer, ByRef ScenarioPathName As String, Optional ByRef MarkOnly As Boolean = False)
		
		If EXE_Mode Then On Error Resume Next
		
		Dim Index As Integer
		
		Index = GetTagRegIndex(TagNumber)
		If (Index < 0) Then Exit Sub
		If (MarkOnly = True) Then
			TagNodeList(TagNumber).SetAsDeleted(ScenarioPathName)
			mvarThereAreMarkedTags = True
		Else
			TagNodeList(TagNumber).RemoveScenario(ScenarioPathName)
		End If
		
		' The node is dropped from the register only once no scenario refers to it any more.
		If TagNodeList(TagNumber).NumScenarios = 0 Then
			TagNodeList.Remove(TagNumber)
		End If
		
		' The map entry is cleared in both modes, even when the node stays registered for other
		' scenarios.
		mvarTagIndexMap(TagNumber) = 0
		
	End Sub
	
	''' <summary>
	''' Returns the node's position in the sorted list, not the tag; an existing tag just gains the
	''' scenario, and ObjJctType is stored only when a new node is created.
	''' </summary>
	Friend Function AddTag(ByVal AddTagNumber As Integer, ByVal ScenarioPathName As String, Optional ByVal ObjJctType As Integer = 0) As Integer
		
		If EXE_Mode Then On Error Resume Next
		
		Dim Index As Integer
		Dim TagNode As CTagNode
		
		
		Index = TagNodeList.IndexOfKey(AddTagNumber)
		If Index >= 0 Then
			TagNodeList.Values(Index).AddScenario(ScenarioPathName)
			AddTag = Index
		Else
			TagNode = New CTagNode
			TagNode.TagNumber = AddTagNumber
			TagNode.ObjJctType = ObjJctType
			TagNode.AddScenario(ScenarioPathName)
			TagNodeList.Add(AddTagNumber, TagNode)
			' The position is looked up again after the insert because the new key can land
			' anywhere in the sorted order.
			Index = TagNodeList.IndexOfKey(AddTagNumber)
			AddTag = Index
		End If
		
	End Function
	
	
	''' <summary>
	''' Returns the suggested tag if free, otherwise the highest registered tag plus the pipe or
	''' junction auto-increment; with a highest tag of 40 and an increment of 10 the result is 50,
	''' and an empty register gives 1.
	''' </summary>
	Friend Function FindNextTag(Optional ByRef SuggestedTag As Integer = - 1) As Integer
		
		If EXE_Mode Then On Error Resume Next
		
		Dim Result As Integer
		
		' Marked deletions are purged first so their tags count as free.
		CleanUpDeletedTags(True)
		
		If SuggestedTag > 0 Then
			'Does the SuggestedTag exist already?
			If TagNodeList.ContainsKey(SuggestedTag) = True Then
				Result = -1
			Else
				Result = SuggestedTag
			End If
		Else
			Result = -1
		End If
		
		' The loop repeats while the candidate is already registered.
		Do
			If (TagNodeList.Count = 0) Then
				Result = 1
			ElseIf (Result < 0) Then
				If (RegisterType = 2) Then
					Result = TagNodeList.Values(TagNodeList.Count - 1).TagNumber + WorkspacePref.AutoIncPipeLabel
				Else
					Result = TagNodeList.Values(TagNodeList.Count - 1).TagNumber + WorkspacePref.AutoIncJctLabel
				End If
			End If
		Loop While TagNodeList.ContainsKey(Result) = True
		
		'start the search at the beginning
		If Result > 99999 Then
			Result = 1
			Do While TagNodeList.ContainsKey(Result) = True
				Result = Result + 1
			Loop
			If Result > 99999 Then
				Result = 0
			End If
		End If
		
		FindNextTag = Result
		
	End Function
	
	
	Friend Function IsTagInCurrentScenario(ByRef CheckTag As Integer) As Boolean
		
		If EXE_Mode Then On Error Resume Next
		
		Dim Index As Integer
		
		Index = GetTagRegIndex(CheckTag)
		If Index < 0 Then
			IsTagInCurrentScenario = False
		Else
			IsTagInCurrentScenario = TagNodeList.Values(Index).IsTagInCurrentScenario
		End If
		
	End Function
	
	
	''' <summary>
	''' Passes the current scenario path to the node, which decides whether a parent scenario uses
	''' the tag.
	''' </summary>
	Friend Function IsTagUsedInAParentScenario(ByRef CheckTag As Integer) As Boolean
		
		If EXE_Mode Then On Error Resume Next
		
		Dim I As Integer
		Dim ScenarioPathName As String
		
		I = GetTagRegIndex(CheckTag)
		If I < 0 Then
			IsTagUsedInAParentScenario = False
		Else
			ScenarioPathName = ScenarioMgr.CurrentPathName
			IsTagUsedInAParentScenario = TagNodeList.Values(I).IsTagUsedInAParentScenario(ScenarioPathName)
		End If
		
	End Function
	
	
	Friend ReadOnly Property NumTagsUsed() As Integer
		Get
			NumTagsUsed = TagNodeList.Count
		End Get
	End Property
	
	
	''' <summary>
	''' Returns the node at a zero-based sorted position, or Nothing when the position is out of
	''' range.
	''' </summary>
	Default Friend ReadOnly Property TagNode(ByVal Index As Integer) As CTagNode
		Get
			
			If EXE_Mode Then On Error Resume Next
			
			If Index >= 0 And Index <= TagNodeList.Count - 1 Then
				TagNode = TagNodeList.Values(Index)
			End If
			
		End Get
	End Property
	
	Private Sub Class_Initialize_Renamed()
		
		TagNodeList = New SortedList(Of Integer, CTagNode) 'Create the global list
		
	End Sub
	
	Friend Sub New()
		MyBase.New()
		Class_Initialize_Renamed()
	End Sub
	
	Private Sub Class_Terminate_Renamed()

		TagNodeList = Nothing
		
	End Sub
	
	Protected Overrides Sub Finalize()
		Class_Terminate_Renamed()
		MyBase.Finalize()
	End Sub
	
	
	''' <summary>
	''' Reverses a marked deletion of the tag for the given scenario; unregistered tags are ignored.
	''' </summary>
	Friend Sub UnDeleteTag(ByRef TagNumber As Integer, ByRef ScenarioPathName As String)
		
		If EXE_Mode Then On Error Resume Next
		
		Dim Index As Integer
		
		Index = GetTagRegIndex(TagNumber)
		If (Index < 0) Then Exit Sub
		TagNodeList(TagNumber).UnmarkTagDeletion(ScenarioPathName)
		
	End Sub
	
	''' <summary>
	''' With FastCleanUp the scan is skipped unless some deletion has been marked. Each node with
	''' marked deletions or no scenarios has its children cleared, its raw data references removed
	''' and its current scenario entry deleted, all against the current scenario.
	''' </summary>
	Friend Sub CleanUpDeletedTags(Optional ByRef FastCleanUp As Boolean = False)
		
		If EXE_Mode Then On Error Resume Next
		
		Dim Index As Integer
		Dim PathNameScenario As String
		Dim TagNumber As Integer
		
		If FastCleanUp = True And mvarThereAreMarkedTags = False Then
			Exit Sub
		End If
		
		' Runs backwards because DeleteTag can remove the node at this position, which shifts only
		' the positions above it, and those have already been visited.
		For Index = TagNodeList.Count - 1 To 0 Step -1
			If (TagNodeList.Values(Index).NumDeleted > 0) Or (TagNodeList.Values(Index).NumScenarios = 0) Then
				'delete marked tags
				TagNumber = TagNodeList.Keys(Index)
				PathNameScenario = ScenarioMgr.CurrentPathName
				TagNodeList.Values(Index).ClearDeletedChildren(RegisterType, PathNameScenario)
				
				RawDataManager.RemoveAllReferencesOfTag(TagNumber, RegisterType, ScenarioMgr.CurrentNumber)
				DeleteTag(TagNumber, PathNameScenario, False)
			End If
		Next Index
		
		mvarThereAreMarkedTags = False
		
	End Sub
	
	
	Friend Sub ClearTagIndexMap()
		
		Dim I As Integer
		
		' Only entries 1 to 99999 are reset; entries 0 and 100000 keep their values.
		For I = 1 To 99999
			mvarTagIndexMap(I) = 0
		Next I
		
	End Sub
	
	
	''' <summary>
	''' Rebuilds the map from the pipe or junction objects 1 to the last index; if two objects share
	''' a Number, the later index wins.
	''' </summary>
	Friend Sub ResetTagIndexMap()
		
		Dim Index As Integer
		
		'Clear out the Tag array.  Index array does not need to be cleared.
		ClearTagIndexMap()
		
		If (RegisterType = 2) Then
			For Index = 1 To MaxPipeIndex
				mvarTagIndexMap(PipeObj(Index).Number) = Index
			Next Index
		ElseIf (RegisterType = 1) Then
			For Index = 1 To MaxJctIndex
				mvarTagIndexMap(JctObj(Index).Number) = Index
			Next Index
		End If
		
	End Sub
	
	
	''' <summary>
	''' Updates the map only for tags in 1 to 100000, silently ignoring any other value.
	''' </summary>
	Friend Sub UpdateTagIndexMap(ByRef TagNumber As Integer, ByRef NewObjIndex As Integer)
		
		If (TagNumber > 0 And TagNumber <= 99999) Then
			mvarTagIndexMap(TagNumber) = NewObjIndex
		ElseIf (TagNumber = 100000) Then
			mvarTagIndexMap(TagNumber) = NewObjIndex
		End If
		
	End Sub
	
	
	''' <summary>
	''' Same FileNum rules as dbgPrintTagIndexMap, writing to TagRegister.txt: first each tag with
	''' the scenarios it is registered in, then each scenario with its tags.
	''' </summary>
	Friend Sub dbgPrintTagRegister(Optional ByVal FileNum As Integer = - 1)
		
		'Log the current tag register to disk.
		'DEBUG ONLY, for customer support
		
		Dim DebugMessage As String
		Dim NumOnLine As Integer
		Dim ThisScenarioPath As String
		Dim CloseFileWhenDone As Boolean
		Dim Index As Integer
		Dim Index2 As Integer
		Dim TagNode As CTagNode
		
		If FileNum = 0 Then
			FileNum = FreeFile
			FileOpen(FileNum, BuildFilePath("TagRegister.txt", 1, 0), OpenMode.Output)
			CloseFileWhenDone = True
		End If
		
		DebugMessage = "There are " & TagNodeList.Count.ToString & " tags registered."
		If (FileNum > 0) Then
			PrintLine(FileNum, DebugMessage)
		End If
		
		For Index = 0 To TagNodeList.Count - 1
			TagNode = TagNodeList.Values(Index)
			DebugMessage = "Tag #" & ToSTR(TagNode.TagNumber) & " (index =" & ToSTR(Index) & ") is registered in " & ToSTR(TagNode.NumScenarios) & " scenarios."
			If (FileNum > 0) Then
				PrintLine(FileNum, DebugMessage)
			End If
			
			DebugMessage = ""
			For Index2 = 0 To TagNode.NumScenarios - 1
				If Index2 = 0 Then
					' The node's default property gives the scenario at that position in its own
					' list.
					DebugMessage = "   (#" & ToSTR(Index2) & ") " & TagNode(Index2)
				Else
					DebugMessage = DebugMessage & ", (#" & ToSTR(Index2) & ") " & TagNode(Index2)
				End If
			Next Index2
			If Not String.IsNullOrEmpty(DebugMessage) Then
				If (FileNum > 0) Then
					PrintLine(FileNum, DebugMessage)
				End If
			End If
			TagNode = Nothing
			
		Next Index
		
		If (FileNum > 0) Then
			PrintLine(FileNum, "========================")
		End If
		
		For Index = 1 To ScenarioMgr.NumScenarios
			ThisScenarioPath = ScenarioMgr.Scenario(Index).FullPath
			
			DebugMessage = "*** Scenario: " & ThisScenarioPath & " ***"
			If (FileNum > 0) Then
				PrintLine(FileNum, DebugMessage)
			End If
			
			DebugMessage = ""
			NumOnLine = 0
			For Index2 = 0 To TagNodeList.Count - 1
				If TagNodeList.Values(Index2).IsTagInScenario(ThisScenarioPath) = True Then
					NumOnLine = NumOnLine + 1
					DebugMessage = DebugMessage & " " & ToSTR(TagNodeList.Values(Index2).TagNumber)
				End If
				' Scenario tag lists are broken into lines of 25 tags, with any remainder printed
				' after the loop.
				If (NumOnLine = 25) Then
					If (FileNum > 0) Then
						PrintLine(FileNum, DebugMessage)
					End If
					DebugMessage = ""
					NumOnLine = 0
				End If
			Next Index2
			If (NumOnLine > 0) Then
				If (FileNum > 0) Then
					PrintLine(FileNum, DebugMessage)
				End If
				DebugMessage = ""
				NumOnLine = 0
			End If
		Next Index
		
		If (CloseFileWhenDone = True) Then
			FileClose(FileNum)
		End If
		
	End Sub
	
	
	''' <summary>
	''' Removes the scenario from every node but does not drop nodes left with no scenarios;
	''' CleanUpDeletedTags later removes those.
	''' </summary>
	Friend Sub RemoveAllTagsForScenario(ByRef ScenarioPathName As String)
		
		If EXE_Mode Then On Error Resume Next
		
		Dim I As Integer
		
		For I = 0 To TagNodeList.Count - 1
			TagNodeList.Values(I).RemoveScenario(ScenarioPathName)
		Next I
		
	End Sub
	
	''' <summary>
	''' An old tag of 0 means the object had no tag, so the new tag is registered with its children
	''' added. Otherwise the new tag is added before the old one is looked up, so the old position
	''' reflects the insertion. The old node's children then move to the new tag, and the old tag is
	''' deleted for this scenario. In both cases the map points the new tag at ObjIndex.
	''' </summary>
	Friend Sub ChangeTag(ByRef OldTag As Integer, ByRef NewTag As Integer, ByRef ScenarioPathName As String, ByRef ObjIndex As Integer, Optional ByRef ObjJctType As Integer = 0)
		
		If EXE_Mode Then On Error Resume Next
		
		Dim NewKeyIndex As Integer
		Dim OldKeyIndex As Integer
		
		If (OldTag = 0) Then
			NewKeyIndex = AddTag(NewTag, ScenarioPathName, ObjJctType)
			TagNodeList.Values(NewKeyIndex).AddChildren(RegisterType, ScenarioPathName)
			mvarTagIndexMap(NewTag) = ObjIndex
		Else
			NewKeyIndex = AddTag(NewTag, ScenarioPathName, ObjJctType)
			OldKeyIndex = GetTagRegIndex(OldTag)
			'Does the old tag exist in the register?
			If OldKeyIndex >= 0 Then
				TagNodeList.Values(OldKeyIndex).ChangeChildren(RegisterType, ScenarioPathName, NewTag, NewKeyIndex)
			End If
			DeleteTag(OldTag, ScenarioPathName, False)
			mvarTagIndexMap(NewTag) = ObjIndex
		End If
		
	End Sub
	
	''' <summary>
	''' Renames the scenario path in every tag node so that later lookups by the new path still find
	''' the tags.
	''' </summary>
	Friend Sub ChangeScenarioName(ByRef OldName As String, ByRef NewName As String)
		
		If EXE_Mode Then On Error Resume Next
		
		Dim I As Integer
		
		For I = 0 To TagNodeList.Count - 1
			TagNodeList.Values(I).ChangeScenarioName(OldName, NewName)
		Next
		
	End Sub

End Class
