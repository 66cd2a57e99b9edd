' Draws a bordered legend box of stacked text rows, each optionally preceded by a square colour
' swatch. AddText appends a row and grows Height by an estimate of its size. Paint then lays all
' rows out top to bottom from Location, measures each again, and resets Height and Width to fit
' what it drew. ClearText disposes the row fonts and empties the list, after which Paint hides the
' node.
Imports Northwoods.Go
Friend Class GoAFTLegend
    Inherits GoNode
    ''' <summary>
    ''' The node starts 200 wide and 0 high; AddText and Paint supply the real size.
    ''' </summary>
    Public Sub New()

        Selectable = True
        Movable = True
        Resizable = False
        PickableBackground = True
        Me.Width = 200
        Me.Height = 0


    End Sub
    Private TextSections As List(Of GoAFTLegendTextSection) = New List(Of GoAFTLegendTextSection)()
    Friend Property BorderShow As Boolean = True
    Friend Property BorderColor As Color = Color.Black
    Friend Property MapColorSize As Integer = 16
    ''' <summary>
    ''' Each row's font was created by AddText, so disposing it here leaves the caller's font
    ''' untouched; Height restarts at 10.
    ''' </summary>
    Friend Sub ClearText()
        For Each SectionClass In TextSections
            SectionClass.textfont.Dispose()
        Next
        TextSections.Clear()
        Height = 10
    End Sub

    ''' <summary>
    ''' The row gets its own bold or regular copy of font. Height grows by the text height wrapped
    ''' to Width minus horizontal padding, or by MapColorSize + 4 when a swatch is present and
    ''' taller, plus vertical padding. Example: MapColorSize 16, text 13 high, padding 4 all round
    ''' adds 20 + 8 = 28.
    ''' </summary>
    Friend Sub AddText(ByVal text As String, ByVal font As Font, ByVal Bold As Boolean, ByVal align As System.Drawing.ContentAlignment, ByVal textcolor As System.Drawing.Color, ByVal mapcolor As System.Drawing.Color, ByVal pad As System.Windows.Forms.Padding)
        Dim af As Font
        Dim pageGraphics As System.Drawing.Graphics
        If Bold = True Then
            af = New Font(font, FontStyle.Bold)
        Else
            af = New Font(font, FontStyle.Regular)
        End If

        TextSections.Add(New GoAFTLegendTextSection(text, af, align, textcolor, mapcolor, pad))
        pageGraphics = FORMVisual.DiagramVR.CreateGraphics
        Dim s As SizeF = (pageGraphics.MeasureString(text, af, New SizeF(Width - pad.Left - pad.Right, 2000)))
        pageGraphics.Dispose()
        If mapcolor.IsEmpty Then
            Me.Height += s.Height + pad.Top + pad.Bottom
        Else
            If s.Height > MapColorSize + 4 Then
                Me.Height += s.Height + pad.Top + pad.Bottom

            Else
                Me.Height += MapColorSize + 4 + pad.Top + pad.Bottom

            End If
        End If
    End Sub

    ''' <summary>
    ''' The width floor is 200, raised to the widest single-line text plus its horizontal padding.
    ''' </summary>
    Public Overrides Sub Paint(ByVal g As System.Drawing.Graphics, ByVal view As Northwoods.Go.GoView)
        Dim maxwidth As Single = 200

        If TextSections.Count = 0 Then
            Visible = False
        Else
            Visible = True
            Dim s As SizeF
            Dim y As Single
            y = Me.Location.Y
            Dim x As Single
            x = Me.Location.X


            For Each SectionClass In TextSections

                Dim xformat As New System.Drawing.StringFormat
                Select Case SectionClass.textAlign
                    Case Drawing.ContentAlignment.BottomCenter, Drawing.ContentAlignment.MiddleCenter, Drawing.ContentAlignment.TopCenter
                        xformat.Alignment = Drawing.StringAlignment.Center
                    Case Drawing.ContentAlignment.BottomLeft, Drawing.ContentAlignment.MiddleLeft, Drawing.ContentAlignment.TopLeft
                        xformat.Alignment = Drawing.StringAlignment.Near
                    Case Drawing.ContentAlignment.BottomRight, Drawing.ContentAlignment.MiddleRight, Drawing.ContentAlignment.TopRight
                        xformat.Alignment = Drawing.StringAlignment.Far
                End Select
                ' Each row is drawn on one line at the top of its rectangle; only the Left, Center
                ' or Right column of textAlign is used.
                xformat.LineAlignment = Drawing.StringAlignment.Near
                xformat.FormatFlags = StringFormatFlags.NoWrap

                If SectionClass.mapColor.IsEmpty Then
                    s = TextRenderer.MeasureText(SectionClass.text, SectionClass.textfont, New Size(2000, 100), TextFormatFlags.SingleLine)
                    s = TextRenderer.MeasureText(SectionClass.text, SectionClass.textfont, New Size(2000, 100), TextFormatFlags.SingleLine)

                    If maxwidth < s.Width + SectionClass.Pad.Left + SectionClass.Pad.Right Then
                        maxwidth = s.Width + SectionClass.Pad.Left + SectionClass.Pad.Right
                    End If
                    Using textBrush As New SolidBrush(SectionClass.textColor)
                        g.DrawString(SectionClass.text, SectionClass.textfont, textBrush, New Rectangle(x + SectionClass.Pad.Left, y + SectionClass.Pad.Top, Me.Width - SectionClass.Pad.Right - SectionClass.Pad.Left, Me.Bottom - y - SectionClass.Pad.Top - SectionClass.Pad.Bottom), xformat)
                    End Using
                    y += s.Height + SectionClass.Pad.Top + SectionClass.Pad.Bottom
                Else
                    s = TextRenderer.MeasureText(SectionClass.text, SectionClass.textfont, New Size(2000, 100), TextFormatFlags.SingleLine)
                    If maxwidth < s.Width + SectionClass.Pad.Left + SectionClass.Pad.Right Then
                        maxwidth = s.Width + SectionClass.Pad.Left + SectionClass.Pad.Right
                    End If

                    Using mapBrush As New SolidBrush(SectionClass.mapColor)
                        ' The swatch is centred on the text when the text is taller, else
                        ' top-aligned: text 30 high with MapColorSize 16 gives an offset of 15 - 8
                        ' = 7.
                        g.FillRectangle(mapBrush, x + SectionClass.Pad.Left, y + SectionClass.Pad.Top + Math.Max(s.Height / 2 - MapColorSize \ 2, 0), MapColorSize, MapColorSize)
                    End Using
                    Using textBrush As New SolidBrush(SectionClass.textColor)
                        g.DrawString(SectionClass.text, SectionClass.textfont, textBrush, New Rectangle(x + SectionClass.Pad.Left + MapColorSize + 4, y + SectionClass.Pad.Top, Me.Width - SectionClass.Pad.Right - SectionClass.Pad.Left - MapColorSize - 4, Me.Bottom - y - SectionClass.Pad.Top - SectionClass.Pad.Bottom), xformat)
                    End Using
                    ' Row advance matches AddText: the taller of text and swatch plus 4, then
                    ' vertical padding.
                    If s.Height > MapColorSize + 4 Then
                        y += s.Height + SectionClass.Pad.Top + SectionClass.Pad.Bottom

                    Else
                        y += MapColorSize + 4 + SectionClass.Pad.Top + SectionClass.Pad.Bottom

                    End If
                End If
                xformat.Dispose()
            Next
            ' Size comes from this pass after drawing: 4 units below the last row and 10 % extra
            ' width, e.g. maxwidth 200 gives Width 220; rows above used the previous Width.
            Me.Height = y - Me.Top + 4
            Me.Width = maxwidth + maxwidth * 0.1
        End If

        ' Width - 1 and Height - 1 keep the whole outline inside the node's bounds.
        If BorderShow Then
            Using borderPen As New Pen(BorderColor, 1)
                g.DrawRectangle(borderPen, Me.Left, Me.Top, Me.Width - 1, Me.Height - 1)
            End Using

        End If


    End Sub


End Class
