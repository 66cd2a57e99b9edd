' Modal-style window that shows text handed in through DisplayText, offers copying it to the
' clipboard, and closes on button1.
Partial Friend Class eLLog

    Protected mData As String

    Friend Property DisplayText() As String
        Get
            Return mData
        End Get
        Set(ByVal value As String)
            mData = value
        End Set
    End Property

    Private Sub button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button1.Click
        Me.Close()
    End Sub

    Private Sub ShowData_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        ' The text box is filled once, on load, so DisplayText must be set before the form is
        ' shown; later changes do not refresh it.
        txtData.Text = mData
    End Sub

    Private Sub Button2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button2.Click

        ' Copies the stored mData, not txtData.Text, so edits made in the box are not copied.
        My.Computer.Clipboard.SetText(mData)

        COMMON.ShowMessage("All text has been copied to the clipboard.", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)

    End Sub

End Class
