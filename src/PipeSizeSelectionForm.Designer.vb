<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PipeSizeSelectionForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PipeSizeSelectionForm))
        Me.LBL_ConstraintHeader = New System.Windows.Forms.Label()
        Me.LBL_ConstraintName = New System.Windows.Forms.Label()
        Me.LBL_Material = New System.Windows.Forms.Label()
        Me.LBL_MaterialName = New System.Windows.Forms.Label()
        Me.LBL_AvailableHeader = New System.Windows.Forms.Label()
        Me.LBL_ConstraintListHeader = New System.Windows.Forms.Label()
        Me.TVW_MaterialSizes = New System.Windows.Forms.TreeView()
        Me.BTN_Add = New System.Windows.Forms.Button()
        Me.BTN_AddDuct = New System.Windows.Forms.Button()
        Me.BTN_Help = New System.Windows.Forms.Button()
        Me.BTN_Cancel = New System.Windows.Forms.Button()
        Me.BTN_OK = New System.Windows.Forms.Button()
        Me.FRM_Sort = New System.Windows.Forms.GroupBox()
        Me.OPT_Sort_TypeScheduleClass = New System.Windows.Forms.RadioButton()
        Me.OPT_Sort_Standard = New System.Windows.Forms.RadioButton()
        Me.BTN_ExpandNode = New System.Windows.Forms.Button()
        Me.BTN_CollapseTree = New System.Windows.Forms.Button()
        Me.BTN_ExpandTree = New System.Windows.Forms.Button()
        Me.BTN_Select_Invert = New System.Windows.Forms.Button()
        Me.BTN_Select_None = New System.Windows.Forms.Button()
        Me.BTN_Select_All = New System.Windows.Forms.Button()
        Me.BTN_Select_Delete = New System.Windows.Forms.Button()
        Me.CMB_PipeMaterials = New CodeBase.AFTComboBox()
        Me.LST_PipeDataSet = New CodeBase.AFTListBox()
        Me.FRM_Sort.SuspendLayout()
        Me.SuspendLayout()
        '
        'LBL_ConstraintHeader
        '
        Me.LBL_ConstraintHeader.AutoSize = True
        Me.LBL_ConstraintHeader.Location = New System.Drawing.Point(16, 7)
        Me.LBL_ConstraintHeader.Name = "LBL_ConstraintHeader"
        Me.LBL_ConstraintHeader.Size = New System.Drawing.Size(108, 13)
        Me.LBL_ConstraintHeader.TabIndex = 0
        Me.LBL_ConstraintHeader.Text = "Candidate Set Name:"
        '
        'LBL_ConstraintName
        '
        Me.LBL_ConstraintName.AutoSize = True
        Me.LBL_ConstraintName.ForeColor = System.Drawing.Color.Blue
        Me.LBL_ConstraintName.Location = New System.Drawing.Point(166, 7)
        Me.LBL_ConstraintName.Name = "LBL_ConstraintName"
        Me.LBL_ConstraintName.Size = New System.Drawing.Size(123, 13)
        Me.LBL_ConstraintName.TabIndex = 1
        Me.LBL_ConstraintName.Text = "Design Requirement text"
        '
        'LBL_Material
        '
        Me.LBL_Material.AutoSize = True
        Me.LBL_Material.Location = New System.Drawing.Point(394, 9)
        Me.LBL_Material.Name = "LBL_Material"
        Me.LBL_Material.Size = New System.Drawing.Size(47, 13)
        Me.LBL_Material.TabIndex = 2
        Me.LBL_Material.Text = "Material:"
        '
        'LBL_MaterialName
        '
        Me.LBL_MaterialName.AutoSize = True
        Me.LBL_MaterialName.ForeColor = System.Drawing.Color.Blue
        Me.LBL_MaterialName.Location = New System.Drawing.Point(453, 9)
        Me.LBL_MaterialName.Name = "LBL_MaterialName"
        Me.LBL_MaterialName.Size = New System.Drawing.Size(75, 13)
        Me.LBL_MaterialName.TabIndex = 3
        Me.LBL_MaterialName.Text = "Material Name"
        '
        'LBL_AvailableHeader
        '
        Me.LBL_AvailableHeader.AutoSize = True
        Me.LBL_AvailableHeader.Location = New System.Drawing.Point(13, 71)
        Me.LBL_AvailableHeader.Name = "LBL_AvailableHeader"
        Me.LBL_AvailableHeader.Size = New System.Drawing.Size(171, 13)
        Me.LBL_AvailableHeader.TabIndex = 8
        Me.LBL_AvailableHeader.Text = "Available &Material Sizes and Types"
        '
        'LBL_ConstraintListHeader
        '
        Me.LBL_ConstraintListHeader.AutoSize = True
        Me.LBL_ConstraintListHeader.Location = New System.Drawing.Point(352, 71)
        Me.LBL_ConstraintListHeader.Name = "LBL_ConstraintListHeader"
        Me.LBL_ConstraintListHeader.Size = New System.Drawing.Size(221, 13)
        Me.LBL_ConstraintListHeader.TabIndex = 12
        Me.LBL_ConstraintListHeader.Text = "Use These Si&zes and Types in Candidate Set"
        '
        'TVW_MaterialSizes
        '
        Me.TVW_MaterialSizes.HideSelection = False
        Me.TVW_MaterialSizes.Location = New System.Drawing.Point(16, 87)
        Me.TVW_MaterialSizes.Name = "TVW_MaterialSizes"
        Me.TVW_MaterialSizes.Size = New System.Drawing.Size(232, 225)
        Me.TVW_MaterialSizes.TabIndex = 9
        '
        'BTN_Add
        '
        Me.BTN_Add.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.BTN_Add.Image = My.Resources.Resources.aft16_plusgreensmall
        Me.BTN_Add.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_Add.Location = New System.Drawing.Point(262, 183)
        Me.BTN_Add.Name = "BTN_Add"
        Me.BTN_Add.Size = New System.Drawing.Size(77, 27)
        Me.BTN_Add.TabIndex = 10
        Me.BTN_Add.Text = "     &Add >>"
        Me.BTN_Add.UseVisualStyleBackColor = False
        '
        'BTN_AddDuct
        '
        Me.BTN_AddDuct.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.BTN_AddDuct.Location = New System.Drawing.Point(262, 216)
        Me.BTN_AddDuct.Name = "BTN_AddDuct"
        Me.BTN_AddDuct.Size = New System.Drawing.Size(77, 37)
        Me.BTN_AddDuct.TabIndex = 11
        Me.BTN_AddDuct.Text = "Add Du&ct Sizes... >>"
        Me.BTN_AddDuct.UseVisualStyleBackColor = False
        '
        'BTN_Help
        '
        Me.BTN_Help.Image = My.Resources.Resources.aft16_Help
        Me.BTN_Help.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_Help.Location = New System.Drawing.Point(517, 385)
        Me.BTN_Help.Name = "BTN_Help"
        Me.BTN_Help.Size = New System.Drawing.Size(90, 27)
        Me.BTN_Help.TabIndex = 21
        Me.BTN_Help.Text = "&Help"
        Me.BTN_Help.UseVisualStyleBackColor = False
        '
        'BTN_Cancel
        '
        Me.BTN_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BTN_Cancel.Image = My.Resources.Resources.aft16_db_cancel_2
        Me.BTN_Cancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_Cancel.Location = New System.Drawing.Point(421, 385)
        Me.BTN_Cancel.Name = "BTN_Cancel"
        Me.BTN_Cancel.Size = New System.Drawing.Size(90, 27)
        Me.BTN_Cancel.TabIndex = 20
        Me.BTN_Cancel.Text = "Cancel"
        Me.BTN_Cancel.UseVisualStyleBackColor = False
        '
        'BTN_OK
        '
        Me.BTN_OK.Image = My.Resources.Resources.aft16_check
        Me.BTN_OK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_OK.Location = New System.Drawing.Point(325, 385)
        Me.BTN_OK.Name = "BTN_OK"
        Me.BTN_OK.Size = New System.Drawing.Size(90, 27)
        Me.BTN_OK.TabIndex = 19
        Me.BTN_OK.Text = "&OK"
        Me.BTN_OK.UseVisualStyleBackColor = False
        '
        'FRM_Sort
        '
        Me.FRM_Sort.Controls.Add(Me.OPT_Sort_TypeScheduleClass)
        Me.FRM_Sort.Controls.Add(Me.OPT_Sort_Standard)
        Me.FRM_Sort.Location = New System.Drawing.Point(16, 320)
        Me.FRM_Sort.Name = "FRM_Sort"
        Me.FRM_Sort.Size = New System.Drawing.Size(232, 68)
        Me.FRM_Sort.TabIndex = 18
        Me.FRM_Sort.TabStop = False
        Me.FRM_Sort.Text = "So&rt"
        '
        'OPT_Sort_TypeScheduleClass
        '
        Me.OPT_Sort_TypeScheduleClass.AutoSize = True
        Me.OPT_Sort_TypeScheduleClass.Location = New System.Drawing.Point(12, 41)
        Me.OPT_Sort_TypeScheduleClass.Name = "OPT_Sort_TypeScheduleClass"
        Me.OPT_Sort_TypeScheduleClass.Size = New System.Drawing.Size(131, 17)
        Me.OPT_Sort_TypeScheduleClass.TabIndex = 1
        Me.OPT_Sort_TypeScheduleClass.TabStop = True
        Me.OPT_Sort_TypeScheduleClass.Tag = "1"
        Me.OPT_Sort_TypeScheduleClass.Text = "&Type, Schedule, Class"
        Me.OPT_Sort_TypeScheduleClass.UseVisualStyleBackColor = True
        '
        'OPT_Sort_Standard
        '
        Me.OPT_Sort_Standard.AutoSize = True
        Me.OPT_Sort_Standard.Location = New System.Drawing.Point(12, 20)
        Me.OPT_Sort_Standard.Name = "OPT_Sort_Standard"
        Me.OPT_Sort_Standard.Size = New System.Drawing.Size(68, 17)
        Me.OPT_Sort_Standard.TabIndex = 0
        Me.OPT_Sort_Standard.TabStop = True
        Me.OPT_Sort_Standard.Tag = "0"
        Me.OPT_Sort_Standard.Text = "&Standard"
        Me.OPT_Sort_Standard.UseVisualStyleBackColor = True
        '
        'BTN_ExpandNode
        '
        Me.BTN_ExpandNode.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_ExpandNode.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_ExpandNode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_ExpandNode.Image = CType(resources.GetObject("BTN_ExpandNode.Image"), System.Drawing.Image)
        Me.BTN_ExpandNode.Location = New System.Drawing.Point(206, 63)
        Me.BTN_ExpandNode.Name = "BTN_ExpandNode"
        Me.BTN_ExpandNode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_ExpandNode.Size = New System.Drawing.Size(22, 22)
        Me.BTN_ExpandNode.TabIndex = 6
        Me.BTN_ExpandNode.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BTN_ExpandNode.UseVisualStyleBackColor = False
        '
        'BTN_CollapseTree
        '
        Me.BTN_CollapseTree.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_CollapseTree.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_CollapseTree.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_CollapseTree.Image = CType(resources.GetObject("BTN_CollapseTree.Image"), System.Drawing.Image)
        Me.BTN_CollapseTree.Location = New System.Drawing.Point(228, 63)
        Me.BTN_CollapseTree.Name = "BTN_CollapseTree"
        Me.BTN_CollapseTree.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_CollapseTree.Size = New System.Drawing.Size(22, 22)
        Me.BTN_CollapseTree.TabIndex = 7
        Me.BTN_CollapseTree.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BTN_CollapseTree.UseVisualStyleBackColor = False
        '
        'BTN_ExpandTree
        '
        Me.BTN_ExpandTree.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_ExpandTree.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_ExpandTree.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_ExpandTree.Image = CType(resources.GetObject("BTN_ExpandTree.Image"), System.Drawing.Image)
        Me.BTN_ExpandTree.Location = New System.Drawing.Point(184, 63)
        Me.BTN_ExpandTree.Name = "BTN_ExpandTree"
        Me.BTN_ExpandTree.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_ExpandTree.Size = New System.Drawing.Size(22, 22)
        Me.BTN_ExpandTree.TabIndex = 5
        Me.BTN_ExpandTree.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BTN_ExpandTree.UseVisualStyleBackColor = False
        '
        'BTN_Select_Invert
        '
        Me.BTN_Select_Invert.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Select_Invert.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Select_Invert.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Select_Invert.Location = New System.Drawing.Point(434, 316)
        Me.BTN_Select_Invert.Name = "BTN_Select_Invert"
        Me.BTN_Select_Invert.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Select_Invert.Size = New System.Drawing.Size(47, 22)
        Me.BTN_Select_Invert.TabIndex = 16
        Me.BTN_Select_Invert.Text = "Invert"
        Me.BTN_Select_Invert.UseVisualStyleBackColor = False
        '
        'BTN_Select_None
        '
        Me.BTN_Select_None.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Select_None.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Select_None.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Select_None.Location = New System.Drawing.Point(393, 316)
        Me.BTN_Select_None.Name = "BTN_Select_None"
        Me.BTN_Select_None.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Select_None.Size = New System.Drawing.Size(41, 22)
        Me.BTN_Select_None.TabIndex = 15
        Me.BTN_Select_None.Text = "Non&e"
        Me.BTN_Select_None.UseVisualStyleBackColor = False
        '
        'BTN_Select_All
        '
        Me.BTN_Select_All.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Select_All.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Select_All.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Select_All.Location = New System.Drawing.Point(353, 316)
        Me.BTN_Select_All.Name = "BTN_Select_All"
        Me.BTN_Select_All.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Select_All.Size = New System.Drawing.Size(40, 22)
        Me.BTN_Select_All.TabIndex = 14
        Me.BTN_Select_All.Text = "A&ll"
        Me.BTN_Select_All.UseVisualStyleBackColor = False
        '
        'BTN_Select_Delete
        '
        Me.BTN_Select_Delete.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Select_Delete.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Select_Delete.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Select_Delete.Location = New System.Drawing.Point(481, 316)
        Me.BTN_Select_Delete.Name = "BTN_Select_Delete"
        Me.BTN_Select_Delete.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Select_Delete.Size = New System.Drawing.Size(47, 22)
        Me.BTN_Select_Delete.TabIndex = 17
        Me.BTN_Select_Delete.Text = "&Delete"
        Me.BTN_Select_Delete.UseVisualStyleBackColor = False
        '
        'CMB_PipeMaterials
        '
        Me.CMB_PipeMaterials.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_PipeMaterials.FormattingEnabled = True
        Me.CMB_PipeMaterials.Location = New System.Drawing.Point(16, 32)
        Me.CMB_PipeMaterials.Name = "CMB_PipeMaterials"
        Me.CMB_PipeMaterials.Size = New System.Drawing.Size(232, 21)
        Me.CMB_PipeMaterials.Sorted = True
        Me.CMB_PipeMaterials.TabIndex = 4
        '
        'LST_PipeDataSet
        '
        Me.LST_PipeDataSet.FormattingEnabled = True
        Me.LST_PipeDataSet.Location = New System.Drawing.Point(353, 87)
        Me.LST_PipeDataSet.Name = "LST_PipeDataSet"
        Me.LST_PipeDataSet.SelectedIndexLast = 0
        Me.LST_PipeDataSet.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.LST_PipeDataSet.Size = New System.Drawing.Size(249, 225)
        Me.LST_PipeDataSet.TabIndex = 13
        '
        'PipeSizeSelectionForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.BTN_Cancel
        Me.ClientSize = New System.Drawing.Size(615, 420)
        Me.ControlBox = False
        Me.Controls.Add(Me.CMB_PipeMaterials)
        Me.Controls.Add(Me.BTN_Select_Delete)
        Me.Controls.Add(Me.BTN_Select_Invert)
        Me.Controls.Add(Me.BTN_Select_None)
        Me.Controls.Add(Me.BTN_Select_All)
        Me.Controls.Add(Me.BTN_ExpandNode)
        Me.Controls.Add(Me.BTN_CollapseTree)
        Me.Controls.Add(Me.BTN_ExpandTree)
        Me.Controls.Add(Me.FRM_Sort)
        Me.Controls.Add(Me.BTN_Help)
        Me.Controls.Add(Me.BTN_Cancel)
        Me.Controls.Add(Me.BTN_OK)
        Me.Controls.Add(Me.LST_PipeDataSet)
        Me.Controls.Add(Me.BTN_AddDuct)
        Me.Controls.Add(Me.BTN_Add)
        Me.Controls.Add(Me.TVW_MaterialSizes)
        Me.Controls.Add(Me.LBL_ConstraintListHeader)
        Me.Controls.Add(Me.LBL_AvailableHeader)
        Me.Controls.Add(Me.LBL_MaterialName)
        Me.Controls.Add(Me.LBL_Material)
        Me.Controls.Add(Me.LBL_ConstraintName)
        Me.Controls.Add(Me.LBL_ConstraintHeader)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PipeSizeSelectionForm"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Select Pipe Sizes"
        Me.FRM_Sort.ResumeLayout(False)
        Me.FRM_Sort.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LBL_ConstraintHeader As System.Windows.Forms.Label
    Friend WithEvents LBL_ConstraintName As System.Windows.Forms.Label
    Friend WithEvents LBL_Material As System.Windows.Forms.Label
    Friend WithEvents LBL_MaterialName As System.Windows.Forms.Label
    Friend WithEvents LBL_AvailableHeader As System.Windows.Forms.Label
    Friend WithEvents LBL_ConstraintListHeader As System.Windows.Forms.Label
    Friend WithEvents TVW_MaterialSizes As System.Windows.Forms.TreeView
    Friend WithEvents BTN_Add As System.Windows.Forms.Button
    Friend WithEvents BTN_AddDuct As System.Windows.Forms.Button
    Friend WithEvents LST_PipeDataSet As CodeBase.AFTListBox
    Friend WithEvents BTN_Help As System.Windows.Forms.Button
    Friend WithEvents BTN_Cancel As System.Windows.Forms.Button
    Friend WithEvents BTN_OK As System.Windows.Forms.Button
    Friend WithEvents FRM_Sort As System.Windows.Forms.GroupBox
    Friend WithEvents OPT_Sort_TypeScheduleClass As System.Windows.Forms.RadioButton
    Friend WithEvents OPT_Sort_Standard As System.Windows.Forms.RadioButton
    Public WithEvents BTN_ExpandNode As System.Windows.Forms.Button
    Public WithEvents BTN_CollapseTree As System.Windows.Forms.Button
    Public WithEvents BTN_ExpandTree As System.Windows.Forms.Button
    Public WithEvents BTN_Select_Invert As System.Windows.Forms.Button
    Public WithEvents BTN_Select_None As System.Windows.Forms.Button
    Public WithEvents BTN_Select_All As System.Windows.Forms.Button
    Public WithEvents BTN_Select_Delete As System.Windows.Forms.Button
    Friend WithEvents CMB_PipeMaterials As CodeBase.AFTComboBox
End Class
