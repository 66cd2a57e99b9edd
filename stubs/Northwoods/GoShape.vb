' Stand-in for Northwoods GoDiagram (Northwoods.Go.dll): shapes. GoShape (pen and brush),
' GoRectangle, GoEllipse, GoDrawing (a figure), GoPort (where links connect) and GoHandle (the
' selection and resize handles a view shows for selected objects).
Option Strict On
Imports System.Drawing
Imports System.Drawing.Drawing2D

Namespace Northwoods.Go

    ''' <summary>
    ''' Imitates the GoDiagram shape classes. GoShape keeps a pen and a brush, clones them when they
    ''' are set and when the object is copied, and reports each change through Changed so that
    ''' ChangeValue can undo it. GoRectangle, GoEllipse and GoDrawing paint their figures from
    ''' Bounds. GoPort keeps the links that start and end at it and calls OnPortChanged on them when
    ''' it moves or its spots change. GoHandle recomputes its square in Paint, so it keeps a
    ''' constant size on screen at any DocScale.
    ''' </summary>
    Public MustInherit Class GoShape
        Inherits GoObject

        Friend Const ChangedPen As Integer = 1101
        Friend Const ChangedBrush As Integer = 1102

        Private myPen As Pen = New Pen(Color.Black, 1)
        Private myBrush As Brush

        ''' <summary>The outline pen; the shape keeps its own copy, so callers may change it in place.</summary>
        Public Property Pen As Pen
            Get
                Return myPen
            End Get
            Set(ByVal value As Pen)
                Dim old As Pen = myPen
                If value IsNot Nothing Then value = CType(value.Clone(), Pen)
                myPen = value
                Changed(ChangedPen, 0, old, NullRect, 0, value, NullRect)
                InvalidateViews()
            End Set
        End Property

        Public Property Brush As Brush
            Get
                Return myBrush
            End Get
            Set(ByVal value As Brush)
                Dim old As Brush = myBrush
                If value IsNot Nothing Then value = CType(value.Clone(), Brush)
                myBrush = value
                Changed(ChangedBrush, 0, old, NullRect, 0, value, NullRect)
                InvalidateViews()
            End Set
        End Property

        Public Property PenColor As Color
            Get
                If myPen Is Nothing Then Return Color.Empty
                Return myPen.Color
            End Get
            Set(ByVal value As Color)
                Dim p As Pen
                If myPen Is Nothing Then p = New Pen(value, 1) Else p = CType(myPen.Clone(), Pen) : p.Color = value
                Pen = p
            End Set
        End Property

        Public Property PenWidth As Single
            Get
                If myPen Is Nothing Then Return 0
                Return myPen.Width
            End Get
            Set(ByVal value As Single)
                Dim p As Pen
                If myPen Is Nothing Then p = New Pen(Color.Black, value) Else p = CType(myPen.Clone(), Pen) : p.Width = value
                Pen = p
            End Set
        End Property

        Public Property BrushColor As Color
            Get
                Dim sb As SolidBrush = TryCast(myBrush, SolidBrush)
                If sb Is Nothing Then Return Color.Empty
                Return sb.Color
            End Get
            Set(ByVal value As Color)
                Brush = New SolidBrush(value)
            End Set
        End Property

        Public Overrides Function ExpandPaintBounds(ByVal rect As RectangleF, ByVal view As GoView) As RectangleF
            If myPen IsNot Nothing Then rect.Inflate(myPen.Width / 2 + 1, myPen.Width / 2 + 1)
            Return MyBase.ExpandPaintBounds(rect, view)
        End Function

        Public Overrides Sub ChangeValue(ByVal e As GoChangedEventArgs, ByVal undo As Boolean)
            Select Case e.SubHint
                Case ChangedPen : Pen = CType(e.GetValue(undo), Pen)
                Case ChangedBrush : Brush = CType(e.GetValue(undo), Brush)
                Case Else : MyBase.ChangeValue(e, undo)
            End Select
        End Sub

        Friend Overrides Function CopyObject(ByVal env As Dictionary(Of GoObject, GoObject)) As GoObject
            Dim s As GoShape = CType(MyBase.CopyObject(env), GoShape)
            If myPen IsNot Nothing Then s.myPen = CType(myPen.Clone(), Pen)
            If myBrush IsNot Nothing Then s.myBrush = CType(myBrush.Clone(), Brush)
            Return s
        End Function

        ''' <summary>Fills then outlines an ellipse; either pen or brush may be Nothing.</summary>
        Public Shared Sub DrawEllipse(ByVal g As Graphics, ByVal view As GoView, ByVal pen As Pen, ByVal brush As Brush, ByVal x As Single, ByVal y As Single, ByVal width As Single, ByVal height As Single)
            If brush IsNot Nothing Then g.FillEllipse(brush, x, y, width, height)
            If pen IsNot Nothing Then g.DrawEllipse(pen, x, y, width, height)
        End Sub

        Friend Shared Sub DrawRectangle(ByVal g As Graphics, ByVal pen As Pen, ByVal brush As Brush, ByVal r As RectangleF)
            If brush IsNot Nothing Then g.FillRectangle(brush, r)
            If pen IsNot Nothing Then g.DrawRectangle(pen, r.X, r.Y, r.Width, r.Height)
        End Sub

        Friend Sub PaintShadow(ByVal g As Graphics, ByVal view As GoView, ByVal path As GraphicsPath)
            If Not Shadowed Then Return
            Dim s As SizeF = view.ShadowOffset
            Using m As New Matrix()
                m.Translate(s.Width, s.Height)
                Using p As GraphicsPath = CType(path.Clone(), GraphicsPath)
                    p.Transform(m)
                    Using b As New SolidBrush(view.ShadowColor)
                        g.FillPath(b, p)
                    End Using
                End Using
            End Using
        End Sub
    End Class

    Public Class GoRectangle
        Inherits GoShape

        Public Overrides Sub Paint(ByVal g As Graphics, ByVal view As GoView)
            Dim r As RectangleF = Bounds
            If Shadowed Then
                Using path As New GraphicsPath()
                    path.AddRectangle(r)
                    PaintShadow(g, view, path)
                End Using
            End If
            DrawRectangle(g, Pen, Brush, r)
        End Sub
    End Class

    Public Class GoEllipse
        Inherits GoShape

        ''' <summary>
        ''' Unlike GoDiagram's GoEllipse, this stub never paints a shadow, even when Shadowed is
        ''' set, because it skips PaintShadow, which GoRectangle and GoDrawing call.
        ''' </summary>
        Public Overrides Sub Paint(ByVal g As Graphics, ByVal view As GoView)
            Dim r As RectangleF = Bounds
            DrawEllipse(g, view, Pen, Brush, r.X, r.Y, r.Width, r.Height)
        End Sub

        Public Overrides Function ContainsPoint(ByVal p As PointF) As Boolean
            Dim r As RectangleF = Bounds
            If r.Width <= 0 OrElse r.Height <= 0 Then Return False
            Dim dx As Double = (p.X - (r.X + r.Width / 2)) / (r.Width / 2)
            Dim dy As Double = (p.Y - (r.Y + r.Height / 2)) / (r.Height / 2)
            Return dx * dx + dy * dy <= 1.0
        End Function
    End Class

    ''' <summary>Figures a GoDrawing can draw (the sizing tree asks for figure 41, its rounded node box).</summary>
    Public Enum GoFigure
        None = 0
        Rectangle = 1
        Ellipse = 2
        RoundedRectangle = 41
    End Enum

    Public Class GoDrawing
        Inherits GoShape

        Private ReadOnly myFigure As GoFigure

        Public Sub New(ByVal figure As GoFigure)
            myFigure = figure
        End Sub

        Friend Function MakePath() As GraphicsPath
            Dim r As RectangleF = Bounds
            Dim path As New GraphicsPath()
            Select Case myFigure
                Case GoFigure.Ellipse
                    path.AddEllipse(r)
                Case GoFigure.RoundedRectangle
                    Dim d As Single = Math.Min(Math.Min(r.Width, r.Height), 12)
                    If d <= 0 Then
                        path.AddRectangle(r)
                    Else
                        path.AddArc(r.X, r.Y, d, d, 180, 90)
                        path.AddArc(r.Right - d, r.Y, d, d, 270, 90)
                        path.AddArc(r.Right - d, r.Bottom - d, d, d, 0, 90)
                        path.AddArc(r.X, r.Bottom - d, d, d, 90, 90)
                        path.CloseFigure()
                    End If
                Case Else
                    path.AddRectangle(r)
            End Select
            Return path
        End Function

        Public Overrides Sub Paint(ByVal g As Graphics, ByVal view As GoView)
            If myFigure = GoFigure.None Then Return
            Using path As GraphicsPath = MakePath()
                PaintShadow(g, view, path)
                If Brush IsNot Nothing Then g.FillPath(Brush, path)
                If Pen IsNot Nothing Then g.DrawPath(Pen, path)
            End Using
        End Sub
    End Class

    Public Enum GoPortStyle
        None = 0
        Ellipse = 2
        Rectangle = 4
    End Enum

    ''' <summary>Something links can connect to.</summary>
    Public Interface IGoPort
        ReadOnly Property GoObject As GoObject
    End Interface

    Public Class GoPort
        Inherits GoShape
        Implements IGoPort

        Private myStyle As GoPortStyle = GoPortStyle.Ellipse
        Private myFromSpot As Integer = NoSpot
        Private myToSpot As Integer = NoSpot
        Private myIsValidSelfNode As Boolean = True
        Private myDestLinks As New List(Of IGoLink)
        Private mySrcLinks As New List(Of IGoLink)

        Public Sub New()
            Size = New SizeF(6, 6)
            Selectable = False
        End Sub

        Private ReadOnly Property GoObject As GoObject Implements IGoPort.GoObject
            Get
                Return Me
            End Get
        End Property

        Public Property Style As GoPortStyle
            Get
                Return myStyle
            End Get
            Set(ByVal value As GoPortStyle)
                myStyle = value
                InvalidateViews()
            End Set
        End Property

        ''' <summary>Where links leaving this port start (NoSpot: on the edge, toward the other end).</summary>
        Public Property FromSpot As Integer
            Get
                Return myFromSpot
            End Get
            Set(ByVal value As Integer)
                myFromSpot = value
                UpdateLinks()
            End Set
        End Property

        Public Property ToSpot As Integer
            Get
                Return myToSpot
            End Get
            Set(ByVal value As Integer)
                myToSpot = value
                UpdateLinks()
            End Set
        End Property

        ''' <summary>When False, the linking tools refuse links from this node back to itself.</summary>
        Public Property IsValidSelfNode As Boolean
            Get
                Return myIsValidSelfNode
            End Get
            Set(ByVal value As Boolean)
                myIsValidSelfNode = value
            End Set
        End Property

        Friend ReadOnly Property DestinationLinkList As List(Of IGoLink)
            Get
                Return myDestLinks
            End Get
        End Property

        Friend ReadOnly Property SourceLinkList As List(Of IGoLink)
            Get
                Return mySrcLinks
            End Get
        End Property

        ''' <summary>The node this port belongs to.</summary>
        Friend ReadOnly Property Node As GoObject
            Get
                Dim p As GoObject = Parent
                While p IsNot Nothing
                    If TypeOf p Is GoNode Then Return p
                    p = p.Parent
                End While
                Return Me
            End Get
        End Property

        Public ReadOnly Property Links As GoNodeLinkEnumerator
            Get
                Dim all As New List(Of IGoLink)(myDestLinks)
                For Each l As IGoLink In mySrcLinks
                    If Not all.Contains(l) Then all.Add(l)
                Next
                Return New GoNodeLinkEnumerator(all)
            End Get
        End Property

        Public ReadOnly Property DestinationLinks As GoNodeLinkEnumerator
            Get
                Return New GoNodeLinkEnumerator(myDestLinks)
            End Get
        End Property

        Public ReadOnly Property SourceLinks As GoNodeLinkEnumerator
            Get
                Return New GoNodeLinkEnumerator(mySrcLinks)
            End Get
        End Property

        Public ReadOnly Property LinksCount As Integer
            Get
                Dim n As Integer = myDestLinks.Count
                For Each l As IGoLink In mySrcLinks
                    If Not myDestLinks.Contains(l) Then n += 1
                Next
                Return n
            End Get
        End Property

        Public Function ContainsLink(ByVal l As IGoLink) As Boolean
            Return myDestLinks.Contains(l) OrElse mySrcLinks.Contains(l)
        End Function

        ''' <summary>Connects l so that it starts at this port.</summary>
        Public Sub AddDestinationLink(ByVal l As IGoLink)
            If l Is Nothing OrElse myDestLinks.Contains(l) Then Return
            myDestLinks.Add(l)
            If l.FromPort IsNot Me Then l.FromPort = Me
        End Sub

        ''' <summary>Connects l so that it ends at this port.</summary>
        Public Sub AddSourceLink(ByVal l As IGoLink)
            If l Is Nothing OrElse mySrcLinks.Contains(l) Then Return
            mySrcLinks.Add(l)
            If l.ToPort IsNot Me Then l.ToPort = Me
        End Sub

        ''' <summary>Disconnects l from this port (the link keeps its end points).</summary>
        Public Sub RemoveLink(ByVal l As IGoLink)
            myDestLinks.Remove(l)
            mySrcLinks.Remove(l)
        End Sub

        ''' <summary>The point where a link attaches, given the spot and the point at the link's other end.</summary>
        Friend Function GetLinkPoint(ByVal spot As Integer, ByVal other As PointF) As PointF
            Dim r As RectangleF = Bounds
            If spot <> NoSpot Then Return SpotPoint(r, spot)
            Dim c As New PointF(r.X + r.Width / 2, r.Y + r.Height / 2)
            Dim dx As Double = other.X - c.X, dy As Double = other.Y - c.Y
            If (dx = 0 AndAlso dy = 0) OrElse r.Width <= 0 OrElse r.Height <= 0 Then Return c
            Dim a As Double = r.Width / 2, b As Double = r.Height / 2
            Dim t As Double
            If myStyle = GoPortStyle.Ellipse Then
                t = 1 / Math.Sqrt((dx * dx) / (a * a) + (dy * dy) / (b * b))
            Else
                t = Math.Min(If(dx = 0, Double.MaxValue, a / Math.Abs(dx)), If(dy = 0, Double.MaxValue, b / Math.Abs(dy)))
            End If
            If t > 1 Then t = 1
            Return New PointF(CSng(c.X + dx * t), CSng(c.Y + dy * t))
        End Function

        Private Sub UpdateLinks()
            For Each l As IGoLink In New List(Of IGoLink)(myDestLinks)
                l.OnPortChanged(Me)
            Next
            For Each l As IGoLink In New List(Of IGoLink)(mySrcLinks)
                If Not myDestLinks.Contains(l) Then l.OnPortChanged(Me)
            Next
        End Sub

        Protected Overrides Sub OnBoundsChanged(ByVal old As RectangleF)
            MyBase.OnBoundsChanged(old)
            UpdateLinks()
        End Sub

        Public Overrides Sub Paint(ByVal g As Graphics, ByVal view As GoView)
            Dim r As RectangleF = Bounds
            Select Case myStyle
                Case GoPortStyle.Ellipse : DrawEllipse(g, view, Pen, Brush, r.X, r.Y, r.Width, r.Height)
                Case GoPortStyle.Rectangle : DrawRectangle(g, Pen, Brush, r)
            End Select
        End Sub

        Friend Overrides Function CopyObject(ByVal env As Dictionary(Of GoObject, GoObject)) As GoObject
            Dim p As GoPort = CType(MyBase.CopyObject(env), GoPort)
            p.myDestLinks = New List(Of IGoLink)
            p.mySrcLinks = New List(Of IGoLink)
            Return p
        End Function
    End Class

    ''' <summary>A selection or resize handle shown by a view.</summary>
    Public Interface IGoHandle
    End Interface

    Public Class GoHandle
        Inherits GoShape
        Implements IGoHandle

        Friend Const HandleSize As Single = 6
        Private ReadOnly myHandled As GoObject
        Private ReadOnly myID As Integer
        Private myCursorName As String
        Friend SelectedObject As GoObject
        Friend Outline As Boolean

        Friend Sub New(ByVal handled As GoObject, ByVal id As Integer)
            myHandled = handled
            myID = id
            Selectable = False
            Pen = Pens.Black
        End Sub

        Friend ReadOnly Property HandledObject As GoObject
            Get
                Return myHandled
            End Get
        End Property

        Friend ReadOnly Property HandleID As Integer
            Get
                Return myID
            End Get
        End Property

        ''' <summary>The cursor shown over this handle ("cross", "hand", "sizeall", "sizenwse", …).</summary>
        Public Property CursorName As String
            Get
                If myCursorName IsNot Nothing Then Return myCursorName
                Select Case myID
                    Case TopLeft, BottomRight : Return "sizenwse"
                    Case TopRight, BottomLeft : Return "sizenesw"
                    Case MiddleTop, MiddleBottom : Return "sizens"
                    Case MiddleLeft, MiddleRight : Return "sizewe"
                    Case NoSpot : Return Nothing
                    Case Else : Return "hand"
                End Select
            End Get
            Set(ByVal value As String)
                myCursorName = value
            End Set
        End Property

        ''' <summary>The document point the handle stands on.</summary>
        Friend Function HandlePoint() As PointF
            Dim s As GoStroke = TryCast(myHandled, GoStroke)
            If s IsNot Nothing Then
                Dim i As Integer = GoStroke.PointIndexFromHandle(myID, s.PointsCount)
                If i >= 0 AndAlso i < s.PointsCount Then Return s.GetPoint(i)
            End If
            Return myHandled.GetSpotLocation(myID)
        End Function

        ''' <summary>Handle rectangle in document coordinates, a constant size on screen.</summary>
        Friend Function HandleRect(ByVal view As GoView) As RectangleF
            If Outline Then
                Dim b As RectangleF = myHandled.Bounds
                Dim m As Single = 2 / view.DocScale
                b.Inflate(m, m)
                Return b
            End If
            Dim sz As Single = HandleSize / view.DocScale
            Dim p As PointF = HandlePoint()
            Return New RectangleF(p.X - sz / 2, p.Y - sz / 2, sz, sz)
        End Function

        Public Overrides Sub Paint(ByVal g As Graphics, ByVal view As GoView)
            Dim r As RectangleF = HandleRect(view)
            SetBoundsInternal(r)
            Dim c As Color = If(SelectedObject Is Nothing OrElse view.Selection.Primary Is SelectedObject, view.PrimarySelectionColor, view.SecondarySelectionColor)
            If Not view.Focused Then c = view.NoFocusSelectionColor
            If Outline Then
                Using p As New Pen(c, 2 / view.DocScale)
                    g.DrawRectangle(p, r.X, r.Y, r.Width, r.Height)
                End Using
            Else
                Using b As New SolidBrush(c)
                    g.FillRectangle(b, r)
                End Using
                Using p As New Pen(Color.Black, 1 / view.DocScale)
                    g.DrawRectangle(p, r.X, r.Y, r.Width, r.Height)
                End Using
            End If
        End Sub
    End Class

End Namespace
