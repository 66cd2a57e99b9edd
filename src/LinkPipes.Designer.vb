<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LinkPipes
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
        Me.LBL_Name = New System.Windows.Forms.Label()
        Me.TXT_GroupName = New System.Windows.Forms.TextBox()
        Me.LBL_Pipes = New System.Windows.Forms.Label()
        Me.LST_Pipes = New AFTListBox()
        Me.BTN_OK = New System.Windows.Forms.Button()
        Me.BTN_Cancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'LBL_Header
        '
        Me.LBL_Header.Location = New System.Drawing.Point(8, 8)
        Me.LBL_Header.Size = New System.Drawing.Size(404, 32)
        Me.LBL_Header.Name = "LBL_Header"
        Me.LBL_Header.Text = "The selected pipes are put in a Common Size Group, so that sizing gives them all the size of the pipe they follow."
        '
        'LBL_Name
        '
        Me.LBL_Name.Location = New System.Drawing.Point(8, 48)
        Me.LBL_Name.Size = New System.Drawing.Size(120, 16)
        Me.LBL_Name.Name = "LBL_Name"
        Me.LBL_Name.Text = "Group Name:"
        '
        'TXT_GroupName
        '
        Me.TXT_GroupName.Location = New System.Drawing.Point(130, 46)
        Me.TXT_GroupName.Size = New System.Drawing.Size(282, 20)
        Me.TXT_GroupName.Name = "TXT_GroupName"
        Me.TXT_GroupName.TabIndex = 0
        '
        'LBL_Pipes
        '
        Me.LBL_Pipes.Location = New System.Drawing.Point(8, 76)
        Me.LBL_Pipes.Size = New System.Drawing.Size(404, 16)
        Me.LBL_Pipes.Name = "LBL_Pipes"
        Me.LBL_Pipes.Text = "Pipes (select the pipe the others follow):"
        '
        'LST_Pipes
        '
        Me.LST_Pipes.Location = New System.Drawing.Point(8, 94)
        Me.LST_Pipes.Size = New System.Drawing.Size(404, 240)
        Me.LST_Pipes.Name = "LST_Pipes"
        Me.LST_Pipes.TabIndex = 1
        Me.LST_Pipes.IntegralHeight = False
        '
        'BTN_OK
        '
        Me.BTN_OK.Location = New System.Drawing.Point(244, 344)
        Me.BTN_OK.Size = New System.Drawing.Size(80, 26)
        Me.BTN_OK.Name = "BTN_OK"
        Me.BTN_OK.Text = "OK"
        Me.BTN_OK.TabIndex = 2
        '
        'BTN_Cancel
        '
        Me.BTN_Cancel.Location = New System.Drawing.Point(332, 344)
        Me.BTN_Cancel.Size = New System.Drawing.Size(80, 26)
        Me.BTN_Cancel.Name = "BTN_Cancel"
        Me.BTN_Cancel.Text = "Cancel"
        Me.BTN_Cancel.TabIndex = 3
        Me.BTN_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        '
        'LinkPipes
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(420, 380)
        Me.Controls.Add(Me.BTN_Cancel)
        Me.Controls.Add(Me.BTN_OK)
        Me.Controls.Add(Me.LST_Pipes)
        Me.Controls.Add(Me.LBL_Pipes)
        Me.Controls.Add(Me.TXT_GroupName)
        Me.Controls.Add(Me.LBL_Name)
        Me.Controls.Add(Me.LBL_Header)
        Me.Name = "LinkPipes"
        Me.Text = "Link Pipes"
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
    Friend WithEvents LBL_Name As System.Windows.Forms.Label
    Friend WithEvents TXT_GroupName As System.Windows.Forms.TextBox
    Friend WithEvents LBL_Pipes As System.Windows.Forms.Label
    Friend WithEvents LST_Pipes As AFTListBox
    Friend WithEvents BTN_OK As System.Windows.Forms.Button
    Friend WithEvents BTN_Cancel As System.Windows.Forms.Button

End Class
