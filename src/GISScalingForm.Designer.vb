<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GISScalingForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
            If disposing AndAlso GisUserControl1 IsNot Nothing Then
                GisUserControl1.Dispose()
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
        Me.GisUserControl1 = New CodeBase.GISFileScalingUserControl()
        Me.GisFileScalingUserControl1 = New CodeBase.GISFileScalingUserControl()
        Me.SuspendLayout()
        '
        'GisUserControl1
        '
        Me.GisUserControl1.Location = New System.Drawing.Point(12, 13)
        Me.GisUserControl1.Margin = New System.Windows.Forms.Padding(4)
        Me.GisUserControl1.Name = "GisUserControl1"
        Me.GisUserControl1.Size = New System.Drawing.Size(1056, 451)
        Me.GisUserControl1.TabIndex = 0
        '
        'GisFileScalingUserControl1
        '
        Me.GisFileScalingUserControl1.Location = New System.Drawing.Point(12, 12)
        Me.GisFileScalingUserControl1.Name = "GisFileScalingUserControl1"
        Me.GisFileScalingUserControl1.Size = New System.Drawing.Size(427, 231)
        Me.GisFileScalingUserControl1.TabIndex = 0
        '
        'GISScalingForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(449, 245)
        Me.Controls.Add(Me.GisFileScalingUserControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "GISScalingForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Shapefile Import"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GisUserControl1 As GISFileScalingUserControl
    Friend WithEvents GisFileScalingUserControl1 As GISFileScalingUserControl
End Class
