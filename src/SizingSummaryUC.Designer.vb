<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class SizingSummaryUC
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.PNL_Summary = New System.Windows.Forms.Panel()
        Me.SuspendLayout()
        '
        'PNL_Summary
        '
        Me.PNL_Summary.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PNL_Summary.Location = New System.Drawing.Point(0, 0)
        Me.PNL_Summary.Name = "PNL_Summary"
        Me.PNL_Summary.Size = New System.Drawing.Size(713, 408)
        Me.PNL_Summary.TabIndex = 0
        '
        'SizingSummaryUC
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.PNL_Summary)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "SizingSummaryUC"
        Me.Size = New System.Drawing.Size(713, 408)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents PNL_Summary As System.Windows.Forms.Panel

End Class
