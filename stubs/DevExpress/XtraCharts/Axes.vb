' Stand-in for DevExpress XtraCharts: the axes of an XY chart - Axis2D and its kinds (AxisX, AxisY,
' SecondaryAxisX/Y, the swift plot axes), their whole and visual ranges, numeric scale (grid spacing),
' tick marks, grid lines, labels and constant lines. Ranges follow the data of the series drawn
' against the axis unless the code sets them.

Namespace DevExpress.XtraCharts

    ''' <summary>
    ''' Models the axes of an XY chart as setting objects that report each change through Changed or
    ''' SetField. The ChartValues helpers turn range and argument values into nullable doubles and
    ''' back into text. Axis2D creates its title, label, tick marks, grid lines, both ranges and
    ''' scale options, and gives each of them the axis as Owner so they can reach the chart. A
    ''' whole-range bound comes from its set value or from the data extent the chart reports for the
    ''' axis, widened to take in zero on non-log value axes while the zero level is on.
    ''' GetWholeDrawRange makes that span non-empty and adds side margins, GetShownRange fits a set
    ''' visual range inside it, and ComputeTicks turns the shown range and a pixel length into tick
    ''' values, storing the chosen step in ActualSpacing, which GridSpacing reads while AutoGrid is
    ''' on.
    ''' </summary>
    Friend Module ChartValues
        ''' <summary>Reads a range or argument value as a number: Nothing when it holds none.</summary>
        Friend Function ToNumber(ByVal value As Object) As Double?
            If value Is Nothing OrElse TypeOf value Is DBNull Then Return Nothing
            If TypeOf value Is Double Then Return DirectCast(value, Double)
            If TypeOf value Is String Then
                Dim d As Double
                Dim s As String = DirectCast(value, String).Trim()
                If Double.TryParse(s, Globalization.NumberStyles.Float Or Globalization.NumberStyles.AllowThousands, Globalization.CultureInfo.CurrentCulture, d) Then Return d
                If Double.TryParse(s, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, d) Then Return d
                Return Nothing
            End If
            If TypeOf value Is DateTime Then Return DirectCast(value, DateTime).ToOADate()
            If TypeOf value Is IConvertible Then
                Try
                    Return Convert.ToDouble(value, Globalization.CultureInfo.CurrentCulture)
                Catch ex As Exception
                    Return Nothing
                End Try
            End If
            Return Nothing
        End Function

        Friend Function Box(ByVal value As Double?) As Object
            If value.HasValue Then Return value.Value
            Return Nothing
        End Function

        ''' <summary>Formats an axis or point value with up to 10 significant digits, dropping binary noise.</summary>
        Friend Function FormatValue(ByVal v As Double) As String
            If Double.IsNaN(v) OrElse Double.IsInfinity(v) Then Return v.ToString()
            Dim r As Double = Math.Abs(v)
            If r <> 0 AndAlso (r < 0.000001 OrElse r >= 1.0E+15) Then Return v.ToString("0.###E+0")
            Return CDec(Math.Round(v, Math.Max(0, Math.Min(15, 10 - CInt(Math.Floor(Math.Log10(If(r = 0, 1, r)))))))).ToString("G")
        End Function
    End Module

#Region "Ranges"

    ''' <summary>A range of an axis: bounds that follow the data unless set, and side margins.</summary>
    Public MustInherit Class Range
        Inherits ChartElement
        Friend ReadOnly Axis As Axis2D
        Protected ExplicitMin As Double?
        Protected ExplicitMax As Double?
        Protected ExplicitMargin As Double?
        Protected AutoMargins As Boolean = True

        Friend Sub New(ByVal axis As Axis2D)
            Me.Axis = axis
            Owner = axis
        End Sub

        Protected MustOverride Function CurrentMin() As Double?
        Protected MustOverride Function CurrentMax() As Double?
        Protected Overridable Sub RangeChanged()
            Changed()
        End Sub

        Public Property MinValue As Object
            Get
                Return Box(CurrentMin())
            End Get
            Set(ByVal value As Object)
                ExplicitMin = ToNumber(value)
                RangeChanged()
            End Set
        End Property

        Public Property MaxValue As Object
            Get
                Return Box(CurrentMax())
            End Get
            Set(ByVal value As Object)
                ExplicitMax = ToNumber(value)
                RangeChanged()
            End Set
        End Property

        ''' <summary>True while both bounds follow the data. Setting False fixes them at their present values.</summary>
        Public Property Auto As Boolean
            Get
                Return Not ExplicitMin.HasValue AndAlso Not ExplicitMax.HasValue
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    ExplicitMin = Nothing
                    ExplicitMax = Nothing
                Else
                    Dim mn = CurrentMin(), mx = CurrentMax()
                    ExplicitMin = mn
                    ExplicitMax = mx
                End If
                RangeChanged()
            End Set
        End Property

        Public Sub SetMinMaxValues(ByVal minValue As Object, ByVal maxValue As Object)
            ExplicitMin = ToNumber(minValue)
            ExplicitMax = ToNumber(maxValue)
            RangeChanged()
        End Sub

        Public Property AutoSideMargins As Boolean
            Get
                Return AutoMargins
            End Get
            Set(ByVal value As Boolean)
                AutoMargins = value
                If value Then ExplicitMargin = Nothing
                Changed()
            End Set
        End Property

        ''' <summary>Space added before and after the range, in axis units.</summary>
        Public Property SideMarginsValue As Double
            Get
                If ExplicitMargin.HasValue Then Return ExplicitMargin.Value
                If AutoMargins Then Return AutomaticMargin()
                Return 0
            End Get
            Set(ByVal value As Double)
                ExplicitMargin = Math.Max(0, value)
                AutoMargins = False
                Changed()
            End Set
        End Property

        Protected MustOverride Function AutomaticMargin() As Double

        Friend ReadOnly Property HasExplicitBounds As Boolean
            Get
                Return ExplicitMin.HasValue OrElse ExplicitMax.HasValue
            End Get
        End Property

        Friend Sub CopyRange(ByVal o As Range)
            ExplicitMin = o.ExplicitMin : ExplicitMax = o.ExplicitMax
            ExplicitMargin = o.ExplicitMargin : AutoMargins = o.AutoMargins
            Tag = o.Tag
        End Sub
    End Class

    ''' <summary>The full range of an axis: the data's extent (and zero, for value axes) unless set.</summary>
    Public Class WholeRange
        Inherits Range
        Private _zero As Boolean

        Friend Sub New(ByVal axis As Axis2D)
            MyBase.New(axis)
            _zero = Not axis.IsArgumentAxis
        End Sub

        Public Property AlwaysShowZeroLevel As Boolean
            Get
                Return _zero
            End Get
            Set(ByVal value As Boolean)
                SetField(_zero, value)
            End Set
        End Property

        Friend Function ZeroLevelApplies() As Boolean
            Return _zero AndAlso Not Axis.IsArgumentAxis AndAlso Not Axis.Logarithmic
        End Function

        Private Function DataExtent(ByRef mn As Double, ByRef mx As Double) As Boolean
            If Not Axis.GetDataExtent(mn, mx) Then Return False
            If ZeroLevelApplies() Then
                mn = Math.Min(mn, 0)
                mx = Math.Max(mx, 0)
            End If
            Return True
        End Function

        Protected Overrides Function CurrentMin() As Double?
            If ExplicitMin.HasValue Then Return ExplicitMin
            Dim mn, mx As Double
            If DataExtent(mn, mx) Then Return mn
            Return Nothing
        End Function

        Protected Overrides Function CurrentMax() As Double?
            If ExplicitMax.HasValue Then Return ExplicitMax
            Dim mn, mx As Double
            If DataExtent(mn, mx) Then Return mx
            Return Nothing
        End Function

        Friend Function Min() As Double?
            Return CurrentMin()
        End Function

        Friend Function Max() As Double?
            Return CurrentMax()
        End Function

        Protected Overrides Function AutomaticMargin() As Double
            ' Value axes get 5% of the span on each side; argument axes only when points stand alone
            ' (point views), since a line reaches the ends of its range.
            If Axis.IsArgumentAxis AndAlso Not Axis.HasPointViews() Then Return 0
            Dim mn = CurrentMin(), mx = CurrentMax()
            If Not mn.HasValue OrElse Not mx.HasValue Then Return 0
            Dim span As Double = mx.Value - mn.Value
            If span <= 0 Then Return 0
            Return span * 0.05
        End Function

        Friend Sub CopyFrom(ByVal o As WholeRange)
            CopyRange(o)
            _zero = o._zero
        End Sub
    End Class

    ''' <summary>The part of the whole range on show: the whole range unless zoomed, scrolled or set.</summary>
    Public Class VisualRange
        Inherits Range

        Friend Sub New(ByVal axis As Axis2D)
            MyBase.New(axis)
        End Sub

        Protected Overrides Function CurrentMin() As Double?
            Dim lo, hi As Double
            If HasExplicitBounds AndAlso Axis.GetShownRange(lo, hi) Then Return lo
            Return Axis.WholeRange.Min()
        End Function

        Protected Overrides Function CurrentMax() As Double?
            Dim lo, hi As Double
            If HasExplicitBounds AndAlso Axis.GetShownRange(lo, hi) Then Return hi
            Return Axis.WholeRange.Max()
        End Function

        Friend ReadOnly Property SetMin As Double?
            Get
                Return ExplicitMin
            End Get
        End Property

        Friend ReadOnly Property SetMax As Double?
            Get
                Return ExplicitMax
            End Get
        End Property

        Protected Overrides Function AutomaticMargin() As Double
            If HasExplicitBounds Then Return 0
            Return Axis.WholeRange.SideMarginsValue
        End Function

        ''' <summary>The margin shown around the whole range when the axis is not zoomed.</summary>
        Friend Function UnzoomedMargin() As Double
            If ExplicitMargin.HasValue Then Return ExplicitMargin.Value
            If AutoMargins Then Return Axis.WholeRange.SideMarginsValue
            Return 0
        End Function

        Protected Overrides Sub RangeChanged()
            Changed()
            Dim c = FindChart()
            If c IsNot Nothing Then c.RaiseVisualRangeChanged(Axis)
        End Sub

        ''' <summary>Sets both bounds at once (zoom and scroll) without a change event per bound.</summary>
        Friend Sub SetBounds(ByVal lo As Double?, ByVal hi As Double?)
            ExplicitMin = lo
            ExplicitMax = hi
            Changed()
        End Sub

        Friend Sub CopyFrom(ByVal o As VisualRange)
            CopyRange(o)
        End Sub
    End Class

#End Region

#Region "Axis parts"

    ''' <summary>Grid spacing of a numeric axis: chosen to fit the axis length unless set.</summary>
    Public Class NumericScaleOptions
        Inherits ChartElement
        Private ReadOnly _axis As Axis2D
        Private _auto As Boolean = True
        Private _spacing As Double = 1
        Private _alignment As NumericGridAlignment = NumericGridAlignment.Ones
        Friend ActualSpacing As Double = Double.NaN

        Friend Sub New(ByVal axis As Axis2D)
            _axis = axis
            Owner = axis
        End Sub

        Public Property AutoGrid As Boolean
            Get
                Return _auto
            End Get
            Set(ByVal value As Boolean)
                SetField(_auto, value)
            End Set
        End Property

        ''' <summary>Distance between grid lines in GridAlignment units. While AutoGrid is on this reads the
        ''' spacing the last layout chose; setting it turns AutoGrid off.</summary>
        Public Property GridSpacing As Double
            Get
                If _auto Then
                    If Double.IsNaN(ActualSpacing) Then _axis.EnsureLayout()
                    If Not Double.IsNaN(ActualSpacing) Then Return ActualSpacing / UnitSize()
                End If
                Return _spacing
            End Get
            Set(ByVal value As Double)
                If value <= 0 OrElse Double.IsNaN(value) OrElse Double.IsInfinity(value) Then Return
                _spacing = value
                _auto = False
                Changed()
            End Set
        End Property

        Public Property GridAlignment As NumericGridAlignment
            Get
                Return _alignment
            End Get
            Set(ByVal value As NumericGridAlignment)
                SetField(_alignment, value)
            End Set
        End Property

        Friend Function UnitSize() As Double
            Select Case _alignment
                Case NumericGridAlignment.Tens : Return 10
                Case NumericGridAlignment.Hundreds : Return 100
                Case NumericGridAlignment.Thousands : Return 1000
                Case NumericGridAlignment.Millions : Return 1000000.0
                Case NumericGridAlignment.Billions : Return 1000000000.0
                Case Else : Return 1
            End Select
        End Function

        Friend ReadOnly Property FixedStep As Double
            Get
                Return _spacing * UnitSize()
            End Get
        End Property

        Friend Sub CopyFrom(ByVal o As NumericScaleOptions)
            _auto = o._auto : _spacing = o._spacing : _alignment = o._alignment
        End Sub
    End Class

    Public Class Tickmarks
        Inherits ChartElement
        Private _visible As Boolean = True
        Private _minorVisible As Boolean = True
        Private _length As Integer = 5
        Private _minorLength As Integer = 2
        Private _cross As Boolean

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(ByVal value As Boolean)
                SetField(_visible, value)
            End Set
        End Property

        Public Property MinorVisible As Boolean
            Get
                Return _minorVisible
            End Get
            Set(ByVal value As Boolean)
                SetField(_minorVisible, value)
            End Set
        End Property

        Public Property Length As Integer
            Get
                Return _length
            End Get
            Set(ByVal value As Integer)
                SetField(_length, Math.Max(0, value))
            End Set
        End Property

        ''' <summary>
        ''' MinorLength is Friend here, so code outside the assembly can neither read nor set it,
        ''' unlike DevExpress, where Tickmarks.MinorLength is public.
        ''' </summary>
        Friend Property MinorLength As Integer
            Get
                Return _minorLength
            End Get
            Set(ByVal value As Integer)
                SetField(_minorLength, Math.Max(0, value))
            End Set
        End Property

        ''' <summary>Draws the marks across the axis line instead of only outside it.</summary>
        Public Property CrossAxis As Boolean
            Get
                Return _cross
            End Get
            Set(ByVal value As Boolean)
                SetField(_cross, value)
            End Set
        End Property

        Friend Sub CopyFrom(ByVal o As Tickmarks)
            _visible = o._visible : _minorVisible = o._minorVisible : _length = o._length : _minorLength = o._minorLength : _cross = o._cross
        End Sub
    End Class

    Public Class GridLines
        Inherits ChartElement
        Private _visible As Boolean

        Friend Sub New(ByVal visible As Boolean)
            _visible = visible
        End Sub

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(ByVal value As Boolean)
                SetField(_visible, value)
            End Set
        End Property

        Friend Sub CopyFrom(ByVal o As GridLines)
            _visible = o._visible
        End Sub
    End Class

    Public Class ResolveOverlappingOptions
        Inherits ChartElement
        Private _allowHide As Boolean = True

        ''' <summary>Whether labels that would overlap their neighbours are left out.</summary>
        Public Property AllowHide As Boolean
            Get
                Return _allowHide
            End Get
            Set(ByVal value As Boolean)
                SetField(_allowHide, value)
            End Set
        End Property
    End Class

    ''' <summary>The value labels along an axis.</summary>
    Public Class AxisLabel
        Inherits ChartElement
        Private _font As Font = New Font("Tahoma", 8.25F)
        Private _antialias As DevExpress.Utils.DefaultBoolean = DevExpress.Utils.DefaultBoolean.Default
        Private ReadOnly _overlap As New ResolveOverlappingOptions

        Friend Sub New()
            _overlap.Owner = Me
        End Sub

        Public Property Font As Font
            Get
                Return _font
            End Get
            Set(ByVal value As Font)
                If value IsNot Nothing Then SetField(_font, value)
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

        Public ReadOnly Property ResolveOverlappingOptions As ResolveOverlappingOptions
            Get
                Return _overlap
            End Get
        End Property

        Friend Sub CopyFrom(ByVal o As AxisLabel)
            _font = o._font : _antialias = o._antialias
            _overlap.AllowHide = o._overlap.AllowHide
        End Sub
    End Class

    ''' <summary>A line drawn across the pane at a fixed value of an axis.</summary>
    Public Class ConstantLine
        Inherits ChartElementNamed
        Private _value As Object
        Private _color As Color = Color.Empty
        Private ReadOnly _style As New LineStyle(1)
        Private _behind As Boolean
        Private _showInLegend As Boolean = True
        Private _legendText As String = ""
        Private _visible As Boolean = True

        Public Sub New()
            _style.Owner = Me
        End Sub

        Public Property AxisValue As Object
            Get
                Return _value
            End Get
            Set(ByVal value As Object)
                _value = value
                Changed()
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

        Public ReadOnly Property LineStyle As LineStyle
            Get
                Return _style
            End Get
        End Property

        Public Property ShowBehind As Boolean
            Get
                Return _behind
            End Get
            Set(ByVal value As Boolean)
                SetField(_behind, value)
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

        Public Property LegendText As String
            Get
                Return If(_legendText.Length = 0, Name, _legendText)
            End Get
            Set(ByVal value As String)
                SetField(_legendText, If(value, ""))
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

        Friend Function EffectiveColor() As Color
            Return If(_color.IsEmpty, Color.FromArgb(160, 80, 80), _color)
        End Function

        Friend Function Clone() As ConstantLine
            Dim c As New ConstantLine() With {.Name = Name}
            c._value = _value : c._color = _color : c._style.CopyFrom(_style) : c._behind = _behind
            c._showInLegend = _showInLegend : c._legendText = _legendText : c._visible = _visible : c.Tag = Tag
            Return c
        End Function
    End Class

    Public Class ConstantLineCollection
        Inherits ChartCollection(Of ConstantLine)

        Friend Sub New(ByVal owner As Axis2D)
            MyBase.New(owner)
        End Sub
    End Class

#End Region

#Region "Axes"

    ''' <summary>An axis of an XY diagram. The kinds below differ only in their direction and place.</summary>
    Public MustInherit Class Axis2D
        Inherits ChartElementNamed

        Private ReadOnly _title As New AxisTitle
        Private ReadOnly _label As New AxisLabel
        Private ReadOnly _whole As WholeRange
        Private ReadOnly _visual As VisualRange
        Private ReadOnly _scale As NumericScaleOptions
        Private ReadOnly _ticks As New Tickmarks
        Private ReadOnly _grid As GridLines
        Private ReadOnly _constantLines As ConstantLineCollection
        Private _minorCount As Integer = 2
        Private _log As Boolean
        Private _logBase As Double = 10
        Private _visibility As DevExpress.Utils.DefaultBoolean = DevExpress.Utils.DefaultBoolean.Default
        Private _color As Color = Color.Empty

        Protected Sub New(ByVal name As String)
            Me.Name = name
            _title.Owner = Me
            _label.Owner = Me
            _ticks.Owner = Me
            _grid = New GridLines(Not IsArgumentAxis)
            _grid.Owner = Me
            _whole = New WholeRange(Me)
            _visual = New VisualRange(Me)
            _scale = New NumericScaleOptions(Me)
            _constantLines = New ConstantLineCollection(Me)
        End Sub

        ''' <summary>True for axes of arguments (X), False for axes of values (Y).</summary>
        Friend MustOverride ReadOnly Property IsArgumentAxis As Boolean
        ''' <summary>True for axes drawn on the far side (right or top).</summary>
        Friend MustOverride ReadOnly Property IsSecondary As Boolean

        Public ReadOnly Property Title As AxisTitle
            Get
                Return _title
            End Get
        End Property

        Public ReadOnly Property Label As AxisLabel
            Get
                Return _label
            End Get
        End Property

        Public ReadOnly Property WholeRange As WholeRange
            Get
                Return _whole
            End Get
        End Property

        Public ReadOnly Property VisualRange As VisualRange
            Get
                Return _visual
            End Get
        End Property

        ''' <summary>Older name of the whole range.</summary>
        Public ReadOnly Property Range As WholeRange
            Get
                Return _whole
            End Get
        End Property

        Public ReadOnly Property NumericScaleOptions As NumericScaleOptions
            Get
                Return _scale
            End Get
        End Property

        Public ReadOnly Property Tickmarks As Tickmarks
            Get
                Return _ticks
            End Get
        End Property

        Public ReadOnly Property GridLines As GridLines
            Get
                Return _grid
            End Get
        End Property

        Public ReadOnly Property ConstantLines As ConstantLineCollection
            Get
                Return _constantLines
            End Get
        End Property

        ''' <summary>Number of minor tick marks between two major ones.</summary>
        Public Property MinorCount As Integer
            Get
                Return _minorCount
            End Get
            Set(ByVal value As Integer)
                SetField(_minorCount, Math.Max(1, Math.Min(100, value)))
            End Set
        End Property

        Public Property Logarithmic As Boolean
            Get
                Return _log
            End Get
            Set(ByVal value As Boolean)
                SetField(_log, value)
            End Set
        End Property

        Public Property LogarithmicBase As Double
            Get
                Return _logBase
            End Get
            Set(ByVal value As Double)
                If value > 1 Then SetField(_logBase, value)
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

        Public Property Color As Color
            Get
                Return _color
            End Get
            Set(ByVal value As Color)
                SetField(_color, value)
            End Set
        End Property

        Friend ReadOnly Property IsShown As Boolean
            Get
                Return _visibility <> DevExpress.Utils.DefaultBoolean.False
            End Get
        End Property

        Friend Function EffectiveColor() As Color
            Return If(_color.IsEmpty, Color.FromArgb(150, 150, 150), _color)
        End Function

#Region "Scale arithmetic"

        ''' <summary>Value to the linear scale the axis is drawn on (log of the value for log axes).</summary>
        Friend Function Transform(ByVal v As Double) As Double
            If Not _log Then Return v
            If v <= 0 Then Return Double.NaN
            Return Math.Log(v) / Math.Log(_logBase)
        End Function

        Friend Function InverseTransform(ByVal t As Double) As Double
            If Not _log Then Return t
            Return Math.Pow(_logBase, t)
        End Function

        ''' <summary>The extent of the data drawn against this axis, from the owning chart.</summary>
        Friend Function GetDataExtent(ByRef mn As Double, ByRef mx As Double) As Boolean
            Dim c = FindChart()
            If c Is Nothing Then Return False
            Return c.GetAxisDataExtent(Me, mn, mx)
        End Function

        Friend Function HasPointViews() As Boolean
            Dim c = FindChart()
            If c Is Nothing Then Return False
            Return c.AxisHasPointViews(Me)
        End Function

        Friend Sub EnsureLayout()
            Dim c = FindChart()
            If c IsNot Nothing Then c.EnsureLayout()
        End Sub

        ''' <summary>The whole range as drawn: set or data bounds, made non-empty, plus side margins.</summary>
        Friend Sub GetWholeDrawRange(ByRef lo As Double, ByRef hi As Double)
            Dim wmin = _whole.Min(), wmax = _whole.Max()
            If Not wmin.HasValue AndAlso Not wmax.HasValue Then
                wmin = If(_log, 1.0, 0.0)
                wmax = If(_log, 10.0, 1.0)
            ElseIf Not wmin.HasValue Then
                wmin = If(_log, wmax.Value / _logBase, wmax.Value - 1)
            ElseIf Not wmax.HasValue Then
                wmax = If(_log, wmin.Value * _logBase, wmin.Value + 1)
            End If
            lo = wmin.Value : hi = wmax.Value
            If hi < lo Then
                Dim t = lo : lo = hi : hi = t
            End If
            If hi = lo Then
                Dim d As Double = If(lo = 0, 1, Math.Abs(lo) * 0.1)
                If _log Then
                    lo /= _logBase : hi *= _logBase
                Else
                    lo -= d : hi += d
                End If
            End If
            If _log Then
                If lo <= 0 Then lo = If(hi > 0, hi / Math.Pow(_logBase, 3), 1)
                If hi <= lo Then hi = lo * _logBase
                Return
            End If
            Dim m As Double = _visual.UnzoomedMargin()
            Dim zero As Boolean = _whole.ZeroLevelApplies()
            If Not (zero AndAlso lo = 0) Then lo -= m
            If Not (zero AndAlso hi = 0) Then hi += m
        End Sub

        ''' <summary>The range on show: the visual range when set (kept inside the whole range), else the whole range.</summary>
        Friend Function GetShownRange(ByRef lo As Double, ByRef hi As Double) As Boolean
            Dim wlo, whi As Double
            GetWholeDrawRange(wlo, whi)
            lo = wlo : hi = whi
            If Not _visual.HasExplicitBounds Then Return True
            Dim vlo As Double = If(_visual.SetMin, wlo)
            Dim vhi As Double = If(_visual.SetMax, whi)
            If vlo > vhi Then
                Dim t = vlo : vlo = vhi : vhi = t
            End If
            If vhi - vlo > whi - wlo Then
                vlo = wlo : vhi = whi
            ElseIf vlo < wlo Then
                vhi += wlo - vlo : vlo = wlo
            ElseIf vhi > whi Then
                vlo -= vhi - whi : vhi = whi
            End If
            If vhi <= vlo Then Return True
            lo = vlo : hi = vhi
            Return True
        End Function

        ''' <summary>Picks the major and minor tick values for an axis drawn over lengthPx pixels.</summary>
        Friend Sub ComputeTicks(ByVal lo As Double, ByVal hi As Double, ByVal lengthPx As Double, ByVal majors As List(Of Double), ByVal minors As List(Of Double))
            majors.Clear() : minors.Clear()
            Dim tlo As Double = Transform(lo), thi As Double = Transform(hi)
            If Double.IsNaN(tlo) OrElse Double.IsNaN(thi) OrElse thi <= tlo Then Return
            Dim span As Double = thi - tlo
            Dim target As Double = Math.Max(1, lengthPx / If(IsArgumentAxis, 90, 45))
            Dim stepT As Double
            If _log Then
                If _scale.AutoGrid Then
                    stepT = Math.Max(1, Math.Ceiling(span / target))
                Else
                    stepT = Math.Max(1, Math.Round(_scale.FixedStep))
                End If
            ElseIf _scale.AutoGrid Then
                stepT = NiceStep(span / target)
            Else
                stepT = _scale.FixedStep
            End If
            ' Never more than about 1000 marks, whatever spacing is set.
            While span / stepT > 1000
                stepT *= 2
            End While
            _scale.ActualSpacing = stepT
            Dim first As Double = Math.Ceiling(tlo / stepT - 0.000000001) * stepT
            Dim k As Integer = 0
            Dim t As Double = first
            While t <= thi + stepT * 0.000000001 AndAlso k < 2000
                majors.Add(InverseTransform(Math.Round(t / stepT) * stepT))
                k += 1
                t = first + k * stepT
            End While
            Dim n As Integer = _minorCount
            If n >= 1 Then
                Dim startMajor As Double = first - stepT
                For i As Integer = 0 To k
                    Dim baseT As Double = startMajor + i * stepT
                    For j As Integer = 1 To n
                        Dim mt As Double
                        If _log Then
                            ' Minor marks of a log axis sit at the even steps within the decade.
                            Dim b0 As Double = InverseTransform(baseT)
                            Dim b1 As Double = InverseTransform(baseT + stepT)
                            mt = Transform(b0 + (b1 - b0) * j / (n + 1))
                        Else
                            mt = baseT + stepT * j / (n + 1)
                        End If
                        If mt > tlo AndAlso mt < thi Then minors.Add(InverseTransform(mt))
                    Next
                Next
            End If
        End Sub

        Friend Shared Function NiceStep(ByVal raw As Double) As Double
            If raw <= 0 OrElse Double.IsNaN(raw) OrElse Double.IsInfinity(raw) Then Return 1
            Dim mag As Double = Math.Pow(10, Math.Floor(Math.Log10(raw)))
            Dim f As Double = raw / mag
            If f <= 1 Then Return mag
            If f <= 2 Then Return 2 * mag
            If f <= 2.5 Then Return 2.5 * mag
            If f <= 5 Then Return 5 * mag
            Return 10 * mag
        End Function

#End Region

        Friend Sub CopyAxis(ByVal o As Axis2D)
            Name = o.Name
            Tag = o.Tag
            _title.CopyTitle(o._title)
            _label.CopyFrom(o._label)
            _whole.CopyFrom(o._whole)
            _visual.CopyFrom(o._visual)
            _scale.CopyFrom(o._scale)
            _ticks.CopyFrom(o._ticks)
            _grid.CopyFrom(o._grid)
            _minorCount = o._minorCount : _log = o._log : _logBase = o._logBase
            _visibility = o._visibility : _color = o._color
            For Each cl As ConstantLine In o._constantLines
                _constantLines.Add(cl.Clone())
            Next
        End Sub
    End Class

    ''' <summary>An axis of an XY diagram (as opposed to the abstract Axis2D).</summary>
    Public MustInherit Class Axis
        Inherits Axis2D
        Protected Sub New(ByVal name As String)
            MyBase.New(name)
        End Sub
    End Class

    Public MustInherit Class AxisXBase
        Inherits Axis
        Protected Sub New(ByVal name As String)
            MyBase.New(name)
        End Sub
        Friend Overrides ReadOnly Property IsArgumentAxis As Boolean
            Get
                Return True
            End Get
        End Property
    End Class

    Public MustInherit Class AxisYBase
        Inherits Axis
        Protected Sub New(ByVal name As String)
            MyBase.New(name)
        End Sub
        Friend Overrides ReadOnly Property IsArgumentAxis As Boolean
            Get
                Return False
            End Get
        End Property
    End Class

    Public Class AxisX
        Inherits AxisXBase
        Friend Sub New()
            MyBase.New("Primary AxisX")
        End Sub
        Friend Overrides ReadOnly Property IsSecondary As Boolean
            Get
                Return False
            End Get
        End Property
    End Class

    Public Class AxisY
        Inherits AxisYBase
        Friend Sub New()
            MyBase.New("Primary AxisY")
        End Sub
        Friend Overrides ReadOnly Property IsSecondary As Boolean
            Get
                Return False
            End Get
        End Property
    End Class

    Public Class SecondaryAxisX
        Inherits AxisXBase
        ''' <summary>
        ''' This parameterless constructor is Friend here, so code outside the assembly must pass a
        ''' name, unlike DevExpress, whose SecondaryAxisX also has a public parameterless
        ''' constructor.
        ''' </summary>
        Friend Sub New()
            MyBase.New("")
        End Sub
        Public Sub New(ByVal name As String)
            MyBase.New(name)
        End Sub
        Friend Overrides ReadOnly Property IsSecondary As Boolean
            Get
                Return True
            End Get
        End Property
    End Class

    Public Class SecondaryAxisY
        Inherits AxisYBase
        Public Sub New()
            MyBase.New("")
        End Sub
        Public Sub New(ByVal name As String)
            MyBase.New(name)
        End Sub
        Friend Overrides ReadOnly Property IsSecondary As Boolean
            Get
                Return True
            End Get
        End Property
    End Class

    Public Class SwiftPlotDiagramAxisX
        Inherits AxisXBase
        Friend Sub New()
            MyBase.New("Primary AxisX")
        End Sub
        Friend Overrides ReadOnly Property IsSecondary As Boolean
            Get
                Return False
            End Get
        End Property
    End Class

    Public Class SwiftPlotDiagramAxisY
        Inherits AxisYBase
        Friend Sub New()
            MyBase.New("Primary AxisY")
        End Sub
        Friend Overrides ReadOnly Property IsSecondary As Boolean
            Get
                Return False
            End Get
        End Property
    End Class

    Public Class SwiftPlotDiagramSecondaryAxisX
        Inherits SecondaryAxisX
        Friend Sub New()
            MyBase.New("")
        End Sub
    End Class

    Public Class SwiftPlotDiagramSecondaryAxisY
        Inherits SecondaryAxisY
        Friend Sub New()
            MyBase.New("")
        End Sub
        Public Sub New(ByVal name As String)
            MyBase.New(name)
        End Sub
    End Class

    Public Class SecondaryAxisXCollection
        Inherits ChartCollection(Of SecondaryAxisX)
        Friend Sub New(ByVal owner As Object)
            MyBase.New(owner)
        End Sub
    End Class

    Public Class SecondaryAxisYCollection
        Inherits ChartCollection(Of SecondaryAxisY)
        Friend Sub New(ByVal owner As Object)
            MyBase.New(owner)
        End Sub
    End Class

    Public Class SwiftPlotDiagramSecondaryAxisXCollection
        Inherits ChartCollection(Of SwiftPlotDiagramSecondaryAxisX)
        Friend Sub New(ByVal owner As Object)
            MyBase.New(owner)
        End Sub
    End Class

    Public Class SwiftPlotDiagramSecondaryAxisYCollection
        Inherits ChartCollection(Of SwiftPlotDiagramSecondaryAxisY)
        Friend Sub New(ByVal owner As Object)
            MyBase.New(owner)
        End Sub
    End Class

#End Region

End Namespace
