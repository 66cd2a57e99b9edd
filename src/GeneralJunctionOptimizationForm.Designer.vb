<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GeneralJunctionOptimizationForm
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
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.SSTab = New RENVEVIATabControl()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TAB_ConstraintSets = New RENVEVIATabPage()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.OPT_ShowConstraintParams_Selected = New System.Windows.Forms.RadioButton()
        Me.LBL_ConstraintSets = New System.Windows.Forms.Label()
        Me.OPT_ShowConstraintParams_All = New System.Windows.Forms.RadioButton()
        Me.LST_ConstraintDataSets = New AFTListBox()
        Me.BTN_EditConstraintSet = New System.Windows.Forms.Button()
        Me.GRD_ConstraintParams = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic()
        Me.BTN_CreateConstraintSet = New System.Windows.Forms.Button()
        Me.mEditConstraint = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mDeleteSet = New System.Windows.Forms.ToolStripMenuItem()
        Me.mRenameSet = New System.Windows.Forms.ToolStripMenuItem()
        Me.mSaveSet = New System.Windows.Forms.ToolStripMenuItem()
        Me.mSaveAllSets = New System.Windows.Forms.ToolStripMenuItem()
        Me.mLoadSets = New System.Windows.Forms.ToolStripMenuItem()
        Me.BTN_Help = New System.Windows.Forms.Button()
        Me.BTN_Cancel = New System.Windows.Forms.Button()
        Me.BTN_OK = New System.Windows.Forms.Button()
        Me.LBL_ReadOnly = New System.Windows.Forms.Label()
        CType(Me.SSTab, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SSTab.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TAB_ConstraintSets.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.GRD_ConstraintParams, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mEditConstraint.SuspendLayout()
        Me.SuspendLayout()
        '
        'SSTab
        '
        Me.SSTab.Alignment = System.Windows.Forms.TabAlignment.Top
        Me.SSTab.Controls.Add(Me.TAB_ConstraintSets)
        Me.SSTab.ImageList = Nothing
        Me.SSTab.Location = New System.Drawing.Point(12, 17)
        Me.SSTab.Name = "SSTab"
        Me.SSTab.SelectedIndex = 0
        Me.SSTab.ShowTabHeader = DevExpress.Utils.DefaultBoolean.[True]
        Me.SSTab.ShowTabs = True
        Me.SSTab.Size = New System.Drawing.Size(597, 463)
        Me.SSTab.TabIndex = 0
        Me.SSTab.TabsSpacing = 0
        '
        '
        '
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(595, 438)
        Me.Panel1.TabIndex = 5
        '
        '
        '
        '
        '
        '
        '
        '
        '
        '
        '
        '
        '
        '
        '
        '
        '
        '
        '
        '
        '
        '
        '
        '
        '
        '
        '
        '
        '
        '
        '
        '
        '
        '
        '
        '
        '
        '
        '
        '
        '
        '
        '
        '
        '
        '
        'TAB_ConstraintSets
        '
        Me.TAB_ConstraintSets.Controls.Add(Me.Panel2)
        Me.TAB_ConstraintSets.Name = "TAB_ConstraintSets"
        Me.TAB_ConstraintSets.Size = New System.Drawing.Size(595, 438)
        Me.TAB_ConstraintSets.TabVisible = True
        Me.TAB_ConstraintSets.Text = "Design Requirements"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.SystemColors.Control
        Me.Panel2.Controls.Add(Me.OPT_ShowConstraintParams_Selected)
        Me.Panel2.Controls.Add(Me.LBL_ConstraintSets)
        Me.Panel2.Controls.Add(Me.OPT_ShowConstraintParams_All)
        Me.Panel2.Controls.Add(Me.LST_ConstraintDataSets)
        Me.Panel2.Controls.Add(Me.BTN_EditConstraintSet)
        Me.Panel2.Controls.Add(Me.GRD_ConstraintParams)
        Me.Panel2.Controls.Add(Me.BTN_CreateConstraintSet)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(595, 438)
        Me.Panel2.TabIndex = 5
        '
        'OPT_ShowConstraintParams_Selected
        '
        Me.OPT_ShowConstraintParams_Selected.Appearance = System.Windows.Forms.Appearance.Button
        Me.OPT_ShowConstraintParams_Selected.AutoSize = True
        Me.OPT_ShowConstraintParams_Selected.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_ShowConstraintParams_Selected.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_ShowConstraintParams_Selected.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_ShowConstraintParams_Selected.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.OPT_ShowConstraintParams_Selected.Location = New System.Drawing.Point(32, 404)
        Me.OPT_ShowConstraintParams_Selected.Name = "OPT_ShowConstraintParams_Selected"
        Me.OPT_ShowConstraintParams_Selected.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_ShowConstraintParams_Selected.Size = New System.Drawing.Size(22, 22)
        Me.OPT_ShowConstraintParams_Selected.TabIndex = 5
        Me.OPT_ShowConstraintParams_Selected.TabStop = True
        Me.OPT_ShowConstraintParams_Selected.Tag = "1"
        Me.OPT_ShowConstraintParams_Selected.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.OPT_ShowConstraintParams_Selected.UseVisualStyleBackColor = False
        '
        'LBL_ConstraintSets
        '
        Me.LBL_ConstraintSets.AutoSize = True
        Me.LBL_ConstraintSets.Location = New System.Drawing.Point(11, 10)
        Me.LBL_ConstraintSets.Name = "LBL_ConstraintSets"
        Me.LBL_ConstraintSets.Size = New System.Drawing.Size(178, 13)
        Me.LBL_ConstraintSets.TabIndex = 0
        Me.LBL_ConstraintSets.Text = "Design Requirements In This &Model:"
        '
        'OPT_ShowConstraintParams_All
        '
        Me.OPT_ShowConstraintParams_All.Appearance = System.Windows.Forms.Appearance.Button
        Me.OPT_ShowConstraintParams_All.AutoSize = True
        Me.OPT_ShowConstraintParams_All.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_ShowConstraintParams_All.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_ShowConstraintParams_All.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_ShowConstraintParams_All.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.OPT_ShowConstraintParams_All.Location = New System.Drawing.Point(10, 404)
        Me.OPT_ShowConstraintParams_All.Name = "OPT_ShowConstraintParams_All"
        Me.OPT_ShowConstraintParams_All.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_ShowConstraintParams_All.Size = New System.Drawing.Size(22, 22)
        Me.OPT_ShowConstraintParams_All.TabIndex = 4
        Me.OPT_ShowConstraintParams_All.TabStop = True
        Me.OPT_ShowConstraintParams_All.Tag = "0"
        Me.OPT_ShowConstraintParams_All.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.OPT_ShowConstraintParams_All.UseVisualStyleBackColor = False
        '
        'LST_ConstraintDataSets
        '
        Me.LST_ConstraintDataSets.FormattingEnabled = True
        Me.LST_ConstraintDataSets.Location = New System.Drawing.Point(11, 27)
        Me.LST_ConstraintDataSets.Name = "LST_ConstraintDataSets"
        Me.LST_ConstraintDataSets.SelectedIndexLast = 0
        Me.LST_ConstraintDataSets.Size = New System.Drawing.Size(295, 56)
        Me.LST_ConstraintDataSets.TabIndex = 1
        '
        'BTN_EditConstraintSet
        '
        Me.BTN_EditConstraintSet.Location = New System.Drawing.Point(315, 56)
        Me.BTN_EditConstraintSet.Name = "BTN_EditConstraintSet"
        Me.BTN_EditConstraintSet.Size = New System.Drawing.Size(106, 23)
        Me.BTN_EditConstraintSet.TabIndex = 3
        Me.BTN_EditConstraintSet.Text = "Other &Actions"
        Me.BTN_EditConstraintSet.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_EditConstraintSet.UseVisualStyleBackColor = False
        '
        'GRD_ConstraintParams
        '
        Me.GRD_ConstraintParams.Cols = 4
        Me.GRD_ConstraintParams.ColumnInfo = "4,0,0,0,0,100,Columns:"
        Me.GRD_ConstraintParams.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
        Me.GRD_ConstraintParams.EditOptions = CType(106, C1.Win.C1FlexGrid.EditFlags)
        Me.GRD_ConstraintParams.FixedCols = 0
        Me.GRD_ConstraintParams.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.GRD_ConstraintParams.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_ConstraintParams.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.GRD_ConstraintParams.IgnoreDiacritics = True
        Me.GRD_ConstraintParams.Location = New System.Drawing.Point(10, 119)
        Me.GRD_ConstraintParams.Name = "GRD_ConstraintParams"
        Me.GRD_ConstraintParams.NodeClosedPicture = Nothing
        Me.GRD_ConstraintParams.NodeOpenPicture = Nothing
        Me.GRD_ConstraintParams.OutlineCol = -1
        Me.GRD_ConstraintParams.Rows = 25
        Me.GRD_ConstraintParams.ShowButtons = CType(2, C1.Win.C1FlexGrid.ShowButtonsEnum)
        Me.GRD_ConstraintParams.ShowSortPosition = CType(0, C1.Win.C1FlexGrid.ShowSortPositionEnum)
        Me.GRD_ConstraintParams.Size = New System.Drawing.Size(558, 280)
        Me.GRD_ConstraintParams.TabIndex = 6
        Me.GRD_ConstraintParams.TreeColor = System.Drawing.Color.DarkGray
        '
        'BTN_CreateConstraintSet
        '
        Me.BTN_CreateConstraintSet.Location = New System.Drawing.Point(315, 27)
        Me.BTN_CreateConstraintSet.Name = "BTN_CreateConstraintSet"
        Me.BTN_CreateConstraintSet.Size = New System.Drawing.Size(106, 23)
        Me.BTN_CreateConstraintSet.TabIndex = 2
        Me.BTN_CreateConstraintSet.Text = "Cr&eate Requirement..."
        Me.BTN_CreateConstraintSet.UseVisualStyleBackColor = False
        '
        'mEditConstraint
        '
        Me.mEditConstraint.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.mEditConstraint.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mDeleteSet, Me.mRenameSet, Me.mSaveSet, Me.mSaveAllSets, Me.mLoadSets})
        Me.mEditConstraint.Name = "mEditConstraint"
        Me.mEditConstraint.Size = New System.Drawing.Size(146, 114)
        '
        'mDeleteSet
        '
        Me.mDeleteSet.Name = "mDeleteSet"
        Me.mDeleteSet.Size = New System.Drawing.Size(145, 22)
        Me.mDeleteSet.Text = "&Delete Set"
        '
        'mRenameSet
        '
        Me.mRenameSet.Name = "mRenameSet"
        Me.mRenameSet.Size = New System.Drawing.Size(145, 22)
        Me.mRenameSet.Text = "&Rename Set..."
        '
        'mSaveSet
        '
        Me.mSaveSet.Name = "mSaveSet"
        Me.mSaveSet.Size = New System.Drawing.Size(145, 22)
        Me.mSaveSet.Text = "&Save..."
        '
        'mSaveAllSets
        '
        Me.mSaveAllSets.Name = "mSaveAllSets"
        Me.mSaveAllSets.Size = New System.Drawing.Size(145, 22)
        Me.mSaveAllSets.Text = "Sa&ve All..."
        '
        'mLoadSets
        '
        Me.mLoadSets.Name = "mLoadSets"
        Me.mLoadSets.Size = New System.Drawing.Size(145, 22)
        Me.mLoadSets.Text = "&Load..."
        '
        'BTN_Help
        '
        Me.BTN_Help.Location = New System.Drawing.Point(520, 488)
        Me.BTN_Help.Name = "BTN_Help"
        Me.BTN_Help.Size = New System.Drawing.Size(90, 23)
        Me.BTN_Help.TabIndex = 4
        Me.BTN_Help.Text = "&Help"
        Me.BTN_Help.UseVisualStyleBackColor = False
        '
        'BTN_Cancel
        '
        Me.BTN_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BTN_Cancel.Location = New System.Drawing.Point(424, 488)
        Me.BTN_Cancel.Name = "BTN_Cancel"
        Me.BTN_Cancel.Size = New System.Drawing.Size(90, 23)
        Me.BTN_Cancel.TabIndex = 3
        Me.BTN_Cancel.Text = "Cancel"
        Me.BTN_Cancel.UseVisualStyleBackColor = False
        '
        'BTN_OK
        '
        Me.BTN_OK.Location = New System.Drawing.Point(328, 488)
        Me.BTN_OK.Name = "BTN_OK"
        Me.BTN_OK.Size = New System.Drawing.Size(90, 23)
        Me.BTN_OK.TabIndex = 2
        Me.BTN_OK.Text = "&OK"
        Me.BTN_OK.UseVisualStyleBackColor = False
        '
        'LBL_ReadOnly
        '
        Me.LBL_ReadOnly.AutoSize = True
        Me.LBL_ReadOnly.ForeColor = System.Drawing.Color.Red
        Me.LBL_ReadOnly.Location = New System.Drawing.Point(271, 493)
        Me.LBL_ReadOnly.Name = "LBL_ReadOnly"
        Me.LBL_ReadOnly.Size = New System.Drawing.Size(147, 13)
        Me.LBL_ReadOnly.TabIndex = 1
        Me.LBL_ReadOnly.Text = "READ-ONLY INFORMATION"
        '
        'GeneralJunctionOptimizationForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.BTN_Cancel
        Me.ClientSize = New System.Drawing.Size(621, 518)
        Me.ControlBox = False
        Me.Controls.Add(Me.BTN_Help)
        Me.Controls.Add(Me.BTN_Cancel)
        Me.Controls.Add(Me.BTN_OK)
        Me.Controls.Add(Me.LBL_ReadOnly)
        Me.Controls.Add(Me.SSTab)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "GeneralJunctionOptimizationForm"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Junction Design Requirements"
        CType(Me.SSTab, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SSTab.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.TAB_ConstraintSets.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.GRD_ConstraintParams, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mEditConstraint.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents SSTab As RENVEVIATabControl
    Friend WithEvents TAB_ConstraintSets As RENVEVIATabPage
    Public WithEvents OPT_ShowConstraintParams_Selected As System.Windows.Forms.RadioButton
    Public WithEvents OPT_ShowConstraintParams_All As System.Windows.Forms.RadioButton
    Friend WithEvents BTN_EditConstraintSet As System.Windows.Forms.Button
    Friend WithEvents BTN_CreateConstraintSet As System.Windows.Forms.Button
    Public WithEvents GRD_ConstraintParams As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Friend WithEvents LBL_ConstraintSets As System.Windows.Forms.Label
    Friend WithEvents LST_ConstraintDataSets As AFTListBox
    Friend WithEvents mEditConstraint As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mDeleteSet As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mRenameSet As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mSaveSet As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mSaveAllSets As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mLoadSets As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BTN_Help As System.Windows.Forms.Button
    Friend WithEvents BTN_Cancel As System.Windows.Forms.Button
    Friend WithEvents BTN_OK As System.Windows.Forms.Button
    Friend WithEvents LBL_ReadOnly As System.Windows.Forms.Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Panel2 As Panel
End Class
