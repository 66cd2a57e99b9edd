' Background grid for the diagram view that can also draw, and snap to, an isometric grid made of
' two families of parallel lines with slopes of minus and plus one half. InitializeIsoGridPoints
' must run before any isometric drawing or snapping. It derives the line count from the view's
' cell width and has Calculatepoints fill endpoint arrays along the four sides of a diamond.
' SnapPoint and GetIsoGridPoint pick the nearest line of each family and cross them with
' GetIntersect, GetIsoIntersects gathers further crossings, and DrawIsoGrid paints the same lines.
Imports Northwoods.Go

<Serializable()> Public Class RENVEVIAViewGrid
    Inherits GoGrid
    Dim _ISOStartLine As Integer
    ''' <summary>
    ''' Filled by Calculatepoints: entry k of sideApoints and sideCpoints are the two ends of the
    ''' k-th line of one family, and entry k of sideBpoints and sideDpoints are the ends of the k-th
    ''' line of the other.
    ''' </summary>
    Dim sideApoints(), sideBpoints(), sideCpoints(), sideDpoints() As System.Drawing.Point
    ''' <summary>
    ''' Highest index in those arrays; the scans in GetIsoGridPoint and the loops in DrawIsoGrid run
    ''' from 0 up to it.
    ''' </summary>
    Dim lastgridlines As Integer
    ''' <summary>
    ''' Slots 1 to 4 keep the diamond's corners for DrawIsoGrid to outline.
    ''' </summary>
    Dim Stored_Corners() As System.Drawing.Point
    Public Sub New()
        MyBase.New()
        Me.Selectable = False
        Me.Movable = False
    End Sub


    ''' <summary>
    ''' Text, rectangles and annotations never snap. A pipe's real link does not snap when its pipe
    ''' has NoSnap set. This assumes such a link's parent is always an RENVEVIADiagramPipe.
    ''' </summary>
    Public Overrides Function CanSnapPoint(p As PointF, obj As GoObject, view As GoView) As Boolean
        If TypeOf obj Is GoText Then
            Return False
        Else
            If TypeOf obj Is GoRectangle Then
                Return False
            Else
                If TypeOf obj Is AFTDiagramAnnotationLine Then
                    Return False
                Else
                    If TypeOf obj Is RENVEVIADiagramAnnotation Then
                        Return False
                    Else
                        If TypeOf (obj) Is RENVEVIADiagramPipeRealLink Then

                            Dim REALLINK As AFTDiagramPipe = CType(CType(obj, RENVEVIADiagramPipeRealLink).Parent, AFTDiagramPipe)
                            If REALLINK.AFTPipe IsNot Nothing Then
                                If REALLINK.AFTPipe.NoSnap Then
                                    Return False
                                End If
                            End If

                        End If
                    End If
                End If
            End If
        End If

        Return MyBase.CanSnapPoint(p, obj, view)
    End Function

    Public Overrides Property UnboundedSpots As Integer
        Get
            Return MyBase.UnboundedSpots
        End Get
        Set(value As Integer)
            MyBase.UnboundedSpots = value
        End Set
    End Property

    ''' <summary>
    '''Display the Starting Line (A in side A-B) on the grid when then the Grid Display is Defined to Draw Iso
    ''' </summary>
    Friend Property ISOStartLine As Integer
        Get
            Return _ISOStartLine
        End Get
        Set(value As Integer)
            _ISOStartLine = value
        End Set
    End Property

    Public Overrides Function SnapPoint(p As PointF, obj As GoObject, view As GoView) As PointF
        ' The isometric snap ignores obj and goes to the nearest line intersection. DirectCast
        ' throws if the view is not an RENVEVIADiagram.
        If DirectCast(view, AFTDiagram).AFTPipeDrawStyle = AFTDiagram.AFTPipeDrawStyleEnum.Isometric Then
            Return GetIsoGridPoint(p)

        Else

            Return MyBase.SnapPoint(p, obj, view)

        End If

    End Function

    ''' <summary>
    ''' Where the AC line and the BD line with these indices cross. By the arithmetic in
    ''' Calculatepoints with width 32, AC line i runs along y = 32i - x/2 and BD line j along y =
    ''' 20000 - 32j + x/2, so they meet at x = 32(i+j) - 20000, y = 16(i-j) + 10000; indices 625 and
    ''' 625 give (20000, 10000), the diamond's centre.
    ''' </summary>
    Public Function GetIsoGridPoint(lineAC As Integer, lineBD As Integer) As PointF
        Return GetIntersect(SideA_Points(lineAC), sideC_points(lineAC), sideB_points(lineBD), sideD_points(lineBD))
    End Function
    Public Function Get2DGridPoint(lineAC As Integer, lineBD As Integer) As PointF
        Return New PointF(lineAC * Me.CellSize.Width, Math.Abs(lineBD - ISOStartLine) * Me.CellSize.Width)
    End Function
    Public Function GetIsoGridPoint(pt As PointF) As PointF
        Dim LineAC, LineBD As Integer
        Return GetIsoGridPoint(pt, LineAC, LineBD)
    End Function

    ''' <summary>
    ''' Returns the crossing of the nearest line of each family, measured as distance to the line's
    ''' segment, and hands their indices back through LineAC and LineBD.
    ''' </summary>
    Public Function GetIsoGridPoint(pt As PointF, ByRef LineAC As Integer, ByRef LineBD As Integer) As PointF
        Dim minDist As Double = Double.MaxValue
        Dim d As Double = Double.MaxValue
        ' This scan stops at the first line that is no nearer than the best so far, so it relies
        ' on distances falling and then rising as the index grows; on a tie it keeps the lower
        ' index. The second scan below has no early stop.
        For i As Integer = 0 To lastgridlines
            d = FindDistanceToSegment(pt, SideA_Points(i), sideC_points(i))
            If d < minDist Then
                minDist = d
                LineAC = i
            Else
                Exit For
            End If
        Next
        minDist = Double.MaxValue
        d = Double.MaxValue
        For i As Integer = 0 To lastgridlines
            d = FindDistanceToSegment(pt, sideB_points(i), sideD_points(i))
            If d < minDist Then
                minDist = d
                LineBD = i
            End If
        Next
        Return GetIsoIntersect(LineAC, LineBD)

    End Function

    Public Function GetIsoIntersect(LineAC As Integer, LineBD As Integer) As PointF
        Return GetIntersect(SideA_Points(LineAC), sideC_points(LineAC), sideB_points(LineBD), sideD_points(LineBD))
    End Function

    ''' <summary>
    ''' Gathers crossings built from the line pair (LineAC1, LineBD1), the pair (LineAC2, LineBD2)
    ''' and the verticals through PtA and PtB. Every point goes through ListAdd, so points with X or
    ''' Y not above zero are dropped, and duplicates can remain.
    ''' </summary>
    Public Function GetIsoIntersects(PtA As PointF, PtB As PointF, LineAC1 As Integer, LineBD1 As Integer,
                                     LineAC2 As Integer, LineBD2 As Integer,
                                     Optional ByVal HORZandVERT As Boolean = False) As List(Of PointF)
        Dim pts As New List(Of PointF)
        ' The two other corners of the parallelogram bounded by the four lines: the first AC line
        ' with the second BD line, and the reverse.
        ListAdd(GetIntersect(SideA_Points(LineAC1), sideC_points(LineAC1), sideB_points(LineBD2), sideD_points(LineBD2)), pts)
        ListAdd(GetIntersect(SideA_Points(LineAC2), sideC_points(LineAC2), sideB_points(LineBD1), sideD_points(LineBD1)), pts)

        ' GetIntersect treats the two given points as an infinite line, so 0 and 10000 only fix
        ' the vertical through that X and do not bound the result.
        ListAdd(GetIntersect(New PointF(PtA.X, 0), New PointF(PtA.X, 10000), SideA_Points(LineAC2), sideC_points(LineAC2)), pts)
        ListAdd(GetIntersect(New PointF(PtB.X, 0), New PointF(PtB.X, 10000), SideA_Points(LineAC1), sideC_points(LineAC1)), pts)
        ListAdd(GetIntersect(New PointF(PtA.X, 0), New PointF(PtA.X, 10000), sideB_points(LineBD2), sideD_points(LineBD2)), pts)
        ListAdd(GetIntersect(New PointF(PtB.X, 0), New PointF(PtB.X, 10000), sideB_points(LineBD1), sideD_points(LineBD1)), pts)

        ' A shared AC line is crossed with every BD line from the lower index to the higher if
        ' HORZandVERT is set, else with only the two end BD lines; a shared BD line below is
        ' handled the same way.
        If LineAC1 = LineAC2 Then
            If HORZandVERT = True Then
                If LineBD1 < LineBD2 Then
                    For i As Integer = LineBD1 To LineBD2
                        ListAdd(GetIntersect(SideA_Points(LineAC1), sideC_points(LineAC1), sideB_points(i), sideD_points(i)), pts)
                    Next
                Else
                    For i As Integer = LineBD2 To LineBD1
                        ListAdd(GetIntersect(SideA_Points(LineAC1), sideC_points(LineAC1), sideB_points(i), sideD_points(i)), pts)
                    Next
                End If
            Else
                ListAdd(GetIntersect(SideA_Points(LineAC1), sideC_points(LineAC1), sideB_points(LineBD1), sideD_points(LineBD1)), pts)
                ListAdd(GetIntersect(SideA_Points(LineAC1), sideC_points(LineAC1), sideB_points(LineBD2), sideD_points(LineBD2)), pts)
            End If
        End If
        If LineBD1 = LineBD2 Then
            If HORZandVERT = True Then
                If LineAC1 < LineAC2 Then
                    For i As Integer = LineAC1 To LineAC2
                        ListAdd(GetIntersect(SideA_Points(i), sideC_points(i), sideB_points(LineBD1), sideD_points(LineBD1)), pts)
                    Next
                Else
                    For i As Integer = LineAC2 To LineAC1
                        ListAdd(GetIntersect(SideA_Points(i), sideC_points(i), sideB_points(LineBD1), sideD_points(LineBD1)), pts)
                    Next
                End If
            Else
                ListAdd(GetIntersect(SideA_Points(LineAC1), sideC_points(LineAC1), sideB_points(LineBD1), sideD_points(LineBD1)), pts)
                ListAdd(GetIntersect(SideA_Points(LineAC2), sideC_points(LineAC2), sideB_points(LineBD1), sideD_points(LineBD1)), pts)
            End If
        End If
        ' When PtA and PtB share an X, the vertical through them is crossed with the AC lines from
        ' LineAC1 to LineAC2, or with only those two.
        If PtA.X = PtB.X Then
            If HORZandVERT = True Then
                If LineAC1 < LineAC2 Then
                    For i As Integer = LineAC1 To LineAC2
                        ListAdd(GetIntersect(New PointF(PtA.X, 0), New PointF(PtA.X, 10000), SideA_Points(i), sideC_points(i)), pts)

                    Next
                Else
                    For i As Integer = LineAC2 To LineAC1
                        ListAdd(GetIntersect(New PointF(PtA.X, 0), New PointF(PtA.X, 10000), SideA_Points(i), sideC_points(i)), pts)

                    Next
                End If
            Else
                ListAdd(GetIntersect(New PointF(PtA.X, 0), New PointF(PtA.X, 10000), SideA_Points(LineAC1), sideC_points(LineAC1)), pts)
                ListAdd(GetIntersect(New PointF(PtA.X, 0), New PointF(PtA.X, 10000), SideA_Points(LineAC2), sideC_points(LineAC2)), pts)

            End If
        End If

        Return pts


    End Function

    ''' <summary>
    ''' Keeps only points whose coordinates are both strictly positive, which also drops the (0, 0)
    ''' that GetIntersect returns for parallel lines.
    ''' </summary>
    Public Sub ListAdd(pt As PointF, list As List(Of PointF))
        If pt.X > 0 And pt.Y > 0 Then
            list.Add(pt)
        End If
    End Sub

    ''' <summary>
    ''' Solves the two infinite lines in the form a*x + b*y + c = 0 by determinants; coefficients
    ''' are rounded to whole numbers when stored as Long. Example: (0,0)-(10,10) against
    ''' (0,10)-(10,0) gives A1 10, B1 -10, C1 0, A2 -10, B2 -10, C2 100 and Det -200, so the point
    ''' is (5, 5).
    ''' </summary>
    Public Function GetIntersect(Line1Start As PointF, Line1End As PointF, Line2Start As PointF, Line2End As PointF) As PointF
        Dim RetPt As PointF
        Dim A1 As Long = Line1End.Y - Line1Start.Y
        Dim B1 As Long = Line1Start.X - Line1End.X
        Dim C1 As Long = Line1End.X * Line1Start.Y - Line1Start.X * Line1End.Y

        Dim A2 As Long = Line2End.Y - Line2Start.Y
        Dim B2 As Long = Line2Start.X - Line2End.X
        Dim C2 As Long = Line2End.X * Line2Start.Y - Line2Start.X * Line2End.Y

        Dim Det = A1 * B2 - A2 * B1
        ' Parallel or coincident lines leave RetPt at its default (0, 0).
        If Det = 0 Then
            'Lines are parallel
        Else
            RetPt.X = (B1 * C2 - B2 * C1) / Det
            RetPt.Y = (A2 * C1 - A1 * C2) / Det

        End If
        Return RetPt

    End Function


    ''' <summary>
    ''' The projection of pt onto the line is clamped to the segment's ends. For p1 (0,0), p2 (10,0)
    ''' and pt (15,5), num/denom is 1.5, so the end (10,0) is used and the distance is about 7.07.
    ''' </summary>
    Public Function FindDistanceToSegment(
ByVal pt As System.Drawing.PointF,
ByVal p1 As System.Drawing.PointF,
ByVal p2 As System.Drawing.PointF) As Double
        Dim dx, dy As Single
        Dim num, denom As Single
        Dim closest As System.Drawing.PointF

        ' See how far testpoint is along the line.
        dx = p2.X - p1.X
        dy = p2.Y - p1.Y
        ' A zero-length segment is measured to p1, which also keeps denom from being zero below.
        If ((dx = 0) AndAlso (dy = 0)) Then
            ' It's a point not a line.
            closest = p1

            dx = pt.X - p1.X
            dy = pt.Y - p1.Y
            Return Math.Sqrt(dx * dx + dy * dy)
        End If
        num = (pt.X - p1.X) * dx + (pt.Y - p1.Y) * dy
        denom = dx * dx + dy * dy
        Dim LmBD As Single = num / denom
        If LmBD < 0 Then
            closest = New System.Drawing.PointF(p1.X, p1.Y)
        ElseIf LmBD > 1 Then
            closest = New System.Drawing.PointF(p2.X, p2.Y)
        Else
            closest = New System.Drawing.PointF(p1.X + LmBD * dx, p1.Y + LmBD * dy)
        End If

        dx = pt.X - closest.X
        dy = pt.Y - closest.Y
        Return Math.Sqrt(dx * dx + dy * dy)
    End Function


    ''' <summary>
    ''' Index of the point nearest testPt by squared distance. The list must hold at least one
    ''' point, because PtList(0) is read first; a tie keeps the earlier index.
    ''' </summary>
    Public Function ClosestPtToPtList(ByRef testPt As System.Drawing.PointF, ByRef PtList As List(Of PointF)) As Integer
        Dim dist, min_dist As Double
        Dim Index As Integer = 0
        min_dist = Dist_NoSquare(testPt, PtList(0))

        For i As Integer = 1 To PtList.Count - 1
            dist = Dist_NoSquare(testPt, PtList(i))
            If min_dist > dist Then
                min_dist = dist
                Index = i
            End If
        Next
        Return Index
    End Function


    ''' <summary>
    ''' Squared distance, which is enough to compare which point is nearer without a square root.
    ''' </summary>
    Public Function Dist_NoSquare(ByRef pt1 As System.Drawing.PointF, ByRef pt2 As System.Drawing.PointF) As Double
        Dim dx As Double = pt2.X - pt1.X
        Dim dy As Double = pt2.Y - pt1.Y
        Dim dz As Double
        Return dx ^ 2 + dy ^ 2 + dz ^ 2

    End Function


    Protected Overrides Sub DrawGridCrosses(g As System.Drawing.Graphics, view As GoView, cross As SizeF, clipRect As RectangleF)
        MyBase.DrawGridCrosses(g, view, cross, clipRect)


    End Sub
    Friend Sub InitializeIsoGridPoints()
        Dim GridSpacing As Integer = CInt(CType(Me.View, AFTDiagram).GridCellSize.Width)
        Dim Corner1 As Point = New Point(-20000, 10000)
        Dim Corner2 As Point = New Point(20000, 30000)
        Dim Corner3 As Point = New Point(20000, -10000)
        Dim Corner4 As Point = New Point(60000, 10000)
        Dim NumberOfGridLines As Integer = CInt(40000 / GridSpacing)
        Calculatepoints(Corner1, Corner2, Corner3, Corner4, NumberOfGridLines)
        Select Case GridSpacing
            Case 8
                ISOStartLine = 2500
            Case 32
                ISOStartLine = 625
            Case 64
                ISOStartLine = 312
        End Select
        Exit Sub


    End Sub
    Protected Overrides Sub DrawGridLines(g As System.Drawing.Graphics, view As GoView, clipRect As RectangleF)

        If CType(Me.View, AFTDiagram).AFTPipeDrawStyle = AFTDiagram.AFTPipeDrawStyleEnum.Isometric Then
            DrawIsoGrid(g, CType(view, AFTDiagram).GridLineColor, CType(view, AFTDiagram).GridLineDashStyle)

        Else
            MyBase.DrawGridLines(g, view, clipRect)
        End If

    End Sub
    Protected Overrides Sub DrawGridDots(g As System.Drawing.Graphics, view As GoView, clipRect As RectangleF)

        MyBase.DrawGridDots(g, view, clipRect)
    End Sub

    Public ReadOnly Property SideA_Points As Point()
        Get
            Return sideApoints
        End Get
    End Property
    Public ReadOnly Property sideB_points As Point()
        Get
            Return sideBpoints
        End Get
    End Property
    Public ReadOnly Property sideC_points As Point()
        Get
            Return sideCpoints
        End Get
    End Property
    Public ReadOnly Property sideD_points As Point()
        Get
            Return sideDpoints
        End Get
    End Property

    ''' <summary>
    ''' Each side is walked in NumberOfGridlines equal steps: A from Corner1 to Corner2, C from
    ''' Corner3 to Corner4, B from Corner1 to Corner3, D from Corner2 to Corner4. Each step is
    ''' computed as a Double and rounded when it is stored in the Integer point.
    ''' </summary>
    Public Sub Calculatepoints(Corner1 As Point, Corner2 As Point, Corner3 As Point, Corner4 As Point, NumberOfGridlines As Integer)
        Stored_Corners = New Point(4) {}
        Stored_Corners(0) = New Point(0, 0)
        Stored_Corners(1) = Corner1
        Stored_Corners(2) = Corner2
        Stored_Corners(3) = Corner3
        Stored_Corners(4) = Corner4
        lastgridlines = NumberOfGridlines

        ReDim sideApoints(NumberOfGridlines)
        ReDim sideBpoints(NumberOfGridlines)
        ReDim sideCpoints(NumberOfGridlines)
        ReDim sideDpoints(NumberOfGridlines)
        Dim Pt As New Point
        Dim SegmentNumber As Integer


        SegmentNumber = 0
        ' Pt carries over between the four loops, so each loop's end test starts from the previous
        ' loop's last point. The SegmentNumber guard ends a loop even when rounding keeps Pt from
        ' landing exactly on the corner.
        Do While Not (Pt.X = Corner2.X And Pt.Y = Corner2.Y)
            SegmentNumber = SegmentNumber + 1
            If SegmentNumber > NumberOfGridlines Then Exit Do
            ' With width 32, each step on side A adds (32, 16), so entry 10 is (-19680, 10160).
            Pt.X = Corner1.X - ((Corner1.X - Corner2.X) / NumberOfGridlines * SegmentNumber)
            Pt.Y = Corner1.Y - ((Corner1.Y - Corner2.Y) / NumberOfGridlines * SegmentNumber)
            sideApoints(SegmentNumber) = Pt
        Loop


        SegmentNumber = 0
        Do While Not (Pt.X = Corner4.X And Pt.Y = Corner4.Y)
            SegmentNumber = SegmentNumber + 1
            If SegmentNumber > NumberOfGridlines Then Exit Do
            Pt.X = Corner3.X - ((Corner3.X - Corner4.X) / NumberOfGridlines * SegmentNumber)
            Pt.Y = Corner3.Y - ((Corner3.Y - Corner4.Y) / NumberOfGridlines * SegmentNumber)
            sideCpoints(SegmentNumber) = Pt
        Loop

        SegmentNumber = 0
        Do While Not (Pt.X = Corner3.X And Pt.Y = Corner3.Y)
            SegmentNumber = SegmentNumber + 1
            If SegmentNumber > NumberOfGridlines Then Exit Do
            Pt.X = Corner1.X + ((Corner3.X - Corner1.X) / NumberOfGridlines * SegmentNumber)
            Pt.Y = Corner1.Y + ((Corner3.Y - Corner1.Y) / NumberOfGridlines * SegmentNumber)
            sideBpoints(SegmentNumber) = Pt
        Loop

        SegmentNumber = 0
        Do While Not (Pt.X = Corner4.X And Pt.Y = Corner4.Y)
            SegmentNumber = SegmentNumber + 1
            If SegmentNumber > NumberOfGridlines Then Exit Do
            Pt.X = Corner2.X + ((Corner4.X - Corner2.X) / NumberOfGridlines * SegmentNumber)
            Pt.Y = Corner2.Y + ((Corner4.Y - Corner2.Y) / NumberOfGridlines * SegmentNumber)
            sideDpoints(SegmentNumber) = Pt
        Loop

        ' Stepping both indices by one moves the crossing along a horizontal row by twice the
        ' spacing: with width 32 these points are (-19904, 9984) and (-19840, 9984), 64 apart.
        Dim p1 As PointF = GetIntersect(SideA_Points(1), sideC_points(1), sideB_points(2), sideD_points(2))
        Dim p2 As PointF = GetIntersect(SideA_Points(2), sideC_points(2), sideB_points(3), sideD_points(3))

        mRENVEVIAIsometricSnapRightDistance = CSng(RENVEVIADiagramGlobal.Distance(p1, p2))

    End Sub
    Friend ReadOnly Property RENVEVIAIsometricSnapRightDistance As Single
        Get
            Return mRENVEVIAIsometricSnapRightDistance
        End Get
    End Property
    Private mRENVEVIAIsometricSnapRightDistance As Single

    ''' <summary>
    ''' Pens are reused across paints; DrawIsoGrid resets their colours and widths from
    ''' FORMWorkspace.DiagramWS on each call.
    ''' </summary>
    Dim p1 As New Pen(Color.Red), p2 As New Pen(Color.Red), p3 As New Pen(Color.Red)
    ''' <summary>
    ''' Even-indexed lines use the 2-wide major pen and odd ones the width-0 major pen, which GDI+
    ''' draws one pixel wide at any zoom.
    ''' </summary>
    Public Sub DrawIsoGrid(graphicsobject As System.Drawing.Graphics, linecolor As System.Drawing.Color,
                           dashstyle As System.Drawing.Drawing2D.DashStyle)

        p2.Color = FORMWorkspace.DiagramWS.GridMajorLineColor
        p2.Width = 2

        p1.Color = FORMWorkspace.DiagramWS.GridMajorLineColor
        p1.Width = 0

        p3.Color = FORMWorkspace.DiagramWS.GridLineColor
        p3.Width = 0

        With graphicsobject
            .DrawLine(p2, Stored_Corners(1), Stored_Corners(2))
            .DrawLine(p2, Stored_Corners(1), Stored_Corners(3))
            .DrawLine(p2, Stored_Corners(2), Stored_Corners(4))
            .DrawLine(p2, Stored_Corners(4), Stored_Corners(3))

        End With
        Dim segment As Integer
        For segment = 0 To lastgridlines
            If segment Mod 2 = 0 Then

                graphicsobject.DrawLine(p2, SideA_Points(segment), sideC_points(segment))
            Else
                graphicsobject.DrawLine(p1, SideA_Points(segment), sideC_points(segment))

            End If
            ' For every AC index, a vertical in the minor colour is drawn at that line's side-A X,
            ' which places verticals one spacing apart; they span only y 0 to 10000.
            graphicsobject.DrawLine(p3, New PointF(SideA_Points(segment).X, 0),
                                    New PointF(SideA_Points(segment).X, 10000))

        Next
        For segment = 0 To lastgridlines
            If segment Mod 2 = 0 Then
                graphicsobject.DrawLine(p2, sideB_points(segment), sideD_points(segment))
            Else
                graphicsobject.DrawLine(p1, sideB_points(segment), sideD_points(segment))
            End If
        Next

    End Sub

End Class
