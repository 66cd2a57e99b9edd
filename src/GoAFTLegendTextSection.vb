' Holds one legend row's text, font, colours, alignment and padding, all set by the constructor;
' an empty mapColor means the row has no swatch.
Imports Northwoods.Go
Friend Class GoAFTLegendTextSection
    Friend Property mapColor As System.Drawing.Color = Color.Empty
    Friend Property textColor As System.Drawing.Color = Color.Black
    Friend Property text As String = ""
    Friend Property textfont As System.Drawing.Font = FORMWorkspace.Font
    Friend Property textAlign As Drawing.ContentAlignment
    Friend Property Pad As New Padding(4)

    Public Sub New(ByVal t As String, ByVal f As Font, ByVal a As ContentAlignment, ByVal c As System.Drawing.Color, ByVal m As System.Drawing.Color, ByVal p As Padding)
        text = t
        ' GoAFTLegend disposes this font in ClearText.
        textfont = f
        textAlign = a
        textColor = c
        mapColor = m
        Pad = p

    End Sub
End Class
