<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PrintPageConfig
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
        Me.PNL_Preview = New System.Windows.Forms.Panel()
        Me.LBL_BoxPosition = New System.Windows.Forms.Label()
        Me.CBO_BoxPosition = New System.Windows.Forms.ComboBox()
        Me.LBL_BoxHeight = New System.Windows.Forms.Label()
        Me.NUD_BoxHeight = New System.Windows.Forms.NumericUpDown()
        Me.LBL_MiddleText = New System.Windows.Forms.Label()
        Me.TXT_MiddleText = New System.Windows.Forms.TextBox()
        Me.LBL_Font = New System.Windows.Forms.Label()
        Me.LBL_FontName = New System.Windows.Forms.Label()
        Me.BTN_Font = New System.Windows.Forms.Button()
        Me.LBL_Image = New System.Windows.Forms.Label()
        Me.TXT_ImagePath = New System.Windows.Forms.TextBox()
        Me.BTN_Image = New System.Windows.Forms.Button()
        Me.CHK_Stretch = New System.Windows.Forms.CheckBox()
        Me.LBL_Lines = New System.Windows.Forms.Label()
        Me.CBO_Lines = New System.Windows.Forms.ComboBox()
        Me.LBL_LineColor = New System.Windows.Forms.Label()
        Me.PNL_LineColor = New System.Windows.Forms.Panel()
        Me.BTN_LineColor = New System.Windows.Forms.Button()
        Me.LBL_LineStyle = New System.Windows.Forms.Label()
        Me.CBO_LineStyle = New System.Windows.Forms.ComboBox()
        Me.LBL_LineWidth = New System.Windows.Forms.Label()
        Me.NUD_LineWidth = New System.Windows.Forms.NumericUpDown()
        Me.BTN_OK = New System.Windows.Forms.Button()
        Me.BTN_Cancel = New System.Windows.Forms.Button()
        CType(Me.NUD_BoxHeight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NUD_LineWidth, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PNL_Preview
        '
        Me.PNL_Preview.Location = New System.Drawing.Point(12, 12)
        Me.PNL_Preview.Size = New System.Drawing.Size(1060, 150)
        Me.PNL_Preview.Name = "PNL_Preview"
        Me.PNL_Preview.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PNL_Preview.BackColor = System.Drawing.Color.White
        Me.PNL_Preview.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        'LBL_BoxPosition
        '
        Me.LBL_BoxPosition.Location = New System.Drawing.Point(12, 187)
        Me.LBL_BoxPosition.Size = New System.Drawing.Size(150, 16)
        Me.LBL_BoxPosition.Name = "LBL_BoxPosition"
        Me.LBL_BoxPosition.Text = "Title Box:"
        '
        'CBO_BoxPosition
        '
        Me.CBO_BoxPosition.Location = New System.Drawing.Point(170, 184)
        Me.CBO_BoxPosition.Size = New System.Drawing.Size(120, 21)
        Me.CBO_BoxPosition.Name = "CBO_BoxPosition"
        Me.CBO_BoxPosition.TabIndex = 0
        Me.CBO_BoxPosition.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'LBL_BoxHeight
        '
        Me.LBL_BoxHeight.Location = New System.Drawing.Point(12, 215)
        Me.LBL_BoxHeight.Size = New System.Drawing.Size(150, 16)
        Me.LBL_BoxHeight.Name = "LBL_BoxHeight"
        Me.LBL_BoxHeight.Text = "Box Height (0.01 in):"
        '
        'NUD_BoxHeight
        '
        Me.NUD_BoxHeight.Location = New System.Drawing.Point(170, 213)
        Me.NUD_BoxHeight.Size = New System.Drawing.Size(70, 20)
        Me.NUD_BoxHeight.Name = "NUD_BoxHeight"
        Me.NUD_BoxHeight.TabIndex = 1
        Me.NUD_BoxHeight.Maximum = New Decimal(New Integer() {500, 0, 0, 0})
        Me.NUD_BoxHeight.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'LBL_MiddleText
        '
        Me.LBL_MiddleText.Location = New System.Drawing.Point(12, 243)
        Me.LBL_MiddleText.Size = New System.Drawing.Size(150, 16)
        Me.LBL_MiddleText.Name = "LBL_MiddleText"
        Me.LBL_MiddleText.Text = "Middle Text:"
        '
        'TXT_MiddleText
        '
        Me.TXT_MiddleText.Location = New System.Drawing.Point(170, 240)
        Me.TXT_MiddleText.Size = New System.Drawing.Size(250, 48)
        Me.TXT_MiddleText.Name = "TXT_MiddleText"
        Me.TXT_MiddleText.TabIndex = 2
        Me.TXT_MiddleText.Multiline = True
        Me.TXT_MiddleText.AcceptsReturn = True
        Me.TXT_MiddleText.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        '
        'LBL_Font
        '
        Me.LBL_Font.Location = New System.Drawing.Point(12, 299)
        Me.LBL_Font.Size = New System.Drawing.Size(150, 16)
        Me.LBL_Font.Name = "LBL_Font"
        Me.LBL_Font.Text = "Font:"
        '
        'LBL_FontName
        '
        Me.LBL_FontName.Location = New System.Drawing.Point(170, 299)
        Me.LBL_FontName.Size = New System.Drawing.Size(160, 16)
        Me.LBL_FontName.Name = "LBL_FontName"
        Me.LBL_FontName.Text = ""
        '
        'BTN_Font
        '
        Me.BTN_Font.Location = New System.Drawing.Point(336, 295)
        Me.BTN_Font.Size = New System.Drawing.Size(84, 24)
        Me.BTN_Font.Name = "BTN_Font"
        Me.BTN_Font.TabIndex = 3
        Me.BTN_Font.Text = "Font..."
        '
        'LBL_Image
        '
        Me.LBL_Image.Location = New System.Drawing.Point(12, 329)
        Me.LBL_Image.Size = New System.Drawing.Size(150, 16)
        Me.LBL_Image.Name = "LBL_Image"
        Me.LBL_Image.Text = "Picture:"
        '
        'TXT_ImagePath
        '
        Me.TXT_ImagePath.Location = New System.Drawing.Point(170, 326)
        Me.TXT_ImagePath.Size = New System.Drawing.Size(160, 20)
        Me.TXT_ImagePath.Name = "TXT_ImagePath"
        Me.TXT_ImagePath.TabIndex = 4
        '
        'BTN_Image
        '
        Me.BTN_Image.Location = New System.Drawing.Point(336, 324)
        Me.BTN_Image.Size = New System.Drawing.Size(84, 24)
        Me.BTN_Image.Name = "BTN_Image"
        Me.BTN_Image.TabIndex = 5
        Me.BTN_Image.Text = "Browse..."
        '
        'CHK_Stretch
        '
        Me.CHK_Stretch.Location = New System.Drawing.Point(170, 354)
        Me.CHK_Stretch.Size = New System.Drawing.Size(250, 20)
        Me.CHK_Stretch.Name = "CHK_Stretch"
        Me.CHK_Stretch.TabIndex = 6
        Me.CHK_Stretch.Text = "Stretch Picture"
        '
        'LBL_Lines
        '
        Me.LBL_Lines.Location = New System.Drawing.Point(440, 187)
        Me.LBL_Lines.Size = New System.Drawing.Size(150, 16)
        Me.LBL_Lines.Name = "LBL_Lines"
        Me.LBL_Lines.Text = "Border:"
        '
        'CBO_Lines
        '
        Me.CBO_Lines.Location = New System.Drawing.Point(590, 184)
        Me.CBO_Lines.Size = New System.Drawing.Size(120, 21)
        Me.CBO_Lines.Name = "CBO_Lines"
        Me.CBO_Lines.TabIndex = 7
        Me.CBO_Lines.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'LBL_LineColor
        '
        Me.LBL_LineColor.Location = New System.Drawing.Point(440, 215)
        Me.LBL_LineColor.Size = New System.Drawing.Size(150, 16)
        Me.LBL_LineColor.Name = "LBL_LineColor"
        Me.LBL_LineColor.Text = "Border Color:"
        '
        'PNL_LineColor
        '
        Me.PNL_LineColor.Location = New System.Drawing.Point(590, 213)
        Me.PNL_LineColor.Size = New System.Drawing.Size(40, 20)
        Me.PNL_LineColor.Name = "PNL_LineColor"
        Me.PNL_LineColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        'BTN_LineColor
        '
        Me.BTN_LineColor.Location = New System.Drawing.Point(636, 211)
        Me.BTN_LineColor.Size = New System.Drawing.Size(84, 24)
        Me.BTN_LineColor.Name = "BTN_LineColor"
        Me.BTN_LineColor.TabIndex = 8
        Me.BTN_LineColor.Text = "Color..."
        '
        'LBL_LineStyle
        '
        Me.LBL_LineStyle.Location = New System.Drawing.Point(440, 243)
        Me.LBL_LineStyle.Size = New System.Drawing.Size(150, 16)
        Me.LBL_LineStyle.Name = "LBL_LineStyle"
        Me.LBL_LineStyle.Text = "Border Style:"
        '
        'CBO_LineStyle
        '
        Me.CBO_LineStyle.Location = New System.Drawing.Point(590, 240)
        Me.CBO_LineStyle.Size = New System.Drawing.Size(120, 21)
        Me.CBO_LineStyle.Name = "CBO_LineStyle"
        Me.CBO_LineStyle.TabIndex = 9
        Me.CBO_LineStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'LBL_LineWidth
        '
        Me.LBL_LineWidth.Location = New System.Drawing.Point(440, 271)
        Me.LBL_LineWidth.Size = New System.Drawing.Size(150, 16)
        Me.LBL_LineWidth.Name = "LBL_LineWidth"
        Me.LBL_LineWidth.Text = "Border Width:"
        '
        'NUD_LineWidth
        '
        Me.NUD_LineWidth.Location = New System.Drawing.Point(590, 269)
        Me.NUD_LineWidth.Size = New System.Drawing.Size(70, 20)
        Me.NUD_LineWidth.Name = "NUD_LineWidth"
        Me.NUD_LineWidth.TabIndex = 10
        Me.NUD_LineWidth.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NUD_LineWidth.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.NUD_LineWidth.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'BTN_OK
        '
        Me.BTN_OK.Location = New System.Drawing.Point(906, 388)
        Me.BTN_OK.Size = New System.Drawing.Size(80, 26)
        Me.BTN_OK.Name = "BTN_OK"
        Me.BTN_OK.TabIndex = 11
        Me.BTN_OK.Text = "OK"
        Me.BTN_OK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_OK.DialogResult = System.Windows.Forms.DialogResult.OK
        '
        'BTN_Cancel
        '
        Me.BTN_Cancel.Location = New System.Drawing.Point(992, 388)
        Me.BTN_Cancel.Size = New System.Drawing.Size(80, 26)
        Me.BTN_Cancel.Name = "BTN_Cancel"
        Me.BTN_Cancel.TabIndex = 12
        Me.BTN_Cancel.Text = "Cancel"
        Me.BTN_Cancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        '
        'PrintPageConfig
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1084, 426)
        Me.Controls.Add(Me.BTN_Cancel)
        Me.Controls.Add(Me.BTN_OK)
        Me.Controls.Add(Me.NUD_LineWidth)
        Me.Controls.Add(Me.LBL_LineWidth)
        Me.Controls.Add(Me.CBO_LineStyle)
        Me.Controls.Add(Me.LBL_LineStyle)
        Me.Controls.Add(Me.BTN_LineColor)
        Me.Controls.Add(Me.PNL_LineColor)
        Me.Controls.Add(Me.LBL_LineColor)
        Me.Controls.Add(Me.CBO_Lines)
        Me.Controls.Add(Me.LBL_Lines)
        Me.Controls.Add(Me.CHK_Stretch)
        Me.Controls.Add(Me.BTN_Image)
        Me.Controls.Add(Me.TXT_ImagePath)
        Me.Controls.Add(Me.LBL_Image)
        Me.Controls.Add(Me.BTN_Font)
        Me.Controls.Add(Me.LBL_FontName)
        Me.Controls.Add(Me.LBL_Font)
        Me.Controls.Add(Me.TXT_MiddleText)
        Me.Controls.Add(Me.LBL_MiddleText)
        Me.Controls.Add(Me.NUD_BoxHeight)
        Me.Controls.Add(Me.LBL_BoxHeight)
        Me.Controls.Add(Me.CBO_BoxPosition)
        Me.Controls.Add(Me.LBL_BoxPosition)
        Me.Controls.Add(Me.PNL_Preview)
        Me.Name = "PrintPageConfig"
        Me.Text = "Page Options"
        Me.AcceptButton = Me.BTN_OK
        Me.CancelButton = Me.BTN_Cancel
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        CType(Me.NUD_BoxHeight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NUD_LineWidth, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents PNL_Preview As System.Windows.Forms.Panel
    Friend WithEvents LBL_BoxPosition As System.Windows.Forms.Label
    Friend WithEvents CBO_BoxPosition As System.Windows.Forms.ComboBox
    Friend WithEvents LBL_BoxHeight As System.Windows.Forms.Label
    Friend WithEvents NUD_BoxHeight As System.Windows.Forms.NumericUpDown
    Friend WithEvents LBL_MiddleText As System.Windows.Forms.Label
    Friend WithEvents TXT_MiddleText As System.Windows.Forms.TextBox
    Friend WithEvents LBL_Font As System.Windows.Forms.Label
    Friend WithEvents LBL_FontName As System.Windows.Forms.Label
    Friend WithEvents BTN_Font As System.Windows.Forms.Button
    Friend WithEvents LBL_Image As System.Windows.Forms.Label
    Friend WithEvents TXT_ImagePath As System.Windows.Forms.TextBox
    Friend WithEvents BTN_Image As System.Windows.Forms.Button
    Friend WithEvents CHK_Stretch As System.Windows.Forms.CheckBox
    Friend WithEvents LBL_Lines As System.Windows.Forms.Label
    Friend WithEvents CBO_Lines As System.Windows.Forms.ComboBox
    Friend WithEvents LBL_LineColor As System.Windows.Forms.Label
    Friend WithEvents PNL_LineColor As System.Windows.Forms.Panel
    Friend WithEvents BTN_LineColor As System.Windows.Forms.Button
    Friend WithEvents LBL_LineStyle As System.Windows.Forms.Label
    Friend WithEvents CBO_LineStyle As System.Windows.Forms.ComboBox
    Friend WithEvents LBL_LineWidth As System.Windows.Forms.Label
    Friend WithEvents NUD_LineWidth As System.Windows.Forms.NumericUpDown
    Friend WithEvents BTN_OK As System.Windows.Forms.Button
    Friend WithEvents BTN_Cancel As System.Windows.Forms.Button

End Class
