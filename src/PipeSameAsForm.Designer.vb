<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PipeSameAsForm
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
        Me.LBL_Message = New System.Windows.Forms.Label()
        Me.GRD_SpecificPipeChanges = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic()
        Me.BTN_All = New System.Windows.Forms.Button()
        Me.BTN_None = New System.Windows.Forms.Button()
        Me.BTN_OK = New System.Windows.Forms.Button()
        Me.BTN_Cancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'LBL_Message
        '
        Me.LBL_Message.Location = New System.Drawing.Point(8, 8)
        Me.LBL_Message.Size = New System.Drawing.Size(444, 32)
        Me.LBL_Message.Name = "LBL_Message"
        '
        'GRD_SpecificPipeChanges
        '
        Me.GRD_SpecificPipeChanges.Location = New System.Drawing.Point(8, 44)
        Me.GRD_SpecificPipeChanges.Size = New System.Drawing.Size(444, 320)
        Me.GRD_SpecificPipeChanges.Name = "GRD_SpecificPipeChanges"
        Me.GRD_SpecificPipeChanges.Cols = 5
        Me.GRD_SpecificPipeChanges.FixedCols = 0
        Me.GRD_SpecificPipeChanges.FixedRows = 0
        Me.GRD_SpecificPipeChanges.TabIndex = 0
        '
        'BTN_All
        '
        Me.BTN_All.Location = New System.Drawing.Point(8, 370)
        Me.BTN_All.Size = New System.Drawing.Size(80, 24)
        Me.BTN_All.Name = "BTN_All"
        Me.BTN_All.Text = "All"
        Me.BTN_All.TabIndex = 1
        '
        'BTN_None
        '
        Me.BTN_None.Location = New System.Drawing.Point(96, 370)
        Me.BTN_None.Size = New System.Drawing.Size(80, 24)
        Me.BTN_None.Name = "BTN_None"
        Me.BTN_None.Text = "None"
        Me.BTN_None.TabIndex = 2
        '
        'BTN_OK
        '
        Me.BTN_OK.Location = New System.Drawing.Point(284, 406)
        Me.BTN_OK.Size = New System.Drawing.Size(80, 26)
        Me.BTN_OK.Name = "BTN_OK"
        Me.BTN_OK.Text = "OK"
        Me.BTN_OK.TabIndex = 3
        '
        'BTN_Cancel
        '
        Me.BTN_Cancel.Location = New System.Drawing.Point(372, 406)
        Me.BTN_Cancel.Size = New System.Drawing.Size(80, 26)
        Me.BTN_Cancel.Name = "BTN_Cancel"
        Me.BTN_Cancel.Text = "Cancel"
        Me.BTN_Cancel.TabIndex = 4
        Me.BTN_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        '
        'PipeSameAsForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(460, 440)
        Me.Controls.Add(Me.BTN_Cancel)
        Me.Controls.Add(Me.BTN_OK)
        Me.Controls.Add(Me.BTN_None)
        Me.Controls.Add(Me.BTN_All)
        Me.Controls.Add(Me.GRD_SpecificPipeChanges)
        Me.Controls.Add(Me.LBL_Message)
        Me.Name = "PipeSameAsForm"
        Me.Text = "Same As"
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

    Friend WithEvents LBL_Message As System.Windows.Forms.Label
    Friend WithEvents GRD_SpecificPipeChanges As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Friend WithEvents BTN_All As System.Windows.Forms.Button
    Friend WithEvents BTN_None As System.Windows.Forms.Button
    Friend WithEvents BTN_OK As System.Windows.Forms.Button
    Friend WithEvents BTN_Cancel As System.Windows.Forms.Button

End Class
