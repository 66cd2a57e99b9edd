<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class SameAsOtherMixture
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
	Public WithEvents LST_LoadMixures As AFTCheckedListBox
	Public WithEvents BTN_Cancel As System.Windows.Forms.Button
	Public WithEvents BTN_OK As System.Windows.Forms.Button
	Public WithEvents LST_Mixtures As AFTListBox
	Public WithEvents LBL_Heading As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.BTN_Cancel = New System.Windows.Forms.Button()
        Me.BTN_OK = New System.Windows.Forms.Button()
        Me.LBL_Heading = New System.Windows.Forms.Label()
        Me.LST_LoadMixures = New CodeBase.AFTCheckedListBox()
        Me.LST_Mixtures = New CodeBase.AFTListBox()
        Me.SuspendLayout()
        '
        'BTN_Cancel
        '
        Me.BTN_Cancel.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Cancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BTN_Cancel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BTN_Cancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Cancel.Image = My.Resources.Resources.aft16_db_cancel_2
        Me.BTN_Cancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_Cancel.Location = New System.Drawing.Point(236, 135)
        Me.BTN_Cancel.Name = "BTN_Cancel"
        Me.BTN_Cancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Cancel.Size = New System.Drawing.Size(67, 27)
        Me.BTN_Cancel.TabIndex = 4
        Me.BTN_Cancel.Text = "     &Cancel"
        Me.BTN_Cancel.UseVisualStyleBackColor = False
        '
        'BTN_OK
        '
        Me.BTN_OK.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_OK.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_OK.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BTN_OK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_OK.Image = My.Resources.Resources.aft16_check
        Me.BTN_OK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_OK.Location = New System.Drawing.Point(161, 135)
        Me.BTN_OK.Name = "BTN_OK"
        Me.BTN_OK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_OK.Size = New System.Drawing.Size(67, 27)
        Me.BTN_OK.TabIndex = 3
        Me.BTN_OK.Text = "  &OK"
        Me.BTN_OK.UseVisualStyleBackColor = False
        '
        'LBL_Heading
        '
        Me.LBL_Heading.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_Heading.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Heading.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBL_Heading.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Heading.Location = New System.Drawing.Point(18, 9)
        Me.LBL_Heading.Name = "LBL_Heading"
        Me.LBL_Heading.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Heading.Size = New System.Drawing.Size(231, 18)
        Me.LBL_Heading.TabIndex = 0
        Me.LBL_Heading.Text = "Other &Mixtures in Current Model:"
        '
        'LST_LoadMixures
        '
        Me.LST_LoadMixures.BackColor = System.Drawing.SystemColors.Window
        Me.LST_LoadMixures.CheckOnClick = True
        Me.LST_LoadMixures.Cursor = System.Windows.Forms.Cursors.Default
        Me.LST_LoadMixures.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LST_LoadMixures.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LST_LoadMixures.Location = New System.Drawing.Point(16, 128)
        Me.LST_LoadMixures.Name = "LST_LoadMixures"
        Me.LST_LoadMixures.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LST_LoadMixures.SelectedIndexLast = 0
        Me.LST_LoadMixures.Size = New System.Drawing.Size(121, 19)
        Me.LST_LoadMixures.Sorted = True
        Me.LST_LoadMixures.TabIndex = 2
        '
        'LST_Mixtures
        '
        Me.LST_Mixtures.BackColor = System.Drawing.SystemColors.Window
        Me.LST_Mixtures.Cursor = System.Windows.Forms.Cursors.Default
        Me.LST_Mixtures.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LST_Mixtures.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LST_Mixtures.ItemHeight = 14
        Me.LST_Mixtures.Location = New System.Drawing.Point(18, 27)
        Me.LST_Mixtures.Name = "LST_Mixtures"
        Me.LST_Mixtures.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LST_Mixtures.SelectedIndexLast = 0
        Me.LST_Mixtures.Size = New System.Drawing.Size(285, 88)
        Me.LST_Mixtures.TabIndex = 1
        '
        'SameAsOtherMixture
        '
        Me.AcceptButton = Me.BTN_OK
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.BTN_Cancel
        Me.ClientSize = New System.Drawing.Size(324, 169)
        Me.Controls.Add(Me.LST_LoadMixures)
        Me.Controls.Add(Me.BTN_Cancel)
        Me.Controls.Add(Me.BTN_OK)
        Me.Controls.Add(Me.LST_Mixtures)
        Me.Controls.Add(Me.LBL_Heading)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SameAsOtherMixture"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Mixtures"
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
