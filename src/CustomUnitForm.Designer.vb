<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CustomUnitForm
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
        Me.LBL_Family = New System.Windows.Forms.Label()
        Me.LBL_Name = New System.Windows.Forms.Label()
        Me.TXT_Name = New System.Windows.Forms.TextBox()
        Me.LBL_Description = New System.Windows.Forms.Label()
        Me.TXT_Description = New System.Windows.Forms.TextBox()
        Me.LBL_Multiply = New System.Windows.Forms.Label()
        Me.TXT_Multiply = New System.Windows.Forms.TextBox()
        Me.LBL_Add = New System.Windows.Forms.Label()
        Me.TXT_Add = New System.Windows.Forms.TextBox()
        Me.LBL_Conversion = New System.Windows.Forms.Label()
        Me.BTN_OK = New System.Windows.Forms.Button()
        Me.BTN_Cancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'LBL_Family
        '
        Me.LBL_Family.Location = New System.Drawing.Point(8, 10)
        Me.LBL_Family.Size = New System.Drawing.Size(364, 16)
        Me.LBL_Family.Name = "LBL_Family"
        '
        'LBL_Name
        '
        Me.LBL_Name.Location = New System.Drawing.Point(8, 38)
        Me.LBL_Name.Size = New System.Drawing.Size(110, 16)
        Me.LBL_Name.Name = "LBL_Name"
        Me.LBL_Name.Text = "Unit Name:"
        '
        'TXT_Name
        '
        Me.TXT_Name.Location = New System.Drawing.Point(120, 36)
        Me.TXT_Name.Size = New System.Drawing.Size(252, 20)
        Me.TXT_Name.Name = "TXT_Name"
        Me.TXT_Name.TabIndex = 0
        '
        'LBL_Description
        '
        Me.LBL_Description.Location = New System.Drawing.Point(8, 64)
        Me.LBL_Description.Size = New System.Drawing.Size(110, 16)
        Me.LBL_Description.Name = "LBL_Description"
        Me.LBL_Description.Text = "Description:"
        '
        'TXT_Description
        '
        Me.TXT_Description.Location = New System.Drawing.Point(120, 62)
        Me.TXT_Description.Size = New System.Drawing.Size(252, 20)
        Me.TXT_Description.Name = "TXT_Description"
        Me.TXT_Description.TabIndex = 1
        '
        'LBL_Multiply
        '
        Me.LBL_Multiply.Location = New System.Drawing.Point(8, 96)
        Me.LBL_Multiply.Size = New System.Drawing.Size(110, 16)
        Me.LBL_Multiply.Name = "LBL_Multiply"
        Me.LBL_Multiply.Text = "Multiply By:"
        '
        'TXT_Multiply
        '
        Me.TXT_Multiply.Location = New System.Drawing.Point(120, 94)
        Me.TXT_Multiply.Size = New System.Drawing.Size(100, 20)
        Me.TXT_Multiply.Name = "TXT_Multiply"
        Me.TXT_Multiply.TabIndex = 2
        '
        'LBL_Add
        '
        Me.LBL_Add.Location = New System.Drawing.Point(8, 122)
        Me.LBL_Add.Size = New System.Drawing.Size(110, 16)
        Me.LBL_Add.Name = "LBL_Add"
        Me.LBL_Add.Text = "Then Add:"
        '
        'TXT_Add
        '
        Me.TXT_Add.Location = New System.Drawing.Point(120, 120)
        Me.TXT_Add.Size = New System.Drawing.Size(100, 20)
        Me.TXT_Add.Name = "TXT_Add"
        Me.TXT_Add.TabIndex = 3
        '
        'LBL_Conversion
        '
        Me.LBL_Conversion.Location = New System.Drawing.Point(8, 150)
        Me.LBL_Conversion.Size = New System.Drawing.Size(364, 32)
        Me.LBL_Conversion.Name = "LBL_Conversion"
        '
        'BTN_OK
        '
        Me.BTN_OK.Location = New System.Drawing.Point(204, 196)
        Me.BTN_OK.Size = New System.Drawing.Size(80, 26)
        Me.BTN_OK.Name = "BTN_OK"
        Me.BTN_OK.Text = "OK"
        Me.BTN_OK.TabIndex = 4
        '
        'BTN_Cancel
        '
        Me.BTN_Cancel.Location = New System.Drawing.Point(292, 196)
        Me.BTN_Cancel.Size = New System.Drawing.Size(80, 26)
        Me.BTN_Cancel.Name = "BTN_Cancel"
        Me.BTN_Cancel.Text = "Cancel"
        Me.BTN_Cancel.TabIndex = 5
        Me.BTN_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        '
        'CustomUnitForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(380, 230)
        Me.Controls.Add(Me.BTN_Cancel)
        Me.Controls.Add(Me.BTN_OK)
        Me.Controls.Add(Me.LBL_Conversion)
        Me.Controls.Add(Me.TXT_Add)
        Me.Controls.Add(Me.LBL_Add)
        Me.Controls.Add(Me.TXT_Multiply)
        Me.Controls.Add(Me.LBL_Multiply)
        Me.Controls.Add(Me.TXT_Description)
        Me.Controls.Add(Me.LBL_Description)
        Me.Controls.Add(Me.TXT_Name)
        Me.Controls.Add(Me.LBL_Name)
        Me.Controls.Add(Me.LBL_Family)
        Me.Name = "CustomUnitForm"
        Me.Text = "Custom Unit"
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

    Friend WithEvents LBL_Family As System.Windows.Forms.Label
    Friend WithEvents LBL_Name As System.Windows.Forms.Label
    Friend WithEvents TXT_Name As System.Windows.Forms.TextBox
    Friend WithEvents LBL_Description As System.Windows.Forms.Label
    Friend WithEvents TXT_Description As System.Windows.Forms.TextBox
    Friend WithEvents LBL_Multiply As System.Windows.Forms.Label
    Friend WithEvents TXT_Multiply As System.Windows.Forms.TextBox
    Friend WithEvents LBL_Add As System.Windows.Forms.Label
    Friend WithEvents TXT_Add As System.Windows.Forms.TextBox
    Friend WithEvents LBL_Conversion As System.Windows.Forms.Label
    Friend WithEvents BTN_OK As System.Windows.Forms.Button
    Friend WithEvents BTN_Cancel As System.Windows.Forms.Button

End Class
