<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GraphFmtSeries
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
        Me.LBL_Series = New System.Windows.Forms.Label()
        Me.LST_Series = New System.Windows.Forms.ListBox()
        Me.GRP_Format = New System.Windows.Forms.GroupBox()
        Me.BTN_Color = New System.Windows.Forms.Button()
        Me.PNL_Color = New System.Windows.Forms.Panel()
        Me.LBL_LineStyle = New System.Windows.Forms.Label()
        Me.CBO_LineStyle = New System.Windows.Forms.ComboBox()
        Me.LBL_Thickness = New System.Windows.Forms.Label()
        Me.NUD_Thickness = New System.Windows.Forms.NumericUpDown()
        Me.CHK_Markers = New System.Windows.Forms.CheckBox()
        Me.LBL_MarkerKind = New System.Windows.Forms.Label()
        Me.CBO_MarkerKind = New System.Windows.Forms.ComboBox()
        Me.LBL_MarkerSize = New System.Windows.Forms.Label()
        Me.NUD_MarkerSize = New System.Windows.Forms.NumericUpDown()
        Me.BTN_OK = New System.Windows.Forms.Button()
        Me.BTN_Cancel = New System.Windows.Forms.Button()
        Me.BTN_Apply = New System.Windows.Forms.Button()
        Me.GRP_Format.SuspendLayout()
        CType(Me.NUD_Thickness, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NUD_MarkerSize, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LBL_Series
        '
        Me.LBL_Series.Location = New System.Drawing.Point(12, 12)
        Me.LBL_Series.Size = New System.Drawing.Size(180, 16)
        Me.LBL_Series.Name = "LBL_Series"
        Me.LBL_Series.Text = "Series:"
        '
        'LST_Series
        '
        Me.LST_Series.Location = New System.Drawing.Point(12, 30)
        Me.LST_Series.Size = New System.Drawing.Size(180, 186)
        Me.LST_Series.Name = "LST_Series"
        Me.LST_Series.TabIndex = 0
        Me.LST_Series.IntegralHeight = False
        '
        'GRP_Format
        '
        Me.GRP_Format.Controls.Add(Me.BTN_Color)
        Me.GRP_Format.Controls.Add(Me.PNL_Color)
        Me.GRP_Format.Controls.Add(Me.LBL_LineStyle)
        Me.GRP_Format.Controls.Add(Me.CBO_LineStyle)
        Me.GRP_Format.Controls.Add(Me.LBL_Thickness)
        Me.GRP_Format.Controls.Add(Me.NUD_Thickness)
        Me.GRP_Format.Controls.Add(Me.CHK_Markers)
        Me.GRP_Format.Controls.Add(Me.LBL_MarkerKind)
        Me.GRP_Format.Controls.Add(Me.CBO_MarkerKind)
        Me.GRP_Format.Controls.Add(Me.LBL_MarkerSize)
        Me.GRP_Format.Controls.Add(Me.NUD_MarkerSize)
        Me.GRP_Format.Location = New System.Drawing.Point(204, 12)
        Me.GRP_Format.Size = New System.Drawing.Size(240, 204)
        Me.GRP_Format.Name = "GRP_Format"
        Me.GRP_Format.TabIndex = 1
        Me.GRP_Format.TabStop = False
        Me.GRP_Format.Text = "Format"
        '
        'BTN_Color
        '
        Me.BTN_Color.Location = New System.Drawing.Point(12, 22)
        Me.BTN_Color.Size = New System.Drawing.Size(90, 24)
        Me.BTN_Color.Name = "BTN_Color"
        Me.BTN_Color.TabIndex = 0
        Me.BTN_Color.Text = "Color..."
        '
        'PNL_Color
        '
        Me.PNL_Color.Location = New System.Drawing.Point(110, 24)
        Me.PNL_Color.Size = New System.Drawing.Size(40, 20)
        Me.PNL_Color.Name = "PNL_Color"
        Me.PNL_Color.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        'LBL_LineStyle
        '
        Me.LBL_LineStyle.Location = New System.Drawing.Point(12, 56)
        Me.LBL_LineStyle.Size = New System.Drawing.Size(96, 16)
        Me.LBL_LineStyle.Name = "LBL_LineStyle"
        Me.LBL_LineStyle.Text = "Line Style:"
        '
        'CBO_LineStyle
        '
        Me.CBO_LineStyle.Location = New System.Drawing.Point(110, 53)
        Me.CBO_LineStyle.Size = New System.Drawing.Size(116, 21)
        Me.CBO_LineStyle.Name = "CBO_LineStyle"
        Me.CBO_LineStyle.TabIndex = 1
        Me.CBO_LineStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'LBL_Thickness
        '
        Me.LBL_Thickness.Location = New System.Drawing.Point(12, 84)
        Me.LBL_Thickness.Size = New System.Drawing.Size(96, 16)
        Me.LBL_Thickness.Name = "LBL_Thickness"
        Me.LBL_Thickness.Text = "Line Thickness:"
        '
        'NUD_Thickness
        '
        Me.NUD_Thickness.Location = New System.Drawing.Point(110, 82)
        Me.NUD_Thickness.Size = New System.Drawing.Size(60, 20)
        Me.NUD_Thickness.Name = "NUD_Thickness"
        Me.NUD_Thickness.TabIndex = 2
        Me.NUD_Thickness.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NUD_Thickness.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.NUD_Thickness.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'CHK_Markers
        '
        Me.CHK_Markers.Location = New System.Drawing.Point(12, 110)
        Me.CHK_Markers.Size = New System.Drawing.Size(200, 20)
        Me.CHK_Markers.Name = "CHK_Markers"
        Me.CHK_Markers.TabIndex = 3
        Me.CHK_Markers.Text = "Show Markers"
        '
        'LBL_MarkerKind
        '
        Me.LBL_MarkerKind.Location = New System.Drawing.Point(12, 138)
        Me.LBL_MarkerKind.Size = New System.Drawing.Size(96, 16)
        Me.LBL_MarkerKind.Name = "LBL_MarkerKind"
        Me.LBL_MarkerKind.Text = "Marker Type:"
        '
        'CBO_MarkerKind
        '
        Me.CBO_MarkerKind.Location = New System.Drawing.Point(110, 135)
        Me.CBO_MarkerKind.Size = New System.Drawing.Size(116, 21)
        Me.CBO_MarkerKind.Name = "CBO_MarkerKind"
        Me.CBO_MarkerKind.TabIndex = 4
        Me.CBO_MarkerKind.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'LBL_MarkerSize
        '
        Me.LBL_MarkerSize.Location = New System.Drawing.Point(12, 166)
        Me.LBL_MarkerSize.Size = New System.Drawing.Size(96, 16)
        Me.LBL_MarkerSize.Name = "LBL_MarkerSize"
        Me.LBL_MarkerSize.Text = "Marker Size:"
        '
        'NUD_MarkerSize
        '
        Me.NUD_MarkerSize.Location = New System.Drawing.Point(110, 164)
        Me.NUD_MarkerSize.Size = New System.Drawing.Size(60, 20)
        Me.NUD_MarkerSize.Name = "NUD_MarkerSize"
        Me.NUD_MarkerSize.TabIndex = 5
        Me.NUD_MarkerSize.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NUD_MarkerSize.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.NUD_MarkerSize.Value = New Decimal(New Integer() {6, 0, 0, 0})
        '
        'BTN_OK
        '
        Me.BTN_OK.Location = New System.Drawing.Point(192, 228)
        Me.BTN_OK.Size = New System.Drawing.Size(80, 26)
        Me.BTN_OK.Name = "BTN_OK"
        Me.BTN_OK.TabIndex = 2
        Me.BTN_OK.Text = "OK"
        '
        'BTN_Cancel
        '
        Me.BTN_Cancel.Location = New System.Drawing.Point(278, 228)
        Me.BTN_Cancel.Size = New System.Drawing.Size(80, 26)
        Me.BTN_Cancel.Name = "BTN_Cancel"
        Me.BTN_Cancel.TabIndex = 3
        Me.BTN_Cancel.Text = "Cancel"
        Me.BTN_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        '
        'BTN_Apply
        '
        Me.BTN_Apply.Location = New System.Drawing.Point(364, 228)
        Me.BTN_Apply.Size = New System.Drawing.Size(80, 26)
        Me.BTN_Apply.Name = "BTN_Apply"
        Me.BTN_Apply.TabIndex = 4
        Me.BTN_Apply.Text = "Apply"
        '
        'GraphFmtSeries
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(456, 266)
        Me.Controls.Add(Me.BTN_Apply)
        Me.Controls.Add(Me.BTN_Cancel)
        Me.Controls.Add(Me.BTN_OK)
        Me.Controls.Add(Me.GRP_Format)
        Me.Controls.Add(Me.LST_Series)
        Me.Controls.Add(Me.LBL_Series)
        Me.Name = "GraphFmtSeries"
        Me.Text = "Format Series"
        Me.AcceptButton = Me.BTN_OK
        Me.CancelButton = Me.BTN_Cancel
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.GRP_Format.ResumeLayout(False)
        CType(Me.NUD_Thickness, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NUD_MarkerSize, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents LBL_Series As System.Windows.Forms.Label
    Friend WithEvents LST_Series As System.Windows.Forms.ListBox
    Friend WithEvents GRP_Format As System.Windows.Forms.GroupBox
    Friend WithEvents BTN_Color As System.Windows.Forms.Button
    Friend WithEvents PNL_Color As System.Windows.Forms.Panel
    Friend WithEvents LBL_LineStyle As System.Windows.Forms.Label
    Friend WithEvents CBO_LineStyle As System.Windows.Forms.ComboBox
    Friend WithEvents LBL_Thickness As System.Windows.Forms.Label
    Friend WithEvents NUD_Thickness As System.Windows.Forms.NumericUpDown
    Friend WithEvents CHK_Markers As System.Windows.Forms.CheckBox
    Friend WithEvents LBL_MarkerKind As System.Windows.Forms.Label
    Friend WithEvents CBO_MarkerKind As System.Windows.Forms.ComboBox
    Friend WithEvents LBL_MarkerSize As System.Windows.Forms.Label
    Friend WithEvents NUD_MarkerSize As System.Windows.Forms.NumericUpDown
    Friend WithEvents BTN_OK As System.Windows.Forms.Button
    Friend WithEvents BTN_Cancel As System.Windows.Forms.Button
    Friend WithEvents BTN_Apply As System.Windows.Forms.Button

End Class
