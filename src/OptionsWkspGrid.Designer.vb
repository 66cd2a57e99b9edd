<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OptionsWkspGrid
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.CHK_SnapToGrid = New System.Windows.Forms.CheckBox
        Me.FRM_PipeDrawingMode = New System.Windows.Forms.GroupBox
        Me.OPT_DrawModeIsometric = New System.Windows.Forms.RadioButton
        Me.OPT_DrawMode2DFree = New System.Windows.Forms.RadioButton
        Me.CHK_ShowGrid = New System.Windows.Forms.CheckBox
        Me.FRM_GridSize = New System.Windows.Forms.GroupBox
        Me.OPT_Grid_Medium = New System.Windows.Forms.RadioButton
        Me.OPT_Grid_Coarse = New System.Windows.Forms.RadioButton
        Me.OPT_Grid_Fine = New System.Windows.Forms.RadioButton
        Me.FRM_ShowGrid = New System.Windows.Forms.GroupBox
        Me.CMB_GridStyle = New CodeBase.AFTComboBox
        Me.LBL_GridStyle = New System.Windows.Forms.Label
        Me.OPT_DrawMode2DOrtho = New System.Windows.Forms.RadioButton
        Me.FRM_PipeDrawingMode.SuspendLayout()
        Me.FRM_GridSize.SuspendLayout()
        Me.FRM_ShowGrid.SuspendLayout()
        Me.SuspendLayout()
        '
        'CHK_SnapToGrid
        '
        Me.CHK_SnapToGrid.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_SnapToGrid.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_SnapToGrid.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_SnapToGrid.Location = New System.Drawing.Point(20, 284)
        Me.CHK_SnapToGrid.Name = "CHK_SnapToGrid"
        Me.CHK_SnapToGrid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_SnapToGrid.Size = New System.Drawing.Size(187, 20)
        Me.CHK_SnapToGrid.TabIndex = 0
        Me.CHK_SnapToGrid.Text = "Snap Objects To Grid"
        Me.CHK_SnapToGrid.UseVisualStyleBackColor = False
        '
        'FRM_PipeDrawingMode
        '
        Me.FRM_PipeDrawingMode.Controls.Add(Me.OPT_DrawMode2DOrtho)
        Me.FRM_PipeDrawingMode.Controls.Add(Me.OPT_DrawModeIsometric)
        Me.FRM_PipeDrawingMode.Controls.Add(Me.OPT_DrawMode2DFree)
        Me.FRM_PipeDrawingMode.Location = New System.Drawing.Point(20, 20)
        Me.FRM_PipeDrawingMode.Name = "FRM_PipeDrawingMode"
        Me.FRM_PipeDrawingMode.Size = New System.Drawing.Size(206, 92)
        Me.FRM_PipeDrawingMode.TabIndex = 4
        Me.FRM_PipeDrawingMode.TabStop = False
        Me.FRM_PipeDrawingMode.Text = "Pipe Drawing Mode"
        '
        'OPT_DrawModeIsometric
        '
        Me.OPT_DrawModeIsometric.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_DrawModeIsometric.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_DrawModeIsometric.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_DrawModeIsometric.Location = New System.Drawing.Point(16, 63)
        Me.OPT_DrawModeIsometric.Name = "OPT_DrawModeIsometric"
        Me.OPT_DrawModeIsometric.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_DrawModeIsometric.Size = New System.Drawing.Size(110, 20)
        Me.OPT_DrawModeIsometric.TabIndex = 1
        Me.OPT_DrawModeIsometric.TabStop = True
        Me.OPT_DrawModeIsometric.Tag = "2"
        Me.OPT_DrawModeIsometric.Text = "Isometric"
        Me.OPT_DrawModeIsometric.UseVisualStyleBackColor = False
        '
        'OPT_DrawMode2DFree
        '
        Me.OPT_DrawMode2DFree.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_DrawMode2DFree.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_DrawMode2DFree.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_DrawMode2DFree.Location = New System.Drawing.Point(16, 19)
        Me.OPT_DrawMode2DFree.Name = "OPT_DrawMode2DFree"
        Me.OPT_DrawMode2DFree.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_DrawMode2DFree.Size = New System.Drawing.Size(110, 20)
        Me.OPT_DrawMode2DFree.TabIndex = 0
        Me.OPT_DrawMode2DFree.TabStop = True
        Me.OPT_DrawMode2DFree.Tag = "1"
        Me.OPT_DrawMode2DFree.Text = "2D Freeform"
        Me.OPT_DrawMode2DFree.UseVisualStyleBackColor = False
        '
        'CHK_ShowGrid
        '
        Me.CHK_ShowGrid.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_ShowGrid.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_ShowGrid.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_ShowGrid.Location = New System.Drawing.Point(31, 215)
        Me.CHK_ShowGrid.Name = "CHK_ShowGrid"
        Me.CHK_ShowGrid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_ShowGrid.Size = New System.Drawing.Size(86, 17)
        Me.CHK_ShowGrid.TabIndex = 2
        Me.CHK_ShowGrid.Text = "Show Grid"
        Me.CHK_ShowGrid.UseVisualStyleBackColor = False
        '
        'FRM_GridSize
        '
        Me.FRM_GridSize.Controls.Add(Me.OPT_Grid_Medium)
        Me.FRM_GridSize.Controls.Add(Me.OPT_Grid_Coarse)
        Me.FRM_GridSize.Controls.Add(Me.OPT_Grid_Fine)
        Me.FRM_GridSize.Location = New System.Drawing.Point(20, 118)
        Me.FRM_GridSize.Name = "FRM_GridSize"
        Me.FRM_GridSize.Size = New System.Drawing.Size(206, 92)
        Me.FRM_GridSize.TabIndex = 0
        Me.FRM_GridSize.TabStop = False
        Me.FRM_GridSize.Text = "Grid Size"
        '
        'OPT_Grid_Medium
        '
        Me.OPT_Grid_Medium.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Grid_Medium.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Grid_Medium.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Grid_Medium.Location = New System.Drawing.Point(16, 41)
        Me.OPT_Grid_Medium.Name = "OPT_Grid_Medium"
        Me.OPT_Grid_Medium.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Grid_Medium.Size = New System.Drawing.Size(62, 20)
        Me.OPT_Grid_Medium.TabIndex = 1
        Me.OPT_Grid_Medium.TabStop = True
        Me.OPT_Grid_Medium.Tag = "2"
        Me.OPT_Grid_Medium.Text = "Medium"
        Me.OPT_Grid_Medium.UseVisualStyleBackColor = False
        '
        'OPT_Grid_Coarse
        '
        Me.OPT_Grid_Coarse.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Grid_Coarse.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Grid_Coarse.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Grid_Coarse.Location = New System.Drawing.Point(16, 63)
        Me.OPT_Grid_Coarse.Name = "OPT_Grid_Coarse"
        Me.OPT_Grid_Coarse.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Grid_Coarse.Size = New System.Drawing.Size(62, 20)
        Me.OPT_Grid_Coarse.TabIndex = 2
        Me.OPT_Grid_Coarse.TabStop = True
        Me.OPT_Grid_Coarse.Tag = "3"
        Me.OPT_Grid_Coarse.Text = "Coarse"
        Me.OPT_Grid_Coarse.UseVisualStyleBackColor = False
        '
        'OPT_Grid_Fine
        '
        Me.OPT_Grid_Fine.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Grid_Fine.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Grid_Fine.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Grid_Fine.Location = New System.Drawing.Point(16, 19)
        Me.OPT_Grid_Fine.Name = "OPT_Grid_Fine"
        Me.OPT_Grid_Fine.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Grid_Fine.Size = New System.Drawing.Size(62, 20)
        Me.OPT_Grid_Fine.TabIndex = 0
        Me.OPT_Grid_Fine.TabStop = True
        Me.OPT_Grid_Fine.Tag = "1"
        Me.OPT_Grid_Fine.Text = "Fine"
        Me.OPT_Grid_Fine.UseVisualStyleBackColor = False
        '
        'FRM_ShowGrid
        '
        Me.FRM_ShowGrid.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_ShowGrid.Controls.Add(Me.CMB_GridStyle)
        Me.FRM_ShowGrid.Controls.Add(Me.LBL_GridStyle)
        Me.FRM_ShowGrid.Enabled = False
        Me.FRM_ShowGrid.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_ShowGrid.Location = New System.Drawing.Point(20, 216)
        Me.FRM_ShowGrid.Name = "FRM_ShowGrid"
        Me.FRM_ShowGrid.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_ShowGrid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_ShowGrid.Size = New System.Drawing.Size(206, 62)
        Me.FRM_ShowGrid.TabIndex = 1
        Me.FRM_ShowGrid.TabStop = False
        '
        'CMB_GridStyle
        '
        Me.CMB_GridStyle.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_GridStyle.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_GridStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_GridStyle.Enabled = False
        Me.CMB_GridStyle.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_GridStyle.Location = New System.Drawing.Point(90, 25)
        Me.CMB_GridStyle.Name = "CMB_GridStyle"
        Me.CMB_GridStyle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_GridStyle.Size = New System.Drawing.Size(107, 21)
        Me.CMB_GridStyle.TabIndex = 2
        '
        'LBL_GridStyle
        '
        Me.LBL_GridStyle.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_GridStyle.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_GridStyle.Enabled = False
        Me.LBL_GridStyle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_GridStyle.Location = New System.Drawing.Point(10, 29)
        Me.LBL_GridStyle.Name = "LBL_GridStyle"
        Me.LBL_GridStyle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_GridStyle.Size = New System.Drawing.Size(86, 18)
        Me.LBL_GridStyle.TabIndex = 0
        Me.LBL_GridStyle.Text = "Grid &Line Style:"
        '
        'OPT_DrawMode2DOrtho
        '
        Me.OPT_DrawMode2DOrtho.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_DrawMode2DOrtho.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_DrawMode2DOrtho.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_DrawMode2DOrtho.Location = New System.Drawing.Point(16, 41)
        Me.OPT_DrawMode2DOrtho.Name = "OPT_DrawMode2DOrtho"
        Me.OPT_DrawMode2DOrtho.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_DrawMode2DOrtho.Size = New System.Drawing.Size(110, 20)
        Me.OPT_DrawMode2DOrtho.TabIndex = 2
        Me.OPT_DrawMode2DOrtho.TabStop = True
        Me.OPT_DrawMode2DOrtho.Tag = "2"
        Me.OPT_DrawMode2DOrtho.Text = "2D Orthogonal"
        Me.OPT_DrawMode2DOrtho.UseVisualStyleBackColor = False
        '
        'OptionsWkspGrid
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.CHK_SnapToGrid)
        Me.Controls.Add(Me.CHK_ShowGrid)
        Me.Controls.Add(Me.FRM_ShowGrid)
        Me.Controls.Add(Me.FRM_PipeDrawingMode)
        Me.Controls.Add(Me.FRM_GridSize)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Name = "OptionsWkspGrid"
        Me.Size = New System.Drawing.Size(383, 439)
        Me.FRM_PipeDrawingMode.ResumeLayout(False)
        Me.FRM_GridSize.ResumeLayout(False)
        Me.FRM_ShowGrid.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents CHK_SnapToGrid As System.Windows.Forms.CheckBox
    Friend WithEvents FRM_GridSize As System.Windows.Forms.GroupBox
    Public WithEvents OPT_Grid_Medium As System.Windows.Forms.RadioButton
    Public WithEvents OPT_Grid_Coarse As System.Windows.Forms.RadioButton
    Public WithEvents OPT_Grid_Fine As System.Windows.Forms.RadioButton
    Public WithEvents FRM_ShowGrid As System.Windows.Forms.GroupBox
    Public WithEvents CMB_GridStyle As CodeBase.AFTComboBox
    Public WithEvents CHK_ShowGrid As System.Windows.Forms.CheckBox
    Public WithEvents LBL_GridStyle As System.Windows.Forms.Label
    Friend WithEvents FRM_PipeDrawingMode As System.Windows.Forms.GroupBox
    Public WithEvents OPT_DrawModeIsometric As System.Windows.Forms.RadioButton
    Public WithEvents OPT_DrawMode2DFree As System.Windows.Forms.RadioButton
    Public WithEvents OPT_DrawMode2DOrtho As System.Windows.Forms.RadioButton

End Class
