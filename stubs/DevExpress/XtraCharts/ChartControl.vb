' Stand-in for DevExpress XtraCharts: ChartControl, the WinForms chart. It lays out titles, legend,
' panes and axes, draws its series as lines or markers against axes whose ranges follow the data or
' the ranges set in code, with axis titles and labels, series labels, constant lines, annotations and
' a crosshair; it raises the custom-draw, hot-track, selection, zoom, scroll and range events, answers
' hit tests, converts between axis values and pixels, zooms and scrolls with the mouse, exports an
' image of itself and clones itself.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D

Namespace DevExpress.XtraCharts

    ''' <summary>
    ''' Derives from UserControl in this stub, unlike DevExpress, whose ChartControl derives
    ''' directly from Control.
    ''' </summary>
    Public Class ChartControl
        Inherits UserControl
        Implements ISupportInitialize

        Private ReadOnly _series As SeriesCollection
        Private ReadOnly _titles As ChartTitleCollection
        Private ReadOnly _legend As Legend
        Private ReadOnly _annotations As AnnotationCollection
        Private ReadOnly _repository As AnnotationRepository
        Private ReadOnly _border As New RectangularBorder
        Private ReadOnly _selected As New List(Of Object)
        Private _diagram As XYDiagram2D
        Private _crosshair As DevExpress.Utils.DefaultBoolean = DevExpress.Utils.DefaultBoolean.Default
        Private _paletteName As String = "Default"
        Private _autoLayout As Boolean = True
        Private _cacheToMemory As Boolean
        Private _refreshOnRepaint As Boolean = True
        Private _runtimeHitTesting As Boolean
        Private _initCount As Integer

        Private _layout As ChartLayout
        Private _dirty As Boolean = True
        Private _dataDirty As Boolean = True
        Private _inLayout As Boolean
        Private ReadOnly _extents As New Dictionary(Of Axis2D, Double())
        Private ReadOnly _pointViewAxes As New HashSet(Of Axis2D)
        Private ReadOnly _scaleChanges As New List(Of AxisScaleChangedEventArgs)
        Private ReadOnly _lastSpacing As New Dictionary(Of Axis2D, Double)
        Private _cache As Bitmap

        Private _mouse As Point?
        Private _drag As DragState
        Private _zoomRect As Rectangle

        Public Sub New()
            _series = New SeriesCollection(Me)
            _titles = New ChartTitleCollection(Me)
            _legend = New Legend() With {.Name = "Default Legend"}
            _legend.Owner = Me
            _annotations = New AnnotationCollection(Me)
            _repository = New AnnotationRepository(Me)
            _border.Owner = Me
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or
                     ControlStyles.ResizeRedraw Or ControlStyles.Selectable, True)
            BackColor = Color.White
            Size = New Size(300, 200)
        End Sub

#Region "Events"

        Public Event AxisScaleChanged(ByVal sender As Object, ByVal e As AxisScaleChangedEventArgs)
        Public Event AxisVisualRangeChanged(ByVal sender As Object, ByVal e As AxisRangeChangedEventArgs)
        Public Event CustomDrawAxisLabel(ByVal sender As Object, ByVal e As CustomDrawAxisLabelEventArgs)
        Public Event CustomDrawCrosshair(ByVal sender As Object, ByVal e As CustomDrawCrosshairEventArgs)
        Public Event CustomDrawSeries(ByVal sender As Object, ByVal e As CustomDrawSeriesEventArgs)
        Public Event CustomDrawSeriesPoint(ByVal sender As Object, ByVal e As CustomDrawSeriesPointEventArgs)
        Public Event ObjectHotTracked(ByVal sender As Object, ByVal e As HotTrackEventArgs)
        Public Event ObjectSelected(ByVal sender As Object, ByVal e As HotTrackEventArgs)
        Public Event Zoom(ByVal sender As Object, ByVal e As ChartZoomEventArgs)
        ''' <summary>Raised after the user scrolled the diagram (it hides the scroll event of ScrollableControl).</summary>
        Public Shadows Event Scroll(ByVal sender As Object, ByVal e As ChartScrollEventArgs)

        Protected Overridable Sub OnAxisScaleChanged(ByVal e As AxisScaleChangedEventArgs)
            RaiseEvent AxisScaleChanged(Me, e)
        End Sub

        Friend Sub RaiseVisualRangeChanged(ByVal axis As Axis2D)
            RaiseEvent AxisVisualRangeChanged(Me, New AxisRangeChangedEventArgs(axis))
        End Sub

        ''' <summary>After a layout: every axis whose automatic grid spacing differs from the one it had
        ''' (or that got its first one) gets an AxisScaleChanged event.</summary>
        Private Sub NoteScaleChanges(ByVal L As ChartLayout)
            For Each al In L.Axes.Values
                Dim opts = al.Axis.NumericScaleOptions
                If Not opts.AutoGrid OrElse Double.IsNaN(opts.ActualSpacing) Then Continue For
                Dim spacing As Double = opts.ActualSpacing / opts.UnitSize()
                Dim old As Double
                If _lastSpacing.TryGetValue(al.Axis, old) AndAlso Math.Abs(old - spacing) <= Math.Abs(spacing) * 0.000000001 Then Continue For
                _lastSpacing(al.Axis) = spacing
                _scaleChanges.Add(New AxisScaleChangedEventArgs(al.Axis, New AxisScaleChangeInfo(Of Double)(spacing)))
            Next
        End Sub

        Private Sub RaiseQueuedScaleChanges()
            If _scaleChanges.Count = 0 Then Return
            Dim pending = _scaleChanges.ToList()
            _scaleChanges.Clear()
            For Each e In pending
                OnAxisScaleChanged(e)
            Next
        End Sub

#End Region

#Region "Properties"

        Public ReadOnly Property Series As SeriesCollection
            Get
                Return _series
            End Get
        End Property

        ''' <summary>The series as an array; setting it replaces all series (designer code).</summary>
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Property SeriesSerializable As Series()
            Get
                Return _series.ToArray()
            End Get
            Set(ByVal value As Series())
                _series.Clear()
                If value IsNot Nothing Then _series.AddRange(value)
            End Set
        End Property

        Public ReadOnly Property Titles As ChartTitleCollection
            Get
                Return _titles
            End Get
        End Property

        Public ReadOnly Property Legend As Legend
            Get
                Return _legend
            End Get
        End Property

        Public ReadOnly Property Annotations As AnnotationCollection
            Get
                Return _annotations
            End Get
        End Property

        Public ReadOnly Property AnnotationRepository As AnnotationRepository
            Get
                Return _repository
            End Get
        End Property

        ''' <summary>The diagram, made for the first series' view (SwiftPlot or XY); Nothing before any series.</summary>
        Public ReadOnly Property Diagram As Diagram
            Get
                If _diagram Is Nothing AndAlso _series.Count > 0 Then CreateDiagram(_series(0).View)
                Return _diagram
            End Get
        End Property

        Public Property CrosshairEnabled As DevExpress.Utils.DefaultBoolean
            Get
                Return _crosshair
            End Get
            Set(ByVal value As DevExpress.Utils.DefaultBoolean)
                _crosshair = value
                Invalidate()
            End Set
        End Property

        Public Property PaletteName As String
            Get
                Return _paletteName
            End Get
            Set(ByVal value As String)
                _paletteName = If(String.IsNullOrEmpty(value), "Default", value)
                ElementChanged()
            End Set
        End Property

        ''' <summary>Leaves out titles and legend when the chart is too small to hold them.</summary>
        Public Property AutoLayout As Boolean
            Get
                Return _autoLayout
            End Get
            Set(ByVal value As Boolean)
                _autoLayout = value
                ElementChanged()
            End Set
        End Property

        ''' <summary>Keeps the drawn chart in a bitmap and repaints from it until something changes.</summary>
        Public Property CacheToMemory As Boolean
            Get
                Return _cacheToMemory
            End Get
            Set(ByVal value As Boolean)
                _cacheToMemory = value
                ElementChanged()
            End Set
        End Property

        ''' <summary>Re-reads the point data on every repaint (so values changed in place show).</summary>
        Public Property RefreshDataOnRepaint As Boolean
            Get
                Return _refreshOnRepaint
            End Get
            Set(ByVal value As Boolean)
                _refreshOnRepaint = value
            End Set
        End Property

        ''' <summary>Whether mouse hot tracking also tests the series' lines and points.</summary>
        Public Property RuntimeHitTesting As Boolean
            Get
                Return _runtimeHitTesting
            End Get
            Set(ByVal value As Boolean)
                _runtimeHitTesting = value
            End Set
        End Property

        Public ReadOnly Property BorderOptions As RectangularBorder
            Get
                Return _border
            End Get
        End Property

        Public ReadOnly Property SelectedItems As IList
            Get
                Return _selected
            End Get
        End Property

#End Region

#Region "Initialisation and changes"

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            _initCount += 1
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            If _initCount > 0 Then _initCount -= 1
            If _initCount = 0 Then ElementChanged()
        End Sub

        ''' <summary>Marks the layout and data stale and repaints (not while initialising).</summary>
        Friend Sub ElementChanged()
            _dataDirty = True
            Dim wasDirty As Boolean = _dirty
            _dirty = True
            If _cache IsNot Nothing Then
                _cache.Dispose()
                _cache = Nothing
            End If
            If _initCount = 0 AndAlso (Not wasDirty OrElse Not _inLayout) Then Invalidate()
        End Sub

        Private Sub CreateDiagram(ByVal view As SeriesViewBase)
            _diagram = If(TypeOf view Is SwiftPlotSeriesViewBase, CType(New SwiftPlotDiagram(), XYDiagram2D), New XYDiagram())
            _diagram.Owner = Me
        End Sub

        ''' <summary>A series joined the chart: the first one decides the diagram kind.</summary>
        Friend Sub SeriesAttached(ByVal s As Series)
            If _diagram Is Nothing Then
                CreateDiagram(s.View)
            ElseIf _series.Count = 1 Then
                Dim wantsSwift As Boolean = TypeOf s.View Is SwiftPlotSeriesViewBase
                If wantsSwift <> (TypeOf _diagram Is SwiftPlotDiagram) Then CreateDiagram(s.View)
            End If
        End Sub

        Protected Overrides Sub OnSizeChanged(ByVal e As EventArgs)
            MyBase.OnSizeChanged(e)
            _dirty = True
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing AndAlso _cache IsNot Nothing Then
                _cache.Dispose()
                _cache = Nothing
            End If
            MyBase.Dispose(disposing)
        End Sub

#End Region

#Region "Data"

        Private Function SeriesAxes(ByVal s As Series, ByRef ax As AxisXBase, ByRef ay As AxisYBase, ByRef pane As XYDiagramPaneBase) As Boolean
            Dim v = TryCast(s.View, XYDiagramSeriesViewBase)
            Dim d = TryCast(Diagram, XYDiagram2D)
            If v Is Nothing OrElse d Is Nothing Then Return False
            ax = If(v.SetAxisX, d.PrimaryX)
            ay = If(v.SetAxisY, d.PrimaryY)
            pane = v.SetPane
            If pane Is Nothing OrElse (TypeOf pane Is XYDiagramPane AndAlso Not d.Panes.Contains(DirectCast(pane, XYDiagramPane))) Then pane = d.DefaultPane
            Return True
        End Function

        Private Sub RefreshExtents()
            If Not _dataDirty Then Return
            _dataDirty = False
            _extents.Clear()
            _pointViewAxes.Clear()
            For Each s As Series In _series
                If Not s.IsDrawn Then Continue For
                Dim ax As AxisXBase = Nothing, ay As AxisYBase = Nothing, pane As XYDiagramPaneBase = Nothing
                If Not SeriesAxes(s, ax, ay, pane) Then Continue For
                If TypeOf s.View Is PointSeriesView AndAlso Not TypeOf s.View Is LineSeriesView Then _pointViewAxes.Add(ax)
                For Each p As SeriesPoint In s.Points
                    Dim x As Double = p.NumericalArgument
                    Dim y As Double = p.Value0
                    If Double.IsNaN(x) OrElse Double.IsInfinity(x) OrElse Double.IsNaN(y) OrElse Double.IsInfinity(y) Then Continue For
                    If ax.Logarithmic AndAlso x <= 0 Then Continue For
                    If ay.Logarithmic AndAlso y <= 0 Then Continue For
                    Extend(ax, x)
                    Extend(ay, y)
                Next
            Next
        End Sub

        Private Sub Extend(ByVal axis As Axis2D, ByVal v As Double)
            Dim e As Double() = Nothing
            If _extents.TryGetValue(axis, e) Then
                If v < e(0) Then e(0) = v
                If v > e(1) Then e(1) = v
            Else
                _extents(axis) = New Double() {v, v}
            End If
        End Sub

        Friend Function GetAxisDataExtent(ByVal axis As Axis2D, ByRef mn As Double, ByRef mx As Double) As Boolean
            RefreshExtents()
            Dim e As Double() = Nothing
            If Not _extents.TryGetValue(axis, e) Then Return False
            mn = e(0) : mx = e(1)
            Return True
        End Function

        Friend Function AxisHasPointViews(ByVal axis As Axis2D) As Boolean
            RefreshExtents()
            Return _pointViewAxes.Contains(axis)
        End Function

        ''' <summary>The colours the palette gives the first count series, in series order.</summary>
        Public Function GetPaletteEntries(ByVal count As Integer) As PaletteEntry()
            Dim entries(Math.Max(0, count) - 1) As PaletteEntry
            For i As Integer = 0 To entries.Length - 1
                entries(i) = New PaletteEntry(ChartPalettes.GetColor(_paletteName, i))
            Next
            Return entries
        End Function

        Friend Function SeriesColor(ByVal s As Series) As Color
            If Not s.View.Color.IsEmpty Then Return s.View.Color
            Return ChartPalettes.GetColor(_paletteName, Math.Max(0, _series.IndexOf(s)))
        End Function

#End Region

#Region "Layout"

        Private Enum AxisSide
            Left
            Right
            Bottom
            Top
        End Enum

        Private Class LabelBox
            Public Value As Double
            Public Text As String
            Public Rect As RectangleF
        End Class

        ''' <summary>An axis's range and ticks for one layout.</summary>
        Private Class AxisLayout
            Public Axis As Axis2D
            Public Lo, Hi, TLo, THi As Double
            Public ReadOnly Majors As New List(Of Double)
            Public ReadOnly Minors As New List(Of Double)
            Public ReadOnly Labels As New List(Of LabelBox)
            Public LabelSize As SizeF
            Public TitleSize As SizeF

            Public Function Fraction(ByVal v As Double) As Double
                Dim t As Double = Axis.Transform(v)
                If THi = TLo Then Return 0.5
                Return (t - TLo) / (THi - TLo)
            End Function

            Public Function FromFraction(ByVal f As Double) As Double
                Return Axis.InverseTransform(TLo + f * (THi - TLo))
            End Function

            ''' <summary>Pixels across the axis: ticks, labels and title.</summary>
            Public Function Thickness(ByVal horizontal As Boolean) As Single
                If Not Axis.IsShown Then Return 0
                Dim t As Single = If(Axis.Tickmarks.Visible AndAlso Not Axis.Tickmarks.CrossAxis, Axis.Tickmarks.Length, 0) + 3
                t += If(horizontal, LabelSize.Height, LabelSize.Width) + 2
                If Axis.Title.IsShown Then t += TitleSize.Height + 4
                Return t + 2
            End Function
        End Class

        ''' <summary>Where one axis is drawn: side, pane and the pixel rectangles it occupies.</summary>
        Private Class AxisPlacement
            Public Layout As AxisLayout
            Public Side As AxisSide
            Public Pane As PaneLayout
            Public LinePos As Single
            Public Area As RectangleF
            Public TitleRect As RectangleF
            Public ReadOnly Labels As New List(Of LabelBox)
        End Class

        Private Class PaneLayout
            Public Pane As XYDiagramPaneBase
            Public Rect As RectangleF
            Public ReadOnly XAxes As New List(Of AxisLayout)
            Public ReadOnly YAxes As New List(Of AxisLayout)
            Public FarThickness As Single
        End Class

        Private Class SeriesGeometry
            Public Series As Series
            Public Pane As PaneLayout
            Public AxisX As AxisLayout
            Public AxisY As AxisLayout
            Public Color As Color
            Public ReadOnly Pixels As New List(Of PointF)
            Public ReadOnly Points As New List(Of SeriesPoint)
            Public ReadOnly Segments As New List(Of PointF())
        End Class

        Private Class LegendItem
            Public Series As Series
            Public ConstantLine As ConstantLine
            Public Text As String
            Public TextColor As Color
            Public Color As Color
            Public Image As Image
            Public DisposeImage As Boolean
            Public Rect As RectangleF
            Public CheckRect As RectangleF
        End Class

        Private Class ChartLayout
            Public Bounds As Rectangle
            Public ReadOnly Titles As New List(Of KeyValuePair(Of ChartTitle, RectangleF))
            Public ReadOnly LegendItems As New List(Of LegendItem)
            Public LegendRect As RectangleF
            Public LegendShown As Boolean
            Public DiagramRect As RectangleF
            Public ReadOnly Panes As New List(Of PaneLayout)
            Public ReadOnly Axes As New Dictionary(Of Axis2D, AxisLayout)
            Public ReadOnly Placements As New List(Of AxisPlacement)
            Public ReadOnly Geometry As New List(Of SeriesGeometry)
            Public ReadOnly SeriesLabels As New List(Of KeyValuePair(Of Series, RectangleF))
            Public ReadOnly ConstantLines As New List(Of KeyValuePair(Of ConstantLine, RectangleF))
            Public ReadOnly AnnotationBoxes As New List(Of Tuple(Of Annotation, RectangleF, PointF))

            Public Function PaneOf(ByVal pane As XYDiagramPaneBase) As PaneLayout
                For Each p In Panes
                    If p.Pane Is pane Then Return p
                Next
                Return If(Panes.Count > 0, Panes(0), Nothing)
            End Function

            Public Function PaneAt(ByVal pt As PointF) As PaneLayout
                For Each p In Panes
                    Dim r = p.Rect
                    r.Inflate(1, 1)
                    If r.Contains(pt) Then Return p
                Next
                Return Nothing
            End Function

            Public Sub DisposeImages()
                For Each it In LegendItems
                    If it.DisposeImage AndAlso it.Image IsNot Nothing Then it.Image.Dispose()
                    it.Image = Nothing
                Next
            End Sub
        End Class

        Private Function MeasureGraphics() As Graphics
            Return Graphics.FromImage(New Bitmap(1, 1))
        End Function

        ''' <summary>Brings the on-screen layout up to date (axis ranges, ticks, pane rectangles).</summary>
        Friend Sub EnsureLayout()
            If _inLayout Then Return
            If Not _dirty AndAlso _layout IsNot Nothing AndAlso _layout.Bounds = ClientRectangle Then Return
            Using g = MeasureGraphics()
                ReplaceLayout(BuildLayout(g, ClientRectangle))
            End Using
            RaiseQueuedScaleChanges()
        End Sub

        Private Sub ReplaceLayout(ByVal l As ChartLayout)
            If _layout IsNot Nothing AndAlso _layout IsNot l Then _layout.DisposeImages()
            _layout = l
            _dirty = False
        End Sub

        Private Function LegendTextColor() As Color
            Return If(_legend.TextColor.IsEmpty, Color.Black, _legend.TextColor)
        End Function

        Private Function BuildLayout(ByVal g As Graphics, ByVal bounds As Rectangle) As ChartLayout
            _inLayout = True
            Try
                Return DoLayout(g, bounds)
            Finally
                _inLayout = False
            End Try
        End Function

        Private Function DoLayout(ByVal g As Graphics, ByVal bounds As Rectangle) As ChartLayout
            Dim L As New ChartLayout With {.Bounds = bounds}
            Dim r As RectangleF = bounds
            r.Inflate(-6, -6)
            Dim small As Boolean = _autoLayout AndAlso (bounds.Width < 150 OrElse bounds.Height < 120)

            ' Series draw settings, legend entries first (CustomDrawSeries may change their text and look).
            Dim legendItems As New List(Of LegendItem)
            For Each s As Series In _series
                If Not s.Visible Then Continue For
                Dim col As Color = SeriesColor(s)
                Dim e As New CustomDrawSeriesEventArgs(s, s.LegendText, LegendTextColor(), New DrawOptions(col))
                RaiseEvent CustomDrawSeries(Me, e)
                If s.ShowInLegend Then
                    legendItems.Add(New LegendItem With {.Series = s, .Text = If(e.LegendText, ""), .TextColor = e.LegendTextColor,
                                                         .Color = col, .Image = e.LegendMarkerImage, .DisposeImage = e.DisposeLegendMarkerImage})
                ElseIf e.DisposeLegendMarkerImage AndAlso e.LegendMarkerImage IsNot Nothing Then
                    e.LegendMarkerImage.Dispose()
                End If
            Next
            Dim d = TryCast(Diagram, XYDiagram2D)
            If d IsNot Nothing Then
                For Each a In d.AllAxes()
                    For Each cl As ConstantLine In a.ConstantLines
                        If cl.Visible AndAlso cl.ShowInLegend Then
                            legendItems.Add(New LegendItem With {.ConstantLine = cl, .Text = cl.LegendText, .TextColor = LegendTextColor(), .Color = cl.EffectiveColor()})
                        End If
                    Next
                Next
            End If

            ' Chart titles, stacked at the top.
            If Not small Then
                For Each t As ChartTitle In _titles
                    If Not t.IsShown Then Continue For
                    Dim sz = g.MeasureString(t.Text, t.Font, CInt(Math.Max(10, r.Width)))
                    Dim x As Single
                    Select Case t.Alignment
                        Case StringAlignment.Near : x = r.Left
                        Case StringAlignment.Far : x = r.Right - sz.Width
                        Case Else : x = r.Left + (r.Width - sz.Width) / 2
                    End Select
                    L.Titles.Add(New KeyValuePair(Of ChartTitle, RectangleF)(t, New RectangleF(x, r.Top, sz.Width, sz.Height)))
                    r.Y += sz.Height + 4
                    r.Height -= sz.Height + 4
                Next
            End If

            ' Legend: measured, then placed outside the diagram (space reserved) or over it.
            Dim legendInside As Boolean = False
            If Not small AndAlso _legend.Visibility <> DevExpress.Utils.DefaultBoolean.False AndAlso legendItems.Count > 0 Then
                Dim sz = ArrangeLegend(g, legendItems, r)
                If sz.Width > 0 Then
                    L.LegendShown = True
                    L.LegendItems.AddRange(legendItems)
                    Dim lr As New RectangleF(0, 0, sz.Width, sz.Height)
                    Dim h = _legend.AlignmentHorizontal, v = _legend.AlignmentVertical
                    If h = LegendAlignmentHorizontal.LeftOutside OrElse h = LegendAlignmentHorizontal.RightOutside Then
                        lr.X = If(h = LegendAlignmentHorizontal.LeftOutside, r.Left, r.Right - sz.Width)
                        lr.Y = VerticalPlace(v, r, sz.Height)
                        If h = LegendAlignmentHorizontal.LeftOutside Then r.X += sz.Width + 6
                        r.Width -= sz.Width + 6
                    ElseIf v = LegendAlignmentVertical.TopOutside OrElse v = LegendAlignmentVertical.BottomOutside Then
                        lr.Y = If(v = LegendAlignmentVertical.TopOutside, r.Top, r.Bottom - sz.Height)
                        lr.X = HorizontalPlace(h, r, sz.Width)
                        If v = LegendAlignmentVertical.TopOutside Then r.Y += sz.Height + 6
                        r.Height -= sz.Height + 6
                    Else
                        legendInside = True
                    End If
                    L.LegendRect = lr
                End If
            End If

            If d IsNot Nothing Then
                LayoutDiagram(g, L, d, r)
                NoteScaleChanges(L)
            End If

            If L.LegendShown Then
                If legendInside Then
                    Dim area As RectangleF = If(L.Panes.Count > 0, L.DiagramRect, r)
                    area.Inflate(-8, -8)
                    L.LegendRect = New RectangleF(HorizontalPlace(_legend.AlignmentHorizontal, area, L.LegendRect.Width),
                                                  VerticalPlace(_legend.AlignmentVertical, area, L.LegendRect.Height),
                                                  L.LegendRect.Width, L.LegendRect.Height)
                End If
                For Each it In L.LegendItems
                    it.Rect.Offset(L.LegendRect.Location)
                    it.CheckRect.Offset(L.LegendRect.Location)
                Next
            Else
                For Each it In legendItems
                    If it.DisposeImage AndAlso it.Image IsNot Nothing Then it.Image.Dispose()
                Next
            End If
            Return L
        End Function

        Private Shared Function VerticalPlace(ByVal v As LegendAlignmentVertical, ByVal r As RectangleF, ByVal h As Single) As Single
            Select Case v
                Case LegendAlignmentVertical.Center : Return r.Top + (r.Height - h) / 2
                Case LegendAlignmentVertical.Bottom, LegendAlignmentVertical.BottomOutside : Return r.Bottom - h
                Case Else : Return r.Top
            End Select
        End Function

        Private Shared Function HorizontalPlace(ByVal h As LegendAlignmentHorizontal, ByVal r As RectangleF, ByVal w As Single) As Single
            Select Case h
                Case LegendAlignmentHorizontal.Center : Return r.Left + (r.Width - w) / 2
                Case LegendAlignmentHorizontal.Right, LegendAlignmentHorizontal.RightOutside : Return r.Right - w
                Case Else : Return r.Left
            End Select
        End Function

        ''' <summary>Places the legend items relative to the legend's corner and returns the legend size.</summary>
        Private Function ArrangeLegend(ByVal g As Graphics, ByVal items As List(Of LegendItem), ByVal avail As RectangleF) As SizeF
            Const pad As Single = 4
            Dim ms = _legend.MarkerSize
            Dim check As Single = If(_legend.UseCheckBoxes, 16, 0)
            Dim sizes As New List(Of SizeF)
            For Each it In items
                Dim ts = g.MeasureString(If(it.Text.Length = 0, " ", it.Text), _legend.Font)
                sizes.Add(New SizeF(check + ms.Width + 4 + ts.Width, Math.Max(ms.Height, ts.Height)))
            Next
            Dim vertical As Boolean = _legend.Direction = LegendDirection.TopToBottom OrElse _legend.Direction = LegendDirection.BottomToTop
            Dim order As List(Of Integer) = Enumerable.Range(0, items.Count).ToList()
            If _legend.Direction = LegendDirection.BottomToTop OrElse _legend.Direction = LegendDirection.RightToLeft Then order.Reverse()
            Dim maxW As Single = Math.Max(60, avail.Width * If(vertical, 0.5F, 1.0F) - 2 * pad)
            Dim maxH As Single = Math.Max(30, avail.Height - 2 * pad)
            Dim x As Single = pad, y As Single = pad, lineSize As Single = 0, totalW As Single = 0, totalH As Single = 0
            For Each i In order
                Dim s = sizes(i)
                If vertical Then
                    If y > pad AndAlso y + s.Height > maxH + pad Then
                        x += lineSize + 8 : y = pad : lineSize = 0
                    End If
                Else
                    If x > pad AndAlso x + s.Width > maxW + pad Then
                        y += lineSize + 2 : x = pad : lineSize = 0
                    End If
                End If
                Dim it = items(i)
                it.Rect = New RectangleF(x, y, s.Width, s.Height)
                If check > 0 Then it.CheckRect = New RectangleF(x, y + (s.Height - 13) / 2, 13, 13)
                totalW = Math.Max(totalW, x + s.Width)
                totalH = Math.Max(totalH, y + s.Height)
                If vertical Then
                    y += s.Height + 2 : lineSize = Math.Max(lineSize, s.Width)
                Else
                    x += s.Width + 10 : lineSize = Math.Max(lineSize, s.Height)
                End If
            Next
            Return New SizeF(totalW + pad, totalH + pad)
        End Function

        Private Sub LayoutDiagram(ByVal g As Graphics, ByVal L As ChartLayout, ByVal d As XYDiagram2D, ByVal r As RectangleF)
            RefreshExtents()
            Dim panes = d.AllPanes()
            For Each p In panes
                L.Panes.Add(New PaneLayout With {.Pane = p})
            Next
            For Each a In d.AllAxes()
                L.Axes(a) = New AxisLayout With {.Axis = a}
            Next
            ' Which axes each pane shows: the default pane holds the primary axes and any unused
            ' secondary axis; other panes hold the axes of their series.
            Dim used As New HashSet(Of Axis2D)
            Dim seriesPlaces As New List(Of Tuple(Of Series, AxisXBase, AxisYBase, PaneLayout))
            For Each s As Series In _series
                If Not s.IsDrawn Then Continue For
                Dim ax As AxisXBase = Nothing, ay As AxisYBase = Nothing, pane As XYDiagramPaneBase = Nothing
                If Not SeriesAxes(s, ax, ay, pane) Then Continue For
                If Not L.Axes.ContainsKey(ax) Then ax = d.PrimaryX
                If Not L.Axes.ContainsKey(ay) Then ay = d.PrimaryY
                Dim pl = L.PaneOf(pane)
                seriesPlaces.Add(Tuple.Create(s, ax, ay, pl))
                AddOnce(pl.XAxes, L.Axes(ax))
                AddOnce(pl.YAxes, L.Axes(ay))
                used.Add(ax) : used.Add(ay)
            Next
            Dim def = L.Panes(0)
            def.XAxes.Insert(0, L.Axes(d.PrimaryX)) : Dedupe(def.XAxes)
            def.YAxes.Insert(0, L.Axes(d.PrimaryY)) : Dedupe(def.YAxes)
            For Each p In L.Panes
                If Not p.XAxes.Contains(L.Axes(d.PrimaryX)) Then p.XAxes.Insert(0, L.Axes(d.PrimaryX))
            Next
            For Each a In d.SecondaryXList
                If Not used.Contains(a) Then AddOnce(def.XAxes, L.Axes(a))
            Next
            For Each a In d.SecondaryYList
                If Not used.Contains(a) Then AddOnce(def.YAxes, L.Axes(a))
            Next

            ' Axis ranges, titles, and a first guess at the space the axes take.
            For Each al In L.Axes.Values
                al.Axis.GetShownRange(al.Lo, al.Hi)
                al.TLo = al.Axis.Transform(al.Lo) : al.THi = al.Axis.Transform(al.Hi)
                If Double.IsNaN(al.TLo) OrElse Double.IsNaN(al.THi) OrElse al.THi <= al.TLo Then
                    al.TLo = 0 : al.THi = 1
                End If
                al.TitleSize = If(al.Axis.Title.IsShown, g.MeasureString(al.Axis.Title.Text, al.Axis.Title.Font), SizeF.Empty)
                Dim lh = g.MeasureString("0", al.Axis.Label.Font).Height
                al.LabelSize = New SizeF(g.MeasureString("0000.0", al.Axis.Label.Font).Width, lh)
            Next
            For pass As Integer = 1 To 2
                PlacePanes(L, d, r)
                For Each al In L.Axes.Values
                    Dim length As Double
                    If al.Axis.IsArgumentAxis Then
                        length = L.DiagramRect.Width
                    Else
                        Dim pl = L.Panes.FirstOrDefault(Function(p) p.YAxes.Contains(al))
                        length = If(pl Is Nothing, L.DiagramRect.Height, pl.Rect.Height)
                    End If
                    al.Axis.ComputeTicks(al.Lo, al.Hi, Math.Max(10, length), al.Majors, al.Minors)
                    al.Labels.Clear()
                    Dim maxW As Single = 0, maxH As Single = 0
                    For Each v In al.Majors
                        Dim text As String = FormatValue(v)
                        If pass = 2 Then
                            Dim e As New CustomDrawAxisLabelEventArgs(New AxisLabelItem(al.Axis, v, text))
                            RaiseEvent CustomDrawAxisLabel(Me, e)
                            text = If(e.Item.Text, "")
                        End If
                        Dim sz = g.MeasureString(text, al.Axis.Label.Font)
                        maxW = Math.Max(maxW, sz.Width) : maxH = Math.Max(maxH, sz.Height)
                        al.Labels.Add(New LabelBox With {.Value = v, .Text = text, .Rect = New RectangleF(PointF.Empty, sz)})
                    Next
                    If al.Labels.Count > 0 Then al.LabelSize = New SizeF(maxW, maxH)
                Next
            Next
            PlaceAxes(L, d)

            ' Series in pixels, split where points are missing.
            For Each sp In seriesPlaces
                Dim geo As New SeriesGeometry With {.Series = sp.Item1, .AxisX = L.Axes(sp.Item2), .AxisY = L.Axes(sp.Item3), .Pane = sp.Item4, .Color = SeriesColor(sp.Item1)}
                BuildGeometry(geo)
                L.Geometry.Add(geo)
            Next
        End Sub

        Private Shared Sub AddOnce(ByVal l As List(Of AxisLayout), ByVal a As AxisLayout)
            If Not l.Contains(a) Then l.Add(a)
        End Sub

        Private Shared Sub Dedupe(ByVal l As List(Of AxisLayout))
            Dim seen As New HashSet(Of AxisLayout)
            l.RemoveAll(Function(a) Not seen.Add(a))
        End Sub

        ''' <summary>Splits the diagram rectangle among the panes, leaving room for the axes around them.</summary>
        Private Sub PlacePanes(ByVal L As ChartLayout, ByVal d As XYDiagram2D, ByVal r As RectangleF)
            Dim primaryX = L.Axes(d.PrimaryX)
            Dim left As Single = 0, right As Single = 0
            For Each p In L.Panes
                Dim lw As Single = 0, rw As Single = 0
                For Each a In p.YAxes
                    If a.Axis.IsSecondary Then rw += a.Thickness(False) Else lw = Math.Max(lw, a.Thickness(False))
                Next
                left = Math.Max(left, lw) : right = Math.Max(right, rw)
                p.FarThickness = 0
                For Each a In p.XAxes
                    If a.Axis.IsSecondary AndAlso FirstPaneOf(L, a) Is p Then p.FarThickness += a.Thickness(True)
                Next
            Next
            Dim bottom As Single = primaryX.Thickness(True)
            ' Half a label sticks out past the ends of each axis.
            Dim halfLabelW As Single = primaryX.LabelSize.Width / 2
            Dim top As Single = Math.Max(L.Panes(0).FarThickness, 6)
            Dim dr As New RectangleF(r.Left + Math.Max(left, 4), r.Top + top, 0, 0)
            dr.Width = Math.Max(10, r.Right - Math.Max(right, halfLabelW) - dr.Left)
            dr.Height = Math.Max(10, r.Bottom - bottom - dr.Top)
            L.DiagramRect = dr
            Dim n As Integer = L.Panes.Count
            Dim gaps As Single = 0
            For i As Integer = 1 To n - 1
                gaps += 10 + L.Panes(i).FarThickness
            Next
            Dim h As Single = Math.Max(5, (dr.Height - gaps) / n)
            Dim y As Single = dr.Top
            For i As Integer = 0 To n - 1
                If i > 0 Then y += 10 + L.Panes(i).FarThickness
                L.Panes(i).Rect = New RectangleF(dr.Left, y, dr.Width, h)
                y += h
            Next
        End Sub

        Private Shared Function FirstPaneOf(ByVal L As ChartLayout, ByVal a As AxisLayout) As PaneLayout
            For Each p In L.Panes
                If p.XAxes.Contains(a) Then Return p
            Next
            Return Nothing
        End Function

        Private Shared Function LastPaneOf(ByVal L As ChartLayout, ByVal a As AxisLayout) As PaneLayout
            Dim last As PaneLayout = Nothing
            For Each p In L.Panes
                If p.XAxes.Contains(a) Then last = p
            Next
            Return last
        End Function

        ''' <summary>Fixes where each axis line, its labels and its title go.</summary>
        Private Sub PlaceAxes(ByVal L As ChartLayout, ByVal d As XYDiagram2D)
            L.Placements.Clear()
            For Each p In L.Panes
                Dim rightPos As Single = p.Rect.Right
                For Each a In p.YAxes
                    Dim pl As New AxisPlacement With {.Layout = a, .Pane = p}
                    Dim th = a.Thickness(False)
                    If a.Axis.IsSecondary Then
                        pl.Side = AxisSide.Right : pl.LinePos = rightPos
                        pl.Area = New RectangleF(rightPos, p.Rect.Top, th, p.Rect.Height)
                        rightPos += th
                    Else
                        pl.Side = AxisSide.Left : pl.LinePos = p.Rect.Left
                        pl.Area = New RectangleF(p.Rect.Left - th, p.Rect.Top, th, p.Rect.Height)
                    End If
                    PlaceLabels(pl)
                    L.Placements.Add(pl)
                Next
            Next
            Dim bottomPos As Single = L.DiagramRect.Bottom
            For Each a In L.Axes.Values
                If Not a.Axis.IsArgumentAxis Then Continue For
                Dim th = a.Thickness(True)
                If a.Axis.IsSecondary Then
                    Dim p = FirstPaneOf(L, a)
                    If p Is Nothing Then Continue For
                    Dim pl As New AxisPlacement With {.Layout = a, .Pane = p, .Side = AxisSide.Top, .LinePos = p.Rect.Top}
                    Dim above As Single = 0
                    For Each other In L.Placements
                        If other.Side = AxisSide.Top AndAlso other.Pane Is p Then above += other.Area.Height
                    Next
                    pl.LinePos = p.Rect.Top - above
                    pl.Area = New RectangleF(p.Rect.Left, pl.LinePos - th, p.Rect.Width, th)
                    PlaceLabels(pl)
                    L.Placements.Add(pl)
                Else
                    Dim p = LastPaneOf(L, a)
                    If p Is Nothing Then p = L.Panes(L.Panes.Count - 1)
                    Dim pl As New AxisPlacement With {.Layout = a, .Pane = p, .Side = AxisSide.Bottom, .LinePos = p.Rect.Bottom}
                    pl.Area = New RectangleF(p.Rect.Left, p.Rect.Bottom, p.Rect.Width, th)
                    PlaceLabels(pl)
                    L.Placements.Add(pl)
                End If
            Next
        End Sub

        Private Function AxisPixel(ByVal a As AxisLayout, ByVal p As PaneLayout, ByVal v As Double) As Single
            Dim f As Double = a.Fraction(v)
            Dim px As Double
            If a.Axis.IsArgumentAxis Then
                px = p.Rect.Left + f * p.Rect.Width
            Else
                px = p.Rect.Bottom - f * p.Rect.Height
            End If
            If Double.IsNaN(px) Then Return Single.NaN
            Return CSng(Math.Max(-100000.0, Math.Min(100000.0, px)))
        End Function

        Private Sub PlaceLabels(ByVal pl As AxisPlacement)
            Dim a = pl.Layout
            Dim tick As Single = If(a.Axis.Tickmarks.Visible AndAlso Not a.Axis.Tickmarks.CrossAxis, a.Axis.Tickmarks.Length, 0) + 3
            If a.Axis.Tickmarks.Visible AndAlso a.Axis.Tickmarks.CrossAxis Then tick = a.Axis.Tickmarks.Length + 3
            Dim lastEdge As Single = Single.NaN
            For Each lb In a.Labels
                Dim pos = AxisPixel(a, pl.Pane, lb.Value)
                If Single.IsNaN(pos) Then Continue For
                Dim sz = lb.Rect.Size
                Dim rect As RectangleF
                Select Case pl.Side
                    Case AxisSide.Left : rect = New RectangleF(pl.LinePos - tick - sz.Width, pos - sz.Height / 2, sz.Width, sz.Height)
                    Case AxisSide.Right : rect = New RectangleF(pl.LinePos + tick, pos - sz.Height / 2, sz.Width, sz.Height)
                    Case AxisSide.Bottom : rect = New RectangleF(pos - sz.Width / 2, pl.LinePos + tick, sz.Width, sz.Height)
                    Case Else : rect = New RectangleF(pos - sz.Width / 2, pl.LinePos - tick - sz.Height, sz.Width, sz.Height)
                End Select
                ' Overlapping labels are left out unless AllowHide is off.
                If a.Axis.Label.ResolveOverlappingOptions.AllowHide AndAlso Not Single.IsNaN(lastEdge) Then
                    Dim vertical As Boolean = pl.Side = AxisSide.Left OrElse pl.Side = AxisSide.Right
                    If vertical AndAlso rect.Bottom > lastEdge - 1 Then Continue For
                    If Not vertical AndAlso rect.Left < lastEdge + 1 Then Continue For
                End If
                lastEdge = If(pl.Side = AxisSide.Left OrElse pl.Side = AxisSide.Right, rect.Top, rect.Right)
                pl.Labels.Add(New LabelBox With {.Value = lb.Value, .Text = lb.Text, .Rect = rect})
            Next
            If a.Axis.Title.IsShown Then
                Dim ts = a.TitleSize
                Dim along As Single, start As Single
                Select Case pl.Side
                    Case AxisSide.Left, AxisSide.Right
                        along = pl.Pane.Rect.Height : start = pl.Pane.Rect.Top
                        Dim y As Single = TitleOffset(a.Axis.Title.Alignment, start, along, ts.Width, True)
                        Dim x As Single = If(pl.Side = AxisSide.Left, pl.Area.Left, pl.Area.Right - ts.Height)
                        pl.TitleRect = New RectangleF(x, y, ts.Height, ts.Width)
                    Case Else
                        along = pl.Pane.Rect.Width : start = pl.Pane.Rect.Left
                        Dim x As Single = TitleOffset(a.Axis.Title.Alignment, start, along, ts.Width, False)
                        Dim y As Single = If(pl.Side = AxisSide.Bottom, pl.Area.Bottom - ts.Height - 2, pl.Area.Top)
                        pl.TitleRect = New RectangleF(x, y, ts.Width, ts.Height)
                End Select
            End If
        End Sub

        Private Shared Function TitleOffset(ByVal al As StringAlignment, ByVal start As Single, ByVal length As Single, ByVal size As Single, ByVal vertical As Boolean) As Single
            ' On a vertical axis, Near means the bottom end (the start of the values).
            Select Case al
                Case StringAlignment.Near : Return If(vertical, start + length - size, start)
                Case StringAlignment.Far : Return If(vertical, start, start + length - size)
                Case Else : Return start + (length - size) / 2
            End Select
        End Function

        Private Sub BuildGeometry(ByVal geo As SeriesGeometry)
            Dim view = DirectCast(geo.Series.View, XYDiagramSeriesViewBase)
            Dim pts As IEnumerable(Of SeriesPoint) = geo.Series.Points
            ' A line view joins its points in argument order; the swift plot keeps the order they came in.
            If TypeOf view Is LineSeriesView Then pts = geo.Series.Points.OrderBy(Function(p) If(Double.IsNaN(p.NumericalArgument), Double.MaxValue, p.NumericalArgument))
            Dim run As New List(Of PointF)
            For Each p In pts
                Dim x = AxisPixel(geo.AxisX, geo.Pane, p.NumericalArgument)
                Dim y = AxisPixel(geo.AxisY, geo.Pane, p.Value0)
                If Single.IsNaN(x) OrElse Single.IsNaN(y) OrElse Double.IsNaN(p.NumericalArgument) OrElse p.IsEmpty OrElse Double.IsInfinity(p.Value0) Then
                    If run.Count > 0 Then geo.Segments.Add(run.ToArray()) : run.Clear()
                    Continue For
                End If
                Dim pf As New PointF(x, y)
                geo.Pixels.Add(pf)
                geo.Points.Add(p)
                run.Add(pf)
            Next
            If run.Count > 0 Then geo.Segments.Add(run.ToArray())
        End Sub

#End Region

#Region "Value and pixel conversions"

        Friend Function ValueToPixel(ByVal argument As Double, ByVal value As Double, ByVal axisX As AxisXBase, ByVal axisY As AxisYBase, ByVal pane As XYDiagramPaneBase) As ControlCoordinates
            EnsureLayout()
            If _layout Is Nothing OrElse _layout.Panes.Count = 0 Then Return New ControlCoordinates(Point.Empty, ControlCoordinatesVisibility.Undefined)
            Dim pl = _layout.PaneOf(pane)
            Dim ax As AxisLayout = Nothing, ay As AxisLayout = Nothing
            If Not _layout.Axes.TryGetValue(axisX, ax) OrElse Not _layout.Axes.TryGetValue(axisY, ay) Then
                Return New ControlCoordinates(Point.Empty, ControlCoordinatesVisibility.Undefined)
            End If
            Dim x = AxisPixel(ax, pl, argument), y = AxisPixel(ay, pl, value)
            If Single.IsNaN(x) OrElse Single.IsNaN(y) Then Return New ControlCoordinates(Point.Empty, ControlCoordinatesVisibility.Undefined)
            Dim pt As New Point(CInt(Math.Round(x)), CInt(Math.Round(y)))
            Dim inside = pl.Rect
            inside.Inflate(0.5F, 0.5F)
            Return New ControlCoordinates(pt, If(inside.Contains(x, y), ControlCoordinatesVisibility.Visible, ControlCoordinatesVisibility.Hidden))
        End Function

        Friend Function PixelToValues(ByVal p As Point) As DiagramCoordinates
            EnsureLayout()
            If _layout Is Nothing Then Return New DiagramCoordinates(Nothing, Nothing, Nothing, Nothing)
            Dim pl = _layout.PaneAt(p)
            If pl Is Nothing Then Return New DiagramCoordinates(Nothing, Nothing, Nothing, Nothing)
            Dim values As New Dictionary(Of Axis2D, Double)
            For Each a In pl.XAxes
                values(a.Axis) = a.FromFraction(Clamp01((p.X - pl.Rect.Left) / Math.Max(1, pl.Rect.Width)))
            Next
            For Each a In pl.YAxes
                values(a.Axis) = a.FromFraction(Clamp01((pl.Rect.Bottom - p.Y) / Math.Max(1, pl.Rect.Height)))
            Next
            Dim ax As AxisXBase = DirectCast(pl.XAxes(0).Axis, AxisXBase)
            Dim ay As AxisYBase = DirectCast(pl.YAxes.FirstOrDefault(Function(a) Not a.Axis.IsSecondary)?.Axis, AxisYBase)
            If ay Is Nothing AndAlso pl.YAxes.Count > 0 Then ay = DirectCast(pl.YAxes(0).Axis, AxisYBase)
            Return New DiagramCoordinates(ax, ay, pl.Pane, values)
        End Function

        Private Shared Function Clamp01(ByVal f As Double) As Double
            Return Math.Max(0, Math.Min(1, f))
        End Function

#End Region

#Region "Drawing"

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Dim g = e.Graphics
            If _refreshOnRepaint Then
                _dataDirty = True
                _dirty = True
            End If
            If _dirty OrElse _layout Is Nothing OrElse _layout.Bounds <> ClientRectangle Then
                If _cache IsNot Nothing Then _cache.Dispose() : _cache = Nothing
                ReplaceLayout(BuildLayout(g, ClientRectangle))
            End If
            If _cacheToMemory AndAlso ClientSize.Width > 0 AndAlso ClientSize.Height > 0 Then
                If _cache Is Nothing OrElse _cache.Size <> ClientSize Then
                    If _cache IsNot Nothing Then _cache.Dispose()
                    _cache = New Bitmap(ClientSize.Width, ClientSize.Height)
                    Using cg = Graphics.FromImage(_cache)
                        DrawChart(cg, _layout)
                    End Using
                End If
                g.DrawImageUnscaled(_cache, 0, 0)
            Else
                DrawChart(g, _layout)
            End If
            DrawCrosshair(g, _layout)
            If Not _zoomRect.IsEmpty Then
                Using p As New Pen(Color.FromArgb(90, 90, 90)) With {.DashStyle = Drawing2D.DashStyle.Dash}, b As New SolidBrush(Color.FromArgb(40, 80, 120, 200))
                    g.FillRectangle(b, _zoomRect)
                    g.DrawRectangle(p, _zoomRect)
                End Using
            End If
            ' The Paint event comes last, so handlers draw on top of the chart.
            MyBase.OnPaint(e)
            RaiseQueuedScaleChanges()
        End Sub

        Protected Overrides Sub OnPaintBackground(ByVal e As PaintEventArgs)
            ' The whole surface is painted in OnPaint.
        End Sub

        Private Sub DrawChart(ByVal g As Graphics, ByVal L As ChartLayout)
            g.SmoothingMode = SmoothingMode.None
            g.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAliasGridFit
            Using b As New SolidBrush(BackColor)
                g.FillRectangle(b, L.Bounds)
            End Using
            If _border.Visibility = DevExpress.Utils.DefaultBoolean.True Then
                Using p As New Pen(If(_border.Color.IsEmpty, Color.Gray, _border.Color), Math.Max(1, _border.Thickness))
                    g.DrawRectangle(p, L.Bounds.X, L.Bounds.Y, L.Bounds.Width - 1, L.Bounds.Height - 1)
                End Using
            End If
            For Each kv In L.Titles
                Dim t = kv.Key
                g.TextRenderingHint = If(t.EnableAntialiasing = DevExpress.Utils.DefaultBoolean.False, Drawing.Text.TextRenderingHint.SystemDefault, Drawing.Text.TextRenderingHint.AntiAliasGridFit)
                Using b As New SolidBrush(t.EffectiveTextColor())
                    g.DrawString(t.Text, t.Font, b, kv.Value)
                End Using
            Next
            g.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAliasGridFit
            If L.Panes.Count > 0 Then
                For Each p In L.Panes
                    Using b As New SolidBrush(Color.White)
                        g.FillRectangle(b, p.Rect)
                    End Using
                    DrawGrid(g, L, p)
                Next
                DrawConstantLines(g, L, True)
                For Each geo In L.Geometry
                    DrawSeries(g, geo)
                Next
                DrawConstantLines(g, L, False)
                For Each p In L.Panes
                    Using pen As New Pen(Color.FromArgb(180, 180, 180))
                        g.DrawRectangle(pen, p.Rect.X, p.Rect.Y, p.Rect.Width, p.Rect.Height)
                    End Using
                Next
                For Each pl In L.Placements
                    DrawAxis(g, pl)
                Next
                DrawSeriesLabels(g, L)
            End If
            If L.LegendShown Then DrawLegend(g, L)
            DrawAnnotations(g, L)
        End Sub

        Private Sub DrawGrid(ByVal g As Graphics, ByVal L As ChartLayout, ByVal p As PaneLayout)
            Dim state = g.Save()
            g.SetClip(p.Rect)
            For Each a In p.XAxes.Concat(p.YAxes)
                If Not a.Axis.GridLines.Visible Then Continue For
                Using pen As New Pen(Color.FromArgb(222, 222, 222))
                    For Each v In a.Majors
                        GridLine(g, a, p, v, pen)
                    Next
                End Using
            Next
            g.Restore(state)
        End Sub

        Private Sub GridLine(ByVal g As Graphics, ByVal a As AxisLayout, ByVal p As PaneLayout, ByVal v As Double, ByVal pen As Pen)
            Dim pos = AxisPixel(a, p, v)
            If Single.IsNaN(pos) Then Return
            If a.Axis.IsArgumentAxis Then
                g.DrawLine(pen, pos, p.Rect.Top, pos, p.Rect.Bottom)
            Else
                g.DrawLine(pen, p.Rect.Left, pos, p.Rect.Right, pos)
            End If
        End Sub

        Private Sub DrawConstantLines(ByVal g As Graphics, ByVal L As ChartLayout, ByVal behind As Boolean)
            If behind Then L.ConstantLines.Clear()
            For Each p In L.Panes
                For Each a In p.XAxes.Concat(p.YAxes)
                    For Each cl As ConstantLine In a.Axis.ConstantLines
                        If Not cl.Visible OrElse cl.ShowBehind <> behind Then Continue For
                        Dim v = ToNumber(cl.AxisValue)
                        If Not v.HasValue Then Continue For
                        Dim pos = AxisPixel(a, p, v.Value)
                        If Single.IsNaN(pos) Then Continue For
                        Using pen = cl.LineStyle.CreatePen(cl.EffectiveColor())
                            Dim state = g.Save()
                            g.SetClip(p.Rect)
                            Dim hit As RectangleF
                            If a.Axis.IsArgumentAxis Then
                                g.DrawLine(pen, pos, p.Rect.Top, pos, p.Rect.Bottom)
                                hit = New RectangleF(pos - 3, p.Rect.Top, 6, p.Rect.Height)
                            Else
                                g.DrawLine(pen, p.Rect.Left, pos, p.Rect.Right, pos)
                                hit = New RectangleF(p.Rect.Left, pos - 3, p.Rect.Width, 6)
                            End If
                            g.Restore(state)
                            L.ConstantLines.Add(New KeyValuePair(Of ConstantLine, RectangleF)(cl, hit))
                        End Using
                    Next
                Next
            Next
        End Sub

        Private Sub DrawSeries(ByVal g As Graphics, ByVal geo As SeriesGeometry)
            Dim view = DirectCast(geo.Series.View, XYDiagramSeriesViewBase)
            Dim state = g.Save()
            Dim clip = geo.Pane.Rect
            clip.Inflate(1, 1)
            g.SetClip(clip)
            g.SmoothingMode = If(view.Smooth, SmoothingMode.AntiAlias, SmoothingMode.None)
            Dim ls = view.LineStyleOrNothing
            If view.JoinsPoints AndAlso ls IsNot Nothing Then
                Using pen = ls.CreatePen(geo.Color)
                    pen.LineJoin = LineJoin.Round
                    For Each seg In geo.Segments
                        If seg.Length >= 2 Then g.DrawLines(pen, seg)
                    Next
                End Using
            End If
            If view.ShowsMarkers Then
                Dim m = view.MarkerStyle
                For Each pf In geo.Pixels
                    If clip.Contains(pf) Then m.Draw(g, pf.X, pf.Y, geo.Color)
                Next
            End If
            g.Restore(state)
        End Sub

        Private Sub DrawAxis(ByVal g As Graphics, ByVal pl As AxisPlacement)
            Dim a = pl.Layout
            Dim ax = a.Axis
            If Not ax.IsShown Then Return
            Dim r = pl.Pane.Rect
            Dim vertical As Boolean = pl.Side = AxisSide.Left OrElse pl.Side = AxisSide.Right
            Dim outward As Single = If(pl.Side = AxisSide.Left OrElse pl.Side = AxisSide.Top, -1, 1)
            Using pen As New Pen(ax.EffectiveColor())
                If vertical Then
                    g.DrawLine(pen, pl.LinePos, r.Top, pl.LinePos, r.Bottom)
                Else
                    g.DrawLine(pen, r.Left, pl.LinePos, r.Right, pl.LinePos)
                End If
                pen.Width = 1
                Dim tm = ax.Tickmarks
                If tm.Visible Then
                    For Each v In a.Majors
                        Tick(g, pen, a, pl, v, tm.Length, outward, tm.CrossAxis)
                    Next
                End If
                If tm.MinorVisible Then
                    For Each v In a.Minors
                        Tick(g, pen, a, pl, v, tm.MinorLength, outward, tm.CrossAxis)
                    Next
                End If
            End Using
            g.TextRenderingHint = If(ax.Label.EnableAntialiasing = DevExpress.Utils.DefaultBoolean.False, Drawing.Text.TextRenderingHint.SystemDefault, Drawing.Text.TextRenderingHint.AntiAliasGridFit)
            Using b As New SolidBrush(Color.FromArgb(80, 80, 80))
                For Each lb In pl.Labels
                    g.DrawString(lb.Text, ax.Label.Font, b, lb.Rect.Location)
                Next
            End Using
            If ax.Title.IsShown Then
                Dim t = ax.Title
                g.TextRenderingHint = If(t.EnableAntialiasing = DevExpress.Utils.DefaultBoolean.False, Drawing.Text.TextRenderingHint.SystemDefault, Drawing.Text.TextRenderingHint.AntiAliasGridFit)
                Using b As New SolidBrush(t.EffectiveTextColor())
                    If vertical Then
                        Dim state = g.Save()
                        Dim tr = pl.TitleRect
                        g.TranslateTransform(tr.Left + tr.Width / 2, tr.Top + tr.Height / 2)
                        g.RotateTransform(If(pl.Side = AxisSide.Left, -90, 90))
                        g.DrawString(t.Text, t.Font, b, -tr.Height / 2, -tr.Width / 2)
                        g.Restore(state)
                    Else
                        g.DrawString(t.Text, t.Font, b, pl.TitleRect.Location)
                    End If
                End Using
            End If
            g.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAliasGridFit
        End Sub

        Private Sub Tick(ByVal g As Graphics, ByVal pen As Pen, ByVal a As AxisLayout, ByVal pl As AxisPlacement, ByVal v As Double, ByVal len As Integer, ByVal outward As Single, ByVal cross As Boolean)
            Dim pos = AxisPixel(a, pl.Pane, v)
            If Single.IsNaN(pos) Then Return
            Dim p0 As Single = pl.LinePos - If(cross, len * outward, 0)
            Dim p1 As Single = pl.LinePos + len * outward
            If pl.Side = AxisSide.Left OrElse pl.Side = AxisSide.Right Then
                If pos < pl.Pane.Rect.Top - 0.5 OrElse pos > pl.Pane.Rect.Bottom + 0.5 Then Return
                g.DrawLine(pen, p0, pos, p1, pos)
            Else
                If pos < pl.Pane.Rect.Left - 0.5 OrElse pos > pl.Pane.Rect.Right + 0.5 Then Return
                g.DrawLine(pen, pos, p0, pos, p1)
            End If
        End Sub

        ''' <summary>Point labels of series whose labels are on; CustomDrawSeriesPoint gives each text.</summary>
        Private Sub DrawSeriesLabels(ByVal g As Graphics, ByVal L As ChartLayout)
            L.SeriesLabels.Clear()
            Dim placed As New List(Of RectangleF)
            For Each geo In L.Geometry
                Dim s = geo.Series
                If s.LabelsVisibility <> DevExpress.Utils.DefaultBoolean.True Then Continue For
                Dim lab = s.Label
                Dim state = g.Save()
                g.SetClip(geo.Pane.Rect)
                For i As Integer = 0 To geo.Points.Count - 1
                    Dim p = geo.Points(i)
                    Dim e As New CustomDrawSeriesPointEventArgs(s, p, FormatValue(p.Value0))
                    RaiseEvent CustomDrawSeriesPoint(Me, e)
                    If String.IsNullOrEmpty(e.LabelText) Then Continue For
                    Dim sz = g.MeasureString(e.LabelText, LabelFont)
                    sz = New SizeF(sz.Width + 4, sz.Height + 2)
                    Dim rect = PlaceLabel(geo.Pixels(i), sz, lab, placed)
                    If rect.IsEmpty Then Continue For
                    placed.Add(rect)
                    Using b As New SolidBrush(Color.FromArgb(235, Color.White)), pen As New Pen(geo.Color), tb As New SolidBrush(Color.Black)
                        g.FillRectangle(b, rect)
                        g.DrawRectangle(pen, rect.X, rect.Y, rect.Width, rect.Height)
                        g.DrawString(e.LabelText, LabelFont, tb, rect.X + 2, rect.Y + 1)
                    End Using
                    L.SeriesLabels.Add(New KeyValuePair(Of Series, RectangleF)(s, rect))
                Next
                g.Restore(state)
            Next
        End Sub

        Private Shared ReadOnly LabelFont As New Font("Tahoma", 8.25F)

        Private Shared Function PlaceLabel(ByVal anchor As PointF, ByVal sz As SizeF, ByVal lab As SeriesLabelBase, ByVal placed As List(Of RectangleF)) As RectangleF
            Dim gap As Single = 6
            Dim top As New RectangleF(anchor.X - sz.Width / 2, anchor.Y - gap - sz.Height, sz.Width, sz.Height)
            Select Case lab.ResolveOverlappingMode
                Case ResolveOverlappingMode.None, ResolveOverlappingMode.Default
                    Return top
                Case ResolveOverlappingMode.HideOverlapped
                    Return If(Overlaps(top, placed, lab.ResolveOverlappingMinIndent), RectangleF.Empty, top)
            End Select
            ' Justify: try the places around the point, moving further out, until one is free.
            Dim maxRing As Integer = If(lab.ResolveOverlappingMode = ResolveOverlappingMode.JustifyAllAroundPoint, 6, 2)
            For ring As Integer = 0 To maxRing
                Dim dist As Single = gap + ring * (sz.Height + lab.ResolveOverlappingMinIndent)
                Dim candidates As RectangleF() = {
                    New RectangleF(anchor.X - sz.Width / 2, anchor.Y - dist - sz.Height, sz.Width, sz.Height),
                    New RectangleF(anchor.X + dist, anchor.Y - dist - sz.Height, sz.Width, sz.Height),
                    New RectangleF(anchor.X + dist, anchor.Y - sz.Height / 2, sz.Width, sz.Height),
                    New RectangleF(anchor.X + dist, anchor.Y + dist, sz.Width, sz.Height),
                    New RectangleF(anchor.X - sz.Width / 2, anchor.Y + dist, sz.Width, sz.Height),
                    New RectangleF(anchor.X - dist - sz.Width, anchor.Y + dist, sz.Width, sz.Height),
                    New RectangleF(anchor.X - dist - sz.Width, anchor.Y - sz.Height / 2, sz.Width, sz.Height),
                    New RectangleF(anchor.X - dist - sz.Width, anchor.Y - dist - sz.Height, sz.Width, sz.Height)}
                For Each c In candidates
                    If Not Overlaps(c, placed, lab.ResolveOverlappingMinIndent) Then Return c
                Next
            Next
            Return top
        End Function

        Private Shared Function Overlaps(ByVal r As RectangleF, ByVal placed As List(Of RectangleF), ByVal indent As Integer) As Boolean
            Dim big = r
            big.Inflate(indent / 2.0F, indent / 2.0F)
            For Each p In placed
                If big.IntersectsWith(p) Then Return True
            Next
            Return False
        End Function

        Private Sub DrawLegend(ByVal g As Graphics, ByVal L As ChartLayout)
            Dim lr = L.LegendRect
            g.FillRectangle(Brushes.White, lr)
            Using p As New Pen(Color.FromArgb(180, 180, 180))
                g.DrawRectangle(p, lr.X, lr.Y, lr.Width, lr.Height)
            End Using
            Dim ms = _legend.MarkerSize
            g.TextRenderingHint = If(_legend.Antialiasing, Drawing.Text.TextRenderingHint.AntiAliasGridFit, Drawing.Text.TextRenderingHint.SystemDefault)
            For Each it In L.LegendItems
                Dim x As Single = it.Rect.X
                If _legend.UseCheckBoxes Then
                    Dim checkedState As Boolean = it.Series Is Nothing OrElse it.Series.CheckedInLegend
                    ControlPaint.DrawCheckBox(g, Rectangle.Round(it.CheckRect), If(checkedState, ButtonState.Checked Or ButtonState.Flat, ButtonState.Flat))
                    x += 16
                End If
                Dim mr As New RectangleF(x, it.Rect.Y + (it.Rect.Height - ms.Height) / 2, ms.Width, ms.Height)
                DrawLegendMarker(g, it, mr)
                Using tb As New SolidBrush(it.TextColor)
                    Dim th = g.MeasureString(If(it.Text.Length = 0, " ", it.Text), _legend.Font).Height
                    g.DrawString(it.Text, _legend.Font, tb, x + ms.Width + 4, it.Rect.Y + (it.Rect.Height - th) / 2)
                End Using
            Next
            g.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAliasGridFit
        End Sub

        Private Sub DrawLegendMarker(ByVal g As Graphics, ByVal it As LegendItem, ByVal mr As RectangleF)
            If it.Image IsNot Nothing Then
                g.DrawImage(it.Image, mr.X, mr.Y + (mr.Height - it.Image.Height) / 2, Math.Min(mr.Width, it.Image.Width), it.Image.Height)
                Return
            End If
            Dim midY As Single = mr.Y + mr.Height / 2
            Dim state = g.Save()
            g.SmoothingMode = SmoothingMode.AntiAlias
            If it.ConstantLine IsNot Nothing Then
                Using pen = it.ConstantLine.LineStyle.CreatePen(it.Color)
                    g.DrawLine(pen, mr.Left, midY, mr.Right, midY)
                End Using
            Else
                Dim view = TryCast(it.Series.View, XYDiagramSeriesViewBase)
                Dim ls = If(view Is Nothing, Nothing, view.LineStyleOrNothing)
                If view IsNot Nothing AndAlso view.JoinsPoints AndAlso ls IsNot Nothing Then
                    Using pen = ls.CreatePen(it.Color)
                        pen.Width = Math.Min(pen.Width, 4)
                        g.DrawLine(pen, mr.Left, midY, mr.Right, midY)
                    End Using
                    If view.ShowsMarkers Then view.MarkerStyle.Draw(g, mr.Left + mr.Width / 2, midY, it.Color)
                ElseIf view IsNot Nothing AndAlso view.ShowsMarkers Then
                    view.MarkerStyle.Draw(g, mr.Left + mr.Width / 2, midY, it.Color)
                Else
                    Using b As New SolidBrush(it.Color)
                        g.FillRectangle(b, mr)
                    End Using
                End If
            End If
            g.Restore(state)
        End Sub

        Private Function AnnotationAnchor(ByVal a As Annotation, ByVal L As ChartLayout, ByRef anchor As PointF) As Boolean
            Dim ap = a.AnchorPoint
            If TypeOf ap Is ChartAnchorPoint Then
                Dim c = DirectCast(ap, ChartAnchorPoint)
                anchor = New PointF(c.X, c.Y)
                Return True
            End If
            Dim d = TryCast(Diagram, XYDiagram2D)
            If d Is Nothing OrElse L.Panes.Count = 0 Then Return False
            If TypeOf ap Is PaneAnchorPoint Then
                Dim pa = DirectCast(ap, PaneAnchorPoint)
                Dim x = ToNumber(pa.AxisXCoordinate.AxisValue), y = ToNumber(pa.AxisYCoordinate.AxisValue)
                If Not x.HasValue OrElse Not y.HasValue Then Return False
                Return AnchorPixel(L, x.Value, y.Value, d.PrimaryX, d.PrimaryY, d.DefaultPane, anchor)
            End If
            If TypeOf ap Is SeriesPointAnchorPoint Then
                Dim sp = DirectCast(ap, SeriesPointAnchorPoint).SeriesPoint
                If sp Is Nothing OrElse sp.IsEmpty Then Return False
                Dim s = sp.Series
                If s Is Nothing OrElse Not s.IsDrawn Then Return False
                Dim ax As AxisXBase = Nothing, ay As AxisYBase = Nothing, pane As XYDiagramPaneBase = Nothing
                If Not SeriesAxes(s, ax, ay, pane) Then Return False
                Return AnchorPixel(L, sp.NumericalArgument, sp.Value0, ax, ay, pane, anchor)
            End If
            Return False
        End Function

        Private Function AnchorPixel(ByVal L As ChartLayout, ByVal x As Double, ByVal y As Double, ByVal axX As Axis2D, ByVal axY As Axis2D, ByVal pane As XYDiagramPaneBase, ByRef anchor As PointF) As Boolean
            Dim ax As AxisLayout = Nothing, ay As AxisLayout = Nothing
            If Not L.Axes.TryGetValue(axX, ax) OrElse Not L.Axes.TryGetValue(axY, ay) Then Return False
            Dim pl = L.PaneOf(pane)
            Dim px = AxisPixel(ax, pl, x), py = AxisPixel(ay, pl, y)
            If Single.IsNaN(px) OrElse Single.IsNaN(py) Then Return False
            Dim r = pl.Rect
            r.Inflate(1, 1)
            If Not r.Contains(px, py) Then Return False
            anchor = New PointF(px, py)
            Return True
        End Function

        Private Sub DrawAnnotations(ByVal g As Graphics, ByVal L As ChartLayout)
            L.AnnotationBoxes.Clear()
            Dim state = g.Save()
            g.SmoothingMode = SmoothingMode.AntiAlias
            For Each a In _repository.All()
                If Not a.Visible Then Continue For
                Dim anchor As PointF
                If Not AnnotationAnchor(a, L, anchor) Then Continue For
                a.Draw(g, anchor)
                L.AnnotationBoxes.Add(Tuple.Create(a, a.BoxRect(g, anchor), anchor))
            Next
            g.Restore(state)
        End Sub

        Private ReadOnly Property CrosshairOn As Boolean
            Get
                Return _crosshair <> DevExpress.Utils.DefaultBoolean.False
            End Get
        End Property

        ''' <summary>The crosshair: for each series of the pane under the mouse, the point whose argument is
        ''' nearest the cursor, shown with an argument line and a label box (after CustomDrawCrosshair).</summary>
        Private Sub DrawCrosshair(ByVal g As Graphics, ByVal L As ChartLayout)
            If Not CrosshairOn OrElse Not _mouse.HasValue OrElse L Is Nothing OrElse _drag IsNot Nothing Then Return
            Dim pane = L.PaneAt(_mouse.Value)
            If pane Is Nothing Then Return
            Dim group As New CrosshairElementGroup
            Dim bestDx As Single = Single.MaxValue
            Dim bestX As Single = 0
            Dim bestArg As Double = Double.NaN
            Dim font As New Font("Tahoma", 8.25F)
            For Each geo In L.Geometry
                If geo.Pane IsNot pane OrElse geo.Series.CrosshairEnabled = DevExpress.Utils.DefaultBoolean.False OrElse geo.Pixels.Count = 0 Then Continue For
                Dim idx As Integer = -1
                Dim dx As Single = Single.MaxValue
                For i As Integer = 0 To geo.Pixels.Count - 1
                    Dim px = geo.Pixels(i)
                    If Not pane.Rect.Contains(px.X, Math.Max(pane.Rect.Top, Math.Min(pane.Rect.Bottom - 1, px.Y))) Then Continue For
                    Dim dd = Math.Abs(px.X - _mouse.Value.X)
                    If dd < dx Then dx = dd : idx = i
                Next
                If idx < 0 Then Continue For
                Dim sp = geo.Points(idx)
                Dim el As New CrosshairElement(geo.Series, sp, geo.Series.LegendText & ": " & FormatValue(sp.Value0), font) With {.Pixel = geo.Pixels(idx), .Color = geo.Color}
                group.CrosshairElements.Add(el)
                If dx < bestDx Then bestDx = dx : bestX = geo.Pixels(idx).X : bestArg = sp.NumericalArgument
            Next
            If group.CrosshairElements.Count = 0 Then Return
            group.HeaderElement.Text = FormatValue(bestArg)
            group.HeaderElement.Font = font
            Dim groups As New List(Of CrosshairElementGroup) From {group}
            RaiseEvent CustomDrawCrosshair(Me, New CustomDrawCrosshairEventArgs(groups))

            Dim state = g.Save()
            g.SmoothingMode = SmoothingMode.AntiAlias
            Dim lineColor As Color = Color.FromArgb(222, 57, 205)
            Using pen As New Pen(lineColor)
                g.DrawLine(pen, bestX, pane.Rect.Top, bestX, pane.Rect.Bottom)
            End Using
            For Each grp In groups
                ' Each line of the label box: text, font, text colour and swatch colour (empty: no swatch).
                Dim lines As New List(Of Tuple(Of String, Font, Color, Color))
                If Not String.IsNullOrEmpty(grp.HeaderElement.Text) Then
                    lines.Add(Tuple.Create(grp.HeaderElement.Text, If(grp.HeaderElement.Font, font), Color.Black, Color.Empty))
                End If
                For Each el In grp.CrosshairElements
                    Using b As New SolidBrush(el.Color)
                        g.FillEllipse(b, el.Pixel.X - 4, el.Pixel.Y - 4, 8, 8)
                    End Using
                    If Not String.IsNullOrEmpty(el.LabelElement.Text) Then
                        lines.Add(Tuple.Create(el.LabelElement.Text, If(el.LabelElement.Font, font), Color.Black, If(el.LabelElement.MarkerVisible, el.Color, Color.Empty)))
                    End If
                Next
                If lines.Count = 0 Then Continue For
                Dim w As Single = 0, h As Single = 0
                Dim sizes As New List(Of SizeF)
                For Each ln In lines
                    Dim sz = g.MeasureString(ln.Item1, ln.Item2)
                    sizes.Add(sz)
                    w = Math.Max(w, sz.Width + If(ln.Item4.IsEmpty, 0, 14))
                    h += sz.Height
                Next
                Dim box As New RectangleF(_mouse.Value.X + 12, _mouse.Value.Y + 12, w + 8, h + 6)
                If box.Right > L.Bounds.Right Then box.X = _mouse.Value.X - 12 - box.Width
                If box.Bottom > L.Bounds.Bottom Then box.Y = _mouse.Value.Y - 12 - box.Height
                Using b As New SolidBrush(Color.FromArgb(245, 255, 255, 255)), p As New Pen(lineColor)
                    g.FillRectangle(b, box)
                    g.DrawRectangle(p, box.X, box.Y, box.Width, box.Height)
                End Using
                Dim y As Single = box.Y + 3
                For i As Integer = 0 To lines.Count - 1
                    Dim ln = lines(i)
                    Dim x As Single = box.X + 4
                    If Not ln.Item4.IsEmpty Then
                        Using b As New SolidBrush(ln.Item4)
                            g.FillRectangle(b, x, y + sizes(i).Height / 2 - 4, 10, 8)
                        End Using
                        x += 14
                    End If
                    Using tb As New SolidBrush(ln.Item3)
                        g.DrawString(ln.Item1, ln.Item2, tb, x, y)
                    End Using
                    y += sizes(i).Height
                Next
            Next
            g.Restore(state)
        End Sub

#End Region

#Region "Hit testing"

        ''' <summary>What lies under a point of the control: annotation, legend, title, axis, series, diagram or the chart.</summary>
        Public Function CalcHitInfo(ByVal hitPoint As Point, Optional ByVal useCache As Boolean = True) As ChartHitInfo
            If Not useCache Then _dirty = True
            EnsureLayout()
            Return HitTest(hitPoint, True)
        End Function

        Private Function HitTest(ByVal pt As Point, ByVal withSeries As Boolean) As ChartHitInfo
            Dim L = _layout
            If L Is Nothing Then Return New ChartHitInfo(pt, Nothing, ChartHitTest.None)
            For i As Integer = L.AnnotationBoxes.Count - 1 To 0 Step -1
                If L.AnnotationBoxes(i).Item2.Contains(pt) Then Return New ChartHitInfo(pt, L.AnnotationBoxes(i).Item1, ChartHitTest.Annotation)
            Next
            If L.LegendShown AndAlso L.LegendRect.Contains(pt) Then
                For Each it In L.LegendItems
                    If it.Rect.Contains(pt) Then
                        Dim onCheck As Boolean = _legend.UseCheckBoxes AndAlso it.Series IsNot Nothing AndAlso
                                                 New RectangleF(it.Rect.X, it.Rect.Y, 16 + _legend.MarkerSize.Width, it.Rect.Height).Contains(pt)
                        Return New ChartHitInfo(pt, _legend, ChartHitTest.Legend, it.Series, Nothing, onCheck)
                    End If
                Next
                Return New ChartHitInfo(pt, _legend, ChartHitTest.Legend)
            End If
            For Each kv In L.Titles
                If kv.Value.Contains(pt) Then Return New ChartHitInfo(pt, kv.Key, ChartHitTest.ChartTitle)
            Next
            If withSeries Then
                For Each kv In L.SeriesLabels
                    If kv.Value.Contains(pt) Then Return New ChartHitInfo(pt, kv.Key.Label, ChartHitTest.SeriesLabel, kv.Key)
                Next
                Dim pane = L.PaneAt(pt)
                If pane IsNot Nothing Then
                    For i As Integer = L.Geometry.Count - 1 To 0 Step -1
                        Dim geo = L.Geometry(i)
                        If geo.Pane IsNot pane Then Continue For
                        Dim sp = SeriesHit(geo, pt)
                        If sp IsNot Nothing OrElse SegmentHit(geo, pt) Then Return New ChartHitInfo(pt, geo.Series, ChartHitTest.Series, geo.Series, sp)
                    Next
                End If
            End If
            For Each kv In L.ConstantLines
                If kv.Value.Contains(pt) Then Return New ChartHitInfo(pt, kv.Key, ChartHitTest.ConstantLine)
            Next
            For Each pl In L.Placements
                If Not pl.Layout.Axis.IsShown Then Continue For
                If pl.Layout.Axis.Title.IsShown AndAlso pl.TitleRect.Contains(pt) Then Return New ChartHitInfo(pt, pl.Layout.Axis.Title, ChartHitTest.AxisTitle)
                Dim band = pl.Area
                If pl.Side = AxisSide.Left OrElse pl.Side = AxisSide.Right Then
                    band = New RectangleF(Math.Min(band.Left, pl.LinePos - 3), band.Top, band.Width + 3, band.Height)
                Else
                    band = New RectangleF(band.Left, Math.Min(band.Top, pl.LinePos - 3), band.Width, band.Height + 3)
                End If
                If band.Contains(pt) Then Return New ChartHitInfo(pt, pl.Layout.Axis, ChartHitTest.Axis)
            Next
            If L.PaneAt(pt) IsNot Nothing Then Return New ChartHitInfo(pt, Diagram, ChartHitTest.Diagram)
            If L.Bounds.Contains(pt) Then Return New ChartHitInfo(pt, Me, ChartHitTest.Chart)
            Return New ChartHitInfo(pt, Nothing, ChartHitTest.None)
        End Function

        Private Shared Function SeriesHit(ByVal geo As SeriesGeometry, ByVal pt As Point) As SeriesPoint
            Dim view = DirectCast(geo.Series.View, XYDiagramSeriesViewBase)
            Dim radius As Single = If(view.ShowsMarkers, Math.Max(4, view.MarkerStyle.Size / 2.0F + 1), 4)
            Dim best As SeriesPoint = Nothing
            Dim bestD As Double = radius * radius
            For i As Integer = 0 To geo.Pixels.Count - 1
                Dim dx = geo.Pixels(i).X - pt.X, dy = geo.Pixels(i).Y - pt.Y
                Dim d2 As Double = dx * dx + dy * dy
                If d2 <= bestD Then bestD = d2 : best = geo.Points(i)
            Next
            Return best
        End Function

        Private Shared Function SegmentHit(ByVal geo As SeriesGeometry, ByVal pt As Point) As Boolean
            Dim view = DirectCast(geo.Series.View, XYDiagramSeriesViewBase)
            If Not view.JoinsPoints Then Return False
            Dim tol As Double = 3 + If(view.LineStyleOrNothing Is Nothing, 1, view.LineStyleOrNothing.Thickness) / 2.0
            For Each seg In geo.Segments
                For i As Integer = 1 To seg.Length - 1
                    If DistanceToSegment(pt, seg(i - 1), seg(i)) <= tol Then Return True
                Next
            Next
            Return False
        End Function

        Private Shared Function DistanceToSegment(ByVal p As PointF, ByVal a As PointF, ByVal b As PointF) As Double
            Dim dx As Double = b.X - a.X, dy As Double = b.Y - a.Y
            Dim len2 As Double = dx * dx + dy * dy
            Dim t As Double = If(len2 = 0, 0, ((p.X - a.X) * dx + (p.Y - a.Y) * dy) / len2)
            t = Math.Max(0, Math.Min(1, t))
            Dim cx As Double = a.X + t * dx - p.X, cy As Double = a.Y + t * dy - p.Y
            Return Math.Sqrt(cx * cx + cy * cy)
        End Function

#End Region

#Region "Mouse: hot tracking, selection, zoom, scroll, moving annotations"

        Private Enum DragKind
            Scroll
            ZoomRect
            MoveAnnotation
            MoveAnchor
            ResizeAnnotation
            RotateAnnotation
        End Enum

        Private Class DragState
            Public Kind As DragKind
            Public Start As Point
            Public Last As Point
            Public Moved As Boolean
            Public Pane As PaneLayout
            Public Annotation As Annotation
            Public Anchor As PointF
            Public Box As RectangleF
        End Class

        Private Function Diagram2D() As XYDiagram2D
            Return TryCast(Diagram, XYDiagram2D)
        End Function

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            If e.Button <> MouseButtons.Left OrElse _layout Is Nothing Then Return
            Dim pt = e.Location
            For i As Integer = _layout.AnnotationBoxes.Count - 1 To 0 Step -1
                Dim t = _layout.AnnotationBoxes(i)
                Dim a = t.Item1
                Dim nearAnchor As Boolean = Math.Abs(t.Item3.X - pt.X) <= 5 AndAlso Math.Abs(t.Item3.Y - pt.Y) <= 5
                If nearAnchor AndAlso a.RuntimeAnchoring Then
                    _drag = New DragState With {.Kind = DragKind.MoveAnchor, .Start = pt, .Last = pt, .Annotation = a, .Anchor = t.Item3, .Box = t.Item2}
                    Return
                End If
                If t.Item2.Contains(pt) Then
                    Dim corner As Boolean = pt.X >= t.Item2.Right - 6 AndAlso pt.Y >= t.Item2.Bottom - 6
                    Dim kind As DragKind
                    If corner AndAlso a.RuntimeResizing Then
                        kind = DragKind.ResizeAnnotation
                    ElseIf (ModifierKeys And Keys.Control) = Keys.Control AndAlso a.RuntimeRotation Then
                        kind = DragKind.RotateAnnotation
                    ElseIf a.RuntimeMoving Then
                        kind = DragKind.MoveAnnotation
                    Else
                        Exit For
                    End If
                    _drag = New DragState With {.Kind = kind, .Start = pt, .Last = pt, .Annotation = a, .Anchor = t.Item3, .Box = t.Item2}
                    Return
                End If
            Next
            Dim d = Diagram2D()
            Dim pane = _layout.PaneAt(pt)
            If d Is Nothing OrElse pane Is Nothing Then Return
            If (ModifierKeys And Keys.Shift) = Keys.Shift AndAlso (d.EnableAxisXZooming OrElse d.EnableAxisYZooming) Then
                _drag = New DragState With {.Kind = DragKind.ZoomRect, .Start = pt, .Last = pt, .Pane = pane}
            ElseIf (d.EnableAxisXScrolling OrElse d.EnableAxisYScrolling) AndAlso IsZoomed(pane) Then
                _drag = New DragState With {.Kind = DragKind.Scroll, .Start = pt, .Last = pt, .Pane = pane}
            End If
        End Sub

        Private Function IsZoomed(ByVal pane As PaneLayout) As Boolean
            For Each a In pane.XAxes.Concat(pane.YAxes)
                If a.Axis.VisualRange.HasExplicitBounds Then Return True
            Next
            Return False
        End Function

        Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            Dim pt = e.Location
            If _drag IsNot Nothing AndAlso e.Button = MouseButtons.Left Then
                If Math.Abs(pt.X - _drag.Start.X) > 2 OrElse Math.Abs(pt.Y - _drag.Start.Y) > 2 Then _drag.Moved = True
                If _drag.Moved Then ContinueDrag(pt)
                _drag.Last = pt
                Return
            End If
            Dim hadMouse As Boolean = _mouse.HasValue
            _mouse = pt
            If CrosshairOn AndAlso (_layout IsNot Nothing AndAlso (_layout.PaneAt(pt) IsNot Nothing OrElse hadMouse)) Then Invalidate()
            If _layout IsNot Nothing Then
                Dim hit = HitTest(pt, _runtimeHitTesting)
                If hit.HitObject IsNot Nothing Then RaiseEvent ObjectHotTracked(Me, New HotTrackEventArgs(hit))
            End If
        End Sub

        Protected Overrides Sub OnMouseLeave(ByVal e As EventArgs)
            MyBase.OnMouseLeave(e)
            If _mouse.HasValue Then
                _mouse = Nothing
                If CrosshairOn Then Invalidate()
            End If
        End Sub

        Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            Dim drag = _drag
            _drag = Nothing
            If drag IsNot Nothing AndAlso drag.Moved Then
                If drag.Kind = DragKind.ZoomRect Then FinishZoomRect(drag)
                Return
            End If
            If e.Button <> MouseButtons.Left OrElse _layout Is Nothing Then Return
            Dim hit = HitTest(e.Location, True)
            If hit.LegendCheck AndAlso hit.Series IsNot Nothing Then
                hit.Series.CheckedInLegend = Not hit.Series.CheckedInLegend
                Return
            End If
            If hit.HitObject Is Nothing Then Return
            Dim args As New HotTrackEventArgs(hit)
            RaiseEvent ObjectSelected(Me, args)
            _selected.Clear()
            If Not args.Cancel Then _selected.Add(hit.HitObject)
        End Sub

        Private Sub ContinueDrag(ByVal pt As Point)
            Select Case _drag.Kind
                Case DragKind.Scroll
                    ScrollBy(_drag.Pane, pt.X - _drag.Last.X, pt.Y - _drag.Last.Y)
                Case DragKind.ZoomRect
                    _zoomRect = Rectangle.FromLTRB(Math.Min(_drag.Start.X, pt.X), Math.Min(_drag.Start.Y, pt.Y), Math.Max(_drag.Start.X, pt.X), Math.Max(_drag.Start.Y, pt.Y))
                    Invalidate()
                Case DragKind.MoveAnnotation
                    ' The box keeps its anchor: its new centre sets the angle and connector length.
                    Dim cx As Single = _drag.Box.X + _drag.Box.Width / 2 + (pt.X - _drag.Start.X)
                    Dim cy As Single = _drag.Box.Y + _drag.Box.Height / 2 + (pt.Y - _drag.Start.Y)
                    Dim rp = TryCast(_drag.Annotation.ShapePosition, RelativePosition)
                    If rp Is Nothing Then
                        rp = New RelativePosition()
                        _drag.Annotation.ShapePosition = rp
                    End If
                    Dim dx As Double = cx - _drag.Anchor.X, dy As Double = _drag.Anchor.Y - cy
                    Dim ang As Double = Math.Atan2(dy, dx)
                    Dim ext As Double = Math.Abs(Math.Cos(ang)) * _drag.Box.Width / 2 + Math.Abs(Math.Sin(ang)) * _drag.Box.Height / 2
                    rp.Angle = ang * 180 / Math.PI
                    rp.ConnectorLength = Math.Max(0, Math.Sqrt(dx * dx + dy * dy) - ext)
                Case DragKind.MoveAnchor
                    MoveAnchorTo(_drag.Annotation, pt)
                Case DragKind.ResizeAnnotation
                    _drag.Annotation.AutoSize = False
                    _drag.Annotation.Width = CInt(Math.Max(10, _drag.Box.Width + pt.X - _drag.Start.X))
                    _drag.Annotation.Height = CInt(Math.Max(10, _drag.Box.Height + pt.Y - _drag.Start.Y))
                Case DragKind.RotateAnnotation
                    Dim c As New PointF(_drag.Box.X + _drag.Box.Width / 2, _drag.Box.Y + _drag.Box.Height / 2)
                    _drag.Annotation.Angle = CInt(Math.Atan2(c.Y - pt.Y, pt.X - c.X) * 180 / Math.PI)
            End Select
        End Sub

        Private Sub MoveAnchorTo(ByVal a As Annotation, ByVal pt As Point)
            Dim ap = a.AnchorPoint
            If TypeOf ap Is ChartAnchorPoint Then
                DirectCast(ap, ChartAnchorPoint).X = pt.X
                DirectCast(ap, ChartAnchorPoint).Y = pt.Y
                Return
            End If
            Dim coords = PixelToValues(pt)
            If coords.IsEmpty Then Return
            Dim pa = TryCast(ap, PaneAnchorPoint)
            If pa Is Nothing Then
                ' A point anchor is turned into a pane anchor at the place it was dropped.
                pa = New PaneAnchorPoint()
                a.AnchorPoint = pa
            End If
            Dim d = Diagram2D()
            If d Is Nothing Then Return
            Dim vx = coords.GetAxisValue(d.PrimaryX)
            Dim vy = coords.GetAxisValue(d.PrimaryY)
            If vx IsNot Nothing Then pa.AxisXCoordinate.AxisValue = vx.NumericalValue
            If vy IsNot Nothing Then pa.AxisYCoordinate.AxisValue = vy.NumericalValue
        End Sub

        ''' <summary>Shifts the visual ranges of the pane's axes by a mouse movement in pixels.</summary>
        Private Sub ScrollBy(ByVal pane As PaneLayout, ByVal dxPx As Integer, ByVal dyPx As Integer)
            Dim d = Diagram2D()
            If d Is Nothing Then Return
            Dim changed As New List(Of Axis2D)
            For Each a In pane.XAxes.Concat(pane.YAxes)
                Dim horizontal = a.Axis.IsArgumentAxis
                If horizontal AndAlso Not d.EnableAxisXScrolling Then Continue For
                If Not horizontal AndAlso Not d.EnableAxisYScrolling Then Continue For
                Dim lengthPx As Double = If(horizontal, pane.Rect.Width, pane.Rect.Height)
                Dim shift As Double = If(horizontal, -dxPx, dyPx) / Math.Max(1, lengthPx)
                If shift = 0 OrElse Not a.Axis.VisualRange.HasExplicitBounds Then Continue For
                Dim lo, hi As Double
                a.Axis.GetShownRange(lo, hi)
                Dim wlo, whi As Double
                a.Axis.GetWholeDrawRange(wlo, whi)
                Dim tlo = a.Axis.Transform(lo), thi = a.Axis.Transform(hi)
                Dim dt = shift * (thi - tlo)
                Dim twlo = a.Axis.Transform(wlo), twhi = a.Axis.Transform(whi)
                If tlo + dt < twlo Then dt = twlo - tlo
                If thi + dt > twhi Then dt = twhi - thi
                If dt = 0 Then Continue For
                a.Axis.VisualRange.SetBounds(a.Axis.InverseTransform(tlo + dt), a.Axis.InverseTransform(thi + dt))
                changed.Add(a.Axis)
            Next
            If changed.Count = 0 Then Return
            RaiseEvent Scroll(Me, New ChartScrollEventArgs(changed))
            For Each a In changed
                RaiseVisualRangeChanged(a)
            Next
        End Sub

        ''' <summary>Zooms the pane's axes by a factor around a pixel (factor below 1 zooms in).</summary>
        Private Sub ZoomAt(ByVal pane As PaneLayout, ByVal pt As Point, ByVal factor As Double)
            Dim d = Diagram2D()
            If d Is Nothing Then Return
            Dim changed As New List(Of Axis2D)
            For Each a In pane.XAxes.Concat(pane.YAxes)
                Dim horizontal = a.Axis.IsArgumentAxis
                If horizontal AndAlso Not d.EnableAxisXZooming Then Continue For
                If Not horizontal AndAlso Not d.EnableAxisYZooming Then Continue For
                Dim f As Double = If(horizontal, (pt.X - pane.Rect.Left) / Math.Max(1, pane.Rect.Width), (pane.Rect.Bottom - pt.Y) / Math.Max(1, pane.Rect.Height))
                f = Clamp01(f)
                Dim lo, hi, wlo, whi As Double
                a.Axis.GetShownRange(lo, hi)
                a.Axis.GetWholeDrawRange(wlo, whi)
                Dim tlo = a.Axis.Transform(lo), thi = a.Axis.Transform(hi)
                Dim tc = tlo + f * (thi - tlo)
                Dim nlo = tc - (tc - tlo) * factor, nhi = tc + (thi - tc) * factor
                Dim twlo = a.Axis.Transform(wlo), twhi = a.Axis.Transform(whi)
                If nhi - nlo >= twhi - twlo Then
                    If Not a.Axis.VisualRange.HasExplicitBounds Then Continue For
                    a.Axis.VisualRange.SetBounds(Nothing, Nothing)
                Else
                    a.Axis.VisualRange.SetBounds(a.Axis.InverseTransform(nlo), a.Axis.InverseTransform(nhi))
                End If
                changed.Add(a.Axis)
            Next
            If changed.Count = 0 Then Return
            RaiseEvent Zoom(Me, New ChartZoomEventArgs(changed))
            For Each a In changed
                RaiseVisualRangeChanged(a)
            Next
        End Sub

        Private Sub FinishZoomRect(ByVal drag As DragState)
            Dim r = _zoomRect
            _zoomRect = Rectangle.Empty
            Invalidate()
            Dim d = Diagram2D()
            If d Is Nothing OrElse r.Width < 4 OrElse r.Height < 4 Then Return
            Dim pane = drag.Pane
            Dim changed As New List(Of Axis2D)
            For Each a In pane.XAxes.Concat(pane.YAxes)
                Dim horizontal = a.Axis.IsArgumentAxis
                If horizontal AndAlso Not d.EnableAxisXZooming Then Continue For
                If Not horizontal AndAlso Not d.EnableAxisYZooming Then Continue For
                Dim f0, f1 As Double
                If horizontal Then
                    f0 = (r.Left - pane.Rect.Left) / pane.Rect.Width : f1 = (r.Right - pane.Rect.Left) / pane.Rect.Width
                Else
                    f0 = (pane.Rect.Bottom - r.Bottom) / pane.Rect.Height : f1 = (pane.Rect.Bottom - r.Top) / pane.Rect.Height
                End If
                a.Axis.VisualRange.SetBounds(a.FromFraction(Clamp01(f0)), a.FromFraction(Clamp01(f1)))
                changed.Add(a.Axis)
            Next
            If changed.Count = 0 Then Return
            RaiseEvent Zoom(Me, New ChartZoomEventArgs(changed))
            For Each a In changed
                RaiseVisualRangeChanged(a)
            Next
        End Sub

        Protected Overrides Sub OnMouseWheel(ByVal e As MouseEventArgs)
            MyBase.OnMouseWheel(e)
            If _layout Is Nothing OrElse e.Delta = 0 Then Return
            Dim pane = _layout.PaneAt(e.Location)
            If pane Is Nothing Then Return
            ZoomAt(pane, e.Location, If(e.Delta > 0, 0.8, 1.25))
        End Sub

#End Region

#Region "Export and copy"

        ''' <summary>Draws the chart into an image of the control's size and writes it to the stream.
        ''' A seekable stream is left at the start of the image, so it can be read straight back.</summary>
        Public Sub ExportToImage(ByVal stream As IO.Stream, ByVal format As Imaging.ImageFormat)
            Using bmp = RenderImage()
                Dim start As Long = If(stream.CanSeek, stream.Position, 0)
                bmp.Save(stream, format)
                If stream.CanSeek Then stream.Position = start
            End Using
        End Sub

        ''' <summary>Draws the chart into an image of the control's size and writes it to the file.</summary>
        Public Sub ExportToImage(ByVal filePath As String, ByVal format As Imaging.ImageFormat)
            Using bmp = RenderImage()
                bmp.Save(filePath, format)
            End Using
        End Sub

        Private Function RenderImage() As Bitmap
            Dim w = Math.Max(1, Width), h = Math.Max(1, Height)
            Dim bmp As New Bitmap(w, h)
            Using g = Graphics.FromImage(bmp)
                Dim L = BuildLayout(g, New Rectangle(0, 0, w, h))
                DrawChart(g, L)
                L.DisposeImages()
            End Using
            RaiseQueuedScaleChanges()
            Return bmp
        End Function

        ''' <summary>A separate chart with copies of the series, diagram (axes, panes), titles, legend and annotations.</summary>
        Public Function Clone() As Object
            Dim c As New ChartControl()
            c.BeginInit()
            c.Size = Size
            c.BackColor = BackColor
            c._paletteName = _paletteName
            c._crosshair = _crosshair
            c._autoLayout = _autoLayout
            c._legend.CopyFrom(_legend)
            c._border.CopyFrom(_border)
            For Each t As ChartTitle In _titles
                Dim nt As New ChartTitle()
                nt.CopyTitle(t)
                c._titles.Add(nt)
            Next
            Dim map As New Dictionary(Of Object, Object)
            Dim d = Diagram2D()
            If d IsNot Nothing Then
                Dim nd = d.CloneEmpty()
                nd.Owner = c
                c._diagram = nd
                nd.CopyDiagram(d, map)
            End If
            For Each s As Series In _series
                Dim ns = s.Clone()
                Dim v = TryCast(ns.View, XYDiagramSeriesViewBase)
                If v IsNot Nothing Then v.Remap(map)
                c._series.Add(ns)
            Next
            For Each a As Annotation In _annotations
                Dim t = TryCast(a, TextAnnotation)
                If t IsNot Nothing Then c._annotations.Add(DirectCast(t.Clone(), TextAnnotation))
            Next
            c.EndInit()
            Return c
        End Function

#End Region

    End Class

End Namespace
