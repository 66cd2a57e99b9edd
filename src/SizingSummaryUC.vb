' Embeds a new SizingSummary form in PNL_Summary when the control loads, as a borderless child
' filling the panel with its close button hidden.
Partial Friend Class SizingSummaryUC
    Private Sub SizingSummaryUC_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CommonControls.SetFonts(Me)

        Dim frm As New SizingSummary
        frm.BTN_Close.Visible = False
        frm.TopLevel = False
        frm.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        frm.WindowState = FormWindowState.Normal
        frm.Visible = True
        frm.Dock = DockStyle.Fill
        Me.PNL_Summary.Controls.Add(frm)


    End Sub
End Class
