' Hosts one tool panel as a floating window over the diagram workspace. LoadTools saves the
' panel's dock side and fills the form with it, and Load then places the form at the matching top
' corner, so LoadTools must run first.
Partial Public Class wrkSpacetools
    Private tb As AFTPanel
    Friend dockleft As Boolean = True
    Private lastdock As DockStyle
    Private Sub wrkSpacetools_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim pt As Point = FORMWorkspace.PointToScreen(New Point(0, 0))
        SetFonts(Me)
        ' A left-docked panel goes to the top-left corner with a 10-pixel inset. Any other dock,
        ' including an unset lastdock, goes top-right.
        If lastdock = DockStyle.Left Then
            pt.Y = pt.Y + FORMWorkspace.DiagramWS.Top + 10
            pt.X = pt.X + 10
        Else
            pt.Y = pt.Y + FORMWorkspace.DiagramWS.Top + 10
            pt.X = pt.X + FORMWorkspace.DiagramWS.Width - Me.Width - 10
        End If

        Me.Location = pt
        Me.TopLevel = True
        Me.ShowInTaskbar = False
    End Sub
    Friend Sub LoadTools(ByVal t As AFTPanel)
        ' Saved before being overwritten with Fill, because Load reads it.
        lastdock = t.Dock
        t.Dock = DockStyle.Fill
        ' A size of 0,0 removes the maximum, so Fill can grow the panel.
        t.MaximumSize = New System.Drawing.Size(0, 0)
        t.BorderShowLeft = False
        t.BorderShowRight = False
        tb = t
        Controls.Clear()
        Controls.Add(t)
    End Sub
End Class
