<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DatabaseVerificationForm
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
        Me.LVW_Jcts = New System.Windows.Forms.ListView()
        Me.BTN_OK = New System.Windows.Forms.Button()
        Me.BTN_Cancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'LBL_Header
        '
        Me.LBL_Header.Location = New System.Drawing.Point(8, 8)
        Me.LBL_Header.Size = New System.Drawing.Size(504, 44)
        Me.LBL_Header.Name = "LBL_Header"
        Me.LBL_Header.Text = "The junctions below use database components that are not in the connected databases, or whose data differ from the database. Click OK to continue or Cancel to stop."
        '
        'LVW_Jcts
        '
        Me.LVW_Jcts.Location = New System.Drawing.Point(8, 56)
        Me.LVW_Jcts.Size = New System.Drawing.Size(504, 280)
        Me.LVW_Jcts.Name = "LVW_Jcts"
        Me.LVW_Jcts.TabIndex = 0
        Me.LVW_Jcts.View = System.Windows.Forms.View.Details
        Me.LVW_Jcts.FullRowSelect = True
        Me.LVW_Jcts.GridLines = True
        Me.LVW_Jcts.HideSelection = False
        '
        'BTN_OK
        '
        Me.BTN_OK.Location = New System.Drawing.Point(344, 344)
        Me.BTN_OK.Size = New System.Drawing.Size(80, 26)
        Me.BTN_OK.Name = "BTN_OK"
        Me.BTN_OK.Text = "OK"
        Me.BTN_OK.TabIndex = 1
        '
        'BTN_Cancel
        '
        Me.BTN_Cancel.Location = New System.Drawing.Point(432, 344)
        Me.BTN_Cancel.Size = New System.Drawing.Size(80, 26)
        Me.BTN_Cancel.Name = "BTN_Cancel"
        Me.BTN_Cancel.Text = "Cancel"
        Me.BTN_Cancel.TabIndex = 2
        Me.BTN_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        '
        'DatabaseVerificationForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(520, 380)
        Me.Controls.Add(Me.BTN_Cancel)
        Me.Controls.Add(Me.BTN_OK)
        Me.Controls.Add(Me.LVW_Jcts)
        Me.Controls.Add(Me.LBL_Header)
        Me.Name = "DatabaseVerificationForm"
        Me.Text = "Database Verification"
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
    Friend WithEvents LVW_Jcts As System.Windows.Forms.ListView
    Friend WithEvents BTN_OK As System.Windows.Forms.Button
    Friend WithEvents BTN_Cancel As System.Windows.Forms.Button

End Class
