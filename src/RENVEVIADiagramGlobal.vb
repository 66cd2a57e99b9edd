' Geometry helpers for the diagram: converting screen points to document coordinates, finding
' rectangle centers, and testing lines and segments against rectangle edges.
' LineIntersectsRectangleAtPoint builds on the private LinesIntersect, and both it and
' GetPointOnLine measure with Distance. SegemntIntersectsRectangle runs SegmentsIntersect once per
' rectangle edge. No method keeps state between calls.
Imports Northwoods.Go

Module RENVEVIADiagramGlobal
#Region "Missing Pieces"

#Region "Points and Rectangles"
    ''' <summary>
    ''' Takes screen coordinates, turns them into the view control's client pixels, then uses the
    ''' view's own conversion to get document coordinates.
    ''' </summary>
    Friend Function TranslateDiagramPoint(ByVal x As Integer, ByVal y As Integer, ByVal GoView As AFTDiagram) As PointF
        Dim pt1 As New Point(x, y)
        Dim ptdoc As PointF
        Dim pt As Point
        pt = GoView.PointToClient(pt1)
        ptdoc = GoView.ConvertViewToDoc(pt)
        TranslateDiagramPoint = ptdoc
    End Function
    ''' <summary>
    ''' Midpoint of the bounds, rounded to whole units through CInt (which rounds halves to even)
    ''' before widening back to PointF; e.g. Left 0, Right 5 gives X 2.5, stored as 2.
    ''' </summary>
    Friend Function Centerf(ByVal rectf As RENVEVIABounds) As PointF
        Dim center As Point = New Point(CInt(rectf.Left + (rectf.Right - rectf.Left) / 2), CInt(rectf.Top + (rectf.bottom - rectf.Top) / 2))
        Centerf = CType(center, PointF)
    End Function
    ''' <summary>
    ''' Same integer-rounded midpoint as the RENVEVIABounds overload, for a RectangleF.
    ''' </summary>
    Friend Function Centerf(ByVal rectf As RectangleF) As PointF
        Dim center As Point = New Point(CInt(rectf.Left + (rectf.Right - rectf.Left) / 2), CInt(rectf.Top + (rectf.Bottom - rectf.Top) / 2))
        Centerf = CType(center, PointF)
    End Function
    ''' <summary>
    ''' Returns the point where the line through CenterP and EndP crosses the rectangle edge nearest
    ''' EndP. Each edge is treated as an infinite line, and a crossing counts only inside the
    ''' rectangle grown by one unit, so crossings on an edge still pass despite float rounding.
    ''' Example: rect 0,0 to 10,10, CenterP (5,5), EndP (20,5): the right and left edges give (10,5)
    ''' and (0,5), the top and bottom are parallel and give NaN, and (10,5) wins as closest to EndP.
    ''' With no crossing the default point (0,0) comes back.
    ''' </summary>
    Friend Function LineIntersectsRectangleAtPoint(ByVal rect As RectangleF, ByVal CenterP As PointF, ByVal EndP As PointF) As PointF
        Dim LineCollection As New List(Of PointF)
        Dim tPoint As PointF
        Dim RR1P1 As PointF
        Dim RR As RectangleF

        Dim MinValue As Single
        Dim tDistance As Single

        RR = rect
        RR.Inflate(1, 1)

        tPoint = LinesIntersect(rect.Right, rect.Top, rect.Right, rect.Bottom, CenterP.X, CenterP.Y, EndP.X, EndP.Y)
        If RR.Contains(tPoint) Then LineCollection.Add(tPoint)

        tPoint = LinesIntersect(rect.Left, rect.Bottom, rect.Right, rect.Bottom, CenterP.X, CenterP.Y, EndP.X, EndP.Y)
        If RR.Contains(tPoint) Then LineCollection.Add(tPoint)

        tPoint = LinesIntersect(rect.Left, rect.Top, rect.Right, rect.Top, CenterP.X, CenterP.Y, EndP.X, EndP.Y)
        If RR.Contains(tPoint) Then LineCollection.Add(tPoint)

        tPoint = LinesIntersect(rect.Left, rect.Top, rect.Left, rect.Bottom, CenterP.X, CenterP.Y, EndP.X, EndP.Y)
        If RR.Contains(tPoint) Then LineCollection.Add(tPoint)

        MinValue = Single.MaxValue
        For Each PP As PointF In LineCollection
            tDistance = Distance(PP, EndP)
            If tDistance < MinValue Then
                MinValue = tDistance
                RR1P1 = PP
            End If
        Next

        LineIntersectsRectangleAtPoint = RR1P1
    End Function
    Friend Function Distance(ByVal p1 As PointF, ByVal p2 As PointF) As Double
        Return Math.Sqrt((p2.X - p1.X) * (p2.X - p1.X) +
            (p2.Y - p1.Y) * (p2.Y - p1.Y))
    End Function

    ''' <summary>
    ''' Linear interpolation by the fraction u = distance / length; e.g. start (0,0), end (10,0),
    ''' distance 4 gives u 0.4 and (4,0). Negative distances or ones beyond the length extrapolate
    ''' past either end. A zero-length line or any exception returns LineStart.
    ''' </summary>
    Friend Function GetPointOnLine(ByVal LineStart As PointF, ByVal LineEnd As PointF, ByVal distanceFromLineStart As Single) As PointF
        Dim lineLength As Single
        Dim u As Single
        Try
            lineLength = Distance(LineStart, LineEnd)
            If lineLength = 0 Then Return LineStart

            u = distanceFromLineStart / lineLength
            Dim x As Single = (1 - u) * LineStart.X + u * LineEnd.X
            Dim y As Single = (1 - u) * LineStart.Y + u * LineEnd.Y

            Return New PointF(x, y)
        Catch ex As Exception
            Return LineStart
        End Try
    End Function
    ''' <summary>
    ''' Intersection of two infinite lines, found from u along the first line. Parallel lines give a
    ''' zero determinant and return a point with NaN coordinates, which no rectangle contains.
    ''' </summary>
    Private Function LinesIntersect(ByVal X1 As Single, ByVal Y1 As Single, ByVal X2 As Single, ByVal Y2 As Single, ByVal A1 As Single, ByVal B1 As Single, ByVal A2 As Single, ByVal B2 As Single) As PointF
        Dim Ax As Single = X2 - X1
        Dim dX As Single = Y2 - Y1
        Dim Bx As Single = A2 - A1
        Dim dY As Single = B2 - B1
        If (Bx * dX - dY * Ax) = 0 Then Return New PointF(Single.NaN, Single.NaN) ' Lines are parallel 
        Dim t As Single = ((Ax * (B1 - Y1)) + (dX * (X1 - A1))) / (Bx * dX - dY * Ax)
        Dim u As Single = ((Bx * (Y1 - B1)) + (dY * (A1 - X1))) / (dY * Ax - Bx * dX)

        Return New PointF(X1 + (u * Ax), Y1 + (u * dX))
    End Function

    ''' <summary>
    ''' True when the segment crosses any of the four edges; a segment lying wholly inside the
    ''' rectangle touches no edge and gives False.
    ''' </summary>
    Friend Function SegemntIntersectsRectangle(ByVal pt1 As PointF, ByVal pt2 As PointF, ByVal rect As RectangleF) As Boolean
        If SegmentsIntersect(pt1.X, pt1.Y, pt2.X, pt2.Y, rect.Left, rect.Top, rect.Left, rect.Bottom) Then Return True
        If SegmentsIntersect(pt1.X, pt1.Y, pt2.X, pt2.Y, rect.Left, rect.Top, rect.Right, rect.Top) Then Return True
        If SegmentsIntersect(pt1.X, pt1.Y, pt2.X, pt2.Y, rect.Right, rect.Top, rect.Right, rect.Bottom) Then Return True
        If SegmentsIntersect(pt1.X, pt1.Y, pt2.X, pt2.Y, rect.Left, rect.Bottom, rect.Right, rect.Bottom) Then Return True
        Return False
    End Function

    ''' <summary>
    ''' t and u are the fractional positions of the crossing along each segment, and both must fall
    ''' within 0 to 1 for the crossing to lie on both segments. Parallel and collinear segments
    ''' always give False.
    ''' </summary>
    Friend Function SegmentsIntersect(ByVal X1 As Single, ByVal Y1 As Single, ByVal X2 As Single, ByVal Y2 As Single, ByVal A1 As Single, ByVal B1 As Single, ByVal A2 As Single, ByVal B2 As Single) As Boolean
        Dim Ax As Single = X2 - X1
        Dim dX As Single = Y2 - Y1
        Dim Bx As Single = A2 - A1
        Dim dY As Single = B2 - B1

        If (Bx * dX - dY * Ax) = 0 Then Return False ' Lines are parallel 

        Dim t As Single = ((Ax * (B1 - Y1)) + (dX * (X1 - A1))) / (Bx * dX - dY * Ax)
        Dim u As Single = ((Bx * (Y1 - B1)) + (dY * (A1 - X1))) / (dY * Ax - Bx * dX)

        Return ((t >= 0) And (t <= 1) And (u >= 0) And (u <= 1))
    End Function
#End Region

#End Region

End Module
