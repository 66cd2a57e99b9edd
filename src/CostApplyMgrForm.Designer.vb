Partial Class CostApplyMgrForm
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CostApplyMgrForm))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.FRM_DataChange = New System.Windows.Forms.GroupBox()
        Me.BTN_ChangeData_UseCurrent = New System.Windows.Forms.Button()
        Me.FRM_ApplyTo = New System.Windows.Forms.GroupBox()
        Me.OPT_ApplyTo_AllObjects = New System.Windows.Forms.RadioButton()
        Me.OPT_ApplyTo_AllObjectsInGroup = New System.Windows.Forms.RadioButton()
        Me.OPT_ApplyTo_ThisObject = New System.Windows.Forms.RadioButton()
        Me.FRM_DataToChange = New System.Windows.Forms.GroupBox()
        Me.OPT_DataToChange_AllData = New System.Windows.Forms.RadioButton()
        Me.OPT_DataToChange_CurrentCategory = New System.Windows.Forms.RadioButton()
        Me.OPT_DataToChange_CurrentItem = New System.Windows.Forms.RadioButton()
        Me.BTN_ChangeData_ResetToDefault = New System.Windows.Forms.Button()
        Me.BTN_ResetCategory = New System.Windows.Forms.Button()
        Me.FRM_SortJcts = New System.Windows.Forms.GroupBox()
        Me.OPT_SortJcts_Number = New System.Windows.Forms.RadioButton()
        Me.OPT_SortJcts_Type = New System.Windows.Forms.RadioButton()
        Me.BTN_OK = New System.Windows.Forms.Button()
        Me.BTN_Help = New System.Windows.Forms.Button()
        Me.BTN_Cancel = New System.Windows.Forms.Button()
        Me.LBL_ReadOnly = New System.Windows.Forms.Label()
        Me.IMG_OptUnSelected = New System.Windows.Forms.PictureBox()
        Me.IMG_OptSelected = New System.Windows.Forms.PictureBox()
        Me.LBL_ExpandCollapse = New System.Windows.Forms.Label()
        Me.CMB_ExpandCollapse = New CodeBase.AFTComboBox()
        Me.GRD_CostApply = New CodeBase.RENVEVIAGrid()
        Me.FRM_DataChange.SuspendLayout()
        Me.FRM_ApplyTo.SuspendLayout()
        Me.FRM_DataToChange.SuspendLayout()
        Me.FRM_SortJcts.SuspendLayout()
        CType(Me.IMG_OptUnSelected, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IMG_OptSelected, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GRD_CostApply, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'FRM_DataChange
        '
        Me.FRM_DataChange.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_DataChange.Controls.Add(Me.BTN_ChangeData_UseCurrent)
        Me.FRM_DataChange.Controls.Add(Me.FRM_ApplyTo)
        Me.FRM_DataChange.Controls.Add(Me.FRM_DataToChange)
        Me.FRM_DataChange.Controls.Add(Me.BTN_ChangeData_ResetToDefault)
        Me.FRM_DataChange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_DataChange.Location = New System.Drawing.Point(476, 147)
        Me.FRM_DataChange.Name = "FRM_DataChange"
        Me.FRM_DataChange.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_DataChange.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_DataChange.Size = New System.Drawing.Size(303, 216)
        Me.FRM_DataChange.TabIndex = 3
        Me.FRM_DataChange.TabStop = False
        Me.FRM_DataChange.Text = "Data Editing"
        Me.FRM_DataChange.Visible = False
        '
        'BTN_ChangeData_UseCurrent
        '
        Me.BTN_ChangeData_UseCurrent.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_ChangeData_UseCurrent.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_ChangeData_UseCurrent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_ChangeData_UseCurrent.Location = New System.Drawing.Point(20, 186)
        Me.BTN_ChangeData_UseCurrent.Name = "BTN_ChangeData_UseCurrent"
        Me.BTN_ChangeData_UseCurrent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_ChangeData_UseCurrent.Size = New System.Drawing.Size(115, 21)
        Me.BTN_ChangeData_UseCurrent.TabIndex = 2
        Me.BTN_ChangeData_UseCurrent.Text = "&Use Current Data"
        Me.BTN_ChangeData_UseCurrent.UseVisualStyleBackColor = False
        '
        'FRM_ApplyTo
        '
        Me.FRM_ApplyTo.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_ApplyTo.Controls.Add(Me.OPT_ApplyTo_AllObjects)
        Me.FRM_ApplyTo.Controls.Add(Me.OPT_ApplyTo_AllObjectsInGroup)
        Me.FRM_ApplyTo.Controls.Add(Me.OPT_ApplyTo_ThisObject)
        Me.FRM_ApplyTo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_ApplyTo.Location = New System.Drawing.Point(10, 98)
        Me.FRM_ApplyTo.Name = "FRM_ApplyTo"
        Me.FRM_ApplyTo.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_ApplyTo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_ApplyTo.Size = New System.Drawing.Size(283, 79)
        Me.FRM_ApplyTo.TabIndex = 1
        Me.FRM_ApplyTo.TabStop = False
        Me.FRM_ApplyTo.Text = "Apply Changes"
        '
        'OPT_ApplyTo_AllObjects
        '
        Me.OPT_ApplyTo_AllObjects.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_ApplyTo_AllObjects.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_ApplyTo_AllObjects.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_ApplyTo_AllObjects.Location = New System.Drawing.Point(10, 56)
        Me.OPT_ApplyTo_AllObjects.Name = "OPT_ApplyTo_AllObjects"
        Me.OPT_ApplyTo_AllObjects.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_ApplyTo_AllObjects.Size = New System.Drawing.Size(261, 18)
        Me.OPT_ApplyTo_AllObjects.TabIndex = 2
        Me.OPT_ApplyTo_AllObjects.TabStop = True
        Me.OPT_ApplyTo_AllObjects.Tag = "2"
        Me.OPT_ApplyTo_AllObjects.Text = "All Ob&jects"
        Me.OPT_ApplyTo_AllObjects.UseVisualStyleBackColor = False
        '
        'OPT_ApplyTo_AllObjectsInGroup
        '
        Me.OPT_ApplyTo_AllObjectsInGroup.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_ApplyTo_AllObjectsInGroup.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_ApplyTo_AllObjectsInGroup.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_ApplyTo_AllObjectsInGroup.Location = New System.Drawing.Point(10, 37)
        Me.OPT_ApplyTo_AllObjectsInGroup.Name = "OPT_ApplyTo_AllObjectsInGroup"
        Me.OPT_ApplyTo_AllObjectsInGroup.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_ApplyTo_AllObjectsInGroup.Size = New System.Drawing.Size(261, 18)
        Me.OPT_ApplyTo_AllObjectsInGroup.TabIndex = 1
        Me.OPT_ApplyTo_AllObjectsInGroup.TabStop = True
        Me.OPT_ApplyTo_AllObjectsInGroup.Tag = "1"
        Me.OPT_ApplyTo_AllObjectsInGroup.Text = "All Objects in &Group --"
        Me.OPT_ApplyTo_AllObjectsInGroup.UseVisualStyleBackColor = False
        '
        'OPT_ApplyTo_ThisObject
        '
        Me.OPT_ApplyTo_ThisObject.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_ApplyTo_ThisObject.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_ApplyTo_ThisObject.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_ApplyTo_ThisObject.Location = New System.Drawing.Point(10, 18)
        Me.OPT_ApplyTo_ThisObject.Name = "OPT_ApplyTo_ThisObject"
        Me.OPT_ApplyTo_ThisObject.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_ApplyTo_ThisObject.Size = New System.Drawing.Size(261, 18)
        Me.OPT_ApplyTo_ThisObject.TabIndex = 0
        Me.OPT_ApplyTo_ThisObject.TabStop = True
        Me.OPT_ApplyTo_ThisObject.Tag = "0"
        Me.OPT_ApplyTo_ThisObject.Text = "T&his Object --  "
        Me.OPT_ApplyTo_ThisObject.UseVisualStyleBackColor = False
        '
        'FRM_DataToChange
        '
        Me.FRM_DataToChange.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_DataToChange.Controls.Add(Me.OPT_DataToChange_AllData)
        Me.FRM_DataToChange.Controls.Add(Me.OPT_DataToChange_CurrentCategory)
        Me.FRM_DataToChange.Controls.Add(Me.OPT_DataToChange_CurrentItem)
        Me.FRM_DataToChange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_DataToChange.Location = New System.Drawing.Point(10, 17)
        Me.FRM_DataToChange.Name = "FRM_DataToChange"
        Me.FRM_DataToChange.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_DataToChange.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_DataToChange.Size = New System.Drawing.Size(283, 81)
        Me.FRM_DataToChange.TabIndex = 0
        Me.FRM_DataToChange.TabStop = False
        Me.FRM_DataToChange.Text = "Data to Change"
        '
        'OPT_DataToChange_AllData
        '
        Me.OPT_DataToChange_AllData.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_DataToChange_AllData.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_DataToChange_AllData.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_DataToChange_AllData.Location = New System.Drawing.Point(10, 56)
        Me.OPT_DataToChange_AllData.Name = "OPT_DataToChange_AllData"
        Me.OPT_DataToChange_AllData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_DataToChange_AllData.Size = New System.Drawing.Size(261, 18)
        Me.OPT_DataToChange_AllData.TabIndex = 2
        Me.OPT_DataToChange_AllData.TabStop = True
        Me.OPT_DataToChange_AllData.Tag = "2"
        Me.OPT_DataToChange_AllData.Text = "&All Object Data"
        Me.OPT_DataToChange_AllData.UseVisualStyleBackColor = False
        '
        'OPT_DataToChange_CurrentCategory
        '
        Me.OPT_DataToChange_CurrentCategory.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_DataToChange_CurrentCategory.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_DataToChange_CurrentCategory.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_DataToChange_CurrentCategory.Location = New System.Drawing.Point(10, 37)
        Me.OPT_DataToChange_CurrentCategory.Name = "OPT_DataToChange_CurrentCategory"
        Me.OPT_DataToChange_CurrentCategory.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_DataToChange_CurrentCategory.Size = New System.Drawing.Size(261, 18)
        Me.OPT_DataToChange_CurrentCategory.TabIndex = 1
        Me.OPT_DataToChange_CurrentCategory.TabStop = True
        Me.OPT_DataToChange_CurrentCategory.Tag = "1"
        Me.OPT_DataToChange_CurrentCategory.Text = "&Current Category --  "
        Me.OPT_DataToChange_CurrentCategory.UseVisualStyleBackColor = False
        '
        'OPT_DataToChange_CurrentItem
        '
        Me.OPT_DataToChange_CurrentItem.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_DataToChange_CurrentItem.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_DataToChange_CurrentItem.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_DataToChange_CurrentItem.Location = New System.Drawing.Point(10, 19)
        Me.OPT_DataToChange_CurrentItem.Name = "OPT_DataToChange_CurrentItem"
        Me.OPT_DataToChange_CurrentItem.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_DataToChange_CurrentItem.Size = New System.Drawing.Size(261, 18)
        Me.OPT_DataToChange_CurrentItem.TabIndex = 0
        Me.OPT_DataToChange_CurrentItem.TabStop = True
        Me.OPT_DataToChange_CurrentItem.Tag = "0"
        Me.OPT_DataToChange_CurrentItem.Text = "Current &Item --"
        Me.OPT_DataToChange_CurrentItem.UseVisualStyleBackColor = False
        '
        'BTN_ChangeData_ResetToDefault
        '
        Me.BTN_ChangeData_ResetToDefault.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_ChangeData_ResetToDefault.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_ChangeData_ResetToDefault.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_ChangeData_ResetToDefault.Location = New System.Drawing.Point(168, 186)
        Me.BTN_ChangeData_ResetToDefault.Name = "BTN_ChangeData_ResetToDefault"
        Me.BTN_ChangeData_ResetToDefault.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_ChangeData_ResetToDefault.Size = New System.Drawing.Size(115, 21)
        Me.BTN_ChangeData_ResetToDefault.TabIndex = 3
        Me.BTN_ChangeData_ResetToDefault.Text = "&Reset to Default"
        Me.BTN_ChangeData_ResetToDefault.UseVisualStyleBackColor = False
        '
        'BTN_ResetCategory
        '
        Me.BTN_ResetCategory.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_ResetCategory.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_ResetCategory.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_ResetCategory.Location = New System.Drawing.Point(188, 470)
        Me.BTN_ResetCategory.Name = "BTN_ResetCategory"
        Me.BTN_ResetCategory.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_ResetCategory.Size = New System.Drawing.Size(107, 21)
        Me.BTN_ResetCategory.TabIndex = 4
        Me.BTN_ResetCategory.Text = "Reset Cate&gory"
        Me.BTN_ResetCategory.UseVisualStyleBackColor = False
        Me.BTN_ResetCategory.Visible = False
        '
        'FRM_SortJcts
        '
        Me.FRM_SortJcts.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_SortJcts.Controls.Add(Me.OPT_SortJcts_Number)
        Me.FRM_SortJcts.Controls.Add(Me.OPT_SortJcts_Type)
        Me.FRM_SortJcts.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_SortJcts.Location = New System.Drawing.Point(476, 71)
        Me.FRM_SortJcts.Name = "FRM_SortJcts"
        Me.FRM_SortJcts.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_SortJcts.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_SortJcts.Size = New System.Drawing.Size(163, 70)
        Me.FRM_SortJcts.TabIndex = 2
        Me.FRM_SortJcts.TabStop = False
        Me.FRM_SortJcts.Text = "Sort Junction By"
        '
        'OPT_SortJcts_Number
        '
        Me.OPT_SortJcts_Number.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_SortJcts_Number.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_SortJcts_Number.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_SortJcts_Number.Location = New System.Drawing.Point(12, 39)
        Me.OPT_SortJcts_Number.Name = "OPT_SortJcts_Number"
        Me.OPT_SortJcts_Number.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_SortJcts_Number.Size = New System.Drawing.Size(119, 19)
        Me.OPT_SortJcts_Number.TabIndex = 1
        Me.OPT_SortJcts_Number.Tag = "1"
        Me.OPT_SortJcts_Number.Text = "Junction &Number"
        Me.OPT_SortJcts_Number.UseVisualStyleBackColor = False
        '
        'OPT_SortJcts_Type
        '
        Me.OPT_SortJcts_Type.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_SortJcts_Type.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_SortJcts_Type.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_SortJcts_Type.Location = New System.Drawing.Point(12, 19)
        Me.OPT_SortJcts_Type.Name = "OPT_SortJcts_Type"
        Me.OPT_SortJcts_Type.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_SortJcts_Type.Size = New System.Drawing.Size(119, 19)
        Me.OPT_SortJcts_Type.TabIndex = 0
        Me.OPT_SortJcts_Type.Tag = "0"
        Me.OPT_SortJcts_Type.Text = "Junction &Type"
        Me.OPT_SortJcts_Type.UseVisualStyleBackColor = False
        '
        'BTN_OK
        '
        Me.BTN_OK.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_OK.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_OK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_OK.Image = Global.CodeBase.My.Resources.Resources.aft16_check
        Me.BTN_OK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_OK.Location = New System.Drawing.Point(328, 506)
        Me.BTN_OK.Name = "BTN_OK"
        Me.BTN_OK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_OK.Size = New System.Drawing.Size(96, 27)
        Me.BTN_OK.TabIndex = 8
        Me.BTN_OK.Text = "&OK"
        Me.BTN_OK.UseVisualStyleBackColor = False
        '
        'BTN_Help
        '
        Me.BTN_Help.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Help.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Help.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Help.Image = Global.CodeBase.My.Resources.Resources.aft16_Help
        Me.BTN_Help.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_Help.Location = New System.Drawing.Point(545, 506)
        Me.BTN_Help.Name = "BTN_Help"
        Me.BTN_Help.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Help.Size = New System.Drawing.Size(96, 27)
        Me.BTN_Help.TabIndex = 7
        Me.BTN_Help.Text = "&Help"
        Me.BTN_Help.UseVisualStyleBackColor = False
        '
        'BTN_Cancel
        '
        Me.BTN_Cancel.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Cancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BTN_Cancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Cancel.Image = Global.CodeBase.My.Resources.Resources.aft16_db_cancel_2
        Me.BTN_Cancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_Cancel.Location = New System.Drawing.Point(433, 506)
        Me.BTN_Cancel.Name = "BTN_Cancel"
        Me.BTN_Cancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Cancel.Size = New System.Drawing.Size(96, 27)
        Me.BTN_Cancel.TabIndex = 6
        Me.BTN_Cancel.Text = "   Cancel"
        Me.BTN_Cancel.UseVisualStyleBackColor = False
        '
        'LBL_ReadOnly
        '
        Me.LBL_ReadOnly.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_ReadOnly.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_ReadOnly.ForeColor = System.Drawing.Color.Red
        Me.LBL_ReadOnly.Location = New System.Drawing.Point(337, 504)
        Me.LBL_ReadOnly.Name = "LBL_ReadOnly"
        Me.LBL_ReadOnly.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_ReadOnly.Size = New System.Drawing.Size(86, 27)
        Me.LBL_ReadOnly.TabIndex = 5
        Me.LBL_ReadOnly.Text = "READ-ONLY INFORMATION"
        Me.LBL_ReadOnly.Visible = False
        '
        'IMG_OptUnSelected
        '
        Me.IMG_OptUnSelected.Cursor = System.Windows.Forms.Cursors.Default
        Me.IMG_OptUnSelected.Image = CType(resources.GetObject("IMG_OptUnSelected.Image"), System.Drawing.Image)
        Me.IMG_OptUnSelected.Location = New System.Drawing.Point(40, 0)
        Me.IMG_OptUnSelected.Name = "IMG_OptUnSelected"
        Me.IMG_OptUnSelected.Size = New System.Drawing.Size(16, 15)
        Me.IMG_OptUnSelected.TabIndex = 22
        Me.IMG_OptUnSelected.TabStop = False
        Me.IMG_OptUnSelected.Visible = False
        '
        'IMG_OptSelected
        '
        Me.IMG_OptSelected.Cursor = System.Windows.Forms.Cursors.Default
        Me.IMG_OptSelected.Image = CType(resources.GetObject("IMG_OptSelected.Image"), System.Drawing.Image)
        Me.IMG_OptSelected.Location = New System.Drawing.Point(20, 0)
        Me.IMG_OptSelected.Name = "IMG_OptSelected"
        Me.IMG_OptSelected.Size = New System.Drawing.Size(16, 15)
        Me.IMG_OptSelected.TabIndex = 23
        Me.IMG_OptSelected.TabStop = False
        Me.IMG_OptSelected.Visible = False
        '
        'LBL_ExpandCollapse
        '
        Me.LBL_ExpandCollapse.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_ExpandCollapse.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_ExpandCollapse.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_ExpandCollapse.Location = New System.Drawing.Point(476, 19)
        Me.LBL_ExpandCollapse.Name = "LBL_ExpandCollapse"
        Me.LBL_ExpandCollapse.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_ExpandCollapse.Size = New System.Drawing.Size(177, 16)
        Me.LBL_ExpandCollapse.TabIndex = 0
        Me.LBL_ExpandCollapse.Text = "Expand/Collapse To:"
        '
        'CMB_ExpandCollapse
        '
        Me.CMB_ExpandCollapse.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_ExpandCollapse.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_ExpandCollapse.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_ExpandCollapse.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_ExpandCollapse.Location = New System.Drawing.Point(476, 39)
        Me.CMB_ExpandCollapse.Name = "CMB_ExpandCollapse"
        Me.CMB_ExpandCollapse.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_ExpandCollapse.Size = New System.Drawing.Size(173, 21)
        Me.CMB_ExpandCollapse.TabIndex = 1
        '
        'GRD_CostApply
        '
        Me.GRD_CostApply.Cols = 3
        Me.GRD_CostApply.ColumnInfo = "3,0,0,0,0,95,Columns:"
        Me.GRD_CostApply.DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
        Me.GRD_CostApply.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
        Me.GRD_CostApply.FixedCols = 0
        Me.GRD_CostApply.FixedRows = 0
        Me.GRD_CostApply.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.GRD_CostApply.GridCollapsed = True
        Me.GRD_CostApply.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_CostApply.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.GRD_CostApply.Location = New System.Drawing.Point(16, 15)
        Me.GRD_CostApply.MouseDownCol = 0
        Me.GRD_CostApply.MouseDownRow = 0
        Me.GRD_CostApply.Name = "GRD_CostApply"
        Me.GRD_CostApply.NodeClosedPicture = Nothing
        Me.GRD_CostApply.NodeOpenPicture = Nothing
        Me.GRD_CostApply.OutlineCol = -1
        Me.GRD_CostApply.Size = New System.Drawing.Size(449, 449)
        Me.GRD_CostApply.TabIndex = 9
        Me.GRD_CostApply.TreeColor = System.Drawing.Color.DarkGray
        '
        'CostApplyMgrForm
        '
        Me.AcceptButton = Me.BTN_OK
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.BTN_Cancel
        Me.ClientSize = New System.Drawing.Size(794, 540)
        Me.ControlBox = False
        Me.Controls.Add(Me.FRM_DataChange)
        Me.Controls.Add(Me.BTN_ResetCategory)
        Me.Controls.Add(Me.FRM_SortJcts)
        Me.Controls.Add(Me.CMB_ExpandCollapse)
        Me.Controls.Add(Me.BTN_OK)
        Me.Controls.Add(Me.BTN_Help)
        Me.Controls.Add(Me.BTN_Cancel)
        Me.Controls.Add(Me.GRD_CostApply)
        Me.Controls.Add(Me.LBL_ReadOnly)
        Me.Controls.Add(Me.IMG_OptUnSelected)
        Me.Controls.Add(Me.IMG_OptSelected)
        Me.Controls.Add(Me.LBL_ExpandCollapse)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CostApplyMgrForm"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Cost Application Manager"
        Me.FRM_DataChange.ResumeLayout(False)
        Me.FRM_ApplyTo.ResumeLayout(False)
        Me.FRM_DataToChange.ResumeLayout(False)
        Me.FRM_SortJcts.ResumeLayout(False)
        CType(Me.IMG_OptUnSelected, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IMG_OptSelected, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GRD_CostApply, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
