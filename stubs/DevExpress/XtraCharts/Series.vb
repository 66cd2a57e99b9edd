' Stand-in for DevExpress XtraCharts: series and their points, and the series views that say how a
' series is drawn - LineSeriesView, PointSeriesView and SwiftPlotSeriesView - with the axes and pane
' each view is drawn against.

Namespace DevExpress.XtraCharts

#Region "Points"

    ''' <summary>One point of a series: a numeric argument (X) and its values (Y).</summary>
    Public Class SeriesPoint
        Inherits ChartElement
        Private _argument As Double = Double.NaN
        Private _values As Double()
        Private _annotations As SeriesPointAnnotationCollection

        Public Sub New(ByVal argument As Double, ByVal ParamArray values As Double())
            _argument = argument
            _values = If(values, New Double() {})
        End Sub

        Public Sub New(ByVal argument As Object, ByVal ParamArray values As Double())
            Dim a = ToNumber(argument)
            ' An argument that ToNumber gives no value for is stored as NaN, so a text argument is
            ' lost here, unlike DevExpress, where a qualitative argument keeps its text.
            _argument = If(a.HasValue, a.Value, Double.NaN)
            _values = If(values, New Double() {})
        End Sub

        ''' <summary>The argument as text, the way the chart shows it.</summary>
        Public ReadOnly Property Argument As String
            Get
                ' Read-only in this stub and always built from the number, unlike DevExpress,
                ' where Argument can also be set; a NaN argument shows as an empty string.
                Return If(Double.IsNaN(_argument), "", _argument.ToString())
            End Get
        End Property

        Public Property NumericalArgument As Double
            Get
                Return _argument
            End Get
            Set(ByVal value As Double)
                SetField(_argument, value)
            End Set
        End Property

        ''' <summary>The values; the array is the point's own, so a value changed in it shows at the next repaint.</summary>
        Public ReadOnly Property Values As Double()
            Get
                Return _values
            End Get
        End Property

        ''' <summary>A point with no value to draw (no values, or a NaN first value).</summary>
        Public ReadOnly Property IsEmpty As Boolean
            Get
                Return _values.Length = 0 OrElse Double.IsNaN(_values(0))
            End Get
        End Property

        Public ReadOnly Property Annotations As SeriesPointAnnotationCollection
            Get
                If _annotations Is Nothing Then _annotations = New SeriesPointAnnotationCollection(Me)
                Return _annotations
            End Get
        End Property

        Friend ReadOnly Property HasAnnotations As Boolean
            Get
                Return _annotations IsNot Nothing AndAlso _annotations.Count > 0
            End Get
        End Property

        Friend ReadOnly Property Series As Series
            Get
                Dim col = TryCast(Owner, SeriesPointCollection)
                If col Is Nothing Then Return Nothing
                Return col.Series
            End Get
        End Property

        Friend ReadOnly Property Value0 As Double
            Get
                Return If(_values.Length = 0, Double.NaN, _values(0))
            End Get
        End Property

        Friend Function Clone() As SeriesPoint
            Dim p As New SeriesPoint(_argument, CType(_values.Clone(), Double()))
            p.Tag = Tag
            Return p
        End Function
    End Class

    Public Class SeriesPointCollection
        Inherits ChartCollection(Of SeriesPoint)
        Friend ReadOnly Series As Series

        Friend Sub New(ByVal owner As Series)
            MyBase.New(owner)
            Series = owner
        End Sub

        Public Overloads Sub AddRange(ByVal points As SeriesPoint())
            MyBase.AddRange(points)
        End Sub
    End Class

#End Region

#Region "Series"

    ''' <summary>Labels shown beside the points of a series.</summary>
    Public Class SeriesLabelBase
        Inherits ChartElement
        Private _mode As ResolveOverlappingMode = ResolveOverlappingMode.Default
        Private _indent As Integer = 2

        Public Property ResolveOverlappingMode As ResolveOverlappingMode
            Get
                Return _mode
            End Get
            Set(ByVal value As ResolveOverlappingMode)
                SetField(_mode, value)
            End Set
        End Property

        ''' <summary>Least distance in pixels kept between labels when overlaps are resolved.</summary>
        Public Property ResolveOverlappingMinIndent As Integer
            Get
                Return _indent
            End Get
            Set(ByVal value As Integer)
                SetField(_indent, Math.Max(0, value))
            End Set
        End Property

        Friend Sub CopyFrom(ByVal o As SeriesLabelBase)
            _mode = o._mode : _indent = o._indent
        End Sub
    End Class

    ''' <summary>A named set of points drawn in the way its View says.</summary>
    Public Class Series
        Inherits ChartElementNamed
        Private _view As SeriesViewBase
        Private ReadOnly _points As SeriesPointCollection
        Private _visible As Boolean = True
        Private _showInLegend As Boolean = True
        Private _legendText As String = ""
        Private _checked As Boolean = True
        Private _crosshair As DevExpress.Utils.DefaultBoolean = DevExpress.Utils.DefaultBoolean.Default
        Private ReadOnly _label As New SeriesLabelBase
        Private _labelsVisibility As DevExpress.Utils.DefaultBoolean = DevExpress.Utils.DefaultBoolean.Default

        Public Sub New()
            Me.New("", ViewType.Line)
        End Sub

        Public Sub New(ByVal name As String, ByVal viewType As ViewType)
            _points = New SeriesPointCollection(Me)
            _label.Owner = Me
            Me.Name = name
            SetView(SeriesViewBase.Create(viewType))
        End Sub

        Private Sub SetView(ByVal v As SeriesViewBase)
            _view = v
            _view.Owner = Me
        End Sub

        Public ReadOnly Property View As SeriesViewBase
            Get
                Return _view
            End Get
        End Property

        ''' <summary>Replaces the view with a new one of the given type; points and settings of the series stay.</summary>
        Public Sub ChangeView(ByVal viewType As ViewType)
            SetView(SeriesViewBase.Create(viewType))
            Changed()
        End Sub

        Public ReadOnly Property Points As SeriesPointCollection
            Get
                Return _points
            End Get
        End Property

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(ByVal value As Boolean)
                SetField(_visible, value)
            End Set
        End Property

        Public Property ShowInLegend As Boolean
            Get
                Return _showInLegend
            End Get
            Set(ByVal value As Boolean)
                SetField(_showInLegend, value)
            End Set
        End Property

        ''' <summary>Text of the series in the legend; the series name unless set.</summary>
        Public Property LegendText As String
            Get
                Return If(_legendText.Length = 0, Name, _legendText)
            End Get
            Set(ByVal value As String)
                SetField(_legendText, If(value, ""))
            End Set
        End Property

        ''' <summary>State of the series' legend check box; an unchecked series is not drawn.</summary>
        Public Property CheckedInLegend As Boolean
            Get
                Return _checked
            End Get
            Set(ByVal value As Boolean)
                SetField(_checked, value)
            End Set
        End Property

        Public Property CrosshairEnabled As DevExpress.Utils.DefaultBoolean
            Get
                Return _crosshair
            End Get
            Set(ByVal value As DevExpress.Utils.DefaultBoolean)
                SetField(_crosshair, value)
            End Set
        End Property

        Public ReadOnly Property Label As SeriesLabelBase
            Get
                Return _label
            End Get
        End Property

        Public Property LabelsVisibility As DevExpress.Utils.DefaultBoolean
            Get
                Return _labelsVisibility
            End Get
            Set(ByVal value As DevExpress.Utils.DefaultBoolean)
                SetField(_labelsVisibility, value)
            End Set
        End Property

        Friend ReadOnly Property IsDrawn As Boolean
            Get
                If Not _visible Then Return False
                Dim c = FindChart()
                If c IsNot Nothing AndAlso c.Legend.UseCheckBoxes AndAlso Not _checked Then Return False
                Return True
            End Get
        End Property

        Friend Function Clone() As Series
            Dim s As New Series(Name, _view.Kind)
            s._view.CopyFrom(_view)
            For Each p As SeriesPoint In _points
                s._points.Add(p.Clone())
            Next
            s._visible = _visible : s._showInLegend = _showInLegend : s._legendText = _legendText
            s._checked = _checked : s._crosshair = _crosshair : s._labelsVisibility = _labelsVisibility
            s._label.CopyFrom(_label)
            s.Tag = Tag
            Return s
        End Function
    End Class

    Public Class SeriesCollection
        Inherits ChartCollection(Of Series)

        Friend Sub New(ByVal owner As ChartControl)
            MyBase.New(owner)
        End Sub

        Public Overloads Sub AddRange(ByVal series As Series())
            MyBase.AddRange(series)
        End Sub

        Protected Overrides Sub Attach(ByVal item As Series)
            MyBase.Attach(item)
            Dim c = TryCast(Owner, ChartControl)
            If c IsNot Nothing Then c.SeriesAttached(item)
        End Sub
    End Class

#End Region

#Region "Views"

    ''' <summary>How a series is drawn. The kinds below add line, marker and axis settings.</summary>
    Public MustInherit Class SeriesViewBase
        Inherits ChartElement
        Private _color As Color = Color.Empty

        Friend Shared Function Create(ByVal viewType As ViewType) As SeriesViewBase
            Select Case viewType
                Case ViewType.Point : Return New PointSeriesView()
                Case ViewType.SwiftPlot : Return New SwiftPlotSeriesView()
                ' Every other view type (bar, area, pie and so on) falls back to a line view in
                ' this stub, unlike DevExpress, which creates the view that matches the requested
                ' type.
                Case Else : Return New LineSeriesView()
            End Select
        End Function

        Friend MustOverride ReadOnly Property Kind As ViewType

        ''' <summary>Colour of the series; empty means the palette colour for its index.</summary>
        Public Property Color As Color
            Get
                Return _color
            End Get
            Set(ByVal value As Color)
                SetField(_color, value)
            End Set
        End Property

        Friend ReadOnly Property Series As Series
            Get
                Return TryCast(Owner, Series)
            End Get
        End Property

        Friend Overridable Sub CopyFrom(ByVal o As SeriesViewBase)
            _color = o._color
        End Sub
    End Class

    ''' <summary>A view drawn on an XY diagram against an X and a Y axis, in a pane.</summary>
    Public MustInherit Class XYDiagramSeriesViewBase
        Inherits SeriesViewBase
        Private _axisX As AxisXBase
        Private _axisY As AxisYBase
        Private _pane As XYDiagramPaneBase

        Private Function OwnerDiagram() As XYDiagram2D
            Dim c = FindChart()
            If c Is Nothing Then Return Nothing
            Return TryCast(c.Diagram, XYDiagram2D)
        End Function

        ''' <summary>The X axis of the series: the diagram's primary axis unless a secondary one is set.</summary>
        Public Property AxisX As AxisXBase
            Get
                If _axisX IsNot Nothing Then Return _axisX
                Dim d = OwnerDiagram()
                Return If(d Is Nothing, Nothing, d.PrimaryX)
            End Get
            Set(ByVal value As AxisXBase)
                _axisX = If(value IsNot Nothing AndAlso Not value.IsSecondary, Nothing, value)
                Changed()
            End Set
        End Property

        Public Property AxisY As AxisYBase
            Get
                If _axisY IsNot Nothing Then Return _axisY
                Dim d = OwnerDiagram()
                Return If(d Is Nothing, Nothing, d.PrimaryY)
            End Get
            Set(ByVal value As AxisYBase)
                _axisY = If(value IsNot Nothing AndAlso Not value.IsSecondary, Nothing, value)
                Changed()
            End Set
        End Property

        Public Property Pane As XYDiagramPaneBase
            Get
                If _pane IsNot Nothing Then Return _pane
                Dim d = OwnerDiagram()
                Return If(d Is Nothing, Nothing, d.DefaultPane)
            End Get
            Set(ByVal value As XYDiagramPaneBase)
                _pane = If(TypeOf value Is XYDiagramDefaultPane, Nothing, value)
                Changed()
            End Set
        End Property

        Friend ReadOnly Property SetAxisX As AxisXBase
            Get
                Return _axisX
            End Get
        End Property

        Friend ReadOnly Property SetAxisY As AxisYBase
            Get
                Return _axisY
            End Get
        End Property

        Friend ReadOnly Property SetPane As XYDiagramPaneBase
            Get
                Return _pane
            End Get
        End Property

        Friend Sub Remap(ByVal map As Dictionary(Of Object, Object))
            If _axisX IsNot Nothing AndAlso map.ContainsKey(_axisX) Then _axisX = DirectCast(map(_axisX), AxisXBase)
            If _axisY IsNot Nothing AndAlso map.ContainsKey(_axisY) Then _axisY = DirectCast(map(_axisY), AxisYBase)
            If _pane IsNot Nothing AndAlso map.ContainsKey(_pane) Then _pane = DirectCast(map(_pane), XYDiagramPaneBase)
        End Sub

        Friend Overrides Sub CopyFrom(ByVal o As SeriesViewBase)
            MyBase.CopyFrom(o)
            Dim x = TryCast(o, XYDiagramSeriesViewBase)
            If x IsNot Nothing Then
                _axisX = x._axisX : _axisY = x._axisY : _pane = x._pane
            End If
        End Sub

        ''' <summary>Whether markers are drawn at the points.</summary>
        Friend MustOverride ReadOnly Property ShowsMarkers As Boolean
        ''' <summary>Whether consecutive points are joined by a line.</summary>
        Friend MustOverride ReadOnly Property JoinsPoints As Boolean
        Friend MustOverride ReadOnly Property MarkerStyle As Marker
        Friend MustOverride ReadOnly Property LineStyleOrNothing As LineStyle
        Friend Overridable ReadOnly Property Smooth As Boolean
            Get
                Return True
            End Get
        End Property
    End Class

    ''' <summary>Points drawn as markers only.</summary>
    Public Class PointSeriesView
        Inherits XYDiagramSeriesViewBase
        Private ReadOnly _marker As Marker

        Friend Sub New()
            Me.New(8)
        End Sub

        Protected Sub New(ByVal markerSize As Integer)
            _marker = New Marker(markerSize)
            _marker.Owner = Me
        End Sub

        Friend Overrides ReadOnly Property Kind As ViewType
            Get
                Return ViewType.Point
            End Get
        End Property

        Public ReadOnly Property PointMarkerOptions As Marker
            Get
                Return _marker
            End Get
        End Property

        Friend Overrides ReadOnly Property ShowsMarkers As Boolean
            Get
                Return True
            End Get
        End Property

        Friend Overrides ReadOnly Property JoinsPoints As Boolean
            Get
                Return False
            End Get
        End Property

        Friend Overrides ReadOnly Property MarkerStyle As Marker
            Get
                Return _marker
            End Get
        End Property

        Friend Overrides ReadOnly Property LineStyleOrNothing As LineStyle
            Get
                Return Nothing
            End Get
        End Property

        Friend Overrides Sub CopyFrom(ByVal o As SeriesViewBase)
            MyBase.CopyFrom(o)
            Dim p = TryCast(o, PointSeriesView)
            If p IsNot Nothing Then _marker.CopyFrom(p._marker)
        End Sub
    End Class

    ''' <summary>Points joined in argument order by a line, with optional markers.</summary>
    Public Class LineSeriesView
        Inherits PointSeriesView
        Private ReadOnly _lineStyle As New LineStyle(2)
        Private _markerVisibility As DevExpress.Utils.DefaultBoolean = DevExpress.Utils.DefaultBoolean.Default
        Private _antialias As DevExpress.Utils.DefaultBoolean = DevExpress.Utils.DefaultBoolean.Default

        Public Sub New()
            MyBase.New(10)
            _lineStyle.Owner = Me
        End Sub

        Friend Overrides ReadOnly Property Kind As ViewType
            Get
                Return ViewType.Line
            End Get
        End Property

        Public ReadOnly Property LineStyle As LineStyle
            Get
                Return _lineStyle
            End Get
        End Property

        Public ReadOnly Property LineMarkerOptions As Marker
            Get
                Return PointMarkerOptions
            End Get
        End Property

        ''' <summary>Markers on the line: shown only when True.</summary>
        Public Property MarkerVisibility As DevExpress.Utils.DefaultBoolean
            Get
                Return _markerVisibility
            End Get
            Set(ByVal value As DevExpress.Utils.DefaultBoolean)
                SetField(_markerVisibility, value)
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

        Friend Overrides ReadOnly Property ShowsMarkers As Boolean
            Get
                Return _markerVisibility = DevExpress.Utils.DefaultBoolean.True
            End Get
        End Property

        Friend Overrides ReadOnly Property JoinsPoints As Boolean
            Get
                Return True
            End Get
        End Property

        Friend Overrides ReadOnly Property LineStyleOrNothing As LineStyle
            Get
                Return _lineStyle
            End Get
        End Property

        Friend Overrides ReadOnly Property Smooth As Boolean
            Get
                Return _antialias <> DevExpress.Utils.DefaultBoolean.False
            End Get
        End Property

        Friend Overrides Sub CopyFrom(ByVal o As SeriesViewBase)
            MyBase.CopyFrom(o)
            Dim l = TryCast(o, LineSeriesView)
            If l IsNot Nothing Then
                _lineStyle.CopyFrom(l._lineStyle)
                _markerVisibility = l._markerVisibility
                _antialias = l._antialias
            End If
        End Sub
    End Class

    ''' <summary>Base of the fast line view of a swift plot diagram.</summary>
    Public MustInherit Class SwiftPlotSeriesViewBase
        Inherits XYDiagramSeriesViewBase
    End Class

    ''' <summary>A plain line through the points in the order they were added, without markers.</summary>
    Public Class SwiftPlotSeriesView
        Inherits SwiftPlotSeriesViewBase
        Private ReadOnly _lineStyle As New LineStyle(1)
        Private _antialias As Boolean
        Private ReadOnly _marker As New Marker(1)

        Friend Sub New()
            _lineStyle.Owner = Me
            _marker.Owner = Me
        End Sub

        Friend Overrides ReadOnly Property Kind As ViewType
            Get
                Return ViewType.SwiftPlot
            End Get
        End Property

        Public ReadOnly Property LineStyle As LineStyle
            Get
                Return _lineStyle
            End Get
        End Property

        Public Property Antialiasing As Boolean
            Get
                Return _antialias
            End Get
            Set(ByVal value As Boolean)
                SetField(_antialias, value)
            End Set
        End Property

        Friend Overrides ReadOnly Property ShowsMarkers As Boolean
            Get
                Return False
            End Get
        End Property

        Friend Overrides ReadOnly Property JoinsPoints As Boolean
            Get
                Return True
            End Get
        End Property

        Friend Overrides ReadOnly Property MarkerStyle As Marker
            Get
                Return _marker
            End Get
        End Property

        Friend Overrides ReadOnly Property LineStyleOrNothing As LineStyle
            Get
                Return _lineStyle
            End Get
        End Property

        Friend Overrides ReadOnly Property Smooth As Boolean
            Get
                Return _antialias
            End Get
        End Property

        Friend Overrides Sub CopyFrom(ByVal o As SeriesViewBase)
            MyBase.CopyFrom(o)
            Dim s = TryCast(o, SwiftPlotSeriesView)
            If s IsNot Nothing Then
                _lineStyle.CopyFrom(s._lineStyle)
                _antialias = s._antialias
            End If
        End Sub
    End Class

#End Region

End Namespace
