<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GuideFormGraph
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
        Me.LBL_Step1 = New System.Windows.Forms.Label()
        Me.LBL_Step2 = New System.Windows.Forms.Label()
        Me.LBL_Step3 = New System.Windows.Forms.Label()
        Me.BTN_Close = New System.Windows.Forms.Button()
        Me.TIP_Guide = New System.Windows.Forms.ToolTip(Me.components)
        Me.SuspendLayout()
        '
        'LBL_Step1
        '
        Me.LBL_Step1.Location = New System.Drawing.Point(8, 8)
        Me.LBL_Step1.Size = New System.Drawing.Size(244, 44)
        Me.LBL_Step1.Name = "LBL_Step1"
        Me.LBL_Step1.Text = "1. Choose the kind of graph and the scenarios and objects to plot on the Graph Control tabs."
        '
        'LBL_Step2
        '
        Me.LBL_Step2.Location = New System.Drawing.Point(8, 56)
        Me.LBL_Step2.Size = New System.Drawing.Size(244, 44)
        Me.LBL_Step2.Name = "LBL_Step2"
        Me.LBL_Step2.Text = "2. Pick the parameters and units for the X and Y axes."
        '
        'LBL_Step3
        '
        Me.LBL_Step3.Location = New System.Drawing.Point(8, 104)
        Me.LBL_Step3.Size = New System.Drawing.Size(244, 44)
        Me.LBL_Step3.Name = "LBL_Step3"
        Me.LBL_Step3.Text = "3. Click Generate to draw the graph, then format it on the Formatting panel."
        '
        'BTN_Close
        '
        Me.BTN_Close.Location = New System.Drawing.Point(176, 156)
        Me.BTN_Close.Size = New System.Drawing.Size(76, 26)
        Me.BTN_Close.Name = "BTN_Close"
        Me.BTN_Close.Text = "Close"
        Me.BTN_Close.TabIndex = 0
        '
        'TIP_Guide
        '
        '
        'GuideFormGraph
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(260, 190)
        Me.Controls.Add(Me.BTN_Close)
        Me.Controls.Add(Me.LBL_Step3)
        Me.Controls.Add(Me.LBL_Step2)
        Me.Controls.Add(Me.LBL_Step1)
        Me.Name = "GuideFormGraph"
        Me.Text = "Graph Guide"
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents LBL_Step1 As System.Windows.Forms.Label
    Friend WithEvents LBL_Step2 As System.Windows.Forms.Label
    Friend WithEvents LBL_Step3 As System.Windows.Forms.Label
    Friend WithEvents BTN_Close As System.Windows.Forms.Button
    Friend WithEvents TIP_Guide As System.Windows.Forms.ToolTip

End Class
