<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class InsulationEditListForm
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
	Public WithEvents BTN_Graph As System.Windows.Forms.Button
	Public WithEvents CMB_GraphPropertyTypes As AFTComboBox
	Public WithEvents FRA_Graph As System.Windows.Forms.GroupBox
	Public WithEvents LST_Properties As AFTListBox
	Public WithEvents BTN_Close As System.Windows.Forms.Button
	Public WithEvents BTN_Help As System.Windows.Forms.Button
	Public WithEvents BTN_ChangeInsulationName As System.Windows.Forms.Button
	Public WithEvents BTN_AddInsulation As System.Windows.Forms.Button
	Public WithEvents BTN_DeleteInsulation As System.Windows.Forms.Button
	Public WithEvents BTN_ChangeInsulationConstants As System.Windows.Forms.Button
	Public WithEvents LST_Insulation As AFTListBox
	Public WithEvents LBL_ReadOnly As System.Windows.Forms.Label
	Public WithEvents LBL_Properties As System.Windows.Forms.Label
	Public WithEvents LBL_Fluid As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.FRA_Graph = New System.Windows.Forms.GroupBox()
        Me.BTN_Graph = New System.Windows.Forms.Button()
        Me.CMB_GraphPropertyTypes = New AFTComboBox()
        Me.LST_Properties = New AFTListBox()
        Me.BTN_Close = New System.Windows.Forms.Button()
        Me.BTN_Help = New System.Windows.Forms.Button()
        Me.BTN_ChangeInsulationName = New System.Windows.Forms.Button()
        Me.BTN_AddInsulation = New System.Windows.Forms.Button()
        Me.BTN_DeleteInsulation = New System.Windows.Forms.Button()
        Me.BTN_ChangeInsulationConstants = New System.Windows.Forms.Button()
        Me.LST_Insulation = New AFTListBox()
        Me.LBL_ReadOnly = New System.Windows.Forms.Label()
        Me.LBL_Properties = New System.Windows.Forms.Label()
        Me.LBL_Fluid = New System.Windows.Forms.Label()
        Me.FRA_Graph.SuspendLayout()
        Me.SuspendLayout()
        '
        'FRA_Graph
        '
        Me.FRA_Graph.BackColor = System.Drawing.SystemColors.Control
        Me.FRA_Graph.Controls.Add(Me.BTN_Graph)
        Me.FRA_Graph.Controls.Add(Me.CMB_GraphPropertyTypes)
        Me.FRA_Graph.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRA_Graph.Location = New System.Drawing.Point(355, 190)
        Me.FRA_Graph.Name = "FRA_Graph"
        Me.FRA_Graph.Padding = New System.Windows.Forms.Padding(0)
        Me.FRA_Graph.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRA_Graph.Size = New System.Drawing.Size(155, 87)
        Me.FRA_Graph.TabIndex = 11
        Me.FRA_Graph.TabStop = False
        Me.FRA_Graph.Text = "&Review Graph"
        '
        'BTN_Graph
        '
        Me.BTN_Graph.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Graph.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Graph.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Graph.Image = My.Resources.Resources.renvevia16_chart_curve
        Me.BTN_Graph.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_Graph.Location = New System.Drawing.Point(17, 49)
        Me.BTN_Graph.Name = "BTN_Graph"
        Me.BTN_Graph.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Graph.Size = New System.Drawing.Size(121, 27)
        Me.BTN_Graph.TabIndex = 13
        Me.BTN_Graph.Text = "     Show &Graph..."
        Me.BTN_Graph.UseVisualStyleBackColor = False
        '
        'CMB_GraphPropertyTypes
        '
        Me.CMB_GraphPropertyTypes.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_GraphPropertyTypes.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_GraphPropertyTypes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_GraphPropertyTypes.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_GraphPropertyTypes.Location = New System.Drawing.Point(10, 20)
        Me.CMB_GraphPropertyTypes.Name = "CMB_GraphPropertyTypes"
        Me.CMB_GraphPropertyTypes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_GraphPropertyTypes.Size = New System.Drawing.Size(137, 21)
        Me.CMB_GraphPropertyTypes.Sorted = True
        Me.CMB_GraphPropertyTypes.TabIndex = 12
        '
        'LST_Properties
        '
        Me.LST_Properties.BackColor = System.Drawing.SystemColors.Window
        Me.LST_Properties.Cursor = System.Windows.Forms.Cursors.Default
        Me.LST_Properties.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LST_Properties.Location = New System.Drawing.Point(13, 196)
        Me.LST_Properties.Name = "LST_Properties"
        Me.LST_Properties.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LST_Properties.SelectedIndexLast = 0
        Me.LST_Properties.Size = New System.Drawing.Size(319, 121)
        Me.LST_Properties.TabIndex = 4
        '
        'BTN_Close
        '
        Me.BTN_Close.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Close.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Close.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BTN_Close.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Close.Image = My.Resources.Resources.aft16_close
        Me.BTN_Close.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_Close.Location = New System.Drawing.Point(355, 29)
        Me.BTN_Close.Name = "BTN_Close"
        Me.BTN_Close.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Close.Size = New System.Drawing.Size(73, 27)
        Me.BTN_Close.TabIndex = 5
        Me.BTN_Close.Text = "     C&lose"
        Me.BTN_Close.UseVisualStyleBackColor = False
        '
        'BTN_Help
        '
        Me.BTN_Help.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Help.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Help.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Help.Image = My.Resources.Resources.aft16_Help
        Me.BTN_Help.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_Help.Location = New System.Drawing.Point(437, 29)
        Me.BTN_Help.Name = "BTN_Help"
        Me.BTN_Help.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Help.Size = New System.Drawing.Size(73, 27)
        Me.BTN_Help.TabIndex = 6
        Me.BTN_Help.Text = "&Help"
        Me.BTN_Help.UseVisualStyleBackColor = False
        '
        'BTN_ChangeInsulationName
        '
        Me.BTN_ChangeInsulationName.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_ChangeInsulationName.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_ChangeInsulationName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_ChangeInsulationName.Image = My.Resources.Resources.Replace
        Me.BTN_ChangeInsulationName.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_ChangeInsulationName.Location = New System.Drawing.Point(355, 121)
        Me.BTN_ChangeInsulationName.Name = "BTN_ChangeInsulationName"
        Me.BTN_ChangeInsulationName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_ChangeInsulationName.Size = New System.Drawing.Size(155, 27)
        Me.BTN_ChangeInsulationName.TabIndex = 9
        Me.BTN_ChangeInsulationName.Text = "     Change Insulation &Name..."
        Me.BTN_ChangeInsulationName.UseVisualStyleBackColor = False
        '
        'BTN_AddInsulation
        '
        Me.BTN_AddInsulation.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_AddInsulation.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_AddInsulation.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_AddInsulation.Image = My.Resources.Resources.aft16_Database_New1
        Me.BTN_AddInsulation.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_AddInsulation.Location = New System.Drawing.Point(355, 61)
        Me.BTN_AddInsulation.Name = "BTN_AddInsulation"
        Me.BTN_AddInsulation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_AddInsulation.Size = New System.Drawing.Size(155, 27)
        Me.BTN_AddInsulation.TabIndex = 7
        Me.BTN_AddInsulation.Text = "     &Add New Insulation..."
        Me.BTN_AddInsulation.UseVisualStyleBackColor = False
        '
        'BTN_DeleteInsulation
        '
        Me.BTN_DeleteInsulation.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_DeleteInsulation.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_DeleteInsulation.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_DeleteInsulation.Image = My.Resources.Resources.aft16_Delete
        Me.BTN_DeleteInsulation.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_DeleteInsulation.Location = New System.Drawing.Point(355, 150)
        Me.BTN_DeleteInsulation.Name = "BTN_DeleteInsulation"
        Me.BTN_DeleteInsulation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_DeleteInsulation.Size = New System.Drawing.Size(155, 27)
        Me.BTN_DeleteInsulation.TabIndex = 10
        Me.BTN_DeleteInsulation.Text = "     &Delete Selected Insulation"
        Me.BTN_DeleteInsulation.UseVisualStyleBackColor = False
        '
        'BTN_ChangeInsulationConstants
        '
        Me.BTN_ChangeInsulationConstants.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_ChangeInsulationConstants.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_ChangeInsulationConstants.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_ChangeInsulationConstants.Image = My.Resources.Resources.aft16_database_edit2
        Me.BTN_ChangeInsulationConstants.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_ChangeInsulationConstants.Location = New System.Drawing.Point(355, 91)
        Me.BTN_ChangeInsulationConstants.Name = "BTN_ChangeInsulationConstants"
        Me.BTN_ChangeInsulationConstants.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_ChangeInsulationConstants.Size = New System.Drawing.Size(155, 27)
        Me.BTN_ChangeInsulationConstants.TabIndex = 8
        Me.BTN_ChangeInsulationConstants.Text = "      &Change Insulation Data..."
        Me.BTN_ChangeInsulationConstants.UseVisualStyleBackColor = False
        '
        'LST_Insulation
        '
        Me.LST_Insulation.BackColor = System.Drawing.SystemColors.Window
        Me.LST_Insulation.Cursor = System.Windows.Forms.Cursors.Default
        Me.LST_Insulation.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LST_Insulation.Location = New System.Drawing.Point(13, 29)
        Me.LST_Insulation.Name = "LST_Insulation"
        Me.LST_Insulation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LST_Insulation.SelectedIndexLast = 0
        Me.LST_Insulation.Size = New System.Drawing.Size(319, 147)
        Me.LST_Insulation.Sorted = True
        Me.LST_Insulation.TabIndex = 1
        '
        'LBL_ReadOnly
        '
        Me.LBL_ReadOnly.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_ReadOnly.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_ReadOnly.ForeColor = System.Drawing.Color.Red
        Me.LBL_ReadOnly.Location = New System.Drawing.Point(112, 180)
        Me.LBL_ReadOnly.Name = "LBL_ReadOnly"
        Me.LBL_ReadOnly.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_ReadOnly.Size = New System.Drawing.Size(121, 13)
        Me.LBL_ReadOnly.TabIndex = 3
        Me.LBL_ReadOnly.Text = "Read Only"
        Me.LBL_ReadOnly.Visible = False
        '
        'LBL_Properties
        '
        Me.LBL_Properties.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_Properties.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Properties.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Properties.Location = New System.Drawing.Point(11, 180)
        Me.LBL_Properties.Name = "LBL_Properties"
        Me.LBL_Properties.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Properties.Size = New System.Drawing.Size(83, 13)
        Me.LBL_Properties.TabIndex = 2
        Me.LBL_Properties.Text = "&Properties:"
        '
        'LBL_Fluid
        '
        Me.LBL_Fluid.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_Fluid.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Fluid.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Fluid.Location = New System.Drawing.Point(13, 12)
        Me.LBL_Fluid.Name = "LBL_Fluid"
        Me.LBL_Fluid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Fluid.Size = New System.Drawing.Size(68, 13)
        Me.LBL_Fluid.TabIndex = 0
        Me.LBL_Fluid.Text = "&Insulation:"
        '
        'InsulationEditListForm
        '
        Me.AcceptButton = Me.BTN_Close
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.BTN_Close
        Me.ClientSize = New System.Drawing.Size(522, 332)
        Me.ControlBox = False
        Me.Controls.Add(Me.FRA_Graph)
        Me.Controls.Add(Me.LST_Properties)
        Me.Controls.Add(Me.BTN_Close)
        Me.Controls.Add(Me.BTN_Help)
        Me.Controls.Add(Me.BTN_ChangeInsulationName)
        Me.Controls.Add(Me.BTN_AddInsulation)
        Me.Controls.Add(Me.BTN_DeleteInsulation)
        Me.Controls.Add(Me.BTN_ChangeInsulationConstants)
        Me.Controls.Add(Me.LST_Insulation)
        Me.Controls.Add(Me.LBL_ReadOnly)
        Me.Controls.Add(Me.LBL_Properties)
        Me.Controls.Add(Me.LBL_Fluid)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(52, 148)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "InsulationEditListForm"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Insulation Database"
        Me.FRA_Graph.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region 
End Class
