Friend Class CDesignAlertSet

    ''' <summary>
    ''' Stored as integers in the saved data string, so these values must not change.
    ''' </summary>
    Friend Enum actiontypeEnum
        actiontypeAny_OR = 0
        actiontypeAll_AND = 1
    End Enum

    Friend DASetID As Integer                                   'Unique identifier
    Friend DASetName As String                                  'Design Alert name, for display in GUI only (not unique!)
    Friend DASetObjType As COMPDATA.objtypesEnum                'Component ObjType
    Friend ActionType As actiontypeEnum                         'Are all parameters of this set needing to be true (AND), select any parameter true (OR)

    '   -- Design Alert Parameters --
    Friend NumDesignAlertParams As Integer                      'Number of Parameters in this Design Alert Group (includes invalid DAParam objects)
    ''' <summary>
    ''' One-based: slot 0 is never used, and the upper bound always equals NumDesignAlertParams.
    ''' </summary>
    Friend DesignAlertParam() As CDesignAlertItem               'DesignAlertParam contains the actual alert

    'Used to assign a Design Alert Set to a list of component objects
    Private ObjectDictionary As New SortedDictionary(Of Integer, Integer)     'Pipe Tag/Index, Junction Tag/Index 


    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '               This code is for editing Design Alert Sets
    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++

    'Return value is the index of the added parameter, -index = parameter already exists
    Friend Function AddDAParameter(ByRef NewParamType As Integer, ByRef NewMinMax As Integer, ByRef NewValue As Single, ByRef NewUnits As String) As Integer
        Dim ParamIndex As Integer                       'Iterator

        Try
            For ParamIndex = 1 To NumDesignAlertParams
                'test to see if the parameter is already listed (don't allow duplicates)
                If NewParamType = DesignAlertParam(ParamIndex).Parameter AndAlso NewMinMax = DesignAlertParam(ParamIndex).MinMax Then
                    Return -1 * ParamIndex
                End If
            Next
            'add the new parameter to the list
            NumDesignAlertParams += 1
            ReDim Preserve DesignAlertParam(NumDesignAlertParams)
            DesignAlertParam(NumDesignAlertParams) = New CDesignAlertItem
            With DesignAlertParam(NumDesignAlertParams)
                .ObjType = Me.DASetObjType
                .Parameter = NewParamType
                .MinMax = NewMinMax
                .Value = NewValue
                .Units = NewUnits
            End With
            Return NumDesignAlertParams
        Catch ex As Exception
        End Try
        Return 0

    End Function
    ''' <summary>
    ''' DAIndex 0 lists every parameter; a positive DAIndex lists only that one. List item data is
    ''' the one-based parameter index.
    ''' </summary>
    Friend Sub FillDAParamListBox(ByRef LocalListBox As AFTListBox, ByVal DAIndex As Integer)
        Dim ListSize As Integer             'Current number of items in list
        Dim ParamIndex As Integer           'Iterator
        Dim ListText As String

        Try
            If DAIndex > NumDesignAlertParams Then
                Exit Sub
            End If
            If DAIndex = 0 Then
                ListSize = Me.NumDesignAlertParams
                ParamIndex = 1
            Else
                ListSize = DAIndex
                ParamIndex = DAIndex
            End If

            LocalListBox.BindStart()
            For ParamIndex = ParamIndex To ListSize
                ListText = Me.DesignAlertParam(ParamIndex).GetDisplayString
                LocalListBox.AFTListAdd(ListText, ParamIndex)
            Next ParamIndex
            LocalListBox.BindEnd()
            LocalListBox.ClearSelected()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Out-of-range indexes are ignored. Later parameters shift down one slot, so indexes held by
    ''' callers above the removed one become stale.
    ''' </summary>
    Friend Sub RemoveDAParameter(ByRef RevmoveIndex As Integer)
        Dim ParamIndex As Integer                       'Iterator

        If RevmoveIndex < 1 Or RevmoveIndex > NumDesignAlertParams Then
            Exit Sub
        End If
        For ParamIndex = RevmoveIndex To NumDesignAlertParams - 1
            DesignAlertParam(ParamIndex) = DesignAlertParam(ParamIndex + 1)
        Next
        NumDesignAlertParams -= 1
        ReDim Preserve DesignAlertParam(NumDesignAlertParams)

    End Sub
    ''' <summary>
    ''' ReDim to 0 leaves one unused slot rather than a Nothing array, so later ReDim Preserve calls
    ''' work.
    ''' </summary>
    Friend Sub ClearAllDAParameters()
        NumDesignAlertParams = 0
        ReDim DesignAlertParam(NumDesignAlertParams)
    End Sub
    ''' <summary>
    ''' Parameters and the object list are always replaced. OnlyParamData keeps this set's ID, name,
    ''' type and action. Copied items take this set's DASetObjType through AddDAParameter, which may
    ''' differ from the source's.
    ''' </summary>
    Friend Sub CopyMeFrom(ByRef OtherDASet As CDesignAlertSet, ByRef OnlyParamData As Boolean, ByRef MakeNewID As Boolean)
        Dim ParamIndex As Integer                   'Iterator

        With OtherDASet
            If OnlyParamData = False Then
                If MakeNewID Then
                    ' A fresh ID keeps the copy from sharing an identifier with the source.
                    Me.DASetID = DesignAlertMgr.GetNextDASetID
                Else
                    Me.DASetID = .DASetID
                End If
                Me.DASetName = .DASetName
                Me.DASetObjType = .DASetObjType
                Me.ActionType = .ActionType
            End If

            ' The array is not shrunk here; AddDAParameter resizes it with ReDim Preserve on each
            ' add, and duplicate pairs in the source collapse into one.
            Me.NumDesignAlertParams = 0
            For ParamIndex = 1 To .NumDesignAlertParams
                With .DesignAlertParam(ParamIndex)
                    Me.AddDAParameter(.Parameter, .MinMax, .Value, .Units)
                End With
            Next

            ' Copies the source's tags into this set; CopyObjectListTo clears the target first, so
            ' earlier objects are dropped.
            OtherDASet.CopyObjectListTo(ObjectDictionary)
        End With
    End Sub
    Friend Function BuildData() As String
        Dim RecIndex As Integer     'iterator
        Dim sint As String

        ' Errors are skipped only when EXE_Mode is set; otherwise they propagate to the caller.
        If EXE_Mode Then
            On Error Resume Next
        End If

        ' The name goes through RemoveFluidComma here and AddFluidComma in ParseData; keep the
        ' pair matched. For a set with ID 7 and two parameters, the output is
        ' "7,<name>,<objtype>,<action>,2,<param1>,<param2>".
        sint = Me.DASetID.ToString & "," & RemoveFluidComma(Me.DASetName)
        sint = sint & "," & CInteger(Me.DASetObjType).ToString
        sint = sint & "," & CInteger(Me.ActionType).ToString
        sint = sint & "," & Me.NumDesignAlertParams.ToString
        For RecIndex = 1 To Me.NumDesignAlertParams
            sint = sint & "," & Me.DesignAlertParam(RecIndex).BuildData
        Next RecIndex
        Return sint

    End Function
    ''' <summary>
    ''' Fields are read in the exact order BuildData writes them: ID, name, object type, action
    ''' type, parameter count, then each parameter. Changing either side means changing both. The
    ''' function result is passed by reference to every reader, so what it returns is whatever the
    ''' readers leave in it.
    ''' </summary>
    Friend Function ParseData(ByRef DataString As String) As Integer
        Dim DataPosition As Integer     'Position in datastring
        Dim RecordCount As Integer      'Iterator
        Dim SepType As Integer          'Separator type
        Dim TempInt As Integer
        Dim TempString As String

        If EXE_Mode Then
            On Error Resume Next
        End If

        DataPosition = 1
        SepType = 0
        Call GetIntegerData(DataString, DataPosition, SepType, TempInt, ParseData)
        Me.DASetID = TempInt
        Call GetStringData(DataString, DataPosition, SepType, TempString, ParseData)
        Me.DASetName = AddFluidComma(TempString)
        Call GetIntegerData(DataString, DataPosition, SepType, TempInt, ParseData)
        Me.DASetObjType = TempInt
        Call GetIntegerData(DataString, DataPosition, SepType, TempInt, ParseData)
        Me.ActionType = TempInt
        Call GetIntegerData(DataString, DataPosition, SepType, TempInt, ParseData)
        Me.NumDesignAlertParams = TempInt

        ReDim Me.DesignAlertParam(NumDesignAlertParams)
        For RecordCount = 1 To Me.NumDesignAlertParams
            Me.DesignAlertParam(RecordCount) = New CDesignAlertItem
            Me.DesignAlertParam(RecordCount).ParseData(DataString, DataPosition, SepType, ParseData)
            ' Set after parsing so every item's ObjType follows the set's type, the same rule
            ' AddDAParameter applies.
            Me.DesignAlertParam(RecordCount).ObjType = Me.DASetObjType
        Next RecordCount

    End Function

    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '       This code is for linking objects with Design Alert Sets
    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++

    'Assign object tags -----------------------------------------------
    Friend Sub AddObjectTag(ByVal ObjectTag As Integer)
        Dim NewIndex As Integer

        Try
            If Me.ObjectDictionary.ContainsKey(ObjectTag) = True Then
                Exit Sub
            Else
            End If

            Select Case Me.DASetObjType
                Case COMPDATA.objtypesEnum.objtypePipe
                    NewIndex = PipeIndexFromTag(ObjectTag)
                Case COMPDATA.objtypesEnum.objtypePumpSummary, COMPDATA.objtypesEnum.objtypeTankSummary, COMPDATA.objtypesEnum.objtypeValveSummary, COMPDATA.objtypesEnum.objtypeHexSummary, COMPDATA.objtypesEnum.objtypeJct
                    NewIndex = JctIndexFromTag(ObjectTag)
            End Select
            ' Dictionary.Add throws on an existing key; the Try makes that a silent no-op.
            Me.ObjectDictionary.Add(ObjectTag, NewIndex)
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' ContainsValue is a linear scan over all entries. The key comes from the component's Number.
    ''' </summary>
    Friend Sub AddObjectIndex(ByVal ObjectIndex As Integer)
        Dim NewIndex As Integer

        Try
            If Me.ObjectDictionary.ContainsValue(ObjectIndex) = True Then
                Exit Sub
            Else
            End If

            Select Case Me.DASetObjType
                Case COMPDATA.objtypesEnum.objtypePipe
                    NewIndex = PipeObj(ObjectIndex).Number
                Case COMPDATA.objtypesEnum.objtypePumpSummary, COMPDATA.objtypesEnum.objtypeTankSummary, COMPDATA.objtypesEnum.objtypeValveSummary, COMPDATA.objtypesEnum.objtypeHexSummary, COMPDATA.objtypesEnum.objtypeJct
                    NewIndex = JctObj(ObjectIndex).Number
            End Select
            Me.ObjectDictionary.Add(NewIndex, ObjectIndex)
        Catch ex As Exception
        End Try
    End Sub
    Friend Function IsObjectTagUsed(ByRef ObjectTag As Integer) As Boolean
        Return Me.ObjectDictionary.ContainsKey(ObjectTag)
    End Function
    Friend Function IsObjectIndexUsed(ByRef ObjectIndex As Integer) As Boolean
        Return Me.ObjectDictionary.ContainsValue(ObjectIndex)
    End Function

    'Removing objects -------------------------------------------------
    Friend Sub RemoveObjectTag(ByVal ObjectTag As Integer)
        Try
            Me.ObjectDictionary.Remove(ObjectTag)
        Catch ex As Exception
        End Try
    End Sub
    Friend Sub ClearAllObjects()
        Me.ObjectDictionary.Clear()
    End Sub

    'Utilities --------------------------------------------------------
    Friend Sub CopyObjectListTo(ByRef TargetObjList As SortedDictionary(Of Integer, Integer))
        Dim ObjTag As Integer

        TargetObjList.Clear()
        For Each ObjTag In Me.ObjectDictionary.Keys
            TargetObjList.Add(ObjTag, Me.ObjectDictionary(ObjTag))
        Next
    End Sub
    Friend Function NumObjectsListed() As Integer
        Return Me.ObjectDictionary.Count
    End Function
    ''' <summary>
    ''' ListIndex is one-based and follows ascending tag order, because SortedDictionary orders by
    ''' key. A scan is O(n), and out of range returns 0. With tags {5, 9, 12}, GetObjectTagInList(2)
    ''' gives 9.
    ''' </summary>
    Friend Function GetObjectIndexInList(ByVal ListIndex As Integer) As Integer
        Dim CurrentIndex As Integer
        Dim ObjTag As Integer

        CurrentIndex = 0
        For Each ObjTag In Me.ObjectDictionary.Values
            CurrentIndex += 1
            If CurrentIndex = ListIndex Then
                Return ObjTag
            End If
        Next
        Return 0
    End Function
    Friend Function GetObjectTagInList(ByVal ListIndex As Integer) As Integer
        Dim CurrentIndex As Integer
        Dim ObjTag As Integer

        CurrentIndex = 0
        For Each ObjTag In Me.ObjectDictionary.Keys
            CurrentIndex += 1
            If CurrentIndex = ListIndex Then
                Return ObjTag
            End If
        Next
        Return 0
    End Function

    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '                 This code uses the alert sets
    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++

    'Individual design alerts will be activated if an Any set triggers it 
    '   or
    'The entire design alert set will be activated if the All set is triggered
    Friend Sub CheckDAHitStatus(ByVal TimeStep As Long)

    End Sub
    Friend Sub CheckDAHitStatusForceSets(ByVal ForceSetID As Integer, ByVal ForceValues() As Single, ByVal TimeStep As Long)

    End Sub

    Friend Sub ResetAllDAHitStatus()
        Dim NumObjects As Integer       'Number of objects assigned to the Design Alert Set (if it's a normal object type like pipe or junction)
        Dim ParamIndex As Integer       'Iterator
        Dim ObjTagArray() As Integer    'Array of object Tags to pass to ResetAllDAHtStatus for every DA Param in this DA set
        Dim ObjIndexArray() As Integer  'Array of object Indices to pass to ResetAllDAHtStatus for every DA Param in this DA set
        Dim ObjHitArray() As Integer    'Array of Hit Status flags, all set to 0 (unhit) to pass to ResetAllDAHtStatus for every DA Param in this DA set
        Dim PipeTag As Integer, JctTag As Integer, PumpTag As Integer, ValveTag As Integer, ForceTag As Integer

        Select Case Me.DASetObjType
            Case COMPDATA.objtypesEnum.objtypePipe
                ' ReDim(n) makes n + 1 slots. With 3 objects the slots are 0..3 and 1..3 are
                ' filled.
                ReDim ObjTagArray(Me.ObjectDictionary.Count)        'not using slot zero, so the +1 is necessary (ObjectDictionary.Count is 1 less than the index needed)
                ReDim ObjIndexArray(Me.ObjectDictionary.Count)
                ReDim ObjHitArray(Me.ObjectDictionary.Count)
                NumObjects = 0
                For Each PipeTag In Me.ObjectDictionary.Keys
                    NumObjects += 1
                    ObjTagArray(NumObjects) = PipeTag
                    ObjIndexArray(NumObjects) = Me.ObjectDictionary(PipeTag)
                    ObjHitArray(NumObjects) = 0
                Next

            Case COMPDATA.objtypesEnum.objtypeJct
                ReDim ObjTagArray(Me.ObjectDictionary.Count)        'not using slot zero, so the +1 is necessary (ObjectDictionary.Count is 1 less than the index needed)
                ReDim ObjIndexArray(Me.ObjectDictionary.Count)
                ReDim ObjHitArray(Me.ObjectDictionary.Count)
                NumObjects = 0
                For Each JctTag In Me.ObjectDictionary.Keys
                    NumObjects += 1
                    ObjTagArray(NumObjects) = JctTag
                    ObjIndexArray(NumObjects) = Me.ObjectDictionary(JctTag)
                    ObjHitArray(NumObjects) = 0
                Next

            Case COMPDATA.objtypesEnum.objtypePumpSummary
                ReDim ObjTagArray(Me.ObjectDictionary.Count)        'not using slot zero, so the +1 is necessary (ObjectDictionary.Count is 1 less than the index needed)
                ReDim ObjIndexArray(Me.ObjectDictionary.Count)
                ReDim ObjHitArray(Me.ObjectDictionary.Count)
                NumObjects = 0
                For Each PumpTag In Me.ObjectDictionary.Keys
                    NumObjects += 1
                    ObjTagArray(NumObjects) = PumpTag
                    ObjIndexArray(NumObjects) = Me.ObjectDictionary(PumpTag)
                    ObjHitArray(NumObjects) = 0
                Next

            Case COMPDATA.objtypesEnum.objtypeValveSummary
                ReDim ObjTagArray(Me.ObjectDictionary.Count)        'not using slot zero, so the +1 is necessary (ObjectDictionary.Count is 1 less than the index needed)
                ReDim ObjIndexArray(Me.ObjectDictionary.Count)
                ReDim ObjHitArray(Me.ObjectDictionary.Count)
                NumObjects = 0
                For Each ValveTag In Me.ObjectDictionary.Keys
                    NumObjects += 1
                    ObjTagArray(NumObjects) = ValveTag
                    ObjIndexArray(NumObjects) = Me.ObjectDictionary(ValveTag)
                    ObjHitArray(NumObjects) = 0
                Next

            Case COMPDATA.objtypesEnum.objtypeForceSet
                ReDim ObjTagArray(Me.ObjectDictionary.Count)        'not using slot zero, so the +1 is necessary (ObjectDictionary.Count is 1 less than the index needed)
                ReDim ObjIndexArray(Me.ObjectDictionary.Count)
                ReDim ObjHitArray(Me.ObjectDictionary.Count)
                NumObjects = 0
                For Each ForceTag In Me.ObjectDictionary.Keys
                    NumObjects += 1
                    ObjTagArray(NumObjects) = ForceTag
                    ObjIndexArray(NumObjects) = Me.ObjectDictionary(ForceTag)
                    ObjHitArray(NumObjects) = 0
                Next
            ' For Hex and Tank summary sets the arrays stay Nothing and NumObjects stays 0 when
            ' passed to each item.
            Case COMPDATA.objtypesEnum.objtypeHexSummary
            Case COMPDATA.objtypesEnum.objtypeTankSummary
        End Select
        For ParamIndex = 1 To Me.NumDesignAlertParams
            Me.DesignAlertParam(ParamIndex).ResetAllDAHitStatus(Me.DASetObjType, NumObjects, ObjTagArray, ObjIndexArray, ObjHitArray)
        Next
    End Sub

    'For Debugging
    Friend Sub dbgPrintAllHitStatus()
        Dim ParamIndex As Integer       'Iterator

        For ParamIndex = 1 To Me.NumDesignAlertParams
            Me.DesignAlertParam(ParamIndex).dbgPrintAllHitStatus()
        Next
    End Sub

    Friend Sub GetOutputDisplayStrings(ByRef CheckObjectType As COMPDATA.objtypesEnum, ByRef NumItemsInHitString As Integer, ByRef HitDispString() As String)
        Dim ParamIndex As Integer       'Iterator

        For ParamIndex = 1 To Me.NumDesignAlertParams
            Me.DesignAlertParam(ParamIndex).GetOutputDisplayStrings(CheckObjectType, NumItemsInHitString, HitDispString)
        Next
    End Sub
    ''' <summary>
    ''' Must match what GetOutFileRecArray writes: the set ID and the parameter count, plus each
    ''' item's records. For example, two items reporting 5 and 7 records give 2 + 5 + 7 = 14.
    ''' </summary>
    Friend Function GetTotalDAOutputRecords() As Integer
        Dim ParamIndex As Integer           'Iterator
        Dim RecCount As Integer             'this is the current record count

        RecCount = 2        '2 because of the DA set ID and the number of parameters
        For ParamIndex = 1 To Me.NumDesignAlertParams
            RecCount += Me.DesignAlertParam(ParamIndex).GetTotalDAOutputRecords()
        Next
        Return RecCount

    End Function
    ''' <summary>
    ''' TempCount is a shared cursor that is incremented before each write. If the caller starts it
    ''' at 0, the DASetID lands in OutFileRecs(1) and the count in OutFileRecs(2).
    ''' </summary>
    Friend Sub GetOutFileRecArray(ByRef NumRecords As Integer, ByRef OutFileRecs() As Integer, ByRef TempCount As Integer)
        Dim RecIndex As Integer

        Try
            TempCount += 1
            OutFileRecs(TempCount) = Me.DASetID
            TempCount += 1
            OutFileRecs(TempCount) = Me.NumDesignAlertParams

            For RecIndex = 1 To Me.NumDesignAlertParams
                Me.DesignAlertParam(RecIndex).GetOutFileRecArray(NumRecords, OutFileRecs, TempCount)
            Next
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Reading starts at the count record, so on entry CurrentRecord must point at the DASetID
    ''' record that GetOutFileRecArray wrote just before the count.
    ''' </summary>
    Friend Sub SetOutFileRecArray(ByRef NumRecords As Integer, ByRef OutFileRecs() As Integer, ByRef ReadNumNumRecsPerObj As Integer, ByRef CurrentRecord As Integer)
        Dim ParamIndex As Integer
        Dim RecIndex As Integer
        Dim NumParamsInFile As Integer
        Dim ObjType As COMPDATA.objtypesEnum
        Dim ParamID As Integer
        Dim NumObjectsInFile As Integer
        Dim FindIndex As Integer

        Try
            CurrentRecord += 1
            NumParamsInFile = OutFileRecs(CurrentRecord)
            ' Two records per parameter (ParamID, then ObjType) are read here before the item
            ' reads its own. File parameter N is loaded into DesignAlertParam(N) when that one has
            ' the same ParamID and type, else into the first parameter that has them; records of a
            ' parameter the set no longer has are skipped.
            For RecIndex = 1 To NumParamsInFile
                CurrentRecord += 1
                ParamID = OutFileRecs(CurrentRecord)
                CurrentRecord += 1
                ObjType = OutFileRecs(CurrentRecord)
                ParamIndex = 0
                If RecIndex <= Me.NumDesignAlertParams AndAlso Me.DesignAlertParam(RecIndex).Parameter = ParamID AndAlso Me.DesignAlertParam(RecIndex).ObjType = ObjType Then
                    ParamIndex = RecIndex
                Else
                    For FindIndex = 1 To Me.NumDesignAlertParams
                        If Me.DesignAlertParam(FindIndex).Parameter = ParamID AndAlso Me.DesignAlertParam(FindIndex).ObjType = ObjType Then
                            ParamIndex = FindIndex
                            Exit For
                        End If
                    Next
                End If
                If ParamIndex > 0 Then
                    Me.DesignAlertParam(ParamIndex).SetOutFileRecArray(NumRecords, OutFileRecs, ReadNumNumRecsPerObj, CurrentRecord)
                Else
                    'skip the records stored for this parameter
                    CurrentRecord += 1
                    NumObjectsInFile = OutFileRecs(CurrentRecord)
                    CurrentRecord += NumObjectsInFile * ReadNumNumRecsPerObj
                End If
            Next
        Catch ex As Exception

        End Try

    End Sub

End Class
