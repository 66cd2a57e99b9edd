Partial Friend Class DatabaseManagerForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmEditAvailableList = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mAddEngineeringDatabase = New System.Windows.Forms.ToolStripMenuItem()
        Me.mAddCostDatabase = New System.Windows.Forms.ToolStripMenuItem()
        Me.mAddEnergyCostDatabase = New System.Windows.Forms.ToolStripMenuItem()
        Me.mRemoveSelectedDatabase = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmSameAsParent = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mDatabaseSections = New System.Windows.Forms.ToolStripMenuItem()
        Me.TAB_Databases = New RENVEVIATabControl()
        Me.TAB_ConnectToDatabase = New RENVEVIATabPage()
        Me.TVW_AvailableDB = New System.Windows.Forms.TreeView()
        Me.BTN_ExpandTree_AvailableDB = New System.Windows.Forms.Button()
        Me.BTN_CollapseTree_AvailableDB = New System.Windows.Forms.Button()
        Me.BTN_ExpandNode_AvailableDB = New System.Windows.Forms.Button()
        Me.BTN_AddRemove = New AFTButtonSplit()
        Me.BTN_AddConnection = New System.Windows.Forms.Button()
        Me.BTN_DisconnectDB = New System.Windows.Forms.Button()
        Me.TVW_ConnectedDB = New System.Windows.Forms.TreeView()
        Me.LST_ConnectedDB = New AFTCheckedListBox()
        Me.BTN_ExpandTree_ConnectedDB = New System.Windows.Forms.Button()
        Me.BTN_CollapseTree_ConnectedDB = New System.Windows.Forms.Button()
        Me.BTN_ExpandNode_ConnectedDB = New System.Windows.Forms.Button()
        Me.BTN_Content = New System.Windows.Forms.Button()
        Me.LBL_FileName = New System.Windows.Forms.Label()
        Me.BTN_SameAsParent = New AFTButtonSplit()
        Me.BTN_SetDefaults = New System.Windows.Forms.Button()
        Me.BTN_UserDefaults = New System.Windows.Forms.Button()
        Me.BTN_SetPipeMaterials = New System.Windows.Forms.Button()
        Me.TAB_CostDatabaseInfo = New RENVEVIATabPage()
        Me.LST_CostDatabases = New AFTListBox()
        Me.LBL_Global = New System.Windows.Forms.Label()
        Me.GRD_GlobalMultipliers = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic()
        Me.BTN_UserCostUnity = New System.Windows.Forms.Button()
        Me.LBL_ScaleTableFlags = New System.Windows.Forms.Label()
        Me.CHK_ScaleTableFlags_PumpPower = New System.Windows.Forms.CheckBox()
        Me.CHK_ScaleTableFlags_ControlValveCv = New System.Windows.Forms.CheckBox()
        Me.LBL_Comment = New System.Windows.Forms.Label()
        Me.TAB_EditDatabase = New RENVEVIATabPage()
        Me.OPT_SourceDBType_CurrentModel = New System.Windows.Forms.RadioButton()
        Me.OPT_SourceDBType_LocalUDB = New System.Windows.Forms.RadioButton()
        Me.OPT_SourceDBType_AvailableExt = New System.Windows.Forms.RadioButton()
        Me.OPT_SourceDBType_Other = New System.Windows.Forms.RadioButton()
        Me.BTN_SelectSourceDB = New System.Windows.Forms.Button()
        Me.LBL_SourceDBFileName = New System.Windows.Forms.Label()
        Me.LBL_SourceDBTitle = New System.Windows.Forms.Label()
        Me.CMB_SourceSection = New AFTComboBox()
        Me.LST_SourceDBItems = New AFTCheckedListBox()
        Me.BTN_SelSource_All = New System.Windows.Forms.Button()
        Me.BTN_SelSource_None = New System.Windows.Forms.Button()
        Me.BTN_SelSource_Invert = New System.Windows.Forms.Button()
        Me.BTN_TransferItems_Copy = New System.Windows.Forms.Button()
        Me.BTN_TransferItems_Move = New System.Windows.Forms.Button()
        Me.BTN_SelectTargetDB = New System.Windows.Forms.Button()
        Me.BTN_AddNewDB = New System.Windows.Forms.Button()
        Me.BTN_DeleteDB = New System.Windows.Forms.Button()
        Me.LBL_TargetDBFileName = New System.Windows.Forms.Label()
        Me.LBL_TargetDBTitle = New System.Windows.Forms.Label()
        Me.CMB_TargetSection = New AFTComboBox()
        Me.LST_TargetDBItems = New AFTCheckedListBox()
        Me.BTN_SelTarget_All = New System.Windows.Forms.Button()
        Me.BTN_SelTarget_None = New System.Windows.Forms.Button()
        Me.BTN_SelTarget_Invert = New System.Windows.Forms.Button()
        Me.BTN_DeleteTargetItem = New System.Windows.Forms.Button()
        Me.BTN_DeleteSection = New System.Windows.Forms.Button()
        Me.TAB_Associations = New RENVEVIATabPage()
        Me.BTN_Help = New System.Windows.Forms.Button()
        Me.BTN_Close = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'ToolTip1
        '
        '
        'cmEditAvailableList
        '
        Me.cmEditAvailableList.Items.Add(Me.mAddEngineeringDatabase)
        Me.cmEditAvailableList.Items.Add(Me.mAddCostDatabase)
        Me.cmEditAvailableList.Items.Add(Me.mAddEnergyCostDatabase)
        Me.cmEditAvailableList.Items.Add(Me.mRemoveSelectedDatabase)
        Me.cmEditAvailableList.Name = "cmEditAvailableList"
        '
        'mAddEngineeringDatabase
        '
        Me.mAddEngineeringDatabase.Name = "mAddEngineeringDatabase"
        Me.mAddEngineeringDatabase.Text = "Add Engineering Database..."
        '
        'mAddCostDatabase
        '
        Me.mAddCostDatabase.Name = "mAddCostDatabase"
        Me.mAddCostDatabase.Text = "Add Cost Database..."
        '
        'mAddEnergyCostDatabase
        '
        Me.mAddEnergyCostDatabase.Name = "mAddEnergyCostDatabase"
        Me.mAddEnergyCostDatabase.Text = "Add Energy Cost Database..."
        '
        'mRemoveSelectedDatabase
        '
        Me.mRemoveSelectedDatabase.Name = "mRemoveSelectedDatabase"
        Me.mRemoveSelectedDatabase.Text = "Remove Selected Database"
        '
        'cmSameAsParent
        '
        Me.cmSameAsParent.Items.Add(Me.mDatabaseSections)
        Me.cmSameAsParent.Name = "cmSameAsParent"
        '
        'mDatabaseSections
        '
        Me.mDatabaseSections.Name = "mDatabaseSections"
        Me.mDatabaseSections.Text = "Database Sections"
        '
        'TAB_Databases
        '
        Me.TAB_Databases.Controls.Add(Me.TAB_ConnectToDatabase)
        Me.TAB_Databases.Controls.Add(Me.TAB_CostDatabaseInfo)
        Me.TAB_Databases.Controls.Add(Me.TAB_EditDatabase)
        Me.TAB_Databases.Controls.Add(Me.TAB_Associations)
        Me.TAB_Databases.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TAB_Databases.Location = New System.Drawing.Point(0, 0)
        Me.TAB_Databases.Name = "TAB_Databases"
        Me.TAB_Databases.Size = New System.Drawing.Size(760, 470)
        '
        'TAB_ConnectToDatabase
        '
        Me.TAB_ConnectToDatabase.Controls.Add(Me.TVW_AvailableDB)
        Me.TAB_ConnectToDatabase.Controls.Add(Me.BTN_ExpandTree_AvailableDB)
        Me.TAB_ConnectToDatabase.Controls.Add(Me.BTN_CollapseTree_AvailableDB)
        Me.TAB_ConnectToDatabase.Controls.Add(Me.BTN_ExpandNode_AvailableDB)
        Me.TAB_ConnectToDatabase.Controls.Add(Me.BTN_AddRemove)
        Me.TAB_ConnectToDatabase.Controls.Add(Me.BTN_AddConnection)
        Me.TAB_ConnectToDatabase.Controls.Add(Me.BTN_DisconnectDB)
        Me.TAB_ConnectToDatabase.Controls.Add(Me.TVW_ConnectedDB)
        Me.TAB_ConnectToDatabase.Controls.Add(Me.LST_ConnectedDB)
        Me.TAB_ConnectToDatabase.Controls.Add(Me.BTN_ExpandTree_ConnectedDB)
        Me.TAB_ConnectToDatabase.Controls.Add(Me.BTN_CollapseTree_ConnectedDB)
        Me.TAB_ConnectToDatabase.Controls.Add(Me.BTN_ExpandNode_ConnectedDB)
        Me.TAB_ConnectToDatabase.Controls.Add(Me.BTN_Content)
        Me.TAB_ConnectToDatabase.Controls.Add(Me.LBL_FileName)
        Me.TAB_ConnectToDatabase.Controls.Add(Me.BTN_SameAsParent)
        Me.TAB_ConnectToDatabase.Controls.Add(Me.BTN_SetDefaults)
        Me.TAB_ConnectToDatabase.Controls.Add(Me.BTN_UserDefaults)
        Me.TAB_ConnectToDatabase.Controls.Add(Me.BTN_SetPipeMaterials)
        Me.TAB_ConnectToDatabase.Name = "TAB_ConnectToDatabase"
        Me.TAB_ConnectToDatabase.Text = "Connect to Database"
        '
        'TVW_AvailableDB
        '
        Me.TVW_AvailableDB.Location = New System.Drawing.Point(8, 8)
        Me.TVW_AvailableDB.Name = "TVW_AvailableDB"
        Me.TVW_AvailableDB.Size = New System.Drawing.Size(320, 330)
        Me.TVW_AvailableDB.HideSelection = False
        '
        'BTN_ExpandTree_AvailableDB
        '
        Me.BTN_ExpandTree_AvailableDB.Location = New System.Drawing.Point(8, 344)
        Me.BTN_ExpandTree_AvailableDB.Name = "BTN_ExpandTree_AvailableDB"
        Me.BTN_ExpandTree_AvailableDB.Size = New System.Drawing.Size(80, 24)
        Me.BTN_ExpandTree_AvailableDB.Text = "Expand All"
        '
        'BTN_CollapseTree_AvailableDB
        '
        Me.BTN_CollapseTree_AvailableDB.Location = New System.Drawing.Point(92, 344)
        Me.BTN_CollapseTree_AvailableDB.Name = "BTN_CollapseTree_AvailableDB"
        Me.BTN_CollapseTree_AvailableDB.Size = New System.Drawing.Size(80, 24)
        Me.BTN_CollapseTree_AvailableDB.Text = "Collapse All"
        '
        'BTN_ExpandNode_AvailableDB
        '
        Me.BTN_ExpandNode_AvailableDB.Location = New System.Drawing.Point(176, 344)
        Me.BTN_ExpandNode_AvailableDB.Name = "BTN_ExpandNode_AvailableDB"
        Me.BTN_ExpandNode_AvailableDB.Size = New System.Drawing.Size(70, 24)
        Me.BTN_ExpandNode_AvailableDB.Text = "Expand"
        '
        'BTN_AddRemove
        '
        Me.BTN_AddRemove.Location = New System.Drawing.Point(250, 344)
        Me.BTN_AddRemove.Name = "BTN_AddRemove"
        Me.BTN_AddRemove.Size = New System.Drawing.Size(78, 24)
        Me.BTN_AddRemove.Text = "Add/Remove"
        '
        'BTN_AddConnection
        '
        Me.BTN_AddConnection.Location = New System.Drawing.Point(336, 120)
        Me.BTN_AddConnection.Name = "BTN_AddConnection"
        Me.BTN_AddConnection.Size = New System.Drawing.Size(88, 24)
        Me.BTN_AddConnection.Text = "Connect >>"
        '
        'BTN_DisconnectDB
        '
        Me.BTN_DisconnectDB.Location = New System.Drawing.Point(336, 150)
        Me.BTN_DisconnectDB.Name = "BTN_DisconnectDB"
        Me.BTN_DisconnectDB.Size = New System.Drawing.Size(88, 24)
        Me.BTN_DisconnectDB.Text = "<< Disconnect"
        '
        'TVW_ConnectedDB
        '
        Me.TVW_ConnectedDB.Location = New System.Drawing.Point(432, 8)
        Me.TVW_ConnectedDB.Name = "TVW_ConnectedDB"
        Me.TVW_ConnectedDB.Size = New System.Drawing.Size(316, 200)
        Me.TVW_ConnectedDB.HideSelection = False
        '
        'LST_ConnectedDB
        '
        Me.LST_ConnectedDB.Location = New System.Drawing.Point(432, 212)
        Me.LST_ConnectedDB.Name = "LST_ConnectedDB"
        Me.LST_ConnectedDB.Size = New System.Drawing.Size(316, 126)
        '
        'BTN_ExpandTree_ConnectedDB
        '
        Me.BTN_ExpandTree_ConnectedDB.Location = New System.Drawing.Point(432, 344)
        Me.BTN_ExpandTree_ConnectedDB.Name = "BTN_ExpandTree_ConnectedDB"
        Me.BTN_ExpandTree_ConnectedDB.Size = New System.Drawing.Size(80, 24)
        Me.BTN_ExpandTree_ConnectedDB.Text = "Expand All"
        '
        'BTN_CollapseTree_ConnectedDB
        '
        Me.BTN_CollapseTree_ConnectedDB.Location = New System.Drawing.Point(516, 344)
        Me.BTN_CollapseTree_ConnectedDB.Name = "BTN_CollapseTree_ConnectedDB"
        Me.BTN_CollapseTree_ConnectedDB.Size = New System.Drawing.Size(80, 24)
        Me.BTN_CollapseTree_ConnectedDB.Text = "Collapse All"
        '
        'BTN_ExpandNode_ConnectedDB
        '
        Me.BTN_ExpandNode_ConnectedDB.Location = New System.Drawing.Point(600, 344)
        Me.BTN_ExpandNode_ConnectedDB.Name = "BTN_ExpandNode_ConnectedDB"
        Me.BTN_ExpandNode_ConnectedDB.Size = New System.Drawing.Size(70, 24)
        Me.BTN_ExpandNode_ConnectedDB.Text = "Expand"
        '
        'BTN_Content
        '
        Me.BTN_Content.Location = New System.Drawing.Point(674, 344)
        Me.BTN_Content.Name = "BTN_Content"
        Me.BTN_Content.Size = New System.Drawing.Size(74, 24)
        Me.BTN_Content.Text = "Content..."
        '
        'LBL_FileName
        '
        Me.LBL_FileName.Location = New System.Drawing.Point(8, 376)
        Me.LBL_FileName.Name = "LBL_FileName"
        Me.LBL_FileName.Size = New System.Drawing.Size(740, 16)
        Me.LBL_FileName.Text = ""
        '
        'BTN_SameAsParent
        '
        Me.BTN_SameAsParent.Location = New System.Drawing.Point(8, 398)
        Me.BTN_SameAsParent.Name = "BTN_SameAsParent"
        Me.BTN_SameAsParent.Size = New System.Drawing.Size(120, 24)
        Me.BTN_SameAsParent.Text = "Same As Parent"
        '
        'BTN_SetDefaults
        '
        Me.BTN_SetDefaults.Location = New System.Drawing.Point(134, 398)
        Me.BTN_SetDefaults.Name = "BTN_SetDefaults"
        Me.BTN_SetDefaults.Size = New System.Drawing.Size(110, 24)
        Me.BTN_SetDefaults.Text = "Set as Default"
        '
        'BTN_UserDefaults
        '
        Me.BTN_UserDefaults.Location = New System.Drawing.Point(250, 398)
        Me.BTN_UserDefaults.Name = "BTN_UserDefaults"
        Me.BTN_UserDefaults.Size = New System.Drawing.Size(110, 24)
        Me.BTN_UserDefaults.Text = "User Defaults"
        '
        'BTN_SetPipeMaterials
        '
        Me.BTN_SetPipeMaterials.Location = New System.Drawing.Point(366, 398)
        Me.BTN_SetPipeMaterials.Name = "BTN_SetPipeMaterials"
        Me.BTN_SetPipeMaterials.Size = New System.Drawing.Size(110, 24)
        Me.BTN_SetPipeMaterials.Text = "Pipe Materials..."
        '
        'TAB_CostDatabaseInfo
        '
        Me.TAB_CostDatabaseInfo.Controls.Add(Me.LST_CostDatabases)
        Me.TAB_CostDatabaseInfo.Controls.Add(Me.LBL_Global)
        Me.TAB_CostDatabaseInfo.Controls.Add(Me.GRD_GlobalMultipliers)
        Me.TAB_CostDatabaseInfo.Controls.Add(Me.BTN_UserCostUnity)
        Me.TAB_CostDatabaseInfo.Controls.Add(Me.LBL_ScaleTableFlags)
        Me.TAB_CostDatabaseInfo.Controls.Add(Me.CHK_ScaleTableFlags_PumpPower)
        Me.TAB_CostDatabaseInfo.Controls.Add(Me.CHK_ScaleTableFlags_ControlValveCv)
        Me.TAB_CostDatabaseInfo.Controls.Add(Me.LBL_Comment)
        Me.TAB_CostDatabaseInfo.Name = "TAB_CostDatabaseInfo"
        Me.TAB_CostDatabaseInfo.Text = "Cost Databases"
        '
        'LST_CostDatabases
        '
        Me.LST_CostDatabases.Location = New System.Drawing.Point(8, 8)
        Me.LST_CostDatabases.Name = "LST_CostDatabases"
        Me.LST_CostDatabases.Size = New System.Drawing.Size(320, 200)
        '
        'LBL_Global
        '
        Me.LBL_Global.AutoSize = True
        Me.LBL_Global.Location = New System.Drawing.Point(336, 8)
        Me.LBL_Global.Name = "LBL_Global"
        Me.LBL_Global.Text = "Global Multipliers"
        '
        'GRD_GlobalMultipliers
        '
        Me.GRD_GlobalMultipliers.Location = New System.Drawing.Point(336, 28)
        Me.GRD_GlobalMultipliers.Name = "GRD_GlobalMultipliers"
        Me.GRD_GlobalMultipliers.Size = New System.Drawing.Size(412, 180)
        '
        'BTN_UserCostUnity
        '
        Me.BTN_UserCostUnity.Location = New System.Drawing.Point(336, 214)
        Me.BTN_UserCostUnity.Name = "BTN_UserCostUnity"
        Me.BTN_UserCostUnity.Size = New System.Drawing.Size(100, 24)
        Me.BTN_UserCostUnity.Text = "Set All to 1"
        '
        'LBL_ScaleTableFlags
        '
        Me.LBL_ScaleTableFlags.AutoSize = True
        Me.LBL_ScaleTableFlags.Location = New System.Drawing.Point(8, 220)
        Me.LBL_ScaleTableFlags.Name = "LBL_ScaleTableFlags"
        Me.LBL_ScaleTableFlags.Text = "Use Scale Tables for:"
        '
        'CHK_ScaleTableFlags_PumpPower
        '
        Me.CHK_ScaleTableFlags_PumpPower.AutoSize = True
        Me.CHK_ScaleTableFlags_PumpPower.Location = New System.Drawing.Point(8, 242)
        Me.CHK_ScaleTableFlags_PumpPower.Name = "CHK_ScaleTableFlags_PumpPower"
        Me.CHK_ScaleTableFlags_PumpPower.Text = "Pump Power Scale Tables"
        '
        'CHK_ScaleTableFlags_ControlValveCv
        '
        Me.CHK_ScaleTableFlags_ControlValveCv.AutoSize = True
        Me.CHK_ScaleTableFlags_ControlValveCv.Location = New System.Drawing.Point(8, 264)
        Me.CHK_ScaleTableFlags_ControlValveCv.Name = "CHK_ScaleTableFlags_ControlValveCv"
        Me.CHK_ScaleTableFlags_ControlValveCv.Text = "Control Valve Cv Scale Tables"
        '
        'LBL_Comment
        '
        Me.LBL_Comment.Location = New System.Drawing.Point(8, 290)
        Me.LBL_Comment.Name = "LBL_Comment"
        Me.LBL_Comment.Size = New System.Drawing.Size(740, 16)
        Me.LBL_Comment.Text = ""
        '
        'TAB_EditDatabase
        '
        Me.TAB_EditDatabase.Controls.Add(Me.OPT_SourceDBType_CurrentModel)
        Me.TAB_EditDatabase.Controls.Add(Me.OPT_SourceDBType_LocalUDB)
        Me.TAB_EditDatabase.Controls.Add(Me.OPT_SourceDBType_AvailableExt)
        Me.TAB_EditDatabase.Controls.Add(Me.OPT_SourceDBType_Other)
        Me.TAB_EditDatabase.Controls.Add(Me.BTN_SelectSourceDB)
        Me.TAB_EditDatabase.Controls.Add(Me.LBL_SourceDBFileName)
        Me.TAB_EditDatabase.Controls.Add(Me.LBL_SourceDBTitle)
        Me.TAB_EditDatabase.Controls.Add(Me.CMB_SourceSection)
        Me.TAB_EditDatabase.Controls.Add(Me.LST_SourceDBItems)
        Me.TAB_EditDatabase.Controls.Add(Me.BTN_SelSource_All)
        Me.TAB_EditDatabase.Controls.Add(Me.BTN_SelSource_None)
        Me.TAB_EditDatabase.Controls.Add(Me.BTN_SelSource_Invert)
        Me.TAB_EditDatabase.Controls.Add(Me.BTN_TransferItems_Copy)
        Me.TAB_EditDatabase.Controls.Add(Me.BTN_TransferItems_Move)
        Me.TAB_EditDatabase.Controls.Add(Me.BTN_SelectTargetDB)
        Me.TAB_EditDatabase.Controls.Add(Me.BTN_AddNewDB)
        Me.TAB_EditDatabase.Controls.Add(Me.BTN_DeleteDB)
        Me.TAB_EditDatabase.Controls.Add(Me.LBL_TargetDBFileName)
        Me.TAB_EditDatabase.Controls.Add(Me.LBL_TargetDBTitle)
        Me.TAB_EditDatabase.Controls.Add(Me.CMB_TargetSection)
        Me.TAB_EditDatabase.Controls.Add(Me.LST_TargetDBItems)
        Me.TAB_EditDatabase.Controls.Add(Me.BTN_SelTarget_All)
        Me.TAB_EditDatabase.Controls.Add(Me.BTN_SelTarget_None)
        Me.TAB_EditDatabase.Controls.Add(Me.BTN_SelTarget_Invert)
        Me.TAB_EditDatabase.Controls.Add(Me.BTN_DeleteTargetItem)
        Me.TAB_EditDatabase.Controls.Add(Me.BTN_DeleteSection)
        Me.TAB_EditDatabase.Name = "TAB_EditDatabase"
        Me.TAB_EditDatabase.Text = "Edit Database"
        '
        'OPT_SourceDBType_CurrentModel
        '
        Me.OPT_SourceDBType_CurrentModel.AutoSize = True
        Me.OPT_SourceDBType_CurrentModel.Location = New System.Drawing.Point(8, 8)
        Me.OPT_SourceDBType_CurrentModel.Name = "OPT_SourceDBType_CurrentModel"
        Me.OPT_SourceDBType_CurrentModel.Text = "Current Model"
        '
        'OPT_SourceDBType_LocalUDB
        '
        Me.OPT_SourceDBType_LocalUDB.AutoSize = True
        Me.OPT_SourceDBType_LocalUDB.Location = New System.Drawing.Point(8, 30)
        Me.OPT_SourceDBType_LocalUDB.Name = "OPT_SourceDBType_LocalUDB"
        Me.OPT_SourceDBType_LocalUDB.Text = "Local User Database"
        '
        'OPT_SourceDBType_AvailableExt
        '
        Me.OPT_SourceDBType_AvailableExt.AutoSize = True
        Me.OPT_SourceDBType_AvailableExt.Location = New System.Drawing.Point(8, 52)
        Me.OPT_SourceDBType_AvailableExt.Name = "OPT_SourceDBType_AvailableExt"
        Me.OPT_SourceDBType_AvailableExt.Text = "Available External Database"
        '
        'OPT_SourceDBType_Other
        '
        Me.OPT_SourceDBType_Other.AutoSize = True
        Me.OPT_SourceDBType_Other.Location = New System.Drawing.Point(8, 74)
        Me.OPT_SourceDBType_Other.Name = "OPT_SourceDBType_Other"
        Me.OPT_SourceDBType_Other.Text = "Other"
        '
        'BTN_SelectSourceDB
        '
        Me.BTN_SelectSourceDB.Location = New System.Drawing.Point(220, 70)
        Me.BTN_SelectSourceDB.Name = "BTN_SelectSourceDB"
        Me.BTN_SelectSourceDB.Size = New System.Drawing.Size(110, 24)
        Me.BTN_SelectSourceDB.Text = "Select Source..."
        '
        'LBL_SourceDBFileName
        '
        Me.LBL_SourceDBFileName.Location = New System.Drawing.Point(8, 100)
        Me.LBL_SourceDBFileName.Name = "LBL_SourceDBFileName"
        Me.LBL_SourceDBFileName.Size = New System.Drawing.Size(320, 16)
        Me.LBL_SourceDBFileName.Text = ""
        '
        'LBL_SourceDBTitle
        '
        Me.LBL_SourceDBTitle.Location = New System.Drawing.Point(8, 118)
        Me.LBL_SourceDBTitle.Name = "LBL_SourceDBTitle"
        Me.LBL_SourceDBTitle.Size = New System.Drawing.Size(320, 16)
        Me.LBL_SourceDBTitle.Text = ""
        '
        'CMB_SourceSection
        '
        Me.CMB_SourceSection.Location = New System.Drawing.Point(8, 138)
        Me.CMB_SourceSection.Name = "CMB_SourceSection"
        Me.CMB_SourceSection.Size = New System.Drawing.Size(320, 21)
        '
        'LST_SourceDBItems
        '
        Me.LST_SourceDBItems.Location = New System.Drawing.Point(8, 164)
        Me.LST_SourceDBItems.Name = "LST_SourceDBItems"
        Me.LST_SourceDBItems.Size = New System.Drawing.Size(320, 200)
        '
        'BTN_SelSource_All
        '
        Me.BTN_SelSource_All.Location = New System.Drawing.Point(8, 370)
        Me.BTN_SelSource_All.Name = "BTN_SelSource_All"
        Me.BTN_SelSource_All.Size = New System.Drawing.Size(60, 24)
        Me.BTN_SelSource_All.Text = "All"
        '
        'BTN_SelSource_None
        '
        Me.BTN_SelSource_None.Location = New System.Drawing.Point(72, 370)
        Me.BTN_SelSource_None.Name = "BTN_SelSource_None"
        Me.BTN_SelSource_None.Size = New System.Drawing.Size(60, 24)
        Me.BTN_SelSource_None.Text = "None"
        '
        'BTN_SelSource_Invert
        '
        Me.BTN_SelSource_Invert.Location = New System.Drawing.Point(136, 370)
        Me.BTN_SelSource_Invert.Name = "BTN_SelSource_Invert"
        Me.BTN_SelSource_Invert.Size = New System.Drawing.Size(60, 24)
        Me.BTN_SelSource_Invert.Text = "Invert"
        '
        'BTN_TransferItems_Copy
        '
        Me.BTN_TransferItems_Copy.Location = New System.Drawing.Point(336, 200)
        Me.BTN_TransferItems_Copy.Name = "BTN_TransferItems_Copy"
        Me.BTN_TransferItems_Copy.Size = New System.Drawing.Size(88, 24)
        Me.BTN_TransferItems_Copy.Text = "Copy >>"
        '
        'BTN_TransferItems_Move
        '
        Me.BTN_TransferItems_Move.Location = New System.Drawing.Point(336, 230)
        Me.BTN_TransferItems_Move.Name = "BTN_TransferItems_Move"
        Me.BTN_TransferItems_Move.Size = New System.Drawing.Size(88, 24)
        Me.BTN_TransferItems_Move.Text = "Move >>"
        '
        'BTN_SelectTargetDB
        '
        Me.BTN_SelectTargetDB.Location = New System.Drawing.Point(432, 70)
        Me.BTN_SelectTargetDB.Name = "BTN_SelectTargetDB"
        Me.BTN_SelectTargetDB.Size = New System.Drawing.Size(110, 24)
        Me.BTN_SelectTargetDB.Text = "Select Target..."
        '
        'BTN_AddNewDB
        '
        Me.BTN_AddNewDB.Location = New System.Drawing.Point(548, 70)
        Me.BTN_AddNewDB.Name = "BTN_AddNewDB"
        Me.BTN_AddNewDB.Size = New System.Drawing.Size(100, 24)
        Me.BTN_AddNewDB.Text = "New Database..."
        '
        'BTN_DeleteDB
        '
        Me.BTN_DeleteDB.Location = New System.Drawing.Point(652, 70)
        Me.BTN_DeleteDB.Name = "BTN_DeleteDB"
        Me.BTN_DeleteDB.Size = New System.Drawing.Size(96, 24)
        Me.BTN_DeleteDB.Text = "Delete Database"
        '
        'LBL_TargetDBFileName
        '
        Me.LBL_TargetDBFileName.Location = New System.Drawing.Point(432, 100)
        Me.LBL_TargetDBFileName.Name = "LBL_TargetDBFileName"
        Me.LBL_TargetDBFileName.Size = New System.Drawing.Size(316, 16)
        Me.LBL_TargetDBFileName.Text = ""
        '
        'LBL_TargetDBTitle
        '
        Me.LBL_TargetDBTitle.Location = New System.Drawing.Point(432, 118)
        Me.LBL_TargetDBTitle.Name = "LBL_TargetDBTitle"
        Me.LBL_TargetDBTitle.Size = New System.Drawing.Size(316, 16)
        Me.LBL_TargetDBTitle.Text = ""
        '
        'CMB_TargetSection
        '
        Me.CMB_TargetSection.Location = New System.Drawing.Point(432, 138)
        Me.CMB_TargetSection.Name = "CMB_TargetSection"
        Me.CMB_TargetSection.Size = New System.Drawing.Size(316, 21)
        '
        'LST_TargetDBItems
        '
        Me.LST_TargetDBItems.Location = New System.Drawing.Point(432, 164)
        Me.LST_TargetDBItems.Name = "LST_TargetDBItems"
        Me.LST_TargetDBItems.Size = New System.Drawing.Size(316, 200)
        '
        'BTN_SelTarget_All
        '
        Me.BTN_SelTarget_All.Location = New System.Drawing.Point(432, 370)
        Me.BTN_SelTarget_All.Name = "BTN_SelTarget_All"
        Me.BTN_SelTarget_All.Size = New System.Drawing.Size(60, 24)
        Me.BTN_SelTarget_All.Text = "All"
        '
        'BTN_SelTarget_None
        '
        Me.BTN_SelTarget_None.Location = New System.Drawing.Point(496, 370)
        Me.BTN_SelTarget_None.Name = "BTN_SelTarget_None"
        Me.BTN_SelTarget_None.Size = New System.Drawing.Size(60, 24)
        Me.BTN_SelTarget_None.Text = "None"
        '
        'BTN_SelTarget_Invert
        '
        Me.BTN_SelTarget_Invert.Location = New System.Drawing.Point(560, 370)
        Me.BTN_SelTarget_Invert.Name = "BTN_SelTarget_Invert"
        Me.BTN_SelTarget_Invert.Size = New System.Drawing.Size(60, 24)
        Me.BTN_SelTarget_Invert.Text = "Invert"
        '
        'BTN_DeleteTargetItem
        '
        Me.BTN_DeleteTargetItem.Location = New System.Drawing.Point(432, 398)
        Me.BTN_DeleteTargetItem.Name = "BTN_DeleteTargetItem"
        Me.BTN_DeleteTargetItem.Size = New System.Drawing.Size(100, 24)
        Me.BTN_DeleteTargetItem.Text = "Delete Items"
        '
        'BTN_DeleteSection
        '
        Me.BTN_DeleteSection.Location = New System.Drawing.Point(536, 398)
        Me.BTN_DeleteSection.Name = "BTN_DeleteSection"
        Me.BTN_DeleteSection.Size = New System.Drawing.Size(100, 24)
        Me.BTN_DeleteSection.Text = "Delete Section"
        '
        'TAB_Associations
        '
        Me.TAB_Associations.Name = "TAB_Associations"
        Me.TAB_Associations.Text = "Associations"
        '
        'BTN_Help
        '
        Me.BTN_Help.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.BTN_Help.Location = New System.Drawing.Point(582, 476)
        Me.BTN_Help.Name = "BTN_Help"
        Me.BTN_Help.Size = New System.Drawing.Size(84, 24)
        Me.BTN_Help.Text = "&Help"
        '
        'BTN_Close
        '
        Me.BTN_Close.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.BTN_Close.Location = New System.Drawing.Point(670, 476)
        Me.BTN_Close.Name = "BTN_Close"
        Me.BTN_Close.Size = New System.Drawing.Size(84, 24)
        Me.BTN_Close.Text = "&Close"
        '
        'DatabaseManagerForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(760, 506)
        Me.Controls.Add(Me.TAB_Databases)
        Me.Controls.Add(Me.BTN_Help)
        Me.Controls.Add(Me.BTN_Close)
        Me.Name = "DatabaseManagerForm"
        Me.Text = "Database Manager"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.CancelButton = Me.BTN_Close
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
