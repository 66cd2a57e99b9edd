<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ScenarioMgrControl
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
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tsLoad = New System.Windows.Forms.ToolStripButton()
        Me.tsb_CreateChild = New System.Windows.Forms.ToolStripButton()
        Me.tsb_CreateChildNoOutput = New System.Windows.Forms.ToolStripButton()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.mRename = New System.Windows.Forms.ToolStripMenuItem()
        Me.mDeleteAllChildren = New System.Windows.Forms.ToolStripMenuItem()
        Me.mCloneWithoutChildren = New System.Windows.Forms.ToolStripMenuItem()
        Me.mCloneWithChildren = New System.Windows.Forms.ToolStripMenuItem()
        Me.mSaveScenarioToFileWithoutChildren = New System.Windows.Forms.ToolStripMenuItem()
        Me.mSaveScenarioToFileWithChildren = New System.Windows.Forms.ToolStripMenuItem()
        Me.mSaveTreeToFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mSaveTreeNameToFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mSaveTreeFullPathToFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.TVW_Scenarios = New System.Windows.Forms.TreeView()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsLoad, Me.tsb_CreateChild, Me.tsb_CreateChildNoOutput, Me.ContextMenuStrip1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(260, 25)
        Me.ToolStrip1.TabIndex = 0
        '
        'tsLoad
        '
        Me.tsLoad.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsLoad.Name = "tsLoad"
        Me.tsLoad.Text = "Load Scenario"
        '
        'tsb_CreateChild
        '
        Me.tsb_CreateChild.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsb_CreateChild.Name = "tsb_CreateChild"
        Me.tsb_CreateChild.Text = "Create Child..."
        '
        'tsb_CreateChildNoOutput
        '
        Me.tsb_CreateChildNoOutput.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsb_CreateChildNoOutput.Name = "tsb_CreateChildNoOutput"
        Me.tsb_CreateChildNoOutput.Text = "Create Child with No Output..."
                '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ContextMenuStrip1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mRename, Me.mDeleteAllChildren, Me.mCloneWithoutChildren, Me.mCloneWithChildren, Me.mSaveTreeToFile, Me.mSaveScenarioToFileWithoutChildren, Me.mSaveScenarioToFileWithChildren})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Text = "..."
        Me.ContextMenuStrip1.ToolTipText = "More Options"
        '
        'mRename
        '
        Me.mRename.Name = "mRename"
        Me.mRename.Text = "Rename..."
        '
        'mDeleteAllChildren
        '
        Me.mDeleteAllChildren.Name = "mDeleteAllChildren"
        Me.mDeleteAllChildren.Text = "Delete All Children"
        '
        'mCloneWithoutChildren
        '
        Me.mCloneWithoutChildren.Name = "mCloneWithoutChildren"
        Me.mCloneWithoutChildren.Text = "Clone Without Children"
        '
        'mCloneWithChildren
        '
        Me.mCloneWithChildren.Name = "mCloneWithChildren"
        Me.mCloneWithChildren.Text = "Clone With Children"
        '
        'mSaveScenarioToFileWithoutChildren
        '
        Me.mSaveScenarioToFileWithoutChildren.Name = "mSaveScenarioToFileWithoutChildren"
        Me.mSaveScenarioToFileWithoutChildren.Text = "Save Scenario to File Without Children..."
        '
        'mSaveScenarioToFileWithChildren
        '
        Me.mSaveScenarioToFileWithChildren.Name = "mSaveScenarioToFileWithChildren"
        Me.mSaveScenarioToFileWithChildren.Text = "Save Scenario to File With Children..."
        '
        'mSaveTreeToFile
        '
        Me.mSaveTreeToFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mSaveTreeNameToFile, Me.mSaveTreeFullPathToFile})
        Me.mSaveTreeToFile.Name = "mSaveTreeToFile"
        Me.mSaveTreeToFile.Text = "Save Scenario Names To File"
        '
        'mSaveTreeNameToFile
        '
        Me.mSaveTreeNameToFile.Name = "mSaveTreeNameToFile"
        Me.mSaveTreeNameToFile.Text = "Scenario Names Only..."
        '
        'mSaveTreeFullPathToFile
        '
        Me.mSaveTreeFullPathToFile.Name = "mSaveTreeFullPathToFile"
        Me.mSaveTreeFullPathToFile.Text = "Full Scenario Paths..."
        '
        'TVW_Scenarios
        '
        Me.TVW_Scenarios.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TVW_Scenarios.HideSelection = False
        Me.TVW_Scenarios.Name = "TVW_Scenarios"
        Me.TVW_Scenarios.PathSeparator = "/"
        Me.TVW_Scenarios.TabIndex = 1
        '
        'ScenarioMgrControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(260, 400)
        Me.Controls.Add(Me.TVW_Scenarios)
        Me.Controls.Add(Me.ToolStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "ScenarioMgrControl"
        Me.ShowInTaskbar = False
        Me.Text = "Scenario Manager"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents tsLoad As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsb_CreateChild As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsb_CreateChildNoOutput As System.Windows.Forms.ToolStripButton
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents mRename As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mDeleteAllChildren As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mCloneWithoutChildren As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mCloneWithChildren As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mSaveScenarioToFileWithoutChildren As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mSaveScenarioToFileWithChildren As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mSaveTreeToFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mSaveTreeNameToFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mSaveTreeFullPathToFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TVW_Scenarios As System.Windows.Forms.TreeView

End Class
