Partial Friend Class ExcelExportManagerForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.MNU_Reset = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.TSM_Reset = New System.Windows.Forms.ToolStripMenuItem()
        Me.PopUpPanel_UC1 = New CodeBase.PopUpPanel_UC()
        Me.FRM_SpreadSheetControl = New System.Windows.Forms.Panel()
        Me.XLS_SampleWorkbook = New DevExpress.XtraSpreadsheet.SpreadsheetControl()
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.FRM_AboveSplitter = New System.Windows.Forms.Panel()
        Me.GRD_ExportObjs = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic()
        Me.FRM_AllNoneInvert = New System.Windows.Forms.Panel()
        Me.BTN_SelectGridVariable_All = New System.Windows.Forms.Button()
        Me.BTN_SelectGridVariable_None = New System.Windows.Forms.Button()
        Me.BTN_SelectGridVariable_Invert = New System.Windows.Forms.Button()
        Me.BTN_MoveVariable_Up = New System.Windows.Forms.Button()
        Me.BTN_MoveVariable_Down = New System.Windows.Forms.Button()
        Me.OPT_DisplayVariables_All = New System.Windows.Forms.RadioButton()
        Me.OPT_DisplayVariables_Selected = New System.Windows.Forms.RadioButton()
        Me.CMB_ComponentEditor = New System.Windows.Forms.ComboBox()
        Me.CMB_Sheet = New System.Windows.Forms.ComboBox()
        Me.FRM_TopButtons = New System.Windows.Forms.Panel()
        Me.BTN_New = New System.Windows.Forms.Button()
        Me.BTN_Duplicate = New System.Windows.Forms.Button()
        Me.BTN_Delete = New System.Windows.Forms.Button()
        Me.BTN_DeleteAll = New System.Windows.Forms.Button()
        Me.BTN_SameAsParent = New System.Windows.Forms.Button()
        Me.BTN_Advanced = New System.Windows.Forms.Button()
        Me.CHK_AutoExportAfterRun = New System.Windows.Forms.CheckBox()
        Me.CHK_ClearSheetData = New System.Windows.Forms.CheckBox()
        Me.LBL_ClearSheetData = New System.Windows.Forms.Label()
        Me.FRM_ExcelExportLocation = New System.Windows.Forms.GroupBox()
        Me.OPT_NewWorkbook = New System.Windows.Forms.RadioButton()
        Me.OPT_PreviouslySaved = New System.Windows.Forms.RadioButton()
        Me.OPT_CurrentlyOpen = New System.Windows.Forms.RadioButton()
        Me.BTN_WorkBookPath = New System.Windows.Forms.Button()
        Me.CMB_ExistingInstance = New CodeBase.AFTComboBox()
        Me.LBL_WorkbookPath = New System.Windows.Forms.Label()
        Me.FRM_BottomButtons = New System.Windows.Forms.Panel()
        Me.LBL_ReadOnly = New System.Windows.Forms.Label()
        Me.BTN_ExportNow = New System.Windows.Forms.Button()
        Me.BTN_OK = New System.Windows.Forms.Button()
        Me.BTN_Cancel = New System.Windows.Forms.Button()
        Me.BTN_Help = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'MNU_Reset
        '
        Me.MNU_Reset.Items.Add(Me.TSM_Reset)
        Me.MNU_Reset.Name = "MNU_Reset"
        '
        'TSM_Reset
        '
        Me.TSM_Reset.Name = "TSM_Reset"
        Me.TSM_Reset.Text = "Reset all Excel Sheets to ""Sheet1"""
        '
        'PopUpPanel_UC1
        '
        Me.PopUpPanel_UC1.Location = New System.Drawing.Point(300, 200)
        Me.PopUpPanel_UC1.Name = "PopUpPanel_UC1"
        Me.PopUpPanel_UC1.Size = New System.Drawing.Size(300, 200)
        Me.PopUpPanel_UC1.Visible = False
        '
        'FRM_SpreadSheetControl
        '
        Me.FRM_SpreadSheetControl.Controls.Add(Me.XLS_SampleWorkbook)
        Me.FRM_SpreadSheetControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FRM_SpreadSheetControl.Name = "FRM_SpreadSheetControl"
        Me.FRM_SpreadSheetControl.Size = New System.Drawing.Size(1008, 189)
        '
        'XLS_SampleWorkbook
        '
        Me.XLS_SampleWorkbook.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XLS_SampleWorkbook.Name = "XLS_SampleWorkbook"
        Me.XLS_SampleWorkbook.Size = New System.Drawing.Size(100, 24)
        '
        'Splitter1
        '
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(1008, 4)
        '
        'FRM_AboveSplitter
        '
        Me.FRM_AboveSplitter.Controls.Add(Me.GRD_ExportObjs)
        Me.FRM_AboveSplitter.Controls.Add(Me.FRM_AllNoneInvert)
        Me.FRM_AboveSplitter.Controls.Add(Me.CMB_ComponentEditor)
        Me.FRM_AboveSplitter.Controls.Add(Me.CMB_Sheet)
        Me.FRM_AboveSplitter.Dock = System.Windows.Forms.DockStyle.Top
        Me.FRM_AboveSplitter.Name = "FRM_AboveSplitter"
        Me.FRM_AboveSplitter.Size = New System.Drawing.Size(1008, 261)
        '
        'GRD_ExportObjs
        '
        Me.GRD_ExportObjs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GRD_ExportObjs.Name = "GRD_ExportObjs"
        Me.GRD_ExportObjs.Size = New System.Drawing.Size(420, 200)
        '
        'FRM_AllNoneInvert
        '
        Me.FRM_AllNoneInvert.Controls.Add(Me.BTN_SelectGridVariable_All)
        Me.FRM_AllNoneInvert.Controls.Add(Me.BTN_SelectGridVariable_None)
        Me.FRM_AllNoneInvert.Controls.Add(Me.BTN_SelectGridVariable_Invert)
        Me.FRM_AllNoneInvert.Controls.Add(Me.BTN_MoveVariable_Up)
        Me.FRM_AllNoneInvert.Controls.Add(Me.BTN_MoveVariable_Down)
        Me.FRM_AllNoneInvert.Controls.Add(Me.OPT_DisplayVariables_All)
        Me.FRM_AllNoneInvert.Controls.Add(Me.OPT_DisplayVariables_Selected)
        Me.FRM_AllNoneInvert.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.FRM_AllNoneInvert.Name = "FRM_AllNoneInvert"
        Me.FRM_AllNoneInvert.Size = New System.Drawing.Size(1008, 30)
        '
        'BTN_SelectGridVariable_All
        '
        Me.BTN_SelectGridVariable_All.Location = New System.Drawing.Point(8, 8)
        Me.BTN_SelectGridVariable_All.Name = "BTN_SelectGridVariable_All"
        Me.BTN_SelectGridVariable_All.Size = New System.Drawing.Size(60, 24)
        Me.BTN_SelectGridVariable_All.Text = "All"
        '
        'BTN_SelectGridVariable_None
        '
        Me.BTN_SelectGridVariable_None.Location = New System.Drawing.Point(74, 8)
        Me.BTN_SelectGridVariable_None.Name = "BTN_SelectGridVariable_None"
        Me.BTN_SelectGridVariable_None.Size = New System.Drawing.Size(60, 24)
        Me.BTN_SelectGridVariable_None.Text = "None"
        '
        'BTN_SelectGridVariable_Invert
        '
        Me.BTN_SelectGridVariable_Invert.Location = New System.Drawing.Point(140, 8)
        Me.BTN_SelectGridVariable_Invert.Name = "BTN_SelectGridVariable_Invert"
        Me.BTN_SelectGridVariable_Invert.Size = New System.Drawing.Size(60, 24)
        Me.BTN_SelectGridVariable_Invert.Text = "Invert"
        '
        'BTN_MoveVariable_Up
        '
        Me.BTN_MoveVariable_Up.Location = New System.Drawing.Point(206, 8)
        Me.BTN_MoveVariable_Up.Name = "BTN_MoveVariable_Up"
        Me.BTN_MoveVariable_Up.Size = New System.Drawing.Size(80, 24)
        Me.BTN_MoveVariable_Up.Text = "Move Up"
        '
        'BTN_MoveVariable_Down
        '
        Me.BTN_MoveVariable_Down.Location = New System.Drawing.Point(292, 8)
        Me.BTN_MoveVariable_Down.Name = "BTN_MoveVariable_Down"
        Me.BTN_MoveVariable_Down.Size = New System.Drawing.Size(80, 24)
        Me.BTN_MoveVariable_Down.Text = "Move Down"
        '
        'OPT_DisplayVariables_All
        '
        Me.OPT_DisplayVariables_All.Location = New System.Drawing.Point(378, 8)
        Me.OPT_DisplayVariables_All.Name = "OPT_DisplayVariables_All"
        Me.OPT_DisplayVariables_All.Size = New System.Drawing.Size(150, 24)
        Me.OPT_DisplayVariables_All.Text = "Show All Variables"
        '
        'OPT_DisplayVariables_Selected
        '
        Me.OPT_DisplayVariables_Selected.Location = New System.Drawing.Point(534, 8)
        Me.OPT_DisplayVariables_Selected.Name = "OPT_DisplayVariables_Selected"
        Me.OPT_DisplayVariables_Selected.Size = New System.Drawing.Size(170, 24)
        Me.OPT_DisplayVariables_Selected.Text = "Show Selected Variables"
        '
        'CMB_ComponentEditor
        '
        Me.CMB_ComponentEditor.Location = New System.Drawing.Point(0, 0)
        Me.CMB_ComponentEditor.Name = "CMB_ComponentEditor"
        Me.CMB_ComponentEditor.Visible = False
        '
        'CMB_Sheet
        '
        Me.CMB_Sheet.Location = New System.Drawing.Point(0, 0)
        Me.CMB_Sheet.Name = "CMB_Sheet"
        Me.CMB_Sheet.Visible = False
        '
        'FRM_TopButtons
        '
        Me.FRM_TopButtons.Controls.Add(Me.BTN_New)
        Me.FRM_TopButtons.Controls.Add(Me.BTN_Duplicate)
        Me.FRM_TopButtons.Controls.Add(Me.BTN_Delete)
        Me.FRM_TopButtons.Controls.Add(Me.BTN_DeleteAll)
        Me.FRM_TopButtons.Controls.Add(Me.BTN_SameAsParent)
        Me.FRM_TopButtons.Controls.Add(Me.BTN_Advanced)
        Me.FRM_TopButtons.Controls.Add(Me.CHK_AutoExportAfterRun)
        Me.FRM_TopButtons.Controls.Add(Me.CHK_ClearSheetData)
        Me.FRM_TopButtons.Controls.Add(Me.LBL_ClearSheetData)
        Me.FRM_TopButtons.Controls.Add(Me.FRM_ExcelExportLocation)
        Me.FRM_TopButtons.Dock = System.Windows.Forms.DockStyle.Top
        Me.FRM_TopButtons.Name = "FRM_TopButtons"
        Me.FRM_TopButtons.Size = New System.Drawing.Size(1008, 112)
        '
        'BTN_New
        '
        Me.BTN_New.Location = New System.Drawing.Point(8, 8)
        Me.BTN_New.Name = "BTN_New"
        Me.BTN_New.Size = New System.Drawing.Size(90, 24)
        Me.BTN_New.Text = "&New"
        '
        'BTN_Duplicate
        '
        Me.BTN_Duplicate.Location = New System.Drawing.Point(102, 8)
        Me.BTN_Duplicate.Name = "BTN_Duplicate"
        Me.BTN_Duplicate.Size = New System.Drawing.Size(90, 24)
        Me.BTN_Duplicate.Text = "D&uplicate"
        '
        'BTN_Delete
        '
        Me.BTN_Delete.Location = New System.Drawing.Point(196, 8)
        Me.BTN_Delete.Name = "BTN_Delete"
        Me.BTN_Delete.Size = New System.Drawing.Size(90, 24)
        Me.BTN_Delete.Text = "&Delete"
        '
        'BTN_DeleteAll
        '
        Me.BTN_DeleteAll.Location = New System.Drawing.Point(290, 8)
        Me.BTN_DeleteAll.Name = "BTN_DeleteAll"
        Me.BTN_DeleteAll.Size = New System.Drawing.Size(90, 24)
        Me.BTN_DeleteAll.Text = "Delete A&ll"
        '
        'BTN_SameAsParent
        '
        Me.BTN_SameAsParent.Location = New System.Drawing.Point(384, 8)
        Me.BTN_SameAsParent.Name = "BTN_SameAsParent"
        Me.BTN_SameAsParent.Size = New System.Drawing.Size(110, 24)
        Me.BTN_SameAsParent.Text = "Same As &Parent"
        '
        'BTN_Advanced
        '
        Me.BTN_Advanced.Location = New System.Drawing.Point(498, 8)
        Me.BTN_Advanced.Name = "BTN_Advanced"
        Me.BTN_Advanced.Size = New System.Drawing.Size(90, 24)
        Me.BTN_Advanced.Text = "Ad&vanced..."
        '
        'CHK_AutoExportAfterRun
        '
        Me.CHK_AutoExportAfterRun.AutoSize = True
        Me.CHK_AutoExportAfterRun.Location = New System.Drawing.Point(8, 40)
        Me.CHK_AutoExportAfterRun.Name = "CHK_AutoExportAfterRun"
        Me.CHK_AutoExportAfterRun.Text = "Export automatically after each run"
        '
        'CHK_ClearSheetData
        '
        Me.CHK_ClearSheetData.AutoSize = True
        Me.CHK_ClearSheetData.Location = New System.Drawing.Point(8, 62)
        Me.CHK_ClearSheetData.Name = "CHK_ClearSheetData"
        Me.CHK_ClearSheetData.Text = "Clear sheet data before export"
        '
        'LBL_ClearSheetData
        '
        Me.LBL_ClearSheetData.AutoSize = True
        Me.LBL_ClearSheetData.Location = New System.Drawing.Point(8, 84)
        Me.LBL_ClearSheetData.Name = "LBL_ClearSheetData"
        Me.LBL_ClearSheetData.Text = "Existing data on the target sheets is cleared before each export."
        Me.LBL_ClearSheetData.ForeColor = System.Drawing.Color.Red
        Me.LBL_ClearSheetData.Visible = False
        '
        'FRM_ExcelExportLocation
        '
        Me.FRM_ExcelExportLocation.Controls.Add(Me.OPT_NewWorkbook)
        Me.FRM_ExcelExportLocation.Controls.Add(Me.OPT_PreviouslySaved)
        Me.FRM_ExcelExportLocation.Controls.Add(Me.OPT_CurrentlyOpen)
        Me.FRM_ExcelExportLocation.Controls.Add(Me.BTN_WorkBookPath)
        Me.FRM_ExcelExportLocation.Controls.Add(Me.CMB_ExistingInstance)
        Me.FRM_ExcelExportLocation.Controls.Add(Me.LBL_WorkbookPath)
        Me.FRM_ExcelExportLocation.Location = New System.Drawing.Point(600, 4)
        Me.FRM_ExcelExportLocation.Name = "FRM_ExcelExportLocation"
        Me.FRM_ExcelExportLocation.Size = New System.Drawing.Size(400, 104)
        Me.FRM_ExcelExportLocation.Text = "Excel Export Location"
        '
        'OPT_NewWorkbook
        '
        Me.OPT_NewWorkbook.AutoSize = True
        Me.OPT_NewWorkbook.Location = New System.Drawing.Point(8, 18)
        Me.OPT_NewWorkbook.Name = "OPT_NewWorkbook"
        Me.OPT_NewWorkbook.Text = "New Workbook"
        '
        'OPT_PreviouslySaved
        '
        Me.OPT_PreviouslySaved.AutoSize = True
        Me.OPT_PreviouslySaved.Location = New System.Drawing.Point(8, 40)
        Me.OPT_PreviouslySaved.Name = "OPT_PreviouslySaved"
        Me.OPT_PreviouslySaved.Text = "Previously Saved Workbook"
        '
        'OPT_CurrentlyOpen
        '
        Me.OPT_CurrentlyOpen.AutoSize = True
        Me.OPT_CurrentlyOpen.Location = New System.Drawing.Point(8, 62)
        Me.OPT_CurrentlyOpen.Name = "OPT_CurrentlyOpen"
        Me.OPT_CurrentlyOpen.Text = "Currently Open Workbook"
        '
        'BTN_WorkBookPath
        '
        Me.BTN_WorkBookPath.Location = New System.Drawing.Point(220, 36)
        Me.BTN_WorkBookPath.Name = "BTN_WorkBookPath"
        Me.BTN_WorkBookPath.Size = New System.Drawing.Size(80, 24)
        Me.BTN_WorkBookPath.Text = "Browse..."
        '
        'CMB_ExistingInstance
        '
        Me.CMB_ExistingInstance.Location = New System.Drawing.Point(220, 60)
        Me.CMB_ExistingInstance.Name = "CMB_ExistingInstance"
        Me.CMB_ExistingInstance.Size = New System.Drawing.Size(172, 21)
        '
        'LBL_WorkbookPath
        '
        Me.LBL_WorkbookPath.Location = New System.Drawing.Point(8, 84)
        Me.LBL_WorkbookPath.Name = "LBL_WorkbookPath"
        Me.LBL_WorkbookPath.Size = New System.Drawing.Size(384, 16)
        Me.LBL_WorkbookPath.Text = ""
        '
        'FRM_BottomButtons
        '
        Me.FRM_BottomButtons.Controls.Add(Me.LBL_ReadOnly)
        Me.FRM_BottomButtons.Controls.Add(Me.BTN_ExportNow)
        Me.FRM_BottomButtons.Controls.Add(Me.BTN_OK)
        Me.FRM_BottomButtons.Controls.Add(Me.BTN_Cancel)
        Me.FRM_BottomButtons.Controls.Add(Me.BTN_Help)
        Me.FRM_BottomButtons.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.FRM_BottomButtons.Name = "FRM_BottomButtons"
        Me.FRM_BottomButtons.Size = New System.Drawing.Size(1008, 36)
        '
        'LBL_ReadOnly
        '
        Me.LBL_ReadOnly.AutoSize = True
        Me.LBL_ReadOnly.Location = New System.Drawing.Point(8, 10)
        Me.LBL_ReadOnly.Name = "LBL_ReadOnly"
        Me.LBL_ReadOnly.Text = "Read Only"
        Me.LBL_ReadOnly.ForeColor = System.Drawing.Color.Red
        Me.LBL_ReadOnly.Visible = False
        '
        'BTN_ExportNow
        '
        Me.BTN_ExportNow.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.BTN_ExportNow.Location = New System.Drawing.Point(640, 6)
        Me.BTN_ExportNow.Name = "BTN_ExportNow"
        Me.BTN_ExportNow.Size = New System.Drawing.Size(90, 24)
        Me.BTN_ExportNow.Text = "&Export Now"
        '
        'BTN_OK
        '
        Me.BTN_OK.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.BTN_OK.Location = New System.Drawing.Point(734, 6)
        Me.BTN_OK.Name = "BTN_OK"
        Me.BTN_OK.Size = New System.Drawing.Size(84, 24)
        Me.BTN_OK.Text = "OK"
        '
        'BTN_Cancel
        '
        Me.BTN_Cancel.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.BTN_Cancel.Location = New System.Drawing.Point(822, 6)
        Me.BTN_Cancel.Name = "BTN_Cancel"
        Me.BTN_Cancel.Size = New System.Drawing.Size(84, 24)
        Me.BTN_Cancel.Text = "Cancel"
        '
        'BTN_Help
        '
        Me.BTN_Help.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.BTN_Help.Location = New System.Drawing.Point(910, 6)
        Me.BTN_Help.Name = "BTN_Help"
        Me.BTN_Help.Size = New System.Drawing.Size(84, 24)
        Me.BTN_Help.Text = "&Help"
        '
        'ExcelExportManagerForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1008, 632)
        Me.Controls.Add(Me.PopUpPanel_UC1)
        Me.Controls.Add(Me.FRM_SpreadSheetControl)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.FRM_AboveSplitter)
        Me.Controls.Add(Me.FRM_TopButtons)
        Me.Controls.Add(Me.FRM_BottomButtons)
        Me.Name = "ExcelExportManagerForm"
        Me.Text = "Excel Export Manager"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.CancelButton = Me.BTN_Cancel
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
