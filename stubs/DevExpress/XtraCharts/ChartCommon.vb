' Stand-in for DevExpress XtraCharts: the shared chart elements - the element base classes and their
' collections, the enumerations, line and marker styles, borders and paddings, chart and axis titles,
' the legend and the colour palettes.
Imports System.Collections.ObjectModel

Namespace DevExpress.XtraCharts

    ''' <summary>Base of every part of a chart. A change to a part repaints the chart that owns it.
    ''' Parts open up in a property grid (the wizard and designer dialogs).</summary>
    <System.ComponentModel.TypeConverter(GetType(System.ComponentModel.ExpandableObjectConverter))>
    Public MustInherit Class ChartElement
        Friend Owner As Object

        <System.ComponentModel.Browsable(False)>
        Public Property Tag As Object

        Friend Function FindChart() As ChartControl
            Dim o As Object = Owner
            Dim guard As Integer = 0
            While o IsNot Nothing AndAlso guard < 64
                If TypeOf o Is ChartControl Then Return DirectCast(o, ChartControl)
                If TypeOf o Is ChartElement Then
                    o = DirectCast(o, ChartElement).Owner
                ElseIf TypeOf o Is IChartOwned Then
                    o = DirectCast(o, IChartOwned).OwnerObject
                Else
                    Return Nothing
                End If
                guard += 1
            End While
            Return Nothing
        End Function

        ''' <summary>Tells the owning chart that its data or look changed.</summary>
        Friend Sub Changed()
            Dim c As ChartControl = FindChart()
            If c IsNot Nothing Then c.ElementChanged()
        End Sub

        Protected Sub SetField(Of T)(ByRef field As T, ByVal value As T)
            If Object.Equals(field, value) Then Return
            field = value
            Changed()
        End Sub
    End Class

    Friend Interface IChartOwned
        ReadOnly Property OwnerObject As Object
    End Interface

    ''' <summary>A chart element with a name.</summary>
    Public MustInherit Class ChartElementNamed
        Inherits ChartElement
        Private _name As String = ""

        Public Property Name As String
            Get
                Return _name
            End Get
            Set(ByVal value As String)
                _name = If(value, "")
                Changed()
            End Set
        End Property

        Public Overrides Function ToString() As String
            Return _name
        End Function
    End Class

    ''' <summary>A list of chart parts whose owner is repainted when it changes.</summary>
    Public Class ChartCollection(Of T As Class)
        Inherits Collection(Of T)
        Implements IChartOwned

        Friend Owner As Object

        Friend Sub New(ByVal owner As Object)
            Me.Owner = owner
        End Sub

        Private ReadOnly Property OwnerObject As Object Implements IChartOwned.OwnerObject
            Get
                Return Owner
            End Get
        End Property

        Public Shadows Function Add(ByVal item As T) As Integer
            MyBase.Add(item)
            Return Count - 1
        End Function

        Public Sub AddRange(ByVal items As IEnumerable(Of T))
            If items Is Nothing Then Return
            For Each it As T In items.ToList()
                MyBase.Add(it)
            Next
        End Sub

        Public Function ToArray() As T()
            Return Items.ToArray()
        End Function

        Protected Overridable Sub Attach(ByVal item As T)
            Dim el = TryCast(item, ChartElement)
            If el IsNot Nothing Then el.Owner = Me
        End Sub

        Protected Overridable Sub Detach(ByVal item As T)
            Dim el = TryCast(item, ChartElement)
            If el IsNot Nothing AndAlso el.Owner Is Me Then el.Owner = Nothing
        End Sub

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As T)
            If item Is Nothing Then Throw New ArgumentNullException(NameOf(item))
            MyBase.InsertItem(index, item)
            Attach(item)
            NotifyChanged()
        End Sub

        Protected Overrides Sub SetItem(ByVal index As Integer, ByVal item As T)
            Detach(Me(index))
            MyBase.SetItem(index, item)
            Attach(item)
            NotifyChanged()
        End Sub

        Protected Overrides Sub RemoveItem(ByVal index As Integer)
            Dim old As T = Me(index)
            MyBase.RemoveItem(index)
            Detach(old)
            NotifyChanged()
        End Sub

        Protected Overrides Sub ClearItems()
            Dim old As List(Of T) = Items.ToList()
            MyBase.ClearItems()
            For Each it As T In old
                Detach(it)
            Next
            NotifyChanged()
        End Sub

        Friend Sub NotifyChanged()
            Dim o As Object = Owner
            If TypeOf o Is ChartControl Then
                DirectCast(o, ChartControl).ElementChanged()
            ElseIf TypeOf o Is ChartElement Then
                DirectCast(o, ChartElement).Changed()
            End If
        End Sub
    End Class

#Region "Enumerations"

    ''' <summary>
    ''' This stub has only three chart kinds. The DevExpress ViewType enumeration also lists bar,
    ''' area, pie and many other kinds, so code that names any of those does not compile against
    ''' this stub.
    ''' </summary>
    Public Enum ViewType
        Line
        Point
        SwiftPlot
    End Enum

    Public Enum DashStyle
        Empty
        Solid
        Dash
        Dot
        DashDot
        DashDotDot
    End Enum

    Public Enum MarkerKind
        Square
        Diamond
        Triangle
        InvertedTriangle
        Circle
        Plus
        Cross
        Star
        Pentagon
        Hexagon
    End Enum

    Public Enum FillMode
        Empty
        Solid
        Gradient
        Hatch
    End Enum

    Public Enum LegendAlignmentHorizontal
        LeftOutside
        Left
        Center
        Right
        RightOutside
    End Enum

    Public Enum LegendAlignmentVertical
        TopOutside
        Top
        Center
        Bottom
        BottomOutside
    End Enum

    Public Enum LegendDirection
        TopToBottom
        BottomToTop
        LeftToRight
        RightToLeft
    End Enum

    Public Enum ResolveOverlappingMode
        None
        [Default]
        HideOverlapped
        JustifyAroundPoint
        JustifyAllAroundPoint
    End Enum

    Public Enum NumericGridAlignment
        Ones
        Tens
        Hundreds
        Thousands
        Millions
        Billions
        Custom
    End Enum

    Public Enum ShapeKind
        Rectangle
        RoundedRectangle
        Ellipse
    End Enum

    Public Enum AnnotationConnectorStyle
        None
        Line
        Arrow
        NotchedArrow
        Tail
    End Enum

    Public Enum ControlCoordinatesVisibility
        Visible
        Hidden
        Undefined
    End Enum

    ''' <summary>What kind of chart part lies under a point (ChartHitInfo.HitTest).</summary>
    Public Enum ChartHitTest
        None
        Chart
        ChartTitle
        Legend
        Diagram
        Pane
        Axis
        AxisLineElement
        AxisLabel
        AxisTitle
        AxisTickmark
        Gridlines
        ConstantLine
        Series
        SeriesPoint
        SeriesLabel
        Annotation
    End Enum

#End Region

#Region "Styles"

    ''' <summary>How a line is drawn: dash pattern and thickness in pixels.</summary>
    Public Class LineStyle
        Inherits ChartElement
        Private _dash As DashStyle = DashStyle.Solid
        Private _thickness As Integer

        Friend Sub New(ByVal thickness As Integer)
            _thickness = thickness
        End Sub

        Public Property DashStyle As DashStyle
            Get
                Return _dash
            End Get
            Set(ByVal value As DashStyle)
                SetField(_dash, value)
            End Set
        End Property

        Public Property Thickness As Integer
            Get
                Return _thickness
            End Get
            Set(ByVal value As Integer)
                SetField(_thickness, Math.Max(0, value))
            End Set
        End Property

        Friend Function CreatePen(ByVal color As Color) As Pen
            Dim p As New Pen(color, Math.Max(1, _thickness))
            Select Case _dash
                Case DashStyle.Dash : p.DashStyle = Drawing2D.DashStyle.Dash
                Case DashStyle.Dot : p.DashStyle = Drawing2D.DashStyle.Dot
                Case DashStyle.DashDot : p.DashStyle = Drawing2D.DashStyle.DashDot
                Case DashStyle.DashDotDot : p.DashStyle = Drawing2D.DashStyle.DashDotDot
                Case Else : p.DashStyle = Drawing2D.DashStyle.Solid
            End Select
            Return p
        End Function

        Friend Sub CopyFrom(ByVal other As LineStyle)
            _dash = other._dash
            _thickness = other._thickness
        End Sub
    End Class

    ''' <summary>
    ''' In this stub FillStyle holds only the fill mode. The DevExpress FillStyle also has
    ''' FillOptions, which carries the gradient and hatch settings. That property is not here, so
    ''' those settings cannot be given.
    ''' </summary>
    Public Class FillStyle
        Inherits ChartElement
        Private _mode As FillMode = FillMode.Solid

        Public Property FillMode As FillMode
            Get
                Return _mode
            End Get
            Set(ByVal value As FillMode)
                SetField(_mode, value)
            End Set
        End Property
    End Class

    ''' <summary>The marker drawn at each point of a series.</summary>
    Public Class Marker
        Inherits ChartElement
        Private _kind As MarkerKind = MarkerKind.Circle
        Private _size As Integer
        Private _color As Color = Color.Empty
        Private _borderColor As Color = Color.Empty
        Private ReadOnly _fill As New FillStyle

        Friend Sub New(ByVal size As Integer)
            _size = size
            _fill.Owner = Me
        End Sub

        Public Property Kind As MarkerKind
            Get
                Return _kind
            End Get
            Set(ByVal value As MarkerKind)
                SetField(_kind, value)
            End Set
        End Property

        Public Property Size As Integer
            Get
                Return _size
            End Get
            Set(ByVal value As Integer)
                SetField(_size, Math.Max(1, value))
            End Set
        End Property

        Public Property Color As Color
            Get
                Return _color
            End Get
            Set(ByVal value As Color)
                SetField(_color, value)
            End Set
        End Property

        Public Property BorderColor As Color
            Get
                Return _borderColor
            End Get
            Set(ByVal value As Color)
                SetField(_borderColor, value)
            End Set
        End Property

        Public ReadOnly Property FillStyle As FillStyle
            Get
                Return _fill
            End Get
        End Property

        Friend Sub CopyFrom(ByVal other As Marker)
            _kind = other._kind
            _size = other._size
            _color = other._color
            _borderColor = other._borderColor
            _fill.FillMode = other._fill.FillMode
        End Sub

        ''' <summary>Draws the marker centred on (x, y), in the series colour unless a colour is set.</summary>
        Friend Sub Draw(ByVal g As Graphics, ByVal x As Single, ByVal y As Single, ByVal seriesColor As Color)
            Dim fillColor As Color = If(_color.IsEmpty, seriesColor, _color)
            Dim lineColor As Color = If(_borderColor.IsEmpty, ControlPaint.Dark(fillColor), _borderColor)
            Dim h As Single = _size / 2.0F
            Dim pts As PointF() = Nothing
            Select Case _kind
                Case MarkerKind.Circle
                    Using b As New SolidBrush(fillColor), p As New Pen(lineColor)
                        ' Here and in the polygon branch at the end of Draw, every mode except
                        ' Empty, including Gradient and Hatch, is painted as a plain solid fill in
                        ' one colour. DevExpress paints gradient and hatch fills as gradients and
                        ' hatches.
                        If _fill.FillMode <> FillMode.Empty Then g.FillEllipse(b, x - h, y - h, _size, _size)
                        g.DrawEllipse(p, x - h, y - h, _size, _size)
                    End Using
                    Return
                Case MarkerKind.Cross, MarkerKind.Plus
                    Using p As New Pen(fillColor, Math.Max(1.0F, _size / 5.0F))
                        If _kind = MarkerKind.Cross Then
                            g.DrawLine(p, x - h, y - h, x + h, y + h)
                            g.DrawLine(p, x - h, y + h, x + h, y - h)
                        Else
                            g.DrawLine(p, x - h, y, x + h, y)
                            g.DrawLine(p, x, y - h, x, y + h)
                        End If
                    End Using
                    Return
                Case MarkerKind.Diamond
                    pts = {New PointF(x, y - h), New PointF(x + h, y), New PointF(x, y + h), New PointF(x - h, y)}
                Case MarkerKind.Triangle
                    pts = {New PointF(x, y - h), New PointF(x + h, y + h), New PointF(x - h, y + h)}
                Case MarkerKind.InvertedTriangle
                    pts = {New PointF(x - h, y - h), New PointF(x + h, y - h), New PointF(x, y + h)}
                Case MarkerKind.Star, MarkerKind.Pentagon, MarkerKind.Hexagon
                    Dim n As Integer = If(_kind = MarkerKind.Hexagon, 6, 5)
                    Dim lst As New List(Of PointF)
                    Dim steps As Integer = If(_kind = MarkerKind.Star, n * 2, n)
                    For i As Integer = 0 To steps - 1
                        Dim r As Single = If(_kind = MarkerKind.Star AndAlso i Mod 2 = 1, h * 0.45F, h)
                        Dim a As Double = -Math.PI / 2 + i * 2 * Math.PI / steps
                        lst.Add(New PointF(x + CSng(r * Math.Cos(a)), y + CSng(r * Math.Sin(a))))
                    Next
                    pts = lst.ToArray()
                Case Else
                    pts = {New PointF(x - h, y - h), New PointF(x + h, y - h), New PointF(x + h, y + h), New PointF(x - h, y + h)}
            End Select
            Using b As New SolidBrush(fillColor), p As New Pen(lineColor)
                If _fill.FillMode <> FillMode.Empty Then g.FillPolygon(b, pts)
                g.DrawPolygon(p, pts)
            End Using
        End Sub
    End Class

    ''' <summary>A rectangle's border.</summary>
    Public Class RectangularBorder
        Inherits ChartElement
        Private _color As Color = Color.Empty
        Private _thickness As Integer = 1
        Private _visibility As DevExpress.Utils.DefaultBoolean = DevExpress.Utils.DefaultBoolean.Default

        Public Property Color As Color
            Get
                Return _color
            End Get
            Set(ByVal value As Color)
                SetField(_color, value)
            End Set
        End Property

        Public Property Thickness As Integer
            Get
                Return _thickness
            End Get
            Set(ByVal value As Integer)
                SetField(_thickness, Math.Max(0, value))
            End Set
        End Property

        Public Property Visibility As DevExpress.Utils.DefaultBoolean
            Get
                Return _visibility
            End Get
            Set(ByVal value As DevExpress.Utils.DefaultBoolean)
                SetField(_visibility, value)
            End Set
        End Property

        Friend Sub CopyFrom(ByVal other As RectangularBorder)
            _color = other._color
            _thickness = other._thickness
            _visibility = other._visibility
        End Sub
    End Class

    ''' <summary>Space between a box's edge and its text, in pixels.</summary>
    Public Class RectanglePadding
        Inherits ChartElement
        Private _l, _t, _r, _b As Integer

        Friend Sub New(ByVal all As Integer)
            _l = all : _t = all : _r = all : _b = all
        End Sub

        Public Property All As Integer
            Get
                Return If(_l = _t AndAlso _t = _r AndAlso _r = _b, _l, -1)
            End Get
            Set(ByVal value As Integer)
                _l = value : _t = value : _r = value : _b = value
                Changed()
            End Set
        End Property

        ''' <summary>
        ''' In this stub Left, Top, Right and Bottom are Friend, so code outside the assembly can
        ''' set the padding only through All. In DevExpress each side is a public property.
        ''' </summary>
        Friend Property Left As Integer
            Get
                Return _l
            End Get
            Set(ByVal value As Integer)
                SetField(_l, value)
            End Set
        End Property

        Friend Property Top As Integer
            Get
                Return _t
            End Get
            Set(ByVal value As Integer)
                SetField(_t, value)
            End Set
        End Property

        Friend Property Right As Integer
            Get
                Return _r
            End Get
            Set(ByVal value As Integer)
                SetField(_r, value)
            End Set
        End Property

        Friend Property Bottom As Integer
            Get
                Return _b
            End Get
            Set(ByVal value As Integer)
                SetField(_b, value)
            End Set
        End Property

        Friend Sub CopyFrom(ByVal other As RectanglePadding)
            _l = other._l : _t = other._t : _r = other._r : _b = other._b
        End Sub
    End Class

#End Region

#Region "Titles"

    ''' <summary>Text shown on a chart or an axis.</summary>
    Public MustInherit Class Title
        Inherits ChartElement
        Private _text As String = ""
        Private _font As Font
        Private _textColor As Color = Color.Empty
        Private _visibility As DevExpress.Utils.DefaultBoolean = DevExpress.Utils.DefaultBoolean.Default
        Private _alignment As StringAlignment = StringAlignment.Center
        Private _antialias As DevExpress.Utils.DefaultBoolean = DevExpress.Utils.DefaultBoolean.Default

        Protected Sub New(ByVal font As Font)
            _font = font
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

        Public Property Visibility As DevExpress.Utils.DefaultBoolean
            Get
                Return _visibility
            End Get
            Set(ByVal value As DevExpress.Utils.DefaultBoolean)
                SetField(_visibility, value)
            End Set
        End Property

        Public Property Alignment As StringAlignment
            Get
                Return _alignment
            End Get
            Set(ByVal value As StringAlignment)
                SetField(_alignment, value)
            End Set
        End Property

        Public Property EnableAntialiasing As DevExpress.Utils.DefaultBoolean
            Get
                Return _antialias
            End Get
            Set(ByVal value As DevExpress.Utils.DefaultBoolean)
                SetField(_antialias, value)
            End Set
        End Property

        ''' <summary>Older spelling of EnableAntialiasing.</summary>
        Public Property Antialiasing As Boolean
            Get
                Return _antialias <> DevExpress.Utils.DefaultBoolean.False
            End Get
            Set(ByVal value As Boolean)
                EnableAntialiasing = If(value, DevExpress.Utils.DefaultBoolean.True, DevExpress.Utils.DefaultBoolean.False)
            End Set
        End Property

        ''' <summary>Whether the title is drawn: it needs text, and Default means the kind's default.</summary>
        Friend Overridable ReadOnly Property IsShown As Boolean
            Get
                If _text.Length = 0 Then Return False
                Return _visibility <> DevExpress.Utils.DefaultBoolean.False
            End Get
        End Property

        Friend Function EffectiveTextColor() As Color
            Return If(_textColor.IsEmpty, Color.FromArgb(64, 64, 64), _textColor)
        End Function

        Friend Sub CopyTitle(ByVal other As Title)
            _text = other._text : _font = other._font : _textColor = other._textColor
            _visibility = other._visibility : _alignment = other._alignment : _antialias = other._antialias
            Tag = other.Tag
        End Sub
    End Class

    ''' <summary>A title at the top of the chart.</summary>
    Public Class ChartTitle
        Inherits Title

        Public Sub New()
            MyBase.New(New Font("Tahoma", 18.0F))
        End Sub
    End Class

    Public Class ChartTitleCollection
        Inherits ChartCollection(Of ChartTitle)

        Friend Sub New(ByVal owner As ChartControl)
            MyBase.New(owner)
        End Sub
    End Class

    ''' <summary>The title of an axis. It is hidden unless Visibility is True.</summary>
    Public Class AxisTitle
        Inherits Title

        Friend Sub New()
            MyBase.New(New Font("Tahoma", 10.0F))
        End Sub

        Friend Overrides ReadOnly Property IsShown As Boolean
            Get
                Return Text.Length > 0 AndAlso Visibility = DevExpress.Utils.DefaultBoolean.True
            End Get
        End Property
    End Class

#End Region

#Region "Legend"

    ''' <summary>The box listing the series with their markers and names.</summary>
    Public Class Legend
        Inherits ChartElementNamed
        Private _visibility As DevExpress.Utils.DefaultBoolean = DevExpress.Utils.DefaultBoolean.Default
        Private _h As LegendAlignmentHorizontal = LegendAlignmentHorizontal.RightOutside
        Private _v As LegendAlignmentVertical = LegendAlignmentVertical.Top
        Private _direction As LegendDirection = LegendDirection.TopToBottom
        Private _font As Font = New Font("Tahoma", 8.25F)
        Private _textColor As Color = Color.Empty
        Private _useCheckBoxes As Boolean
        Private _markerSize As Size = New Size(20, 16)
        Private _antialias As Boolean = True

        Friend Sub New()
        End Sub

        Public Property Visibility As DevExpress.Utils.DefaultBoolean
            Get
                Return _visibility
            End Get
            Set(ByVal value As DevExpress.Utils.DefaultBoolean)
                SetField(_visibility, value)
            End Set
        End Property

        Public Property AlignmentHorizontal As LegendAlignmentHorizontal
            Get
                Return _h
            End Get
            Set(ByVal value As LegendAlignmentHorizontal)
                SetField(_h, value)
            End Set
        End Property

        Public Property AlignmentVertical As LegendAlignmentVertical
            Get
                Return _v
            End Get
            Set(ByVal value As LegendAlignmentVertical)
                SetField(_v, value)
            End Set
        End Property

        Public Property Direction As LegendDirection
            Get
                Return _direction
            End Get
            Set(ByVal value As LegendDirection)
                SetField(_direction, value)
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

        ''' <summary>Shows a check box for each series; unchecking one hides that series.</summary>
        Public Property UseCheckBoxes As Boolean
            Get
                Return _useCheckBoxes
            End Get
            Set(ByVal value As Boolean)
                SetField(_useCheckBoxes, value)
            End Set
        End Property

        Public Property MarkerSize As Size
            Get
                Return _markerSize
            End Get
            Set(ByVal value As Size)
                SetField(_markerSize, value)
            End Set
        End Property

        Public Property Antialiasing As Boolean
            Get
                Return _antialias
            End Get
            Set(ByVal value As Boolean)
                SetField(_antialias, value)
            End Set
        End Property

        Friend Sub CopyFrom(ByVal o As Legend)
            Name = o.Name : _visibility = o._visibility : _h = o._h : _v = o._v : _direction = o._direction
            _font = o._font : _textColor = o._textColor : _useCheckBoxes = o._useCheckBoxes
            _markerSize = o._markerSize : _antialias = o._antialias
        End Sub
    End Class

#End Region

    ''' <summary>One colour of a palette.</summary>
    Public Class PaletteEntry
        Private ReadOnly _color As Color

        Friend Sub New(ByVal color As Color)
            _color = color
        End Sub

        Public ReadOnly Property Color As Color
            Get
                Return _color
            End Get
        End Property
    End Class

    ''' <summary>Named colour palettes; a series with no colour of its own takes the palette colour at its index.</summary>
    Friend NotInheritable Class ChartPalettes
        Private Shared ReadOnly Palettes As New Dictionary(Of String, Color())(StringComparer.OrdinalIgnoreCase) From {
            {"Default", {Color.FromArgb(91, 155, 213), Color.FromArgb(237, 125, 49), Color.FromArgb(165, 165, 165), Color.FromArgb(255, 192, 0),
                         Color.FromArgb(68, 114, 196), Color.FromArgb(112, 173, 71), Color.FromArgb(37, 94, 145), Color.FromArgb(158, 72, 14),
                         Color.FromArgb(99, 99, 99), Color.FromArgb(153, 115, 0), Color.FromArgb(38, 68, 120), Color.FromArgb(67, 104, 43)}},
            {"Nature Colors", {Color.FromArgb(64, 128, 64), Color.FromArgb(128, 96, 48), Color.FromArgb(96, 160, 192), Color.FromArgb(192, 160, 64),
                               Color.FromArgb(128, 64, 64), Color.FromArgb(64, 96, 128)}},
            {"Grayscale", {Color.FromArgb(40, 40, 40), Color.FromArgb(90, 90, 90), Color.FromArgb(130, 130, 130), Color.FromArgb(170, 170, 170)}},
            {"Office", {Color.FromArgb(79, 129, 189), Color.FromArgb(192, 80, 77), Color.FromArgb(155, 187, 89), Color.FromArgb(128, 100, 162),
                        Color.FromArgb(75, 172, 198), Color.FromArgb(247, 150, 70)}}}

        Friend Shared Function GetColor(ByVal paletteName As String, ByVal index As Integer) As Color
            Dim colors As Color() = Nothing
            If paletteName Is Nothing OrElse Not Palettes.TryGetValue(paletteName, colors) Then colors = Palettes("Default")
            Dim i As Integer = If(index < 0, 0, index)
            Dim baseColor As Color = colors(i Mod colors.Length)
            ' Past the end of the palette the colours repeat, a shade darker each round.
            Dim round As Integer = i \ colors.Length
            If round = 0 Then Return baseColor
            Dim f As Double = Math.Pow(0.8, round)
            Return Color.FromArgb(CInt(baseColor.R * f), CInt(baseColor.G * f), CInt(baseColor.B * f))
        End Function
    End Class

End Namespace
