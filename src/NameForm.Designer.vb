<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class NameForm
	Inherits System.Windows.Forms.Form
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
	Public WithEvents TXT_Location As System.Windows.Forms.TextBox
	Public WithEvents TXT_Phone As System.Windows.Forms.TextBox
	Public WithEvents TXT_Name As System.Windows.Forms.TextBox
	Public WithEvents LBL_Location As System.Windows.Forms.Label
	Public WithEvents LBL_Phone As System.Windows.Forms.Label
	Public WithEvents LBL_Header As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.TXT_Location = New System.Windows.Forms.TextBox()
		Me.TXT_Phone = New System.Windows.Forms.TextBox()
		Me.TXT_Name = New System.Windows.Forms.TextBox()
		Me.LBL_Location = New System.Windows.Forms.Label()
		Me.LBL_Phone = New System.Windows.Forms.Label()
		Me.LBL_Header = New System.Windows.Forms.Label()
		Me.chkOption = New System.Windows.Forms.CheckBox()
		Me.pnlOK = New System.Windows.Forms.Panel()
		Me.BTN_OK = New System.Windows.Forms.Button()
		Me.BTN_Cancel = New System.Windows.Forms.Button()
		Me.pnlOK.SuspendLayout()
		Me.SuspendLayout()
		'
		'TXT_Location
		'
		Me.TXT_Location.AcceptsReturn = True
		Me.TXT_Location.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_Location.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_Location.Dock = System.Windows.Forms.DockStyle.Top
		Me.TXT_Location.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TXT_Location.Location = New System.Drawing.Point(10, 119)
		Me.TXT_Location.MaxLength = 0
		Me.TXT_Location.Name = "TXT_Location"
		Me.TXT_Location.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_Location.Size = New System.Drawing.Size(231, 20)
		Me.TXT_Location.TabIndex = 6
		Me.TXT_Location.Visible = False
		'
		'TXT_Phone
		'
		Me.TXT_Phone.AcceptsReturn = True
		Me.TXT_Phone.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_Phone.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_Phone.Dock = System.Windows.Forms.DockStyle.Top
		Me.TXT_Phone.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TXT_Phone.Location = New System.Drawing.Point(10, 78)
		Me.TXT_Phone.MaxLength = 0
		Me.TXT_Phone.Name = "TXT_Phone"
		Me.TXT_Phone.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_Phone.Size = New System.Drawing.Size(231, 20)
		Me.TXT_Phone.TabIndex = 3
		Me.TXT_Phone.Visible = False
		'
		'TXT_Name
		'
		Me.TXT_Name.AcceptsReturn = True
		Me.TXT_Name.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_Name.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_Name.Dock = System.Windows.Forms.DockStyle.Top
		Me.TXT_Name.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TXT_Name.Location = New System.Drawing.Point(10, 37)
		Me.TXT_Name.MaxLength = 0
		Me.TXT_Name.Name = "TXT_Name"
		Me.TXT_Name.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_Name.Size = New System.Drawing.Size(231, 20)
		Me.TXT_Name.TabIndex = 1
		'
		'LBL_Location
		'
		Me.LBL_Location.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_Location.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_Location.Dock = System.Windows.Forms.DockStyle.Top
		Me.LBL_Location.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_Location.Location = New System.Drawing.Point(10, 98)
		Me.LBL_Location.Name = "LBL_Location"
		Me.LBL_Location.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
		Me.LBL_Location.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_Location.Size = New System.Drawing.Size(231, 21)
		Me.LBL_Location.TabIndex = 5
		Me.LBL_Location.Text = "Contact &Location:"
		Me.LBL_Location.Visible = False
		'
		'LBL_Phone
		'
		Me.LBL_Phone.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_Phone.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_Phone.Dock = System.Windows.Forms.DockStyle.Top
		Me.LBL_Phone.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_Phone.Location = New System.Drawing.Point(10, 57)
		Me.LBL_Phone.Name = "LBL_Phone"
		Me.LBL_Phone.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
		Me.LBL_Phone.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_Phone.Size = New System.Drawing.Size(231, 21)
		Me.LBL_Phone.TabIndex = 2
		Me.LBL_Phone.Text = "Contact &Phone:"
		Me.LBL_Phone.Visible = False
		'
		'LBL_Header
		'
		Me.LBL_Header.AutoSize = True
		Me.LBL_Header.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_Header.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_Header.Dock = System.Windows.Forms.DockStyle.Top
		Me.LBL_Header.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_Header.Location = New System.Drawing.Point(10, 20)
		Me.LBL_Header.Name = "LBL_Header"
		Me.LBL_Header.Padding = New System.Windows.Forms.Padding(0, 0, 0, 4)
		Me.LBL_Header.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_Header.Size = New System.Drawing.Size(63, 17)
		Me.LBL_Header.TabIndex = 0
		Me.LBL_Header.Text = "Fluid Name:"
		'
		'chkOption
		'
		Me.chkOption.AutoSize = True
		Me.chkOption.Dock = System.Windows.Forms.DockStyle.Top
		Me.chkOption.Location = New System.Drawing.Point(10, 139)
		Me.chkOption.Name = "chkOption"
		Me.chkOption.Padding = New System.Windows.Forms.Padding(0, 6, 0, 0)
		Me.chkOption.Size = New System.Drawing.Size(231, 23)
		Me.chkOption.TabIndex = 2
		Me.chkOption.Text = "CheckBox1"
		Me.chkOption.UseVisualStyleBackColor = True
		Me.chkOption.Visible = False
		'
		'pnlOK
		'
		Me.pnlOK.Controls.Add(Me.BTN_OK)
		Me.pnlOK.Controls.Add(Me.BTN_Cancel)
		Me.pnlOK.Dock = System.Windows.Forms.DockStyle.Top
		Me.pnlOK.Location = New System.Drawing.Point(10, 162)
		Me.pnlOK.Name = "pnlOK"
		Me.pnlOK.Size = New System.Drawing.Size(231, 37)
		Me.pnlOK.TabIndex = 4
		'
		'BTN_OK
		'
		Me.BTN_OK.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_OK.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_OK.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_OK.Image = My.Resources.Resources.aft16_check
		Me.BTN_OK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.BTN_OK.Location = New System.Drawing.Point(24, 5)
		Me.BTN_OK.Name = "BTN_OK"
		Me.BTN_OK.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_OK.Size = New System.Drawing.Size(90, 27)
		Me.BTN_OK.TabIndex = 0
		Me.BTN_OK.Text = "&OK"
		Me.BTN_OK.UseVisualStyleBackColor = False
		'
		'BTN_Cancel
		'
		Me.BTN_Cancel.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_Cancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.BTN_Cancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_Cancel.Image = My.Resources.Resources.aft16_db_cancel_2
		Me.BTN_Cancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.BTN_Cancel.Location = New System.Drawing.Point(120, 5)
		Me.BTN_Cancel.Name = "BTN_Cancel"
		Me.BTN_Cancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_Cancel.Size = New System.Drawing.Size(90, 27)
		Me.BTN_Cancel.TabIndex = 1
		Me.BTN_Cancel.Text = "     &Cancel"
		Me.BTN_Cancel.UseVisualStyleBackColor = False
		'
		'NameForm
		'
		Me.AcceptButton = Me.BTN_OK
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.CancelButton = Me.BTN_Cancel
		Me.ClientSize = New System.Drawing.Size(251, 207)
		Me.ControlBox = False
		Me.Controls.Add(Me.pnlOK)
		Me.Controls.Add(Me.chkOption)
		Me.Controls.Add(Me.TXT_Location)
		Me.Controls.Add(Me.LBL_Location)
		Me.Controls.Add(Me.TXT_Phone)
		Me.Controls.Add(Me.LBL_Phone)
		Me.Controls.Add(Me.TXT_Name)
		Me.Controls.Add(Me.LBL_Header)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
		Me.ForeColor = System.Drawing.SystemColors.WindowText
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Location = New System.Drawing.Point(219, 183)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "NameForm"
		Me.Padding = New System.Windows.Forms.Padding(10, 20, 10, 20)
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "New Fluid Name"
		Me.pnlOK.ResumeLayout(False)
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents chkOption As System.Windows.Forms.CheckBox
	Friend WithEvents pnlOK As System.Windows.Forms.Panel
	Public WithEvents BTN_OK As System.Windows.Forms.Button
	Public WithEvents BTN_Cancel As System.Windows.Forms.Button
#End Region 
End Class
