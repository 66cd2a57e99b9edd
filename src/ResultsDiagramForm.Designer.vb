<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ResultsDiagramForm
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
        Me.components = New System.ComponentModel.Container()
        Me.PIC_Diagram = New System.Windows.Forms.PictureBox()
        Me.LVW_Results = New System.Windows.Forms.ListView()
        Me.BTN_Close = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'PIC_Diagram
        '
        Me.PIC_Diagram.Location = New System.Drawing.Point(8, 8)
        Me.PIC_Diagram.Size = New System.Drawing.Size(544, 200)
        Me.PIC_Diagram.Name = "PIC_Diagram"
        Me.PIC_Diagram.TabIndex = 0
        Me.PIC_Diagram.BackColor = System.Drawing.Color.White
        Me.PIC_Diagram.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        'LVW_Results
        '
        Me.LVW_Results.Location = New System.Drawing.Point(8, 214)
        Me.LVW_Results.Size = New System.Drawing.Size(544, 164)
        Me.LVW_Results.Name = "LVW_Results"
        Me.LVW_Results.TabIndex = 1
        Me.LVW_Results.View = System.Windows.Forms.View.Details
        Me.LVW_Results.FullRowSelect = True
        Me.LVW_Results.GridLines = True
        '
        'BTN_Close
        '
        Me.BTN_Close.Location = New System.Drawing.Point(472, 386)
        Me.BTN_Close.Size = New System.Drawing.Size(80, 26)
        Me.BTN_Close.Name = "BTN_Close"
        Me.BTN_Close.Text = "Close"
        Me.BTN_Close.TabIndex = 2
        Me.BTN_Close.DialogResult = System.Windows.Forms.DialogResult.Cancel
        '
        'ResultsDiagramForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(560, 420)
        Me.Controls.Add(Me.BTN_Close)
        Me.Controls.Add(Me.LVW_Results)
        Me.Controls.Add(Me.PIC_Diagram)
        Me.Name = "ResultsDiagramForm"
        Me.Text = "Results Diagram"
        Me.CancelButton = Me.BTN_Close
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents PIC_Diagram As System.Windows.Forms.PictureBox
    Friend WithEvents LVW_Results As System.Windows.Forms.ListView
    Friend WithEvents BTN_Close As System.Windows.Forms.Button

End Class
