<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BatchManagerForm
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
    Public WithEvents BTN_Help As System.Windows.Forms.Button
    Public WithEvents CHK_CloseWindow As System.Windows.Forms.CheckBox
    Public WithEvents BTN_ClearList As System.Windows.Forms.Button
    Public WithEvents BTN_SaveListFile As System.Windows.Forms.Button
    Public WithEvents OPT_BatchRunType_Scenarios As System.Windows.Forms.RadioButton
    Public WithEvents OPT_BatchRunType_Models As System.Windows.Forms.RadioButton
    Public WithEvents FRM_BatchRunType As System.Windows.Forms.GroupBox
    Public WithEvents BTN_Add As System.Windows.Forms.Button
    Public WithEvents BTN_Remove As System.Windows.Forms.Button
    Public WithEvents BTN_LoadListFile As System.Windows.Forms.Button
    Public WithEvents CHK_PDFFile As System.Windows.Forms.CheckBox
    Public WithEvents BTN_PrintFormat As System.Windows.Forms.Button
    Public WithEvents CHK_Printer As System.Windows.Forms.CheckBox
    Public WithEvents CHK_File As System.Windows.Forms.CheckBox
    Public WithEvents FRM_PrintOptions As System.Windows.Forms.GroupBox
    Public WithEvents LST_Files As AFTListBox
    Public WithEvents BTN_Cancel As System.Windows.Forms.Button
    Public WithEvents BTN_Start As System.Windows.Forms.Button
    Public WithEvents IMG_AddFiles As System.Windows.Forms.PictureBox
    Public WithEvents IMG_AddScenario As System.Windows.Forms.PictureBox
    Public WithEvents LBL_ItemsToRun As System.Windows.Forms.Label
    Public WithEvents LBL_ListFile As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BatchManagerForm))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.BTN_ClearList = New System.Windows.Forms.Button()
        Me.BTN_SaveListFile = New System.Windows.Forms.Button()
        Me.BTN_Add = New System.Windows.Forms.Button()
        Me.BTN_Remove = New System.Windows.Forms.Button()
        Me.BTN_PrintFormat = New System.Windows.Forms.Button()
        Me.BTN_Help = New System.Windows.Forms.Button()
        Me.CHK_CloseWindow = New System.Windows.Forms.CheckBox()
        Me.FRM_BatchRunType = New System.Windows.Forms.GroupBox()
        Me.OPT_BatchRunType_AutoVariation = New System.Windows.Forms.RadioButton()
        Me.OPT_BatchRunType_Scenarios = New System.Windows.Forms.RadioButton()
        Me.OPT_BatchRunType_Models = New System.Windows.Forms.RadioButton()
        Me.BTN_LoadListFile = New System.Windows.Forms.Button()
        Me.FRM_PrintOptions = New System.Windows.Forms.GroupBox()
        Me.CHK_PDFFile = New System.Windows.Forms.CheckBox()
        Me.CHK_Printer = New System.Windows.Forms.CheckBox()
        Me.CHK_File = New System.Windows.Forms.CheckBox()
        Me.BTN_Cancel = New System.Windows.Forms.Button()
        Me.BTN_Start = New System.Windows.Forms.Button()
        Me.IMG_AddFiles = New System.Windows.Forms.PictureBox()
        Me.IMG_AddScenario = New System.Windows.Forms.PictureBox()
        Me.LBL_ItemsToRun = New System.Windows.Forms.Label()
        Me.LBL_ListFile = New System.Windows.Forms.Label()
        Me.LBL_ValveJctToVary = New System.Windows.Forms.Label()
        Me.LBL_ValveCvFullOpen = New System.Windows.Forms.Label()
        Me.LBL_ValveOpeningTime = New System.Windows.Forms.Label()
        Me.LBL_ValveClosingTime = New System.Windows.Forms.Label()
        Me.LBL_ValveDutyCycle = New System.Windows.Forms.Label()
        Me.TXT_ValveCvFullOpen = New System.Windows.Forms.TextBox()
        Me.TXT_ValveOpeningTime = New System.Windows.Forms.TextBox()
        Me.TXT_ValveClosingTime = New System.Windows.Forms.TextBox()
        Me.TXT_ValveDutyCycle = New System.Windows.Forms.TextBox()
        Me.FRM_CycleTime = New System.Windows.Forms.GroupBox()
        Me.TXT_ValveIncrementCycleTime = New System.Windows.Forms.TextBox()
        Me.TXT_ValveMaximumCycleTime = New System.Windows.Forms.TextBox()
        Me.TXT_ValveMinimumCycleTime = New System.Windows.Forms.TextBox()
        Me.LBL_ValveCycleInc = New System.Windows.Forms.Label()
        Me.LBL_ValveMaximumCycleTime = New System.Windows.Forms.Label()
        Me.LBL_ValveMinimumCycleTime = New System.Windows.Forms.Label()
        Me.LBL_ValveSteadyStateFlow = New System.Windows.Forms.Label()
        Me.TXT_ValveSteadyStateFlow = New System.Windows.Forms.TextBox()
        Me.LBL_ValveFlowArea = New System.Windows.Forms.Label()
        Me.TXT_ValveFlowArea = New System.Windows.Forms.TextBox()
        Me.TXT_ValvePerformanceStartTime = New System.Windows.Forms.TextBox()
        Me.LBL_ValvePerformanceStartTime = New System.Windows.Forms.Label()
        Me.FRM_ApplyMomentum = New System.Windows.Forms.GroupBox()
        Me.CHK_Momentum = New System.Windows.Forms.CheckBox()
        Me.CHK_Friction = New System.Windows.Forms.CheckBox()
        Me.LBL_AutoVaryValveCount = New System.Windows.Forms.Label()
        Me.LBL_ValvePhases = New System.Windows.Forms.Label()
        Me.LBL_Degrees = New System.Windows.Forms.Label()
        Me.LBL_PhaseFromValve1_1 = New System.Windows.Forms.Label()
        Me.LBL_ValveNumber_1 = New System.Windows.Forms.Label()
        Me.LBL_ValveNumber_2 = New System.Windows.Forms.Label()
        Me.LBL_ValveNumber_3 = New System.Windows.Forms.Label()
        Me.LBL_ValveNumber_4 = New System.Windows.Forms.Label()
        Me.LBL_ValveNumber_5 = New System.Windows.Forms.Label()
        Me.LBL_ValveNumber_6 = New System.Windows.Forms.Label()
        Me.chk_MultiScenario = New System.Windows.Forms.CheckBox()
        Me.cmb_MultiScenario = New CodeBase.AFTComboBox()
        Me.FRM_ExcelExport = New RENVEVIACheckedGroupBox()
        Me.CHK_ExportOnly = New System.Windows.Forms.CheckBox()
        Me.LBL_ExcelMemoryNote = New System.Windows.Forms.Label()
        Me.OPT_ExcelExportSeparateWorkbooks = New System.Windows.Forms.RadioButton()
        Me.OPT_ExcelExportSeparateSheets = New System.Windows.Forms.RadioButton()
        Me.CMB_NumberOfValves = New CodeBase.AFTComboBox()
        Me.CMB_PhaseFromValve1_6 = New CodeBase.AFTComboBox()
        Me.CMB_PhaseFromValve1_5 = New CodeBase.AFTComboBox()
        Me.CMB_PhaseFromValve1_4 = New CodeBase.AFTComboBox()
        Me.CMB_PhaseFromValve1_3 = New CodeBase.AFTComboBox()
        Me.CMB_PhaseFromValve1_2 = New CodeBase.AFTComboBox()
        Me.CMB_ValveJctToVary_6 = New CodeBase.AFTComboBox()
        Me.CMB_ValveJctToVary_5 = New CodeBase.AFTComboBox()
        Me.CMB_ValveJctToVary_4 = New CodeBase.AFTComboBox()
        Me.CMB_ValveJctToVary_3 = New CodeBase.AFTComboBox()
        Me.CMB_ValveJctToVary_2 = New CodeBase.AFTComboBox()
        Me.CMB_ValveFlowAreaUnits = New CodeBase.AFTComboBox()
        Me.CMB_ValveSteadyStateFlowUnits = New CodeBase.AFTComboBox()
        Me.CMB_ValveJctToVary_1 = New CodeBase.AFTComboBox()
        Me.LST_Files = New CodeBase.AFTListBox()
        Me.FRM_BatchRunType.SuspendLayout()
        Me.FRM_PrintOptions.SuspendLayout()
        CType(Me.IMG_AddFiles, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IMG_AddScenario, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FRM_CycleTime.SuspendLayout()
        Me.FRM_ApplyMomentum.SuspendLayout()
        Me.FRM_ExcelExport.SuspendLayout()
        Me.SuspendLayout()
        '
        'BTN_ClearList
        '
        Me.BTN_ClearList.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_ClearList.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_ClearList.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_ClearList.Image = My.Resources.Resources.aft16_Eraser
        Me.BTN_ClearList.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BTN_ClearList.Location = New System.Drawing.Point(375, 68)
        Me.BTN_ClearList.Name = "BTN_ClearList"
        Me.BTN_ClearList.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_ClearList.Size = New System.Drawing.Size(102, 36)
        Me.BTN_ClearList.TabIndex = 4
        Me.BTN_ClearList.Text = "&Clear List"
        Me.BTN_ClearList.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.BTN_ClearList, "Clears all items in batch list")
        Me.BTN_ClearList.UseVisualStyleBackColor = False
        '
        'BTN_SaveListFile
        '
        Me.BTN_SaveListFile.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SaveListFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SaveListFile.Enabled = False
        Me.BTN_SaveListFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SaveListFile.Image = My.Resources.Resources.aft16_Save_Tick
        Me.BTN_SaveListFile.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BTN_SaveListFile.Location = New System.Drawing.Point(266, 68)
        Me.BTN_SaveListFile.Name = "BTN_SaveListFile"
        Me.BTN_SaveListFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SaveListFile.Size = New System.Drawing.Size(103, 36)
        Me.BTN_SaveListFile.TabIndex = 3
        Me.BTN_SaveListFile.Text = "Sa&ve List To File..."
        Me.BTN_SaveListFile.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.BTN_SaveListFile, "Saves Project file list to file")
        Me.BTN_SaveListFile.UseVisualStyleBackColor = False
        '
        'BTN_Add
        '
        Me.BTN_Add.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Add.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Add.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Add.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BTN_Add.Location = New System.Drawing.Point(11, 68)
        Me.BTN_Add.Name = "BTN_Add"
        Me.BTN_Add.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Add.Size = New System.Drawing.Size(104, 36)
        Me.BTN_Add.TabIndex = 1
        Me.BTN_Add.Text = "&Add Scenarios..."
        Me.BTN_Add.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.BTN_Add, "Add scenarios to batch list")
        Me.BTN_Add.UseVisualStyleBackColor = False
        '
        'BTN_Remove
        '
        Me.BTN_Remove.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Remove.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Remove.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Remove.Image = My.Resources.Resources.aft16_Delete
        Me.BTN_Remove.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BTN_Remove.Location = New System.Drawing.Point(483, 68)
        Me.BTN_Remove.Name = "BTN_Remove"
        Me.BTN_Remove.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Remove.Size = New System.Drawing.Size(108, 36)
        Me.BTN_Remove.TabIndex = 5
        Me.BTN_Remove.Text = "Remove Selec&tions"
        Me.BTN_Remove.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.BTN_Remove, "Removes selected items from batch list")
        Me.BTN_Remove.UseVisualStyleBackColor = False
        '
        'BTN_PrintFormat
        '
        Me.BTN_PrintFormat.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_PrintFormat.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_PrintFormat.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_PrintFormat.Image = My.Resources.Resources.ti_tb_View_PrintFormatOutput
        Me.BTN_PrintFormat.Location = New System.Drawing.Point(171, 31)
        Me.BTN_PrintFormat.Name = "BTN_PrintFormat"
        Me.BTN_PrintFormat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_PrintFormat.Size = New System.Drawing.Size(23, 22)
        Me.BTN_PrintFormat.TabIndex = 1
        Me.BTN_PrintFormat.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.BTN_PrintFormat, "Output Contents")
        Me.BTN_PrintFormat.UseVisualStyleBackColor = False
        '
        'BTN_Help
        '
        Me.BTN_Help.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Help.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Help.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Help.Image = My.Resources.Resources.aft16_Help
        Me.BTN_Help.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_Help.Location = New System.Drawing.Point(405, 536)
        Me.BTN_Help.Name = "BTN_Help"
        Me.BTN_Help.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Help.Size = New System.Drawing.Size(89, 27)
        Me.BTN_Help.TabIndex = 12
        Me.BTN_Help.Text = "&Help"
        Me.BTN_Help.UseVisualStyleBackColor = False
        '
        'CHK_CloseWindow
        '
        Me.CHK_CloseWindow.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_CloseWindow.Checked = True
        Me.CHK_CloseWindow.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CHK_CloseWindow.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_CloseWindow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_CloseWindow.Location = New System.Drawing.Point(23, 540)
        Me.CHK_CloseWindow.Name = "CHK_CloseWindow"
        Me.CHK_CloseWindow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_CloseWindow.Size = New System.Drawing.Size(255, 20)
        Me.CHK_CloseWindow.TabIndex = 10
        Me.CHK_CloseWindow.Text = "Close &Window When Batch Run Is Finished"
        Me.CHK_CloseWindow.UseVisualStyleBackColor = False
        '
        'FRM_BatchRunType
        '
        Me.FRM_BatchRunType.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_BatchRunType.Controls.Add(Me.OPT_BatchRunType_AutoVariation)
        Me.FRM_BatchRunType.Controls.Add(Me.OPT_BatchRunType_Scenarios)
        Me.FRM_BatchRunType.Controls.Add(Me.OPT_BatchRunType_Models)
        Me.FRM_BatchRunType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_BatchRunType.Location = New System.Drawing.Point(11, 11)
        Me.FRM_BatchRunType.Name = "FRM_BatchRunType"
        Me.FRM_BatchRunType.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_BatchRunType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_BatchRunType.Size = New System.Drawing.Size(466, 47)
        Me.FRM_BatchRunType.TabIndex = 0
        Me.FRM_BatchRunType.TabStop = False
        Me.FRM_BatchRunType.Text = "Batch Run Type"
        '
        'OPT_BatchRunType_AutoVariation
        '
        Me.OPT_BatchRunType_AutoVariation.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_BatchRunType_AutoVariation.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_BatchRunType_AutoVariation.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_BatchRunType_AutoVariation.Location = New System.Drawing.Point(335, 19)
        Me.OPT_BatchRunType_AutoVariation.Name = "OPT_BatchRunType_AutoVariation"
        Me.OPT_BatchRunType_AutoVariation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_BatchRunType_AutoVariation.Size = New System.Drawing.Size(118, 19)
        Me.OPT_BatchRunType_AutoVariation.TabIndex = 2
        Me.OPT_BatchRunType_AutoVariation.TabStop = True
        Me.OPT_BatchRunType_AutoVariation.Tag = "2"
        Me.OPT_BatchRunType_AutoVariation.Text = "Automatic &Variation"
        Me.OPT_BatchRunType_AutoVariation.UseVisualStyleBackColor = False
        Me.OPT_BatchRunType_AutoVariation.Visible = False
        '
        'OPT_BatchRunType_Scenarios
        '
        Me.OPT_BatchRunType_Scenarios.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_BatchRunType_Scenarios.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_BatchRunType_Scenarios.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_BatchRunType_Scenarios.Location = New System.Drawing.Point(12, 19)
        Me.OPT_BatchRunType_Scenarios.Name = "OPT_BatchRunType_Scenarios"
        Me.OPT_BatchRunType_Scenarios.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_BatchRunType_Scenarios.Size = New System.Drawing.Size(156, 19)
        Me.OPT_BatchRunType_Scenarios.TabIndex = 0
        Me.OPT_BatchRunType_Scenarios.TabStop = True
        Me.OPT_BatchRunType_Scenarios.Tag = "0"
        Me.OPT_BatchRunType_Scenarios.Text = "Sc&enarios In Current Model"
        Me.OPT_BatchRunType_Scenarios.UseVisualStyleBackColor = False
        '
        'OPT_BatchRunType_Models
        '
        Me.OPT_BatchRunType_Models.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_BatchRunType_Models.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_BatchRunType_Models.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_BatchRunType_Models.Location = New System.Drawing.Point(183, 19)
        Me.OPT_BatchRunType_Models.Name = "OPT_BatchRunType_Models"
        Me.OPT_BatchRunType_Models.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_BatchRunType_Models.Size = New System.Drawing.Size(156, 19)
        Me.OPT_BatchRunType_Models.TabIndex = 1
        Me.OPT_BatchRunType_Models.TabStop = True
        Me.OPT_BatchRunType_Models.Tag = "1"
        Me.OPT_BatchRunType_Models.Text = "&Models in Different Files"
        Me.OPT_BatchRunType_Models.UseVisualStyleBackColor = False
        '
        'BTN_LoadListFile
        '
        Me.BTN_LoadListFile.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_LoadListFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_LoadListFile.Enabled = False
        Me.BTN_LoadListFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_LoadListFile.Image = CType(resources.GetObject("BTN_LoadListFile.Image"), System.Drawing.Image)
        Me.BTN_LoadListFile.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BTN_LoadListFile.Location = New System.Drawing.Point(122, 68)
        Me.BTN_LoadListFile.Name = "BTN_LoadListFile"
        Me.BTN_LoadListFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_LoadListFile.Size = New System.Drawing.Size(137, 36)
        Me.BTN_LoadListFile.TabIndex = 2
        Me.BTN_LoadListFile.Text = "&Load Existing Batch File..."
        Me.BTN_LoadListFile.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BTN_LoadListFile.UseVisualStyleBackColor = False
        '
        'FRM_PrintOptions
        '
        Me.FRM_PrintOptions.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_PrintOptions.Controls.Add(Me.CHK_PDFFile)
        Me.FRM_PrintOptions.Controls.Add(Me.BTN_PrintFormat)
        Me.FRM_PrintOptions.Controls.Add(Me.CHK_Printer)
        Me.FRM_PrintOptions.Controls.Add(Me.CHK_File)
        Me.FRM_PrintOptions.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_PrintOptions.Location = New System.Drawing.Point(11, 457)
        Me.FRM_PrintOptions.Name = "FRM_PrintOptions"
        Me.FRM_PrintOptions.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_PrintOptions.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_PrintOptions.Size = New System.Drawing.Size(168, 71)
        Me.FRM_PrintOptions.TabIndex = 9
        Me.FRM_PrintOptions.TabStop = False
        Me.FRM_PrintOptions.Text = "Output Options"
        '
        'CHK_PDFFile
        '
        Me.CHK_PDFFile.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_PDFFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_PDFFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_PDFFile.Location = New System.Drawing.Point(12, 22)
        Me.CHK_PDFFile.Name = "CHK_PDFFile"
        Me.CHK_PDFFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_PDFFile.Size = New System.Drawing.Size(143, 17)
        Me.CHK_PDFFile.TabIndex = 0
        Me.CHK_PDFFile.Text = "Save All Results to P&DF"
        Me.CHK_PDFFile.UseVisualStyleBackColor = False
        '
        'CHK_Printer
        '
        Me.CHK_Printer.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_Printer.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_Printer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_Printer.Location = New System.Drawing.Point(153, 55)
        Me.CHK_Printer.Name = "CHK_Printer"
        Me.CHK_Printer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_Printer.Size = New System.Drawing.Size(150, 17)
        Me.CHK_Printer.TabIndex = 3
        Me.CHK_Printer.Text = "Send All Results to &Printer"
        Me.CHK_Printer.UseVisualStyleBackColor = False
        Me.CHK_Printer.Visible = False
        '
        'CHK_File
        '
        Me.CHK_File.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_File.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_File.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_File.Location = New System.Drawing.Point(12, 46)
        Me.CHK_File.Name = "CHK_File"
        Me.CHK_File.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_File.Size = New System.Drawing.Size(143, 17)
        Me.CHK_File.TabIndex = 2
        Me.CHK_File.Text = "Save All Results to &File"
        Me.CHK_File.UseVisualStyleBackColor = False
        '
        'BTN_Cancel
        '
        Me.BTN_Cancel.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Cancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BTN_Cancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Cancel.Image = My.Resources.Resources.aft16_db_cancel_2
        Me.BTN_Cancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_Cancel.Location = New System.Drawing.Point(501, 536)
        Me.BTN_Cancel.Name = "BTN_Cancel"
        Me.BTN_Cancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Cancel.Size = New System.Drawing.Size(89, 27)
        Me.BTN_Cancel.TabIndex = 13
        Me.BTN_Cancel.Text = "     Cancel"
        Me.BTN_Cancel.UseVisualStyleBackColor = False
        '
        'BTN_Start
        '
        Me.BTN_Start.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Start.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Start.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Start.Image = My.Resources.Resources.aft16_check
        Me.BTN_Start.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_Start.Location = New System.Drawing.Point(308, 536)
        Me.BTN_Start.Name = "BTN_Start"
        Me.BTN_Start.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Start.Size = New System.Drawing.Size(89, 27)
        Me.BTN_Start.TabIndex = 11
        Me.BTN_Start.Text = "     &Start Run"
        Me.BTN_Start.UseVisualStyleBackColor = False
        '
        'IMG_AddFiles
        '
        Me.IMG_AddFiles.Cursor = System.Windows.Forms.Cursors.Default
        Me.IMG_AddFiles.Image = CType(resources.GetObject("IMG_AddFiles.Image"), System.Drawing.Image)
        Me.IMG_AddFiles.Location = New System.Drawing.Point(563, 6)
        Me.IMG_AddFiles.Name = "IMG_AddFiles"
        Me.IMG_AddFiles.Size = New System.Drawing.Size(16, 15)
        Me.IMG_AddFiles.TabIndex = 20
        Me.IMG_AddFiles.TabStop = False
        Me.IMG_AddFiles.Visible = False
        '
        'IMG_AddScenario
        '
        Me.IMG_AddScenario.Cursor = System.Windows.Forms.Cursors.Default
        Me.IMG_AddScenario.Image = CType(resources.GetObject("IMG_AddScenario.Image"), System.Drawing.Image)
        Me.IMG_AddScenario.Location = New System.Drawing.Point(539, 6)
        Me.IMG_AddScenario.Name = "IMG_AddScenario"
        Me.IMG_AddScenario.Size = New System.Drawing.Size(16, 15)
        Me.IMG_AddScenario.TabIndex = 21
        Me.IMG_AddScenario.TabStop = False
        Me.IMG_AddScenario.Visible = False
        '
        'LBL_ItemsToRun
        '
        Me.LBL_ItemsToRun.BackColor = System.Drawing.Color.Transparent
        Me.LBL_ItemsToRun.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_ItemsToRun.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_ItemsToRun.Location = New System.Drawing.Point(11, 110)
        Me.LBL_ItemsToRun.Name = "LBL_ItemsToRun"
        Me.LBL_ItemsToRun.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_ItemsToRun.Size = New System.Drawing.Size(128, 17)
        Me.LBL_ItemsToRun.TabIndex = 6
        Me.LBL_ItemsToRun.Text = "Scena&rios to Run:"
        '
        'LBL_ListFile
        '
        Me.LBL_ListFile.BackColor = System.Drawing.Color.Transparent
        Me.LBL_ListFile.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LBL_ListFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_ListFile.Enabled = False
        Me.LBL_ListFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_ListFile.Location = New System.Drawing.Point(11, 316)
        Me.LBL_ListFile.Name = "LBL_ListFile"
        Me.LBL_ListFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_ListFile.Size = New System.Drawing.Size(579, 31)
        Me.LBL_ListFile.TabIndex = 8
        Me.LBL_ListFile.Text = "Batch List File:"
        '
        'LBL_ValveJctToVary
        '
        Me.LBL_ValveJctToVary.AutoSize = True
        Me.LBL_ValveJctToVary.Location = New System.Drawing.Point(1018, 196)
        Me.LBL_ValveJctToVary.Name = "LBL_ValveJctToVary"
        Me.LBL_ValveJctToVary.Size = New System.Drawing.Size(116, 13)
        Me.LBL_ValveJctToVary.TabIndex = 34
        Me.LBL_ValveJctToVary.Text = "Valve Junction to Vary:"
        '
        'LBL_ValveCvFullOpen
        '
        Me.LBL_ValveCvFullOpen.AutoSize = True
        Me.LBL_ValveCvFullOpen.Location = New System.Drawing.Point(616, 140)
        Me.LBL_ValveCvFullOpen.Name = "LBL_ValveCvFullOpen"
        Me.LBL_ValveCvFullOpen.Size = New System.Drawing.Size(101, 13)
        Me.LBL_ValveCvFullOpen.TabIndex = 14
        Me.LBL_ValveCvFullOpen.Text = "Valve Full Open Cv:"
        '
        'LBL_ValveOpeningTime
        '
        Me.LBL_ValveOpeningTime.AutoSize = True
        Me.LBL_ValveOpeningTime.Location = New System.Drawing.Point(616, 166)
        Me.LBL_ValveOpeningTime.Name = "LBL_ValveOpeningTime"
        Me.LBL_ValveOpeningTime.Size = New System.Drawing.Size(128, 13)
        Me.LBL_ValveOpeningTime.TabIndex = 16
        Me.LBL_ValveOpeningTime.Text = "Valve Opening Time (ms):"
        '
        'LBL_ValveClosingTime
        '
        Me.LBL_ValveClosingTime.AutoSize = True
        Me.LBL_ValveClosingTime.Location = New System.Drawing.Point(616, 192)
        Me.LBL_ValveClosingTime.Name = "LBL_ValveClosingTime"
        Me.LBL_ValveClosingTime.Size = New System.Drawing.Size(122, 13)
        Me.LBL_ValveClosingTime.TabIndex = 18
        Me.LBL_ValveClosingTime.Text = "Valve Closing Time (ms):"
        '
        'LBL_ValveDutyCycle
        '
        Me.LBL_ValveDutyCycle.AutoSize = True
        Me.LBL_ValveDutyCycle.Location = New System.Drawing.Point(616, 218)
        Me.LBL_ValveDutyCycle.Name = "LBL_ValveDutyCycle"
        Me.LBL_ValveDutyCycle.Size = New System.Drawing.Size(108, 13)
        Me.LBL_ValveDutyCycle.TabIndex = 20
        Me.LBL_ValveDutyCycle.Text = "Valve Duty Cycle (%):"
        '
        'TXT_ValveCvFullOpen
        '
        Me.TXT_ValveCvFullOpen.Location = New System.Drawing.Point(754, 137)
        Me.TXT_ValveCvFullOpen.Name = "TXT_ValveCvFullOpen"
        Me.TXT_ValveCvFullOpen.Size = New System.Drawing.Size(75, 20)
        Me.TXT_ValveCvFullOpen.TabIndex = 15
        '
        'TXT_ValveOpeningTime
        '
        Me.TXT_ValveOpeningTime.Location = New System.Drawing.Point(754, 163)
        Me.TXT_ValveOpeningTime.Name = "TXT_ValveOpeningTime"
        Me.TXT_ValveOpeningTime.Size = New System.Drawing.Size(75, 20)
        Me.TXT_ValveOpeningTime.TabIndex = 17
        '
        'TXT_ValveClosingTime
        '
        Me.TXT_ValveClosingTime.Location = New System.Drawing.Point(754, 189)
        Me.TXT_ValveClosingTime.Name = "TXT_ValveClosingTime"
        Me.TXT_ValveClosingTime.Size = New System.Drawing.Size(75, 20)
        Me.TXT_ValveClosingTime.TabIndex = 19
        '
        'TXT_ValveDutyCycle
        '
        Me.TXT_ValveDutyCycle.Location = New System.Drawing.Point(754, 215)
        Me.TXT_ValveDutyCycle.Name = "TXT_ValveDutyCycle"
        Me.TXT_ValveDutyCycle.Size = New System.Drawing.Size(75, 20)
        Me.TXT_ValveDutyCycle.TabIndex = 21
        '
        'FRM_CycleTime
        '
        Me.FRM_CycleTime.Controls.Add(Me.TXT_ValveIncrementCycleTime)
        Me.FRM_CycleTime.Controls.Add(Me.TXT_ValveMaximumCycleTime)
        Me.FRM_CycleTime.Controls.Add(Me.TXT_ValveMinimumCycleTime)
        Me.FRM_CycleTime.Controls.Add(Me.LBL_ValveCycleInc)
        Me.FRM_CycleTime.Controls.Add(Me.LBL_ValveMaximumCycleTime)
        Me.FRM_CycleTime.Controls.Add(Me.LBL_ValveMinimumCycleTime)
        Me.FRM_CycleTime.Location = New System.Drawing.Point(619, 241)
        Me.FRM_CycleTime.Name = "FRM_CycleTime"
        Me.FRM_CycleTime.Size = New System.Drawing.Size(196, 100)
        Me.FRM_CycleTime.TabIndex = 22
        Me.FRM_CycleTime.TabStop = False
        Me.FRM_CycleTime.Text = "Cycle Time Search"
        '
        'TXT_ValveIncrementCycleTime
        '
        Me.TXT_ValveIncrementCycleTime.Location = New System.Drawing.Point(105, 73)
        Me.TXT_ValveIncrementCycleTime.Name = "TXT_ValveIncrementCycleTime"
        Me.TXT_ValveIncrementCycleTime.Size = New System.Drawing.Size(74, 20)
        Me.TXT_ValveIncrementCycleTime.TabIndex = 5
        '
        'TXT_ValveMaximumCycleTime
        '
        Me.TXT_ValveMaximumCycleTime.Location = New System.Drawing.Point(105, 47)
        Me.TXT_ValveMaximumCycleTime.Name = "TXT_ValveMaximumCycleTime"
        Me.TXT_ValveMaximumCycleTime.Size = New System.Drawing.Size(74, 20)
        Me.TXT_ValveMaximumCycleTime.TabIndex = 3
        '
        'TXT_ValveMinimumCycleTime
        '
        Me.TXT_ValveMinimumCycleTime.Location = New System.Drawing.Point(105, 21)
        Me.TXT_ValveMinimumCycleTime.Name = "TXT_ValveMinimumCycleTime"
        Me.TXT_ValveMinimumCycleTime.Size = New System.Drawing.Size(74, 20)
        Me.TXT_ValveMinimumCycleTime.TabIndex = 1
        '
        'LBL_ValveCycleInc
        '
        Me.LBL_ValveCycleInc.AutoSize = True
        Me.LBL_ValveCycleInc.Location = New System.Drawing.Point(16, 76)
        Me.LBL_ValveCycleInc.Name = "LBL_ValveCycleInc"
        Me.LBL_ValveCycleInc.Size = New System.Drawing.Size(79, 13)
        Me.LBL_ValveCycleInc.TabIndex = 4
        Me.LBL_ValveCycleInc.Text = "Increment (ms):"
        '
        'LBL_ValveMaximumCycleTime
        '
        Me.LBL_ValveMaximumCycleTime.AutoSize = True
        Me.LBL_ValveMaximumCycleTime.Location = New System.Drawing.Point(16, 50)
        Me.LBL_ValveMaximumCycleTime.Name = "LBL_ValveMaximumCycleTime"
        Me.LBL_ValveMaximumCycleTime.Size = New System.Drawing.Size(76, 13)
        Me.LBL_ValveMaximumCycleTime.TabIndex = 2
        Me.LBL_ValveMaximumCycleTime.Text = "Maximum (ms):"
        '
        'LBL_ValveMinimumCycleTime
        '
        Me.LBL_ValveMinimumCycleTime.AutoSize = True
        Me.LBL_ValveMinimumCycleTime.Location = New System.Drawing.Point(16, 24)
        Me.LBL_ValveMinimumCycleTime.Name = "LBL_ValveMinimumCycleTime"
        Me.LBL_ValveMinimumCycleTime.Size = New System.Drawing.Size(73, 13)
        Me.LBL_ValveMinimumCycleTime.TabIndex = 0
        Me.LBL_ValveMinimumCycleTime.Text = "Minimum (ms):"
        '
        'LBL_ValveSteadyStateFlow
        '
        Me.LBL_ValveSteadyStateFlow.Location = New System.Drawing.Point(616, 351)
        Me.LBL_ValveSteadyStateFlow.Name = "LBL_ValveSteadyStateFlow"
        Me.LBL_ValveSteadyStateFlow.Size = New System.Drawing.Size(171, 29)
        Me.LBL_ValveSteadyStateFlow.TabIndex = 24
        Me.LBL_ValveSteadyStateFlow.Text = "Steady-State Volumetric Flowrate (Valve Full Open):"
        '
        'TXT_ValveSteadyStateFlow
        '
        Me.TXT_ValveSteadyStateFlow.Location = New System.Drawing.Point(793, 354)
        Me.TXT_ValveSteadyStateFlow.Name = "TXT_ValveSteadyStateFlow"
        Me.TXT_ValveSteadyStateFlow.Size = New System.Drawing.Size(74, 20)
        Me.TXT_ValveSteadyStateFlow.TabIndex = 25
        '
        'LBL_ValveFlowArea
        '
        Me.LBL_ValveFlowArea.AutoSize = True
        Me.LBL_ValveFlowArea.Location = New System.Drawing.Point(616, 382)
        Me.LBL_ValveFlowArea.Name = "LBL_ValveFlowArea"
        Me.LBL_ValveFlowArea.Size = New System.Drawing.Size(116, 13)
        Me.LBL_ValveFlowArea.TabIndex = 27
        Me.LBL_ValveFlowArea.Text = "Valve Flow Area (CdA):"
        '
        'TXT_ValveFlowArea
        '
        Me.TXT_ValveFlowArea.Location = New System.Drawing.Point(793, 380)
        Me.TXT_ValveFlowArea.Name = "TXT_ValveFlowArea"
        Me.TXT_ValveFlowArea.Size = New System.Drawing.Size(74, 20)
        Me.TXT_ValveFlowArea.TabIndex = 28
        '
        'TXT_ValvePerformanceStartTime
        '
        Me.TXT_ValvePerformanceStartTime.Location = New System.Drawing.Point(793, 404)
        Me.TXT_ValvePerformanceStartTime.Name = "TXT_ValvePerformanceStartTime"
        Me.TXT_ValvePerformanceStartTime.Size = New System.Drawing.Size(74, 20)
        Me.TXT_ValvePerformanceStartTime.TabIndex = 31
        '
        'LBL_ValvePerformanceStartTime
        '
        Me.LBL_ValvePerformanceStartTime.Location = New System.Drawing.Point(616, 401)
        Me.LBL_ValvePerformanceStartTime.Name = "LBL_ValvePerformanceStartTime"
        Me.LBL_ValvePerformanceStartTime.Size = New System.Drawing.Size(171, 29)
        Me.LBL_ValvePerformanceStartTime.TabIndex = 30
        Me.LBL_ValvePerformanceStartTime.Text = "Valve Performance Calc Start Time (sec):"
        '
        'FRM_ApplyMomentum
        '
        Me.FRM_ApplyMomentum.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_ApplyMomentum.Controls.Add(Me.CHK_Momentum)
        Me.FRM_ApplyMomentum.Controls.Add(Me.CHK_Friction)
        Me.FRM_ApplyMomentum.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_ApplyMomentum.Location = New System.Drawing.Point(821, 241)
        Me.FRM_ApplyMomentum.Name = "FRM_ApplyMomentum"
        Me.FRM_ApplyMomentum.Padding = New System.Windows.Forms.Padding(4)
        Me.FRM_ApplyMomentum.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_ApplyMomentum.Size = New System.Drawing.Size(155, 100)
        Me.FRM_ApplyMomentum.TabIndex = 23
        Me.FRM_ApplyMomentum.TabStop = False
        Me.FRM_ApplyMomentum.Text = "Force Balance Components"
        '
        'CHK_Momentum
        '
        Me.CHK_Momentum.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_Momentum.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_Momentum.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_Momentum.Location = New System.Drawing.Point(12, 25)
        Me.CHK_Momentum.Name = "CHK_Momentum"
        Me.CHK_Momentum.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_Momentum.Size = New System.Drawing.Size(121, 19)
        Me.CHK_Momentum.TabIndex = 0
        Me.CHK_Momentum.Text = "Include Momentum"
        Me.CHK_Momentum.UseVisualStyleBackColor = False
        '
        'CHK_Friction
        '
        Me.CHK_Friction.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_Friction.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_Friction.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_Friction.Location = New System.Drawing.Point(12, 47)
        Me.CHK_Friction.Name = "CHK_Friction"
        Me.CHK_Friction.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_Friction.Size = New System.Drawing.Size(121, 19)
        Me.CHK_Friction.TabIndex = 1
        Me.CHK_Friction.Text = "Include Friction"
        Me.CHK_Friction.UseVisualStyleBackColor = False
        '
        'LBL_AutoVaryValveCount
        '
        Me.LBL_AutoVaryValveCount.AutoSize = True
        Me.LBL_AutoVaryValveCount.Location = New System.Drawing.Point(1018, 138)
        Me.LBL_AutoVaryValveCount.Name = "LBL_AutoVaryValveCount"
        Me.LBL_AutoVaryValveCount.Size = New System.Drawing.Size(138, 13)
        Me.LBL_AutoVaryValveCount.TabIndex = 32
        Me.LBL_AutoVaryValveCount.Text = "Number of Transient Valves"
        '
        'LBL_ValvePhases
        '
        Me.LBL_ValvePhases.AutoSize = True
        Me.LBL_ValvePhases.Location = New System.Drawing.Point(1276, 184)
        Me.LBL_ValvePhases.Name = "LBL_ValvePhases"
        Me.LBL_ValvePhases.Size = New System.Drawing.Size(111, 13)
        Me.LBL_ValvePhases.TabIndex = 47
        Me.LBL_ValvePhases.Text = "Phases from Valve #1"
        '
        'LBL_Degrees
        '
        Me.LBL_Degrees.AutoSize = True
        Me.LBL_Degrees.Location = New System.Drawing.Point(1276, 197)
        Me.LBL_Degrees.Name = "LBL_Degrees"
        Me.LBL_Degrees.Size = New System.Drawing.Size(51, 13)
        Me.LBL_Degrees.TabIndex = 48
        Me.LBL_Degrees.Text = "(degrees)"
        '
        'LBL_PhaseFromValve1_1
        '
        Me.LBL_PhaseFromValve1_1.AutoSize = True
        Me.LBL_PhaseFromValve1_1.Location = New System.Drawing.Point(1288, 221)
        Me.LBL_PhaseFromValve1_1.Name = "LBL_PhaseFromValve1_1"
        Me.LBL_PhaseFromValve1_1.Size = New System.Drawing.Size(27, 13)
        Me.LBL_PhaseFromValve1_1.TabIndex = 49
        Me.LBL_PhaseFromValve1_1.Text = "N/A"
        '
        'LBL_ValveNumber_1
        '
        Me.LBL_ValveNumber_1.AutoSize = True
        Me.LBL_ValveNumber_1.Location = New System.Drawing.Point(1002, 222)
        Me.LBL_ValveNumber_1.Name = "LBL_ValveNumber_1"
        Me.LBL_ValveNumber_1.Size = New System.Drawing.Size(13, 13)
        Me.LBL_ValveNumber_1.TabIndex = 35
        Me.LBL_ValveNumber_1.Text = "1"
        '
        'LBL_ValveNumber_2
        '
        Me.LBL_ValveNumber_2.AutoSize = True
        Me.LBL_ValveNumber_2.Location = New System.Drawing.Point(1002, 248)
        Me.LBL_ValveNumber_2.Name = "LBL_ValveNumber_2"
        Me.LBL_ValveNumber_2.Size = New System.Drawing.Size(13, 13)
        Me.LBL_ValveNumber_2.TabIndex = 37
        Me.LBL_ValveNumber_2.Text = "2"
        '
        'LBL_ValveNumber_3
        '
        Me.LBL_ValveNumber_3.AutoSize = True
        Me.LBL_ValveNumber_3.Location = New System.Drawing.Point(1002, 274)
        Me.LBL_ValveNumber_3.Name = "LBL_ValveNumber_3"
        Me.LBL_ValveNumber_3.Size = New System.Drawing.Size(13, 13)
        Me.LBL_ValveNumber_3.TabIndex = 39
        Me.LBL_ValveNumber_3.Text = "3"
        '
        'LBL_ValveNumber_4
        '
        Me.LBL_ValveNumber_4.AutoSize = True
        Me.LBL_ValveNumber_4.Location = New System.Drawing.Point(1002, 300)
        Me.LBL_ValveNumber_4.Name = "LBL_ValveNumber_4"
        Me.LBL_ValveNumber_4.Size = New System.Drawing.Size(13, 13)
        Me.LBL_ValveNumber_4.TabIndex = 41
        Me.LBL_ValveNumber_4.Text = "4"
        '
        'LBL_ValveNumber_5
        '
        Me.LBL_ValveNumber_5.AutoSize = True
        Me.LBL_ValveNumber_5.Location = New System.Drawing.Point(1002, 328)
        Me.LBL_ValveNumber_5.Name = "LBL_ValveNumber_5"
        Me.LBL_ValveNumber_5.Size = New System.Drawing.Size(13, 13)
        Me.LBL_ValveNumber_5.TabIndex = 43
        Me.LBL_ValveNumber_5.Text = "5"
        '
        'LBL_ValveNumber_6
        '
        Me.LBL_ValveNumber_6.AutoSize = True
        Me.LBL_ValveNumber_6.Location = New System.Drawing.Point(1002, 357)
        Me.LBL_ValveNumber_6.Name = "LBL_ValveNumber_6"
        Me.LBL_ValveNumber_6.Size = New System.Drawing.Size(13, 13)
        Me.LBL_ValveNumber_6.TabIndex = 45
        Me.LBL_ValveNumber_6.Text = "6"
        '
        'chk_MultiScenario
        '
        Me.chk_MultiScenario.AutoSize = True
        Me.chk_MultiScenario.Location = New System.Drawing.Point(312, 467)
        Me.chk_MultiScenario.Name = "chk_MultiScenario"
        Me.chk_MultiScenario.Size = New System.Drawing.Size(272, 17)
        Me.chk_MultiScenario.TabIndex = 59
        Me.chk_MultiScenario.Text = "Create Mutli-scenario Pump V System Graphs Using:"
        Me.chk_MultiScenario.UseVisualStyleBackColor = True
        '
        'cmb_MultiScenario
        '
        Me.cmb_MultiScenario.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_MultiScenario.Enabled = False
        Me.cmb_MultiScenario.FormattingEnabled = True
        Me.cmb_MultiScenario.Location = New System.Drawing.Point(332, 487)
        Me.cmb_MultiScenario.Name = "cmb_MultiScenario"
        Me.cmb_MultiScenario.Size = New System.Drawing.Size(258, 21)
        Me.cmb_MultiScenario.TabIndex = 58
        '
        'FRM_ExcelExport
        '
        Me.FRM_ExcelExport.RENVEVIALineColor = System.Drawing.Color.LightGray
        Me.FRM_ExcelExport.RENVEVIAText = "Save Using Excel Export Manager"
        Me.FRM_ExcelExport.Controls.Add(Me.CHK_ExportOnly)
        Me.FRM_ExcelExport.Controls.Add(Me.LBL_ExcelMemoryNote)
        Me.FRM_ExcelExport.Controls.Add(Me.OPT_ExcelExportSeparateWorkbooks)
        Me.FRM_ExcelExport.Controls.Add(Me.OPT_ExcelExportSeparateSheets)
        Me.FRM_ExcelExport.Location = New System.Drawing.Point(11, 353)
        Me.FRM_ExcelExport.Name = "FRM_ExcelExport"
        Me.FRM_ExcelExport.Size = New System.Drawing.Size(579, 92)
        Me.FRM_ExcelExport.TabIndex = 56
        '
        'CHK_ExportOnly
        '
        Me.CHK_ExportOnly.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_ExportOnly.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_ExportOnly.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_ExportOnly.Location = New System.Drawing.Point(420, 25)
        Me.CHK_ExportOnly.Name = "CHK_ExportOnly"
        Me.CHK_ExportOnly.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_ExportOnly.Size = New System.Drawing.Size(148, 20)
        Me.CHK_ExportOnly.TabIndex = 29
        Me.CHK_ExportOnly.Text = "Export Only (Do Not Run)"
        Me.CHK_ExportOnly.UseVisualStyleBackColor = False
        '
        'LBL_ExcelMemoryNote
        '
        Me.LBL_ExcelMemoryNote.BackColor = System.Drawing.Color.Transparent
        Me.LBL_ExcelMemoryNote.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_ExcelMemoryNote.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LBL_ExcelMemoryNote.Location = New System.Drawing.Point(10, 72)
        Me.LBL_ExcelMemoryNote.Name = "LBL_ExcelMemoryNote"
        Me.LBL_ExcelMemoryNote.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_ExcelMemoryNote.Size = New System.Drawing.Size(562, 19)
        Me.LBL_ExcelMemoryNote.TabIndex = 28
        Me.LBL_ExcelMemoryNote.Text = "Maximum Excel Sheets are dependent on memory available."
        Me.LBL_ExcelMemoryNote.Visible = False
        '
        'OPT_ExcelExportSeparateWorkbooks
        '
        Me.OPT_ExcelExportSeparateWorkbooks.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_ExcelExportSeparateWorkbooks.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_ExcelExportSeparateWorkbooks.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_ExcelExportSeparateWorkbooks.Location = New System.Drawing.Point(12, 48)
        Me.OPT_ExcelExportSeparateWorkbooks.Name = "OPT_ExcelExportSeparateWorkbooks"
        Me.OPT_ExcelExportSeparateWorkbooks.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_ExcelExportSeparateWorkbooks.Size = New System.Drawing.Size(236, 19)
        Me.OPT_ExcelExportSeparateWorkbooks.TabIndex = 27
        Me.OPT_ExcelExportSeparateWorkbooks.TabStop = True
        Me.OPT_ExcelExportSeparateWorkbooks.Tag = "0"
        Me.OPT_ExcelExportSeparateWorkbooks.Text = "Save Scenarios to Separate Workbooks"
        Me.OPT_ExcelExportSeparateWorkbooks.UseVisualStyleBackColor = False
        '
        'OPT_ExcelExportSeparateSheets
        '
        Me.OPT_ExcelExportSeparateSheets.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_ExcelExportSeparateSheets.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_ExcelExportSeparateSheets.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_ExcelExportSeparateSheets.Location = New System.Drawing.Point(12, 26)
        Me.OPT_ExcelExportSeparateSheets.Name = "OPT_ExcelExportSeparateSheets"
        Me.OPT_ExcelExportSeparateSheets.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_ExcelExportSeparateSheets.Size = New System.Drawing.Size(207, 19)
        Me.OPT_ExcelExportSeparateSheets.TabIndex = 26
        Me.OPT_ExcelExportSeparateSheets.TabStop = True
        Me.OPT_ExcelExportSeparateSheets.Tag = "0"
        Me.OPT_ExcelExportSeparateSheets.Text = "Save Scenarios to Separate Sheets"
        Me.OPT_ExcelExportSeparateSheets.UseVisualStyleBackColor = False
        '
        'CMB_NumberOfValves
        '
        Me.CMB_NumberOfValves.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_NumberOfValves.FormattingEnabled = True
        Me.CMB_NumberOfValves.Location = New System.Drawing.Point(1181, 135)
        Me.CMB_NumberOfValves.Name = "CMB_NumberOfValves"
        Me.CMB_NumberOfValves.Size = New System.Drawing.Size(80, 21)
        Me.CMB_NumberOfValves.TabIndex = 33
        '
        'CMB_PhaseFromValve1_6
        '
        Me.CMB_PhaseFromValve1_6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_PhaseFromValve1_6.FormattingEnabled = True
        Me.CMB_PhaseFromValve1_6.Location = New System.Drawing.Point(1287, 351)
        Me.CMB_PhaseFromValve1_6.Name = "CMB_PhaseFromValve1_6"
        Me.CMB_PhaseFromValve1_6.Size = New System.Drawing.Size(80, 21)
        Me.CMB_PhaseFromValve1_6.TabIndex = 54
        '
        'CMB_PhaseFromValve1_5
        '
        Me.CMB_PhaseFromValve1_5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_PhaseFromValve1_5.FormattingEnabled = True
        Me.CMB_PhaseFromValve1_5.Location = New System.Drawing.Point(1287, 324)
        Me.CMB_PhaseFromValve1_5.Name = "CMB_PhaseFromValve1_5"
        Me.CMB_PhaseFromValve1_5.Size = New System.Drawing.Size(80, 21)
        Me.CMB_PhaseFromValve1_5.TabIndex = 53
        '
        'CMB_PhaseFromValve1_4
        '
        Me.CMB_PhaseFromValve1_4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_PhaseFromValve1_4.FormattingEnabled = True
        Me.CMB_PhaseFromValve1_4.Location = New System.Drawing.Point(1287, 297)
        Me.CMB_PhaseFromValve1_4.Name = "CMB_PhaseFromValve1_4"
        Me.CMB_PhaseFromValve1_4.Size = New System.Drawing.Size(80, 21)
        Me.CMB_PhaseFromValve1_4.TabIndex = 52
        '
        'CMB_PhaseFromValve1_3
        '
        Me.CMB_PhaseFromValve1_3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_PhaseFromValve1_3.FormattingEnabled = True
        Me.CMB_PhaseFromValve1_3.Location = New System.Drawing.Point(1287, 271)
        Me.CMB_PhaseFromValve1_3.Name = "CMB_PhaseFromValve1_3"
        Me.CMB_PhaseFromValve1_3.Size = New System.Drawing.Size(80, 21)
        Me.CMB_PhaseFromValve1_3.TabIndex = 51
        '
        'CMB_PhaseFromValve1_2
        '
        Me.CMB_PhaseFromValve1_2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_PhaseFromValve1_2.FormattingEnabled = True
        Me.CMB_PhaseFromValve1_2.Location = New System.Drawing.Point(1287, 245)
        Me.CMB_PhaseFromValve1_2.Name = "CMB_PhaseFromValve1_2"
        Me.CMB_PhaseFromValve1_2.Size = New System.Drawing.Size(80, 21)
        Me.CMB_PhaseFromValve1_2.TabIndex = 50
        '
        'CMB_ValveJctToVary_6
        '
        Me.CMB_ValveJctToVary_6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_ValveJctToVary_6.FormattingEnabled = True
        Me.CMB_ValveJctToVary_6.Location = New System.Drawing.Point(1021, 352)
        Me.CMB_ValveJctToVary_6.Name = "CMB_ValveJctToVary_6"
        Me.CMB_ValveJctToVary_6.Size = New System.Drawing.Size(240, 21)
        Me.CMB_ValveJctToVary_6.TabIndex = 46
        '
        'CMB_ValveJctToVary_5
        '
        Me.CMB_ValveJctToVary_5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_ValveJctToVary_5.FormattingEnabled = True
        Me.CMB_ValveJctToVary_5.Location = New System.Drawing.Point(1021, 324)
        Me.CMB_ValveJctToVary_5.Name = "CMB_ValveJctToVary_5"
        Me.CMB_ValveJctToVary_5.Size = New System.Drawing.Size(240, 21)
        Me.CMB_ValveJctToVary_5.TabIndex = 44
        '
        'CMB_ValveJctToVary_4
        '
        Me.CMB_ValveJctToVary_4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_ValveJctToVary_4.FormattingEnabled = True
        Me.CMB_ValveJctToVary_4.Location = New System.Drawing.Point(1021, 297)
        Me.CMB_ValveJctToVary_4.Name = "CMB_ValveJctToVary_4"
        Me.CMB_ValveJctToVary_4.Size = New System.Drawing.Size(240, 21)
        Me.CMB_ValveJctToVary_4.TabIndex = 42
        '
        'CMB_ValveJctToVary_3
        '
        Me.CMB_ValveJctToVary_3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_ValveJctToVary_3.FormattingEnabled = True
        Me.CMB_ValveJctToVary_3.Location = New System.Drawing.Point(1021, 271)
        Me.CMB_ValveJctToVary_3.Name = "CMB_ValveJctToVary_3"
        Me.CMB_ValveJctToVary_3.Size = New System.Drawing.Size(240, 21)
        Me.CMB_ValveJctToVary_3.TabIndex = 40
        '
        'CMB_ValveJctToVary_2
        '
        Me.CMB_ValveJctToVary_2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_ValveJctToVary_2.FormattingEnabled = True
        Me.CMB_ValveJctToVary_2.Location = New System.Drawing.Point(1021, 245)
        Me.CMB_ValveJctToVary_2.Name = "CMB_ValveJctToVary_2"
        Me.CMB_ValveJctToVary_2.Size = New System.Drawing.Size(240, 21)
        Me.CMB_ValveJctToVary_2.TabIndex = 38
        '
        'CMB_ValveFlowAreaUnits
        '
        Me.CMB_ValveFlowAreaUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_ValveFlowAreaUnits.FormattingEnabled = True
        Me.CMB_ValveFlowAreaUnits.Location = New System.Drawing.Point(873, 379)
        Me.CMB_ValveFlowAreaUnits.Name = "CMB_ValveFlowAreaUnits"
        Me.CMB_ValveFlowAreaUnits.Size = New System.Drawing.Size(101, 21)
        Me.CMB_ValveFlowAreaUnits.TabIndex = 29
        '
        'CMB_ValveSteadyStateFlowUnits
        '
        Me.CMB_ValveSteadyStateFlowUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_ValveSteadyStateFlowUnits.FormattingEnabled = True
        Me.CMB_ValveSteadyStateFlowUnits.Location = New System.Drawing.Point(873, 353)
        Me.CMB_ValveSteadyStateFlowUnits.Name = "CMB_ValveSteadyStateFlowUnits"
        Me.CMB_ValveSteadyStateFlowUnits.Size = New System.Drawing.Size(101, 21)
        Me.CMB_ValveSteadyStateFlowUnits.TabIndex = 26
        '
        'CMB_ValveJctToVary_1
        '
        Me.CMB_ValveJctToVary_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_ValveJctToVary_1.FormattingEnabled = True
        Me.CMB_ValveJctToVary_1.Location = New System.Drawing.Point(1021, 218)
        Me.CMB_ValveJctToVary_1.Name = "CMB_ValveJctToVary_1"
        Me.CMB_ValveJctToVary_1.Size = New System.Drawing.Size(240, 21)
        Me.CMB_ValveJctToVary_1.TabIndex = 36
        '
        'LST_Files
        '
        Me.LST_Files.BackColor = System.Drawing.SystemColors.Window
        Me.LST_Files.Cursor = System.Windows.Forms.Cursors.Default
        Me.LST_Files.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LST_Files.HorizontalScrollbar = True
        Me.LST_Files.Location = New System.Drawing.Point(11, 125)
        Me.LST_Files.Name = "LST_Files"
        Me.LST_Files.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LST_Files.SelectedIndexLast = 0
        Me.LST_Files.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.LST_Files.Size = New System.Drawing.Size(579, 186)
        Me.LST_Files.TabIndex = 7
        '
        'BatchManagerForm
        '
        Me.AcceptButton = Me.BTN_Start
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.BTN_Cancel
        Me.ClientSize = New System.Drawing.Size(1393, 575)
        Me.ControlBox = False
        Me.Controls.Add(Me.chk_MultiScenario)
        Me.Controls.Add(Me.cmb_MultiScenario)
        Me.Controls.Add(Me.FRM_ExcelExport)
        Me.Controls.Add(Me.LBL_ValveNumber_6)
        Me.Controls.Add(Me.LBL_ValveNumber_5)
        Me.Controls.Add(Me.LBL_ValveNumber_4)
        Me.Controls.Add(Me.LBL_ValveNumber_3)
        Me.Controls.Add(Me.LBL_ValveNumber_2)
        Me.Controls.Add(Me.LBL_ValveNumber_1)
        Me.Controls.Add(Me.LBL_PhaseFromValve1_1)
        Me.Controls.Add(Me.LBL_Degrees)
        Me.Controls.Add(Me.LBL_ValvePhases)
        Me.Controls.Add(Me.LBL_AutoVaryValveCount)
        Me.Controls.Add(Me.CMB_NumberOfValves)
        Me.Controls.Add(Me.CMB_PhaseFromValve1_6)
        Me.Controls.Add(Me.CMB_PhaseFromValve1_5)
        Me.Controls.Add(Me.CMB_PhaseFromValve1_4)
        Me.Controls.Add(Me.CMB_PhaseFromValve1_3)
        Me.Controls.Add(Me.CMB_PhaseFromValve1_2)
        Me.Controls.Add(Me.CMB_ValveJctToVary_6)
        Me.Controls.Add(Me.CMB_ValveJctToVary_5)
        Me.Controls.Add(Me.CMB_ValveJctToVary_4)
        Me.Controls.Add(Me.CMB_ValveJctToVary_3)
        Me.Controls.Add(Me.CMB_ValveJctToVary_2)
        Me.Controls.Add(Me.FRM_ApplyMomentum)
        Me.Controls.Add(Me.TXT_ValvePerformanceStartTime)
        Me.Controls.Add(Me.LBL_ValvePerformanceStartTime)
        Me.Controls.Add(Me.CMB_ValveFlowAreaUnits)
        Me.Controls.Add(Me.TXT_ValveFlowArea)
        Me.Controls.Add(Me.LBL_ValveFlowArea)
        Me.Controls.Add(Me.CMB_ValveSteadyStateFlowUnits)
        Me.Controls.Add(Me.TXT_ValveSteadyStateFlow)
        Me.Controls.Add(Me.LBL_ValveSteadyStateFlow)
        Me.Controls.Add(Me.FRM_CycleTime)
        Me.Controls.Add(Me.TXT_ValveDutyCycle)
        Me.Controls.Add(Me.TXT_ValveClosingTime)
        Me.Controls.Add(Me.TXT_ValveOpeningTime)
        Me.Controls.Add(Me.TXT_ValveCvFullOpen)
        Me.Controls.Add(Me.LBL_ValveDutyCycle)
        Me.Controls.Add(Me.LBL_ValveClosingTime)
        Me.Controls.Add(Me.LBL_ValveOpeningTime)
        Me.Controls.Add(Me.LBL_ValveCvFullOpen)
        Me.Controls.Add(Me.CMB_ValveJctToVary_1)
        Me.Controls.Add(Me.LBL_ValveJctToVary)
        Me.Controls.Add(Me.BTN_Help)
        Me.Controls.Add(Me.CHK_CloseWindow)
        Me.Controls.Add(Me.BTN_ClearList)
        Me.Controls.Add(Me.BTN_SaveListFile)
        Me.Controls.Add(Me.FRM_BatchRunType)
        Me.Controls.Add(Me.BTN_Add)
        Me.Controls.Add(Me.BTN_Remove)
        Me.Controls.Add(Me.BTN_LoadListFile)
        Me.Controls.Add(Me.FRM_PrintOptions)
        Me.Controls.Add(Me.LST_Files)
        Me.Controls.Add(Me.BTN_Cancel)
        Me.Controls.Add(Me.BTN_Start)
        Me.Controls.Add(Me.IMG_AddFiles)
        Me.Controls.Add(Me.IMG_AddScenario)
        Me.Controls.Add(Me.LBL_ItemsToRun)
        Me.Controls.Add(Me.LBL_ListFile)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(94, 158)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "BatchManagerForm"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Batch Run"
        Me.FRM_BatchRunType.ResumeLayout(False)
        Me.FRM_PrintOptions.ResumeLayout(False)
        CType(Me.IMG_AddFiles, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IMG_AddScenario, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FRM_CycleTime.ResumeLayout(False)
        Me.FRM_CycleTime.PerformLayout()
        Me.FRM_ApplyMomentum.ResumeLayout(False)
        Me.FRM_ExcelExport.ResumeLayout(False)
        Me.FRM_ExcelExport.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents OPT_BatchRunType_AutoVariation As System.Windows.Forms.RadioButton
    Friend WithEvents LBL_ValveJctToVary As System.Windows.Forms.Label
    Friend WithEvents CMB_ValveJctToVary_1 As AFTComboBox
    Friend WithEvents LBL_ValveCvFullOpen As System.Windows.Forms.Label
    Friend WithEvents LBL_ValveOpeningTime As System.Windows.Forms.Label
    Friend WithEvents LBL_ValveClosingTime As System.Windows.Forms.Label
    Friend WithEvents LBL_ValveDutyCycle As System.Windows.Forms.Label
    Friend WithEvents TXT_ValveCvFullOpen As System.Windows.Forms.TextBox
    Friend WithEvents TXT_ValveOpeningTime As System.Windows.Forms.TextBox
    Friend WithEvents TXT_ValveClosingTime As System.Windows.Forms.TextBox
    Friend WithEvents TXT_ValveDutyCycle As System.Windows.Forms.TextBox
    Friend WithEvents FRM_CycleTime As System.Windows.Forms.GroupBox
    Friend WithEvents TXT_ValveIncrementCycleTime As System.Windows.Forms.TextBox
    Friend WithEvents TXT_ValveMaximumCycleTime As System.Windows.Forms.TextBox
    Friend WithEvents TXT_ValveMinimumCycleTime As System.Windows.Forms.TextBox
    Friend WithEvents LBL_ValveCycleInc As System.Windows.Forms.Label
    Friend WithEvents LBL_ValveMaximumCycleTime As System.Windows.Forms.Label
    Friend WithEvents LBL_ValveMinimumCycleTime As System.Windows.Forms.Label
    Friend WithEvents LBL_ValveSteadyStateFlow As System.Windows.Forms.Label
    Friend WithEvents TXT_ValveSteadyStateFlow As System.Windows.Forms.TextBox
    Friend WithEvents CMB_ValveSteadyStateFlowUnits As AFTComboBox
    Friend WithEvents LBL_ValveFlowArea As System.Windows.Forms.Label
    Friend WithEvents CMB_ValveFlowAreaUnits As AFTComboBox
    Friend WithEvents TXT_ValveFlowArea As System.Windows.Forms.TextBox
    Friend WithEvents TXT_ValvePerformanceStartTime As System.Windows.Forms.TextBox
    Friend WithEvents LBL_ValvePerformanceStartTime As System.Windows.Forms.Label
    Public WithEvents FRM_ApplyMomentum As System.Windows.Forms.GroupBox
    Public WithEvents CHK_Momentum As System.Windows.Forms.CheckBox
    Public WithEvents CHK_Friction As System.Windows.Forms.CheckBox
    Friend WithEvents CMB_ValveJctToVary_2 As AFTComboBox
    Friend WithEvents CMB_ValveJctToVary_3 As AFTComboBox
    Friend WithEvents CMB_ValveJctToVary_4 As AFTComboBox
    Friend WithEvents CMB_ValveJctToVary_5 As AFTComboBox
    Friend WithEvents CMB_ValveJctToVary_6 As AFTComboBox
    Friend WithEvents CMB_PhaseFromValve1_2 As AFTComboBox
    Friend WithEvents CMB_PhaseFromValve1_3 As AFTComboBox
    Friend WithEvents CMB_PhaseFromValve1_4 As AFTComboBox
    Friend WithEvents CMB_PhaseFromValve1_5 As AFTComboBox
    Friend WithEvents CMB_PhaseFromValve1_6 As AFTComboBox
    Friend WithEvents CMB_NumberOfValves As AFTComboBox
    Friend WithEvents LBL_AutoVaryValveCount As System.Windows.Forms.Label
    Friend WithEvents LBL_ValvePhases As System.Windows.Forms.Label
    Friend WithEvents LBL_Degrees As System.Windows.Forms.Label
    Friend WithEvents LBL_PhaseFromValve1_1 As System.Windows.Forms.Label
    Friend WithEvents LBL_ValveNumber_1 As System.Windows.Forms.Label
    Friend WithEvents LBL_ValveNumber_2 As System.Windows.Forms.Label
    Friend WithEvents LBL_ValveNumber_3 As System.Windows.Forms.Label
    Friend WithEvents LBL_ValveNumber_4 As System.Windows.Forms.Label
    Friend WithEvents LBL_ValveNumber_5 As System.Windows.Forms.Label
    Friend WithEvents LBL_ValveNumber_6 As System.Windows.Forms.Label
	Friend WithEvents FRM_ExcelExport As RENVEVIACheckedGroupBox
    Public WithEvents LBL_ExcelMemoryNote As System.Windows.Forms.Label
    Public WithEvents OPT_ExcelExportSeparateWorkbooks As System.Windows.Forms.RadioButton
    Public WithEvents OPT_ExcelExportSeparateSheets As System.Windows.Forms.RadioButton
    Friend WithEvents cmb_MultiScenario As AFTComboBox
  Friend WithEvents chk_MultiScenario As System.Windows.Forms.CheckBox
  Public WithEvents CHK_ExportOnly As System.Windows.Forms.CheckBox
#End Region
End Class
