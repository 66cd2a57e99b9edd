Option Strict Off
Option Explicit On

Imports System.Drawing
Imports System.Drawing.Printing

''' <summary>
''' The page layout of one kind of printout (PrinterMod.PrintPageConfigs: workspace, model data,
''' output, graph, visual report) or of a diagram being printed: paper, orientation, margins and
''' scaling, and the title box drawn at the top or bottom of each page (its height, border line,
''' picture, middle text and page number). Sizes are in hundredths of an inch, as the printing
''' page events give them. Saved in the [PrintPageConfig] section.
''' </summary>
Friend Class AFTPageConfig

    Friend BoxFont As Font
    Friend BoxHeight As Integer = 100
    Friend BoxMiddleText As String = ""
    Friend BoxPosition As PrinterForm.BoxPositionEnum = PrinterForm.BoxPositionEnum.Bottom
    Friend ImagePath As String = ""
    Friend StretchImage As Boolean
    Friend Landscape As Boolean = True
    Friend PaperKind As PaperKind = PaperKind.Letter
    Friend LineColor As Color = Color.Black
    Friend LineStyle As Drawing2D.DashStyle = Drawing2D.DashStyle.Solid
    Friend LineWidth As Integer = 1
    Friend LineCount As PrinterForm.LineCountEnum = PrinterForm.LineCountEnum.SingleLine
    Friend marginLeft As Single = 75
    Friend marginTop As Single = 75
    Friend marginRight As Single = 75
    Friend marginBottom As Single = 75
    Friend Scaling As Integer = 100
    Friend ExportAs As PrinterMod.ExportEnum = PrinterMod.ExportEnum.none
    Friend Filename As String = ""

    Friend Sub New(ByVal DefaultFont As Font)
        MyBase.New()
        If DefaultFont Is Nothing Then
            BoxFont = New Font("Arial", 8.25F)
        Else
            BoxFont = DefaultFont
        End If
    End Sub

    Friend Function Clone() As AFTPageConfig
        Dim Copy As AFTPageConfig = CType(Me.MemberwiseClone(), AFTPageConfig)
        If BoxFont IsNot Nothing Then Copy.BoxFont = CType(BoxFont.Clone(), Font)
        Return Copy
    End Function

    ''' <summary>
    ''' The title box of the page, in page units; an empty rectangle when there is none.
    ''' </summary>
    Private Function BoxBounds(ByVal Page As Rectangle) As RectangleF
        Dim Width As Single = Page.Width - marginLeft - marginRight
        Select Case BoxPosition
            Case PrinterForm.BoxPositionEnum.Bottom
                Return New RectangleF(Page.Left + marginLeft, Page.Bottom - marginBottom + (marginBottom - BoxHeight) / 2.0F, Width, BoxHeight)
            Case PrinterForm.BoxPositionEnum.Top
                Return New RectangleF(Page.Left + marginLeft, Page.Top + (marginTop - BoxHeight) / 2.0F, Width, BoxHeight)
        End Select
        Return RectangleF.Empty
    End Function

    ''' <summary>
    ''' Draws the page decoration: the title box with its border (doubled for
    ''' LineCountEnum.DoubleLine), the picture in its left part, the middle text in its centre and
    ''' the page number on its right. PageNumber is the page printed; for a diagram printed over
    ''' several sheets HorizontalMax/VerticalPage/VerticalMax give its place ("Page 2-3 of 4x3").
    ''' </summary>
    Friend Sub PaintPage(ByVal e As PrintPageEventArgs, ByVal PageNumber As Integer, ByVal HorizontalMax As Integer, ByVal VerticalPage As Integer, ByVal VerticalMax As Integer, ByVal TotalPages As Integer)
        Dim g As System.Drawing.Graphics = e.Graphics
        Dim Box As RectangleF
        Dim PageText As String
        Dim ImagePart As RectangleF
        Dim TextFormat As New StringFormat

        If BoxPosition = PrinterForm.BoxPositionEnum.None Or BoxHeight <= 0 Then Exit Sub
        Box = BoxBounds(e.PageBounds)
        If Box.IsEmpty Then Exit Sub

        Using BorderPen As New Pen(LineColor, LineWidth)
            BorderPen.DashStyle = LineStyle
            If LineCount <> PrinterForm.LineCountEnum.None Then
                g.DrawRectangle(BorderPen, Box.X, Box.Y, Box.Width, Box.Height)
                If LineCount = PrinterForm.LineCountEnum.DoubleLine Then
                    g.DrawRectangle(BorderPen, Box.X + 3 * LineWidth, Box.Y + 3 * LineWidth, Box.Width - 6 * LineWidth, Box.Height - 6 * LineWidth)
                End If
            End If
        End Using

        ImagePart = New RectangleF(Box.X + 4, Box.Y + 4, Box.Width / 4.0F - 8, Box.Height - 8)
        If Not String.IsNullOrEmpty(ImagePath) AndAlso System.IO.File.Exists(ImagePath) Then
            Try
                Using Picture As Image = Image.FromFile(ImagePath)
                    If StretchImage Then
                        g.DrawImage(Picture, ImagePart)
                    Else
                        Dim Scale As Single = Math.Min(ImagePart.Width / Picture.Width, ImagePart.Height / Picture.Height)
                        g.DrawImage(Picture, ImagePart.X, ImagePart.Y, Picture.Width * Scale, Picture.Height * Scale)
                    End If
                End Using
            Catch ex As Exception
                ' A picture that cannot be read leaves its part of the box empty.
            End Try
        End If

        TextFormat.Alignment = StringAlignment.Center
        TextFormat.LineAlignment = StringAlignment.Center
        Using TextBrush As New SolidBrush(Color.Black)
            If Not String.IsNullOrEmpty(BoxMiddleText) Then
                g.DrawString(BoxMiddleText, BoxFont, TextBrush, New RectangleF(Box.X + Box.Width / 4.0F, Box.Y, Box.Width / 2.0F, Box.Height), TextFormat)
            End If
            If VerticalMax > 0 And HorizontalMax > 0 Then
                PageText = "Page " & PageNumber.ToString & "-" & VerticalPage.ToString & " of " & HorizontalMax.ToString & "x" & VerticalMax.ToString
            ElseIf TotalPages > 0 Then
                PageText = "Page " & PageNumber.ToString & " of " & TotalPages.ToString
            Else
                PageText = "Page " & PageNumber.ToString
            End If
            g.DrawString(PageText, BoxFont, TextBrush, New RectangleF(Box.X + Box.Width * 3.0F / 4.0F, Box.Y, Box.Width / 4.0F, Box.Height), TextFormat)
        End Using
    End Sub

End Class
