<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UserOptionsForm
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TVW_Options = New System.Windows.Forms.TreeView()
        Me.PNL_Page = New System.Windows.Forms.Panel()
        Me.PNL_Buttons = New System.Windows.Forms.Panel()
        Me.BTN_OK = New System.Windows.Forms.Button()
        Me.BTN_Cancel = New System.Windows.Forms.Button()
        Me.BTN_Help = New System.Windows.Forms.Button()
        Me.PNL_Buttons.SuspendLayout()
        Me.SuspendLayout()
        '
        'TVW_Options
        '
        Me.TVW_Options.Dock = System.Windows.Forms.DockStyle.Left
        Me.TVW_Options.HideSelection = False
        Me.TVW_Options.Name = "TVW_Options"
        Me.TVW_Options.Size = New System.Drawing.Size(190, 520)
        Me.TVW_Options.TabIndex = 0
        '
        'PNL_Page
        '
        Me.PNL_Page.AutoScroll = True
        Me.PNL_Page.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PNL_Page.Name = "PNL_Page"
        Me.PNL_Page.Padding = New System.Windows.Forms.Padding(8)
        Me.PNL_Page.TabIndex = 1
        '
        'BTN_OK
        '
        Me.BTN_OK.Location = New System.Drawing.Point(432, 8)
        Me.BTN_OK.Name = "BTN_OK"
        Me.BTN_OK.Size = New System.Drawing.Size(80, 26)
        Me.BTN_OK.TabIndex = 0
        Me.BTN_OK.Text = "OK"
        '
        'BTN_Cancel
        '
        Me.BTN_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BTN_Cancel.Location = New System.Drawing.Point(518, 8)
        Me.BTN_Cancel.Name = "BTN_Cancel"
        Me.BTN_Cancel.Size = New System.Drawing.Size(80, 26)
        Me.BTN_Cancel.TabIndex = 1
        Me.BTN_Cancel.Text = "Cancel"
        '
        'BTN_Help
        '
        Me.BTN_Help.Location = New System.Drawing.Point(604, 8)
        Me.BTN_Help.Name = "BTN_Help"
        Me.BTN_Help.Size = New System.Drawing.Size(80, 26)
        Me.BTN_Help.TabIndex = 2
        Me.BTN_Help.Text = "Help"
        '
        'PNL_Buttons
        '
        Me.PNL_Buttons.Controls.Add(Me.BTN_OK)
        Me.PNL_Buttons.Controls.Add(Me.BTN_Cancel)
        Me.PNL_Buttons.Controls.Add(Me.BTN_Help)
        Me.PNL_Buttons.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PNL_Buttons.Name = "PNL_Buttons"
        Me.PNL_Buttons.Size = New System.Drawing.Size(700, 42)
        Me.PNL_Buttons.TabIndex = 2
        '
        'UserOptionsForm
        '
        Me.AcceptButton = Me.BTN_OK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.BTN_Cancel
        Me.ClientSize = New System.Drawing.Size(700, 560)
        Me.Controls.Add(Me.PNL_Page)
        Me.Controls.Add(Me.TVW_Options)
        Me.Controls.Add(Me.PNL_Buttons)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "UserOptionsForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "User Options"
        Me.PNL_Buttons.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TVW_Options As System.Windows.Forms.TreeView
    Friend WithEvents PNL_Page As System.Windows.Forms.Panel
    Friend WithEvents PNL_Buttons As System.Windows.Forms.Panel
    Public WithEvents BTN_OK As System.Windows.Forms.Button
    Public WithEvents BTN_Cancel As System.Windows.Forms.Button
    Public WithEvents BTN_Help As System.Windows.Forms.Button

End Class
