<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GISLabelsUserControl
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
        Me.CountLabel = New System.Windows.Forms.Label()
        Me.NameLabel = New System.Windows.Forms.Label()
        Me.LabelLabel = New System.Windows.Forms.Label()
        Me.NameComboBox = New System.Windows.Forms.ComboBox()
        Me.LabelComboBox = New System.Windows.Forms.ComboBox()
        Me.SubmitButton = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'CountLabel
        '
        Me.CountLabel.AutoSize = True
        Me.CountLabel.Location = New System.Drawing.Point(3, 12)
        Me.CountLabel.Name = "CountLabel"
        Me.CountLabel.Size = New System.Drawing.Size(39, 13)
        Me.CountLabel.TabIndex = 1
        Me.CountLabel.Text = "Label1"
        '
        'NameLabel
        '
        Me.NameLabel.AutoSize = True
        Me.NameLabel.Location = New System.Drawing.Point(3, 46)
        Me.NameLabel.Name = "NameLabel"
        Me.NameLabel.Size = New System.Drawing.Size(134, 13)
        Me.NameLabel.TabIndex = 2
        Me.NameLabel.Text = "Please select a pipe name:"
        '
        'LabelLabel
        '
        Me.LabelLabel.AutoSize = True
        Me.LabelLabel.Location = New System.Drawing.Point(3, 76)
        Me.LabelLabel.Name = "LabelLabel"
        Me.LabelLabel.Size = New System.Drawing.Size(130, 13)
        Me.LabelLabel.TabIndex = 3
        Me.LabelLabel.Text = "Please select a pipe label:"
        '
        'NameComboBox
        '
        Me.NameComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.NameComboBox.FormattingEnabled = True
        Me.NameComboBox.Location = New System.Drawing.Point(190, 44)
        Me.NameComboBox.Name = "NameComboBox"
        Me.NameComboBox.Size = New System.Drawing.Size(167, 21)
        Me.NameComboBox.TabIndex = 4
        '
        'LabelComboBox
        '
        Me.LabelComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.LabelComboBox.FormattingEnabled = True
        Me.LabelComboBox.Location = New System.Drawing.Point(190, 73)
        Me.LabelComboBox.Name = "LabelComboBox"
        Me.LabelComboBox.Size = New System.Drawing.Size(167, 21)
        Me.LabelComboBox.TabIndex = 5
        '
        'SubmitButton
        '
        Me.SubmitButton.Location = New System.Drawing.Point(282, 100)
        Me.SubmitButton.Name = "SubmitButton"
        Me.SubmitButton.Size = New System.Drawing.Size(75, 23)
        Me.SubmitButton.TabIndex = 6
        Me.SubmitButton.Text = "Submit"
        Me.SubmitButton.UseVisualStyleBackColor = True
        '
        'GISLabelsUserControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.SubmitButton)
        Me.Controls.Add(Me.LabelComboBox)
        Me.Controls.Add(Me.NameComboBox)
        Me.Controls.Add(Me.LabelLabel)
        Me.Controls.Add(Me.NameLabel)
        Me.Controls.Add(Me.CountLabel)
        Me.Name = "GISLabelsUserControl"
        Me.Size = New System.Drawing.Size(360, 126)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CountLabel As System.Windows.Forms.Label
    Friend WithEvents NameLabel As System.Windows.Forms.Label
    Friend WithEvents LabelLabel As System.Windows.Forms.Label
    Friend WithEvents NameComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents LabelComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents SubmitButton As System.Windows.Forms.Button

End Class
