' Holds one pipe type's dimensions, each with its own units string, and hands all friction and
' insulation data-set work to a private CPipeDataSets. Before each add it sets that object's
' Origin to 2, while CPipeSize uses 1, so the Origin filter on the count properties can tell
' type-level sets from size-level ones. Material geometry, material name and size name are read
' through ParentSize. The insulation display helpers add the description of each set's source
' database from DatabaseObj. BuildData supplies this type's fields for one database's material
' line.
Option Strict Off
Option Explicit On

''' <summary>
''' One type (schedule, class) of a pipe size in the material database: inner diameter, wall
''' thickness and the non-cylindrical dimensions, in their units, and its friction and insulation
''' data sets (CPipeDataSets).
''' </summary>
Friend Class CPipeType

    ''' <summary>
    ''' Origin value given to mvarSets before every add; CPipeSize uses 1 for the same purpose, so
    ''' NumFrictionDataSets(, 2) or NumInsulationDataSets(, 2) counts only sets added at this type's
    ''' level.
    ''' </summary>
    Private Const DATA_ORIGIN As Integer = 2
    ''' <summary>
    ''' Number of the database this type itself was read from, -1 until assigned; BuildData compares
    ''' it with SourceNumber to decide whether an entry with no sets still needs empty fields.
    ''' </summary>
    Private mvarMSTSourceDBIndex As Integer = -1
    Private mvarName As String = ""
    Private mvarID As Single
    ''' <summary>
    ''' Every units field starts as "None" until a database line assigns real units.
    ''' </summary>
    Private mvarIDUnits As String = "None"
    Private mvarWallThickness As Single
    Private mvarWallThicknessUnits As String = "None"
    Private mvarNonCylinder1 As Single
    Private mvarNonCylinder1Units As String = "None"
    Private mvarNonCylinder2 As Single
    Private mvarNonCylinder2Units As String = "None"
    ''' <summary>
    ''' Assigned by CPipeSize.AddNewType when the type is created; while it is Nothing the
    ''' parent-derived properties fall back to 0 or "".
    ''' </summary>
    Friend ParentSize As CPipeSize

    ''' <summary>The geometry of the material the type's size belongs to.</summary>
    Public ReadOnly Property MaterialGeometry() As Integer
        Get
            MaterialGeometry = 0
            ' Two links are followed, type to size and size to material; a missing link at either
            ' step leaves 0.
            If ParentSize IsNot Nothing Then MaterialGeometry = ParentSize.MaterialGeometry
        End Get
    End Property

    ''' <summary>The names of the material and the size the type belongs to.</summary>
    Public ReadOnly Property MaterialName() As String
        Get
            MaterialName = ""
            If ParentSize IsNot Nothing Then MaterialName = ParentSize.MaterialName
        End Get
    End Property

    Public ReadOnly Property SizeName() As String
        Get
            SizeName = ""
            If ParentSize IsNot Nothing Then SizeName = ParentSize.Name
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

    Public Property ID() As Single
        Get
            ID = mvarID
        End Get
        Set(ByVal Value As Single)
            mvarID = Value
        End Set
    End Property

    Public Property IDUnits() As String
        Get
            IDUnits = mvarIDUnits
        End Get
        Set(ByVal Value As String)
            mvarIDUnits = Value
        End Set
    End Property

    Public Property WallThickness() As Single
        Get
            WallThickness = mvarWallThickness
        End Get
        Set(ByVal Value As Single)
            mvarWallThickness = Value
        End Set
    End Property

    Public Property WallThicknessUnits() As String
        Get
            WallThicknessUnits = mvarWallThicknessUnits
        End Get
        Set(ByVal Value As String)
            mvarWallThicknessUnits = Value
        End Set
    End Property

    Public Property NonCylinder1() As Single
        Get
            NonCylinder1 = mvarNonCylinder1
        End Get
        Set(ByVal Value As Single)
            mvarNonCylinder1 = Value
        End Set
    End Property

    Public Property NonCylinder1Units() As String
        Get
            NonCylinder1Units = mvarNonCylinder1Units
        End Get
        Set(ByVal Value As String)
            mvarNonCylinder1Units = Value
        End Set
    End Property

    Public Property NonCylinder2() As Single
        Get
            NonCylinder2 = mvarNonCylinder2
        End Get
        Set(ByVal Value As Single)
            mvarNonCylinder2 = Value
        End Set
    End Property

    Public Property NonCylinder2Units() As String
        Get
            NonCylinder2Units = mvarNonCylinder2Units
        End Get
        Set(ByVal Value As String)
            mvarNonCylinder2Units = Value
        End Set
    End Property

    ''' <summary>Wall thickness in feet (0 without units).</summary>
    Public ReadOnly Property WallThicknessFeet() As Single
        Get
            WallThicknessFeet = 0
            ' Converts only when UnitsExist accepts the units string, otherwise the result stays
            ' 0. For example, if Convert_To_Feet returns 1/12 for the units, a thickness of 6
            ' gives 0.5.
            If UnitsExist(mvarWallThicknessUnits) Then WallThicknessFeet = mvarWallThickness * Convert_To_Feet(mvarWallThicknessUnits)
        End Get
    End Property

    ''' <summary>" (database description)" for an insulation set from a database, else "".</summary>
    Public ReadOnly Property InsulationDatabaseNameAppend(Optional ByVal Index As Integer = -1) As String
        Get
            ' A source number of 0 or less means the set has no database, and the suffix stays "".
            Dim Source As Integer = InsulationSourceDBIndex(Index)
            InsulationDatabaseNameAppend = ""
            ' In EXE mode any error from the DatabaseObj lookup on the next line is suppressed, so
            ' the property returns "" instead of raising.
            If EXE_Mode Then On Error Resume Next
            If Source > 0 Then InsulationDatabaseNameAppend = " (" & DatabaseObj(Source).Description & ")"
        End Get
    End Property

    ''' <summary>The insulation sets as a grid combo list ("|" between the names).</summary>
    Public Function InsulationComboString() As String
        Dim Names As New System.Text.StringBuilder
        Dim i As Integer
        ' Walks every set with no source or origin filter, so indexes run 1 to the full count. The
        ' length check puts "|" only between names, and a type with no sets gives "". For example,
        ' set "A" from a database described "Std" and set "B" with source 0 give "A (Std)|B".
        For i = 1 To NumInsulationDataSets
            If Names.Length > 0 Then Names.Append("|")
            Names.Append(InsulationDescription(i) & InsulationDatabaseNameAppend(i))
        Next i
        InsulationComboString = Names.ToString
    End Function

    ''' <summary>The default insulation set's name, with its database's name when it has one.</summary>
    Public ReadOnly Property InsulationDataSetAndDatabaseDefault() As String
        Get
            ' The default set's index is found from its name only to pick the database suffix.
            ' When no set has that name, the index passed on is 0, and the suffix depends on what
            ' InsulationSourceDBIndex(0) returns.
            InsulationDataSetAndDatabaseDefault = InsulationDataSetDefault & InsulationDatabaseNameAppend(InsulationDataSetIndex(InsulationDataSetDefault))
        End Get
    End Property

#Region "Friction and insulation data sets"
    ''' <summary>
    ''' Holds both the friction and insulation lists and their defaults; every data-set member below
    ''' only forwards to it.
    ''' </summary>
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
        ' Origin is set just before the line is handed over, so the add runs with this type's
        ' value 2.
        mvarSets.Origin = DATA_ORIGIN
        mvarSets.AddFrictionFromLine(DataLine, SourceNumber)
    End Sub

    Public Sub AddInsulationModels(ByRef DataLine As String, ByRef SourceNumber As Integer)
        ' Same order as for friction: Origin first, then the line is parsed.
        mvarSets.Origin = DATA_ORIGIN
        mvarSets.AddInsulationFromLine(DataLine, SourceNumber)
    End Sub

    Public ReadOnly Property NumFrictionDataSets(Optional ByVal SourceDBIndex As Integer = -1, Optional ByVal Origin As Integer = -1) As Integer
        Get
            Dim Item As CPipeDataSets.FrictionSet
            NumFrictionDataSets = 0
            For Each Item In mvarSets.Friction
                ' A negative argument disables its filter. For example, NumFrictionDataSets(3)
                ' counts sets from database 3 of any origin, and NumFrictionDataSets(, 2) counts
                ' sets of origin 2 from any database.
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

    ''' <summary>
    ''' Returns mvarSets.FrictionIndex unchanged; callers then pass the result as Index to the other
    ''' friction properties.
    ''' </summary>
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
                ' Same filter rules as the friction count. InsulationComboString uses this with no
                ' arguments, so it lists every set.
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
        ' With UseDefaultWhenMissing the lookup falls back to the default set's name. That
        ' fallback can still give 0 when the default name is missing too. For example, if "Foam"
        ' is absent and the default "Mineral" is set 2, the result is 2 with the flag and 0
        ' without it.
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
        ' The default SourceDBIndex of -1 is passed on unchanged and stands for any database.
        RemoveInsulationDataSet = mvarSets.RemoveInsulation(Description, SourceDBIndex)
    End Function

    ''' <summary>
    ''' The friction and insulation fields of this entry's material database line for database
    ''' SourceNumber (CPipeDataSets.BuildSetFields); empty fields when the type came from that database without sets of it; "" when it has nothing from it.
    ''' CPipeMaterial.PrintAllElements writes the line around them.
    ''' </summary>
    Public Function BuildData(ByVal SourceNumber As Integer, ByVal Level As Integer) As String
        ' Only this type's own sets are written. Unlike CPipeSize, no child-type count is checked,
        ' since a type has no children.
        BuildData = mvarSets.BuildSetFields(SourceNumber, Level)
        ' For example, a type read from database 2 with no sets from database 2 gets six commas,
        ' which keep the field positions of the line. For database 3 it gets "", so nothing is
        ' written for it.
        If BuildData = "" And mvarMSTSourceDBIndex = SourceNumber Then BuildData = ",,,,,,"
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
            ' The set is fetched once, so the thickness and units below come from the same entry.
            Dim Item As CPipeDataSets.InsulationSet = mvarSets.GetInsulation(Index)
            InsulationThicknessFeet = 0
            ' Returns 0 when UnitsExist rejects the set's units, as WallThicknessFeet does.
            If UnitsExist(Item.Units) Then InsulationThicknessFeet = Item.Thickness * Convert_To_Feet(Item.Units)
        End Get
    End Property

End Class
