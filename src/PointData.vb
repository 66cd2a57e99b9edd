''' <summary>
''' Holds one vertex of a shape: its sequence number, its x, y and z coordinates, and the length of
''' the segment leading to it, all fixed when the object is built and exposed only through read-only
''' properties. ShapeData.AddPoint supplies that length from x and y alone, so z never affects it,
''' and the first point of each part gets zero.
''' </summary>
Friend Class PointData
    Dim _pointNumber As Integer
    Dim _x As Double
    Dim _y As Double
    Dim _z As Double
    Dim _l As Double 'distance from the previous point to this one
    Friend Sub New(pointNumber As Integer, x As Double, y As Double, z As Double, l As Double)
        _pointNumber = pointNumber
        _x = x
        _y = y
        _z = z
        _l = l
    End Sub
    '========================================================
    Friend ReadOnly Property GetpointNumber
        Get
            Return _pointNumber
        End Get
    End Property
    '========================================================
    Friend ReadOnly Property GetX
        Get
            Return _x
        End Get
    End Property
    '========================================================
    Friend ReadOnly Property GetY
        Get
            Return _y
        End Get
    End Property
    '========================================================
    Friend ReadOnly Property GetZ
        Get
            Return _z
        End Get
    End Property
    '========================================================
    Friend ReadOnly Property GetL As Double
        Get
            Return _l
        End Get
    End Property
    '========================================================
End Class
