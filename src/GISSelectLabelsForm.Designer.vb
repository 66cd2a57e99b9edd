<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GISSelectLabelsForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GisLabelsUserControl1 = New CodeBase.GISLabelsUserControl()
        Me.SuspendLayout()
        '
        'GisLabelsUserControl1
        '
        Me.GisLabelsUserControl1.Location = New System.Drawing.Point(0, 0)
        Me.GisLabelsUserControl1.Margin = New System.Windows.Forms.Padding(5)
        Me.GisLabelsUserControl1.Name = "GisLabelsUserControl1"
        Me.GisLabelsUserControl1.Size = New System.Drawing.Size(358, 124)
        Me.GisLabelsUserControl1.TabIndex = 0
        '
        'GISSelectLabelsForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(363, 129)
        Me.Controls.Add(Me.GisLabelsUserControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "GISSelectLabelsForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Select Pipe Information"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GisLabelsUserControl1 As GISLabelsUserControl

End Class
