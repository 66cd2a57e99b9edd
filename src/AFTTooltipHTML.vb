''' <summary>
''' Two pop-ups show an HTML fragment, usually a table, next to a control. AFTTooltipHTML1 is a
''' drop-down that hosts a WebBrowser and sizes itself to the rendered body height. AFTTooltipHTML2
''' is an owner-drawn ToolTip that paints a bitmap of its browser, using a size measured in
''' ShowToolTipHTML. Both wrap the fragment in the same page with a fixed font and a one-pixel
''' border. When the browser has no Document, both fall back to the plain text from PlainText.
''' </summary>
Public Class AFTTooltipHTML1
    Inherits ToolStripDropDown


    Public ctl As Control
    Dim WebBrowser1 As New WebBrowser

    Sub New()
        Initialize()
    End Sub

    Public Sub ShowToolTipHTML(HTMLText As String, ctl As Control, Optional width As Integer = 300)
        ' Anchors at the control's top-right corner in screen coordinates; the popup is later
        ' shifted 16 px right and lifted so its bottom sits at this Y.
        Dim P As Point = ctl.PointToScreen(New System.Drawing.Point(0, 0))
        P.X += ctl.Width
        ShowToolTipHTML(HTMLText, P, width)
    End Sub

    Public Sub ShowToolTipHTML(HTMLText As String, ctl As Control, loc As Point, width As Integer)
        ' ctl is not used here, so loc must already be in screen coordinates.
        ShowToolTipHTML(HTMLText, loc, width)
    End Sub

    Public Sub HideToolTipHTML()
        Me.Hide()
        WebBrowser1.Size = New Drawing.Size(1000, 1000)
    End Sub

    Public Sub ShowToolTipHTML(HTMLText As String, Loc As Point, Optional wdth As Integer = 300)
        ' The 600 height is only a starting size; the rendered body height replaces it below.
        WebBrowser1.Size = New Drawing.Size(wdth, 600)
        ' Loading about:blank is what gives the browser a Document to write into; a Nothing
        ' Document marks the no-engine case.
        WebBrowser1.Navigate("about:blank")
        If WebBrowser1.Document Is Nothing Then
            ' No browser engine (Mono's WebBrowser has none): the table is shown as text, a row a line.
            Me.Items.Clear()
            Me.Items.Add(New ToolStripLabel(PlainText(HTMLText)))
            Me.Size = Me.GetPreferredSize(Size.Empty) + New Size(16, 4)
            Me.Show(New Point(Loc.X + 16, Loc.Y - Me.Height))
            Exit Sub
        End If
        ' OpenNew clears the previous tooltip's page, so the Write below replaces it rather than
        ' appending to it.
        WebBrowser1.Document.OpenNew(False)
        Dim HTML As String = "<!DOCTYPE html>" & "<html lang=""en"" xmlns=""http://www.w3.org/1999/xhtml"">" & "<head><meta charset=""utf-8"" />" & "<title></title></head>" & "<body style=""font-family: Verdana; font-size: 8pt; border-style: solid; border-width:1px; margin: 0px"" >" & HTMLText & "</body></html>"
        WebBrowser1.Document.Write(HTML)
        WebBrowser1.Refresh()
        WebBrowser1.Dock = DockStyle.Fill
        ' The +2 covers the body's one-pixel top and bottom border. For example, a scroll height
        ' of 120 gives 122, and the popup is then shown at Loc.Y - 122.
        WebBrowser1.Height = WebBrowser1.Document.Body.ScrollRectangle.Height + 2
        Me.Width = wdth
        Me.Height = WebBrowser1.Height
        Me.Show(New Point(Loc.X + 16, Loc.Y - Me.Height))
    End Sub

    ' The table as text, a row a line, its cells apart.
    Friend Shared Function PlainText(HTMLText As String) As String
        ' For example, "<tr><td>A</td><td>&amp;B</td></tr>" becomes "A   &amp;B   " plus a line
        ' break once tags are stripped, and "A   &B" after decoding and trimming.
        Dim Text As String = System.Text.RegularExpressions.Regex.Replace(HTMLText, "</tr>|<br ?/?>", vbCrLf, System.Text.RegularExpressions.RegexOptions.IgnoreCase)
        Text = System.Text.RegularExpressions.Regex.Replace(Text, "</t[dh]>", "   ", System.Text.RegularExpressions.RegexOptions.IgnoreCase)
        Return System.Net.WebUtility.HtmlDecode(System.Text.RegularExpressions.Regex.Replace(Text, "<[^>]*>", "")).Trim()
    End Function

    Sub Initialize()

        ' AutoSize is off, so the drop-down keeps the size set in ShowToolTipHTML instead of
        ' shrinking to its items.
        Me.AutoSize = False
        WebBrowser1.ScrollBarsEnabled = False
        Dim Host As New ToolStripControlHost(WebBrowser1)
        Me.Margin = Padding.Empty
        Me.Padding = Padding.Empty
        Host.Margin = Padding.Empty
        Host.Padding = Padding.Empty
        Host.AutoSize = False
        Host.Size = WebBrowser1.Size
        Me.Size = WebBrowser1.Size
        Me.Items.Add(Host)


    End Sub
End Class

Public Class AFTTooltipHTML2


    Inherits ToolTip

    Public ctl As Control
    Dim WebBrowser1 As New WebBrowser
    Dim CTRL As Control
    Dim WBWidth As Integer = 0
    Dim WBHeight As Integer = 0

    Sub New()
        Initialize()
        Me.OwnerDraw = True
        AddHandler Me.Draw, AddressOf DrawMe
        AddHandler Me.Popup, AddressOf PopUpMe
    End Sub

    Sub DrawMe(o As Object, e As System.Windows.Forms.DrawToolTipEventArgs)

        ' The bitmap uses the size cached by the last ShowToolTipHTML. The browser's rendering is
        ' captured into it and painted at the tooltip's origin over the background and border.
        Dim bm As New Bitmap(WBWidth, WBHeight)
        e.DrawBackground()
        e.DrawBorder()
        WebBrowser1.DrawToBitmap(bm, New Rectangle(0, 0, WBWidth, WBHeight))
        e.Graphics.DrawImage(bm, e.Bounds.Location)
        bm.Dispose()

    End Sub

    Sub PopUpMe(o As Object, e As System.Windows.Forms.PopupEventArgs)


        ' Sizes the tooltip to the measured browser rather than to the placeholder text (a text
        ' tooltip keeps the size of its text).
        If Me.OwnerDraw Then e.ToolTipSize = New Size(WBWidth, WBHeight)

    End Sub


    Public Sub HideToolTipHTML()
        WebBrowser1.Size = New Drawing.Size(1000, 1000)
        If CTRL IsNot Nothing Then
            Me.Hide(CTRL)
        End If
    End Sub

    Public Sub ShowToolTipHTML(HTMLText As String, ctl As Control, Loc As Point, Optional wdth As Integer = 300)
        ' The control is kept so that HideToolTipHTML can hide the tip from that same control.
        CTRL = ctl
        WebBrowser1.Size = New Drawing.Size(wdth, 600)
        WebBrowser1.Navigate("about:blank")
        ' No browser engine (Mono's WebBrowser has none): the table is shown as text, a row a line,
        ' as the data pop-up (AFTTooltipHTML1) shows it.
        Me.OwnerDraw = WebBrowser1.Document IsNot Nothing
        If Not Me.OwnerDraw Then
            Me.Show(AFTTooltipHTML1.PlainText(HTMLText), ctl, Loc)
            Exit Sub
        End If
        WebBrowser1.Document.OpenNew(False)
        Dim HTML As String = "<!DOCTYPE html>" & "<html lang=""en"" xmlns=""http://www.w3.org/1999/xhtml"">" & "<head><meta charset=""utf-8"" />" & "<title></title></head>" & "<body style=""font-family: Verdana; font-size: 8pt; border-style: solid; border-width:1px; margin: 0px"" >" & HTMLText & "</body></html>"
        WebBrowser1.Document.Write(HTML)
        WebBrowser1.Refresh()
        WebBrowser1.Dock = DockStyle.Fill
        WebBrowser1.Height = WebBrowser1.Document.Body.ScrollRectangle.Height + 2

        ' These values are cached for PopUpMe and DrawMe, which run later during the Show below.
        WBWidth = WebBrowser1.Width
        WBHeight = WebBrowser1.Height

        ' A tooltip with empty text does not appear, so a run of spaces is passed. It is never
        ' seen, because DrawMe paints the bitmap instead and PopUpMe sets the size.
        Me.Show("                                             ", ctl, Loc)

    End Sub

    Sub Initialize()
        WebBrowser1.ScrollBarsEnabled = False
    End Sub

End Class
