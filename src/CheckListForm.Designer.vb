<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CheckListForm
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.CheckListUC_OnForm = New CodeBase.CheckListUC()
        Me.SuspendLayout()
        '
        'CheckListUC_OnForm
        '
        Me.CheckListUC_OnForm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CheckListUC_OnForm.Name = "CheckListUC_OnForm"
        '
        'CheckListForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(220, 180)
        Me.Controls.Add(Me.CheckListUC_OnForm)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "CheckListForm"
        Me.ShowInTaskbar = False
        Me.Text = "Checklist"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents CheckListUC_OnForm As CodeBase.CheckListUC

End Class
