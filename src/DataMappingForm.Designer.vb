<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DataMappingForm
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
        Me.LBL_Header = New System.Windows.Forms.Label()
        Me.LBL_Label = New System.Windows.Forms.Label()
        Me.CMB_Label = New System.Windows.Forms.ComboBox()
        Me.LBL_Length = New System.Windows.Forms.Label()
        Me.CMB_Length = New System.Windows.Forms.ComboBox()
        Me.CMB_LengthUnits = New System.Windows.Forms.ComboBox()
        Me.LBL_InnerDiameter = New System.Windows.Forms.Label()
        Me.CMB_InnerDiameter = New System.Windows.Forms.ComboBox()
        Me.CMB_InnerDiameterUnits = New System.Windows.Forms.ComboBox()
        Me.LBL_Elevation = New System.Windows.Forms.Label()
        Me.CMB_Elevation = New System.Windows.Forms.ComboBox()
        Me.CMB_ElevationUnits = New System.Windows.Forms.ComboBox()
        Me.LBL_LiquidElevation = New System.Windows.Forms.Label()
        Me.CMB_LiquidElevation = New System.Windows.Forms.ComboBox()
        Me.CMB_LiquidElevationUnits = New System.Windows.Forms.ComboBox()
        Me.CHK_ApplyToOthers = New System.Windows.Forms.CheckBox()
        Me.BTN_OK = New System.Windows.Forms.Button()
        Me.BTN_Cancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'LBL_Header
        '
        Me.LBL_Header.Location = New System.Drawing.Point(8, 8)
        Me.LBL_Header.Size = New System.Drawing.Size(464, 30)
        Me.LBL_Header.Name = "LBL_Header"
        Me.LBL_Header.Text = "Choose the shapefile field that holds each value of the imported objects."
        '
        'LBL_Label
        '
        Me.LBL_Label.Location = New System.Drawing.Point(8, 46)
        Me.LBL_Label.Size = New System.Drawing.Size(120, 16)
        Me.LBL_Label.Name = "LBL_Label"
        Me.LBL_Label.Text = "Label:"
        '
        'CMB_Label
        '
        Me.CMB_Label.Location = New System.Drawing.Point(130, 44)
        Me.CMB_Label.Size = New System.Drawing.Size(200, 21)
        Me.CMB_Label.Name = "CMB_Label"
        Me.CMB_Label.TabIndex = 0
        Me.CMB_Label.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'LBL_Length
        '
        Me.LBL_Length.Location = New System.Drawing.Point(8, 76)
        Me.LBL_Length.Size = New System.Drawing.Size(120, 16)
        Me.LBL_Length.Name = "LBL_Length"
        Me.LBL_Length.Text = "Length:"
        '
        'CMB_Length
        '
        Me.CMB_Length.Location = New System.Drawing.Point(130, 74)
        Me.CMB_Length.Size = New System.Drawing.Size(200, 21)
        Me.CMB_Length.Name = "CMB_Length"
        Me.CMB_Length.TabIndex = 1
        Me.CMB_Length.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'CMB_LengthUnits
        '
        Me.CMB_LengthUnits.Location = New System.Drawing.Point(338, 74)
        Me.CMB_LengthUnits.Size = New System.Drawing.Size(134, 21)
        Me.CMB_LengthUnits.Name = "CMB_LengthUnits"
        Me.CMB_LengthUnits.TabIndex = 2
        Me.CMB_LengthUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'LBL_InnerDiameter
        '
        Me.LBL_InnerDiameter.Location = New System.Drawing.Point(8, 106)
        Me.LBL_InnerDiameter.Size = New System.Drawing.Size(120, 16)
        Me.LBL_InnerDiameter.Name = "LBL_InnerDiameter"
        Me.LBL_InnerDiameter.Text = "Inner Diameter:"
        '
        'CMB_InnerDiameter
        '
        Me.CMB_InnerDiameter.Location = New System.Drawing.Point(130, 104)
        Me.CMB_InnerDiameter.Size = New System.Drawing.Size(200, 21)
        Me.CMB_InnerDiameter.Name = "CMB_InnerDiameter"
        Me.CMB_InnerDiameter.TabIndex = 3
        Me.CMB_InnerDiameter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'CMB_InnerDiameterUnits
        '
        Me.CMB_InnerDiameterUnits.Location = New System.Drawing.Point(338, 104)
        Me.CMB_InnerDiameterUnits.Size = New System.Drawing.Size(134, 21)
        Me.CMB_InnerDiameterUnits.Name = "CMB_InnerDiameterUnits"
        Me.CMB_InnerDiameterUnits.TabIndex = 4
        Me.CMB_InnerDiameterUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'LBL_Elevation
        '
        Me.LBL_Elevation.Location = New System.Drawing.Point(8, 136)
        Me.LBL_Elevation.Size = New System.Drawing.Size(120, 16)
        Me.LBL_Elevation.Name = "LBL_Elevation"
        Me.LBL_Elevation.Text = "Elevation:"
        '
        'CMB_Elevation
        '
        Me.CMB_Elevation.Location = New System.Drawing.Point(130, 134)
        Me.CMB_Elevation.Size = New System.Drawing.Size(200, 21)
        Me.CMB_Elevation.Name = "CMB_Elevation"
        Me.CMB_Elevation.TabIndex = 5
        Me.CMB_Elevation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'CMB_ElevationUnits
        '
        Me.CMB_ElevationUnits.Location = New System.Drawing.Point(338, 134)
        Me.CMB_ElevationUnits.Size = New System.Drawing.Size(134, 21)
        Me.CMB_ElevationUnits.Name = "CMB_ElevationUnits"
        Me.CMB_ElevationUnits.TabIndex = 6
        Me.CMB_ElevationUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'LBL_LiquidElevation
        '
        Me.LBL_LiquidElevation.Location = New System.Drawing.Point(8, 166)
        Me.LBL_LiquidElevation.Size = New System.Drawing.Size(120, 16)
        Me.LBL_LiquidElevation.Name = "LBL_LiquidElevation"
        Me.LBL_LiquidElevation.Text = "Liquid Elevation:"
        '
        'CMB_LiquidElevation
        '
        Me.CMB_LiquidElevation.Location = New System.Drawing.Point(130, 164)
        Me.CMB_LiquidElevation.Size = New System.Drawing.Size(200, 21)
        Me.CMB_LiquidElevation.Name = "CMB_LiquidElevation"
        Me.CMB_LiquidElevation.TabIndex = 7
        Me.CMB_LiquidElevation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'CMB_LiquidElevationUnits
        '
        Me.CMB_LiquidElevationUnits.Location = New System.Drawing.Point(338, 164)
        Me.CMB_LiquidElevationUnits.Size = New System.Drawing.Size(134, 21)
        Me.CMB_LiquidElevationUnits.Name = "CMB_LiquidElevationUnits"
        Me.CMB_LiquidElevationUnits.TabIndex = 8
        Me.CMB_LiquidElevationUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'CHK_ApplyToOthers
        '
        Me.CHK_ApplyToOthers.Location = New System.Drawing.Point(8, 200)
        Me.CHK_ApplyToOthers.Size = New System.Drawing.Size(464, 20)
        Me.CHK_ApplyToOthers.Name = "CHK_ApplyToOthers"
        Me.CHK_ApplyToOthers.Text = "Use the same label and elevation fields for the other shapefiles"
        Me.CHK_ApplyToOthers.TabIndex = 9
        '
        'BTN_OK
        '
        Me.BTN_OK.Location = New System.Drawing.Point(304, 264)
        Me.BTN_OK.Size = New System.Drawing.Size(80, 26)
        Me.BTN_OK.Name = "BTN_OK"
        Me.BTN_OK.Text = "OK"
        Me.BTN_OK.TabIndex = 10
        '
        'BTN_Cancel
        '
        Me.BTN_Cancel.Location = New System.Drawing.Point(392, 264)
        Me.BTN_Cancel.Size = New System.Drawing.Size(80, 26)
        Me.BTN_Cancel.Name = "BTN_Cancel"
        Me.BTN_Cancel.Text = "Cancel"
        Me.BTN_Cancel.TabIndex = 11
        Me.BTN_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        '
        'DataMappingForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(480, 300)
        Me.Controls.Add(Me.BTN_Cancel)
        Me.Controls.Add(Me.BTN_OK)
        Me.Controls.Add(Me.CHK_ApplyToOthers)
        Me.Controls.Add(Me.CMB_LiquidElevationUnits)
        Me.Controls.Add(Me.CMB_LiquidElevation)
        Me.Controls.Add(Me.LBL_LiquidElevation)
        Me.Controls.Add(Me.CMB_ElevationUnits)
        Me.Controls.Add(Me.CMB_Elevation)
        Me.Controls.Add(Me.LBL_Elevation)
        Me.Controls.Add(Me.CMB_InnerDiameterUnits)
        Me.Controls.Add(Me.CMB_InnerDiameter)
        Me.Controls.Add(Me.LBL_InnerDiameter)
        Me.Controls.Add(Me.CMB_LengthUnits)
        Me.Controls.Add(Me.CMB_Length)
        Me.Controls.Add(Me.LBL_Length)
        Me.Controls.Add(Me.CMB_Label)
        Me.Controls.Add(Me.LBL_Label)
        Me.Controls.Add(Me.LBL_Header)
        Me.Name = "DataMappingForm"
        Me.Text = "Data Mapping"
        Me.AcceptButton = Me.BTN_OK
        Me.CancelButton = Me.BTN_Cancel
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents LBL_Header As System.Windows.Forms.Label
    Friend WithEvents LBL_Label As System.Windows.Forms.Label
    Friend WithEvents CMB_Label As System.Windows.Forms.ComboBox
    Friend WithEvents LBL_Length As System.Windows.Forms.Label
    Friend WithEvents CMB_Length As System.Windows.Forms.ComboBox
    Friend WithEvents CMB_LengthUnits As System.Windows.Forms.ComboBox
    Friend WithEvents LBL_InnerDiameter As System.Windows.Forms.Label
    Friend WithEvents CMB_InnerDiameter As System.Windows.Forms.ComboBox
    Friend WithEvents CMB_InnerDiameterUnits As System.Windows.Forms.ComboBox
    Friend WithEvents LBL_Elevation As System.Windows.Forms.Label
    Friend WithEvents CMB_Elevation As System.Windows.Forms.ComboBox
    Friend WithEvents CMB_ElevationUnits As System.Windows.Forms.ComboBox
    Friend WithEvents LBL_LiquidElevation As System.Windows.Forms.Label
    Friend WithEvents CMB_LiquidElevation As System.Windows.Forms.ComboBox
    Friend WithEvents CMB_LiquidElevationUnits As System.Windows.Forms.ComboBox
    Friend WithEvents CHK_ApplyToOthers As System.Windows.Forms.CheckBox
    Friend WithEvents BTN_OK As System.Windows.Forms.Button
    Friend WithEvents BTN_Cancel As System.Windows.Forms.Button

End Class
