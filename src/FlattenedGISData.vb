''' <summary>
''' Stores one segment of a shape part as its start and end point numbers with their coordinates.
''' </summary>
Class FlattenedGISData
    ''' <summary>
    ''' Defaults of -999 for the numbers and NaN for the coordinates mark unset values, though the
    ''' constructor sets every property.
    ''' </summary>
    Friend Property ShapeNumber As Integer = -999
    Friend Property PartNumber As Integer = -999
    Friend Property PointNumberStart As Integer = -999
    Friend Property PointNumberEnd As Integer = -999
    Friend Property StartX As Double = Double.NaN
    Friend Property StartY As Double = Double.NaN
    Friend Property EndX As Double = Double.NaN
    Friend Property EndY As Double = Double.NaN

    ''' <summary>
    ''' Arguments are grouped by point (start number, X, Y, then end number, X, Y), unlike the
    ''' property order.
    ''' </summary>
    Friend Sub New(ByVal ShapeNumberIn As Integer, ByVal PartNumberIn As Integer, ByVal PointNumberStartIn As Integer, ByVal StartPointX As Double, ByVal StartPointY As Double, ByVal PointNumberEndIn As Integer, ByVal EndPointX As Double, ByVal EndPointY As Double)
        ShapeNumber = ShapeNumberIn
        PartNumber = PartNumberIn
        PointNumberStart = PointNumberStartIn
        PointNumberEnd = PointNumberEndIn
        StartX = StartPointX
        StartY = StartPointY
        EndX = EndPointX
        EndY = EndPointY
    End Sub
End Class
