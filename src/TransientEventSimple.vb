' Wraps a single TransientEventData condition, turns it into display text, and reads and writes it
' as a comma-separated record. The parsing constructor reads the same field order BuildData
' writes: version, type, ID and name, then parameter, operator, value, units and the two
' object/location pairs. GenerateString calls IsValid first. When the data fails those checks, it
' prints "not defined" instead of the condition.
Option Explicit On
Imports GlobalMod
Imports System.Text
Class TransientEventSimple
    Implements ITransientEvent
    Friend Const Prefix As String = "S"
    Dim EventVersion As Integer = 1
    Friend Property Name As String
    Friend Property EventID As String Implements ITransientEvent.EventID
    Friend Property Data As TransientEventData
    Friend Property ParentList As TransientEventSimpleCollection

    Friend ReadOnly Property Type As TransientEventType Implements ITransientEvent.Type
        Get
            Return TransientEventType.Simple
        End Get
    End Property

    Friend Sub New(ByVal ID As String,
				   ByVal Data As TransientEventData,
				   ByVal sName As String)

        Me.EventID = ID
        ' Stores a copy, so later edits to the caller's TransientEventData do not change this
        ' event.
        Me.Data = New TransientEventData(Data)
        Me.Name = sName
        ' An empty name is derived from the ID's digits; for example, ID "S012" gives "Simple
        ' Event 12".
        If Me.Name = vbNullString Then Me.Name = "Simple Event " & CInt(ID.Substring(1))
    End Sub

    Friend Sub New(ByVal ParseString As String)
        Dim ReadPtr As Integer = 1
        Dim Version As Integer
        Dim EOList As Integer
        Dim EventType As Integer
        Call READMOD.GetIntegerData(ParseString, ReadPtr, sepTypeEnum.Normal, Version, EOList)
        Call READMOD.GetIntegerData(ParseString, ReadPtr, sepTypeEnum.Normal, EventType, EOList)

        If EventType <> Me.Type Then
        End If

        Dim TempString As String = String.Empty
        Call READMOD.GetStringData(ParseString, ReadPtr, sepTypeEnum.Normal, TempString, EOList, True)
        Me.EventID = TempString
        ' Same ID normalisation as the multi-condition parser but with the S prefix: "4" becomes
        ' "S4" and then "S004".
        If IsNumeric(Me.EventID) Then
            Me.EventID = "S" & Me.EventID.Trim
        End If

        If Me.EventID.Length <> 4 Then
            Me.EventID = Me.EventID.Substring(0, 1) + Format(CInt(Me.EventID.Substring(1)), "000")
        End If

        Call READMOD.GetStringData(ParseString, ReadPtr, sepTypeEnum.Normal, TempString, EOList, True)
        Me.Name = AddFluidComma(TempString, True)

        Dim sEvent As eventEnum
        Dim sOperator As operatorEnum
        Dim sValue As Single
        Dim sUnits As String
        Dim sFirstObject As Integer
        Dim sFirstLocation As Integer
        Dim sSecondObject As Integer
        Dim sSecondLocation As Integer
        Dim Temp As Integer

        ' The remaining fields come in the order the explicit-value TransientEventData constructor
        ' takes them.
        Call READMOD.GetIntegerData(ParseString, ReadPtr, sepTypeEnum.Normal, Temp, EOList)
        sEvent = CType(Temp, eventEnum)

        Call READMOD.GetIntegerData(ParseString, ReadPtr, sepTypeEnum.Normal, Temp, EOList)
        sOperator = CType(Temp, operatorEnum)

        Call READMOD.GetSingleData(ParseString, ReadPtr, sepTypeEnum.Normal, sValue, EOList)
        Call READMOD.GetStringData(ParseString, ReadPtr, sepTypeEnum.Normal, TempString, EOList, True)
        sUnits = TempString
        Call READMOD.GetIntegerData(ParseString, ReadPtr, sepTypeEnum.Normal, Temp, EOList)
        sFirstObject = Temp
        Call READMOD.GetIntegerData(ParseString, ReadPtr, sepTypeEnum.Normal, Temp, EOList)
        sFirstLocation = Temp
        Call READMOD.GetIntegerData(ParseString, ReadPtr, sepTypeEnum.Normal, Temp, EOList)
        sSecondObject = Temp
        Call READMOD.GetIntegerData(ParseString, ReadPtr, sepTypeEnum.Normal, Temp, EOList)
        sSecondLocation = Temp
        ' Going through the explicit-value constructor stores the parsed objects and locations as
        ' read, including -1 for unused ones.
        Me.Data = New TransientEventData(sEvent, sOperator, sValue, sUnits, sFirstObject, sFirstLocation, sSecondObject, sSecondLocation)

    End Sub

    Friend Function IsValid() As Boolean Implements ITransientEvent.IsValid

        ' can be fooled by possible invalid selections, but cannot guarantee.
        IsValid = False
        ' A value of Nothing fails immediately, before any object checks.
        If Not Me.Data.EventValue.HasValue Then Return IsValid

        ' Only a set first object is checked: it must be at least 1 with location -1, 1 or 2. A
        ' set second object must also be at least 1, differ from the first, and have location -1,
        ' 1 or 2. A Nothing first object makes the comparison Nothing, which If treats as False,
        ' so the block is skipped.
        If Me.Data.EventFirstObject <> -1 Then
            If Me.Data.EventFirstObject < 1 Then Return False       ' invalid Object Type for first object
            If Me.Data.EventFirstLocation <> -1 Then
                If Me.Data.EventFirstLocation <> 1 AndAlso Me.Data.EventFirstLocation <> 2 Then Return False       ' invalid location for first object
            End If
            If Me.Data.EventSecondObject <> -1 Then
                If Me.Data.EventSecondObject < 1 Then Return False       ' invalid Object Type for second object
                If Me.Data.EventFirstObject = Me.Data.EventSecondObject Then Return False       ' invalid Object Type for second object
                If Me.Data.EventSecondLocation <> -1 Then
                    If Me.Data.EventSecondLocation <> 1 AndAlso Me.Data.EventSecondLocation <> 2 Then Return False       ' invalid location for second object
                End If
            End If
        End If

        Return True
    End Function

    Friend Function GenerateString() As String Implements ITransientEvent.GenerateString
        Dim Output As New StringBuilder

        ' The double spaces around the dash, and the empty text printed for -1 objects, are
        ' collapsed by the Replace at the end.
        Output.Append(Me.Name & "  –  ")
        If Not IsValid() Then
            Output.Append("not defined")

            Return Output.ToString()
        End If

        Output.Append(JUNCTION.GetEventText(Me.Data.EventParameter, True))
        If Me.Data.EventFirstObject IsNot Nothing Then
            Output.Append(" " & If(Me.Data.EventFirstObject.ToString() = "-1", "", Me.Data.EventFirstObject.ToString()))
            If Me.Data.EventFirstLocation IsNot Nothing Then
                ' Location 1 prints as Inlet and 2 as Outlet; -1 adds nothing.
                If Me.Data.EventFirstLocation = 1 Then
                    Output.Append(" (Inlet)")
                ElseIf Me.Data.EventFirstLocation = 2 Then
                    Output.Append(" (Outlet)")
                End If
            End If
            If Me.Data.EventSecondObject IsNot Nothing Then
                Output.Append(" and " & If(Me.Data.EventSecondObject.ToString() = "-1", "", Me.Data.EventSecondObject.ToString()))
                If Me.Data.EventSecondLocation IsNot Nothing Then
                    If Me.Data.EventSecondLocation = 1 Then
                        Output.Append(" (Inlet)")
                    ElseIf Me.Data.EventSecondLocation = 2 Then
                        Output.Append(" (Outlet)")
                    End If
                End If
            End If

        End If

        Output.Append(" " & JUNCTION.GetOperatorText(Me.Data.EventOperator))

        ' The value uses Single.ToString; for example, 2.5 with units "bar" appends " 2.5 bar".
        If Me.Data.EventValue IsNot Nothing Then
            Output.Append(" " & Me.Data.EventValue.ToString)
            If Me.Data.EventValueUnits IsNot Nothing Then
                Output.Append(" " & Me.Data.EventValueUnits)
            End If
        End If

        ' Replace makes one pass, so each pair of spaces becomes one, and a run of four spaces
        ' becomes two.
        Return CStr(Output.ToString.Replace("  ", " "))

    End Function

    ''' <summary>
    ''' Type is written as its integer value and the event value goes through CDecimalWrite; unlike
    ''' the name, units are written without RemoveFluidComma.
    ''' </summary>
    Friend Function BuildData() As String
        Dim TempString As String = ""

        TempString = EventVersion.ToString()
        TempString &= "," & CInt(Me.Type).ToString()
        TempString &= "," & EventID.ToString
        TempString &= "," & RemoveFluidComma(Name, "", True)

        With Data
            TempString &= "," & CInt(.EventParameter).ToString
            TempString &= "," & CInt(.EventOperator).ToString
            TempString &= "," & CDecimalWrite(.EventValue.ToString())
            TempString &= "," & .EventValueUnits
            TempString &= "," & .EventFirstObject.ToString
            TempString &= "," & .EventFirstLocation.ToString
            TempString &= "," & .EventSecondObject.ToString
            TempString &= "," & .EventSecondLocation.ToString
        End With

        Return CStr(TempString)
    End Function

End Class
