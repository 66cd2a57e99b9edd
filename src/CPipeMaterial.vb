Option Strict Off
Option Explicit On


''' <summary>
''' A pipe material of the material database (COMPDATA.PipeMaterialList): its name, geometry and
''' source database, its sizes (PipeSize, 1-based, each with its types), the friction and
''' insulation data sets given for the whole material (CPipeDataSets) and its physical properties
''' vs. temperature in the layout of CInsulation: 0 density (a constant), 1 thermal conductivity
''' (polynomial in temperature), 2 to 4 not used by this build; each with units, a curve fit type
''' (1 polynomial, 2 X-Y data in RawDataSet) and up to five constants.
''' </summary>
Friend Class CPipeMaterial

    Private Const DATA_ORIGIN As Integer = 0
    Private Const NUM_PROPERTIES As Integer = 5
    Private mvarMSTSourceDBIndex As Integer = -1
    Private mvarName As String = ""
    Private mvarGeometry As Integer
    Private mvarSizes As New List(Of CPipeSize)

    Private mvarPropertyUnits(NUM_PROPERTIES - 1) As String
    Private mvarCurveFitType(NUM_PROPERTIES - 1) As Integer
    Private mvarNumCurveFitConsts(NUM_PROPERTIES - 1) As Integer
    Private mvarCurveFitConstant(NUM_PROPERTIES - 1, 4) As Single
    Public TemperatureUnits As String = "None"
    Public MaxTemp As Single
    Public MinTemp As Single
    Private mvarNumRawDataSets As Integer
    Private mvarRawDataSet As CRawDataSet

    Public Sub New()
        Dim i As Integer
        For i = 0 To NUM_PROPERTIES - 1
            mvarPropertyUnits(i) = "None"
        Next i
    End Sub

    Public Property Name() As String
        Get
            Name = mvarName
        End Get
        Set(ByVal Value As String)
            mvarName = Value
        End Set
    End Property

    Public Property Geometry() As Integer
        Get
            Geometry = mvarGeometry
        End Get
        Set(ByVal Value As Integer)
            mvarGeometry = Value
        End Set
    End Property

#Region "Sizes"
    Public ReadOnly Property NumSizes() As Integer
        Get
            NumSizes = mvarSizes.Count
        End Get
    End Property

    Public ReadOnly Property PipeSize(ByVal Index As Integer) As CPipeSize
        Get
            PipeSize = Nothing
            If Index >= 1 And Index <= mvarSizes.Count Then PipeSize = mvarSizes(Index - 1)
        End Get
    End Property

    ''' <summary>Index (1-based) of the size named SizeName; 0 when the material has none.</summary>
    Public Function GetSizeIndex(ByVal SizeName As String) As Integer
        Dim i As Integer
        GetSizeIndex = 0
        For i = 0 To mvarSizes.Count - 1
            If String.Equals(mvarSizes(i).Name, SizeName, StringComparison.OrdinalIgnoreCase) Then Return i + 1
        Next i
    End Function

    ''' <summary>Adds the size SizeName unless the material has it already; returns its index.</summary>
    Public Function AddNewSize(ByVal SizeName As String) As Integer
        Dim NewSize As CPipeSize
        AddNewSize = GetSizeIndex(SizeName)
        If AddNewSize > 0 Then Exit Function
        NewSize = New CPipeSize
        NewSize.Name = SizeName
        NewSize.MaterialName = mvarName
        NewSize.ParentMaterial = Me
        mvarSizes.Add(NewSize)
        AddNewSize = mvarSizes.Count
    End Function

    ''' <summary>
    ''' Removes the size named SizeName, with its types and its data from every database, for the
    ''' material list that database SourceDBIndex is rewritten from. Returns the index it had; 0 when
    ''' the material has no such size.
    ''' </summary>
    Public Function RemoveSize(ByVal SizeName As String, ByVal SourceDBIndex As Integer) As Integer
        RemoveSize = GetSizeIndex(SizeName)
        If RemoveSize > 0 Then mvarSizes.RemoveAt(RemoveSize - 1)
    End Function
#End Region

#Region "Physical properties"
    Public ReadOnly Property PhysicalPropertyIsPolynomial(ByVal PropertyIndex As Integer) As Boolean
        Get
            PhysicalPropertyIsPolynomial = (PropertyIndex = 1)
        End Get
    End Property

    Public ReadOnly Property PhysicalPropertyIsUsed(ByVal PropertyIndex As Integer) As Boolean
        Get
            PhysicalPropertyIsUsed = (PropertyIndex = 0 Or PropertyIndex = 1)
        End Get
    End Property

    ''' <summary>Unit family of a property; -1 for one held as a single value (density).</summary>
    Public Function PhysicalPropertyUnitFamily(ByVal PropertyIndex As Integer) As Integer
        Select Case PropertyIndex
            Case 1
                PhysicalPropertyUnitFamily = 8
            Case Else
                PhysicalPropertyUnitFamily = -1
        End Select
    End Function

    ''' <summary>The column of the X-Y data that holds a property (its property index + 1).</summary>
    Public Function InterpolatedColumn(ByVal PropertyIndex As Integer) As Integer
        InterpolatedColumn = PropertyIndex + 1
    End Function

    Public Property PropertyUnits(ByVal PropertyIndex As Integer) As String
        Get
            PropertyUnits = mvarPropertyUnits(PropertyIndex)
        End Get
        Set(ByVal Value As String)
            mvarPropertyUnits(PropertyIndex) = Value
        End Set
    End Property

    Public Property CurveFitType(ByVal PropertyIndex As Integer) As Integer
        Get
            CurveFitType = mvarCurveFitType(PropertyIndex)
        End Get
        Set(ByVal Value As Integer)
            mvarCurveFitType(PropertyIndex) = Value
        End Set
    End Property

    Public Property NumCurveFitConsts(ByVal PropertyIndex As Integer) As Integer
        Get
            NumCurveFitConsts = mvarNumCurveFitConsts(PropertyIndex)
        End Get
        Set(ByVal Value As Integer)
            mvarNumCurveFitConsts(PropertyIndex) = Math.Max(0, Math.Min(Value, 5))
        End Set
    End Property

    Default Public Property CurveFitConstant(ByVal PropertyIndex As Integer, ByVal Index As Integer) As Single
        Get
            CurveFitConstant = 0
            If Index >= 0 And Index <= 4 Then CurveFitConstant = mvarCurveFitConstant(PropertyIndex, Index)
        End Get
        Set(ByVal Value As Single)
            If Index >= 0 And Index <= 4 Then mvarCurveFitConstant(PropertyIndex, Index) = Value
        End Set
    End Property

    Public ReadOnly Property PhysicalPropertyList(ByVal PropertyIndex As Integer, ByVal Index As Integer) As Single
        Get
            PhysicalPropertyList = CurveFitConstant(PropertyIndex, Index)
        End Get
    End Property

    Public ReadOnly Property PropertyVal(ByVal PropertyIndex As Integer, ByVal Index As Integer) As Single
        Get
            PropertyVal = CurveFitConstant(PropertyIndex, Index)
        End Get
    End Property

    Public ReadOnly Property CurveFitConst(ByVal PropertyIndex As Integer, ByVal Index As Integer) As Single
        Get
            CurveFitConst = CurveFitConstant(PropertyIndex, Index)
        End Get
    End Property

    ''' <summary>The material has values for property PropertyIndex (constants or X-Y data).</summary>
    Public Function DataExists(ByVal PropertyIndex As Integer) As Boolean
        DataExists = False
        If PropertyIndex < 0 Or PropertyIndex >= NUM_PROPERTIES Then Exit Function
        If Not UnitsExist(mvarPropertyUnits(PropertyIndex)) Then Exit Function
        If mvarCurveFitType(PropertyIndex) = 2 Then
            DataExists = (mvarNumRawDataSets > 0 AndAlso mvarRawDataSet IsNot Nothing AndAlso mvarRawDataSet.NumDataPoints > 0)
        Else
            DataExists = mvarNumCurveFitConsts(PropertyIndex) > 0
        End If
    End Function

    Public ReadOnly Property NumRawDataSets() As Integer
        Get
            NumRawDataSets = mvarNumRawDataSets
        End Get
    End Property

    Public Property RawDataSet() As CRawDataSet
        Get
            RawDataSet = mvarRawDataSet
        End Get
        Set(ByVal Value As CRawDataSet)
            mvarRawDataSet = Value
        End Set
    End Property

    Public Sub CreateRawDataSet(ByRef LocalRawDataObj As CRawDataSet)
        mvarRawDataSet = New CRawDataSet
        mvarRawDataSet.CopyMeFrom(LocalRawDataObj)
        mvarNumRawDataSets = 1
    End Sub

    Public Sub DestroyRawDataSet()
        mvarRawDataSet = Nothing
        mvarNumRawDataSets = 0
    End Sub

    Public Sub CopyMeFromPhysicalProperties(ByRef Other As CPipeMaterial)
        Dim i As Integer, j As Integer
        TemperatureUnits = Other.TemperatureUnits
        MaxTemp = Other.MaxTemp
        MinTemp = Other.MinTemp
        For i = 0 To NUM_PROPERTIES - 1
            mvarPropertyUnits(i) = Other.PropertyUnits(i)
            mvarCurveFitType(i) = Other.CurveFitType(i)
            mvarNumCurveFitConsts(i) = Other.NumCurveFitConsts(i)
            For j = 0 To 4
                mvarCurveFitConstant(i, j) = Other(i, j)
            Next j
        Next i
        If Other.RawDataSet IsNot Nothing And Other.NumRawDataSets > 0 Then
            CreateRawDataSet(Other.RawDataSet)
        Else
            DestroyRawDataSet()
        End If
    End Sub

    ''' <summary>
    ''' Reads the physical properties of a material line: after the friction and insulation sets
    ''' come the temperature units, maximum and minimum temperature, then for each property its
    ''' units, curve fit type, number of constants and the constants, and last the number of X-Y
    ''' data sets and the set (the layout CInsulation.BuildData writes).
    ''' </summary>
    Public Sub ParsePhysicalProperties(ByRef DataLine As String, ByRef SourceNumber As Integer)
        Dim Pos As Integer = CPipeDataSets.FirstDataField(DataLine)
        Dim ErrFlag As Integer
        Dim Skip As String = ""
        Dim Units As String = ""
        Dim i As Integer, j As Integer
        Dim NumSets As Integer
        If EXE_Mode Then On Error Resume Next
        For i = 1 To 7
            GetStringData(DataLine, Pos, sepTypeEnum.SepTypeComma, Skip, ErrFlag, True)
        Next i
        GetStringData(DataLine, Pos, sepTypeEnum.SepTypeComma, Units, ErrFlag, True)
        If ErrFlag <> 0 OrElse Not UnitsExist(Units) Then Exit Sub
        ' The first database that gives the properties keeps them.
        If UnitsExist(TemperatureUnits) Then Exit Sub
        TemperatureUnits = Units
        GetSingleData(DataLine, Pos, sepTypeEnum.SepTypeComma, MaxTemp, ErrFlag)
        GetSingleData(DataLine, Pos, sepTypeEnum.SepTypeComma, MinTemp, ErrFlag)
        For i = 0 To NUM_PROPERTIES - 1
            GetStringData(DataLine, Pos, sepTypeEnum.SepTypeComma, mvarPropertyUnits(i), ErrFlag, True)
            GetIntegerData(DataLine, Pos, sepTypeEnum.SepTypeComma, mvarCurveFitType(i), ErrFlag)
            GetIntegerData(DataLine, Pos, sepTypeEnum.SepTypeComma, mvarNumCurveFitConsts(i), ErrFlag)
            mvarNumCurveFitConsts(i) = Math.Max(0, Math.Min(mvarNumCurveFitConsts(i), 5))
            For j = 0 To mvarNumCurveFitConsts(i) - 1
                GetSingleData(DataLine, Pos, sepTypeEnum.SepTypeComma, mvarCurveFitConstant(i, j), ErrFlag)
            Next j
        Next i
        GetIntegerData(DataLine, Pos, sepTypeEnum.SepTypeComma, NumSets, ErrFlag)
        If ErrFlag = 0 And NumSets > 0 Then
            mvarRawDataSet = New CRawDataSet
            mvarRawDataSet.ParseDataSetData(DataLine, Pos, True)
            mvarNumRawDataSets = 1
        End If
    End Sub

    ''' <summary>
    ''' Writes to file FileNum the material database lines that PutMatInDB reads back, one for the
    ''' material, each size and each type whose BuildData for database SourceNumber is not empty (the
    ''' lines NumMatEntries counts): geometry, material, size, type, inner diameter and wall
    ''' thickness with units, for non-cylindrical geometry the shape and two dimensions with units,
    ''' the friction and insulation fields, and on the material's line its physical properties as
    ''' ParsePhysicalProperties reads them.
    ''' </summary>
    Public Sub PrintAllElements(ByVal FileNum As Integer, ByVal SourceNumber As Integer)
        Dim i As Integer, j As Integer, k As Integer
        Dim Fields As String
        Dim Line As String
        Fields = BuildData(SourceNumber, DATA_ORIGIN)
        If Len(Fields) Then
            Line = MatLineStart("", "", Nothing) & "," & Fields
            If mvarMSTSourceDBIndex = SourceNumber And UnitsExist(TemperatureUnits) Then
                Line &= "," & TemperatureUnits & "," & CDecimalWrite(ToSTR(MaxTemp)) & "," & CDecimalWrite(ToSTR(MinTemp))
                For i = 0 To NUM_PROPERTIES - 1
                    Line &= "," & mvarPropertyUnits(i) & "," & ToSTR(mvarCurveFitType(i)) & "," & ToSTR(mvarNumCurveFitConsts(i))
                    For k = 0 To mvarNumCurveFitConsts(i) - 1
                        Line &= "," & CDecimalWrite(ToSTR(mvarCurveFitConstant(i, k)))
                    Next k
                Next i
                If mvarNumRawDataSets > 0 And mvarRawDataSet IsNot Nothing Then
                    Line &= ",1," & mvarRawDataSet.BuildDataSetData(True)
                Else
                    Line &= ",0"
                End If
            End If
            PrintLine(FileNum, Line)
        End If
        For i = 1 To mvarSizes.Count
            With mvarSizes(i - 1)
                Fields = .BuildData(SourceNumber, 1)
                If Len(Fields) Then PrintLine(FileNum, MatLineStart(.Name, "", Nothing) & "," & Fields)
                For j = 1 To .NumTypes
                    Fields = .PipeType(j).BuildData(SourceNumber, 2)
                    If Len(Fields) Then PrintLine(FileNum, MatLineStart(.Name, .PipeType(j).Name, .PipeType(j)) & "," & Fields)
                Next j
            End With
        Next i
    End Sub

    ''' <summary>The fields of a material database line before its friction set; zero dimensions on a material or size line.</summary>
    Private Function MatLineStart(ByVal SizeName As String, ByVal TypeName As String, ByVal PipeType As CPipeType) As String
        MatLineStart = ToSTR(mvarGeometry) & "," & mvarName & "," & SizeName & "," & TypeName
        If PipeType Is Nothing Then
            MatLineStart &= ",0,None,0,None"
            If mvarGeometry <> 0 Then MatLineStart &= "," & ToSTR(mvarGeometry) & ",0,None,0,None"
        Else
            With PipeType
                MatLineStart &= "," & CDecimalWrite(ToSTR(.ID)) & "," & .IDUnits & "," & CDecimalWrite(ToSTR(.WallThickness)) & "," & .WallThicknessUnits
                If mvarGeometry <> 0 Then MatLineStart &= "," & ToSTR(mvarGeometry) & "," & CDecimalWrite(ToSTR(.NonCylinder1)) & "," & .NonCylinder1Units & "," & CDecimalWrite(ToSTR(.NonCylinder2)) & "," & .NonCylinder2Units
            End With
        End If
    End Function
#End Region

#Region "Friction and insulation data sets"
    Private mvarSets As New CPipeDataSets

    Public Property MSTSourceDBIndex() As Integer
        Get
            MSTSourceDBIndex = mvarMSTSourceDBIndex
        End Get
        Set(ByVal Value As Integer)
            mvarMSTSourceDBIndex = Value
        End Set
    End Property

    Public Sub AddFrictionModels(ByRef DataLine As String, ByRef SourceNumber As Integer)
        mvarSets.Origin = DATA_ORIGIN
        mvarSets.AddFrictionFromLine(DataLine, SourceNumber)
    End Sub

    Public Sub AddInsulationModels(ByRef DataLine As String, ByRef SourceNumber As Integer)
        mvarSets.Origin = DATA_ORIGIN
        mvarSets.AddInsulationFromLine(DataLine, SourceNumber)
    End Sub

    Public ReadOnly Property NumFrictionDataSets(Optional ByVal SourceDBIndex As Integer = -1, Optional ByVal Origin As Integer = -1) As Integer
        Get
            Dim Item As CPipeDataSets.FrictionSet
            NumFrictionDataSets = 0
            For Each Item In mvarSets.Friction
                If (SourceDBIndex < 0 Or Item.SourceDBIndex = SourceDBIndex) And (Origin < 0 Or Item.Origin = Origin) Then NumFrictionDataSets += 1
            Next
        End Get
    End Property

    Public Property FrictionDataSetDefault() As String
        Get
            FrictionDataSetDefault = mvarSets.FrictionDefault
        End Get
        Set(ByVal Value As String)
            mvarSets.FrictionDefault = Value
        End Set
    End Property

    Public Function FrictionDataSetIndex(ByVal Description As String) As Integer
        FrictionDataSetIndex = mvarSets.FrictionIndex(Description)
    End Function

    Public ReadOnly Property FrictionDescription(Optional ByVal Index As Integer = -1) As String
        Get
            FrictionDescription = mvarSets.GetFriction(Index).Description
        End Get
    End Property

    ''' <summary>Friction model of data set Index (the default set when Index is out of range).</summary>
    Public ReadOnly Property FrictionModel(Optional ByVal Index As Integer = -1) As Integer
        Get
            FrictionModel = mvarSets.GetFriction(Index).Model
        End Get
    End Property

    ''' <summary>Roughness or friction value of data set Index, in FrictionValueUnits(Index).</summary>
    Public ReadOnly Property FrictionValue(Optional ByVal Index As Integer = -1) As Single
        Get
            FrictionValue = mvarSets.GetFriction(Index).Value
        End Get
    End Property

    Public ReadOnly Property FrictionValueUnits(Optional ByVal Index As Integer = -1) As String
        Get
            FrictionValueUnits = mvarSets.GetFriction(Index).Units
        End Get
    End Property

    Public ReadOnly Property FrictionSourceDBIndex(Optional ByVal Index As Integer = -1) As Integer
        Get
            FrictionSourceDBIndex = mvarSets.GetFriction(Index).SourceDBIndex
        End Get
    End Property

    Public ReadOnly Property FrictionDataStructureOrigin(Optional ByVal Index As Integer = -1) As Integer
        Get
            FrictionDataStructureOrigin = mvarSets.GetFriction(Index).Origin
        End Get
    End Property

    Public Function RemoveFrictionDataSet(ByVal Description As String) As Boolean
        RemoveFrictionDataSet = mvarSets.RemoveFriction(Description)
    End Function

    Public ReadOnly Property NumInsulationDataSets(Optional ByVal SourceDBIndex As Integer = -1, Optional ByVal Origin As Integer = -1) As Integer
        Get
            Dim Item As CPipeDataSets.InsulationSet
            NumInsulationDataSets = 0
            For Each Item In mvarSets.Insulation
                If (SourceDBIndex < 0 Or Item.SourceDBIndex = SourceDBIndex) And (Origin < 0 Or Item.Origin = Origin) Then NumInsulationDataSets += 1
            Next
        End Get
    End Property

    Public Property InsulationDataSetDefault() As String
        Get
            InsulationDataSetDefault = mvarSets.InsulationDefault
        End Get
        Set(ByVal Value As String)
            mvarSets.InsulationDefault = Value
        End Set
    End Property

    ''' <summary>Index of the insulation set named Description; 0 when there is none.</summary>
    Public Function InsulationDataSetIndex(ByVal Description As String, Optional ByVal SourceDBIndex As Integer = -1, Optional ByVal UseDefaultWhenMissing As Boolean = False) As Integer
        InsulationDataSetIndex = mvarSets.InsulationIndex(Description)
        If InsulationDataSetIndex = 0 And UseDefaultWhenMissing Then InsulationDataSetIndex = mvarSets.InsulationIndex(mvarSets.InsulationDefault)
    End Function

    Public ReadOnly Property InsulationDescription(Optional ByVal Index As Integer = -1) As String
        Get
            InsulationDescription = mvarSets.GetInsulation(Index).Description
        End Get
    End Property

    Public ReadOnly Property InsulationSourceDBIndex(Optional ByVal Index As Integer = -1) As Integer
        Get
            InsulationSourceDBIndex = mvarSets.GetInsulation(Index).SourceDBIndex
        End Get
    End Property

    Public ReadOnly Property InsulationDataStructureOrigin(Optional ByVal Index As Integer = -1) As Integer
        Get
            InsulationDataStructureOrigin = mvarSets.GetInsulation(Index).Origin
        End Get
    End Property

    ''' <summary>Removes the insulation set named Description when it came from database SourceDBIndex (any with -1); True when one was removed.</summary>
    Public Function RemoveInsulationDataSet(ByVal Description As String, Optional ByVal SourceDBIndex As Integer = -1) As Boolean
        RemoveInsulationDataSet = mvarSets.RemoveInsulation(Description, SourceDBIndex)
    End Function

    ''' <summary>
    ''' The friction and insulation fields of this entry's material database line for database
    ''' SourceNumber (CPipeDataSets.BuildSetFields); empty fields when the material came from that database with neither sizes nor sets of it, or with its physical properties; "" when it has nothing from it.
    ''' CPipeMaterial.PrintAllElements writes the line around them.
    ''' </summary>
    Public Function BuildData(ByVal SourceNumber As Integer, ByVal Level As Integer) As String
        BuildData = mvarSets.BuildSetFields(SourceNumber, Level)
        If BuildData = "" And mvarMSTSourceDBIndex = SourceNumber And (mvarSizes.Count = 0 Or UnitsExist(TemperatureUnits)) Then BuildData = ",,,,,,"
    End Function
#End Region

    Public ReadOnly Property InsulationThickness(Optional ByVal Index As Integer = -1) As Single
        Get
            InsulationThickness = mvarSets.GetInsulation(Index).Thickness
        End Get
    End Property

    Public ReadOnly Property InsulationThicknessUnits(Optional ByVal Index As Integer = -1) As String
        Get
            InsulationThicknessUnits = mvarSets.GetInsulation(Index).Units
        End Get
    End Property

    ''' <summary>Thickness of insulation set Index (the default when out of range) in feet.</summary>
    Public ReadOnly Property InsulationThicknessFeet(Optional ByVal Index As Integer = -1) As Single
        Get
            Dim Item As CPipeDataSets.InsulationSet = mvarSets.GetInsulation(Index)
            InsulationThicknessFeet = 0
            If UnitsExist(Item.Units) Then InsulationThicknessFeet = Item.Thickness * Convert_To_Feet(Item.Units)
        End Get
    End Property

End Class
