Partial Class TankForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TankForm))
        Me.CMB_EventSecondLocation_SecondEvent.Name = "CMB_EventSecondLocation_SecondEvent"
        Me.CMB_EventSecondLocation_SecondEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_EventSecondLocation_SecondEvent.Size = New System.Drawing.Size(83, 21)
        Me.CMB_EventSecondLocation_SecondEvent.TabIndex = 12
        '
        'CMB_EventSecondObject_SecondEvent
        '
        Me.CMB_EventSecondObject_SecondEvent.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_EventSecondObject_SecondEvent.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_EventSecondObject_SecondEvent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_EventSecondObject_SecondEvent.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_EventSecondObject_SecondEvent.Location = New System.Drawing.Point(86, 111)
        Me.CMB_EventSecondObject_SecondEvent.Name = "CMB_EventSecondObject_SecondEvent"
        Me.CMB_EventSecondObject_SecondEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_EventSecondObject_SecondEvent.Size = New System.Drawing.Size(115, 21)
        Me.CMB_EventSecondObject_SecondEvent.TabIndex = 11
        '
        'CMB_EventOperator_SecondEvent
        '
        Me.CMB_EventOperator_SecondEvent.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_EventOperator_SecondEvent.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_EventOperator_SecondEvent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_EventOperator_SecondEvent.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_EventOperator_SecondEvent.Location = New System.Drawing.Point(86, 37)
        Me.CMB_EventOperator_SecondEvent.Name = "CMB_EventOperator_SecondEvent"
        Me.CMB_EventOperator_SecondEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_EventOperator_SecondEvent.Size = New System.Drawing.Size(166, 21)
        Me.CMB_EventOperator_SecondEvent.TabIndex = 3
        '
        'LBL_EventParameter_SecondEvent
        '
        Me.LBL_EventParameter_SecondEvent.BackColor = System.Drawing.Color.Transparent
        Me.LBL_EventParameter_SecondEvent.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_EventParameter_SecondEvent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_EventParameter_SecondEvent.Location = New System.Drawing.Point(9, 17)
        Me.LBL_EventParameter_SecondEvent.Name = "LBL_EventParameter_SecondEvent"
        Me.LBL_EventParameter_SecondEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_EventParameter_SecondEvent.Size = New System.Drawing.Size(89, 16)
        Me.LBL_EventParameter_SecondEvent.TabIndex = 0
        Me.LBL_EventParameter_SecondEvent.Text = "Event Type:"
        '
        'LBL_EventValue_SecondEvent
        '
        Me.LBL_EventValue_SecondEvent.BackColor = System.Drawing.Color.Transparent
        Me.LBL_EventValue_SecondEvent.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_EventValue_SecondEvent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_EventValue_SecondEvent.Location = New System.Drawing.Point(9, 65)
        Me.LBL_EventValue_SecondEvent.Name = "LBL_EventValue_SecondEvent"
        Me.LBL_EventValue_SecondEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_EventValue_SecondEvent.Size = New System.Drawing.Size(65, 16)
        Me.LBL_EventValue_SecondEvent.TabIndex = 4
        Me.LBL_EventValue_SecondEvent.Text = "Value:"
        '
        'LBL_EventFirstObject_SecondEvent
        '
        Me.LBL_EventFirstObject_SecondEvent.BackColor = System.Drawing.Color.Transparent
        Me.LBL_EventFirstObject_SecondEvent.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_EventFirstObject_SecondEvent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_EventFirstObject_SecondEvent.Location = New System.Drawing.Point(9, 90)
        Me.LBL_EventFirstObject_SecondEvent.Name = "LBL_EventFirstObject_SecondEvent"
        Me.LBL_EventFirstObject_SecondEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_EventFirstObject_SecondEvent.Size = New System.Drawing.Size(80, 16)
        Me.LBL_EventFirstObject_SecondEvent.TabIndex = 7
        Me.LBL_EventFirstObject_SecondEvent.Text = "Junction:"
        '
        'LBL_EventSecondObject_SecondEvent
        '
        Me.LBL_EventSecondObject_SecondEvent.BackColor = System.Drawing.Color.Transparent
        Me.LBL_EventSecondObject_SecondEvent.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_EventSecondObject_SecondEvent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_EventSecondObject_SecondEvent.Location = New System.Drawing.Point(9, 115)
        Me.LBL_EventSecondObject_SecondEvent.Name = "LBL_EventSecondObject_SecondEvent"
        Me.LBL_EventSecondObject_SecondEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_EventSecondObject_SecondEvent.Size = New System.Drawing.Size(77, 16)
        Me.LBL_EventSecondObject_SecondEvent.TabIndex = 10
        Me.LBL_EventSecondObject_SecondEvent.Text = "Second Pipe:"
        '
        'LBL_Operator_SecondEvent
        '
        Me.LBL_Operator_SecondEvent.BackColor = System.Drawing.Color.Transparent
        Me.LBL_Operator_SecondEvent.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Operator_SecondEvent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Operator_SecondEvent.Location = New System.Drawing.Point(9, 41)
        Me.LBL_Operator_SecondEvent.Name = "LBL_Operator_SecondEvent"
        Me.LBL_Operator_SecondEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Operator_SecondEvent.Size = New System.Drawing.Size(59, 16)
        Me.LBL_Operator_SecondEvent.TabIndex = 2
        Me.LBL_Operator_SecondEvent.Text = "Condition:"
        '
        'FRM_ApplyTransient
        '
        Me.FRM_ApplyTransient.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_ApplyTransient.Controls.Add(Me.OPT_ApplyTransient_Ignore)
        Me.FRM_ApplyTransient.Controls.Add(Me.OPT_ApplyTransient_None)
        Me.FRM_ApplyTransient.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_ApplyTransient.Location = New System.Drawing.Point(14, 37)
        Me.FRM_ApplyTransient.Name = "FRM_ApplyTransient"
        Me.FRM_ApplyTransient.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_ApplyTransient.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_ApplyTransient.Size = New System.Drawing.Size(330, 63)
        Me.FRM_ApplyTransient.TabIndex = 2
        Me.FRM_ApplyTransient.TabStop = False
        Me.FRM_ApplyTransient.Text = "Transient Special Condition"
        '
        'OPT_ApplyTransient_Ignore
        '
        Me.OPT_ApplyTransient_Ignore.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_ApplyTransient_Ignore.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_ApplyTransient_Ignore.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_ApplyTransient_Ignore.Location = New System.Drawing.Point(11, 36)
        Me.OPT_ApplyTransient_Ignore.Name = "OPT_ApplyTransient_Ignore"
        Me.OPT_ApplyTransient_Ignore.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_ApplyTransient_Ignore.Size = New System.Drawing.Size(129, 19)
        Me.OPT_ApplyTransient_Ignore.TabIndex = 1
        Me.OPT_ApplyTransient_Ignore.TabStop = True
        Me.OPT_ApplyTransient_Ignore.Tag = "1"
        Me.OPT_ApplyTransient_Ignore.Text = "I&gnore Transient Data"
        Me.OPT_ApplyTransient_Ignore.UseVisualStyleBackColor = False
        '
        'OPT_ApplyTransient_None
        '
        Me.OPT_ApplyTransient_None.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_ApplyTransient_None.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_ApplyTransient_None.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_ApplyTransient_None.Location = New System.Drawing.Point(11, 17)
        Me.OPT_ApplyTransient_None.Name = "OPT_ApplyTransient_None"
        Me.OPT_ApplyTransient_None.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_ApplyTransient_None.Size = New System.Drawing.Size(121, 19)
        Me.OPT_ApplyTransient_None.TabIndex = 0
        Me.OPT_ApplyTransient_None.TabStop = True
        Me.OPT_ApplyTransient_None.Tag = "0"
        Me.OPT_ApplyTransient_None.Text = "&None"
        Me.OPT_ApplyTransient_None.UseVisualStyleBackColor = False
        '
        'CMB_TransientModel
        '
        Me.CMB_TransientModel.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_TransientModel.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_TransientModel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_TransientModel.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_TransientModel.Location = New System.Drawing.Point(103, 11)
        Me.CMB_TransientModel.Name = "CMB_TransientModel"
        Me.CMB_TransientModel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_TransientModel.Size = New System.Drawing.Size(241, 21)
        Me.CMB_TransientModel.TabIndex = 1
        '
        'LBL_TransientType
        '
        Me.LBL_TransientType.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_TransientType.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_TransientType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_TransientType.Location = New System.Drawing.Point(14, 16)
        Me.LBL_TransientType.Name = "LBL_TransientType"
        Me.LBL_TransientType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_TransientType.Size = New System.Drawing.Size(90, 17)
        Me.LBL_TransientType.TabIndex = 0
        Me.LBL_TransientType.Text = "Transient Type:"
        '
        'TAB_PipeDepthAndLossCoefficiencts
        '
        Me.TAB_PipeDepthAndLossCoefficiencts.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_PipeDepthAndLossCoefficiencts.Appearance.PageClient.Options.UseBackColor = True
        Me.TAB_PipeDepthAndLossCoefficiencts.Controls.Add(Me._FRM_TabFolder_2)
        Me.TAB_PipeDepthAndLossCoefficiencts.Name = "TAB_PipeDepthAndLossCoefficiencts"
        Me.TAB_PipeDepthAndLossCoefficiencts.Size = New System.Drawing.Size(724, 450)
        Me.TAB_PipeDepthAndLossCoefficiencts.TabVisible = True
        Me.TAB_PipeDepthAndLossCoefficiencts.Text = "Pipe &Depth && Loss Coefficients"
        '
        '_FRM_TabFolder_2
        '
        Me._FRM_TabFolder_2.BackColor = System.Drawing.SystemColors.Control
        Me._FRM_TabFolder_2.Controls.Add(Me.FRM_DepthType)
        Me._FRM_TabFolder_2.Controls.Add(Me.FRM_VariableTankDiagram)
        Me._FRM_TabFolder_2.Controls.Add(Me.FRM_TankGeometry)
        Me._FRM_TabFolder_2.Controls.Add(Me.BTN_MakePipesSame)
        Me._FRM_TabFolder_2.Controls.Add(Me.GRD_PipeData)
        Me._FRM_TabFolder_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._FRM_TabFolder_2.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FRM_TabFolder_2.Location = New System.Drawing.Point(0, 0)
        Me._FRM_TabFolder_2.Name = "_FRM_TabFolder_2"
        Me._FRM_TabFolder_2.Padding = New System.Windows.Forms.Padding(10, 9, 10, 9)
        Me._FRM_TabFolder_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FRM_TabFolder_2.Size = New System.Drawing.Size(724, 450)
        Me._FRM_TabFolder_2.TabIndex = 0
        Me._FRM_TabFolder_2.Text = "Frame1"
        '
        'FRM_DepthType
        '
        Me.FRM_DepthType.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_DepthType.Controls.Add(Me.OPT_TableTab_DepthType_Depth)
        Me.FRM_DepthType.Controls.Add(Me.OPT_TableTab_DepthType_Elevation)
        Me.FRM_DepthType.Controls.Add(Me.BTN_DepthDefault)
        Me.FRM_DepthType.Controls.Add(Me.LBL_PipeDepthUnits)
        Me.FRM_DepthType.Controls.Add(Me.CMB_PipeDepthUnits)
        Me.FRM_DepthType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_DepthType.Location = New System.Drawing.Point(185, 215)
        Me.FRM_DepthType.Name = "FRM_DepthType"
        Me.FRM_DepthType.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_DepthType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_DepthType.Size = New System.Drawing.Size(246, 75)
        Me.FRM_DepthType.TabIndex = 1
        Me.FRM_DepthType.TabStop = False
        Me.FRM_DepthType.Text = "Pipe Elevation/Depth"
        '
        'OPT_TableTab_DepthType_Depth
        '
        Me.OPT_TableTab_DepthType_Depth.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_TableTab_DepthType_Depth.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_TableTab_DepthType_Depth.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_TableTab_DepthType_Depth.Location = New System.Drawing.Point(87, 19)
        Me.OPT_TableTab_DepthType_Depth.Name = "OPT_TableTab_DepthType_Depth"
        Me.OPT_TableTab_DepthType_Depth.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_TableTab_DepthType_Depth.Size = New System.Drawing.Size(59, 19)
        Me.OPT_TableTab_DepthType_Depth.TabIndex = 1
        Me.OPT_TableTab_DepthType_Depth.TabStop = True
        Me.OPT_TableTab_DepthType_Depth.Tag = "0"
        Me.OPT_TableTab_DepthType_Depth.Text = "Depth"
        Me.OPT_TableTab_DepthType_Depth.UseVisualStyleBackColor = False
        '
        'OPT_TableTab_DepthType_Elevation
        '
        Me.OPT_TableTab_DepthType_Elevation.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_TableTab_DepthType_Elevation.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_TableTab_DepthType_Elevation.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_TableTab_DepthType_Elevation.Location = New System.Drawing.Point(16, 19)
        Me.OPT_TableTab_DepthType_Elevation.Name = "OPT_TableTab_DepthType_Elevation"
        Me.OPT_TableTab_DepthType_Elevation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_TableTab_DepthType_Elevation.Size = New System.Drawing.Size(72, 19)
        Me.OPT_TableTab_DepthType_Elevation.TabIndex = 0
        Me.OPT_TableTab_DepthType_Elevation.TabStop = True
        Me.OPT_TableTab_DepthType_Elevation.Tag = "1"
        Me.OPT_TableTab_DepthType_Elevation.Text = "Elevation"
        Me.OPT_TableTab_DepthType_Elevation.UseVisualStyleBackColor = False
        '
        'BTN_DepthDefault
        '
        Me.BTN_DepthDefault.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_DepthDefault.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_DepthDefault.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_DepthDefault.Location = New System.Drawing.Point(152, 17)
        Me.BTN_DepthDefault.Name = "BTN_DepthDefault"
        Me.BTN_DepthDefault.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_DepthDefault.Size = New System.Drawing.Size(86, 21)
        Me.BTN_DepthDefault.TabIndex = 2
        Me.BTN_DepthDefault.Text = "Set As Default"
        Me.BTN_DepthDefault.UseVisualStyleBackColor = False
        '
        'LBL_PipeDepthUnits
        '
        Me.LBL_PipeDepthUnits.AutoSize = True
        Me.LBL_PipeDepthUnits.Location = New System.Drawing.Point(13, 47)
        Me.LBL_PipeDepthUnits.Name = "LBL_PipeDepthUnits"
        Me.LBL_PipeDepthUnits.Size = New System.Drawing.Size(105, 13)
        Me.LBL_PipeDepthUnits.TabIndex = 3
        Me.LBL_PipeDepthUnits.Text = "Pipe Elevation Units:"
        '
        'CMB_PipeDepthUnits
        '
        Me.CMB_PipeDepthUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_PipeDepthUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_PipeDepthUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_PipeDepthUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_PipeDepthUnits.Location = New System.Drawing.Point(121, 44)
        Me.CMB_PipeDepthUnits.Name = "CMB_PipeDepthUnits"
        Me.CMB_PipeDepthUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_PipeDepthUnits.Size = New System.Drawing.Size(96, 21)
        Me.CMB_PipeDepthUnits.TabIndex = 4
        '
        'FRM_VariableTankDiagram
        '
        Me.FRM_VariableTankDiagram.Controls.Add(Me.LBL_TankDiagramBottom)
        Me.FRM_VariableTankDiagram.Controls.Add(Me.LBL_TankVolume)
        Me.FRM_VariableTankDiagram.Controls.Add(Me.LBL_TankLevel)
        Me.FRM_VariableTankDiagram.Controls.Add(Me.IMG_VariableTankAreaDiagram)
        Me.FRM_VariableTankDiagram.Location = New System.Drawing.Point(443, 209)
        Me.FRM_VariableTankDiagram.Name = "FRM_VariableTankDiagram"
        Me.FRM_VariableTankDiagram.Size = New System.Drawing.Size(274, 175)
        Me.FRM_VariableTankDiagram.TabIndex = 3
        '
        'LBL_TankDiagramBottom
        '
        Me.LBL_TankDiagramBottom.AutoSize = True
        Me.LBL_TankDiagramBottom.Location = New System.Drawing.Point(1, 133)
        Me.LBL_TankDiagramBottom.Name = "LBL_TankDiagramBottom"
        Me.LBL_TankDiagramBottom.Size = New System.Drawing.Size(67, 13)
        Me.LBL_TankDiagramBottom.TabIndex = 2
        Me.LBL_TankDiagramBottom.Text = "Tank Bottom"
        '
        'LBL_TankVolume
        '
        Me.LBL_TankVolume.Location = New System.Drawing.Point(204, 14)
        Me.LBL_TankVolume.Name = "LBL_TankVolume"
        Me.LBL_TankVolume.Size = New System.Drawing.Size(75, 40)
        Me.LBL_TankVolume.TabIndex = 0
        Me.LBL_TankVolume.Text = "Accumulated Volume"
        '
        'LBL_TankLevel
        '
        Me.LBL_TankLevel.AutoSize = True
        Me.LBL_TankLevel.Location = New System.Drawing.Point(1, 36)
        Me.LBL_TankLevel.Name = "LBL_TankLevel"
        Me.LBL_TankLevel.Size = New System.Drawing.Size(68, 13)
        Me.LBL_TankLevel.TabIndex = 1
        Me.LBL_TankLevel.Text = "Liquid Height"
        '
        'IMG_VariableTankAreaDiagram
        '
        Me.IMG_VariableTankAreaDiagram.Image = My.Resources.Resources.FiniteClosed_VariableArea
        Me.IMG_VariableTankAreaDiagram.Location = New System.Drawing.Point(59, 21)
        Me.IMG_VariableTankAreaDiagram.Name = "IMG_VariableTankAreaDiagram"
        Me.IMG_VariableTankAreaDiagram.Size = New System.Drawing.Size(198, 150)
        Me.IMG_VariableTankAreaDiagram.TabIndex = 176
        Me.IMG_VariableTankAreaDiagram.TabStop = False
        '
        'FRM_TankGeometry
        '
        Me.FRM_TankGeometry.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_TankGeometry.Controls.Add(Me.LBL_VariableTankArea_Units_Caption)
        Me.FRM_TankGeometry.Controls.Add(Me.BTN_EditAreaGrid)
        Me.FRM_TankGeometry.Controls.Add(Me.LBL_TankVolumeUnits)
        Me.FRM_TankGeometry.Controls.Add(Me.CMB_TankVolumeUnits)
        Me.FRM_TankGeometry.Controls.Add(Me.GRD_TankVolume)
        Me.FRM_TankGeometry.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_TankGeometry.Location = New System.Drawing.Point(443, 4)
        Me.FRM_TankGeometry.Name = "FRM_TankGeometry"
        Me.FRM_TankGeometry.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_TankGeometry.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_TankGeometry.Size = New System.Drawing.Size(266, 205)
        Me.FRM_TankGeometry.TabIndex = 0
        Me.FRM_TankGeometry.TabStop = False
        Me.FRM_TankGeometry.Text = "Tank Geometry Details"
        Me.FRM_TankGeometry.Visible = False
        '
        'LBL_VariableTankArea_Units_Caption
        '
        Me.LBL_VariableTankArea_Units_Caption.AutoSize = True
        Me.LBL_VariableTankArea_Units_Caption.Location = New System.Drawing.Point(57, 20)
        Me.LBL_VariableTankArea_Units_Caption.Name = "LBL_VariableTankArea_Units_Caption"
        Me.LBL_VariableTankArea_Units_Caption.Size = New System.Drawing.Size(95, 13)
        Me.LBL_VariableTankArea_Units_Caption.TabIndex = 204
        Me.LBL_VariableTankArea_Units_Caption.Text = "Tank Height Units:"
        '
        'BTN_EditAreaGrid
        '
        Me.BTN_EditAreaGrid.AutoSize = True
        Me.BTN_EditAreaGrid.ContextMenuStrip = Me.mEditGrid
        Me.BTN_EditAreaGrid.Image = My.Resources.Resources.aft16_Table_Draw
        Me.BTN_EditAreaGrid.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_EditAreaGrid.Location = New System.Drawing.Point(20, 175)
        Me.BTN_EditAreaGrid.Name = "BTN_EditAreaGrid"
        Me.BTN_EditAreaGrid.Size = New System.Drawing.Size(113, 23)
        Me.BTN_EditAreaGrid.SplitMenu = Nothing
        Me.BTN_EditAreaGrid.SplitMenuStrip = Me.mEditGrid
        Me.BTN_EditAreaGrid.TabIndex = 203
        Me.BTN_EditAreaGrid.Text = "          Edit Table"
        Me.BTN_EditAreaGrid.UseVisualStyleBackColor = True
        '
        'LBL_TankVolumeUnits
        '
        Me.LBL_TankVolumeUnits.AutoSize = True
        Me.LBL_TankVolumeUnits.Location = New System.Drawing.Point(53, 46)
        Me.LBL_TankVolumeUnits.Name = "LBL_TankVolumeUnits"
        Me.LBL_TankVolumeUnits.Size = New System.Drawing.Size(98, 13)
        Me.LBL_TankVolumeUnits.TabIndex = 0
        Me.LBL_TankVolumeUnits.Text = "Tank Volume Units:"
        '
        'CMB_TankVolumeUnits
        '
        Me.CMB_TankVolumeUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_TankVolumeUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_TankVolumeUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_TankVolumeUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_TankVolumeUnits.Location = New System.Drawing.Point(156, 43)
        Me.CMB_TankVolumeUnits.Name = "CMB_TankVolumeUnits"
        Me.CMB_TankVolumeUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_TankVolumeUnits.Size = New System.Drawing.Size(96, 21)
        Me.CMB_TankVolumeUnits.TabIndex = 1
        '
        'GRD_TankVolume
        '
        Me.GRD_TankVolume.AllowUserResizing = C1.Win.C1FlexGrid.Classic.AllowUserResizeSettings.flexResizeNone
        Me.GRD_TankVolume.Cols = 3
        Me.GRD_TankVolume.ColumnInfo = resources.GetString("GRD_TankVolume.ColumnInfo")
        Me.GRD_TankVolume.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
        Me.GRD_TankVolume.ExtendLastCol = True
        Me.GRD_TankVolume.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.GRD_TankVolume.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_TankVolume.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.GRD_TankVolume.Location = New System.Drawing.Point(19, 71)
        Me.GRD_TankVolume.Name = "GRD_TankVolume"
        Me.GRD_TankVolume.NodeClosedPicture = Nothing
        Me.GRD_TankVolume.NodeOpenPicture = Nothing
        Me.GRD_TankVolume.OutlineCol = -1
        Me.GRD_TankVolume.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
        Me.GRD_TankVolume.Size = New System.Drawing.Size(234, 99)
        Me.GRD_TankVolume.StyleInfo = resources.GetString("GRD_TankVolume.StyleInfo")
        Me.GRD_TankVolume.TabIndex = 3
        Me.GRD_TankVolume.TreeColor = System.Drawing.Color.DarkGray
        Me.GRD_TankVolume.WordWrap = True
        '
        'BTN_MakePipesSame
        '
        Me.BTN_MakePipesSame.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_MakePipesSame.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_MakePipesSame.Enabled = False
        Me.BTN_MakePipesSame.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_MakePipesSame.Location = New System.Drawing.Point(10, 219)
        Me.BTN_MakePipesSame.Name = "BTN_MakePipesSame"
        Me.BTN_MakePipesSame.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_MakePipesSame.Size = New System.Drawing.Size(165, 21)
        Me.BTN_MakePipesSame.TabIndex = 0
        Me.BTN_MakePipesSame.Text = "Make All Pipes Same &K Factor"
        Me.BTN_MakePipesSame.UseVisualStyleBackColor = False
        '
        'GRD_PipeData
        '
        Me.GRD_PipeData.Cols = 5
        Me.GRD_PipeData.ColumnInfo = "5,1,0,0,0,100,Columns:"
        Me.GRD_PipeData.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
        Me.GRD_PipeData.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.GRD_PipeData.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_PipeData.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.GRD_PipeData.Location = New System.Drawing.Point(10, 9)
        Me.GRD_PipeData.Name = "GRD_PipeData"
        Me.GRD_PipeData.NodeClosedPicture = Nothing
        Me.GRD_PipeData.NodeOpenPicture = Nothing
        Me.GRD_PipeData.OutlineCol = -1
        Me.GRD_PipeData.Rows = 4
        Me.GRD_PipeData.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
        Me.GRD_PipeData.Size = New System.Drawing.Size(421, 199)
        Me.GRD_PipeData.StyleInfo = resources.GetString("GRD_PipeData.StyleInfo")
        Me.GRD_PipeData.TabIndex = 4
        Me.GRD_PipeData.TreeColor = System.Drawing.Color.DarkGray
        '
        'TAB_ReservoirModel
        '
        Me.TAB_ReservoirModel.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_ReservoirModel.Appearance.PageClient.Options.UseBackColor = True
        Me.TAB_ReservoirModel.Controls.Add(Me._FRM_TabFolder_0)
        Me.TAB_ReservoirModel.Name = "TAB_ReservoirModel"
        Me.TAB_ReservoirModel.Size = New System.Drawing.Size(724, 450)
        Me.TAB_ReservoirModel.TabVisible = True
        Me.TAB_ReservoirModel.Text = "Reservoir Mode&l"
        '
        '_FRM_TabFolder_0
        '
        Me._FRM_TabFolder_0.BackColor = System.Drawing.SystemColors.Control
        Me._FRM_TabFolder_0.Controls.Add(Me.CHK_SamePipeElev)
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_ReferenceElev)
        Me._FRM_TabFolder_0.Controls.Add(Me.FRM_ReservoirData)
        Me._FRM_TabFolder_0.Controls.Add(Me.FRM_LiquidSurfaceBasis)
        Me._FRM_TabFolder_0.Controls.Add(Me.FRM_TankArea)
        Me._FRM_TabFolder_0.Controls.Add(Me.CHK_UpdateDensity)
        Me._FRM_TabFolder_0.Controls.Add(Me.FRM_PipeLocationBasis)
        Me._FRM_TabFolder_0.Controls.Add(Me.TXT_TankBottom)
        Me._FRM_TabFolder_0.Controls.Add(Me.CMB_TankBottomUnits)
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_TankHeight)
        Me._FRM_TabFolder_0.Controls.Add(Me.FRM_Polytropic)
        Me._FRM_TabFolder_0.Controls.Add(Me.FRM_ReservoirModel)
        Me._FRM_TabFolder_0.Controls.Add(Me.FRM_InitialState)
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_TankBottom)
        Me._FRM_TabFolder_0.Controls.Add(Me.CHK_BalanceReservoirEnergy)
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_LiquidElevation)
        Me._FRM_TabFolder_0.Controls.Add(Me.FRM_PipeDepth)
        Me._FRM_TabFolder_0.Controls.Add(Me.FRM_LiquidElevation)
        Me._FRM_TabFolder_0.Controls.Add(Me.FRM_TankHeight)
        Me._FRM_TabFolder_0.Controls.Add(Me.IMG_ReservoirDiagram)
        Me._FRM_TabFolder_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._FRM_TabFolder_0.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FRM_TabFolder_0.Location = New System.Drawing.Point(0, 0)
        Me._FRM_TabFolder_0.Name = "_FRM_TabFolder_0"
        Me._FRM_TabFolder_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FRM_TabFolder_0.Size = New System.Drawing.Size(724, 450)
        Me._FRM_TabFolder_0.TabIndex = 0
        Me._FRM_TabFolder_0.Text = "Frame1"
        '
        'CHK_SamePipeElev
        '
        Me.CHK_SamePipeElev.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_SamePipeElev.Checked = True
        Me.CHK_SamePipeElev.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CHK_SamePipeElev.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_SamePipeElev.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_SamePipeElev.Location = New System.Drawing.Point(492, 275)
        Me.CHK_SamePipeElev.Name = "CHK_SamePipeElev"
        Me.CHK_SamePipeElev.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_SamePipeElev.Size = New System.Drawing.Size(173, 19)
        Me.CHK_SamePipeElev.TabIndex = 10
        Me.CHK_SamePipeElev.Text = "Same Elevation for All Pipes"
        Me.CHK_SamePipeElev.UseVisualStyleBackColor = False
        '
        'LBL_ReferenceElev
        '
        Me.LBL_ReferenceElev.BackColor = System.Drawing.Color.Transparent
        Me.LBL_ReferenceElev.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_ReferenceElev.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_ReferenceElev.Location = New System.Drawing.Point(476, 370)
        Me.LBL_ReferenceElev.Name = "LBL_ReferenceElev"
        Me.LBL_ReferenceElev.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_ReferenceElev.Size = New System.Drawing.Size(70, 14)
        Me.LBL_ReferenceElev.TabIndex = 1
        Me.LBL_ReferenceElev.Text = "Reference"
        '
        'FRM_ReservoirData
        '
        Me.FRM_ReservoirData.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_ReservoirData.Controls.Add(Me.TXT_LiquidTemperature)
        Me.FRM_ReservoirData.Controls.Add(Me.CMB_LiquidTemperatureUnits)
        Me.FRM_ReservoirData.Controls.Add(Me.TXT_LiquidDensity)
        Me.FRM_ReservoirData.Controls.Add(Me.CMB_LiquidDensityUnits)
        Me.FRM_ReservoirData.Controls.Add(Me.LBL_LiquidTemperature)
        Me.FRM_ReservoirData.Controls.Add(Me.LBL_LiquidDensity)
        Me.FRM_ReservoirData.Cursor = System.Windows.Forms.Cursors.Default
        Me.FRM_ReservoirData.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_ReservoirData.Location = New System.Drawing.Point(0, 266)
        Me.FRM_ReservoirData.Name = "FRM_ReservoirData"
        Me.FRM_ReservoirData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_ReservoirData.Size = New System.Drawing.Size(149, 85)
        Me.FRM_ReservoirData.TabIndex = 5
        Me.FRM_ReservoirData.Text = "Frame1"
        '
        'TXT_LiquidTemperature
        '
        Me.TXT_LiquidTemperature.AcceptsReturn = True
        Me.TXT_LiquidTemperature.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_LiquidTemperature.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_LiquidTemperature.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_LiquidTemperature.Location = New System.Drawing.Point(5, 17)
        Me.TXT_LiquidTemperature.MaxLength = 0
        Me.TXT_LiquidTemperature.Name = "TXT_LiquidTemperature"
        Me.TXT_LiquidTemperature.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_LiquidTemperature.Size = New System.Drawing.Size(61, 21)
        Me.TXT_LiquidTemperature.TabIndex = 1
        '
        'CMB_LiquidTemperatureUnits
        '
        Me.CMB_LiquidTemperatureUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_LiquidTemperatureUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_LiquidTemperatureUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_LiquidTemperatureUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_LiquidTemperatureUnits.Location = New System.Drawing.Point(71, 16)
        Me.CMB_LiquidTemperatureUnits.Name = "CMB_LiquidTemperatureUnits"
        Me.CMB_LiquidTemperatureUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_LiquidTemperatureUnits.Size = New System.Drawing.Size(75, 21)
        Me.CMB_LiquidTemperatureUnits.TabIndex = 2
        '
        'TXT_LiquidDensity
        '
        Me.TXT_LiquidDensity.AcceptsReturn = True
        Me.TXT_LiquidDensity.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_LiquidDensity.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_LiquidDensity.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_LiquidDensity.Location = New System.Drawing.Point(5, 57)
        Me.TXT_LiquidDensity.MaxLength = 0
        Me.TXT_LiquidDensity.Name = "TXT_LiquidDensity"
        Me.TXT_LiquidDensity.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_LiquidDensity.Size = New System.Drawing.Size(61, 21)
        Me.TXT_LiquidDensity.TabIndex = 4
        '
        'CMB_LiquidDensityUnits
        '
        Me.CMB_LiquidDensityUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_LiquidDensityUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_LiquidDensityUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_LiquidDensityUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_LiquidDensityUnits.Location = New System.Drawing.Point(71, 56)
        Me.CMB_LiquidDensityUnits.Name = "CMB_LiquidDensityUnits"
        Me.CMB_LiquidDensityUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_LiquidDensityUnits.Size = New System.Drawing.Size(75, 21)
        Me.CMB_LiquidDensityUnits.TabIndex = 5
        '
        'LBL_LiquidTemperature
        '
        Me.LBL_LiquidTemperature.BackColor = System.Drawing.Color.Transparent
        Me.LBL_LiquidTemperature.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_LiquidTemperature.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_LiquidTemperature.Location = New System.Drawing.Point(2, 2)
        Me.LBL_LiquidTemperature.Name = "LBL_LiquidTemperature"
        Me.LBL_LiquidTemperature.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_LiquidTemperature.Size = New System.Drawing.Size(115, 13)
        Me.LBL_LiquidTemperature.TabIndex = 0
        Me.LBL_LiquidTemperature.Text = "Liquid Tempe&rature:"
        '
        'LBL_LiquidDensity
        '
        Me.LBL_LiquidDensity.BackColor = System.Drawing.Color.Transparent
        Me.LBL_LiquidDensity.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_LiquidDensity.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_LiquidDensity.Location = New System.Drawing.Point(2, 42)
        Me.LBL_LiquidDensity.Name = "LBL_LiquidDensity"
        Me.LBL_LiquidDensity.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_LiquidDensity.Size = New System.Drawing.Size(115, 15)
        Me.LBL_LiquidDensity.TabIndex = 3
        Me.LBL_LiquidDensity.Text = "Liquid &Density:"
        '
        'FRM_LiquidSurfaceBasis
        '
        Me.FRM_LiquidSurfaceBasis.Controls.Add(Me.OPT_LiquidSurfaceType_HeightFromBottom)
        Me.FRM_LiquidSurfaceBasis.Controls.Add(Me.OPT_LiquidSurfaceType_Absolute)
        Me.FRM_LiquidSurfaceBasis.Location = New System.Drawing.Point(3, 212)
        Me.FRM_LiquidSurfaceBasis.Name = "FRM_LiquidSurfaceBasis"
        Me.FRM_LiquidSurfaceBasis.Size = New System.Drawing.Size(186, 28)
        Me.FRM_LiquidSurfaceBasis.TabIndex = 5
        '
        'OPT_LiquidSurfaceType_HeightFromBottom
        '
        Me.OPT_LiquidSurfaceType_HeightFromBottom.AutoSize = True
        Me.OPT_LiquidSurfaceType_HeightFromBottom.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_LiquidSurfaceType_HeightFromBottom.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_LiquidSurfaceType_HeightFromBottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_LiquidSurfaceType_HeightFromBottom.Location = New System.Drawing.Point(74, 3)
        Me.OPT_LiquidSurfaceType_HeightFromBottom.Name = "OPT_LiquidSurfaceType_HeightFromBottom"
        Me.OPT_LiquidSurfaceType_HeightFromBottom.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_LiquidSurfaceType_HeightFromBottom.Size = New System.Drawing.Size(118, 17)
        Me.OPT_LiquidSurfaceType_HeightFromBottom.TabIndex = 1
        Me.OPT_LiquidSurfaceType_HeightFromBottom.TabStop = True
        Me.OPT_LiquidSurfaceType_HeightFromBottom.Tag = "1"
        Me.OPT_LiquidSurfaceType_HeightFromBottom.Text = "Height from Bottom"
        Me.OPT_LiquidSurfaceType_HeightFromBottom.UseVisualStyleBackColor = False
        '
        'OPT_LiquidSurfaceType_Absolute
        '
        Me.OPT_LiquidSurfaceType_Absolute.AutoSize = True
        Me.OPT_LiquidSurfaceType_Absolute.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_LiquidSurfaceType_Absolute.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_LiquidSurfaceType_Absolute.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_LiquidSurfaceType_Absolute.Location = New System.Drawing.Point(5, 3)
        Me.OPT_LiquidSurfaceType_Absolute.Name = "OPT_LiquidSurfaceType_Absolute"
        Me.OPT_LiquidSurfaceType_Absolute.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_LiquidSurfaceType_Absolute.Size = New System.Drawing.Size(69, 17)
        Me.OPT_LiquidSurfaceType_Absolute.TabIndex = 0
        Me.OPT_LiquidSurfaceType_Absolute.TabStop = True
        Me.OPT_LiquidSurfaceType_Absolute.Tag = "0"
        Me.OPT_LiquidSurfaceType_Absolute.Text = "Elevation"
        Me.OPT_LiquidSurfaceType_Absolute.UseVisualStyleBackColor = False
        '
        'FRM_TankArea
        '
        Me.FRM_TankArea.Controls.Add(Me.BTN_VariableTankArea)
        Me.FRM_TankArea.Controls.Add(Me.CMB_TankAreaUnits)
        Me.FRM_TankArea.Controls.Add(Me.LBL_CrossSection)
        Me.FRM_TankArea.Controls.Add(Me.TXT_TankArea)
        Me.FRM_TankArea.Controls.Add(Me.OPT_TankArea_Constant)
        Me.FRM_TankArea.Controls.Add(Me.OPT_TankArea_Variable)
        Me.FRM_TankArea.Location = New System.Drawing.Point(2, 92)
        Me.FRM_TankArea.Name = "FRM_TankArea"
        Me.FRM_TankArea.Size = New System.Drawing.Size(154, 69)
        Me.FRM_TankArea.TabIndex = 3
        '
        'BTN_VariableTankArea
        '
        Me.BTN_VariableTankArea.Location = New System.Drawing.Point(2, 44)
        Me.BTN_VariableTankArea.Name = "BTN_VariableTankArea"
        Me.BTN_VariableTankArea.Size = New System.Drawing.Size(148, 22)
        Me.BTN_VariableTankArea.TabIndex = 3
        Me.BTN_VariableTankArea.Text = "Tank Geometry Details..."
        Me.BTN_VariableTankArea.UseVisualStyleBackColor = True
        '
        'CMB_TankAreaUnits
        '
        Me.CMB_TankAreaUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_TankAreaUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_TankAreaUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_TankAreaUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_TankAreaUnits.Location = New System.Drawing.Point(75, 45)
        Me.CMB_TankAreaUnits.Name = "CMB_TankAreaUnits"
        Me.CMB_TankAreaUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_TankAreaUnits.Size = New System.Drawing.Size(77, 21)
        Me.CMB_TankAreaUnits.TabIndex = 4
        '
        'LBL_CrossSection
        '
        Me.LBL_CrossSection.BackColor = System.Drawing.Color.Transparent
        Me.LBL_CrossSection.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_CrossSection.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline)
        Me.LBL_CrossSection.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_CrossSection.Location = New System.Drawing.Point(1, 3)
        Me.LBL_CrossSection.Name = "LBL_CrossSection"
        Me.LBL_CrossSection.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_CrossSection.Size = New System.Drawing.Size(106, 13)
        Me.LBL_CrossSection.TabIndex = 0
        Me.LBL_CrossSection.Text = "Cross-Sectional Area"
        '
        'TXT_TankArea
        '
        Me.TXT_TankArea.AcceptsReturn = True
        Me.TXT_TankArea.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_TankArea.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_TankArea.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_TankArea.Location = New System.Drawing.Point(2, 45)
        Me.TXT_TankArea.MaxLength = 0
        Me.TXT_TankArea.Name = "TXT_TankArea"
        Me.TXT_TankArea.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_TankArea.Size = New System.Drawing.Size(68, 21)
        Me.TXT_TankArea.TabIndex = 5
        '
        'OPT_TankArea_Constant
        '
        Me.OPT_TankArea_Constant.AutoSize = True
        Me.OPT_TankArea_Constant.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_TankArea_Constant.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_TankArea_Constant.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_TankArea_Constant.Location = New System.Drawing.Point(5, 19)
        Me.OPT_TankArea_Constant.Name = "OPT_TankArea_Constant"
        Me.OPT_TankArea_Constant.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_TankArea_Constant.Size = New System.Drawing.Size(69, 17)
        Me.OPT_TankArea_Constant.TabIndex = 1
        Me.OPT_TankArea_Constant.TabStop = True
        Me.OPT_TankArea_Constant.Tag = "0"
        Me.OPT_TankArea_Constant.Text = "Co&nstant"
        Me.OPT_TankArea_Constant.UseVisualStyleBackColor = False
        '
        'OPT_TankArea_Variable
        '
        Me.OPT_TankArea_Variable.AutoSize = True
        Me.OPT_TankArea_Variable.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_TankArea_Variable.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_TankArea_Variable.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_TankArea_Variable.Location = New System.Drawing.Point(77, 19)
        Me.OPT_TankArea_Variable.Name = "OPT_TankArea_Variable"
        Me.OPT_TankArea_Variable.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_TankArea_Variable.Size = New System.Drawing.Size(63, 17)
        Me.OPT_TankArea_Variable.TabIndex = 2
        Me.OPT_TankArea_Variable.TabStop = True
        Me.OPT_TankArea_Variable.Tag = "1"
        Me.OPT_TankArea_Variable.Text = "Va&riable"
        Me.OPT_TankArea_Variable.UseVisualStyleBackColor = False
        '
        'CHK_UpdateDensity
        '
        Me.CHK_UpdateDensity.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_UpdateDensity.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_UpdateDensity.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_UpdateDensity.Location = New System.Drawing.Point(7, 345)
        Me.CHK_UpdateDensity.Name = "CHK_UpdateDensity"
        Me.CHK_UpdateDensity.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_UpdateDensity.Size = New System.Drawing.Size(123, 36)
        Me.CHK_UpdateDensity.TabIndex = 6
        Me.CHK_UpdateDensity.Text = "&Update Density with Temperature"
        Me.CHK_UpdateDensity.UseVisualStyleBackColor = False
        '
        'FRM_PipeLocationBasis
        '
        Me.FRM_PipeLocationBasis.Controls.Add(Me.OPT_DepthType_Depth)
        Me.FRM_PipeLocationBasis.Controls.Add(Me.OPT_DepthType_Elevation)
        Me.FRM_PipeLocationBasis.Location = New System.Drawing.Point(490, 219)
        Me.FRM_PipeLocationBasis.Name = "FRM_PipeLocationBasis"
        Me.FRM_PipeLocationBasis.Size = New System.Drawing.Size(177, 25)
        Me.FRM_PipeLocationBasis.TabIndex = 9
        '
        'OPT_DepthType_Depth
        '
        Me.OPT_DepthType_Depth.AutoSize = True
        Me.OPT_DepthType_Depth.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_DepthType_Depth.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_DepthType_Depth.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_DepthType_Depth.Location = New System.Drawing.Point(96, 3)
        Me.OPT_DepthType_Depth.Name = "OPT_DepthType_Depth"
        Me.OPT_DepthType_Depth.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_DepthType_Depth.Size = New System.Drawing.Size(77, 17)
        Me.OPT_DepthType_Depth.TabIndex = 1
        Me.OPT_DepthType_Depth.TabStop = True
        Me.OPT_DepthType_Depth.Tag = "0"
        Me.OPT_DepthType_Depth.Text = "Pipe Depth"
        Me.OPT_DepthType_Depth.UseVisualStyleBackColor = False
        '
        'OPT_DepthType_Elevation
        '
        Me.OPT_DepthType_Elevation.AutoSize = True
        Me.OPT_DepthType_Elevation.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_DepthType_Elevation.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_DepthType_Elevation.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_DepthType_Elevation.Location = New System.Drawing.Point(2, 3)
        Me.OPT_DepthType_Elevation.Name = "OPT_DepthType_Elevation"
        Me.OPT_DepthType_Elevation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_DepthType_Elevation.Size = New System.Drawing.Size(92, 17)
        Me.OPT_DepthType_Elevation.TabIndex = 0
        Me.OPT_DepthType_Elevation.TabStop = True
        Me.OPT_DepthType_Elevation.Tag = "1"
        Me.OPT_DepthType_Elevation.Text = "Pipe Elevation"
        Me.OPT_DepthType_Elevation.UseVisualStyleBackColor = False
        '
        'TXT_TankBottom
        '
        Me.TXT_TankBottom.AcceptsReturn = True
        Me.TXT_TankBottom.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_TankBottom.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_TankBottom.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_TankBottom.Location = New System.Drawing.Point(448, 336)
        Me.TXT_TankBottom.MaxLength = 0
        Me.TXT_TankBottom.Name = "TXT_TankBottom"
        Me.TXT_TankBottom.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_TankBottom.Size = New System.Drawing.Size(61, 21)
        Me.TXT_TankBottom.TabIndex = 18
        '
        'CMB_TankBottomUnits
        '
        Me.CMB_TankBottomUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_TankBottomUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_TankBottomUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_TankBottomUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_TankBottomUnits.Location = New System.Drawing.Point(514, 336)
        Me.CMB_TankBottomUnits.Name = "CMB_TankBottomUnits"
        Me.CMB_TankBottomUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_TankBottomUnits.Size = New System.Drawing.Size(96, 21)
        Me.CMB_TankBottomUnits.TabIndex = 0
        '
        'LBL_TankHeight
        '
        Me.LBL_TankHeight.BackColor = System.Drawing.Color.Transparent
        Me.LBL_TankHeight.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_TankHeight.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline)
        Me.LBL_TankHeight.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_TankHeight.Location = New System.Drawing.Point(538, 161)
        Me.LBL_TankHeight.Name = "LBL_TankHeight"
        Me.LBL_TankHeight.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_TankHeight.Size = New System.Drawing.Size(70, 14)
        Me.LBL_TankHeight.TabIndex = 12
        Me.LBL_TankHeight.Text = "Tan&k Height:"
        '
        'FRM_Polytropic
        '
        Me.FRM_Polytropic.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_Polytropic.Controls.Add(Me.TXT_SurfacePressure)
        Me.FRM_Polytropic.Controls.Add(Me.CMB_MinPressureUnits)
        Me.FRM_Polytropic.Controls.Add(Me.CMB_SurfacePressureUnits)
        Me.FRM_Polytropic.Controls.Add(Me.TXT_MinPressure)
        Me.FRM_Polytropic.Controls.Add(Me.CHK_MinPressure)
        Me.FRM_Polytropic.Controls.Add(Me.CMB_MaxPressureUnits)
        Me.FRM_Polytropic.Controls.Add(Me.TXT_MaxPressure)
        Me.FRM_Polytropic.Controls.Add(Me.CHK_MaxPressure)
        Me.FRM_Polytropic.Controls.Add(Me.TXT_Polytropic)
        Me.FRM_Polytropic.Controls.Add(Me.LBL_Polytropic)
        Me.FRM_Polytropic.Controls.Add(Me.LBL_SurfacePressure)
        Me.FRM_Polytropic.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Polytropic.Location = New System.Drawing.Point(360, 5)
        Me.FRM_Polytropic.Name = "FRM_Polytropic"
        Me.FRM_Polytropic.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Polytropic.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Polytropic.Size = New System.Drawing.Size(358, 125)
        Me.FRM_Polytropic.TabIndex = 2
        Me.FRM_Polytropic.TabStop = False
        Me.FRM_Polytropic.Text = "Tank Gas Thermodynamics"
        '
        'TXT_SurfacePressure
        '
        Me.TXT_SurfacePressure.AcceptsReturn = True
        Me.TXT_SurfacePressure.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_SurfacePressure.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_SurfacePressure.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_SurfacePressure.Location = New System.Drawing.Point(177, 22)
        Me.TXT_SurfacePressure.MaxLength = 0
        Me.TXT_SurfacePressure.Name = "TXT_SurfacePressure"
        Me.TXT_SurfacePressure.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_SurfacePressure.Size = New System.Drawing.Size(67, 21)
        Me.TXT_SurfacePressure.TabIndex = 1
        '
        'CMB_MinPressureUnits
        '
        Me.CMB_MinPressureUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_MinPressureUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_MinPressureUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_MinPressureUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_MinPressureUnits.Location = New System.Drawing.Point(249, 97)
        Me.CMB_MinPressureUnits.Name = "CMB_MinPressureUnits"
        Me.CMB_MinPressureUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_MinPressureUnits.Size = New System.Drawing.Size(96, 21)
        Me.CMB_MinPressureUnits.TabIndex = 10
        '
        'CMB_SurfacePressureUnits
        '
        Me.CMB_SurfacePressureUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_SurfacePressureUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_SurfacePressureUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_SurfacePressureUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_SurfacePressureUnits.IntegralHeight = False
        Me.CMB_SurfacePressureUnits.Location = New System.Drawing.Point(248, 22)
        Me.CMB_SurfacePressureUnits.Name = "CMB_SurfacePressureUnits"
        Me.CMB_SurfacePressureUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_SurfacePressureUnits.Size = New System.Drawing.Size(96, 21)
        Me.CMB_SurfacePressureUnits.TabIndex = 2
        '
        'TXT_MinPressure
        '
        Me.TXT_MinPressure.AcceptsReturn = True
    End Sub

End Class
