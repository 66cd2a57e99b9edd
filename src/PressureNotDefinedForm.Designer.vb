<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PressureNotDefinedForm
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    Public WithEvents BTN_Copy As System.Windows.Forms.Button
    Public WithEvents BTN_Help As System.Windows.Forms.Button
    Public WithEvents BTN_Print As System.Windows.Forms.Button
    Public WithEvents BTN_OK As System.Windows.Forms.Button
    Public WithEvents GRD_PressuresNotDefined As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Public WithEvents LBL_Message As System.Windows.Forms.Label
#End Region
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PressureNotDefinedForm))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.BTN_Copy = New System.Windows.Forms.Button
        Me.BTN_Help = New System.Windows.Forms.Button
        Me.BTN_Print = New System.Windows.Forms.Button
        Me.BTN_OK = New System.Windows.Forms.Button
        Me.GRD_PressuresNotDefined = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        Me.LBL_Message = New System.Windows.Forms.Label
        CType(Me.GRD_PressuresNotDefined, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BTN_Copy
        '
        Me.BTN_Copy.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Copy.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Copy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Copy.Image = Global.CodeBase.My.Resources.Resources.aft16_Copy
        Me.BTN_Copy.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_Copy.Location = New System.Drawing.Point(254, 198)
        Me.BTN_Copy.Name = "BTN_Copy"
        Me.BTN_Copy.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Copy.Size = New System.Drawing.Size(77, 27)
        Me.BTN_Copy.TabIndex = 2
        Me.BTN_Copy.Text = "   &Copy"
        Me.BTN_Copy.UseVisualStyleBackColor = False
        '
        'BTN_Help
        '
        Me.BTN_Help.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Help.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Help.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Help.Image = Global.CodeBase.My.Resources.Resources.aft16_Help
        Me.BTN_Help.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_Help.Location = New System.Drawing.Point(254, 258)
        Me.BTN_Help.Name = "BTN_Help"
        Me.BTN_Help.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Help.Size = New System.Drawing.Size(77, 27)
        Me.BTN_Help.TabIndex = 4
        Me.BTN_Help.Text = "  &Help"
        Me.BTN_Help.UseVisualStyleBackColor = False
        '
        'BTN_Print
        '
        Me.BTN_Print.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Print.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Print.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Print.Image = Global.CodeBase.My.Resources.Resources.aft16_Print
        Me.BTN_Print.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_Print.Location = New System.Drawing.Point(254, 228)
        Me.BTN_Print.Name = "BTN_Print"
        Me.BTN_Print.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Print.Size = New System.Drawing.Size(77, 27)
        Me.BTN_Print.TabIndex = 3
        Me.BTN_Print.Text = "  &Print"
        Me.BTN_Print.UseVisualStyleBackColor = False
        '
        'BTN_OK
        '
        Me.BTN_OK.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_OK.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_OK.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BTN_OK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_OK.Image = Global.CodeBase.My.Resources.Resources.aft16_check
        Me.BTN_OK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_OK.Location = New System.Drawing.Point(254, 168)
        Me.BTN_OK.Name = "BTN_OK"
        Me.BTN_OK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_OK.Size = New System.Drawing.Size(77, 27)
        Me.BTN_OK.TabIndex = 1
        Me.BTN_OK.Text = "&OK"
        Me.BTN_OK.UseVisualStyleBackColor = False
        '
        'GRD_PressuresNotDefined
        '
        Me.GRD_PressuresNotDefined.ColumnInfo = resources.GetString("GRD_PressuresNotDefined.ColumnInfo")
        Me.GRD_PressuresNotDefined.ExplorerBar = C1.Win.C1FlexGrid.Classic.ExplorerBarSettings.SortShow
        Me.GRD_PressuresNotDefined.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_PressuresNotDefined.Location = New System.Drawing.Point(9, 132)
        Me.GRD_PressuresNotDefined.Name = "GRD_PressuresNotDefined"
        Me.GRD_PressuresNotDefined.NodeClosedPicture = Nothing
        Me.GRD_PressuresNotDefined.NodeOpenPicture = Nothing
        Me.GRD_PressuresNotDefined.OutlineCol = -1
        Me.GRD_PressuresNotDefined.Size = New System.Drawing.Size(240, 150)
        Me.GRD_PressuresNotDefined.StyleInfo = resources.GetString("GRD_PressuresNotDefined.StyleInfo")
        Me.GRD_PressuresNotDefined.TabIndex = 5
        Me.GRD_PressuresNotDefined.TreeColor = System.Drawing.Color.DarkGray
        '
        'LBL_Message
        '
        Me.LBL_Message.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_Message.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LBL_Message.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Message.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LBL_Message.Location = New System.Drawing.Point(9, 12)
        Me.LBL_Message.Name = "LBL_Message"
        Me.LBL_Message.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Message.Size = New System.Drawing.Size(319, 101)
        Me.LBL_Message.TabIndex = 0
        Me.LBL_Message.Text = resources.GetString("LBL_Message.Text")
        '
        'PressureNotDefinedForm
        '
        Me.AcceptButton = Me.BTN_OK
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.BTN_OK
        Me.ClientSize = New System.Drawing.Size(339, 292)
        Me.Controls.Add(Me.BTN_Copy)
        Me.Controls.Add(Me.BTN_Help)
        Me.Controls.Add(Me.BTN_Print)
        Me.Controls.Add(Me.BTN_OK)
        Me.Controls.Add(Me.GRD_PressuresNotDefined)
        Me.Controls.Add(Me.LBL_Message)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(87, 149)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PressureNotDefinedForm"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Reference Pressure Needed"
        CType(Me.GRD_PressuresNotDefined, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
