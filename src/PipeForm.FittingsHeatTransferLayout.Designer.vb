Partial Class PipeForm
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart2()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PipeForm))
		Me.LBL_PoissonRatio.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_PoissonRatio.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_PoissonRatio.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_PoissonRatio.Location = New System.Drawing.Point(16, 261)
		Me.LBL_PoissonRatio.Name = "LBL_PoissonRatio"
		Me.LBL_PoissonRatio.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_PoissonRatio.Size = New System.Drawing.Size(107, 14)
		Me.LBL_PoissonRatio.TabIndex = 26
		Me.LBL_PoissonRatio.Text = "Poi&sson Ratio:"
		Me.LBL_Scaling2.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_Scaling2.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_Scaling2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_Scaling2.Location = New System.Drawing.Point(220, 189)
		Me.LBL_Scaling2.Name = "LBL_Scaling2"
		Me.LBL_Scaling2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_Scaling2.Size = New System.Drawing.Size(93, 14)
		Me.LBL_Scaling2.TabIndex = 19
		Me.LBL_Scaling2.Text = "%   (optional)"
		Me.LBL_Material.BackColor = System.Drawing.Color.Transparent
		Me.LBL_Material.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_Material.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_Material.Location = New System.Drawing.Point(16, 23)
		Me.LBL_Material.Name = "LBL_Material"
		Me.LBL_Material.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_Material.Size = New System.Drawing.Size(107, 14)
		Me.LBL_Material.TabIndex = 0
		Me.LBL_Material.Text = "Pipe Mate&rial:"
		Me.LBL_NonCylinder2.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_NonCylinder2.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_NonCylinder2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_NonCylinder2.Location = New System.Drawing.Point(16, 163)
		Me.LBL_NonCylinder2.Name = "LBL_NonCylinder2"
		Me.LBL_NonCylinder2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_NonCylinder2.Size = New System.Drawing.Size(107, 14)
		Me.LBL_NonCylinder2.TabIndex = 14
		Me.LBL_NonCylinder2.Text = "Du&ct Height:"
		Me.LBL_NonCylinder1.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_NonCylinder1.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_NonCylinder1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_NonCylinder1.Location = New System.Drawing.Point(16, 140)
		Me.LBL_NonCylinder1.Name = "LBL_NonCylinder1"
		Me.LBL_NonCylinder1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_NonCylinder1.Size = New System.Drawing.Size(107, 14)
		Me.LBL_NonCylinder1.TabIndex = 11
		Me.LBL_NonCylinder1.Text = "Duct &Width:"
		Me.LBL_Size.BackColor = System.Drawing.Color.Transparent
		Me.LBL_Size.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_Size.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_Size.Location = New System.Drawing.Point(16, 68)
		Me.LBL_Size.Name = "LBL_Size"
		Me.LBL_Size.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_Size.Size = New System.Drawing.Size(107, 14)
		Me.LBL_Size.TabIndex = 4
		Me.LBL_Size.Text = "Si&ze:"
		Me.LBL_Type.BackColor = System.Drawing.Color.Transparent
		Me.LBL_Type.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_Type.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_Type.Location = New System.Drawing.Point(16, 91)
		Me.LBL_Type.Name = "LBL_Type"
		Me.LBL_Type.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_Type.Size = New System.Drawing.Size(107, 14)
		Me.LBL_Type.TabIndex = 6
		Me.LBL_Type.Text = "T&ype:"
		Me.LBL_Geometry.BackColor = System.Drawing.Color.Transparent
		Me.LBL_Geometry.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_Geometry.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_Geometry.Location = New System.Drawing.Point(16, 44)
		Me.LBL_Geometry.Name = "LBL_Geometry"
		Me.LBL_Geometry.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_Geometry.Size = New System.Drawing.Size(107, 14)
		Me.LBL_Geometry.TabIndex = 2
		Me.LBL_Geometry.Text = "Pipe G&eometry:"
		Me.LBL_InnerDiameter.BackColor = System.Drawing.Color.Transparent
		Me.LBL_InnerDiameter.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_InnerDiameter.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_InnerDiameter.Location = New System.Drawing.Point(16, 116)
		Me.LBL_InnerDiameter.Name = "LBL_InnerDiameter"
		Me.LBL_InnerDiameter.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_InnerDiameter.Size = New System.Drawing.Size(107, 14)
		Me.LBL_InnerDiameter.TabIndex = 8
		Me.LBL_InnerDiameter.Text = "Inner &Diameter:"
		Me.FRM_Friction.BackColor = System.Drawing.SystemColors.Control
		Me.FRM_Friction.Controls.Add(FRM_FrictionDatabase)
		Me.FRM_Friction.Controls.Add(BTN_LoadDefaultFrictionDataSet)
		Me.FRM_Friction.Controls.Add(CMB_FrictionUnits)
		Me.FRM_Friction.Controls.Add(TXT_Friction)
		Me.FRM_Friction.Controls.Add(CMB_FrictionType)
		Me.FRM_Friction.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FRM_Friction.Location = New System.Drawing.Point(17, 246)
		Me.FRM_Friction.Name = "FRM_Friction"
		Me.FRM_Friction.Padding = New System.Windows.Forms.Padding(0)
		Me.FRM_Friction.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FRM_Friction.Size = New System.Drawing.Size(678, 89)
		Me.FRM_Friction.TabIndex = 3
		Me.FRM_Friction.TabStop = False
		Me.FRM_Friction.Text = "Fr&iction Model"
		Me.FRM_FrictionDatabase.BackColor = System.Drawing.SystemColors.Control
		Me.FRM_FrictionDatabase.Controls.Add(CMB_FrictionDatabase)
		Me.FRM_FrictionDatabase.Controls.Add(OPT_FrictionDatabase_Unspecified)
		Me.FRM_FrictionDatabase.Controls.Add(OPT_FrictionDatabase_Database)
		Me.FRM_FrictionDatabase.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FRM_FrictionDatabase.Location = New System.Drawing.Point(14, 15)
		Me.FRM_FrictionDatabase.Name = "FRM_FrictionDatabase"
		Me.FRM_FrictionDatabase.Padding = New System.Windows.Forms.Padding(0)
		Me.FRM_FrictionDatabase.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FRM_FrictionDatabase.Size = New System.Drawing.Size(299, 67)
		Me.FRM_FrictionDatabase.TabIndex = 0
		Me.FRM_FrictionDatabase.TabStop = False
		Me.FRM_FrictionDatabase.Text = "Data Set"
		Me.CMB_FrictionDatabase.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_FrictionDatabase.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_FrictionDatabase.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_FrictionDatabase.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_FrictionDatabase.Location = New System.Drawing.Point(32, 37)
		Me.CMB_FrictionDatabase.Name = "CMB_FrictionDatabase"
		Me.CMB_FrictionDatabase.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_FrictionDatabase.Size = New System.Drawing.Size(257, 21)
		Me.CMB_FrictionDatabase.TabIndex = 2
		Me.OPT_FrictionDatabase_Unspecified.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_FrictionDatabase_Unspecified.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_FrictionDatabase_Unspecified.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_FrictionDatabase_Unspecified.Location = New System.Drawing.Point(14, 17)
		Me.OPT_FrictionDatabase_Unspecified.Name = "OPT_FrictionDatabase_Unspecified"
		Me.OPT_FrictionDatabase_Unspecified.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_FrictionDatabase_Unspecified.Size = New System.Drawing.Size(108, 19)
		Me.OPT_FrictionDatabase_Unspecified.TabIndex = 0
		Me.OPT_FrictionDatabase_Unspecified.TabStop = True
		Me.OPT_FrictionDatabase_Unspecified.Tag = "0"
		Me.OPT_FrictionDatabase_Unspecified.Text = "User Specified"
		Me.OPT_FrictionDatabase_Unspecified.UseVisualStyleBackColor = False
		Me.OPT_FrictionDatabase_Database.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_FrictionDatabase_Database.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_FrictionDatabase_Database.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_FrictionDatabase_Database.Location = New System.Drawing.Point(14, 37)
		Me.OPT_FrictionDatabase_Database.Name = "OPT_FrictionDatabase_Database"
		Me.OPT_FrictionDatabase_Database.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_FrictionDatabase_Database.Size = New System.Drawing.Size(20, 19)
		Me.OPT_FrictionDatabase_Database.TabIndex = 1
		Me.OPT_FrictionDatabase_Database.TabStop = True
		Me.OPT_FrictionDatabase_Database.Tag = "1"
		Me.OPT_FrictionDatabase_Database.UseVisualStyleBackColor = False
		Me.BTN_LoadDefaultFrictionDataSet.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_LoadDefaultFrictionDataSet.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_LoadDefaultFrictionDataSet.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_LoadDefaultFrictionDataSet.Location = New System.Drawing.Point(538, 20)
		Me.BTN_LoadDefaultFrictionDataSet.Name = "BTN_LoadDefaultFrictionDataSet"
		Me.BTN_LoadDefaultFrictionDataSet.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_LoadDefaultFrictionDataSet.Size = New System.Drawing.Size(98, 21)
		Me.BTN_LoadDefaultFrictionDataSet.TabIndex = 4
		Me.BTN_LoadDefaultFrictionDataSet.Text = "Load D&efault"
		Me.BTN_LoadDefaultFrictionDataSet.UseVisualStyleBackColor = False
		Me.CMB_FrictionUnits.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_FrictionUnits.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_FrictionUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_FrictionUnits.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_FrictionUnits.Location = New System.Drawing.Point(414, 44)
		Me.CMB_FrictionUnits.Name = "CMB_FrictionUnits"
		Me.CMB_FrictionUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_FrictionUnits.Size = New System.Drawing.Size(102, 21)
		Me.CMB_FrictionUnits.TabIndex = 3
		Me.TXT_Friction.AcceptsReturn = True
		Me.TXT_Friction.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_Friction.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_Friction.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TXT_Friction.Location = New System.Drawing.Point(323, 44)
		Me.TXT_Friction.MaxLength = 0
		Me.TXT_Friction.Name = "TXT_Friction"
		Me.TXT_Friction.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_Friction.Size = New System.Drawing.Size(87, 21)
		Me.TXT_Friction.TabIndex = 2
		Me.CMB_FrictionType.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_FrictionType.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_FrictionType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_FrictionType.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_FrictionType.Location = New System.Drawing.Point(323, 20)
		Me.CMB_FrictionType.Name = "CMB_FrictionType"
		Me.CMB_FrictionType.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_FrictionType.Size = New System.Drawing.Size(193, 21)
		Me.CMB_FrictionType.TabIndex = 1
		Me.FRM_Length.BackColor = System.Drawing.SystemColors.Control
		Me.FRM_Length.Controls.Add(TXT_Length)
		Me.FRM_Length.Controls.Add(CMB_Length)
		Me.FRM_Length.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FRM_Length.Location = New System.Drawing.Point(357, 12)
		Me.FRM_Length.Name = "FRM_Length"
		Me.FRM_Length.Padding = New System.Windows.Forms.Padding(0)
		Me.FRM_Length.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FRM_Length.Size = New System.Drawing.Size(217, 50)
		Me.FRM_Length.TabIndex = 1
		Me.FRM_Length.TabStop = False
		Me.FRM_Length.Text = "Le&ngth"
		Me.TXT_Length.AcceptsReturn = True
		Me.TXT_Length.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_Length.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_Length.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TXT_Length.Location = New System.Drawing.Point(16, 20)
		Me.TXT_Length.MaxLength = 0
		Me.TXT_Length.Name = "TXT_Length"
		Me.TXT_Length.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_Length.Size = New System.Drawing.Size(75, 21)
		Me.TXT_Length.TabIndex = 0
		Me.CMB_Length.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_Length.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_Length.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_Length.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_Length.Location = New System.Drawing.Point(99, 20)
		Me.CMB_Length.Name = "CMB_Length"
		Me.CMB_Length.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_Length.Size = New System.Drawing.Size(106, 21)
		Me.CMB_Length.TabIndex = 1
		Me.TAB_FittingsAndLosses.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Control
		Me.TAB_FittingsAndLosses.Appearance.PageClient.Options.UseBackColor = True
		Me.TAB_FittingsAndLosses.Controls.Add(_FRM_TabFolder_1)
		Me.TAB_FittingsAndLosses.Name = "TAB_FittingsAndLosses"
		Me.TAB_FittingsAndLosses.Size = New System.Drawing.Size(848, 397)
		Me.TAB_FittingsAndLosses.TabVisible = True
		Me.TAB_FittingsAndLosses.Text = "  Fittings && Lo&sses  "
		Me._FRM_TabFolder_1.BackColor = System.Drawing.SystemColors.Control
		Me._FRM_TabFolder_1.Controls.Add(LBL_TotalKTitle)
		Me._FRM_TabFolder_1.Controls.Add(BTN_ClearAllEquivLength)
		Me._FRM_TabFolder_1.Controls.Add(LBL_TotalEquivLength_Units)
		Me._FRM_TabFolder_1.Controls.Add(LBL_AdditionalEquivLength_Units)
		Me._FRM_TabFolder_1.Controls.Add(BTN_Losses)
		Me._FRM_TabFolder_1.Controls.Add(TXT_EquivLength_Total)
		Me._FRM_TabFolder_1.Controls.Add(LBL_EquivLength_Total)
		Me._FRM_TabFolder_1.Controls.Add(TXT_EquivLength_User)
		Me._FRM_TabFolder_1.Controls.Add(LBL_EquivLength_User)
		Me._FRM_TabFolder_1.Controls.Add(GRD_Equivalent_Lengths)
		Me._FRM_TabFolder_1.Controls.Add(LBL_PlusDynamicLosses)
		Me._FRM_TabFolder_1.Controls.Add(TXT_TotalLosses)
		Me._FRM_TabFolder_1.Controls.Add(LST_Summary)
		Me._FRM_TabFolder_1.Controls.Add(LBL_TotalHeader)
		Me._FRM_TabFolder_1.Controls.Add(LBL_QuantityTitle)
		Me._FRM_TabFolder_1.Controls.Add(LBL_KTitle)
		Me._FRM_TabFolder_1.Controls.Add(LBL_ComponentTitle)
		Me._FRM_TabFolder_1.Controls.Add(FRM_Abbreviations)
		Me._FRM_TabFolder_1.Controls.Add(LBL_EquivLength_Units)
		Me._FRM_TabFolder_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._FRM_TabFolder_1.Dock = System.Windows.Forms.DockStyle.Fill
		Me._FRM_TabFolder_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._FRM_TabFolder_1.Location = New System.Drawing.Point(0, 0)
		Me._FRM_TabFolder_1.Name = "_FRM_TabFolder_1"
		Me._FRM_TabFolder_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._FRM_TabFolder_1.Size = New System.Drawing.Size(848, 397)
		Me._FRM_TabFolder_1.TabIndex = 0
		Me._FRM_TabFolder_1.Text = "Frame1"
		Me.LBL_TotalKTitle.AutoSize = True
		Me.LBL_TotalKTitle.BackColor = System.Drawing.Color.Transparent
		Me.LBL_TotalKTitle.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_TotalKTitle.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_TotalKTitle.Location = New System.Drawing.Point(601, 13)
		Me.LBL_TotalKTitle.Name = "LBL_TotalKTitle"
		Me.LBL_TotalKTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_TotalKTitle.Size = New System.Drawing.Size(40, 13)
		Me.LBL_TotalKTitle.TabIndex = 18
		Me.LBL_TotalKTitle.Text = "Total K"
		Me.BTN_ClearAllEquivLength.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_ClearAllEquivLength.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_ClearAllEquivLength.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_ClearAllEquivLength.Location = New System.Drawing.Point(26, 210)
		Me.BTN_ClearAllEquivLength.Name = "BTN_ClearAllEquivLength"
		Me.BTN_ClearAllEquivLength.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_ClearAllEquivLength.Size = New System.Drawing.Size(79, 23)
		Me.BTN_ClearAllEquivLength.TabIndex = 4
		Me.BTN_ClearAllEquivLength.Text = "Clear All Data"
		Me.BTN_ClearAllEquivLength.UseVisualStyleBackColor = False
		Me.LBL_TotalEquivLength_Units.BackColor = System.Drawing.Color.Transparent
		Me.LBL_TotalEquivLength_Units.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_TotalEquivLength_Units.ForeColor = System.Drawing.Color.Black
		Me.LBL_TotalEquivLength_Units.Location = New System.Drawing.Point(598, 321)
		Me.LBL_TotalEquivLength_Units.Name = "LBL_TotalEquivLength_Units"
		Me.LBL_TotalEquivLength_Units.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_TotalEquivLength_Units.Size = New System.Drawing.Size(75, 14)
		Me.LBL_TotalEquivLength_Units.TabIndex = 16
		Me.LBL_TotalEquivLength_Units.Text = "meters"
		Me.LBL_AdditionalEquivLength_Units.BackColor = System.Drawing.Color.Transparent
		Me.LBL_AdditionalEquivLength_Units.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_AdditionalEquivLength_Units.ForeColor = System.Drawing.Color.Black
		Me.LBL_AdditionalEquivLength_Units.Location = New System.Drawing.Point(598, 286)
		Me.LBL_AdditionalEquivLength_Units.Name = "LBL_AdditionalEquivLength_Units"
		Me.LBL_AdditionalEquivLength_Units.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_AdditionalEquivLength_Units.Size = New System.Drawing.Size(75, 14)
		Me.LBL_AdditionalEquivLength_Units.TabIndex = 13
		Me.LBL_AdditionalEquivLength_Units.Text = "meters"
		Me.BTN_Losses.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_Losses.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_Losses.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_Losses.Location = New System.Drawing.Point(518, 284)
		Me.BTN_Losses.Name = "BTN_Losses"
		Me.BTN_Losses.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_Losses.Size = New System.Drawing.Size(155, 23)
		Me.BTN_Losses.TabIndex = 11
		Me.BTN_Losses.Text = "Specify Fittings && Losses..."
		Me.BTN_Losses.UseVisualStyleBackColor = False
		Me.TXT_EquivLength_Total.AcceptsReturn = True
		Me.TXT_EquivLength_Total.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_EquivLength_Total.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_EquivLength_Total.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.TXT_EquivLength_Total.Location = New System.Drawing.Point(517, 317)
		Me.TXT_EquivLength_Total.MaxLength = 0
		Me.TXT_EquivLength_Total.Name = "TXT_EquivLength_Total"
		Me.TXT_EquivLength_Total.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_EquivLength_Total.Size = New System.Drawing.Size(75, 21)
		Me.TXT_EquivLength_Total.TabIndex = 15
		Me.LBL_EquivLength_Total.BackColor = System.Drawing.Color.Transparent
		Me.LBL_EquivLength_Total.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_EquivLength_Total.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_EquivLength_Total.Location = New System.Drawing.Point(352, 321)
		Me.LBL_EquivLength_Total.Name = "LBL_EquivLength_Total"
		Me.LBL_EquivLength_Total.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_EquivLength_Total.Size = New System.Drawing.Size(158, 14)
		Me.LBL_EquivLength_Total.TabIndex = 14
		Me.LBL_EquivLength_Total.Text = "Total Added Equivalent Length:"
		Me.TXT_EquivLength_User.AcceptsReturn = True
		Me.TXT_EquivLength_User.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_EquivLength_User.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_EquivLength_User.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.TXT_EquivLength_User.Location = New System.Drawing.Point(517, 281)
		Me.TXT_EquivLength_User.MaxLength = 0
		Me.TXT_EquivLength_User.Name = "TXT_EquivLength_User"
		Me.TXT_EquivLength_User.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_EquivLength_User.Size = New System.Drawing.Size(75, 21)
		Me.TXT_EquivLength_User.TabIndex = 12
		Me.LBL_EquivLength_User.BackColor = System.Drawing.Color.Transparent
		Me.LBL_EquivLength_User.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_EquivLength_User.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_EquivLength_User.Location = New System.Drawing.Point(362, 285)
		Me.LBL_EquivLength_User.Name = "LBL_EquivLength_User"
		Me.LBL_EquivLength_User.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_EquivLength_User.Size = New System.Drawing.Size(149, 14)
		Me.LBL_EquivLength_User.TabIndex = 10
		Me.LBL_EquivLength_User.Text = "Additional Equivalent Length:"
		Me.GRD_Equivalent_Lengths.AllowUserResizing = C1.Win.C1FlexGrid.Classic.AllowUserResizeSettings.flexResizeNone
		Me.GRD_Equivalent_Lengths.AutoResize = True
		Me.GRD_Equivalent_Lengths.AutoSizeMode = C1.Win.C1FlexGrid.Classic.AutoSizeSettings.flexAutoSizeRowHeight
		Me.GRD_Equivalent_Lengths.Cols = 5
		Me.GRD_Equivalent_Lengths.ColumnInfo = "5,1,0,0,0,100,Columns:"
		Me.GRD_Equivalent_Lengths.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
		Me.GRD_Equivalent_Lengths.ExtendLastCol = True
		Me.GRD_Equivalent_Lengths.Font = New System.Drawing.Font("Tahoma", 8.25!)
		Me.GRD_Equivalent_Lengths.GridColorFixed = System.Drawing.SystemColors.ControlDark
		Me.GRD_Equivalent_Lengths.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
		Me.GRD_Equivalent_Lengths.Location = New System.Drawing.Point(26, 41)
		Me.GRD_Equivalent_Lengths.Name = "GRD_Equivalent_Lengths"
		Me.GRD_Equivalent_Lengths.NodeClosedPicture = Nothing
		Me.GRD_Equivalent_Lengths.NodeOpenPicture = Nothing
		Me.GRD_Equivalent_Lengths.OutlineCol = -1
		Me.GRD_Equivalent_Lengths.Rows = 8
		Me.GRD_Equivalent_Lengths.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
		Me.GRD_Equivalent_Lengths.Size = New System.Drawing.Size(581, 167)
		Me.GRD_Equivalent_Lengths.StyleInfo = resources.GetString("GRD_Equivalent_Lengths.StyleInfo")
		Me.GRD_Equivalent_Lengths.TabIndex = 17
		Me.GRD_Equivalent_Lengths.TreeColor = System.Drawing.Color.DarkGray
		Me.LBL_PlusDynamicLosses.BackColor = System.Drawing.Color.Transparent
		Me.LBL_PlusDynamicLosses.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_PlusDynamicLosses.ForeColor = System.Drawing.Color.Blue
		Me.LBL_PlusDynamicLosses.Location = New System.Drawing.Point(674, 262)
		Me.LBL_PlusDynamicLosses.Name = "LBL_PlusDynamicLosses"
		Me.LBL_PlusDynamicLosses.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_PlusDynamicLosses.Size = New System.Drawing.Size(116, 14)
		Me.LBL_PlusDynamicLosses.TabIndex = 8
		Me.LBL_PlusDynamicLosses.Text = "+ Variable Losses"
		Me.TXT_TotalLosses.AcceptsReturn = True
		Me.TXT_TotalLosses.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_TotalLosses.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_TotalLosses.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.TXT_TotalLosses.Location = New System.Drawing.Point(599, 258)
		Me.TXT_TotalLosses.MaxLength = 0
		Me.TXT_TotalLosses.Name = "TXT_TotalLosses"
		Me.TXT_TotalLosses.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_TotalLosses.Size = New System.Drawing.Size(75, 21)
		Me.TXT_TotalLosses.TabIndex = 7
		Me.LST_Summary.BackColor = System.Drawing.SystemColors.Window
		Me.LST_Summary.Cursor = System.Windows.Forms.Cursors.Default
		Me.LST_Summary.ForeColor = System.Drawing.SystemColors.WindowText
		Me.LST_Summary.Location = New System.Drawing.Point(27, 28)
		Me.LST_Summary.Name = "LST_Summary"
		Me.LST_Summary.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LST_Summary.SelectedIndexLast = 0
		Me.LST_Summary.Size = New System.Drawing.Size(647, 212)
		Me.LST_Summary.TabIndex = 1
		Me.LBL_TotalHeader.BackColor = System.Drawing.Color.Transparent
		Me.LBL_TotalHeader.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_TotalHeader.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_TotalHeader.Location = New System.Drawing.Point(510, 262)
		Me.LBL_TotalHeader.Name = "LBL_TotalHeader"
		Me.LBL_TotalHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_TotalHeader.Size = New System.Drawing.Size(159, 14)
		Me.LBL_TotalHeader.TabIndex = 6
		Me.LBL_TotalHeader.Text = "Total &K Factor:"
		Me.LBL_QuantityTitle.AutoSize = True
		Me.LBL_QuantityTitle.BackColor = System.Drawing.Color.Transparent
		Me.LBL_QuantityTitle.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_QuantityTitle.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_QuantityTitle.Location = New System.Drawing.Point(529, 13)
		Me.LBL_QuantityTitle.Name = "LBL_QuantityTitle"
		Me.LBL_QuantityTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_QuantityTitle.Size = New System.Drawing.Size(49, 13)
		Me.LBL_QuantityTitle.TabIndex = 3
		Me.LBL_QuantityTitle.Text = "Quantity"
		Me.LBL_KTitle.AutoSize = True
		Me.LBL_KTitle.BackColor = System.Drawing.Color.Transparent
		Me.LBL_KTitle.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_KTitle.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_KTitle.Location = New System.Drawing.Point(482, 13)
		Me.LBL_KTitle.Name = "LBL_KTitle"
		Me.LBL_KTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_KTitle.Size = New System.Drawing.Size(13, 13)
		Me.LBL_KTitle.TabIndex = 2
		Me.LBL_KTitle.Text = "K"
		Me.LBL_ComponentTitle.AutoSize = True
		Me.LBL_ComponentTitle.BackColor = System.Drawing.Color.Transparent
		Me.LBL_ComponentTitle.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_ComponentTitle.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_ComponentTitle.Location = New System.Drawing.Point(27, 13)
		Me.LBL_ComponentTitle.Name = "LBL_ComponentTitle"
		Me.LBL_ComponentTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_ComponentTitle.Size = New System.Drawing.Size(139, 13)
		Me.LBL_ComponentTitle.TabIndex = 0
		Me.LBL_ComponentTitle.Text = "All Fittings && Losses in Pipe:"
		Me.FRM_Abbreviations.BackColor = System.Drawing.Color.Silver
		Me.FRM_Abbreviations.Controls.Add(LBL_Abbreviations_D_Po)
		Me.FRM_Abbreviations.Controls.Add(LBL_Abbreviations_Crane_Idelchik_Miller)
		Me.FRM_Abbreviations.Controls.Add(LBL_Abbreviations_C_I_M)
		Me.FRM_Abbreviations.Controls.Add(LBL_Abbreviations_AreaRatio_Deg)
		Me.FRM_Abbreviations.Controls.Add(LBL_Abbreviations_AR_Deg)
		Me.FRM_Abbreviations.Controls.Add(LBL_Abbreviations_Dia_PctOpen)
		Me.FRM_Abbreviations.Controls.Add(LBL_Abbreviations)
		Me.FRM_Abbreviations.Location = New System.Drawing.Point(27, 258)
		Me.FRM_Abbreviations.Name = "FRM_Abbreviations"
		Me.FRM_Abbreviations.Size = New System.Drawing.Size(379, 74)
		Me.FRM_Abbreviations.TabIndex = 5
		Me.LBL_Abbreviations_D_Po.BackColor = System.Drawing.Color.Transparent
		Me.LBL_Abbreviations_D_Po.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_Abbreviations_D_Po.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_Abbreviations_D_Po.Location = New System.Drawing.Point(27, 32)
		Me.LBL_Abbreviations_D_Po.Name = "LBL_Abbreviations_D_Po"
		Me.LBL_Abbreviations_D_Po.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_Abbreviations_D_Po.Size = New System.Drawing.Size(36, 26)
		Me.LBL_Abbreviations_D_Po.TabIndex = 1
		Me.LBL_Abbreviations_D_Po.Text = "D=  PO="
		Me.LBL_Abbreviations_Crane_Idelchik_Miller.BackColor = System.Drawing.Color.Transparent
		Me.LBL_Abbreviations_Crane_Idelchik_Miller.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_Abbreviations_Crane_Idelchik_Miller.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_Abbreviations_Crane_Idelchik_Miller.Location = New System.Drawing.Point(313, 12)
		Me.LBL_Abbreviations_Crane_Idelchik_Miller.Name = "LBL_Abbreviations_Crane_Idelchik_Miller"
		Me.LBL_Abbreviations_Crane_Idelchik_Miller.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_Abbreviations_Crane_Idelchik_Miller.Size = New System.Drawing.Size(47, 55)
		Me.LBL_Abbreviations_Crane_Idelchik_Miller.TabIndex = 6
		Me.LBL_Abbreviations_Crane_Idelchik_Miller.Text = "Crane  Idelchik  Miller  Darby"
		Me.LBL_Abbreviations_C_I_M.BackColor = System.Drawing.Color.Transparent
		Me.LBL_Abbreviations_C_I_M.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_Abbreviations_C_I_M.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_Abbreviations_C_I_M.Location = New System.Drawing.Point(269, 12)
		Me.LBL_Abbreviations_C_I_M.Name = "LBL_Abbreviations_C_I_M"
		Me.LBL_Abbreviations_C_I_M.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_Abbreviations_C_I_M.Size = New System.Drawing.Size(41, 55)
		Me.LBL_Abbreviations_C_I_M.TabIndex = 5
		Me.LBL_Abbreviations_C_I_M.Text = "(C)=  (I)=  (M)=  (D)="
		Me.LBL_Abbreviations_AreaRatio_Deg.BackColor = System.Drawing.Color.Transparent
		Me.LBL_Abbreviations_AreaRatio_Deg.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_Abbreviations_AreaRatio_Deg.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_Abbreviations_AreaRatio_Deg.Location = New System.Drawing.Point(195, 32)
		Me.LBL_Abbreviations_AreaRatio_Deg.Name = "LBL_Abbreviations_AreaRatio_Deg"
		Me.LBL_Abbreviations_AreaRatio_Deg.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_Abbreviations_AreaRatio_Deg.Size = New System.Drawing.Size(62, 28)
		Me.LBL_Abbreviations_AreaRatio_Deg.TabIndex = 4
		Me.LBL_Abbreviations_AreaRatio_Deg.Text = "Area Ratio  degrees"
		Me.LBL_Abbreviations_AR_Deg.BackColor = System.Drawing.Color.Transparent
		Me.LBL_Abbreviations_AR_Deg.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_Abbreviations_AR_Deg.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_Abbreviations_AR_Deg.Location = New System.Drawing.Point(155, 32)
		Me.LBL_Abbreviations_AR_Deg.Name = "LBL_Abbreviations_AR_Deg"
		Me.LBL_Abbreviations_AR_Deg.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_Abbreviations_AR_Deg.Size = New System.Drawing.Size(35, 28)
		Me.LBL_Abbreviations_AR_Deg.TabIndex = 3
		Me.LBL_Abbreviations_AR_Deg.Text = "AR=  deg.="
		Me.LBL_Abbreviations_Dia_PctOpen.BackColor = System.Drawing.Color.Transparent
		Me.LBL_Abbreviations_Dia_PctOpen.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_Abbreviations_Dia_PctOpen.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_Abbreviations_Dia_PctOpen.Location = New System.Drawing.Point(68, 32)
		Me.LBL_Abbreviations_Dia_PctOpen.Name = "LBL_Abbreviations_Dia_PctOpen"
		Me.LBL_Abbreviations_Dia_PctOpen.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_Abbreviations_Dia_PctOpen.Size = New System.Drawing.Size(74, 28)
		Me.LBL_Abbreviations_Dia_PctOpen.TabIndex = 2
		Me.LBL_Abbreviations_Dia_PctOpen.Text = "Diameter  Percent Open"
		Me.LBL_Abbreviations.BackColor = System.Drawing.Color.Transparent
		Me.LBL_Abbreviations.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_Abbreviations.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_Abbreviations.Location = New System.Drawing.Point(19, 15)
		Me.LBL_Abbreviations.Name = "LBL_Abbreviations"
		Me.LBL_Abbreviations.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_Abbreviations.Size = New System.Drawing.Size(123, 14)
		Me.LBL_Abbreviations.TabIndex = 0
		Me.LBL_Abbreviations.Text = "Abbreviations:"
		Me.LBL_EquivLength_Units.BackColor = System.Drawing.Color.Transparent
		Me.LBL_EquivLength_Units.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_EquivLength_Units.ForeColor = System.Drawing.Color.Black
		Me.LBL_EquivLength_Units.Location = New System.Drawing.Point(598, 262)
		Me.LBL_EquivLength_Units.Name = "LBL_EquivLength_Units"
		Me.LBL_EquivLength_Units.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_EquivLength_Units.Size = New System.Drawing.Size(75, 14)
		Me.LBL_EquivLength_Units.TabIndex = 9
		Me.LBL_EquivLength_Units.Text = "meters"
		Me.TAB_HeatTransfer.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Control
		Me.TAB_HeatTransfer.Appearance.PageClient.Options.UseBackColor = True
		Me.TAB_HeatTransfer.Controls.Add(_FRM_TabFolder_2)
		Me.TAB_HeatTransfer.Name = "TAB_HeatTransfer"
		Me.TAB_HeatTransfer.Size = New System.Drawing.Size(848, 397)
		Me.TAB_HeatTransfer.TabVisible = True
		Me.TAB_HeatTransfer.Text = "  Heat Trans&fer  "
		Me._FRM_TabFolder_2.BackColor = System.Drawing.SystemColors.Control
		Me._FRM_TabFolder_2.Controls.Add(TXT_HTAreaRatio)
		Me._FRM_TabFolder_2.Controls.Add(LBL_HTAreaRatio)
		Me._FRM_TabFolder_2.Controls.Add(FRM_HeatTransfer)
		Me._FRM_TabFolder_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._FRM_TabFolder_2.Dock = System.Windows.Forms.DockStyle.Fill
		Me._FRM_TabFolder_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me._FRM_TabFolder_2.Location = New System.Drawing.Point(0, 0)
		Me._FRM_TabFolder_2.Name = "_FRM_TabFolder_2"
		Me._FRM_TabFolder_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._FRM_TabFolder_2.Size = New System.Drawing.Size(848, 397)
		Me._FRM_TabFolder_2.TabIndex = 48
		Me._FRM_TabFolder_2.Text = "Frame1"
		Me.TXT_HTAreaRatio.AcceptsReturn = True
		Me.TXT_HTAreaRatio.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_HTAreaRatio.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_HTAreaRatio.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TXT_HTAreaRatio.Location = New System.Drawing.Point(300, 116)
		Me.TXT_HTAreaRatio.MaxLength = 0
		Me.TXT_HTAreaRatio.Name = "TXT_HTAreaRatio"
		Me.TXT_HTAreaRatio.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_HTAreaRatio.Size = New System.Drawing.Size(54, 21)
		Me.TXT_HTAreaRatio.TabIndex = 2
		Me.LBL_HTAreaRatio.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_HTAreaRatio.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_HTAreaRatio.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_HTAreaRatio.Location = New System.Drawing.Point(35, 120)
		Me.LBL_HTAreaRatio.Name = "LBL_HTAreaRatio"
		Me.LBL_HTAreaRatio.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_HTAreaRatio.Size = New System.Drawing.Size(269, 14)
		Me.LBL_HTAreaRatio.TabIndex = 1
		Me.LBL_HTAreaRatio.Text = "&Ratio of Heat Transfer Perimeter to Wetted Perimeter:"
		Me.FRM_HeatTransfer.BackColor = System.Drawing.SystemColors.Control
		Me.FRM_HeatTransfer.Controls.Add(FRM_Tracing)
		Me.FRM_HeatTransfer.Controls.Add(FRM_Insulation)
		Me.FRM_HeatTransfer.Controls.Add(GRD_HeatTransfer)
		Me.FRM_HeatTransfer.Controls.Add(FRM_AmbientConditions)
		Me.FRM_HeatTransfer.Controls.Add(TXT_HeatFlux)
		Me.FRM_HeatTransfer.Controls.Add(CMB_HeatFluxUnits)
		Me.FRM_HeatTransfer.Controls.Add(LBL_HeatFlux)
		Me.FRM_HeatTransfer.Controls.Add(CMB_HeatTransferModel)
		Me.FRM_HeatTransfer.Controls.Add(CMB_ResistanceGeometry)
		Me.FRM_HeatTransfer.Controls.Add(CMB_NumInsulations)
		Me.FRM_HeatTransfer.Controls.Add(BTN_LoadDefaultheatTransferData)
		Me.FRM_HeatTransfer.Controls.Add(LBL_InternalInsulation)
		Me.FRM_HeatTransfer.Controls.Add(LBL_HeatTransferModel)
		Me.FRM_HeatTransfer.Controls.Add(LBL_Resistance)
		Me.FRM_HeatTransfer.Controls.Add(LBL_NumInsulations)
		Me.FRM_HeatTransfer.Cursor = System.Windows.Forms.Cursors.Default
		Me.FRM_HeatTransfer.Dock = System.Windows.Forms.DockStyle.Fill
		Me.FRM_HeatTransfer.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FRM_HeatTransfer.Location = New System.Drawing.Point(0, 0)
		Me.FRM_HeatTransfer.Name = "FRM_HeatTransfer"
		Me.FRM_HeatTransfer.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FRM_HeatTransfer.Size = New System.Drawing.Size(848, 397)
		Me.FRM_HeatTransfer.TabIndex = 0
		Me.FRM_Tracing.Controls.Add(CMB_TracingPower)
		Me.FRM_Tracing.Controls.Add(LBL_TracingTurnsPer)
		Me.FRM_Tracing.Controls.Add(CMB_TracingFluxTurns)
		Me.FRM_Tracing.Controls.Add(TXT_TracingPower)
		Me.FRM_Tracing.Controls.Add(TXT_TracingFluxTurns)
		Me.FRM_Tracing.Controls.Add(LBL_TracingPower)
		Me.FRM_Tracing.Controls.Add(LBL_TracingFluxTurns)
		Me.FRM_Tracing.Controls.Add(OPT_TracingPowerTurns)
		Me.FRM_Tracing.Controls.Add(OPT_TracingFlux)
		Me.FRM_Tracing.Location = New System.Drawing.Point(19, 93)
		Me.FRM_Tracing.Name = "FRM_Tracing"
		Me.FRM_Tracing.Size = New System.Drawing.Size(360, 69)
		Me.FRM_Tracing.TabIndex = 83
		Me.FRM_Tracing.TabStop = False
		Me.FRM_Tracing.Text = "Tracing"
		Me.FRM_Tracing.Visible = False
		Me.CMB_TracingPower.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_TracingPower.FormattingEnabled = True
		Me.CMB_TracingPower.Location = New System.Drawing.Point(273, 41)
		Me.CMB_TracingPower.Name = "CMB_TracingPower"
		Me.CMB_TracingPower.Size = New System.Drawing.Size(78, 21)
		Me.CMB_TracingPower.TabIndex = 88
		Me.LBL_TracingTurnsPer.AutoSize = True
		Me.LBL_TracingTurnsPer.Location = New System.Drawing.Point(244, 21)
		Me.LBL_TracingTurnsPer.Name = "LBL_TracingTurnsPer"
		Me.LBL_TracingTurnsPer.Size = New System.Drawing.Size(23, 13)
		Me.LBL_TracingTurnsPer.TabIndex = 87
		Me.LBL_TracingTurnsPer.Text = "per"
		Me.CMB_TracingFluxTurns.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_TracingFluxTurns.FormattingEnabled = True
		Me.CMB_TracingFluxTurns.Location = New System.Drawing.Point(273, 18)
		Me.CMB_TracingFluxTurns.Name = "CMB_TracingFluxTurns"
		Me.CMB_TracingFluxTurns.Size = New System.Drawing.Size(78, 21)
		Me.CMB_TracingFluxTurns.TabIndex = 86
		Me.TXT_TracingPower.AcceptsReturn = True
		Me.TXT_TracingPower.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_TracingPower.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_TracingPower.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TXT_TracingPower.Location = New System.Drawing.Point(173, 41)
		Me.TXT_TracingPower.MaxLength = 0
		Me.TXT_TracingPower.Name = "TXT_TracingPower"
		Me.TXT_TracingPower.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_TracingPower.Size = New System.Drawing.Size(65, 21)
		Me.TXT_TracingPower.TabIndex = 85
		Me.TXT_TracingFluxTurns.AcceptsReturn = True
		Me.TXT_TracingFluxTurns.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_TracingFluxTurns.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_TracingFluxTurns.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TXT_TracingFluxTurns.Location = New System.Drawing.Point(173, 18)
		Me.TXT_TracingFluxTurns.MaxLength = 0
		Me.TXT_TracingFluxTurns.Name = "TXT_TracingFluxTurns"
		Me.TXT_TracingFluxTurns.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_TracingFluxTurns.Size = New System.Drawing.Size(65, 21)
		Me.TXT_TracingFluxTurns.TabIndex = 84
		Me.LBL_TracingPower.AutoSize = True
		Me.LBL_TracingPower.Location = New System.Drawing.Point(127, 44)
		Me.LBL_TracingPower.Name = "LBL_TracingPower"
		Me.LBL_TracingPower.Size = New System.Drawing.Size(41, 13)
		Me.LBL_TracingPower.TabIndex = 3
		Me.LBL_TracingPower.Text = "Power:"
		Me.LBL_TracingFluxTurns.AutoSize = True
		Me.LBL_TracingFluxTurns.Location = New System.Drawing.Point(138, 21)
		Me.LBL_TracingFluxTurns.Name = "LBL_TracingFluxTurns"
		Me.LBL_TracingFluxTurns.Size = New System.Drawing.Size(31, 13)
		Me.LBL_TracingFluxTurns.TabIndex = 2
		Me.LBL_TracingFluxTurns.Text = "Flux:"
		Me.OPT_TracingPowerTurns.AutoSize = True
		Me.OPT_TracingPowerTurns.Location = New System.Drawing.Point(8, 42)
		Me.OPT_TracingPowerTurns.Name = "OPT_TracingPowerTurns"
		Me.OPT_TracingPowerTurns.Size = New System.Drawing.Size(106, 17)
		Me.OPT_TracingPowerTurns.TabIndex = 1
		Me.OPT_TracingPowerTurns.TabStop = True
		Me.OPT_TracingPowerTurns.Text = "Power and Turns"
		Me.OPT_TracingPowerTurns.UseVisualStyleBackColor = True
		Me.OPT_TracingFlux.AutoSize = True
		Me.OPT_TracingFlux.Location = New System.Drawing.Point(8, 19)
		Me.OPT_TracingFlux.Name = "OPT_TracingFlux"
		Me.OPT_TracingFlux.Size = New System.Drawing.Size(45, 17)
		Me.OPT_TracingFlux.TabIndex = 0
		Me.OPT_TracingFlux.TabStop = True
		Me.OPT_TracingFlux.Text = "Flux"
		Me.OPT_TracingFlux.UseVisualStyleBackColor = True
		Me.FRM_Insulation.BackColor = System.Drawing.SystemColors.Control
		Me.FRM_Insulation.Controls.Add(CMB_InsulationType)
		Me.FRM_Insulation.Controls.Add(CMB_InsulationDataName)
		Me.FRM_Insulation.Controls.Add(CMB_InsulationDataSource)
		Me.FRM_Insulation.Controls.Add(CMB_InsulationThicknessUnits)
		Me.FRM_Insulation.Controls.Add(TXT_InsulationThickness)
		Me.FRM_Insulation.Controls.Add(LBL_InsulationThickness)
		Me.FRM_Insulation.Controls.Add(LBL_InsulationDataName)
		Me.FRM_Insulation.Controls.Add(LBL_InsulationDataSource)
		Me.FRM_Insulation.Controls.Add(LBL_InsulationType)
		Me.FRM_Insulation.Cursor = System.Windows.Forms.Cursors.Default
		Me.FRM_Insulation.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FRM_Insulation.Location = New System.Drawing.Point(3, 147)
		Me.FRM_Insulation.Name = "FRM_Insulation"
		Me.FRM_Insulation.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FRM_Insulation.Size = New System.Drawing.Size(466, 104)
		Me.FRM_Insulation.TabIndex = 9
		Me.CMB_InsulationType.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_InsulationType.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_InsulationType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_InsulationType.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_InsulationType.Location = New System.Drawing.Point(155, 5)
		Me.CMB_InsulationType.Name = "CMB_InsulationType"
		Me.CMB_InsulationType.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_InsulationType.Size = New System.Drawing.Size(267, 21)
		Me.CMB_InsulationType.TabIndex = 1
		Me.CMB_InsulationDataName.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_InsulationDataName.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_InsulationDataName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_InsulationDataName.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_InsulationDataName.Location = New System.Drawing.Point(155, 53)
		Me.CMB_InsulationDataName.Name = "CMB_InsulationDataName"
		Me.CMB_InsulationDataName.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_InsulationDataName.Size = New System.Drawing.Size(267, 21)
		Me.CMB_InsulationDataName.TabIndex = 5
		Me.CMB_InsulationDataSource.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_InsulationDataSource.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_InsulationDataSource.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_InsulationDataSource.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_InsulationDataSource.Location = New System.Drawing.Point(155, 29)
		Me.CMB_InsulationDataSource.Name = "CMB_InsulationDataSource"
		Me.CMB_InsulationDataSource.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_InsulationDataSource.Size = New System.Drawing.Size(267, 21)
		Me.CMB_InsulationDataSource.TabIndex = 3
		Me.CMB_InsulationThicknessUnits.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_InsulationThicknessUnits.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_InsulationThicknessUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_InsulationThicknessUnits.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_InsulationThicknessUnits.Location = New System.Drawing.Point(212, 77)
		Me.CMB_InsulationThicknessUnits.Name = "CMB_InsulationThicknessUnits"
		Me.CMB_InsulationThicknessUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_InsulationThicknessUnits.Size = New System.Drawing.Size(96, 21)
		Me.CMB_InsulationThicknessUnits.TabIndex = 8
	End Sub
#End Region 
End Class
