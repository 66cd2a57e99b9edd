' Combines other events, listed by ID under one operator, and reads and writes itself as a
' comma-separated record. The parsing constructor and BuildData share one field order: version,
' type, ID, name, operator, count, then the member IDs. IsValid looks up simple members in
' TransientEventSimpleList and nested combinations in TransientEventMultiConditionList. It uses
' the Validating flag to reject cycles.
Option Strict On
Option Explicit On
Imports System.Text
Class TransientEventMultiCondition
	Implements ITransientEvent
	Friend Const Prefix As String = "M"
	Dim EventVersion As Integer = 1
	''' <summary>
	''' Set while IsValid runs; a re-entrant call on the same object returns False, so any cycle of
	''' nested conditions is invalid.
	''' </summary>
	Dim Validating As Boolean = False

	Friend Property Name As String
	Friend Property EventID As String Implements ITransientEvent.EventID
	Friend Property Oper As TransientEventOperatorEnum
	Friend Property Events As List(Of String)
	Friend Property ParentList As TransientEventMultiConditionCollection

	Friend ReadOnly Property Type As TransientEventType Implements ITransientEvent.Type
		Get
			Return TransientEventType.MultiCondition
		End Get
	End Property

	Friend Sub New(ByVal ID As String,
				   ByVal Oper As TransientEventOperatorEnum)

		Me.EventID = ID
		Me.Oper = Oper
		Me.Events = New List(Of String)

	End Sub

	''' <summary>
	''' Copies the caller's list element by element, so later changes to either list do not affect
	''' the other.
	''' </summary>
	Friend Sub New(ByVal ID As String,
				   ByVal Oper As TransientEventOperatorEnum,
				   ByVal Events As List(Of String))

		Me.EventID = ID
		Me.Oper = Oper
		Me.Events = New List(Of String)
		For Each EventString As String In Events
			Me.Events.Add(EventString)
		Next

	End Sub


	Friend Sub New(ByVal MultiConditionEvent As TransientEventMultiCondition)

		Me.EventID = MultiConditionEvent.EventID
		Me.Oper = MultiConditionEvent.Oper
		Me.Name = MultiConditionEvent.Name
		Me.Events = New List(Of String)(MultiConditionEvent.Events)

	End Sub


	Friend Sub New(ByVal ParseString As String)
		Dim ReadPtr As Integer = 1
		Dim Version As Integer
		Dim EOList As Integer
		Dim EventType As Integer
		' Each READMOD call gets the same ReadPtr and EOList, so fields are read in the order
		' BuildData writes them.
		Call READMOD.GetIntegerData(ParseString, ReadPtr, sepTypeEnum.Normal, Version, EOList)
		Call READMOD.GetIntegerData(ParseString, ReadPtr, sepTypeEnum.Normal, EventType, EOList)

		If EventType <> Me.Type Then
		End If

		Dim TempString As String = String.Empty
		Call READMOD.GetStringData(ParseString, ReadPtr, sepTypeEnum.Normal, TempString, EOList, True)
		Me.EventID = TempString
		' IDs become a prefix letter plus three digits: a bare "7" gains the M prefix, then "M7"
		' is padded to "M007".
		If IsNumeric(Me.EventID) Then
			Me.EventID = "M" & Me.EventID.Trim
		End If

		If Me.EventID.Length <> 4 Then
			Me.EventID = Me.EventID.Substring(0, 1) + Format(CInt(Me.EventID.Substring(1)), "000")
		End If

		Call READMOD.GetStringData(ParseString, ReadPtr, sepTypeEnum.Normal, TempString, EOList, True)
		Me.Name = AddFluidComma(TempString, True)

		Dim TempOper As Integer
		Call READMOD.GetIntegerData(ParseString, ReadPtr, sepTypeEnum.Normal, TempOper, EOList)
		Me.Oper = CType(TempOper, TransientEventOperatorEnum)

		Dim Count As Integer
		Call READMOD.GetIntegerData(ParseString, ReadPtr, sepTypeEnum.Normal, Count, EOList)

		Me.Events = New List(Of String)
		' Blank entries are skipped, so Events can end up shorter than Count; other IDs get the
		' same three-digit padding as EventID.
		For Item As Integer = 1 To Count
			Call READMOD.GetStringData(ParseString, ReadPtr, sepTypeEnum.Normal, TempString, EOList, True)
			If TempString.Trim = vbNullString Then Continue For
			If TempString.Length <> 4 Then
				TempString = TempString.Substring(0, 1) + Format(CInt(TempString.Substring(1)), "000")
			End If

			Events.Add(TempString)
		Next

	End Sub

	''' <summary>
	''' Only IDs starting with the simple prefix count as simple; every other ID is treated as a
	''' multi-condition.
	''' </summary>
	Function EventType(ByVal instr As String) As TransientEventType
		Try
			If instr.StartsWith(TransientEventSimple.Prefix) Then
				Return TransientEventType.Simple
			Else
				Return TransientEventType.MultiCondition
			End If
		Catch ex As Exception

		End Try
	End Function

	Friend Function IsValid() As Boolean Implements ITransientEvent.IsValid
		If Validating Then Return False
		' The Finally block clears Validating on every exit, including early returns, and any
		' exception during the walk makes the result False.
		Try
			Validating = True

			If Me.Events.Count = 0 Then Return False

			' The check fails on an empty list. It also fails on a member equal to this event's
			' own ID, a multi-condition ID absent from the shared list, or any invalid member.
			For Each Event_ID As String In Me.Events
				If EventType(Event_ID) = TransientEventType.MultiCondition Then
					If Event_ID = Me.EventID Then Return False
					If EventType(Event_ID) = TransientEventType.MultiCondition AndAlso Event_ID <> Me.EventID Then
						If TransientEventMultiConditionList.ContainsKey(Event_ID) Then
							If Not TransientEventMultiConditionList(Event_ID).IsValid Then Return False
						Else
							Return False
						End If
					End If
				ElseIf Not TransientEventSimpleList(Event_ID).IsValid Then
					Return False
				End If
			Next

			Return True
		Catch ex As Exception
			Return False
		Finally
			Validating = False
		End Try
	End Function

	''' <summary>
	''' The display text is only the name; neither the operator nor the member events appear.
	''' </summary>
	Friend Function GenerateString() As String Implements ITransientEvent.GenerateString
		Dim strout As String
		Dim Output As New StringBuilder

		Try
			Output.Append(Me.Name)
		Catch ex As Exception
			Output.Append("not defined")
		End Try

		strout = Output.ToString()
		Return strout
	End Function

	''' <summary>
	''' The name is written through RemoveFluidComma and read back by the parsing constructor
	''' through AddFluidComma.
	''' </summary>
	Friend Function BuildData() As String
		Dim strout As String
		Dim TempString As String = ""

		TempString = EventVersion.ToString()
		TempString &= "," & Me.Type.ToString()
		TempString &= "," & EventID.ToString
		TempString &= "," & RemoveFluidComma(Me.Name, "", True)
		TempString &= "," & CInt(Me.Oper).ToString

		TempString &= "," & CStr(Me.Events.Count)
		For Each Item As String In Events
			TempString &= "," & Item
		Next

		strout = TempString
		Return strout
	End Function

End Class
