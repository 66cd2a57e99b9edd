' Stands in for EGIS.ShapeFileLib (Easy GIS .NET), the shapefile library behind the GIS import
' (EGISWrapper.vb, ShapeData.vb). Only what those files call is here: ShapeFile loads a .shp file,
' ShapeFileEnumerator walks its shapes part by part, RenderSettings.DbfReader reads the attribute
' table (.dbf) beside it. The reading of both files is handed to NetTopologySuite.IO.Esri.Shapefile.
' The files also import EGIS.Projections but call nothing in it, so no projection is done here.

Imports System.Collections.ObjectModel
Imports System.IO
Imports NetTopologySuite.Geometries

Namespace Global.EGIS.ShapeFileLib

    ''' <summary>Shape types, numbered as the shapefile format numbers them.</summary>
    Public Enum ShapeType
        NullShape = 0
        Point = 1
        PolyLine = 3
        Polygon = 5
        MultiPoint = 8
        PointZ = 11
        PolyLineZ = 13
        PolygonZ = 15
        MultiPointZ = 18
        PointM = 21
        PolyLineM = 23
        PolygonM = 25
        MultiPointM = 28
        MultiPatch = 31
    End Enum

    ''' <summary>A point in the file's own coordinates.</summary>
    Public Structure PointD
        Public X As Double
        Public Y As Double

        Public Sub New(X As Double, Y As Double)
            Me.X = X
            Me.Y = Y
        End Sub
    End Structure

    ''' <summary>One shapefile, read whole by LoadFromFile.</summary>
    Public Class ShapeFile
        Private mFilePath As String
        Private mShapeType As ShapeType = ShapeType.NullShape
        Private ReadOnly mParts As New List(Of ReadOnlyCollection(Of PointD()))
        Private ReadOnly mZValues As New List(Of ReadOnlyCollection(Of Double()))

        Public Sub New()
        End Sub

        ''' <summary>The path of the loaded .shp file.</summary>
        Public ReadOnly Property FilePath As String
            Get
                Return mFilePath
            End Get
        End Property

        Public ReadOnly Property ShapeType As ShapeType
            Get
                Return mShapeType
            End Get
        End Property

        Public Property RenderSettings As RenderSettings

        ''' <summary>Reads every shape of the .shp file: its points part by part (a line's parts, a
        ''' polygon's rings, a multipoint's points as one part) and their Z values (NaN where none).</summary>
        Public Sub LoadFromFile(FilePath As String)
            Dim ShpPath As String = If(Path.HasExtension(FilePath), FilePath, FilePath & ".shp")
            Dim Parts As New List(Of ReadOnlyCollection(Of PointD()))
            Dim ZValues As New List(Of ReadOnlyCollection(Of Double()))
            Dim Kind As ShapeType
            Using Stream As New FileStream(ShpPath, FileMode.Open, FileAccess.Read, FileShare.Read)
                Using Reader = NetTopologySuite.IO.Esri.Shp.Shp.OpenRead(Stream, Nothing)
                    Kind = CType(CInt(Reader.ShapeType), ShapeType)
                    While Reader.Read()
                        Dim ShapeParts As New List(Of PointD())
                        Dim ShapeZ As New List(Of Double())
                        AddParts(Reader.Geometry, ShapeParts, ShapeZ)
                        Parts.Add(ShapeParts.AsReadOnly())
                        ZValues.Add(ShapeZ.AsReadOnly())
                    End While
                End Using
            End Using
            mFilePath = ShpPath
            mShapeType = Kind
            mParts.Clear() : mParts.AddRange(Parts)
            mZValues.Clear() : mZValues.AddRange(ZValues)
        End Sub

        Private Shared Sub AddParts(Shape As Geometry, Parts As List(Of PointD()), ZValues As List(Of Double()))
            If Shape Is Nothing OrElse Shape.IsEmpty Then Return
            If TypeOf Shape Is MultiPoint Then
                AddPart(Shape.Coordinates, Parts, ZValues)
            ElseIf TypeOf Shape Is Polygon Then
                Dim Area As Polygon = DirectCast(Shape, Polygon)
                AddPart(Area.ExteriorRing.Coordinates, Parts, ZValues)
                For Each Hole As LineString In Area.InteriorRings
                    AddPart(Hole.Coordinates, Parts, ZValues)
                Next
            ElseIf TypeOf Shape Is GeometryCollection Then
                For i As Integer = 0 To Shape.NumGeometries - 1
                    AddParts(Shape.GetGeometryN(i), Parts, ZValues)
                Next
            Else
                AddPart(Shape.Coordinates, Parts, ZValues)
            End If
        End Sub

        Private Shared Sub AddPart(Points As Coordinate(), Parts As List(Of PointD()), ZValues As List(Of Double()))
            Dim Part(Points.Length - 1) As PointD
            Dim Z(Points.Length - 1) As Double
            For i As Integer = 0 To Points.Length - 1
                Part(i) = New PointD(Points(i).X, Points(i).Y)
                Z(i) = Points(i).Z
            Next
            Parts.Add(Part)
            ZValues.Add(Z)
        End Sub

        ''' <summary>A new enumerator over the shapes, standing before the first.</summary>
        Public Function GetShapeFileEnumerator() As ShapeFileEnumerator
            Return New ShapeFileEnumerator(mParts, mZValues)
        End Function
    End Class

    ''' <summary>Walks the shapes of a ShapeFile in file order.</summary>
    Public Class ShapeFileEnumerator
        Private ReadOnly mParts As List(Of ReadOnlyCollection(Of PointD()))
        Private ReadOnly mZValues As List(Of ReadOnlyCollection(Of Double()))
        Private mIndex As Integer = -1

        Friend Sub New(Parts As List(Of ReadOnlyCollection(Of PointD())), ZValues As List(Of ReadOnlyCollection(Of Double())))
            mParts = Parts
            mZValues = ZValues
        End Sub

        Public Function MoveNext() As Boolean
            If mIndex < mParts.Count Then mIndex += 1
            Return mIndex < mParts.Count
        End Function

        ''' <summary>The record number (from 0) of the current shape.</summary>
        Public ReadOnly Property CurrentShapeIndex As Integer
            Get
                Return mIndex
            End Get
        End Property

        ''' <summary>The current shape's parts, each an array of points.</summary>
        Public ReadOnly Property Current As ReadOnlyCollection(Of PointD())
            Get
                If mIndex < 0 OrElse mIndex >= mParts.Count Then Throw New InvalidOperationException("The enumerator is not on a shape.")
                Return mParts(mIndex)
            End Get
        End Property

        ''' <summary>The Z value of each point of the current shape, part by part.</summary>
        Public Function GetCurrentZValues() As ReadOnlyCollection(Of Double())
            If mIndex < 0 OrElse mIndex >= mZValues.Count Then Throw New InvalidOperationException("The enumerator is not on a shape.")
            Return mZValues(mIndex)
        End Function
    End Class

    ''' <summary>How a shapefile is drawn; the program builds one only for its DbfReader.</summary>
    Public Class RenderSettings
        Private ReadOnly mDbfReader As DbfReader

        ''' <summary>ShapeFilePath names the .shp file; its attribute table is the .dbf beside it.</summary>
        Public Sub New(ShapeFilePath As String, FieldName As String, RenderFont As Font)
            mDbfReader = New DbfReader(Path.ChangeExtension(ShapeFilePath, ".dbf"))
        End Sub

        Public ReadOnly Property DbfReader As DbfReader
            Get
                Return mDbfReader
            End Get
        End Property
    End Class

    ''' <summary>The attribute table of a shapefile: field names and each record's values as text.</summary>
    Public Class DbfReader
        Private ReadOnly mFieldNames As String()
        Private ReadOnly mRecords As New List(Of String())

        Public Sub New(DbfPath As String)
            Using Reader As New NetTopologySuite.IO.Esri.Dbf.DbfReader(DbfPath, Nothing)
                Dim Names As New List(Of String)
                For i As Integer = 0 To Reader.Fields.Count - 1
                    Names.Add(Reader.Fields(i).Name)
                Next
                mFieldNames = Names.ToArray()
                While Reader.Read()
                    Dim Values(Reader.Fields.Count - 1) As String
                    For i As Integer = 0 To Reader.Fields.Count - 1
                        Dim Value As Object = Reader.Fields(i).Value
                        Values(i) = If(Value Is Nothing, "", Convert.ToString(Value).Trim())
                    Next
                    mRecords.Add(Values)
                End While
            End Using
        End Sub

        Public Function GetFieldNames() As String()
            Return DirectCast(mFieldNames.Clone(), String())
        End Function

        ''' <summary>The values of record RecordIndex (from 0), one per field, in field order.</summary>
        Public Function GetFields(RecordIndex As Integer) As String()
            Return DirectCast(mRecords(RecordIndex).Clone(), String())
        End Function
    End Class

End Namespace
