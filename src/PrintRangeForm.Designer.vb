<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PrintRangeForm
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
	Public WithEvents BTN_Cancel As System.Windows.Forms.Button
	Public WithEvents BTN_OK As System.Windows.Forms.Button
	Public WithEvents CMB_StopPage As CodeBase.AFTComboBox
	Public WithEvents CMB_StartPage As CodeBase.AFTComboBox
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.BTN_Cancel = New System.Windows.Forms.Button()
		Me.BTN_OK = New System.Windows.Forms.Button()
		Me.CMB_StopPage = New CodeBase.AFTComboBox()
		Me.CMB_StartPage = New CodeBase.AFTComboBox()
		Me.Label2 = New System.Windows.Forms.Label()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.SuspendLayout()
		'
		'BTN_Cancel
		'
		Me.BTN_Cancel.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_Cancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.BTN_Cancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_Cancel.Image = My.Resources.Resources.aft16_db_cancel_2
		Me.BTN_Cancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.BTN_Cancel.Location = New System.Drawing.Point(97, 74)
		Me.BTN_Cancel.Name = "BTN_Cancel"
		Me.BTN_Cancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_Cancel.Size = New System.Drawing.Size(80, 27)
		Me.BTN_Cancel.TabIndex = 5
		Me.BTN_Cancel.Text = "    &Cancel"
		Me.BTN_Cancel.UseVisualStyleBackColor = False
		'
		'BTN_OK
		'
		Me.BTN_OK.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_OK.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_OK.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_OK.Image = My.Resources.Resources.aft16_check
		Me.BTN_OK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.BTN_OK.Location = New System.Drawing.Point(12, 74)
		Me.BTN_OK.Name = "BTN_OK"
		Me.BTN_OK.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_OK.Size = New System.Drawing.Size(80, 27)
		Me.BTN_OK.TabIndex = 4
		Me.BTN_OK.Text = "&OK"
		Me.BTN_OK.UseVisualStyleBackColor = False
		'
		'CMB_StopPage
		'
		Me.CMB_StopPage.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_StopPage.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_StopPage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_StopPage.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_StopPage.Location = New System.Drawing.Point(86, 40)
		Me.CMB_StopPage.Name = "CMB_StopPage"
		Me.CMB_StopPage.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_StopPage.Size = New System.Drawing.Size(81, 21)
		Me.CMB_StopPage.TabIndex = 3
		'
		'CMB_StartPage
		'
		Me.CMB_StartPage.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_StartPage.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_StartPage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_StartPage.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_StartPage.Location = New System.Drawing.Point(86, 10)
		Me.CMB_StartPage.Name = "CMB_StartPage"
		Me.CMB_StartPage.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_StartPage.Size = New System.Drawing.Size(81, 21)
		Me.CMB_StartPage.TabIndex = 1
		'
		'Label2
		'
		Me.Label2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(14, 41)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(68, 16)
		Me.Label2.TabIndex = 2
		Me.Label2.Text = "&To Page:"
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(14, 15)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(68, 16)
		Me.Label1.TabIndex = 0
		Me.Label1.Text = "&From Page:"
		'
		'PrintRangeForm
		'
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.CancelButton = Me.BTN_Cancel
		Me.ClientSize = New System.Drawing.Size(189, 116)
		Me.Controls.Add(Me.BTN_Cancel)
		Me.Controls.Add(Me.BTN_OK)
		Me.Controls.Add(Me.CMB_StopPage)
		Me.Controls.Add(Me.CMB_StartPage)
		Me.Controls.Add(Me.Label2)
		Me.Controls.Add(Me.Label1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Location = New System.Drawing.Point(3, 22)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "PrintRangeForm"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Print Range"
		Me.ResumeLayout(False)

	End Sub
#End Region 
End Class
