' Keeps three growable, 1-based lists of solver variables, goals and transient tables, hands out
' increasing IDs for them, and writes and reads them as one "[GSC DATA]" section of a text file.
' AddVariable, AddGoal and AddTransientTable grow an array and return the new index. The Remove
' methods fill a gap with the last item, so an index is only valid until the next removal, while
' IDs stay fixed. Before a solve, SetupSolver prepares every goal and variable, caches the applied
' counts, checks them against each other, then flags the linked junctions and pipes through
' SetObjectIndices. After a solve, UpdateFinalValues and TransferSolverValuesToUser push results
' back. Throughout, ObjectType 0 means a pipe and any value above 0 means a junction.
Option Strict Off
Option Explicit On

Friend Class CgscManager
	
	''' <summary>
	''' Item counts; each array's upper bound is kept equal to its count, and slot 0 is never used,
	''' so 0 can serve as the "not found" index.
	''' </summary>
	Friend NumVariables As Integer
	Private mvarVariableObj() As CgscVariable
	Private mvarNextVariableID As Integer
	Friend NumGoals As Integer
	Private mvarGoalObj() As CgscGoal
	Private mvarNextGoalID As Integer
	Friend NumTransientTables As Integer
	Private mvarTransientTable() As CRawDataSet
	
	Private mvarNumAppliedUniqueVariables As Integer
	Private mvarNumAppliedGoals As Integer
    Private mvarNumAppliedVariables As Integer
	
	''' <summary>
	''' Returns the index of the first applied variable whose object type, tag and parameter type
	''' all match, or 0 if none does; variables with Apply off are skipped even on an exact match.
	''' </summary>
	Friend Function ActiveVariableIndex(ByRef LocalObjectType As Integer, ByRef LocalObjectTag As Integer, ByRef LocalParameterType As Integer) As Integer
        Dim i As Integer

        ActiveVariableIndex = 0
        For i = 1 To NumVariables
            With VariableObj(i)
                If .Apply Then
                    If LocalObjectType = .ObjectType And LocalObjectTag = .ObjectTag And LocalParameterType = .ParameterType Then
                        ActiveVariableIndex = i
                        Exit For
                    End If
                End If
            End With
        Next
	End Function
	
	Friend Sub SetGSCStatus()
		' When EXE_Mode is set, any runtime error is skipped and execution carries on with the
		' next statement; the same guard appears in several methods below.
		If EXE_Mode Then On Error Resume Next
		
		Dim OK As Boolean
		Dim ErrorString As String
		
		OK = True
		If Not GSCManager.CheckVariablesAndGoals(ErrorString) Then OK = False
		
		' The result of the full check is stored in slot 7 of FORMMDI, so any failing goal or
		' variable clears that flag.
		FORMMDI(7) = OK
	End Sub
	
	''' <summary>
	''' Removes goals and variables whose object tag the pipe or junction tag register reports as OK
	''' to use; the register is picked from ObjectType.
	''' </summary>
	Friend Sub ClearAllUnusedTags()
		If EXE_Mode Then On Error Resume Next
		
		Dim i As Integer
		Dim InUse As Boolean
		Dim Tag As Integer
		
		i = 1
		Do While i <= NumGoals
			With mvarGoalObj(i)
				Select Case .ObjectType
					Case 0
						Tag = CInteger(.Object1Tag, False)
						InUse = PipeTagRegister.IsTagOKToUse(Tag)
						' For a differential goal the second tag is only tested when the first is
						' not OK to use, so a goal is removed if either of its tags qualifies.
						If Not InUse And .Differential Then
							Tag = CInteger(.Object2Tag, False)
							InUse = PipeTagRegister.IsTagOKToUse(Tag)
						End If
					Case Is > 0
						Tag = CInteger(.Object1Tag, False)
						InUse = JctTagRegister.IsTagOKToUse(Tag)
						If Not InUse And .Differential Then
							Tag = CInteger(.Object2Tag, False)
							InUse = JctTagRegister.IsTagOKToUse(Tag)
						End If
				End Select
			End With
			' After a removal i is not advanced, because RemoveGoal has moved the last goal into
			' slot i and that goal still needs checking.
			If InUse Then
				RemoveGoal(i)
			Else
				i = i + 1
			End If
		Loop 
		
		i = 1
		Do While i <= NumVariables
			With mvarVariableObj(i)
				Select Case .ObjectType
					Case 0
						Tag = .ObjectTag
						InUse = PipeTagRegister.IsTagOKToUse(Tag)
					Case Is > 0
						Tag = .ObjectTag
						InUse = JctTagRegister.IsTagOKToUse(Tag)
				End Select
			End With
			' Same pattern as the goal loop: the variable moved into slot i is tested on the next
			' pass.
			If InUse Then
				RemoveVariable(i)
			Else
				i = i + 1
			End If
		Loop 
	End Sub
	
    ''' <summary>
    ''' Returns the current ID and then advances the counter; at Integer.MaxValue the counter stops,
    ''' so later calls keep returning that same value.
    ''' </summary>
    Friend Function GetNextVaraibleIDToUse() As Integer
        GetNextVaraibleIDToUse = mvarNextVariableID
        If mvarNextVariableID < Integer.MaxValue Then mvarNextVariableID = mvarNextVariableID + 1
    End Function
    Friend Function GetNextGoalIDToUse() As Integer
        GetNextGoalIDToUse = mvarNextGoalID
        If mvarNextGoalID < Integer.MaxValue Then mvarNextGoalID = mvarNextGoalID + 1
    End Function
	''' <summary>
	''' Linear search by the stable ID; returns 0 when no variable has that ID, Apply is not
	''' considered.
	''' </summary>
	Friend Function GetVariableIndexFromID(ByRef VarID As Integer) As Integer
		Dim i As Integer
		
		For i = 1 To NumVariables
            If mvarVariableObj(i).VariableID = VarID Then
                GetVariableIndexFromID = i
                Exit Function
            End If
        Next
		
		GetVariableIndexFromID = 0
	End Function
	
	''' <summary>
	''' Matches on tag and parameter type of applied variables only, whatever their ObjectType;
	''' returns 0 if nothing matches.
	''' </summary>
	Friend Function GetVarIndexForJunction(ByRef JctTag As Integer, ByRef ParameterType As Integer) As Integer
		Dim i As Integer
		
		GetVarIndexForJunction = 0
		
		For i = 1 To GSCManager.NumVariables
			With GSCManager.VariableObj(i)
				If .Apply Then
					If .ObjectTag = JctTag Then
						If .ParameterType = ParameterType Then
							GetVarIndexForJunction = i
							Exit Function
						End If
					End If
				End If
			End With
		Next 
	End Function
	Friend Function GetGoalIndexFromID(ByRef GoalID As Integer) As Integer
		Dim i As Integer
		
        For i = 1 To NumGoals
            If mvarGoalObj(i).GoalID = GoalID Then
                GetGoalIndexFromID = i
                Exit Function
            End If
        Next
		
		GetGoalIndexFromID = 0
	End Function
	
	''' <summary>
	''' Writes a blank line and the section header, then each list as a count line, one numbered
	''' line per item and, for variables and goals, the next ID. The labels and 1-based numbering
	''' must match the prompts ReadAllData asks for.
	''' </summary>
	Friend Sub SaveAllData(ByRef FileNum As Integer)
		Dim i As Integer
		Dim SepChar As String
		
		SepChar = GetSepTypeCharacter(sepTypeEnum.SepTypeComma)
		
		PrintLine(FileNum, " ")
		PrintLine(FileNum, "[GSC DATA]")
		PrintLine(FileNum, "Number of Variables=" & ToSTR(NumVariables))
		For i = 1 To NumVariables
            PrintLine(FileNum, "Variable #" & ToSTR(i) & "= " & mvarVariableObj(i).BuildData)
        Next
		PrintLine(FileNum, "Next Variable ID=" & ToSTR(mvarNextVariableID))
		
		PrintLine(FileNum, "Number of Goals=" & ToSTR(NumGoals))
		For i = 1 To NumGoals
            PrintLine(FileNum, "Goal #" & ToSTR(i) & "= " & mvarGoalObj(i).BuildData)
        Next
		PrintLine(FileNum, "Next Goal ID=" & ToSTR(mvarNextGoalID))
		
		PrintLine(FileNum, "Number of Transient Tables=" & ToSTR(NumTransientTables))
        For i = 1 To NumTransientTables
            ' The True argument here is mirrored by the True passed to ParseDataSetData when
            ' reading.
            PrintLine(FileNum, "Table #" & ToSTR(i) & "= " & mvarTransientTable(i).BuildDataSetData(True))
        Next
	End Sub
	
	''' <summary>
	''' Reads back the section written by SaveAllData in the same order: variables, goals, tables.
	''' Each list is rebuilt through the Add methods, and each new item parses its own line.
	''' </summary>
	Friend Sub ReadAllData(ByRef FileNum As Integer, ByRef ErrLocation As String)
		If EXE_Mode Then On Error Resume Next

		Dim i As Integer
        Dim Lowi As Integer
        Dim InpStr As String
        Dim pos As Integer
        Dim Prompt As String
        Dim IntInput As Integer
        Dim Type As Integer

        ' ******** READ VARIABLE DATA ********

        pos = 0
        ErrLocation = ""
        Lowi = 1
        NumVariables = 0
        Prompt = "Number of Variables"
        Call GetInputLine(Prompt, pos, InpStr, ErrLocation)
        ' pos is only above 0 when the prompt was found, so the count is taken from the file only
        ' in that case.
        If pos > 0 Then IntInput = CInteger(InpStr, False)

        For i = 1 To IntInput
            Prompt = "Variable #" & ToSTR(i)
            Call GetInputLine(Prompt, pos, InpStr, ErrLocation)
            ' Type holds the index AddVariable returns, which is the slot the new variable is
            ' parsed into.
            Type = AddVariable()
            mvarVariableObj(Type).ParseData(InpStr)
        Next

        ' Default next ID used if the file has no "Next Variable ID" line; for example, 3
        ' variables read gives a next ID of 4.
        mvarNextVariableID = NumVariables + 1

        Prompt = "Next Variable ID"
        Call GetInputLine(Prompt, pos, InpStr, ErrLocation)
        If pos > 0 Then mvarNextVariableID = CInteger(InpStr, False)

        ' ******** READ GOAL DATA ********

        NumGoals = 0
        Prompt = "Number of Goals"
        Call GetInputLine(Prompt, pos, InpStr, ErrLocation)
        If pos > 0 Then IntInput = CInteger(InpStr, False)

        For i = 1 To IntInput
            Prompt = "Goal #" & ToSTR(i)
            Call GetInputLine(Prompt, pos, InpStr, ErrLocation)
            Type = AddGoal()
            mvarGoalObj(Type).ParseData(InpStr)
        Next

        ' Same default as for variables: goal count plus one, unless the file supplies a value.
        mvarNextGoalID = NumGoals + 1

        Prompt = "Next Goal ID"
        Call GetInputLine(Prompt, pos, InpStr, ErrLocation)
        If pos > 0 Then mvarNextGoalID = CInteger(InpStr, False)

        ' ******** READ TABLE DATA ********

        NumTransientTables = 0
        Prompt = "Number of Transient Tables"
        Call GetInputLine(Prompt, pos, InpStr, ErrLocation)
        If pos > 0 Then IntInput = CInteger(InpStr, False)

        For i = 1 To IntInput
            Prompt = "Table #" & ToSTR(i)
            Call GetInputLine(Prompt, pos, InpStr, ErrLocation)
            Type = AddTransientTable()
            ' Lowi is reset before each table so parsing starts at the beginning of that table's
            ' line.
            Lowi = 1
            mvarTransientTable(Type).ParseDataSetData(InpStr, Lowi, True)
        Next
    End Sub
	
    ''' <summary>
    ''' Returns Nothing for an index of 0 or below, or above the count, instead of raising an error;
    ''' VariableObj and GoalObj behave the same way.
    ''' </summary>
    Default Friend ReadOnly Property TransientTable(ByVal Index As Integer) As CRawDataSet

        Get

            If Index > 0 And Index <= NumTransientTables Then
                TransientTable = mvarTransientTable(Index)
            End If

        End Get

    End Property
    Friend ReadOnly Property VariableObj(ByVal Index As Integer) As CgscVariable
        Get
            If Index > 0 And Index <= NumVariables Then
                VariableObj = mvarVariableObj(Index)
            End If
        End Get
    End Property

	Friend ReadOnly Property GoalObj(ByVal Index As Integer) As CgscGoal
        Get
            If Index > 0 And Index <= NumGoals Then
                GoalObj = mvarGoalObj(Index)
            End If
        End Get
    End Property
	
	''' <summary>
	''' Releases every item and zeroes the three counts; the ID counters are left as they are.
	''' </summary>
	Friend Sub ClearAllData()
		ClearVariables()
		ClearGoals()
		
		ClearTransientTables()
	End Sub
	
	''' <summary>
	''' Returns False if any goal or variable fails its own setup, but every item is still set up,
	''' so ErrorString can gather messages from more than one of them.
	''' </summary>
	Friend Function SetupSolver(ByRef ErrorString As String) As Boolean
        If EXE_Mode Then On Error Resume Next

        Dim i As Integer

        ErrorString = ""

        SetupSolver = True

        For i = 1 To NumGoals
            If Not GoalObj(i).SetupSolver(ErrorString) Then SetupSolver = False
        Next

        For i = 1 To NumVariables
            If Not VariableObj(i).SetupSolver(ErrorString) Then SetupSolver = False
        Next

        ' Counts are recalculated here and cached, so later calls without Recalc return these
        ' values until the next setup.
        mvarNumAppliedGoals = NumAppliedGoals(True)
        mvarNumAppliedUniqueVariables = NumAppliedUniqueVariables(True)
        mvarNumAppliedVariables = NumAppliedVariables(True)

        ' Example: 3 applied goals against 2 applied unlinked variables fails setup, unless
        ' control value 26 has ParamVal equal to 1.
        If mvarNumAppliedGoals <> mvarNumAppliedUniqueVariables Then
            If Optimization.GSCData.DOTCtrlData(26).ParamVal <> 1 Then
                SetupSolver = False
                ErrorString = ErrorString & vbNewLine & "The number of applied goals " & AddParen(ToSTR(mvarNumAppliedGoals), False)
                ErrorString = ErrorString & " and the number applied, unlinked variables " & AddParen(ToSTR(mvarNumAppliedUniqueVariables), False) & " do not match."
                ErrorString = ErrorString & " This may not yield a valid, unique result."
            End If
        End If

        ' Indices are resolved last so the junction and pipe flags reflect the items as just set
        ' up.
        Call SetObjectIndices()
    End Function
	
	''' <summary>
	''' Clears the variable and goal flags on every junction and pipe first, so objects linked in an
	''' earlier run do not keep stale flags. Then each item resolves its ObjectIndex and flags its
	''' object.
	''' </summary>
	Friend Sub SetObjectIndices()
		If EXE_Mode Then On Error Resume Next

		Dim i As Integer
		
		For i = 1 To MaxJctIndex
			JctObj(i).IsGSCVariable = False
			JctObj(i).IsGSCGoal = False
		Next 
		
		For i = 1 To MaxPipeIndex
			PipeObj(i).IsGSCVariable = False
			PipeObj(i).IsGSCGoal = False
		Next 
		
		For i = 1 To NumVariables
			With VariableObj(i)
				.SetObjectIndices()
				If .Apply And .ObjectIndex > 0 Then
					If .ObjectType > 0 Then
						JctObj(.ObjectIndex).IsGSCVariable = True
					ElseIf .ObjectType = 0 Then 
						PipeObj(.ObjectIndex).IsGSCVariable = True
					End If
				End If
            End With
		Next
		
		For i = 1 To NumGoals
			With GoalObj(i)
				.SetObjectIndices()
				' Differential goals never flag an object, and an unresolved index of 0 is
				' skipped.
				If .Apply And Not .Differential And .ObjectIndex1 > 0 Then
					If .ObjectType > 0 Then
						JctObj(.ObjectIndex1).IsGSCGoal = True
					ElseIf .ObjectType = 0 Then 
						PipeObj(.ObjectIndex1).IsGSCGoal = True
					End If
				End If
            End With
		Next
	End Sub
	
	Friend Sub ChangeObjTag(ByRef ObjType As Integer, ByRef OldTag As Integer, ByRef NewTag As Integer)
		If EXE_Mode Then On Error Resume Next
		
		Dim i As Integer
		
		For i = 1 To NumGoals
            Select Case ObjType

                ' ObjType 2 retags goals on pipes (ObjectType 0) and ObjType 1 retags goals on
                ' junctions (ObjectType above 0). Variables are retagged by the same rule.
                Case 2
				    With GoalObj(i)
					    If .ObjectType = 0 Then
						    If CInt(.Object1Tag) = OldTag Then .Object1Tag = ToSTR(NewTag)
						    If .Differential Then
							    If CInt(.Object2Tag) = OldTag Then .Object2Tag = ToSTR(NewTag)
						    End If
					    End If
                    End With
                Case 1
				    With GoalObj(i)
					    If .ObjectType > 0 Then
						    If CInt(.Object1Tag) = OldTag Then .Object1Tag = ToSTR(NewTag)
						    If .Differential Then
							    If CInt(.Object2Tag) = OldTag Then .Object2Tag = ToSTR(NewTag)
						    End If
					    End If
                    End With
            End Select
		Next

        ' Variable tags are stored as integers, so they are compared directly; goal tags above are
        ' strings converted with CInt.
        For i = 1 To NumVariables
            Select Case ObjType
                Case 2
				    With VariableObj(i)
					    If .ObjectType = 0 And .ObjectTag = OldTag Then .ObjectTag = NewTag
                    End With
                Case 1
				    With VariableObj(i)
					    If .ObjectType > 0 And .ObjectTag = OldTag Then .ObjectTag = NewTag
                    End With
            End Select
        Next
	End Sub
	
	
	''' <summary>
	''' Sets each slot to Nothing and zeroes the count; the array keeps its length until the next
	''' ReDim.
	''' </summary>
	Private Sub ClearGoals()
		Dim i As Integer
		
		For i = NumGoals To 1 Step -1
            mvarGoalObj(i) = Nothing
        Next
		NumGoals = 0
	End Sub
	
	Private Sub ClearVariables()
		Dim i As Integer
		
		For i = NumVariables To 1 Step -1
            mvarVariableObj(i) = Nothing
        Next
		NumVariables = 0
	End Sub
	
	Private Sub ClearTransientTables()
		Dim i As Integer
		
		For i = NumTransientTables To 1 Step -1
            mvarTransientTable(i) = Nothing
        Next
		NumTransientTables = 0
	End Sub
	''' <summary>
	''' IDs start at 1 and all lists start empty; called from the constructor.
	''' </summary>
	Private Sub Class_Initialize_Renamed()
		NumVariables = 0
        mvarNextVariableID = 1
		NumGoals = 0
        mvarNextGoalID = 1
		NumTransientTables = 0
	End Sub
	Friend Sub New()
		Class_Initialize_Renamed()
	End Sub
	
	Private Sub Class_Terminate_Renamed()
		ClearAllData()
	End Sub
	''' <summary>
	''' Finalization clears all three lists through ClearAllData.
	''' </summary>
	Protected Overrides Sub Finalize()
		Class_Terminate_Renamed()
		MyBase.Finalize()
	End Sub
	
	Friend Function AddVariable() As Integer
		NumVariables = NumVariables + 1
		' ReDim Preserve to the new count keeps existing items and makes the upper bound equal the
		' count.
		ReDim Preserve mvarVariableObj(NumVariables)
		mvarVariableObj(NumVariables) = New CgscVariable
		AddVariable = NumVariables
	End Function
	Friend Function AddGoal() As Integer
		NumGoals = NumGoals + 1
		ReDim Preserve mvarGoalObj(NumGoals)
		mvarGoalObj(NumGoals) = New CgscGoal
		AddGoal = NumGoals
	End Function
	Friend Function AddTransientTable() As Integer
		NumTransientTables = NumTransientTables + 1
		ReDim Preserve mvarTransientTable(NumTransientTables)
        mvarTransientTable(NumTransientTables) = New CRawDataSet()
		AddTransientTable = NumTransientTables
	End Function
	
	''' <summary>
	''' Moves the last variable into the removed slot and shrinks the array. For example, removing
	''' index 2 of 5 puts variable 5 at index 2 and leaves 4. The array is erased when the count
	''' reaches zero.
	''' </summary>
	Friend Sub RemoveVariable(ByRef Index As Integer)
		
		mvarVariableObj(Index) = mvarVariableObj(NumVariables)
		mvarVariableObj(NumVariables) = Nothing
		
		NumVariables = NumVariables - 1
		If NumVariables > 0 Then
			ReDim Preserve mvarVariableObj(NumVariables)
		Else
			Erase mvarVariableObj
		End If
	End Sub
	
	''' <summary>
	''' Same swap-with-last removal as RemoveVariable, applied to goals.
	''' </summary>
	Friend Sub RemoveGoal(ByRef Index As Integer)
		
		mvarGoalObj(Index) = mvarGoalObj(NumGoals)
		mvarGoalObj(NumGoals) = Nothing
		
		NumGoals = NumGoals - 1
		If NumGoals > 0 Then
			ReDim Preserve mvarGoalObj(NumGoals)
		Else
			Erase mvarGoalObj
		End If
	End Sub
	
	''' <summary>
	''' Same swap-with-last removal, applied to transient tables.
	''' </summary>
	Friend Sub RemoveTransientTable(ByRef Index As Integer)
		
		mvarTransientTable(Index) = mvarTransientTable(NumTransientTables)
		mvarTransientTable(NumTransientTables) = Nothing
		
		NumTransientTables = NumTransientTables - 1
		If NumTransientTables > 0 Then
			ReDim Preserve mvarTransientTable(NumTransientTables)
		Else
			Erase mvarTransientTable
		End If
	End Sub
	
    Private Sub SetTransientTablesToObjects()

    End Sub
	
	''' <summary>
	''' Without Recalc, returns the count cached by the last SetupSolver, which may be out of date
	''' after goals change; with Recalc it counts again without updating the cache.
	''' </summary>
	Friend Function NumAppliedGoals(Optional ByRef Recalc As Boolean = False) As Integer
		If Not Recalc Then
			NumAppliedGoals = mvarNumAppliedGoals
		Else
			NumAppliedGoals = CalcNumAppliedGoals()
		End If
	End Function
	
	Friend Function NumAppliedUniqueVariables(Optional ByRef Recalc As Boolean = False) As Integer
		If Not Recalc Then
			NumAppliedUniqueVariables = mvarNumAppliedUniqueVariables
		Else
			NumAppliedUniqueVariables = CalcNumAppliedUniqueVariables()
		End If
	End Function
	
    Friend Function NumAppliedVariables(Optional ByRef Recalc As Boolean = False) As Integer
        If Not Recalc Then
            NumAppliedVariables = mvarNumAppliedVariables
        Else
            NumAppliedVariables = CalcNumAppliedVariables()
        End If
    End Function
	
	Private Function CalcNumAppliedGoals() As Integer
		Dim i As Integer
		
		CalcNumAppliedGoals = 0
		For i = 1 To NumGoals
		    If GoalObj(i).Apply Then
		        CalcNumAppliedGoals = CalcNumAppliedGoals + 1
		    End If
		Next
	End Function
	
	Private Function CalcNumAppliedUniqueVariables() As Integer
		Dim i As Integer
		
		CalcNumAppliedUniqueVariables = 0
		For i = 1 To NumVariables
			' A variable counts as unique only when it is applied and its LinkTag is 0.
			If VariableObj(i).Apply And VariableObj(i).LinkTag = 0 Then
				CalcNumAppliedUniqueVariables = CalcNumAppliedUniqueVariables + 1
			End If
		Next 
	End Function
	
	Private Function CalcNumAppliedVariables() As Integer
		Dim i As Integer
		
        CalcNumAppliedVariables = 0
        For i = 1 To NumVariables
            If VariableObj(i).Apply Then CalcNumAppliedVariables = CalcNumAppliedVariables + 1
        Next
    End Function
	
	''' <summary>
	''' Only applied goals are initialized.
	''' </summary>
	Friend Sub InitializeGoals()
		If EXE_Mode Then On Error Resume Next
		
		Dim i As Integer
		
		For i = 1 To NumGoals
            If GoalObj(i).Apply Then
                GoalObj(i).InitializeGoal()
            End If
        Next
	End Sub
	
	''' <summary>
	''' Checks every applied goal and variable, keeps going after a failure, and returns False if
	''' any check fails. Differential goals are checked against both of their objects.
	''' </summary>
	Friend Function CheckVariablesAndGoals(ByRef ErrorString As String) As Boolean
		If EXE_Mode Then On Error Resume Next
		
		Dim i As Integer
		
		ErrorString = ""
		
		CheckVariablesAndGoals = True
		
        For i = 1 To NumGoals
            With GoalObj(i)
                If .Apply Then
                    If Not .CheckGoal(ErrorString, .ObjectIndex1, .Object1Tag) Then
                        CheckVariablesAndGoals = False
                    End If

                    If .Differential Then
                        If Not .CheckGoal(ErrorString, .ObjectIndex2, .Object2Tag) Then
                            CheckVariablesAndGoals = False
                        End If
                    End If
                End If
            End With
        Next
		For i = 1 To NumVariables
			With VariableObj(i)
				If .Apply Then
					If Not .CheckVariable(ErrorString) Then CheckVariablesAndGoals = False
				End If
			End With
		Next 
	End Function
	
	''' <summary>
	''' Calls the solver setters only for applied variables and goals.
	''' </summary>
	Friend Sub UpdateFinalValues()
		Dim i As Integer
		
		For i = 1 To NumVariables
			If VariableObj(i).Apply Then VariableObj(i).SetVariableValueSolver(0, False)
		Next
		For i = 1 To NumGoals
			If GoalObj(i).Apply Then GoalObj(i).SetGoalValueSolver(0, False)
		Next
	End Sub
	
	''' <summary>
	''' Sends the results of each applied variable to its junction or pipe, chosen by ObjectType. It
	''' relies on the ObjectIndex set by SetObjectIndices, so that must have run first.
	''' </summary>
	Friend Sub TransferSolverValuesToUser(Optional ByRef ResetFlag As Boolean = False)
		Dim i As Integer
		
		For i = 1 To NumVariables
			With VariableObj(i)
                If .Apply Then
                    If .ObjectType > 0 Then
                        JctObj(.ObjectIndex).TransferSolverValuesToUser(solverValueTypeEnum.solverValueTypeGSC, .ParameterType, ResetFlag)
                    Else
                        PipeObj(.ObjectIndex).TransferSolverValuesToUser(solverValueTypeEnum.solverValueTypeGSC, .ParameterType, ResetFlag)
                    End If
                End If
			End With
        Next
    End Sub
	
	''' <summary>
	''' Refreshes object indices before the per-variable bounds setup, which is run only for applied
	''' variables.
	''' </summary>
	Friend Sub SetupBoundsSolver()
		If EXE_Mode Then On Error Resume Next
		Dim i As Integer
		
		SetObjectIndices()
		
		For i = 1 To NumVariables
			
			With VariableObj(i)
				If VariableObj(i).Apply Then
					.SetupBoundsSolver()
				End If
			End With
		Next 
	End Sub
End Class
