' Lets the user build and run a batch of simulation runs in one of three modes: scenarios of the
' open model, a list of model files, or an automatic valve-cycle variation run on a scenario. The
' add, remove, load and save handlers edit the LST_Files list and switch the buttons on or off.
' BTN_Start_Click copies the list into the shared BatchFiles array through LoadBatchFilesIntoArray
' and checks the inputs. In variation mode it also stores the valve settings in shared globals and
' writes them to the INI file. It then calls RunBatch and, in the scenario modes, reloads the
' scenario that was current before the run.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Friend Class BatchManagerForm
  Inherits System.Windows.Forms.Form
  Private NumberOfScenariosInFile() As Integer
  Private NumberOfModelFiles, NumberOfScenarios As Integer
  Private ModelFileNames() As String
  Private ScenarioNames() As String
  ''' <summary>
  ''' These three lists are indexed by valve number 1 to 6, so BatchManagerForm_Load pads the unused
  ''' low slots with duplicate controls. CMB_PhaseFromValve1 is used only from index 2, because
  ''' valve 1 is the phase reference.
  ''' </summary>
  Friend CMB_ValveJctToVary As New List(Of AFTComboBox)
  Friend CMB_PhaseFromValve1 As New List(Of AFTComboBox)
  Friend LBL_ValveNumber As New List(Of Label)
  Private Sub BTN_Add_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Add.Click
    Dim CancelClick As Boolean
    Dim ScenarioNumber, ScenIndex, S, I As Integer
    Dim DialogResult As DialogResult
    Dim DialogTitle, DialogFilter As String
    Dim DialogFIlterIndex As Integer
    Dim DlgTypeNeutralName, DefFmtExt, DefFmt, DlgFmt, NewFileName, CompletePath, ProjectName, FileName As String
    Dim DlgFileIndex As Integer
    Dim ScenPath As CPathObj
    Dim scen As CScenario
    Dim k As Integer

    Err.Clear()

    ' The scenario modes rebuild the whole list from the scenario picker. Model-file mode appends
    ' one chosen file per click.
    Select Case BatchRunTypeSelected
      Case BatchRunTypeEnum.SelectedScenarios, BatchRunTypeEnum.AutomaticVariation
        ' The list is copied into BatchFiles first, so that ScenarioMgr's selection matches the
        ' current list and the picker opens with those scenarios already ticked.
        LoadBatchFilesIntoArray()
        ScenarioMgr.ClearSelectedScenarios()
        For ScenarioNumber = 1 To NumberOfBatchFiles
          ScenIndex = ScenarioMgr.GetScenarioIndex(BatchFiles(ScenarioNumber))
          ScenarioMgr.AddToSelectedScenarios(ScenIndex)
        Next
        Dim SelectScenarioForm As New SelectScenarioForm
        DialogResult = SelectScenarioForm.ShowDialog(Me)
        If DialogResult <> DialogResult.OK Then
          Exit Sub
        Else
          ' The BindStart/BindEnd pair rebuilds the list from scratch. The picker's final
          ' selection replaces the old entries rather than being added to them, so scenarios
          ' unticked in the dialog drop out.
          LST_Files.BindStart()
          With ScenarioMgr
            For S = 1 To .NumberOfSelectedScenarios
              LST_Files.AFTListAdd(.Scenario(.SelectedScenario(S)).FullPath)
            Next S
          End With
          LST_Files.BindEnd()
        End If


      Case BatchRunTypeEnum.ProjectFileList
        DialogTitle = "Select Batch Model File"
        DialogFilter = "Arrow (*.aro)|*.aro|All Files (*.*)|*.*"
        DialogFIlterIndex = 1
        DlgTypeNeutralName = ".aro"
        DefFmtExt = "*.aro"
        DialogResult = DisplayOpenFileDialog(DialogTitle, DialogFilter, DlgTypeNeutralName, DefFmtExt, Me)

        If DialogResult <> DialogResult.OK Then
          Exit Sub
        Else
          ' Err was cleared at the top of the method, so a nonzero Err.Number here can only come
          ' from showing the open dialog.
          If Err.Number Then
            Dim ErrCheckStr As String
            ErrCheckStr = "The following error occurred while opening the file:" & vbCrLf & vbCrLf
            ErrCheckStr = ErrCheckStr & "".PadLeft(6) & CMDialogErrorCheck(Err.Number)
            ShowMessage(ErrCheckStr, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
            Exit Sub
          Else
            ' The chosen path is read back from the shared MDI open-dialog control, not from a
            ' return value.
            LST_Files.AFTListAdd(FORMMDI.CMDialogOpen.FileName)
          End If
        End If
    End Select

    ' The same enable pattern is repeated in the load and remove handlers. Start, Clear and the
    ' print options need at least one entry, and a list can be saved only in model-file mode
    ' because only model paths are written to list files.
    If LST_Files.AFTList.Count > 0 Then
      EnableControlsInContainer(Me, FRM_PrintOptions, True, , True)
      BTN_Start.Enabled = True
      CHK_File.CheckState = System.Windows.Forms.CheckState.Unchecked
      BTN_ClearList.Enabled = True
      If OPT_BatchRunType_Models.Checked Then
        BTN_SaveListFile.Enabled = True
      Else
        BTN_SaveListFile.Enabled = False
      End If
    Else
      EnableControlsInContainer(Me, FRM_PrintOptions, False, , True)
      BTN_Start.Enabled = False
      BTN_ClearList.Enabled = False
      BTN_SaveListFile.Enabled = False
    End If
    ' Clearing the selection leaves Remove disabled until the user picks an entry again.
    LST_Files.SelectedIndex = -1

  End Sub

  Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click
    Me.Close()
  End Sub

  Private Sub BTN_ClearList_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ClearList.Click
    Dim NumberOfBatchingFiles As Integer
    ' A BindStart immediately followed by BindEnd leaves the list empty, which is why every button
    ' that needs entries is then disabled.
    LST_Files.BindStart()
    LST_Files.BindEnd()
    BTN_Start.Enabled = False
    BTN_ClearList.Enabled = False
    BTN_SaveListFile.Enabled = False
    BTN_Remove.Enabled = False
    EnableControlsInContainer(Me, FRM_PrintOptions, False, , True)
  End Sub

  Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click
    ' F1 in BatchManagerForm_KeyDown is routed through this same handler.
    Get_Help(578)

  End Sub

  Private Sub BTN_LoadListFile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_LoadListFile.Click
    Dim DialogTitle, DialogFilter As String
    Dim DialogFIlterIndex As Integer
    Dim DlgTypeNeutralName, DefFmtExt, DefFmt, DlgFmt, NewFileName, CompletePath, ProjectName, FileName As String
    Dim DlgFileIndex As Integer
    Dim ScenPath As CPathObj
    Dim scen As CScenario
    Dim DialogResult As DialogResult

    Err.Clear()

    DialogTitle = "Select Batch List File"
    DialogFilter = "List (*.lst)|*.lst|Text (*.txt)|*.txt|Data (*.dat)|*.dat|All Files (*.*)|*.*"
    DialogFIlterIndex = 1
    DlgTypeNeutralName = ".lst"
    DefFmtExt = "*.lst"
    DialogResult = DisplayOpenFileDialog(DialogTitle, DialogFilter, DlgTypeNeutralName, DefFmtExt, Me)

    If DialogResult <> DialogResult.OK Then
    Else
      If Err.Number Then
        Dim ErrCheckStr As String

        ErrCheckStr = "The following error occurred while opening the file:" & vbCrLf & vbCrLf
        ErrCheckStr = ErrCheckStr & "".PadLeft(6) & CMDialogErrorCheck(Err.Number)
        ShowMessage(ErrCheckStr, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
      Else
        LBL_ListFile.Text = "Batch List File: " & FORMMDI.CMDialogOpen.FileName
        LoadFileList()
        If LST_Files.AFTList.Count > 0 Then
          EnableControlsInContainer(Me, FRM_PrintOptions, True, , True)
          BTN_Start.Enabled = True
          CHK_File.CheckState = System.Windows.Forms.CheckState.Unchecked
          BTN_ClearList.Enabled = True
          If OPT_BatchRunType_Models.Checked Then
            BTN_SaveListFile.Enabled = True
          Else
            BTN_SaveListFile.Enabled = False
          End If
        Else
          EnableControlsInContainer(Me, FRM_PrintOptions, False, , True)
          BTN_Start.Enabled = False
          BTN_ClearList.Enabled = False
          BTN_SaveListFile.Enabled = False
        End If
        LST_Files.SelectedIndex = -1
      End If
    End If

  End Sub

  Private Sub BTN_PrintFormat_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_PrintFormat.Click

    With FORMOutput
      ' The output window is brought forward first, if it is showing, so that the modal
      ' print-format dialog and its owner stack above it.
      If .Enabled And .Visible Then
        .Activate()
      End If
    End With

    ' BatchMode is True only while the print-format dialog is open and is reset as soon as
    ' ShowDialog returns.
    BatchMode = True
    Dim PrintFormatForm As New PrintFormatForm
    Call PrintFormatForm.SetUpFormBeforeLoad()
    PrintFormatForm.ShowDialog(Me)
    BatchMode = False

    If Me.Enabled And Me.Visible Then
      Me.Activate()
    End If
  End Sub

  Private Sub BTN_Remove_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Remove.Click
    Dim i As Integer

    With LST_Files
      ' The selected indices are copied into an array before anything is removed, because removing
      ' entries changes the list's live selection.
      Dim ColIndex(.SelectedIndices.Count - 1) As Integer
      .SelectedIndices.CopyTo(ColIndex, 0)
      ' Entries are removed from the highest index down so that the remaining indices stay valid.
      ' With entries 1 and 3 selected, removing 3 and then 1 works, whereas removing 1 first would
      ' shift the old entry 3 to position 2.
      For i = ColIndex.Length - 1 To 0 Step -1
        .AFTList.RemoveAt(ColIndex(i))
      Next
      If .AFTList.Count > 0 Then
        EnableControlsInContainer(Me, FRM_PrintOptions, True, , True)
        BTN_Start.Enabled = True
        CHK_File.CheckState = System.Windows.Forms.CheckState.Unchecked

        BTN_ClearList.Enabled = True
        If OPT_BatchRunType_Models.Checked Then
          BTN_SaveListFile.Enabled = True
        Else
          BTN_SaveListFile.Enabled = False
        End If

      Else
        EnableControlsInContainer(Me, FRM_PrintOptions, False, , True)
        BTN_Start.Enabled = False
        BTN_ClearList.Enabled = False
        BTN_SaveListFile.Enabled = False
      End If
      .SelectedIndex = -1
      BTN_Remove.Enabled = False
    End With

  End Sub

  Private Sub BTN_SaveListFile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SaveListFile.Click
    Dim DialogTitle, DialogFilter As String
    Dim DialogFIlterIndex As Integer
    Dim DlgTypeNeutralName, DefFmtExt, DefFmt, DlgFmt, NewFileName, CompletePath, ProjectName, FileName As String
    Dim DlgFileIndex, FileNumber, BatchFileIndex As Integer
    Dim ScenPath As CPathObj
    Dim scen As CScenario
    Dim DialogResult As DialogResult

    Err.Clear()

    DialogTitle = "Save Batch List File As"
    DialogFilter = "List File (*.lst)|*.lst"
    DialogFIlterIndex = 1
    DlgTypeNeutralName = ".lst"
    DefFmtExt = "*.lst"
    DialogResult = DisplaySaveFileDialog(DialogTitle, DialogFilter, DlgTypeNeutralName, DefFmtExt, Me, , True)

    If DialogResult <> DialogResult.OK Then
    Else
      If Err.Number Then
        Dim ErrCheckStr As String
        ErrCheckStr = "The following error occurred while saving to file:" & vbCrLf & vbCrLf
        ErrCheckStr = ErrCheckStr & "".PadLeft(6) & CMDialogErrorCheck(Err.Number)
        ShowMessage(ErrCheckStr, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)

      Else
        ' The list file is plain text with one model path per line. LoadFileList reads exactly
        ' that format back, one entry per line.
        FileNumber = FreeFile()
        FileOpen(FileNumber, FORMMDI.CMDialogSave.FileName, OpenMode.Output)
        With LST_Files
          For BatchFileIndex = 0 To .AFTList.Count - 1
            PrintLine(FileNumber, .AFTList(BatchFileIndex).Name)
          Next
        End With
        FileClose(FileNumber)
      End If
    End If
  End Sub
  Private Sub BatchManagerForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
    Dim KeyCode As Integer = eventArgs.KeyCode
    ' KeyData holds the modifier keys above bit 16, so integer division by &H10000 moves them down
    ' to the low bits.
    Dim Shift As Integer = eventArgs.KeyData \ &H10000
    If eventArgs.Modifiers = Keys.Control And eventArgs.KeyCode = Keys.K Then
    ElseIf KeyCode = Keys.F1 Then
      BTN_Help_Click(BTN_Help, New System.EventArgs())
      KeyCode = 0
    End If
  End Sub

  Private Sub BTN_Start_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Start.Click

    BTN_Cancel.Text = "&Close"

    Dim DialogRunOK, CancelClick As Boolean
    Dim DialogResult As DialogResult
    Dim ScenPath As String
    Dim DialogMessage As String
    Dim BatchFileIndex, AutoVaryBatchIndex, TestAutoVaryBatchIndex, i As Integer
    Dim SearchTime As Single
    ' DialogRunOK starts True, and each check below can only set it to False. Each failed check
    ' shows its own message, so one click can show several warnings. RunBatch is called only if
    ' every check passed.
    DialogRunOK = True

    'Prompt user to save model (.aro file)
    If (BatchRunTypeSelected = BatchRunTypeEnum.SelectedScenarios Or BatchRunTypeSelected = BatchRunTypeEnum.AutomaticVariation) AndAlso ProjectName = "Untitled" Then
      DialogMessage = "The model must be saved before running in Batch Mode. Do you want to save the model now?"
      DialogResult = ShowMessage(DialogMessage, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me)
      If DialogResult = DialogResult.No Then
        DialogRunOK = False
      Else
        SaveProjectAsDialog(CancelClick, True)
        If CancelClick Then
          DialogRunOK = False
        End If
      End If
    End If

    'Require that there is at least one entry in the the current batch list
    With LST_Files
      'Update the Batch File array
      LoadBatchFilesIntoArray()

      If NumberOfBatchFiles = 0 Then
        Select Case BatchRunTypeSelected
          Case BatchRunTypeEnum.SelectedScenarios
            DialogMessage = "No Scenarios have been added to the batch list. Please specify the Scenarios you wish to run."
          Case BatchRunTypeEnum.ProjectFileList
            DialogMessage = "No Model Files have been added to the batch list. Please specify the Project Files you wish to run."
          Case BatchRunTypeEnum.AutomaticVariation
            DialogMessage = "No Scenario has been added to the batch list. Please specify the Scenario you wish to run with variations."
        End Select
        ShowMessage(DialogMessage, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
        DialogRunOK = False
      End If
    End With

    'Store the Auto Vary Valve Parameters if running in Vary Mode
    If BatchRunTypeSelected = BatchRunTypeEnum.AutomaticVariation And DialogRunOK Then

      'Store the valve jct selected in the form into the global object for the Auto Vary run
      NumAutoVaryValves = CMB_NumberOfValves.AFTListSelectedValue

      For AutoVaryBatchIndex = 1 To NumAutoVaryValves
        AutoVaryValveJctTag(AutoVaryBatchIndex) = CMB_ValveJctToVary(AutoVaryBatchIndex).AFTListSelectedValue
        AutoVaryValveJctIndex(AutoVaryBatchIndex) = JctIndexFromTag(AutoVaryValveJctTag(AutoVaryBatchIndex))
        If AutoVaryBatchIndex >= 2 Then
          AutoVaryValvePhase(AutoVaryBatchIndex) = CMB_PhaseFromValve1(AutoVaryBatchIndex).AFTListSelectedValue
        End If
      Next

      'Make sure the user didn't select the same junction more than once
      For AutoVaryBatchIndex = 1 To NumAutoVaryValves
        ' Each pair of valves is compared once, with j always greater than i. For three valves the
        ' pairs are 1-2, 1-3 and 2-3, and each pair with a shared tag gives its own message.
        For TestAutoVaryBatchIndex = AutoVaryBatchIndex + 1 To NumAutoVaryValves
          If Not TestAutoVaryBatchIndex = AutoVaryBatchIndex Then
            If AutoVaryValveJctTag(AutoVaryBatchIndex) = AutoVaryValveJctTag(TestAutoVaryBatchIndex) Then
              DialogMessage = "Valve Junction " & AutoVaryValveJctTag(TestAutoVaryBatchIndex) & " is selected more than once - #" & AutoVaryBatchIndex & " and #" & TestAutoVaryBatchIndex
              ShowMessage(DialogMessage, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
              DialogRunOK = False
            End If
          End If
        Next
      Next

      ' Slots above the chosen count, up to the fixed maximum of six, are reset to -1 with phase
      ' 0. For example, with two valves, slots 3 to 6 are cleared so that settings from an earlier
      ' run with more valves are not left behind.
      For AutoVaryBatchIndex = NumAutoVaryValves + 1 To 6
        AutoVaryValveJctTag(AutoVaryBatchIndex) = -1
        AutoVaryValveJctIndex(AutoVaryBatchIndex) = -1
        If AutoVaryBatchIndex >= 2 Then
          AutoVaryValvePhase(AutoVaryBatchIndex) = 0
        End If
      Next

      AutoVaryValveFullOpenCv = CommonNumbers.CSingle(TXT_ValveCvFullOpen.Text)
      AutoVaryValveOpeningTime_ms = CommonNumbers.CSingle(TXT_ValveOpeningTime.Text)
      AutoVaryValveClosingTime_ms = CommonNumbers.CSingle(TXT_ValveClosingTime.Text)
      AutoVaryValveDutyCycle_pct = CommonNumbers.CSingle(TXT_ValveDutyCycle.Text)
      AutoVaryValveSearchMinTime_ms = CommonNumbers.CSingle(TXT_ValveMinimumCycleTime.Text)
      AutoVaryValveSearchMaxTime_ms = CommonNumbers.CSingle(TXT_ValveMaximumCycleTime.Text)
      AutoVaryValveSearchIncrTime_ms = CommonNumbers.CSingle(TXT_ValveIncrementCycleTime.Text)
      AutoVaryValveSteadyVolFlow = CommonNumbers.CSingle(TXT_ValveSteadyStateFlow.Text)
      AutoVaryValveSteadyVolFlowUnits = CMB_ValveSteadyStateFlowUnits.Text
      ' The steady volume flow is converted to lbm/s by turning it into ft3/s and multiplying by
      ' the system density in lbm/ft3. For example, 2 ft3/s at 62.4 lbm/ft3 gives 124.8 lbm/s.
      AutoVaryValveSteadyMassFlow_lbm_p_sec = AutoVaryValveSteadyVolFlow * UNITS.Convert_To_CFS(AutoVaryValveSteadyVolFlowUnits) * SystemData.Density * UNITS.Convert_To_lbm_ft3(SystemData.DensityUnits)
      AutoVaryValveCdA = CommonNumbers.CSingle(TXT_ValveFlowArea.Text)
      AutoVaryValveCdAUnits = CMB_ValveFlowAreaUnits.Text
      ' The flow area is kept both as entered, with its unit text for the INI file, and converted
      ' to ft2.
      AutoVaryValveCdA_ft2 = AutoVaryValveCdA * UNITS.Convert_To_Feet_Squared(CMB_ValveFlowAreaUnits.Text)
      AutoVaryValvePerformanceStartTime_sec = CommonNumbers.CSingle(TXT_ValvePerformanceStartTime.Text)
      AutoVaryIncludeMomemtum = CHK_Momentum.Checked
      AutoVaryIncludeFriction = CHK_Friction.Checked
      AutoVaryComplete = False

      ' With min 100 ms and max 500 ms, an increment of 50 passes and 450 fails, because 450 >
      ' 400. A min of 100 also fails if the opening time plus the closing time is more than 100,
      ' for example 40 + 70 = 110.
      If AutoVaryValveSearchMaxTime_ms <= AutoVaryValveSearchMinTime_ms Then
        DialogRunOK = False
        DialogMessage = "Maximum cycle time must be greater than minimum cycle time."
        ShowMessage(DialogMessage, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
      ElseIf AutoVaryValveSearchIncrTime_ms > AutoVaryValveSearchMaxTime_ms - AutoVaryValveSearchMinTime_ms Then
        DialogRunOK = False
        DialogMessage = "Cycle increment time must be less than the difference between max and min cyle time."
        ShowMessage(DialogMessage, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
      ElseIf AutoVaryValveSearchMinTime_ms < AutoVaryValveOpeningTime_ms + AutoVaryValveClosingTime_ms Then
        DialogRunOK = False
        DialogMessage = "Minimum cycle time must be greater than the sum of the valve opening and closing times."
        ShowMessage(DialogMessage, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
      End If
      If DialogRunOK Then
        ' Only settings that passed every check are written to the INI file.
        Call Write_INI_AutoVaryParameters()
      End If
    End If

    ' The Excel export mode is 1 for separate sheets, 2 for separate workbooks and 0 for no
    ' export. BatchManagerForm_Load uses the same codes to restore the options. Export applies
    ' only to selected-scenario runs, and every other case resets the mode to 0.
    If BatchRunTypeSelected = BatchRunTypeEnum.SelectedScenarios AndAlso FRM_ExcelExport.RENVEVIAChecked Then
      ExcelExportMgr.ClearAllErrorsAndCompletedTasks()
      If OPT_ExcelExportSeparateSheets.Checked Then
        ExcelExportMgr.BatchExportMode = 1
      Else
        ExcelExportMgr.BatchExportMode = 2
      End If
      If Not ExcelExportMgr.SetupBatchRun() Then
        DialogRunOK = False
      End If
      If CHK_ExportOnly.Checked Then
        BatchExportOnly = True
      Else
        BatchExportOnly = False
      End If
    Else
      ExcelExportMgr.BatchExportMode = 0
      BatchExportOnly = False
    End If

    ' The combo is enabled only while chk_MultiScenario is ticked, so a graph name is passed only
    ' when the user has asked for multi-scenario graphs. The folder name includes the current date
    ' and time, so each batch gets its own folder.
    If cmb_MultiScenario.Items.Count > 0 And cmb_MultiScenario.Enabled And cmb_MultiScenario.Visible Then
      FORMMDI.GraphList.BatchMultiScenarioGraphName = cmb_MultiScenario.AFTListSelectedNameText
      FORMMDI.GraphList.BatchMultiScenarioGraphFolder = "Batch " + Now.ToString("yyyy/MM/dd HH:mm:ss")
    Else
      FORMMDI.GraphList.BatchMultiScenarioGraphName = ""
      FORMMDI.GraphList.BatchMultiScenarioGraphFolder = ""
    End If

    If DialogRunOK Then
      ' The form is hidden during the run and shown again afterwards unless the user chose to
      ' close it.
      Me.Visible = False
      Dim SaveScen, OrigScenPath As String
      'store path to current scenario

      If BatchRunTypeSelected = BatchRunTypeEnum.SelectedScenarios Or BatchRunTypeEnum.AutomaticVariation Then
        ' The current scenario path is recorded before RunBatch so that the model can be restored
        ' afterwards.
        OrigScenPath = ScenarioMgr.CurrentPathName
      End If
      RunBatch()
      If FRM_ExcelExport.RENVEVIAChecked Then
        ExcelExportMgr.FinalizeBatchRun()
      End If

      'Reload the original current scenario.

      If BatchRunTypeSelected = BatchRunTypeEnum.SelectedScenarios Or BatchRunTypeSelected = BatchRunTypeEnum.AutomaticVariation Then
        FormGlobalMesssage = New CancelForm
        FormGlobalMesssage.ShowGenericMessage(AFTAppName, "Reloading ORIGINAL scenario. Please wait.", False)
        FormGlobalMesssage.Show()
        ' DoEvents lets the please-wait window draw before the reload blocks the UI thread.
        Application.DoEvents()
        'reload original base file
        ScenarioMgr.CurrentPathName = OrigScenPath
        ScenarioMgr.LoadNewScenario(OrigScenPath, False)
        FormGlobalMesssage.Close()
      End If
      If CHK_CloseWindow.CheckState = System.Windows.Forms.CheckState.Checked Then
        ' Closing the form goes through the Cancel handler, which only calls Close.
        Call BTN_Cancel_Click(BTN_Cancel, New System.EventArgs())
      Else
        Me.Visible = True
        FormBatchManager.Focus()
      End If

    End If

  End Sub

  Private Sub BatchManagerForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

    SetFonts(Me)

    Dim ScenarioNumber As Integer
    Dim NumberOfBatchFiles As Integer
    Dim colObj As List(Of ToolStripItem)
    Dim colItem As ToolStripItem
    Dim ObjectIndex As Integer
    Dim ctl As Control
    Dim NumberOfTransientValves, TransientValveIndex As Integer

    With CMB_ValveJctToVary
      '0 element is not used because it is tough to match the Valve Jct number from 0 as a list box
      .Clear()
      .Add(CMB_ValveJctToVary_1)
      .Add(CMB_ValveJctToVary_1)
      .Add(CMB_ValveJctToVary_2)
      .Add(CMB_ValveJctToVary_3)
      .Add(CMB_ValveJctToVary_4)
      .Add(CMB_ValveJctToVary_5)
      .Add(CMB_ValveJctToVary_6)
    End With

    With CMB_PhaseFromValve1
      '0 & 1 elements are not used because the element is never used regardless of valve number 
      .Clear()
      .Add(CMB_PhaseFromValve1_2)
      .Add(CMB_PhaseFromValve1_2)
      .Add(CMB_PhaseFromValve1_2)
      .Add(CMB_PhaseFromValve1_3)
      .Add(CMB_PhaseFromValve1_4)
      .Add(CMB_PhaseFromValve1_5)
      .Add(CMB_PhaseFromValve1_6)
    End With

    With LBL_ValveNumber
      '0 element is not used because it is tough to match the Valve Jct number from 0 as a list box
      .Clear()
      .Add(LBL_ValveNumber_1)
      .Add(LBL_ValveNumber_1)
      .Add(LBL_ValveNumber_2)
      .Add(LBL_ValveNumber_3)
      .Add(LBL_ValveNumber_4)
      .Add(LBL_ValveNumber_5)
      .Add(LBL_ValveNumber_6)
    End With

    'Make sure Currrent scenario is updated 
    ScenarioMgr.UpdateCurrentScenario(True)
    'Always start with Current Model option selected
    OPT_BatchRunType_Scenarios.Checked = True

    ' With only one scenario there is nothing to batch across scenarios, so the form starts in
    ' model-file mode and the scenario option is locked. Otherwise the list is pre-filled with the
    ' scenarios flagged IncludeInBatchFile.
    If ScenarioMgr.NumScenarios = 1 Then
      OPT_BatchRunType_Scenarios.Enabled = False
      OPT_BatchRunType_Models.Checked = True
    Else
      OPT_BatchRunType_Scenarios.Checked = True
      With LST_Files
        .BindStart()
        With ScenarioMgr
          For ScenarioNumber = 1 To .NumScenarios
            If .Scenario(ScenarioNumber).IncludeInBatchFile Then
              LST_Files.AFTListAdd(.Scenario(ScenarioNumber).FullPath)
            End If
          Next
        End With
        .BindEnd()
      End With
    End If

    With LST_Files
      If .AFTList.Count = 0 Then
        BTN_Start.Enabled = False
        BTN_ClearList.Enabled = False
        BTN_Remove.Enabled = False
        EnableControlsInContainer(Me, FRM_PrintOptions, False, , True)
      Else
        BTN_Start.Enabled = True
        BTN_ClearList.Enabled = True
        BTN_Remove.Enabled = True
        EnableControlsInContainer(Me, FRM_PrintOptions, True, , True)
        CHK_File.CheckState = System.Windows.Forms.CheckState.Unchecked
      End If
      .SelectedIndex = -1
    End With

    ' The export radio buttons are restored from the export mode left by the last run, using the
    ' same 0/1/2 codes that BTN_Start_Click sets.
    Select Case ExcelExportMgr.BatchExportMode
      Case 0
        FRM_ExcelExport.RENVEVIACheckAndInitialize = False
      Case 1
        FRM_ExcelExport.RENVEVIACheckAndInitialize = True
        OPT_ExcelExportSeparateSheets.Checked = True
      Case 2
        FRM_ExcelExport.RENVEVIACheckAndInitialize = True
        OPT_ExcelExportSeparateWorkbooks.Checked = True
    End Select
    Me.Width = 619
  End Sub

  Private Sub BatchManagerForm_LostFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.LostFocus
  End Sub

  Private Sub LoadFileList()
    ' When EXE_Mode is set, read errors are ignored and the list keeps whatever lines were read.
    If EXE_Mode Then
      On Error Resume Next
    End If

    Dim DialogRunOK As Boolean
    Dim DialogResult As DialogResult
    Dim FileIndex, i As Integer
    Dim NewName, DlgMsg As String

    With LST_Files
      If .AFTList.Count > 0 Then
        DlgMsg = "Clear existing list before loading?"
        ' Cancel loads nothing. Yes empties the list before loading, and No appends the file's
        ' lines to the current entries.
        DialogResult = ShowMessage(DlgMsg, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning, Me)
        If DialogResult = DialogResult.Cancel Then
          Exit Sub
        ElseIf DialogResult = DialogResult.Yes Then
          .BindStart()
        End If
      End If

      FileIndex = FreeFile()
      FileOpen(FileIndex, FORMMDI.CMDialogOpen.FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
      ' Each line of the file becomes one entry as it stands, including blank lines.
      Do While Not EOF(FileIndex)
        NewName = LineInput(FileIndex)
        LST_Files.AFTListAdd(NewName)
      Loop
      .BindEnd()
    End With

    FileClose(FileIndex)

  End Sub

  Private Sub LST_Files_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_Files.SelectedIndexChanged
    Dim ListIndex As Integer
    Dim SelectIndex As Boolean

    With LST_Files
      SelectIndex = True
      ' The loop sets SelectIndex to False if any entry is selected, so Remove is enabled whenever
      ' at least one entry is selected.
      For ListIndex = 0 To .AFTList.Count - 1
        If .GetSelected(ListIndex) Then
          SelectIndex = False
        End If
      Next

      If SelectIndex Then
        BTN_Remove.Enabled = False
      Else
        BTN_Remove.Enabled = True
      End If
    End With
  End Sub

  Private Sub LoadBatchFilesIntoArray()
    Dim FileIndex As Integer
    With LST_Files
      'Number of files to run
      NumberOfBatchFiles = .AFTList.Count
      ' BatchFiles is 1-based. For example, with 3 entries it is resized to indices 0 to 4, and
      ' list items 0 to 2 go to slots 1 to 3. With an empty list the array is left unchanged, so
      ' callers must check NumberOfBatchFiles.
      If NumberOfBatchFiles <> 0 Then
        ReDim BatchFiles(NumberOfBatchFiles + 1)
        For FileIndex = 1 To NumberOfBatchFiles
          BatchFiles(FileIndex) = .AFTList.Item(FileIndex - 1).Name
        Next
      End If
    End With
  End Sub

  Public Sub EnableMultiScenario()

    Dim GrphSet As CGraphSet
    Dim GrphGrpName As String
    ' The multi-scenario graph controls are shown only in selected-scenarios mode. The other modes
    ' hide them, which also stops BTN_Start_Click from passing a graph name.
    If OPT_BatchRunType_Scenarios.Checked Then
      chk_MultiScenario.Visible = True
      cmb_MultiScenario.Visible = True
      'populate combobox with pump-system graph sets that are not multi-scenario graph
      cmb_MultiScenario.BindStart()
      ' Only pump-system curve graph sets are offered, and any set whose group is already a
      ' multi-scenario group is skipped. Each set's Index is stored as the item value.
      For Each GrphSet In CurrentGraphSets
        With GrphSet
          If .GraphType = GraphDataForm.formusageEnum.formusagePumpSystemCurve Then
            GrphGrpName = .Group
            ' Sets in "My Graphs" are looked up under the empty key in CurrentGraphSets' group
            ' collection.
            If GrphGrpName = "My Graphs" Then
              GrphGrpName = ""
            End If
            If Graph.CurrentGraphGroups.Item(GrphGrpName).MultiScenario Then
              Continue For
            End If

            cmb_MultiScenario.AFTListAdd(.Name, .Index)
          End If
        End With
      Next
      cmb_MultiScenario.BindEnd()
      'Enable  multi-scenario graphs only if such graphs exist. disable the combo box.
      'Active multi-scenario graph or a non-multi-scenario pump-system graph can be selected. 
      If cmb_MultiScenario.Items.Count > 0 Then
        chk_MultiScenario.Enabled = True
      Else
        chk_MultiScenario.Enabled = False
      End If
      Dim ARB As String = ""
      ' Any app number other than 1 uses the compressor/fan caption and moves both controls to fit
      ' the longer text.
      If GetAppNumber(ARB) = 1 Then
        chk_MultiScenario.Text = "Create Mutli-scenario Pump vs. System Graphs Using:"
      Else
        chk_MultiScenario.Text = "Create Mutli-scenario Compressor/Fan vs. System Graphs Using:"
        chk_MultiScenario.Left = 250
        cmb_MultiScenario.Left = 270
        cmb_MultiScenario.Width = chk_MultiScenario.Width - 20

      End If
    Else
      chk_MultiScenario.Visible = False
      cmb_MultiScenario.Visible = False
    End If

  End Sub

  Private Sub chk_MultiScenario_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_MultiScenario.CheckedChanged
    If chk_MultiScenario.Checked Then
      cmb_MultiScenario.Enabled = True
    Else
      cmb_MultiScenario.Enabled = False

    End If
  End Sub

  Private Sub OPT_BatchRunType_Scenarios_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_BatchRunType_Scenarios.CheckedChanged
    Dim ScenarioNumber As Integer
    Dim wrkColl As Collection

    If OPT_BatchRunType_Scenarios.Checked = False Then Exit Sub

    ' The list is emptied only when coming from model-file mode. Scenario entries are kept when
    ' switching from automatic variation, because both modes hold scenario paths.
    If BatchRunTypeSelected = BatchRunTypeEnum.ProjectFileList Then
      LST_Files.BindStart()
      LST_Files.BindEnd()
    End If

    BTN_ClearList.Enabled = False
    BTN_Remove.Enabled = False
    BTN_SaveListFile.Enabled = False
    EnableControlsInContainer(Me, FRM_PrintOptions, False, , True)

    BTN_Cancel.Text = "Cancel"
    BTN_LoadListFile.Enabled = False
    LBL_ListFile.Enabled = False
    LBL_ListFile.Text = "Batch List File: "
    BTN_Add.Text = "&Add Scenarios..."
    ToolTip1.SetToolTip(Me.BTN_Add, "Add scenarios to batch list")
    BTN_Add.Image = IMG_AddScenario.Image
    LBL_ItemsToRun.Text = "Scenarios to &Run:"
    ' BatchRunTypeSelected is the shared mode flag that BTN_Add_Click and BTN_Start_Click branch
    ' on, so it must match the checked option.
    BatchRunTypeSelected = BatchRunTypeEnum.SelectedScenarios

    FRM_ExcelExport.Enabled = True
    EnableMultiScenario()

    If EnableHPTFeatures Then
      Me.Width = 608
    End If

  End Sub

  Private Sub OPT_BatchRunType_Models_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_BatchRunType_Models.CheckedChanged
    If OPT_BatchRunType_Models.Checked = False Then Exit Sub
    ' Model-file mode always starts with an empty list, because scenario paths from the other
    ' modes are not model files.
    LST_Files.BindStart()
    LST_Files.BindEnd()

    BTN_ClearList.Enabled = False
    BTN_Remove.Enabled = False
    BTN_SaveListFile.Enabled = False
    EnableControlsInContainer(Me, FRM_PrintOptions, False, , True)

    BTN_Cancel.Text = "Cancel"
    BTN_LoadListFile.Enabled = True
    LBL_ListFile.Enabled = True

    BTN_Add.Text = "&Add Model Files..."
    ToolTip1.SetToolTip(Me.BTN_Add, "Add models files to batch list")
    BTN_Add.Image = IMG_AddFiles.Image
    LBL_ItemsToRun.Text = "Model Files to &Run:"
    BatchRunTypeSelected = BatchRunTypeEnum.ProjectFileList
    FRM_ExcelExport.Enabled = False
    EnableMultiScenario()
    If EnableHPTFeatures Then
      Me.Width = 608
    End If

  End Sub

  Private Sub OPT_BatchRunType_AutoVariation_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_BatchRunType_AutoVariation.CheckedChanged

    If OPT_BatchRunType_AutoVariation.Checked = False Then Exit Sub
    BTN_SaveListFile.Enabled = False

    EnableControlsInContainer(Me, FRM_PrintOptions, False, , True)

    BTN_Cancel.Text = "Cancel"
    If BatchRunTypeSelected = BatchRunTypeEnum.ProjectFileList Then
      LST_Files.BindStart()
      LST_Files.BindEnd()
    End If
    BTN_ClearList.Enabled = False
    BTN_Remove.Enabled = False
    BTN_LoadListFile.Enabled = False
    LBL_ListFile.Enabled = False
    LBL_ListFile.Text = "Batch List File: "
    BTN_Add.Text = "&Add Scenarios..."
    ToolTip1.SetToolTip(Me.BTN_Add, "Add scenarios to batch list")
    BTN_Add.Image = IMG_AddScenario.Image
    LBL_ItemsToRun.Text = "Scenarios to &Run:"
    BatchRunTypeSelected = BatchRunTypeEnum.AutomaticVariation

    FRM_ExcelExport.Enabled = False
    EnableMultiScenario()
    ' Start is enabled here even with an empty list. In that case BTN_Start_Click reports that no
    ' scenario has been added.
    BTN_Start.Enabled = True
    Me.Width = 1400


  End Sub

  ''' <summary>
  ''' This handler is wired only to the combo for valve 1. It pre-fills the full-open Cv with that
  ''' junction's input loss value whenever the lookup returns an index greater than zero.
  ''' </summary>
  Private Sub CMB_ValveJctToVary_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMB_ValveJctToVary_1.SelectedIndexChanged
    Dim ValveJctIndex As Integer

    ValveJctIndex = JctIndexFromTag(CMB_ValveJctToVary_1.AFTListSelectedValue)
    If ValveJctIndex > 0 Then
      TXT_ValveCvFullOpen.Text = JctObj(ValveJctIndex).JValve.LossValue(diaChangeEnum.diaInput)
    End If

  End Sub

  Public Sub Write_INI_AutoVaryParameters()
    'Write the AutoVary commands to the scenario.INI file. 
    On Error GoTo ErrorHandler
    Dim CloseStr As Object
    Dim fromPath As String
    Dim LocalININame, HeaderStr As String
    Dim ErrCheckStr As Object
    Dim fromFileIndex, toFileIndex As Integer
    Dim index As Integer
    Dim LineOfText As String

    ' The INI file is rebuilt in a temporary file and then copied over the original, so the
    ' original is replaced only after the whole new text has been written.
    fromPath = GetTempFileName(CPathObj.pathtypeEnum.pathtypeINIFile)

    HeaderStr = "[AutoVary Controls]"
    toFileIndex = FreeFile()
    FileOpen(toFileIndex, fromPath, OpenMode.Output)
    fromFileIndex = FreeFile()
    FileOpen(fromFileIndex, INI_FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)

    LineOfText = ""
    ' Lines are copied, trimmed, up to and including the section header. Each line is printed
    ' before the loop tests it, so the header line itself is written once here.
    Do While Not (LineOfText = HeaderStr Or EOF(fromFileIndex))
      LineOfText = LineInput(fromFileIndex)
      LineOfText = LineOfText.Trim()
      PrintLine(toFileIndex, LineOfText)
    Loop

    'Add section header to the INI file if it doesn't exist already
    If LineOfText <> HeaderStr Then
      PrintLine(toFileIndex, " ")
      PrintLine(toFileIndex, HeaderStr)
    End If

    'Write all the header info to the file.
    PrintLine(toFileIndex, "AutoVaryValveJctTag=" & CommonNumbers.CInteger(CStr(AutoVaryValveJctTag(1))))
    PrintLine(toFileIndex, "AutoVaryValveFullOpenCv=" & CommonNumbers.CDecimalWrite(AutoVaryValveFullOpenCv))
    PrintLine(toFileIndex, "AutoVaryValveOpeningTime_ms=" & CommonNumbers.CDecimalWrite(AutoVaryValveOpeningTime_ms))
    PrintLine(toFileIndex, "AutoVaryValveClosingTime_ms=" & CommonNumbers.CDecimalWrite(AutoVaryValveClosingTime_ms))
    PrintLine(toFileIndex, "AutoVaryValveDutyCycle_pct=" & CommonNumbers.CDecimalWrite(AutoVaryValveDutyCycle_pct))
    PrintLine(toFileIndex, "AutoVaryValveSearchMinTime_ms=" & CommonNumbers.CDecimalWrite(AutoVaryValveSearchMinTime_ms))
    PrintLine(toFileIndex, "AutoVaryValveSearchMaxTime_ms=" & CommonNumbers.CDecimalWrite(AutoVaryValveSearchMaxTime_ms))
    PrintLine(toFileIndex, "AutoVaryValveSearchIncrTime_ms=" & CommonNumbers.CDecimalWrite(AutoVaryValveSearchIncrTime_ms))
    PrintLine(toFileIndex, "AutoVaryValveSteadyVolFlow=" & CommonNumbers.CDecimalWrite(AutoVaryValveSteadyVolFlow) & "," & AutoVaryValveSteadyVolFlowUnits)
    PrintLine(toFileIndex, "AutoVaryValveCdA=" & CommonNumbers.CDecimalWrite(AutoVaryValveCdA) & "," & AutoVaryValveCdAUnits)
    PrintLine(toFileIndex, "AutoVaryValvePerformanceStartTime_sec=" & CommonNumbers.CDecimalWrite(AutoVaryValvePerformanceStartTime_sec))
    PrintLine(toFileIndex, "NumAutoVaryValves=" & CommonNumbers.CInteger(CStr(NumAutoVaryValves)))
    If NumAutoVaryValves >= 2 Then
      PrintLine(toFileIndex, "AutoVaryValveJctTag2=" & CommonNumbers.CInteger(CStr(AutoVaryValveJctTag(2))))
      PrintLine(toFileIndex, "AutoVaryValvePhase2=" & CommonNumbers.CInteger(CStr(AutoVaryValvePhase(2))))
    End If
    If NumAutoVaryValves >= 3 Then
      PrintLine(toFileIndex, "AutoVaryValveJctTag3=" & CommonNumbers.CInteger(CStr(AutoVaryValveJctTag(3))))
      PrintLine(toFileIndex, "AutoVaryValvePhase3=" & CommonNumbers.CInteger(CStr(AutoVaryValvePhase(3))))
    End If
    If NumAutoVaryValves >= 4 Then
      PrintLine(toFileIndex, "AutoVaryValveJctTag4=" & CommonNumbers.CInteger(CStr(AutoVaryValveJctTag(4))))
      PrintLine(toFileIndex, "AutoVaryValvePhase4=" & CommonNumbers.CInteger(CStr(AutoVaryValvePhase(4))))
    End If
    If NumAutoVaryValves >= 5 Then
      PrintLine(toFileIndex, "AutoVaryValveJctTag5=" & CommonNumbers.CInteger(CStr(AutoVaryValveJctTag(5))))
      PrintLine(toFileIndex, "AutoVaryValvePhase5=" & CommonNumbers.CInteger(CStr(AutoVaryValvePhase(5))))
    End If
    If NumAutoVaryValves >= 6 Then
      PrintLine(toFileIndex, "AutoVaryValveJctTag6=" & CommonNumbers.CInteger(CStr(AutoVaryValveJctTag(6))))
      PrintLine(toFileIndex, "AutoVaryValvePhase6=" & CommonNumbers.CInteger(CStr(AutoVaryValvePhase(6))))
    End If
    PrintLine(toFileIndex, "AutoVaryIncludeMomemtum=" & CommonNumbers.CBooleanWrite(CStr(AutoVaryIncludeMomemtum)))
    PrintLine(toFileIndex, "AutoVaryIncludeFriction=" & CommonNumbers.CBooleanWrite(CStr(AutoVaryIncludeFriction)))
    PrintLine(toFileIndex, " ")

    'Get to the next section or the end of the file    
    LineOfText = ""
    ' The old section's key lines are skipped, without being copied, until a line starting with
    ' "[" or the end of the file. This drops the previous AutoVary values.
    Do While Not (LineOfText.Length > 0 AndAlso LineOfText.Substring(0, 1) = "[") AndAlso Not EOF(fromFileIndex)
      LineOfText = LineInput(fromFileIndex)
    Loop

    ' The following section's header is copied as it stands, and everything after it is copied
    ' trimmed.
    If LineOfText.Length > 0 AndAlso LineOfText.Substring(0, 1) = "[" Then
      PrintLine(toFileIndex, LineOfText)
      'We've reached the beginning of the next section.
      'Add the remaining records to the new file.
      LineOfText = ""
      Do While Not EOF(fromFileIndex)
        LineOfText = LineInput(fromFileIndex).Trim()
        PrintLine(toFileIndex, LineOfText)
      Loop
    End If

    FileClose(toFileIndex)
    FileClose(fromFileIndex)

    FileCopy(fromPath, INI_FileName)
    Kill(fromPath)

    ' BackupFile is called with the INI path type only after the new file has been copied into
    ' place.
    BackupFile(CPathObj.pathtypeEnum.pathtypeINIFile)
    Exit Sub

ErrorHandler:
    FileClose(fromFileIndex)
    ' Runtime error 53 means the file was not found. An empty INI file is created and Resume
    ' retries the statement that failed, so a missing file gets just the new section.
    If Err.Number = 53 Then
      FileOpen(fromFileIndex, INI_FileName, OpenMode.Output)
      FileClose(fromFileIndex)
      Resume
    End If
    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    ' Any other error leaves the INI file as it was, because the copy over INI_FileName comes
    ' last. The temporary file is deleted if it exists.
    ErrCheckStr = "Error updating initialization file. User updates not made."
    ShowMessage(ErrCheckStr, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
    FileClose(toFileIndex)
    FileClose(fromFileIndex)
    If FileExists(fromPath) Then
      Kill(fromPath)
    End If
  End Sub

  Private Sub CMB_NumberOfValves_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMB_NumberOfValves.Click

  End Sub

  Private Sub CMB_NumberOfValves_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMB_NumberOfValves.SelectedIndexChanged

    Dim NumValvesToVary As Integer
    Dim index As Integer

    NumValvesToVary = CMB_NumberOfValves.AFTListSelectedValue
    ' Rows up to the chosen count are enabled and the rest are disabled. For example, with 3
    ' valves, rows 1 to 3 are enabled and rows 4 to 6 are disabled. Phase combos exist only from
    ' row 2, since valve 1 is the phase reference.
    For index = 1 To 6
      LBL_ValveNumber(index).Enabled = index <= NumValvesToVary
      EnableComboBox(CMB_ValveJctToVary.Item(index), index <= NumValvesToVary, True)
      If index >= 2 Then
        EnableComboBox(CMB_PhaseFromValve1.Item(index), index <= NumValvesToVary, True)
      End If
    Next

  End Sub

  Private Sub OPT_ExcelExportSeparateSheets_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_ExcelExportSeparateSheets.CheckedChanged
    If OPT_ExcelExportSeparateSheets.Checked = False Then Exit Sub
    LBL_ExcelMemoryNote.Text = "Maximum Excel Sheets are dependent on memory available."
    LBL_ExcelMemoryNote.Visible = True
  End Sub

  Private Sub OPT_ExcelExportSeparateWorkbooks_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_ExcelExportSeparateWorkbooks.CheckedChanged
    If OPT_ExcelExportSeparateWorkbooks.Checked = False Then Exit Sub
    ' The example uses the current ProjectName, numbering one workbook per run from _1.
    LBL_ExcelMemoryNote.Text = "Example: " & ProjectName & "_1.xlsx, " & ProjectName & "_2.xlsx, etc."
    LBL_ExcelMemoryNote.Visible = True
  End Sub

  Private Sub FRM_ExcelExport_CheckedChanged() Handles FRM_ExcelExport.CheckedChanged
    If FRM_ExcelExport.RENVEVIAChecked Then
      ' When export is switched on with no layout chosen, separate sheets becomes the default.
      ' Setting it fires its handler, which sets the note text.
      If OPT_ExcelExportSeparateSheets.Checked = False And OPT_ExcelExportSeparateWorkbooks.Checked = False Then
        OPT_ExcelExportSeparateSheets.Checked = True
      End If
      LBL_ExcelMemoryNote.Visible = True
    Else
      LBL_ExcelMemoryNote.Visible = False
    End If
  End Sub

End Class
