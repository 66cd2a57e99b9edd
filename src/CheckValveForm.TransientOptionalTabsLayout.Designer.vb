Partial Class CheckValveForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()

        Me.LBL_FL.Size = New System.Drawing.Size(33, 15)
        Me.LBL_FL.TabIndex = 9
        Me.LBL_FL.Text = "FL:"
        Me.LBL_xt.BackColor = System.Drawing.Color.Transparent
        Me.LBL_xt.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_xt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_xt.Location = New System.Drawing.Point(207, 40)
        Me.LBL_xt.Name = "LBL_xt"
        Me.LBL_xt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_xt.Size = New System.Drawing.Size(33, 15)
        Me.LBL_xt.TabIndex = 7
        Me.LBL_xt.Text = "Xt:"
        Me.LBL_ID.BackColor = System.Drawing.Color.Transparent
        Me.LBL_ID.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_ID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_ID.Location = New System.Drawing.Point(207, 108)
        Me.LBL_ID.Name = "LBL_ID"
        Me.LBL_ID.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_ID.Size = New System.Drawing.Size(69, 15)
        Me.LBL_ID.TabIndex = 17
        Me.LBL_ID.Text = "Valve ID:"
        Me.LBL_IDOptional.BackColor = System.Drawing.Color.Transparent
        Me.LBL_IDOptional.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_IDOptional.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_IDOptional.Location = New System.Drawing.Point(333, 108)
        Me.LBL_IDOptional.Name = "LBL_IDOptional"
        Me.LBL_IDOptional.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_IDOptional.Size = New System.Drawing.Size(70, 15)
        Me.LBL_IDOptional.TabIndex = 19
        Me.LBL_IDOptional.Text = "(Optional)"
        Me.LBL_FDOptional.BackColor = System.Drawing.Color.Transparent
        Me.LBL_FDOptional.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_FDOptional.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_FDOptional.Location = New System.Drawing.Point(333, 85)
        Me.LBL_FDOptional.Name = "LBL_FDOptional"
        Me.LBL_FDOptional.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_FDOptional.Size = New System.Drawing.Size(70, 15)
        Me.LBL_FDOptional.TabIndex = 16
        Me.LBL_FDOptional.Text = "(Optional)"
        Me.LBL_FLOptional.BackColor = System.Drawing.Color.Transparent
        Me.LBL_FLOptional.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_FLOptional.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_FLOptional.Location = New System.Drawing.Point(333, 61)
        Me.LBL_FLOptional.Name = "LBL_FLOptional"
        Me.LBL_FLOptional.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_FLOptional.Size = New System.Drawing.Size(70, 15)
        Me.LBL_FLOptional.TabIndex = 12
        Me.LBL_FLOptional.Text = "(Optional)"
        Me.LBL_Loss.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_Loss.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Loss.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Loss.Location = New System.Drawing.Point(207, 16)
        Me.LBL_Loss.Name = "LBL_Loss"
        Me.LBL_Loss.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Loss.Size = New System.Drawing.Size(73, 15)
        Me.LBL_Loss.TabIndex = 4
        Me.LBL_Loss.Text = "C&v:"
        Me.FRM_BaseAreaType.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_BaseAreaType.Controls.Add(Me.CMB_BaseAreaType)
        Me.FRM_BaseAreaType.Controls.Add(Me.TXT_UserBaseArea)
        Me.FRM_BaseAreaType.Controls.Add(Me.CMB_UserBaseAreaUnits)
        Me.FRM_BaseAreaType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_BaseAreaType.Location = New System.Drawing.Point(12, 126)
        Me.FRM_BaseAreaType.Name = "FRM_BaseAreaType"
        Me.FRM_BaseAreaType.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_BaseAreaType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_BaseAreaType.Size = New System.Drawing.Size(186, 69)
        Me.FRM_BaseAreaType.TabIndex = 1
        Me.FRM_BaseAreaType.TabStop = False
        Me.FRM_BaseAreaType.Text = "Basis Area for Loss Model"
        Me.CMB_BaseAreaType.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_BaseAreaType.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_BaseAreaType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_BaseAreaType.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_BaseAreaType.Location = New System.Drawing.Point(13, 19)
        Me.CMB_BaseAreaType.Name = "CMB_BaseAreaType"
        Me.CMB_BaseAreaType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_BaseAreaType.Size = New System.Drawing.Size(145, 21)
        Me.CMB_BaseAreaType.TabIndex = 0
        Me.TXT_UserBaseArea.AcceptsReturn = True
        Me.TXT_UserBaseArea.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_UserBaseArea.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_UserBaseArea.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_UserBaseArea.Location = New System.Drawing.Point(13, 43)
        Me.TXT_UserBaseArea.MaxLength = 0
        Me.TXT_UserBaseArea.Name = "TXT_UserBaseArea"
        Me.TXT_UserBaseArea.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_UserBaseArea.Size = New System.Drawing.Size(54, 21)
        Me.TXT_UserBaseArea.TabIndex = 1
        Me.CMB_UserBaseAreaUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_UserBaseAreaUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_UserBaseAreaUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_UserBaseAreaUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_UserBaseAreaUnits.Location = New System.Drawing.Point(71, 43)
        Me.CMB_UserBaseAreaUnits.Name = "CMB_UserBaseAreaUnits"
        Me.CMB_UserBaseAreaUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_UserBaseAreaUnits.Size = New System.Drawing.Size(87, 21)
        Me.CMB_UserBaseAreaUnits.TabIndex = 2
        Me.FRM_RestrictedArea.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_RestrictedArea.Controls.Add(Me.CMB_RestrictedAreaUnits)
        Me.FRM_RestrictedArea.Controls.Add(Me.TXT_RestrictedArea)
        Me.FRM_RestrictedArea.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_RestrictedArea.Location = New System.Drawing.Point(12, 199)
        Me.FRM_RestrictedArea.Name = "FRM_RestrictedArea"
        Me.FRM_RestrictedArea.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_RestrictedArea.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_RestrictedArea.Size = New System.Drawing.Size(186, 53)
        Me.FRM_RestrictedArea.TabIndex = 2
        Me.FRM_RestrictedArea.TabStop = False
        Me.FRM_RestrictedArea.Text = "Re&stricted Flow Area"
        Me.CMB_RestrictedAreaUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_RestrictedAreaUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_RestrictedAreaUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_RestrictedAreaUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_RestrictedAreaUnits.Location = New System.Drawing.Point(71, 20)
        Me.CMB_RestrictedAreaUnits.Name = "CMB_RestrictedAreaUnits"
        Me.CMB_RestrictedAreaUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_RestrictedAreaUnits.Size = New System.Drawing.Size(87, 21)
        Me.CMB_RestrictedAreaUnits.TabIndex = 1
        Me.TXT_RestrictedArea.AcceptsReturn = True
        Me.TXT_RestrictedArea.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_RestrictedArea.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_RestrictedArea.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_RestrictedArea.Location = New System.Drawing.Point(13, 20)
        Me.TXT_RestrictedArea.MaxLength = 0
        Me.TXT_RestrictedArea.Name = "TXT_RestrictedArea"
        Me.TXT_RestrictedArea.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_RestrictedArea.Size = New System.Drawing.Size(54, 21)
        Me.TXT_RestrictedArea.TabIndex = 0
        Me.FRM_InertiaModel.Controls.Add(Me.OPT_Inertia_SwingCheck)
        Me.FRM_InertiaModel.Controls.Add(Me.BTN_Inertia_Info)
        Me.FRM_InertiaModel.Controls.Add(Me.OPT_Inertia_Traditional)
        Me.FRM_InertiaModel.Controls.Add(Me.LBL_WithInertia)
        Me.FRM_InertiaModel.Controls.Add(Me.LBL_WithoutInertia)
        Me.FRM_InertiaModel.Controls.Add(Me.PNL_WithoutInertia)
        Me.FRM_InertiaModel.Controls.Add(Me.PNL_WithInertia)
        Me.FRM_InertiaModel.Controls.Add(Me.OPT_Inertia_Decelerate)
        Me.FRM_InertiaModel.Location = New System.Drawing.Point(240, 200)
        Me.FRM_InertiaModel.Name = "FRM_InertiaModel"
        Me.FRM_InertiaModel.Size = New System.Drawing.Size(186, 131)
        Me.FRM_InertiaModel.TabIndex = 24
        Me.FRM_InertiaModel.TabStop = False
        Me.FRM_InertiaModel.Text = "Inertia Model"
        Me.OPT_Inertia_SwingCheck.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Inertia_SwingCheck.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Inertia_SwingCheck.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Inertia_SwingCheck.Location = New System.Drawing.Point(10, 107)
        Me.OPT_Inertia_SwingCheck.Name = "OPT_Inertia_SwingCheck"
        Me.OPT_Inertia_SwingCheck.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Inertia_SwingCheck.Size = New System.Drawing.Size(137, 18)
        Me.OPT_Inertia_SwingCheck.TabIndex = 4
        Me.OPT_Inertia_SwingCheck.TabStop = True
        Me.OPT_Inertia_SwingCheck.Tag = "3"
        Me.OPT_Inertia_SwingCheck.Text = "Swing Check"
        Me.OPT_Inertia_SwingCheck.UseVisualStyleBackColor = False
        Me.BTN_Inertia_Info.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Inertia_Info.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Inertia_Info.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BTN_Inertia_Info.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Inertia_Info.Location = New System.Drawing.Point(160, 12)
        Me.BTN_Inertia_Info.Name = "BTN_Inertia_Info"
        Me.BTN_Inertia_Info.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Inertia_Info.Size = New System.Drawing.Size(20, 20)
        Me.BTN_Inertia_Info.TabIndex = 5
        Me.BTN_Inertia_Info.Text = "?"
        Me.BTN_Inertia_Info.UseVisualStyleBackColor = False
        Me.OPT_Inertia_Traditional.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Inertia_Traditional.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Inertia_Traditional.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Inertia_Traditional.Location = New System.Drawing.Point(10, 39)
        Me.OPT_Inertia_Traditional.Name = "OPT_Inertia_Traditional"
        Me.OPT_Inertia_Traditional.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Inertia_Traditional.Size = New System.Drawing.Size(170, 19)
        Me.OPT_Inertia_Traditional.TabIndex = 39
        Me.OPT_Inertia_Traditional.TabStop = True
        Me.OPT_Inertia_Traditional.Tag = "0"
        Me.OPT_Inertia_Traditional.Text = "Traditional"
        Me.OPT_Inertia_Traditional.UseVisualStyleBackColor = False
        Me.LBL_WithInertia.AutoSize = True
        Me.LBL_WithInertia.Location = New System.Drawing.Point(5, 90)
        Me.LBL_WithInertia.Name = "LBL_WithInertia"
        Me.LBL_WithInertia.Size = New System.Drawing.Size(118, 13)
        Me.LBL_WithInertia.TabIndex = 2
        Me.LBL_WithInertia.Text = "With Inertia (dynamic):"
        Me.LBL_WithoutInertia.AutoSize = True
        Me.LBL_WithoutInertia.Location = New System.Drawing.Point(5, 21)
        Me.LBL_WithoutInertia.Name = "LBL_WithoutInertia"
        Me.LBL_WithoutInertia.Size = New System.Drawing.Size(84, 13)
        Me.LBL_WithoutInertia.TabIndex = 0
        Me.LBL_WithoutInertia.Text = "Without Inertia:"
        Me.PNL_WithoutInertia.BorderColorDark = System.Drawing.Color.Empty
        Me.PNL_WithoutInertia.BorderColorLight = System.Drawing.SystemColors.Window
        Me.PNL_WithoutInertia.BorderShowBottom = False
        Me.PNL_WithoutInertia.BorderShowLeft = False
        Me.PNL_WithoutInertia.BorderShowRight = False
        Me.PNL_WithoutInertia.Caption = ""
        Me.PNL_WithoutInertia.GradientAngle = 90.0!
        Me.PNL_WithoutInertia.GradientButtonHoverDark = System.Drawing.SystemColors.Control
        Me.PNL_WithoutInertia.GradientButtonHoverLight = System.Drawing.SystemColors.Control
        Me.PNL_WithoutInertia.GradientButtonNormalDark = System.Drawing.SystemColors.Control
        Me.PNL_WithoutInertia.GradientButtonNormalLight = System.Drawing.SystemColors.Control
        Me.PNL_WithoutInertia.Location = New System.Drawing.Point(8, 34)
        Me.PNL_WithoutInertia.Name = "PNL_WithoutInertia"
        Me.PNL_WithoutInertia.Size = New System.Drawing.Size(72, 9)
        Me.PNL_WithoutInertia.TabIndex = 1
        Me.PNL_WithoutInertia.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.PNL_WithInertia.BorderColorDark = System.Drawing.Color.Empty
        Me.PNL_WithInertia.BorderColorLight = System.Drawing.SystemColors.Window
        Me.PNL_WithInertia.BorderShowBottom = False
        Me.PNL_WithInertia.BorderShowLeft = False
        Me.PNL_WithInertia.BorderShowRight = False
        Me.PNL_WithInertia.Caption = ""
        Me.PNL_WithInertia.GradientAngle = 90.0!
        Me.PNL_WithInertia.GradientButtonHoverDark = System.Drawing.SystemColors.Control
        Me.PNL_WithInertia.GradientButtonHoverLight = System.Drawing.SystemColors.Control
        Me.PNL_WithInertia.GradientButtonNormalDark = System.Drawing.SystemColors.Control
        Me.PNL_WithInertia.GradientButtonNormalLight = System.Drawing.SystemColors.Control
        Me.PNL_WithInertia.Location = New System.Drawing.Point(8, 103)
        Me.PNL_WithInertia.Name = "PNL_WithInertia"
        Me.PNL_WithInertia.Size = New System.Drawing.Size(105, 9)
        Me.PNL_WithInertia.TabIndex = 199
        Me.PNL_WithInertia.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.OPT_Inertia_Decelerate.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Inertia_Decelerate.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Inertia_Decelerate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Inertia_Decelerate.Location = New System.Drawing.Point(10, 46)
        Me.OPT_Inertia_Decelerate.Name = "OPT_Inertia_Decelerate"
        Me.OPT_Inertia_Decelerate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Inertia_Decelerate.Size = New System.Drawing.Size(175, 51)
        Me.OPT_Inertia_Decelerate.TabIndex = 1
        Me.OPT_Inertia_Decelerate.TabStop = True
        Me.OPT_Inertia_Decelerate.Tag = "1"
        Me.OPT_Inertia_Decelerate.Text = "Single Closure Based on " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Fluid Deceleration (No Reopen)"
        Me.OPT_Inertia_Decelerate.UseVisualStyleBackColor = False
        Me.LBL_ThorleyReference.AutoSize = True
        Me.LBL_ThorleyReference.ForeColor = System.Drawing.Color.Blue
        Me.LBL_ThorleyReference.Location = New System.Drawing.Point(409, 315)
        Me.LBL_ThorleyReference.Name = "LBL_ThorleyReference"
        Me.LBL_ThorleyReference.Size = New System.Drawing.Size(264, 13)
        Me.LBL_ThorleyReference.TabIndex = 26
        Me.LBL_ThorleyReference.Text = "*From Thorley's ""Fluid Transients In Pipeline Systems"""
        Me.PIC_DynamicPerf.Location = New System.Drawing.Point(408, 63)
        Me.PIC_DynamicPerf.Name = "PIC_DynamicPerf"
        Me.PIC_DynamicPerf.Size = New System.Drawing.Size(325, 248)
        Me.PIC_DynamicPerf.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PIC_DynamicPerf.TabIndex = 153
        Me.PIC_DynamicPerf.TabStop = False
        Me.FRM_DeltaPressure.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_DeltaPressure.Controls.Add(Me.OPT_DeltaPressureType_Head)
        Me.FRM_DeltaPressure.Controls.Add(Me.OPT_DeltaPressureType_Pressure)
        Me.FRM_DeltaPressure.Controls.Add(Me.CMB_DeltaPressureUnits)
        Me.FRM_DeltaPressure.Controls.Add(Me.TXT_DeltaPressure)
        Me.FRM_DeltaPressure.Controls.Add(Me.LBL_DeltaPressure)
        Me.FRM_DeltaPressure.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_DeltaPressure.Location = New System.Drawing.Point(207, 257)
        Me.FRM_DeltaPressure.Name = "FRM_DeltaPressure"
        Me.FRM_DeltaPressure.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_DeltaPressure.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_DeltaPressure.Size = New System.Drawing.Size(247, 62)
        Me.FRM_DeltaPressure.TabIndex = 25
        Me.FRM_DeltaPressure.TabStop = False
        Me.FRM_DeltaPressure.Text = "Delta Pressure/Head to Reopen"
        Me.OPT_DeltaPressureType_Head.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_DeltaPressureType_Head.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_DeltaPressureType_Head.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_DeltaPressureType_Head.Location = New System.Drawing.Point(24, 14)
        Me.OPT_DeltaPressureType_Head.Name = "OPT_DeltaPressureType_Head"
        Me.OPT_DeltaPressureType_Head.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_DeltaPressureType_Head.Size = New System.Drawing.Size(59, 19)
        Me.OPT_DeltaPressureType_Head.TabIndex = 0
        Me.OPT_DeltaPressureType_Head.TabStop = True
        Me.OPT_DeltaPressureType_Head.Tag = "0"
        Me.OPT_DeltaPressureType_Head.Text = "Hea&d"
        Me.OPT_DeltaPressureType_Head.UseVisualStyleBackColor = False
        Me.OPT_DeltaPressureType_Pressure.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_DeltaPressureType_Pressure.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_DeltaPressureType_Pressure.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_DeltaPressureType_Pressure.Location = New System.Drawing.Point(116, 14)
        Me.OPT_DeltaPressureType_Pressure.Name = "OPT_DeltaPressureType_Pressure"
        Me.OPT_DeltaPressureType_Pressure.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_DeltaPressureType_Pressure.Size = New System.Drawing.Size(79, 19)
        Me.OPT_DeltaPressureType_Pressure.TabIndex = 1
        Me.OPT_DeltaPressureType_Pressure.TabStop = True
        Me.OPT_DeltaPressureType_Pressure.Tag = "1"
        Me.OPT_DeltaPressureType_Pressure.Text = "Pressu&re"
        Me.OPT_DeltaPressureType_Pressure.UseVisualStyleBackColor = False
        Me.CMB_DeltaPressureUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_DeltaPressureUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_DeltaPressureUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_DeltaPressureUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_DeltaPressureUnits.Location = New System.Drawing.Point(147, 34)
        Me.CMB_DeltaPressureUnits.Name = "CMB_DeltaPressureUnits"
        Me.CMB_DeltaPressureUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_DeltaPressureUnits.Size = New System.Drawing.Size(87, 21)
        Me.CMB_DeltaPressureUnits.TabIndex = 3
        Me.TXT_DeltaPressure.AcceptsReturn = True
        Me.TXT_DeltaPressure.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_DeltaPressure.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_DeltaPressure.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_DeltaPressure.Location = New System.Drawing.Point(89, 34)
        Me.TXT_DeltaPressure.MaxLength = 0
        Me.TXT_DeltaPressure.Name = "TXT_DeltaPressure"
        Me.TXT_DeltaPressure.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_DeltaPressure.Size = New System.Drawing.Size(54, 21)
        Me.TXT_DeltaPressure.TabIndex = 42
        Me.LBL_DeltaPressure.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_DeltaPressure.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_DeltaPressure.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_DeltaPressure.Location = New System.Drawing.Point(9, 37)
        Me.LBL_DeltaPressure.Name = "LBL_DeltaPressure"
        Me.LBL_DeltaPressure.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_DeltaPressure.Size = New System.Drawing.Size(86, 14)
        Me.LBL_DeltaPressure.TabIndex = 2
        Me.LBL_DeltaPressure.Text = "Delta Press&ure:"
        Me.TAB_Transient.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_Transient.Appearance.PageClient.Options.UseBackColor = True
        Me.TAB_Transient.Controls.Add(Me._FRM_TabFolder_1)
        Me.TAB_Transient.Name = "TAB_Transient"
        Me.TAB_Transient.Size = New System.Drawing.Size(770, 468)
        Me.TAB_Transient.TabVisible = True
        Me.TAB_Transient.Text = "&Transient"
        Me._FRM_TabFolder_1.BackColor = System.Drawing.SystemColors.Control
        Me._FRM_TabFolder_1.Controls.Add(Me.FRM_TransientData)
        Me._FRM_TabFolder_1.Controls.Add(Me.FRM_ApplyTransient)
        Me._FRM_TabFolder_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._FRM_TabFolder_1.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FRM_TabFolder_1.Location = New System.Drawing.Point(0, 0)
        Me._FRM_TabFolder_1.Name = "_FRM_TabFolder_1"
        Me._FRM_TabFolder_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FRM_TabFolder_1.Size = New System.Drawing.Size(770, 468)
        Me._FRM_TabFolder_1.TabIndex = 0
        Me._FRM_TabFolder_1.Text = "Frame1"
        Me.FRM_TransientData.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_TransientData.Controls.Add(Me.OPT_AbsoluteTransient_Relative)
        Me.FRM_TransientData.Controls.Add(Me.OPT_AbsoluteTransient_Absolute)
        Me.FRM_TransientData.Controls.Add(Me.TAB_TransientData)
        Me.FRM_TransientData.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_TransientData.Location = New System.Drawing.Point(184, 9)
        Me.FRM_TransientData.Name = "FRM_TransientData"
        Me.FRM_TransientData.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_TransientData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_TransientData.Size = New System.Drawing.Size(306, 297)
        Me.FRM_TransientData.TabIndex = 1
        Me.FRM_TransientData.TabStop = False
        Me.FRM_TransientData.Text = "Transient Data"
        Me.OPT_AbsoluteTransient_Relative.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_AbsoluteTransient_Relative.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_AbsoluteTransient_Relative.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_AbsoluteTransient_Relative.Location = New System.Drawing.Point(16, 36)
        Me.OPT_AbsoluteTransient_Relative.Name = "OPT_AbsoluteTransient_Relative"
        Me.OPT_AbsoluteTransient_Relative.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_AbsoluteTransient_Relative.Size = New System.Drawing.Size(193, 19)
        Me.OPT_AbsoluteTransient_Relative.TabIndex = 1
        Me.OPT_AbsoluteTransient_Relative.TabStop = True
        Me.OPT_AbsoluteTransient_Relative.Tag = "1"
        Me.OPT_AbsoluteTransient_Relative.Text = "Relative To &Steady-State Value"
        Me.OPT_AbsoluteTransient_Relative.UseVisualStyleBackColor = False
        Me.OPT_AbsoluteTransient_Absolute.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_AbsoluteTransient_Absolute.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_AbsoluteTransient_Absolute.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_AbsoluteTransient_Absolute.Location = New System.Drawing.Point(16, 17)
        Me.OPT_AbsoluteTransient_Absolute.Name = "OPT_AbsoluteTransient_Absolute"
        Me.OPT_AbsoluteTransient_Absolute.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_AbsoluteTransient_Absolute.Size = New System.Drawing.Size(145, 19)
        Me.OPT_AbsoluteTransient_Absolute.TabIndex = 0
        Me.OPT_AbsoluteTransient_Absolute.TabStop = True
        Me.OPT_AbsoluteTransient_Absolute.Tag = "0"
        Me.OPT_AbsoluteTransient_Absolute.Text = "Absolute Val&ues"
        Me.OPT_AbsoluteTransient_Absolute.UseVisualStyleBackColor = False
        Me.TAB_TransientData.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.TAB_TransientData.Controls.Add(Me.TAB_OpeningTransient)
        Me.TAB_TransientData.Controls.Add(Me.TAB_ClosingTransient)
        Me.TAB_TransientData.HeaderLocation = DevExpress.XtraTab.TabHeaderLocation.Bottom
        Me.TAB_TransientData.ImageList = Nothing
        Me.TAB_TransientData.Location = New System.Drawing.Point(16, 59)
        Me.TAB_TransientData.Name = "TAB_TransientData"
        Me.TAB_TransientData.SelectedIndex = 0
        Me.TAB_TransientData.SelectedTab = Me.TAB_OpeningTransient
        Me.TAB_TransientData.SelectedTabPage = Me.TAB_OpeningTransient
        Me.TAB_TransientData.ShowTabHeader = DevExpress.Utils.DefaultBoolean.[True]
        Me.TAB_TransientData.ShowTabs = True
        Me.TAB_TransientData.Size = New System.Drawing.Size(270, 217)
        Me.TAB_TransientData.TabIndex = 137
        Me.TAB_TransientData.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.TAB_OpeningTransient, Me.TAB_ClosingTransient})
        Me.TAB_TransientData.TabsSpacing = 0
        Me.TAB_OpeningTransient.Controls.Add(Me.FRM_TransientTab_OpeningTransient)
        Me.TAB_OpeningTransient.Name = "TAB_OpeningTransient"
        Me.TAB_OpeningTransient.Size = New System.Drawing.Size(268, 192)
        Me.TAB_OpeningTransient.TabVisible = True
        Me.TAB_OpeningTransient.Text = "Op&ening Transient"
        Me.FRM_TransientTab_OpeningTransient.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_TransientTab_OpeningTransient.Controls.Add(Me.BTN_EditTransGrid_OpeningTransient)
        Me.FRM_TransientTab_OpeningTransient.Controls.Add(Me.BTN_ShowGraph_OpeningTransient)
        Me.FRM_TransientTab_OpeningTransient.Controls.Add(Me.GRD_TransientData_OpeningTransient)
        Me.FRM_TransientTab_OpeningTransient.Cursor = System.Windows.Forms.Cursors.Default
        Me.FRM_TransientTab_OpeningTransient.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FRM_TransientTab_OpeningTransient.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_TransientTab_OpeningTransient.Location = New System.Drawing.Point(0, 0)
        Me.FRM_TransientTab_OpeningTransient.Name = "FRM_TransientTab_OpeningTransient"
        Me.FRM_TransientTab_OpeningTransient.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_TransientTab_OpeningTransient.Size = New System.Drawing.Size(268, 192)
        Me.FRM_TransientTab_OpeningTransient.TabIndex = 0
        Me.FRM_TransientTab_OpeningTransient.Text = "Frame1"
        Me.BTN_EditTransGrid_OpeningTransient.ContextMenuStrip = Me.mEditGrid
        Me.BTN_EditTransGrid_OpeningTransient.Image = My.Resources.Resources.aft16_Table_Draw
        Me.BTN_EditTransGrid_OpeningTransient.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_EditTransGrid_OpeningTransient.Location = New System.Drawing.Point(5, 163)
        Me.BTN_EditTransGrid_OpeningTransient.Name = "BTN_EditTransGrid_OpeningTransient"
        Me.BTN_EditTransGrid_OpeningTransient.Size = New System.Drawing.Size(90, 23)
        Me.BTN_EditTransGrid_OpeningTransient.SplitMenu = Nothing
        Me.BTN_EditTransGrid_OpeningTransient.SplitMenuStrip = Me.mEditGrid
        Me.BTN_EditTransGrid_OpeningTransient.TabIndex = 145
        Me.BTN_EditTransGrid_OpeningTransient.Text = "         Edit Table"
        Me.BTN_EditTransGrid_OpeningTransient.UseVisualStyleBackColor = True
        Me.BTN_ShowGraph_OpeningTransient.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_ShowGraph_OpeningTransient.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_ShowGraph_OpeningTransient.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_ShowGraph_OpeningTransient.Location = New System.Drawing.Point(104, 163)
        Me.BTN_ShowGraph_OpeningTransient.Name = "BTN_ShowGraph_OpeningTransient"
        Me.BTN_ShowGraph_OpeningTransient.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_ShowGraph_OpeningTransient.Size = New System.Drawing.Size(85, 23)
        Me.BTN_ShowGraph_OpeningTransient.TabIndex = 2
        Me.BTN_ShowGraph_OpeningTransient.Text = "Sho&w Graph..."
        Me.BTN_ShowGraph_OpeningTransient.UseVisualStyleBackColor = False
        Me.GRD_TransientData_OpeningTransient.AllowUserResizing = C1.Win.C1FlexGrid.Classic.AllowUserResizeSettings.flexResizeNone
        Me.GRD_TransientData_OpeningTransient.ColumnInfo = "10,1,0,0,0,110,Columns:"
        Me.GRD_TransientData_OpeningTransient.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
        Me.GRD_TransientData_OpeningTransient.ExtendLastCol = True
        Me.GRD_TransientData_OpeningTransient.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GRD_TransientData_OpeningTransient.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_TransientData_OpeningTransient.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.GRD_TransientData_OpeningTransient.Location = New System.Drawing.Point(5, 5)
        Me.GRD_TransientData_OpeningTransient.Name = "GRD_TransientData_OpeningTransient"
        Me.GRD_TransientData_OpeningTransient.NodeClosedPicture = Nothing
        Me.GRD_TransientData_OpeningTransient.NodeOpenPicture = Nothing
        Me.GRD_TransientData_OpeningTransient.OutlineCol = -1
        Me.GRD_TransientData_OpeningTransient.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
        Me.GRD_TransientData_OpeningTransient.Size = New System.Drawing.Size(256, 155)
        Me.GRD_TransientData_OpeningTransient.TabIndex = 0
        Me.GRD_TransientData_OpeningTransient.TreeColor = System.Drawing.Color.DarkGray
        Me.TAB_ClosingTransient.Controls.Add(Me.FRM_TransientTab_ClosingTransient)
        Me.TAB_ClosingTransient.Name = "TAB_ClosingTransient"
        Me.TAB_ClosingTransient.Size = New System.Drawing.Size(268, 192)
        Me.TAB_ClosingTransient.TabVisible = True
        Me.TAB_ClosingTransient.Text = "Clos&ing Transient"
        Me.FRM_TransientTab_ClosingTransient.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_TransientTab_ClosingTransient.Controls.Add(Me.BTN_EditTransGrid_ClosingTransient)
        Me.FRM_TransientTab_ClosingTransient.Controls.Add(Me.BTN_ShowGraph_ClosingTransient)
        Me.FRM_TransientTab_ClosingTransient.Controls.Add(Me.GRD_TransientData_ClosingTransient)
        Me.FRM_TransientTab_ClosingTransient.Cursor = System.Windows.Forms.Cursors.Default
        Me.FRM_TransientTab_ClosingTransient.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FRM_TransientTab_ClosingTransient.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_TransientTab_ClosingTransient.Location = New System.Drawing.Point(0, 0)
        Me.FRM_TransientTab_ClosingTransient.Name = "FRM_TransientTab_ClosingTransient"
        Me.FRM_TransientTab_ClosingTransient.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_TransientTab_ClosingTransient.Size = New System.Drawing.Size(268, 192)
        Me.FRM_TransientTab_ClosingTransient.TabIndex = 0
        Me.FRM_TransientTab_ClosingTransient.Text = "Frame1"
        Me.BTN_EditTransGrid_ClosingTransient.ContextMenuStrip = Me.mEditGrid
        Me.BTN_EditTransGrid_ClosingTransient.Image = My.Resources.Resources.aft16_Table_Draw
        Me.BTN_EditTransGrid_ClosingTransient.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_EditTransGrid_ClosingTransient.Location = New System.Drawing.Point(5, 163)
        Me.BTN_EditTransGrid_ClosingTransient.Name = "BTN_EditTransGrid_ClosingTransient"
        Me.BTN_EditTransGrid_ClosingTransient.Size = New System.Drawing.Size(90, 23)
        Me.BTN_EditTransGrid_ClosingTransient.SplitMenu = Nothing
        Me.BTN_EditTransGrid_ClosingTransient.SplitMenuStrip = Me.mEditGrid
        Me.BTN_EditTransGrid_ClosingTransient.TabIndex = 146
        Me.BTN_EditTransGrid_ClosingTransient.Text = "         Edit Table"
        Me.BTN_EditTransGrid_ClosingTransient.UseVisualStyleBackColor = True
        Me.BTN_ShowGraph_ClosingTransient.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_ShowGraph_ClosingTransient.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_ShowGraph_ClosingTransient.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_ShowGraph_ClosingTransient.Location = New System.Drawing.Point(104, 163)
        Me.BTN_ShowGraph_ClosingTransient.Name = "BTN_ShowGraph_ClosingTransient"
        Me.BTN_ShowGraph_ClosingTransient.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_ShowGraph_ClosingTransient.Size = New System.Drawing.Size(85, 23)
        Me.BTN_ShowGraph_ClosingTransient.TabIndex = 2
        Me.BTN_ShowGraph_ClosingTransient.Text = "Sho&w Graph..."
        Me.BTN_ShowGraph_ClosingTransient.UseVisualStyleBackColor = False
        Me.GRD_TransientData_ClosingTransient.ColumnInfo = "10,1,0,0,0,110,Columns:"
        Me.GRD_TransientData_ClosingTransient.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
        Me.GRD_TransientData_ClosingTransient.ExtendLastCol = True
        Me.GRD_TransientData_ClosingTransient.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GRD_TransientData_ClosingTransient.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_TransientData_ClosingTransient.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.GRD_TransientData_ClosingTransient.Location = New System.Drawing.Point(5, 5)
        Me.GRD_TransientData_ClosingTransient.Name = "GRD_TransientData_ClosingTransient"
        Me.GRD_TransientData_ClosingTransient.NodeClosedPicture = Nothing
        Me.GRD_TransientData_ClosingTransient.NodeOpenPicture = Nothing
        Me.GRD_TransientData_ClosingTransient.OutlineCol = -1
        Me.GRD_TransientData_ClosingTransient.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
        Me.GRD_TransientData_ClosingTransient.Size = New System.Drawing.Size(256, 155)
        Me.GRD_TransientData_ClosingTransient.TabIndex = 0
        Me.GRD_TransientData_ClosingTransient.TreeColor = System.Drawing.Color.DarkGray
        Me.FRM_ApplyTransient.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_ApplyTransient.Controls.Add(Me.OPT_ApplyTransient_Ignore)
        Me.FRM_ApplyTransient.Controls.Add(Me.OPT_ApplyTransient_None)
        Me.FRM_ApplyTransient.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_ApplyTransient.Location = New System.Drawing.Point(13, 9)
        Me.FRM_ApplyTransient.Name = "FRM_ApplyTransient"
        Me.FRM_ApplyTransient.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_ApplyTransient.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_ApplyTransient.Size = New System.Drawing.Size(161, 63)
        Me.FRM_ApplyTransient.TabIndex = 0
        Me.FRM_ApplyTransient.TabStop = False
        Me.FRM_ApplyTransient.Text = "Transient Special Condition"
        Me.OPT_ApplyTransient_Ignore.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_ApplyTransient_Ignore.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_ApplyTransient_Ignore.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_ApplyTransient_Ignore.Location = New System.Drawing.Point(11, 37)
        Me.OPT_ApplyTransient_Ignore.Name = "OPT_ApplyTransient_Ignore"
        Me.OPT_ApplyTransient_Ignore.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_ApplyTransient_Ignore.Size = New System.Drawing.Size(129, 19)
        Me.OPT_ApplyTransient_Ignore.TabIndex = 1
        Me.OPT_ApplyTransient_Ignore.TabStop = True
        Me.OPT_ApplyTransient_Ignore.Tag = "1"
        Me.OPT_ApplyTransient_Ignore.Text = "I&gnore Transient Data"
        Me.OPT_ApplyTransient_Ignore.UseVisualStyleBackColor = False
        Me.OPT_ApplyTransient_None.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_ApplyTransient_None.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_ApplyTransient_None.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_ApplyTransient_None.Location = New System.Drawing.Point(11, 19)
        Me.OPT_ApplyTransient_None.Name = "OPT_ApplyTransient_None"
        Me.OPT_ApplyTransient_None.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_ApplyTransient_None.Size = New System.Drawing.Size(121, 19)
        Me.OPT_ApplyTransient_None.TabIndex = 0
        Me.OPT_ApplyTransient_None.TabStop = True
        Me.OPT_ApplyTransient_None.Tag = "0"
        Me.OPT_ApplyTransient_None.Text = "&None"
        Me.OPT_ApplyTransient_None.UseVisualStyleBackColor = False
        Me.TAB_Optional.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_Optional.Appearance.PageClient.Options.UseBackColor = True
        Me.TAB_Optional.Controls.Add(Me._FRM_TabFolder_2)
        Me.TAB_Optional.Name = "TAB_Optional"
        Me.TAB_Optional.Size = New System.Drawing.Size(770, 468)
        Me.TAB_Optional.TabVisible = True
        Me.TAB_Optional.Text = "O&ptional"
        Me._FRM_TabFolder_2.BackColor = System.Drawing.SystemColors.Control
        Me._FRM_TabFolder_2.Controls.Add(Me.FRM_SpecialCondition)
        Me._FRM_TabFolder_2.Controls.Add(Me.FRM_Display)
        Me._FRM_TabFolder_2.Controls.Add(Me.FRM_InitialPressure)
        Me._FRM_TabFolder_2.Controls.Add(Me.FRM_Design)
        Me._FRM_TabFolder_2.Controls.Add(Me.FRM_Icon)
        Me._FRM_TabFolder_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._FRM_TabFolder_2.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FRM_TabFolder_2.Location = New System.Drawing.Point(0, 0)
        Me._FRM_TabFolder_2.Name = "_FRM_TabFolder_2"
        Me._FRM_TabFolder_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FRM_TabFolder_2.Size = New System.Drawing.Size(770, 468)
        Me._FRM_TabFolder_2.TabIndex = 0
        Me._FRM_TabFolder_2.Text = "Frame1"
        Me.FRM_SpecialCondition.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_SpecialCondition.Controls.Add(Me.CHK_AllowReopen)
        Me.FRM_SpecialCondition.Controls.Add(Me.OPT_SpecialCondition_Closed)
        Me.FRM_SpecialCondition.Controls.Add(Me.OPT_SpecialCondition_None)
        Me.FRM_SpecialCondition.Controls.Add(Me.OPT_SpecialCondition_Open)
        Me.FRM_SpecialCondition.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_SpecialCondition.Location = New System.Drawing.Point(403, 8)
        Me.FRM_SpecialCondition.Name = "FRM_SpecialCondition"
        Me.FRM_SpecialCondition.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_SpecialCondition.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_SpecialCondition.Size = New System.Drawing.Size(187, 87)
        Me.FRM_SpecialCondition.TabIndex = 4
        Me.FRM_SpecialCondition.TabStop = False
        Me.FRM_SpecialCondition.Text = "Special Condition"
        Me.CHK_AllowReopen.AutoSize = True
        Me.CHK_AllowReopen.Location = New System.Drawing.Point(35, 63)
        Me.CHK_AllowReopen.Name = "CHK_AllowReopen"
        Me.CHK_AllowReopen.Size = New System.Drawing.Size(152, 17)
        Me.CHK_AllowReopen.TabIndex = 3
        Me.CHK_AllowReopen.Text = "Allow to Open in Transient"
        Me.CHK_AllowReopen.UseVisualStyleBackColor = True
        Me.CHK_AllowReopen.Visible = False
        Me.OPT_SpecialCondition_Closed.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_SpecialCondition_Closed.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_SpecialCondition_Closed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_SpecialCondition_Closed.Location = New System.Drawing.Point(16, 39)
        Me.OPT_SpecialCondition_Closed.Name = "OPT_SpecialCondition_Closed"
        Me.OPT_SpecialCondition_Closed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_SpecialCondition_Closed.Size = New System.Drawing.Size(150, 19)
        Me.OPT_SpecialCondition_Closed.TabIndex = 1
        Me.OPT_SpecialCondition_Closed.TabStop = True
        Me.OPT_SpecialCondition_Closed.Tag = "1"
        Me.OPT_SpecialCondition_Closed.Text = "Closed"
        Me.OPT_SpecialCondition_Closed.UseVisualStyleBackColor = False
        Me.OPT_SpecialCondition_None.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_SpecialCondition_None.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_SpecialCondition_None.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_SpecialCondition_None.Location = New System.Drawing.Point(16, 19)
        Me.OPT_SpecialCondition_None.Name = "OPT_SpecialCondition_None"
        Me.OPT_SpecialCondition_None.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_SpecialCondition_None.Size = New System.Drawing.Size(71, 19)
        Me.OPT_SpecialCondition_None.TabIndex = 0
        Me.OPT_SpecialCondition_None.TabStop = True
        Me.OPT_SpecialCondition_None.Tag = "0"
        Me.OPT_SpecialCondition_None.Text = "&None"
        Me.OPT_SpecialCondition_None.UseVisualStyleBackColor = False
        Me.OPT_SpecialCondition_Open.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_SpecialCondition_Open.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_SpecialCondition_Open.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_SpecialCondition_Open.Location = New System.Drawing.Point(16, 59)
        Me.OPT_SpecialCondition_Open.Name = "OPT_SpecialCondition_Open"
        Me.OPT_SpecialCondition_Open.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_SpecialCondition_Open.Size = New System.Drawing.Size(150, 19)
        Me.OPT_SpecialCondition_Open.TabIndex = 2
        Me.OPT_SpecialCondition_Open.TabStop = True
        Me.OPT_SpecialCondition_Open.Tag = "2"
        Me.OPT_SpecialCondition_Open.Text = "Open"
        Me.OPT_SpecialCondition_Open.UseVisualStyleBackColor = False
        Me.FRM_Display.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_Display.Controls.Add(Me.CHK_DisplayName)
        Me.FRM_Display.Controls.Add(Me.CHK_DisplayNumber)
        Me.FRM_Display.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Display.Location = New System.Drawing.Point(236, 8)
        Me.FRM_Display.Name = "FRM_Display"
        Me.FRM_Display.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Display.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Display.Size = New System.Drawing.Size(149, 87)
        Me.FRM_Display.TabIndex = 3
        Me.FRM_Display.TabStop = False
        Me.FRM_Display.Text = "Display on Workspace"
        Me.CHK_DisplayName.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_DisplayName.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_DisplayName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_DisplayName.Location = New System.Drawing.Point(16, 45)
        Me.CHK_DisplayName.Name = "CHK_DisplayName"
        Me.CHK_DisplayName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_DisplayName.Size = New System.Drawing.Size(127, 19)
        Me.CHK_DisplayName.TabIndex = 1
        Me.CHK_DisplayName.Text = "J&unction Name"
        Me.CHK_DisplayName.UseVisualStyleBackColor = False
        Me.CHK_DisplayNumber.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_DisplayNumber.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_DisplayNumber.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_DisplayNumber.Location = New System.Drawing.Point(16, 20)
        Me.CHK_DisplayNumber.Name = "CHK_DisplayNumber"
        Me.CHK_DisplayNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_DisplayNumber.Size = New System.Drawing.Size(127, 19)
        Me.CHK_DisplayNumber.TabIndex = 0
        Me.CHK_DisplayNumber.Text = "Junction Numb&er"
        Me.CHK_DisplayNumber.UseVisualStyleBackColor = False
        Me.FRM_InitialPressure.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_InitialPressure.Controls.Add(Me.OPT_InitialPressure_Head)
        Me.FRM_InitialPressure.Controls.Add(Me.OPT_InitialPressure_Pressure)
        Me.FRM_InitialPressure.Controls.Add(Me.TXT_InitialPressure)
        Me.FRM_InitialPressure.Controls.Add(Me.CMB_InitialPressureUnits)
        Me.FRM_InitialPressure.Controls.Add(Me.CMB_InitialTemperatureUnits)
        Me.FRM_InitialPressure.Controls.Add(Me.TXT_InitialTemperature)
        Me.FRM_InitialPressure.Controls.Add(Me.LBL_InitialTemperature)
        Me.FRM_InitialPressure.Controls.Add(Me.LBL_InitialPressure)
        Me.FRM_InitialPressure.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_InitialPressure.Location = New System.Drawing.Point(14, 8)
        Me.FRM_InitialPressure.Name = "FRM_InitialPressure"
        Me.FRM_InitialPressure.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_InitialPressure.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_InitialPressure.Size = New System.Drawing.Size(204, 102)
        Me.FRM_InitialPressure.TabIndex = 0
        Me.FRM_InitialPressure.TabStop = False
        Me.FRM_InitialPressure.Text = "Initial Guesses"
        Me.OPT_InitialPressure_Head.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_InitialPressure_Head.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_InitialPressure_Head.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_InitialPressure_Head.Location = New System.Drawing.Point(16, 16)
        Me.OPT_InitialPressure_Head.Name = "OPT_InitialPressure_Head"
        Me.OPT_InitialPressure_Head.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_InitialPressure_Head.Size = New System.Drawing.Size(82, 17)
        Me.OPT_InitialPressure_Head.TabIndex = 0
        Me.OPT_InitialPressure_Head.TabStop = True
        Me.OPT_InitialPressure_Head.Tag = "0"
        Me.OPT_InitialPressure_Head.Text = "Hea&d (HGL)"
        Me.OPT_InitialPressure_Head.UseVisualStyleBackColor = False
        Me.OPT_InitialPressure_Pressure.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_InitialPressure_Pressure.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_InitialPressure_Pressure.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_InitialPressure_Pressure.Location = New System.Drawing.Point(107, 16)
        Me.OPT_InitialPressure_Pressure.Name = "OPT_InitialPressure_Pressure"
        Me.OPT_InitialPressure_Pressure.RightToLeft = System.Windows.Forms.RightToLeft.No
    End Sub


End Class
