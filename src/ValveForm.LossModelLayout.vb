#Region "Imports"
Imports System.Drawing.Design
Imports System.ComponentModel
Imports System.Math
Imports EGIS.ShapeFileLib
Imports System.Collections.Generic
Imports ArrowViewer

#End Region

Partial Friend Class ValveForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm, JUNCTION.iSpecWinCurveData, JUNCTION.iCommonJunctionTransientform, JUNCTION.iSpecWinOptimization

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ValveForm))
        Dim ChartTitle1 As DevExpress.XtraCharts.ChartTitle = New DevExpress.XtraCharts.ChartTitle()
        Dim ChartTitle2 As DevExpress.XtraCharts.ChartTitle = New DevExpress.XtraCharts.ChartTitle()
        Me.BTN_ScaleMultiplier.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_ScaleMultiplier.Size = New System.Drawing.Size(129, 23)
        Me.BTN_ScaleMultiplier.TabIndex = 5
        Me.BTN_ScaleMultiplier.Text = "&Calculate Multipliers"
        Me.BTN_ScaleMultiplier.UseVisualStyleBackColor = False
        '
        'TAB_Curve_Graph
        '
        Me.TAB_Curve_Graph.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_Curve_Graph.Appearance.PageClient.Options.UseBackColor = True
        Me.TAB_Curve_Graph.Controls.Add(Me.Panel2)
        Me.TAB_Curve_Graph.Name = "TAB_Curve_Graph"
        Me.TAB_Curve_Graph.Size = New System.Drawing.Size(418, 141)
        Me.TAB_Curve_Graph.TabVisible = True
        Me.TAB_Curve_Graph.Text = "  &Graph  "
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.SystemColors.Control
        Me.Panel2.Controls.Add(Me.GRA_Curve)
        Me.Panel2.Controls.Add(Me.LBL_MaxAxis)
        Me.Panel2.Controls.Add(Me.TXT_MaxAxisValue)
        Me.Panel2.Controls.Add(Me.BTN_UpdateGraph)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(418, 141)
        Me.Panel2.TabIndex = 224
        '
        'GRA_Curve
        '
        Me.GRA_Curve.AutoLayout = False
        Me.GRA_Curve.BackColor = System.Drawing.SystemColors.Window
        Me.GRA_Curve.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.GRA_Curve.Legend.Name = "Default Legend"
        Me.GRA_Curve.Location = New System.Drawing.Point(9, 30)
        Me.GRA_Curve.Name = "GRA_Curve"
        Me.GRA_Curve.SeriesSerializable = New DevExpress.XtraCharts.Series(-1) {}
        Me.GRA_Curve.Size = New System.Drawing.Size(405, 102)
        Me.GRA_Curve.TabIndex = 71
        ChartTitle1.Text = ""
        ChartTitle2.Text = ""
        Me.GRA_Curve.Titles.AddRange(New DevExpress.XtraCharts.ChartTitle() {ChartTitle1, ChartTitle2})
        '
        'LBL_MaxAxis
        '
        Me.LBL_MaxAxis.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_MaxAxis.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_MaxAxis.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_MaxAxis.Location = New System.Drawing.Point(1, 6)
        Me.LBL_MaxAxis.Name = "LBL_MaxAxis"
        Me.LBL_MaxAxis.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_MaxAxis.Size = New System.Drawing.Size(101, 12)
        Me.LBL_MaxAxis.TabIndex = 68
        Me.LBL_MaxAxis.Text = "Max &X-Axis Value:"
        Me.LBL_MaxAxis.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TXT_MaxAxisValue
        '
        Me.TXT_MaxAxisValue.AcceptsReturn = True
        Me.TXT_MaxAxisValue.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_MaxAxisValue.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_MaxAxisValue.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_MaxAxisValue.Location = New System.Drawing.Point(108, 2)
        Me.TXT_MaxAxisValue.MaxLength = 0
        Me.TXT_MaxAxisValue.Name = "TXT_MaxAxisValue"
        Me.TXT_MaxAxisValue.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_MaxAxisValue.Size = New System.Drawing.Size(61, 21)
        Me.TXT_MaxAxisValue.TabIndex = 69
        '
        'BTN_UpdateGraph
        '
        Me.BTN_UpdateGraph.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_UpdateGraph.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_UpdateGraph.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_UpdateGraph.Location = New System.Drawing.Point(177, 2)
        Me.BTN_UpdateGraph.Name = "BTN_UpdateGraph"
        Me.BTN_UpdateGraph.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_UpdateGraph.Size = New System.Drawing.Size(110, 21)
        Me.BTN_UpdateGraph.TabIndex = 70
        Me.BTN_UpdateGraph.Text = "Up&date Graph"
        Me.BTN_UpdateGraph.UseVisualStyleBackColor = False
        '
        'TAB_Curve_ParametersAndConstants
        '
        Me.TAB_Curve_ParametersAndConstants.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_Curve_ParametersAndConstants.Appearance.PageClient.Options.UseBackColor = True
        Me.TAB_Curve_ParametersAndConstants.Controls.Add(Me.Panel3)
        Me.TAB_Curve_ParametersAndConstants.Name = "TAB_Curve_ParametersAndConstants"
        Me.TAB_Curve_ParametersAndConstants.Size = New System.Drawing.Size(418, 141)
        Me.TAB_Curve_ParametersAndConstants.TabVisible = True
        Me.TAB_Curve_ParametersAndConstants.Text = "  Parameter&s and Constants   "
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.SystemColors.Control
        Me.Panel3.Controls.Add(Me.GRD_Constants)
        Me.Panel3.Controls.Add(Me.IMG_Equation)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(418, 141)
        Me.Panel3.TabIndex = 224
        '
        'GRD_Constants
        '
        Me.GRD_Constants.Cols = 2
        Me.GRD_Constants.ColumnInfo = "2,1,0,0,0,100,Columns:"
        Me.GRD_Constants.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
        Me.GRD_Constants.ExtendLastCol = True
        Me.GRD_Constants.FixedRows = 0
        Me.GRD_Constants.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.GRD_Constants.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_Constants.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.GRD_Constants.Location = New System.Drawing.Point(15, 45)
        Me.GRD_Constants.Name = "GRD_Constants"
        Me.GRD_Constants.NodeClosedPicture = Nothing
        Me.GRD_Constants.NodeOpenPicture = Nothing
        Me.GRD_Constants.OutlineCol = -1
        Me.GRD_Constants.ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.Always
        Me.GRD_Constants.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
        Me.GRD_Constants.Size = New System.Drawing.Size(381, 86)
        Me.GRD_Constants.StyleInfo = resources.GetString("GRD_Constants.StyleInfo")
        Me.GRD_Constants.TabIndex = 72
        Me.GRD_Constants.TreeColor = System.Drawing.Color.DarkGray
        '
        'IMG_Equation
        '
        Me.IMG_Equation.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.IMG_Equation.Cursor = System.Windows.Forms.Cursors.Default
        Me.IMG_Equation.Location = New System.Drawing.Point(15, 7)
        Me.IMG_Equation.Name = "IMG_Equation"
        Me.IMG_Equation.Size = New System.Drawing.Size(162, 22)
        Me.IMG_Equation.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.IMG_Equation.TabIndex = 73
        Me.IMG_Equation.TabStop = False
        '
        'LBL_EquivLengthModified_Units
        '
        Me.LBL_EquivLengthModified_Units.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_EquivLengthModified_Units.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_EquivLengthModified_Units.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_EquivLengthModified_Units.Location = New System.Drawing.Point(706, 424)
        Me.LBL_EquivLengthModified_Units.Name = "LBL_EquivLengthModified_Units"
        Me.LBL_EquivLengthModified_Units.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_EquivLengthModified_Units.Size = New System.Drawing.Size(40, 15)
        Me.LBL_EquivLengthModified_Units.TabIndex = 39
        Me.LBL_EquivLengthModified_Units.Text = "feet"
        '
        'LBL_EquivLengthTable_Units
        '
        Me.LBL_EquivLengthTable_Units.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_EquivLengthTable_Units.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_EquivLengthTable_Units.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_EquivLengthTable_Units.Location = New System.Drawing.Point(706, 401)
        Me.LBL_EquivLengthTable_Units.Name = "LBL_EquivLengthTable_Units"
        Me.LBL_EquivLengthTable_Units.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_EquivLengthTable_Units.Size = New System.Drawing.Size(40, 15)
        Me.LBL_EquivLengthTable_Units.TabIndex = 36
        Me.LBL_EquivLengthTable_Units.Text = "meters"
        '
        'TXT_Loss3
        '
        Me.TXT_Loss3.AcceptsReturn = True
        Me.TXT_Loss3.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_Loss3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_Loss3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_Loss3.Location = New System.Drawing.Point(623, 422)
        Me.TXT_Loss3.MaxLength = 0
        Me.TXT_Loss3.Name = "TXT_Loss3"
        Me.TXT_Loss3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_Loss3.Size = New System.Drawing.Size(67, 21)
        Me.TXT_Loss3.TabIndex = 38
        '
        'TXT_Loss2
        '
        Me.TXT_Loss2.AcceptsReturn = True
        Me.TXT_Loss2.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_Loss2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_Loss2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_Loss2.Location = New System.Drawing.Point(623, 399)
        Me.TXT_Loss2.MaxLength = 0
        Me.TXT_Loss2.Name = "TXT_Loss2"
        Me.TXT_Loss2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_Loss2.Size = New System.Drawing.Size(67, 21)
        Me.TXT_Loss2.TabIndex = 35
        '
        'CHK_RedPortLoss
        '
        Me.CHK_RedPortLoss.AutoSize = True
        Me.CHK_RedPortLoss.Location = New System.Drawing.Point(353, 257)
        Me.CHK_RedPortLoss.Name = "CHK_RedPortLoss"
        Me.CHK_RedPortLoss.Size = New System.Drawing.Size(126, 17)
        Me.CHK_RedPortLoss.TabIndex = 26
        Me.CHK_RedPortLoss.Text = "Reduced Port Losses"
        Me.CHK_RedPortLoss.UseVisualStyleBackColor = True
        '
        'FRM_RedPortLoss
        '
        Me.FRM_RedPortLoss.Controls.Add(Me.CMB_RedPortUnits)
        Me.FRM_RedPortLoss.Controls.Add(Me.CMB_RedPortType)
        Me.FRM_RedPortLoss.Controls.Add(Me.LBL_RedPortType)
        Me.FRM_RedPortLoss.Controls.Add(Me.LBL_OutletAngle)
        Me.FRM_RedPortLoss.Controls.Add(Me.LBL_InletAngle)
        Me.FRM_RedPortLoss.Controls.Add(Me.LBL_PortDia)
        Me.FRM_RedPortLoss.Controls.Add(Me.CHK_AngleSame)
        Me.FRM_RedPortLoss.Controls.Add(Me.TXT_OutletAngle)
        Me.FRM_RedPortLoss.Controls.Add(Me.TXT_InletAngle)
        Me.FRM_RedPortLoss.Controls.Add(Me.TXT_PortDia)
        Me.FRM_RedPortLoss.Controls.Add(Me.IMG_RedPortType)
        Me.FRM_RedPortLoss.Enabled = False
        Me.FRM_RedPortLoss.Location = New System.Drawing.Point(341, 258)
        Me.FRM_RedPortLoss.Name = "FRM_RedPortLoss"
        Me.FRM_RedPortLoss.Size = New System.Drawing.Size(398, 135)
        Me.FRM_RedPortLoss.TabIndex = 25
        Me.FRM_RedPortLoss.TabStop = False
        '
        'CMB_RedPortUnits
        '
        Me.CMB_RedPortUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_RedPortUnits.FormattingEnabled = True
        Me.CMB_RedPortUnits.Location = New System.Drawing.Point(170, 50)
        Me.CMB_RedPortUnits.Name = "CMB_RedPortUnits"
        Me.CMB_RedPortUnits.Size = New System.Drawing.Size(91, 21)
        Me.CMB_RedPortUnits.TabIndex = 4
        '
        'CMB_RedPortType
        '
        Me.CMB_RedPortType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_RedPortType.FormattingEnabled = True
        Me.CMB_RedPortType.Location = New System.Drawing.Point(104, 24)
        Me.CMB_RedPortType.Name = "CMB_RedPortType"
        Me.CMB_RedPortType.Size = New System.Drawing.Size(157, 21)
        Me.CMB_RedPortType.TabIndex = 1
        '
        'LBL_RedPortType
        '
        Me.LBL_RedPortType.AutoSize = True
        Me.LBL_RedPortType.Location = New System.Drawing.Point(6, 28)
        Me.LBL_RedPortType.Name = "LBL_RedPortType"
        Me.LBL_RedPortType.Size = New System.Drawing.Size(64, 13)
        Me.LBL_RedPortType.TabIndex = 0
        Me.LBL_RedPortType.Text = "Valve Type:"
        '
        'LBL_OutletAngle
        '
        Me.LBL_OutletAngle.AutoSize = True
        Me.LBL_OutletAngle.Location = New System.Drawing.Point(6, 103)
        Me.LBL_OutletAngle.Name = "LBL_OutletAngle"
        Me.LBL_OutletAngle.Size = New System.Drawing.Size(71, 13)
        Me.LBL_OutletAngle.TabIndex = 7
        Me.LBL_OutletAngle.Text = "Outlet Angle:"
        '
        'LBL_InletAngle
        '
        Me.LBL_InletAngle.AutoSize = True
        Me.LBL_InletAngle.Location = New System.Drawing.Point(6, 79)
        Me.LBL_InletAngle.Name = "LBL_InletAngle"
        Me.LBL_InletAngle.Size = New System.Drawing.Size(63, 13)
        Me.LBL_InletAngle.TabIndex = 5
        Me.LBL_InletAngle.Text = "Inlet Angle:"
        '
        'LBL_PortDia
        '
        Me.LBL_PortDia.AutoSize = True
        Me.LBL_PortDia.Location = New System.Drawing.Point(6, 54)
        Me.LBL_PortDia.Name = "LBL_PortDia"
        Me.LBL_PortDia.Size = New System.Drawing.Size(100, 13)
        Me.LBL_PortDia.TabIndex = 2
        Me.LBL_PortDia.Text = "Port Diameter (d1):"
        '
        'CHK_AngleSame
        '
        Me.CHK_AngleSame.AutoSize = True
        Me.CHK_AngleSame.Location = New System.Drawing.Point(171, 101)
        Me.CHK_AngleSame.Name = "CHK_AngleSame"
        Me.CHK_AngleSame.Size = New System.Drawing.Size(91, 17)
        Me.CHK_AngleSame.TabIndex = 9
        Me.CHK_AngleSame.Text = "Same as Inlet"
        Me.CHK_AngleSame.UseVisualStyleBackColor = True
        '
        'TXT_OutletAngle
        '
        Me.TXT_OutletAngle.Location = New System.Drawing.Point(104, 99)
        Me.TXT_OutletAngle.Name = "TXT_OutletAngle"
        Me.TXT_OutletAngle.Size = New System.Drawing.Size(63, 21)
        Me.TXT_OutletAngle.TabIndex = 8
        '
        'TXT_InletAngle
        '
        Me.TXT_InletAngle.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_InletAngle.Location = New System.Drawing.Point(104, 75)
        Me.TXT_InletAngle.Name = "TXT_InletAngle"
        Me.TXT_InletAngle.Size = New System.Drawing.Size(63, 21)
        Me.TXT_InletAngle.TabIndex = 6
        '
        'TXT_PortDia
        '
        Me.TXT_PortDia.AcceptsReturn = True
        Me.TXT_PortDia.Location = New System.Drawing.Point(104, 50)
        Me.TXT_PortDia.Name = "TXT_PortDia"
        Me.TXT_PortDia.Size = New System.Drawing.Size(63, 21)
        Me.TXT_PortDia.TabIndex = 3
        '
        'IMG_RedPortType
        '
        Me.IMG_RedPortType.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.IMG_RedPortType.Location = New System.Drawing.Point(267, 17)
        Me.IMG_RedPortType.Name = "IMG_RedPortType"
        Me.IMG_RedPortType.Size = New System.Drawing.Size(122, 106)
        Me.IMG_RedPortType.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.IMG_RedPortType.TabIndex = 1
        Me.IMG_RedPortType.TabStop = False
        Me.IMG_RedPortType.Visible = False
        '
        'TXT_BaseArea
        '
        Me.TXT_BaseArea.BackColor = System.Drawing.SystemColors.Control
        Me.TXT_BaseArea.HideSelection = False
        Me.TXT_BaseArea.Location = New System.Drawing.Point(14, 362)
        Me.TXT_BaseArea.MaxLength = 0
        Me.TXT_BaseArea.Multiline = True
        Me.TXT_BaseArea.Name = "TXT_BaseArea"
        Me.TXT_BaseArea.ReadOnly = True
        Me.TXT_BaseArea.Size = New System.Drawing.Size(180, 37)
        Me.TXT_BaseArea.TabIndex = 3
        Me.TXT_BaseArea.Text = "Base Area: Upstream pipe not specified"
        '
        'LBL_GenericValveMessage
        '
        Me.LBL_GenericValveMessage.BackColor = System.Drawing.Color.Transparent
        Me.LBL_GenericValveMessage.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_GenericValveMessage.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.LBL_GenericValveMessage.Location = New System.Drawing.Point(376, 102)
        Me.LBL_GenericValveMessage.Name = "LBL_GenericValveMessage"
        Me.LBL_GenericValveMessage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_GenericValveMessage.Size = New System.Drawing.Size(103, 91)
        Me.LBL_GenericValveMessage.TabIndex = 24
        Me.LBL_GenericValveMessage.Text = "This type of generic valve requires a base diameter for loss factor calculation. Basis area has not yet been specified."
        Me.LBL_GenericValveMessage.Visible = False
        '
        'CHK_ExitValve
        '
        Me.CHK_ExitValve.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_ExitValve.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_ExitValve.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_ExitValve.Location = New System.Drawing.Point(211, 416)
        Me.CHK_ExitValve.Name = "CHK_ExitValve"
        Me.CHK_ExitValve.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_ExitValve.Size = New System.Drawing.Size(119, 19)
        Me.CHK_ExitValve.TabIndex = 32
        Me.CHK_ExitValve.Text = "E&xit Valve (optional)"
        Me.CHK_ExitValve.UseVisualStyleBackColor = False
        '
        'FRM_LossSource
        '
        Me.FRM_LossSource.Controls.Add(Me.LBL_OptionalTabNote)
        Me.FRM_LossSource.Controls.Add(Me.OPT_FromOpenPctTable)
        Me.FRM_LossSource.Controls.Add(Me.OPT_FixedLoss)
        Me.FRM_LossSource.Controls.Add(Me.TXT_PctOpen)
        Me.FRM_LossSource.Controls.Add(Me.LBL_PctOpen)
        Me.FRM_LossSource.Location = New System.Drawing.Point(201, 137)
        Me.FRM_LossSource.Name = "FRM_LossSource"
        Me.FRM_LossSource.Size = New System.Drawing.Size(169, 102)
        Me.FRM_LossSource.TabIndex = 5
        Me.FRM_LossSource.TabStop = False
        Me.FRM_LossSource.Text = "Loss Source"
        '
        'LBL_OptionalTabNote
        '
        Me.LBL_OptionalTabNote.AutoSize = True
        Me.LBL_OptionalTabNote.Location = New System.Drawing.Point(24, 53)
        Me.LBL_OptionalTabNote.Name = "LBL_OptionalTabNote"
        Me.LBL_OptionalTabNote.Size = New System.Drawing.Size(94, 13)
        Me.LBL_OptionalTabNote.TabIndex = 2
        Me.LBL_OptionalTabNote.Text = " (on Optional Tab)"
        '
        'OPT_FromOpenPctTable
        '
        Me.OPT_FromOpenPctTable.AutoSize = True
        Me.OPT_FromOpenPctTable.Location = New System.Drawing.Point(11, 38)
        Me.OPT_FromOpenPctTable.Name = "OPT_FromOpenPctTable"
        Me.OPT_FromOpenPctTable.Size = New System.Drawing.Size(147, 17)
        Me.OPT_FromOpenPctTable.TabIndex = 1
        Me.OPT_FromOpenPctTable.TabStop = True
        Me.OPT_FromOpenPctTable.Text = "From Open Percent Table"
        Me.OPT_FromOpenPctTable.UseVisualStyleBackColor = True
        '
        'OPT_FixedLoss
        '
        Me.OPT_FixedLoss.AutoSize = True
        Me.OPT_FixedLoss.Location = New System.Drawing.Point(11, 17)
        Me.OPT_FixedLoss.Name = "OPT_FixedLoss"
        Me.OPT_FixedLoss.Size = New System.Drawing.Size(67, 17)
        Me.OPT_FixedLoss.TabIndex = 0
        Me.OPT_FixedLoss.TabStop = True
        Me.OPT_FixedLoss.Text = "Fixed Cv"
        Me.OPT_FixedLoss.UseVisualStyleBackColor = True
        '
        'TXT_PctOpen
        '
        Me.TXT_PctOpen.AcceptsReturn = True
        Me.TXT_PctOpen.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_PctOpen.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_PctOpen.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_PctOpen.Location = New System.Drawing.Point(80, 73)
        Me.TXT_PctOpen.MaxLength = 0
        Me.TXT_PctOpen.Name = "TXT_PctOpen"
        Me.TXT_PctOpen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_PctOpen.Size = New System.Drawing.Size(67, 21)
        Me.TXT_PctOpen.TabIndex = 4
        '
        'LBL_PctOpen
        '
        Me.LBL_PctOpen.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_PctOpen.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_PctOpen.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_PctOpen.Location = New System.Drawing.Point(31, 76)
        Me.LBL_PctOpen.Name = "LBL_PctOpen"
        Me.LBL_PctOpen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_PctOpen.Size = New System.Drawing.Size(49, 15)
        Me.LBL_PctOpen.TabIndex = 3
        Me.LBL_PctOpen.Text = "% &Open:"
        '
        'CMB_IDUnits
        '
        Me.CMB_IDUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_IDUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_IDUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_IDUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_IDUnits.Location = New System.Drawing.Point(308, 359)
        Me.CMB_IDUnits.Name = "CMB_IDUnits"
        Me.CMB_IDUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_IDUnits.Size = New System.Drawing.Size(87, 21)
        Me.CMB_IDUnits.TabIndex = 20
        '
        'TXT_ID
        '
        Me.TXT_ID.AcceptsReturn = True
        Me.TXT_ID.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_ID.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_ID.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_ID.Location = New System.Drawing.Point(237, 359)
        Me.TXT_ID.MaxLength = 0
        Me.TXT_ID.Name = "TXT_ID"
        Me.TXT_ID.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_ID.Size = New System.Drawing.Size(67, 21)
        Me.TXT_ID.TabIndex = 19
        '
        'BTN_IDInfo
        '
        Me.BTN_IDInfo.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_IDInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_IDInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BTN_IDInfo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_IDInfo.Location = New System.Drawing.Point(307, 337)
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
        Me.BTN_FDInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BTN_FDInfo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_FDInfo.Location = New System.Drawing.Point(307, 317)
        Me.BTN_FDInfo.Name = "BTN_FDInfo"
        Me.BTN_FDInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_FDInfo.Size = New System.Drawing.Size(20, 20)
        Me.BTN_FDInfo.TabIndex = 16
        Me.BTN_FDInfo.Text = "?"
        Me.BTN_FDInfo.UseVisualStyleBackColor = False
        '
        'BTN_FLInfo
        '
        Me.BTN_FLInfo.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_FLInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_FLInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BTN_FLInfo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_FLInfo.Location = New System.Drawing.Point(307, 295)
        Me.BTN_FLInfo.Name = "BTN_FLInfo"
        Me.BTN_FLInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_FLInfo.Size = New System.Drawing.Size(20, 20)
        Me.BTN_FLInfo.TabIndex = 13
        Me.BTN_FLInfo.Text = "?"
        Me.BTN_FLInfo.UseVisualStyleBackColor = False
        '
        'BTN_CVGuide
        '
        Me.BTN_CVGuide.AutoSize = True
        Me.BTN_CVGuide.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_CVGuide.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_CVGuide.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_CVGuide.Location = New System.Drawing.Point(307, 256)
        Me.BTN_CVGuide.Name = "BTN_CVGuide"
        Me.BTN_CVGuide.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_CVGuide.Size = New System.Drawing.Size(95, 36)
        Me.BTN_CVGuide.TabIndex = 8
        Me.BTN_CVGuide.Text = "Guide for Xt, FL " & ChrW(13) & ChrW(10) & "and FD..."
        Me.BTN_CVGuide.UseVisualStyleBackColor = False
        '
        'TXT_FD
        '
        Me.TXT_FD.AcceptsReturn = True
        Me.TXT_FD.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_FD.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_FD.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_FD.Location = New System.Drawing.Point(237, 317)
        Me.TXT_FD.MaxLength = 0
        Me.TXT_FD.Name = "TXT_FD"
        Me.TXT_FD.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_FD.Size = New System.Drawing.Size(67, 21)
        Me.TXT_FD.TabIndex = 15
        '
        'TXT_FL
        '
        Me.TXT_FL.AcceptsReturn = True
        Me.TXT_FL.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_FL.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_FL.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_FL.Location = New System.Drawing.Point(237, 294)
        Me.TXT_FL.MaxLength = 0
        Me.TXT_FL.Name = "TXT_FL"
        Me.TXT_FL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_FL.Size = New System.Drawing.Size(67, 21)
        Me.TXT_FL.TabIndex = 12
        '
        'TXT_xt
        '
        Me.TXT_xt.AcceptsReturn = True
        Me.TXT_xt.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_xt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_xt.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_xt.Location = New System.Drawing.Point(237, 271)
        Me.TXT_xt.MaxLength = 0
        Me.TXT_xt.Name = "TXT_xt"
        Me.TXT_xt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_xt.Size = New System.Drawing.Size(67, 21)
        Me.TXT_xt.TabIndex = 10
        '
        'CHK_Special
        '
        Me.CHK_Special.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_Special.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_Special.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_Special.Location = New System.Drawing.Point(588, 301)
        Me.CHK_Special.Name = "CHK_Special"
        Me.CHK_Special.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_Special.Size = New System.Drawing.Size(172, 16)
        Me.CHK_Special.TabIndex = 28
        Me.CHK_Special.Text = "Use Flo&w Parameter Method"
        Me.CHK_Special.UseVisualStyleBackColor = False
        Me.CHK_Special.Visible = False
        '
        'FRM_RestrictedArea
        '
        Me.FRM_RestrictedArea.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_RestrictedArea.Controls.Add(Me.CMB_RestrictedAreaUnits)
        Me.FRM_RestrictedArea.Controls.Add(Me.TXT_RestrictedArea)
        Me.FRM_RestrictedArea.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_RestrictedArea.Location = New System.Drawing.Point(14, 418)
        Me.FRM_RestrictedArea.Name = "FRM_RestrictedArea"
        Me.FRM_RestrictedArea.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_RestrictedArea.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_RestrictedArea.Size = New System.Drawing.Size(180, 67)
        Me.FRM_RestrictedArea.TabIndex = 4
        Me.FRM_RestrictedArea.TabStop = False
        Me.FRM_RestrictedArea.Text = "Re&stricted Flow Area (optional)"
        '
        'CMB_RestrictedAreaUnits
        '
        Me.CMB_RestrictedAreaUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_RestrictedAreaUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_RestrictedAreaUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_RestrictedAreaUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_RestrictedAreaUnits.Location = New System.Drawing.Point(78, 32)
        Me.CMB_RestrictedAreaUnits.Name = "CMB_RestrictedAreaUnits"
        Me.CMB_RestrictedAreaUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_RestrictedAreaUnits.Size = New System.Drawing.Size(87, 21)
        Me.CMB_RestrictedAreaUnits.TabIndex = 1
        '
        'TXT_RestrictedArea
        '
        Me.TXT_RestrictedArea.AcceptsReturn = True
        Me.TXT_RestrictedArea.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_RestrictedArea.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_RestrictedArea.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_RestrictedArea.Location = New System.Drawing.Point(16, 32)
        Me.TXT_RestrictedArea.MaxLength = 0
        Me.TXT_RestrictedArea.Name = "TXT_RestrictedArea"
        Me.TXT_RestrictedArea.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_RestrictedArea.Size = New System.Drawing.Size(54, 21)
        Me.TXT_RestrictedArea.TabIndex = 0
        '
        'FRM_BaseAreaType
        '
        Me.FRM_BaseAreaType.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_BaseAreaType.Controls.Add(Me.CMB_UserBaseAreaUnits)
        Me.FRM_BaseAreaType.Controls.Add(Me.TXT_UserBaseArea)
        Me.FRM_BaseAreaType.Controls.Add(Me.CMB_BaseAreaType)
        Me.FRM_BaseAreaType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_BaseAreaType.Location = New System.Drawing.Point(14, 274)
        Me.FRM_BaseAreaType.Name = "FRM_BaseAreaType"
        Me.FRM_BaseAreaType.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_BaseAreaType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_BaseAreaType.Size = New System.Drawing.Size(180, 69)
        Me.FRM_BaseAreaType.TabIndex = 2
        Me.FRM_BaseAreaType.TabStop = False
        Me.FRM_BaseAreaType.Text = "Basis Area for Loss Model"
        '
        'CMB_UserBaseAreaUnits
        '
        Me.CMB_UserBaseAreaUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_UserBaseAreaUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_UserBaseAreaUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_UserBaseAreaUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_UserBaseAreaUnits.Location = New System.Drawing.Point(71, 41)
        Me.CMB_UserBaseAreaUnits.Name = "CMB_UserBaseAreaUnits"
        Me.CMB_UserBaseAreaUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_UserBaseAreaUnits.Size = New System.Drawing.Size(94, 21)
        Me.CMB_UserBaseAreaUnits.TabIndex = 2
        '
        'TXT_UserBaseArea
        '
        Me.TXT_UserBaseArea.AcceptsReturn = True
        Me.TXT_UserBaseArea.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_UserBaseArea.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_UserBaseArea.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_UserBaseArea.Location = New System.Drawing.Point(13, 41)
        Me.TXT_UserBaseArea.MaxLength = 0
        Me.TXT_UserBaseArea.Name = "TXT_UserBaseArea"
        Me.TXT_UserBaseArea.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_UserBaseArea.Size = New System.Drawing.Size(54, 21)
        Me.TXT_UserBaseArea.TabIndex = 1
        '
        'CMB_BaseAreaType
        '
        Me.CMB_BaseAreaType.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_BaseAreaType.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_BaseAreaType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_BaseAreaType.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_BaseAreaType.Location = New System.Drawing.Point(13, 17)
        Me.CMB_BaseAreaType.Name = "CMB_BaseAreaType"
        Me.CMB_BaseAreaType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_BaseAreaType.Size = New System.Drawing.Size(152, 21)
        Me.CMB_BaseAreaType.TabIndex = 0
        '
        'FRM_ValveSource
        '
        Me.FRM_ValveSource.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_ValveSource.Controls.Add(Me.OPT_ValveSource_EquivLength)
        Me.FRM_ValveSource.Controls.Add(Me.BTN_AltLossInfo)
        Me.FRM_ValveSource.Controls.Add(Me.CMB_AltLoss)
        Me.FRM_ValveSource.Controls.Add(Me.OPT_ValveSource_Darby3K)
        Me.FRM_ValveSource.Controls.Add(Me.CMB_GenericValves)
        Me.FRM_ValveSource.Controls.Add(Me.OPT_ValveSource_User)
        Me.FRM_ValveSource.Controls.Add(Me.OPT_ValveSource_Handbook)
        Me.FRM_ValveSource.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_ValveSource.Location = New System.Drawing.Point(14, 6)
        Me.FRM_ValveSource.Name = "FRM_ValveSource"
        Me.FRM_ValveSource.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_ValveSource.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_ValveSource.Size = New System.Drawing.Size(356, 126)
        Me.FRM_ValveSource.TabIndex = 0
        Me.FRM_ValveSource.TabStop = False
        Me.FRM_ValveSource.Text = "Valve Data Source"
        '
        'OPT_ValveSource_EquivLength
        '
        Me.OPT_ValveSource_EquivLength.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_ValveSource_EquivLength.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_ValveSource_EquivLength.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_ValveSource_EquivLength.Location = New System.Drawing.Point(146, 58)
        Me.OPT_ValveSource_EquivLength.Name = "OPT_ValveSource_EquivLength"
        Me.OPT_ValveSource_EquivLength.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_ValveSource_EquivLength.Size = New System.Drawing.Size(188, 19)
        Me.OPT_ValveSource_EquivLength.TabIndex = 3
        Me.OPT_ValveSource_EquivLength.TabStop = True
        Me.OPT_ValveSource_EquivLength.Tag = "3"
        Me.OPT_ValveSource_EquivLength.Text = "Equivalent Length (English)"
        Me.OPT_ValveSource_EquivLength.UseVisualStyleBackColor = False
        '
        'BTN_AltLossInfo
        '
        Me.BTN_AltLossInfo.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_AltLossInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_AltLossInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BTN_AltLossInfo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_AltLossInfo.Location = New System.Drawing.Point(322, 58)
        Me.BTN_AltLossInfo.Name = "BTN_AltLossInfo"
        Me.BTN_AltLossInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_AltLossInfo.Size = New System.Drawing.Size(20, 20)
        Me.BTN_AltLossInfo.TabIndex = 4
        Me.BTN_AltLossInfo.Text = "?"
        Me.BTN_AltLossInfo.UseVisualStyleBackColor = False
        '
        'CMB_AltLoss
        '
        Me.CMB_AltLoss.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_AltLoss.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_AltLoss.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_AltLoss.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_AltLoss.Location = New System.Drawing.Point(23, 78)
        Me.CMB_AltLoss.Name = "CMB_AltLoss"
        Me.CMB_AltLoss.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_AltLoss.Size = New System.Drawing.Size(319, 21)
        Me.CMB_AltLoss.TabIndex = 5
        '
        'OPT_ValveSource_Darby3K
        '
        Me.OPT_ValveSource_Darby3K.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_ValveSource_Darby3K.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_ValveSource_Darby3K.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_ValveSource_Darby3K.Location = New System.Drawing.Point(11, 59)
        Me.OPT_ValveSource_Darby3K.Name = "OPT_ValveSource_Darby3K"
        Me.OPT_ValveSource_Darby3K.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_ValveSource_Darby3K.Size = New System.Drawing.Size(188, 19)
        Me.OPT_ValveSource_Darby3K.TabIndex = 2
        Me.OPT_ValveSource_Darby3K.TabStop = True
        Me.OPT_ValveSource_Darby3K.Tag = "2"
        Me.OPT_ValveSource_Darby3K.Text = "3-K (Darby)"
        Me.OPT_ValveSource_Darby3K.UseVisualStyleBackColor = False
        '
        'CMB_GenericValves
        '
        Me.CMB_GenericValves.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_GenericValves.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_GenericValves.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_GenericValves.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_GenericValves.Location = New System.Drawing.Point(23, 34)
        Me.CMB_GenericValves.Name = "CMB_GenericValves"
        Me.CMB_GenericValves.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_GenericValves.Size = New System.Drawing.Size(319, 21)
        Me.CMB_GenericValves.TabIndex = 1
        '
        'OPT_ValveSource_User
        '
        Me.OPT_ValveSource_User.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_ValveSource_User.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_ValveSource_User.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_ValveSource_User.Location = New System.Drawing.Point(11, 102)
        Me.OPT_ValveSource_User.Name = "OPT_ValveSource_User"
        Me.OPT_ValveSource_User.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_ValveSource_User.Size = New System.Drawing.Size(188, 19)
        Me.OPT_ValveSource_User.TabIndex = 6
        Me.OPT_ValveSource_User.TabStop = True
        Me.OPT_ValveSource_User.Tag = "1"
        Me.OPT_ValveSource_User.Text = "&User Specified"
        Me.OPT_ValveSource_User.UseVisualStyleBackColor = False
        '
        'OPT_ValveSource_Handbook
        '
        Me.OPT_ValveSource_Handbook.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_ValveSource_Handbook.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_ValveSource_Handbook.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_ValveSource_Handbook.Location = New System.Drawing.Point(11, 14)
        Me.OPT_ValveSource_Handbook.Name = "OPT_ValveSource_Handbook"
        Me.OPT_ValveSource_Handbook.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_ValveSource_Handbook.Size = New System.Drawing.Size(188, 19)
        Me.OPT_ValveSource_Handbook.TabIndex = 0
        Me.OPT_ValveSource_Handbook.TabStop = True
        Me.OPT_ValveSource_Handbook.Tag = "0"
        Me.OPT_ValveSource_Handbook.Text = "Handbook &Data"
        Me.OPT_ValveSource_Handbook.UseVisualStyleBackColor = False
        '
        'TXT_Loss
        '
        Me.TXT_Loss.AcceptsReturn = True
        Me.TXT_Loss.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_Loss.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_Loss.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_Loss.Location = New System.Drawing.Point(237, 248)
        Me.TXT_Loss.MaxLength = 0
        Me.TXT_Loss.Name = "TXT_Loss"
        Me.TXT_Loss.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_Loss.Size = New System.Drawing.Size(67, 21)
        Me.TXT_Loss.TabIndex = 7
        '
        'FRM_LossModel
        '
        Me.FRM_LossModel.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_LossModel.Controls.Add(Me.OPT_Loss_KvConstant)
        Me.FRM_LossModel.Controls.Add(Me.BTN_CVInfo)
        Me.FRM_LossModel.Controls.Add(Me.BTN_Constants)
        Me.FRM_LossModel.Controls.Add(Me.OPT_Loss_CvConstant)
        Me.FRM_LossModel.Controls.Add(Me.OPT_Loss_KConstant)
        Me.FRM_LossModel.Controls.Add(Me.OPT_Loss_ResistanceCurve)
        Me.FRM_LossModel.Controls.Add(Me.OPT_Loss_EquivLength)
        Me.FRM_LossModel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_LossModel.Location = New System.Drawing.Point(14, 137)
        Me.FRM_LossModel.Name = "FRM_LossModel"
        Me.FRM_LossModel.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_LossModel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_LossModel.Size = New System.Drawing.Size(180, 135)
        Me.FRM_LossModel.TabIndex = 1
        Me.FRM_LossModel.TabStop = False
        Me.FRM_LossModel.Text = "Loss Model"
        '
        'OPT_Loss_KvConstant
        '
        Me.OPT_Loss_KvConstant.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Loss_KvConstant.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Loss_KvConstant.Enabled = False
        Me.OPT_Loss_KvConstant.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Loss_KvConstant.Location = New System.Drawing.Point(11, 38)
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
        Me.BTN_CVInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BTN_CVInfo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_CVInfo.Location = New System.Drawing.Point(110, 17)
        Me.BTN_CVInfo.Name = "BTN_CVInfo"
        Me.BTN_CVInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_CVInfo.Size = New System.Drawing.Size(20, 20)
        Me.BTN_CVInfo.TabIndex = 1
        Me.BTN_CVInfo.Text = "?"
        Me.BTN_CVInfo.UseVisualStyleBackColor = False
        '
        'BTN_Constants
        '
        Me.BTN_Constants.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Constants.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Constants.Enabled = False
        Me.BTN_Constants.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Constants.Location = New System.Drawing.Point(30, 104)
        Me.BTN_Constants.Name = "BTN_Constants"
        Me.BTN_Constants.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Constants.Size = New System.Drawing.Size(118, 21)
        Me.BTN_Constants.TabIndex = 6
        Me.BTN_Constants.Text = "&Enter Curve Data..."
        Me.BTN_Constants.UseVisualStyleBackColor = False
        '
        'OPT_Loss_CvConstant
        '
        Me.OPT_Loss_CvConstant.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Loss_CvConstant.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Loss_CvConstant.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Loss_CvConstant.Location = New System.Drawing.Point(11, 17)
        Me.OPT_Loss_CvConstant.Name = "OPT_Loss_CvConstant"
        Me.OPT_Loss_CvConstant.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Loss_CvConstant.Size = New System.Drawing.Size(139, 18)
        Me.OPT_Loss_CvConstant.TabIndex = 0
        Me.OPT_Loss_CvConstant.TabStop = True
        Me.OPT_Loss_CvConstant.Tag = "0"
        Me.OPT_Loss_CvConstant.Text = "C&v"
        Me.OPT_Loss_CvConstant.UseVisualStyleBackColor = False
        '
        'OPT_Loss_KConstant
        '
        Me.OPT_Loss_KConstant.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Loss_KConstant.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Loss_KConstant.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Loss_KConstant.Location = New System.Drawing.Point(11, 59)
        Me.OPT_Loss_KConstant.Name = "OPT_Loss_KConstant"
        Me.OPT_Loss_KConstant.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Loss_KConstant.Size = New System.Drawing.Size(139, 18)
        Me.OPT_Loss_KConstant.TabIndex = 3
        Me.OPT_Loss_KConstant.TabStop = True
        Me.OPT_Loss_KConstant.Tag = "1"
        Me.OPT_Loss_KConstant.Text = "K &Factor"
        Me.OPT_Loss_KConstant.UseVisualStyleBackColor = False
        '
        'OPT_Loss_ResistanceCurve
        '
        Me.OPT_Loss_ResistanceCurve.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Loss_ResistanceCurve.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Loss_ResistanceCurve.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Loss_ResistanceCurve.Location = New System.Drawing.Point(11, 80)
        Me.OPT_Loss_ResistanceCurve.Name = "OPT_Loss_ResistanceCurve"
        Me.OPT_Loss_ResistanceCurve.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Loss_ResistanceCurve.Size = New System.Drawing.Size(137, 18)
        Me.OPT_Loss_ResistanceCurve.TabIndex = 4
        Me.OPT_Loss_ResistanceCurve.TabStop = True
        Me.OPT_Loss_ResistanceCurve.Tag = "3"
        Me.OPT_Loss_ResistanceCurve.Text = "&Resistance Curve"
        Me.OPT_Loss_ResistanceCurve.UseVisualStyleBackColor = False
        '
        'OPT_Loss_EquivLength
        '
        Me.OPT_Loss_EquivLength.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Loss_EquivLength.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Loss_EquivLength.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Loss_EquivLength.Location = New System.Drawing.Point(11, 102)
        Me.OPT_Loss_EquivLength.Name = "OPT_Loss_EquivLength"
        Me.OPT_Loss_EquivLength.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Loss_EquivLength.Size = New System.Drawing.Size(137, 18)
        Me.OPT_Loss_EquivLength.TabIndex = 5
        Me.OPT_Loss_EquivLength.TabStop = True
        Me.OPT_Loss_EquivLength.Tag = "10"
        Me.OPT_Loss_EquivLength.Text = "Equivalent Length"
        Me.OPT_Loss_EquivLength.UseMnemonic = False
        Me.OPT_Loss_EquivLength.UseVisualStyleBackColor = False
        '
        'LBL_IDOptional
        '
        Me.LBL_IDOptional.BackColor = System.Drawing.Color.Transparent
        Me.LBL_IDOptional.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_IDOptional.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_IDOptional.Location = New System.Drawing.Point(333, 340)
        Me.LBL_IDOptional.Name = "LBL_IDOptional"
        Me.LBL_IDOptional.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_IDOptional.Size = New System.Drawing.Size(70, 15)
        Me.LBL_IDOptional.TabIndex = 30
        Me.LBL_IDOptional.Text = "(Optional)"
        '
        'LBL_ID
        '
        Me.LBL_ID.BackColor = System.Drawing.Color.Transparent
        Me.LBL_ID.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_ID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_ID.Location = New System.Drawing.Point(217, 341)
        Me.LBL_ID.Name = "LBL_ID"
        Me.LBL_ID.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_ID.Size = New System.Drawing.Size(69, 15)
        Me.LBL_ID.TabIndex = 17
        Me.LBL_ID.Text = "Valve &ID:"
        '
        'LBL_FDOptional
        '
        Me.LBL_FDOptional.BackColor = System.Drawing.Color.Transparent
        Me.LBL_FDOptional.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_FDOptional.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_FDOptional.Location = New System.Drawing.Point(333, 320)
        Me.LBL_FDOptional.Name = "LBL_FDOptional"
        Me.LBL_FDOptional.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_FDOptional.Size = New System.Drawing.Size(70, 15)
        Me.LBL_FDOptional.TabIndex = 29
        Me.LBL_FDOptional.Text = "(Optional)"
        '
        'LBL_FLOptional
        '
        Me.LBL_FLOptional.BackColor = System.Drawing.Color.Transparent
        Me.LBL_FLOptional.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_FLOptional.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_FLOptional.Location = New System.Drawing.Point(333, 297)
        Me.LBL_FLOptional.Name = "LBL_FLOptional"
        Me.LBL_FLOptional.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_FLOptional.Size = New System.Drawing.Size(70, 15)
        Me.LBL_FLOptional.TabIndex = 27
        Me.LBL_FLOptional.Text = "(Optional)"
        '
        'LBL_FD
        '
        Me.LBL_FD.BackColor = System.Drawing.Color.Transparent
        Me.LBL_FD.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_FD.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_FD.Location = New System.Drawing.Point(203, 320)
        Me.LBL_FD.Name = "LBL_FD"
        Me.LBL_FD.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_FD.Size = New System.Drawing.Size(33, 15)
        Me.LBL_FD.TabIndex = 14
        Me.LBL_FD.Text = "F&D:"
        '
        'LBL_FL
        '
        Me.LBL_FL.BackColor = System.Drawing.Color.Transparent
        Me.LBL_FL.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_FL.ForeColor = System.Drawing.SystemColors.ControlText
    End Sub
End Class
