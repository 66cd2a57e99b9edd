Partial Class CheckValveForm
    Inherits System.Windows.Forms.Form

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()>
	Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CheckValveForm))
        '
        'BTN_UpdateGraph
        '
        Me.BTN_UpdateGraph.Size = New System.Drawing.Size(110, 22)
        Me.BTN_UpdateGraph.TabIndex = 55
        Me.BTN_UpdateGraph.Text = "Up&date Graph"
        Me.BTN_UpdateGraph.UseVisualStyleBackColor = False
        '
        'TXT_MaxAxisValue
        '
        Me.TXT_MaxAxisValue.AcceptsReturn = True
        Me.TXT_MaxAxisValue.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_MaxAxisValue.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_MaxAxisValue.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_MaxAxisValue.Location = New System.Drawing.Point(124, 7)
        Me.TXT_MaxAxisValue.MaxLength = 0
        Me.TXT_MaxAxisValue.Name = "TXT_MaxAxisValue"
        Me.TXT_MaxAxisValue.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_MaxAxisValue.Size = New System.Drawing.Size(61, 21)
        Me.TXT_MaxAxisValue.TabIndex = 54
        '
        'TAB_Parameters
        '
        Me.TAB_Parameters.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_Parameters.Appearance.PageClient.Options.UseBackColor = True
        Me.TAB_Parameters.Controls.Add(Me.Panel3)
        Me.TAB_Parameters.Name = "TAB_Parameters"
        Me.TAB_Parameters.Size = New System.Drawing.Size(354, 225)
        Me.TAB_Parameters.TabVisible = True
        Me.TAB_Parameters.Text = "Parameter&s and Constants"
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.SystemColors.Control
        Me.Panel3.Controls.Add(Me.IMG_Equation)
        Me.Panel3.Controls.Add(Me.GRD_Constants)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(354, 225)
        Me.Panel3.TabIndex = 98
        '
        'IMG_Equation
        '
        Me.IMG_Equation.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.IMG_Equation.Cursor = System.Windows.Forms.Cursors.Default
        Me.IMG_Equation.Location = New System.Drawing.Point(5, 7)
        Me.IMG_Equation.Name = "IMG_Equation"
        Me.IMG_Equation.Size = New System.Drawing.Size(162, 23)
        Me.IMG_Equation.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.IMG_Equation.TabIndex = 0
        Me.IMG_Equation.TabStop = False
        '
        'GRD_Constants
        '
        Me.GRD_Constants.AllowUserResizing = C1.Win.C1FlexGrid.Classic.AllowUserResizeSettings.flexResizeNone
        Me.GRD_Constants.AutoResize = True
        Me.GRD_Constants.Cols = 2
        Me.GRD_Constants.ColumnInfo = "2,1,0,0,0,110,Columns:"
        Me.GRD_Constants.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
        Me.GRD_Constants.ExtendLastCol = True
        Me.GRD_Constants.FixedRows = 0
        Me.GRD_Constants.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GRD_Constants.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_Constants.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.GRD_Constants.Location = New System.Drawing.Point(5, 42)
        Me.GRD_Constants.Name = "GRD_Constants"
        Me.GRD_Constants.NodeClosedPicture = Nothing
        Me.GRD_Constants.NodeOpenPicture = Nothing
        Me.GRD_Constants.OutlineCol = -1
        Me.GRD_Constants.ShowButtons = CType(2, C1.Win.C1FlexGrid.ShowButtonsEnum)
        Me.GRD_Constants.ShowSortPosition = CType(0, C1.Win.C1FlexGrid.ShowSortPositionEnum)
        Me.GRD_Constants.Size = New System.Drawing.Size(266, 162)
        Me.GRD_Constants.TabIndex = 57
        Me.GRD_Constants.TreeColor = System.Drawing.Color.DarkGray
        '
        'FRM_SwingCheck_Model
        '
        Me.FRM_SwingCheck_Model.Controls.Add(Me.BTN_Help_SubmergedWeight)
        Me.FRM_SwingCheck_Model.Controls.Add(Me.BTN_Help_SwingCheckInertia)
        Me.FRM_SwingCheck_Model.Controls.Add(Me.FRM_PipeSlope)
        Me.FRM_SwingCheck_Model.Controls.Add(Me.CMB_ValveClosedTorqueUnits)
        Me.FRM_SwingCheck_Model.Controls.Add(Me.PIC_CheckValveDiagram)
        Me.FRM_SwingCheck_Model.Controls.Add(Me.TXT_FullyClosedAngle)
        Me.FRM_SwingCheck_Model.Controls.Add(Me.CMB_SpringConstantUnits)
        Me.FRM_SwingCheck_Model.Controls.Add(Me.LBL_FullyClosedAngle)
        Me.FRM_SwingCheck_Model.Controls.Add(Me.LBL_SpringConstant)
        Me.FRM_SwingCheck_Model.Controls.Add(Me.TXT_FullyOpenAngle)
        Me.FRM_SwingCheck_Model.Controls.Add(Me.TXT_SpringConstant)
        Me.FRM_SwingCheck_Model.Controls.Add(Me.TXT_ValveClosedTorque)
        Me.FRM_SwingCheck_Model.Controls.Add(Me.LBL_ValveClosedTorque)
        Me.FRM_SwingCheck_Model.Controls.Add(Me.CMB_DiskInertiaUnits)
        Me.FRM_SwingCheck_Model.Controls.Add(Me.CMB_DiskAreaUnits)
        Me.FRM_SwingCheck_Model.Controls.Add(Me.LBL_DiskInertia)
        Me.FRM_SwingCheck_Model.Controls.Add(Me.CMB_LengthToCGUnits)
        Me.FRM_SwingCheck_Model.Controls.Add(Me.TXT_DiskInertia)
        Me.FRM_SwingCheck_Model.Controls.Add(Me.CMB_DiskWeightUnits)
        Me.FRM_SwingCheck_Model.Controls.Add(Me.TXT_DiskArea)
        Me.FRM_SwingCheck_Model.Controls.Add(Me.LBL_DiskArea)
        Me.FRM_SwingCheck_Model.Controls.Add(Me.TXT_DiskWeight)
        Me.FRM_SwingCheck_Model.Controls.Add(Me.TXT_LengthToCG)
        Me.FRM_SwingCheck_Model.Controls.Add(Me.LBL_DiskWeight)
        Me.FRM_SwingCheck_Model.Controls.Add(Me.LBL_LengthToCG)
        Me.FRM_SwingCheck_Model.Controls.Add(Me.LBL_FullyOpenAngle)
        Me.FRM_SwingCheck_Model.Location = New System.Drawing.Point(10, 217)
        Me.FRM_SwingCheck_Model.Name = "FRM_SwingCheck_Model"
        Me.FRM_SwingCheck_Model.Size = New System.Drawing.Size(750, 240)
        Me.FRM_SwingCheck_Model.TabIndex = 3
        Me.FRM_SwingCheck_Model.TabStop = False
        Me.FRM_SwingCheck_Model.Text = "Swing Check Valve Model"
        Me.FRM_SwingCheck_Model.Visible = False
        '
        'BTN_Help_SubmergedWeight
        '
        Me.BTN_Help_SubmergedWeight.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Help_SubmergedWeight.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Help_SubmergedWeight.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BTN_Help_SubmergedWeight.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Help_SubmergedWeight.Location = New System.Drawing.Point(249, 97)
        Me.BTN_Help_SubmergedWeight.Name = "BTN_Help_SubmergedWeight"
        Me.BTN_Help_SubmergedWeight.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Help_SubmergedWeight.Size = New System.Drawing.Size(20, 20)
        Me.BTN_Help_SubmergedWeight.TabIndex = 13
        Me.BTN_Help_SubmergedWeight.Text = "?"
        Me.BTN_Help_SubmergedWeight.UseVisualStyleBackColor = False
        '
        'BTN_Help_SwingCheckInertia
        '
        Me.BTN_Help_SwingCheckInertia.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Help_SwingCheckInertia.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Help_SwingCheckInertia.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BTN_Help_SwingCheckInertia.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Help_SwingCheckInertia.Location = New System.Drawing.Point(249, 20)
        Me.BTN_Help_SwingCheckInertia.Name = "BTN_Help_SwingCheckInertia"
        Me.BTN_Help_SwingCheckInertia.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Help_SwingCheckInertia.Size = New System.Drawing.Size(20, 20)
        Me.BTN_Help_SwingCheckInertia.TabIndex = 12
        Me.BTN_Help_SwingCheckInertia.Text = "?"
        Me.BTN_Help_SwingCheckInertia.UseVisualStyleBackColor = False
        '
        'FRM_PipeSlope
        '
        Me.FRM_PipeSlope.Controls.Add(Me.OPT_ValveOrientation_SpecifyAngle)
        Me.FRM_PipeSlope.Controls.Add(Me.OPT_ValveOrientation_Vertical)
        Me.FRM_PipeSlope.Controls.Add(Me.OPT_ValveOrientation_Horizontal)
        Me.FRM_PipeSlope.Controls.Add(Me.CMB_ValveOrientationAngle)
        Me.FRM_PipeSlope.Controls.Add(Me.PIC_ValveOrientationAngle)
        Me.FRM_PipeSlope.Controls.Add(Me.LBL_ValveOrientationAngle)
        Me.FRM_PipeSlope.Location = New System.Drawing.Point(12, 131)
        Me.FRM_PipeSlope.Name = "FRM_PipeSlope"
        Me.FRM_PipeSlope.Size = New System.Drawing.Size(353, 100)
        Me.FRM_PipeSlope.TabIndex = 0
        Me.FRM_PipeSlope.TabStop = False
        Me.FRM_PipeSlope.Text = "Valve Orientation"
        '
        'OPT_ValveOrientation_SpecifyAngle
        '
        Me.OPT_ValveOrientation_SpecifyAngle.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_ValveOrientation_SpecifyAngle.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_ValveOrientation_SpecifyAngle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_ValveOrientation_SpecifyAngle.Location = New System.Drawing.Point(11, 66)
        Me.OPT_ValveOrientation_SpecifyAngle.Name = "OPT_ValveOrientation_SpecifyAngle"
        Me.OPT_ValveOrientation_SpecifyAngle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_ValveOrientation_SpecifyAngle.Size = New System.Drawing.Size(105, 19)
        Me.OPT_ValveOrientation_SpecifyAngle.TabIndex = 2
        Me.OPT_ValveOrientation_SpecifyAngle.TabStop = True
        Me.OPT_ValveOrientation_SpecifyAngle.Tag = "0"
        Me.OPT_ValveOrientation_SpecifyAngle.Text = "Specify Angle"
        Me.OPT_ValveOrientation_SpecifyAngle.UseVisualStyleBackColor = False
        '
        'OPT_ValveOrientation_Vertical
        '
        Me.OPT_ValveOrientation_Vertical.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_ValveOrientation_Vertical.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_ValveOrientation_Vertical.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_ValveOrientation_Vertical.Location = New System.Drawing.Point(11, 42)
        Me.OPT_ValveOrientation_Vertical.Name = "OPT_ValveOrientation_Vertical"
        Me.OPT_ValveOrientation_Vertical.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_ValveOrientation_Vertical.Size = New System.Drawing.Size(137, 19)
        Me.OPT_ValveOrientation_Vertical.TabIndex = 1
        Me.OPT_ValveOrientation_Vertical.TabStop = True
        Me.OPT_ValveOrientation_Vertical.Tag = "0"
        Me.OPT_ValveOrientation_Vertical.Text = "Vertical (Upward Flow)"
        Me.OPT_ValveOrientation_Vertical.UseVisualStyleBackColor = False
        '
        'OPT_ValveOrientation_Horizontal
        '
        Me.OPT_ValveOrientation_Horizontal.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_ValveOrientation_Horizontal.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_ValveOrientation_Horizontal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_ValveOrientation_Horizontal.Location = New System.Drawing.Point(11, 19)
        Me.OPT_ValveOrientation_Horizontal.Name = "OPT_ValveOrientation_Horizontal"
        Me.OPT_ValveOrientation_Horizontal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_ValveOrientation_Horizontal.Size = New System.Drawing.Size(108, 19)
        Me.OPT_ValveOrientation_Horizontal.TabIndex = 0
        Me.OPT_ValveOrientation_Horizontal.TabStop = True
        Me.OPT_ValveOrientation_Horizontal.Tag = "0"
        Me.OPT_ValveOrientation_Horizontal.Text = "Horizontal"
        Me.OPT_ValveOrientation_Horizontal.UseVisualStyleBackColor = False
        '
        'CMB_ValveOrientationAngle
        '
        Me.CMB_ValveOrientationAngle.FormattingEnabled = True
        Me.CMB_ValveOrientationAngle.Location = New System.Drawing.Point(168, 66)
        Me.CMB_ValveOrientationAngle.Name = "CMB_ValveOrientationAngle"
        Me.CMB_ValveOrientationAngle.Size = New System.Drawing.Size(59, 21)
        Me.CMB_ValveOrientationAngle.TabIndex = 4
        '
        'PIC_ValveOrientationAngle
        '
        Me.PIC_ValveOrientationAngle.Location = New System.Drawing.Point(238, 19)
        Me.PIC_ValveOrientationAngle.Name = "PIC_ValveOrientationAngle"
        Me.PIC_ValveOrientationAngle.Size = New System.Drawing.Size(103, 68)
        Me.PIC_ValveOrientationAngle.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PIC_ValveOrientationAngle.TabIndex = 98
        Me.PIC_ValveOrientationAngle.TabStop = False
        '
        'LBL_ValveOrientationAngle
        '
        Me.LBL_ValveOrientationAngle.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_ValveOrientationAngle.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_ValveOrientationAngle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_ValveOrientationAngle.Location = New System.Drawing.Point(124, 69)
        Me.LBL_ValveOrientationAngle.Name = "LBL_ValveOrientationAngle"
        Me.LBL_ValveOrientationAngle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_ValveOrientationAngle.Size = New System.Drawing.Size(46, 21)
        Me.LBL_ValveOrientationAngle.TabIndex = 3
        Me.LBL_ValveOrientationAngle.Text = "a (deg):"
        '
        'CMB_ValveClosedTorqueUnits
        '
        Me.CMB_ValveClosedTorqueUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_ValveClosedTorqueUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_ValveClosedTorqueUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_ValveClosedTorqueUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_ValveClosedTorqueUnits.Location = New System.Drawing.Point(491, 45)
        Me.CMB_ValveClosedTorqueUnits.Name = "CMB_ValveClosedTorqueUnits"
        Me.CMB_ValveClosedTorqueUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_ValveClosedTorqueUnits.Size = New System.Drawing.Size(71, 21)
        Me.CMB_ValveClosedTorqueUnits.Sorted = True
        Me.CMB_ValveClosedTorqueUnits.TabIndex = 17
        '
        'PIC_CheckValveDiagram
        '
        Me.PIC_CheckValveDiagram.Location = New System.Drawing.Point(545, 84)
        Me.PIC_CheckValveDiagram.Name = "PIC_CheckValveDiagram"
        Me.PIC_CheckValveDiagram.Size = New System.Drawing.Size(186, 136)
        Me.PIC_CheckValveDiagram.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PIC_CheckValveDiagram.TabIndex = 97
        Me.PIC_CheckValveDiagram.TabStop = False
        '
        'TXT_FullyClosedAngle
        '
        Me.TXT_FullyClosedAngle.AcceptsReturn = True
        Me.TXT_FullyClosedAngle.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_FullyClosedAngle.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_FullyClosedAngle.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_FullyClosedAngle.Location = New System.Drawing.Point(424, 96)
        Me.TXT_FullyClosedAngle.MaxLength = 0
        Me.TXT_FullyClosedAngle.Name = "TXT_FullyClosedAngle"
        Me.TXT_FullyClosedAngle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_FullyClosedAngle.Size = New System.Drawing.Size(63, 21)
        Me.TXT_FullyClosedAngle.TabIndex = 19
        '
        'CMB_SpringConstantUnits
        '
        Me.CMB_SpringConstantUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_SpringConstantUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_SpringConstantUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_SpringConstantUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_SpringConstantUnits.Location = New System.Drawing.Point(491, 19)
        Me.CMB_SpringConstantUnits.Name = "CMB_SpringConstantUnits"
        Me.CMB_SpringConstantUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_SpringConstantUnits.Size = New System.Drawing.Size(71, 21)
        Me.CMB_SpringConstantUnits.Sorted = True
        Me.CMB_SpringConstantUnits.TabIndex = 15
        '
        'LBL_FullyClosedAngle
        '
        Me.LBL_FullyClosedAngle.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_FullyClosedAngle.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_FullyClosedAngle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_FullyClosedAngle.Location = New System.Drawing.Point(288, 99)
        Me.LBL_FullyClosedAngle.Name = "LBL_FullyClosedAngle"
        Me.LBL_FullyClosedAngle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_FullyClosedAngle.Size = New System.Drawing.Size(154, 15)
        Me.LBL_FullyClosedAngle.TabIndex = 24
        Me.LBL_FullyClosedAngle.Text = "A When Fully Closed (deg):"
        '
        'LBL_SpringConstant
        '
        Me.LBL_SpringConstant.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_SpringConstant.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_SpringConstant.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_SpringConstant.Location = New System.Drawing.Point(289, 23)
        Me.LBL_SpringConstant.Name = "LBL_SpringConstant"
        Me.LBL_SpringConstant.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_SpringConstant.Size = New System.Drawing.Size(87, 15)
        Me.LBL_SpringConstant.TabIndex = 21
        Me.LBL_SpringConstant.Text = "Spring Constant:"
        '
        'TXT_FullyOpenAngle
        '
        Me.TXT_FullyOpenAngle.AcceptsReturn = True
        Me.TXT_FullyOpenAngle.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_FullyOpenAngle.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_FullyOpenAngle.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_FullyOpenAngle.Location = New System.Drawing.Point(424, 71)
        Me.TXT_FullyOpenAngle.MaxLength = 0
        Me.TXT_FullyOpenAngle.Name = "TXT_FullyOpenAngle"
        Me.TXT_FullyOpenAngle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_FullyOpenAngle.Size = New System.Drawing.Size(63, 21)
        Me.TXT_FullyOpenAngle.TabIndex = 18
        '
        'TXT_SpringConstant
        '
        Me.TXT_SpringConstant.AcceptsReturn = True
        Me.TXT_SpringConstant.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_SpringConstant.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_SpringConstant.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_SpringConstant.Location = New System.Drawing.Point(424, 20)
        Me.TXT_SpringConstant.MaxLength = 0
        Me.TXT_SpringConstant.Name = "TXT_SpringConstant"
        Me.TXT_SpringConstant.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_SpringConstant.Size = New System.Drawing.Size(62, 21)
        Me.TXT_SpringConstant.TabIndex = 14
        '
        'TXT_ValveClosedTorque
        '
        Me.TXT_ValveClosedTorque.AcceptsReturn = True
        Me.TXT_ValveClosedTorque.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_ValveClosedTorque.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_ValveClosedTorque.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_ValveClosedTorque.Location = New System.Drawing.Point(424, 46)
        Me.TXT_ValveClosedTorque.MaxLength = 0
        Me.TXT_ValveClosedTorque.Name = "TXT_ValveClosedTorque"
        Me.TXT_ValveClosedTorque.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_ValveClosedTorque.Size = New System.Drawing.Size(62, 21)
        Me.TXT_ValveClosedTorque.TabIndex = 16
        '
        'LBL_ValveClosedTorque
        '
        Me.LBL_ValveClosedTorque.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_ValveClosedTorque.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_ValveClosedTorque.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_ValveClosedTorque.Location = New System.Drawing.Point(289, 40)
        Me.LBL_ValveClosedTorque.Name = "LBL_ValveClosedTorque"
        Me.LBL_ValveClosedTorque.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_ValveClosedTorque.Size = New System.Drawing.Size(125, 29)
        Me.LBL_ValveClosedTorque.TabIndex = 22
        Me.LBL_ValveClosedTorque.Text = "Spring Torque" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "With Valve Closed:"
        '
        'CMB_DiskInertiaUnits
        '
        Me.CMB_DiskInertiaUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_DiskInertiaUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_DiskInertiaUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_DiskInertiaUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_DiskInertiaUnits.Location = New System.Drawing.Point(175, 20)
        Me.CMB_DiskInertiaUnits.Name = "CMB_DiskInertiaUnits"
        Me.CMB_DiskInertiaUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_DiskInertiaUnits.Size = New System.Drawing.Size(68, 21)
        Me.CMB_DiskInertiaUnits.TabIndex = 2
        '
        'CMB_DiskAreaUnits
        '
        Me.CMB_DiskAreaUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_DiskAreaUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_DiskAreaUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_DiskAreaUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_DiskAreaUnits.Location = New System.Drawing.Point(175, 70)
        Me.CMB_DiskAreaUnits.Name = "CMB_DiskAreaUnits"
        Me.CMB_DiskAreaUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_DiskAreaUnits.Size = New System.Drawing.Size(68, 21)
        Me.CMB_DiskAreaUnits.TabIndex = 8
        '
        'LBL_DiskInertia
        '
        Me.LBL_DiskInertia.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_DiskInertia.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_DiskInertia.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_DiskInertia.Location = New System.Drawing.Point(9, 23)
        Me.LBL_DiskInertia.Name = "LBL_DiskInertia"
        Me.LBL_DiskInertia.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_DiskInertia.Size = New System.Drawing.Size(67, 15)
        Me.LBL_DiskInertia.TabIndex = 0
        Me.LBL_DiskInertia.Text = "Disk Inertia:"
        '
        'CMB_LengthToCGUnits
        '
        Me.CMB_LengthToCGUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_LengthToCGUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_LengthToCGUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_LengthToCGUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_LengthToCGUnits.Location = New System.Drawing.Point(175, 45)
        Me.CMB_LengthToCGUnits.Name = "CMB_LengthToCGUnits"
        Me.CMB_LengthToCGUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_LengthToCGUnits.Size = New System.Drawing.Size(68, 21)
        Me.CMB_LengthToCGUnits.TabIndex = 5
        '
        'TXT_DiskInertia
        '
        Me.TXT_DiskInertia.AcceptsReturn = True
        Me.TXT_DiskInertia.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_DiskInertia.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_DiskInertia.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_DiskInertia.Location = New System.Drawing.Point(108, 20)
        Me.TXT_DiskInertia.MaxLength = 0
        Me.TXT_DiskInertia.Name = "TXT_DiskInertia"
        Me.TXT_DiskInertia.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_DiskInertia.Size = New System.Drawing.Size(62, 21)
        Me.TXT_DiskInertia.TabIndex = 1
        '
        'CMB_DiskWeightUnits
        '
        Me.CMB_DiskWeightUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_DiskWeightUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_DiskWeightUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_DiskWeightUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_DiskWeightUnits.Location = New System.Drawing.Point(175, 95)
        Me.CMB_DiskWeightUnits.Name = "CMB_DiskWeightUnits"
        Me.CMB_DiskWeightUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_DiskWeightUnits.Size = New System.Drawing.Size(68, 21)
        Me.CMB_DiskWeightUnits.TabIndex = 11
        '
        'TXT_DiskArea
        '
        Me.TXT_DiskArea.AcceptsReturn = True
        Me.TXT_DiskArea.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_DiskArea.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_DiskArea.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_DiskArea.Location = New System.Drawing.Point(108, 70)
        Me.TXT_DiskArea.MaxLength = 0
        Me.TXT_DiskArea.Name = "TXT_DiskArea"
        Me.TXT_DiskArea.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_DiskArea.Size = New System.Drawing.Size(62, 21)
        Me.TXT_DiskArea.TabIndex = 7
        '
        'LBL_DiskArea
        '
        Me.LBL_DiskArea.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_DiskArea.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_DiskArea.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_DiskArea.Location = New System.Drawing.Point(9, 73)
        Me.LBL_DiskArea.Name = "LBL_DiskArea"
        Me.LBL_DiskArea.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_DiskArea.Size = New System.Drawing.Size(64, 15)
        Me.LBL_DiskArea.TabIndex = 6
        Me.LBL_DiskArea.Text = "Disk Area:"
        '
        'TXT_DiskWeight
        '
        Me.TXT_DiskWeight.AcceptsReturn = True
        Me.TXT_DiskWeight.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_DiskWeight.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_DiskWeight.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_DiskWeight.Location = New System.Drawing.Point(108, 95)
        Me.TXT_DiskWeight.MaxLength = 0
        Me.TXT_DiskWeight.Name = "TXT_DiskWeight"
        Me.TXT_DiskWeight.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_DiskWeight.Size = New System.Drawing.Size(62, 21)
        Me.TXT_DiskWeight.TabIndex = 10
        '
        'TXT_LengthToCG
        '
        Me.TXT_LengthToCG.AcceptsReturn = True
        Me.TXT_LengthToCG.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_LengthToCG.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_LengthToCG.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_LengthToCG.Location = New System.Drawing.Point(108, 45)
        Me.TXT_LengthToCG.MaxLength = 0
        Me.TXT_LengthToCG.Name = "TXT_LengthToCG"
        Me.TXT_LengthToCG.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_LengthToCG.Size = New System.Drawing.Size(62, 21)
        Me.TXT_LengthToCG.TabIndex = 4
        '
        'LBL_DiskWeight
        '
        Me.LBL_DiskWeight.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_DiskWeight.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_DiskWeight.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_DiskWeight.Location = New System.Drawing.Point(9, 94)
        Me.LBL_DiskWeight.Name = "LBL_DiskWeight"
        Me.LBL_DiskWeight.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_DiskWeight.Size = New System.Drawing.Size(70, 28)
        Me.LBL_DiskWeight.TabIndex = 9
        Me.LBL_DiskWeight.Text = "Disk Weight:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(submerged)"
        '
        'LBL_LengthToCG
        '
        Me.LBL_LengthToCG.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_LengthToCG.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_LengthToCG.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_LengthToCG.Location = New System.Drawing.Point(9, 46)
        Me.LBL_LengthToCG.Name = "LBL_LengthToCG"
        Me.LBL_LengthToCG.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_LengthToCG.Size = New System.Drawing.Size(98, 15)
        Me.LBL_LengthToCG.TabIndex = 3
        Me.LBL_LengthToCG.Text = "Distance to CG (L):"
        '
        'LBL_FullyOpenAngle
        '
        Me.LBL_FullyOpenAngle.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_FullyOpenAngle.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_FullyOpenAngle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_FullyOpenAngle.Location = New System.Drawing.Point(288, 74)
        Me.LBL_FullyOpenAngle.Name = "LBL_FullyOpenAngle"
        Me.LBL_FullyOpenAngle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_FullyOpenAngle.Size = New System.Drawing.Size(158, 15)
        Me.LBL_FullyOpenAngle.TabIndex = 23
        Me.LBL_FullyOpenAngle.Text = "A When Fully Open (deg):"
        '
        'CMB_DynPerformance
        '
        Me.CMB_DynPerformance.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_DynPerformance.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_DynPerformance.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_DynPerformance.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_DynPerformance.Location = New System.Drawing.Point(408, 27)
        Me.CMB_DynPerformance.Name = "CMB_DynPerformance"
        Me.CMB_DynPerformance.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_DynPerformance.Size = New System.Drawing.Size(220, 21)
        Me.CMB_DynPerformance.TabIndex = 28
        '
        'LBL_DynamicPerf
        '
        Me.LBL_DynamicPerf.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_DynamicPerf.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_DynamicPerf.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_DynamicPerf.Location = New System.Drawing.Point(405, 8)
        Me.LBL_DynamicPerf.Name = "LBL_DynamicPerf"
        Me.LBL_DynamicPerf.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_DynamicPerf.Size = New System.Drawing.Size(211, 15)
        Me.LBL_DynamicPerf.TabIndex = 26
        Me.LBL_DynamicPerf.Text = "Valve Dynamic Performace Characteristics:"
        '
        'FRM_ValveCvData
        '
        Me.FRM_ValveCvData.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_ValveCvData.Controls.Add(Me.BTN_ShowCVThetaGraph)
        Me.FRM_ValveCvData.Controls.Add(Me.PIC_CvThetaButton)
        Me.FRM_ValveCvData.Controls.Add(Me.BTN_EditCvThetaGrid)
        Me.FRM_ValveCvData.Controls.Add(Me.GRD_CvVsTheta)
        Me.FRM_ValveCvData.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_ValveCvData.Location = New System.Drawing.Point(408, 6)
        Me.FRM_ValveCvData.Name = "FRM_ValveCvData"
        Me.FRM_ValveCvData.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_ValveCvData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_ValveCvData.Size = New System.Drawing.Size(220, 206)
        Me.FRM_ValveCvData.TabIndex = 27
        Me.FRM_ValveCvData.TabStop = False
        Me.FRM_ValveCvData.Text = "Valve Loss vs. Angle Data"
        '
        'BTN_ShowCVThetaGraph
        '
        Me.BTN_ShowCVThetaGraph.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_ShowCVThetaGraph.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_ShowCVThetaGraph.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_ShowCVThetaGraph.Location = New System.Drawing.Point(99, 179)
        Me.BTN_ShowCVThetaGraph.Name = "BTN_ShowCVThetaGraph"
        Me.BTN_ShowCVThetaGraph.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_ShowCVThetaGraph.Size = New System.Drawing.Size(84, 21)
        Me.BTN_ShowCVThetaGraph.TabIndex = 2
        Me.BTN_ShowCVThetaGraph.Text = "Sho&w Graph..."
        Me.BTN_ShowCVThetaGraph.UseVisualStyleBackColor = False
        '
        'PIC_CvThetaButton
        '
        Me.PIC_CvThetaButton.BackColor = System.Drawing.SystemColors.Control
        Me.PIC_CvThetaButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.PIC_CvThetaButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PIC_CvThetaButton.Image = CType(resources.GetObject("PIC_CvThetaButton.Image"), System.Drawing.Image)
        Me.PIC_CvThetaButton.Location = New System.Drawing.Point(71, 186)
        Me.PIC_CvThetaButton.Name = "PIC_CvThetaButton"
        Me.PIC_CvThetaButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PIC_CvThetaButton.Size = New System.Drawing.Size(13, 9)
        Me.PIC_CvThetaButton.TabIndex = 189
        Me.PIC_CvThetaButton.TabStop = False
        '
        'BTN_EditCvThetaGrid
        '
        Me.BTN_EditCvThetaGrid.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_EditCvThetaGrid.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_EditCvThetaGrid.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_EditCvThetaGrid.Location = New System.Drawing.Point(12, 179)
        Me.BTN_EditCvThetaGrid.Name = "BTN_EditCvThetaGrid"
        Me.BTN_EditCvThetaGrid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_EditCvThetaGrid.Size = New System.Drawing.Size(83, 21)
        Me.BTN_EditCvThetaGrid.TabIndex = 1
        Me.BTN_EditCvThetaGrid.Text = "Edit Table      "
        Me.BTN_EditCvThetaGrid.UseVisualStyleBackColor = False
        '
        'GRD_CvVsTheta
        '
        Me.GRD_CvVsTheta.ColumnInfo = "10,1,0,0,0,110,Columns:"
        Me.GRD_CvVsTheta.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
        Me.GRD_CvVsTheta.ExtendLastCol = True
        Me.GRD_CvVsTheta.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GRD_CvVsTheta.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_CvVsTheta.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.GRD_CvVsTheta.Location = New System.Drawing.Point(12, 27)
        Me.GRD_CvVsTheta.Name = "GRD_CvVsTheta"
        Me.GRD_CvVsTheta.NodeClosedPicture = Nothing
        Me.GRD_CvVsTheta.NodeOpenPicture = Nothing
        Me.GRD_CvVsTheta.OutlineCol = -1
        Me.GRD_CvVsTheta.ShowSortPosition = CType(0, C1.Win.C1FlexGrid.ShowSortPositionEnum)
        Me.GRD_CvVsTheta.Size = New System.Drawing.Size(196, 147)
        Me.GRD_CvVsTheta.TabIndex = 0
        Me.GRD_CvVsTheta.TreeColor = System.Drawing.Color.DarkGray
        '
        'FRM_CloseVelocity
        '
        Me.FRM_CloseVelocity.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_CloseVelocity.Controls.Add(Me.TXT_CloseVelocity)
        Me.FRM_CloseVelocity.Controls.Add(Me.CMB_CloseVelocityUnits)
        Me.FRM_CloseVelocity.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_CloseVelocity.Location = New System.Drawing.Point(12, 257)
        Me.FRM_CloseVelocity.Name = "FRM_CloseVelocity"
        Me.FRM_CloseVelocity.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_CloseVelocity.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_CloseVelocity.Size = New System.Drawing.Size(186, 62)
        Me.FRM_CloseVelocity.TabIndex = 23
        Me.FRM_CloseVelocity.TabStop = False
        Me.FRM_CloseVelocity.Text = "For&ward Velocity to Close Valve"
        '
        'TXT_CloseVelocity
        '
        Me.TXT_CloseVelocity.AcceptsReturn = True
        Me.TXT_CloseVelocity.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_CloseVelocity.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_CloseVelocity.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_CloseVelocity.Location = New System.Drawing.Point(15, 22)
        Me.TXT_CloseVelocity.MaxLength = 0
        Me.TXT_CloseVelocity.Name = "TXT_CloseVelocity"
        Me.TXT_CloseVelocity.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_CloseVelocity.Size = New System.Drawing.Size(54, 21)
        Me.TXT_CloseVelocity.TabIndex = 0
        '
        'CMB_CloseVelocityUnits
        '
        Me.CMB_CloseVelocityUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_CloseVelocityUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_CloseVelocityUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_CloseVelocityUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_CloseVelocityUnits.Location = New System.Drawing.Point(73, 22)
        Me.CMB_CloseVelocityUnits.Name = "CMB_CloseVelocityUnits"
        Me.CMB_CloseVelocityUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_CloseVelocityUnits.Size = New System.Drawing.Size(87, 21)
        Me.CMB_CloseVelocityUnits.TabIndex = 1
        '
        'TXT_BaseArea
        '
        Me.TXT_BaseArea.BackColor = System.Drawing.SystemColors.Control
        Me.TXT_BaseArea.HideSelection = False
        Me.TXT_BaseArea.Location = New System.Drawing.Point(207, 157)
        Me.TXT_BaseArea.MaxLength = 0
        Me.TXT_BaseArea.Multiline = True
        Me.TXT_BaseArea.Name = "TXT_BaseArea"
        Me.TXT_BaseArea.ReadOnly = True
        Me.TXT_BaseArea.Size = New System.Drawing.Size(186, 37)
        Me.TXT_BaseArea.TabIndex = 22
        Me.TXT_BaseArea.Text = "Base Area: Upstream pipe not specified"
        '
        'TXT_FD
        '
        Me.TXT_FD.AcceptsReturn = True
        Me.TXT_FD.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_FD.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_FD.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_FD.Location = New System.Drawing.Point(237, 82)
        Me.TXT_FD.MaxLength = 0
        Me.TXT_FD.Name = "TXT_FD"
        Me.TXT_FD.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_FD.Size = New System.Drawing.Size(67, 21)
        Me.TXT_FD.TabIndex = 14
        '
        'TXT_FL
        '
        Me.TXT_FL.AcceptsReturn = True
        Me.TXT_FL.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_FL.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_FL.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_FL.Location = New System.Drawing.Point(237, 59)
        Me.TXT_FL.MaxLength = 0
        Me.TXT_FL.Name = "TXT_FL"
        Me.TXT_FL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_FL.Size = New System.Drawing.Size(67, 21)
        Me.TXT_FL.TabIndex = 10
        '
        'TXT_xt
        '
        Me.TXT_xt.AcceptsReturn = True
        Me.TXT_xt.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_xt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_xt.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_xt.Location = New System.Drawing.Point(237, 36)
        Me.TXT_xt.MaxLength = 0
        Me.TXT_xt.Name = "TXT_xt"
        Me.TXT_xt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_xt.Size = New System.Drawing.Size(67, 21)
        Me.TXT_xt.TabIndex = 8
        '
        'CMB_IDUnits
        '
        Me.CMB_IDUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_IDUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_IDUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_IDUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_IDUnits.Location = New System.Drawing.Point(308, 126)
        Me.CMB_IDUnits.Name = "CMB_IDUnits"
        Me.CMB_IDUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_IDUnits.Size = New System.Drawing.Size(87, 21)
        Me.CMB_IDUnits.TabIndex = 21
        '
        'TXT_ID
        '
        Me.TXT_ID.AcceptsReturn = True
        Me.TXT_ID.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_ID.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_ID.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_ID.Location = New System.Drawing.Point(237, 126)
        Me.TXT_ID.MaxLength = 0
        Me.TXT_ID.Name = "TXT_ID"
        Me.TXT_ID.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_ID.Size = New System.Drawing.Size(67, 21)
        Me.TXT_ID.TabIndex = 20
        '
        'BTN_IDInfo
        '
        Me.BTN_IDInfo.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_IDInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_IDInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BTN_IDInfo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_IDInfo.Location = New System.Drawing.Point(307, 104)
        Me.BTN_IDInfo.Name = "BTN_IDInfo"
        Me.BTN_IDInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_IDInfo.Size = New System.Drawing.Size(20, 20)
        Me.BTN_IDInfo.TabIndex = 18
        Me.BTN_IDInfo.Text = "?"
        Me.BTN_IDInfo.UseVisualStyleBackColor = False
        '
        'BTN_FDInfo
        '
        Me.BTN_FDInfo.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_FDInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_FDInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BTN_FDInfo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_FDInfo.Location = New System.Drawing.Point(307, 82)
        Me.BTN_FDInfo.Name = "BTN_FDInfo"
        Me.BTN_FDInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_FDInfo.Size = New System.Drawing.Size(20, 20)
        Me.BTN_FDInfo.TabIndex = 15
        Me.BTN_FDInfo.Text = "?"
        Me.BTN_FDInfo.UseVisualStyleBackColor = False
        '
        'BTN_FLInfo
        '
        Me.BTN_FLInfo.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_FLInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_FLInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BTN_FLInfo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_FLInfo.Location = New System.Drawing.Point(307, 59)
        Me.BTN_FLInfo.Name = "BTN_FLInfo"
        Me.BTN_FLInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_FLInfo.Size = New System.Drawing.Size(20, 20)
        Me.BTN_FLInfo.TabIndex = 11
        Me.BTN_FLInfo.Text = "?"
        Me.BTN_FLInfo.UseVisualStyleBackColor = False
        '
        'BTN_CVGuide
        '
        Me.BTN_CVGuide.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_CVGuide.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_CVGuide.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_CVGuide.Location = New System.Drawing.Point(307, 14)
        Me.BTN_CVGuide.Name = "BTN_CVGuide"
        Me.BTN_CVGuide.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_CVGuide.Size = New System.Drawing.Size(90, 36)
        Me.BTN_CVGuide.TabIndex = 6
        Me.BTN_CVGuide.Text = "Guide for Xt, FL and FD..."
        Me.BTN_CVGuide.UseVisualStyleBackColor = False
        '
        'TXT_Loss
        '
        Me.TXT_Loss.AcceptsReturn = True
        Me.TXT_Loss.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_Loss.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_Loss.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_Loss.Location = New System.Drawing.Point(237, 13)
        Me.TXT_Loss.MaxLength = 0
        Me.TXT_Loss.Name = "TXT_Loss"
        Me.TXT_Loss.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_Loss.Size = New System.Drawing.Size(67, 21)
        Me.TXT_Loss.TabIndex = 5
        '
        'FRM_LossModel
        '
        Me.FRM_LossModel.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_LossModel.Controls.Add(Me.OPT_Loss_KvConstant)
        Me.FRM_LossModel.Controls.Add(Me.BTN_CVInfo)
        Me.FRM_LossModel.Controls.Add(Me.BTN_Constants)
        Me.FRM_LossModel.Controls.Add(Me.OPT_Loss_ResistanceCurve)
        Me.FRM_LossModel.Controls.Add(Me.OPT_Loss_KConstant)
        Me.FRM_LossModel.Controls.Add(Me.OPT_Loss_Cv)
        Me.FRM_LossModel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_LossModel.Location = New System.Drawing.Point(12, 6)
        Me.FRM_LossModel.Name = "FRM_LossModel"
        Me.FRM_LossModel.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_LossModel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_LossModel.Size = New System.Drawing.Size(186, 117)
        Me.FRM_LossModel.TabIndex = 0
        Me.FRM_LossModel.TabStop = False
        Me.FRM_LossModel.Text = "Loss Model"
        '
        'OPT_Loss_KvConstant
        '
        Me.OPT_Loss_KvConstant.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Loss_KvConstant.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Loss_KvConstant.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Loss_KvConstant.Location = New System.Drawing.Point(16, 35)
        Me.OPT_Loss_KvConstant.Name = "OPT_Loss_KvConstant"
        Me.OPT_Loss_KvConstant.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Loss_KvConstant.Size = New System.Drawing.Size(139, 18)
        Me.OPT_Loss_KvConstant.TabIndex = 2
        Me.OPT_Loss_KvConstant.TabStop = True
        Me.OPT_Loss_KvConstant.Tag = "7"
        Me.OPT_Loss_KvConstant.Text = "K&v"
        Me.OPT_Loss_KvConstant.UseVisualStyleBackColor = False
        '
        'BTN_CVInfo
        '
        Me.BTN_CVInfo.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_CVInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_CVInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BTN_CVInfo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_CVInfo.Location = New System.Drawing.Point(109, 15)
        Me.BTN_CVInfo.Name = "BTN_CVInfo"
        Me.BTN_CVInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_CVInfo.Size = New System.Drawing.Size(20, 20)
        Me.BTN_CVInfo.TabIndex = 1
        Me.BTN_CVInfo.Text = "?"
        Me.BTN_CVInfo.UseVisualStyleBackColor = False
        '
        'BTN_Constants
        '
        Me.BTN_Constants.AutoSize = True
        Me.BTN_Constants.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Constants.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Constants.Enabled = False
        Me.BTN_Constants.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Constants.Location = New System.Drawing.Point(33, 88)
        Me.BTN_Constants.Name = "BTN_Constants"
        Me.BTN_Constants.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Constants.Size = New System.Drawing.Size(113, 23)
        Me.BTN_Constants.TabIndex = 5
        Me.BTN_Constants.Text = "&Enter Curve Data..."
        Me.BTN_Constants.UseVisualStyleBackColor = False
        '
        'OPT_Loss_ResistanceCurve
        '
        Me.OPT_Loss_ResistanceCurve.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Loss_ResistanceCurve.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Loss_ResistanceCurve.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Loss_ResistanceCurve.Location = New System.Drawing.Point(16, 71)
        Me.OPT_Loss_ResistanceCurve.Name = "OPT_Loss_ResistanceCurve"
        Me.OPT_Loss_ResistanceCurve.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Loss_ResistanceCurve.Size = New System.Drawing.Size(137, 18)
        Me.OPT_Loss_ResistanceCurve.TabIndex = 4
        Me.OPT_Loss_ResistanceCurve.TabStop = True
        Me.OPT_Loss_ResistanceCurve.Tag = "3"
        Me.OPT_Loss_ResistanceCurve.Text = "&Resistance Curve"
        Me.OPT_Loss_ResistanceCurve.UseVisualStyleBackColor = False
        '
        'OPT_Loss_KConstant
        '
        Me.OPT_Loss_KConstant.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Loss_KConstant.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Loss_KConstant.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Loss_KConstant.Location = New System.Drawing.Point(16, 53)
        Me.OPT_Loss_KConstant.Name = "OPT_Loss_KConstant"
        Me.OPT_Loss_KConstant.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Loss_KConstant.Size = New System.Drawing.Size(139, 18)
        Me.OPT_Loss_KConstant.TabIndex = 3
        Me.OPT_Loss_KConstant.TabStop = True
        Me.OPT_Loss_KConstant.Tag = "1"
        Me.OPT_Loss_KConstant.Text = "K &Factor"
        Me.OPT_Loss_KConstant.UseVisualStyleBackColor = False
        '
        'OPT_Loss_Cv
        '
        Me.OPT_Loss_Cv.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Loss_Cv.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Loss_Cv.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Loss_Cv.Location = New System.Drawing.Point(16, 16)
        Me.OPT_Loss_Cv.Name = "OPT_Loss_Cv"
        Me.OPT_Loss_Cv.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Loss_Cv.Size = New System.Drawing.Size(139, 18)
        Me.OPT_Loss_Cv.TabIndex = 0
        Me.OPT_Loss_Cv.TabStop = True
        Me.OPT_Loss_Cv.Tag = "0"
        Me.OPT_Loss_Cv.Text = "C&v"
        Me.OPT_Loss_Cv.UseVisualStyleBackColor = False
        '
        'LBL_FD
        '
        Me.LBL_FD.BackColor = System.Drawing.Color.Transparent
        Me.LBL_FD.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_FD.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_FD.Location = New System.Drawing.Point(207, 85)
        Me.LBL_FD.Name = "LBL_FD"
        Me.LBL_FD.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_FD.Size = New System.Drawing.Size(33, 15)
        Me.LBL_FD.TabIndex = 13
        Me.LBL_FD.Text = "FD:"
        '
        'LBL_FL
        '
        Me.LBL_FL.BackColor = System.Drawing.Color.Transparent
        Me.LBL_FL.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_FL.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_FL.Location = New System.Drawing.Point(207, 61)
        Me.LBL_FL.Name = "LBL_FL"
        Me.LBL_FL.RightToLeft = System.Windows.Forms.RightToLeft.No

    End Sub

End Class
