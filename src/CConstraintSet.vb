' Holds a list of constraint entries, each pairing a position in a constraint manager's type table
' with a value and a units string, kept in parallel arrays used from index 1. SetLocalManager must
' be called before entries are added, read, copied or formatted, because type IDs, names, families
' and locations are all looked up through that manager. Entries arrive from ReadDataLine, which
' parses one comma-separated line, or from CopyMeFrom, which rebuilds them from another set.
' BuildData writes an entry back in the same field order that ReadDataLine parses. Most accessors
' ignore indexes outside 1 to the entry count.
#Region " Option Statements "


#End Region

''' <summary>
'''   Stores constraint info associated with a specific set of pipe excavation data for the current
'''   pipe ID. For use in optimization projects.
''' </summary>

Friend Class CConstraintSet

	Friend SetName As String
	''' <summary>
	''' Entries live at positions 1 to this count; slot 0 of each array is not used for an entry.
	''' </summary>
	Private mvarNumConstraintParams As Integer '  Number of constraints associated with this set
	Private mvarConstraintIndex() As Integer '  Index of constraint in constraint manager
	Private mvarConstraintValue() As Single '  Constraint numerical values
	Private mvarConstraintUnits() As String '  Constraint numerical units
	Private mvarLocalConstraintManager As CConstraintManager '  Pointer to manager that initialized this class.

	''' <summary>
	''' Starts empty with only slot 0 of the value array allocated, holding Single.MinValue; the
	''' index and units arrays are first allocated by AddConstraintParam or ClearConstraintParams.
	''' </summary>
	Friend Sub New()
		mvarNumConstraintParams = 0
		ReDim mvarConstraintValue(mvarNumConstraintParams)
		mvarConstraintValue(0) = Single.MinValue
	End Sub

#Region " Public Methods "

	''' <summary>
	''' Looks up the manager type by ID first, then by name if the ID is not positive or no type
	''' matches it. Returns the new entry's position, or 0 with the set unchanged when neither
	''' lookup matches. Example: ID 0 and a name matching manager type 3, with two entries already
	''' held, stores 3 at position 3 and returns 3.
	''' </summary>
	Friend Function AddConstraintParam(ByRef ParamID As Integer, ByRef ParamName As String, ByRef ParamValue As Single, ByRef ParamUnits As String) As Integer
		If EXE_Mode Then On Error Resume Next
		Dim Index As Integer, Counter As Integer
		Dim FoundIndex As Integer = 0 '  Assume that any non-zero number is good.

		Index = 0 '  Assume that this is a bad entry

		If ParamID > 0 Then
			With mvarLocalConstraintManager
				For Counter = 1 To .NumConstraintTypes
					If .ConstraintType(Counter) = ParamID Then
						FoundIndex = Counter
						Exit For
					End If
				Next Counter
			End With
		End If
		' Name lookup is the fallback, so a good name still adds an entry when the ID is zero or
		' unknown.
		If FoundIndex = 0 Then
			With mvarLocalConstraintManager
				For Counter = 1 To .NumConstraintTypes
					If .ConstraintTypeName(Counter) = ParamName Then
						FoundIndex = Counter
						Exit For
					End If
				Next Counter
			End With
		End If
		If FoundIndex = 0 Then Return Index

		mvarNumConstraintParams = mvarNumConstraintParams + 1

		' Each add grows all three arrays by one slot, and Preserve keeps the earlier entries.
		ReDim Preserve mvarConstraintIndex(mvarNumConstraintParams)
		ReDim Preserve mvarConstraintValue(mvarNumConstraintParams)
		ReDim Preserve mvarConstraintUnits(mvarNumConstraintParams)

		' The manager's table position is stored, not the type ID; ConstraintType maps it back to
		' the ID.
		mvarConstraintIndex(mvarNumConstraintParams) = FoundIndex
		mvarConstraintValue(mvarNumConstraintParams) = ParamValue
		mvarConstraintUnits(mvarNumConstraintParams) = ParamUnits
		Index = mvarNumConstraintParams

		Return Index

	End Function

	''' <summary>
	''' Produces five spaces, then the type ID, type name, value and trimmed units separated by
	''' commas, the same order ReadDataLine parses. Returns Nothing for an index outside 1 to the
	''' count.
	''' </summary>
	Friend Function BuildData(ByRef ParamIndex As Integer) As String
		If EXE_Mode Then On Error Resume Next
		Dim ConstraintText As String, TempStr As String

		If ParamIndex <= 0 Or ParamIndex > mvarNumConstraintParams Then Exit Function

		ConstraintText = "".PadLeft(5) ' Make a blank string of five spaces so that all constraint lines are indented five.
		ConstraintText = ConstraintText & CDecimalWrite(ToSTR(mvarLocalConstraintManager.ConstraintType(mvarConstraintIndex(ParamIndex)))) & ","

		TempStr = mvarLocalConstraintManager.ConstraintTypeName(mvarConstraintIndex(ParamIndex))

		ConstraintText = ConstraintText & TempStr & ","
		ConstraintText = ConstraintText & CDecimalWrite(ToSTR(mvarConstraintValue(ParamIndex))) & ","
		ConstraintText = ConstraintText & mvarConstraintUnits(ParamIndex).Trim

		Return ConstraintText

	End Function

	''' <summary>
	''' Builds a display label from the family name, a location word, the manager's min/max text,
	''' the value and the units. Example: family "Depth", location code 1 and value 2.5 give "Depth
	''' Outlet", then a line break, or a space when OneLine is set, then the min/max text and " =
	''' 2.5".
	''' </summary>
	Friend Overloads Function ToString(Optional ParamIndex As Integer = 1, Optional OneLine As Boolean = False) As String
		Dim TempStr As String

		TempStr = mvarLocalConstraintManager.ConstraintTypeFamilyName(mvarConstraintIndex(ParamIndex))

		' Location codes 0, 1 and 2 add a word; -1 and any other code add nothing.
		Select Case mvarLocalConstraintManager.ConstraintTypeLocation(mvarConstraintIndex(ParamIndex))
			Case -1
				' Do nothing here... Constraint is a general limit (ie. maximum depth, etc...)
			Case 0
				TempStr = TempStr & " Inlet"
			Case 1
				TempStr = TempStr & " Outlet"
			Case 2
				TempStr = TempStr & " Overall"
			Case Else
				' Do nothing here.  Oops. No constraint is defined.... 

		End Select
		If OneLine Then
			TempStr = TempStr & " " & Optimization.GetConstraintMaxMinText(CType(mvarLocalConstraintManager(mvarConstraintIndex(ParamIndex)), Optimization.ConstraintMinMaxEnum))
		Else
			TempStr = TempStr & vbCrLf & Optimization.GetConstraintMaxMinText(CType(mvarLocalConstraintManager(mvarConstraintIndex(ParamIndex)), Optimization.ConstraintMinMaxEnum))
		End If
		' A zero value is left out of the label entirely.
		If mvarConstraintValue(ParamIndex) <> 0 Then TempStr = TempStr & " = " & mvarConstraintValue(ParamIndex).ToString
		If UnitsExist(mvarConstraintUnits(ParamIndex)) Then TempStr = TempStr & " " & mvarConstraintUnits(ParamIndex).ToString

		Return TempStr

	End Function

	''' <summary>
	''' Empties the set but leaves two slots allocated, with both value slots preset to
	''' Single.MinValue.
	''' </summary>
	Friend Sub ClearConstraintParams()
		If EXE_Mode Then On Error Resume Next

		mvarNumConstraintParams = 0

		ReDim mvarConstraintIndex(1)
		ReDim mvarConstraintValue(1)
		mvarConstraintValue(0) = Single.MinValue
		mvarConstraintValue(1) = Single.MinValue
		ReDim mvarConstraintUnits(1)

	End Sub

#End Region

#Region " Public Properties "

	''' <summary>
	''' Default member, so set(i) gives the manager table position of entry i; out of range reads
	''' give 0 and writes are ignored.
	''' </summary>
	Default Friend Property ConstraintIndex(ByVal Index As Integer) As Integer
		Get
			If EXE_Mode Then On Error Resume Next

			If Index > 0 And Index <= mvarNumConstraintParams Then
				ConstraintIndex = mvarConstraintIndex(Index)
			End If
		End Get
		Set(ByVal Value As Integer)
			If EXE_Mode Then On Error Resume Next

			If Index > 0 And Index <= mvarNumConstraintParams Then
				mvarConstraintIndex(Index) = Value
			End If
		End Set
	End Property

	Friend ReadOnly Property ConstraintType(ByVal Index As Integer) As Integer
		Get
			If EXE_Mode Then On Error Resume Next

			If Index > 0 And Index <= mvarNumConstraintParams Then
				ConstraintType = mvarLocalConstraintManager.ConstraintType(mvarConstraintIndex(Index))
			End If
		End Get
	End Property

	''' <summary>
	''' Out of range reads return Single.MinValue, the same value that empty slots are preset to.
	''' </summary>
	Friend Property ConstraintValue(ByVal Index As Integer) As Single
		Get
			If EXE_Mode Then On Error Resume Next

			If Index > 0 And Index <= mvarNumConstraintParams Then
				ConstraintValue = mvarConstraintValue(Index)
			Else
				ConstraintValue = Single.MinValue
			End If
		End Get
		Set(ByVal Value As Single)
			If EXE_Mode Then On Error Resume Next

			If Index > 0 And Index <= mvarNumConstraintParams Then
				mvarConstraintValue(Index) = Value

			End If
		End Set
	End Property

	Friend Property ConstraintUnits(ByVal Index As Integer) As String
		Get
			If EXE_Mode Then On Error Resume Next

			If Index > 0 And Index <= mvarNumConstraintParams Then
				ConstraintUnits = mvarConstraintUnits(Index)
			End If
		End Get
		Set(ByVal Value As String)
			If EXE_Mode Then On Error Resume Next

			If Index > 0 And Index <= mvarNumConstraintParams Then
				mvarConstraintUnits(Index) = Value

			End If
		End Set
	End Property

	Friend ReadOnly Property NumConstraintParams() As Integer
		Get
			NumConstraintParams = mvarNumConstraintParams
		End Get
	End Property

	Friend Function ConstraintUnitType(ByRef Index As Integer) As Integer
		If EXE_Mode Then On Error Resume Next

		If Index > 0 And Index <= mvarNumConstraintParams Then
			ConstraintUnitType = mvarLocalConstraintManager.ConstraintUnitType(mvarConstraintIndex(Index))
		End If
	End Function

#End Region

#Region " File Reading Methods "

	''' <summary>
	''' Fields are parsed as integer ID, name, single value and units, with one Entry counter passed
	''' to each parse. The entry is added whatever ErrFlag holds, and a line whose ID and name both
	''' miss the manager adds nothing.
	''' </summary>
	Friend Sub ReadDataLine(ByRef FileNum As Integer, ByRef ErrFlag As Integer)
		If EXE_Mode Then On Error Resume Next
		Dim TempStr As String
		Dim Index As Integer, Entry As Integer
		Dim SepType As GlobalMod.sepTypeEnum
		Dim TempInt As Integer, TempStr1 As String, TempStr2 As String, TempSng As Single

		SepType = GlobalMod.sepTypeEnum.sepComma

		TempStr = READMOD.NewLineInput(FileNum) '  Read line of data in from file.

		Entry = 1 '  GET NUMERIC ENTRIES

		READMOD.GetIntegerData(TempStr, Entry, SepType, TempInt, ErrFlag)
		READMOD.GetStringData(TempStr, Entry, SepType, TempStr1, ErrFlag, True)

		READMOD.GetSingleData(TempStr, Entry, SepType, TempSng, ErrFlag)
		READMOD.GetStringData(TempStr, Entry, SepType, TempStr2, ErrFlag, True)

		Index = AddConstraintParam(TempInt, TempStr1, TempSng, TempStr2)

	End Sub

#End Region

	Friend Sub SetLocalManager(ByRef SetManager As CConstraintManager)
		If EXE_Mode Then On Error Resume Next

		mvarLocalConstraintManager = SetManager

	End Sub

	''' <summary>
	''' Drops the reference to the manager.
	''' </summary>
	Private Sub Class_Terminate_Renamed()
		mvarLocalConstraintManager = Nothing
	End Sub

#Region " Copy Methods "

	''' <summary>
	''' Entries are rebuilt by type ID against this set's own manager, so positions and names come
	''' from this manager rather than the other set's; values and units are copied as they are.
	''' </summary>
	Friend Sub CopyMeFrom(ByVal OtherConstraint As CConstraintSet)

		Dim ConsCount As Integer, Val2 As Integer, Index As Integer
		Dim TempName As String
		Dim TempID As Integer
		Dim TempValue As Single
		Dim TempUnits As String

		' Clearing first makes the result a copy rather than an append.
		Me.ClearConstraintParams()

		With OtherConstraint
			For ConsCount = 1 To .NumConstraintParams
				TempID = .ConstraintType(ConsCount)
				Val2 = Me.mvarLocalConstraintManager.GetConstrintIndexFromID(TempID)
				TempName = Me.mvarLocalConstraintManager.ConstraintTypeName(Val2)
				TempValue = .ConstraintValue(ConsCount)
				TempUnits = .ConstraintUnits(ConsCount)
				Index = Me.AddConstraintParam(TempID, TempName, TempValue, TempUnits)
			Next ConsCount
		End With
	End Sub

#End Region

End Class
