Option Strict Off
Option Explicit On

''' <summary>
''' One variable of the goal seek and control manager: a parameter of a pipe or junction that the
''' solver may change (within optional bounds) to meet the goals. Linked variables (LinkTag > 0)
''' follow the variable of the object they are linked to.
''' </summary>
Friend Class CgscVariable

	Friend VariableID As Integer
	Friend ObjectType As Integer '       junction type (> 0) or 0 = Pipe
	Friend ObjectTag As Integer
	Friend ParameterType As Integer
	Friend LinkTag As Integer '          0 = not linked
	Friend BoundLower As Single '        GetSpecialOutputFlags(3) = no bound
	Friend BoundUpper As Single
	Friend Apply As Boolean

	'Derived values
	Friend ObjectIndex As Integer
	Friend DesignVariableIndex As Integer
	Friend BoundLowerSolver As Single
	Friend BoundUpperSolver As Single
	Friend VariableValueSolver As Single
	Friend VariableValueUser As Single
	Friend VariableUserUnits As String

	''' <summary>
	''' Fields are comma-separated in the order ParseData reads them. Apply and derived values are
	''' not written (the scenario keeps which variables are applied).
	''' </summary>
	Friend Function BuildData() As String
		BuildData = CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(VariableID))
		BuildData = BuildData & "," & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(ObjectType))
		BuildData = BuildData & "," & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(ObjectTag))
		BuildData = BuildData & "," & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(ParameterType))
		BuildData = BuildData & "," & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(LinkTag))
		BuildData = BuildData & "," & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(BoundLower))
		BuildData = BuildData & "," & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(BoundUpper))

	End Function

	Friend Sub ParseData(ByRef DataString As String)
		Dim i As Integer
		Dim Position As Integer
		Dim ComKey As Integer

		i = 1
		Position = 0
		GetIntegerData(DataString, i, CType(Position, sepTypeEnum), VariableID, ComKey)
		GetIntegerData(DataString, i, CType(Position, sepTypeEnum), ObjectType, ComKey)
		GetIntegerData(DataString, i, CType(Position, sepTypeEnum), ObjectTag, ComKey)
		GetIntegerData(DataString, i, CType(Position, sepTypeEnum), ParameterType, ComKey)
		GetIntegerData(DataString, i, CType(Position, sepTypeEnum), LinkTag, ComKey)
		GetSingleData(DataString, i, CType(Position, sepTypeEnum), BoundLower, ComKey)
		GetSingleData(DataString, i, CType(Position, sepTypeEnum), BoundUpper, ComKey)

		SetObjectIndices()

	End Sub

	Private Sub Class_Initialize_Renamed()

		BoundLower = CSng(GetSpecialOutputFlags(3, False))
		BoundUpper = CSng(GetSpecialOutputFlags(3, False))
		VariableUserUnits = "None"

	End Sub

	Friend Sub New()
		MyBase.New()
		Class_Initialize_Renamed()
	End Sub

	''' <summary>
	''' Pipe (ObjectType 0) and junction tags are turned into indices; 0 when the object is gone.
	''' </summary>
	Friend Sub SetObjectIndices()

		If EXE_Mode Then On Error Resume Next

		If ObjectType > 0 Then
			ObjectIndex = JctIndexFromTag(ObjectTag)
		Else
			ObjectIndex = PipeIndexFromTag(ObjectTag)
		End If

	End Sub

	''' <summary>
	''' The object must exist, and a linked variable must point at an existing object of the same
	''' kind. Messages are added to ErrorString.
	''' </summary>
	Friend Function CheckVariable(ByRef ErrorString As String) As Boolean
		Dim LinkIndex As Integer

		CheckVariable = True
		SetObjectIndices()
		If ObjectIndex <= 0 Then
			ErrorString = ErrorString & vbNewLine & "Variable " & ToSTR(VariableID) & ": the object it applies to does not exist."
			Return False
		End If
		If LinkTag <> 0 Then
			If ObjectType > 0 Then
				LinkIndex = JctIndexFromTag(LinkTag)
			Else
				LinkIndex = PipeIndexFromTag(LinkTag)
			End If
			If LinkIndex <= 0 Then
				ErrorString = ErrorString & vbNewLine & "Variable " & ToSTR(VariableID) & ": the object it is linked to does not exist."
				CheckVariable = False
			End If
		End If

	End Function

	Friend Function SetupSolver(ByRef ErrorString As String) As Boolean

		If EXE_Mode Then On Error Resume Next

		SetupSolver = True
		DesignVariableIndex = 0
		If Not Apply Then Exit Function

		If Not CheckVariable(ErrorString) Then
			SetupSolver = False
			Exit Function
		End If
		SetupBoundsSolver()
		SetVariableValueSolver(0, False)

	End Function

	''' <summary>
	''' The bounds are entered in the solver's units; a bound at or below the special flag means
	''' no bound.
	''' </summary>
	Friend Sub SetupBoundsSolver()

		If BoundLower > GetSpecialOutputFlags(0, False) Then
			BoundLowerSolver = BoundLower
		Else
			BoundLowerSolver = CSng(GetSpecialOutputFlags(3, False))
		End If
		If BoundUpper > GetSpecialOutputFlags(0, False) Then
			BoundUpperSolver = BoundUpper
		Else
			BoundUpperSolver = CSng(GetSpecialOutputFlags(3, False))
		End If

	End Sub

	''' <summary>
	''' Reads the variable's current value from its object (solver and user units). ForceNewVal
	''' takes NewVal as the solver value instead.
	''' </summary>
	Friend Sub SetVariableValueSolver(Optional ByRef NewVal As Single = 0, Optional ByRef ForceNewVal As Boolean = False)
		Dim UserUnits As String = ""
		Dim SolverValue As Single

		If EXE_Mode Then On Error Resume Next

		If ObjectIndex <= 0 Then SetObjectIndices()
		If ObjectIndex <= 0 Then Exit Sub
		If ObjectType > 0 Then
			VariableValueUser = JctObj(ObjectIndex).GetSolverValueInUserUnits(solverValueTypeEnum.solverValueTypeGSC, ParameterType, UserUnits, SolverValue)
		Else
			VariableValueUser = PipeObj(ObjectIndex).GetSolverValueInUserUnits(solverValueTypeEnum.solverValueTypeGSC, ParameterType, UserUnits, SolverValue)
		End If
		If ForceNewVal Then
			VariableValueSolver = NewVal
		Else
			VariableValueSolver = SolverValue
		End If
		If UnitsExist(UserUnits) Then
			VariableUserUnits = UserUnits
		Else
			VariableUserUnits = "None"
		End If

	End Sub

	''' <summary>
	''' VariableID and the solver value, comma-separated.
	''' </summary>
	Friend Function ArchiveOutput() As String

		If EXE_Mode Then On Error Resume Next
		ArchiveOutput = CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(VariableID))
		ArchiveOutput = ArchiveOutput & "," & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(VariableValueSolver))

	End Function

	''' <summary>
	''' Reads back what ArchiveOutput wrote: the VariableID (passed over) and the solver value.
	''' </summary>
	Friend Sub UnarchiveOutput(ByRef ArchiveString As String)

		Dim IPos As Integer, TempIndex As Integer, TempValue As Single, ErrFlag As Integer

		If EXE_Mode Then On Error Resume Next
		IPos = 1
		GetIntegerData(ArchiveString, IPos, sepTypeEnum.SepTypeComma, TempIndex, ErrFlag)
		GetSingleData(ArchiveString, IPos, sepTypeEnum.SepTypeComma, TempValue, ErrFlag)
		If ErrFlag = 0 Then VariableValueSolver = TempValue

	End Sub

End Class
