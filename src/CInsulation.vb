Friend Class CInsulation

    Private mvarName As String
    Friend DBSourceNum As Integer
    'this is a duplicate of an existing object
    Friend Duplicate As Boolean
    'the insulation data cannot be edited
    Friend InsulationReadOnly As Boolean

    Private mvarNumPhysicalPropertyTypes As Integer
    Private mvarPropertyUnits() As String

    Private mvarCurveFitType() As Integer
    Private mvarNumCurveFitConsts() As Integer 'Number of curve fit constants
    'View this as a table with 3 rows, mvarNumCurveFitConsts columns
    Private mvarCurveFitConstant(,) As Single
    Friend TemperatureUnits As String
    Friend MaxTemp As Single
    Friend MinTemp As Single

    Private mvarNumRawDataSets As Integer
    Private mvarRawDataSet As CRawDataSet

    Private mvarVersion As Integer
    Private mvarParseErrFlag As Integer

    ' This function returns the index to the property in the row of the control point
    ' table on the insulation block which cooresponds to the insulation property
    ' specified by the input argument.  For the insulation block, we do not store the
    ' control points as linear interpolations, but as a polynomial curve fit which
    ' represents wall conductivity as a function of wall temperature.

    Friend Function InterpolatedColumn(ByRef propertyIndex As Integer) As Integer
        'The parameter "propertyIndex" tells us which row we want the control point
        '   index for (which variable do we want))
        Select Case propertyIndex
            ' Any other index returns 0.
            Case 1
                ' What is the control point index for wall temperature?
                InterpolatedColumn = 1
        End Select

    End Function

    Friend Property Name() As String
        Get
            Name = mvarName
        End Get
        Set(ByVal Value As String)
            mvarName = Value
        End Set
    End Property

    Default Friend Property CurveFitConstant(ByVal PropertyType As Integer, ByVal Index As Integer) As Single
        Get
            If EXE_Mode Then
                On Error Resume Next
            End If

            ' An Index outside 0 To count - 1 leaves the result at its default, so the getter
            ' returns 0 for it.
            If Index >= 0 And Index < NumCurveFitConsts(PropertyType) Then
                CurveFitConstant = mvarCurveFitConstant(PropertyType, Index)
            End If
        End Get
        Set(ByVal Value As Single)
            If EXE_Mode Then
                On Error Resume Next
            End If

            If Index >= 0 And Index < NumCurveFitConsts(PropertyType) Then
                mvarCurveFitConstant(PropertyType, Index) = Value
            Else
                mvarCurveFitConstant(PropertyType, Index) = 0.0!
            End If
        End Set
    End Property

    Friend Property CurveFitType(ByVal PropertyType As Integer) As Integer
        Get
            CurveFitType = mvarCurveFitType(PropertyType)
        End Get
        Set(ByVal Value As Integer)
            mvarCurveFitType(PropertyType) = Value
        End Set
    End Property

    Friend Property NumCurveFitConsts(ByVal PropertyType As Integer) As Integer
        Get


            NumCurveFitConsts = mvarNumCurveFitConsts(PropertyType)
        End Get
        Set(ByVal Value As Integer)
            mvarNumCurveFitConsts(PropertyType) = Value
        End Set
    End Property
    Public ReadOnly Property PhysicalPropertyIsPolynomial(ByVal propertyIndex As Integer) As Boolean
        Get
            ' Only wall temperature (index 1) is held as a polynomial. Any other index returns
            ' False.
            Select Case propertyIndex

                Case 0 'thermal conductivity
                    PhysicalPropertyIsPolynomial = False


                Case 1 'wall temperature
                    PhysicalPropertyIsPolynomial = True

                Case 2 'fraction effective
                    PhysicalPropertyIsPolynomial = False


            End Select

        End Get
    End Property
    Public ReadOnly Property PhysicalPropertyIsUsed(ByVal propertyIndex As Integer) As Boolean
        Get
            Select Case propertyIndex

                Case 0 'thermal conductivity
                    PhysicalPropertyIsUsed = True

                Case 1 'wall temperature
                    PhysicalPropertyIsUsed = True

                Case 2 'fraction effective
                    PhysicalPropertyIsUsed = False


            End Select

        End Get
    End Property

    Friend Property PropertyUnits(ByVal PropertyType As Integer) As String
        Get
            PropertyUnits = mvarPropertyUnits(PropertyType)
        End Get
        Set(ByVal Value As String)
            mvarPropertyUnits(PropertyType) = Value
        End Set
    End Property

    Friend ReadOnly Property Version() As Integer
        Get
            Version = mvarVersion
        End Get
    End Property

    Friend ReadOnly Property NumRawDataSets() As Integer
        Get
            NumRawDataSets = mvarNumRawDataSets
        End Get
    End Property

    Friend Property RawDataSet() As CRawDataSet
        Get
            If EXE_Mode Then
                On Error Resume Next
            End If
            RawDataSet = mvarRawDataSet
        End Get
        Set(ByVal Value As CRawDataSet)
            If EXE_Mode Then
                On Error Resume Next
            End If
            mvarRawDataSet = Value
        End Set
    End Property


    Friend Function BuildData() As String

        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim i, j As Integer
        Dim mysepChar, st_data As String

        Dim myCommonSeptype As sepTypeEnum = sepTypeEnum.SepTypeComma
        mysepChar = GetSepTypeCharacter(myCommonSeptype)

        ' Field order here must match ParseData exactly, since fields are read back by position.
        ' With the default 5 constants per property the record has 6 header fields, 3 blocks of 4
        ' + 5 fields, and 1 raw-set count, 34 fields in all.
        st_data = Name
        st_data = st_data & "," & CDecimalWrite(ToSTR(mvarVersion))
        st_data = st_data & mysepChar & TemperatureUnits
        st_data = st_data & mysepChar & CDecimalWrite(ToSTR(MaxTemp))
        st_data = st_data & mysepChar & CDecimalWrite(ToSTR(MinTemp))
        ' The property count is written as 3 to match the loop below. ParseData reads it and
        ' discards it.
        st_data = st_data & mysepChar & CDecimalWrite(ToSTR(3))

        For i = 0 To 2

            st_data = st_data & mysepChar & CDecimalWrite(ToSTR(i))
            st_data = st_data & mysepChar & PropertyUnits(i)
            st_data = st_data & mysepChar & CDecimalWrite(ToSTR(CurveFitType(i)))
            st_data = st_data & mysepChar & CDecimalWrite(ToSTR(NumCurveFitConsts(i)))

            For j = 0 To NumCurveFitConsts(i) - 1
                st_data = st_data & mysepChar & CDecimalWrite(ToSTR(mvarCurveFitConstant(i, j)))
            Next j


        Next i

        ' Forcing the count to 0 when no set exists keeps the written count consistent with the
        ' data that follows, so ParseData will not look for a raw data set.
        If mvarRawDataSet Is Nothing Then
            mvarNumRawDataSets = 0
        End If


        st_data = st_data & "," & CDecimalWrite(ToSTR(mvarNumRawDataSets))
        If mvarNumRawDataSets > 0 Then
            st_data = st_data & "," & mvarRawDataSet.BuildDataSetData(True)
        End If


        BuildData = st_data

    End Function


    Friend Sub CopyMeFromPhysicalProperties(ByRef OtherInsulationObj As CInsulation)

        If EXE_Mode Then
            On Error Resume Next
        End If


        Dim i, j As Integer

        With OtherInsulationObj

            TemperatureUnits = .TemperatureUnits

            MaxTemp = .MaxTemp
            MinTemp = .MinTemp

            For i = 0 To 2


                PropertyUnits(i) = .PropertyUnits(i)

                CurveFitType(i) = .CurveFitType(i)
                ' The count must be copied before the constants, because the CurveFitConstant
                ' setter checks Index against this object's own count.
                NumCurveFitConsts(i) = .NumCurveFitConsts(i)

                For j = 0 To NumCurveFitConsts(i) - 1
                    ' The local table stays 3 by 5 as sized in the constructor, so a source count
                    ' above 5 puts j outside it.
                    CurveFitConstant(i, j) = .CurveFitConstant(i, j)

                Next j

            Next i
        End With

    End Sub

    ''' <summary>
    ''' Only the name, DBSourceNum and the read-only flag are copied here. Curve fits and units come
    ''' from CopyMeFromPhysicalProperties, and the raw data set is copied by neither.
    ''' </summary>
    Friend Sub CopyMeFrom(ByRef OtherInsulationObj As CInsulation)

        If EXE_Mode Then
            On Error Resume Next
        End If

        With OtherInsulationObj

            Name = .Name
            DBSourceNum = .DBSourceNum

            InsulationReadOnly = .InsulationReadOnly

        End With
    End Sub


    'By calling this routine, the custom data are read FROM THE CUSTOM DATA FILE, and the CURRENT OBJECT
    ' is loaded with the data.
    Friend Sub SetUpCustomData(ByRef ErrFlag As Integer)

        Dim myFileName As String
        Dim i, j As Integer

        Dim vFileHandle As Integer
        Dim MyRec As Integer
        Dim mySepType As Integer
        Dim MyString As String
        Dim DBBuffer As String

        Try

            '-1 = Tab Separated, 0 = Space Separated, 1 = Comma Separated

            ErrFlag = 0
            mySepType = 0
            myFileName = DatabaseObj(DBSourceNum).FileName

            vFileHandle = FreeFile()
            FileOpen(vFileHandle, myFileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)

            'NOTE THAT IF WE HAVE USER DATA, THE FIRST SECTION MUST BE FOUND
            FindHeading(vFileHandle, DatabaseObj(1).GetDBSectionHeader(16, False), ErrFlag, False, False)
            If ErrFlag Then
                FileClose(vFileHandle)
                Exit Sub
            End If

            'Note that index number does not help; we must loop through
            '  all user data until we find one with the explicit matching name of
            '  the object.  An exact match is required.
            'We only loop for a specified, finite number of items in case
            '  data has been tampered with.
            'If the data is missing, the routine exits

            ReadNumberOfItems(vFileHandle, "Number", MyRec, ErrFlag, False)
            If ErrFlag <> 0 Then
                FileClose(vFileHandle)
                Exit Sub
            End If

            ' The loop is limited to the record count read from the file. A count of 0 or less
            ' reads no lines.
            For i = 1 To MyRec
                j = 1
                ' Reading past the end of the file raises an error, which the Catch turns into
                ' ErrFlag = 1.
                MyString = LineInput(vFileHandle)
                GetStringData((MyString), j, mySepType, DBBuffer, ErrFlag, True)

                ' The match is made on the name field alone. The first matching record wins, and
                ' the lines after it are not read.
                If DBBuffer = Name Then
                    ParseData(MyString, j)
                    ErrFlag = mvarParseErrFlag
                    FileClose(vFileHandle)
                    Exit Sub
                End If

            Next i

            ' When no record matches, the file is closed and the object keeps its current data.
            FileClose(vFileHandle)

        Catch ex As Exception
            WriteLog(ex)
            FileClose(vFileHandle)
            ErrFlag = 1
        End Try

    End Sub

    Friend Function PhysicalPropertyUnitFamily(ByRef propertyIndex As Integer) As Integer
        ' Indexes other than 0, 1 and 2 return 0.
        Select Case propertyIndex
            Case 0 'thermal conductivity
                PhysicalPropertyUnitFamily = 8
            Case 1 'wall temperature
                PhysicalPropertyUnitFamily = 15
            Case 2 'fraction effective
                PhysicalPropertyUnitFamily = 16
        End Select

    End Function
    Friend Sub New()

        Call Class_Initialize_Renamed()

    End Sub
    Private Sub Class_Initialize_Renamed()

        Dim i, j As Integer

        ReDim mvarCurveFitType(2)
        ReDim mvarNumCurveFitConsts(2)
        ReDim mvarPropertyUnits(2)

        TemperatureUnits = "None"
        MaxTemp = 0.0#
        MinTemp = 0.0#
        mvarNumPhysicalPropertyTypes = 2

        For i = 0 To 2
            mvarCurveFitType(i) = 1
            mvarNumCurveFitConsts(i) = 5

            ' Each pass reallocates the whole table without Preserve, so only the last pass (i =
            ' 2) decides its shape: 3 rows by 5 columns, all zero.
            ReDim mvarCurveFitConstant(i, mvarNumCurveFitConsts(i) - 1)

            For j = 0 To mvarNumCurveFitConsts(i) - 1
                mvarCurveFitConstant(i, j) = 0.0#
            Next j

            mvarPropertyUnits(i) = "None"
        Next i

        mvarVersion = 1

    End Sub


    Private Sub ParseData(ByRef DataString As String, ByRef IPos As Integer)

        Dim j, i, ErrFlag As Integer


        Dim mySepType As Integer
        Dim DummyInteger As Integer
        Dim DummyDouble As Integer
        mySepType = 0
        ' Parsing restarts at the beginning of the line, so the name is read again over the one
        ' just matched.
        IPos = 1

        'Get the name of this object
        GetStringData(DataString, IPos, mySepType, Name, ErrFlag, True)

        GetIntegerData(DataString, IPos, mySepType, mvarVersion, ErrFlag)
        GetStringData(DataString, IPos, mySepType, TemperatureUnits, ErrFlag, True)
        GetSingleData(DataString, IPos, mySepType, MaxTemp, ErrFlag)
        GetSingleData(DataString, IPos, mySepType, MinTemp, ErrFlag)
        ' This reads the property count written by BuildData. It is not used, because the loop
        ' always reads three blocks.
        GetIntegerData(DataString, IPos, mySepType, DummyInteger, ErrFlag)

        For i = 0 To 2

            ' This reads the property index written before each block, which is discarded. Block i
            ' is stored by position alone.
            GetIntegerData(DataString, IPos, mySepType, DummyDouble, ErrFlag)
            GetStringData(DataString, IPos, mySepType, mvarPropertyUnits(i), ErrFlag, True)
            GetIntegerData(DataString, IPos, mySepType, mvarCurveFitType(i), ErrFlag)
            ' The constant count comes from the file. The table was sized for 5 per row in the
            ' constructor, and a larger count puts the reads below outside it.
            GetIntegerData(DataString, IPos, mySepType, mvarNumCurveFitConsts(i), ErrFlag)

            'get the curve fit constants starting with the constant
            For j = 0 To mvarNumCurveFitConsts(i) - 1
                GetSingleData(DataString, IPos, mySepType, mvarCurveFitConstant(i, j), ErrFlag)
            Next j

        Next i

        'Data sets
        GetIntegerData(DataString, IPos, mySepType, DummyInteger, ErrFlag)
        ' ErrFlag at this point reflects the previous reads, so a failed count read leaves the
        ' object with no raw data set.
        mvarParseErrFlag = ErrFlag
        If (ErrFlag = 0) And (DummyInteger > 0) Then

            mvarNumRawDataSets = DummyInteger
            mvarRawDataSet = Nothing

            mvarRawDataSet = New CRawDataSet
            mvarRawDataSet.ParseDataSetData(DataString, IPos, True)


        Else
            mvarNumRawDataSets = 0
            mvarRawDataSet = Nothing

        End If


    End Sub

    Friend Sub CreateRawDataSet(ByRef LocalRawDataObj As CRawDataSet)


        mvarRawDataSet = Nothing

        mvarRawDataSet = New CRawDataSet

        ' The new set is filled from the caller's object rather than holding that object itself.
        mvarRawDataSet.CopyMeFrom(LocalRawDataObj)
        mvarNumRawDataSets = 1

    End Sub

    Friend Sub DestroyRawDataSet()

        mvarRawDataSet = Nothing
        mvarNumRawDataSets = 0

    End Sub


    Private Sub Class_Terminate_Renamed()

        'Kill the raw data if it has not been done
        DestroyRawDataSet()


    End Sub

End Class
