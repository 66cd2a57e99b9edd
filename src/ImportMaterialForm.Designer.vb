Imports AFT

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ImportMaterialForm
#Region "Windows Form Designer generated code "
	<DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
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
	Public WithEvents CMB_NonCylinder1Units As AFTComboBox
	Public WithEvents CMB_WallThicknessUnits As AFTComboBox
	Public WithEvents CMB_Geometry As AFTComboBox
	Public WithEvents TXT_Description As System.Windows.Forms.TextBox
	Public WithEvents CMB_FrictionModel As AFTComboBox
	Public WithEvents CMB_RoughnessUnits As AFTComboBox
	Public WithEvents TXT_Roughness As System.Windows.Forms.TextBox
	Public WithEvents CMB_SeparationType As AFTComboBox
	Public WithEvents BTN_Close As System.Windows.Forms.Button
	Public WithEvents BTN_Import As System.Windows.Forms.Button
	Public WithEvents CMB_DiameterUnits As AFTComboBox
	Public WithEvents LBL_NonCylinder1 As System.Windows.Forms.Label
	Public WithEvents LBL_WallThickness As System.Windows.Forms.Label
	Public WithEvents LBL_Geometry As System.Windows.Forms.Label
	Public WithEvents LBL_Description As System.Windows.Forms.Label
	Public WithEvents LBL_FrictionModel As System.Windows.Forms.Label
	Public WithEvents Label8 As System.Windows.Forms.Label
	Public WithEvents LBL_Delimeter As System.Windows.Forms.Label
	Public WithEvents LBL_Instructions As System.Windows.Forms.Label
	Public WithEvents LBL_DiameterUnits As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.TXT_Description = New System.Windows.Forms.TextBox
		Me.TXT_Roughness = New System.Windows.Forms.TextBox
		Me.BTN_Close = New System.Windows.Forms.Button
		Me.BTN_Import = New System.Windows.Forms.Button
		Me.LBL_NonCylinder1 = New System.Windows.Forms.Label
		Me.LBL_WallThickness = New System.Windows.Forms.Label
		Me.LBL_Geometry = New System.Windows.Forms.Label
		Me.LBL_Description = New System.Windows.Forms.Label
		Me.LBL_FrictionModel = New System.Windows.Forms.Label
		Me.Label8 = New System.Windows.Forms.Label
		Me.LBL_Delimeter = New System.Windows.Forms.Label
		Me.LBL_Instructions = New System.Windows.Forms.Label
		Me.LBL_DiameterUnits = New System.Windows.Forms.Label
		Me.CMB_NonCylinder1Units = New AFTComboBox
		Me.CMB_WallThicknessUnits = New AFTComboBox
		Me.CMB_Geometry = New AFTComboBox
		Me.CMB_FrictionModel = New AFTComboBox
		Me.CMB_RoughnessUnits = New AFTComboBox
		Me.CMB_SeparationType = New AFTComboBox
		Me.CMB_DiameterUnits = New AFTComboBox
		Me.CHK_HeaderRow = New System.Windows.Forms.CheckBox
		Me.SuspendLayout()
		'
		'TXT_Description
		'
		Me.TXT_Description.AcceptsReturn = True
		Me.TXT_Description.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_Description.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_Description.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TXT_Description.Location = New System.Drawing.Point(179, 347)
		Me.TXT_Description.MaxLength = 0
		Me.TXT_Description.Multiline = True
		Me.TXT_Description.Name = "TXT_Description"
		Me.TXT_Description.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_Description.Size = New System.Drawing.Size(163, 39)
		Me.TXT_Description.TabIndex = 17
		'
		'TXT_Roughness
		'
		Me.TXT_Roughness.AcceptsReturn = True
		Me.TXT_Roughness.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_Roughness.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_Roughness.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TXT_Roughness.Location = New System.Drawing.Point(179, 321)
		Me.TXT_Roughness.MaxLength = 0
		Me.TXT_Roughness.Name = "TXT_Roughness"
		Me.TXT_Roughness.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_Roughness.Size = New System.Drawing.Size(73, 20)
		Me.TXT_Roughness.TabIndex = 14
		'
		'BTN_Close
		'
		Me.BTN_Close.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_Close.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_Close.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.BTN_Close.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_Close.Image = My.Resources.Resources.aft16_close
		Me.BTN_Close.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.BTN_Close.Location = New System.Drawing.Point(184, 419)
		Me.BTN_Close.Name = "BTN_Close"
		Me.BTN_Close.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_Close.Size = New System.Drawing.Size(103, 27)
		Me.BTN_Close.TabIndex = 20
		Me.BTN_Close.Text = "&Close"
		Me.BTN_Close.UseVisualStyleBackColor = False
		'
		'BTN_Import
		'
		Me.BTN_Import.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_Import.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_Import.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_Import.Image = My.Resources.Resources.aft16_load2
		Me.BTN_Import.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.BTN_Import.Location = New System.Drawing.Point(73, 419)
		Me.BTN_Import.Name = "BTN_Import"
		Me.BTN_Import.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_Import.Size = New System.Drawing.Size(103, 27)
		Me.BTN_Import.TabIndex = 19
		Me.BTN_Import.Text = "     Import &File..."
		Me.BTN_Import.UseVisualStyleBackColor = False
		'
		'LBL_NonCylinder1
		'
		Me.LBL_NonCylinder1.BackColor = System.Drawing.Color.Transparent
		Me.LBL_NonCylinder1.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_NonCylinder1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_NonCylinder1.Location = New System.Drawing.Point(4, 237)
		Me.LBL_NonCylinder1.Name = "LBL_NonCylinder1"
		Me.LBL_NonCylinder1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_NonCylinder1.Size = New System.Drawing.Size(168, 13)
		Me.LBL_NonCylinder1.TabIndex = 7
		Me.LBL_NonCylinder1.Text = "Flow Area &Units:"
		Me.LBL_NonCylinder1.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'LBL_WallThickness
		'
		Me.LBL_WallThickness.BackColor = System.Drawing.Color.Transparent
		Me.LBL_WallThickness.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_WallThickness.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_WallThickness.Location = New System.Drawing.Point(9, 263)
		Me.LBL_WallThickness.Name = "LBL_WallThickness"
		Me.LBL_WallThickness.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_WallThickness.Size = New System.Drawing.Size(163, 13)
		Me.LBL_WallThickness.TabIndex = 9
		Me.LBL_WallThickness.Text = "W&all Thickness Units (Optional):"
		Me.LBL_WallThickness.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'LBL_Geometry
		'
		Me.LBL_Geometry.BackColor = System.Drawing.Color.Transparent
		Me.LBL_Geometry.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_Geometry.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_Geometry.Location = New System.Drawing.Point(70, 188)
		Me.LBL_Geometry.Name = "LBL_Geometry"
		Me.LBL_Geometry.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_Geometry.Size = New System.Drawing.Size(100, 13)
		Me.LBL_Geometry.TabIndex = 3
		Me.LBL_Geometry.Text = "&Geometry:"
		Me.LBL_Geometry.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'LBL_Description
		'
		Me.LBL_Description.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_Description.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_Description.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_Description.Location = New System.Drawing.Point(15, 349)
		Me.LBL_Description.Name = "LBL_Description"
		Me.LBL_Description.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_Description.Size = New System.Drawing.Size(157, 19)
		Me.LBL_Description.TabIndex = 16
		Me.LBL_Description.Text = "Friction Data &Set Description:"
		Me.LBL_Description.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'LBL_FrictionModel
		'
		Me.LBL_FrictionModel.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_FrictionModel.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_FrictionModel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_FrictionModel.Location = New System.Drawing.Point(41, 298)
		Me.LBL_FrictionModel.Name = "LBL_FrictionModel"
		Me.LBL_FrictionModel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_FrictionModel.Size = New System.Drawing.Size(131, 16)
		Me.LBL_FrictionModel.TabIndex = 11
		Me.LBL_FrictionModel.Text = "Friction &Model:"
		Me.LBL_FrictionModel.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'Label8
		'
		Me.Label8.BackColor = System.Drawing.SystemColors.Control
		Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label8.Location = New System.Drawing.Point(45, 325)
		Me.Label8.Name = "Label8"
		Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label8.Size = New System.Drawing.Size(127, 13)
		Me.Label8.TabIndex = 13
		Me.Label8.Text = "Fr&iction Value:"
		Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'LBL_Delimeter
		'
		Me.LBL_Delimeter.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_Delimeter.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_Delimeter.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_Delimeter.Location = New System.Drawing.Point(43, 163)
		Me.LBL_Delimeter.Name = "LBL_Delimeter"
		Me.LBL_Delimeter.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_Delimeter.Size = New System.Drawing.Size(129, 13)
		Me.LBL_Delimeter.TabIndex = 1
		Me.LBL_Delimeter.Text = "&Delimiter:"
		Me.LBL_Delimeter.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'LBL_Instructions
		'
		Me.LBL_Instructions.BackColor = System.Drawing.Color.Transparent
		Me.LBL_Instructions.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.LBL_Instructions.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_Instructions.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_Instructions.Location = New System.Drawing.Point(48, 9)
		Me.LBL_Instructions.Name = "LBL_Instructions"
		Me.LBL_Instructions.Padding = New System.Windows.Forms.Padding(4)
		Me.LBL_Instructions.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_Instructions.Size = New System.Drawing.Size(269, 137)
		Me.LBL_Instructions.TabIndex = 0
		Me.LBL_Instructions.Text = "Material must be in the following order, with all elements in the same row:"
		'
		'LBL_DiameterUnits
		'
		Me.LBL_DiameterUnits.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_DiameterUnits.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_DiameterUnits.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_DiameterUnits.Location = New System.Drawing.Point(4, 213)
		Me.LBL_DiameterUnits.Name = "LBL_DiameterUnits"
		Me.LBL_DiameterUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_DiameterUnits.Size = New System.Drawing.Size(168, 13)
		Me.LBL_DiameterUnits.TabIndex = 5
		Me.LBL_DiameterUnits.Text = "&Pipe Diameter Units:"
		Me.LBL_DiameterUnits.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'CMB_NonCylinder1Units
		'
		Me.CMB_NonCylinder1Units.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_NonCylinder1Units.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_NonCylinder1Units.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_NonCylinder1Units.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_NonCylinder1Units.Location = New System.Drawing.Point(179, 234)
		Me.CMB_NonCylinder1Units.Name = "CMB_NonCylinder1Units"
		Me.CMB_NonCylinder1Units.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_NonCylinder1Units.Size = New System.Drawing.Size(163, 21)
		Me.CMB_NonCylinder1Units.TabIndex = 8
		'
		'CMB_WallThicknessUnits
		'
		Me.CMB_WallThicknessUnits.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_WallThicknessUnits.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_WallThicknessUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_WallThicknessUnits.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_WallThicknessUnits.Location = New System.Drawing.Point(179, 259)
		Me.CMB_WallThicknessUnits.Name = "CMB_WallThicknessUnits"
		Me.CMB_WallThicknessUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_WallThicknessUnits.Size = New System.Drawing.Size(163, 21)
		Me.CMB_WallThicknessUnits.TabIndex = 10
		'
		'CMB_Geometry
		'
		Me.CMB_Geometry.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_Geometry.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_Geometry.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_Geometry.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_Geometry.Location = New System.Drawing.Point(180, 184)
		Me.CMB_Geometry.Name = "CMB_Geometry"
		Me.CMB_Geometry.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_Geometry.Size = New System.Drawing.Size(163, 21)
		Me.CMB_Geometry.TabIndex = 4
		'
		'CMB_FrictionModel
		'
		Me.CMB_FrictionModel.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_FrictionModel.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_FrictionModel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_FrictionModel.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_FrictionModel.Location = New System.Drawing.Point(179, 296)
		Me.CMB_FrictionModel.Name = "CMB_FrictionModel"
		Me.CMB_FrictionModel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_FrictionModel.Size = New System.Drawing.Size(163, 21)
		Me.CMB_FrictionModel.Sorted = True
		Me.CMB_FrictionModel.TabIndex = 12
		'
		'CMB_RoughnessUnits
		'
		Me.CMB_RoughnessUnits.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_RoughnessUnits.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_RoughnessUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_RoughnessUnits.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_RoughnessUnits.Location = New System.Drawing.Point(256, 321)
		Me.CMB_RoughnessUnits.Name = "CMB_RoughnessUnits"
		Me.CMB_RoughnessUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_RoughnessUnits.Size = New System.Drawing.Size(86, 21)
		Me.CMB_RoughnessUnits.TabIndex = 15
		'
		'CMB_SeparationType
		'
		Me.CMB_SeparationType.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_SeparationType.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_SeparationType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_SeparationType.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_SeparationType.Location = New System.Drawing.Point(179, 159)
		Me.CMB_SeparationType.Name = "CMB_SeparationType"
		Me.CMB_SeparationType.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_SeparationType.Size = New System.Drawing.Size(163, 21)
		Me.CMB_SeparationType.TabIndex = 2
		'
		'CMB_DiameterUnits
		'
		Me.CMB_DiameterUnits.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_DiameterUnits.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_DiameterUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_DiameterUnits.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_DiameterUnits.Location = New System.Drawing.Point(179, 209)
		Me.CMB_DiameterUnits.Name = "CMB_DiameterUnits"
		Me.CMB_DiameterUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_DiameterUnits.Size = New System.Drawing.Size(163, 21)
		Me.CMB_DiameterUnits.TabIndex = 6
		'
		'CHK_HeaderRow
		'
		Me.CHK_HeaderRow.AutoSize = True
		Me.CHK_HeaderRow.Location = New System.Drawing.Point(28, 391)
		Me.CHK_HeaderRow.Name = "CHK_HeaderRow"
		Me.CHK_HeaderRow.Size = New System.Drawing.Size(162, 17)
		Me.CHK_HeaderRow.TabIndex = 18
		Me.CHK_HeaderRow.Text = "Data File Has a Header Row"
		Me.CHK_HeaderRow.UseVisualStyleBackColor = True
		'
		'ImportMaterialForm
		'
		Me.AcceptButton = Me.BTN_Close
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.CancelButton = Me.BTN_Close
		Me.ClientSize = New System.Drawing.Size(376, 454)
		Me.Controls.Add(Me.CHK_HeaderRow)
		Me.Controls.Add(Me.CMB_NonCylinder1Units)
		Me.Controls.Add(Me.CMB_WallThicknessUnits)
		Me.Controls.Add(Me.CMB_Geometry)
		Me.Controls.Add(Me.TXT_Description)
		Me.Controls.Add(Me.CMB_FrictionModel)
		Me.Controls.Add(Me.CMB_RoughnessUnits)
		Me.Controls.Add(Me.TXT_Roughness)
		Me.Controls.Add(Me.CMB_SeparationType)
		Me.Controls.Add(Me.BTN_Close)
		Me.Controls.Add(Me.BTN_Import)
		Me.Controls.Add(Me.CMB_DiameterUnits)
		Me.Controls.Add(Me.LBL_NonCylinder1)
		Me.Controls.Add(Me.LBL_WallThickness)
		Me.Controls.Add(Me.LBL_Geometry)
		Me.Controls.Add(Me.LBL_Description)
		Me.Controls.Add(Me.LBL_FrictionModel)
		Me.Controls.Add(Me.Label8)
		Me.Controls.Add(Me.LBL_Delimeter)
		Me.Controls.Add(Me.LBL_Instructions)
		Me.Controls.Add(Me.LBL_DiameterUnits)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
		Me.ForeColor = System.Drawing.SystemColors.WindowText
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(81, 147)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "ImportMaterialForm"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Import Material Data File"
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents CHK_HeaderRow As System.Windows.Forms.CheckBox
#End Region 
End Class
