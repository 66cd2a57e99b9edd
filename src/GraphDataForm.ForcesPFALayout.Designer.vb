Partial Class GraphDataForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart10()
        cmb_YUnits_Forces.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        cmb_YUnits_Forces.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        cmb_YUnits_Forces.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmb_YUnits_Forces.Location = New System.Drawing.Point(141, 261)
        Me.cmb_YUnits_Forces.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.cmb_YUnits_Forces.Name = "cmb_YUnits_Forces"
        Me.cmb_YUnits_Forces.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_YUnits_Forces.Size = New System.Drawing.Size(293, 21)
        Me.cmb_YUnits_Forces.TabIndex = 7
        Me.lbl_ForcesYUnits.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_ForcesYUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_ForcesYUnits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_ForcesYUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_ForcesYUnits.Location = New System.Drawing.Point(1, 261)
        Me.lbl_ForcesYUnits.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_ForcesYUnits.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_ForcesYUnits.MinimumSize = New System.Drawing.Size(0, 20)
        Me.lbl_ForcesYUnits.Name = "lbl_ForcesYUnits"
        Me.lbl_ForcesYUnits.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_ForcesYUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_ForcesYUnits.Size = New System.Drawing.Size(139, 21)
        Me.lbl_ForcesYUnits.TabIndex = 6
        Me.lbl_ForcesYUnits.Text = "Force Units Primary Y:"
        Me.lbl_ForcesYUnits.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.pnl_ForceComponentsChk.BackColor = System.Drawing.Color.White
        Me.pnl_ForceComponentsChk.Controls.Add(Me.btn_ForcesComponentsDefault)
        Me.pnl_ForceComponentsChk.Controls.Add(Me.chk_ForcesComponentsMomentum)
        Me.pnl_ForceComponentsChk.Controls.Add(Me.chk_ForcesComponentsFriction)
        Me.pnl_ForceComponentsChk.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_ForceComponentsChk.Location = New System.Drawing.Point(141, 371)
        Me.pnl_ForceComponentsChk.Margin = New System.Windows.Forms.Padding(1)
        Me.pnl_ForceComponentsChk.MaximumSize = New System.Drawing.Size(0, 40)
        Me.pnl_ForceComponentsChk.MinimumSize = New System.Drawing.Size(0, 40)
        Me.pnl_ForceComponentsChk.Name = "pnl_ForceComponentsChk"
        Me.pnl_ForceComponentsChk.Padding = New System.Windows.Forms.Padding(4, 2, 0, 0)
        Me.pnl_ForceComponentsChk.Size = New System.Drawing.Size(293, 40)
        Me.pnl_ForceComponentsChk.TabIndex = 17
        Me.chk_ForcesComponentsMomentum.BackColor = System.Drawing.Color.White
        Me.chk_ForcesComponentsMomentum.Cursor = System.Windows.Forms.Cursors.Default
        Me.chk_ForcesComponentsMomentum.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chk_ForcesComponentsMomentum.Location = New System.Drawing.Point(4, 3)
        Me.chk_ForcesComponentsMomentum.Name = "chk_ForcesComponentsMomentum"
        Me.chk_ForcesComponentsMomentum.Size = New System.Drawing.Size(116, 19)
        Me.chk_ForcesComponentsMomentum.TabIndex = 1
        Me.chk_ForcesComponentsMomentum.Text = "Include Momentum"
        Me.chk_ForcesComponentsMomentum.UseVisualStyleBackColor = False
        Me.chk_ForcesComponentsFriction.BackColor = System.Drawing.Color.White
        Me.chk_ForcesComponentsFriction.Cursor = System.Windows.Forms.Cursors.Default
        Me.chk_ForcesComponentsFriction.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chk_ForcesComponentsFriction.Location = New System.Drawing.Point(4, 20)
        Me.chk_ForcesComponentsFriction.Name = "chk_ForcesComponentsFriction"
        Me.chk_ForcesComponentsFriction.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chk_ForcesComponentsFriction.Size = New System.Drawing.Size(109, 19)
        Me.chk_ForcesComponentsFriction.TabIndex = 2
        Me.chk_ForcesComponentsFriction.Text = "Include Friction"
        Me.chk_ForcesComponentsFriction.UseVisualStyleBackColor = False
        Me.lbl_ForcesXUnits.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_ForcesXUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_ForcesXUnits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_ForcesXUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_ForcesXUnits.Location = New System.Drawing.Point(1, 305)
        Me.lbl_ForcesXUnits.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_ForcesXUnits.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_ForcesXUnits.MinimumSize = New System.Drawing.Size(0, 20)
        Me.lbl_ForcesXUnits.Name = "lbl_ForcesXUnits"
        Me.lbl_ForcesXUnits.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_ForcesXUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_ForcesXUnits.Size = New System.Drawing.Size(139, 21)
        Me.lbl_ForcesXUnits.TabIndex = 10
        Me.lbl_ForcesXUnits.Text = "&X Axis Units:"
        Me.lbl_ForcesXUnits.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.cmb_XUnits_Forces.BackColor = System.Drawing.SystemColors.Window
        Me.cmb_XUnits_Forces.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_XUnits_Forces.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmb_XUnits_Forces.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_XUnits_Forces.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmb_XUnits_Forces.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmb_XUnits_Forces.Location = New System.Drawing.Point(141, 305)
        Me.cmb_XUnits_Forces.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.cmb_XUnits_Forces.Name = "cmb_XUnits_Forces"
        Me.cmb_XUnits_Forces.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_XUnits_Forces.Size = New System.Drawing.Size(293, 21)
        Me.cmb_XUnits_Forces.TabIndex = 11
        Me.Panel3.BackColor = System.Drawing.SystemColors.Control
        Me.Panel3.Controls.Add(Me.btn_ForcesComponentsIncludeFrictionHelp)
        Me.Panel3.Controls.Add(Me.lbl_ForcesComponents)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(1, 371)
        Me.Panel3.Margin = New System.Windows.Forms.Padding(1, 1, 0, 1)
        Me.Panel3.MaximumSize = New System.Drawing.Size(0, 40)
        Me.Panel3.MinimumSize = New System.Drawing.Size(0, 40)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Padding = New System.Windows.Forms.Padding(4)
        Me.Panel3.Size = New System.Drawing.Size(139, 40)
        Me.Panel3.TabIndex = 16
        Me.btn_ForcesComponentsIncludeFrictionHelp.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_ForcesComponentsIncludeFrictionHelp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_ForcesComponentsIncludeFrictionHelp.Location = New System.Drawing.Point(6, 17)
        Me.btn_ForcesComponentsIncludeFrictionHelp.Name = "btn_ForcesComponentsIncludeFrictionHelp"
        Me.btn_ForcesComponentsIncludeFrictionHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_ForcesComponentsIncludeFrictionHelp.Size = New System.Drawing.Size(21, 21)
        Me.btn_ForcesComponentsIncludeFrictionHelp.TabIndex = 1
        Me.btn_ForcesComponentsIncludeFrictionHelp.Text = "?"
        Me.btn_ForcesComponentsIncludeFrictionHelp.UseVisualStyleBackColor = False
        Me.lbl_ForcesComponents.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_ForcesComponents.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_ForcesComponents.Dock = System.Windows.Forms.DockStyle.Top
        Me.lbl_ForcesComponents.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_ForcesComponents.Location = New System.Drawing.Point(4, 4)
        Me.lbl_ForcesComponents.Margin = New System.Windows.Forms.Padding(1, 1, 0, 1)
        Me.lbl_ForcesComponents.MaximumSize = New System.Drawing.Size(0, 40)
        Me.lbl_ForcesComponents.MinimumSize = New System.Drawing.Size(0, 40)
        Me.lbl_ForcesComponents.Name = "lbl_ForcesComponents"
        Me.lbl_ForcesComponents.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_ForcesComponents.Size = New System.Drawing.Size(131, 40)
        Me.lbl_ForcesComponents.TabIndex = 0
        Me.lbl_ForcesComponents.Text = "Force Balance Components:"
        Me.lbl_ForcesComponents.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.pnl_ForceGrid.AutoSize = True
        Me.pnl_ForceGrid.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnl_ForceGrid.BackColor = System.Drawing.Color.White
        Me.pnl_ForceGrid.Controls.Add(Me.Panel28)
        Me.pnl_ForceGrid.Controls.Add(Me.GRD_ForcesGraphData)
        Me.pnl_ForceGrid.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl_ForceGrid.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnl_ForceGrid.Location = New System.Drawing.Point(3, 3)
        Me.pnl_ForceGrid.Name = "pnl_ForceGrid"
        Me.pnl_ForceGrid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnl_ForceGrid.Size = New System.Drawing.Size(435, 161)
        Me.pnl_ForceGrid.TabIndex = 234
        Me.pnl_ForceGrid.Text = "Select Force Sets to Plot:"
        Me.pnl_ForceGrid.Visible = False
        Me.Panel28.BackColor = System.Drawing.SystemColors.Control
        Me.Panel28.Controls.Add(Me.Button1)
        Me.Panel28.Controls.Add(Me.opt_DisplayPairs_ShowAll)
        Me.Panel28.Controls.Add(Me.opt_DisplayPairs_ShowApplied)
        Me.Panel28.Controls.Add(Me.btn_SelectGridPair_Invert)
        Me.Panel28.Controls.Add(Me.btn_SelectGridPair_None)
        Me.Panel28.Controls.Add(Me.btn_SelectGridPair_All)
        Me.Panel28.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel28.Location = New System.Drawing.Point(0, 130)
        Me.Panel28.Name = "Panel28"
        Me.Panel28.Padding = New System.Windows.Forms.Padding(0, 4, 0, 4)
        Me.Panel28.Size = New System.Drawing.Size(435, 31)
        Me.Panel28.TabIndex = 0
        Me.Button1.BackColor = System.Drawing.SystemColors.Control
        Me.Button1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Button1.Dock = System.Windows.Forms.DockStyle.Right
        Me.Button1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Button1.Location = New System.Drawing.Point(387, 4)
        Me.Button1.Name = "Button1"
        Me.Button1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Button1.Size = New System.Drawing.Size(48, 23)
        Me.Button1.TabIndex = 5
        Me.Button1.Text = "&Close"
        Me.Button1.UseVisualStyleBackColor = False
        Me.btn_SelectGridPair_Invert.BackColor = System.Drawing.SystemColors.Control
        Me.btn_SelectGridPair_Invert.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_SelectGridPair_Invert.Dock = System.Windows.Forms.DockStyle.Left
        Me.btn_SelectGridPair_Invert.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_SelectGridPair_Invert.Location = New System.Drawing.Point(78, 4)
        Me.btn_SelectGridPair_Invert.Name = "btn_SelectGridPair_Invert"
        Me.btn_SelectGridPair_Invert.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_SelectGridPair_Invert.Size = New System.Drawing.Size(46, 23)
        Me.btn_SelectGridPair_Invert.TabIndex = 2
        Me.btn_SelectGridPair_Invert.Text = "Invert"
        Me.btn_SelectGridPair_Invert.UseVisualStyleBackColor = False
        Me.btn_SelectGridPair_None.BackColor = System.Drawing.SystemColors.Control
        Me.btn_SelectGridPair_None.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_SelectGridPair_None.Dock = System.Windows.Forms.DockStyle.Left
        Me.btn_SelectGridPair_None.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_SelectGridPair_None.Location = New System.Drawing.Point(31, 4)
        Me.btn_SelectGridPair_None.Name = "btn_SelectGridPair_None"
        Me.btn_SelectGridPair_None.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_SelectGridPair_None.Size = New System.Drawing.Size(47, 23)
        Me.btn_SelectGridPair_None.TabIndex = 1
        Me.btn_SelectGridPair_None.Text = "&None"
        Me.btn_SelectGridPair_None.UseVisualStyleBackColor = False
        Me.btn_SelectGridPair_All.BackColor = System.Drawing.SystemColors.Control
        Me.btn_SelectGridPair_All.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_SelectGridPair_All.Dock = System.Windows.Forms.DockStyle.Left
        Me.btn_SelectGridPair_All.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_SelectGridPair_All.Location = New System.Drawing.Point(0, 4)
        Me.btn_SelectGridPair_All.Name = "btn_SelectGridPair_All"
        Me.btn_SelectGridPair_All.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_SelectGridPair_All.Size = New System.Drawing.Size(31, 23)
        Me.btn_SelectGridPair_All.TabIndex = 0
        Me.btn_SelectGridPair_All.Text = "&All"
        Me.btn_SelectGridPair_All.UseVisualStyleBackColor = False
        Me.GRD_ForcesGraphData.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.GRD_ForcesGraphData.ColumnInfo = "10,1,0,0,0,100,Columns:"
        Me.GRD_ForcesGraphData.Dock = System.Windows.Forms.DockStyle.Top
        Me.GRD_ForcesGraphData.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
        Me.GRD_ForcesGraphData.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GRD_ForcesGraphData.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_ForcesGraphData.Location = New System.Drawing.Point(0, 0)
        Me.GRD_ForcesGraphData.Name = "GRD_ForcesGraphData"
        Me.GRD_ForcesGraphData.NodeClosedPicture = Nothing
        Me.GRD_ForcesGraphData.NodeOpenPicture = Nothing
        Me.GRD_ForcesGraphData.OutlineCol = -1
        Me.GRD_ForcesGraphData.Size = New System.Drawing.Size(435, 130)
        Me.GRD_ForcesGraphData.TabIndex = 1
        Me.GRD_ForcesGraphData.TreeColor = System.Drawing.Color.DarkGray
        Me.tab_PFA.Controls.Add(Me.Panel9)
        Me.tab_PFA.Name = "tab_PFA"
        Me.tab_PFA.Padding = New System.Windows.Forms.Padding(5)
        Me.tab_PFA.Size = New System.Drawing.Size(451, 584)
        Me.tab_PFA.Text = "Frequency"
        Me.Panel9.AutoSize = True
        Me.Panel9.Controls.Add(Me.RenveviaTableLayout4)
        Me.Panel9.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel9.Location = New System.Drawing.Point(5, 5)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Padding = New System.Windows.Forms.Padding(3)
        Me.Panel9.Size = New System.Drawing.Size(441, 7)
        Me.Panel9.TabIndex = 0
        Me.RenveviaTableLayout4.AFTCellHeight = 20
        Me.RenveviaTableLayout4.AFTColorLeft = System.Drawing.SystemColors.Control
        Me.RenveviaTableLayout4.AFTColorRight = System.Drawing.Color.White
        Me.RenveviaTableLayout4.AFTControlborder = 1
        Me.RenveviaTableLayout4.AFTControlPadding = 4
        Me.RenveviaTableLayout4.AFTHeightAdjust = 1
        Me.RenveviaTableLayout4.AFTPerformLayout = True
        Me.RenveviaTableLayout4.BackColor = System.Drawing.Color.DarkGray
        Me.RenveviaTableLayout4.ColumnCount = 2
        Me.RenveviaTableLayout4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 203.0!))
        Me.RenveviaTableLayout4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 232.0!))
        Me.RenveviaTableLayout4.Controls.Add(Me.cmb_PFAFlowUnits, 1, 4)
        Me.RenveviaTableLayout4.Controls.Add(Me.cmb_PFAPressureUnits, 1, 3)
        Me.RenveviaTableLayout4.Controls.Add(Me.lbl_PFAPipeStationSelect, 0, 0)
        Me.RenveviaTableLayout4.Controls.Add(Me.pnl_PFAPipeStationSelected, 1, 1)
        Me.RenveviaTableLayout4.Controls.Add(Me.lbl_PFAPressureUnits, 0, 3)
        Me.RenveviaTableLayout4.Controls.Add(Me.lbl_PFAPipeStationExisting, 0, 1)
        Me.RenveviaTableLayout4.Controls.Add(Me.lbl_PFAPipeStationSelected, 1, 0)
        Me.RenveviaTableLayout4.Controls.Add(Me.pnl_PFAPipeStationSelect, 0, 2)
        Me.RenveviaTableLayout4.Controls.Add(Me.pnl_PFAPipeStationSelectedList, 1, 2)
        Me.RenveviaTableLayout4.Controls.Add(Me.lbl_PFAFlowUnits, 0, 4)
        Me.RenveviaTableLayout4.Dock = System.Windows.Forms.DockStyle.Top
        Me.RenveviaTableLayout4.Location = New System.Drawing.Point(3, 3)
        Me.RenveviaTableLayout4.Name = "AftTableLayout4"
        Me.RenveviaTableLayout4.RowCount = 5
        Me.RenveviaTableLayout4.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.RenveviaTableLayout4.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.RenveviaTableLayout4.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.RenveviaTableLayout4.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.RenveviaTableLayout4.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.RenveviaTableLayout4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.RenveviaTableLayout4.Size = New System.Drawing.Size(435, 1)
        Me.RenveviaTableLayout4.TabIndex = 3
        Me.cmb_PFAFlowUnits.BackColor = System.Drawing.SystemColors.Window
        Me.cmb_PFAFlowUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_PFAFlowUnits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmb_PFAFlowUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_PFAFlowUnits.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmb_PFAFlowUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmb_PFAFlowUnits.Location = New System.Drawing.Point(204, 218)
        Me.cmb_PFAFlowUnits.Margin = New System.Windows.Forms.Padding(1)
        Me.cmb_PFAFlowUnits.Name = "cmb_PFAFlowUnits"
        Me.cmb_PFAFlowUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_PFAFlowUnits.Size = New System.Drawing.Size(230, 21)
        Me.cmb_PFAFlowUnits.TabIndex = 8
        Me.cmb_PFAPressureUnits.BackColor = System.Drawing.SystemColors.Window
        Me.cmb_PFAPressureUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_PFAPressureUnits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmb_PFAPressureUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_PFAPressureUnits.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmb_PFAPressureUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmb_PFAPressureUnits.Location = New System.Drawing.Point(204, 196)
        Me.cmb_PFAPressureUnits.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.cmb_PFAPressureUnits.Name = "cmb_PFAPressureUnits"
        Me.cmb_PFAPressureUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_PFAPressureUnits.Size = New System.Drawing.Size(230, 21)
        Me.cmb_PFAPressureUnits.TabIndex = 6
        Me.lbl_PFAPipeStationSelect.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.lbl_PFAPipeStationSelect.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_PFAPipeStationSelect.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_PFAPipeStationSelect.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_PFAPipeStationSelect.Location = New System.Drawing.Point(1, 1)
        Me.lbl_PFAPipeStationSelect.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_PFAPipeStationSelect.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_PFAPipeStationSelect.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_PFAPipeStationSelect.Name = "lbl_PFAPipeStationSelect"
        Me.lbl_PFAPipeStationSelect.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_PFAPipeStationSelect.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_PFAPipeStationSelect.Size = New System.Drawing.Size(202, 21)
        Me.lbl_PFAPipeStationSelect.TabIndex = 0
        Me.lbl_PFAPipeStationSelect.Text = "Select Pipe Stations:"
        Me.pnl_PFAPipeStationSelected.BackColor = System.Drawing.SystemColors.Control
        Me.pnl_PFAPipeStationSelected.Controls.Add(Me.lbl_PFAPipeStationSelectedStationHeader)
        Me.pnl_PFAPipeStationSelected.Controls.Add(Me.lbl_PFAPipeStationSelectedPipeHeader)
        Me.pnl_PFAPipeStationSelected.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_PFAPipeStationSelected.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnl_PFAPipeStationSelected.Location = New System.Drawing.Point(204, 23)
        Me.pnl_PFAPipeStationSelected.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.pnl_PFAPipeStationSelected.Name = "pnl_PFAPipeStationSelected"
        Me.pnl_PFAPipeStationSelected.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnl_PFAPipeStationSelected.Size = New System.Drawing.Size(230, 21)
        Me.pnl_PFAPipeStationSelected.TabIndex = 265
        Me.pnl_PFAPipeStationSelected.Text = "Pipe Station Selection:"
        Me.pnl_PFAPipeStationSelected.Visible = False
        Me.lbl_PFAPipeStationSelectedStationHeader.BackColor = System.Drawing.Color.Transparent
        Me.lbl_PFAPipeStationSelectedStationHeader.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_PFAPipeStationSelectedStationHeader.Dock = System.Windows.Forms.DockStyle.Left
        Me.lbl_PFAPipeStationSelectedStationHeader.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_PFAPipeStationSelectedStationHeader.Location = New System.Drawing.Point(44, 0)
        Me.lbl_PFAPipeStationSelectedStationHeader.Name = "lbl_PFAPipeStationSelectedStationHeader"
        Me.lbl_PFAPipeStationSelectedStationHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_PFAPipeStationSelectedStationHeader.Size = New System.Drawing.Size(60, 21)
        Me.lbl_PFAPipeStationSelectedStationHeader.TabIndex = 1
        Me.lbl_PFAPipeStationSelectedStationHeader.Text = "Station:"
        Me.lbl_PFAPipeStationSelectedStationHeader.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_PFAPipeStationSelectedPipeHeader.BackColor = System.Drawing.Color.Transparent
        Me.lbl_PFAPipeStationSelectedPipeHeader.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_PFAPipeStationSelectedPipeHeader.Dock = System.Windows.Forms.DockStyle.Left
        Me.lbl_PFAPipeStationSelectedPipeHeader.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_PFAPipeStationSelectedPipeHeader.Location = New System.Drawing.Point(0, 0)
        Me.lbl_PFAPipeStationSelectedPipeHeader.Name = "lbl_PFAPipeStationSelectedPipeHeader"
        Me.lbl_PFAPipeStationSelectedPipeHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_PFAPipeStationSelectedPipeHeader.Size = New System.Drawing.Size(44, 21)
        Me.lbl_PFAPipeStationSelectedPipeHeader.TabIndex = 0
        Me.lbl_PFAPipeStationSelectedPipeHeader.Text = "P&ipe:"
        Me.lbl_PFAPipeStationSelectedPipeHeader.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_PFAPressureUnits.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_PFAPressureUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_PFAPressureUnits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_PFAPressureUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_PFAPressureUnits.Location = New System.Drawing.Point(1, 196)
        Me.lbl_PFAPressureUnits.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_PFAPressureUnits.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_PFAPressureUnits.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_PFAPressureUnits.Name = "lbl_PFAPressureUnits"
        Me.lbl_PFAPressureUnits.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_PFAPressureUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_PFAPressureUnits.Size = New System.Drawing.Size(202, 21)
        Me.lbl_PFAPressureUnits.TabIndex = 5
        Me.lbl_PFAPressureUnits.Text = "Pressure Units:"
        Me.lbl_PFAPressureUnits.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lbl_PFAPipeStationExisting.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_PFAPipeStationExisting.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_PFAPipeStationExisting.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_PFAPipeStationExisting.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_PFAPipeStationExisting.Location = New System.Drawing.Point(1, 23)
        Me.lbl_PFAPipeStationExisting.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_PFAPipeStationExisting.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_PFAPipeStationExisting.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_PFAPipeStationExisting.Name = "lbl_PFAPipeStationExisting"
        Me.lbl_PFAPipeStationExisting.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_PFAPipeStationExisting.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_PFAPipeStationExisting.Size = New System.Drawing.Size(202, 21)
        Me.lbl_PFAPipeStationExisting.TabIndex = 2
        Me.lbl_PFAPipeStationExisting.Text = "Existing Stations:"
        Me.lbl_PFAPipeStationExisting.Visible = False
        Me.lbl_PFAPipeStationSelected.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.lbl_PFAPipeStationSelected.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_PFAPipeStationSelected.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_PFAPipeStationSelected.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_PFAPipeStationSelected.Location = New System.Drawing.Point(204, 1)
        Me.lbl_PFAPipeStationSelected.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.lbl_PFAPipeStationSelected.Name = "lbl_PFAPipeStationSelected"
        Me.lbl_PFAPipeStationSelected.Padding = New System.Windows.Forms.Padding(0, 4, 4, 4)
        Me.lbl_PFAPipeStationSelected.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_PFAPipeStationSelected.Size = New System.Drawing.Size(230, 21)
        Me.lbl_PFAPipeStationSelected.TabIndex = 1
        Me.lbl_PFAPipeStationSelected.Text = "Graph These Pipes/Stations:"
        Me.pnl_PFAPipeStationSelect.BackColor = System.Drawing.Color.White
        Me.pnl_PFAPipeStationSelect.Controls.Add(Me.tvw_PFAPipeStationSelect)
        Me.pnl_PFAPipeStationSelect.Controls.Add(Me.pnl_PFAPipeStationSelectCmds)
        Me.pnl_PFAPipeStationSelect.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnl_PFAPipeStationSelect.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_PFAPipeStationSelect.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnl_PFAPipeStationSelect.Location = New System.Drawing.Point(1, 45)
        Me.pnl_PFAPipeStationSelect.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.pnl_PFAPipeStationSelect.MaximumSize = New System.Drawing.Size(0, 150)
        Me.pnl_PFAPipeStationSelect.MinimumSize = New System.Drawing.Size(21, 150)
        Me.pnl_PFAPipeStationSelect.Name = "pnl_PFAPipeStationSelect"
        Me.pnl_PFAPipeStationSelect.Padding = New System.Windows.Forms.Padding(4)
        Me.pnl_PFAPipeStationSelect.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnl_PFAPipeStationSelect.Size = New System.Drawing.Size(202, 150)
        Me.pnl_PFAPipeStationSelect.TabIndex = 3
        Me.tvw_PFAPipeStationSelect.BackColor = System.Drawing.Color.White
        Me.tvw_PFAPipeStationSelect.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tvw_PFAPipeStationSelect.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvw_PFAPipeStationSelect.Location = New System.Drawing.Point(4, 4)
        Me.tvw_PFAPipeStationSelect.Name = "tvw_PFAPipeStationSelect"
        Me.tvw_PFAPipeStationSelect.Size = New System.Drawing.Size(163, 142)
        Me.tvw_PFAPipeStationSelect.TabIndex = 0
        Me.pnl_PFAPipeStationSelectCmds.BackColor = System.Drawing.Color.White
        Me.pnl_PFAPipeStationSelectCmds.Controls.Add(Me.btn_PFAPipeStationSelectRemoveAll)
        Me.pnl_PFAPipeStationSelectCmds.Controls.Add(Me.btn_PFAPipeStationSelectRemove)
        Me.pnl_PFAPipeStationSelectCmds.Controls.Add(Me.Label4)
        Me.pnl_PFAPipeStationSelectCmds.Controls.Add(Me.btn_PFA_Group)
        Me.pnl_PFAPipeStationSelectCmds.Controls.Add(Me.btn_PFAPipeStationSelectAddAll)
        Me.pnl_PFAPipeStationSelectCmds.Controls.Add(Me.btn_PFAPipeStationSelectAdd)
        Me.pnl_PFAPipeStationSelectCmds.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnl_PFAPipeStationSelectCmds.Location = New System.Drawing.Point(167, 4)
        Me.pnl_PFAPipeStationSelectCmds.Name = "pnl_PFAPipeStationSelectCmds"
        Me.pnl_PFAPipeStationSelectCmds.Padding = New System.Windows.Forms.Padding(2, 10, 0, 0)
        Me.pnl_PFAPipeStationSelectCmds.Size = New System.Drawing.Size(31, 142)
        Me.pnl_PFAPipeStationSelectCmds.TabIndex = 1
        Me.btn_PFAPipeStationSelectRemoveAll.BackColor = System.Drawing.SystemColors.Control
        Me.btn_PFAPipeStationSelectRemoveAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_PFAPipeStationSelectRemoveAll.Dock = System.Windows.Forms.DockStyle.Top
        Me.btn_PFAPipeStationSelectRemoveAll.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_PFAPipeStationSelectRemoveAll.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_PFAPipeStationSelectRemoveAll.Location = New System.Drawing.Point(2, 104)
        Me.btn_PFAPipeStationSelectRemoveAll.Name = "btn_PFAPipeStationSelectRemoveAll"
        Me.btn_PFAPipeStationSelectRemoveAll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_PFAPipeStationSelectRemoveAll.Size = New System.Drawing.Size(29, 21)
        Me.btn_PFAPipeStationSelectRemoveAll.TabIndex = 5
        Me.btn_PFAPipeStationSelectRemoveAll.Text = "<<"
        Me.ToolTip1.SetToolTip(Me.btn_PFAPipeStationSelectRemoveAll, "Remove all stations from the right side list")
        Me.btn_PFAPipeStationSelectRemoveAll.UseVisualStyleBackColor = False
        Me.btn_PFAPipeStationSelectRemove.BackColor = System.Drawing.SystemColors.Control
        Me.btn_PFAPipeStationSelectRemove.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_PFAPipeStationSelectRemove.Dock = System.Windows.Forms.DockStyle.Top
        Me.btn_PFAPipeStationSelectRemove.Enabled = False
        Me.btn_PFAPipeStationSelectRemove.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_PFAPipeStationSelectRemove.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_PFAPipeStationSelectRemove.Location = New System.Drawing.Point(2, 83)
        Me.btn_PFAPipeStationSelectRemove.Name = "btn_PFAPipeStationSelectRemove"
        Me.btn_PFAPipeStationSelectRemove.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_PFAPipeStationSelectRemove.Size = New System.Drawing.Size(29, 21)
        Me.btn_PFAPipeStationSelectRemove.TabIndex = 4
        Me.btn_PFAPipeStationSelectRemove.Text = "<"
        Me.ToolTip1.SetToolTip(Me.btn_PFAPipeStationSelectRemove, "Remove the selected Station from the right side list")
        Me.btn_PFAPipeStationSelectRemove.UseVisualStyleBackColor = False
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label4.Location = New System.Drawing.Point(2, 73)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(29, 10)
        Me.Label4.TabIndex = 3
        Me.btn_PFA_Group.BackColor = System.Drawing.SystemColors.Control
        Me.btn_PFA_Group.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_PFA_Group.Dock = System.Windows.Forms.DockStyle.Top
        Me.btn_PFA_Group.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_PFA_Group.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_PFA_Group.Location = New System.Drawing.Point(2, 52)
        Me.btn_PFA_Group.Name = "btn_PFA_Group"
        Me.btn_PFA_Group.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_PFA_Group.Size = New System.Drawing.Size(29, 21)
        Me.btn_PFA_Group.TabIndex = 2
        Me.btn_PFA_Group.Text = "G>"
        Me.ToolTip1.SetToolTip(Me.btn_PFA_Group, "Add all stations from a Pipe Group")
        Me.btn_PFA_Group.UseVisualStyleBackColor = False
        Me.btn_PFAPipeStationSelectAddAll.BackColor = System.Drawing.SystemColors.Control
        Me.btn_PFAPipeStationSelectAddAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_PFAPipeStationSelectAddAll.Dock = System.Windows.Forms.DockStyle.Top
        Me.btn_PFAPipeStationSelectAddAll.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_PFAPipeStationSelectAddAll.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_PFAPipeStationSelectAddAll.Location = New System.Drawing.Point(2, 31)
        Me.btn_PFAPipeStationSelectAddAll.Name = "btn_PFAPipeStationSelectAddAll"
        Me.btn_PFAPipeStationSelectAddAll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_PFAPipeStationSelectAddAll.Size = New System.Drawing.Size(29, 21)
        Me.btn_PFAPipeStationSelectAddAll.TabIndex = 1
        Me.btn_PFAPipeStationSelectAddAll.Text = ">>"
        Me.ToolTip1.SetToolTip(Me.btn_PFAPipeStationSelectAddAll, "Add all stations from the left side list")
        Me.btn_PFAPipeStationSelectAddAll.UseVisualStyleBackColor = False
        Me.btn_PFAPipeStationSelectAdd.BackColor = System.Drawing.SystemColors.Control
        Me.btn_PFAPipeStationSelectAdd.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_PFAPipeStationSelectAdd.Dock = System.Windows.Forms.DockStyle.Top
        Me.btn_PFAPipeStationSelectAdd.Enabled = False
        Me.btn_PFAPipeStationSelectAdd.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_PFAPipeStationSelectAdd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_PFAPipeStationSelectAdd.Location = New System.Drawing.Point(2, 10)
        Me.btn_PFAPipeStationSelectAdd.Name = "btn_PFAPipeStationSelectAdd"
        Me.btn_PFAPipeStationSelectAdd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_PFAPipeStationSelectAdd.Size = New System.Drawing.Size(29, 21)
        Me.btn_PFAPipeStationSelectAdd.TabIndex = 0
        Me.btn_PFAPipeStationSelectAdd.Text = ">"
        Me.ToolTip1.SetToolTip(Me.btn_PFAPipeStationSelectAdd, "Move the Selected Station to the right side list")
        Me.btn_PFAPipeStationSelectAdd.UseVisualStyleBackColor = False
        Me.pnl_PFAPipeStationSelectedList.BackColor = System.Drawing.Color.White
        Me.pnl_PFAPipeStationSelectedList.Controls.Add(Me.lst_PFAPipeStationSelected)
        Me.pnl_PFAPipeStationSelectedList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_PFAPipeStationSelectedList.Location = New System.Drawing.Point(204, 45)
        Me.pnl_PFAPipeStationSelectedList.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.pnl_PFAPipeStationSelectedList.MaximumSize = New System.Drawing.Size(0, 150)
        Me.pnl_PFAPipeStationSelectedList.MinimumSize = New System.Drawing.Size(0, 150)
        Me.pnl_PFAPipeStationSelectedList.Name = "pnl_PFAPipeStationSelectedList"
        Me.pnl_PFAPipeStationSelectedList.Padding = New System.Windows.Forms.Padding(4)
        Me.pnl_PFAPipeStationSelectedList.Size = New System.Drawing.Size(230, 150)
        Me.pnl_PFAPipeStationSelectedList.TabIndex = 4
        Me.lst_PFAPipeStationSelected.BackColor = System.Drawing.SystemColors.Window
        Me.lst_PFAPipeStationSelected.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lst_PFAPipeStationSelected.Cursor = System.Windows.Forms.Cursors.Default
        Me.lst_PFAPipeStationSelected.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lst_PFAPipeStationSelected.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lst_PFAPipeStationSelected.IntegralHeight = False
        Me.lst_PFAPipeStationSelected.Location = New System.Drawing.Point(4, 4)
        Me.lst_PFAPipeStationSelected.Name = "lst_PFAPipeStationSelected"
        Me.lst_PFAPipeStationSelected.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lst_PFAPipeStationSelected.SelectedIndexLast = 0
        Me.lst_PFAPipeStationSelected.Size = New System.Drawing.Size(222, 142)
        Me.lst_PFAPipeStationSelected.TabIndex = 0
        Me.lst_PFAPipeStationSelected.Tag = "FILL"
        Me.lbl_PFAFlowUnits.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_PFAFlowUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_PFAFlowUnits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_PFAFlowUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_PFAFlowUnits.Location = New System.Drawing.Point(1, 218)
        Me.lbl_PFAFlowUnits.Margin = New System.Windows.Forms.Padding(1, 1, 0, 1)
        Me.lbl_PFAFlowUnits.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_PFAFlowUnits.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_PFAFlowUnits.Name = "lbl_PFAFlowUnits"
        Me.lbl_PFAFlowUnits.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_PFAFlowUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_PFAFlowUnits.Size = New System.Drawing.Size(202, 21)
        Me.lbl_PFAFlowUnits.TabIndex = 7
        Me.lbl_PFAFlowUnits.Text = "Flow Units:"
        Me.lbl_PFAFlowUnits.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lbl_Error.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_Error.ForeColor = System.Drawing.Color.Firebrick
        Me.lbl_Error.Location = New System.Drawing.Point(0, 99)
        Me.lbl_Error.Name = "lbl_Error"
        Me.lbl_Error.Padding = New System.Windows.Forms.Padding(8)
        Me.lbl_Error.Size = New System.Drawing.Size(453, 24)
        Me.lbl_Error.TabIndex = 2
        Me.lbl_Error.Text = "Error"
        Me.ErrorProvider1.ContainerControl = Me
        Me.lbl_DataPointsSlurrySystem.BackColor = System.Drawing.Color.Transparent
        Me.lbl_DataPointsSlurrySystem.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_DataPointsSlurrySystem.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_DataPointsSlurrySystem.Location = New System.Drawing.Point(12, 107)
        Me.lbl_DataPointsSlurrySystem.Name = "lbl_DataPointsSlurrySystem"
        Me.lbl_DataPointsSlurrySystem.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_DataPointsSlurrySystem.Size = New System.Drawing.Size(123, 16)
        Me.lbl_DataPointsSlurrySystem.TabIndex = 10
        Me.lbl_DataPointsSlurrySystem.Text = "Data Points Per C&urve:"
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(2, 2)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Padding = New System.Windows.Forms.Padding(8, 2, 0, 8)
        Me.Panel2.Size = New System.Drawing.Size(472, 155)
        Me.Panel2.TabIndex = 0
        Me.pnlBottom.BackColor = System.Drawing.Color.White
        Me.pnlBottom.Controls.Add(Me.lbl_Error)
        Me.pnlBottom.Controls.Add(Me.lbl_Stacked)
        Me.pnlBottom.Controls.Add(Me.Panel5)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottom.Location = New System.Drawing.Point(0, 640)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(453, 123)
        Me.pnlBottom.TabIndex = 31
        Me.lbl_Stacked.Dock = System.Windows.Forms.DockStyle.Top
        Me.lbl_Stacked.ForeColor = System.Drawing.Color.Firebrick
        Me.lbl_Stacked.Location = New System.Drawing.Point(0, 36)
        Me.lbl_Stacked.Name = "lbl_Stacked"
        Me.lbl_Stacked.Padding = New System.Windows.Forms.Padding(8)
        Me.lbl_Stacked.Size = New System.Drawing.Size(453, 63)
        Me.lbl_Stacked.TabIndex = 1
        Me.lbl_Stacked.Text = "To make changes in parameters, load each graph individually.  Parameters are not " & _
        "available for graphs stacked using a Folder from the Graph List."
        Me.Panel5.Controls.Add(Me.pnl_Apply)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel5.Location = New System.Drawing.Point(0, 0)
    End Sub
End Class
