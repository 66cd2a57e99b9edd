<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class AnnotationManagerForm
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
    Public WithEvents BTN_Hide As System.Windows.Forms.Button
    Public WithEvents LST_Scenarios As AFTListBox
    Public WithEvents BTN_RemoveScenario As System.Windows.Forms.Button
    Public WithEvents BTN_Edit As System.Windows.Forms.Button
    Public WithEvents BTN_Select_All As System.Windows.Forms.Button
    Public WithEvents BTN_Select_Invert As System.Windows.Forms.Button
    Public WithEvents BTN_Select_None As System.Windows.Forms.Button
    Public WithEvents BTN_Delete As System.Windows.Forms.Button
    Public WithEvents BTN_Help As System.Windows.Forms.Button
    Public WithEvents BTN_OK As System.Windows.Forms.Button
    Public WithEvents GRD_Annotations As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
#End Region
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.BTN_Hide = New System.Windows.Forms.Button
        Me.LST_Scenarios = New CodeBase.AFTListBox
        Me.BTN_RemoveScenario = New System.Windows.Forms.Button
        Me.BTN_Edit = New System.Windows.Forms.Button
        Me.BTN_Select_All = New System.Windows.Forms.Button
        Me.BTN_Select_Invert = New System.Windows.Forms.Button
        Me.BTN_Select_None = New System.Windows.Forms.Button
        Me.BTN_Delete = New System.Windows.Forms.Button
        Me.BTN_Help = New System.Windows.Forms.Button
        Me.BTN_OK = New System.Windows.Forms.Button
        Me.GRD_Annotations = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        CType(Me.GRD_Annotations, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BTN_Hide
        '
        Me.BTN_Hide.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Hide.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Hide.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Hide.Location = New System.Drawing.Point(660, 160)
        Me.BTN_Hide.Name = "BTN_Hide"
        Me.BTN_Hide.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Hide.Size = New System.Drawing.Size(90, 22)
        Me.BTN_Hide.TabIndex = 9
        Me.BTN_Hide.Text = "Hide/&Unhide"
        Me.BTN_Hide.UseVisualStyleBackColor = False
        '
        'LST_Scenarios
        '
        Me.LST_Scenarios.BackColor = System.Drawing.SystemColors.Window
        Me.LST_Scenarios.Cursor = System.Windows.Forms.Cursors.Default
        Me.LST_Scenarios.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LST_Scenarios.Location = New System.Drawing.Point(294, 250)
        Me.LST_Scenarios.Name = "LST_Scenarios"
        Me.LST_Scenarios.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LST_Scenarios.SelectedIndexLast = 0
        Me.LST_Scenarios.Size = New System.Drawing.Size(195, 17)
        Me.LST_Scenarios.TabIndex = 4
        Me.LST_Scenarios.Visible = False
        '
        'BTN_RemoveScenario
        '
        Me.BTN_RemoveScenario.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_RemoveScenario.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_RemoveScenario.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_RemoveScenario.Location = New System.Drawing.Point(660, 188)
        Me.BTN_RemoveScenario.Name = "BTN_RemoveScenario"
        Me.BTN_RemoveScenario.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_RemoveScenario.Size = New System.Drawing.Size(90, 47)
        Me.BTN_RemoveScenario.TabIndex = 10
        Me.BTN_RemoveScenario.Text = "&Remove from Current Scenario"
        Me.BTN_RemoveScenario.UseVisualStyleBackColor = False
        '
        'BTN_Edit
        '
        Me.BTN_Edit.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Edit.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Edit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Edit.Image = Global.CodeBase.My.Resources.Resources.renvevia16_annotation_edit
        Me.BTN_Edit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_Edit.Location = New System.Drawing.Point(660, 100)
        Me.BTN_Edit.Name = "BTN_Edit"
        Me.BTN_Edit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Edit.Size = New System.Drawing.Size(90, 27)
        Me.BTN_Edit.TabIndex = 8
        Me.BTN_Edit.Text = "&Edit..."
        Me.BTN_Edit.UseVisualStyleBackColor = False
        '
        'BTN_Select_All
        '
        Me.BTN_Select_All.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Select_All.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Select_All.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Select_All.Location = New System.Drawing.Point(12, 240)
        Me.BTN_Select_All.Name = "BTN_Select_All"
        Me.BTN_Select_All.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Select_All.Size = New System.Drawing.Size(42, 22)
        Me.BTN_Select_All.TabIndex = 1
        Me.BTN_Select_All.Text = "&All"
        Me.BTN_Select_All.UseVisualStyleBackColor = False
        '
        'BTN_Select_Invert
        '
        Me.BTN_Select_Invert.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Select_Invert.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Select_Invert.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Select_Invert.Location = New System.Drawing.Point(96, 240)
        Me.BTN_Select_Invert.Name = "BTN_Select_Invert"
        Me.BTN_Select_Invert.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Select_Invert.Size = New System.Drawing.Size(42, 22)
        Me.BTN_Select_Invert.TabIndex = 3
        Me.BTN_Select_Invert.Text = "&Invert"
        Me.BTN_Select_Invert.UseVisualStyleBackColor = False
        '
        'BTN_Select_None
        '
        Me.BTN_Select_None.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Select_None.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Select_None.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Select_None.Location = New System.Drawing.Point(54, 240)
        Me.BTN_Select_None.Name = "BTN_Select_None"
        Me.BTN_Select_None.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Select_None.Size = New System.Drawing.Size(42, 22)
        Me.BTN_Select_None.TabIndex = 2
        Me.BTN_Select_None.Text = "&None"
        Me.BTN_Select_None.UseVisualStyleBackColor = False
        '
        'BTN_Delete
        '
        Me.BTN_Delete.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Delete.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Delete.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Delete.Image = Global.CodeBase.My.Resources.Resources.aft16_Delete
        Me.BTN_Delete.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_Delete.Location = New System.Drawing.Point(660, 72)
        Me.BTN_Delete.Name = "BTN_Delete"
        Me.BTN_Delete.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Delete.Size = New System.Drawing.Size(90, 27)
        Me.BTN_Delete.TabIndex = 7
        Me.BTN_Delete.Text = "&Delete"
        Me.BTN_Delete.UseVisualStyleBackColor = False
        '
        'BTN_Help
        '
        Me.BTN_Help.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Help.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Help.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Help.Image = Global.CodeBase.My.Resources.Resources.aft16_Help
        Me.BTN_Help.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_Help.Location = New System.Drawing.Point(660, 39)
        Me.BTN_Help.Name = "BTN_Help"
        Me.BTN_Help.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Help.Size = New System.Drawing.Size(90, 27)
        Me.BTN_Help.TabIndex = 6
        Me.BTN_Help.Text = "&Help"
        Me.BTN_Help.UseVisualStyleBackColor = False
        '
        'BTN_OK
        '
        Me.BTN_OK.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_OK.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_OK.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BTN_OK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_OK.Image = Global.CodeBase.My.Resources.Resources.aft16_check
        Me.BTN_OK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_OK.Location = New System.Drawing.Point(660, 11)
        Me.BTN_OK.Name = "BTN_OK"
        Me.BTN_OK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_OK.Size = New System.Drawing.Size(90, 27)
        Me.BTN_OK.TabIndex = 5
        Me.BTN_OK.Text = "&OK"
        Me.BTN_OK.UseVisualStyleBackColor = False
        '
        'GRD_Annotations
        '
        Me.GRD_Annotations.AllowUserResizing = C1.Win.C1FlexGrid.Classic.AllowUserResizeSettings.flexResizeNone
        Me.GRD_Annotations.Cols = 8
        Me.GRD_Annotations.ColumnInfo = "8,0,0,0,0,95,Columns:"
        Me.GRD_Annotations.FixedCols = 0
        Me.GRD_Annotations.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_Annotations.Location = New System.Drawing.Point(12, 11)
        Me.GRD_Annotations.Name = "GRD_Annotations"
        Me.GRD_Annotations.NodeClosedPicture = Nothing
        Me.GRD_Annotations.NodeOpenPicture = Nothing
        Me.GRD_Annotations.OutlineCol = -1
        Me.GRD_Annotations.Size = New System.Drawing.Size(642, 224)
        Me.GRD_Annotations.TabIndex = 0
        Me.GRD_Annotations.TreeColor = System.Drawing.Color.DarkGray
        '
        'AnnotationManagerForm
        '
        Me.AcceptButton = Me.BTN_OK
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.BTN_OK
        Me.ClientSize = New System.Drawing.Size(761, 275)
        Me.ControlBox = False
        Me.Controls.Add(Me.BTN_Hide)
        Me.Controls.Add(Me.LST_Scenarios)
        Me.Controls.Add(Me.BTN_RemoveScenario)
        Me.Controls.Add(Me.BTN_Edit)
        Me.Controls.Add(Me.BTN_Select_All)
        Me.Controls.Add(Me.BTN_Select_Invert)
        Me.Controls.Add(Me.BTN_Select_None)
        Me.Controls.Add(Me.BTN_Delete)
        Me.Controls.Add(Me.BTN_Help)
        Me.Controls.Add(Me.BTN_OK)
        Me.Controls.Add(Me.GRD_Annotations)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AnnotationManagerForm"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Annotation Manager"
        CType(Me.GRD_Annotations, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
