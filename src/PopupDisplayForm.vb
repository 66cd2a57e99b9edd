' Closes the popup when the form is clicked, gets a mouse release or loses focus, and when its
' title or description label is clicked. The form-level handlers first check Visible, so they call
' Close only while the form is shown. On load, SetFonts is applied to the whole form.
Partial Friend Class PopupDisplayForm


    Private Sub PopupDisplayForm_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Click
        If Visible Then
            Me.Close()
        End If
    End Sub


    Private Sub PopupDisplayForm_LostFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.LostFocus
        If Visible Then
            Me.Close()
        End If
    End Sub

    Private Sub PopupDisplayForm_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        If Visible Then
            Me.Close()
        End If
    End Sub


    Private Sub Label1_Click(sender As Object, e As EventArgs) Handles lblDesc.Click
        Me.Close()
    End Sub

    Private Sub Label2_Click(sender As Object, e As EventArgs) Handles lblTitle.Click
        Me.Close()
    End Sub


    Private Sub PopupDisplayForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        SetFonts(Me)
    End Sub
End Class
