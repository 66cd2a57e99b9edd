' Draws a link as alternating sky-blue and tomato dashes on top of the normal stroke. Both pens
' share the same dash pattern and width, and the sky-blue pen is shifted so that its dashes fill
' the tomato pen's gaps.
Imports Northwoods.Go

Class AFTDiagramHexLink
    Inherits GoStroke

    Public Overrides Sub Paint(g As System.Drawing.Graphics, view As GoView)
        Dim myPen As New Pen(Brushes.SkyBlue)
        Dim connectColor As New Pen(Brushes.Tomato)
        g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        ' Widths follow the view scale, and GDI+ measures dash lengths and offset in pen widths,
        ' so the pattern stays proportional when zooming.
        myPen.Width = 3 * view.DocScale
        connectColor.Width = 3 * view.DocScale

        myPen.DashStyle = Drawing2D.DashStyle.Custom
        myPen.DashPattern = New Single() {4.0F, 4.0F}
        ' Offset 4 equals one dash length, so sky-blue covers where the tomato pen is blank.
        myPen.DashOffset = 4
        connectColor.DashStyle = Drawing2D.DashStyle.Custom
        connectColor.DashPattern = New Single() {4.0F, 4.0F}

        MyBase.Paint(g, view)
        ' The dashes are only drawn over a straight two-point stroke.
        If Me.PointsCount = 2 Then
            g.DrawLine(myPen, Me.GetPoint(0), Me.GetPoint(1))
            g.DrawLine(connectColor, Me.GetPoint(0), Me.GetPoint(1))
        End If
        myPen.Dispose()
        connectColor.Dispose()
    End Sub
End Class
