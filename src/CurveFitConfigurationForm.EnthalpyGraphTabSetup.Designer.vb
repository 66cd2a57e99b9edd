Partial Class CurveFitConfigurationForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'Modify it using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart3()

        Dim ChartTitle1 As DevExpress.XtraCharts.ChartTitle = New DevExpress.XtraCharts.ChartTitle
        Dim ChartTitle2 As DevExpress.XtraCharts.ChartTitle = New DevExpress.XtraCharts.ChartTitle
        Dim ChartTitle3 As DevExpress.XtraCharts.ChartTitle = New DevExpress.XtraCharts.ChartTitle
        Dim ChartTitle4 As DevExpress.XtraCharts.ChartTitle = New DevExpress.XtraCharts.ChartTitle
        Dim ChartTitle5 As DevExpress.XtraCharts.ChartTitle = New DevExpress.XtraCharts.ChartTitle
        Dim ChartTitle6 As DevExpress.XtraCharts.ChartTitle = New DevExpress.XtraCharts.ChartTitle
        '
        '_FRM_TabFolder_2
        '
        Me._FRM_TabFolder_2.BackColor = System.Drawing.SystemColors.Control
        Me._FRM_TabFolder_2.Controls.Add(Me.FRM_Enthalpy)
        Me._FRM_TabFolder_2.Controls.Add(Me.FRM_PipeDensity)
        Me._FRM_TabFolder_2.Controls.Add(Me.FRM_DensityPressures)
        Me._FRM_TabFolder_2.Controls.Add(Me.FRM_PoissonRatio)
        Me._FRM_TabFolder_2.Controls.Add(Me.FRM_Constants)
        Me._FRM_TabFolder_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._FRM_TabFolder_2.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FRM_TabFolder_2.Location = New System.Drawing.Point(0, 0)
        Me._FRM_TabFolder_2.Name = "_FRM_TabFolder_2"
        Me._FRM_TabFolder_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FRM_TabFolder_2.Size = New System.Drawing.Size(777, 370)
        Me._FRM_TabFolder_2.TabIndex = 0
        Me._FRM_TabFolder_2.Text = "Frame1"
        '
        'FRM_Enthalpy
        '
        Me.FRM_Enthalpy.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_Enthalpy.Controls.Add(Me.BTN_EditEnthalpyPressures)
        Me.FRM_Enthalpy.Controls.Add(Me.TXT_RefEnthalpy)
        Me.FRM_Enthalpy.Controls.Add(Me.TXT_RefTemp)
        Me.FRM_Enthalpy.Controls.Add(Me.CMB_PressEnthUnits)
        Me.FRM_Enthalpy.Controls.Add(Me.BTN_EnthalpyInfo)
        Me.FRM_Enthalpy.Controls.Add(Me.CMB_RefEnthalpyUnits)
        Me.FRM_Enthalpy.Controls.Add(Me.GRD_PressEnthalpy)
        Me.FRM_Enthalpy.Controls.Add(Me.LBL_RefEnthUnits)
        Me.FRM_Enthalpy.Controls.Add(Me.LBL_RefEnthalpy)
        Me.FRM_Enthalpy.Controls.Add(Me.LBL_RefTemp)
        Me.FRM_Enthalpy.Controls.Add(Me.LBL_EnthPress)
        Me.FRM_Enthalpy.Controls.Add(Me.LBL_PressEnthUnits)
        Me.FRM_Enthalpy.Controls.Add(Me.LBL_RefTempUnits)
        Me.FRM_Enthalpy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Enthalpy.Location = New System.Drawing.Point(329, 7)
        Me.FRM_Enthalpy.Name = "FRM_Enthalpy"
        Me.FRM_Enthalpy.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Enthalpy.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Enthalpy.Size = New System.Drawing.Size(254, 315)
        Me.FRM_Enthalpy.TabIndex = 2
        Me.FRM_Enthalpy.TabStop = False
        Me.FRM_Enthalpy.Text = "Enthalpy Data"
        Me.FRM_Enthalpy.Visible = False
        '
        'BTN_EditEnthalpyPressures
        '
        Me.BTN_EditEnthalpyPressures.ContextMenuStrip = Me.mEditGrid
        Me.BTN_EditEnthalpyPressures.Image = My.Resources.Resources.aft16_Datasheet_Edit
        Me.BTN_EditEnthalpyPressures.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_EditEnthalpyPressures.Location = New System.Drawing.Point(162, 175)
        Me.BTN_EditEnthalpyPressures.Name = "BTN_EditEnthalpyPressures"
        Me.BTN_EditEnthalpyPressures.Size = New System.Drawing.Size(90, 23)
        Me.BTN_EditEnthalpyPressures.SplitMenu = Nothing
        Me.BTN_EditEnthalpyPressures.SplitMenuStrip = Me.mEditGrid
        Me.BTN_EditEnthalpyPressures.TabIndex = 117
        Me.BTN_EditEnthalpyPressures.Text = "         Edit Table"
        Me.BTN_EditEnthalpyPressures.UseVisualStyleBackColor = True
        '
        'TXT_RefEnthalpy
        '
        Me.TXT_RefEnthalpy.AcceptsReturn = True
        Me.TXT_RefEnthalpy.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_RefEnthalpy.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_RefEnthalpy.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_RefEnthalpy.Location = New System.Drawing.Point(51, 74)
        Me.TXT_RefEnthalpy.MaxLength = 0
        Me.TXT_RefEnthalpy.Name = "TXT_RefEnthalpy"
        Me.TXT_RefEnthalpy.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_RefEnthalpy.Size = New System.Drawing.Size(50, 20)
        Me.TXT_RefEnthalpy.TabIndex = 4
        '
        'TXT_RefTemp
        '
        Me.TXT_RefTemp.AcceptsReturn = True
        Me.TXT_RefTemp.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_RefTemp.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_RefTemp.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_RefTemp.Location = New System.Drawing.Point(51, 37)
        Me.TXT_RefTemp.MaxLength = 0
        Me.TXT_RefTemp.Name = "TXT_RefTemp"
        Me.TXT_RefTemp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_RefTemp.Size = New System.Drawing.Size(50, 20)
        Me.TXT_RefTemp.TabIndex = 1
        '
        'CMB_PressEnthUnits
        '
        Me.CMB_PressEnthUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_PressEnthUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_PressEnthUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_PressEnthUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_PressEnthUnits.Location = New System.Drawing.Point(91, 285)
        Me.CMB_PressEnthUnits.Name = "CMB_PressEnthUnits"
        Me.CMB_PressEnthUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_PressEnthUnits.Size = New System.Drawing.Size(90, 21)
        Me.CMB_PressEnthUnits.TabIndex = 11
        '
        'CMB_RefEnthalpyUnits
        '
        Me.CMB_RefEnthalpyUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_RefEnthalpyUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_RefEnthalpyUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_RefEnthalpyUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_RefEnthalpyUnits.Location = New System.Drawing.Point(109, 74)
        Me.CMB_RefEnthalpyUnits.Name = "CMB_RefEnthalpyUnits"
        Me.CMB_RefEnthalpyUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_RefEnthalpyUnits.Size = New System.Drawing.Size(96, 21)
        Me.CMB_RefEnthalpyUnits.TabIndex = 5
        '
        'GRD_PressEnthalpy
        '
        Me.GRD_PressEnthalpy.AllowUserResizing = C1.Win.C1FlexGrid.Classic.AllowUserResizeSettings.flexResizeNone
        Me.GRD_PressEnthalpy.ColumnInfo = "10,1,0,0,0,95,Columns:"
        Me.GRD_PressEnthalpy.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
        Me.GRD_PressEnthalpy.ExtendLastCol = True
        Me.GRD_PressEnthalpy.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_PressEnthalpy.Location = New System.Drawing.Point(10, 175)
        Me.GRD_PressEnthalpy.Name = "GRD_PressEnthalpy"
        Me.GRD_PressEnthalpy.NodeClosedPicture = Nothing
        Me.GRD_PressEnthalpy.NodeOpenPicture = Nothing
        Me.GRD_PressEnthalpy.OutlineCol = -1
        Me.GRD_PressEnthalpy.Size = New System.Drawing.Size(150, 103)
        Me.GRD_PressEnthalpy.TabBehavior = C1.Win.C1FlexGrid.Classic.TabBehaviorSettings.flexTabCells
        Me.GRD_PressEnthalpy.TabIndex = 8
        Me.GRD_PressEnthalpy.TreeColor = System.Drawing.Color.DarkGray
        '
        'LBL_RefEnthUnits
        '
        Me.LBL_RefEnthUnits.BackColor = System.Drawing.Color.Transparent
        Me.LBL_RefEnthUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_RefEnthUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LBL_RefEnthUnits.Location = New System.Drawing.Point(107, 76)
        Me.LBL_RefEnthUnits.Name = "LBL_RefEnthUnits"
        Me.LBL_RefEnthUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_RefEnthUnits.Size = New System.Drawing.Size(60, 14)
        Me.LBL_RefEnthUnits.TabIndex = 6
        Me.LBL_RefEnthUnits.Text = "BTU/lbm"
        '
        'LBL_RefEnthalpy
        '
        Me.LBL_RefEnthalpy.BackColor = System.Drawing.Color.Transparent
        Me.LBL_RefEnthalpy.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_RefEnthalpy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_RefEnthalpy.Location = New System.Drawing.Point(14, 59)
        Me.LBL_RefEnthalpy.Name = "LBL_RefEnthalpy"
        Me.LBL_RefEnthalpy.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_RefEnthalpy.Size = New System.Drawing.Size(148, 15)
        Me.LBL_RefEnthalpy.TabIndex = 3
        Me.LBL_RefEnthalpy.Text = "Reference &Enthalpy:"
        '
        'LBL_RefTemp
        '
        Me.LBL_RefTemp.BackColor = System.Drawing.Color.Transparent
        Me.LBL_RefTemp.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_RefTemp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_RefTemp.Location = New System.Drawing.Point(14, 21)
        Me.LBL_RefTemp.Name = "LBL_RefTemp"
        Me.LBL_RefTemp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_RefTemp.Size = New System.Drawing.Size(148, 19)
        Me.LBL_RefTemp.TabIndex = 0
        Me.LBL_RefTemp.Text = "Reference &Temperature:"
        '
        'LBL_EnthPress
        '
        Me.LBL_EnthPress.BackColor = System.Drawing.Color.Transparent
        Me.LBL_EnthPress.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_EnthPress.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_EnthPress.Location = New System.Drawing.Point(9, 158)
        Me.LBL_EnthPress.Name = "LBL_EnthPress"
        Me.LBL_EnthPress.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_EnthPress.Size = New System.Drawing.Size(239, 24)
        Me.LBL_EnthPress.TabIndex = 7
        Me.LBL_EnthPress.Text = "Pressure Data Points for Enthalpy Curve Fit:"
        '
        'LBL_PressEnthUnits
        '
        Me.LBL_PressEnthUnits.BackColor = System.Drawing.Color.Transparent
        Me.LBL_PressEnthUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_PressEnthUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_PressEnthUnits.Location = New System.Drawing.Point(9, 289)
        Me.LBL_PressEnthUnits.Name = "LBL_PressEnthUnits"
        Me.LBL_PressEnthUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_PressEnthUnits.Size = New System.Drawing.Size(103, 13)
        Me.LBL_PressEnthUnits.TabIndex = 10
        Me.LBL_PressEnthUnits.Text = "Pressure Units:"
        '
        'LBL_RefTempUnits
        '
        Me.LBL_RefTempUnits.BackColor = System.Drawing.Color.Transparent
        Me.LBL_RefTempUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_RefTempUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LBL_RefTempUnits.Location = New System.Drawing.Point(107, 40)
        Me.LBL_RefTempUnits.Name = "LBL_RefTempUnits"
        Me.LBL_RefTempUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_RefTempUnits.Size = New System.Drawing.Size(60, 14)
        Me.LBL_RefTempUnits.TabIndex = 2
        Me.LBL_RefTempUnits.Text = "deg. F"
        '
        'FRM_PipeDensity
        '
        Me.FRM_PipeDensity.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_PipeDensity.Controls.Add(Me.TXT_MaterialDensity)
        Me.FRM_PipeDensity.Controls.Add(Me.CMB_MaterialDensityUnits)
        Me.FRM_PipeDensity.Controls.Add(Me.BTN_DensityConversion)
        Me.FRM_PipeDensity.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_PipeDensity.Location = New System.Drawing.Point(13, 7)
        Me.FRM_PipeDensity.Name = "FRM_PipeDensity"
        Me.FRM_PipeDensity.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_PipeDensity.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_PipeDensity.Size = New System.Drawing.Size(205, 82)
        Me.FRM_PipeDensity.TabIndex = 0
        Me.FRM_PipeDensity.TabStop = False
        Me.FRM_PipeDensity.Text = "Material Density"
        Me.FRM_PipeDensity.Visible = False
        '
        'TXT_MaterialDensity
        '
        Me.TXT_MaterialDensity.AcceptsReturn = True
        Me.TXT_MaterialDensity.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_MaterialDensity.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_MaterialDensity.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_MaterialDensity.Location = New System.Drawing.Point(12, 19)
        Me.TXT_MaterialDensity.MaxLength = 0
        Me.TXT_MaterialDensity.Name = "TXT_MaterialDensity"
        Me.TXT_MaterialDensity.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_MaterialDensity.Size = New System.Drawing.Size(78, 20)
        Me.TXT_MaterialDensity.TabIndex = 0
        '
        'CMB_MaterialDensityUnits
        '
        Me.CMB_MaterialDensityUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_MaterialDensityUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_MaterialDensityUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_MaterialDensityUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_MaterialDensityUnits.Location = New System.Drawing.Point(97, 19)
        Me.CMB_MaterialDensityUnits.Name = "CMB_MaterialDensityUnits"
        Me.CMB_MaterialDensityUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_MaterialDensityUnits.Size = New System.Drawing.Size(95, 21)
        Me.CMB_MaterialDensityUnits.TabIndex = 1
        '
        'BTN_DensityConversion
        '
        Me.BTN_DensityConversion.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_DensityConversion.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_DensityConversion.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_DensityConversion.Location = New System.Drawing.Point(12, 48)
        Me.BTN_DensityConversion.Name = "BTN_DensityConversion"
        Me.BTN_DensityConversion.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_DensityConversion.Size = New System.Drawing.Size(178, 21)
        Me.BTN_DensityConversion.TabIndex = 2
        Me.BTN_DensityConversion.Text = "Unit Weight/Density Conversion..."
        Me.BTN_DensityConversion.UseVisualStyleBackColor = False
        '
        'FRM_DensityPressures
        '
        Me.FRM_DensityPressures.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_DensityPressures.Controls.Add(Me.BTN_EditDensityPressures)
        Me.FRM_DensityPressures.Controls.Add(Me.BTN_DensityInfo)
        Me.FRM_DensityPressures.Controls.Add(Me.CMB_PressDensityUnits)
        Me.FRM_DensityPressures.Controls.Add(Me.GRD_PressDensity)
        Me.FRM_DensityPressures.Controls.Add(Me.LBL_PressDensityUnits)
        Me.FRM_DensityPressures.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_DensityPressures.Location = New System.Drawing.Point(13, 170)
        Me.FRM_DensityPressures.Name = "FRM_DensityPressures"
        Me.FRM_DensityPressures.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_DensityPressures.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_DensityPressures.Size = New System.Drawing.Size(310, 152)
        Me.FRM_DensityPressures.TabIndex = 3
        Me.FRM_DensityPressures.TabStop = False
        Me.FRM_DensityPressures.Text = "Pressure Data Points for Density Curve Fit:"
        Me.FRM_DensityPressures.Visible = False
        '
        'BTN_EditDensityPressures
        '
        Me.BTN_EditDensityPressures.ContextMenuStrip = Me.mEditGrid
        Me.BTN_EditDensityPressures.Image = My.Resources.Resources.aft16_Datasheet_Edit
        Me.BTN_EditDensityPressures.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_EditDensityPressures.Location = New System.Drawing.Point(162, 17)
        Me.BTN_EditDensityPressures.Name = "BTN_EditDensityPressures"
        Me.BTN_EditDensityPressures.Size = New System.Drawing.Size(90, 23)
        Me.BTN_EditDensityPressures.SplitMenu = Nothing
        Me.BTN_EditDensityPressures.SplitMenuStrip = Me.mEditGrid
        Me.BTN_EditDensityPressures.TabIndex = 105
        Me.BTN_EditDensityPressures.Text = "         Edit Table"
        Me.BTN_EditDensityPressures.UseVisualStyleBackColor = True
        '
        'CMB_PressDensityUnits
        '
        Me.CMB_PressDensityUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_PressDensityUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_PressDensityUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_PressDensityUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_PressDensityUnits.Location = New System.Drawing.Point(91, 125)
        Me.CMB_PressDensityUnits.Name = "CMB_PressDensityUnits"
        Me.CMB_PressDensityUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_PressDensityUnits.Size = New System.Drawing.Size(90, 21)
        Me.CMB_PressDensityUnits.TabIndex = 3
        '
        'GRD_PressDensity
        '
        Me.GRD_PressDensity.AllowUserResizing = C1.Win.C1FlexGrid.Classic.AllowUserResizeSettings.flexResizeNone
        Me.GRD_PressDensity.ColumnInfo = "10,1,0,0,0,95,Columns:"
        Me.GRD_PressDensity.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
        Me.GRD_PressDensity.ExtendLastCol = True
        Me.GRD_PressDensity.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_PressDensity.Location = New System.Drawing.Point(10, 17)
        Me.GRD_PressDensity.Name = "GRD_PressDensity"
        Me.GRD_PressDensity.NodeClosedPicture = Nothing
        Me.GRD_PressDensity.NodeOpenPicture = Nothing
        Me.GRD_PressDensity.OutlineCol = -1
        Me.GRD_PressDensity.Size = New System.Drawing.Size(150, 103)
        Me.GRD_PressDensity.TabBehavior = C1.Win.C1FlexGrid.Classic.TabBehaviorSettings.flexTabCells
        Me.GRD_PressDensity.TabIndex = 0
        Me.GRD_PressDensity.TreeColor = System.Drawing.Color.DarkGray
        '
        'LBL_PressDensityUnits
        '
        Me.LBL_PressDensityUnits.BackColor = System.Drawing.Color.Transparent
        Me.LBL_PressDensityUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_PressDensityUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_PressDensityUnits.Location = New System.Drawing.Point(10, 129)
        Me.LBL_PressDensityUnits.Name = "LBL_PressDensityUnits"
        Me.LBL_PressDensityUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_PressDensityUnits.Size = New System.Drawing.Size(148, 13)
        Me.LBL_PressDensityUnits.TabIndex = 2
        Me.LBL_PressDensityUnits.Text = "Pressure Units:"
        '
        'FRM_PoissonRatio
        '
        Me.FRM_PoissonRatio.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_PoissonRatio.Controls.Add(Me.TXT_PoissonRatio)
        Me.FRM_PoissonRatio.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_PoissonRatio.Location = New System.Drawing.Point(13, 322)
        Me.FRM_PoissonRatio.Name = "FRM_PoissonRatio"
        Me.FRM_PoissonRatio.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_PoissonRatio.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_PoissonRatio.Size = New System.Drawing.Size(205, 56)
        Me.FRM_PoissonRatio.TabIndex = 4
        Me.FRM_PoissonRatio.TabStop = False
        Me.FRM_PoissonRatio.Text = "Poi&sson Ratio"
        Me.FRM_PoissonRatio.Visible = False
        '
        'TXT_PoissonRatio
        '
        Me.TXT_PoissonRatio.AcceptsReturn = True
        Me.TXT_PoissonRatio.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_PoissonRatio.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_PoissonRatio.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_PoissonRatio.Location = New System.Drawing.Point(13, 21)
        Me.TXT_PoissonRatio.MaxLength = 0
        Me.TXT_PoissonRatio.Name = "TXT_PoissonRatio"
        Me.TXT_PoissonRatio.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_PoissonRatio.Size = New System.Drawing.Size(78, 20)
        Me.TXT_PoissonRatio.TabIndex = 0
        '
        'FRM_Constants
        '
        Me.FRM_Constants.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_Constants.Controls.Add(Me.BTN_FluidConstantsInfo)
        Me.FRM_Constants.Controls.Add(Me.GRD_FluidConstants)
        Me.FRM_Constants.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Constants.Location = New System.Drawing.Point(13, 7)
        Me.FRM_Constants.Name = "FRM_Constants"
        Me.FRM_Constants.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Constants.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Constants.Size = New System.Drawing.Size(310, 157)
        Me.FRM_Constants.TabIndex = 1
        Me.FRM_Constants.TabStop = False
        Me.FRM_Constants.Text = "Constants"
        Me.FRM_Constants.Visible = False
        '
        'GRD_FluidConstants
        '
        Me.GRD_FluidConstants.AllowUserResizing = C1.Win.C1FlexGrid.Classic.AllowUserResizeSettings.flexResizeNone
        Me.GRD_FluidConstants.ColumnInfo = "10,1,0,0,0,95,Columns:"
        Me.GRD_FluidConstants.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
        Me.GRD_FluidConstants.ExtendLastCol = True
        Me.GRD_FluidConstants.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_FluidConstants.Location = New System.Drawing.Point(10, 17)
        Me.GRD_FluidConstants.Name = "GRD_FluidConstants"
        Me.GRD_FluidConstants.NodeClosedPicture = Nothing
        Me.GRD_FluidConstants.NodeOpenPicture = Nothing
        Me.GRD_FluidConstants.OutlineCol = -1
        Me.GRD_FluidConstants.ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.Always
        Me.GRD_FluidConstants.Size = New System.Drawing.Size(291, 118)
        Me.GRD_FluidConstants.TabIndex = 101
        Me.GRD_FluidConstants.TreeColor = System.Drawing.Color.DarkGray
        '
        'TAB_Graph_0
        '
        Me.TAB_Graph_0.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_Graph_0.Appearance.PageClient.Options.UseBackColor = True
        Me.TAB_Graph_0.Controls.Add(Me.GRA_Curve_0)
        Me.TAB_Graph_0.Controls.Add(Me.PNL_Graph_0_Controls)
        Me.TAB_Graph_0.Name = "TAB_Graph_0"
        Me.TAB_Graph_0.Size = New System.Drawing.Size(777, 370)
        Me.TAB_Graph_0.TabVisible = True
        Me.TAB_Graph_0.Text = "Composite Graph"
        '
        'GRA_Curve_0
        '
        Me.GRA_Curve_0.AutoLayout = False
        Me.GRA_Curve_0.BackColor = System.Drawing.SystemColors.Control
        Me.GRA_Curve_0.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.GRA_Curve_0.Dock = System.Windows.Forms.DockStyle.Fill
        '
        'GRA_Curve_0.Legend
        '
        Me.GRA_Curve_0.Legend.Name = "Default Legend"
        Me.GRA_Curve_0.Location = New System.Drawing.Point(0, 0)
        Me.GRA_Curve_0.Name = "GRA_Curve_0"
        Me.GRA_Curve_0.SeriesSerializable = New DevExpress.XtraCharts.Series(-1) {}
        Me.GRA_Curve_0.Size = New System.Drawing.Size(777, 319)
        Me.GRA_Curve_0.TabIndex = 0
        ChartTitle1.Text = ""
        Me.GRA_Curve_0.Titles.AddRange(New DevExpress.XtraCharts.ChartTitle() {ChartTitle1})
        '
        'PNL_Graph_0_Controls
        '
        Me.PNL_Graph_0_Controls.BackColor = System.Drawing.SystemColors.Control
        Me.PNL_Graph_0_Controls.Controls.Add(Me.BTN_CustomGraph_0)
        Me.PNL_Graph_0_Controls.Controls.Add(Me.BTN_PrintGraph_0)
        Me.PNL_Graph_0_Controls.Controls.Add(Me.BTN_UpdateGraph_0)
        Me.PNL_Graph_0_Controls.Controls.Add(Me.TXT_MaxX_0)
        Me.PNL_Graph_0_Controls.Controls.Add(Me.LBL_MaxX_0)
        Me.PNL_Graph_0_Controls.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PNL_Graph_0_Controls.Location = New System.Drawing.Point(0, 319)
        Me.PNL_Graph_0_Controls.Name = "PNL_Graph_0_Controls"
        Me.PNL_Graph_0_Controls.Size = New System.Drawing.Size(777, 51)
        Me.PNL_Graph_0_Controls.TabIndex = 1
        '
        'BTN_CustomGraph_0
        '
        Me.BTN_CustomGraph_0.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_CustomGraph_0.Location = New System.Drawing.Point(643, 14)
        Me.BTN_CustomGraph_0.Name = "BTN_CustomGraph_0"
        Me.BTN_CustomGraph_0.Size = New System.Drawing.Size(120, 21)
        Me.BTN_CustomGraph_0.TabIndex = 4
        Me.BTN_CustomGraph_0.Text = "Customize Graph..."
        Me.BTN_CustomGraph_0.UseVisualStyleBackColor = True
        '
        'BTN_PrintGraph_0
        '
        Me.BTN_PrintGraph_0.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_PrintGraph_0.Location = New System.Drawing.Point(547, 15)
        Me.BTN_PrintGraph_0.Name = "BTN_PrintGraph_0"
        Me.BTN_PrintGraph_0.Size = New System.Drawing.Size(90, 21)
        Me.BTN_PrintGraph_0.TabIndex = 3
        Me.BTN_PrintGraph_0.Text = "Print Graph"
        Me.BTN_PrintGraph_0.UseVisualStyleBackColor = True
        '
        'BTN_UpdateGraph_0
        '
        Me.BTN_UpdateGraph_0.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_UpdateGraph_0.Location = New System.Drawing.Point(451, 15)
        Me.BTN_UpdateGraph_0.Name = "BTN_UpdateGraph_0"
        Me.BTN_UpdateGraph_0.Size = New System.Drawing.Size(90, 21)
        Me.BTN_UpdateGraph_0.TabIndex = 2
        Me.BTN_UpdateGraph_0.Text = "Update Graph"
        Me.BTN_UpdateGraph_0.UseVisualStyleBackColor = True
        '
        'TXT_MaxX_0
        '
        Me.TXT_MaxX_0.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TXT_MaxX_0.Location = New System.Drawing.Point(377, 16)
        Me.TXT_MaxX_0.Name = "TXT_MaxX_0"
        Me.TXT_MaxX_0.Size = New System.Drawing.Size(68, 20)
        Me.TXT_MaxX_0.TabIndex = 1
        '
        'LBL_MaxX_0
        '
        Me.LBL_MaxX_0.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LBL_MaxX_0.AutoSize = True
        Me.LBL_MaxX_0.Location = New System.Drawing.Point(279, 19)
        Me.LBL_MaxX_0.Name = "LBL_MaxX_0"
        Me.LBL_MaxX_0.Size = New System.Drawing.Size(92, 13)
        Me.LBL_MaxX_0.TabIndex = 0
        Me.LBL_MaxX_0.Text = "Max X-Axis Value:"
        '
        'TAB_Graph_1
        '
        Me.TAB_Graph_1.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_Graph_1.Appearance.PageClient.Options.UseBackColor = True
        Me.TAB_Graph_1.Controls.Add(Me.GRA_Curve_1)
        Me.TAB_Graph_1.Controls.Add(Me.PNL_Graph_1_Controls)
        Me.TAB_Graph_1.Name = "TAB_Graph_1"
        Me.TAB_Graph_1.Size = New System.Drawing.Size(777, 370)
        Me.TAB_Graph_1.TabVisible = True
        Me.TAB_Graph_1.Text = "Pump &Graph"
        '
        'GRA_Curve_1
        '
        Me.GRA_Curve_1.AutoLayout = False
        Me.GRA_Curve_1.BackColor = System.Drawing.SystemColors.Control
        Me.GRA_Curve_1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.GRA_Curve_1.Dock = System.Windows.Forms.DockStyle.Fill
        '
        'GRA_Curve_1.Legend
        '
        Me.GRA_Curve_1.Legend.Name = "Default Legend"
        Me.GRA_Curve_1.Location = New System.Drawing.Point(0, 0)
        Me.GRA_Curve_1.Name = "GRA_Curve_1"
        Me.GRA_Curve_1.SeriesSerializable = New DevExpress.XtraCharts.Series(-1) {}
        Me.GRA_Curve_1.Size = New System.Drawing.Size(777, 319)
        Me.GRA_Curve_1.TabIndex = 0
        ChartTitle6.Text = ""
        Me.GRA_Curve_1.Titles.AddRange(New DevExpress.XtraCharts.ChartTitle() {ChartTitle6})
        '
        'PNL_Graph_1_Controls
        '
        Me.PNL_Graph_1_Controls.BackColor = System.Drawing.SystemColors.Control
        Me.PNL_Graph_1_Controls.Controls.Add(Me.BTN_CustomGraph_1)
        Me.PNL_Graph_1_Controls.Controls.Add(Me.BTN_PrintGraph_1)
        Me.PNL_Graph_1_Controls.Controls.Add(Me.BTN_UpdateGraph_1)
        Me.PNL_Graph_1_Controls.Controls.Add(Me.TXT_MaxX_1)
        Me.PNL_Graph_1_Controls.Controls.Add(Me.LBL_MaxX_1)
        Me.PNL_Graph_1_Controls.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PNL_Graph_1_Controls.Location = New System.Drawing.Point(0, 319)
        Me.PNL_Graph_1_Controls.Name = "PNL_Graph_1_Controls"
        Me.PNL_Graph_1_Controls.Size = New System.Drawing.Size(777, 51)
        Me.PNL_Graph_1_Controls.TabIndex = 1
        '
        'BTN_CustomGraph_1
        '
        Me.BTN_CustomGraph_1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_CustomGraph_1.Location = New System.Drawing.Point(643, 14)
        Me.BTN_CustomGraph_1.Name = "BTN_CustomGraph_1"
        Me.BTN_CustomGraph_1.Size = New System.Drawing.Size(120, 21)
        Me.BTN_CustomGraph_1.TabIndex = 4
        Me.BTN_CustomGraph_1.Text = "Customize Graph..."
        Me.BTN_CustomGraph_1.UseVisualStyleBackColor = True
        '
        'BTN_PrintGraph_1
        '
        Me.BTN_PrintGraph_1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_PrintGraph_1.Location = New System.Drawing.Point(547, 15)
        Me.BTN_PrintGraph_1.Name = "BTN_PrintGraph_1"
        Me.BTN_PrintGraph_1.Size = New System.Drawing.Size(90, 21)
        Me.BTN_PrintGraph_1.TabIndex = 3
        Me.BTN_PrintGraph_1.Text = "Print Graph"
        Me.BTN_PrintGraph_1.UseVisualStyleBackColor = True
        '
        'BTN_UpdateGraph_1
        '
        Me.BTN_UpdateGraph_1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_UpdateGraph_1.Location = New System.Drawing.Point(451, 15)
        Me.BTN_UpdateGraph_1.Name = "BTN_UpdateGraph_1"
        Me.BTN_UpdateGraph_1.Size = New System.Drawing.Size(90, 21)
        Me.BTN_UpdateGraph_1.TabIndex = 2
        Me.BTN_UpdateGraph_1.Text = "Update Graph"
        Me.BTN_UpdateGraph_1.UseVisualStyleBackColor = True
        '
        'TXT_MaxX_1
        '
        Me.TXT_MaxX_1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TXT_MaxX_1.Location = New System.Drawing.Point(377, 16)
        Me.TXT_MaxX_1.Name = "TXT_MaxX_1"
        Me.TXT_MaxX_1.Size = New System.Drawing.Size(68, 20)
        Me.TXT_MaxX_1.TabIndex = 1
        '
        'LBL_MaxX_1
        '
        Me.LBL_MaxX_1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LBL_MaxX_1.AutoSize = True
        Me.LBL_MaxX_1.Location = New System.Drawing.Point(279, 19)
        Me.LBL_MaxX_1.Name = "LBL_MaxX_1"
        Me.LBL_MaxX_1.Size = New System.Drawing.Size(92, 13)
        Me.LBL_MaxX_1.TabIndex = 0
        Me.LBL_MaxX_1.Text = "Max X-Axis Value:"
        '
        'TAB_Graph_2
        '
        Me.TAB_Graph_2.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_Graph_2.Appearance.PageClient.Options.UseBackColor = True
        Me.TAB_Graph_2.Controls.Add(Me.GRA_Curve_2)
        Me.TAB_Graph_2.Controls.Add(Me.PNL_Graph_2_Controls)
        Me.TAB_Graph_2.Name = "TAB_Graph_2"
        Me.TAB_Graph_2.Size = New System.Drawing.Size(777, 370)
        Me.TAB_Graph_2.TabVisible = True
        Me.TAB_Graph_2.Text = "NPSH Graph"
        '
        'GRA_Curve_2
        '
        Me.GRA_Curve_2.AutoLayout = False
        Me.GRA_Curve_2.BackColor = System.Drawing.SystemColors.Control
        Me.GRA_Curve_2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.GRA_Curve_2.Dock = System.Windows.Forms.DockStyle.Fill
        '
        'GRA_Curve_2.Legend
        '
        Me.GRA_Curve_2.Legend.Name = "Default Legend"
        Me.GRA_Curve_2.Location = New System.Drawing.Point(0, 0)
        Me.GRA_Curve_2.Name = "GRA_Curve_2"
        Me.GRA_Curve_2.SeriesSerializable = New DevExpress.XtraCharts.Series(-1) {}
        Me.GRA_Curve_2.Size = New System.Drawing.Size(777, 319)
        Me.GRA_Curve_2.TabIndex = 99
        ChartTitle2.Text = ""
        Me.GRA_Curve_2.Titles.AddRange(New DevExpress.XtraCharts.ChartTitle() {ChartTitle2})
        '
        'PNL_Graph_2_Controls
        '
        Me.PNL_Graph_2_Controls.BackColor = System.Drawing.SystemColors.Control
        Me.PNL_Graph_2_Controls.Controls.Add(Me.BTN_CustomGraph_2)
        Me.PNL_Graph_2_Controls.Controls.Add(Me.BTN_PrintGraph_2)
        Me.PNL_Graph_2_Controls.Controls.Add(Me.BTN_UpdateGraph_2)
        Me.PNL_Graph_2_Controls.Controls.Add(Me.TXT_MaxX_2)
        Me.PNL_Graph_2_Controls.Controls.Add(Me.LBL_MaxX_2)
        Me.PNL_Graph_2_Controls.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PNL_Graph_2_Controls.Location = New System.Drawing.Point(0, 319)
        Me.PNL_Graph_2_Controls.Name = "PNL_Graph_2_Controls"
        Me.PNL_Graph_2_Controls.Size = New System.Drawing.Size(777, 51)
        Me.PNL_Graph_2_Controls.TabIndex = 100
        '
        'BTN_CustomGraph_2
        '
        Me.BTN_CustomGraph_2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_CustomGraph_2.Location = New System.Drawing.Point(643, 14)
        Me.BTN_CustomGraph_2.Name = "BTN_CustomGraph_2"
        Me.BTN_CustomGraph_2.Size = New System.Drawing.Size(120, 21)
        Me.BTN_CustomGraph_2.TabIndex = 4
        Me.BTN_CustomGraph_2.Text = "Customize Graph..."
        Me.BTN_CustomGraph_2.UseVisualStyleBackColor = True
        '
        'BTN_PrintGraph_2
        '
        Me.BTN_PrintGraph_2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_PrintGraph_2.Location = New System.Drawing.Point(547, 15)
        Me.BTN_PrintGraph_2.Name = "BTN_PrintGraph_2"
        Me.BTN_PrintGraph_2.Size = New System.Drawing.Size(90, 21)
        Me.BTN_PrintGraph_2.TabIndex = 3
        Me.BTN_PrintGraph_2.Text = "Print Graph"
        Me.BTN_PrintGraph_2.UseVisualStyleBackColor = True
        '
        'BTN_UpdateGraph_2
        '
        Me.BTN_UpdateGraph_2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_UpdateGraph_2.Location = New System.Drawing.Point(451, 15)
        Me.BTN_UpdateGraph_2.Name = "BTN_UpdateGraph_2"
        Me.BTN_UpdateGraph_2.Size = New System.Drawing.Size(90, 21)
        Me.BTN_UpdateGraph_2.TabIndex = 2
        Me.BTN_UpdateGraph_2.Text = "Update Graph"
        Me.BTN_UpdateGraph_2.UseVisualStyleBackColor = True
        '
        'TXT_MaxX_2
        '
        Me.TXT_MaxX_2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TXT_MaxX_2.Location = New System.Drawing.Point(377, 16)
        Me.TXT_MaxX_2.Name = "TXT_MaxX_2"
        Me.TXT_MaxX_2.Size = New System.Drawing.Size(68, 20)
        Me.TXT_MaxX_2.TabIndex = 1
        '
        'LBL_MaxX_2
        '
        Me.LBL_MaxX_2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LBL_MaxX_2.AutoSize = True
        Me.LBL_MaxX_2.Location = New System.Drawing.Point(279, 19)
        Me.LBL_MaxX_2.Name = "LBL_MaxX_2"
        Me.LBL_MaxX_2.Size = New System.Drawing.Size(92, 13)
        Me.LBL_MaxX_2.TabIndex = 0
        Me.LBL_MaxX_2.Text = "Max X-Axis Value:"
        '
        'TAB_Graph_3
        '
        Me.TAB_Graph_3.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_Graph_3.Appearance.PageClient.Options.UseBackColor = True
        Me.TAB_Graph_3.Controls.Add(Me.GRA_Curve_3)
        Me.TAB_Graph_3.Controls.Add(Me.PNL_Graph_3_Controls)
        Me.TAB_Graph_3.Name = "TAB_Graph_3"
        Me.TAB_Graph_3.Size = New System.Drawing.Size(777, 370)
        Me.TAB_Graph_3.TabVisible = True
        Me.TAB_Graph_3.Text = "Efficiency Graph"
        '
        'GRA_Curve_3
        '
        Me.GRA_Curve_3.AutoLayout = False
        Me.GRA_Curve_3.BackColor = System.Drawing.SystemColors.Control
        Me.GRA_Curve_3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.GRA_Curve_3.Dock = System.Windows.Forms.DockStyle.Fill
        '
        'GRA_Curve_3.Legend
        '
        Me.GRA_Curve_3.Legend.Name = "Default Legend"
        Me.GRA_Curve_3.Location = New System.Drawing.Point(0, 0)
        Me.GRA_Curve_3.Name = "GRA_Curve_3"
        Me.GRA_Curve_3.SeriesSerializable = New DevExpress.XtraCharts.Series(-1) {}
        Me.GRA_Curve_3.Size = New System.Drawing.Size(777, 319)
        Me.GRA_Curve_3.TabIndex = 99
        ChartTitle3.Text = ""
        Me.GRA_Curve_3.Titles.AddRange(New DevExpress.XtraCharts.ChartTitle() {ChartTitle3})
        '
        'PNL_Graph_3_Controls
        '
        Me.PNL_Graph_3_Controls.BackColor = System.Drawing.SystemColors.Control
        Me.PNL_Graph_3_Controls.Controls.Add(Me.BTN_CustomGraph_3)
        Me.PNL_Graph_3_Controls.Controls.Add(Me.BTN_PrintGraph_3)
        Me.PNL_Graph_3_Controls.Controls.Add(Me.BTN_UpdateGraph_3)
        Me.PNL_Graph_3_Controls.Controls.Add(Me.TXT_MaxX_3)
        Me.PNL_Graph_3_Controls.Controls.Add(Me.LBL_MaxX_3)
        Me.PNL_Graph_3_Controls.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PNL_Graph_3_Controls.Location = New System.Drawing.Point(0, 319)
        Me.PNL_Graph_3_Controls.Name = "PNL_Graph_3_Controls"
        Me.PNL_Graph_3_Controls.Size = New System.Drawing.Size(777, 51)
        Me.PNL_Graph_3_Controls.TabIndex = 100
        '
        'BTN_CustomGraph_3
        '
        Me.BTN_CustomGraph_3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_CustomGraph_3.Location = New System.Drawing.Point(643, 14)
        Me.BTN_CustomGraph_3.Name = "BTN_CustomGraph_3"
        Me.BTN_CustomGraph_3.Size = New System.Drawing.Size(120, 21)
        Me.BTN_CustomGraph_3.TabIndex = 4
        Me.BTN_CustomGraph_3.Text = "Customize Graph..."
        Me.BTN_CustomGraph_3.UseVisualStyleBackColor = True
        '
        'BTN_PrintGraph_3
        '
        Me.BTN_PrintGraph_3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_PrintGraph_3.Location = New System.Drawing.Point(547, 15)
        Me.BTN_PrintGraph_3.Name = "BTN_PrintGraph_3"
        Me.BTN_PrintGraph_3.Size = New System.Drawing.Size(90, 21)
        Me.BTN_PrintGraph_3.TabIndex = 3
        Me.BTN_PrintGraph_3.Text = "Print Graph"
        Me.BTN_PrintGraph_3.UseVisualStyleBackColor = True
        '
        'BTN_UpdateGraph_3
        '
        Me.BTN_UpdateGraph_3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_UpdateGraph_3.Location = New System.Drawing.Point(451, 15)
        Me.BTN_UpdateGraph_3.Name = "BTN_UpdateGraph_3"
        Me.BTN_UpdateGraph_3.Size = New System.Drawing.Size(90, 21)
        Me.BTN_UpdateGraph_3.TabIndex = 2
        Me.BTN_UpdateGraph_3.Text = "Update Graph"
        Me.BTN_UpdateGraph_3.UseVisualStyleBackColor = True
        '
        'TXT_MaxX_3
        '
        Me.TXT_MaxX_3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TXT_MaxX_3.Location = New System.Drawing.Point(377, 16)
        Me.TXT_MaxX_3.Name = "TXT_MaxX_3"
        Me.TXT_MaxX_3.Size = New System.Drawing.Size(68, 20)
        Me.TXT_MaxX_3.TabIndex = 1
        '
        'LBL_MaxX_3
        '
        Me.LBL_MaxX_3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LBL_MaxX_3.AutoSize = True
        Me.LBL_MaxX_3.Location = New System.Drawing.Point(279, 19)
        Me.LBL_MaxX_3.Name = "LBL_MaxX_3"
        Me.LBL_MaxX_3.Size = New System.Drawing.Size(92, 13)
        Me.LBL_MaxX_3.TabIndex = 0
        Me.LBL_MaxX_3.Text = "Max X-Axis Value:"
        '
        'TAB_Graph_4
        '
        Me.TAB_Graph_4.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_Graph_4.Appearance.PageClient.Options.UseBackColor = True
        Me.TAB_Graph_4.Controls.Add(Me.GRA_Curve_4)
        Me.TAB_Graph_4.Controls.Add(Me.PNL_Graph_4_Controls)
        Me.TAB_Graph_4.Name = "TAB_Graph_4"
        Me.TAB_Graph_4.Size = New System.Drawing.Size(777, 370)
        Me.TAB_Graph_4.TabVisible = True
        Me.TAB_Graph_4.Text = "Tab 7"
        '
        'GRA_Curve_4
        '
        Me.GRA_Curve_4.AutoLayout = False
        Me.GRA_Curve_4.BackColor = System.Drawing.SystemColors.Control
        Me.GRA_Curve_4.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.GRA_Curve_4.Dock = System.Windows.Forms.DockStyle.Fill
        '
        'GRA_Curve_4.Legend
        '
        Me.GRA_Curve_4.Legend.Name = "Default Legend"
        Me.GRA_Curve_4.Location = New System.Drawing.Point(0, 0)
        Me.GRA_Curve_4.Name = "GRA_Curve_4"
        Me.GRA_Curve_4.SeriesSerializable = New DevExpress.XtraCharts.Series(-1) {}
        Me.GRA_Curve_4.Size = New System.Drawing.Size(777, 319)
        Me.GRA_Curve_4.TabIndex = 99
        ChartTitle4.Text = ""
        Me.GRA_Curve_4.Titles.AddRange(New DevExpress.XtraCharts.ChartTitle() {ChartTitle4})
        '
        'PNL_Graph_4_Controls
        '
        Me.PNL_Graph_4_Controls.BackColor = System.Drawing.SystemColors.Control
        Me.PNL_Graph_4_Controls.Controls.Add(Me.BTN_CustomGraph_4)
        Me.PNL_Graph_4_Controls.Controls.Add(Me.BTN_PrintGraph_4)
        Me.PNL_Graph_4_Controls.Controls.Add(Me.BTN_UpdateGraph_4)
        Me.PNL_Graph_4_Controls.Controls.Add(Me.TXT_MaxX_4)
        Me.PNL_Graph_4_Controls.Controls.Add(Me.LBL_MaxX_4)
        Me.PNL_Graph_4_Controls.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PNL_Graph_4_Controls.Location = New System.Drawing.Point(0, 319)
        Me.PNL_Graph_4_Controls.Name = "PNL_Graph_4_Controls"
        Me.PNL_Graph_4_Controls.Size = New System.Drawing.Size(777, 51)
        Me.PNL_Graph_4_Controls.TabIndex = 100
        '
        'BTN_CustomGraph_4
        '
        Me.BTN_CustomGraph_4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_CustomGraph_4.Location = New System.Drawing.Point(643, 14)
        Me.BTN_CustomGraph_4.Name = "BTN_CustomGraph_4"
        Me.BTN_CustomGraph_4.Size = New System.Drawing.Size(120, 21)
        Me.BTN_CustomGraph_4.TabIndex = 4
        Me.BTN_CustomGraph_4.Text = "Customize Graph..."
        Me.BTN_CustomGraph_4.UseVisualStyleBackColor = True
        '
        'BTN_PrintGraph_4
        '
        Me.BTN_PrintGraph_4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_PrintGraph_4.Location = New System.Drawing.Point(547, 15)
        Me.BTN_PrintGraph_4.Name = "BTN_PrintGraph_4"
        Me.BTN_PrintGraph_4.Size = New System.Drawing.Size(90, 21)
        Me.BTN_PrintGraph_4.TabIndex = 3
        Me.BTN_PrintGraph_4.Text = "Print Graph"
        Me.BTN_PrintGraph_4.UseVisualStyleBackColor = True
        '
        'BTN_UpdateGraph_4
        '
        Me.BTN_UpdateGraph_4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_UpdateGraph_4.Location = New System.Drawing.Point(451, 15)
        Me.BTN_UpdateGraph_4.Name = "BTN_UpdateGraph_4"
        Me.BTN_UpdateGraph_4.Size = New System.Drawing.Size(90, 21)
        Me.BTN_UpdateGraph_4.TabIndex = 2
        Me.BTN_UpdateGraph_4.Text = "Update Graph"
        Me.BTN_UpdateGraph_4.UseVisualStyleBackColor = True
        '
        'TXT_MaxX_4
        '
        Me.TXT_MaxX_4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TXT_MaxX_4.Location = New System.Drawing.Point(377, 16)
        Me.TXT_MaxX_4.Name = "TXT_MaxX_4"
        Me.TXT_MaxX_4.Size = New System.Drawing.Size(68, 20)
        Me.TXT_MaxX_4.TabIndex = 1
        '
        'LBL_MaxX_4
        '
        Me.LBL_MaxX_4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LBL_MaxX_4.AutoSize = True
        Me.LBL_MaxX_4.Location = New System.Drawing.Point(279, 19)
        Me.LBL_MaxX_4.Name = "LBL_MaxX_4"
        Me.LBL_MaxX_4.Size = New System.Drawing.Size(92, 13)
        Me.LBL_MaxX_4.TabIndex = 0
        Me.LBL_MaxX_4.Text = "Max X-Axis Value:"
        '
        'TAB_Graph_5
        '
        Me.TAB_Graph_5.Controls.Add(Me.GRA_Curve_5)
        Me.TAB_Graph_5.Controls.Add(Me.PNL_Graph_5_Controls)
        Me.TAB_Graph_5.Name = "TAB_Graph_5"
        Me.TAB_Graph_5.Size = New System.Drawing.Size(777, 370)
        Me.TAB_Graph_5.TabVisible = True
        Me.TAB_Graph_5.Text = "Tab 8"
        '
        'GRA_Curve_5
        '
        Me.GRA_Curve_5.AutoLayout = False
        Me.GRA_Curve_5.BackColor = System.Drawing.SystemColors.Control
        Me.GRA_Curve_5.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.GRA_Curve_5.Dock = System.Windows.Forms.DockStyle.Fill
        '
        'GRA_Curve_5.Legend
        '
        Me.GRA_Curve_5.Legend.Name = "Default Legend"
        Me.GRA_Curve_5.Location = New System.Drawing.Point(0, 0)
        Me.GRA_Curve_5.Name = "GRA_Curve_5"
        Me.GRA_Curve_5.SeriesSerializable = New DevExpress.XtraCharts.Series(-1) {}
        Me.GRA_Curve_5.Size = New System.Drawing.Size(777, 319)
        Me.GRA_Curve_5.TabIndex = 102
        ChartTitle5.Text = ""
        Me.GRA_Curve_5.Titles.AddRange(New DevExpress.XtraCharts.ChartTitle() {ChartTitle5})
        '
        'PNL_Graph_5_Controls
        '
        Me.PNL_Graph_5_Controls.BackColor = System.Drawing.SystemColors.Control
        Me.PNL_Graph_5_Controls.Controls.Add(Me.BTN_CustomGraph_5)
        Me.PNL_Graph_5_Controls.Controls.Add(Me.BTN_PrintGraph_5)
        Me.PNL_Graph_5_Controls.Controls.Add(Me.BTN_UpdateGraph_5)
        Me.PNL_Graph_5_Controls.Controls.Add(Me.TXT_MaxX_5)
        Me.PNL_Graph_5_Controls.Controls.Add(Me.LBL_MaxX_5)
        Me.PNL_Graph_5_Controls.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PNL_Graph_5_Controls.Location = New System.Drawing.Point(0, 319)
        Me.PNL_Graph_5_Controls.Name = "PNL_Graph_5_Controls"
        Me.PNL_Graph_5_Controls.Size = New System.Drawing.Size(777, 51)
        Me.PNL_Graph_5_Controls.TabIndex = 101
        '
        'BTN_CustomGraph_5
        '
        Me.BTN_CustomGraph_5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_CustomGraph_5.Location = New System.Drawing.Point(643, 14)
        Me.BTN_CustomGraph_5.Name = "BTN_CustomGraph_5"
        Me.BTN_CustomGraph_5.Size = New System.Drawing.Size(120, 21)
        Me.BTN_CustomGraph_5.TabIndex = 4
        Me.BTN_CustomGraph_5.Text = "Customize Graph..."
        Me.BTN_CustomGraph_5.UseVisualStyleBackColor = True
        '
        'BTN_PrintGraph_5
        '
        Me.BTN_PrintGraph_5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_PrintGraph_5.Location = New System.Drawing.Point(547, 15)
        Me.BTN_PrintGraph_5.Name = "BTN_PrintGraph_5"
        Me.BTN_PrintGraph_5.Size = New System.Drawing.Size(90, 21)
        Me.BTN_PrintGraph_5.TabIndex = 3
        Me.BTN_PrintGraph_5.Text = "Print Graph"
        Me.BTN_PrintGraph_5.UseVisualStyleBackColor = True
        '
        'BTN_UpdateGraph_5
        '
        Me.BTN_UpdateGraph_5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_UpdateGraph_5.Location = New System.Drawing.Point(451, 15)

    End Sub

End Class
