<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SupportForm
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents BTN_Close As System.Windows.Forms.Button
	Public WithEvents LBL_Dist As System.Windows.Forms.Label
	Public WithEvents LBL_AFT As System.Windows.Forms.Label
	Public WithEvents LBL_2 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.BTN_Close = New System.Windows.Forms.Button()
        Me.LBL_Dist = New System.Windows.Forms.Label()
        Me.LBL_AFT = New System.Windows.Forms.Label()
        Me.LBL_2 = New System.Windows.Forms.Label()
        Me.LBL_1 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'BTN_Close
        '
        Me.BTN_Close.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Close.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Close.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BTN_Close.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Close.Image = My.Resources.Resources.aft16_close
        Me.BTN_Close.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_Close.Location = New System.Drawing.Point(176, 310)
        Me.BTN_Close.Name = "BTN_Close"
        Me.BTN_Close.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Close.Size = New System.Drawing.Size(83, 27)
        Me.BTN_Close.TabIndex = 0
        Me.BTN_Close.Text = "    &Close"
        Me.BTN_Close.UseVisualStyleBackColor = False
        '
        'LBL_Dist
        '
        Me.LBL_Dist.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_Dist.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LBL_Dist.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Dist.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Dist.Location = New System.Drawing.Point(12, 190)
        Me.LBL_Dist.Name = "LBL_Dist"
        Me.LBL_Dist.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Dist.Size = New System.Drawing.Size(411, 109)
        Me.LBL_Dist.TabIndex = 4
        '
        'LBL_AFT
        '
        Me.LBL_AFT.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_AFT.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LBL_AFT.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_AFT.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_AFT.Location = New System.Drawing.Point(12, 30)
        Me.LBL_AFT.Name = "LBL_AFT"
        Me.LBL_AFT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_AFT.Size = New System.Drawing.Size(411, 129)
        Me.LBL_AFT.TabIndex = 2
        '
        'LBL_2
        '
        Me.LBL_2.AutoSize = True
        Me.LBL_2.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_2.Location = New System.Drawing.Point(12, 174)
        Me.LBL_2.Name = "LBL_2"
        Me.LBL_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_2.Size = New System.Drawing.Size(179, 13)
        Me.LBL_2.TabIndex = 3
        Me.LBL_2.Text = "Local Support for International Users"
        '
        'LBL_1
        '
        Me.LBL_1.AutoSize = True
        Me.LBL_1.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_1.Location = New System.Drawing.Point(12, 14)
        Me.LBL_1.Name = "LBL_1"
        Me.LBL_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_1.Size = New System.Drawing.Size(127, 13)
        Me.LBL_1.TabIndex = 1
        Me.LBL_1.Text = "Support in United Statess"
        '
        'SupportForm
        '
        Me.AcceptButton = Me.BTN_Close
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.BTN_Close
        Me.ClientSize = New System.Drawing.Size(436, 344)
        Me.Controls.Add(Me.BTN_Close)
        Me.Controls.Add(Me.LBL_Dist)
        Me.Controls.Add(Me.LBL_AFT)
        Me.Controls.Add(Me.LBL_2)
        Me.Controls.Add(Me.LBL_1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(88, 135)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SupportForm"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Contact Information"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
    Protected WithEvents LBL_1 As System.Windows.Forms.Label
End Class
