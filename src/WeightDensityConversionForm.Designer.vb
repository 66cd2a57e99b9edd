<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Friend Class WeightDensityConversionForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public ToolTip1 As System.Windows.Forms.ToolTip
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(WeightDensityConversionForm))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.BTN_OK = New System.Windows.Forms.Button
        Me.BTN_Cancel = New System.Windows.Forms.Button
        Me.BTN_Convert = New System.Windows.Forms.Button
        Me.TXT_MaterialDensity = New System.Windows.Forms.TextBox
        Me.CMB_DensityUnits = New AFTComboBox
        Me.TXT_ID = New System.Windows.Forms.TextBox
        Me.TXT_OD = New System.Windows.Forms.TextBox
        Me.CMB_DiameterUnits = New AFTComboBox
        Me.TXT_UnitWeight = New System.Windows.Forms.TextBox
        Me.CMB_UnitWeightUnits = New AFTComboBox
        Me.LBL_Info = New System.Windows.Forms.Label
        Me.LBL_Density = New System.Windows.Forms.Label
        Me.LBL_UnitWeight = New System.Windows.Forms.Label
        Me.LBL_ID = New System.Windows.Forms.Label
        Me.LBL_OD = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'BTN_OK
        '
        Me.BTN_OK.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_OK.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_OK.Enabled = False
        Me.BTN_OK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_OK.Image = My.Resources.Resources.aft16_check
        Me.BTN_OK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_OK.Location = New System.Drawing.Point(79, 257)
        Me.BTN_OK.Name = "BTN_OK"
        Me.BTN_OK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_OK.Size = New System.Drawing.Size(90, 27)
        Me.BTN_OK.TabIndex = 13
        Me.BTN_OK.Text = "&OK"
        Me.BTN_OK.UseVisualStyleBackColor = False
        '
        'BTN_Cancel
        '
        Me.BTN_Cancel.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Cancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BTN_Cancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Cancel.Image = My.Resources.Resources.aft16_db_cancel_2
        Me.BTN_Cancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_Cancel.Location = New System.Drawing.Point(176, 257)
        Me.BTN_Cancel.Name = "BTN_Cancel"
        Me.BTN_Cancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Cancel.Size = New System.Drawing.Size(90, 27)
        Me.BTN_Cancel.TabIndex = 14
        Me.BTN_Cancel.Text = "     &Cancel"
        Me.BTN_Cancel.UseVisualStyleBackColor = False
        '
        'BTN_Convert
        '
        Me.BTN_Convert.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Convert.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Convert.Enabled = False
        Me.BTN_Convert.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Convert.Image = My.Resources.Resources.renvevia16_Calculator
        Me.BTN_Convert.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_Convert.Location = New System.Drawing.Point(113, 173)
        Me.BTN_Convert.Name = "BTN_Convert"
        Me.BTN_Convert.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Convert.Size = New System.Drawing.Size(116, 27)
        Me.BTN_Convert.TabIndex = 9
        Me.BTN_Convert.Text = "     Calculate Densit&y"
        Me.BTN_Convert.UseVisualStyleBackColor = False
        '
        'TXT_MaterialDensity
        '
        Me.TXT_MaterialDensity.AcceptsReturn = True
        Me.TXT_MaterialDensity.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_MaterialDensity.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_MaterialDensity.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_MaterialDensity.Location = New System.Drawing.Point(136, 220)
        Me.TXT_MaterialDensity.MaxLength = 0
        Me.TXT_MaterialDensity.Name = "TXT_MaterialDensity"
        Me.TXT_MaterialDensity.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_MaterialDensity.Size = New System.Drawing.Size(78, 20)
        Me.TXT_MaterialDensity.TabIndex = 11
        '
        'CMB_DensityUnits
        '
        Me.CMB_DensityUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_DensityUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_DensityUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_DensityUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_DensityUnits.Location = New System.Drawing.Point(220, 220)
        Me.CMB_DensityUnits.Name = "CMB_DensityUnits"
        Me.CMB_DensityUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_DensityUnits.Size = New System.Drawing.Size(95, 21)
        Me.CMB_DensityUnits.TabIndex = 12
        '
        'TXT_ID
        '
        Me.TXT_ID.AcceptsReturn = True
        Me.TXT_ID.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_ID.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_ID.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_ID.Location = New System.Drawing.Point(136, 108)
        Me.TXT_ID.MaxLength = 0
        Me.TXT_ID.Name = "TXT_ID"
        Me.TXT_ID.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_ID.Size = New System.Drawing.Size(78, 20)
        Me.TXT_ID.TabIndex = 5
        '
        'TXT_OD
        '
        Me.TXT_OD.AcceptsReturn = True
        Me.TXT_OD.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_OD.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_OD.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_OD.Location = New System.Drawing.Point(136, 81)
        Me.TXT_OD.MaxLength = 0
        Me.TXT_OD.Name = "TXT_OD"
        Me.TXT_OD.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_OD.Size = New System.Drawing.Size(78, 20)
        Me.TXT_OD.TabIndex = 2
        '
        'CMB_DiameterUnits
        '
        Me.CMB_DiameterUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_DiameterUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_DiameterUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_DiameterUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_DiameterUnits.Location = New System.Drawing.Point(220, 93)
        Me.CMB_DiameterUnits.Name = "CMB_DiameterUnits"
        Me.CMB_DiameterUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_DiameterUnits.Size = New System.Drawing.Size(95, 21)
        Me.CMB_DiameterUnits.TabIndex = 3
        '
        'TXT_UnitWeight
        '
        Me.TXT_UnitWeight.AcceptsReturn = True
        Me.TXT_UnitWeight.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_UnitWeight.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_UnitWeight.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_UnitWeight.Location = New System.Drawing.Point(136, 135)
        Me.TXT_UnitWeight.MaxLength = 0
        Me.TXT_UnitWeight.Name = "TXT_UnitWeight"
        Me.TXT_UnitWeight.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_UnitWeight.Size = New System.Drawing.Size(78, 20)
        Me.TXT_UnitWeight.TabIndex = 7
        '
        'CMB_UnitWeightUnits
        '
        Me.CMB_UnitWeightUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_UnitWeightUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_UnitWeightUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_UnitWeightUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_UnitWeightUnits.Location = New System.Drawing.Point(220, 135)
        Me.CMB_UnitWeightUnits.Name = "CMB_UnitWeightUnits"
        Me.CMB_UnitWeightUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_UnitWeightUnits.Size = New System.Drawing.Size(95, 21)
        Me.CMB_UnitWeightUnits.TabIndex = 8
        '
        'LBL_Info
        '
        Me.LBL_Info.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_Info.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Info.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LBL_Info.Location = New System.Drawing.Point(12, 7)
        Me.LBL_Info.Name = "LBL_Info"
        Me.LBL_Info.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Info.Size = New System.Drawing.Size(313, 65)
        Me.LBL_Info.TabIndex = 0
        Me.LBL_Info.Text = resources.GetString("LBL_Info.Text")
        '
        'LBL_Density
        '
        Me.LBL_Density.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_Density.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Density.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Density.Location = New System.Drawing.Point(12, 224)
        Me.LBL_Density.Name = "LBL_Density"
        Me.LBL_Density.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Density.Size = New System.Drawing.Size(127, 21)
        Me.LBL_Density.TabIndex = 10
        Me.LBL_Density.Text = "De&nsity (Calculated):"
        '
        'LBL_UnitWeight
        '
        Me.LBL_UnitWeight.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_UnitWeight.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_UnitWeight.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_UnitWeight.Location = New System.Drawing.Point(12, 139)
        Me.LBL_UnitWeight.Name = "LBL_UnitWeight"
        Me.LBL_UnitWeight.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_UnitWeight.Size = New System.Drawing.Size(127, 21)
        Me.LBL_UnitWeight.TabIndex = 6
        Me.LBL_UnitWeight.Text = "&Weight Per Unit Length:"
        '
        'LBL_ID
        '
        Me.LBL_ID.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_ID.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_ID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_ID.Location = New System.Drawing.Point(12, 112)
        Me.LBL_ID.Name = "LBL_ID"
        Me.LBL_ID.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_ID.Size = New System.Drawing.Size(127, 21)
        Me.LBL_ID.TabIndex = 4
        Me.LBL_ID.Text = "&Inside Diameter:"
        '
        'LBL_OD
        '
        Me.LBL_OD.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_OD.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_OD.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_OD.Location = New System.Drawing.Point(12, 85)
        Me.LBL_OD.Name = "LBL_OD"
        Me.LBL_OD.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_OD.Size = New System.Drawing.Size(127, 21)
        Me.LBL_OD.TabIndex = 1
        Me.LBL_OD.Text = "Outside &Diameter:"
        '
        'WeightDensityConversionForm
        '
        Me.AcceptButton = Me.BTN_OK
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.BTN_Cancel
        Me.ClientSize = New System.Drawing.Size(340, 292)
        Me.Controls.Add(Me.BTN_OK)
        Me.Controls.Add(Me.BTN_Cancel)
        Me.Controls.Add(Me.BTN_Convert)
        Me.Controls.Add(Me.TXT_MaterialDensity)
        Me.Controls.Add(Me.CMB_DensityUnits)
        Me.Controls.Add(Me.TXT_ID)
        Me.Controls.Add(Me.TXT_OD)
        Me.Controls.Add(Me.CMB_DiameterUnits)
        Me.Controls.Add(Me.TXT_UnitWeight)
        Me.Controls.Add(Me.CMB_UnitWeightUnits)
        Me.Controls.Add(Me.LBL_Info)
        Me.Controls.Add(Me.LBL_Density)
        Me.Controls.Add(Me.LBL_UnitWeight)
        Me.Controls.Add(Me.LBL_ID)
        Me.Controls.Add(Me.LBL_OD)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "WeightDensityConversionForm"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Unit Weight/Density Conversion"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents BTN_OK As System.Windows.Forms.Button
    Public WithEvents BTN_Cancel As System.Windows.Forms.Button
    Public WithEvents BTN_Convert As System.Windows.Forms.Button
    Public WithEvents TXT_MaterialDensity As System.Windows.Forms.TextBox
    Public WithEvents CMB_DensityUnits As AFTComboBox
    Public WithEvents TXT_ID As System.Windows.Forms.TextBox
    Public WithEvents TXT_OD As System.Windows.Forms.TextBox
    Public WithEvents CMB_DiameterUnits As AFTComboBox
    Public WithEvents TXT_UnitWeight As System.Windows.Forms.TextBox
    Public WithEvents CMB_UnitWeightUnits As AFTComboBox
    Public WithEvents LBL_Info As System.Windows.Forms.Label
    Public WithEvents LBL_Density As System.Windows.Forms.Label
    Public WithEvents LBL_UnitWeight As System.Windows.Forms.Label
    Public WithEvents LBL_ID As System.Windows.Forms.Label
    Public WithEvents LBL_OD As System.Windows.Forms.Label
End Class
