' Stand-in for DevExpress XtraCharts: annotations - text boxes anchored to the chart, to axis values
' in a pane or to a series point, placed at an angle and distance from their anchor, drawn with a
' connector and movable with the mouse - and the collections and repository that hold them.

Namespace DevExpress.XtraCharts

#Region "Anchors and positions"

    ''' <summary>Where an annotation points to.</summary>
    Public MustInherit Class AnnotationAnchorPoint
        Inherits ChartElement
        Friend MustOverride Function Clone() As AnnotationAnchorPoint
    End Class

    ''' <summary>A fixed pixel of the chart control (where chart annotations point unless anchored elsewhere).</summary>
    Friend Class ChartAnchorPoint
        Inherits AnnotationAnchorPoint
        ''' <summary>
        ''' ChartAnchorPoint and its X and Y are Friend in this stub, whereas in DevExpress the
        ''' class and its X and Y are public.
        ''' </summary>
        Private _x, _y As Integer

        Friend Sub New(ByVal x As Integer, ByVal y As Integer)
            _x = x : _y = y
        End Sub

        Friend Property X As Integer
            Get
                Return _x
            End Get
            Set(ByVal value As Integer)
                SetField(_x, value)
            End Set
        End Property

        Friend Property Y As Integer
            Get
                Return _y
            End Get
            Set(ByVal value As Integer)
                SetField(_y, value)
            End Set
        End Property

        Friend Overrides Function Clone() As AnnotationAnchorPoint
            Return New ChartAnchorPoint(_x, _y)
        End Function
    End Class

    ''' <summary>A value on one of the pane's primary axes.</summary>
    Public MustInherit Class AxisCoordinate
        Inherits ChartElement
        Private _value As Object

        Public Property AxisValue As Object
            Get
                Return _value
            End Get
            Set(ByVal value As Object)
                _value = value
                Changed()
            End Set
        End Property

        Friend Sub CopyFrom(ByVal o As AxisCoordinate)
            _value = o._value
        End Sub
    End Class

    ''' <summary>An argument on the primary X axis.</summary>
    Public Class AxisXCoordinate
        Inherits AxisCoordinate
    End Class

    ''' <summary>A value on the primary Y axis.</summary>
    Public Class AxisYCoordinate
        Inherits AxisCoordinate
    End Class

    ''' <summary>A point given by axis values in the default pane; it stays on its values when the chart zooms or scrolls.</summary>
    Public Class PaneAnchorPoint
        Inherits AnnotationAnchorPoint
        Private ReadOnly _x As New AxisXCoordinate
        Private ReadOnly _y As New AxisYCoordinate

        Public Sub New()
            _x.Owner = Me
            _y.Owner = Me
        End Sub

        Public ReadOnly Property AxisXCoordinate As AxisXCoordinate
            Get
                Return _x
            End Get
        End Property

        Public ReadOnly Property AxisYCoordinate As AxisYCoordinate
            Get
                Return _y
            End Get
        End Property

        Friend Overrides Function Clone() As AnnotationAnchorPoint
            Dim p As New PaneAnchorPoint()
            p._x.CopyFrom(_x)
            p._y.CopyFrom(_y)
            Return p
        End Function
    End Class

    ''' <summary>A series point; the annotation follows the point.</summary>
    Friend Class SeriesPointAnchorPoint
        Inherits AnnotationAnchorPoint
        ''' <summary>
        ''' SeriesPointAnchorPoint and its SeriesPoint are Friend in this stub, whereas DevExpress
        ''' makes them public.
        ''' </summary>
        Private ReadOnly _point As SeriesPoint

        Friend Sub New(ByVal point As SeriesPoint)
            _point = point
        End Sub

        Friend ReadOnly Property SeriesPoint As SeriesPoint
            Get
                Return _point
            End Get
        End Property

        Friend Overrides Function Clone() As AnnotationAnchorPoint
            Return New SeriesPointAnchorPoint(_point)
        End Function
    End Class

    ''' <summary>Where the annotation's box stands relative to its anchor.</summary>
    Public MustInherit Class AnnotationShapePosition
        Inherits ChartElement
        Friend MustOverride Function Clone() As AnnotationShapePosition
    End Class

    ''' <summary>The box stands ConnectorLength pixels from the anchor, in the direction Angle
    ''' (degrees counter-clockwise from the right).</summary>
    Public Class RelativePosition
        Inherits AnnotationShapePosition
        Private _angle As Double = 45
        Private _length As Double = 30

        Public Sub New()
        End Sub

        Friend Sub New(ByVal angle As Double, ByVal connectorLength As Double)
            _angle = angle : _length = connectorLength
        End Sub

        Public Property Angle As Double
            Get
                Return _angle
            End Get
            Set(ByVal value As Double)
                Dim a As Double = value Mod 360
                If a < 0 Then a += 360
                SetField(_angle, a)
            End Set
        End Property

        Public Property ConnectorLength As Double
            Get
                Return _length
            End Get
            Set(ByVal value As Double)
                SetField(_length, Math.Max(0, value))
            End Set
        End Property

        Friend Overrides Function Clone() As AnnotationShapePosition
            Return New RelativePosition(_angle, _length)
        End Function
    End Class

#End Region

#Region "Annotations"

    ''' <summary>A box pointing at an anchor. TextAnnotation is the kind the program uses.</summary>
    Public MustInherit Class Annotation
        Inherits ChartElementNamed
        Private _anchor As AnnotationAnchorPoint
        Private _position As AnnotationShapePosition
        Private _backColor As Color = Color.White
        Private ReadOnly _border As New RectangularBorder
        Private _connector As AnnotationConnectorStyle = AnnotationConnectorStyle.Line
        Private _shape As ShapeKind = ShapeKind.Rectangle
        Private ReadOnly _padding As New RectanglePadding(4)
        Private _autoSize As Boolean = True
        Private _width As Integer = 100
        Private _height As Integer = 50
        Private _visible As Boolean = True
        Private _runAnchoring, _runMoving, _runResizing, _runRotation As Boolean
        Private _angle As Integer

        Protected Sub New()
            _border.Owner = Me
            _padding.Owner = Me
            AnchorPoint = New ChartAnchorPoint(0, 0)
            ShapePosition = New RelativePosition()
        End Sub

        Public Property AnchorPoint As AnnotationAnchorPoint
            Get
                Return _anchor
            End Get
            Set(ByVal value As AnnotationAnchorPoint)
                If value Is Nothing Then Return
                _anchor = value
                _anchor.Owner = Me
                Changed()
            End Set
        End Property

        Public Property ShapePosition As AnnotationShapePosition
            Get
                Return _position
            End Get
            Set(ByVal value As AnnotationShapePosition)
                If value Is Nothing Then Return
                _position = value
                _position.Owner = Me
                Changed()
            End Set
        End Property

        Public Property BackColor As Color
            Get
                Return _backColor
            End Get
            Set(ByVal value As Color)
                SetField(_backColor, value)
            End Set
        End Property

        Public ReadOnly Property Border As RectangularBorder
            Get
                Return _border
            End Get
        End Property

        Public Property ConnectorStyle As AnnotationConnectorStyle
            Get
                Return _connector
            End Get
            Set(ByVal value As AnnotationConnectorStyle)
                SetField(_connector, value)
            End Set
        End Property

        Public Property ShapeKind As ShapeKind
            Get
                Return _shape
            End Get
            Set(ByVal value As ShapeKind)
                SetField(_shape, value)
            End Set
        End Property

        Public ReadOnly Property Padding As RectanglePadding
            Get
                Return _padding
            End Get
        End Property

        ''' <summary>Sizes the box to its content; off, Width and Height apply.</summary>
        Public Property AutoSize As Boolean
            Get
                Return _autoSize
            End Get
            Set(ByVal value As Boolean)
                SetField(_autoSize, value)
            End Set
        End Property

        ''' <summary>
        ''' Width and Height are Friend in this stub, whereas DevExpress exposes them as public
        ''' properties of the annotation.
        ''' </summary>
        Friend Property Width As Integer
            Get
                Return _width
            End Get
            Set(ByVal value As Integer)
                SetField(_width, Math.Max(1, value))
            End Set
        End Property

        Friend Property Height As Integer
            Get
                Return _height
            End Get
            Set(ByVal value As Integer)
                SetField(_height, Math.Max(1, value))
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(ByVal value As Boolean)
                SetField(_visible, value)
            End Set
        End Property

        ''' <summary>Text rotation in degrees (changed by the user with Ctrl+drag when RuntimeRotation is on).</summary>
        Friend Property Angle As Integer
            Get
                Return _angle
            End Get
            Set(ByVal value As Integer)
                SetField(_angle, ((value Mod 360) + 360) Mod 360)
            End Set
        End Property

        ''' <summary>The user may drag the anchor to another place.</summary>
        Public Property RuntimeAnchoring As Boolean
            Get
                Return _runAnchoring
            End Get
            Set(ByVal value As Boolean)
                _runAnchoring = value
            End Set
        End Property

        ''' <summary>The user may drag the box.</summary>
        Public Property RuntimeMoving As Boolean
            Get
                Return _runMoving
            End Get
            Set(ByVal value As Boolean)
                _runMoving = value
            End Set
        End Property

        ''' <summary>The user may resize the box by its lower right corner.</summary>
        Public Property RuntimeResizing As Boolean
            Get
                Return _runResizing
            End Get
            Set(ByVal value As Boolean)
                _runResizing = value
            End Set
        End Property

        ''' <summary>The user may turn the box's text with Ctrl+drag.</summary>
        Public Property RuntimeRotation As Boolean
            Get
                Return _runRotation
            End Get
            Set(ByVal value As Boolean)
                _runRotation = value
            End Set
        End Property

        ''' <summary>The collection holding the annotation (chart or series point), if any.</summary>
        Friend ReadOnly Property Holder As AnnotationCollectionBase
            Get
                Return TryCast(Owner, AnnotationCollectionBase)
            End Get
        End Property

        ''' <summary>Size of the box's content.</summary>
        Friend MustOverride Function MeasureContent(ByVal g As Graphics) As SizeF
        Friend MustOverride Sub DrawContent(ByVal g As Graphics, ByVal box As RectangleF)

        Friend Function BoxSize(ByVal g As Graphics) As SizeF
            If Not _autoSize Then Return New SizeF(_width, _height)
            Dim s = MeasureContent(g)
            Return New SizeF(s.Width + _padding.Left + _padding.Right + 2, s.Height + _padding.Top + _padding.Bottom + 2)
        End Function

        ''' <summary>The box's rectangle for an anchor pixel.</summary>
        Friend Function BoxRect(ByVal g As Graphics, ByVal anchor As PointF) As RectangleF
            Dim sz = BoxSize(g)
            Dim center As PointF = anchor
            Dim rp = TryCast(_position, RelativePosition)
            If rp IsNot Nothing Then
                Dim a As Double = rp.Angle * Math.PI / 180
                Dim len As Double = rp.ConnectorLength
                ' The connector runs to the box edge, so the centre lies half the box further on.
                Dim ext As Double = Math.Abs(Math.Cos(a)) * sz.Width / 2 + Math.Abs(Math.Sin(a)) * sz.Height / 2
                center = New PointF(CSng(anchor.X + Math.Cos(a) * (len + ext)), CSng(anchor.Y - Math.Sin(a) * (len + ext)))
            End If
            Return New RectangleF(center.X - sz.Width / 2, center.Y - sz.Height / 2, sz.Width, sz.Height)
        End Function

        Friend Sub Draw(ByVal g As Graphics, ByVal anchor As PointF)
            Dim box = BoxRect(g, anchor)
            Dim borderColor As Color = If(_border.Color.IsEmpty, Color.FromArgb(120, 120, 120), _border.Color)
            Dim showBorder As Boolean = _border.Visibility <> DevExpress.Utils.DefaultBoolean.False AndAlso _border.Thickness > 0
            ' NotchedArrow gets the same arrow cap as Arrow, and every other style but None gets a
            ' plain straight line to the box centre, whereas DevExpress draws each connector style
            ' in its own shape.
            If _connector <> AnnotationConnectorStyle.None Then
                Dim c As New PointF(box.X + box.Width / 2, box.Y + box.Height / 2)
                Using p As New Pen(borderColor, Math.Max(1, _border.Thickness))
                    If _connector = AnnotationConnectorStyle.Arrow OrElse _connector = AnnotationConnectorStyle.NotchedArrow Then
                        p.CustomStartCap = New Drawing2D.AdjustableArrowCap(4, 5)
                    End If
                    g.DrawLine(p, anchor, c)
                End Using
            End If
            Using b As New SolidBrush(_backColor), p As New Pen(borderColor, Math.Max(1, _border.Thickness))
                Select Case _shape
                    Case ShapeKind.Ellipse
                        g.FillEllipse(b, box)
                        If showBorder Then g.DrawEllipse(p, box)
                    Case ShapeKind.RoundedRectangle
                        Using path = RoundedPath(box, 6)
                            g.FillPath(b, path)
                            If showBorder Then g.DrawPath(p, path)
                        End Using
                    Case Else
                        g.FillRectangle(b, box)
                        If showBorder Then g.DrawRectangle(p, box.X, box.Y, box.Width, box.Height)
                End Select
            End Using
            Dim inner As New RectangleF(box.X + _padding.Left + 1, box.Y + _padding.Top + 1,
                                        Math.Max(1, box.Width - _padding.Left - _padding.Right - 2), Math.Max(1, box.Height - _padding.Top - _padding.Bottom - 2))
            DrawContent(g, inner)
        End Sub

        Friend Shared Function RoundedPath(ByVal r As RectangleF, ByVal radius As Single) As Drawing2D.GraphicsPath
            Dim path As New Drawing2D.GraphicsPath()
            Dim d As Single = Math.Min(radius * 2, Math.Min(r.Width, r.Height))
            If d <= 0 Then
                path.AddRectangle(r)
                Return path
            End If
            path.AddArc(r.X, r.Y, d, d, 180, 90)
            path.AddArc(r.Right - d, r.Y, d, d, 270, 90)
            path.AddArc(r.Right - d, r.Bottom - d, d, d, 0, 90)
            path.AddArc(r.X, r.Bottom - d, d, d, 90, 90)
            path.CloseFigure()
            Return path
        End Function

        Protected Sub CopyAnnotation(ByVal c As Annotation)
            c.Name = Name : c.Tag = Tag
            c.AnchorPoint = _anchor.Clone()
            c.ShapePosition = _position.Clone()
            c._backColor = _backColor : c._border.CopyFrom(_border) : c._connector = _connector : c._shape = _shape
            c._padding.CopyFrom(_padding) : c._autoSize = _autoSize : c._width = _width : c._height = _height
            c._visible = _visible : c._angle = _angle
            c._runAnchoring = _runAnchoring : c._runMoving = _runMoving : c._runResizing = _runResizing : c._runRotation = _runRotation
        End Sub
    End Class

    ''' <summary>An annotation showing text.</summary>
    Public Class TextAnnotation
        Inherits Annotation
        Private _text As String = ""
        Private _font As Font = New Font("Tahoma", 8.25F)
        Private _textColor As Color = Color.Black
        Private _alignment As StringAlignment = StringAlignment.Center

        ''' <summary>
        ''' The constructors are Friend in this stub, so outside this assembly a TextAnnotation can
        ''' only come from AddTextAnnotation or Clone, whereas DevExpress gives TextAnnotation
        ''' public constructors.
        ''' </summary>
        Friend Sub New()
        End Sub

        Friend Sub New(ByVal name As String, ByVal text As String)
            Me.Name = name
            _text = If(text, "")
        End Sub

        Public Property Text As String
            Get
                Return _text
            End Get
            Set(ByVal value As String)
                SetField(_text, If(value, ""))
            End Set
        End Property

        Public Property Font As Font
            Get
                Return _font
            End Get
            Set(ByVal value As Font)
                If value IsNot Nothing Then SetField(_font, value)
            End Set
        End Property

        Public Property TextColor As Color
            Get
                Return _textColor
            End Get
            Set(ByVal value As Color)
                SetField(_textColor, value)
            End Set
        End Property

        Public Property TextAlignment As StringAlignment
            Get
                Return _alignment
            End Get
            Set(ByVal value As StringAlignment)
                SetField(_alignment, value)
            End Set
        End Property

        Friend Overrides Function MeasureContent(ByVal g As Graphics) As SizeF
            Dim s = g.MeasureString(If(_text.Length = 0, " ", _text), _font)
            If Angle Mod 180 = 90 Then Return New SizeF(s.Height, s.Width)
            Return s
        End Function

        Friend Overrides Sub DrawContent(ByVal g As Graphics, ByVal box As RectangleF)
            Using b As New SolidBrush(_textColor), sf As New StringFormat()
                sf.Alignment = _alignment
                sf.LineAlignment = StringAlignment.Center
                If Angle = 0 Then
                    g.DrawString(_text, _font, b, box, sf)
                Else
                    Dim state = g.Save()
                    g.TranslateTransform(box.X + box.Width / 2, box.Y + box.Height / 2)
                    g.RotateTransform(-Angle)
                    Dim w As Single = If(Angle Mod 180 = 90, box.Height, box.Width)
                    Dim h As Single = If(Angle Mod 180 = 90, box.Width, box.Height)
                    g.DrawString(_text, _font, b, New RectangleF(-w / 2, -h / 2, w, h), sf)
                    g.Restore(state)
                End If
            End Using
        End Sub

        ''' <summary>A copy with its own anchor and position, not yet in any collection.</summary>
        Public Function Clone() As Object
            Dim c As New TextAnnotation()
            CopyAnnotation(c)
            c._text = _text : c._font = _font : c._textColor = _textColor : c._alignment = _alignment
            Return c
        End Function
    End Class

#End Region

#Region "Collections"

    Public MustInherit Class AnnotationCollectionBase
        Inherits ChartCollection(Of Annotation)

        Protected Sub New(ByVal owner As Object)
            MyBase.New(owner)
        End Sub

        ''' <summary>Adds a text annotation anchored where this collection's annotations are anchored.</summary>
        Public Function AddTextAnnotation(ByVal name As String, ByVal text As String) As TextAnnotation
            Dim t As New TextAnnotation(name, text)
            t.AnchorPoint = DefaultAnchor()
            Add(t)
            Return t
        End Function

        Protected MustOverride Function DefaultAnchor() As AnnotationAnchorPoint

        ''' <summary>Removes the annotation; one held by another collection of the same chart (a series
        ''' point's) is taken from there, so the annotation leaves the chart.</summary>
        Public Shadows Function Remove(ByVal item As Annotation) As Boolean
            If item Is Nothing Then Return False
            If MyBase.Remove(item) Then Return True
            Dim holder = item.Holder
            If holder IsNot Nothing AndAlso holder IsNot Me Then Return holder.RemoveOwn(item)
            Return False
        End Function

        Friend Function RemoveOwn(ByVal item As Annotation) As Boolean
            Return MyBase.Remove(item)
        End Function
    End Class

    ''' <summary>The chart's own annotations (anchored to the chart or to a pane).</summary>
    Public Class AnnotationCollection
        Inherits AnnotationCollectionBase

        Friend Sub New(ByVal owner As ChartControl)
            MyBase.New(owner)
        End Sub

        Protected Overrides Function DefaultAnchor() As AnnotationAnchorPoint
            Return New ChartAnchorPoint(0, 0)
        End Function
    End Class

    ''' <summary>Annotations anchored to one series point.</summary>
    Public Class SeriesPointAnnotationCollection
        Inherits AnnotationCollectionBase
        Private ReadOnly _point As SeriesPoint

        Friend Sub New(ByVal owner As SeriesPoint)
            MyBase.New(owner)
            _point = owner
        End Sub

        Protected Overrides Function DefaultAnchor() As AnnotationAnchorPoint
            Return New SeriesPointAnchorPoint(_point)
        End Function
    End Class

    ''' <summary>Every annotation of a chart, wherever it is held. Adding puts an annotation on the chart.</summary>
    Public Class AnnotationRepository
        Implements IEnumerable
        Private ReadOnly _chart As ChartControl

        Friend Sub New(ByVal chart As ChartControl)
            _chart = chart
        End Sub

        Friend Function All() As List(Of Annotation)
            Dim l As New List(Of Annotation)(_chart.Annotations)
            For Each s As Series In _chart.Series
                For Each p As SeriesPoint In s.Points
                    If p.HasAnnotations Then l.AddRange(p.Annotations)
                Next
            Next
            Return l
        End Function

        Public Function Add(ByVal annotation As Annotation) As Integer
            Return _chart.Annotations.Add(annotation)
        End Function

        ''' <summary>Goes over a snapshot of every annotation (see All).</summary>
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return All().GetEnumerator()
        End Function

        ''' <summary>Removes every annotation from the chart and from its series points.</summary>
        Public Sub Clear()
            _chart.Annotations.Clear()
            For Each s As Series In _chart.Series
                For Each p As SeriesPoint In s.Points
                    If p.HasAnnotations Then p.Annotations.Clear()
                Next
            Next
        End Sub
    End Class

#End Region

End Namespace
