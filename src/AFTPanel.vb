' Draws the panel's whole surface itself: OnPaintBackground fills the client area with the
' gradient or a solid colour, then OnPaint draws the caption and then the frame on top. The hover
' flag, set by the mouse enter and leave handlers, picks the colour pair that the background uses.
' Every property setter stores its field and calls Invalidate, so a change shows on the next
' paint, and several changes in a row give a single repaint.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D

''' <summary>
''' A panel with a gradient background (the hover colours while the mouse is over it), an optional
''' caption and a frame whose four sides can be shown or hidden one by one.
''' </summary>
Public Class AFTPanel
    Inherits System.Windows.Forms.Panel

    ''' <summary>
    ''' None ends OnPaint before any frame is drawn; FixedSingle draws one line on the edge pixels;
    ''' PictureFrame also draws a second line one pixel further in.
    ''' </summary>
    Public Enum FrameStyleEnum
        None = 0
        FixedSingle = 1
        PictureFrame = 2
    End Enum

#Region "Fields"
    Private mBorderColorDark As Color = SystemColors.ControlDark
    Private mBorderColorLight As Color = SystemColors.Window
    Private mBorderColorShowDarkOnly As Boolean
    Private mBorderShowLeft As Boolean = True
    Private mBorderShowRight As Boolean = True
    Private mBorderShowTop As Boolean = True
    Private mBorderShowBottom As Boolean = True
    Private mCaption As String = ""
    Private mFrameStyle As FrameStyleEnum = FrameStyleEnum.FixedSingle
    Private mGradientAngle As Single = 90.0!
    ''' <summary>
    ''' All four gradient colours start equal, so a new panel is filled with one solid colour and
    ''' the mouse handlers never repaint it until the colours are changed.
    ''' </summary>
    Private mGradientButtonHoverDark As Color = SystemColors.Control
    Private mGradientButtonHoverLight As Color = SystemColors.Control
    Private mGradientButtonNormalDark As Color = SystemColors.Control
    Private mGradientButtonNormalLight As Color = SystemColors.Control
    Private mTextAlign As ContentAlignment = ContentAlignment.MiddleLeft
    ''' <summary>
    ''' Set only by OnMouseEnter and OnMouseLeave, and read only by OnPaintBackground to choose
    ''' between the hover colours and the normal ones.
    ''' </summary>
    Private mHover As Boolean
#End Region

#Region "Properties"
    <Category("_AFT")> Public Property BorderColorDark() As Color
        Get
            Return mBorderColorDark
        End Get
        Set(ByVal Value As Color)
            mBorderColorDark = Value
            Invalidate()
        End Set
    End Property

    <Category("_AFT")> Public Property BorderColorLight() As Color
        Get
            Return mBorderColorLight
        End Get
        Set(ByVal Value As Color)
            mBorderColorLight = Value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' True draws every side in the dark colour; False draws top and left light, bottom and right
    ''' dark.
    ''' </summary>
    <Category("_AFT")> Public Property BorderColorShowDarkOnly() As Boolean
        Get
            Return mBorderColorShowDarkOnly
        End Get
        Set(ByVal Value As Boolean)
            mBorderColorShowDarkOnly = Value
            Invalidate()
        End Set
    End Property

    <Category("_AFT")> Public Property BorderShowLeft() As Boolean
        Get
            Return mBorderShowLeft
        End Get
        Set(ByVal Value As Boolean)
            mBorderShowLeft = Value
            Invalidate()
        End Set
    End Property

    <Category("_AFT")> Public Property BorderShowRight() As Boolean
        Get
            Return mBorderShowRight
        End Get
        Set(ByVal Value As Boolean)
            mBorderShowRight = Value
            Invalidate()
        End Set
    End Property

    <Category("_AFT")> Public Property BorderShowTop() As Boolean
        Get
            Return mBorderShowTop
        End Get
        Set(ByVal Value As Boolean)
            mBorderShowTop = Value
            Invalidate()
        End Set
    End Property

    <Category("_AFT")> Public Property BorderShowBottom() As Boolean
        Get
            Return mBorderShowBottom
        End Get
        Set(ByVal Value As Boolean)
            mBorderShowBottom = Value
            Invalidate()
        End Set
    End Property

    <Category("_AFT")> Public Property Caption() As String
        Get
            Return mCaption
        End Get
        Set(ByVal Value As String)
            ' Nothing is stored as an empty string, so the getter never returns Nothing.
            mCaption = If(Value, "")
            Invalidate()
        End Set
    End Property

    <Category("_AFT")> Public Property FrameStyle() As FrameStyleEnum
        Get
            Return mFrameStyle
        End Get
        Set(ByVal Value As FrameStyleEnum)
            mFrameStyle = Value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Direction of the background gradient in degrees; 90 runs from the light colour at the top to
    ''' the dark colour at the bottom.
    ''' </summary>
    <Category("_AFT")> Public Property GradientAngle() As Single
        Get
            Return mGradientAngle
        End Get
        Set(ByVal Value As Single)
            mGradientAngle = Value
            Invalidate()
        End Set
    End Property

    <Category("_AFT")> Public Property GradientButtonHoverDark() As Color
        Get
            Return mGradientButtonHoverDark
        End Get
        Set(ByVal Value As Color)
            mGradientButtonHoverDark = Value
            Invalidate()
        End Set
    End Property

    <Category("_AFT")> Public Property GradientButtonHoverLight() As Color
        Get
            Return mGradientButtonHoverLight
        End Get
        Set(ByVal Value As Color)
            mGradientButtonHoverLight = Value
            Invalidate()
        End Set
    End Property

    <Category("_AFT")> Public Property GradientButtonNormalDark() As Color
        Get
            Return mGradientButtonNormalDark
        End Get
        Set(ByVal Value As Color)
            mGradientButtonNormalDark = Value
            Invalidate()
        End Set
    End Property

    <Category("_AFT")> Public Property GradientButtonNormalLight() As Color
        Get
            Return mGradientButtonNormalLight
        End Get
        Set(ByVal Value As Color)
            mGradientButtonNormalLight = Value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Where the caption is drawn.
    ''' </summary>
    <Category("_AFT")> Public Property TextAlign() As ContentAlignment
        Get
            Return mTextAlign
        End Get
        Set(ByVal Value As ContentAlignment)
            mTextAlign = Value
            Invalidate()
        End Set
    End Property
#End Region

    Public Sub New()
        MyBase.New()
        ' UserPaint lets the panel paint itself, and double buffering keeps the gradient from
        ' flickering. ResizeRedraw repaints the whole control on each resize, which is needed
        ' because the gradient and the right and bottom frame lines depend on the full size.
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint, True)
    End Sub

    Protected Overrides Sub OnMouseEnter(ByVal e As System.EventArgs)
        MyBase.OnMouseEnter(e)
        mHover = True
        ' Repaints only when the hover and normal colours differ; otherwise the picture would not
        ' change.
        If mGradientButtonHoverLight <> mGradientButtonNormalLight OrElse mGradientButtonHoverDark <> mGradientButtonNormalDark Then Invalidate()
    End Sub

    Protected Overrides Sub OnMouseLeave(ByVal e As System.EventArgs)
        MyBase.OnMouseLeave(e)
        mHover = False
        If mGradientButtonHoverLight <> mGradientButtonNormalLight OrElse mGradientButtonHoverDark <> mGradientButtonNormalDark Then Invalidate()
    End Sub

    Protected Overrides Sub OnPaintBackground(ByVal e As PaintEventArgs)
        Dim r As Rectangle = Me.ClientRectangle
        ' A panel sized to zero width or height draws nothing, and this check also keeps
        ' LinearGradientBrush from throwing on an empty rectangle.
        If r.Width <= 0 OrElse r.Height <= 0 Then Return

        Dim light As Color = If(mHover, mGradientButtonHoverLight, mGradientButtonNormalLight)
        Dim dark As Color = If(mHover, mGradientButtonHoverDark, mGradientButtonNormalDark)
        ' One colour needs no gradient, so a solid brush fills the area.
        If light = dark Then
            Using b As New SolidBrush(light)
                e.Graphics.FillRectangle(b, r)
            End Using
        Else
            ' The angle turns the gradient clockwise from left to right: at 0 the light colour is
            ' on the left and the dark colour on the right.
            Using b As New LinearGradientBrush(r, light, dark, mGradientAngle)
                e.Graphics.FillRectangle(b, r)
            End Using
        End If
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        ' The base call raises Paint, so anything drawn by handlers lies under the caption and
        ' frame drawn next.
        MyBase.OnPaint(e)
        Dim g As System.Drawing.Graphics = e.Graphics

        If mCaption <> "" Then
            Dim textRect As Rectangle = Me.DisplayRectangle
            ' A caption wider than the rectangle stays on one line and is cut with an ellipsis
            ' instead of wrapping.
            Dim flags As TextFormatFlags = TextFormatFlags.SingleLine Or TextFormatFlags.EndEllipsis
            ' The two Selects split the nine ContentAlignment values into one horizontal flag and
            ' one vertical flag. For example, BottomCenter gives HorizontalCenter here and Bottom
            ' from the Case Else below. The Right values, and any value not listed, fall to Right.
            Select Case mTextAlign
                Case ContentAlignment.TopLeft, ContentAlignment.MiddleLeft, ContentAlignment.BottomLeft
                    flags = flags Or TextFormatFlags.Left
                Case ContentAlignment.TopCenter, ContentAlignment.MiddleCenter, ContentAlignment.BottomCenter
                    flags = flags Or TextFormatFlags.HorizontalCenter
                Case Else
                    flags = flags Or TextFormatFlags.Right
            End Select
            Select Case mTextAlign
                Case ContentAlignment.TopLeft, ContentAlignment.TopCenter, ContentAlignment.TopRight
                    flags = flags Or TextFormatFlags.Top
                Case ContentAlignment.MiddleLeft, ContentAlignment.MiddleCenter, ContentAlignment.MiddleRight
                    flags = flags Or TextFormatFlags.VerticalCenter
                Case Else
                    flags = flags Or TextFormatFlags.Bottom
            End Select
            TextRenderer.DrawText(g, mCaption, Me.Font, textRect, Me.ForeColor, flags)
        End If

        ' The caption is already drawn, so a frameless panel still shows its text.
        If mFrameStyle = FrameStyleEnum.None Then Return
        ' With the dark-only option, both frame lines use the dark colour on every side, because
        ' the swapped pair of the picture frame is then also dark and dark.
        Dim lightColor As Color = If(mBorderColorShowDarkOnly, mBorderColorDark, mBorderColorLight)
        DrawFrame(g, 0, lightColor, mBorderColorDark)
        ' The picture frame adds a second, inner line in the opposite colours, so the panel looks
        ' sunk into its frame.
        If mFrameStyle = FrameStyleEnum.PictureFrame Then DrawFrame(g, 1, mBorderColorDark, lightColor)
    End Sub

    ''' <summary>
    ''' Draws the shown sides, inset by the given number of pixels: top and left in topLeft, bottom
    ''' and right in bottomRight.
    ''' </summary>
    Private Sub DrawFrame(ByVal g As System.Drawing.Graphics, ByVal inset As Integer, ByVal topLeft As Color, ByVal bottomRight As Color)
        Dim l As Integer = inset
        Dim t As Integer = inset
        ' The last pixel column is at Width - 1, so using Width would draw off the panel. For a
        ' 100 by 50 client area with inset 1, this gives l=1, t=1, r=98 and b=48.
        Dim r As Integer = Me.ClientSize.Width - 1 - inset
        Dim b As Integer = Me.ClientSize.Height - 1 - inset
        ' A client area too small for the inset would invert the rectangle; for example, width 1
        ' with inset 1 gives r=-1, which is less than l=1, so that line is skipped.
        If r < l OrElse b < t Then Return
        Using pLight As New Pen(topLeft), pDark As New Pen(bottomRight)
            ' Top and left are drawn before bottom and right, so at the top-right and bottom-left
            ' corners the bottomRight colour is drawn over the topLeft one.
            If mBorderShowTop Then g.DrawLine(pLight, l, t, r, t)
            If mBorderShowLeft Then g.DrawLine(pLight, l, t, l, b)
            If mBorderShowBottom Then g.DrawLine(pDark, l, b, r, b)
            If mBorderShowRight Then g.DrawLine(pDark, r, t, r, b)
        End Using
    End Sub

End Class
