<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MatNameForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Me.components = New System.ComponentModel.Container()
        Me.FRM_Names = New System.Windows.Forms.GroupBox()
        Me.LBL_Material = New System.Windows.Forms.Label()
        Me.TXT_Material = New System.Windows.Forms.TextBox()
        Me.LBL_Size = New System.Windows.Forms.Label()
        Me.TXT_Size = New System.Windows.Forms.TextBox()
        Me.LBL_Type = New System.Windows.Forms.Label()
        Me.TXT_Type = New System.Windows.Forms.TextBox()
        Me.LBL_Geometry = New System.Windows.Forms.Label()
        Me.CMB_Geometry = New AFTComboBox()
        Me.FRM_Dimensions = New System.Windows.Forms.GroupBox()
        Me.LBL_InnerDiameter = New System.Windows.Forms.Label()
        Me.TXT_InnerDiameter = New System.Windows.Forms.TextBox()
        Me.CMB_InnerDiameterUnits = New AFTComboBox()
        Me.LBL_WallThickness = New System.Windows.Forms.Label()
        Me.TXT_WallThickness = New System.Windows.Forms.TextBox()
        Me.CMB_WallThicknessUnits = New AFTComboBox()
        Me.LBL_NonCylinder1 = New System.Windows.Forms.Label()
        Me.TXT_NonCylinder1 = New System.Windows.Forms.TextBox()
        Me.CMB_NonCylinder1Units = New AFTComboBox()
        Me.LBL_NonCylinder2 = New System.Windows.Forms.Label()
        Me.TXT_NonCylinder2 = New System.Windows.Forms.TextBox()
        Me.CMB_NonCylinder2Units = New AFTComboBox()
        Me.FRM_Friction = New System.Windows.Forms.GroupBox()
        Me.LBL_FrictionDescription = New System.Windows.Forms.Label()
        Me.TXT_FrictionDescription = New System.Windows.Forms.TextBox()
        Me.LBL_RoughnessType = New System.Windows.Forms.Label()
        Me.CMB_RoughnessType = New AFTComboBox()
        Me.LBL_Roughness = New System.Windows.Forms.Label()
        Me.TXT_Roughness = New System.Windows.Forms.TextBox()
        Me.CMB_RoughnessUnits = New AFTComboBox()
        Me.FRM_Insulation = New System.Windows.Forms.GroupBox()
        Me.LBL_InsulationDescription = New System.Windows.Forms.Label()
        Me.TXT_InsulationDescription = New System.Windows.Forms.TextBox()
        Me.LBL_InsulationDatabase = New System.Windows.Forms.Label()
        Me.CMB_InsulationDatabase = New AFTComboBox()
        Me.LBL_InsulationThickness = New System.Windows.Forms.Label()
        Me.TXT_InsulationThickness = New System.Windows.Forms.TextBox()
        Me.CMB_InsulationThicknessUnits = New AFTComboBox()
        Me.BTN_OK = New System.Windows.Forms.Button()
        Me.BTN_Cancel = New System.Windows.Forms.Button()
        Me.FRM_Names.SuspendLayout()
        Me.FRM_Dimensions.SuspendLayout()
        Me.FRM_Friction.SuspendLayout()
        Me.FRM_Insulation.SuspendLayout()
        Me.SuspendLayout()
        '
        'FRM_Names
        '
        Me.FRM_Names.Controls.Add(Me.CMB_Geometry)
        Me.FRM_Names.Controls.Add(Me.LBL_Geometry)
        Me.FRM_Names.Controls.Add(Me.TXT_Type)
        Me.FRM_Names.Controls.Add(Me.LBL_Type)
        Me.FRM_Names.Controls.Add(Me.TXT_Size)
        Me.FRM_Names.Controls.Add(Me.LBL_Size)
        Me.FRM_Names.Controls.Add(Me.TXT_Material)
        Me.FRM_Names.Controls.Add(Me.LBL_Material)
        Me.FRM_Names.Location = New System.Drawing.Point(8, 4)
        Me.FRM_Names.Size = New System.Drawing.Size(504, 126)
        Me.FRM_Names.Name = "FRM_Names"
        Me.FRM_Names.Text = "Material"
        '
        'LBL_Material
        '
        Me.LBL_Material.Location = New System.Drawing.Point(10, 22)
        Me.LBL_Material.Size = New System.Drawing.Size(90, 16)
        Me.LBL_Material.Name = "LBL_Material"
        Me.LBL_Material.Text = "Material:"
        '
        'TXT_Material
        '
        Me.TXT_Material.Location = New System.Drawing.Point(104, 20)
        Me.TXT_Material.Size = New System.Drawing.Size(390, 20)
        Me.TXT_Material.Name = "TXT_Material"
        Me.TXT_Material.TabIndex = 0
        '
        'LBL_Size
        '
        Me.LBL_Size.Location = New System.Drawing.Point(10, 46)
        Me.LBL_Size.Size = New System.Drawing.Size(90, 16)
        Me.LBL_Size.Name = "LBL_Size"
        Me.LBL_Size.Text = "Size:"
        '
        'TXT_Size
        '
        Me.TXT_Size.Location = New System.Drawing.Point(104, 44)
        Me.TXT_Size.Size = New System.Drawing.Size(390, 20)
        Me.TXT_Size.Name = "TXT_Size"
        Me.TXT_Size.TabIndex = 1
        '
        'LBL_Type
        '
        Me.LBL_Type.Location = New System.Drawing.Point(10, 70)
        Me.LBL_Type.Size = New System.Drawing.Size(90, 16)
        Me.LBL_Type.Name = "LBL_Type"
        Me.LBL_Type.Text = "Type:"
        '
        'TXT_Type
        '
        Me.TXT_Type.Location = New System.Drawing.Point(104, 68)
        Me.TXT_Type.Size = New System.Drawing.Size(390, 20)
        Me.TXT_Type.Name = "TXT_Type"
        Me.TXT_Type.TabIndex = 2
        '
        'LBL_Geometry
        '
        Me.LBL_Geometry.Location = New System.Drawing.Point(10, 96)
        Me.LBL_Geometry.Size = New System.Drawing.Size(90, 16)
        Me.LBL_Geometry.Name = "LBL_Geometry"
        Me.LBL_Geometry.Text = "Geometry:"
        '
        'CMB_Geometry
        '
        Me.CMB_Geometry.Location = New System.Drawing.Point(104, 94)
        Me.CMB_Geometry.Size = New System.Drawing.Size(250, 21)
        Me.CMB_Geometry.Name = "CMB_Geometry"
        Me.CMB_Geometry.TabIndex = 3
        Me.CMB_Geometry.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'FRM_Dimensions
        '
        Me.FRM_Dimensions.Controls.Add(Me.CMB_NonCylinder2Units)
        Me.FRM_Dimensions.Controls.Add(Me.TXT_NonCylinder2)
        Me.FRM_Dimensions.Controls.Add(Me.LBL_NonCylinder2)
        Me.FRM_Dimensions.Controls.Add(Me.CMB_NonCylinder1Units)
        Me.FRM_Dimensions.Controls.Add(Me.TXT_NonCylinder1)
        Me.FRM_Dimensions.Controls.Add(Me.LBL_NonCylinder1)
        Me.FRM_Dimensions.Controls.Add(Me.CMB_WallThicknessUnits)
        Me.FRM_Dimensions.Controls.Add(Me.TXT_WallThickness)
        Me.FRM_Dimensions.Controls.Add(Me.LBL_WallThickness)
        Me.FRM_Dimensions.Controls.Add(Me.CMB_InnerDiameterUnits)
        Me.FRM_Dimensions.Controls.Add(Me.TXT_InnerDiameter)
        Me.FRM_Dimensions.Controls.Add(Me.LBL_InnerDiameter)
        Me.FRM_Dimensions.Location = New System.Drawing.Point(8, 134)
        Me.FRM_Dimensions.Size = New System.Drawing.Size(504, 124)
        Me.FRM_Dimensions.Name = "FRM_Dimensions"
        Me.FRM_Dimensions.Text = "Dimensions"
        '
        'LBL_InnerDiameter
        '
        Me.LBL_InnerDiameter.Location = New System.Drawing.Point(10, 22)
        Me.LBL_InnerDiameter.Size = New System.Drawing.Size(130, 16)
        Me.LBL_InnerDiameter.Name = "LBL_InnerDiameter"
        Me.LBL_InnerDiameter.Text = "Inner Diameter:"
        '
        'TXT_InnerDiameter
        '
        Me.TXT_InnerDiameter.Location = New System.Drawing.Point(144, 20)
        Me.TXT_InnerDiameter.Size = New System.Drawing.Size(100, 20)
        Me.TXT_InnerDiameter.Name = "TXT_InnerDiameter"
        Me.TXT_InnerDiameter.TabIndex = 4
        '
        'CMB_InnerDiameterUnits
        '
        Me.CMB_InnerDiameterUnits.Location = New System.Drawing.Point(252, 20)
        Me.CMB_InnerDiameterUnits.Size = New System.Drawing.Size(100, 21)
        Me.CMB_InnerDiameterUnits.Name = "CMB_InnerDiameterUnits"
        Me.CMB_InnerDiameterUnits.TabIndex = 5
        Me.CMB_InnerDiameterUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'LBL_WallThickness
        '
        Me.LBL_WallThickness.Location = New System.Drawing.Point(10, 46)
        Me.LBL_WallThickness.Size = New System.Drawing.Size(130, 16)
        Me.LBL_WallThickness.Name = "LBL_WallThickness"
        Me.LBL_WallThickness.Text = "Wall Thickness:"
        '
        'TXT_WallThickness
        '
        Me.TXT_WallThickness.Location = New System.Drawing.Point(144, 44)
        Me.TXT_WallThickness.Size = New System.Drawing.Size(100, 20)
        Me.TXT_WallThickness.Name = "TXT_WallThickness"
        Me.TXT_WallThickness.TabIndex = 6
        '
        'CMB_WallThicknessUnits
        '
        Me.CMB_WallThicknessUnits.Location = New System.Drawing.Point(252, 44)
        Me.CMB_WallThicknessUnits.Size = New System.Drawing.Size(100, 21)
        Me.CMB_WallThicknessUnits.Name = "CMB_WallThicknessUnits"
        Me.CMB_WallThicknessUnits.TabIndex = 7
        Me.CMB_WallThicknessUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'LBL_NonCylinder1
        '
        Me.LBL_NonCylinder1.Location = New System.Drawing.Point(10, 70)
        Me.LBL_NonCylinder1.Size = New System.Drawing.Size(130, 16)
        Me.LBL_NonCylinder1.Name = "LBL_NonCylinder1"
        Me.LBL_NonCylinder1.Text = "Dimension 1:"
        '
        'TXT_NonCylinder1
        '
        Me.TXT_NonCylinder1.Location = New System.Drawing.Point(144, 68)
        Me.TXT_NonCylinder1.Size = New System.Drawing.Size(100, 20)
        Me.TXT_NonCylinder1.Name = "TXT_NonCylinder1"
        Me.TXT_NonCylinder1.TabIndex = 8
        '
        'CMB_NonCylinder1Units
        '
        Me.CMB_NonCylinder1Units.Location = New System.Drawing.Point(252, 68)
        Me.CMB_NonCylinder1Units.Size = New System.Drawing.Size(100, 21)
        Me.CMB_NonCylinder1Units.Name = "CMB_NonCylinder1Units"
        Me.CMB_NonCylinder1Units.TabIndex = 9
        Me.CMB_NonCylinder1Units.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'LBL_NonCylinder2
        '
        Me.LBL_NonCylinder2.Location = New System.Drawing.Point(10, 94)
        Me.LBL_NonCylinder2.Size = New System.Drawing.Size(130, 16)
        Me.LBL_NonCylinder2.Name = "LBL_NonCylinder2"
        Me.LBL_NonCylinder2.Text = "Dimension 2:"
        '
        'TXT_NonCylinder2
        '
        Me.TXT_NonCylinder2.Location = New System.Drawing.Point(144, 92)
        Me.TXT_NonCylinder2.Size = New System.Drawing.Size(100, 20)
        Me.TXT_NonCylinder2.Name = "TXT_NonCylinder2"
        Me.TXT_NonCylinder2.TabIndex = 10
        '
        'CMB_NonCylinder2Units
        '
        Me.CMB_NonCylinder2Units.Location = New System.Drawing.Point(252, 92)
        Me.CMB_NonCylinder2Units.Size = New System.Drawing.Size(100, 21)
        Me.CMB_NonCylinder2Units.Name = "CMB_NonCylinder2Units"
        Me.CMB_NonCylinder2Units.TabIndex = 11
        Me.CMB_NonCylinder2Units.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'FRM_Friction
        '
        Me.FRM_Friction.Controls.Add(Me.CMB_RoughnessUnits)
        Me.FRM_Friction.Controls.Add(Me.TXT_Roughness)
        Me.FRM_Friction.Controls.Add(Me.LBL_Roughness)
        Me.FRM_Friction.Controls.Add(Me.CMB_RoughnessType)
        Me.FRM_Friction.Controls.Add(Me.LBL_RoughnessType)
        Me.FRM_Friction.Controls.Add(Me.TXT_FrictionDescription)
        Me.FRM_Friction.Controls.Add(Me.LBL_FrictionDescription)
        Me.FRM_Friction.Location = New System.Drawing.Point(8, 262)
        Me.FRM_Friction.Size = New System.Drawing.Size(504, 96)
        Me.FRM_Friction.Name = "FRM_Friction"
        Me.FRM_Friction.Text = "Friction Data Set"
        '
        'LBL_FrictionDescription
        '
        Me.LBL_FrictionDescription.Location = New System.Drawing.Point(10, 22)
        Me.LBL_FrictionDescription.Size = New System.Drawing.Size(130, 16)
        Me.LBL_FrictionDescription.Name = "LBL_FrictionDescription"
        Me.LBL_FrictionDescription.Text = "Description:"
        '
        'TXT_FrictionDescription
        '
        Me.TXT_FrictionDescription.Location = New System.Drawing.Point(144, 20)
        Me.TXT_FrictionDescription.Size = New System.Drawing.Size(350, 20)
        Me.TXT_FrictionDescription.Name = "TXT_FrictionDescription"
        Me.TXT_FrictionDescription.TabIndex = 12
        '
        'LBL_RoughnessType
        '
        Me.LBL_RoughnessType.Location = New System.Drawing.Point(10, 46)
        Me.LBL_RoughnessType.Size = New System.Drawing.Size(130, 16)
        Me.LBL_RoughnessType.Name = "LBL_RoughnessType"
        Me.LBL_RoughnessType.Text = "Friction Model:"
        '
        'CMB_RoughnessType
        '
        Me.CMB_RoughnessType.Location = New System.Drawing.Point(144, 44)
        Me.CMB_RoughnessType.Size = New System.Drawing.Size(200, 21)
        Me.CMB_RoughnessType.Name = "CMB_RoughnessType"
        Me.CMB_RoughnessType.TabIndex = 13
        Me.CMB_RoughnessType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'LBL_Roughness
        '
        Me.LBL_Roughness.Location = New System.Drawing.Point(10, 70)
        Me.LBL_Roughness.Size = New System.Drawing.Size(130, 16)
        Me.LBL_Roughness.Name = "LBL_Roughness"
        Me.LBL_Roughness.Text = "Value:"
        '
        'TXT_Roughness
        '
        Me.TXT_Roughness.Location = New System.Drawing.Point(144, 68)
        Me.TXT_Roughness.Size = New System.Drawing.Size(100, 20)
        Me.TXT_Roughness.Name = "TXT_Roughness"
        Me.TXT_Roughness.TabIndex = 14
        '
        'CMB_RoughnessUnits
        '
        Me.CMB_RoughnessUnits.Location = New System.Drawing.Point(252, 68)
        Me.CMB_RoughnessUnits.Size = New System.Drawing.Size(100, 21)
        Me.CMB_RoughnessUnits.Name = "CMB_RoughnessUnits"
        Me.CMB_RoughnessUnits.TabIndex = 15
        Me.CMB_RoughnessUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'FRM_Insulation
        '
        Me.FRM_Insulation.Controls.Add(Me.CMB_InsulationThicknessUnits)
        Me.FRM_Insulation.Controls.Add(Me.TXT_InsulationThickness)
        Me.FRM_Insulation.Controls.Add(Me.LBL_InsulationThickness)
        Me.FRM_Insulation.Controls.Add(Me.CMB_InsulationDatabase)
        Me.FRM_Insulation.Controls.Add(Me.LBL_InsulationDatabase)
        Me.FRM_Insulation.Controls.Add(Me.TXT_InsulationDescription)
        Me.FRM_Insulation.Controls.Add(Me.LBL_InsulationDescription)
        Me.FRM_Insulation.Location = New System.Drawing.Point(8, 362)
        Me.FRM_Insulation.Size = New System.Drawing.Size(504, 70)
        Me.FRM_Insulation.Name = "FRM_Insulation"
        Me.FRM_Insulation.Text = "Insulation Data Set"
        '
        'LBL_InsulationDescription
        '
        Me.LBL_InsulationDescription.Location = New System.Drawing.Point(10, 20)
        Me.LBL_InsulationDescription.Size = New System.Drawing.Size(90, 16)
        Me.LBL_InsulationDescription.Name = "LBL_InsulationDescription"
        Me.LBL_InsulationDescription.Text = "Description:"
        '
        'TXT_InsulationDescription
        '
        Me.TXT_InsulationDescription.Location = New System.Drawing.Point(104, 18)
        Me.TXT_InsulationDescription.Size = New System.Drawing.Size(180, 20)
        Me.TXT_InsulationDescription.Name = "TXT_InsulationDescription"
        Me.TXT_InsulationDescription.TabIndex = 16
        '
        'LBL_InsulationDatabase
        '
        Me.LBL_InsulationDatabase.Location = New System.Drawing.Point(292, 20)
        Me.LBL_InsulationDatabase.Size = New System.Drawing.Size(60, 16)
        Me.LBL_InsulationDatabase.Name = "LBL_InsulationDatabase"
        Me.LBL_InsulationDatabase.Text = "Insulation:"
        '
        'CMB_InsulationDatabase
        '
        Me.CMB_InsulationDatabase.Location = New System.Drawing.Point(354, 18)
        Me.CMB_InsulationDatabase.Size = New System.Drawing.Size(140, 21)
        Me.CMB_InsulationDatabase.Name = "CMB_InsulationDatabase"
        Me.CMB_InsulationDatabase.TabIndex = 17
        Me.CMB_InsulationDatabase.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'LBL_InsulationThickness
        '
        Me.LBL_InsulationThickness.Location = New System.Drawing.Point(10, 44)
        Me.LBL_InsulationThickness.Size = New System.Drawing.Size(90, 16)
        Me.LBL_InsulationThickness.Name = "LBL_InsulationThickness"
        Me.LBL_InsulationThickness.Text = "Thickness:"
        '
        'TXT_InsulationThickness
        '
        Me.TXT_InsulationThickness.Location = New System.Drawing.Point(104, 42)
        Me.TXT_InsulationThickness.Size = New System.Drawing.Size(100, 20)
        Me.TXT_InsulationThickness.Name = "TXT_InsulationThickness"
        Me.TXT_InsulationThickness.TabIndex = 18
        '
        'CMB_InsulationThicknessUnits
        '
        Me.CMB_InsulationThicknessUnits.Location = New System.Drawing.Point(212, 42)
        Me.CMB_InsulationThicknessUnits.Size = New System.Drawing.Size(100, 21)
        Me.CMB_InsulationThicknessUnits.Name = "CMB_InsulationThicknessUnits"
        Me.CMB_InsulationThicknessUnits.TabIndex = 19
        Me.CMB_InsulationThicknessUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'BTN_OK
        '
        Me.BTN_OK.Location = New System.Drawing.Point(344, 438)
        Me.BTN_OK.Size = New System.Drawing.Size(80, 26)
        Me.BTN_OK.Name = "BTN_OK"
        Me.BTN_OK.Text = "OK"
        Me.BTN_OK.TabIndex = 20
        '
        'BTN_Cancel
        '
        Me.BTN_Cancel.Location = New System.Drawing.Point(432, 438)
        Me.BTN_Cancel.Size = New System.Drawing.Size(80, 26)
        Me.BTN_Cancel.Name = "BTN_Cancel"
        Me.BTN_Cancel.Text = "Cancel"
        Me.BTN_Cancel.TabIndex = 21
        Me.BTN_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        '
        'MatNameForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(520, 470)
        Me.Controls.Add(Me.BTN_Cancel)
        Me.Controls.Add(Me.BTN_OK)
        Me.Controls.Add(Me.FRM_Insulation)
        Me.Controls.Add(Me.FRM_Friction)
        Me.Controls.Add(Me.FRM_Dimensions)
        Me.Controls.Add(Me.FRM_Names)
        Me.Name = "MatNameForm"
        Me.Text = "Pipe Material"
        Me.AcceptButton = Me.BTN_OK
        Me.CancelButton = Me.BTN_Cancel
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.FRM_Insulation.ResumeLayout(False)
        Me.FRM_Friction.ResumeLayout(False)
        Me.FRM_Dimensions.ResumeLayout(False)
        Me.FRM_Names.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents FRM_Names As System.Windows.Forms.GroupBox
    Friend WithEvents LBL_Material As System.Windows.Forms.Label
    Friend WithEvents TXT_Material As System.Windows.Forms.TextBox
    Friend WithEvents LBL_Size As System.Windows.Forms.Label
    Friend WithEvents TXT_Size As System.Windows.Forms.TextBox
    Friend WithEvents LBL_Type As System.Windows.Forms.Label
    Friend WithEvents TXT_Type As System.Windows.Forms.TextBox
    Friend WithEvents LBL_Geometry As System.Windows.Forms.Label
    Friend WithEvents CMB_Geometry As AFTComboBox
    Friend WithEvents FRM_Dimensions As System.Windows.Forms.GroupBox
    Friend WithEvents LBL_InnerDiameter As System.Windows.Forms.Label
    Friend WithEvents TXT_InnerDiameter As System.Windows.Forms.TextBox
    Friend WithEvents CMB_InnerDiameterUnits As AFTComboBox
    Friend WithEvents LBL_WallThickness As System.Windows.Forms.Label
    Friend WithEvents TXT_WallThickness As System.Windows.Forms.TextBox
    Friend WithEvents CMB_WallThicknessUnits As AFTComboBox
    Friend WithEvents LBL_NonCylinder1 As System.Windows.Forms.Label
    Friend WithEvents TXT_NonCylinder1 As System.Windows.Forms.TextBox
    Friend WithEvents CMB_NonCylinder1Units As AFTComboBox
    Friend WithEvents LBL_NonCylinder2 As System.Windows.Forms.Label
    Friend WithEvents TXT_NonCylinder2 As System.Windows.Forms.TextBox
    Friend WithEvents CMB_NonCylinder2Units As AFTComboBox
    Friend WithEvents FRM_Friction As System.Windows.Forms.GroupBox
    Friend WithEvents LBL_FrictionDescription As System.Windows.Forms.Label
    Friend WithEvents TXT_FrictionDescription As System.Windows.Forms.TextBox
    Friend WithEvents LBL_RoughnessType As System.Windows.Forms.Label
    Friend WithEvents CMB_RoughnessType As AFTComboBox
    Friend WithEvents LBL_Roughness As System.Windows.Forms.Label
    Friend WithEvents TXT_Roughness As System.Windows.Forms.TextBox
    Friend WithEvents CMB_RoughnessUnits As AFTComboBox
    Friend WithEvents FRM_Insulation As System.Windows.Forms.GroupBox
    Friend WithEvents LBL_InsulationDescription As System.Windows.Forms.Label
    Friend WithEvents TXT_InsulationDescription As System.Windows.Forms.TextBox
    Friend WithEvents LBL_InsulationDatabase As System.Windows.Forms.Label
    Friend WithEvents CMB_InsulationDatabase As AFTComboBox
    Friend WithEvents LBL_InsulationThickness As System.Windows.Forms.Label
    Friend WithEvents TXT_InsulationThickness As System.Windows.Forms.TextBox
    Friend WithEvents CMB_InsulationThicknessUnits As AFTComboBox
    Friend WithEvents BTN_OK As System.Windows.Forms.Button
    Friend WithEvents BTN_Cancel As System.Windows.Forms.Button

End Class
