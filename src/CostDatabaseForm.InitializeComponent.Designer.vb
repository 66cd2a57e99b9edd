Partial Friend Class CostDatabaseForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.PNL_Info = New System.Windows.Forms.Panel()
        Me.LBL_New = New System.Windows.Forms.Label()
        Me.LBL_OpenAvail = New System.Windows.Forms.Label()
        Me.LBL_OpenAny = New System.Windows.Forms.Label()
        Me.LBL_NoDBMessage = New System.Windows.Forms.Label()
        Me.BTN_New = New System.Windows.Forms.Button()
        Me.BTN_Open = New System.Windows.Forms.Button()
        Me.BTN_OpenAny = New System.Windows.Forms.Button()
        Me.BTN_Save = New System.Windows.Forms.Button()
        Me.BTN_SaveAs = New System.Windows.Forms.Button()
        Me.BTN_Help = New System.Windows.Forms.Button()
        Me.BTN_Close = New System.Windows.Forms.Button()
        Me.LBL_ReadOnly = New System.Windows.Forms.Label()
        Me.mEditGrid = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mPaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.mCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.mClear = New System.Windows.Forms.ToolStripMenuItem()
        Me.mImport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mChangeMaxDataPoints = New System.Windows.Forms.ToolStripMenuItem()
        Me.TAB_Specs = New RENVEVIATabControl()
        Me.TAB_General = New RENVEVIATabPage()
        Me._FRM_TabFolder_0 = New System.Windows.Forms.Panel()
        Me.LBL_CostFilename = New System.Windows.Forms.Label()
        Me.LBL_EngineeringFilename = New System.Windows.Forms.Label()
        Me.LBL_EngineeringDescription = New System.Windows.Forms.Label()
        Me.OPT_CostType_Monetary = New System.Windows.Forms.RadioButton()
        Me.OPT_CostType_NonMonetary = New System.Windows.Forms.RadioButton()
        Me.CMB_MonetaryUnit = New AFTComboBox()
        Me.TXT_Association = New System.Windows.Forms.TextBox()
        Me.TXT_Description = New System.Windows.Forms.TextBox()
        Me.TXT_Notes = New System.Windows.Forms.TextBox()
        Me.LBL_Global = New System.Windows.Forms.Label()
        Me.GRD_GlobalMultipliers = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic()
        Me.BTN_NoneGlobal = New System.Windows.Forms.Button()
        Me.FRM_ANSDiscreteOptions = New System.Windows.Forms.GroupBox()
        Me.CHK_ValveDiscrete = New System.Windows.Forms.CheckBox()
        Me.CHK_PumpDiscrete = New System.Windows.Forms.CheckBox()
        Me.TAB_PipeMaterials = New RENVEVIATabPage()
        Me._FRM_TabFolder_1 = New System.Windows.Forms.Panel()
        Me.TVW_Materials = New System.Windows.Forms.TreeView()
        Me.BTN_ExpandTree_PipeMaterials = New System.Windows.Forms.Button()
        Me.BTN_CollapseTree_PipeMaterials = New System.Windows.Forms.Button()
        Me.BTN_ExpandNode_PipeMaterials = New System.Windows.Forms.Button()
        Me.FRM_Sort = New System.Windows.Forms.GroupBox()
        Me.OPT_Sort_MaterialSizeType = New System.Windows.Forms.RadioButton()
        Me.OPT_Sort_MaterialTypeSize = New System.Windows.Forms.RadioButton()
        Me.LBL_CurrentPipe = New System.Windows.Forms.Label()
        Me.LBL_Diameter = New System.Windows.Forms.Label()
        Me.BTN_GetNominalID = New System.Windows.Forms.Button()
        Me.GRD_MaterialCosts = New RENVEVIAGrid()
        Me.BTN_NewMaterialCost = New System.Windows.Forms.Button()
        Me.BTN_DeleteMaterialCost = New System.Windows.Forms.Button()
        Me.BTN_MaterialImport = New System.Windows.Forms.Button()
        Me.BTN_MaterialExport = New System.Windows.Forms.Button()
        Me.TAB_FittingsAndLosses = New RENVEVIATabPage()
        Me._FRM_TabFolder_2 = New System.Windows.Forms.Panel()
        Me.TVW_AddLoss = New System.Windows.Forms.TreeView()
        Me.BTN_ExpandTree_FittingsLosses = New System.Windows.Forms.Button()
        Me.BTN_CollapseTree_FittingsLosses = New System.Windows.Forms.Button()
        Me.BTN_ExpandNode_FittingsLosses = New System.Windows.Forms.Button()
        Me.LBL_CurrentAddLoss = New System.Windows.Forms.Label()
        Me.GRD_AddLossCosts = New RENVEVIAGrid()
        Me.BTN_NewAddLossCost = New System.Windows.Forms.Button()
        Me.BTN_DeleteAddLossCost = New System.Windows.Forms.Button()
        Me.TAB_Junctions = New RENVEVIATabPage()
        Me._FRM_TabFolder_3 = New System.Windows.Forms.Panel()
        Me.TVW_Junctions = New System.Windows.Forms.TreeView()
        Me.BTN_ExpandTree_Junctions = New System.Windows.Forms.Button()
        Me.BTN_CollapseTree_Junctions = New System.Windows.Forms.Button()
        Me.BTN_ExpandNode_Junctions = New System.Windows.Forms.Button()
        Me.LBL_CurrentJunction = New System.Windows.Forms.Label()
        Me.BTN_JctEngData = New System.Windows.Forms.Button()
        Me.GRD_JctCosts = New RENVEVIAGrid()
        Me.BTN_NewJctCost = New System.Windows.Forms.Button()
        Me.BTN_DeleteJctCost = New System.Windows.Forms.Button()
        Me.BTN_JunctionImport = New System.Windows.Forms.Button()
        Me.BTN_JunctionExport = New System.Windows.Forms.Button()
        Me.TAB_Insulation = New RENVEVIATabPage()
        Me._FRM_TabFolder_4 = New System.Windows.Forms.Panel()
        Me.TAB_Flanges = New RENVEVIATabPage()
        Me._FRM_TabFolder_5 = New System.Windows.Forms.Panel()
        Me.TAB_Operational = New RENVEVIATabPage()
        Me._FRM_TabFolder_6 = New System.Windows.Forms.Panel()
        Me.TAB_Tables = New RENVEVIATabPage()
        Me._FRM_TabFolder_7 = New System.Windows.Forms.Panel()
        Me.LVW_ScaleTables = New System.Windows.Forms.ListView()
        Me.BTN_AddScaleTable = New System.Windows.Forms.Button()
        Me.BTN_RenameScaleTable = New System.Windows.Forms.Button()
        Me.BTN_DeleteScaleTable = New System.Windows.Forms.Button()
        Me.LBL_TableUnits = New System.Windows.Forms.Label()
        Me.CMB_ScaleTableUnits = New AFTComboBox()
        Me.BTN_EditTableGrid = New AFTButtonSplit()
        Me.GRD_ScaleTable = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic()
        Me.BTN_ScaleMultiplier = New System.Windows.Forms.Button()
        Me.TAB_Summary = New RENVEVIATabPage()
        Me._FRM_TabFolder_8 = New System.Windows.Forms.Panel()
        Me.TVW_Summary = New System.Windows.Forms.TreeView()
        Me.BTN_ExpandTree_Summary = New System.Windows.Forms.Button()
        Me.BTN_CollapseTree_Summary = New System.Windows.Forms.Button()
        Me.BTN_ExpandNode_Summary = New System.Windows.Forms.Button()
        Me.BTN_Copy = New System.Windows.Forms.Button()
        Me.BTN_File = New System.Windows.Forms.Button()
        Me.LST_Summary = New AFTListBox()
        Me.SuspendLayout()
        '
        'PNL_Info
        '
        Me.PNL_Info.Controls.Add(Me.LBL_New)
        Me.PNL_Info.Controls.Add(Me.LBL_OpenAvail)
        Me.PNL_Info.Controls.Add(Me.LBL_OpenAny)
        Me.PNL_Info.Location = New System.Drawing.Point(180, 160)
        Me.PNL_Info.Name = "PNL_Info"
        Me.PNL_Info.Size = New System.Drawing.Size(360, 110)
        Me.PNL_Info.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PNL_Info.BackColor = System.Drawing.SystemColors.Window
        '
        'LBL_New
        '
        Me.LBL_New.AutoSize = True
        Me.LBL_New.Location = New System.Drawing.Point(8, 8)
        Me.LBL_New.Name = "LBL_New"
        Me.LBL_New.Text = "Create a new cost database"
        Me.LBL_New.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LBL_New.ForeColor = System.Drawing.Color.Blue
        '
        'LBL_OpenAvail
        '
        Me.LBL_OpenAvail.AutoSize = True
        Me.LBL_OpenAvail.Location = New System.Drawing.Point(8, 34)
        Me.LBL_OpenAvail.Name = "LBL_OpenAvail"
        Me.LBL_OpenAvail.Text = "Open an available cost database"
        Me.LBL_OpenAvail.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LBL_OpenAvail.ForeColor = System.Drawing.Color.Blue
        '
        'LBL_OpenAny
        '
        Me.LBL_OpenAny.AutoSize = True
        Me.LBL_OpenAny.Location = New System.Drawing.Point(8, 60)
        Me.LBL_OpenAny.Name = "LBL_OpenAny"
        Me.LBL_OpenAny.Text = "Open any cost database file"
        Me.LBL_OpenAny.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LBL_OpenAny.ForeColor = System.Drawing.Color.Blue
        '
        'LBL_NoDBMessage
        '
        Me.LBL_NoDBMessage.Location = New System.Drawing.Point(180, 280)
        Me.LBL_NoDBMessage.Name = "LBL_NoDBMessage"
        Me.LBL_NoDBMessage.Size = New System.Drawing.Size(360, 20)
        Me.LBL_NoDBMessage.Text = "No cost database is open."
        Me.LBL_NoDBMessage.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'BTN_New
        '
        Me.BTN_New.Location = New System.Drawing.Point(8, 8)
        Me.BTN_New.Name = "BTN_New"
        Me.BTN_New.Size = New System.Drawing.Size(80, 24)
        Me.BTN_New.Text = "&New"
        '
        'BTN_Open
        '
        Me.BTN_Open.Location = New System.Drawing.Point(94, 8)
        Me.BTN_Open.Name = "BTN_Open"
        Me.BTN_Open.Size = New System.Drawing.Size(80, 24)
        Me.BTN_Open.Text = "&Open..."
        '
        'BTN_OpenAny
        '
        Me.BTN_OpenAny.Location = New System.Drawing.Point(180, 8)
        Me.BTN_OpenAny.Name = "BTN_OpenAny"
        Me.BTN_OpenAny.Size = New System.Drawing.Size(90, 24)
        Me.BTN_OpenAny.Text = "Open &Any..."
        '
        'BTN_Save
        '
        Me.BTN_Save.Location = New System.Drawing.Point(276, 8)
        Me.BTN_Save.Name = "BTN_Save"
        Me.BTN_Save.Size = New System.Drawing.Size(80, 24)
        Me.BTN_Save.Text = "&Save"
        '
        'BTN_SaveAs
        '
        Me.BTN_SaveAs.Location = New System.Drawing.Point(362, 8)
        Me.BTN_SaveAs.Name = "BTN_SaveAs"
        Me.BTN_SaveAs.Size = New System.Drawing.Size(80, 24)
        Me.BTN_SaveAs.Text = "Save &As..."
        '
        'BTN_Help
        '
        Me.BTN_Help.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.BTN_Help.Location = New System.Drawing.Point(540, 8)
        Me.BTN_Help.Name = "BTN_Help"
        Me.BTN_Help.Size = New System.Drawing.Size(80, 24)
        Me.BTN_Help.Text = "&Help"
        '
        'BTN_Close
        '
        Me.BTN_Close.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.BTN_Close.Location = New System.Drawing.Point(626, 8)
        Me.BTN_Close.Name = "BTN_Close"
        Me.BTN_Close.Size = New System.Drawing.Size(80, 24)
        Me.BTN_Close.Text = "&Close"
        '
        'LBL_ReadOnly
        '
        Me.LBL_ReadOnly.AutoSize = True
        Me.LBL_ReadOnly.Location = New System.Drawing.Point(8, 40)
        Me.LBL_ReadOnly.Name = "LBL_ReadOnly"
        Me.LBL_ReadOnly.Text = "Read Only"
        Me.LBL_ReadOnly.ForeColor = System.Drawing.Color.Red
        Me.LBL_ReadOnly.Visible = False
        '
        'mEditGrid
        '
        Me.mEditGrid.Items.Add(Me.mPaste)
        Me.mEditGrid.Items.Add(Me.mCopy)
        Me.mEditGrid.Items.Add(Me.mClear)
        Me.mEditGrid.Items.Add(Me.mImport)
        Me.mEditGrid.Items.Add(Me.mChangeMaxDataPoints)
        Me.mEditGrid.Name = "mEditGrid"
        '
        'mPaste
        '
        Me.mPaste.Name = "mPaste"
        Me.mPaste.Text = "Paste"
        '
        'mCopy
        '
        Me.mCopy.Name = "mCopy"
        Me.mCopy.Text = "Copy"
        '
        'mClear
        '
        Me.mClear.Name = "mClear"
        Me.mClear.Text = "Clear"
        '
        'mImport
        '
        Me.mImport.Name = "mImport"
        Me.mImport.Text = "Import..."
        '
        'mChangeMaxDataPoints
        '
        Me.mChangeMaxDataPoints.Name = "mChangeMaxDataPoints"
        Me.mChangeMaxDataPoints.Text = "Change Maximum Data Points..."
        '
        'TAB_Specs
        '
        Me.TAB_Specs.Controls.Add(Me.TAB_General)
        Me.TAB_Specs.Controls.Add(Me.TAB_PipeMaterials)
        Me.TAB_Specs.Controls.Add(Me.TAB_FittingsAndLosses)
        Me.TAB_Specs.Controls.Add(Me.TAB_Junctions)
        Me.TAB_Specs.Controls.Add(Me.TAB_Insulation)
        Me.TAB_Specs.Controls.Add(Me.TAB_Flanges)
        Me.TAB_Specs.Controls.Add(Me.TAB_Operational)
        Me.TAB_Specs.Controls.Add(Me.TAB_Tables)
        Me.TAB_Specs.Controls.Add(Me.TAB_Summary)
        Me.TAB_Specs.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TAB_Specs.Location = New System.Drawing.Point(0, 64)
        Me.TAB_Specs.Name = "TAB_Specs"
        Me.TAB_Specs.Size = New System.Drawing.Size(716, 440)
        '
        'TAB_General
        '
        Me.TAB_General.Controls.Add(Me._FRM_TabFolder_0)
        Me.TAB_General.Name = "TAB_General"
        Me.TAB_General.Text = "General"
        '
        '_FRM_TabFolder_0
        '
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_CostFilename)
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_EngineeringFilename)
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_EngineeringDescription)
        Me._FRM_TabFolder_0.Controls.Add(Me.OPT_CostType_Monetary)
        Me._FRM_TabFolder_0.Controls.Add(Me.OPT_CostType_NonMonetary)
        Me._FRM_TabFolder_0.Controls.Add(Me.CMB_MonetaryUnit)
        Me._FRM_TabFolder_0.Controls.Add(Me.TXT_Association)
        Me._FRM_TabFolder_0.Controls.Add(Me.TXT_Description)
        Me._FRM_TabFolder_0.Controls.Add(Me.TXT_Notes)
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_Global)
        Me._FRM_TabFolder_0.Controls.Add(Me.GRD_GlobalMultipliers)
        Me._FRM_TabFolder_0.Controls.Add(Me.BTN_NoneGlobal)
        Me._FRM_TabFolder_0.Controls.Add(Me.FRM_ANSDiscreteOptions)
        Me._FRM_TabFolder_0.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_0.Name = "_FRM_TabFolder_0"
        Me._FRM_TabFolder_0.Size = New System.Drawing.Size(616, 513)
        '
        'LBL_CostFilename
        '
        Me.LBL_CostFilename.Location = New System.Drawing.Point(8, 8)
        Me.LBL_CostFilename.Name = "LBL_CostFilename"
        Me.LBL_CostFilename.Size = New System.Drawing.Size(600, 16)
        Me.LBL_CostFilename.Text = "Cost Database:"
        '
        'LBL_EngineeringFilename
        '
        Me.LBL_EngineeringFilename.Location = New System.Drawing.Point(8, 30)
        Me.LBL_EngineeringFilename.Name = "LBL_EngineeringFilename"
        Me.LBL_EngineeringFilename.Size = New System.Drawing.Size(600, 16)
        Me.LBL_EngineeringFilename.Text = "Engineering Database:"
        '
        'LBL_EngineeringDescription
        '
        Me.LBL_EngineeringDescription.Location = New System.Drawing.Point(8, 52)
        Me.LBL_EngineeringDescription.Name = "LBL_EngineeringDescription"
        Me.LBL_EngineeringDescription.Size = New System.Drawing.Size(600, 16)
        Me.LBL_EngineeringDescription.Text = ""
        '
        'OPT_CostType_Monetary
        '
        Me.OPT_CostType_Monetary.AutoSize = True
        Me.OPT_CostType_Monetary.Location = New System.Drawing.Point(8, 74)
        Me.OPT_CostType_Monetary.Name = "OPT_CostType_Monetary"
        Me.OPT_CostType_Monetary.Text = "Monetary"
        '
        'OPT_CostType_NonMonetary
        '
        Me.OPT_CostType_NonMonetary.AutoSize = True
        Me.OPT_CostType_NonMonetary.Location = New System.Drawing.Point(8, 100)
        Me.OPT_CostType_NonMonetary.Name = "OPT_CostType_NonMonetary"
        Me.OPT_CostType_NonMonetary.Text = "Non-Monetary"
        '
        'CMB_MonetaryUnit
        '
        Me.CMB_MonetaryUnit.Location = New System.Drawing.Point(8, 126)
        Me.CMB_MonetaryUnit.Name = "CMB_MonetaryUnit"
        '
        'TXT_Association
        '
        Me.TXT_Association.Location = New System.Drawing.Point(8, 153)
        Me.TXT_Association.Name = "TXT_Association"
        '
        'TXT_Description
        '
        Me.TXT_Description.Location = New System.Drawing.Point(8, 179)
        Me.TXT_Description.Name = "TXT_Description"
        Me.TXT_Description.Size = New System.Drawing.Size(400, 20)
        '
        'TXT_Notes
        '
        Me.TXT_Notes.Location = New System.Drawing.Point(8, 205)
        Me.TXT_Notes.Name = "TXT_Notes"
        Me.TXT_Notes.Size = New System.Drawing.Size(400, 60)
        Me.TXT_Notes.Multiline = True
        Me.TXT_Notes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        '
        'LBL_Global
        '
        Me.LBL_Global.AutoSize = True
        Me.LBL_Global.Location = New System.Drawing.Point(8, 271)
        Me.LBL_Global.Name = "LBL_Global"
        Me.LBL_Global.Text = "Global Multipliers"
        '
        'GRD_GlobalMultipliers
        '
        Me.GRD_GlobalMultipliers.Location = New System.Drawing.Point(8, 297)
        Me.GRD_GlobalMultipliers.Name = "GRD_GlobalMultipliers"
        Me.GRD_GlobalMultipliers.Size = New System.Drawing.Size(420, 120)
        '
        'BTN_NoneGlobal
        '
        Me.BTN_NoneGlobal.Location = New System.Drawing.Point(8, 423)
        Me.BTN_NoneGlobal.Name = "BTN_NoneGlobal"
        Me.BTN_NoneGlobal.Text = "None"
        '
        'FRM_ANSDiscreteOptions
        '
        Me.FRM_ANSDiscreteOptions.Controls.Add(Me.CHK_ValveDiscrete)
        Me.FRM_ANSDiscreteOptions.Controls.Add(Me.CHK_PumpDiscrete)
        Me.FRM_ANSDiscreteOptions.Location = New System.Drawing.Point(8, 453)
        Me.FRM_ANSDiscreteOptions.Name = "FRM_ANSDiscreteOptions"
        Me.FRM_ANSDiscreteOptions.Size = New System.Drawing.Size(182, 50)
        Me.FRM_ANSDiscreteOptions.Text = "Discrete Sizes"
        '
        'CHK_ValveDiscrete
        '
        Me.CHK_ValveDiscrete.AutoSize = True
        Me.CHK_ValveDiscrete.Location = New System.Drawing.Point(8, 20)
        Me.CHK_ValveDiscrete.Name = "CHK_ValveDiscrete"
        Me.CHK_ValveDiscrete.Text = "Valves"
        '
        'CHK_PumpDiscrete
        '
        Me.CHK_PumpDiscrete.AutoSize = True
        Me.CHK_PumpDiscrete.Location = New System.Drawing.Point(98, 20)
        Me.CHK_PumpDiscrete.Name = "CHK_PumpDiscrete"
        Me.CHK_PumpDiscrete.Text = "Pumps"
        '
        'TAB_PipeMaterials
        '
        Me.TAB_PipeMaterials.Controls.Add(Me._FRM_TabFolder_1)
        Me.TAB_PipeMaterials.Name = "TAB_PipeMaterials"
        Me.TAB_PipeMaterials.Text = "Pipe Materials"
        '
        '_FRM_TabFolder_1
        '
        Me._FRM_TabFolder_1.Controls.Add(Me.TVW_Materials)
        Me._FRM_TabFolder_1.Controls.Add(Me.BTN_ExpandTree_PipeMaterials)
        Me._FRM_TabFolder_1.Controls.Add(Me.BTN_CollapseTree_PipeMaterials)
        Me._FRM_TabFolder_1.Controls.Add(Me.BTN_ExpandNode_PipeMaterials)
        Me._FRM_TabFolder_1.Controls.Add(Me.FRM_Sort)
        Me._FRM_TabFolder_1.Controls.Add(Me.LBL_CurrentPipe)
        Me._FRM_TabFolder_1.Controls.Add(Me.LBL_Diameter)
        Me._FRM_TabFolder_1.Controls.Add(Me.BTN_GetNominalID)
        Me._FRM_TabFolder_1.Controls.Add(Me.GRD_MaterialCosts)
        Me._FRM_TabFolder_1.Controls.Add(Me.BTN_NewMaterialCost)
        Me._FRM_TabFolder_1.Controls.Add(Me.BTN_DeleteMaterialCost)
        Me._FRM_TabFolder_1.Controls.Add(Me.BTN_MaterialImport)
        Me._FRM_TabFolder_1.Controls.Add(Me.BTN_MaterialExport)
        Me._FRM_TabFolder_1.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_1.Name = "_FRM_TabFolder_1"
        Me._FRM_TabFolder_1.Size = New System.Drawing.Size(708, 24)
        '
        'TVW_Materials
        '
        Me.TVW_Materials.Location = New System.Drawing.Point(8, 8)
        Me.TVW_Materials.Name = "TVW_Materials"
        Me.TVW_Materials.Size = New System.Drawing.Size(260, 330)
        Me.TVW_Materials.HideSelection = False
        '
        'BTN_ExpandTree_PipeMaterials
        '
        Me.BTN_ExpandTree_PipeMaterials.Location = New System.Drawing.Point(8, 344)
        Me.BTN_ExpandTree_PipeMaterials.Name = "BTN_ExpandTree_PipeMaterials"
        Me.BTN_ExpandTree_PipeMaterials.Size = New System.Drawing.Size(84, 24)
        Me.BTN_ExpandTree_PipeMaterials.Text = "Expand All"
        '
        'BTN_CollapseTree_PipeMaterials
        '
        Me.BTN_CollapseTree_PipeMaterials.Location = New System.Drawing.Point(96, 344)
        Me.BTN_CollapseTree_PipeMaterials.Name = "BTN_CollapseTree_PipeMaterials"
        Me.BTN_CollapseTree_PipeMaterials.Size = New System.Drawing.Size(84, 24)
        Me.BTN_CollapseTree_PipeMaterials.Text = "Collapse All"
        '
        'BTN_ExpandNode_PipeMaterials
        '
        Me.BTN_ExpandNode_PipeMaterials.Location = New System.Drawing.Point(184, 344)
        Me.BTN_ExpandNode_PipeMaterials.Name = "BTN_ExpandNode_PipeMaterials"
        Me.BTN_ExpandNode_PipeMaterials.Size = New System.Drawing.Size(84, 24)
        Me.BTN_ExpandNode_PipeMaterials.Text = "Expand"
        '
        'FRM_Sort
        '
        Me.FRM_Sort.Controls.Add(Me.OPT_Sort_MaterialSizeType)
        Me.FRM_Sort.Controls.Add(Me.OPT_Sort_MaterialTypeSize)
        Me.FRM_Sort.Location = New System.Drawing.Point(8, 374)
        Me.FRM_Sort.Name = "FRM_Sort"
        Me.FRM_Sort.Size = New System.Drawing.Size(260, 70)
        Me.FRM_Sort.Text = "Sort By"
        '
        'OPT_Sort_MaterialSizeType
        '
        Me.OPT_Sort_MaterialSizeType.AutoSize = True
        Me.OPT_Sort_MaterialSizeType.Location = New System.Drawing.Point(8, 20)
        Me.OPT_Sort_MaterialSizeType.Name = "OPT_Sort_MaterialSizeType"
        Me.OPT_Sort_MaterialSizeType.Text = "Material, Size, Type"
        '
        'OPT_Sort_MaterialTypeSize
        '
        Me.OPT_Sort_MaterialTypeSize.AutoSize = True
        Me.OPT_Sort_MaterialTypeSize.Location = New System.Drawing.Point(8, 46)
        Me.OPT_Sort_MaterialTypeSize.Name = "OPT_Sort_MaterialTypeSize"
        Me.OPT_Sort_MaterialTypeSize.Text = "Material, Type, Size"
        '
        'LBL_CurrentPipe
        '
        Me.LBL_CurrentPipe.Location = New System.Drawing.Point(280, 8)
        Me.LBL_CurrentPipe.Name = "LBL_CurrentPipe"
        Me.LBL_CurrentPipe.Size = New System.Drawing.Size(420, 16)
        Me.LBL_CurrentPipe.Text = ""
        '
        'LBL_Diameter
        '
        Me.LBL_Diameter.Location = New System.Drawing.Point(280, 28)
        Me.LBL_Diameter.Name = "LBL_Diameter"
        Me.LBL_Diameter.Size = New System.Drawing.Size(300, 16)
        Me.LBL_Diameter.Text = ""
        '
        'BTN_GetNominalID
        '
        Me.BTN_GetNominalID.Location = New System.Drawing.Point(590, 24)
        Me.BTN_GetNominalID.Name = "BTN_GetNominalID"
        Me.BTN_GetNominalID.Size = New System.Drawing.Size(110, 24)
        Me.BTN_GetNominalID.Text = "Nominal ID..."
        '
        'GRD_MaterialCosts
        '
        Me.GRD_MaterialCosts.Location = New System.Drawing.Point(280, 54)
        Me.GRD_MaterialCosts.Name = "GRD_MaterialCosts"
        Me.GRD_MaterialCosts.Size = New System.Drawing.Size(420, 290)
        '
        'BTN_NewMaterialCost
        '
        Me.BTN_NewMaterialCost.Location = New System.Drawing.Point(280, 350)
        Me.BTN_NewMaterialCost.Name = "BTN_NewMaterialCost"
        Me.BTN_NewMaterialCost.Size = New System.Drawing.Size(80, 24)
        Me.BTN_NewMaterialCost.Text = "New"
        '
        'BTN_DeleteMaterialCost
        '
        Me.BTN_DeleteMaterialCost.Location = New System.Drawing.Point(366, 350)
        Me.BTN_DeleteMaterialCost.Name = "BTN_DeleteMaterialCost"
        Me.BTN_DeleteMaterialCost.Size = New System.Drawing.Size(80, 24)
        Me.BTN_DeleteMaterialCost.Text = "Delete"
        '
        'BTN_MaterialImport
        '
        Me.BTN_MaterialImport.Location = New System.Drawing.Point(452, 350)
        Me.BTN_MaterialImport.Name = "BTN_MaterialImport"
        Me.BTN_MaterialImport.Size = New System.Drawing.Size(80, 24)
        Me.BTN_MaterialImport.Text = "Import..."
        '
        'BTN_MaterialExport
        '
        Me.BTN_MaterialExport.Location = New System.Drawing.Point(538, 350)
        Me.BTN_MaterialExport.Name = "BTN_MaterialExport"
        Me.BTN_MaterialExport.Size = New System.Drawing.Size(80, 24)
        Me.BTN_MaterialExport.Text = "Export..."
        '
        'TAB_FittingsAndLosses
        '
        Me.TAB_FittingsAndLosses.Controls.Add(Me._FRM_TabFolder_2)
        Me.TAB_FittingsAndLosses.Name = "TAB_FittingsAndLosses"
        Me.TAB_FittingsAndLosses.Text = "Fittings and Losses"
        '
        '_FRM_TabFolder_2
        '
        Me._FRM_TabFolder_2.Controls.Add(Me.TVW_AddLoss)
        Me._FRM_TabFolder_2.Controls.Add(Me.BTN_ExpandTree_FittingsLosses)
        Me._FRM_TabFolder_2.Controls.Add(Me.BTN_CollapseTree_FittingsLosses)
        Me._FRM_TabFolder_2.Controls.Add(Me.BTN_ExpandNode_FittingsLosses)
        Me._FRM_TabFolder_2.Controls.Add(Me.LBL_CurrentAddLoss)
        Me._FRM_TabFolder_2.Controls.Add(Me.GRD_AddLossCosts)
        Me._FRM_TabFolder_2.Controls.Add(Me.BTN_NewAddLossCost)
        Me._FRM_TabFolder_2.Controls.Add(Me.BTN_DeleteAddLossCost)
        Me._FRM_TabFolder_2.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_2.Name = "_FRM_TabFolder_2"
        Me._FRM_TabFolder_2.Size = New System.Drawing.Size(708, 24)
        '
        'TVW_AddLoss
        '
        Me.TVW_AddLoss.Location = New System.Drawing.Point(8, 8)
        Me.TVW_AddLoss.Name = "TVW_AddLoss"
        Me.TVW_AddLoss.Size = New System.Drawing.Size(260, 330)
        Me.TVW_AddLoss.HideSelection = False
        '
        'BTN_ExpandTree_FittingsLosses
        '
        Me.BTN_ExpandTree_FittingsLosses.Location = New System.Drawing.Point(8, 344)
        Me.BTN_ExpandTree_FittingsLosses.Name = "BTN_ExpandTree_FittingsLosses"
        Me.BTN_ExpandTree_FittingsLosses.Size = New System.Drawing.Size(84, 24)
        Me.BTN_ExpandTree_FittingsLosses.Text = "Expand All"
        '
        'BTN_CollapseTree_FittingsLosses
        '
        Me.BTN_CollapseTree_FittingsLosses.Location = New System.Drawing.Point(96, 344)
        Me.BTN_CollapseTree_FittingsLosses.Name = "BTN_CollapseTree_FittingsLosses"
        Me.BTN_CollapseTree_FittingsLosses.Size = New System.Drawing.Size(84, 24)
        Me.BTN_CollapseTree_FittingsLosses.Text = "Collapse All"
        '
        'BTN_ExpandNode_FittingsLosses
        '
        Me.BTN_ExpandNode_FittingsLosses.Location = New System.Drawing.Point(184, 344)
        Me.BTN_ExpandNode_FittingsLosses.Name = "BTN_ExpandNode_FittingsLosses"
        Me.BTN_ExpandNode_FittingsLosses.Size = New System.Drawing.Size(84, 24)
        Me.BTN_ExpandNode_FittingsLosses.Text = "Expand"
        '
        'LBL_CurrentAddLoss
        '
        Me.LBL_CurrentAddLoss.Location = New System.Drawing.Point(280, 8)
        Me.LBL_CurrentAddLoss.Name = "LBL_CurrentAddLoss"
        Me.LBL_CurrentAddLoss.Size = New System.Drawing.Size(420, 16)
        Me.LBL_CurrentAddLoss.Text = ""
        '
        'GRD_AddLossCosts
        '
        Me.GRD_AddLossCosts.Location = New System.Drawing.Point(280, 30)
        Me.GRD_AddLossCosts.Name = "GRD_AddLossCosts"
        Me.GRD_AddLossCosts.Size = New System.Drawing.Size(420, 308)
        '
        'BTN_NewAddLossCost
        '
        Me.BTN_NewAddLossCost.Location = New System.Drawing.Point(280, 344)
        Me.BTN_NewAddLossCost.Name = "BTN_NewAddLossCost"
        Me.BTN_NewAddLossCost.Size = New System.Drawing.Size(80, 24)
        Me.BTN_NewAddLossCost.Text = "New"
        '
        'BTN_DeleteAddLossCost
        '
        Me.BTN_DeleteAddLossCost.Location = New System.Drawing.Point(366, 344)
        Me.BTN_DeleteAddLossCost.Name = "BTN_DeleteAddLossCost"
        Me.BTN_DeleteAddLossCost.Size = New System.Drawing.Size(80, 24)
        Me.BTN_DeleteAddLossCost.Text = "Delete"
        '
        'TAB_Junctions
        '
        Me.TAB_Junctions.Controls.Add(Me._FRM_TabFolder_3)
        Me.TAB_Junctions.Name = "TAB_Junctions"
        Me.TAB_Junctions.Text = "Junctions"
        '
        '_FRM_TabFolder_3
        '
        Me._FRM_TabFolder_3.Controls.Add(Me.TVW_Junctions)
        Me._FRM_TabFolder_3.Controls.Add(Me.BTN_ExpandTree_Junctions)
        Me._FRM_TabFolder_3.Controls.Add(Me.BTN_CollapseTree_Junctions)
        Me._FRM_TabFolder_3.Controls.Add(Me.BTN_ExpandNode_Junctions)
        Me._FRM_TabFolder_3.Controls.Add(Me.LBL_CurrentJunction)
        Me._FRM_TabFolder_3.Controls.Add(Me.BTN_JctEngData)
        Me._FRM_TabFolder_3.Controls.Add(Me.GRD_JctCosts)
        Me._FRM_TabFolder_3.Controls.Add(Me.BTN_NewJctCost)
        Me._FRM_TabFolder_3.Controls.Add(Me.BTN_DeleteJctCost)
        Me._FRM_TabFolder_3.Controls.Add(Me.BTN_JunctionImport)
        Me._FRM_TabFolder_3.Controls.Add(Me.BTN_JunctionExport)
        Me._FRM_TabFolder_3.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_3.Name = "_FRM_TabFolder_3"
        Me._FRM_TabFolder_3.Size = New System.Drawing.Size(708, 24)
        '
        'TVW_Junctions
        '
        Me.TVW_Junctions.Location = New System.Drawing.Point(8, 8)
        Me.TVW_Junctions.Name = "TVW_Junctions"
        Me.TVW_Junctions.Size = New System.Drawing.Size(260, 330)
        Me.TVW_Junctions.HideSelection = False
        '
        'BTN_ExpandTree_Junctions
        '
        Me.BTN_ExpandTree_Junctions.Location = New System.Drawing.Point(8, 344)
        Me.BTN_ExpandTree_Junctions.Name = "BTN_ExpandTree_Junctions"
        Me.BTN_ExpandTree_Junctions.Size = New System.Drawing.Size(84, 24)
        Me.BTN_ExpandTree_Junctions.Text = "Expand All"
        '
        'BTN_CollapseTree_Junctions
        '
        Me.BTN_CollapseTree_Junctions.Location = New System.Drawing.Point(96, 344)
        Me.BTN_CollapseTree_Junctions.Name = "BTN_CollapseTree_Junctions"
        Me.BTN_CollapseTree_Junctions.Size = New System.Drawing.Size(84, 24)
        Me.BTN_CollapseTree_Junctions.Text = "Collapse All"
        '
        'BTN_ExpandNode_Junctions
        '
        Me.BTN_ExpandNode_Junctions.Location = New System.Drawing.Point(184, 344)
        Me.BTN_ExpandNode_Junctions.Name = "BTN_ExpandNode_Junctions"
        Me.BTN_ExpandNode_Junctions.Size = New System.Drawing.Size(84, 24)
        Me.BTN_ExpandNode_Junctions.Text = "Expand"
        '
        'LBL_CurrentJunction
        '
        Me.LBL_CurrentJunction.Location = New System.Drawing.Point(280, 8)
        Me.LBL_CurrentJunction.Name = "LBL_CurrentJunction"
        Me.LBL_CurrentJunction.Size = New System.Drawing.Size(300, 16)
        Me.LBL_CurrentJunction.Text = ""
        '
        'BTN_JctEngData
        '
        Me.BTN_JctEngData.Location = New System.Drawing.Point(580, 4)
        Me.BTN_JctEngData.Name = "BTN_JctEngData"
        Me.BTN_JctEngData.Size = New System.Drawing.Size(120, 24)
        Me.BTN_JctEngData.Text = "Engineering Data..."
        '
        'GRD_JctCosts
        '
        Me.GRD_JctCosts.Location = New System.Drawing.Point(280, 30)
        Me.GRD_JctCosts.Name = "GRD_JctCosts"
        Me.GRD_JctCosts.Size = New System.Drawing.Size(420, 308)
        '
        'BTN_NewJctCost
        '
        Me.BTN_NewJctCost.Location = New System.Drawing.Point(280, 344)
        Me.BTN_NewJctCost.Name = "BTN_NewJctCost"
        Me.BTN_NewJctCost.Size = New System.Drawing.Size(80, 24)
        Me.BTN_NewJctCost.Text = "New"
        '
        'BTN_DeleteJctCost
        '
        Me.BTN_DeleteJctCost.Location = New System.Drawing.Point(366, 344)
        Me.BTN_DeleteJctCost.Name = "BTN_DeleteJctCost"
        Me.BTN_DeleteJctCost.Size = New System.Drawing.Size(80, 24)
        Me.BTN_DeleteJctCost.Text = "Delete"
        '
        'BTN_JunctionImport
        '
        Me.BTN_JunctionImport.Location = New System.Drawing.Point(452, 344)
        Me.BTN_JunctionImport.Name = "BTN_JunctionImport"
        Me.BTN_JunctionImport.Size = New System.Drawing.Size(80, 24)
        Me.BTN_JunctionImport.Text = "Import..."
        '
        'BTN_JunctionExport
        '
        Me.BTN_JunctionExport.Location = New System.Drawing.Point(538, 344)
        Me.BTN_JunctionExport.Name = "BTN_JunctionExport"
        Me.BTN_JunctionExport.Size = New System.Drawing.Size(80, 24)
        Me.BTN_JunctionExport.Text = "Export..."
        '
        'TAB_Insulation
        '
        Me.TAB_Insulation.Controls.Add(Me._FRM_TabFolder_4)
        Me.TAB_Insulation.Name = "TAB_Insulation"
        Me.TAB_Insulation.Text = "Insulation"
        '
        '_FRM_TabFolder_4
        '
        Me._FRM_TabFolder_4.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_4.Name = "_FRM_TabFolder_4"
        Me._FRM_TabFolder_4.Size = New System.Drawing.Size(100, 24)
        '
        'TAB_Flanges
        '
        Me.TAB_Flanges.Controls.Add(Me._FRM_TabFolder_5)
        Me.TAB_Flanges.Name = "TAB_Flanges"
        Me.TAB_Flanges.Text = "Flanges"
        '
        '_FRM_TabFolder_5
        '
        Me._FRM_TabFolder_5.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_5.Name = "_FRM_TabFolder_5"
        Me._FRM_TabFolder_5.Size = New System.Drawing.Size(100, 24)
        '
        'TAB_Operational
        '
        Me.TAB_Operational.Controls.Add(Me._FRM_TabFolder_6)
        Me.TAB_Operational.Name = "TAB_Operational"
        Me.TAB_Operational.Text = "Operational"
        '
        '_FRM_TabFolder_6
        '
        Me._FRM_TabFolder_6.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_6.Name = "_FRM_TabFolder_6"
        Me._FRM_TabFolder_6.Size = New System.Drawing.Size(100, 24)
        '
        'TAB_Tables
        '
        Me.TAB_Tables.Controls.Add(Me._FRM_TabFolder_7)
        Me.TAB_Tables.Name = "TAB_Tables"
        Me.TAB_Tables.Text = "Tables"
        '
        '_FRM_TabFolder_7
        '
        Me._FRM_TabFolder_7.Controls.Add(Me.LVW_ScaleTables)
        Me._FRM_TabFolder_7.Controls.Add(Me.BTN_AddScaleTable)
        Me._FRM_TabFolder_7.Controls.Add(Me.BTN_RenameScaleTable)
        Me._FRM_TabFolder_7.Controls.Add(Me.BTN_DeleteScaleTable)
        Me._FRM_TabFolder_7.Controls.Add(Me.LBL_TableUnits)
        Me._FRM_TabFolder_7.Controls.Add(Me.CMB_ScaleTableUnits)
        Me._FRM_TabFolder_7.Controls.Add(Me.BTN_EditTableGrid)
        Me._FRM_TabFolder_7.Controls.Add(Me.GRD_ScaleTable)
        Me._FRM_TabFolder_7.Controls.Add(Me.BTN_ScaleMultiplier)
        Me._FRM_TabFolder_7.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_7.Name = "_FRM_TabFolder_7"
        Me._FRM_TabFolder_7.Size = New System.Drawing.Size(708, 24)
        '
        'LVW_ScaleTables
        '
        Me.LVW_ScaleTables.Location = New System.Drawing.Point(8, 8)
        Me.LVW_ScaleTables.Name = "LVW_ScaleTables"
        Me.LVW_ScaleTables.Size = New System.Drawing.Size(260, 330)
        Me.LVW_ScaleTables.View = System.Windows.Forms.View.Details
        Me.LVW_ScaleTables.FullRowSelect = True
        Me.LVW_ScaleTables.HideSelection = False
        Me.LVW_ScaleTables.MultiSelect = False
        '
        'BTN_AddScaleTable
        '
        Me.BTN_AddScaleTable.Location = New System.Drawing.Point(8, 344)
        Me.BTN_AddScaleTable.Name = "BTN_AddScaleTable"
        Me.BTN_AddScaleTable.Size = New System.Drawing.Size(84, 24)
        Me.BTN_AddScaleTable.Text = "Add..."
        '
        'BTN_RenameScaleTable
        '
        Me.BTN_RenameScaleTable.Location = New System.Drawing.Point(96, 344)
        Me.BTN_RenameScaleTable.Name = "BTN_RenameScaleTable"
        Me.BTN_RenameScaleTable.Size = New System.Drawing.Size(84, 24)
        Me.BTN_RenameScaleTable.Text = "Rename..."
        '
        'BTN_DeleteScaleTable
        '
        Me.BTN_DeleteScaleTable.Location = New System.Drawing.Point(184, 344)
        Me.BTN_DeleteScaleTable.Name = "BTN_DeleteScaleTable"
        Me.BTN_DeleteScaleTable.Size = New System.Drawing.Size(84, 24)
        Me.BTN_DeleteScaleTable.Text = "Delete"
        '
        'LBL_TableUnits
        '
        Me.LBL_TableUnits.Location = New System.Drawing.Point(280, 11)
        Me.LBL_TableUnits.Name = "LBL_TableUnits"
        Me.LBL_TableUnits.Size = New System.Drawing.Size(50, 16)
        Me.LBL_TableUnits.Text = "Units:"
        '
        'CMB_ScaleTableUnits
        '
        Me.CMB_ScaleTableUnits.Location = New System.Drawing.Point(334, 8)
        Me.CMB_ScaleTableUnits.Name = "CMB_ScaleTableUnits"
        Me.CMB_ScaleTableUnits.Size = New System.Drawing.Size(150, 21)
        '
        'BTN_EditTableGrid
        '
        Me.BTN_EditTableGrid.Location = New System.Drawing.Point(600, 6)
        Me.BTN_EditTableGrid.Name = "BTN_EditTableGrid"
        Me.BTN_EditTableGrid.Size = New System.Drawing.Size(100, 24)
        Me.BTN_EditTableGrid.Text = "Edit Table"
        '
        'GRD_ScaleTable
        '
        Me.GRD_ScaleTable.Location = New System.Drawing.Point(280, 36)
        Me.GRD_ScaleTable.Name = "GRD_ScaleTable"
        Me.GRD_ScaleTable.Size = New System.Drawing.Size(420, 302)
        '
        'BTN_ScaleMultiplier
        '
        Me.BTN_ScaleMultiplier.Location = New System.Drawing.Point(280, 344)
        Me.BTN_ScaleMultiplier.Name = "BTN_ScaleMultiplier"
        Me.BTN_ScaleMultiplier.Size = New System.Drawing.Size(140, 24)
        Me.BTN_ScaleMultiplier.Text = "Calculate Multipliers"
        '
        'TAB_Summary
        '
        Me.TAB_Summary.Controls.Add(Me._FRM_TabFolder_8)
        Me.TAB_Summary.Name = "TAB_Summary"
        Me.TAB_Summary.Text = "Summary"
        '
        '_FRM_TabFolder_8
        '
        Me._FRM_TabFolder_8.Controls.Add(Me.TVW_Summary)
        Me._FRM_TabFolder_8.Controls.Add(Me.BTN_ExpandTree_Summary)
        Me._FRM_TabFolder_8.Controls.Add(Me.BTN_CollapseTree_Summary)
        Me._FRM_TabFolder_8.Controls.Add(Me.BTN_ExpandNode_Summary)
        Me._FRM_TabFolder_8.Controls.Add(Me.BTN_Copy)
        Me._FRM_TabFolder_8.Controls.Add(Me.BTN_File)
        Me._FRM_TabFolder_8.Controls.Add(Me.LST_Summary)
        Me._FRM_TabFolder_8.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_8.Name = "_FRM_TabFolder_8"
        Me._FRM_TabFolder_8.Size = New System.Drawing.Size(778, 24)
        '
        'TVW_Summary
        '
        Me.TVW_Summary.Location = New System.Drawing.Point(8, 8)
        Me.TVW_Summary.Name = "TVW_Summary"
        Me.TVW_Summary.Size = New System.Drawing.Size(692, 330)
        '
        'BTN_ExpandTree_Summary
        '
        Me.BTN_ExpandTree_Summary.Location = New System.Drawing.Point(8, 344)
        Me.BTN_ExpandTree_Summary.Name = "BTN_ExpandTree_Summary"
        Me.BTN_ExpandTree_Summary.Size = New System.Drawing.Size(84, 24)
        Me.BTN_ExpandTree_Summary.Text = "Expand All"
        '
        'BTN_CollapseTree_Summary
        '
        Me.BTN_CollapseTree_Summary.Location = New System.Drawing.Point(96, 344)
        Me.BTN_CollapseTree_Summary.Name = "BTN_CollapseTree_Summary"
        Me.BTN_CollapseTree_Summary.Size = New System.Drawing.Size(84, 24)
        Me.BTN_CollapseTree_Summary.Text = "Collapse All"
        '
        'BTN_ExpandNode_Summary
        '
        Me.BTN_ExpandNode_Summary.Location = New System.Drawing.Point(184, 344)
        Me.BTN_ExpandNode_Summary.Name = "BTN_ExpandNode_Summary"
        Me.BTN_ExpandNode_Summary.Size = New System.Drawing.Size(84, 24)
        Me.BTN_ExpandNode_Summary.Text = "Expand"
        '
        'BTN_Copy
        '
        Me.BTN_Copy.Location = New System.Drawing.Point(272, 344)
        Me.BTN_Copy.Name = "BTN_Copy"
        Me.BTN_Copy.Size = New System.Drawing.Size(84, 24)
        Me.BTN_Copy.Text = "Copy"
        '
        'BTN_File
        '
        Me.BTN_File.Location = New System.Drawing.Point(360, 344)
        Me.BTN_File.Name = "BTN_File"
        Me.BTN_File.Size = New System.Drawing.Size(100, 24)
        Me.BTN_File.Text = "Save to File..."
        '
        'LST_Summary
        '
        Me.LST_Summary.Location = New System.Drawing.Point(470, 344)
        Me.LST_Summary.Name = "LST_Summary"
        Me.LST_Summary.Visible = False
        '
        'CostDatabaseForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(716, 504)
        Me.Controls.Add(Me.PNL_Info)
        Me.Controls.Add(Me.LBL_NoDBMessage)
        Me.Controls.Add(Me.BTN_New)
        Me.Controls.Add(Me.BTN_Open)
        Me.Controls.Add(Me.BTN_OpenAny)
        Me.Controls.Add(Me.BTN_Save)
        Me.Controls.Add(Me.BTN_SaveAs)
        Me.Controls.Add(Me.BTN_Help)
        Me.Controls.Add(Me.BTN_Close)
        Me.Controls.Add(Me.LBL_ReadOnly)
        Me.Controls.Add(Me.TAB_Specs)
        Me.Name = "CostDatabaseForm"
        Me.Text = "Cost Database"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
