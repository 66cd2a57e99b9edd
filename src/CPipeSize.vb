Option Strict Off
Option Explicit On

''' <summary>
''' One size of a pipe material in the material database: its name, its types (PipeType, 1-based)
''' and the friction and insulation data sets given for the whole size (CPipeDataSets).
''' </summary>
Friend Class CPipeSize

    Private Const DATA_ORIGIN As Integer = 1
    Private mvarMSTSourceDBIndex As Integer = -1
    Private mvarName As String = ""
    Private mvarMaterialName As String = ""
    Private mvarTypes As New List(Of CPipeType)
    Friend ParentMaterial As CPipeMaterial

    ''' <summary>The geometry of the material the size belongs to.</summary>
    Public ReadOnly Property MaterialGeometry() As Integer
        Get
            MaterialGeometry = 0
            If ParentMaterial IsNot Nothing Then MaterialGeometry = ParentMaterial.Geometry
        End Get
    End Property

    Public Property Name() As String
        Get
            Name = mvarName
        End Get
        Set(ByVal Value As String)
            mvarName = Value
        End Set
    End Property

    Public Property MaterialName() As String
        Get
            MaterialName = mvarMaterialName
        End Get
        Set(ByVal Value As String)
            mvarMaterialName = Value
        End Set
    End Property

    Public ReadOnly Property NumTypes() As Integer
        Get
            NumTypes = mvarTypes.Count
        End Get
    End Property

    Public ReadOnly Property PipeType(ByVal Index As Integer) As CPipeType
        Get
            PipeType = Nothing
            If Index >= 1 And Index <= mvarTypes.Count Then PipeType = mvarTypes(Index - 1)
        End Get
    End Property

    ''' <summary>Index (1-based) of the type named TypeName; 0 when the size has none.</summary>
    Public Function GetTypeIndex(ByVal TypeName As String) As Integer
        Dim i As Integer
        GetTypeIndex = 0
        For i = 0 To mvarTypes.Count - 1
            If String.Equals(mvarTypes(i).Name, TypeName, StringComparison.OrdinalIgnoreCase) Then Return i + 1
        Next i
    End Function

    ''' <summary>Adds the type TypeName unless the size has it already; returns its index.</summary>
    Public Function AddNewType(ByVal TypeName As String) As Integer
        Dim NewType As CPipeType
        AddNewType = GetTypeIndex(TypeName)
        If AddNewType > 0 Then Exit Function
        NewType = New CPipeType
        NewType.Name = TypeName
        NewType.ParentSize = Me
        mvarTypes.Add(NewType)
        AddNewType = mvarTypes.Count
    End Function

    ''' <summary>
    ''' Removes the type named TypeName, with its data from every database, for the material list that
    ''' database SourceDBIndex is rewritten from. Returns the index it had; 0 when the size has no such type.
    ''' </summary>
    Public Function RemoveType(ByVal TypeName As String, ByVal SourceDBIndex As Integer) As Integer
        RemoveType = GetTypeIndex(TypeName)
        If RemoveType > 0 Then mvarTypes.RemoveAt(RemoveType - 1)
    End Function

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
    ''' SourceNumber (CPipeDataSets.BuildSetFields); empty fields when the size came from that database with neither types nor sets of it; "" when it has nothing from it.
    ''' CPipeMaterial.PrintAllElements writes the line around them.
    ''' </summary>
    Public Function BuildData(ByVal SourceNumber As Integer, ByVal Level As Integer) As String
        BuildData = mvarSets.BuildSetFields(SourceNumber, Level)
        If BuildData = "" And mvarMSTSourceDBIndex = SourceNumber And mvarTypes.Count = 0 Then BuildData = ",,,,,,"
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
