Option Strict Off
Option Explicit On

''' <summary>
''' The page options of the print preview: the title box of config (top, bottom or none, its height,
''' middle text, font and picture) and its border (lines, colour, style and width). The caller
''' sizes the dialog to the page width (Width, in hundredths of an inch) and gives the page's left
''' and right margins (MarginLeft, MarginRight), so the strip at the top shows the box as wide as
''' it prints. The changes go into config; the caller takes it back on OK.
''' </summary>
Partial Friend Class PrintPageConfig
    Inherits System.Windows.Forms.Form

    Friend Property config As AFTPageConfig
    Friend Property MarginLeft As Integer
    Friend Property MarginRight As Integer

    Private Loading As Boolean

    Private Sub PrintPageConfig_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetFonts(Me)
        If config Is Nothing Then config = New AFTPageConfig(Nothing)

        Loading = True
        Try
            CBO_BoxPosition.Items.Clear()
            CBO_BoxPosition.Items.AddRange(New Object() {"None", "Top", "Bottom"})
            CBO_Lines.Items.Clear()
            CBO_Lines.Items.AddRange(New Object() {"None", "Single", "Double"})
            CBO_LineStyle.Items.Clear()
            For Each d As Drawing2D.DashStyle In New Drawing2D.DashStyle() {Drawing2D.DashStyle.Solid, Drawing2D.DashStyle.Dash, Drawing2D.DashStyle.Dot, Drawing2D.DashStyle.DashDot, Drawing2D.DashStyle.DashDotDot}
                CBO_LineStyle.Items.Add(d)
            Next

            With config
                CBO_BoxPosition.SelectedIndex = CInt(.BoxPosition)
                NUD_BoxHeight.Value = Math.Max(NUD_BoxHeight.Minimum, Math.Min(NUD_BoxHeight.Maximum, .BoxHeight))
                TXT_MiddleText.Text = .BoxMiddleText
                LBL_FontName.Text = FontText(.BoxFont)
                TXT_ImagePath.Text = .ImagePath
                CHK_Stretch.Checked = .StretchImage
                CBO_Lines.SelectedIndex = CInt(.LineCount)
                PNL_LineColor.BackColor = .LineColor
                CBO_LineStyle.SelectedItem = .LineStyle
                If CBO_LineStyle.SelectedIndex < 0 Then CBO_LineStyle.SelectedIndex = 0
                NUD_LineWidth.Value = Math.Max(NUD_LineWidth.Minimum, Math.Min(NUD_LineWidth.Maximum, .LineWidth))
            End With
        Finally
            Loading = False
        End Try
        EnableBox()
    End Sub

    Private Shared Function FontText(ByVal f As Font) As String
        If f Is Nothing Then Return ""
        Return f.Name & ", " & f.SizeInPoints.ToString & " pt"
    End Function

    ''' <summary>The box settings are open only while there is a box.</summary>
    Private Sub EnableBox()
        Dim HasBox As Boolean = (CBO_BoxPosition.SelectedIndex > 0)
        For Each c As Control In New Control() {NUD_BoxHeight, TXT_MiddleText, BTN_Font, TXT_ImagePath, BTN_Image, CHK_Stretch, CBO_Lines, BTN_LineColor, CBO_LineStyle, NUD_LineWidth}
            c.Enabled = HasBox
        Next
    End Sub

    ''' <summary>Takes the controls into config and redraws the strip.</summary>
    Private Sub Settings_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles CBO_BoxPosition.SelectedIndexChanged, NUD_BoxHeight.ValueChanged, TXT_MiddleText.TextChanged, TXT_ImagePath.TextChanged, CHK_Stretch.CheckedChanged, CBO_Lines.SelectedIndexChanged, CBO_LineStyle.SelectedIndexChanged, NUD_LineWidth.ValueChanged
        If Loading Or config Is Nothing Then Exit Sub
        With config
            If CBO_BoxPosition.SelectedIndex >= 0 Then .BoxPosition = CType(CBO_BoxPosition.SelectedIndex, PrinterForm.BoxPositionEnum)
            .BoxHeight = CInt(NUD_BoxHeight.Value)
            .BoxMiddleText = TXT_MiddleText.Text
            .ImagePath = TXT_ImagePath.Text.Trim
            .StretchImage = CHK_Stretch.Checked
            If CBO_Lines.SelectedIndex >= 0 Then .LineCount = CType(CBO_Lines.SelectedIndex, PrinterForm.LineCountEnum)
            If CBO_LineStyle.SelectedItem IsNot Nothing Then .LineStyle = CType(CBO_LineStyle.SelectedItem, Drawing2D.DashStyle)
            .LineWidth = CInt(NUD_LineWidth.Value)
        End With
        EnableBox()
        PNL_Preview.Invalidate()
    End Sub

    Private Sub BTN_Font_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Font.Click
        Using dlg As New FontDialog
            If config.BoxFont IsNot Nothing Then dlg.Font = config.BoxFont
            If dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            config.BoxFont = dlg.Font
            LBL_FontName.Text = FontText(config.BoxFont)
        End Using
        PNL_Preview.Invalidate()
    End Sub

    Private Sub BTN_Image_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Image.Click
        Using dlg As New OpenFileDialog
            dlg.Filter = "Image Files|*.bmp;*.jpg;*.jpeg;*.gif;*.png|All Files|*.*"
            dlg.FileName = TXT_ImagePath.Text
            If dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            TXT_ImagePath.Text = dlg.FileName
        End Using
    End Sub

    Private Sub BTN_LineColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_LineColor.Click
        Using dlg As New ColorDialog
            dlg.FullOpen = True
            dlg.Color = config.LineColor
            If dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            config.LineColor = dlg.Color
            PNL_LineColor.BackColor = dlg.Color
        End Using
        PNL_Preview.Invalidate()
    End Sub

    ''' <summary>
    ''' Draws the title box as config prints it on a page as wide as the dialog, between the left
    ''' and right margins, scaled to the strip.
    ''' </summary>
    Private Sub PNL_Preview_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PNL_Preview.Paint
        If config Is Nothing Or Me.Width <= 0 Then Exit Sub
        Dim Preview As AFTPageConfig = config.Clone
        Dim StripHeight As Integer = Math.Max(0, config.BoxHeight) + 40
        Dim Page As New Rectangle(0, 0, Me.Width, StripHeight)
        Dim Scale As Single = PNL_Preview.ClientSize.Width / CSng(Me.Width)

        Preview.marginLeft = MarginLeft
        Preview.marginRight = MarginRight
        Preview.marginTop = StripHeight
        Preview.marginBottom = StripHeight
        e.Graphics.ScaleTransform(Scale, Scale)
        Preview.PaintPage(New System.Drawing.Printing.PrintPageEventArgs(e.Graphics, Page, Page, Nothing), 1, 0, 0, 0, 0)
    End Sub

    Private Sub PrintPageConfig_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        PNL_Preview.Invalidate()
    End Sub

End Class
