' A horizontal slider that keeps an integer Value within Minimum..Maximum and maps it to and from
' a thumb position across the client width. Mouse, wheel and key handlers all go through ScrollTo,
' which sets Value (raising ValueChanged) and then raises Scroll. mDragging is shared by the mouse
' handlers: a left press on the thumb sets it and captures the mouse, moves track it, and release
' clears it. OnPaint recomputes the bar and thumb rectangles from ClientSize on each paint and
' draws them with RoundRect and FillVertical.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D

''' <summary>
''' A horizontal slider drawn by the program: a rounded bar, the part left of the thumb filled in
''' the elapsed colours, and a rounded thumb. Mouse drags, the wheel and the arrow/page keys move it
''' and raise Scroll; every change of Value raises ValueChanged.
''' </summary>
<DefaultEvent("Scroll")> Public Class AFTTrackBar
    Inherits System.Windows.Forms.Control

    ''' <summary>
    ''' The only scheme; setting ColorScheme to it restores the default colours of the fields below.
    ''' </summary>
    Public Enum ColorSchemes
        AFTGreen
    End Enum

    ''' <summary>
    ''' Scroll comes only from user input through ScrollTo. ValueChanged comes from every real
    ''' change of Value, including code that sets Value and Minimum or Maximum clamping it.
    ''' </summary>
    Public Event Scroll(ByVal sender As Object, ByVal e As ScrollEventArgs)
    Public Event ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)

#Region "Fields"
    Private mValue As Integer = 0
    Private mMinimum As Integer = 0
    Private mMaximum As Integer = 100
    ''' <summary>
    ''' The steps are unsigned and are turned into Integer with CInt wherever they are added to the
    ''' value.
    ''' </summary>
    Private mSmallChange As UInteger = 1
    Private mLargeChange As UInteger = 5
    ''' <summary>
    ''' The requested thumb width; ThumbWidth caps it to the client width before any geometry uses
    ''' it.
    ''' </summary>
    Private mThumbSize As Integer = 15
    ''' <summary>
    ''' Corner radii; RoundRect doubles them to get the box of each corner arc.
    ''' </summary>
    Private mThumbRoundRectSize As Size = New Size(4, 4)
    Private mBorderRoundRectSize As Size = New Size(4, 4)
    Private mColorScheme As ColorSchemes = ColorSchemes.AFTGreen
    ''' <summary>
    ''' The ColorScheme setter overwrites all eight colour fields together.
    ''' </summary>
    Private mColorBarInner As Color = SystemColors.Control
    Private mColorBarOuter As Color = SystemColors.Control
    Private mColorBarPen As Color = SystemColors.ControlDark
    Private mColorElapsedInner As Color = Color.LawnGreen
    Private mColorElapsedOuter As Color = Color.LimeGreen
    Private mColorThumbInner As Color = SystemColors.Control
    Private mColorThumbOuter As Color = SystemColors.Control
    Private mColorThumbPen As Color = SystemColors.ControlDark
    ''' <summary>
    ''' True only between a left press on the thumb and the next mouse-up.
    ''' </summary>
    Private mDragging As Boolean
#End Region

#Region "Properties"
    ''' <summary>
    ''' The position of the thumb, kept between Minimum and Maximum.
    ''' </summary>
    <Category("_AFT")> Public Property Value() As Integer
        Get
            Return mValue
        End Get
        Set(ByVal NewValue As Integer)
            ' Clamps before comparing: with range 0..100, setting 150 stores 100.
            NewValue = Math.Max(mMinimum, Math.Min(mMaximum, NewValue))
            ' An unchanged value returns early, with no repaint and no ValueChanged; ScrollTo
            ' relies on this to tell whether anything moved.
            If NewValue = mValue Then Return
            mValue = NewValue
            Invalidate()
            RaiseEvent ValueChanged(Me, System.EventArgs.Empty)
        End Set
    End Property

    <Category("_AFT")> Public Property Minimum() As Integer
        Get
            Return mMinimum
        End Get
        Set(ByVal NewValue As Integer)
            ' Raising Minimum above Maximum pulls Maximum up with it. Value is set through the
            ' property, so ValueChanged fires: range 0..100 with Value 10, Minimum set to 150,
            ' gives Maximum 150 and Value 150.
            mMinimum = NewValue
            If mMaximum < mMinimum Then mMaximum = mMinimum
            If mValue < mMinimum Then Value = mMinimum
            Invalidate()
        End Set
    End Property

    <Category("_AFT")> Public Property Maximum() As Integer
        Get
            Return mMaximum
        End Get
        Set(ByVal NewValue As Integer)
            ' Mirrors Minimum: a lower Maximum drags Minimum and Value down with it.
            mMaximum = NewValue
            If mMinimum > mMaximum Then mMinimum = mMaximum
            If mValue > mMaximum Then Value = mMaximum
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' The step of the arrow keys and of one wheel notch.
    ''' </summary>
    <Category("_AFT")> Public Property SmallChange() As UInteger
        Get
            Return mSmallChange
        End Get
        Set(ByVal NewValue As UInteger)
            ' No Invalidate, since the steps do not change the drawing.
            mSmallChange = NewValue
        End Set
    End Property

    ''' <summary>
    ''' The step of Page Up/Page Down and of a click on the bar beside the thumb.
    ''' </summary>
    <Category("_AFT")> Public Property LargeChange() As UInteger
        Get
            Return mLargeChange
        End Get
        Set(ByVal NewValue As UInteger)
            mLargeChange = NewValue
        End Set
    End Property

    ''' <summary>
    ''' Width of the thumb in pixels.
    ''' </summary>
    <Category("_AFT")> Public Property ThumbSize() As Integer
        Get
            Return mThumbSize
        End Get
        Set(ByVal NewValue As Integer)
            ' Zero or negative widths become 1 px.
            mThumbSize = Math.Max(1, NewValue)
            Invalidate()
        End Set
    End Property

    <Category("_AFT")> Public Property ThumbRoundRectSize() As Size
        Get
            Return mThumbRoundRectSize
        End Get
        Set(ByVal NewValue As Size)
            mThumbRoundRectSize = NewValue
            Invalidate()
        End Set
    End Property

    <Category("_AFT")> Public Property BorderRoundRectSize() As Size
        Get
            Return mBorderRoundRectSize
        End Get
        Set(ByVal NewValue As Size)
            mBorderRoundRectSize = NewValue
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Setting a scheme sets the elapsed, bar and thumb colours to that scheme's.
    ''' </summary>
    <Category("_AFT")> Public Property ColorScheme() As ColorSchemes
        Get
            Return mColorScheme
        End Get
        Set(ByVal NewValue As ColorSchemes)
            ' Any colour set earlier through the single colour properties is replaced here.
            mColorScheme = NewValue
            Select Case NewValue
                Case ColorSchemes.AFTGreen
                    mColorElapsedInner = Color.LawnGreen
                    mColorElapsedOuter = Color.LimeGreen
                    mColorBarInner = SystemColors.Control
                    mColorBarOuter = SystemColors.Control
                    mColorBarPen = SystemColors.ControlDark
                    mColorThumbInner = SystemColors.Control
                    mColorThumbOuter = SystemColors.Control
                    mColorThumbPen = SystemColors.ControlDark
            End Select
            Invalidate()
        End Set
    End Property

    <Category("_AFT")> Public Property ColorBarInner() As Color
        Get
            Return mColorBarInner
        End Get
        Set(ByVal NewValue As Color)
            mColorBarInner = NewValue
            Invalidate()
        End Set
    End Property

    <Category("_AFT")> Public Property ColorBarOuter() As Color
        Get
            Return mColorBarOuter
        End Get
        Set(ByVal NewValue As Color)
            mColorBarOuter = NewValue
            Invalidate()
        End Set
    End Property

    <Category("_AFT")> Public Property ColorBarPen() As Color
        Get
            Return mColorBarPen
        End Get
        Set(ByVal NewValue As Color)
            mColorBarPen = NewValue
            Invalidate()
        End Set
    End Property

    <Category("_AFT")> Public Property ColorElapsedInner() As Color
        Get
            Return mColorElapsedInner
        End Get
        Set(ByVal NewValue As Color)
            mColorElapsedInner = NewValue
            Invalidate()
        End Set
    End Property

    <Category("_AFT")> Public Property ColorElapsedOuter() As Color
        Get
            Return mColorElapsedOuter
        End Get
        Set(ByVal NewValue As Color)
            mColorElapsedOuter = NewValue
            Invalidate()
        End Set
    End Property

    <Category("_AFT")> Public Property ColorThumbInner() As Color
        Get
            Return mColorThumbInner
        End Get
        Set(ByVal NewValue As Color)
            mColorThumbInner = NewValue
            Invalidate()
        End Set
    End Property

    <Category("_AFT")> Public Property ColorThumbOuter() As Color
        Get
            Return mColorThumbOuter
        End Get
        Set(ByVal NewValue As Color)
            mColorThumbOuter = NewValue
            Invalidate()
        End Set
    End Property

    <Category("_AFT")> Public Property ColorThumbPen() As Color
        Get
            Return mColorThumbPen
        End Get
        Set(ByVal NewValue As Color)
            mColorThumbPen = NewValue
            Invalidate()
        End Set
    End Property
#End Region

    Public Sub New()
        MyBase.New()
        ' All drawing happens in OnPaint, double-buffered. ResizeRedraw is needed because every
        ' rectangle is derived from ClientSize. Selectable lets the control take focus for the
        ' keys.
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint Or ControlStyles.Selectable Or ControlStyles.SupportsTransparentBackColor, True)
        Me.Size = New Size(200, 20)
    End Sub

#Region "Geometry"
    Private ReadOnly Property ThumbWidth() As Integer
        Get
            ' Leaves room for the outline: with ThumbSize 15 and a client width of 10, the thumb
            ' is 8 px wide.
            Return Math.Min(mThumbSize, Math.Max(1, Me.ClientSize.Width - 2))
        End Get
    End Property

    ''' <summary>
    ''' The thumb rectangle for the current Value: the thumb centre runs from half a thumb in from
    ''' the left edge to half a thumb in from the right edge.
    ''' </summary>
    Private Function ThumbRectangle() As Rectangle
        Dim w As Integer = ThumbWidth
        ' The distance the thumb's left edge can travel; the extra 1 keeps the right outline
        ' inside the client area. Width 200 with a 15 px thumb gives 184.
        Dim track As Integer = Math.Max(0, Me.ClientSize.Width - 1 - w)
        Dim x As Integer = 0
        ' Value 50 in 0..100 gives x = 184 × 0.5 = 92. When Minimum equals Maximum the thumb stays
        ' at x = 0.
        If mMaximum > mMinimum Then x = CInt(track * CDbl(mValue - mMinimum) / (mMaximum - mMinimum))
        Return New Rectangle(x, 0, w, Math.Max(1, Me.ClientSize.Height - 1))
    End Function

    Private Function BarRectangle() As Rectangle
        ' The bar is a third of the height, at least 2 px, and centred vertically: a height of 20
        ' gives h = 6 at top 7.
        Dim h As Integer = Math.Max(2, Me.ClientSize.Height \ 3)
        Dim half As Integer = ThumbWidth \ 2
        ' The bar runs from half a thumb in at the left, so the elapsed fill ends under the thumb
        ' centre. Width 200 with a 15 px thumb gives x = 7 and width 185.
        Return New Rectangle(half, (Me.ClientSize.Height - h) \ 2, Math.Max(1, Me.ClientSize.Width - 1 - 2 * half), h)
    End Function

    ''' <summary>
    ''' The value under the given x, as the thumb centre would sit there.
    ''' </summary>
    Private Function ValueFromX(ByVal x As Integer) As Integer
        Dim w As Integer = ThumbWidth
        ' At least 1, so the division below never divides by zero.
        Dim track As Integer = Math.Max(1, Me.ClientSize.Width - 1 - w)
        ' Width 200 with a 15 px thumb: x = 99.5 gives (99.5 − 7.5) / 184 = 0.5, hence Value 50 in
        ' 0..100. The clamp pins drags beyond either end to Minimum or Maximum.
        Dim fraction As Double = (x - w / 2.0) / track
        fraction = Math.Max(0.0, Math.Min(1.0, fraction))
        Return mMinimum + CInt(Math.Round(fraction * (mMaximum - mMinimum)))
    End Function
#End Region

#Region "User input"
    ''' <summary>
    ''' Sets the value from the user's action and raises Scroll when it changed.
    ''' </summary>
    Private Sub ScrollTo(ByVal NewValue As Integer, ByVal ScrollType As ScrollEventType)
        Dim oldValue As Integer = mValue
        Value = NewValue
        ' EndScroll is raised even without a change, so listeners always see a drag end.
        ' ValueChanged has already fired inside the Value setter.
        If mValue <> oldValue OrElse ScrollType = ScrollEventType.EndScroll Then
            RaiseEvent Scroll(Me, New ScrollEventArgs(ScrollType, oldValue, mValue, ScrollOrientation.HorizontalScroll))
        End If
    End Sub

    Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
        MyBase.OnMouseDown(e)
        If e.Button <> MouseButtons.Left Then Return
        ' Taking focus lets the keys work at once and gives the thumb its highlight outline.
        Me.Focus()
        Dim thumb As Rectangle = ThumbRectangle()
        ' A press on the thumb only starts the drag; the value first changes on a move.
        If thumb.Contains(e.Location) Then
            mDragging = True
            Me.Capture = True
        ElseIf e.X < thumb.Left Then
            ScrollTo(mValue - CInt(mLargeChange), ScrollEventType.LargeDecrement)
        Else
            ScrollTo(mValue + CInt(mLargeChange), ScrollEventType.LargeIncrement)
        End If
    End Sub

    Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
        MyBase.OnMouseMove(e)
        If mDragging Then ScrollTo(ValueFromX(e.X), ScrollEventType.ThumbTrack)
    End Sub

    Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
        ' The flag and capture are cleared before ScrollTo, so Scroll handlers already see the
        ' drag as ended.
        If mDragging Then
            mDragging = False
            Me.Capture = False
            ScrollTo(ValueFromX(e.X), ScrollEventType.EndScroll)
        End If
        MyBase.OnMouseUp(e)
    End Sub

    Protected Overrides Sub OnMouseWheel(ByVal e As MouseEventArgs)
        MyBase.OnMouseWheel(e)
        ' 120 is one standard wheel notch. Smaller deltas give 0 and are ignored; a delta of −240
        ' moves down two SmallChange steps.
        Dim notches As Integer = e.Delta \ 120
        If notches <> 0 Then ScrollTo(mValue + notches * CInt(mSmallChange), If(notches > 0, ScrollEventType.SmallIncrement, ScrollEventType.SmallDecrement))
    End Sub

    Protected Overrides Function IsInputKey(ByVal keyData As Keys) As Boolean
        Select Case keyData
            ' Marking the arrows as input keys keeps them from being used for focus navigation, so
            ' they reach OnKeyDown.
            Case Keys.Left, Keys.Right, Keys.Up, Keys.Down
                Return True
        End Select
        Return MyBase.IsInputKey(keyData)
    End Function

    Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
        MyBase.OnKeyDown(e)
        Select Case e.KeyCode
            ' Down lowers the value like Left, and Up raises it like Right.
            Case Keys.Left, Keys.Down
                ScrollTo(mValue - CInt(mSmallChange), ScrollEventType.SmallDecrement)
            Case Keys.Right, Keys.Up
                ScrollTo(mValue + CInt(mSmallChange), ScrollEventType.SmallIncrement)
            ' PageDown lowers the value and PageUp raises it.
            Case Keys.PageDown
                ScrollTo(mValue - CInt(mLargeChange), ScrollEventType.LargeDecrement)
            Case Keys.PageUp
                ScrollTo(mValue + CInt(mLargeChange), ScrollEventType.LargeIncrement)
            Case Keys.Home
                ' Home and End jump to the ends; Scroll fires only if the value moved.
                ScrollTo(mMinimum, ScrollEventType.First)
            Case Keys.End
                ScrollTo(mMaximum, ScrollEventType.Last)
        End Select
    End Sub

    Protected Overrides Sub OnGotFocus(ByVal e As System.EventArgs)
        MyBase.OnGotFocus(e)
        ' A repaint is needed because the thumb outline uses the highlight colour while focused.
        Invalidate()
    End Sub

    Protected Overrides Sub OnLostFocus(ByVal e As System.EventArgs)
        MyBase.OnLostFocus(e)
        Invalidate()
    End Sub

    Protected Overrides Sub OnEnabledChanged(ByVal e As System.EventArgs)
        MyBase.OnEnabledChanged(e)
        ' A repaint is needed because a disabled control draws the elapsed part in grey.
        Invalidate()
    End Sub
#End Region

#Region "Painting"
    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        Dim g As System.Drawing.Graphics = e.Graphics
        g.SmoothingMode = SmoothingMode.AntiAlias

        Dim bar As Rectangle = BarRectangle()
        Dim thumb As Rectangle = ThumbRectangle()
        ' The elapsed part ends at the thumb centre. At Minimum the centre is at 7 and the bar
        ' starts at 7, so the width is 0 and nothing is drawn.
        Dim elapsed As New Rectangle(bar.Left, bar.Top, Math.Max(0, thumb.Left + thumb.Width \ 2 - bar.Left), bar.Height)

        Dim barOuter As Color = mColorBarOuter
        Dim barInner As Color = mColorBarInner
        Dim elapsedOuter As Color = mColorElapsedOuter
        Dim elapsedInner As Color = mColorElapsedInner
        If Not Me.Enabled Then
            elapsedOuter = SystemColors.ControlDark
            elapsedInner = SystemColors.ControlLight
        End If

        ' Drawing order matters: bar fill, then elapsed fill, then the bar outline over both, and
        ' the thumb last so it sits on top.
        Using path As GraphicsPath = RoundRect(bar, mBorderRoundRectSize)
            FillVertical(g, path, bar, barOuter, barInner)
            If elapsed.Width > 0 Then
                Using elapsedPath As GraphicsPath = RoundRect(elapsed, mBorderRoundRectSize)
                    FillVertical(g, elapsedPath, elapsed, elapsedOuter, elapsedInner)
                End Using
            End If
            Using p As New Pen(mColorBarPen)
                g.DrawPath(p, path)
            End Using
        End Using

        Using path As GraphicsPath = RoundRect(thumb, mThumbRoundRectSize)
            FillVertical(g, path, thumb, mColorThumbOuter, mColorThumbInner)
            Using p As New Pen(If(Me.Focused, SystemColors.Highlight, mColorThumbPen))
                g.DrawPath(p, path)
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Fills the path with the outer colour at the top and bottom and the inner colour in the
    ''' middle.
    ''' </summary>
    Private Shared Sub FillVertical(ByVal g As System.Drawing.Graphics, ByVal path As GraphicsPath, ByVal r As Rectangle, ByVal outer As Color, ByVal inner As Color)
        ' An empty rectangle would give an invalid gradient brush, so nothing is drawn.
        If r.Width <= 0 OrElse r.Height <= 0 Then Return
        If outer = inner Then
            Using b As New SolidBrush(outer)
                g.FillPath(b, path)
            End Using
            Return
        End If
        ' The brush rectangle extends 1 px above and below the shape, so its antialiased top and
        ' bottom edges still fall inside the gradient.
        Using b As New LinearGradientBrush(New Rectangle(r.Left, r.Top - 1, r.Width, r.Height + 2), outer, inner, LinearGradientMode.Vertical)
            Dim blend As New ColorBlend(3)
            ' Outer at the top and bottom, blending to inner at the middle.
            blend.Colors = New Color() {outer, inner, outer}
            blend.Positions = New Single() {0.0!, 0.5!, 1.0!}
            b.InterpolationColors = blend
            g.FillPath(b, path)
        End Using
    End Sub

    Private Shared Function RoundRect(ByVal r As Rectangle, ByVal corner As Size) As GraphicsPath
        Dim path As New GraphicsPath()
        ' The arc box is twice the radius but capped to the rectangle: radius 4 on a 6 px bar
        ' gives ch = 6.
        Dim cw As Integer = Math.Min(corner.Width * 2, r.Width)
        Dim ch As Integer = Math.Min(corner.Height * 2, r.Height)
        ' Zero radii or an empty rectangle fall back to a plain rectangle.
        If cw <= 0 OrElse ch <= 0 OrElse r.Width <= 0 OrElse r.Height <= 0 Then
            path.AddRectangle(r)
            Return path
        End If
        ' Corners are added clockwise from the top left. The path joins each arc to the next with
        ' a straight side, and CloseFigure adds the last side.
        path.AddArc(r.Left, r.Top, cw, ch, 180, 90)
        path.AddArc(r.Right - cw, r.Top, cw, ch, 270, 90)
        path.AddArc(r.Right - cw, r.Bottom - ch, cw, ch, 0, 90)
        path.AddArc(r.Left, r.Bottom - ch, cw, ch, 90, 90)
        path.CloseFigure()
        Return path
    End Function
#End Region

End Class
