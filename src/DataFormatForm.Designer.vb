<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DataFormatForm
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
        Me.LBL_FileHeader = New System.Windows.Forms.Label()
        Me.LBL_FileName = New System.Windows.Forms.Label()
        Me.LBL_FormatHeader = New System.Windows.Forms.Label()
        Me.LBL_Format = New System.Windows.Forms.Label()
        Me.FRM_Separator = New System.Windows.Forms.GroupBox()
        Me.OPT_Comma = New System.Windows.Forms.RadioButton()
        Me.OPT_Blank = New System.Windows.Forms.RadioButton()
        Me.OPT_Tab = New System.Windows.Forms.RadioButton()
        Me.OPT_Colon = New System.Windows.Forms.RadioButton()
        Me.OPT_ForwardSlash = New System.Windows.Forms.RadioButton()
        Me.OPT_BackSlash = New System.Windows.Forms.RadioButton()
        Me.CHK_IgnoreFirstLine = New System.Windows.Forms.CheckBox()
        Me.LBL_Preview = New System.Windows.Forms.Label()
        Me.LST_Preview = New System.Windows.Forms.ListBox()
        Me.BTN_OK = New System.Windows.Forms.Button()
        Me.BTN_Cancel = New System.Windows.Forms.Button()
        Me.FRM_Separator.SuspendLayout()
        Me.SuspendLayout()
        '
        'LBL_FileHeader
        '
        Me.LBL_FileHeader.Location = New System.Drawing.Point(8, 8)
        Me.LBL_FileHeader.Size = New System.Drawing.Size(464, 16)
        Me.LBL_FileHeader.Name = "LBL_FileHeader"
        Me.LBL_FileHeader.Text = "File:"
        '
        'LBL_FileName
        '
        Me.LBL_FileName.Location = New System.Drawing.Point(8, 24)
        Me.LBL_FileName.Size = New System.Drawing.Size(464, 16)
        Me.LBL_FileName.Name = "LBL_FileName"
        Me.LBL_FileName.AutoEllipsis = True
        '
        'LBL_FormatHeader
        '
        Me.LBL_FormatHeader.Location = New System.Drawing.Point(8, 46)
        Me.LBL_FormatHeader.Size = New System.Drawing.Size(464, 16)
        Me.LBL_FormatHeader.Name = "LBL_FormatHeader"
        Me.LBL_FormatHeader.Text = "Each line holds, in order:"
        '
        'LBL_Format
        '
        Me.LBL_Format.Location = New System.Drawing.Point(8, 62)
        Me.LBL_Format.Size = New System.Drawing.Size(464, 30)
        Me.LBL_Format.Name = "LBL_Format"
        '
        'FRM_Separator
        '
        Me.FRM_Separator.Controls.Add(Me.OPT_BackSlash)
        Me.FRM_Separator.Controls.Add(Me.OPT_ForwardSlash)
        Me.FRM_Separator.Controls.Add(Me.OPT_Colon)
        Me.FRM_Separator.Controls.Add(Me.OPT_Tab)
        Me.FRM_Separator.Controls.Add(Me.OPT_Blank)
        Me.FRM_Separator.Controls.Add(Me.OPT_Comma)
        Me.FRM_Separator.Location = New System.Drawing.Point(8, 96)
        Me.FRM_Separator.Size = New System.Drawing.Size(200, 160)
        Me.FRM_Separator.Name = "FRM_Separator"
        Me.FRM_Separator.Text = "Values Separated By"
        '
        'OPT_Comma
        '
        Me.OPT_Comma.Location = New System.Drawing.Point(10, 20)
        Me.OPT_Comma.Size = New System.Drawing.Size(180, 20)
        Me.OPT_Comma.Name = "OPT_Comma"
        Me.OPT_Comma.Text = "Comma"
        Me.OPT_Comma.TabIndex = 0
        Me.OPT_Comma.Checked = True
        '
        'OPT_Blank
        '
        Me.OPT_Blank.Location = New System.Drawing.Point(10, 42)
        Me.OPT_Blank.Size = New System.Drawing.Size(180, 20)
        Me.OPT_Blank.Name = "OPT_Blank"
        Me.OPT_Blank.Text = "Space"
        Me.OPT_Blank.TabIndex = 1
        '
        'OPT_Tab
        '
        Me.OPT_Tab.Location = New System.Drawing.Point(10, 64)
        Me.OPT_Tab.Size = New System.Drawing.Size(180, 20)
        Me.OPT_Tab.Name = "OPT_Tab"
        Me.OPT_Tab.Text = "Tab"
        Me.OPT_Tab.TabIndex = 2
        '
        'OPT_Colon
        '
        Me.OPT_Colon.Location = New System.Drawing.Point(10, 86)
        Me.OPT_Colon.Size = New System.Drawing.Size(180, 20)
        Me.OPT_Colon.Name = "OPT_Colon"
        Me.OPT_Colon.Text = "Colon"
        Me.OPT_Colon.TabIndex = 3
        '
        'OPT_ForwardSlash
        '
        Me.OPT_ForwardSlash.Location = New System.Drawing.Point(10, 108)
        Me.OPT_ForwardSlash.Size = New System.Drawing.Size(180, 20)
        Me.OPT_ForwardSlash.Name = "OPT_ForwardSlash"
        Me.OPT_ForwardSlash.Text = "Forward Slash"
        Me.OPT_ForwardSlash.TabIndex = 4
        '
        'OPT_BackSlash
        '
        Me.OPT_BackSlash.Location = New System.Drawing.Point(10, 130)
        Me.OPT_BackSlash.Size = New System.Drawing.Size(180, 20)
        Me.OPT_BackSlash.Name = "OPT_BackSlash"
        Me.OPT_BackSlash.Text = "Back Slash"
        Me.OPT_BackSlash.TabIndex = 5
        '
        'CHK_IgnoreFirstLine
        '
        Me.CHK_IgnoreFirstLine.Location = New System.Drawing.Point(8, 264)
        Me.CHK_IgnoreFirstLine.Size = New System.Drawing.Size(200, 20)
        Me.CHK_IgnoreFirstLine.Name = "CHK_IgnoreFirstLine"
        Me.CHK_IgnoreFirstLine.Text = "Ignore First Line (Titles)"
        Me.CHK_IgnoreFirstLine.TabIndex = 6
        '
        'LBL_Preview
        '
        Me.LBL_Preview.Location = New System.Drawing.Point(216, 96)
        Me.LBL_Preview.Size = New System.Drawing.Size(256, 16)
        Me.LBL_Preview.Name = "LBL_Preview"
        Me.LBL_Preview.Text = "First lines of the file:"
        '
        'LST_Preview
        '
        Me.LST_Preview.Location = New System.Drawing.Point(216, 114)
        Me.LST_Preview.Size = New System.Drawing.Size(256, 170)
        Me.LST_Preview.Name = "LST_Preview"
        Me.LST_Preview.TabIndex = 7
        Me.LST_Preview.HorizontalScrollbar = True
        Me.LST_Preview.IntegralHeight = False
        '
        'BTN_OK
        '
        Me.BTN_OK.Location = New System.Drawing.Point(304, 344)
        Me.BTN_OK.Size = New System.Drawing.Size(80, 26)
        Me.BTN_OK.Name = "BTN_OK"
        Me.BTN_OK.Text = "OK"
        Me.BTN_OK.TabIndex = 8
        '
        'BTN_Cancel
        '
        Me.BTN_Cancel.Location = New System.Drawing.Point(392, 344)
        Me.BTN_Cancel.Size = New System.Drawing.Size(80, 26)
        Me.BTN_Cancel.Name = "BTN_Cancel"
        Me.BTN_Cancel.Text = "Cancel"
        Me.BTN_Cancel.TabIndex = 9
        Me.BTN_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        '
        'DataFormatForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(480, 380)
        Me.Controls.Add(Me.BTN_Cancel)
        Me.Controls.Add(Me.BTN_OK)
        Me.Controls.Add(Me.LST_Preview)
        Me.Controls.Add(Me.LBL_Preview)
        Me.Controls.Add(Me.CHK_IgnoreFirstLine)
        Me.Controls.Add(Me.FRM_Separator)
        Me.Controls.Add(Me.LBL_Format)
        Me.Controls.Add(Me.LBL_FormatHeader)
        Me.Controls.Add(Me.LBL_FileName)
        Me.Controls.Add(Me.LBL_FileHeader)
        Me.Name = "DataFormatForm"
        Me.Text = "Import Data Format"
        Me.AcceptButton = Me.BTN_OK
        Me.CancelButton = Me.BTN_Cancel
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.FRM_Separator.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents LBL_FileHeader As System.Windows.Forms.Label
    Friend WithEvents LBL_FileName As System.Windows.Forms.Label
    Friend WithEvents LBL_FormatHeader As System.Windows.Forms.Label
    Friend WithEvents LBL_Format As System.Windows.Forms.Label
    Friend WithEvents FRM_Separator As System.Windows.Forms.GroupBox
    Friend WithEvents OPT_Comma As System.Windows.Forms.RadioButton
    Friend WithEvents OPT_Blank As System.Windows.Forms.RadioButton
    Friend WithEvents OPT_Tab As System.Windows.Forms.RadioButton
    Friend WithEvents OPT_Colon As System.Windows.Forms.RadioButton
    Friend WithEvents OPT_ForwardSlash As System.Windows.Forms.RadioButton
    Friend WithEvents OPT_BackSlash As System.Windows.Forms.RadioButton
    Friend WithEvents CHK_IgnoreFirstLine As System.Windows.Forms.CheckBox
    Friend WithEvents LBL_Preview As System.Windows.Forms.Label
    Friend WithEvents LST_Preview As System.Windows.Forms.ListBox
    Friend WithEvents BTN_OK As System.Windows.Forms.Button
    Friend WithEvents BTN_Cancel As System.Windows.Forms.Button

End Class
