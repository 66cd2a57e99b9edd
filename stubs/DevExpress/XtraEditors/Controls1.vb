' Stand-in for DevExpress.XtraEditors panels and buttons: XtraPanel (on Panel), XtraScrollableControl
' (on ScrollableControl), DropDownButton (on Button, with an arrow part that raises ArrowButtonClick
' instead of Click), SplitContainerControl (on SplitContainer, with SplitGroupPanel panels),
' RangeControl (a two-thumb range selector for a client such as a chart), TileGroup,
' XtraMessageBox (on MessageBox) and the enums these use.
Imports System.ComponentModel
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Controls

Namespace DevExpress.XtraEditors

    Public Enum ImageAlignToText
        None = 0
        LeftTop = 1
        LeftCenter = 2
        LeftBottom = 3
        RightTop = 4
        RightCenter = 5
        RightBottom = 6
        TopLeft = 7
        TopCenter = 8
        TopRight = 9
        BottomLeft = 10
        BottomCenter = 11
        BottomRight = 12
    End Enum

    Public Enum ImageLocation
        [Default] = 0
        TopLeft = 1
        TopCenter = 2
        TopRight = 3
        MiddleLeft = 4
        MiddleCenter = 5
        MiddleRight = 6
        BottomLeft = 7
        BottomCenter = 8
        BottomRight = 9
    End Enum

    Public Enum SplitCollapsePanel
        None = 0
        Panel1 = 1
        Panel2 = 2
    End Enum

    ''' <summary>A panel.</summary>
    Public Class XtraPanel
        Inherits Panel
    End Class

    ''' <summary>A panel that scrolls its content (AutoScroll on).</summary>
    Public Class XtraScrollableControl
        Inherits ScrollableControl

        Private ReadOnly _appearance As New AppearanceObject()

        Public Sub New()
            AutoScroll = True
            SetStyle(ControlStyles.SupportsTransparentBackColor Or ControlStyles.OptimizedDoubleBuffer, True)
            AddHandler _appearance.Changed, Sub() _appearance.ApplyTo(Me)
        End Sub

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property Appearance As AppearanceObject
            Get
                Return _appearance
            End Get
        End Property
    End Class

    ''' <summary>Image settings of a button: the image and where it sits relative to the text.</summary>
    Public Class SimpleButtonImageOptions
        Friend Event Changed As EventHandler
        Private _image As Image
        Private _align As ImageAlignToText = ImageAlignToText.None
        Private _location As ImageLocation = ImageLocation.Default

        Private Sub OnChanged()
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        Public Property Image As Image
            Get
                Return _image
            End Get
            Set(value As Image)
                _image = value
                OnChanged()
            End Set
        End Property

        Public Property ImageToTextAlignment As ImageAlignToText
            Get
                Return _align
            End Get
            Set(value As ImageAlignToText)
                _align = value
                OnChanged()
            End Set
        End Property

        ''' <summary>Where the image sits when it is not aligned to the text.</summary>
        Public Property Location As ImageLocation
            Get
                Return _location
            End Get
            Set(value As ImageLocation)
                _location = value
                OnChanged()
            End Set
        End Property
    End Class

    ''' <summary>A button with a drop-down arrow at its right: clicking the arrow raises ArrowButtonClick, clicking the rest raises Click.</summary>
    Public Class DropDownButton
        Inherits Button

        Private Const ArrowWidth As Integer = 16
        Private ReadOnly _appearance As New AppearanceObject()
        Private ReadOnly _imageOptions As New SimpleButtonImageOptions()
        Private ReadOnly _lookAndFeel As New DevExpress.LookAndFeel.UserLookAndFeel(Me)
        Private _arrowPressed As Boolean

        Public Event ArrowButtonClick As EventHandler

        Public Sub New()
            AddHandler _appearance.Changed, Sub() ApplyAppearance()
            AddHandler _imageOptions.Changed, Sub() ApplyImage()
            Padding = New Padding(0, 0, ArrowWidth, 0)
        End Sub

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property Appearance As AppearanceObject
            Get
                Return _appearance
            End Get
        End Property
        ''' <summary>
        ''' In this stub these state appearances are only stored: nothing reads them or listens to
        ''' their changes, whereas DevExpress draws the button with them when it is disabled,
        ''' hovered, pressed or showing its drop-down part.
        ''' </summary>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property AppearanceDisabled As New AppearanceObject()
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property AppearanceHovered As New AppearanceObject()
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property AppearancePressed As New AppearanceObject()
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property AppearanceDropDown As New AppearanceObject()
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property AppearanceDropDownHovered As New AppearanceObject()

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property ImageOptions As SimpleButtonImageOptions
            Get
                Return _imageOptions
            End Get
        End Property

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property LookAndFeel As DevExpress.LookAndFeel.UserLookAndFeel
            Get
                ' The button never reads this look-and-feel object, so it has no effect on drawing
                ' here, while in DevExpress it chooses the skin the button is painted with.
                Return _lookAndFeel
            End Get
        End Property

        Private _buttonStyle As BorderStyles = BorderStyles.Default
        ''' <summary>The border style: Office2003, Flat and UltraFlat draw a flat button, the rest a standard one.</summary>
        Public Property ButtonStyle As BorderStyles
            Get
                Return _buttonStyle
            End Get
            Set(value As BorderStyles)
                _buttonStyle = value
                Select Case value
                    Case BorderStyles.Office2003, BorderStyles.Flat, BorderStyles.UltraFlat, BorderStyles.HotFlat, BorderStyles.Simple
                        FlatStyle = FlatStyle.Flat
                    Case BorderStyles.NoBorder
                        FlatStyle = FlatStyle.Flat
                        FlatAppearance.BorderSize = 0
                    Case Else
                        FlatStyle = FlatStyle.Standard
                End Select
                ApplyAppearance()
            End Set
        End Property

        Private Sub ApplyAppearance()
            _appearance.ApplyTo(Me)
            If FlatStyle = FlatStyle.Flat AndAlso _appearance.Options.UseBorderColor AndAlso Not _appearance.BorderColor.IsEmpty Then
                FlatAppearance.BorderColor = _appearance.BorderColor
            End If
            TextAlign = _appearance.TextOptions.ToContentAlignment(HorzAlignment.Center)
        End Sub

        Private Sub ApplyImage()
            Image = _imageOptions.Image
            Select Case _imageOptions.ImageToTextAlignment
                Case ImageAlignToText.TopCenter, ImageAlignToText.TopLeft, ImageAlignToText.TopRight
                    TextImageRelation = TextImageRelation.ImageAboveText
                    ImageAlign = ContentAlignment.TopCenter
                Case ImageAlignToText.BottomCenter, ImageAlignToText.BottomLeft, ImageAlignToText.BottomRight
                    TextImageRelation = TextImageRelation.TextAboveImage
                    ImageAlign = ContentAlignment.BottomCenter
                Case ImageAlignToText.RightTop, ImageAlignToText.RightCenter, ImageAlignToText.RightBottom
                    TextImageRelation = TextImageRelation.TextBeforeImage
                Case ImageAlignToText.LeftTop, ImageAlignToText.LeftCenter, ImageAlignToText.LeftBottom
                    TextImageRelation = TextImageRelation.ImageBeforeText
                Case Else
                    TextImageRelation = TextImageRelation.Overlay
                    ImageAlign = LocationToAlignment(_imageOptions.Location)
            End Select
        End Sub

        Private Shared Function LocationToAlignment(l As ImageLocation) As ContentAlignment
            Select Case l
                Case ImageLocation.TopLeft : Return ContentAlignment.TopLeft
                Case ImageLocation.TopCenter : Return ContentAlignment.TopCenter
                Case ImageLocation.TopRight : Return ContentAlignment.TopRight
                Case ImageLocation.MiddleLeft : Return ContentAlignment.MiddleLeft
                Case ImageLocation.MiddleRight : Return ContentAlignment.MiddleRight
                Case ImageLocation.BottomLeft : Return ContentAlignment.BottomLeft
                Case ImageLocation.BottomCenter : Return ContentAlignment.BottomCenter
                Case ImageLocation.BottomRight : Return ContentAlignment.BottomRight
                Case Else : Return ContentAlignment.MiddleCenter
            End Select
        End Function

        Private ReadOnly Property ArrowBounds As Rectangle
            Get
                Return New Rectangle(ClientSize.Width - ArrowWidth, 0, ArrowWidth, ClientSize.Height)
            End Get
        End Property

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            _arrowPressed = e.Button = MouseButtons.Left AndAlso ArrowBounds.Contains(e.Location)
            MyBase.OnMouseDown(e)
        End Sub

        ''' <summary>A click on the arrow part raises ArrowButtonClick only.</summary>
        Protected Overrides Sub OnClick(e As EventArgs)
            If _arrowPressed Then
                _arrowPressed = False
                ' Only the event is raised here and nothing drops down, whereas the DevExpress
                ' DropDownButton also opens the popup set as its DropDownControl when the arrow is
                ' clicked.
                RaiseEvent ArrowButtonClick(Me, EventArgs.Empty)
                Return
            End If
            MyBase.OnClick(e)
        End Sub

        Protected Overrides Sub OnPaint(pevent As PaintEventArgs)
            MyBase.OnPaint(pevent)
            Dim r = ArrowBounds
            Dim g = pevent.Graphics
            Using pen As New Pen(If(Enabled, SystemColors.ControlDark, SystemColors.GrayText))
                g.DrawLine(pen, r.Left, r.Top + 4, r.Left, r.Bottom - 5)
            End Using
            Dim cx = r.Left + r.Width \ 2
            Dim cy = r.Top + r.Height \ 2
            Dim tri = {New Point(cx - 4, cy - 2), New Point(cx + 4, cy - 2), New Point(cx, cy + 2)}
            Using b As New SolidBrush(If(Enabled, ForeColor, SystemColors.GrayText))
                g.FillPolygon(b, tri)
            End Using
        End Sub
    End Class

    ''' <summary>One side of a SplitContainerControl: a panel with an optional caption bar.</summary>
    <ToolboxItem(False)>
    Public Class SplitGroupPanel
        Inherits XtraPanel

        Private ReadOnly _owner As SplitContainerControl
        Private ReadOnly _isPanel1 As Boolean
        Private ReadOnly _appearance As New AppearanceObject()
        Private ReadOnly _appearanceCaption As New AppearanceObject()
        Private _showCaption As Boolean
        Private _borderStyle As BorderStyles = BorderStyles.Default

        Friend Sub New(owner As SplitContainerControl, isPanel1 As Boolean)
            _owner = owner
            _isPanel1 = isPanel1
            Dock = DockStyle.Fill
            SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer, True)
            AddHandler _appearance.Changed, Sub() _appearance.ApplyTo(Me)
            AddHandler _appearanceCaption.Changed, Sub() Invalidate()
        End Sub

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property Appearance As AppearanceObject
            Get
                Return _appearance
            End Get
        End Property

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property AppearanceCaption As AppearanceObject
            Get
                Return _appearanceCaption
            End Get
        End Property

        ''' <summary>Shows the panel's Text in a caption bar at its top.</summary>
        Public Property ShowCaption As Boolean
            Get
                Return _showCaption AndAlso _owner.ShowCaption
            End Get
            Set(value As Boolean)
                _showCaption = value
                UpdateCaptionSpace()
            End Set
        End Property

        Public Shadows Property BorderStyle As BorderStyles
            Get
                Return _borderStyle
            End Get
            Set(value As BorderStyles)
                _borderStyle = value
                MyBase.BorderStyle = If(value = BorderStyles.NoBorder OrElse value = BorderStyles.Default, Windows.Forms.BorderStyle.None, Windows.Forms.BorderStyle.FixedSingle)
            End Set
        End Property

        ''' <summary>The least size (height or width, along the split) this side may be given.</summary>
        Public Property MinSize As Integer
            Get
                Return If(_isPanel1, _owner.Panel1MinSize, _owner.Panel2MinSize)
            End Get
            Set(value As Integer)
                If _isPanel1 Then _owner.Panel1MinSize = value Else _owner.Panel2MinSize = value
            End Set
        End Property

        Public Overrides Property Text As String
            Get
                Return MyBase.Text
            End Get
            Set(value As String)
                MyBase.Text = value
                Invalidate()
            End Set
        End Property

        Private ReadOnly Property CaptionHeight As Integer
            Get
                Return If(ShowCaption, Font.Height + 6, 0)
            End Get
        End Property

        Friend Sub UpdateCaptionSpace()
            Padding = New Padding(0, CaptionHeight, 0, 0)
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            If Not ShowCaption Then Return
            Dim r As New Rectangle(0, 0, ClientSize.Width, CaptionHeight)
            Dim back = If(_appearanceCaption.Options.UseBackColor AndAlso Not _appearanceCaption.BackColor.IsEmpty AndAlso _appearanceCaption.BackColor.A > 0, _appearanceCaption.BackColor, SystemColors.ControlLight)
            Using b As New SolidBrush(back)
                e.Graphics.FillRectangle(b, r)
            End Using
            Dim fore = If(_appearanceCaption.Options.UseForeColor AndAlso Not _appearanceCaption.ForeColor.IsEmpty, _appearanceCaption.ForeColor, ForeColor)
            TextRenderer.DrawText(e.Graphics, Text, If(_appearanceCaption.Options.UseFont, _appearanceCaption.Font, Font), Rectangle.Inflate(r, -3, 0), fore, TextFormatFlags.VerticalCenter Or TextFormatFlags.Left Or TextFormatFlags.EndEllipsis)
        End Sub
    End Class

    ''' <summary>Two panels with a movable splitter between them.</summary>
    Public Class SplitContainerControl
        Inherits SplitContainer

        Private ReadOnly _panel1 As SplitGroupPanel
        Private ReadOnly _panel2 As SplitGroupPanel
        Private _showCaption As Boolean

        Public Sub New()
            _panel1 = New SplitGroupPanel(Me, True)
            _panel2 = New SplitGroupPanel(Me, False)
            MyBase.Panel1.Controls.Add(_panel1)
            MyBase.Panel2.Controls.Add(_panel2)
            Orientation = Orientation.Vertical
        End Sub

        Public Shadows ReadOnly Property Panel1 As SplitGroupPanel
            Get
                Return _panel1
            End Get
        End Property

        Public Shadows ReadOnly Property Panel2 As SplitGroupPanel
            Get
                Return _panel2
            End Get
        End Property

        ''' <summary>True places the panels side by side, False one above the other.</summary>
        Public Property Horizontal As Boolean
            Get
                Return Orientation = Orientation.Vertical
            End Get
            Set(value As Boolean)
                Orientation = If(value, Orientation.Vertical, Orientation.Horizontal)
            End Set
        End Property

        ''' <summary>Which panel the collapse button hides.</summary>
        Public Property CollapsePanel As SplitCollapsePanel = SplitCollapsePanel.None

        ''' <summary>Lets the panels show their captions (each panel's ShowCaption decides).</summary>
        Public Property ShowCaption As Boolean
            Get
                Return _showCaption
            End Get
            Set(value As Boolean)
                _showCaption = value
                _panel1.UpdateCaptionSpace()
                _panel2.UpdateCaptionSpace()
            End Set
        End Property

        ''' <summary>Distance of the splitter from the first panel's edge, kept inside the allowed range.</summary>
        Public Property SplitterPosition As Integer
            Get
                Return SplitterDistance
            End Get
            Set(value As Integer)
                Dim total = If(Orientation = Orientation.Vertical, Width, Height)
                Dim max = total - Panel2MinSize - SplitterWidth
                Dim v = Math.Max(Panel1MinSize, Math.Min(max, value))
                If v < Panel1MinSize Then Return
                Try
                    SplitterDistance = v
                Catch ex As ArgumentOutOfRangeException
                    ' Not laid out yet: the size is too small for any position.
                Catch ex As InvalidOperationException
                End Try
            End Set
        End Property
    End Class

    ''' <summary>What a RangeControl's client does with the range the user picks (fractions 0-1 of its whole range).</summary>
    Public Interface IRangeControlClient
        Sub OnRangeChanged(minimum As Double, maximum As Double)
    End Interface

    ''' <summary>A bar with two thumbs for picking a part of a range; the client (e.g. a chart) is told the part picked.</summary>
    Public Class RangeControl
        Inherits Control

        Private _min As Double = 0
        Private _max As Double = 1
        Private _drag As Integer ' 0 none, 1 left thumb, 2 right thumb, 3 whole range
        Private _dragStartX As Integer
        Private _dragStartMin, _dragStartMax As Double
        Private Const ThumbWidth As Integer = 8

        Public Sub New()
            SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint, True)
            Height = 30
        End Sub

        ''' <summary>The control whose range is picked; told of each new range if it implements IRangeControlClient.</summary>
        Public Property Client As Object

        Private ReadOnly Property Track As Rectangle
            Get
                Return New Rectangle(ThumbWidth, 2, Math.Max(1, ClientSize.Width - 2 * ThumbWidth), Math.Max(1, ClientSize.Height - 4))
            End Get
        End Property

        Private Function XOf(f As Double) As Integer
            Return Track.Left + CInt(f * Track.Width)
        End Function

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim t = Track
            e.Graphics.FillRectangle(SystemBrushes.ControlLight, t)
            Dim sel = Rectangle.FromLTRB(XOf(_min), t.Top, XOf(_max), t.Bottom)
            Using b As New SolidBrush(Color.FromArgb(90, SystemColors.Highlight))
                e.Graphics.FillRectangle(b, sel)
            End Using
            e.Graphics.FillRectangle(SystemBrushes.ControlDark, New Rectangle(sel.Left - ThumbWidth, t.Top, ThumbWidth, t.Height))
            e.Graphics.FillRectangle(SystemBrushes.ControlDark, New Rectangle(sel.Right, t.Top, ThumbWidth, t.Height))
            e.Graphics.DrawRectangle(SystemPens.ControlDarkDark, New Rectangle(t.Left, t.Top, t.Width - 1, t.Height - 1))
        End Sub

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            If e.Button <> MouseButtons.Left Then Return
            Dim l = XOf(_min), r = XOf(_max)
            If e.X >= l - ThumbWidth AndAlso e.X < l Then
                _drag = 1
            ElseIf e.X > r AndAlso e.X <= r + ThumbWidth Then
                _drag = 2
            ElseIf e.X >= l AndAlso e.X <= r Then
                _drag = 3
            Else
                _drag = 0
            End If
            _dragStartX = e.X
            _dragStartMin = _min
            _dragStartMax = _max
            Capture = _drag <> 0
        End Sub

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            If _drag <> 0 Then
                Dim d = (e.X - _dragStartX) / CDbl(Track.Width)
                Const minSpan As Double = 0.01
                Select Case _drag
                    Case 1 : _min = Math.Max(0, Math.Min(_max - minSpan, _dragStartMin + d))
                    Case 2 : _max = Math.Min(1, Math.Max(_min + minSpan, _dragStartMax + d))
                    Case 3
                        Dim span = _dragStartMax - _dragStartMin
                        _min = Math.Max(0, Math.Min(1 - span, _dragStartMin + d))
                        _max = _min + span
                End Select
                Invalidate()
            End If
            MyBase.OnMouseMove(e)
        End Sub

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            If _drag <> 0 Then
                _drag = 0
                Capture = False
                ' The client learns the range only when the mouse is released, and only through
                ' this one method with fractions from 0 to 1; the stub has no SelectedRange
                ' property or RangeChanged event as the DevExpress RangeControl does.
                TryCast(Client, IRangeControlClient)?.OnRangeChanged(_min, _max)
            End If
            MyBase.OnMouseUp(e)
        End Sub
    End Class

    ''' <summary>A named group of tiles.</summary>
    Public Class TileGroup
        Inherits Component
        ''' <summary>
        ''' The stub's group keeps only a name and holds no tiles, unlike the DevExpress TileGroup,
        ''' which has an Items collection.
        ''' </summary>
        Public Property Name As String = ""
    End Class

    ''' <summary>Message boxes (shown with the WinForms MessageBox).</summary>
    Public NotInheritable Class XtraMessageBox
        Private Sub New()
        End Sub

        Public Shared Function Show(text As String) As DialogResult
            ' Each overload forwards to the WinForms MessageBox, so the dialog is the standard
            ' system one rather than the skinned form the DevExpress XtraMessageBox draws.
            Return MessageBox.Show(text)
        End Function
        Public Shared Function Show(text As String, caption As String) As DialogResult
            Return MessageBox.Show(text, caption)
        End Function
        Public Shared Function Show(text As String, caption As String, buttons As MessageBoxButtons) As DialogResult
            Return MessageBox.Show(text, caption, buttons)
        End Function
        Public Shared Function Show(text As String, caption As String, buttons As MessageBoxButtons, icon As MessageBoxIcon) As DialogResult
            Return MessageBox.Show(text, caption, buttons, icon)
        End Function
        Public Shared Function Show(owner As IWin32Window, text As String, caption As String, buttons As MessageBoxButtons, icon As MessageBoxIcon) As DialogResult
            Return MessageBox.Show(owner, text, caption, buttons, icon)
        End Function
    End Class

End Namespace
