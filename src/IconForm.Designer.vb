<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class IconForm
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
        Me.LBL_Icons = New System.Windows.Forms.Label()
        Me.LVW_Icons = New System.Windows.Forms.ListView()
        Me.LBL_Preview = New System.Windows.Forms.Label()
        Me.PIC_Preview = New System.Windows.Forms.PictureBox()
        Me.BTN_RotateLeft = New System.Windows.Forms.Button()
        Me.BTN_RotateRight = New System.Windows.Forms.Button()
        Me.BTN_Color = New System.Windows.Forms.Button()
        Me.BTN_Reset = New System.Windows.Forms.Button()
        Me.BTN_OK = New System.Windows.Forms.Button()
        Me.BTN_Cancel = New System.Windows.Forms.Button()
        Me.tbColor = New System.Windows.Forms.ColorDialog()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.SuspendLayout()
        '
        'LBL_Icons
        '
        Me.LBL_Icons.Location = New System.Drawing.Point(8, 8)
        Me.LBL_Icons.Size = New System.Drawing.Size(260, 16)
        Me.LBL_Icons.Name = "LBL_Icons"
        Me.LBL_Icons.Text = "Icons"
        '
        'LVW_Icons
        '
        Me.LVW_Icons.Location = New System.Drawing.Point(8, 26)
        Me.LVW_Icons.Size = New System.Drawing.Size(260, 250)
        Me.LVW_Icons.Name = "LVW_Icons"
        Me.LVW_Icons.TabIndex = 0
        Me.LVW_Icons.HideSelection = False
        Me.LVW_Icons.MultiSelect = False
        '
        'LBL_Preview
        '
        Me.LBL_Preview.Location = New System.Drawing.Point(280, 8)
        Me.LBL_Preview.Size = New System.Drawing.Size(132, 16)
        Me.LBL_Preview.Name = "LBL_Preview"
        Me.LBL_Preview.Text = "Preview"
        '
        'PIC_Preview
        '
        Me.PIC_Preview.Location = New System.Drawing.Point(280, 26)
        Me.PIC_Preview.Size = New System.Drawing.Size(132, 100)
        Me.PIC_Preview.Name = "PIC_Preview"
        Me.PIC_Preview.TabIndex = 1
        Me.PIC_Preview.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PIC_Preview.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        '
        'BTN_RotateLeft
        '
        Me.BTN_RotateLeft.Location = New System.Drawing.Point(280, 134)
        Me.BTN_RotateLeft.Size = New System.Drawing.Size(64, 24)
        Me.BTN_RotateLeft.Name = "BTN_RotateLeft"
        Me.BTN_RotateLeft.Text = "Left"
        Me.BTN_RotateLeft.TabIndex = 2
        '
        'BTN_RotateRight
        '
        Me.BTN_RotateRight.Location = New System.Drawing.Point(348, 134)
        Me.BTN_RotateRight.Size = New System.Drawing.Size(64, 24)
        Me.BTN_RotateRight.Name = "BTN_RotateRight"
        Me.BTN_RotateRight.Text = "Right"
        Me.BTN_RotateRight.TabIndex = 3
        '
        'BTN_Color
        '
        Me.BTN_Color.Location = New System.Drawing.Point(280, 194)
        Me.BTN_Color.Size = New System.Drawing.Size(132, 24)
        Me.BTN_Color.Name = "BTN_Color"
        Me.BTN_Color.Text = "Color..."
        Me.BTN_Color.TabIndex = 4
        '
        'BTN_Reset
        '
        Me.BTN_Reset.Location = New System.Drawing.Point(280, 252)
        Me.BTN_Reset.Size = New System.Drawing.Size(132, 24)
        Me.BTN_Reset.Name = "BTN_Reset"
        Me.BTN_Reset.Text = "Reset To Default"
        Me.BTN_Reset.TabIndex = 5
        '
        'BTN_OK
        '
        Me.BTN_OK.Location = New System.Drawing.Point(244, 292)
        Me.BTN_OK.Size = New System.Drawing.Size(80, 26)
        Me.BTN_OK.Name = "BTN_OK"
        Me.BTN_OK.Text = "OK"
        Me.BTN_OK.TabIndex = 6
        '
        'BTN_Cancel
        '
        Me.BTN_Cancel.Location = New System.Drawing.Point(332, 292)
        Me.BTN_Cancel.Size = New System.Drawing.Size(80, 26)
        Me.BTN_Cancel.Name = "BTN_Cancel"
        Me.BTN_Cancel.Text = "Cancel"
        Me.BTN_Cancel.TabIndex = 7
        Me.BTN_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        '
        'tbColor
        '
        Me.tbColor.FullOpen = True
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(32, 32)
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        '
        'IconForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(420, 330)
        Me.Controls.Add(Me.BTN_Cancel)
        Me.Controls.Add(Me.BTN_OK)
        Me.Controls.Add(Me.BTN_Reset)
        Me.Controls.Add(Me.BTN_Color)
        Me.Controls.Add(Me.BTN_RotateRight)
        Me.Controls.Add(Me.BTN_RotateLeft)
        Me.Controls.Add(Me.PIC_Preview)
        Me.Controls.Add(Me.LBL_Preview)
        Me.Controls.Add(Me.LVW_Icons)
        Me.Controls.Add(Me.LBL_Icons)
        Me.Name = "IconForm"
        Me.Text = "Junction Icon"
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

    Friend WithEvents LBL_Icons As System.Windows.Forms.Label
    Friend WithEvents LVW_Icons As System.Windows.Forms.ListView
    Friend WithEvents LBL_Preview As System.Windows.Forms.Label
    Friend WithEvents PIC_Preview As System.Windows.Forms.PictureBox
    Friend WithEvents BTN_RotateLeft As System.Windows.Forms.Button
    Friend WithEvents BTN_RotateRight As System.Windows.Forms.Button
    Friend WithEvents BTN_Color As System.Windows.Forms.Button
    Friend WithEvents BTN_Reset As System.Windows.Forms.Button
    Friend WithEvents BTN_OK As System.Windows.Forms.Button
    Friend WithEvents BTN_Cancel As System.Windows.Forms.Button
    Friend WithEvents tbColor As System.Windows.Forms.ColorDialog
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList

End Class
