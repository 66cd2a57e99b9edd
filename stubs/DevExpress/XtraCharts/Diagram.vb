' Stand-in for DevExpress XtraCharts: the diagrams of an XY chart - XYDiagram and SwiftPlotDiagram
' with their primary and secondary axes and panes - and the conversions between axis values and
' control pixels (DiagramToPoint, PointToDiagram).

Namespace DevExpress.XtraCharts

    ''' <summary>The plotting area of a chart.</summary>
    Public MustInherit Class Diagram
        Inherits ChartElement
    End Class

#Region "Panes"

    Public MustInherit Class XYDiagramPaneBase
        Inherits ChartElementNamed
    End Class

    Public Class XYDiagramDefaultPane
        Inherits XYDiagramPaneBase
        Friend Sub New()
            Name = "Default Pane"
        End Sub
    End Class

    ''' <summary>An extra pane, stacked below the default one.</summary>
    Public Class XYDiagramPane
        Inherits XYDiagramPaneBase
        Public Sub New(ByVal name As String)
            Me.Name = name
        End Sub
    End Class

    Public Class XYDiagramPaneCollection
        Inherits ChartCollection(Of XYDiagramPane)
        Friend Sub New(ByVal owner As Object)
            MyBase.New(owner)
        End Sub
    End Class

#End Region

#Region "Coordinates"

    ''' <summary>A pixel position within the chart control.</summary>
    Public Class ControlCoordinates
        Private ReadOnly _point As Point
        Private ReadOnly _visibility As ControlCoordinatesVisibility

        Friend Sub New(ByVal point As Point, ByVal visibility As ControlCoordinatesVisibility)
            _point = point
            _visibility = visibility
        End Sub

        Public ReadOnly Property Point As Point
            Get
                Return _point
            End Get
        End Property

        ''' <summary>
        ''' Visibility is Friend in this stub, whereas DevExpress exposes
        ''' ControlCoordinates.Visibility publicly so that callers of DiagramToPoint can tell
        ''' whether the point falls inside the diagram.
        ''' </summary>
        Friend ReadOnly Property Visibility As ControlCoordinatesVisibility
            Get
                Return _visibility
            End Get
        End Property
    End Class

    ''' <summary>A value read off one axis.</summary>
    Public Class AxisValue
        Private ReadOnly _axis As Axis2D
        Private ReadOnly _value As Double

        Friend Sub New(ByVal axis As Axis2D, ByVal value As Double)
            _axis = axis
            _value = value
        End Sub

        Public ReadOnly Property NumericalValue As Double
            Get
                Return _value
            End Get
        End Property
    End Class

    ''' <summary>The axis values under a pixel of a pane (PointToDiagram).</summary>
    Public Class DiagramCoordinates
        Private ReadOnly _axisX As AxisXBase
        Private ReadOnly _axisY As AxisYBase
        Private ReadOnly _pane As XYDiagramPaneBase
        Private ReadOnly _values As Dictionary(Of Axis2D, Double)

        Friend Sub New(ByVal axisX As AxisXBase, ByVal axisY As AxisYBase, ByVal pane As XYDiagramPaneBase, ByVal values As Dictionary(Of Axis2D, Double))
            _axisX = axisX : _axisY = axisY : _pane = pane
            _values = If(values, New Dictionary(Of Axis2D, Double))
        End Sub

        Public ReadOnly Property IsEmpty As Boolean
            Get
                Return _axisX Is Nothing OrElse _axisY Is Nothing
            End Get
        End Property

        Public ReadOnly Property AxisX As AxisXBase
            Get
                Return _axisX
            End Get
        End Property

        Public ReadOnly Property AxisY As AxisYBase
            Get
                Return _axisY
            End Get
        End Property

        Public ReadOnly Property NumericalArgument As Double
            Get
                Return If(_axisX Is Nothing, Double.NaN, _values(_axisX))
            End Get
        End Property

        Public ReadOnly Property NumericalValue As Double
            Get
                Return If(_axisY Is Nothing, Double.NaN, _values(_axisY))
            End Get
        End Property

        ''' <summary>The value under the point on the given axis; Nothing when that axis is not shown in this pane.</summary>
        Public Function GetAxisValue(ByVal axis As Axis2D) As AxisValue
            If axis Is Nothing Then Return Nothing
            Dim v As Double
            If _values.TryGetValue(axis, v) Then Return New AxisValue(axis, v)
            Return Nothing
        End Function
    End Class

#End Region

#Region "Diagrams"

    ''' <summary>The shared part of XYDiagram and SwiftPlotDiagram: axes, panes, zooming and scrolling.</summary>
    Public MustInherit Class XYDiagram2D
        Inherits Diagram
        Private ReadOnly _defaultPane As New XYDiagramDefaultPane
        Private ReadOnly _panes As XYDiagramPaneCollection
        Private _scrollX, _scrollY, _zoomX, _zoomY As Boolean

        Protected Sub New()
            _defaultPane.Owner = Me
            _panes = New XYDiagramPaneCollection(Me)
        End Sub

        Friend MustOverride ReadOnly Property PrimaryX As AxisXBase
        Friend MustOverride ReadOnly Property PrimaryY As AxisYBase
        Friend MustOverride ReadOnly Property SecondaryXList As IEnumerable(Of AxisXBase)
        Friend MustOverride ReadOnly Property SecondaryYList As IEnumerable(Of AxisYBase)

        ''' <summary>Every axis of the diagram, primary ones first.</summary>
        Friend Function AllAxes() As List(Of Axis2D)
            Dim l As New List(Of Axis2D) From {PrimaryX, PrimaryY}
            l.AddRange(SecondaryXList)
            l.AddRange(SecondaryYList)
            Return l
        End Function

        ''' <summary>
        ''' DefaultPane is Friend in this stub, so callers outside the assembly cannot reach it,
        ''' whereas DevExpress exposes XYDiagram2D.DefaultPane publicly.
        ''' </summary>
        Friend ReadOnly Property DefaultPane As XYDiagramDefaultPane
            Get
                Return _defaultPane
            End Get
        End Property

        Public ReadOnly Property Panes As XYDiagramPaneCollection
            Get
                Return _panes
            End Get
        End Property

        Friend Function AllPanes() As List(Of XYDiagramPaneBase)
            Dim l As New List(Of XYDiagramPaneBase) From {_defaultPane}
            For Each p As XYDiagramPane In _panes
                l.Add(p)
            Next
            Return l
        End Function

        Public Property EnableAxisXScrolling As Boolean
            Get
                Return _scrollX
            End Get
            Set(ByVal value As Boolean)
                _scrollX = value
            End Set
        End Property

        Public Property EnableAxisYScrolling As Boolean
            Get
                Return _scrollY
            End Get
            Set(ByVal value As Boolean)
                _scrollY = value
            End Set
        End Property

        Public Property EnableAxisXZooming As Boolean
            Get
                Return _zoomX
            End Get
            Set(ByVal value As Boolean)
                _zoomX = value
            End Set
        End Property

        Public Property EnableAxisYZooming As Boolean
            Get
                Return _zoomY
            End Get
            Set(ByVal value As Boolean)
                _zoomY = value
            End Set
        End Property

        ''' <summary>The pixel of the control where an argument and a value fall on the primary axes of the default pane.</summary>
        Public Function DiagramToPoint(ByVal argument As Object, ByVal value As Object) As ControlCoordinates
            Return DiagramToPoint(argument, value, PrimaryX, PrimaryY, _defaultPane)
        End Function

        ''' <summary>
        ''' This overload, with explicit axes and pane, is Private in this stub, whereas DevExpress
        ''' offers a public DiagramToPoint overload taking an axis pair and a pane. Here a Nothing
        ''' axis or pane falls back to the primary axes or the default pane.
        ''' </summary>
        Private Function DiagramToPoint(ByVal argument As Object, ByVal value As Object, ByVal axisX As AxisXBase, ByVal axisY As AxisYBase, ByVal pane As XYDiagramPaneBase) As ControlCoordinates
            Dim c = FindChart()
            Dim a = ToNumber(argument), v = ToNumber(value)
            If c Is Nothing OrElse Not a.HasValue OrElse Not v.HasValue Then
                Return New ControlCoordinates(Point.Empty, ControlCoordinatesVisibility.Undefined)
            End If
            Return c.ValueToPixel(a.Value, v.Value, If(axisX, PrimaryX), If(axisY, PrimaryY), If(pane, _defaultPane))
        End Function

        ''' <summary>The axis values under a pixel of the control; empty when the pixel is outside every pane.</summary>
        Public Function PointToDiagram(ByVal p As Point) As DiagramCoordinates
            Dim c = FindChart()
            If c Is Nothing Then Return New DiagramCoordinates(Nothing, Nothing, Nothing, Nothing)
            Return c.PixelToValues(p)
        End Function

        Friend Sub CopyDiagram(ByVal o As XYDiagram2D, ByVal map As Dictionary(Of Object, Object))
            _scrollX = o._scrollX : _scrollY = o._scrollY : _zoomX = o._zoomX : _zoomY = o._zoomY
            Tag = o.Tag
            PrimaryX.CopyAxis(o.PrimaryX) : map(o.PrimaryX) = PrimaryX
            PrimaryY.CopyAxis(o.PrimaryY) : map(o.PrimaryY) = PrimaryY
            map(o._defaultPane) = _defaultPane
            For Each p As XYDiagramPane In o._panes
                Dim np As New XYDiagramPane(p.Name)
                _panes.Add(np)
                map(p) = np
            Next
            CopySecondaryAxes(o, map)
        End Sub

        Protected MustOverride Sub CopySecondaryAxes(ByVal o As XYDiagram2D, ByVal map As Dictionary(Of Object, Object))
        Friend MustOverride Function CloneEmpty() As XYDiagram2D
    End Class

    ''' <summary>The diagram of line and point series.</summary>
    Public Class XYDiagram
        Inherits XYDiagram2D
        Private ReadOnly _axisX As New AxisX
        Private ReadOnly _axisY As New AxisY
        Private ReadOnly _secX As SecondaryAxisXCollection
        Private ReadOnly _secY As SecondaryAxisYCollection

        Public Sub New()
            _axisX.Owner = Me
            _axisY.Owner = Me
            _secX = New SecondaryAxisXCollection(Me)
            _secY = New SecondaryAxisYCollection(Me)
        End Sub

        Public ReadOnly Property AxisX As AxisX
            Get
                Return _axisX
            End Get
        End Property

        Public ReadOnly Property AxisY As AxisY
            Get
                Return _axisY
            End Get
        End Property

        Public ReadOnly Property SecondaryAxesX As SecondaryAxisXCollection
            Get
                Return _secX
            End Get
        End Property

        Public ReadOnly Property SecondaryAxesY As SecondaryAxisYCollection
            Get
                Return _secY
            End Get
        End Property

        Friend Overrides ReadOnly Property PrimaryX As AxisXBase
            Get
                Return _axisX
            End Get
        End Property

        Friend Overrides ReadOnly Property PrimaryY As AxisYBase
            Get
                Return _axisY
            End Get
        End Property

        Friend Overrides ReadOnly Property SecondaryXList As IEnumerable(Of AxisXBase)
            Get
                Return _secX.Cast(Of AxisXBase)()
            End Get
        End Property

        Friend Overrides ReadOnly Property SecondaryYList As IEnumerable(Of AxisYBase)
            Get
                Return _secY.Cast(Of AxisYBase)()
            End Get
        End Property

        Protected Overrides Sub CopySecondaryAxes(ByVal o As XYDiagram2D, ByVal map As Dictionary(Of Object, Object))
            Dim src = DirectCast(o, XYDiagram)
            For Each a As SecondaryAxisX In src._secX
                Dim n As New SecondaryAxisX() : n.CopyAxis(a) : _secX.Add(n) : map(a) = n
            Next
            For Each a As SecondaryAxisY In src._secY
                Dim n As New SecondaryAxisY() : n.CopyAxis(a) : _secY.Add(n) : map(a) = n
            Next
        End Sub

        Friend Overrides Function CloneEmpty() As XYDiagram2D
            Return New XYDiagram()
        End Function
    End Class

    ''' <summary>The diagram of swift plot series (fast lines over many points).</summary>
    Public Class SwiftPlotDiagram
        Inherits XYDiagram2D
        Private ReadOnly _axisX As New SwiftPlotDiagramAxisX
        Private ReadOnly _axisY As New SwiftPlotDiagramAxisY
        Private ReadOnly _secX As SwiftPlotDiagramSecondaryAxisXCollection
        Private ReadOnly _secY As SwiftPlotDiagramSecondaryAxisYCollection

        Friend Sub New()
            _axisX.Owner = Me
            _axisY.Owner = Me
            _secX = New SwiftPlotDiagramSecondaryAxisXCollection(Me)
            _secY = New SwiftPlotDiagramSecondaryAxisYCollection(Me)
        End Sub

        Public ReadOnly Property AxisX As SwiftPlotDiagramAxisX
            Get
                Return _axisX
            End Get
        End Property

        Public ReadOnly Property AxisY As SwiftPlotDiagramAxisY
            Get
                Return _axisY
            End Get
        End Property

        ''' <summary>
        ''' SecondaryAxesX is Friend in this stub, whereas DevExpress exposes
        ''' SwiftPlotDiagram.SecondaryAxesX publicly, just as SecondaryAxesY is exposed here.
        ''' </summary>
        Friend ReadOnly Property SecondaryAxesX As SwiftPlotDiagramSecondaryAxisXCollection
            Get
                Return _secX
            End Get
        End Property

        Public ReadOnly Property SecondaryAxesY As SwiftPlotDiagramSecondaryAxisYCollection
            Get
                Return _secY
            End Get
        End Property

        Friend Overrides ReadOnly Property PrimaryX As AxisXBase
            Get
                Return _axisX
            End Get
        End Property

        Friend Overrides ReadOnly Property PrimaryY As AxisYBase
            Get
                Return _axisY
            End Get
        End Property

        Friend Overrides ReadOnly Property SecondaryXList As IEnumerable(Of AxisXBase)
            Get
                Return _secX.Cast(Of AxisXBase)()
            End Get
        End Property

        Friend Overrides ReadOnly Property SecondaryYList As IEnumerable(Of AxisYBase)
            Get
                Return _secY.Cast(Of AxisYBase)()
            End Get
        End Property

        Protected Overrides Sub CopySecondaryAxes(ByVal o As XYDiagram2D, ByVal map As Dictionary(Of Object, Object))
            Dim src = DirectCast(o, SwiftPlotDiagram)
            For Each a As SwiftPlotDiagramSecondaryAxisX In src._secX
                Dim n As New SwiftPlotDiagramSecondaryAxisX() : n.CopyAxis(a) : _secX.Add(n) : map(a) = n
            Next
            For Each a As SwiftPlotDiagramSecondaryAxisY In src._secY
                Dim n As New SwiftPlotDiagramSecondaryAxisY() : n.CopyAxis(a) : _secY.Add(n) : map(a) = n
            Next
        End Sub

        Friend Overrides Function CloneEmpty() As XYDiagram2D
            Return New SwiftPlotDiagram()
        End Function
    End Class

#End Region

End Namespace
