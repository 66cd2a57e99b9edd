<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OptionsSizingPrefs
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
        Me.GRD_SizingColors = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic()
        Me.FRM_SNPPrefs = New System.Windows.Forms.GroupBox()
        Me.CMB_SNaP_Pos = New AFTComboBox()
        Me.LBL_SNaP_Pos = New System.Windows.Forms.Label()
        Me.CHK_CandSetContinuityCol = New System.Windows.Forms.CheckBox()
        Me.BTN_SetColors = New System.Windows.Forms.Button()
        Me.FRM_PanelPrefs = New System.Windows.Forms.GroupBox()
        Me.BTN_ColorDefaults = New System.Windows.Forms.Button()
        CType(Me.GRD_SizingColors, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FRM_SNPPrefs.SuspendLayout()
        Me.FRM_PanelPrefs.SuspendLayout()
        Me.SuspendLayout()
        '
        'GRD_SizingColors
        '
        Me.GRD_SizingColors.AllowBigSelection = False
        Me.GRD_SizingColors.AllowSelection = False
        Me.GRD_SizingColors.ColumnInfo = "10,1,0,0,0,95,Columns:"
        Me.GRD_SizingColors.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
        Me.GRD_SizingColors.ExtendLastCol = True
        Me.GRD_SizingColors.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_SizingColors.Location = New System.Drawing.Point(21, 18)
        Me.GRD_SizingColors.Name = "GRD_SizingColors"
        Me.GRD_SizingColors.NodeClosedPicture = Nothing
        Me.GRD_SizingColors.NodeOpenPicture = Nothing
        Me.GRD_SizingColors.OutlineCol = -1
        Me.GRD_SizingColors.ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.Always
        Me.GRD_SizingColors.Size = New System.Drawing.Size(357, 118)
        Me.GRD_SizingColors.TabIndex = 4
        Me.GRD_SizingColors.TreeColor = System.Drawing.Color.DarkGray
        '
        'FRM_SNPPrefs
        '
        Me.FRM_SNPPrefs.Controls.Add(Me.CMB_SNaP_Pos)
        Me.FRM_SNPPrefs.Controls.Add(Me.LBL_SNaP_Pos)
        Me.FRM_SNPPrefs.Location = New System.Drawing.Point(21, 182)
        Me.FRM_SNPPrefs.Name = "FRM_SNPPrefs"
        Me.FRM_SNPPrefs.Size = New System.Drawing.Size(357, 49)
        Me.FRM_SNPPrefs.TabIndex = 5
        Me.FRM_SNPPrefs.TabStop = False
        Me.FRM_SNPPrefs.Text = "Sizing Navigation Panel Preferences"
        '
        'CMB_SNaP_Pos
        '
        Me.CMB_SNaP_Pos.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_SNaP_Pos.FormattingEnabled = True
        Me.CMB_SNaP_Pos.Location = New System.Drawing.Point(190, 17)
        Me.CMB_SNaP_Pos.Name = "CMB_SNaP_Pos"
        Me.CMB_SNaP_Pos.Size = New System.Drawing.Size(83, 21)
        Me.CMB_SNaP_Pos.TabIndex = 2
        '
        'LBL_SNaP_Pos
        '
        Me.LBL_SNaP_Pos.AutoSize = True
        Me.LBL_SNaP_Pos.Location = New System.Drawing.Point(9, 20)
        Me.LBL_SNaP_Pos.Name = "LBL_SNaP_Pos"
        Me.LBL_SNaP_Pos.Size = New System.Drawing.Size(176, 13)
        Me.LBL_SNaP_Pos.TabIndex = 0
        Me.LBL_SNaP_Pos.Text = "Sizing Navigation Panel Orientation:"
        '
        'CHK_CandSetContinuityCol
        '
        Me.CHK_CandSetContinuityCol.AutoSize = True
        Me.CHK_CandSetContinuityCol.Location = New System.Drawing.Point(12, 21)
        Me.CHK_CandSetContinuityCol.Name = "CHK_CandSetContinuityCol"
        Me.CHK_CandSetContinuityCol.Size = New System.Drawing.Size(306, 17)
        Me.CHK_CandSetContinuityCol.TabIndex = 3
        Me.CHK_CandSetContinuityCol.Text = "Show Continuous/Discrete Column in Candidate Sets panel"
        Me.CHK_CandSetContinuityCol.UseVisualStyleBackColor = True
        '
        'BTN_SetColors
        '
        Me.BTN_SetColors.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SetColors.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SetColors.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SetColors.Location = New System.Drawing.Point(21, 142)
        Me.BTN_SetColors.Name = "BTN_SetColors"
        Me.BTN_SetColors.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SetColors.Size = New System.Drawing.Size(88, 23)
        Me.BTN_SetColors.TabIndex = 6
        Me.BTN_SetColors.Text = "S&et Color..."
        Me.BTN_SetColors.UseVisualStyleBackColor = False
        '
        'FRM_PanelPrefs
        '
        Me.FRM_PanelPrefs.Controls.Add(Me.CHK_CandSetContinuityCol)
        Me.FRM_PanelPrefs.Location = New System.Drawing.Point(21, 237)
        Me.FRM_PanelPrefs.Name = "FRM_PanelPrefs"
        Me.FRM_PanelPrefs.Size = New System.Drawing.Size(357, 48)
        Me.FRM_PanelPrefs.TabIndex = 7
        Me.FRM_PanelPrefs.TabStop = False
        Me.FRM_PanelPrefs.Text = "Sizing Panel Preferences"
        '
        'BTN_ColorDefaults
        '
        Me.BTN_ColorDefaults.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_ColorDefaults.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_ColorDefaults.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_ColorDefaults.Location = New System.Drawing.Point(247, 142)
        Me.BTN_ColorDefaults.Name = "BTN_ColorDefaults"
        Me.BTN_ColorDefaults.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_ColorDefaults.Size = New System.Drawing.Size(131, 23)
        Me.BTN_ColorDefaults.TabIndex = 8
        Me.BTN_ColorDefaults.Text = "Revert to Default Colors"
        Me.BTN_ColorDefaults.UseVisualStyleBackColor = False
        '
        'OptionsSizingPrefs
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.BTN_ColorDefaults)
        Me.Controls.Add(Me.FRM_PanelPrefs)
        Me.Controls.Add(Me.BTN_SetColors)
        Me.Controls.Add(Me.FRM_SNPPrefs)
        Me.Controls.Add(Me.GRD_SizingColors)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "OptionsSizingPrefs"
        Me.Size = New System.Drawing.Size(399, 299)
        CType(Me.GRD_SizingColors, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FRM_SNPPrefs.ResumeLayout(False)
        Me.FRM_SNPPrefs.PerformLayout()
        Me.FRM_PanelPrefs.ResumeLayout(False)
        Me.FRM_PanelPrefs.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents GRD_SizingColors As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Friend WithEvents FRM_SNPPrefs As System.Windows.Forms.GroupBox
    Friend WithEvents CHK_CandSetContinuityCol As System.Windows.Forms.CheckBox
    Friend WithEvents CMB_SNaP_Pos As AFTComboBox
    Friend WithEvents LBL_SNaP_Pos As System.Windows.Forms.Label
    Public WithEvents BTN_SetColors As System.Windows.Forms.Button
    Friend WithEvents FRM_PanelPrefs As System.Windows.Forms.GroupBox
    Public WithEvents BTN_ColorDefaults As System.Windows.Forms.Button

End Class
