''' <summary>
''' One parameter of a design alert set: an output parameter of the set's object type, whether it
''' is a minimum or a maximum, the alert value and its units. It also keeps the hit status of each
''' object the set is applied to, which the output file stores and reads back.
''' </summary>
Friend Class CDesignAlertItem

    Friend ObjType As COMPDATA.objtypesEnum                     'Component ObjType, always the set's type
    Friend Parameter As Integer                                 'Output parameter index (negative = slurry parameter for pipes)
    Friend MinMax As Integer                                    '1 = Max, any other value = Min
    Friend Value As Single                                      'Alert value in Units
    Friend Units As String = "None"                             'Units of Value

    '   -- Hit status of the objects the set is applied to (one-based) --
    Private NumObjects As Integer
    Private ObjTags() As Integer
    Private ObjIndices() As Integer
    Private ObjHits() As Integer

    ''' <summary>
    ''' Written by BuildData and read by ParseData in this order: parameter, min/max, value, units.
    ''' </summary>
    Friend Function BuildData() As String
        Dim sint As String

        sint = Me.Parameter.ToString
        sint = sint & "," & Me.MinMax.ToString
        sint = sint & "," & CDecimalWrite(ToSTR(Me.Value))
        sint = sint & "," & RemoveFluidComma(Me.Units)
        Return sint

    End Function
    Friend Sub ParseData(ByRef DataString As String, ByRef DataPosition As Integer, ByRef SepType As Integer, ByRef ErrFlag As Integer)
        Dim TempInt As Integer
        Dim TempSingle As Single
        Dim TempString As String = ""

        Call GetIntegerData(DataString, DataPosition, SepType, TempInt, ErrFlag)
        Me.Parameter = TempInt
        Call GetIntegerData(DataString, DataPosition, SepType, TempInt, ErrFlag)
        Me.MinMax = TempInt
        Call GetSingleData(DataString, DataPosition, SepType, TempSingle, ErrFlag)
        Me.Value = TempSingle
        Call GetStringData(DataString, DataPosition, SepType, TempString, ErrFlag)
        Me.Units = AddFluidComma(TempString)

    End Sub

    ''' <summary>
    ''' "Max Velocity 10 m/s": the min/max word, the parameter's output name and the value with
    ''' its units (no units when the units are None).
    ''' </summary>
    Friend Function GetDisplayString() As String
        Dim DisplayString As String

        If Me.MinMax = 1 Then
            DisplayString = "Max "
        Else
            DisplayString = "Min "
        End If
        DisplayString = DisplayString & GetParameterName()
        If UnitsExist(Me.Units) Then
            DisplayString = DisplayString & " " & ToSTR(Me.Value) & " " & Me.Units.Trim
        Else
            DisplayString = DisplayString & " " & ToSTR(Me.Value)
        End If
        Return DisplayString

    End Function
    Private Function GetParameterName() As String
        Try
            Select Case Me.ObjType
                Case COMPDATA.objtypesEnum.objtypePipe
                    If Me.Parameter >= 0 Then
                        Return StripAvgMaxMinWords(PipeOutputParams(Me.Parameter).OutputCtrlName)
                    Else
                        Return StripAvgMaxMinWords(SlurryOutputParams(System.Math.Abs(Me.Parameter)).OutputCtrlName)
                    End If
                Case COMPDATA.objtypesEnum.objtypeJct
                    Return StripAvgMaxMinWords(JctOutputParams(Me.Parameter).OutputCtrlName)
                Case COMPDATA.objtypesEnum.objtypePumpSummary
                    Return StripAvgMaxMinWords(PumpSumOutputParams(Me.Parameter).OutputCtrlName)
                Case COMPDATA.objtypesEnum.objtypeValveSummary
                    Return StripAvgMaxMinWords(ValveSumOutputParams(Me.Parameter).OutputCtrlName)
                Case COMPDATA.objtypesEnum.objtypeHexSummary
                    Return StripAvgMaxMinWords(HexSumOutputParams(Me.Parameter).OutputCtrlName)
                Case COMPDATA.objtypesEnum.objtypeTankSummary
                    Return StripAvgMaxMinWords(TankSumOutputParams(Me.Parameter).OutputCtrlName)
                Case COMPDATA.objtypesEnum.objtypeForceSet
                    Return StripAvgMaxMinWords(ForceSumOutputParams(Me.Parameter).OutputCtrlName)
            End Select
        Catch ex As Exception
        End Try
        Return "Parameter " & Me.Parameter.ToString

    End Function

    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '                 Hit status of the objects
    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++

    ''' <summary>
    ''' Takes copies of the set's object lists; every object starts unhit.
    ''' </summary>
    Friend Sub ResetAllDAHitStatus(ByVal SetObjType As COMPDATA.objtypesEnum, ByVal NumSetObjects As Integer, ByVal ObjTagArray() As Integer, ByVal ObjIndexArray() As Integer, ByVal ObjHitArray() As Integer)
        Dim ObjIndex As Integer

        Me.ObjType = SetObjType
        Me.NumObjects = NumSetObjects
        ReDim ObjTags(NumObjects)
        ReDim ObjIndices(NumObjects)
        ReDim ObjHits(NumObjects)
        For ObjIndex = 1 To NumObjects
            If ObjTagArray IsNot Nothing Then ObjTags(ObjIndex) = ObjTagArray(ObjIndex)
            If ObjIndexArray IsNot Nothing Then ObjIndices(ObjIndex) = ObjIndexArray(ObjIndex)
            If ObjHitArray IsNot Nothing Then ObjHits(ObjIndex) = ObjHitArray(ObjIndex)
        Next

    End Sub
    Friend Sub dbgPrintAllHitStatus()
        Dim ObjIndex As Integer

        Debug.Print("Design alert parameter " & Me.Parameter.ToString & " (" & GetDisplayString() & "), " & Me.NumObjects.ToString & " objects")
        For ObjIndex = 1 To Me.NumObjects
            Debug.Print("   Tag " & ObjTags(ObjIndex).ToString & " Index " & ObjIndices(ObjIndex).ToString & " Hit " & ObjHits(ObjIndex).ToString)
        Next

    End Sub
    ''' <summary>
    ''' Adds one line per hit object of the asked type to HitDispString (one-based,
    ''' NumItemsInHitString counts them).
    ''' </summary>
    Friend Sub GetOutputDisplayStrings(ByRef CheckObjectType As COMPDATA.objtypesEnum, ByRef NumItemsInHitString As Integer, ByRef HitDispString() As String)
        Dim ObjIndex As Integer
        Dim ObjName As String

        If CheckObjectType <> Me.ObjType Then Exit Sub
        For ObjIndex = 1 To Me.NumObjects
            If ObjHits(ObjIndex) <> 0 Then
                If Me.ObjType = COMPDATA.objtypesEnum.objtypePipe Then
                    ObjName = "P" & ObjTags(ObjIndex).ToString
                Else
                    ObjName = "J" & ObjTags(ObjIndex).ToString
                End If
                NumItemsInHitString += 1
                If HitDispString Is Nothing Then
                    ReDim HitDispString(NumItemsInHitString)
                ElseIf HitDispString.GetUpperBound(0) < NumItemsInHitString Then
                    ReDim Preserve HitDispString(NumItemsInHitString)
                End If
                HitDispString(NumItemsInHitString) = ObjName & ": " & GetDisplayString()
            End If
        Next

    End Sub
    ''' <summary>
    ''' Must match GetOutFileRecArray: parameter, object type and object count, then
    ''' CDesignAlertManager.NumOutFileRecsPerObj records (tag, index, hit) per object.
    ''' </summary>
    Friend Function GetTotalDAOutputRecords() As Integer
        Return 3 + Me.NumObjects * CDesignAlertManager.NumOutFileRecsPerObj
    End Function
    Friend Sub GetOutFileRecArray(ByRef NumRecords As Integer, ByRef OutFileRecs() As Integer, ByRef TempCount As Integer)
        Dim ObjIndex As Integer

        TempCount += 1
        OutFileRecs(TempCount) = Me.Parameter
        TempCount += 1
        OutFileRecs(TempCount) = CInt(Me.ObjType)
        TempCount += 1
        OutFileRecs(TempCount) = Me.NumObjects
        For ObjIndex = 1 To Me.NumObjects
            TempCount += 1
            OutFileRecs(TempCount) = ObjTags(ObjIndex)
            TempCount += 1
            OutFileRecs(TempCount) = ObjIndices(ObjIndex)
            TempCount += 1
            OutFileRecs(TempCount) = ObjHits(ObjIndex)
        Next

    End Sub
    ''' <summary>
    ''' The set has already read this parameter's ID and object type; CurrentRecord points at the
    ''' object type record. Objects are matched by tag; records of objects no longer in the set are
    ''' skipped.
    ''' </summary>
    Friend Sub SetOutFileRecArray(ByRef NumRecords As Integer, ByRef OutFileRecs() As Integer, ByRef ReadNumNumRecsPerObj As Integer, ByRef CurrentRecord As Integer)
        Dim NumObjectsInFile As Integer
        Dim FileIndex As Integer
        Dim ObjIndex As Integer
        Dim FileTag As Integer
        Dim FirstRecord As Integer

        CurrentRecord += 1
        NumObjectsInFile = OutFileRecs(CurrentRecord)
        For FileIndex = 1 To NumObjectsInFile
            FirstRecord = CurrentRecord + 1
            FileTag = OutFileRecs(FirstRecord)
            For ObjIndex = 1 To Me.NumObjects
                If ObjTags(ObjIndex) = FileTag Then
                    If ReadNumNumRecsPerObj >= 3 Then
                        ObjHits(ObjIndex) = OutFileRecs(FirstRecord + 2)
                    ElseIf ReadNumNumRecsPerObj = 2 Then
                        ObjHits(ObjIndex) = OutFileRecs(FirstRecord + 1)
                    End If
                    Exit For
                End If
            Next
            CurrentRecord += ReadNumNumRecsPerObj
        Next

    End Sub

End Class
