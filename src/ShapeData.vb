' Collects the attribute fields and geometry of one shape read with the EGIS shape file library.
' Callers add the points of the current part in order with AddPoint, then close that part with
' AddPart, which files the point list under the next part index and starts an empty one. GetParts
' then returns the parts keyed 0, 1, 2 and so on.
Imports EGIS.ShapeFileLib
Imports GeneralLibV8
Friend Class ShapeData
    Dim _fieldNames As New List(Of String)
    Dim _fieldData As New List(Of String)
    Dim _shapeType As ShapeType
    Dim _shapeIndex As Integer
    Dim _partList As New Dictionary(Of Integer, List(Of PointData))
    Dim _partIndex As Integer = 0
    Dim _pointList As New List(Of PointData)
    ''' <summary>
    ''' Names and values are copied into this object's own lists, so later changes to the caller's
    ''' lists leave this shape unchanged.
    ''' </summary>
    Friend Sub New(fieldNames As List(Of String), fieldData As List(Of String), shapeType As ShapeType, shapeIndex As Integer)
        For Each fieldname In fieldNames
            _fieldNames.Add(fieldname)
        Next
        For Each field In fieldData
            _fieldData.Add(field)
        Next
        _shapeType = shapeType
        _shapeIndex = shapeIndex
    End Sub
    Friend Sub AddPoint(pointNumber As Integer, x As Double, y As Double, z As Double)
        Dim l As Double
        Select Case pointNumber
            Case Is = 0
                l = 0
                _pointList.Add(New PointData(pointNumber, x, y, z, l))
            Case Else
                ' The previous point is found at pointNumber - 1, so numbers must run 0, 1, 2
                ' within each part; for example, (0,0) then (3,4) gives l = 5.
                l = CommonNumbers.Sqrt((x - _pointList(pointNumber - 1).GetX) ^ 2 + (y - _pointList(pointNumber - 1).GetY) ^ 2)
                _pointList.Add(New PointData(pointNumber, x, y, z, l))
        End Select
    End Sub

    Friend Sub AddPart()
        ' The stored list is kept by reference, so a new list is made below rather than clearing
        ' this one, which would empty the stored part.
        _partList.Add(_partIndex, _pointList)
        _partIndex += 1
        _pointList = New List(Of PointData)
    End Sub

    Friend ReadOnly Property GetParts As Dictionary(Of Integer, List(Of PointData))
        Get
            Return _partList
        End Get
    End Property

    Friend ReadOnly Property GetFieldNames As List(Of String)
        Get
            Return _fieldNames
        End Get
    End Property
    Friend ReadOnly Property GetFieldData As List(Of String)
        Get
            Return _fieldData
        End Get
    End Property
    Friend ReadOnly Property GetShapeIndex As Integer
        Get
            Return _shapeIndex
        End Get
    End Property
    Friend ReadOnly Property GetShapeType As ShapeType
        Get
            Return _shapeType
        End Get
    End Property

End Class
