<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RenumberForm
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
	Public WithEvents CMB_Increment As CodeBase.AFTComboBox
	Public WithEvents CHK_Force As System.Windows.Forms.CheckBox
	Public WithEvents TXT_StartNum As System.Windows.Forms.TextBox
	Public WithEvents OPT_StartWith_Number As System.Windows.Forms.RadioButton
	Public WithEvents OPT_StartWith_LowestNumberInSelection As System.Windows.Forms.RadioButton
	Public WithEvents FRM_StartWith As System.Windows.Forms.GroupBox
	Public WithEvents OPT_Objects_Both As System.Windows.Forms.RadioButton
	Public WithEvents OPT_Objects_Junctions As System.Windows.Forms.RadioButton
	Public WithEvents OPT_Objects_Pipes As System.Windows.Forms.RadioButton
	Public WithEvents FRM_Objects As System.Windows.Forms.GroupBox
	Public WithEvents BTN_OK As System.Windows.Forms.Button
	Public WithEvents BTN_Cancel As System.Windows.Forms.Button
	Public WithEvents BTN_Help As System.Windows.Forms.Button
	Public WithEvents LBL_Increment As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.CMB_Increment = New CodeBase.AFTComboBox
		Me.CHK_Force = New System.Windows.Forms.CheckBox
		Me.FRM_StartWith = New System.Windows.Forms.GroupBox
		Me.TXT_StartNum = New System.Windows.Forms.TextBox
		Me.OPT_StartWith_Number = New System.Windows.Forms.RadioButton
		Me.OPT_StartWith_LowestNumberInSelection = New System.Windows.Forms.RadioButton
		Me.FRM_Objects = New System.Windows.Forms.GroupBox
		Me.OPT_Objects_Both = New System.Windows.Forms.RadioButton
		Me.OPT_Objects_Junctions = New System.Windows.Forms.RadioButton
		Me.OPT_Objects_Pipes = New System.Windows.Forms.RadioButton
		Me.BTN_OK = New System.Windows.Forms.Button
		Me.BTN_Cancel = New System.Windows.Forms.Button
		Me.BTN_Help = New System.Windows.Forms.Button
		Me.LBL_Increment = New System.Windows.Forms.Label
		Me.FRM_StartWith.SuspendLayout()
		Me.FRM_Objects.SuspendLayout()
		Me.SuspendLayout()
		Me.CMB_Increment.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_Increment.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_Increment.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_Increment.Location = New System.Drawing.Point(73, 179)
		Me.CMB_Increment.Name = "CMB_Increment"
		Me.CMB_Increment.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_Increment.Size = New System.Drawing.Size(63, 21)
		Me.CMB_Increment.TabIndex = 3
		Me.CMB_Increment.Text = "1"
		Me.CHK_Force.BackColor = System.Drawing.SystemColors.Control
		Me.CHK_Force.Cursor = System.Windows.Forms.Cursors.Default
		Me.CHK_Force.ForeColor = System.Drawing.SystemColors.ControlText
		Me.CHK_Force.Location = New System.Drawing.Point(12, 206)
		Me.CHK_Force.Name = "CHK_Force"
		Me.CHK_Force.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CHK_Force.Size = New System.Drawing.Size(302, 23)
		Me.CHK_Force.TabIndex = 4
		Me.CHK_Force.Text = "&Force Sequential by Renumbering Non-Selected Objects"
		Me.CHK_Force.UseVisualStyleBackColor = False
		Me.FRM_StartWith.BackColor = System.Drawing.SystemColors.Control
		Me.FRM_StartWith.Controls.Add(Me.TXT_StartNum)
		Me.FRM_StartWith.Controls.Add(Me.OPT_StartWith_Number)
		Me.FRM_StartWith.Controls.Add(Me.OPT_StartWith_LowestNumberInSelection)
		Me.FRM_StartWith.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FRM_StartWith.Location = New System.Drawing.Point(12, 100)
		Me.FRM_StartWith.Name = "FRM_StartWith"
		Me.FRM_StartWith.Padding = New System.Windows.Forms.Padding(0)
		Me.FRM_StartWith.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FRM_StartWith.Size = New System.Drawing.Size(295, 71)
		Me.FRM_StartWith.TabIndex = 1
		Me.FRM_StartWith.TabStop = False
		Me.FRM_StartWith.Text = "Starting Point"
		Me.TXT_StartNum.AcceptsReturn = True
		Me.TXT_StartNum.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_StartNum.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_StartNum.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TXT_StartNum.Location = New System.Drawing.Point(133, 39)
		Me.TXT_StartNum.MaxLength = 0
		Me.TXT_StartNum.Name = "TXT_StartNum"
		Me.TXT_StartNum.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_StartNum.Size = New System.Drawing.Size(69, 20)
		Me.TXT_StartNum.TabIndex = 2
		Me.OPT_StartWith_Number.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_StartWith_Number.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_StartWith_Number.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_StartWith_Number.Location = New System.Drawing.Point(10, 41)
		Me.OPT_StartWith_Number.Name = "OPT_StartWith_Number"
		Me.OPT_StartWith_Number.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_StartWith_Number.Size = New System.Drawing.Size(131, 19)
		Me.OPT_StartWith_Number.TabIndex = 1
		Me.OPT_StartWith_Number.TabStop = True
		Me.OPT_StartWith_Number.Tag = "1"
		Me.OPT_StartWith_Number.Text = "Start with &Number"
		Me.OPT_StartWith_Number.UseVisualStyleBackColor = False
		Me.OPT_StartWith_LowestNumberInSelection.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_StartWith_LowestNumberInSelection.Checked = True
		Me.OPT_StartWith_LowestNumberInSelection.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_StartWith_LowestNumberInSelection.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_StartWith_LowestNumberInSelection.Location = New System.Drawing.Point(10, 19)
		Me.OPT_StartWith_LowestNumberInSelection.Name = "OPT_StartWith_LowestNumberInSelection"
		Me.OPT_StartWith_LowestNumberInSelection.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_StartWith_LowestNumberInSelection.Size = New System.Drawing.Size(248, 19)
		Me.OPT_StartWith_LowestNumberInSelection.TabIndex = 0
		Me.OPT_StartWith_LowestNumberInSelection.TabStop = True
		Me.OPT_StartWith_LowestNumberInSelection.Tag = "0"
		Me.OPT_StartWith_LowestNumberInSelection.Text = "Start with &Lowest Number in Selection"
		Me.OPT_StartWith_LowestNumberInSelection.UseVisualStyleBackColor = False
		Me.FRM_Objects.BackColor = System.Drawing.SystemColors.Control
		Me.FRM_Objects.Controls.Add(Me.OPT_Objects_Both)
		Me.FRM_Objects.Controls.Add(Me.OPT_Objects_Junctions)
		Me.FRM_Objects.Controls.Add(Me.OPT_Objects_Pipes)
		Me.FRM_Objects.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FRM_Objects.Location = New System.Drawing.Point(12, 6)
		Me.FRM_Objects.Name = "FRM_Objects"
		Me.FRM_Objects.Padding = New System.Windows.Forms.Padding(0)
		Me.FRM_Objects.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FRM_Objects.Size = New System.Drawing.Size(149, 90)
		Me.FRM_Objects.TabIndex = 0
		Me.FRM_Objects.TabStop = False
		Me.FRM_Objects.Text = "Renumber Selected"
		Me.OPT_Objects_Both.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_Objects_Both.Checked = True
		Me.OPT_Objects_Both.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_Objects_Both.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_Objects_Both.Location = New System.Drawing.Point(10, 59)
		Me.OPT_Objects_Both.Name = "OPT_Objects_Both"
		Me.OPT_Objects_Both.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_Objects_Both.Size = New System.Drawing.Size(96, 19)
		Me.OPT_Objects_Both.TabIndex = 2
		Me.OPT_Objects_Both.TabStop = True
		Me.OPT_Objects_Both.Tag = "2"
		Me.OPT_Objects_Both.Text = "&Both"
		Me.OPT_Objects_Both.UseVisualStyleBackColor = False
		Me.OPT_Objects_Junctions.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_Objects_Junctions.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_Objects_Junctions.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_Objects_Junctions.Location = New System.Drawing.Point(10, 40)
		Me.OPT_Objects_Junctions.Name = "OPT_Objects_Junctions"
		Me.OPT_Objects_Junctions.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_Objects_Junctions.Size = New System.Drawing.Size(96, 19)
		Me.OPT_Objects_Junctions.TabIndex = 1
		Me.OPT_Objects_Junctions.TabStop = True
		Me.OPT_Objects_Junctions.Tag = "1"
		Me.OPT_Objects_Junctions.Text = "&Junctions"
		Me.OPT_Objects_Junctions.UseVisualStyleBackColor = False
		Me.OPT_Objects_Pipes.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_Objects_Pipes.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_Objects_Pipes.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_Objects_Pipes.Location = New System.Drawing.Point(10, 20)
		Me.OPT_Objects_Pipes.Name = "OPT_Objects_Pipes"
		Me.OPT_Objects_Pipes.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_Objects_Pipes.Size = New System.Drawing.Size(96, 19)
		Me.OPT_Objects_Pipes.TabIndex = 0
		Me.OPT_Objects_Pipes.TabStop = True
		Me.OPT_Objects_Pipes.Tag = "0"
		Me.OPT_Objects_Pipes.Text = "&Pipes"
		Me.OPT_Objects_Pipes.UseVisualStyleBackColor = False
		Me.BTN_OK.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_OK.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_OK.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_OK.Image = My.Resources.Resources.aft16_check
		Me.BTN_OK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.BTN_OK.Location = New System.Drawing.Point(217, 11)
		Me.BTN_OK.Name = "BTN_OK"
		Me.BTN_OK.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_OK.Size = New System.Drawing.Size(90, 27)
		Me.BTN_OK.TabIndex = 5
		Me.BTN_OK.Text = "&OK"
		Me.BTN_OK.UseVisualStyleBackColor = False
		Me.BTN_Cancel.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_Cancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.BTN_Cancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_Cancel.Image = My.Resources.Resources.aft16_db_cancel_2
		Me.BTN_Cancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.BTN_Cancel.Location = New System.Drawing.Point(217, 38)
		Me.BTN_Cancel.Name = "BTN_Cancel"
		Me.BTN_Cancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_Cancel.Size = New System.Drawing.Size(90, 27)
		Me.BTN_Cancel.TabIndex = 6
		Me.BTN_Cancel.Text = "     &Cancel"
		Me.BTN_Cancel.UseVisualStyleBackColor = False
		Me.BTN_Help.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_Help.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_Help.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_Help.Image = My.Resources.Resources.aft16_Help
		Me.BTN_Help.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.BTN_Help.Location = New System.Drawing.Point(217, 69)
		Me.BTN_Help.Name = "BTN_Help"
		Me.BTN_Help.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_Help.Size = New System.Drawing.Size(90, 27)
		Me.BTN_Help.TabIndex = 7
		Me.BTN_Help.Text = "&Help"
		Me.BTN_Help.UseVisualStyleBackColor = False
		Me.LBL_Increment.BackColor = System.Drawing.Color.Transparent
		Me.LBL_Increment.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_Increment.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_Increment.Location = New System.Drawing.Point(12, 184)
		Me.LBL_Increment.Name = "LBL_Increment"
		Me.LBL_Increment.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_Increment.Size = New System.Drawing.Size(56, 16)
		Me.LBL_Increment.TabIndex = 2
		Me.LBL_Increment.Text = "&Increment:"
		Me.AcceptButton = Me.BTN_OK
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.CancelButton = Me.BTN_Cancel
		Me.ClientSize = New System.Drawing.Size(323, 238)
		Me.Controls.Add(Me.CMB_Increment)
		Me.Controls.Add(Me.CHK_Force)
		Me.Controls.Add(Me.FRM_StartWith)
		Me.Controls.Add(Me.FRM_Objects)
		Me.Controls.Add(Me.BTN_OK)
		Me.Controls.Add(Me.BTN_Cancel)
		Me.Controls.Add(Me.BTN_Help)
		Me.Controls.Add(Me.LBL_Increment)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
		Me.ForeColor = System.Drawing.SystemColors.WindowText
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Location = New System.Drawing.Point(167, 148)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "RenumberForm"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Renumber"
		Me.FRM_StartWith.ResumeLayout(False)
		Me.FRM_StartWith.PerformLayout()
		Me.FRM_Objects.ResumeLayout(False)
		Me.ResumeLayout(False)
	End Sub
#End Region 
End Class
