' Stand-in for DevExpress XtraCharts: the data of the events a ChartControl raises - axis scale and
' range changes, zoom and scroll, hot tracking and selection, and the custom-draw events for series,
' points, axis labels and the crosshair - and the hit-test answer (ChartHitInfo).

Namespace DevExpress.XtraCharts

    ''' <summary>The new value of an automatically chosen scale setting.</summary>
    Public Class AxisScaleChangeInfo(Of T)
        Private ReadOnly _new As T

        Friend Sub New(ByVal newValue As T)
            _new = newValue
        End Sub

        Public ReadOnly Property NewValue As T
            Get
                Return _new
            End Get
        End Property
    End Class

    ''' <summary>Raised when the chart picks a new automatic grid spacing for an axis.</summary>
    Public Class AxisScaleChangedEventArgs
        Inherits EventArgs
        Private ReadOnly _axis As Axis2D
        Private ReadOnly _spacing As AxisScaleChangeInfo(Of Double)

        Friend Sub New(ByVal axis As Axis2D, ByVal spacing As AxisScaleChangeInfo(Of Double))
            _axis = axis : _spacing = spacing
        End Sub

        Public ReadOnly Property Axis As Axis2D
            Get
                Return _axis
            End Get
        End Property

        Public ReadOnly Property GridSpacingChange As AxisScaleChangeInfo(Of Double)
            Get
                Return _spacing
            End Get
        End Property
    End Class

    ''' <summary>Raised when the visual range of an axis changes (the axis is the one given).</summary>
    Public Class AxisRangeChangedEventArgs
        Inherits EventArgs
        Friend ReadOnly Axis As Axis2D

        Friend Sub New(ByVal axis As Axis2D)
            Me.Axis = axis
        End Sub
    End Class

    ''' <summary>Raised after the user zoomed the diagram with the mouse.</summary>
    Public Class ChartZoomEventArgs
        Inherits EventArgs
        Friend ReadOnly Axes As List(Of Axis2D)

        Friend Sub New(ByVal axes As List(Of Axis2D))
            Me.Axes = axes
        End Sub
    End Class

    ''' <summary>Raised after the user scrolled the diagram with the mouse.</summary>
    Public Class ChartScrollEventArgs
        Inherits EventArgs
        Friend ReadOnly Axes As List(Of Axis2D)

        Friend Sub New(ByVal axes As List(Of Axis2D))
            Me.Axes = axes
        End Sub
    End Class

    ''' <summary>What lies under a point of the chart.</summary>
    Public Class ChartHitInfo
        Private ReadOnly _point As Point
        Private ReadOnly _object As Object
        Private ReadOnly _test As ChartHitTest
        Friend ReadOnly Series As Series
        Friend ReadOnly SeriesPoint As SeriesPoint
        Friend ReadOnly LegendCheck As Boolean

        Friend Sub New(ByVal hitPoint As Point, ByVal hitObject As Object, ByVal hitTest As ChartHitTest,
                       Optional ByVal series As Series = Nothing, Optional ByVal seriesPoint As SeriesPoint = Nothing,
                       Optional ByVal legendCheck As Boolean = False)
            _point = hitPoint : _object = hitObject : _test = hitTest
            Me.Series = series : Me.SeriesPoint = seriesPoint : Me.LegendCheck = legendCheck
        End Sub

        Public ReadOnly Property HitPoint As Point
            Get
                Return _point
            End Get
        End Property

        ''' <summary>The topmost chart element at the point (an axis, title, series, the diagram ...).</summary>
        Public ReadOnly Property HitObject As Object
            Get
                Return _object
            End Get
        End Property

        Public ReadOnly Property HitTest As ChartHitTest
            Get
                Return _test
            End Get
        End Property
    End Class

    ''' <summary>Raised when the mouse moves over a chart element (ObjectHotTracked) or clicks one (ObjectSelected).</summary>
    Public Class HotTrackEventArgs
        Inherits EventArgs
        Private ReadOnly _object As Object
        Private ReadOnly _hitInfo As ChartHitInfo

        Friend Sub New(ByVal hitInfo As ChartHitInfo)
            _hitInfo = hitInfo
            _object = hitInfo.HitObject
        End Sub

        Public ReadOnly Property [Object] As Object
            Get
                Return _object
            End Get
        End Property

        Public ReadOnly Property HitInfo As ChartHitInfo
            Get
                Return _hitInfo
            End Get
        End Property

        ''' <summary>Set to keep the element from being selected.</summary>
        Public Property Cancel As Boolean
    End Class

    ''' <summary>Colour a series is drawn with, for the legend marker.</summary>
    Public Class DrawOptions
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

    ''' <summary>Raised before a series and its legend entry are drawn; the legend follows what the handler sets.</summary>
    Public Class CustomDrawSeriesEventArgs
        Inherits EventArgs
        Private ReadOnly _series As Series
        Private ReadOnly _options As DrawOptions

        Friend Sub New(ByVal series As Series, ByVal legendText As String, ByVal legendTextColor As Color, ByVal options As DrawOptions)
            _series = series
            Me.LegendText = legendText
            Me.LegendTextColor = legendTextColor
            _options = options
        End Sub

        Public ReadOnly Property Series As Series
            Get
                Return _series
            End Get
        End Property

        Public Property LegendText As String
        Public Property LegendTextColor As Color

        Public ReadOnly Property LegendDrawOptions As DrawOptions
            Get
                Return _options
            End Get
        End Property

        ''' <summary>An image drawn in place of the legend marker.</summary>
        Public Property LegendMarkerImage As Image
        ''' <summary>The chart disposes LegendMarkerImage once drawn.</summary>
        Public Property DisposeLegendMarkerImage As Boolean
    End Class

    ''' <summary>Raised for each labelled point before its label is drawn.</summary>
    Public Class CustomDrawSeriesPointEventArgs
        Inherits EventArgs
        Private ReadOnly _series As Series
        Private ReadOnly _point As SeriesPoint

        Friend Sub New(ByVal series As Series, ByVal point As SeriesPoint, ByVal labelText As String)
            _series = series : _point = point
            Me.LabelText = labelText
        End Sub

        Public ReadOnly Property Series As Series
            Get
                Return _series
            End Get
        End Property

        Public ReadOnly Property SeriesPoint As SeriesPoint
            Get
                Return _point
            End Get
        End Property

        Public Property LabelText As String
    End Class

    ''' <summary>One label of an axis: its value and the text shown.</summary>
    Public Class AxisLabelItem
        Private ReadOnly _axis As Axis2D
        Private ReadOnly _value As Double

        Friend Sub New(ByVal axis As Axis2D, ByVal value As Double, ByVal text As String)
            _axis = axis : _value = value
            Me.Text = text
        End Sub

        Public ReadOnly Property Axis As Axis2D
            Get
                Return _axis
            End Get
        End Property

        Public ReadOnly Property AxisValue As Object
            Get
                Return _value
            End Get
        End Property

        Public Property Text As String
    End Class

    Public Class CustomDrawAxisLabelEventArgs
        Inherits EventArgs
        Private ReadOnly _item As AxisLabelItem

        Friend Sub New(ByVal item As AxisLabelItem)
            _item = item
        End Sub

        Public ReadOnly Property Item As AxisLabelItem
            Get
                Return _item
            End Get
        End Property
    End Class

#Region "Crosshair"

    ''' <summary>Text of one line of the crosshair label.</summary>
    Public Class CrosshairLabelElement
        Public Property Text As String
        Public Property Font As Font
        ''' <summary>Whether the series colour swatch is drawn before the text.</summary>
        Public Property MarkerVisible As Boolean = True
    End Class

    Public Class CrosshairGroupHeaderElement
        Public Property Text As String
        Friend Font As Font
    End Class

    ''' <summary>The crosshair's reading of one series: the point nearest the cursor.</summary>
    Public Class CrosshairElement
        Private ReadOnly _series As Series
        Private ReadOnly _point As SeriesPoint
        Private ReadOnly _label As New CrosshairLabelElement

        Friend Sub New(ByVal series As Series, ByVal point As SeriesPoint, ByVal text As String, ByVal font As Font)
            _series = series : _point = point
            _label.Text = text
            _label.Font = font
        End Sub

        Public ReadOnly Property Series As Series
            Get
                Return _series
            End Get
        End Property

        Public ReadOnly Property SeriesPoint As SeriesPoint
            Get
                Return _point
            End Get
        End Property

        Public ReadOnly Property LabelElement As CrosshairLabelElement
            Get
                Return _label
            End Get
        End Property

        Friend Pixel As PointF
        Friend Color As Color
    End Class

    ''' <summary>The crosshair readings that share one label box.</summary>
    Public Class CrosshairElementGroup
        Private ReadOnly _elements As New List(Of CrosshairElement)
        Private ReadOnly _header As New CrosshairGroupHeaderElement

        Public ReadOnly Property CrosshairElements As List(Of CrosshairElement)
            Get
                Return _elements
            End Get
        End Property

        Public ReadOnly Property HeaderElement As CrosshairGroupHeaderElement
            Get
                Return _header
            End Get
        End Property
    End Class

    ''' <summary>Raised before the crosshair is drawn; handlers may change its texts and fonts.</summary>
    Public Class CustomDrawCrosshairEventArgs
        Inherits EventArgs
        Private ReadOnly _groups As List(Of CrosshairElementGroup)

        Friend Sub New(ByVal groups As List(Of CrosshairElementGroup))
            _groups = groups
        End Sub

        Public ReadOnly Property CrosshairElementGroups As List(Of CrosshairElementGroup)
            Get
                Return _groups
            End Get
        End Property
    End Class

#End Region

End Namespace
