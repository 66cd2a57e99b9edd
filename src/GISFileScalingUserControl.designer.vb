<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GISFileScalingUserControl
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
        Me.TXTBoxUserScale = New System.Windows.Forms.TextBox()
        Me.TXTBoxUserGridPoints = New System.Windows.Forms.TextBox()
        Me.LabelCurrentPointText = New System.Windows.Forms.Label()
        Me.LabelX = New System.Windows.Forms.Label()
        Me.LabelXText = New System.Windows.Forms.Label()
        Me.LabelY = New System.Windows.Forms.Label()
        Me.LabelYText = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.LabelCurrentShapeScaled = New System.Windows.Forms.Label()
        Me.LabelCurrentPointScaled = New System.Windows.Forms.Label()
        Me.LabelCurrentShapeScaledText = New System.Windows.Forms.Label()
        Me.LabelCurrentPartScaled = New System.Windows.Forms.Label()
        Me.LabelCurrentPartScaledText = New System.Windows.Forms.Label()
        Me.LabelYTextScaled = New System.Windows.Forms.Label()
        Me.LabelYScaled = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.LabelXTextScaled = New System.Windows.Forms.Label()
        Me.LabelXScaled = New System.Windows.Forms.Label()
        Me.LabelCurrentPointScaledText = New System.Windows.Forms.Label()
        Me.LabelCurrentPoint = New System.Windows.Forms.Label()
        Me.LabelCurrentPart = New System.Windows.Forms.Label()
        Me.LabelCurrentPartText = New System.Windows.Forms.Label()
        Me.LabelCurrentShape = New System.Windows.Forms.Label()
        Me.LabelCurrentShapeText = New System.Windows.Forms.Label()
        Me.Commit = New System.Windows.Forms.Button()
        Me.RENVEVIAComboBoxCurrentPart = New CodeBase.AFTComboBox()
        Me.RENVEVIAComboBoxCurrentPoint = New CodeBase.AFTComboBox()
        Me.RENVEVIAComboBoxCurrentShape = New CodeBase.AFTComboBox()
        Me.RENVEVIAComboBoxSelectedUnits = New CodeBase.AFTComboBox()
        Me.CancelButton = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TXTBoxUserScale
        '
        Me.TXTBoxUserScale.Location = New System.Drawing.Point(182, 24)
        Me.TXTBoxUserScale.Name = "TXTBoxUserScale"
        Me.TXTBoxUserScale.Size = New System.Drawing.Size(100, 20)
        Me.TXTBoxUserScale.TabIndex = 0
        '
        'TXTBoxUserGridPoints
        '
        Me.TXTBoxUserGridPoints.Location = New System.Drawing.Point(6, 24)
        Me.TXTBoxUserGridPoints.Name = "TXTBoxUserGridPoints"
        Me.TXTBoxUserGridPoints.Size = New System.Drawing.Size(100, 20)
        Me.TXTBoxUserGridPoints.TabIndex = 1
        '
        'LabelCurrentPointText
        '
        Me.LabelCurrentPointText.AutoSize = True
        Me.LabelCurrentPointText.Location = New System.Drawing.Point(3, 53)
        Me.LabelCurrentPointText.Name = "LabelCurrentPointText"
        Me.LabelCurrentPointText.Size = New System.Drawing.Size(74, 13)
        Me.LabelCurrentPointText.TabIndex = 3
        Me.LabelCurrentPointText.Text = "Current Point: "
        '
        'LabelX
        '
        Me.LabelX.AutoSize = True
        Me.LabelX.Location = New System.Drawing.Point(329, 10)
        Me.LabelX.Name = "LabelX"
        Me.LabelX.Size = New System.Drawing.Size(39, 13)
        Me.LabelX.TabIndex = 4
        Me.LabelX.Text = "Label2"
        '
        'LabelXText
        '
        Me.LabelXText.AutoSize = True
        Me.LabelXText.Location = New System.Drawing.Point(269, 10)
        Me.LabelXText.Name = "LabelXText"
        Me.LabelXText.Size = New System.Drawing.Size(54, 13)
        Me.LabelXText.TabIndex = 5
        Me.LabelXText.Text = "Current X:"
        '
        'LabelY
        '
        Me.LabelY.AutoSize = True
        Me.LabelY.Location = New System.Drawing.Point(329, 33)
        Me.LabelY.Name = "LabelY"
        Me.LabelY.Size = New System.Drawing.Size(39, 13)
        Me.LabelY.TabIndex = 6
        Me.LabelY.Text = "Label3"
        '
        'LabelYText
        '
        Me.LabelYText.AutoSize = True
        Me.LabelYText.Location = New System.Drawing.Point(269, 33)
        Me.LabelYText.Name = "LabelYText"
        Me.LabelYText.Size = New System.Drawing.Size(54, 13)
        Me.LabelYText.TabIndex = 7
        Me.LabelYText.Text = "Current Y:"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.RENVEVIAComboBoxSelectedUnits)
        Me.GroupBox1.Controls.Add(Me.LabelCurrentShapeScaled)
        Me.GroupBox1.Controls.Add(Me.LabelCurrentPointScaled)
        Me.GroupBox1.Controls.Add(Me.LabelCurrentShapeScaledText)
        Me.GroupBox1.Controls.Add(Me.LabelCurrentPartScaled)
        Me.GroupBox1.Controls.Add(Me.LabelCurrentPartScaledText)
        Me.GroupBox1.Controls.Add(Me.LabelYTextScaled)
        Me.GroupBox1.Controls.Add(Me.LabelYScaled)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.LabelXTextScaled)
        Me.GroupBox1.Controls.Add(Me.TXTBoxUserGridPoints)
        Me.GroupBox1.Controls.Add(Me.LabelXScaled)
        Me.GroupBox1.Controls.Add(Me.TXTBoxUserScale)
        Me.GroupBox1.Controls.Add(Me.LabelCurrentPointScaledText)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 77)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(419, 116)
        Me.GroupBox1.TabIndex = 10
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Scaling"
        '
        'LabelCurrentShapeScaled
        '
        Me.LabelCurrentShapeScaled.AutoSize = True
        Me.LabelCurrentShapeScaled.Location = New System.Drawing.Point(86, 58)
        Me.LabelCurrentShapeScaled.Name = "LabelCurrentShapeScaled"
        Me.LabelCurrentShapeScaled.Size = New System.Drawing.Size(45, 13)
        Me.LabelCurrentShapeScaled.TabIndex = 19
        Me.LabelCurrentShapeScaled.Text = "Label11"
        '
        'LabelCurrentPointScaled
        '
        Me.LabelCurrentPointScaled.AutoSize = True
        Me.LabelCurrentPointScaled.Location = New System.Drawing.Point(86, 98)
        Me.LabelCurrentPointScaled.Name = "LabelCurrentPointScaled"
        Me.LabelCurrentPointScaled.Size = New System.Drawing.Size(45, 13)
        Me.LabelCurrentPointScaled.TabIndex = 12
        Me.LabelCurrentPointScaled.Text = "Label12"
        '
        'LabelCurrentShapeScaledText
        '
        Me.LabelCurrentShapeScaledText.AutoSize = True
        Me.LabelCurrentShapeScaledText.Location = New System.Drawing.Point(6, 58)
        Me.LabelCurrentShapeScaledText.Name = "LabelCurrentShapeScaledText"
        Me.LabelCurrentShapeScaledText.Size = New System.Drawing.Size(81, 13)
        Me.LabelCurrentShapeScaledText.TabIndex = 18
        Me.LabelCurrentShapeScaledText.Text = "Current Shape: "
        '
        'LabelCurrentPartScaled
        '
        Me.LabelCurrentPartScaled.AutoSize = True
        Me.LabelCurrentPartScaled.Location = New System.Drawing.Point(86, 79)
        Me.LabelCurrentPartScaled.Name = "LabelCurrentPartScaled"
        Me.LabelCurrentPartScaled.Size = New System.Drawing.Size(45, 13)
        Me.LabelCurrentPartScaled.TabIndex = 17
        Me.LabelCurrentPartScaled.Text = "Label11"
        '
        'LabelCurrentPartScaledText
        '
        Me.LabelCurrentPartScaledText.AutoSize = True
        Me.LabelCurrentPartScaledText.Location = New System.Drawing.Point(6, 79)
        Me.LabelCurrentPartScaledText.Name = "LabelCurrentPartScaledText"
        Me.LabelCurrentPartScaledText.Size = New System.Drawing.Size(69, 13)
        Me.LabelCurrentPartScaledText.TabIndex = 16
        Me.LabelCurrentPartScaledText.Text = "Current Part: "
        '
        'LabelYTextScaled
        '
        Me.LabelYTextScaled.AutoSize = True
        Me.LabelYTextScaled.Location = New System.Drawing.Point(179, 81)
        Me.LabelYTextScaled.Name = "LabelYTextScaled"
        Me.LabelYTextScaled.Size = New System.Drawing.Size(53, 13)
        Me.LabelYTextScaled.TabIndex = 15
        Me.LabelYTextScaled.Text = "Scaled Y:"
        '
        'LabelYScaled
        '
        Me.LabelYScaled.AutoSize = True
        Me.LabelYScaled.Location = New System.Drawing.Point(238, 81)
        Me.LabelYScaled.Name = "LabelYScaled"
        Me.LabelYScaled.Size = New System.Drawing.Size(39, 13)
        Me.LabelYScaled.TabIndex = 14
        Me.LabelYScaled.Text = "Label7"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(112, 27)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(64, 13)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "grid points ="
        '
        'LabelXTextScaled
        '
        Me.LabelXTextScaled.AutoSize = True
        Me.LabelXTextScaled.Location = New System.Drawing.Point(179, 58)
        Me.LabelXTextScaled.Name = "LabelXTextScaled"
        Me.LabelXTextScaled.Size = New System.Drawing.Size(53, 13)
        Me.LabelXTextScaled.TabIndex = 13
        Me.LabelXTextScaled.Text = "Scaled X:"
        '
        'LabelXScaled
        '
        Me.LabelXScaled.AutoSize = True
        Me.LabelXScaled.Location = New System.Drawing.Point(238, 58)
        Me.LabelXScaled.Name = "LabelXScaled"
        Me.LabelXScaled.Size = New System.Drawing.Size(39, 13)
        Me.LabelXScaled.TabIndex = 12
        Me.LabelXScaled.Text = "Label9"
        '
        'LabelCurrentPointScaledText
        '
        Me.LabelCurrentPointScaledText.AutoSize = True
        Me.LabelCurrentPointScaledText.Location = New System.Drawing.Point(6, 98)
        Me.LabelCurrentPointScaledText.Name = "LabelCurrentPointScaledText"
        Me.LabelCurrentPointScaledText.Size = New System.Drawing.Size(74, 13)
        Me.LabelCurrentPointScaledText.TabIndex = 11
        Me.LabelCurrentPointScaledText.Text = "Current Point: "
        '
        'LabelCurrentPoint
        '
        Me.LabelCurrentPoint.AutoSize = True
        Me.LabelCurrentPoint.Location = New System.Drawing.Point(83, 53)
        Me.LabelCurrentPoint.Name = "LabelCurrentPoint"
        Me.LabelCurrentPoint.Size = New System.Drawing.Size(45, 13)
        Me.LabelCurrentPoint.TabIndex = 11
        Me.LabelCurrentPoint.Text = "Label11"
        '
        'LabelCurrentPart
        '
        Me.LabelCurrentPart.AutoSize = True
        Me.LabelCurrentPart.Location = New System.Drawing.Point(83, 31)
        Me.LabelCurrentPart.Name = "LabelCurrentPart"
        Me.LabelCurrentPart.Size = New System.Drawing.Size(45, 13)
        Me.LabelCurrentPart.TabIndex = 13
        Me.LabelCurrentPart.Text = "Label11"
        '
        'LabelCurrentPartText
        '
        Me.LabelCurrentPartText.AutoSize = True
        Me.LabelCurrentPartText.Location = New System.Drawing.Point(3, 31)
        Me.LabelCurrentPartText.Name = "LabelCurrentPartText"
        Me.LabelCurrentPartText.Size = New System.Drawing.Size(69, 13)
        Me.LabelCurrentPartText.TabIndex = 12
        Me.LabelCurrentPartText.Text = "Current Part: "
        '
        'LabelCurrentShape
        '
        Me.LabelCurrentShape.AutoSize = True
        Me.LabelCurrentShape.Location = New System.Drawing.Point(83, 10)
        Me.LabelCurrentShape.Name = "LabelCurrentShape"
        Me.LabelCurrentShape.Size = New System.Drawing.Size(45, 13)
        Me.LabelCurrentShape.TabIndex = 15
        Me.LabelCurrentShape.Text = "Label11"
        '
        'LabelCurrentShapeText
        '
        Me.LabelCurrentShapeText.AutoSize = True
        Me.LabelCurrentShapeText.Location = New System.Drawing.Point(3, 10)
        Me.LabelCurrentShapeText.Name = "LabelCurrentShapeText"
        Me.LabelCurrentShapeText.Size = New System.Drawing.Size(81, 13)
        Me.LabelCurrentShapeText.TabIndex = 14
        Me.LabelCurrentShapeText.Text = "Current Shape: "
        '
        'Commit
        '
        Me.Commit.Location = New System.Drawing.Point(332, 200)
        Me.Commit.Name = "Commit"
        Me.Commit.Size = New System.Drawing.Size(89, 23)
        Me.Commit.TabIndex = 26
        Me.Commit.Text = "Commit Scaling"
        Me.Commit.UseVisualStyleBackColor = True
        '
        'RENVEVIAComboBoxCurrentPart
        '
        Me.RENVEVIAComboBoxCurrentPart.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.RENVEVIAComboBoxCurrentPart.FormattingEnabled = True
        Me.RENVEVIAComboBoxCurrentPart.Location = New System.Drawing.Point(134, 28)
        Me.RENVEVIAComboBoxCurrentPart.Name = "RENVEVIAComboBoxCurrentPart"
        Me.RENVEVIAComboBoxCurrentPart.Size = New System.Drawing.Size(121, 21)
        Me.RENVEVIAComboBoxCurrentPart.TabIndex = 25
        '
        'RENVEVIAComboBoxCurrentPoint
        '
        Me.RENVEVIAComboBoxCurrentPoint.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.RENVEVIAComboBoxCurrentPoint.FormattingEnabled = True
        Me.RENVEVIAComboBoxCurrentPoint.Location = New System.Drawing.Point(134, 50)
        Me.RENVEVIAComboBoxCurrentPoint.Name = "RENVEVIAComboBoxCurrentPoint"
        Me.RENVEVIAComboBoxCurrentPoint.Size = New System.Drawing.Size(121, 21)
        Me.RENVEVIAComboBoxCurrentPoint.TabIndex = 24
        '
        'RENVEVIAComboBoxCurrentShape
        '
        Me.RENVEVIAComboBoxCurrentShape.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.RENVEVIAComboBoxCurrentShape.FormattingEnabled = True
        Me.RENVEVIAComboBoxCurrentShape.Location = New System.Drawing.Point(134, 7)
        Me.RENVEVIAComboBoxCurrentShape.Name = "RENVEVIAComboBoxCurrentShape"
        Me.RENVEVIAComboBoxCurrentShape.Size = New System.Drawing.Size(121, 21)
        Me.RENVEVIAComboBoxCurrentShape.TabIndex = 23
        '
        'RENVEVIAComboBoxSelectedUnits
        '
        Me.RENVEVIAComboBoxSelectedUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.RENVEVIAComboBoxSelectedUnits.FormattingEnabled = True
        Me.RENVEVIAComboBoxSelectedUnits.Location = New System.Drawing.Point(292, 24)
        Me.RENVEVIAComboBoxSelectedUnits.Name = "RENVEVIAComboBoxSelectedUnits"
        Me.RENVEVIAComboBoxSelectedUnits.Size = New System.Drawing.Size(121, 21)
        Me.RENVEVIAComboBoxSelectedUnits.TabIndex = 20
        '
        'CancelButton
        '
        Me.CancelButton.Location = New System.Drawing.Point(6, 200)
        Me.CancelButton.Name = "CancelButton"
        Me.CancelButton.Size = New System.Drawing.Size(89, 23)
        Me.CancelButton.TabIndex = 27
        Me.CancelButton.Text = "Cancel"
        Me.CancelButton.UseVisualStyleBackColor = True
        '
        'GISFileScalingUserControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.CancelButton)
        Me.Controls.Add(Me.Commit)
        Me.Controls.Add(Me.RENVEVIAComboBoxCurrentPart)
        Me.Controls.Add(Me.RENVEVIAComboBoxCurrentPoint)
        Me.Controls.Add(Me.RENVEVIAComboBoxCurrentShape)
        Me.Controls.Add(Me.LabelCurrentShape)
        Me.Controls.Add(Me.LabelCurrentShapeText)
        Me.Controls.Add(Me.LabelCurrentPart)
        Me.Controls.Add(Me.LabelCurrentPartText)
        Me.Controls.Add(Me.LabelCurrentPoint)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.LabelYText)
        Me.Controls.Add(Me.LabelY)
        Me.Controls.Add(Me.LabelXText)
        Me.Controls.Add(Me.LabelX)
        Me.Controls.Add(Me.LabelCurrentPointText)
        Me.Name = "GISFileScalingUserControl"
        Me.Size = New System.Drawing.Size(427, 231)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TXTBoxUserScale As System.Windows.Forms.TextBox
    Friend WithEvents TXTBoxUserGridPoints As System.Windows.Forms.TextBox
    Friend WithEvents LabelCurrentPointText As System.Windows.Forms.Label
    Friend WithEvents LabelX As System.Windows.Forms.Label
    Friend WithEvents LabelXText As System.Windows.Forms.Label
    Friend WithEvents LabelY As System.Windows.Forms.Label
    Friend WithEvents LabelYText As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents LabelCurrentPointScaled As System.Windows.Forms.Label
    Friend WithEvents LabelYTextScaled As System.Windows.Forms.Label
    Friend WithEvents LabelYScaled As System.Windows.Forms.Label
    Friend WithEvents LabelXTextScaled As System.Windows.Forms.Label
    Friend WithEvents LabelXScaled As System.Windows.Forms.Label
    Friend WithEvents LabelCurrentPointScaledText As System.Windows.Forms.Label
    Friend WithEvents LabelCurrentPoint As System.Windows.Forms.Label
    Friend WithEvents LabelCurrentShapeScaled As System.Windows.Forms.Label
    Friend WithEvents LabelCurrentShapeScaledText As System.Windows.Forms.Label
    Friend WithEvents LabelCurrentPartScaled As System.Windows.Forms.Label
    Friend WithEvents LabelCurrentPartScaledText As System.Windows.Forms.Label
    Friend WithEvents LabelCurrentPart As System.Windows.Forms.Label
    Friend WithEvents LabelCurrentPartText As System.Windows.Forms.Label
    Friend WithEvents LabelCurrentShape As System.Windows.Forms.Label
    Friend WithEvents LabelCurrentShapeText As System.Windows.Forms.Label
    Friend WithEvents RENVEVIAComboBoxCurrentShape As CodeBase.AFTComboBox
    Friend WithEvents RENVEVIAComboBoxCurrentPoint As CodeBase.AFTComboBox
    Friend WithEvents RENVEVIAComboBoxCurrentPart As CodeBase.AFTComboBox
    Friend WithEvents RENVEVIAComboBoxSelectedUnits As AFTComboBox
    Friend WithEvents Commit As System.Windows.Forms.Button
    Friend WithEvents CancelButton As System.Windows.Forms.Button

End Class
