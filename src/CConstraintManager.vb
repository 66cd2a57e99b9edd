Option Strict Off
Option Explicit On

''' <summary>
''' The design requirements (sizing constraints) of one kind of object: the constraint types that
''' apply to it and the named constraint sets the user builds from them. Optimization keeps four:
''' pipes (InitializeConstraintTypes(-1)), pumps (17), control valves (9) and other junctions (0).
''' A constraint type is identified by the ID that CalcConstraintValue_Arrow evaluates; its
''' direction is 1 for an upper limit and -1 for a lower limit. Types and sets are one-based.
''' </summary>
Friend Class CConstraintManager

    ''' <summary>
    ''' ID, direction, object (P = pipe result, J = junction result), output parameter (0 = computed
    ''' specially), parameter family text for the computed ones, unit family (-1 = none), valid
    ''' on closed pipes. The IDs are those CalcConstraintValue_Arrow evaluates: below 100 pipe
    ''' results; 1xx general junctions, 2xx control valves, 3xx pumps.
    ''' </summary>
    Private Shared ReadOnly TypeTable As Object(,) = {
        {1, 1, "P", 0, "Velocity", 3, False}, {2, -1, "P", 0, "Velocity", 3, False},
        {3, 1, "P", 14, "", 0, True}, {4, -1, "P", 15, "", 0, True},
        {5, 1, "P", 23, "", 0, False}, {6, -1, "P", 23, "", 0, False},
        {7, 1, "P", 0, "Volumetric Flow Rate", 4, False}, {8, -1, "P", 0, "Volumetric Flow Rate", 4, False},
        {9, 1, "P", 4, "", 0, False}, {10, -1, "P", 4, "", 0, False},
        {14, 1, "P", 11, "", 0, True}, {19, -1, "P", 11, "", 0, True},
        {15, 1, "P", 11, "", 0, True}, {16, 1, "P", 8, "", 0, True}, {17, 1, "P", 12, "", 0, True}, {18, 1, "P", 9, "", 0, True},
        {20, -1, "P", 11, "", 0, True}, {21, -1, "P", 8, "", 0, True}, {22, -1, "P", 12, "", 0, True}, {23, -1, "P", 9, "", 0, True},
        {38, 1, "P", 0, "Reynolds Number", -1, False}, {39, -1, "P", 0, "Reynolds Number", -1, False},
        {40, 1, "P", 87, "", 0, False}, {41, -1, "P", 87, "", 0, False}, {42, 1, "P", 88, "", 0, False}, {43, -1, "P", 88, "", 0, False},
        {44, 1, "P", 0, "Mach Number", -1, False}, {45, -1, "P", 0, "Mach Number", -1, False},
        {46, 1, "P", 83, "", 0, False}, {47, -1, "P", 83, "", 0, False}, {48, 1, "P", 84, "", 0, False}, {49, -1, "P", 84, "", 0, False},
        {50, 1, "P", 22, "", 0, False}, {51, -1, "P", 22, "", 0, False}, {52, 1, "P", 17, "", 0, False}, {53, -1, "P", 17, "", 0, False},
        {54, 1, "P", 35, "", 0, False}, {55, 1, "P", 32, "", 0, False}, {56, 1, "P", 36, "", 0, False}, {57, 1, "P", 33, "", 0, False},
        {58, -1, "P", 35, "", 0, False}, {59, -1, "P", 32, "", 0, False}, {60, -1, "P", 36, "", 0, False}, {61, -1, "P", 33, "", 0, False},
        {62, 1, "P", 42, "", 0, False}, {63, 1, "P", 39, "", 0, False}, {64, 1, "P", 43, "", 0, False}, {65, 1, "P", 40, "", 0, False},
        {66, -1, "P", 42, "", 0, False}, {67, -1, "P", 39, "", 0, False}, {68, -1, "P", 43, "", 0, False}, {69, -1, "P", 40, "", 0, False},
        {70, 1, "P", 5, "", 0, False}, {71, -1, "P", 5, "", 0, False}, {72, 1, "P", 6, "", 0, False}, {73, -1, "P", 6, "", 0, False},
        {74, 1, "P", 1, "", 0, False}, {75, -1, "P", 1, "", 0, False}, {76, 1, "P", 2, "", 0, False}, {77, -1, "P", 2, "", 0, False},
        {101, 1, "J", 6, "", 0, False}, {102, -1, "J", 6, "", 0, False},
        {103, 1, "J", 0, "Junction Result 103", -1, False}, {104, -1, "J", 0, "Junction Result 104", -1, False},
        {108, 1, "J", 0, "Junction Result 108", -1, False}, {109, -1, "J", 0, "Junction Result 109", -1, False},
        {110, 1, "J", 5, "", 0, False}, {111, -1, "J", 5, "", 0, False},
        {205, 1, "J", 6, "", 0, False}, {206, -1, "J", 6, "", 0, False},
        {210, 1, "J", 2, "", 0, False}, {211, -1, "J", 1, "", 0, False},
        {212, 1, "J", 0, "Junction Result 212", -1, False}, {213, -1, "J", 0, "Junction Result 212", -1, False},
        {218, 1, "J", 0, "Junction Result 218", -1, False}, {219, -1, "J", 0, "Junction Result 219", -1, False},
        {220, 1, "J", 0, "Junction Result 220", -1, False}, {221, -1, "J", 0, "Junction Result 221", -1, False},
        {222, 1, "J", 0, "Junction Result 222", -1, False}, {223, -1, "J", 0, "Junction Result 223", -1, False},
        {224, 1, "J", 5, "", 0, False}, {225, -1, "J", 5, "", 0, False},
        {302, 1, "J", 0, "Junction Result 302", -1, False}, {306, 1, "J", 0, "Junction Result 306", -1, False},
        {307, -1, "J", 0, "Junction Result 307", -1, False},
        {308, 1, "J", 6, "", 0, False}, {309, -1, "J", 6, "", 0, False},
        {312, 1, "J", 5, "", 0, False}, {313, -1, "J", 5, "", 0, False}}

    Private mvarObjectType As Integer                   '-1 pipes, 17 pumps, 9 control valves, 0 junctions
    Private mvarTypeRows As New List(Of Integer)        'Rows of TypeTable used, one-based through index - 1
    Private mvarConstraintSet() As CConstraintSet
    Private mvarNumConstraintSets As Integer

    Friend Sub New()
        MyBase.New()
        ReDim mvarConstraintSet(0)
    End Sub

#Region "Constraint types"
    ''' <summary>
    ''' Takes the constraint types of this kind of object: -1 pipes, 17 pumps (IDs 3xx), 9 control
    ''' valves (2xx), 0 other junctions (1xx).
    ''' </summary>
    Friend Sub InitializeConstraintTypes(ByVal ObjectType As Integer)
        Dim Row As Integer
        Dim ID As Integer
        Dim Use As Boolean

        mvarObjectType = ObjectType
        mvarTypeRows.Clear()
        For Row = 0 To TypeTable.GetUpperBound(0)
            ID = CInt(TypeTable(Row, 0))
            Select Case ObjectType
                Case -1 : Use = ID < 100
                Case JunctionTypeEnum.PUMP : Use = ID >= 300 And ID < 400
                Case JunctionTypeEnum.CONTROL_VALVE : Use = ID >= 200 And ID < 300
                Case Else : Use = ID >= 100 And ID < 200
            End Select
            If Use Then mvarTypeRows.Add(Row)
        Next
    End Sub

    Friend ReadOnly Property NumConstraintTypes() As Integer
        Get
            Return mvarTypeRows.Count
        End Get
    End Property

    Private Function RowOf(ByVal TypeIndex As Integer) As Integer
        If TypeIndex < 1 Or TypeIndex > mvarTypeRows.Count Then Return -1
        Return mvarTypeRows(TypeIndex - 1)
    End Function

    ''' <summary>
    ''' The ID of constraint type TypeIndex (0 when there is no such type).
    ''' </summary>
    Friend ReadOnly Property ConstraintType(ByVal TypeIndex As Integer) As Integer
        Get
            Dim Row As Integer = RowOf(TypeIndex)
            If Row < 0 Then Return 0
            Return CInt(TypeTable(Row, 0))
        End Get
    End Property

    ''' <summary>
    ''' 1 for an upper limit ("less than"), -1 for a lower limit.
    ''' </summary>
    Friend ReadOnly Property Constraint(ByVal TypeIndex As Integer) As Integer
        Get
            Dim Row As Integer = RowOf(TypeIndex)
            If Row < 0 Then Return 0
            Return CInt(TypeTable(Row, 1))
        End Get
    End Property

    Default Friend ReadOnly Property Item(ByVal TypeIndex As Integer) As Integer
        Get
            Return Constraint(TypeIndex)
        End Get
    End Property

    ''' <summary>
    ''' The parameter, without max/min words: the output parameter's name, or the computed
    ''' parameter's text.
    ''' </summary>
    Friend ReadOnly Property ConstraintTypeFamilyName(ByVal TypeIndex As Integer) As String
        Get
            Dim Row As Integer = RowOf(TypeIndex)
            Dim Param As Integer
            If Row < 0 Then Return ""
            Param = CInt(TypeTable(Row, 3))
            If Param = 0 Then Return CStr(TypeTable(Row, 4))
            Try
                If CStr(TypeTable(Row, 2)) = "P" Then
                    Return StripAvgMaxMinWords(PipeOutputParams(Param).OutputCtrlName).Trim
                Else
                    Return StripAvgMaxMinWords(JctOutputParams(Param).OutputCtrlName).Trim
                End If
            Catch ex As Exception
                Return "Parameter " & ToSTR(CInt(TypeTable(Row, 0)))
            End Try
        End Get
    End Property

    ''' <summary>
    ''' "Maximum ..." or "Minimum ..." and the parameter.
    ''' </summary>
    Friend ReadOnly Property ConstraintTypeName(ByVal TypeIndex As Integer) As String
        Get
            If RowOf(TypeIndex) < 0 Then Return ""
            If Constraint(TypeIndex) > 0 Then
                Return "Maximum " & ConstraintTypeFamilyName(TypeIndex)
            Else
                Return "Minimum " & ConstraintTypeFamilyName(TypeIndex)
            End If
        End Get
    End Property

    ''' <summary>
    ''' -1 no location, 0 inlet, 1 outlet (from the output parameter's name), 2 overall.
    ''' </summary>
    Friend ReadOnly Property ConstraintTypeLocation(ByVal TypeIndex As Integer) As Integer
        Get
            Dim Row As Integer = RowOf(TypeIndex)
            Dim Name As String
            If Row < 0 OrElse CInt(TypeTable(Row, 3)) = 0 Then Return -1
            Name = ConstraintTypeFamilyName(TypeIndex).ToUpper
            If Name.Contains("INLET") Then Return 0
            If Name.Contains("OUTLET") Then Return 1
            If Name.Contains("AVERAGE") Or Name.Contains("OVERALL") Then Return 2
            Return -1
        End Get
    End Property

    ''' <summary>
    ''' The unit family of the constraint's value (-1 = no units).
    ''' </summary>
    Friend ReadOnly Property ConstraintUnitType(ByVal TypeIndex As Integer) As Integer
        Get
            Dim Row As Integer = RowOf(TypeIndex)
            Dim Param As Integer
            If Row < 0 Then Return -1
            Param = CInt(TypeTable(Row, 3))
            If Param = 0 Then Return CInt(TypeTable(Row, 5))
            Try
                If CStr(TypeTable(Row, 2)) = "P" Then
                    Return PipeOutputParams(Param).UnitType
                Else
                    Return JctOutputParams(Param).UnitType
                End If
            Catch ex As Exception
                Return -1
            End Try
        End Get
    End Property

    ''' <summary>
    ''' True for the types that still apply to a closed pipe.
    ''' </summary>
    Friend ReadOnly Property ConstraintValidClosed(ByVal TypeIndex As Integer) As Boolean
        Get
            Dim Row As Integer = RowOf(TypeIndex)
            If Row < 0 Then Return False
            Return CBool(TypeTable(Row, 6))
        End Get
    End Property

    Friend Function GetConstrintIndexFromID(ByVal ID As Integer) As Integer
        Dim TypeIndex As Integer
        For TypeIndex = 1 To mvarTypeRows.Count
            If ConstraintType(TypeIndex) = ID Then Return TypeIndex
        Next
        Return 0
    End Function

    ''' <summary>
    ''' The type index whose name (or "name (units)" grid header) is Text; 0 when none is.
    ''' </summary>
    Friend Function GetConstraintTypeFromText(ByVal Text As String) As Integer
        Dim TypeIndex As Integer
        Dim Look As String

        If Text Is Nothing Then Return 0
        Look = Text.Replace(vbCrLf, " ").Replace(vbLf, " ").Trim
        For TypeIndex = 1 To mvarTypeRows.Count
            If String.Compare(ConstraintTypeName(TypeIndex), Look, True) = 0 OrElse Look.StartsWith(ConstraintTypeName(TypeIndex) & " ", StringComparison.OrdinalIgnoreCase) Then Return TypeIndex
        Next
        Return 0
    End Function

    ''' <summary>
    ''' The junctions a junction constraint type applies to, as text.
    ''' </summary>
    Friend Function ValidJunctionType(ByVal ID As Integer) As String
        If ID >= 300 And ID < 400 Then Return "Pump"
        If ID >= 200 And ID < 300 Then Return "Control Valve"
        If ID >= 100 And ID < 200 Then Return "All"
        Return "Pipe"
    End Function

    ''' <summary>
    ''' Junction constraint types of the pump and control valve ranges apply to those junctions
    ''' only; the general junction types to all.
    ''' </summary>
    Friend Function IsValidConstraint(ByVal JctType As Integer, ByVal ID As Integer) As Boolean
        If ID >= 300 And ID < 400 Then Return JctType = JunctionTypeEnum.PUMP
        If ID >= 200 And ID < 300 Then Return JctType = JunctionTypeEnum.CONTROL_VALVE
        Return True
    End Function

    Friend Function IsRelevantConstraintSet(ByVal JctType As Integer, ByVal LocalSet As CConstraintSet) As Boolean
        Dim ParamIndex As Integer
        If LocalSet Is Nothing Then Return False
        For ParamIndex = 1 To LocalSet.NumConstraintParams
            If Not IsValidConstraint(JctType, LocalSet.ConstraintType(ParamIndex)) Then Return False
        Next
        Return True
    End Function
#End Region

#Region "Constraint sets"
    Friend ReadOnly Property NumConstraintSets() As Integer
        Get
            Return mvarNumConstraintSets
        End Get
    End Property

    Friend ReadOnly Property ConstraintSet(ByVal SetIndex As Integer) As CConstraintSet
        Get
            Return mvarConstraintSet(SetIndex)
        End Get
    End Property

    Friend Function GetConstraintSetIndex(ByVal SetName As String) As Integer
        Dim SetIndex As Integer
        If SetName Is Nothing Then Return 0
        For SetIndex = 1 To mvarNumConstraintSets
            If String.Compare(mvarConstraintSet(SetIndex).SetName.Trim, SetName.Trim, True) = 0 Then Return SetIndex
        Next
        Return 0
    End Function

    Friend Function CheckDupConstraintSetName(ByVal SetName As String) As Boolean
        Return GetConstraintSetIndex(SetName) > 0
    End Function

    ''' <summary>
    ''' Adds an empty set at the end and returns its index (an existing set of that name is
    ''' returned instead).
    ''' </summary>
    Friend Function CreateConstraintSet(ByVal SetName As String) As Integer
        Dim SetIndex As Integer = GetConstraintSetIndex(SetName)

        If SetIndex > 0 Then Return SetIndex
        mvarNumConstraintSets += 1
        ReDim Preserve mvarConstraintSet(mvarNumConstraintSets)
        mvarConstraintSet(mvarNumConstraintSets) = New CConstraintSet
        mvarConstraintSet(mvarNumConstraintSets).SetLocalManager(Me)
        mvarConstraintSet(mvarNumConstraintSets).SetName = SetName
        Return mvarNumConstraintSets
    End Function

    Friend Sub DeleteConstraintSet(ByVal SetIndex As Integer)
        Dim i As Integer
        If SetIndex < 1 Or SetIndex > mvarNumConstraintSets Then Exit Sub
        For i = SetIndex To mvarNumConstraintSets - 1
            mvarConstraintSet(i) = mvarConstraintSet(i + 1)
        Next
        mvarNumConstraintSets -= 1
        ReDim Preserve mvarConstraintSet(mvarNumConstraintSets)
    End Sub

    Friend Sub ClearAllSets()
        mvarNumConstraintSets = 0
        ReDim mvarConstraintSet(0)
    End Sub

    Friend Function GetMaxParamPerSet() As Integer
        Dim SetIndex As Integer
        For SetIndex = 1 To mvarNumConstraintSets
            If mvarConstraintSet(SetIndex).NumConstraintParams > GetMaxParamPerSet Then GetMaxParamPerSet = mvarConstraintSet(SetIndex).NumConstraintParams
        Next
    End Function

    ''' <summary>
    ''' Fills a list control with the set names (item value = set index). JctType -2 (or the
    ''' show-all value, below -1) lists every set; a junction type lists the sets that apply to it.
    ''' </summary>
    Friend Sub LoadConstraintList(ByRef LocalList As Object, Optional ByVal JctType As Integer = -2)
        Dim SetIndex As Integer

        LocalList.BindStart()
        For SetIndex = 1 To mvarNumConstraintSets
            If JctType < -1 OrElse mvarObjectType <> 0 OrElse IsRelevantConstraintSet(JctType, mvarConstraintSet(SetIndex)) Then
                LocalList.AFTListAdd(mvarConstraintSet(SetIndex).SetName, SetIndex)
            End If
        Next
        LocalList.BindEnd()
    End Sub

    ''' <summary>
    ''' Keeps a copy of the sets in Store (to undo a dialog's changes with
    ''' RestoreConstraintManager).
    ''' </summary>
    Friend Sub StoreConstraintManager(ByRef Store As CConstraintManager, ByVal ObjectType As Integer)
        Dim SetIndex As Integer

        If Store Is Nothing Then Store = New CConstraintManager
        Store.InitializeConstraintTypes(ObjectType)
        Store.ClearAllSets()
        For SetIndex = 1 To mvarNumConstraintSets
            Store.CreateConstraintSet(mvarConstraintSet(SetIndex).SetName)
            Store.ConstraintSet(Store.NumConstraintSets).CopyMeFrom(mvarConstraintSet(SetIndex))
        Next
    End Sub

    Friend Sub RestoreConstraintManager(ByRef Store As CConstraintManager)
        Dim SetIndex As Integer

        If Store Is Nothing Then Exit Sub
        ClearAllSets()
        For SetIndex = 1 To Store.NumConstraintSets
            CreateConstraintSet(Store.ConstraintSet(SetIndex).SetName)
            mvarConstraintSet(mvarNumConstraintSets).CopyMeFrom(Store.ConstraintSet(SetIndex))
        Next
    End Sub
#End Region

#Region "File"
    ''' <summary>
    ''' "Constraint Set #SetNum= name,number of parameters", then one line per parameter
    ''' (CConstraintSet.BuildData).
    ''' </summary>
    Friend Sub WriteConstraintSet(ByVal SetIndex As Integer, ByVal FileNum As Integer, ByVal SetNum As Integer)
        Dim ParamIndex As Integer

        If SetIndex < 1 Or SetIndex > mvarNumConstraintSets Then Exit Sub
        With mvarConstraintSet(SetIndex)
            PrintLine(FileNum, "Constraint Set #" & ToSTR(SetNum) & "= " & RemoveFluidComma(.SetName) & "," & ToSTR(.NumConstraintParams))
            For ParamIndex = 1 To .NumConstraintParams
                PrintLine(FileNum, .BuildData(ParamIndex))
            Next
        End With
    End Sub

    ''' <summary>
    ''' Reads, after the section heading, the "Number Constraint Sets =" line and the sets that
    ''' WriteConstraintSet wrote, replacing the sets held. ErrFlag is nonzero when a line is
    ''' missing.
    ''' </summary>
    Friend Sub ReadConstraintSetsFromFile(ByVal FileNum As Integer, ByRef ErrFlag As Integer)
        Dim Line As String
        Dim NumSets As Integer
        Dim SetIndex As Integer
        Dim ParamIndex As Integer
        Dim NumParams As Integer
        Dim Pos As Integer
        Dim SetName As String = ""
        Dim NewIndex As Integer

        ErrFlag = 0
        Try
            Line = READMOD.NewLineInput(FileNum)
            Pos = Line.IndexOf("="c)
            If Pos < 0 Then
                ErrFlag = 1
                Exit Sub
            End If
            NumSets = CInteger(Line.Substring(Pos + 1).Trim, False)
            ClearAllSets()
            For SetIndex = 1 To NumSets
                Line = READMOD.NewLineInput(FileNum)
                Pos = Line.IndexOf("="c)
                Line = Line.Substring(Pos + 1)
                Pos = 1
                GetStringData(Line, Pos, sepTypeEnum.SepTypeComma, SetName, ErrFlag, True)
                GetIntegerData(Line, Pos, sepTypeEnum.SepTypeComma, NumParams, ErrFlag)
                NewIndex = CreateConstraintSet(AddFluidComma(SetName))
                For ParamIndex = 1 To NumParams
                    mvarConstraintSet(NewIndex).ReadDataLine(FileNum, ErrFlag)
                Next
            Next
            ErrFlag = 0
        Catch ex As Exception
            ErrFlag = 1
        End Try
    End Sub
#End Region

End Class
