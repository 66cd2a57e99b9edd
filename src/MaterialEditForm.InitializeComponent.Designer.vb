Partial Friend Class MaterialEditForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.TVW_Materials = New System.Windows.Forms.TreeView()
        Me.BTN_ExpandTree = New System.Windows.Forms.Button()
        Me.BTN_CollapseTree = New System.Windows.Forms.Button()
        Me.BTN_ExpandNode = New System.Windows.Forms.Button()
        Me.BTN_New = New System.Windows.Forms.Button()
        Me.BTN_Edit = New System.Windows.Forms.Button()
        Me.BTN_Delete = New System.Windows.Forms.Button()
        Me.BTN_ImportFile = New System.Windows.Forms.Button()
        Me.LST_Summary = New AFTListBox()
        Me.TAB_Specs = New RENVEVIATabControl()
        Me.TAB_PipeThermophysicalProperties = New RENVEVIATabPage()
        Me._FRM_TabFolder_0 = New System.Windows.Forms.Panel()
        Me.BTN_SpecifyPhysicalProperties = New System.Windows.Forms.Button()
        Me.GRD_PhysicalProperties = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic()
        Me.FRM_Graph = New System.Windows.Forms.GroupBox()
        Me.CMB_GraphPropertyTypes = New AFTComboBox()
        Me.BTN_Graph = New System.Windows.Forms.Button()
        Me.TAB_FrictionDataSets = New RENVEVIATabPage()
        Me._FRM_TabFolder_1 = New System.Windows.Forms.Panel()
        Me.LVW_FrictionDataSets = New System.Windows.Forms.ListView()
        Me.BTN_NewFrictionDataSet = New System.Windows.Forms.Button()
        Me.BTN_EditFrictionDataSet = New System.Windows.Forms.Button()
        Me.BTN_DeleteFrictionDataSet = New System.Windows.Forms.Button()
        Me.BTN_SetAsDefaultFrictionDataSet = New System.Windows.Forms.Button()
        Me.BTN_SetAsDefaultFrictionAll = New System.Windows.Forms.Button()
        Me.TAB_InsulationDataSets = New RENVEVIATabPage()
        Me._FRM_TabFolder_2 = New System.Windows.Forms.Panel()
        Me.LVW_InsulationDataSets = New System.Windows.Forms.ListView()
        Me.BTN_NewInsulationDataSet = New System.Windows.Forms.Button()
        Me.BTN_EditInsulationDataSet = New System.Windows.Forms.Button()
        Me.BTN_DeleteInsulationDataSet = New System.Windows.Forms.Button()
        Me.BTN_SetAsDefaultInsulationDataSet = New System.Windows.Forms.Button()
        Me.BTN_SetAsDefaultInsulationAll = New System.Windows.Forms.Button()
        Me.BTN_OK = New System.Windows.Forms.Button()
        Me.BTN_Cancel = New System.Windows.Forms.Button()
        Me.BTN_Help = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'TVW_Materials
        '
        Me.TVW_Materials.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        Me.TVW_Materials.Location = New System.Drawing.Point(8, 8)
        Me.TVW_Materials.Name = "TVW_Materials"
        Me.TVW_Materials.Size = New System.Drawing.Size(280, 300)
        Me.TVW_Materials.HideSelection = False
        '
        'BTN_ExpandTree
        '
        Me.BTN_ExpandTree.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        Me.BTN_ExpandTree.Location = New System.Drawing.Point(8, 314)
        Me.BTN_ExpandTree.Name = "BTN_ExpandTree"
        Me.BTN_ExpandTree.Size = New System.Drawing.Size(90, 24)
        Me.BTN_ExpandTree.Text = "Expand All"
        '
        'BTN_CollapseTree
        '
        Me.BTN_CollapseTree.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        Me.BTN_CollapseTree.Location = New System.Drawing.Point(102, 314)
        Me.BTN_CollapseTree.Name = "BTN_CollapseTree"
        Me.BTN_CollapseTree.Size = New System.Drawing.Size(90, 24)
        Me.BTN_CollapseTree.Text = "Collapse All"
        '
        'BTN_ExpandNode
        '
        Me.BTN_ExpandNode.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        Me.BTN_ExpandNode.Location = New System.Drawing.Point(196, 314)
        Me.BTN_ExpandNode.Name = "BTN_ExpandNode"
        Me.BTN_ExpandNode.Size = New System.Drawing.Size(92, 24)
        Me.BTN_ExpandNode.Text = "Expand"
        '
        'BTN_New
        '
        Me.BTN_New.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        Me.BTN_New.Location = New System.Drawing.Point(8, 344)
        Me.BTN_New.Name = "BTN_New"
        Me.BTN_New.Size = New System.Drawing.Size(66, 24)
        Me.BTN_New.Text = "&New..."
        '
        'BTN_Edit
        '
        Me.BTN_Edit.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        Me.BTN_Edit.Location = New System.Drawing.Point(78, 344)
        Me.BTN_Edit.Name = "BTN_Edit"
        Me.BTN_Edit.Size = New System.Drawing.Size(66, 24)
        Me.BTN_Edit.Text = "&Edit..."
        '
        'BTN_Delete
        '
        Me.BTN_Delete.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        Me.BTN_Delete.Location = New System.Drawing.Point(148, 344)
        Me.BTN_Delete.Name = "BTN_Delete"
        Me.BTN_Delete.Size = New System.Drawing.Size(66, 24)
        Me.BTN_Delete.Text = "&Delete"
        '
        'BTN_ImportFile
        '
        Me.BTN_ImportFile.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        Me.BTN_ImportFile.Location = New System.Drawing.Point(218, 344)
        Me.BTN_ImportFile.Name = "BTN_ImportFile"
        Me.BTN_ImportFile.Size = New System.Drawing.Size(70, 24)
        Me.BTN_ImportFile.Text = "&Import..."
        '
        'LST_Summary
        '
        Me.LST_Summary.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        Me.LST_Summary.Location = New System.Drawing.Point(8, 374)
        Me.LST_Summary.Name = "LST_Summary"
        Me.LST_Summary.Size = New System.Drawing.Size(280, 110)
        '
        'TAB_Specs
        '
        Me.TAB_Specs.Controls.Add(Me.TAB_PipeThermophysicalProperties)
        Me.TAB_Specs.Controls.Add(Me.TAB_FrictionDataSets)
        Me.TAB_Specs.Controls.Add(Me.TAB_InsulationDataSets)
        Me.TAB_Specs.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TAB_Specs.Location = New System.Drawing.Point(296, 8)
        Me.TAB_Specs.Name = "TAB_Specs"
        Me.TAB_Specs.Size = New System.Drawing.Size(520, 476)
        '
        'TAB_PipeThermophysicalProperties
        '
        Me.TAB_PipeThermophysicalProperties.Controls.Add(Me._FRM_TabFolder_0)
        Me.TAB_PipeThermophysicalProperties.Name = "TAB_PipeThermophysicalProperties"
        Me.TAB_PipeThermophysicalProperties.Text = "Thermophysical Properties"
        '
        '_FRM_TabFolder_0
        '
        Me._FRM_TabFolder_0.Controls.Add(Me.BTN_SpecifyPhysicalProperties)
        Me._FRM_TabFolder_0.Controls.Add(Me.GRD_PhysicalProperties)
        Me._FRM_TabFolder_0.Controls.Add(Me.FRM_Graph)
        Me._FRM_TabFolder_0.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_0.Name = "_FRM_TabFolder_0"
        Me._FRM_TabFolder_0.Size = New System.Drawing.Size(512, 24)
        '
        'BTN_SpecifyPhysicalProperties
        '
        Me.BTN_SpecifyPhysicalProperties.Location = New System.Drawing.Point(8, 8)
        Me.BTN_SpecifyPhysicalProperties.Name = "BTN_SpecifyPhysicalProperties"
        Me.BTN_SpecifyPhysicalProperties.Size = New System.Drawing.Size(150, 24)
        Me.BTN_SpecifyPhysicalProperties.Text = "Specify Properties..."
        '
        'GRD_PhysicalProperties
        '
        Me.GRD_PhysicalProperties.Location = New System.Drawing.Point(8, 38)
        Me.GRD_PhysicalProperties.Name = "GRD_PhysicalProperties"
        Me.GRD_PhysicalProperties.Size = New System.Drawing.Size(250, 380)
        '
        'FRM_Graph
        '
        Me.FRM_Graph.Controls.Add(Me.CMB_GraphPropertyTypes)
        Me.FRM_Graph.Controls.Add(Me.BTN_Graph)
        Me.FRM_Graph.Location = New System.Drawing.Point(268, 38)
        Me.FRM_Graph.Name = "FRM_Graph"
        Me.FRM_Graph.Size = New System.Drawing.Size(236, 80)
        Me.FRM_Graph.Text = "Graph"
        '
        'CMB_GraphPropertyTypes
        '
        Me.CMB_GraphPropertyTypes.Location = New System.Drawing.Point(8, 20)
        Me.CMB_GraphPropertyTypes.Name = "CMB_GraphPropertyTypes"
        Me.CMB_GraphPropertyTypes.Size = New System.Drawing.Size(220, 21)
        '
        'BTN_Graph
        '
        Me.BTN_Graph.Location = New System.Drawing.Point(8, 48)
        Me.BTN_Graph.Name = "BTN_Graph"
        Me.BTN_Graph.Size = New System.Drawing.Size(80, 24)
        Me.BTN_Graph.Text = "&Graph"
        '
        'TAB_FrictionDataSets
        '
        Me.TAB_FrictionDataSets.Controls.Add(Me._FRM_TabFolder_1)
        Me.TAB_FrictionDataSets.Name = "TAB_FrictionDataSets"
        Me.TAB_FrictionDataSets.Text = "Friction Data Sets"
        '
        '_FRM_TabFolder_1
        '
        Me._FRM_TabFolder_1.Controls.Add(Me.LVW_FrictionDataSets)
        Me._FRM_TabFolder_1.Controls.Add(Me.BTN_NewFrictionDataSet)
        Me._FRM_TabFolder_1.Controls.Add(Me.BTN_EditFrictionDataSet)
        Me._FRM_TabFolder_1.Controls.Add(Me.BTN_DeleteFrictionDataSet)
        Me._FRM_TabFolder_1.Controls.Add(Me.BTN_SetAsDefaultFrictionDataSet)
        Me._FRM_TabFolder_1.Controls.Add(Me.BTN_SetAsDefaultFrictionAll)
        Me._FRM_TabFolder_1.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_1.Name = "_FRM_TabFolder_1"
        Me._FRM_TabFolder_1.Size = New System.Drawing.Size(512, 24)
        '
        'LVW_FrictionDataSets
        '
        Me.LVW_FrictionDataSets.Location = New System.Drawing.Point(8, 8)
        Me.LVW_FrictionDataSets.Name = "LVW_FrictionDataSets"
        Me.LVW_FrictionDataSets.Size = New System.Drawing.Size(496, 340)
        Me.LVW_FrictionDataSets.View = System.Windows.Forms.View.Details
        Me.LVW_FrictionDataSets.FullRowSelect = True
        Me.LVW_FrictionDataSets.HideSelection = False
        Me.LVW_FrictionDataSets.MultiSelect = False
        '
        'BTN_NewFrictionDataSet
        '
        Me.BTN_NewFrictionDataSet.Location = New System.Drawing.Point(8, 354)
        Me.BTN_NewFrictionDataSet.Name = "BTN_NewFrictionDataSet"
        Me.BTN_NewFrictionDataSet.Size = New System.Drawing.Size(80, 24)
        Me.BTN_NewFrictionDataSet.Text = "New..."
        '
        'BTN_EditFrictionDataSet
        '
        Me.BTN_EditFrictionDataSet.Location = New System.Drawing.Point(92, 354)
        Me.BTN_EditFrictionDataSet.Name = "BTN_EditFrictionDataSet"
        Me.BTN_EditFrictionDataSet.Size = New System.Drawing.Size(80, 24)
        Me.BTN_EditFrictionDataSet.Text = "Edit..."
        '
        'BTN_DeleteFrictionDataSet
        '
        Me.BTN_DeleteFrictionDataSet.Location = New System.Drawing.Point(176, 354)
        Me.BTN_DeleteFrictionDataSet.Name = "BTN_DeleteFrictionDataSet"
        Me.BTN_DeleteFrictionDataSet.Size = New System.Drawing.Size(80, 24)
        Me.BTN_DeleteFrictionDataSet.Text = "Delete"
        '
        'BTN_SetAsDefaultFrictionDataSet
        '
        Me.BTN_SetAsDefaultFrictionDataSet.Location = New System.Drawing.Point(8, 384)
        Me.BTN_SetAsDefaultFrictionDataSet.Name = "BTN_SetAsDefaultFrictionDataSet"
        Me.BTN_SetAsDefaultFrictionDataSet.Size = New System.Drawing.Size(120, 24)
        Me.BTN_SetAsDefaultFrictionDataSet.Text = "Set as Default"
        '
        'BTN_SetAsDefaultFrictionAll
        '
        Me.BTN_SetAsDefaultFrictionAll.Location = New System.Drawing.Point(132, 384)
        Me.BTN_SetAsDefaultFrictionAll.Name = "BTN_SetAsDefaultFrictionAll"
        Me.BTN_SetAsDefaultFrictionAll.Size = New System.Drawing.Size(150, 24)
        Me.BTN_SetAsDefaultFrictionAll.Text = "Set as Default for All"
        '
        'TAB_InsulationDataSets
        '
        Me.TAB_InsulationDataSets.Controls.Add(Me._FRM_TabFolder_2)
        Me.TAB_InsulationDataSets.Name = "TAB_InsulationDataSets"
        Me.TAB_InsulationDataSets.Text = "Insulation Data Sets"
        '
        '_FRM_TabFolder_2
        '
        Me._FRM_TabFolder_2.Controls.Add(Me.LVW_InsulationDataSets)
        Me._FRM_TabFolder_2.Controls.Add(Me.BTN_NewInsulationDataSet)
        Me._FRM_TabFolder_2.Controls.Add(Me.BTN_EditInsulationDataSet)
        Me._FRM_TabFolder_2.Controls.Add(Me.BTN_DeleteInsulationDataSet)
        Me._FRM_TabFolder_2.Controls.Add(Me.BTN_SetAsDefaultInsulationDataSet)
        Me._FRM_TabFolder_2.Controls.Add(Me.BTN_SetAsDefaultInsulationAll)
        Me._FRM_TabFolder_2.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_2.Name = "_FRM_TabFolder_2"
        Me._FRM_TabFolder_2.Size = New System.Drawing.Size(512, 24)
        '
        'LVW_InsulationDataSets
        '
        Me.LVW_InsulationDataSets.Location = New System.Drawing.Point(8, 8)
        Me.LVW_InsulationDataSets.Name = "LVW_InsulationDataSets"
        Me.LVW_InsulationDataSets.Size = New System.Drawing.Size(496, 340)
        Me.LVW_InsulationDataSets.View = System.Windows.Forms.View.Details
        Me.LVW_InsulationDataSets.FullRowSelect = True
        Me.LVW_InsulationDataSets.HideSelection = False
        Me.LVW_InsulationDataSets.MultiSelect = False
        '
        'BTN_NewInsulationDataSet
        '
        Me.BTN_NewInsulationDataSet.Location = New System.Drawing.Point(8, 354)
        Me.BTN_NewInsulationDataSet.Name = "BTN_NewInsulationDataSet"
        Me.BTN_NewInsulationDataSet.Size = New System.Drawing.Size(80, 24)
        Me.BTN_NewInsulationDataSet.Text = "New..."
        '
        'BTN_EditInsulationDataSet
        '
        Me.BTN_EditInsulationDataSet.Location = New System.Drawing.Point(92, 354)
        Me.BTN_EditInsulationDataSet.Name = "BTN_EditInsulationDataSet"
        Me.BTN_EditInsulationDataSet.Size = New System.Drawing.Size(80, 24)
        Me.BTN_EditInsulationDataSet.Text = "Edit..."
        '
        'BTN_DeleteInsulationDataSet
        '
        Me.BTN_DeleteInsulationDataSet.Location = New System.Drawing.Point(176, 354)
        Me.BTN_DeleteInsulationDataSet.Name = "BTN_DeleteInsulationDataSet"
        Me.BTN_DeleteInsulationDataSet.Size = New System.Drawing.Size(80, 24)
        Me.BTN_DeleteInsulationDataSet.Text = "Delete"
        '
        'BTN_SetAsDefaultInsulationDataSet
        '
        Me.BTN_SetAsDefaultInsulationDataSet.Location = New System.Drawing.Point(8, 384)
        Me.BTN_SetAsDefaultInsulationDataSet.Name = "BTN_SetAsDefaultInsulationDataSet"
        Me.BTN_SetAsDefaultInsulationDataSet.Size = New System.Drawing.Size(120, 24)
        Me.BTN_SetAsDefaultInsulationDataSet.Text = "Set as Default"
        '
        'BTN_SetAsDefaultInsulationAll
        '
        Me.BTN_SetAsDefaultInsulationAll.Location = New System.Drawing.Point(132, 384)
        Me.BTN_SetAsDefaultInsulationAll.Name = "BTN_SetAsDefaultInsulationAll"
        Me.BTN_SetAsDefaultInsulationAll.Size = New System.Drawing.Size(150, 24)
        Me.BTN_SetAsDefaultInsulationAll.Text = "Set as Default for All"
        '
        'BTN_OK
        '
        Me.BTN_OK.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.BTN_OK.Location = New System.Drawing.Point(556, 492)
        Me.BTN_OK.Name = "BTN_OK"
        Me.BTN_OK.Size = New System.Drawing.Size(84, 24)
        Me.BTN_OK.Text = "OK"
        '
        'BTN_Cancel
        '
        Me.BTN_Cancel.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.BTN_Cancel.Location = New System.Drawing.Point(644, 492)
        Me.BTN_Cancel.Name = "BTN_Cancel"
        Me.BTN_Cancel.Size = New System.Drawing.Size(84, 24)
        Me.BTN_Cancel.Text = "Cancel"
        '
        'BTN_Help
        '
        Me.BTN_Help.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.BTN_Help.Location = New System.Drawing.Point(732, 492)
        Me.BTN_Help.Name = "BTN_Help"
        Me.BTN_Help.Size = New System.Drawing.Size(84, 24)
        Me.BTN_Help.Text = "&Help"
        '
        'MaterialEditForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(824, 524)
        Me.Controls.Add(Me.TVW_Materials)
        Me.Controls.Add(Me.BTN_ExpandTree)
        Me.Controls.Add(Me.BTN_CollapseTree)
        Me.Controls.Add(Me.BTN_ExpandNode)
        Me.Controls.Add(Me.BTN_New)
        Me.Controls.Add(Me.BTN_Edit)
        Me.Controls.Add(Me.BTN_Delete)
        Me.Controls.Add(Me.BTN_ImportFile)
        Me.Controls.Add(Me.LST_Summary)
        Me.Controls.Add(Me.TAB_Specs)
        Me.Controls.Add(Me.BTN_OK)
        Me.Controls.Add(Me.BTN_Cancel)
        Me.Controls.Add(Me.BTN_Help)
        Me.Name = "MaterialEditForm"
        Me.Text = "Pipe Materials"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.AcceptButton = Me.BTN_OK
        Me.CancelButton = Me.BTN_Cancel
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
