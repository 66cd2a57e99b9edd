Option Strict Off
Option Explicit On

Partial Public Class AFTToolTip

    ''' <summary>
    ''' Built-in measuring and drawing of a tip's content (used unless the owner draws it): the
    ''' title in bold on the first line, then the image at the left with the text beside it.
    ''' measureSize gives the whole popup size, the content plus the insets TooltipForm takes off
    ''' before drawing (3 px each side, and the 4 px shadow band when the shadow is shown).
    ''' </summary>
    Friend NotInheritable Class AFTToolTipRenderer

        Private Const Gap As Integer = 4

        Private Shared ReadOnly Property TextFont As Font
            Get
                Return System.Windows.Forms.Control.DefaultFont
            End Get
        End Property

        Private Shared Function TitleFont() As Font
            Return New Font(TextFont, FontStyle.Bold)
        End Function

        Private Shared Function MeasureContent(ByVal title As String, ByVal text As String, ByVal img As Image, ByRef titleSize As Size, ByRef textSize As Size) As Size
            titleSize = Size.Empty
            textSize = Size.Empty
            If Not String.IsNullOrEmpty(title) Then
                Using f As Font = TitleFont()
                    titleSize = TextRenderer.MeasureText(title, f)
                End Using
            End If
            If Not String.IsNullOrEmpty(text) Then
                textSize = TextRenderer.MeasureText(text, TextFont)
            End If

            Dim bodyWidth As Integer = textSize.Width
            Dim bodyHeight As Integer = textSize.Height
            If img IsNot Nothing Then
                bodyWidth += img.Width + If(textSize.Width > 0, Gap, 0)
                bodyHeight = Math.Max(bodyHeight, img.Height)
            End If

            Dim w As Integer = Math.Max(titleSize.Width, bodyWidth)
            Dim h As Integer = titleSize.Height + bodyHeight
            If titleSize.Height > 0 AndAlso bodyHeight > 0 Then h += Gap
            Return New Size(w + 2 * Gap, h + 2 * Gap)
        End Function

        ''' <summary>True when the tip has anything to show: a title, a text or an image.</summary>
        Friend Shared Function containsToolTip(ByVal title As String, ByVal text As String, ByVal img As Image) As Boolean
            Return Not String.IsNullOrEmpty(title) OrElse Not String.IsNullOrEmpty(text) OrElse img IsNot Nothing
        End Function

        ''' <summary>The popup size for this title, text and image.</summary>
        Friend Shared Function measureSize(ByVal title As String, ByVal text As String, ByVal img As Image) As Size
            Dim titleSize, textSize As Size
            Dim content As Size = MeasureContent(title, text, img, titleSize, textSize)
            Dim inset As Integer = If(TooltipForm._showShadow, 10, 6)
            Return New Size(content.Width + inset, content.Height + inset)
        End Function

        ''' <summary>Draws the title, image and text into rect (the content area).</summary>
        Friend Shared Sub drawToolTip(ByVal title As String, ByVal text As String, ByVal img As Image, ByVal g As System.Drawing.Graphics, ByVal rect As Rectangle)
            Dim titleSize, textSize As Size
            MeasureContent(title, text, img, titleSize, textSize)

            Dim x As Integer = rect.X + Gap
            Dim y As Integer = rect.Y + Gap

            If titleSize.Height > 0 Then
                Using f As Font = TitleFont()
                    TextRenderer.DrawText(g, title, f, New Point(x, y), SystemColors.InfoText)
                End Using
                y += titleSize.Height + Gap
            End If

            If img IsNot Nothing Then
                g.DrawImage(img, x, y, img.Width, img.Height)
                x += img.Width + Gap
            End If

            If textSize.Height > 0 Then
                TextRenderer.DrawText(g, text, TextFont, New Rectangle(x, y, Math.Max(rect.Right - x, 1), Math.Max(rect.Bottom - y, 1)), SystemColors.InfoText, TextFormatFlags.Left Or TextFormatFlags.Top)
            End If
        End Sub

    End Class

End Class
