<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GraphFormattingForm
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
        Me.lblStacked = New System.Windows.Forms.Label()
        Me.LBL_Title = New System.Windows.Forms.Label()
        Me.TXT_Title = New System.Windows.Forms.TextBox()
        Me.LBL_XAxis = New System.Windows.Forms.Label()
        Me.TXT_XAxisTitle = New System.Windows.Forms.TextBox()
        Me.LBL_YAxis = New System.Windows.Forms.Label()
        Me.TXT_YAxisTitle = New System.Windows.Forms.TextBox()
        Me.CHK_Legend = New System.Windows.Forms.CheckBox()
        Me.LBL_Series = New System.Windows.Forms.Label()
        Me.LST_Series = New System.Windows.Forms.ListBox()
        Me.BTN_SeriesColor = New System.Windows.Forms.Button()
        Me.LBL_Thickness = New System.Windows.Forms.Label()
        Me.NUD_Thickness = New System.Windows.Forms.NumericUpDown()
        Me.BTN_Apply = New System.Windows.Forms.Button()
        Me.TimHighlite = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'lblStacked
        '
        Me.lblStacked.Location = New System.Drawing.Point(8, 6)
        Me.lblStacked.Size = New System.Drawing.Size(244, 30)
        Me.lblStacked.Name = "lblStacked"
        Me.lblStacked.Text = "Formatting applies to the stacked graph selected."
        Me.lblStacked.Visible = False
        '
        'LBL_Title
        '
        Me.LBL_Title.Location = New System.Drawing.Point(8, 40)
        Me.LBL_Title.Size = New System.Drawing.Size(244, 16)
        Me.LBL_Title.Name = "LBL_Title"
        Me.LBL_Title.Text = "Graph Title"
        '
        'TXT_Title
        '
        Me.TXT_Title.Location = New System.Drawing.Point(8, 56)
        Me.TXT_Title.Size = New System.Drawing.Size(244, 20)
        Me.TXT_Title.Name = "TXT_Title"
        Me.TXT_Title.TabIndex = 0
        '
        'LBL_XAxis
        '
        Me.LBL_XAxis.Location = New System.Drawing.Point(8, 82)
        Me.LBL_XAxis.Size = New System.Drawing.Size(244, 16)
        Me.LBL_XAxis.Name = "LBL_XAxis"
        Me.LBL_XAxis.Text = "X Axis Title"
        '
        'TXT_XAxisTitle
        '
        Me.TXT_XAxisTitle.Location = New System.Drawing.Point(8, 98)
        Me.TXT_XAxisTitle.Size = New System.Drawing.Size(244, 20)
        Me.TXT_XAxisTitle.Name = "TXT_XAxisTitle"
        Me.TXT_XAxisTitle.TabIndex = 1
        '
        'LBL_YAxis
        '
        Me.LBL_YAxis.Location = New System.Drawing.Point(8, 124)
        Me.LBL_YAxis.Size = New System.Drawing.Size(244, 16)
        Me.LBL_YAxis.Name = "LBL_YAxis"
        Me.LBL_YAxis.Text = "Y Axis Title"
        '
        'TXT_YAxisTitle
        '
        Me.TXT_YAxisTitle.Location = New System.Drawing.Point(8, 140)
        Me.TXT_YAxisTitle.Size = New System.Drawing.Size(244, 20)
        Me.TXT_YAxisTitle.Name = "TXT_YAxisTitle"
        Me.TXT_YAxisTitle.TabIndex = 2
        '
        'CHK_Legend
        '
        Me.CHK_Legend.Location = New System.Drawing.Point(8, 166)
        Me.CHK_Legend.Size = New System.Drawing.Size(244, 20)
        Me.CHK_Legend.Name = "CHK_Legend"
        Me.CHK_Legend.Text = "Show Legend"
        Me.CHK_Legend.TabIndex = 3
        '
        'LBL_Series
        '
        Me.LBL_Series.Location = New System.Drawing.Point(8, 192)
        Me.LBL_Series.Size = New System.Drawing.Size(244, 16)
        Me.LBL_Series.Name = "LBL_Series"
        Me.LBL_Series.Text = "Series"
        '
        'LST_Series
        '
        Me.LST_Series.Location = New System.Drawing.Point(8, 208)
        Me.LST_Series.Size = New System.Drawing.Size(244, 120)
        Me.LST_Series.Name = "LST_Series"
        Me.LST_Series.TabIndex = 4
        Me.LST_Series.IntegralHeight = False
        '
        'BTN_SeriesColor
        '
        Me.BTN_SeriesColor.Location = New System.Drawing.Point(8, 334)
        Me.BTN_SeriesColor.Size = New System.Drawing.Size(120, 24)
        Me.BTN_SeriesColor.Name = "BTN_SeriesColor"
        Me.BTN_SeriesColor.Text = "Series Color..."
        Me.BTN_SeriesColor.TabIndex = 5
        '
        'LBL_Thickness
        '
        Me.LBL_Thickness.Location = New System.Drawing.Point(136, 338)
        Me.LBL_Thickness.Size = New System.Drawing.Size(60, 16)
        Me.LBL_Thickness.Name = "LBL_Thickness"
        Me.LBL_Thickness.Text = "Thickness"
        '
        'NUD_Thickness
        '
        Me.NUD_Thickness.Location = New System.Drawing.Point(196, 336)
        Me.NUD_Thickness.Size = New System.Drawing.Size(56, 20)
        Me.NUD_Thickness.Name = "NUD_Thickness"
        Me.NUD_Thickness.TabIndex = 6
        Me.NUD_Thickness.Minimum = 1
        Me.NUD_Thickness.Maximum = 10
        Me.NUD_Thickness.Value = 1
        '
        'BTN_Apply
        '
        Me.BTN_Apply.Location = New System.Drawing.Point(172, 388)
        Me.BTN_Apply.Size = New System.Drawing.Size(80, 26)
        Me.BTN_Apply.Name = "BTN_Apply"
        Me.BTN_Apply.Text = "Apply"
        Me.BTN_Apply.TabIndex = 7
        '
        'TimHighlite
        '
        Me.TimHighlite.Interval = 250
        '
        'GraphFormattingForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(260, 420)
        Me.Controls.Add(Me.BTN_Apply)
        Me.Controls.Add(Me.NUD_Thickness)
        Me.Controls.Add(Me.LBL_Thickness)
        Me.Controls.Add(Me.BTN_SeriesColor)
        Me.Controls.Add(Me.LST_Series)
        Me.Controls.Add(Me.LBL_Series)
        Me.Controls.Add(Me.CHK_Legend)
        Me.Controls.Add(Me.TXT_YAxisTitle)
        Me.Controls.Add(Me.LBL_YAxis)
        Me.Controls.Add(Me.TXT_XAxisTitle)
        Me.Controls.Add(Me.LBL_XAxis)
        Me.Controls.Add(Me.TXT_Title)
        Me.Controls.Add(Me.LBL_Title)
        Me.Controls.Add(Me.lblStacked)
        Me.Name = "GraphFormattingForm"
        Me.Text = "Graph Formatting"
        Me.ShowInTaskbar = False
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblStacked As System.Windows.Forms.Label
    Friend WithEvents LBL_Title As System.Windows.Forms.Label
    Friend WithEvents TXT_Title As System.Windows.Forms.TextBox
    Friend WithEvents LBL_XAxis As System.Windows.Forms.Label
    Friend WithEvents TXT_XAxisTitle As System.Windows.Forms.TextBox
    Friend WithEvents LBL_YAxis As System.Windows.Forms.Label
    Friend WithEvents TXT_YAxisTitle As System.Windows.Forms.TextBox
    Friend WithEvents CHK_Legend As System.Windows.Forms.CheckBox
    Friend WithEvents LBL_Series As System.Windows.Forms.Label
    Friend WithEvents LST_Series As System.Windows.Forms.ListBox
    Friend WithEvents BTN_SeriesColor As System.Windows.Forms.Button
    Friend WithEvents LBL_Thickness As System.Windows.Forms.Label
    Friend WithEvents NUD_Thickness As System.Windows.Forms.NumericUpDown
    Friend WithEvents BTN_Apply As System.Windows.Forms.Button
    Friend WithEvents TimHighlite As System.Windows.Forms.Timer

End Class
