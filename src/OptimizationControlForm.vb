' Edits two shared records, Optimization.OptimizationData and Optimization.CostSettings, in one of
' three modes chosen by ShowOptimization or ShowCST: sizing, cost module or energy-only cost
' settings. ShowOptimization and ShowCST fill the unit combos and then the other controls from the
' shared records. The Load event then copies both records into OptCtrlBack and CostSettingsBack.
' Option-button, combo and list handlers re-enable, relabel or repopulate the dependent controls
' while the dialog is open. OK writes the controls back through Transfer_OptimizationData or
' Transfer_CostData and resets the cost report units when the objective changed, while Cancel
' copies the snapshots back. Default, Recall, Save and Same-as-parent briefly swap the shared
' records through local copies and then reload the controls from them.
#Region "Option Statements"
Option Explicit On
#End Region

Imports CodeBase.Optimization.optobjCategoryEnum
Imports CodeBase.GlobalMod.optobjCostTypeEnum

Partial Friend Class OptimizationControlForm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Snapshot of OptimizationData taken in the Load event and copied back by Cancel. The Show
    ''' methods call Initialize on it first, so the Load copy has a target.
    ''' </summary>
    Private OptCtrlBack As OptimizationInfo

    ''' <summary>
    ''' Snapshot of CostSettings, taken and restored alongside OptCtrlBack. Cancel restores both
    ''' records, so cost edits made during the session are undone together with sizing edits.
    ''' </summary>
    Private CostSettingsBack As CostInfoType
    ''' <summary>
    ''' Holds one of the three usage constants below. It is set by ShowOptimization or ShowCST
    ''' before ShowDialog and read later by OK, by the objective-type handler and by
    ''' Transfer_CostData, so it must be set before the dialog is shown.
    ''' </summary>
    Private FormUsage As Integer

    ''' <summary>
    ''' Sizing mode: the controls are loaded from OptimizationData, and OK writes through
    ''' Transfer_OptimizationData.
    ''' </summary>
    Const optctrlFormUsageOptimization As Integer = 0

    ''' <summary>
    ''' Cost-module mode: the controls are loaded from CostSettings, OK writes through
    ''' Transfer_CostData, and the pipe-cost warning checkbox is kept.
    ''' </summary>
    Const optctrlFormUsageCSTModule As Integer = 1
    ''' <summary>
    ''' Energy-only mode: the same as the cost module, except that only the Operation cost type is
    ''' offered and the warning checkbox is hidden and stored as 0. The objective-type handler
    ''' compares FormUsage with the literal 2, which equals this value.
    ''' </summary>
    Const optctrlFormUsageEnergyOnly As Integer = 2

#Region "Private Methods"

    ''' <summary>
    ''' Fills the system life, interest, inflation, rate period, max initial cost, energy cost and
    ''' warning controls from Optimization.CostSettings. This is the shared tail of
    ''' Load_OptimizationData (EnergyOnly False) and Load_CostData. When EnergyOnly is True,
    ''' CHK_AlwaysWarn is left untouched.
    ''' </summary>
    Private Sub LoadSysLifeAndEnergyData(ByRef EnergyOnly As Boolean)
        ' In EXE_Mode, any control update that raises an error is skipped, and filling continues
        ' with the next statement.
        If EXE_Mode Then On Error Resume Next
        Dim unusedB As Boolean
        ' Life text and units are shown only when the stored unit name is recognized. Otherwise
        ' the life box is blanked and the units combo keeps whatever selection it had.
        If COMMONSTRINGS.UnitsExist(Optimization.CostSettings.SystemLifeUnits) Then
            Me.TXT_Life.Text = ConvertToString(Optimization.CostSettings.SystemLife)
            Me.CMB_SystemLifeUnits.AFTListSetSelectedItem(Optimization.CostSettings.SystemLifeUnits, True)
        Else
            Me.TXT_Life.Text = ""

        End If

        Me.TXT_InterestRate.Text = ToSTR(Optimization.CostSettings.InterestRate)
        Me.TXT_InflationRate.Text = ToSTR(Optimization.CostSettings.InflationRate)

        ' Selects the stored rate-period text in the combo. The returned Boolean is assigned but
        ' not used for any decision.
        unusedB = Change_ComboBox_ListIndex(Me.CMB_RatePerPeriod, Optimization.CostSettings.RatePerPeriod, False, False, False)

        ' The box is blanked first and filled only for a positive cost. The transfer methods store
        ' -1 for any non-positive entry, so a stored -1 comes back as an empty box rather than
        ' "-1".
        Me.TXT_MaxInitialCost.Text = ""

        If Optimization.CostSettings.MaxInitialCost > 0.0# Then
            Me.TXT_MaxInitialCost.Text = ToSTR(Optimization.CostSettings.MaxInitialCost)
        End If

        ' The frame's option buttons are cleared, then a source of 0 checks the databases button
        ' and 1 checks the fixed-value button. Any other source value checks neither button here.
        ClearOptions(Me.FRM_EnergyCost)

        Select Case Optimization.CostSettings.EnergyCostSource

            Case 0
                Me.OPT_EnergyCostSource_CostDatabases.Checked = True

            Case 1
                Me.OPT_EnergyCostSource_ThisInformation.Checked = True

        End Select

        ' A zero or negative stored energy cost shows as an empty box. For example, 0.12 shows as
        ' its ToSTR text, and 0 shows as blank.
        If Optimization.CostSettings.EnergyCostValue > 0.0# Then
            Me.TXT_EnergyCost.Text = ToSTR(Optimization.CostSettings.EnergyCostValue)

        Else
            Me.TXT_EnergyCost.Text = ""

        End If
        ' Monetary unit and per-energy unit are selected by their stored text, in the same way as
        ' the rate period.
        unusedB = Change_ComboBox_ListIndex(Me.CMB_EnergyMonetaryUnit, Optimization.CostSettings.EnergyCostUnits, False, False, False)


        unusedB = Change_ComboBox_ListIndex(Me.CMB_EnergyCostPerUnits, Optimization.CostSettings.EnergyCostPerUnits, False, False, False)

        ' The warning checkbox reflects any nonzero stored flag as checked. The transfer methods
        ' write -1 for checked and 0 otherwise.
        If Not EnergyOnly Then
            If Optimization.CostSettings.WarnForNoPipeSubCosts <> 0 Then
                Me.CHK_AlwaysWarn.CheckState = System.Windows.Forms.CheckState.Checked
            Else
                Me.CHK_AlwaysWarn.CheckState = System.Windows.Forms.CheckState.Unchecked
            End If
        End If


    End Sub

    ''' <summary>
    ''' Enables the max initial cost box, its label and its units combo only when SystemLifeEnabled
    ''' reports a checked Fixed Operation or Operation cost type and FRM_SystemLife is enabled, and
    ''' disables all three otherwise. It is called again after every change that can alter either
    ''' condition: activation, list checks, objective type and the optimize-level buttons.
    ''' </summary>
    Private Sub SetMaxInitialCostFields()
        If EXE_Mode Then On Error Resume Next
        ' Example: with Monetary selected, Operation checked and Calculate Costs enabling the life
        ' frame, the fields are enabled. Selecting Engineering hides LST_Objectives, so
        ' SystemLifeEnabled returns False and the fields are disabled.
        If SystemLifeEnabled() And Me.FRM_SystemLife.Enabled Then
            EnableTextBox(Me.TXT_MaxInitialCost, True, False, False)
            Me.LBL_MaxInitialCost.Enabled = True
            Me.CMB_MaxInitialCostUnits.Enabled = True
        Else
            EnableTextBox(Me.TXT_MaxInitialCost, False, False, False)
            Me.LBL_MaxInitialCost.Enabled = False
            Me.CMB_MaxInitialCostUnits.Enabled = False

        End If
    End Sub
#End Region

#Region "Public Methods"

    ''' <summary>
    ''' Opens the dialog in sizing mode. LoadUnits runs before Load_OptimizationData because
    ''' LoadSysLifeAndEnergyData selects stored unit names in those combos, which would find nothing
    ''' in empty lists. ShowDialog then blocks until OK or Cancel closes the form.
    ''' </summary>
    Friend Sub ShowOptimization(ByRef LocalParentForm As Form)

        Me.FormUsage = optctrlFormUsageOptimization

        ' Both backup records are initialized here, and the Load event raised by ShowDialog copies
        ' the current shared data into them.
        OptCtrlBack.Initialize()
        CostSettingsBack.Initialize()

        Me.LoadUnits()
        Me.Load_OptimizationData()

        Me.ShowDialog()

    End Sub
    ''' <summary>
    ''' Opens the dialog as cost settings for the cost module or for energy-only use. The controls
    ''' are loaded from CostSettings, and then the sizing-only controls are hidden and the remaining
    ''' frames are restacked. The layout steps depend on each other: each frame's Top is computed
    ''' from the frame above it after that frame's Height has been set, and the buttons and client
    ''' height are computed last from CHK_AlwaysWarn's final position.
    ''' </summary>
    Friend Sub ShowCST(ByRef LocalParentForm As Form, ByRef EnergyOnly As Boolean)

        If EXE_Mode Then On Error Resume Next

        If EnergyOnly Then
            Me.FormUsage = optctrlFormUsageEnergyOnly
        Else
            Me.FormUsage = optctrlFormUsageCSTModule
        End If

        OptCtrlBack.Initialize()
        CostSettingsBack.Initialize()

        Me.LoadUnits()
        Me.Load_CostData(EnergyOnly)

        ' The strategy and method frame and the dependent design case checkbox do not apply to
        ' cost calculation, so they are hidden rather than disabled.
        Me.FRM_Parameters.Visible = False
        Me.CHK_DependentDesignCase.Visible = False

        Me.FRM_Optimize.Text = "Cost Calculations"
        Me.OPT_Optimize_DoNotOptimize.Text = "Do &Not Calculate Costs"
        Me.OPT_Optimize_CalculateCosts.Text = "C&alculate Costs"
        Me.OPT_Optimize_Continuous.Visible = False
        Me.OPT_Optimize_Discrete.Visible = False
        ' After the continuous and discrete buttons are hidden, the frame is set to a fixed height
        ' that holds the two remaining options.
        Me.FRM_Optimize.Height = 74

        Me.FRM_Objective.Text = "Cost Definitions"
        Me.OPT_Objective_Minimize.Visible = False
        Me.OPT_Objective_Maximize.Visible = False

        ' Both objective lists occupy the same position, and only the one matching the category is
        ' made visible by the objective-type handler.
        Me.LST_Objectives.Top = 62
        Me.LST_ObjectivesExclusive.Top = 62


        ' The frame bottom is set 10 below the list. For example, list Top 62 and Height 100 give
        ' a frame height of 172.
        Me.FRM_Objective.Height = Me.LST_Objectives.Height + Me.LST_Objectives.Top + 10


        Me.FRM_SystemLife.Text = "Cost Time Period"
        ' The life frame is shortened to end 10 below the inflation box, which cuts off the max
        ' initial cost row hidden just below.
        Me.FRM_SystemLife.Height = Me.TXT_InflationRate.Top + Me.TXT_InflationRate.Height + 10


        ' The frames are stacked with 5-unit gaps: life under objective, then the warning checkbox
        ' under life.
        Me.FRM_SystemLife.Top = Me.FRM_Objective.Top + Me.FRM_Objective.Height + 5


        Me.CHK_AlwaysWarn.Top = Me.FRM_SystemLife.Top + Me.FRM_SystemLife.Height + 5

        Me.LBL_MaxInitialCost.Visible = False
        Me.TXT_MaxInitialCost.Visible = False
        Me.CMB_MaxInitialCostUnits.Visible = False

        ' The energy frame is moved to sit 5 below the shortened Optimize frame.
        Me.FRM_EnergyCost.Top = Me.FRM_Optimize.Top + Me.FRM_Optimize.Height + 5

        ' At complexity level 100 or above, the two source buttons are hidden and the cost fields
        ' move into their place. The label takes the databases button's position, the value box
        ' sits 4 to its right, the monetary combo sits 4 further right, and the per-units combo
        ' sits 6 below the value box with its label aligned under the cost label. The frame height
        ' is then fitted to 10 below that combo. The loaded source still drives the enable state
        ' through the source handlers, even with the buttons hidden.
        If ComplexityLevel >= 100 Then
            Me.OPT_EnergyCostSource_CostDatabases.Visible = False
            Me.OPT_EnergyCostSource_ThisInformation.Visible = False

            Me.LBL_EnergyCost.Left = Me.OPT_EnergyCostSource_CostDatabases.Left
            Me.LBL_EnergyCost.Top = Me.OPT_EnergyCostSource_CostDatabases.Top

            Me.TXT_EnergyCost.Left = Me.LBL_EnergyCost.Left + Me.LBL_EnergyCost.Width + 4
            Me.TXT_EnergyCost.Top = Me.LBL_EnergyCost.Top

            Me.CMB_EnergyMonetaryUnit.Left = Me.TXT_EnergyCost.Left + Me.TXT_EnergyCost.Width + 4
            Me.CMB_EnergyMonetaryUnit.Top = Me.TXT_EnergyCost.Top

            Me.CMB_EnergyCostPerUnits.Left = Me.TXT_EnergyCost.Left
            Me.CMB_EnergyCostPerUnits.Top = Me.TXT_EnergyCost.Top + Me.TXT_EnergyCost.Height + 6

            Me.LBL_EnergyPer.Left = Me.LBL_EnergyCost.Left
            Me.LBL_EnergyPer.Top = Me.CMB_EnergyCostPerUnits.Top

            Me.LBL_EnergyExplanation.Visible = False

            Me.FRM_EnergyCost.Height = Me.CMB_EnergyCostPerUnits.Top + Me.CMB_EnergyCostPerUnits.Height + 10

        End If

        With Me
            ' buttonShift is the new Top for the button row, 10 below the warning checkbox, and
            ' shift is how far the row moves up. The client height shrinks by the same amount plus
            ' 7. For example, a checkbox at Top 300 with Height 20 gives buttonShift 330. A row
            ' previously at 400 gives shift 70, so a client height of 500 becomes 437.
            Dim buttonShift As Single = CHK_AlwaysWarn.Top + CHK_AlwaysWarn.Height + 10
            Dim shift As Single = BTN_SameAsParent.Top - buttonShift

            BTN_SameAsParent.Top = buttonShift
            .BTN_OK.Top = .BTN_SameAsParent.Top
            .BTN_Cancel.Top = .BTN_SameAsParent.Top

            .BTN_Help.Top = .BTN_SameAsParent.Top

            .ClientSize = New System.Drawing.Size(.ClientSize.Width, CInt(CSng(.ClientSize.Height) - shift + 7))
        End With

        Me.Text = "Cost Settings"

        ' The read-only label shown in viewer mode follows the moved button row.
        Me.LBL_ReadOnly.Top = Me.BTN_OK.Top

        ' In energy-only mode the warning option is unchecked and hidden. Transfer_CostData also
        ' stores 0 for it in this mode, whatever the checkbox holds.
        If Me.FormUsage = optctrlFormUsageEnergyOnly Then
            CHK_AlwaysWarn.CheckState = CheckState.Unchecked
            CHK_AlwaysWarn.Visible = False
        End If

        Me.ShowDialog()


    End Sub


#End Region

#Region "Private Methods"


    ''' <summary>
    ''' Opens the advanced dialog only when automated sizing is in use, handing it this form through
    ''' OptControlForm. The dialog result is not acted on.
    ''' </summary>
    Private Sub BTN_Advanced_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles BTN_Advanced.Click
        If IsAutomatedSizingUsedAny() Then

            Dim DLG As New AdvOptCtrl
            DLG.OptControlForm = Me
            Select Case DLG.ShowDialog(Me)
                Case Else
            End Select

        End If
    End Sub
    ''' <summary>
    ''' Copies the Load-time snapshots back over both shared records. This undoes anything written
    ''' to them while the dialog was open, such as Recall Default's read or the DOT and GA entries
    ''' written by the Default button.
    ''' </summary>
    Private Sub BTN_Cancel_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles BTN_Cancel.Click


        Optimization.OptimizationData.CopyMeFrom(OptCtrlBack)
        Optimization.CostSettings.CopyMeFrom(CostSettingsBack)

        Me.Close()

    End Sub
    ''' <summary>
    ''' Resets the displayed controls to defaults without committing them. Defaults are written into
    ''' the shared record only so that Load_OptimizationData can display them, and then the user's
    ''' current values are put back. The exception is the DOT and GA control entries, which keep the
    ''' default values directly.
    ''' </summary>
    Private Sub BTN_Default_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles BTN_Default.Click
        ' In EXE_Mode, an error in any step is skipped and the sequence continues, so the restore
        ' steps still run.
        If EXE_Mode Then On Error Resume Next
        Dim I As Integer
        Dim TempOptCtrl As OptimizationInfo
        Dim TempOptCtrlDefaults As OptimizationInfo
        Dim SavedCostSettings As CostInfoType


        TempOptCtrl.Initialize()
        SavedCostSettings.Initialize()

        TempOptCtrlDefaults.Initialize()

        ' The current controls are written first so that the saved copies hold the user's
        ' unconfirmed edits and not only the values from when the dialog opened. This also writes
        ' CostSettings and calls XferOptCostInfo.
        Call Me.Transfer_OptimizationData()

        TempOptCtrl.CopyMeFrom(Optimization.OptimizationData)
        SavedCostSettings.CopyMeFrom(Optimization.CostSettings)

        ' LoadOptControlDefaults overwrites the shared OptimizationData with defaults, because
        ' Load_OptimizationData reads only from that shared record.
        Call LoadOptControlDefaults(Optimization.OptimizationData, True, False, False, True)


        Me.Load_OptimizationData()

        ' The defaults are captured before the restore so that their DOT and GA entries can be
        ' copied over afterwards.
        TempOptCtrlDefaults.CopyMeFrom(Optimization.OptimizationData)


        ' With the saved values back in place, the controls show defaults while the records hold
        ' the user's values until OK transfers the controls.
        Optimization.OptimizationData.CopyMeFrom(TempOptCtrl)
        Optimization.CostSettings.CopyMeFrom(SavedCostSettings)



        ' Entries 1 through the default count are copied one by one, and the restored record keeps
        ' its own NumDOTCtrlData. With a default count of 0, nothing is copied.
        For I = 1 To TempOptCtrlDefaults.NumDOTCtrlData
            Optimization.OptimizationData.DOTCtrlData(I) = TempOptCtrlDefaults.DOTCtrlData(I)
        Next I


        ' The GA entries follow the same 1-based copy, bounded by the default record's
        ' NumGACtrlData.
        For I = 1 To TempOptCtrlDefaults.NumGACtrlData
            Optimization.OptimizationData.GACtrlData(I) = TempOptCtrlDefaults.GACtrlData(I)
        Next I


    End Sub
    ''' <summary>
    ''' Commits the dialog. ClearOutputWindows reports through outputWasCleared, and when that flag
    ''' is set nothing is transferred and the form stays open. Otherwise the model is marked
    ''' unsaved, the controls are written for the current mode, and the cost report defaults and
    ''' output cost units are reset when the objective changed.
    ''' </summary>
    Private Sub BTN_OK_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles BTN_OK.Click
        Dim newObj As Integer
        Dim oldObj As Integer
        Dim newCostType As optobjCostTypeEnum
        Dim oldCostType As optobjCostTypeEnum

        Dim outputWasCleared As Boolean

        ClearOutputWindows(False, True, True, outputWasCleared, False)

        If outputWasCleared Then
            'We don't save, never closed the dialog
        Else

            ' The model is marked unsaved before the transfer, with a flag value that keeps
            ' existing output.
            ModelSavedFlag = ModelSaveFlagEnum.modelNotSavedDoNotEraseOutput


            Select Case FormUsage
                Case optctrlFormUsageOptimization

                    ' The old category and the first cost type are read before the transfer
                    ' overwrites them. When there are no cost types, the cost type variable keeps
                    ' its default value, so both old and new compare equal unless a type appears.
                    oldObj = OptimizationData.ObjectiveCategory
                    If OptimizationData.NumObjectiveCostTypes > 0 Then
                        oldCostType = OptimizationData.ObjectiveCostType(1)
                    End If
                    Call Me.Transfer_OptimizationData()
                    SetOptControlStatus()

                    ' The new values are read back after the transfer, from the same record and in
                    ' the same way.
                    newObj = OptimizationData.ObjectiveCategory
                    If OptimizationData.NumObjectiveCostTypes > 0 Then
                        newCostType = OptimizationData.ObjectiveCostType(1)
                    End If

                Case optctrlFormUsageCSTModule, optctrlFormUsageEnergyOnly
                    ' We're showing the dialog from the cost module, set optimize to Do not optimize before transferring
                    Optimization.OptimizationData.OptimizeLevel = 0

                    ' In cost modes the category and cost types come from CostSettings, not
                    ' OptimizationData.
                    oldObj = CostSettings.CostDataType
                    If CostSettings.NumCostTypes > 0 Then
                        oldCostType = CostSettings.CostType(1)
                    End If

                    Call Me.Transfer_CostData()
                    SetOptControlStatus()

                    newObj = CostSettings.CostDataType
                    If CostSettings.NumCostTypes > 0 Then
                        newCostType = CostSettings.CostType(1)
                    End If

            End Select


            ' A reset is triggered when the category changes, or when the old category was
            ' Engineering and the first cost type changed. For example, Monetary Material to
            ' Monetary Operation does not reset, Engineering FlowVolume to Engineering
            ' ReactionRate does, and Monetary to Engineering does through the first test.
            If newObj <> oldObj Or (oldObj = optobjCatEngineering And newCostType <> oldCostType) Then
                SetCostReportDefault(OutputData, -1, 0)
                Call SetOutputCostUnits(-1, 0)
            End If

            Me.Close()
        End If

    End Sub
    ''' <summary>
    ''' Loads sizing preferences from a .dat file into OptimizationData and shows them. Cancelling
    ''' the file dialog, a dialog error or a missing file each return without changing data.
    ''' </summary>
    Private Sub BTN_RecallDefault_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles BTN_RecallDefault.Click

        Dim InpFile As Integer

        Dim DefaultFileName As String
        Dim DlgResult As System.Windows.Forms.DialogResult
        Dim ErrorMsg As System.Text.StringBuilder


        DlgResult = DisplayOpenFileDialog("Recall Sizing Preferences", "Data (*.dat)|*.dat|All (*.*)|*.*", ".dat", "*.dat", Me, Nothing)

        If DlgResult = System.Windows.Forms.DialogResult.Cancel Then Exit Sub

        ' A nonzero Err.Number after the dialog is turned into text by CMDialogErrorCheck and
        ' shown indented by six spaces under a heading, and nothing is read.
        If Err.Number <> 0 Then
            ErrorMsg = New System.Text.StringBuilder()
            ErrorMsg.AppendLine("The following error occurred while reading file:")
            ErrorMsg.AppendLine()
            ErrorMsg.Append(" "c, 6).AppendLine(CMDialogErrorCheck(Err.Number))
            ShowMessage(ErrorMsg, MessageBoxButtons.OK, MessageBoxIcon.Error, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If
        ' The chosen path is read from FORMMDI.CMDialogOpen rather than from the dialog call's
        ' return value.
        DefaultFileName = FORMMDI.CMDialogOpen.FileName


        ' open default file
        If FileExists(DefaultFileName) Then
            ' The wait cursor is set only once the file is known to exist, so the silent exit for
            ' a missing file leaves the cursor unchanged.
            Windows.Forms.Cursor.Current = _
                Cursors.WaitCursor

            ' FreeFile supplies an unused file number, which identifies the file for the read and
            ' for FileClose.
            InpFile = FreeFile()
            FileOpen(InpFile, DefaultFileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)

        Else
            Exit Sub

        End If


        ' The controls are written into OptimizationData first, so any field the file does not
        ' contain keeps the user's current entry. The Finally block closes the file, reloads the
        ' controls from whatever was read and restores the cursor, even if the read throws. The
        ' exception still propagates after that.
        Try
            Call Me.Transfer_OptimizationData()
            Call ReadOptimizationControlFromFile(OptimizationData, InpFile)
        Finally
            FileClose(InpFile)


            Call Me.Load_OptimizationData()
            Windows.Forms.Cursor.Current = Cursors.Default
        End Try

        ' Focus goes to OK only when it can take focus. OK is hidden in viewer mode.
        With BTN_OK
            If .Visible And .Enabled Then .Focus()
        End With
    End Sub
    ''' <summary>
    ''' Writes the current control values to a preferences file. OptimizationData is copied first
    ''' and copied back after the write, so the file gets the on-screen values while the shared
    ''' sizing record is left as it was. The cost fields written by the transfer stay in
    ''' CostSettings.
    ''' </summary>
    Private Sub BTN_SaveAsDefaults_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles BTN_SaveAsDefaults.Click
        Dim InpFile As Integer
        Dim TempOptCtrl As OptimizationInfo
        Dim DlgResult As System.Windows.Forms.DialogResult

        TempOptCtrl.Initialize()

        ' The save dialog is shown with the .dat filter only. Cancel returns before anything is
        ' touched.
        DlgResult = DisplaySaveFileDialog("Save Sizing Preferences As", "Data (*.dat)|*.dat", ".dat", "*.dat", Me, Nothing, True)
        If DlgResult = System.Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If

        ' A nonzero Err.Number after the dialog is reported in the same format as in Recall, and
        ' nothing is written.
        If Err.Number <> 0 Then
            Dim ErrorMsg As New System.Text.StringBuilder()
            ErrorMsg.AppendLine("The following error occurred while saving to file:")
            ErrorMsg.AppendLine()
            ErrorMsg.Append(" "c, 6).AppendLine(CMDialogErrorCheck(Err.Number))
            ShowMessage(ErrorMsg, MessageBoxButtons.OK, MessageBoxIcon.Error, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If
        Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' The copy is taken before the transfer, so the restore below removes the unconfirmed
        ' edits from OptimizationData.
        TempOptCtrl.CopyMeFrom(Optimization.OptimizationData)

        Call Me.Transfer_OptimizationData()

        '  open default file
        InpFile = FreeFile()
        ' Output mode creates the file, or replaces the contents of an existing one.
        FileOpen(InpFile, FORMMDI.CMDialogSave.FileName, OpenMode.Output)


        ' The file starts with a title line built from AppNameVer and a section line, and then
        ' SaveOptimizationPref writes the body through the same file number.
        PrintLine(InpFile, AppNameVer & " Sizing Preferences")

        PrintLine(InpFile, "[Sizing Preferences]")

        SaveOptimizationPref(InpFile)

        FileClose(InpFile)

        ' OptimizationData is returned to its pre-save values, so saving does not commit the
        ' dialog.
        Optimization.OptimizationData.CopyMeFrom(TempOptCtrl)

        With BTN_OK
            If .Visible And .Enabled Then .Focus()
        End With
        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Rebuilds the cost-type list whenever the objective category changes, and enables or disables
    ''' the life and energy frames to suit. Load_OptimizationData and Load_CostData rely on this
    ''' running when they set SelectedIndex, because they tick items only after the list has been
    ''' rebuilt.
    ''' </summary>
    Private Sub CMB_ObjectiveType_SelectedIndexChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles CMB_ObjectiveType.SelectedIndexChanged
        If EXE_Mode Then On Error Resume Next
        Dim objType As optobjCostTypeEnum
        Dim objCategory As Integer

        objCategory = Me.CMB_ObjectiveType.AFTListSelectedValue

        ' Energy-only mode accepts only Monetary. Any other choice is reset to index 0, which
        ' raises this handler again, and the rest of this pass proceeds as Monetary.
        If Me.FormUsage = optctrlFormUsageEnergyOnly And objCategory <> optobjCatMonetary Then
            Me.CMB_ObjectiveType.SelectedIndex = 0
            objCategory = optobjCatMonetary
        End If

        Select Case objCategory

            Case optobjCatMonetary

                Me.LST_ObjectivesExclusive.Visible = False

                With Me.LST_Objectives
                    ' BindStart and BindEnd bracket the rebuild, and the items added in between
                    ' become the whole list.
                    .BindStart()

                    ' Outside energy-only mode, every cost type value from Material through Fixed
                    ' Operation is listed in enum order, followed by Operation last. Energy-only
                    ' mode lists only Operation.
                    If Me.FormUsage <> 2 Then
                        For objType = optobjCostTypeMaterial To optobjCostTypeFixedOperation
                            .AFTListAdd(GetObjectiveCostTypeName(objType, False), objType)
                        Next
                    End If

                    .AFTListAdd(GetObjectiveCostTypeName(optobjCostTypeOperation, False), optobjCostTypeOperation)
                    .BindEnd()

                    If FormUsage = 2 Then
                        ' In energy-only mode the single Operation item is located by its display
                        ' name and checked, so a cost type is always selected there.
                        .SetItemChecked(.AFTListGetIndex(GetObjectiveCostTypeName(optobjCostTypeOperation, False)), True)

                    End If

                    .Visible = True
                End With


                ' The frames are re-enabled only when one of the calculating or sizing options is
                ' checked. Under Do Not Optimize they keep whatever state the level handler gave
                ' them.
                If Me.OPT_Optimize_CalculateCosts.Checked Or Me.OPT_Optimize_Continuous.Checked Or Me.OPT_Optimize_Discrete.Checked Then

                    EnableControlsInContainer(Me, Me.FRM_SystemLife, True, False, True)
                    EnableControlsInContainer(Me, Me.FRM_EnergyCost, True, False, True)

                End If

                ' The list contents changed, so the max initial cost enable state is recomputed.
                SetMaxInitialCostFields()

            ' Engineering uses the single-selection list of every type from Flow Volume through
            ' Reaction Rate, and the monetary life and energy frames are disabled while it is
            ' selected.
            Case optobjCatEngineering
                Me.LST_Objectives.Visible = False
                With Me.LST_ObjectivesExclusive
                    .BindStart()
                    For objType = optobjCostTypeFlowVolume To optobjCostTypeReactionRate

                        .AFTListAdd(GetObjectiveCostTypeName(objType, False), objType)

                    Next objType
                    .Visible = True
                    .BindEnd()
                End With

                EnableControlsInContainer(Me, Me.FRM_SystemLife, False, False, True)
                EnableControlsInContainer(Me, Me.FRM_EnergyCost, False, False, True)
        End Select

    End Sub

    ''' <summary>
    ''' Each time the form gains focus, the highlight colors and the max initial cost enable state
    ''' are recomputed from the current controls.
    ''' </summary>
    Private Sub OptimizationControlForm_Activated(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles MyBase.Activated

        Call ToggleHighlightTwice()

        Call SetMaxInitialCostFields()

    End Sub

    ''' <summary>
    ''' F2 triggers global highlighting through FORMMDI and then colors the two key inputs. The life
    ''' box gets the highlight color only when highlighting is on and a life-dependent cost type is
    ''' checked. The energy cost box gets the highlight color only when it also needs a fixed value.
    ''' DoubleClick and ToggleHighlightTwice call this directly with a synthetic F2.
    ''' </summary>
    Private Sub OptimizationControlForm_KeyDown(ByVal eventSender As Object, ByVal eventArgs As KeyEventArgs) Handles MyBase.KeyDown
        Dim KeyCode As Integer = eventArgs.KeyCode
        Dim Shift As Integer = eventArgs.KeyData \ &H10000
        Dim hColor As System.Drawing.Color
        Dim hColor2 As System.Drawing.Color
        ' Ctrl+K returns before any key handling.
        If ((eventArgs.Modifiers = Keys.Control) And (eventArgs.KeyCode = Keys.K)) Then Exit Sub

        Select Case KeyCode

            Case System.Windows.Forms.Keys.F2
                Call FORMMDI.MNU_OptionsHighlight(True)

                ' The objective combo's back color serves as the normal color for un-highlighted
                ' boxes.
                hColor2 = Me.CMB_ObjectiveType.BackColor

                ' Example: with highlighting on and Operation checked, hColor is the highlight
                ' color. With only Material checked, hColor stays the normal color.
                If (Parameterdata.Highlight) And SystemLifeEnabled() Then

                    hColor = GetHighlightColor()

                Else
                    hColor = hColor2
                End If

                ' A disabled life box keeps its previous color. The energy box is always reset to
                ' the normal color unless it is enabled and EnergyFixedCostRequired is True.
                If Me.TXT_Life.Enabled Then

                    Me.TXT_Life.BackColor = hColor
                End If

                If Me.TXT_EnergyCost.Enabled And EnergyFixedCostRequired() Then
                    Me.TXT_EnergyCost.BackColor = hColor

                Else
                    Me.TXT_EnergyCost.BackColor = hColor2
                End If


            Case System.Windows.Forms.Keys.F1
                KeyCode = 0

        End Select
    End Sub

    ''' <summary>
    ''' Double-clicking the form runs the same coloring as pressing F2.
    ''' </summary>
    Private Sub OptimizationControlForm_DoubleClick(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles MyBase.DoubleClick

        Call OptimizationControlForm_KeyDown(Me, New KeyEventArgs(Keys.F2))

    End Sub

    ''' <summary>
    ''' Drops the same-as-parent menu directly under the button, at x 0 and y equal to the button
    ''' height.
    ''' </summary>
    Private Sub BTN_SameAsParent_Click(ByVal Sender As Object, eventArgs As EventArgs) Handles BTN_SameAsParent.Click
        With cmSameAsParent
            .Show(CType(Sender, Control), 0, CType(Sender, Button).Height)
        End With

    End Sub

    ''' <summary>
    ''' Runs the F2 handling twice, which recolors TXT_Life and TXT_EnergyCost from the current list
    ''' checks, enabled states and energy source. Callers use it after any change that can alter
    ''' those inputs.
    ''' </summary>
    Private Sub ToggleHighlightTwice()
        Call OptimizationControlForm_KeyDown(Me, New KeyEventArgs(Keys.F2))

        Call OptimizationControlForm_KeyDown(Me, New KeyEventArgs(Keys.F2))

    End Sub

    ''' <summary>
    ''' Runs when the dialog is first shown, after the Show method has filled the controls. The
    ''' snapshots taken here are what Cancel restores. The same-as-parent button and its menu items
    ''' are also set up for the current scenario and sizing use.
    ''' </summary>
    Private Sub OptimizationControlForm_Load(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles MyBase.Load

        ' In viewer mode OK is hidden and the read-only label is shown, so OK's commit path cannot
        ' run.
        If ViewerVersion Then
            Me.BTN_OK.Visible = False
            Me.LBL_ReadOnly.Visible = True
        End If

        'in case dialog is recreated at run time
        Me.LST_ObjectivesExclusive.Left = Me.LST_Objectives.Left

        Call SetFonts(Me)

        ' The snapshots copy the shared records as they stand when the dialog opens, before any
        ' handler here writes to them.
        OptCtrlBack.CopyMeFrom(OptimizationData)
        CostSettingsBack.CopyMeFrom(CostSettings)

        ' The same-as-parent button is hidden at complexity 100 or above, and disabled when the
        ' current scenario number is 1.
        If ComplexityLevel >= 100 Then
            BTN_SameAsParent.Visible = False
        End If

        If COMPDATA.ScenarioMgr.CurrentNumber = 1 Then
            BTN_SameAsParent.Enabled = False
        End If

        ' When automated sizing is in use, the menu uses cost wording and hides the
        ' methods-and-limits and max initial cost items. Otherwise it uses sizing wording and
        ' shows all items.
        If IsAutomatedSizingUsedAny() Then
            Me.mOptimizationType.Visible = True
            Me.mOptimizationType.Text = "Cost Calculations"
            Me.mMethodsAndLimits.Visible = False
            Me.mObjectiveData.Visible = True
            Me.mObjectiveData.Text = "Cost Definitions"
            Me.mEnergyCosts.Visible = True
            Me.mSystemLife.Visible = True
            Me.mInterestInflationRate.Visible = True
            Me.mMaximumInitialCost.Visible = False
            Me.mAllData.Visible = True
        Else
            Me.mOptimizationType.Visible = True
            Me.mOptimizationType.Text = "Sizing Type"
            Me.mMethodsAndLimits.Visible = True
            Me.mObjectiveData.Visible = True
            Me.mObjectiveData.Text = "Target Data"
            Me.mEnergyCosts.Visible = True
            Me.mSystemLife.Visible = True
            Me.mInterestInflationRate.Visible = True
            Me.mMaximumInitialCost.Visible = True
            Me.mAllData.Visible = True
        End If

        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Checking or unchecking a cost type can change SystemLifeEnabled and EnergyFixedCostRequired,
    ''' so the dependent enable state and colors are recomputed.
    ''' </summary>
    Private Sub LST_Objectives_SelectedIndexChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles LST_Objectives.SelectedIndexChanged

        SetMaxInitialCostFields()

        Call ToggleHighlightTwice()

    End Sub

    ''' <summary>
    ''' Fills the five unit combos. System life and rate period share the long time units list,
    ''' energy cost and max initial cost both take monetary units, and the per-unit combo takes
    ''' energy units. This must run before any load method selects stored units.
    ''' </summary>
    Private Sub LoadUnits()
        Call Load_Time_Long_Units(CMB_SystemLifeUnits)
        Call Load_Time_Long_Units(CMB_RatePerPeriod)

        Call Load_Monetary_Units(Me.CMB_EnergyMonetaryUnit)
        Call Load_Energy_Units(Me.CMB_EnergyCostPerUnits)

        Call Load_Monetary_Units(Me.CMB_MaxInitialCostUnits)


    End Sub

    ''' <summary>
    ''' Fills every control from OptimizationData and then the cost controls from CostSettings.
    ''' Setting the option buttons raises their CheckedChanged handlers, which enable frames and
    ''' rebuild the method list. For that reason the level and strategy are set before the method is
    ''' selected, and the category list is built before the category is selected.
    ''' </summary>
    Private Sub Load_OptimizationData()
        If EXE_Mode Then On Error Resume Next
        Dim i As Integer
        Dim j As Integer

        ClearOptions(Me.FRM_Optimize)

        ' Stored levels 0, 2, 4 and 5 map to the four buttons, and any other value shows as Do Not
        ' Optimize.
        Select Case OptimizationData.OptimizeLevel

            Case 0
                Me.OPT_Optimize_DoNotOptimize.Checked = True

            Case 2
                Me.OPT_Optimize_CalculateCosts.Checked = True

            Case 4
                Me.OPT_Optimize_Continuous.Checked = True

            Case 5

                Me.OPT_Optimize_Discrete.Checked = True

            Case Else
                Me.OPT_Optimize_DoNotOptimize.Checked = True

        End Select

        ClearOptions(Me.FRM_Parameters)

        Select Case OptimizationData.GeneralStrategy

            Case 0
                Me.OPT_Strategy_GradientBased.Checked = True

            Case 1
                Me.OPT_Strategy_GeneticAlgorithm.Checked = True

        End Select

        ' The method is matched by its value in the list that the level and strategy handlers have
        ' just rebuilt through LoadOptMethods.
        Me.CMB_OptimizationMethod.SelectedIndex = Me.CMB_OptimizationMethod.AFTListGetIndex(OptimizationData.Method)

        Select Case OptimizationData.MinMaxFlag

            Case 0
                Me.OPT_Objective_Minimize.Checked = True

            Case 1
                Me.OPT_Objective_Maximize.Checked = True

        End Select

        ' The category list must exist before it is selected. Selecting a category raises the
        ' objective-type handler, which rebuilds the matching cost-type list before the ticks
        ' below are applied.
        LoadOptimizationObjectives()

        Me.CMB_ObjectiveType.SelectedIndex = Me.CMB_ObjectiveType.AFTListGetIndex(OptimizationData.ObjectiveCategory)

        ' A stored category not in the list falls back to the first entry.
        If Me.CMB_ObjectiveType.SelectedIndex = -1 Then
            Me.CMB_ObjectiveType.SelectedIndex = 0
        End If

        ' Each list item whose value equals any of the stored types 1 to NumObjectiveCostTypes is
        ' ticked, or selected in the Engineering list. For example, stored Material and Operation
        ' with a count of 2 tick exactly those two items. The branch follows the stored category,
        ' not the combo's fallback.
        If OptimizationData.ObjectiveCategory = optobjCatMonetary Then
            For i = 0 To Me.LST_Objectives.AFTList.Count - 1
                For j = 1 To OptimizationData.NumObjectiveCostTypes
                    If Me.LST_Objectives.AFTList(i).Value = OptimizationData.ObjectiveCostType(j) Then
                        Me.LST_Objectives.SetItemChecked(i, True)
                    End If
                Next j
            Next i
        Else
            For i = 0 To Me.LST_ObjectivesExclusive.AFTList.Count - 1
                For j = 1 To OptimizationData.NumObjectiveCostTypes
                    If Me.LST_ObjectivesExclusive.AFTList(i).Value = OptimizationData.ObjectiveCostType(j) Then
                        Me.LST_ObjectivesExclusive.SetSelected(i, True)
                    End If
                Next j
            Next i

        End If


        ' Any nonzero stored value shows as checked. The transfer writes -1 for checked.
        If OptimizationData.DependentDesignCase Then
            Me.CHK_DependentDesignCase.CheckState = System.Windows.Forms.CheckState.Checked
        Else
            Me.CHK_DependentDesignCase.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If


        Call Me.LoadSysLifeAndEnergyData(False)


    End Sub

    ''' <summary>
    ''' The cost-module counterpart of Load_OptimizationData, reading CostSettings. Only levels 0
    ''' and 2 are recognized, and any other level shows as Do Not Calculate. EnergyOnly limits the
    ''' categories and is passed on to LoadSysLifeAndEnergyData.
    ''' </summary>
    Private Sub Load_CostData(ByRef EnergyOnly As Boolean)
        If EXE_Mode Then On Error Resume Next
        Dim i As Integer
        Dim j As Integer

        ClearOptions(Me.FRM_Optimize)

        Select Case CostSettings.CostLevel

            Case 0
                Me.OPT_Optimize_DoNotOptimize.Checked = True

            Case 2
                Me.OPT_Optimize_CalculateCosts.Checked = True


            Case Else
                Me.OPT_Optimize_DoNotOptimize.Checked = True

        End Select

        ' The category list is built before CostDataType is selected, and that selection raises
        ' the objective-type handler that rebuilds the cost-type list.
        LoadOptimizationObjectives(EnergyOnly)

        Me.CMB_ObjectiveType.SelectedIndex = Me.CMB_ObjectiveType.AFTListGetIndex(CostSettings.CostDataType)

        If Me.CMB_ObjectiveType.SelectedIndex = -1 Then
            Me.CMB_ObjectiveType.SelectedIndex = 0
        End If

        ' The stored cost types are matched against the list items with the same nested loop as
        ' the sizing load.
        If CostSettings.CostDataType = optobjCatMonetary Then
            For i = 0 To Me.LST_Objectives.AFTList.Count - 1
                For j = 1 To CostSettings.NumCostTypes
                    If Me.LST_Objectives.AFTList(i).Value = CostSettings.CostType(j) Then
                        Me.LST_Objectives.SetItemChecked(i, True)
                    End If
                Next j
            Next i

        Else
            For i = 0 To Me.LST_ObjectivesExclusive.AFTList.Count - 1
                For j = 1 To CostSettings.NumCostTypes
                    If Me.LST_ObjectivesExclusive.AFTList(i).Value = CostSettings.CostType(j) Then
                        Me.LST_ObjectivesExclusive.SetSelected(i, True)
                    End If

                Next j

            Next i

        End If

        LoadSysLifeAndEnergyData(EnergyOnly)

    End Sub

    ''' <summary>
    ''' Writes the controls into OptimizationData and CostSettings and then calls XferOptCostInfo.
    ''' OK, Default, Recall and Save rely on it as the single path from the controls to the records.
    ''' </summary>
    Private Sub Transfer_OptimizationData()
        Dim I As Integer

        ' If no level button is checked, OptimizeLevel keeps its previous value. The same applies
        ' to the strategy and min/max flags below.
        If Me.OPT_Optimize_DoNotOptimize.Checked Then

            OptimizationData.OptimizeLevel = 0
        ElseIf Me.OPT_Optimize_CalculateCosts.Checked Then

            OptimizationData.OptimizeLevel = 2

        ElseIf Me.OPT_Optimize_Continuous.Checked Then
            OptimizationData.OptimizeLevel = 4

        ElseIf Me.OPT_Optimize_Discrete.Checked Then
            OptimizationData.OptimizeLevel = 5

        End If

        If Me.OPT_Strategy_GradientBased.Checked Then

            OptimizationData.GeneralStrategy = 0

        ElseIf Me.OPT_Strategy_GeneticAlgorithm.Checked Then

            OptimizationData.GeneralStrategy = 1

        End If

        With Me.CMB_OptimizationMethod

            ' The method is stored only when one is selected, so an empty method list leaves the
            ' previous value.
            If .SelectedIndex >= 0 Then

                OptimizationData.Method = Me.CMB_OptimizationMethod.AFTListSelectedValue

            End If
        End With

        If Me.OPT_Objective_Minimize.Checked Then
            OptimizationData.MinMaxFlag = 0
        ElseIf Me.OPT_Objective_Maximize.Checked Then
            OptimizationData.MinMaxFlag = 1

        End If

        OptimizationData.ObjectiveCategory = CType(Me.CMB_ObjectiveType.AFTListSelectedValue, optobjCategoryEnum)

        ' The cost types are rebuilt from scratch as a 1-based array in list order. For example,
        ' checking Material and Operation gives a count of 2, with entry 1 Material and entry 2
        ' Operation. Nothing ticked gives a count of 0.
        OptimizationData.NumObjectiveCostTypes = 0

        If OptimizationData.ObjectiveCategory = optobjCatMonetary Then
            For I = 0 To Me.LST_Objectives.AFTList.Count - 1
                If Me.LST_Objectives.GetItemChecked(I) Then
                    OptimizationData.NumObjectiveCostTypes = OptimizationData.NumObjectiveCostTypes + 1
                    OptimizationData.ObjectiveCostType(OptimizationData.NumObjectiveCostTypes) = CType(Me.LST_Objectives.AFTList(I).Value, optobjCostTypeEnum)
                End If
            Next I
        Else
            For I = 0 To Me.LST_ObjectivesExclusive.AFTList.Count - 1
                If Me.LST_ObjectivesExclusive.GetSelected(I) Then
                    OptimizationData.NumObjectiveCostTypes = OptimizationData.NumObjectiveCostTypes + 1
                    OptimizationData.ObjectiveCostType(OptimizationData.NumObjectiveCostTypes) = CType(Me.LST_ObjectivesExclusive.AFTList(I).Value, optobjCostTypeEnum)
                End If
            Next I

        End If

        If Me.CHK_DependentDesignCase.CheckState = System.Windows.Forms.CheckState.Checked Then
            ' -1 is the Visual Basic True value, matching how the load reads any nonzero value as
            ' checked.
            OptimizationData.DependentDesignCase = -1

        Else
            OptimizationData.DependentDesignCase = 0

        End If
        CostSettings.SystemLife = ConvertToNumber(Me.TXT_Life.Text)

        ' With no units selected, the literal "None" is stored instead of an empty string.
        If Me.CMB_SystemLifeUnits.SelectedIndex = -1 Then
            CostSettings.SystemLifeUnits = "None"

        Else
            CostSettings.SystemLifeUnits = Me.CMB_SystemLifeUnits.Text

        End If

        ' The program's CSingle helper converts the rate texts. Its behaviour on blank or
        ' non-numeric text is decided in that helper.
        CostSettings.InterestRate = CSingle(Me.TXT_InterestRate.Text, False, False)
        CostSettings.InflationRate = CSingle(Me.TXT_InflationRate.Text, False, False)

        CostSettings.RatePerPeriod = Me.CMB_RatePerPeriod.Text

        CostSettings.MaxInitialCost = CSingle(Me.TXT_MaxInitialCost.Text, False, False)

        'changed from 0 to -1 so the optimizer doesn't need to check for 0
        If CostSettings.MaxInitialCost <= 0 Then
            ' Example: entries of 0 and -5 are both stored as -1, which the load method shows as
            ' an empty box.
            CostSettings.MaxInitialCost = -1

        End If

        ' The units text is stored even when the max initial cost controls are hidden or disabled.
        CostSettings.MaxInitialCostUnits = Me.CMB_MaxInitialCostUnits.Text

        ' If neither source button is checked, EnergyCostSource keeps its previous value.
        If Me.OPT_EnergyCostSource_CostDatabases.Checked Then
            CostSettings.EnergyCostSource = 0

        ElseIf Me.OPT_EnergyCostSource_ThisInformation.Checked Then
            CostSettings.EnergyCostSource = 1
        End If
        ' The energy cost goes through ConvertToNumber and is then narrowed to Single.
        CostSettings.EnergyCostValue = CSng(ConvertToNumber(Me.TXT_EnergyCost.Text))

        CostSettings.EnergyCostUnits = Me.CMB_EnergyMonetaryUnit.Text
        'energy
        CostSettings.EnergyCostPerUnits = Me.CMB_EnergyCostPerUnits.Text


        If Me.CHK_AlwaysWarn.CheckState = System.Windows.Forms.CheckState.Checked Then

            CostSettings.WarnForNoPipeSubCosts = -1
        Else
            CostSettings.WarnForNoPipeSubCosts = 0

        End If

        ' XferOptCostInfo runs only after both records are fully written.
        XferOptCostInfo()

    End Sub

    ''' <summary>
    ''' The cost-module counterpart of Transfer_OptimizationData, writing only CostSettings. OK sets
    ''' OptimizeLevel to 0 separately before calling it. CostLevel is written only for the two
    ''' visible buttons, so it keeps its previous value if neither is checked.
    ''' </summary>
    Private Sub Transfer_CostData()
        Dim I As Integer


        If Me.OPT_Optimize_DoNotOptimize.Checked Then

            CostSettings.CostLevel = 0
        ElseIf Me.OPT_Optimize_CalculateCosts.Checked Then

            CostSettings.CostLevel = 2
        End If

        ' The category and cost types are rebuilt exactly as in the sizing transfer, but into
        ' CostDataType, NumCostTypes and CostType.
        CostSettings.CostDataType = CType(Me.CMB_ObjectiveType.AFTListSelectedValue, optobjCategoryEnum)
        CostSettings.NumCostTypes = 0

        If CostSettings.CostDataType = optobjCatMonetary Then
            For I = 0 To Me.LST_Objectives.AFTList.Count - 1
                If Me.LST_Objectives.GetItemChecked(I) Then
                    CostSettings.NumCostTypes = CostSettings.NumCostTypes + 1
                    CostSettings.CostType(CostSettings.NumCostTypes) = CType(Me.LST_Objectives.AFTList(I).Value, optobjCostTypeEnum)
                End If
            Next I
        Else
            For I = 0 To Me.LST_ObjectivesExclusive.AFTList.Count - 1
                If Me.LST_ObjectivesExclusive.GetSelected(I) Then
                    CostSettings.NumCostTypes = CostSettings.NumCostTypes + 1
                    CostSettings.CostType(CostSettings.NumCostTypes) = CType(Me.LST_ObjectivesExclusive.AFTList(I).Value, optobjCostTypeEnum)
                End If

            Next I

        End If

        ' The life, rate, max cost and energy fields follow the same conversions and the same -1
        ' rule as in Transfer_OptimizationData.
        CostSettings.SystemLife = ConvertToNumber(Me.TXT_Life.Text)

        If Me.CMB_SystemLifeUnits.SelectedIndex = -1 Then
            CostSettings.SystemLifeUnits = "None"

        Else
            CostSettings.SystemLifeUnits = Me.CMB_SystemLifeUnits.Text

        End If

        CostSettings.InterestRate = CSingle(Me.TXT_InterestRate.Text, False, False)
        CostSettings.InflationRate = CSingle(Me.TXT_InflationRate.Text, False, False)

        CostSettings.RatePerPeriod = Me.CMB_RatePerPeriod.Text

        CostSettings.MaxInitialCost = CSingle(Me.TXT_MaxInitialCost.Text, False, False)

        'changed from 0 to -1 so the optimizer doesn't need to check for 0
        If CostSettings.MaxInitialCost <= 0 Then
            CostSettings.MaxInitialCost = -1

        End If

        CostSettings.MaxInitialCostUnits = Me.CMB_MaxInitialCostUnits.Text

        If Me.OPT_EnergyCostSource_CostDatabases.Checked Then
            CostSettings.EnergyCostSource = 0

        ElseIf Me.OPT_EnergyCostSource_ThisInformation.Checked Then
            CostSettings.EnergyCostSource = 1
        End If

        CostSettings.EnergyCostValue = CSng(ConvertToNumber(Me.TXT_EnergyCost.Text))

        CostSettings.EnergyCostUnits = Me.CMB_EnergyMonetaryUnit.Text
        'energy
        CostSettings.EnergyCostPerUnits = Me.CMB_EnergyCostPerUnits.Text


        ' The warning flag is stored as -1 only in cost-module mode with the box checked.
        ' Energy-only mode always stores 0.
        If Me.CHK_AlwaysWarn.CheckState = System.Windows.Forms.CheckState.Checked And Me.FormUsage = optctrlFormUsageCSTModule Then

            CostSettings.WarnForNoPipeSubCosts = -1
        Else
            CostSettings.WarnForNoPipeSubCosts = 0

        End If


        ' XferOptCostInfo runs last, after CostSettings is complete.
        XferOptCostInfo()

    End Sub

    ''' <summary>
    ''' Fills the category combo with every category value from Monetary up to objHighest, skipping
    ''' any whose name is empty. Engineering is offered only when automated sizing is in use, so
    ''' otherwise only Monetary is listed. The loop depends on Monetary having a lower enum value
    ''' than Engineering.
    ''' </summary>
    Private Sub LoadOptimizationObjectives(Optional ByRef EnergyOnly As Boolean = False)
        If EXE_Mode Then On Error Resume Next
        Dim objHighest As optobjCategoryEnum
        Dim objCategory As optobjCategoryEnum
        Dim objCatStr As String

        If IsAutomatedSizingUsedAny() Then
            objHighest = optobjCatEngineering
        ElseIf EnergyOnly Then
            objHighest = optobjCatMonetary
        Else
            objHighest = optobjCatMonetary
        End If

        With Me.CMB_ObjectiveType

            .BindStart()

            For objCategory = optobjCatMonetary To objHighest
                objCatStr = GetObjectiveCategoryName(objCategory)

                If Not String.IsNullOrEmpty(objCatStr) Then
                    .AFTListAdd(objCatStr, objCategory)
                End If
            Next

            .BindEnd()
        End With
    End Sub

    ''' <summary>
    ''' Returns True when the multi-select list is visible and any Fixed Operation or Operation item
    ''' is checked. A hidden list, which is the Engineering case, always gives False.
    ''' </summary>
    Private Function SystemLifeEnabled() As Boolean
        Dim i As Integer

        SystemLifeEnabled = False

        With Me.LST_Objectives
            If .Visible Then
                For i = 0 To .AFTList.Count - 1

                    Select Case Me.LST_Objectives.AFTList(i).Value
                        Case optobjCostTypeFixedOperation, optobjCostTypeOperation

                            If .GetItemChecked(i) Then

                                SystemLifeEnabled = True

                            End If
                    End Select
                Next i
            End If
        End With
    End Function

    ''' <summary>
    ''' Returns True only when the Operation item is checked in the visible list and the fixed-value
    ''' energy source is selected. For example, Operation checked with the databases source selected
    ''' gives False.
    ''' </summary>
    Private Function EnergyFixedCostRequired() As Boolean
        Dim i As Integer
        Dim objCat As Integer

        EnergyFixedCostRequired = False

        With Me.LST_Objectives
            If .Visible Then
                For i = 0 To .AFTList.Count - 1
                    objCat = Me.LST_Objectives.AFTList(i).Value
                    If objCat = optobjCostTypeOperation Then
                        If .GetItemChecked(i) Then
                            If Me.OPT_EnergyCostSource_ThisInformation.Checked Then
                                EnergyFixedCostRequired = True
                            End If
                        End If
                    End If
                Next i
            End If
        End With
    End Function

    ''' <summary>
    ''' The life entry is checked by CheckParameterMagnitude when the box loses focus.
    ''' </summary>
    Private Sub TXT_Life_Leave(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles TXT_Life.Leave

        Call CheckParameterMagnitude(Me.TXT_Life, "System Life", 0, 0, 0, 2, False, False)

    End Sub

    ''' <summary>
    ''' Rebuilds the method combo for the current strategy and level. Gradient with Continuous or
    ''' Discrete lists methods 1, 3, 2 and 4 and defaults to 1. Genetic with Discrete lists 5
    ''' through 9 and defaults to 6. Genetic with Continuous, and any non-sizing level, leaves the
    ''' list empty. The previous method is then reselected if it is still listed and a sizing level
    ''' is checked.
    ''' </summary>
    Private Sub LoadOptMethods()
        If EXE_Mode Then On Error Resume Next

        Dim SelectedIndex As Integer
        Dim ListIndex As Integer


        With Me.CMB_OptimizationMethod

            ' The method value, not its index, is remembered before the rebuild, and the variable
            ' named SelectedIndex holds that value.
            If .SelectedIndex >= 0 Then

                SelectedIndex = Me.CMB_OptimizationMethod.AFTListSelectedValue

            Else
                SelectedIndex = -1

            End If

            .BindStart()

            If Me.OPT_Strategy_GradientBased.Checked Then

                If Me.OPT_Optimize_Continuous.Checked Or Me.OPT_Optimize_Discrete.Checked Then
                    .AFTListAdd(GetOptimizationMethodText(1, False), 1)
                    .AFTListAdd(GetOptimizationMethodText(3, False), 3)
                    .AFTListAdd(GetOptimizationMethodText(2, False), 2)
                    .AFTListAdd(GetOptimizationMethodText(4, False), 4)

                End If

                .BindEnd()

                .AFTListSetSelectedItem(GetOptimizationMethodText(1, False), True)

            ElseIf Me.OPT_Strategy_GeneticAlgorithm.Checked Then

                If Me.OPT_Optimize_Continuous.Checked Then
                    'NOTHING IS AVAILABLE RIGHT NOW
                ElseIf Me.OPT_Optimize_Discrete.Checked Then
                    .AFTListAdd(GetOptimizationMethodText(5, False), 5)
                    .AFTListAdd(GetOptimizationMethodText(6, False), 6)
                    .AFTListAdd(GetOptimizationMethodText(7, False), 7)
                    .AFTListAdd(GetOptimizationMethodText(8, False), 8)
                    .AFTListAdd(GetOptimizationMethodText(9, False), 9)
                    .BindEnd()
                    .AFTListSetSelectedItem(GetOptimizationMethodText(6, False), True)
                End If

            End If

            .BindEnd()

            ' Example: with method 3 selected, switching to Discrete under Gradient rebuilds 1, 3,
            ' 2, 4, defaults to 1 and then restores 3. Switching to Genetic keeps the default 6,
            ' because 3 is not in 5 through 9.
            If SelectedIndex >= 0 And (Me.OPT_Optimize_Continuous.Checked Or Me.OPT_Optimize_Discrete.Checked) Then

                ListIndex = Me.CMB_OptimizationMethod.AFTListGetIndex(SelectedIndex)

                If ListIndex >= 0 Then

                    .AFTListSetSelectedItem(.AFTList(.AFTListGetIndex(SelectedIndex)).Name, True)

                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' The max initial cost entry is checked by CheckParameterMagnitude when the box loses focus.
    ''' </summary>
    Private Sub TXT_MaxInitialCost_Leave(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles TXT_MaxInitialCost.Leave

        Call CheckParameterMagnitude(Me.TXT_MaxInitialCost, "Max Initial Cost", 0, 1, 0, 2, False, False)

    End Sub

#End Region

#Region "Change and Click Events"

    ''' <summary>
    ''' Both strategy handlers rebuild the method list, and switching strategy raises both of them,
    ''' one for the button that unchecks and one for the button that checks.
    ''' </summary>
    Private Sub OPT_Strategy_GeneticAlgorithm_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_Strategy_GeneticAlgorithm.CheckedChanged

        Call LoadOptMethods()
    End Sub

    Private Sub OPT_Strategy_GradientBased_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_Strategy_GradientBased.CheckedChanged

        Call LoadOptMethods()

    End Sub
    ''' <summary>
    ''' The databases source disables the fixed cost inputs, so the focus call is skipped. It
    ''' recolors because EnergyFixedCostRequired now returns False. The level handlers also call
    ''' this directly to reapply these states after enabling the whole frame.
    ''' </summary>
    Private Sub OPT_EnergyCostSource_CostDatabases_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_EnergyCostSource_CostDatabases.CheckedChanged
        Me.LBL_EnergyExplanation.Text = "Set costs in 'Energy Cost Databases' and enable them using the Database Manager."
        Me.LBL_EnergyCost.Enabled = False
        Me.TXT_EnergyCost.Enabled = False
        Me.CMB_EnergyMonetaryUnit.Enabled = False
        Me.LBL_EnergyPer.Enabled = False
        Me.CMB_EnergyCostPerUnits.Enabled = False

        With Me.TXT_EnergyCost
            If .Visible And .Enabled Then .Focus()
        End With
        ToggleHighlightTwice()
    End Sub

    ''' <summary>
    ''' The fixed-value source enables the inputs and moves focus to the value box. Any level
    ''' handler calling this directly therefore also moves focus there.
    ''' </summary>
    Private Sub OPT_EnergyCostSource_ThisInformation_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_EnergyCostSource_ThisInformation.CheckedChanged
        Me.LBL_EnergyExplanation.Text = "Only this fixed energy cost set here will be used. All Energy Cost settings in the Database Manager will be ignored."
        Me.LBL_EnergyCost.Enabled = True
        Me.TXT_EnergyCost.Enabled = True
        Me.CMB_EnergyMonetaryUnit.Enabled = True
        Me.LBL_EnergyPer.Enabled = True
        Me.CMB_EnergyCostPerUnits.Enabled = True

        With Me.TXT_EnergyCost
            If .Visible And .Enabled Then .Focus()
        End With
        ToggleHighlightTwice()
    End Sub

    ''' <summary>
    ''' This handler does not read Checked, so it runs whether the button is being checked or
    ''' unchecked. It disables the strategy frame and enables the objective frame. For Monetary it
    ''' also enables the life and energy frames and reapplies the energy source states, and for
    ''' Engineering it disables them. The trimmed texts captured before the enable calls are written
    ''' back afterwards, so typed values survive and only empty boxes are filled.
    ''' </summary>
    Private Sub OPT_Optimize_CalculateCosts_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_Optimize_CalculateCosts.CheckedChanged
        Dim enableParam As Boolean = False
        Dim objectiveType As Integer
        Dim tempLife As String
        Dim tempInterestRate As String
        Dim tempInflationRate As String
        Dim tempMaxInitialCost As String
        Dim tempCost As String

        ' The strategy frame is only switched when its state differs. enableParam is then set True
        ' for the remaining frames.
        If Not Me.FRM_Parameters.Enabled = enableParam Then
            EnableControlsInContainer(Me, Me.FRM_Parameters, enableParam, False, True)
        End If
        enableParam = True

        tempLife = Me.TXT_Life.Text.Trim
        tempInterestRate = Me.TXT_InterestRate.Text.Trim
        tempInflationRate = Me.TXT_InflationRate.Text.Trim
        tempMaxInitialCost = Me.TXT_MaxInitialCost.Text.Trim
        tempCost = Me.TXT_EnergyCost.Text.Trim

        ' With no category selected, Monetary is assumed.
        If Me.CMB_ObjectiveType.SelectedIndex >= 0 Then
            objectiveType = Me.CMB_ObjectiveType.AFTListSelectedValue
        Else
            objectiveType = optobjCatMonetary
        End If

        If objectiveType = optobjCatMonetary Then
            EnableControlsInContainer(Me, Me.FRM_SystemLife, enableParam, False, True)
            EnableControlsInContainer(Me, Me.FRM_EnergyCost, enableParam, False, True)

            If enableParam Then
                If Me.OPT_EnergyCostSource_CostDatabases.Checked Then
                    ' EnableControlsInContainer enables the whole energy frame, so the source
                    ' handler runs again to disable the fixed cost inputs when the databases
                    ' source is selected.
                    OPT_EnergyCostSource_CostDatabases_CheckedChanged(Me.OPT_EnergyCostSource_CostDatabases, New System.EventArgs())
                Else
                    OPT_EnergyCostSource_ThisInformation_CheckedChanged(Me.OPT_EnergyCostSource_ThisInformation, New System.EventArgs())
                End If
            End If


        ElseIf objectiveType = optobjCatEngineering Then

            EnableControlsInContainer(Me, Me.FRM_SystemLife, False, False, True)
            EnableControlsInContainer(Me, Me.FRM_EnergyCost, False, False, True)
        End If

        EnableControlsInContainer(Me, Me.FRM_Objective, enableParam, False, True)

        Call ToggleHighlightTwice()

        If objectiveType = optobjCatMonetary Then
            ' A blank life, interest or inflation box falls back to the stored value when
            ' positive, and to "0" otherwise. A blank max cost or energy cost box is filled only
            ' from a positive stored value and otherwise stays blank.
            With Me.TXT_Life
                .Text = tempLife
                If String.IsNullOrEmpty(.Text) Then
                    If Optimization.CostSettings.SystemLife > 0.0# Then
                        .Text = ToSTR(CostSettings.SystemLife)
                    Else
                        .Text = ToSTR(0)
                    End If
                End If
            End With

            With Me.TXT_InterestRate
                .Text = tempInterestRate
                If String.IsNullOrEmpty(.Text) Then
                    If Optimization.CostSettings.InterestRate > 0.0# Then
                        .Text = ToSTR(CostSettings.InterestRate)
                    Else
                        .Text = ToSTR(0)
                    End If
                End If
            End With

            With Me.TXT_InflationRate
                .Text = tempInflationRate
                If String.IsNullOrEmpty(.Text) Then
                    If CostSettings.InflationRate > 0.0# Then
                        .Text = ToSTR(CostSettings.InflationRate)
                    Else
                        .Text = ToSTR(0)
                    End If
                End If
            End With

            With Me.TXT_MaxInitialCost
                .Text = tempMaxInitialCost
                If String.IsNullOrEmpty(.Text) Then
                    If CostSettings.MaxInitialCost > 0.0# Then
                        .Text = ToSTR(CostSettings.MaxInitialCost)
                    End If
                End If
            End With

            With Me.TXT_EnergyCost
                .Text = tempCost
                If String.IsNullOrEmpty(.Text) Then
                    If CostSettings.EnergyCostValue > 0.0# Then
                        .Text = ToSTR(CostSettings.EnergyCostValue)
                    End If
                End If
            End With
        End If

        ' With Calculate Costs, neither Continuous nor Discrete is checked, so LoadOptMethods
        ' leaves the method list empty.
        Call LoadOptMethods()

        Call SetMaxInitialCostFields()
    End Sub

    ''' <summary>
    ''' Like the Calculate Costs handler, but the strategy frame is enabled. The genetic strategy is
    ''' forced off and disabled, because LoadOptMethods offers no genetic method for Continuous.
    ''' </summary>
    Private Sub OPT_Optimize_Continuous_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Optimize_Continuous.CheckedChanged
        Dim enableParam As Boolean = True
        Dim objectiveType As Integer
        Dim tempLife As String
        Dim tempInterestRate As String
        Dim tempInflationRate As String
        Dim tempMaxInitialCost As String
        Dim tempCost As String

        If Not Me.FRM_Parameters.Enabled = enableParam Then
            EnableControlsInContainer(Me, Me.FRM_Parameters, enableParam, False, True)
        End If
        tempLife = Me.TXT_Life.Text.Trim
        tempInterestRate = Me.TXT_InterestRate.Text.Trim
        tempInflationRate = Me.TXT_InflationRate.Text.Trim
        tempMaxInitialCost = Me.TXT_MaxInitialCost.Text.Trim
        tempCost = Me.TXT_EnergyCost.Text.Trim

        If Me.CMB_ObjectiveType.SelectedIndex >= 0 Then
            objectiveType = Me.CMB_ObjectiveType.AFTListSelectedValue
        Else
            objectiveType = optobjCatMonetary
        End If

        If objectiveType = optobjCatMonetary Then
            EnableControlsInContainer(Me, Me.FRM_SystemLife, enableParam, False, True)
            EnableControlsInContainer(Me, Me.FRM_EnergyCost, enableParam, False, True)

            If enableParam Then
                If Me.OPT_EnergyCostSource_CostDatabases.Checked Then
                    OPT_EnergyCostSource_CostDatabases_CheckedChanged(Me.OPT_EnergyCostSource_CostDatabases, New System.EventArgs())
                Else
                    OPT_EnergyCostSource_ThisInformation_CheckedChanged(Me.OPT_EnergyCostSource_ThisInformation, New System.EventArgs())
                End If
            End If


        ElseIf objectiveType = optobjCatEngineering Then
            EnableControlsInContainer(Me, Me.FRM_SystemLife, False, False, True)
            EnableControlsInContainer(Me, Me.FRM_EnergyCost, False, False, True)
        End If
        EnableControlsInContainer(Me, Me.FRM_Objective, enableParam, False, True)

        Call ToggleHighlightTwice()

        If objectiveType = optobjCatMonetary Then
            With Me.TXT_Life
                .Text = tempLife
                If String.IsNullOrEmpty(.Text) Then
                    If Optimization.CostSettings.SystemLife > 0.0# Then
                        .Text = ToSTR(CostSettings.SystemLife)
                    Else
                        .Text = ToSTR(0)
                    End If
                End If
            End With
            With Me.TXT_InterestRate
                .Text = tempInterestRate
                If String.IsNullOrEmpty(.Text) Then
                    If Optimization.CostSettings.InterestRate > 0.0# Then
                        .Text = ToSTR(CostSettings.InterestRate)
                    Else
                        .Text = ToSTR(0)
                    End If
                End If
            End With
            With Me.TXT_InflationRate
                .Text = tempInflationRate
                If String.IsNullOrEmpty(.Text) Then
                    If CostSettings.InflationRate > 0.0# Then
                        .Text = ToSTR(CostSettings.InflationRate)
                    Else
                        .Text = ToSTR(0)
                    End If
                End If
            End With
            With Me.TXT_MaxInitialCost
                .Text = tempMaxInitialCost
                If String.IsNullOrEmpty(.Text) Then
                    If CostSettings.MaxInitialCost > 0.0# Then
                        .Text = ToSTR(CostSettings.MaxInitialCost)
                    End If
                End If
            End With
            With Me.TXT_EnergyCost
                .Text = tempCost
                If String.IsNullOrEmpty(.Text) Then
                    If CostSettings.EnergyCostValue > 0.0# Then
                        .Text = ToSTR(CostSettings.EnergyCostValue)
                    End If
                End If
            End With
        End If


        ' Switching to Gradient raises the strategy handlers, which rebuild the methods once
        ' before the explicit rebuild below.
        If Me.OPT_Strategy_GeneticAlgorithm.Checked Then
            Me.OPT_Strategy_GradientBased.Checked = True
        End If
        Me.OPT_Strategy_GeneticAlgorithm.Enabled = False

        Call LoadOptMethods()

        Call SetMaxInitialCostFields()

    End Sub

    ''' <summary>
    ''' Like the Continuous handler, but the genetic strategy is re-enabled, because Discrete offers
    ''' genetic methods 5 through 9.
    ''' </summary>
    Private Sub OPT_Optimize_Discrete_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Optimize_Discrete.CheckedChanged
        Dim enableParam As Boolean = True
        Dim objectiveType As Integer
        Dim tempLife As String
        Dim tempInterestRate As String
        Dim tempInflationRate As String
        Dim tempMaxInitialCost As String
        Dim tempCost As String


        If Not Me.FRM_Parameters.Enabled = enableParam Then
            EnableControlsInContainer(Me, Me.FRM_Parameters, enableParam, False, True)
        End If
        tempLife = Me.TXT_Life.Text.Trim
        tempInterestRate = Me.TXT_InterestRate.Text.Trim
        tempInflationRate = Me.TXT_InflationRate.Text.Trim
        tempMaxInitialCost = Me.TXT_MaxInitialCost.Text.Trim
        tempCost = Me.TXT_EnergyCost.Text.Trim

        If Me.CMB_ObjectiveType.SelectedIndex >= 0 Then
            objectiveType = Me.CMB_ObjectiveType.AFTListSelectedValue
        Else
            objectiveType = optobjCatMonetary
        End If

        If objectiveType = optobjCatMonetary Then
            EnableControlsInContainer(Me, Me.FRM_SystemLife, enableParam, False, True)
            EnableControlsInContainer(Me, Me.FRM_EnergyCost, enableParam, False, True)

            If enableParam Then
                If Me.OPT_EnergyCostSource_CostDatabases.Checked Then
                    OPT_EnergyCostSource_CostDatabases_CheckedChanged(Me.OPT_EnergyCostSource_CostDatabases, New System.EventArgs())
                Else
                    OPT_EnergyCostSource_ThisInformation_CheckedChanged(Me.OPT_EnergyCostSource_ThisInformation, New System.EventArgs())
                End If
            End If
        ElseIf objectiveType = optobjCatEngineering Then
            EnableControlsInContainer(Me, Me.FRM_SystemLife, False, False, True)
            EnableControlsInContainer(Me, Me.FRM_EnergyCost, False, False, True)
        End If
        EnableControlsInContainer(Me, Me.FRM_Objective, enableParam, False, True)

        Call ToggleHighlightTwice()

        If objectiveType = optobjCatMonetary Then
            With Me.TXT_Life
                .Text = tempLife
                If String.IsNullOrEmpty(.Text) Then
                    If Optimization.CostSettings.SystemLife > 0.0# Then
                        .Text = ToSTR(CostSettings.SystemLife)
                    Else
                        .Text = ToSTR(0)
                    End If
                End If
            End With
            With Me.TXT_InterestRate
                .Text = tempInterestRate
                If String.IsNullOrEmpty(.Text) Then
                    If Optimization.CostSettings.InterestRate > 0.0# Then
                        .Text = ToSTR(CostSettings.InterestRate)
                    Else
                        .Text = ToSTR(0)
                    End If
                End If
            End With
            With Me.TXT_InflationRate
                .Text = tempInflationRate
                If String.IsNullOrEmpty(.Text) Then
                    If CostSettings.InflationRate > 0.0# Then
                        .Text = ToSTR(CostSettings.InflationRate)
                    Else
                        .Text = ToSTR(0)
                    End If
                End If
            End With
            With Me.TXT_MaxInitialCost
                .Text = tempMaxInitialCost
                If String.IsNullOrEmpty(.Text) Then
                    If CostSettings.MaxInitialCost > 0.0# Then
                        .Text = ToSTR(CostSettings.MaxInitialCost)
                    End If
                End If
            End With
            With Me.TXT_EnergyCost
                .Text = tempCost
                If String.IsNullOrEmpty(.Text) Then
                    If CostSettings.EnergyCostValue > 0.0# Then
                        .Text = ToSTR(CostSettings.EnergyCostValue)
                    End If
                End If
            End With
        End If


        Me.OPT_Strategy_GeneticAlgorithm.Enabled = True

        Call LoadOptMethods()

        Call SetMaxInitialCostFields()

    End Sub

    ''' <summary>
    ''' Disables the strategy, objective, life and energy frames whatever the category. With
    ''' enableParam False the source handler is skipped, so the energy inputs stay disabled with
    ''' their frame. Monetary texts are still restored and blanks filled.
    ''' </summary>
    Private Sub OPT_Optimize_DoNotOptimize_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Optimize_DoNotOptimize.CheckedChanged
        Dim enableParam As Boolean = False
        Dim objectiveType As Integer
        Dim tempLife As String
        Dim tempInterestRate As String
        Dim tempInflationRate As String
        Dim tempMaxInitialCost As String
        Dim tempCost As String


        If Not Me.FRM_Parameters.Enabled = enableParam Then
            EnableControlsInContainer(Me, Me.FRM_Parameters, enableParam, False, True)
        End If
        tempLife = Me.TXT_Life.Text.Trim
        tempInterestRate = Me.TXT_InterestRate.Text.Trim
        tempInflationRate = Me.TXT_InflationRate.Text.Trim
        tempMaxInitialCost = Me.TXT_MaxInitialCost.Text.Trim
        tempCost = Me.TXT_EnergyCost.Text.Trim

        If Me.CMB_ObjectiveType.SelectedIndex >= 0 Then
            objectiveType = Me.CMB_ObjectiveType.AFTListSelectedValue
        Else
            objectiveType = optobjCatMonetary
        End If

        If objectiveType = optobjCatMonetary Then
            EnableControlsInContainer(Me, Me.FRM_SystemLife, enableParam, False, True)
            EnableControlsInContainer(Me, Me.FRM_EnergyCost, enableParam, False, True)

            If enableParam Then
                If Me.OPT_EnergyCostSource_CostDatabases.Checked Then
                    OPT_EnergyCostSource_CostDatabases_CheckedChanged(Me.OPT_EnergyCostSource_CostDatabases, New System.EventArgs())
                Else
                    OPT_EnergyCostSource_ThisInformation_CheckedChanged(Me.OPT_EnergyCostSource_ThisInformation, New System.EventArgs())
                End If
            End If
        ElseIf objectiveType = optobjCatEngineering Then
            EnableControlsInContainer(Me, Me.FRM_SystemLife, False, False, True)
            EnableControlsInContainer(Me, Me.FRM_EnergyCost, False, False, True)
        End If
        EnableControlsInContainer(Me, Me.FRM_Objective, enableParam, False, True)

        Call ToggleHighlightTwice()

        If objectiveType = optobjCatMonetary Then
            With Me.TXT_Life
                .Text = tempLife
                If String.IsNullOrEmpty(.Text) Then
                    If Optimization.CostSettings.SystemLife > 0.0# Then
                        .Text = ToSTR(CostSettings.SystemLife)
                    Else
                        .Text = ToSTR(0)
                    End If
                End If
            End With
            With Me.TXT_InterestRate
                .Text = tempInterestRate
                If String.IsNullOrEmpty(.Text) Then
                    If Optimization.CostSettings.InterestRate > 0.0# Then
                        .Text = ToSTR(CostSettings.InterestRate)
                    Else
                        .Text = ToSTR(0)
                    End If
                End If
            End With
            With Me.TXT_InflationRate
                .Text = tempInflationRate
                If String.IsNullOrEmpty(.Text) Then
                    If CostSettings.InflationRate > 0.0# Then
                        .Text = ToSTR(CostSettings.InflationRate)
                    Else
                        .Text = ToSTR(0)
                    End If
                End If
            End With
            With Me.TXT_MaxInitialCost
                .Text = tempMaxInitialCost
                If String.IsNullOrEmpty(.Text) Then
                    If CostSettings.MaxInitialCost > 0.0# Then
                        .Text = ToSTR(CostSettings.MaxInitialCost)
                    End If
                End If
            End With
            With Me.TXT_EnergyCost
                .Text = tempCost
                If String.IsNullOrEmpty(.Text) Then
                    If CostSettings.EnergyCostValue > 0.0# Then
                        .Text = ToSTR(CostSettings.EnergyCostValue)
                    End If
                End If
            End With
        End If

        Call LoadOptMethods()

        Call SetMaxInitialCostFields()

    End Sub
    ''' <summary>
    ''' Applies one part, or all, of the parent scenario's settings to the current scenario through
    ''' SetOptControlSameAsParent and then reloads the controls. After the reload, CostSettings is
    ''' copied back from its pre-click copy. The parent's cost values therefore reach the controls,
    ''' but the shared cost record changes only if OK transfers them. OptimizationData keeps what
    ''' the scenario call wrote.
    ''' </summary>
    Private Sub cmSameAsParent_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles cmSameAsParent.ItemClicked
        Dim holdCostSettings As CostInfoType
        Dim holdOptInfo As OptimizationInfo

        holdOptInfo.Initialize()
        holdCostSettings.Initialize()
        Windows.Forms.Cursor.Current = Cursors.WaitCursor

        holdOptInfo.CopyMeFrom(Optimization.OptimizationData)
        holdCostSettings.CopyMeFrom(Optimization.CostSettings)

        ' Menu items are matched by Name. Each item passes its own code, and mAllData passes 0.
        Select Case e.ClickedItem.Name
            Case mOptimizationType.Name

                ' Get parent's optimization control.
                COMPDATA.ScenarioMgr.Scenario(COMPDATA.ScenarioMgr.CurrentNumber).SetOptControlSameAsParent(1)

            Case mMethodsAndLimits.Name
                ' Get parent's optimization method to use and optimization limits.
                COMPDATA.ScenarioMgr.Scenario(COMPDATA.ScenarioMgr.CurrentNumber).SetOptControlSameAsParent(2)

            Case mObjectiveData.Name
                ' Get parent's optimization objective and criteria.
                COMPDATA.ScenarioMgr.Scenario(COMPDATA.ScenarioMgr.CurrentNumber).SetOptControlSameAsParent(3)

            Case mSystemLife.Name
                ' Get parent's duration of optimization runs.
                COMPDATA.ScenarioMgr.Scenario(COMPDATA.ScenarioMgr.CurrentNumber).SetOptControlSameAsParent(4)

            Case mInterestInflationRate.Name
                ' Get parent's cost interest rate and inflation rate.
                COMPDATA.ScenarioMgr.Scenario(COMPDATA.ScenarioMgr.CurrentNumber).SetOptControlSameAsParent(5)

            Case mMaximumInitialCost.Name
                ' Get parent's maximum initial cost for the design.
                COMPDATA.ScenarioMgr.Scenario(COMPDATA.ScenarioMgr.CurrentNumber).SetOptControlSameAsParent(6)

            Case mEnergyCosts.Name
                ' Get parent's energy costs.
                COMPDATA.ScenarioMgr.Scenario(COMPDATA.ScenarioMgr.CurrentNumber).SetOptControlSameAsParent(8)

            Case mAllData.Name
                ' Get the parent's optimization control data and same as parent.
                COMPDATA.ScenarioMgr.Scenario(COMPDATA.ScenarioMgr.CurrentNumber).SetOptControlSameAsParent(0)

        End Select

        ' Load the loaded parent's data to the dialog box for possible modification by the user.
        Call Load_OptimizationData()
        Optimization.CostSettings.CopyMeFrom(holdCostSettings)
        Windows.Forms.Cursor.Current = Cursors.Default

        With BTN_OK
            If .Visible And .Enabled Then .Focus()
        End With

    End Sub


    ''' <summary>
    ''' The help topic depends on whether automated sizing is in use.
    ''' </summary>
    Private Sub BTN_Help_Click(sender As Object, e As EventArgs) Handles BTN_Help.Click
        If IsAutomatedSizingUsedAny() Then
            Get_Help(2506)
        Else
            Get_Help(595)
        End If
    End Sub
#End Region


End Class
