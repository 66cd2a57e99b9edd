<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ShowDBForm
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
        Me.LBL_DBNameHeader = New System.Windows.Forms.Label()
        Me.LBL_DBName = New System.Windows.Forms.Label()
        Me.LBL_DBFileNameHeader = New System.Windows.Forms.Label()
        Me.LBL_DBFileName = New System.Windows.Forms.Label()
        Me.BTN_Browse = New System.Windows.Forms.Button()
        Me.LST_Contents = New System.Windows.Forms.ListBox()
        Me.BTN_Show = New System.Windows.Forms.Button()
        Me.BTN_Print = New System.Windows.Forms.Button()
        Me.BTN_Close = New System.Windows.Forms.Button()
        Me.DLG_Open = New System.Windows.Forms.OpenFileDialog()
        Me.SuspendLayout()
        '
        'LBL_DBNameHeader
        '
        Me.LBL_DBNameHeader.Location = New System.Drawing.Point(8, 10)
        Me.LBL_DBNameHeader.Size = New System.Drawing.Size(90, 16)
        Me.LBL_DBNameHeader.Name = "LBL_DBNameHeader"
        Me.LBL_DBNameHeader.Text = "Database:"
        '
        'LBL_DBName
        '
        Me.LBL_DBName.Location = New System.Drawing.Point(100, 10)
        Me.LBL_DBName.Size = New System.Drawing.Size(400, 16)
        Me.LBL_DBName.Name = "LBL_DBName"
        '
        'LBL_DBFileNameHeader
        '
        Me.LBL_DBFileNameHeader.Location = New System.Drawing.Point(8, 30)
        Me.LBL_DBFileNameHeader.Size = New System.Drawing.Size(90, 16)
        Me.LBL_DBFileNameHeader.Name = "LBL_DBFileNameHeader"
        Me.LBL_DBFileNameHeader.Text = "File:"
        '
        'LBL_DBFileName
        '
        Me.LBL_DBFileName.Location = New System.Drawing.Point(100, 30)
        Me.LBL_DBFileName.Size = New System.Drawing.Size(400, 16)
        Me.LBL_DBFileName.Name = "LBL_DBFileName"
        Me.LBL_DBFileName.AutoEllipsis = True
        '
        'BTN_Browse
        '
        Me.BTN_Browse.Location = New System.Drawing.Point(508, 8)
        Me.BTN_Browse.Size = New System.Drawing.Size(84, 24)
        Me.BTN_Browse.Name = "BTN_Browse"
        Me.BTN_Browse.Text = "Browse..."
        Me.BTN_Browse.TabIndex = 0
        '
        'LST_Contents
        '
        Me.LST_Contents.Location = New System.Drawing.Point(8, 54)
        Me.LST_Contents.Size = New System.Drawing.Size(584, 340)
        Me.LST_Contents.Name = "LST_Contents"
        Me.LST_Contents.TabIndex = 1
        Me.LST_Contents.HorizontalScrollbar = True
        Me.LST_Contents.IntegralHeight = False
        Me.LST_Contents.Font = New System.Drawing.Font("Courier New", 8.25!)
        Me.LST_Contents.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        '
        'BTN_Show
        '
        Me.BTN_Show.Location = New System.Drawing.Point(8, 404)
        Me.BTN_Show.Size = New System.Drawing.Size(84, 26)
        Me.BTN_Show.Name = "BTN_Show"
        Me.BTN_Show.Text = "Show"
        Me.BTN_Show.TabIndex = 2
        Me.BTN_Show.Enabled = False
        Me.BTN_Show.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        '
        'BTN_Print
        '
        Me.BTN_Print.Location = New System.Drawing.Point(100, 404)
        Me.BTN_Print.Size = New System.Drawing.Size(84, 26)
        Me.BTN_Print.Name = "BTN_Print"
        Me.BTN_Print.Text = "Print..."
        Me.BTN_Print.TabIndex = 3
        Me.BTN_Print.Enabled = False
        Me.BTN_Print.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        '
        'BTN_Close
        '
        Me.BTN_Close.Location = New System.Drawing.Point(508, 404)
        Me.BTN_Close.Size = New System.Drawing.Size(84, 26)
        Me.BTN_Close.Name = "BTN_Close"
        Me.BTN_Close.Text = "Close"
        Me.BTN_Close.TabIndex = 4
        Me.BTN_Close.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BTN_Close.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        '
        'DLG_Open
        '
        '
        'ShowDBForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(600, 440)
        Me.Controls.Add(Me.BTN_Close)
        Me.Controls.Add(Me.BTN_Print)
        Me.Controls.Add(Me.BTN_Show)
        Me.Controls.Add(Me.LST_Contents)
        Me.Controls.Add(Me.BTN_Browse)
        Me.Controls.Add(Me.LBL_DBFileName)
        Me.Controls.Add(Me.LBL_DBFileNameHeader)
        Me.Controls.Add(Me.LBL_DBName)
        Me.Controls.Add(Me.LBL_DBNameHeader)
        Me.Name = "ShowDBForm"
        Me.Text = "Database Review"
        Me.CancelButton = Me.BTN_Close
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents LBL_DBNameHeader As System.Windows.Forms.Label
    Friend WithEvents LBL_DBName As System.Windows.Forms.Label
    Friend WithEvents LBL_DBFileNameHeader As System.Windows.Forms.Label
    Friend WithEvents LBL_DBFileName As System.Windows.Forms.Label
    Friend WithEvents BTN_Browse As System.Windows.Forms.Button
    Friend WithEvents LST_Contents As System.Windows.Forms.ListBox
    Friend WithEvents BTN_Show As System.Windows.Forms.Button
    Friend WithEvents BTN_Print As System.Windows.Forms.Button
    Friend WithEvents BTN_Close As System.Windows.Forms.Button
    Friend WithEvents DLG_Open As System.Windows.Forms.OpenFileDialog

End Class
