''' <summary>
''' Draws the background of toolbar buttons whose names start with "tbc" as a flat fill in the
''' button's own BackColor. Every other button keeps the standard professional rendering.
''' </summary>
Friend Class TSRenderer
    Inherits ToolStripProfessionalRenderer

    Protected Overrides Sub OnRenderButtonBackground(e As System.Windows.Forms.ToolStripItemRenderEventArgs)
        Dim b As ToolStripButton = CType(e.Item, ToolStripButton)
        If b IsNot Nothing And b.Name.StartsWith("tbc") Then
            Dim rc As New Rectangle(Point.Empty, e.Item.Size)
            Using br As New SolidBrush(b.BackColor)
                e.Graphics.FillRectangle(br, rc)
            End Using
        Else
            MyBase.OnRenderButtonBackground(e)
        End If
    End Sub
End Class
