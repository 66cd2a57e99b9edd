<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ApplyUnitsForm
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
        Me.LST_Units = New AFTCheckedListBox()
        Me.BTN_All = New System.Windows.Forms.Button()
        Me.BTN_None = New System.Windows.Forms.Button()
        Me.BTN_OK = New System.Windows.Forms.Button()
        Me.BTN_Cancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'LBL_Header
        '
        Me.LBL_Header.Location = New System.Drawing.Point(8, 8)
        Me.LBL_Header.Size = New System.Drawing.Size(404, 32)
        Me.LBL_Header.Name = "LBL_Header"
        Me.LBL_Header.Text = "The output parameters of the checked unit families will be shown in the preferred units."
        '
        'LST_Units
        '
        Me.LST_Units.Location = New System.Drawing.Point(8, 42)
        Me.LST_Units.Size = New System.Drawing.Size(404, 300)
        Me.LST_Units.Name = "LST_Units"
        Me.LST_Units.TabIndex = 0
        Me.LST_Units.CheckOnClick = True
        Me.LST_Units.IntegralHeight = False
        '
        'BTN_All
        '
        Me.BTN_All.Location = New System.Drawing.Point(8, 350)
        Me.BTN_All.Size = New System.Drawing.Size(80, 24)
        Me.BTN_All.Name = "BTN_All"
        Me.BTN_All.Text = "All"
        Me.BTN_All.TabIndex = 1
        '
        'BTN_None
        '
        Me.BTN_None.Location = New System.Drawing.Point(96, 350)
        Me.BTN_None.Size = New System.Drawing.Size(80, 24)
        Me.BTN_None.Name = "BTN_None"
        Me.BTN_None.Text = "None"
        Me.BTN_None.TabIndex = 2
        '
        'BTN_OK
        '
        Me.BTN_OK.Location = New System.Drawing.Point(244, 386)
        Me.BTN_OK.Size = New System.Drawing.Size(80, 26)
        Me.BTN_OK.Name = "BTN_OK"
        Me.BTN_OK.Text = "OK"
        Me.BTN_OK.TabIndex = 3
        '
        'BTN_Cancel
        '
        Me.BTN_Cancel.Location = New System.Drawing.Point(332, 386)
        Me.BTN_Cancel.Size = New System.Drawing.Size(80, 26)
        Me.BTN_Cancel.Name = "BTN_Cancel"
        Me.BTN_Cancel.Text = "Cancel"
        Me.BTN_Cancel.TabIndex = 4
        Me.BTN_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        '
        'ApplyUnitsForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(420, 420)
        Me.Controls.Add(Me.BTN_Cancel)
        Me.Controls.Add(Me.BTN_OK)
        Me.Controls.Add(Me.BTN_None)
        Me.Controls.Add(Me.BTN_All)
        Me.Controls.Add(Me.LST_Units)
        Me.Controls.Add(Me.LBL_Header)
        Me.Name = "ApplyUnitsForm"
        Me.Text = "Change Output Units"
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
    Friend WithEvents LST_Units As AFTCheckedListBox
    Friend WithEvents BTN_All As System.Windows.Forms.Button
    Friend WithEvents BTN_None As System.Windows.Forms.Button
    Friend WithEvents BTN_OK As System.Windows.Forms.Button
    Friend WithEvents BTN_Cancel As System.Windows.Forms.Button

End Class
