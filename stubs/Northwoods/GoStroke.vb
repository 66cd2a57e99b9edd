' Stand-in for Northwoods GoDiagram (Northwoods.Go.dll): strokes and links. GoStroke is a polyline
' (or Bezier) with optional arrowheads; GoLink is a stroke that connects two ports and reroutes when
' they move; GoLabeledLink is a group holding a GoLink (RealLink) plus labels.
Option Strict On
Imports System.Drawing
Imports System.Drawing.Drawing2D

Namespace Northwoods.Go

    Public Enum GoStrokeStyle
        Line = 0
        Bezier = 1
    End Enum

    Public Enum GoLinkAdjustingStyle
        Calculate = 0
        Scale = 1
        Stretch = 2
        [End] = 3
    End Enum

    ''' <summary>A link between two ports (GoLink, or GoLabeledLink that wraps one).</summary>
    Public Interface IGoLink
        Property FromPort As IGoPort
        Property ToPort As IGoPort
        ''' <summary>
        ''' In this stub, OnPortChanged receives only the port. The library's IGoLink.OnPortChanged
        ''' also receives the change hint and the old and new values.
        ''' </summary>
        Sub OnPortChanged(ByVal port As IGoPort)
    End Interface

    Public Class GoStroke
        Inherits GoShape

        Friend Const ChangedAllPoints As Integer = 1201
        Friend Const FirstPointHandle As Integer = 8192
        Friend Const RelinkFromHandle As Integer = 1024
        Friend Const RelinkToHandle As Integer = 1025

        Private myPoints As New List(Of PointF)
        Private myStyle As GoStrokeStyle = GoStrokeStyle.Line
        Private myCurviness As Single = 10
        Private myToArrow, myFromArrow As Boolean
        Private myUpdatingBounds As Integer

        Public Sub New()
            Brush = Nothing
            SetBoundsInternal(New RectangleF(0, 0, 0, 0))
        End Sub

        ' ---------------------------------------------------------------- points

        Public ReadOnly Property PointsCount As Integer
            Get
                Return myPoints.Count
            End Get
        End Property

        Public Function GetPoint(ByVal i As Integer) As PointF
            Return myPoints(i)
        End Function

        Friend Function GetPointsArray() As PointF()
            Return myPoints.ToArray()
        End Function

        ''' <summary>Replaces the points list and records the change.</summary>
        Friend Sub ReplacePoints(ByVal pts As IEnumerable(Of PointF))
            Dim old As PointF() = myPoints.ToArray()
            Dim oldBounds As RectangleF = Bounds
            myPoints = New List(Of PointF)(pts)
            Changed(ChangedAllPoints, 0, old, NullRect, 0, myPoints.ToArray(), NullRect)
            PointsChanged(oldBounds)
        End Sub

        Public Overridable Sub SetPoint(ByVal i As Integer, ByVal p As PointF)
            If myPoints(i) = p Then Return
            Dim pts As New List(Of PointF)(myPoints)
            pts(i) = p
            ReplacePoints(pts)
        End Sub

        Public Overridable Sub SetPoints(ByVal points() As PointF)
            ReplacePoints(points)
        End Sub

        Public Sub AddPoint(ByVal p As PointF)
            InsertPoint(myPoints.Count, p)
        End Sub

        Public Sub AddPoint(ByVal x As Single, ByVal y As Single)
            InsertPoint(myPoints.Count, New PointF(x, y))
        End Sub

        Public Sub InsertPoint(ByVal i As Integer, ByVal p As PointF)
            Dim pts As New List(Of PointF)(myPoints)
            If i < 0 Then i = 0
            If i > pts.Count Then i = pts.Count
            pts.Insert(i, p)
            ReplacePoints(pts)
        End Sub

        Public Sub RemovePoint(ByVal i As Integer)
            If i < 0 OrElse i >= myPoints.Count Then Return
            Dim pts As New List(Of PointF)(myPoints)
            pts.RemoveAt(i)
            ReplacePoints(pts)
        End Sub

        Public Sub ClearPoints()
            ReplacePoints(New PointF() {})
        End Sub

        Private Function PointsBounds() As RectangleF
            If myPoints.Count = 0 Then Return New RectangleF(Bounds.Location, New SizeF(0, 0))
            Dim x1 As Single = Single.MaxValue, y1 As Single = Single.MaxValue, x2 As Single = Single.MinValue, y2 As Single = Single.MinValue
            For Each p As PointF In myPoints
                x1 = Math.Min(x1, p.X) : y1 = Math.Min(y1, p.Y) : x2 = Math.Max(x2, p.X) : y2 = Math.Max(y2, p.Y)
            Next
            Return New RectangleF(x1, y1, x2 - x1, y2 - y1)
        End Function

        ''' <summary>Bounds follow the points; the parent group re-lays out even when the bounds stay.</summary>
        Private Sub PointsChanged(ByVal oldBounds As RectangleF)
            myUpdatingBounds += 1
            Try
                Bounds = PointsBounds()
            Finally
                myUpdatingBounds -= 1
            End Try
            If Bounds = oldBounds AndAlso Parent IsNot Nothing Then Parent.OnChildBoundsChanged(Me, oldBounds)
            InvalidateViews()
        End Sub

        ''' <summary>Moving or resizing the stroke's bounds moves or scales its points.</summary>
        Protected Overrides Sub OnBoundsChanged(ByVal old As RectangleF)
            If myUpdatingBounds = 0 AndAlso myPoints.Count > 0 Then
                Dim nb As RectangleF = Bounds
                Dim sx As Single = If(old.Width > 0, nb.Width / old.Width, 1)
                Dim sy As Single = If(old.Height > 0, nb.Height / old.Height, 1)
                Dim pts As New List(Of PointF)
                For Each p As PointF In myPoints
                    pts.Add(New PointF(nb.X + (p.X - old.X) * sx, nb.Y + (p.Y - old.Y) * sy))
                Next
                Dim oldPts As PointF() = myPoints.ToArray()
                myPoints = pts
                Changed(ChangedAllPoints, 0, oldPts, NullRect, 0, myPoints.ToArray(), NullRect)
                myUpdatingBounds += 1
                Try
                    SetBoundsInternal(PointsBounds())
                Finally
                    myUpdatingBounds -= 1
                End Try
            End If
            MyBase.OnBoundsChanged(old)
        End Sub

        Public Overrides Sub ChangeValue(ByVal e As GoChangedEventArgs, ByVal undo As Boolean)
            Select Case e.SubHint
                Case ChangedAllPoints
                    Dim oldBounds As RectangleF = Bounds
                    myPoints = New List(Of PointF)(CType(e.GetValue(undo), PointF()))
                    PointsChanged(oldBounds)
                Case ChangedBounds
                    ' the points records carry the geometry
                Case Else
                    MyBase.ChangeValue(e, undo)
            End Select
        End Sub

        ' ---------------------------------------------------------------- appearance

        Public Property Style As GoStrokeStyle
            Get
                Return myStyle
            End Get
            Set(ByVal value As GoStrokeStyle)
                If myStyle = value Then Return
                myStyle = value
                OnStyleChanged()
                InvalidateViews()
            End Set
        End Property

        Friend Overridable Sub OnStyleChanged()
        End Sub

        ''' <summary>How far a Bezier link bows away from the straight line.</summary>
        Public Property Curviness As Single
            Get
                Return myCurviness
            End Get
            Set(ByVal value As Single)
                myCurviness = value
                OnStyleChanged()
            End Set
        End Property

        Public Property ToArrow As Boolean
            Get
                Return myToArrow
            End Get
            Set(ByVal value As Boolean)
                If myToArrow = value Then Return
                myToArrow = value
                InvalidateViews()
            End Set
        End Property

        Public Property FromArrow As Boolean
            Get
                Return myFromArrow
            End Get
            Set(ByVal value As Boolean)
                If myFromArrow = value Then Return
                myFromArrow = value
                InvalidateViews()
            End Set
        End Property

        Public Property ToArrowFilled As Boolean = True

        Public Property FromArrowFilled As Boolean = True

        Public Property ToArrowLength As Single = 10

        Public Property FromArrowLength As Single = 10

        Public Property ToArrowShaftLength As Single = 8

        Public Property FromArrowShaftLength As Single = 8

        Public Property ToArrowWidth As Single = 8

        Public Property FromArrowWidth As Single = 8

        ''' <summary>A wider line painted under the stroke (when HighlightPenWidth is above 0).</summary>
        Public Property HighlightPenColor As Color = Color.Empty
        Public Property HighlightPenWidth As Single

        ''' <summary>Extra distance from the line within which a click still hits the stroke.</summary>
        Public Overridable ReadOnly Property PickMargin As Single
            Get
                Return 3
            End Get
        End Property

        ' ---------------------------------------------------------------- arrowheads

        ''' <summary>The anchor (where the shaft comes from) and the tip of an arrowhead on the segment from startIndex to endIndex.</summary>
        Protected Sub CalculateArrowPoints(ByVal startIndex As Integer, ByVal endIndex As Integer, ByRef anchor As PointF, ByRef endPoint As PointF)
            anchor = GetPoint(startIndex)
            endPoint = GetPoint(endIndex)
        End Sub

        ''' <summary>Fills poly (4 points: tip, barb, shaft end, barb) for an arrowhead ending at endPoint.</summary>
        Protected Sub CalculateArrowhead(ByVal anchor As PointF, ByVal endPoint As PointF, ByVal atEnd As Boolean, ByVal poly() As PointF)
            Dim len As Single = If(atEnd, ToArrowLength, FromArrowLength)
            Dim shaft As Single = If(atEnd, ToArrowShaftLength, FromArrowShaftLength)
            Dim wid As Single = If(atEnd, ToArrowWidth, FromArrowWidth) / 2
            Dim dx As Double = endPoint.X - anchor.X, dy As Double = endPoint.Y - anchor.Y
            Dim d As Double = Math.Sqrt(dx * dx + dy * dy)
            If d <= 0 Then dx = 1 : dy = 0 : d = 1
            Dim ux As Double = dx / d, uy As Double = dy / d
            poly(0) = endPoint
            poly(1) = New PointF(CSng(endPoint.X - ux * len - uy * wid), CSng(endPoint.Y - uy * len + ux * wid))
            poly(2) = New PointF(CSng(endPoint.X - ux * shaft), CSng(endPoint.Y - uy * shaft))
            poly(3) = New PointF(CSng(endPoint.X - ux * len + uy * wid), CSng(endPoint.Y - uy * len - ux * wid))
        End Sub

        Protected Sub DrawArrowhead(ByVal g As Graphics, ByVal view As GoView, ByVal pen As Pen, ByVal brush As Brush, ByVal atEnd As Boolean, ByVal offsetw As Single, ByVal offseth As Single, ByVal poly() As PointF)
            Dim pts(poly.Length - 1) As PointF
            For i As Integer = 0 To poly.Length - 1
                pts(i) = New PointF(poly(i).X + offsetw, poly(i).Y + offseth)
            Next
            If (If(atEnd, ToArrowFilled, FromArrowFilled)) AndAlso brush IsNot Nothing Then g.FillPolygon(brush, pts)
            If pen IsNot Nothing Then g.DrawPolygon(pen, pts)
        End Sub

        ' ---------------------------------------------------------------- painting and picking

        Public Overrides Sub Paint(ByVal g As Graphics, ByVal view As GoView)
            Dim n As Integer = myPoints.Count
            If n < 2 OrElse Pen Is Nothing Then Return
            Dim pts As PointF() = myPoints.ToArray()
            Dim bezier As Boolean = myStyle = GoStrokeStyle.Bezier AndAlso n >= 4 AndAlso (n - 1) Mod 3 = 0
            If HighlightPenWidth > 0 AndAlso Not HighlightPenColor.IsEmpty Then
                Using hp As New Pen(HighlightPenColor, HighlightPenWidth)
                    If bezier Then g.DrawBeziers(hp, pts) Else g.DrawLines(hp, pts)
                End Using
            End If
            If bezier Then
                g.DrawBeziers(Pen, pts)
            Else
                g.DrawLines(Pen, pts)
            End If
            Dim poly(3) As PointF
            Using b As New SolidBrush(If(Brush IsNot Nothing AndAlso BrushColor <> Color.Empty, BrushColor, Pen.Color))
                If myToArrow Then
                    CalculateArrowhead(pts(n - 2), pts(n - 1), True, poly)
                    DrawArrowhead(g, view, Pen, b, True, 0, 0, poly)
                End If
                If myFromArrow Then
                    CalculateArrowhead(pts(1), pts(0), False, poly)
                    DrawArrowhead(g, view, Pen, b, False, 0, 0, poly)
                End If
            End Using
        End Sub

        Public Overrides Function ExpandPaintBounds(ByVal rect As RectangleF, ByVal view As GoView) As RectangleF
            Dim m As Single = Math.Max(ToArrowLength, FromArrowLength)
            rect.Inflate(m, m)
            Return MyBase.ExpandPaintBounds(rect, view)
        End Function

        Public Overrides Function ContainsPoint(ByVal p As PointF) As Boolean
            Return GetSegmentNearPoint(p) >= 0
        End Function

        ''' <summary>Index of the first segment within the pick margin of p, or -1.</summary>
        Public Function GetSegmentNearPoint(ByVal p As PointF) As Integer
            Dim margin As Single = PickMargin + If(Pen Is Nothing, 0, Pen.Width / 2)
            For i As Integer = 0 To myPoints.Count - 2
                Dim q As PointF
                NearestPointOnLine(myPoints(i), myPoints(i + 1), p, q)
                Dim dx As Single = q.X - p.X, dy As Single = q.Y - p.Y
                If dx * dx + dy * dy <= margin * margin Then Return i
            Next
            Return -1
        End Function

        ''' <summary>Sets result to the point of segment a-b nearest p; True when that point lies strictly between a and b.</summary>
        Public Shared Function NearestPointOnLine(ByVal a As PointF, ByVal b As PointF, ByVal p As PointF, ByRef result As PointF) As Boolean
            Dim dx As Double = b.X - a.X, dy As Double = b.Y - a.Y
            Dim len2 As Double = dx * dx + dy * dy
            If len2 = 0 Then
                result = a
                Return False
            End If
            Dim t As Double = ((p.X - a.X) * dx + (p.Y - a.Y) * dy) / len2
            Dim inside As Boolean = t > 0 AndAlso t < 1
            If t < 0 Then t = 0
            If t > 1 Then t = 1
            result = New PointF(CSng(a.X + t * dx), CSng(a.Y + t * dy))
            Return inside
        End Function

        Friend Shared Function PointIndexFromHandle(ByVal id As Integer, ByVal count As Integer) As Integer
            If id = RelinkFromHandle Then Return 0
            If id = RelinkToHandle Then Return count - 1
            If id >= FirstPointHandle Then Return id - FirstPointHandle
            Return -1
        End Function

        ' ---------------------------------------------------------------- selection and resizing

        ''' <summary>One handle per point; they let the user move the points.</summary>
        Public Overrides Sub AddSelectionHandles(ByVal sel As GoSelection, ByVal selectedObj As GoObject)
            sel.RemoveHandles(selectedObj, Me)
            For i As Integer = 0 To myPoints.Count - 1
                Dim id As Integer = HandleIdForPoint(i)
                If id = GoObject.NoSpot Then Continue For
                Dim h As IGoHandle = CreateResizeHandle(id)
                If h IsNot Nothing Then sel.AddHandle(selectedObj, Me, CType(h, GoHandle))
            Next
        End Sub

        Friend Overridable Function HandleIdForPoint(ByVal i As Integer) As Integer
            If Not Resizable OrElse Not Reshapable Then Return GoObject.NoSpot
            Return FirstPointHandle + i
        End Function

        Friend Overrides Sub DoResize(ByVal view As GoView, ByVal origRect As RectangleF, ByVal newPoint As PointF, ByVal handleid As Integer)
            Dim i As Integer = PointIndexFromHandle(handleid, myPoints.Count)
            If i >= 0 AndAlso i < myPoints.Count Then SetPoint(i, newPoint)
        End Sub

        Friend Overrides Function CopyObject(ByVal env As Dictionary(Of GoObject, GoObject)) As GoObject
            Dim s As GoStroke = CType(MyBase.CopyObject(env), GoStroke)
            s.myPoints = New List(Of PointF)(myPoints)
            s.myUpdatingBounds = 0
            Return s
        End Function
    End Class

    Public Class GoLink
        Inherits GoStroke
        Implements IGoLink

        Friend Const ChangedFromPort As Integer = 1301
        Friend Const ChangedToPort As Integer = 1302

        Private myFromPort As IGoPort
        Private myToPort As IGoPort
        Private myOrthogonal As Boolean
        Private myAvoidsNodes As Boolean
        Private myAdjustingStyle As GoLinkAdjustingStyle = GoLinkAdjustingStyle.Calculate
        Private myRouting As Integer
        Private myCopySource As GoLink

        Public Sub New()
            Pen = Pens.Black
        End Sub

        ''' <summary>The GoLabeledLink this link is the RealLink of, or this link.</summary>
        Friend ReadOnly Property AbstractLink As IGoLink
            Get
                Dim ll As GoLabeledLink = TryCast(Parent, GoLabeledLink)
                If ll IsNot Nothing AndAlso ll.RealLink Is Me Then Return ll
                Return Me
            End Get
        End Property

        Public Property FromPort As IGoPort Implements IGoLink.FromPort
            Get
                Return myFromPort
            End Get
            Set(ByVal value As IGoPort)
                If myFromPort Is value Then Return
                Dim old As IGoPort = myFromPort
                myFromPort = value
                If old IsNot Nothing Then CType(old, GoPort).RemoveLink(AbstractLink)
                If value IsNot Nothing Then CType(value, GoPort).AddDestinationLink(AbstractLink)
                Changed(ChangedFromPort, 0, old, NullRect, 0, value, NullRect)
                If value IsNot Nothing Then UpdateRoute()
            End Set
        End Property

        Public Property ToPort As IGoPort Implements IGoLink.ToPort
            Get
                Return myToPort
            End Get
            Set(ByVal value As IGoPort)
                If myToPort Is value Then Return
                Dim old As IGoPort = myToPort
                myToPort = value
                If old IsNot Nothing Then CType(old, GoPort).RemoveLink(AbstractLink)
                If value IsNot Nothing Then CType(value, GoPort).AddSourceLink(AbstractLink)
                Changed(ChangedToPort, 0, old, NullRect, 0, value, NullRect)
                If value IsNot Nothing Then UpdateRoute()
            End Set
        End Property

        Public ReadOnly Property FromNode As GoObject
            Get
                If myFromPort Is Nothing Then Return Nothing
                Return CType(myFromPort, GoPort).Node
            End Get
        End Property

        Public ReadOnly Property ToNode As GoObject
            Get
                If myToPort Is Nothing Then Return Nothing
                Return CType(myToPort, GoPort).Node
            End Get
        End Property

        Public Property Orthogonal As Boolean
            Get
                Return myOrthogonal
            End Get
            Set(ByVal value As Boolean)
                If myOrthogonal = value Then Return
                myOrthogonal = value
                CalculateStroke()
            End Set
        End Property

        ''' <summary>When True the default route goes around the bounds of nodes lying on the straight line.</summary>
        Public Property AvoidsNodes As Boolean
            Get
                Return myAvoidsNodes
            End Get
            Set(ByVal value As Boolean)
                myAvoidsNodes = value
            End Set
        End Property

        ''' <summary>How the existing points change when a port moves (End: only the end points move).</summary>
        Public Property AdjustingStyle As GoLinkAdjustingStyle
            Get
                Return myAdjustingStyle
            End Get
            Set(ByVal value As GoLinkAdjustingStyle)
                myAdjustingStyle = value
            End Set
        End Property

        Friend Overrides Sub OnStyleChanged()
            If myFromPort IsNot Nothing AndAlso myToPort IsNot Nothing Then CalculateStroke()
        End Sub

        Private Sub OnPortChanged(ByVal port As IGoPort) Implements IGoLink.OnPortChanged
            UpdateRoute()
        End Sub

        ''' <summary>Recalculates the route unless the link or its labeled link is initializing.</summary>
        Public Sub UpdateRoute()
            If myRouting > 0 Then Return
            Dim ll As GoLabeledLink = TryCast(Parent, GoLabeledLink)
            If ll IsNot Nothing AndAlso ll.Initializing Then Return
            myRouting += 1
            Try
                CalculateRoute()
            Finally
                myRouting -= 1
            End Try
        End Sub

        Private Function PortPoint(ByVal port As IGoPort, ByVal fromEnd As Boolean, ByVal other As PointF) As PointF
            Dim p As GoPort = CType(port, GoPort)
            Return p.GetLinkPoint(If(fromEnd, p.FromSpot, p.ToSpot), other)
        End Function

        Private Function PortCenter(ByVal port As IGoPort) As PointF
            Return CType(port, GoPort).Center
        End Function

        ''' <summary>Keeps the existing points and moves the ends to the ports (see AdjustingStyle), or recalculates the stroke.</summary>
        Public Overridable Sub CalculateRoute()
            Dim n As Integer = PointsCount
            If myFromPort Is Nothing AndAlso myToPort Is Nothing Then Return
            If n < 2 Then
                If myFromPort IsNot Nothing AndAlso myToPort IsNot Nothing Then CalculateStroke()
                Return
            End If
            Dim newFrom As PointF = GetPoint(0), newTo As PointF = GetPoint(n - 1)
            If myFromPort IsNot Nothing Then newFrom = PortPoint(myFromPort, True, If(n > 2, GetPoint(1), If(myToPort IsNot Nothing, PortCenter(myToPort), newTo)))
            If myToPort IsNot Nothing Then newTo = PortPoint(myToPort, False, If(n > 2, GetPoint(n - 2), If(myFromPort IsNot Nothing, PortCenter(myFromPort), newFrom)))
            If newFrom = GetPoint(0) AndAlso newTo = GetPoint(n - 1) Then Return
            If myAdjustingStyle = GoLinkAdjustingStyle.Calculate OrElse Not AdjustPoints(0, newFrom, n - 1, newTo) Then CalculateStroke()
        End Sub

        ''' <summary>Computes a fresh set of points between the two ports (straight, orthogonal or Bezier).</summary>
        Public Overridable Sub CalculateStroke()
            If myFromPort Is Nothing OrElse myToPort Is Nothing Then Return
            Dim fromP As PointF = PortPoint(myFromPort, True, PortCenter(myToPort))
            Dim toP As PointF = PortPoint(myToPort, False, PortCenter(myFromPort))
            Dim pts As New List(Of PointF)
            pts.Add(fromP)
            If myOrthogonal Then
                Dim midX As Single = (fromP.X + toP.X) / 2
                pts.Add(New PointF(midX, fromP.Y))
                pts.Add(New PointF(midX, toP.Y))
            ElseIf Style = GoStrokeStyle.Bezier Then
                Dim dx As Single = toP.X - fromP.X, dy As Single = toP.Y - fromP.Y
                If Math.Abs(dx) >= Math.Abs(dy) Then
                    pts.Add(New PointF(fromP.X + dx / 2, fromP.Y))
                    pts.Add(New PointF(fromP.X + dx / 2, toP.Y))
                Else
                    pts.Add(New PointF(fromP.X, fromP.Y + dy / 2))
                    pts.Add(New PointF(toP.X, fromP.Y + dy / 2))
                End If
                If dx = 0 OrElse dy = 0 Then
                    ' a straight Bezier bows sideways by Curviness
                    Dim len As Single = CSng(Math.Sqrt(dx * dx + dy * dy))
                    If len > 0 Then
                        Dim ox As Single = -dy / len * Curviness, oy As Single = dx / len * Curviness
                        pts(1) = New PointF(fromP.X + dx / 3 + ox, fromP.Y + dy / 3 + oy)
                        pts(2) = New PointF(fromP.X + dx * 2 / 3 + ox, fromP.Y + dy * 2 / 3 + oy)
                    End If
                End If
            ElseIf myAvoidsNodes Then
                ' This stub detours only around the first node whose bounds hold the point of the
                ' straight line nearest that node's centre, using two points at a fixed 8-unit
                ' margin. The library's AvoidsNodes instead computes a route around every node in
                ' the way.
                Dim fromNode As GoObject = FromNode, toNode As GoObject = ToNode
                Dim doc As GoDocument = Document
                If doc IsNot Nothing Then
                    For Each o As GoObject In doc
                        If o Is fromNode OrElse o Is toNode OrElse Not TypeOf o Is GoNode Then Continue For
                        Dim b As RectangleF = o.Bounds
                        Dim q As PointF
                        NearestPointOnLine(fromP, toP, New PointF(b.X + b.Width / 2, b.Y + b.Height / 2), q)
                        If b.Contains(q) Then
                            ' detour around the obstacle along its nearer horizontal side
                            Dim y As Single = If(Math.Abs(fromP.Y - b.Y) < Math.Abs(fromP.Y - b.Bottom), b.Y - 8, b.Bottom + 8)
                            pts.Add(New PointF(fromP.X, y))
                            pts.Add(New PointF(toP.X, y))
                            Exit For
                        End If
                    Next
                End If
            End If
            pts.Add(toP)
            SetPoints(pts.ToArray())
        End Sub

        ''' <summary>Moves the end points to new positions keeping the inner points according to AdjustingStyle.</summary>
        Protected Overridable Function AdjustPoints(ByVal startIndex As Integer, ByVal newFromPoint As PointF, ByVal endIndex As Integer, ByVal newToPoint As PointF) As Boolean
            Select Case myAdjustingStyle
                Case GoLinkAdjustingStyle.End
                    Return ModifyEndPoints(startIndex, newFromPoint, endIndex, newToPoint)
                Case GoLinkAdjustingStyle.Scale, GoLinkAdjustingStyle.Stretch
                    Dim oldFrom As PointF = GetPoint(startIndex), oldTo As PointF = GetPoint(endIndex)
                    Dim ox As Double = oldTo.X - oldFrom.X, oy As Double = oldTo.Y - oldFrom.Y
                    Dim nx As Double = newToPoint.X - newFromPoint.X, ny As Double = newToPoint.Y - newFromPoint.Y
                    Dim pts As PointF() = GetPointsArray()
                    For i As Integer = startIndex To endIndex
                        Dim px As Double = pts(i).X - oldFrom.X, py As Double = pts(i).Y - oldFrom.Y
                        Dim sx As Double = If(ox = 0, 1, nx / ox), sy As Double = If(oy = 0, 1, ny / oy)
                        pts(i) = New PointF(CSng(newFromPoint.X + px * sx), CSng(newFromPoint.Y + py * sy))
                    Next
                    pts(startIndex) = newFromPoint
                    pts(endIndex) = newToPoint
                    SetPoints(pts)
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>Sets the end points; an orthogonal link also moves the neighbouring points to stay orthogonal.</summary>
        Protected Overridable Function ModifyEndPoints(ByVal startIndex As Integer, ByVal newFromPoint As PointF, ByVal endIndex As Integer, ByVal newToPoint As PointF) As Boolean
            If myOrthogonal AndAlso endIndex - startIndex >= 3 Then
                Dim p1 As PointF = GetPoint(startIndex + 1)
                Dim p0 As PointF = GetPoint(startIndex)
                If p0.Y = p1.Y Then p1.Y = newFromPoint.Y Else p1.X = newFromPoint.X
                SetPoint(startIndex + 1, p1)
                Dim q1 As PointF = GetPoint(endIndex - 1)
                Dim q0 As PointF = GetPoint(endIndex)
                If q0.Y = q1.Y Then q1.Y = newToPoint.Y Else q1.X = newToPoint.X
                SetPoint(endIndex - 1, q1)
            End If
            SetPoint(startIndex, newFromPoint)
            SetPoint(endIndex, newToPoint)
            Return True
        End Function

        Friend Overrides Function HandleIdForPoint(ByVal i As Integer) As Integer
            Dim n As Integer = PointsCount
            If i = 0 Then Return RelinkFromHandle
            If i = n - 1 Then Return RelinkToHandle
            Return MyBase.HandleIdForPoint(i)
        End Function

        Public Overrides Sub ChangeValue(ByVal e As GoChangedEventArgs, ByVal undo As Boolean)
            Select Case e.SubHint
                Case ChangedFromPort
                    myRouting += 1
                    Try
                        FromPort = CType(e.GetValue(undo), IGoPort)
                    Finally
                        myRouting -= 1
                    End Try
                Case ChangedToPort
                    myRouting += 1
                    Try
                        ToPort = CType(e.GetValue(undo), IGoPort)
                    Finally
                        myRouting -= 1
                    End Try
                Case Else
                    MyBase.ChangeValue(e, undo)
            End Select
        End Sub

        Friend Overrides Function CopyObject(ByVal env As Dictionary(Of GoObject, GoObject)) As GoObject
            Dim l As GoLink = CType(MyBase.CopyObject(env), GoLink)
            l.myFromPort = Nothing
            l.myToPort = Nothing
            l.myRouting = 0
            l.myCopySource = Me
            Return l
        End Function

        ''' <summary>Connects the copy to the copies of its ports when those were copied as well.</summary>
        Friend Overrides Sub FinishCopy(ByVal env As Dictionary(Of GoObject, GoObject))
            Dim src As GoLink = myCopySource
            myCopySource = Nothing
            If src Is Nothing Then Return
            myRouting += 1
            Try
                Dim fp As GoPort = TryCast(src.myFromPort, GoPort)
                Dim tp As GoPort = TryCast(src.myToPort, GoPort)
                If fp IsNot Nothing AndAlso env.ContainsKey(fp) Then FromPort = CType(env(fp), GoPort)
                If tp IsNot Nothing AndAlso env.ContainsKey(tp) Then ToPort = CType(env(tp), GoPort)
            Finally
                myRouting -= 1
            End Try
        End Sub
    End Class

    Public Class GoLabeledLink
        Inherits GoGroup
        Implements IGoLink

        Private myRealLink As GoLink
        Private myMidLabel As GoObject

        Public Sub New()
            Initializing = True
            myRealLink = CreateRealLink()
            ' a click on the line picks (and selects) the labeled link itself
            myRealLink.Selectable = False
            Add(myRealLink)
            Initializing = False
        End Sub

        Public Overridable Function CreateRealLink() As GoLink
            Return New GoLink()
        End Function

        Public ReadOnly Property RealLink As GoLink
            Get
                Return myRealLink
            End Get
        End Property

        Public Overrides ReadOnly Property SelectionObject As GoObject
            Get
                Return myRealLink
            End Get
        End Property

        Public Property FromPort As IGoPort Implements IGoLink.FromPort
            Get
                Return myRealLink.FromPort
            End Get
            Set(ByVal value As IGoPort)
                myRealLink.FromPort = value
            End Set
        End Property

        Public Property ToPort As IGoPort Implements IGoLink.ToPort
            Get
                Return myRealLink.ToPort
            End Get
            Set(ByVal value As IGoPort)
                myRealLink.ToPort = value
            End Set
        End Property

        Private Sub OnPortChanged(ByVal port As IGoPort) Implements IGoLink.OnPortChanged
            myRealLink.UpdateRoute()
        End Sub

        Public Sub UpdateRoute()
            myRealLink.UpdateRoute()
        End Sub

        Public Property MidLabel As GoObject
            Get
                Return myMidLabel
            End Get
            Set(ByVal value As GoObject)
                If myMidLabel IsNot Nothing Then Remove(myMidLabel)
                myMidLabel = value
                If value IsNot Nothing Then Add(value)
            End Set
        End Property

        Public Property AdjustingStyle As GoLinkAdjustingStyle
            Get
                Return myRealLink.AdjustingStyle
            End Get
            Set(ByVal value As GoLinkAdjustingStyle)
                myRealLink.AdjustingStyle = value
            End Set
        End Property

        Public Property Style As GoStrokeStyle
            Get
                Return myRealLink.Style
            End Get
            Set(ByVal value As GoStrokeStyle)
                myRealLink.Style = value
            End Set
        End Property

        Public Property Curviness As Single
            Get
                Return myRealLink.Curviness
            End Get
            Set(ByVal value As Single)
                myRealLink.Curviness = value
            End Set
        End Property

        Public Property AvoidsNodes As Boolean
            Get
                Return myRealLink.AvoidsNodes
            End Get
            Set(ByVal value As Boolean)
                myRealLink.AvoidsNodes = value
            End Set
        End Property

        Public Property Pen As Pen
            Get
                Return myRealLink.Pen
            End Get
            Set(ByVal value As Pen)
                myRealLink.Pen = value
            End Set
        End Property

        Public Property PenWidth As Single
            Get
                Return myRealLink.PenWidth
            End Get
            Set(ByVal value As Single)
                myRealLink.PenWidth = value
            End Set
        End Property

        Public Property ToArrow As Boolean
            Get
                Return myRealLink.ToArrow
            End Get
            Set(ByVal value As Boolean)
                myRealLink.ToArrow = value
            End Set
        End Property

        Public Property ToArrowLength As Single
            Get
                Return myRealLink.ToArrowLength
            End Get
            Set(ByVal value As Single)
                myRealLink.ToArrowLength = value
            End Set
        End Property

        Public Property ToArrowShaftLength As Single
            Get
                Return myRealLink.ToArrowShaftLength
            End Get
            Set(ByVal value As Single)
                myRealLink.ToArrowShaftLength = value
            End Set
        End Property

        Public Property ToArrowWidth As Single
            Get
                Return myRealLink.ToArrowWidth
            End Get
            Set(ByVal value As Single)
                myRealLink.ToArrowWidth = value
            End Set
        End Property

        Public Property PenColor As Color
            Get
                Return myRealLink.PenColor
            End Get
            Set(ByVal value As Color)
                myRealLink.PenColor = value
            End Set
        End Property

        ''' <summary>Keeps the middle label at the middle of the link.</summary>
        Public Overrides Sub LayoutChildren(ByVal childchanged As GoObject)
            If myRealLink Is Nothing OrElse myMidLabel Is Nothing OrElse childchanged Is myMidLabel Then Return
            Dim n As Integer = myRealLink.PointsCount
            If n < 2 Then Return
            Dim a As PointF = myRealLink.GetPoint((n - 1) \ 2), b As PointF = myRealLink.GetPoint((n - 1) \ 2 + 1)
            myMidLabel.Center = New PointF((a.X + b.X) / 2, (a.Y + b.Y) / 2)
        End Sub

        Friend Overrides Function CopyObject(ByVal env As Dictionary(Of GoObject, GoObject)) As GoObject
            Dim l As GoLabeledLink = CType(MyBase.CopyObject(env), GoLabeledLink)
            l.myRealLink = GoTextNode.MapCopy(env, myRealLink)
            l.myMidLabel = GoTextNode.MapCopy(env, myMidLabel)
            Return l
        End Function
    End Class

End Namespace
