<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class OptionsParamTypes
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.FRM_FlowRate = New System.Windows.Forms.GroupBox
        Me.OPT_VolumetricFlowRate = New System.Windows.Forms.RadioButton
        Me.OPT_MassFlowRate = New System.Windows.Forms.RadioButton
        Me.FRM_HGL = New System.Windows.Forms.GroupBox
        Me.OPT_Pressure = New System.Windows.Forms.RadioButton
        Me.OPT_HGL = New System.Windows.Forms.RadioButton
        Me.FRM_Power = New System.Windows.Forms.GroupBox
        Me.Opt_Power = New System.Windows.Forms.RadioButton
        Me.OPT_Efficiency = New System.Windows.Forms.RadioButton
        Me.FRM_FlowRate.SuspendLayout()
        Me.FRM_HGL.SuspendLayout()
        Me.FRM_Power.SuspendLayout()
        Me.SuspendLayout()
        '
        'FRM_FlowRate
        '
        Me.FRM_FlowRate.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_FlowRate.Controls.Add(Me.OPT_VolumetricFlowRate)
        Me.FRM_FlowRate.Controls.Add(Me.OPT_MassFlowRate)
        Me.FRM_FlowRate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_FlowRate.Location = New System.Drawing.Point(20, 20)
        Me.FRM_FlowRate.Name = "FRM_FlowRate"
        Me.FRM_FlowRate.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_FlowRate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_FlowRate.Size = New System.Drawing.Size(190, 71)
        Me.FRM_FlowRate.TabIndex = 0
        Me.FRM_FlowRate.TabStop = False
        Me.FRM_FlowRate.Text = "Default Flow Rate Type"
        '
        'OPT_VolumetricFlowRate
        '
        Me.OPT_VolumetricFlowRate.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_VolumetricFlowRate.Checked = True
        Me.OPT_VolumetricFlowRate.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_VolumetricFlowRate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_VolumetricFlowRate.Location = New System.Drawing.Point(10, 20)
        Me.OPT_VolumetricFlowRate.Name = "OPT_VolumetricFlowRate"
        Me.OPT_VolumetricFlowRate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_VolumetricFlowRate.Size = New System.Drawing.Size(134, 20)
        Me.OPT_VolumetricFlowRate.TabIndex = 0
        Me.OPT_VolumetricFlowRate.TabStop = True
        Me.OPT_VolumetricFlowRate.Text = "Volumetr&ic Flow Rate"
        Me.OPT_VolumetricFlowRate.UseVisualStyleBackColor = False
        '
        'OPT_MassFlowRate
        '
        Me.OPT_MassFlowRate.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_MassFlowRate.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_MassFlowRate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_MassFlowRate.Location = New System.Drawing.Point(10, 42)
        Me.OPT_MassFlowRate.Name = "OPT_MassFlowRate"
        Me.OPT_MassFlowRate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_MassFlowRate.Size = New System.Drawing.Size(134, 20)
        Me.OPT_MassFlowRate.TabIndex = 1
        Me.OPT_MassFlowRate.TabStop = True
        Me.OPT_MassFlowRate.Text = "Mass Flo&w Rate"
        Me.OPT_MassFlowRate.UseVisualStyleBackColor = False
        '
        'FRM_HGL
        '
        Me.FRM_HGL.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_HGL.Controls.Add(Me.OPT_Pressure)
        Me.FRM_HGL.Controls.Add(Me.OPT_HGL)
        Me.FRM_HGL.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_HGL.Location = New System.Drawing.Point(20, 97)
        Me.FRM_HGL.Name = "FRM_HGL"
        Me.FRM_HGL.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_HGL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_HGL.Size = New System.Drawing.Size(190, 71)
        Me.FRM_HGL.TabIndex = 1
        Me.FRM_HGL.TabStop = False
        Me.FRM_HGL.Text = "Default Head/Pressure Type"
        '
        'OPT_Pressure
        '
        Me.OPT_Pressure.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Pressure.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Pressure.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Pressure.Location = New System.Drawing.Point(10, 42)
        Me.OPT_Pressure.Name = "OPT_Pressure"
        Me.OPT_Pressure.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Pressure.Size = New System.Drawing.Size(95, 20)
        Me.OPT_Pressure.TabIndex = 1
        Me.OPT_Pressure.TabStop = True
        Me.OPT_Pressure.Text = "Pr&essure"
        Me.OPT_Pressure.UseVisualStyleBackColor = False
        '
        'OPT_HGL
        '
        Me.OPT_HGL.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_HGL.Checked = True
        Me.OPT_HGL.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_HGL.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_HGL.Location = New System.Drawing.Point(10, 20)
        Me.OPT_HGL.Name = "OPT_HGL"
        Me.OPT_HGL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_HGL.Size = New System.Drawing.Size(91, 20)
        Me.OPT_HGL.TabIndex = 0
        Me.OPT_HGL.TabStop = True
        Me.OPT_HGL.Text = "He&ad"
        Me.OPT_HGL.UseVisualStyleBackColor = False
        '
        'FRM_Power
        '
        Me.FRM_Power.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_Power.Controls.Add(Me.Opt_Power)
        Me.FRM_Power.Controls.Add(Me.OPT_Efficiency)
        Me.FRM_Power.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Power.Location = New System.Drawing.Point(20, 174)
        Me.FRM_Power.Name = "FRM_Power"
        Me.FRM_Power.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Power.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Power.Size = New System.Drawing.Size(190, 71)
        Me.FRM_Power.TabIndex = 2
        Me.FRM_Power.TabStop = False
        Me.FRM_Power.Text = "Default Efficiency/Power Type"
        '
        'Opt_Power
        '
        Me.Opt_Power.BackColor = System.Drawing.SystemColors.Control
        Me.Opt_Power.Cursor = System.Windows.Forms.Cursors.Default
        Me.Opt_Power.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Opt_Power.Location = New System.Drawing.Point(10, 42)
        Me.Opt_Power.Name = "Opt_Power"
        Me.Opt_Power.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Opt_Power.Size = New System.Drawing.Size(95, 20)
        Me.Opt_Power.TabIndex = 1
        Me.Opt_Power.TabStop = True
        Me.Opt_Power.Text = "&Power"
        Me.Opt_Power.UseVisualStyleBackColor = False
        '
        'OPT_Efficiency
        '
        Me.OPT_Efficiency.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Efficiency.Checked = True
        Me.OPT_Efficiency.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Efficiency.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Efficiency.Location = New System.Drawing.Point(10, 20)
        Me.OPT_Efficiency.Name = "OPT_Efficiency"
        Me.OPT_Efficiency.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Efficiency.Size = New System.Drawing.Size(91, 20)
        Me.OPT_Efficiency.TabIndex = 0
        Me.OPT_Efficiency.TabStop = True
        Me.OPT_Efficiency.Text = "&Efficiency"
        Me.OPT_Efficiency.UseVisualStyleBackColor = False
        '
        'OptionsParamTypes
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.FRM_Power)
        Me.Controls.Add(Me.FRM_HGL)
        Me.Controls.Add(Me.FRM_FlowRate)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Name = "OptionsParamTypes"
        Me.Size = New System.Drawing.Size(383, 436)
        Me.FRM_FlowRate.ResumeLayout(False)
        Me.FRM_HGL.ResumeLayout(False)
        Me.FRM_Power.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Public WithEvents FRM_FlowRate As System.Windows.Forms.GroupBox
    Public WithEvents OPT_VolumetricFlowRate As System.Windows.Forms.RadioButton
    Public WithEvents OPT_MassFlowRate As System.Windows.Forms.RadioButton
    Public WithEvents FRM_HGL As System.Windows.Forms.GroupBox
    Public WithEvents OPT_Pressure As System.Windows.Forms.RadioButton
    Public WithEvents OPT_HGL As System.Windows.Forms.RadioButton
    Public WithEvents FRM_Power As System.Windows.Forms.GroupBox
    Public WithEvents Opt_Power As System.Windows.Forms.RadioButton
    Public WithEvents OPT_Efficiency As System.Windows.Forms.RadioButton
End Class
