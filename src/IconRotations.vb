''' <summary>
''' One row of the icon rotation set-up form: the icon's name, its eight RotateFlipType previews
''' (T00 to T07, checked where the rotation is allowed) and the text drawn over the icon with its
''' position and font. GetChecked gives the row as one line of text.
''' </summary>
Public Class IconRotations
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents Label1 As New Label
    Friend WithEvents ToolStrip1 As New ToolStrip
    Friend WithEvents T00 As New ToolStripButton
    Friend WithEvents T01 As New ToolStripButton
    Friend WithEvents T02 As New ToolStripButton
    Friend WithEvents T03 As New ToolStripButton
    Friend WithEvents T04 As New ToolStripButton
    Friend WithEvents T05 As New ToolStripButton
    Friend WithEvents T06 As New ToolStripButton
    Friend WithEvents T07 As New ToolStripButton
    Friend WithEvents tText As New TextBox
    Friend WithEvents tx As New TextBox
    Friend WithEvents ty As New TextBox
    Friend WithEvents bFont As New Button

    ''' <summary>
    ''' The resource name of the icon this row shows.
    ''' </summary>
    Friend Property IconKey As String = ""

    Public Sub New()
        MyBase.New()
        Me.SuspendLayout()
        Dim buttons As ToolStripButton() = {T00, T01, T02, T03, T04, T05, T06, T07}
        For i As Integer = 0 To 7
            With buttons(i)
                .Name = "T0" & i
                .CheckOnClick = True
                .DisplayStyle = ToolStripItemDisplayStyle.Image
                .ImageScaling = ToolStripItemImageScaling.None
                .ToolTipText = CType(i, RotateFlipType).ToString()
            End With
        Next
        With ToolStrip1
            .Name = "ToolStrip1"
            .Dock = DockStyle.Fill
            .GripStyle = ToolStripGripStyle.Hidden
            .ImageScalingSize = New Size(32, 32)
            .Items.AddRange(buttons)
        End With
        With Label1
            .Name = "Label1"
            .Dock = DockStyle.Left
            .Width = 80
            .TextAlign = ContentAlignment.MiddleLeft
        End With
        Dim pnlText As New FlowLayoutPanel
        With pnlText
            .Dock = DockStyle.Right
            .Width = 300
            .WrapContents = False
        End With
        tText.Name = "tText" : tText.Width = 90
        tx.Name = "tx" : tx.Width = 40
        ty.Name = "ty" : ty.Width = 40
        With bFont
            .Name = "bFont"
            .Text = "Font"
            .Width = 100
        End With
        pnlText.Controls.AddRange(New Control() {tText, tx, ty, bFont})
        Me.Controls.Add(ToolStrip1)
        Me.Controls.Add(pnlText)
        Me.Controls.Add(Label1)
        Me.Height = 44
        Me.ResumeLayout(False)
    End Sub

    ''' <summary>
    ''' The row as "key:r,r,…" (the checked rotations), followed by ":text:x:y:font" when the icon
    ''' has text.
    ''' </summary>
    Friend Function GetChecked() As String
        Dim checkedRotations As New List(Of String)
        Dim buttons As ToolStripButton() = {T00, T01, T02, T03, T04, T05, T06, T07}
        For i As Integer = 0 To 7
            If buttons(i).Checked Then checkedRotations.Add(CStr(i))
        Next
        Dim s As String = IconKey & ":" & String.Join(",", checkedRotations)
        If tText.Text <> "" Then
            s &= ":" & tText.Text & ":" & tx.Text & ":" & ty.Text & ":" & New FontConverter().ConvertToInvariantString(bFont.Font)
        End If
        Return s
    End Function

    Private Sub bFont_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bFont.Click
        Using dlg As New FontDialog
            dlg.Font = bFont.Font
            If dlg.ShowDialog(Me) = DialogResult.OK Then bFont.Font = dlg.Font
        End Using
    End Sub

End Class
