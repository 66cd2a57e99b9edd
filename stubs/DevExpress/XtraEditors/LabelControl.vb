' Stand-in for DevExpress.XtraEditors.LabelControl (on Label) and HyperlinkClickEventArgs.
' With AllowHtmlString the text may carry the suite's HTML-like tags: <b> <i> <u> <s>,
' <color=name|#rrggbb|r,g,b>, <size=n>, <br> and <href=link>text</href>; the label lays the text
' out itself (wrapping at word boundaries unless WordWrap is NoWrap) and clicking a link raises
' HyperlinkClick with the link. AutoSizeMode Vertical grows the height to fit the text.
Imports System.ComponentModel
Imports System.Text.RegularExpressions
Imports DevExpress.Utils

Namespace DevExpress.Utils

    Public Class HyperlinkClickEventArgs
        Inherits EventArgs
        Public Sub New(link As String, text As String, mouseArgs As MouseEventArgs)
            Me.Link = link
            Me.Text = text
            Me.MouseArgs = mouseArgs
        End Sub
        ''' <summary>The href value of the clicked link.</summary>
        Public ReadOnly Property Link As String
        ''' <summary>The clicked link's text.</summary>
        Public ReadOnly Property Text As String
        Public ReadOnly Property MouseArgs As MouseEventArgs
    End Class
    Public Delegate Sub HyperlinkClickEventHandler(sender As Object, e As HyperlinkClickEventArgs)

End Namespace

Namespace DevExpress.XtraEditors

    Public Enum LabelAutoSizeMode
        [Default] = 0
        None = 1
        Horizontal = 2
        Vertical = 3
    End Enum

    Public Enum LabelLineOrientation
        [Default] = 0
        Horizontal = 1
        Vertical = 2
    End Enum

    ''' <summary>A label; with AllowHtmlString it shows formatted text with clickable links.</summary>
    Public Class LabelControl
        Inherits Label

        Private ReadOnly _appearance As New AppearanceObject()
        Private _allowHtml As Boolean
        Private _autoSizeMode As LabelAutoSizeMode = LabelAutoSizeMode.Default
        Private _borderStyle As DevExpress.XtraEditors.Controls.BorderStyles = DevExpress.XtraEditors.Controls.BorderStyles.Default
        Private _lineOrientation As LabelLineOrientation = LabelLineOrientation.Default
        Private _layout As List(Of Run)
        Private _layoutWidth As Integer = -1
        Private _layoutHeight As Integer

        Public Event HyperlinkClick As HyperlinkClickEventHandler

        Public Sub New()
            SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer, True)
            AddHandler _appearance.Changed, Sub() OnAppearanceChanged()
        End Sub

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property Appearance As AppearanceObject
            Get
                Return _appearance
            End Get
        End Property

        ''' <summary>Reads the text as HTML-like markup.</summary>
        Public Property AllowHtmlString As Boolean
            Get
                Return _allowHtml
            End Get
            Set(value As Boolean)
                _allowHtml = value
                InvalidateLayout()
            End Set
        End Property

        ''' <summary>Whether the tooltip text may hold the same markup.</summary>
        Public Property AllowHtmlTextInToolTip As DefaultBoolean = DefaultBoolean.Default

        Public Shadows Property AutoSizeMode As LabelAutoSizeMode
            Get
                Return _autoSizeMode
            End Get
            Set(value As LabelAutoSizeMode)
                _autoSizeMode = value
                ' With AllowHtmlString on, WinForms auto-sizing stays off even in Horizontal or
                ' Default mode, so a markup label keeps the width it was given. DevExpress sizes a
                ' Horizontal label to its formatted text. The base AutoSize is worked out only
                ' when this property is set, not when AllowHtmlString changes later.
                MyBase.AutoSize = (value = LabelAutoSizeMode.Horizontal OrElse value = LabelAutoSizeMode.Default) AndAlso Not _allowHtml
                InvalidateLayout()
            End Set
        End Property

        Public Shadows Property BorderStyle As DevExpress.XtraEditors.Controls.BorderStyles
            Get
                Return _borderStyle
            End Get
            Set(value As DevExpress.XtraEditors.Controls.BorderStyles)
                _borderStyle = value
                Select Case value
                    Case DevExpress.XtraEditors.Controls.BorderStyles.NoBorder, DevExpress.XtraEditors.Controls.BorderStyles.Default
                        MyBase.BorderStyle = Windows.Forms.BorderStyle.None
                    Case DevExpress.XtraEditors.Controls.BorderStyles.Style3D
                        MyBase.BorderStyle = Windows.Forms.BorderStyle.Fixed3D
                    Case Else
                        MyBase.BorderStyle = Windows.Forms.BorderStyle.FixedSingle
                End Select
            End Set
        End Property

        ''' <summary>Direction of the line drawn beside the text (or alone when there is no text).</summary>
        Public Property LineOrientation As LabelLineOrientation
            Get
                Return _lineOrientation
            End Get
            Set(value As LabelLineOrientation)
                _lineOrientation = value
                Invalidate()
            End Set
        End Property

        Private Sub OnAppearanceChanged()
            _appearance.ApplyTo(Me)
            TextAlign = _appearance.TextOptions.ToContentAlignment(HorzAlignment.Near)
            InvalidateLayout()
        End Sub

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            InvalidateLayout()
        End Sub

        Protected Overrides Sub OnFontChanged(e As EventArgs)
            MyBase.OnFontChanged(e)
            InvalidateLayout()
        End Sub

        Protected Overrides Sub OnSizeChanged(e As EventArgs)
            MyBase.OnSizeChanged(e)
            If ClientSize.Width <> _layoutWidth Then InvalidateLayout()
        End Sub

        Private Sub InvalidateLayout()
            _layout = Nothing
            _layoutWidth = -1
            ' The height grows to fit only for markup text; with AllowHtmlString off, a Vertical
            ' label keeps its set height here, whereas DevExpress also grows a Vertical-mode label
            ' to fit wrapped plain text.
            If _allowHtml AndAlso _autoSizeMode = LabelAutoSizeMode.Vertical AndAlso IsHandleCreated Then
                EnsureLayout()
                Dim h = _layoutHeight + Padding.Vertical + (Height - ClientSize.Height)
                If h <> Height Then Height = h
            End If
            Invalidate()
        End Sub

        ' ------------------------------------------------------------ markup layout

        Private Class Run
            Public Text As String
            Public Font As Font
            Public Color As Color
            Public Link As String
            Public Bounds As Rectangle
        End Class

        Private Shared ReadOnly TagPattern As New Regex("<(/?)(\w+)(?:=([^>]*))?>|([^<]+)|(<)", RegexOptions.Compiled)

        Private Function ParseColor(s As String, fallback As Color) As Color
            s = s.Trim().Trim(""""c)
            Try
                If s.StartsWith("#") Then Return ColorTranslator.FromHtml(s)
                Dim parts = s.Split(","c)
                If parts.Length = 3 Then Return Color.FromArgb(CInt(parts(0)), CInt(parts(1)), CInt(parts(2)))
                Dim c = Color.FromName(s)
                If c.IsKnownColor Then Return c
            Catch ex As Exception
            End Try
            Return fallback
        End Function

        ''' <summary>Splits the markup into words (with their style) and places them line by line.</summary>
        Private Sub EnsureLayout()
            Dim width = Math.Max(1, ClientSize.Width - Padding.Horizontal)
            If _layout IsNot Nothing AndAlso _layoutWidth = ClientSize.Width Then Return
            _layoutWidth = ClientSize.Width
            _layout = New List(Of Run)
            Dim baseFont = If(_appearance.Options.UseFont, _appearance.Font, Font)
            Dim wrap = _appearance.TextOptions.WordWrap <> WordWrap.NoWrap
            Dim bold = 0, italic = 0, underline = 0, strike = 0
            Dim colors As New Stack(Of Color)
            Dim sizes As New Stack(Of Single)
            Dim link As String = Nothing
            Dim x = 0, y = 0, lineHeight = 0
            Dim line As New List(Of Run)
            Dim flushLine = Sub()
                                For Each r In line
                                    r.Bounds = New Rectangle(r.Bounds.X, y + (lineHeight - r.Bounds.Height), r.Bounds.Width, r.Bounds.Height)
                                Next
                                y += If(lineHeight = 0, baseFont.Height, lineHeight)
                                x = 0 : lineHeight = 0
                                line.Clear()
                            End Sub
            Dim text = Me.Text.Replace(vbCrLf, vbLf).Replace(vbCr, vbLf)
            Using g = CreateGraphics()
                For Each m As Match In TagPattern.Matches(text)
                    If m.Groups(2).Success Then
                        Dim closing = m.Groups(1).Value = "/"
                        Dim tag = m.Groups(2).Value.ToLowerInvariant()
                        Dim arg = If(m.Groups(3).Success, m.Groups(3).Value, Nothing)
                        Dim d = If(closing, -1, 1)
                        ' Any tag name not listed here falls through and has no effect. The
                        ' suite's own formatting also knows tags such as backcolor and image,
                        ' which draw nothing in this label.
                        Select Case tag
                            Case "b" : bold = Math.Max(0, bold + d)
                            Case "i" : italic = Math.Max(0, italic + d)
                            Case "u" : underline = Math.Max(0, underline + d)
                            Case "s" : strike = Math.Max(0, strike + d)
                            Case "color"
                                If closing Then
                                    If colors.Count > 0 Then colors.Pop()
                                ElseIf arg IsNot Nothing Then
                                    colors.Push(ParseColor(arg, ForeColor))
                                End If
                            Case "size"
                                If closing Then
                                    If sizes.Count > 0 Then sizes.Pop()
                                ElseIf arg IsNot Nothing Then
                                    Dim sz As Single
                                    Dim a = arg.Trim()
                                    If a.StartsWith("+") OrElse a.StartsWith("-") Then
                                        If Single.TryParse(a, sz) Then sizes.Push(baseFont.Size + sz)
                                    ElseIf Single.TryParse(a, sz) Then
                                        sizes.Push(sz)
                                    End If
                                End If
                            Case "href"
                                link = If(closing, Nothing, If(arg, "").Trim().Trim(""""c))
                            Case "br"
                                If Not closing Then flushLine()
                        End Select
                        Continue For
                    End If
                    Dim chunk = If(m.Groups(4).Success, m.Groups(4).Value, "<")
                    chunk = System.Net.WebUtility.HtmlDecode(chunk)
                    Dim style = FontStyle.Regular
                    If bold > 0 Then style = style Or FontStyle.Bold
                    If italic > 0 Then style = style Or FontStyle.Italic
                    If underline > 0 OrElse link IsNot Nothing Then style = style Or FontStyle.Underline
                    If strike > 0 Then style = style Or FontStyle.Strikeout
                    Dim f = New Font(baseFont.FontFamily, If(sizes.Count > 0, sizes.Peek(), baseFont.Size), style)
                    Dim col = If(link IsNot Nothing AndAlso colors.Count = 0, Color.Blue, If(colors.Count > 0, colors.Peek(), ForeColor))
                    Dim lines = chunk.Split(ChrW(10))
                    For li = 0 To lines.Length - 1
                        If li > 0 Then flushLine()
                        For Each word In Regex.Split(lines(li), "(?<=\s)")
                            If word.Length = 0 Then Continue For
                            Dim sz = TextRenderer.MeasureText(g, word, f, New Size(Integer.MaxValue, Integer.MaxValue), TextFormatFlags.NoPadding Or TextFormatFlags.NoPrefix)
                            If wrap AndAlso x > 0 AndAlso x + sz.Width > width AndAlso word.Trim().Length > 0 Then flushLine()
                            Dim r As New Run With {.Text = word, .Font = f, .Color = col, .Link = link, .Bounds = New Rectangle(x, y, sz.Width, sz.Height)}
                            line.Add(r)
                            _layout.Add(r)
                            x += sz.Width
                            lineHeight = Math.Max(lineHeight, sz.Height)
                        Next
                    Next
                Next
            End Using
            If line.Count > 0 Then flushLine()
            _layoutHeight = y
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            If Not _allowHtml Then
                MyBase.OnPaint(e)
                DrawLine(e.Graphics)
                Return
            End If
            EnsureLayout()
            Dim offsetY = Padding.Top
            Select Case _appearance.TextOptions.VAlignment
                Case VertAlignment.Center, VertAlignment.Default
                    If _autoSizeMode <> LabelAutoSizeMode.Vertical Then offsetY = Padding.Top + Math.Max(0, (ClientSize.Height - Padding.Vertical - _layoutHeight) \ 2)
                Case VertAlignment.Bottom
                    offsetY = Math.Max(Padding.Top, ClientSize.Height - Padding.Bottom - _layoutHeight)
            End Select
            For Each r In _layout
                Dim b = r.Bounds
                b.Offset(Padding.Left, offsetY)
                TextRenderer.DrawText(e.Graphics, r.Text, r.Font, b.Location, If(Enabled, r.Color, SystemColors.GrayText), TextFormatFlags.NoPadding Or TextFormatFlags.NoPrefix)
            Next
        End Sub

        Private Sub DrawLine(g As Graphics)
            If _lineOrientation = LabelLineOrientation.Default Then Return
            Using p As New Pen(SystemColors.ControlDark)
                If _lineOrientation = LabelLineOrientation.Horizontal Then
                    Dim textWidth = If(Text.Length = 0, 0, TextRenderer.MeasureText(Text, Font).Width + 4)
                    Dim yMid = ClientSize.Height \ 2
                    If textWidth < ClientSize.Width Then g.DrawLine(p, textWidth, yMid, ClientSize.Width, yMid)
                Else
                    Dim xMid = ClientSize.Width \ 2
                    g.DrawLine(p, xMid, 0, xMid, ClientSize.Height)
                End If
            End Using
        End Sub

        Private Function LinkAt(pt As Point) As Run
            If Not _allowHtml OrElse _layout Is Nothing Then Return Nothing
            Dim offsetY = Padding.Top
            If _appearance.TextOptions.VAlignment = VertAlignment.Bottom Then offsetY = Math.Max(Padding.Top, ClientSize.Height - Padding.Bottom - _layoutHeight)
            If (_appearance.TextOptions.VAlignment = VertAlignment.Center OrElse _appearance.TextOptions.VAlignment = VertAlignment.Default) AndAlso _autoSizeMode <> LabelAutoSizeMode.Vertical Then
                offsetY = Padding.Top + Math.Max(0, (ClientSize.Height - Padding.Vertical - _layoutHeight) \ 2)
            End If
            For Each r In _layout
                If r.Link Is Nothing Then Continue For
                Dim b = r.Bounds
                b.Offset(Padding.Left, offsetY)
                If b.Contains(pt) Then Return r
            Next
            Return Nothing
        End Function

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            Cursor = If(LinkAt(e.Location) IsNot Nothing, Cursors.Hand, Cursors.Default)
        End Sub

        Protected Overrides Sub OnMouseClick(e As MouseEventArgs)
            MyBase.OnMouseClick(e)
            Dim r = LinkAt(e.Location)
            If r Is Nothing Then Return
            ' The link's whole text is the words sharing its href next to the clicked one.
            Dim words = _layout.Where(Function(x) x.Link = r.Link).Select(Function(x) x.Text)
            RaiseEvent HyperlinkClick(Me, New HyperlinkClickEventArgs(r.Link, String.Concat(words).Trim(), e))
        End Sub

        Protected Overrides Sub OnHandleCreated(e As EventArgs)
            MyBase.OnHandleCreated(e)
            InvalidateLayout()
        End Sub
    End Class

End Namespace
