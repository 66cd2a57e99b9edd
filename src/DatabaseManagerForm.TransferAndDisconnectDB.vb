' Lets the user copy, inspect and prune engineering database files and disconnect databases from
' the model, then applies the changes when the form closes. The select buttons fill the source and
' target labels and database objects. A change of section combo then lists that section's items
' through ListDBSectionItems, and the delete buttons pass the target file and section to
' ChangeDBSectionItems. SwitchFlag is shared state that silences the section combo handler while a
' combo is being filled, and DataChangedFlag records that something changed. On close, the
' temporary fields are transferred, the library is written if needed, TransferDB reloads
' preference sections from the default databases, and the indexes are rebuilt in that order.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports DevExpress.XtraCharts

Imports ArrowGlobals
Imports ArrowClass
Imports ArrowDiagGlobals
Imports ArrowDiagMemoryDB
Imports ArrowEnergyDLL

Partial Friend Class DatabaseManagerForm
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    ''' <summary>
    ''' Creates a target database file in two prompts: a save dialog for the path, then a
    ''' description dialog. The target is reset and reloaded only when the description dialog
    ''' returns OK with non-empty text; cancelling the description still re-runs CheckAddEnable and
    ''' restores the cursor.
    ''' </summary>
    Private Sub BTN_AddNewDB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_AddNewDB.Click
        Dim Title As String
        Dim SaveName As String
        Dim FileNum As Integer
        Dim NameDialog As New NameForm

        Dim dialogTitle As String = "Create New Database"
        Dim filter As String = "Database (*.dat)|*.dat"
        Dim defExt As String = ".dat"
        Dim types As String = "*.dat"

        Dim answer As DialogResult = COMMON.DisplaySaveFileDialog(dialogTitle, filter, defExt, types, Me, Nothing, True)
        If answer = DialogResult.Cancel Then Exit Sub

        ' A nonzero Err.Number after the dialog is turned into a readable message by
        ' CMDialogErrorCheck, and the method stops before any file is written.
        If Err.Number <> 0 Then
            'Error returned from dialog showing file name
            Dim sb As New Text.StringBuilder
            sb.AppendLine("The following error occurred while creating database:")
            sb.AppendLine()
            sb.Append(" "c, 6)
            sb.AppendLine(CMDialogErrorCheck(Err.Number))    'returns specific error message to dialog
            COMMON.ShowMessage(sb.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If

        'Display note for description
        With NameDialog
            .Text = "Database Description"
            .LBL_Header.Text = "Description:"
            .ShowDialog(Me)
        End With

        ' The wait cursor is set before the OK check, and the reset at the end of the method runs
        ' on both the OK and the cancel path.
        Windows.Forms.Cursor.Current = Cursors.WaitCursor

        'Add description to database
        If NameDialog.DialogResult = DialogResult.OK Then
            If Not String.IsNullOrEmpty(NameDialog.TXT_Name.Text) Then
                ClearTargetDBInfo()

                ' The chosen path is read back from the save dialog held on FORMMDI, not from the
                ' return value of DisplaySaveFileDialog.
                SaveName = GlobalMod.FORMMDI.CMDialogSave.FileName

                LBL_TargetDBFileName.Text = SaveName
                ' The description is cleaned and trimmed once, and the same text is used for both
                ' the label and the file's first line.
                Title = CommonStrings.Clean_String(NameDialog.TXT_Name.Text).Trim()
                LBL_TargetDBTitle.Text = Title

                FileNum = FreeFile()
                ' A new file is written with the title as its only line. If the path already
                ' exists, the file is left untouched but the title label still shows the newly
                ' typed description.
                If Not CommonFiles.FileExists(SaveName) Then
                    FileOpen(FileNum, SaveName, OpenMode.Output)
                    PrintLine(FileNum, Title)
                    FileClose(FileNum)
                End If

                ' This is loaded with True, while BTN_SelectTargetDB_Click loads an existing
                ' target with False.
                LoadTargetDBObj(True)

            End If
        End If

        CheckAddEnable()

        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Deletes items from the current target section after confirmation. The confirmation form
    ''' lists the checked entries, and ChangeDBSectionItems does the deletion in delete-items mode
    ''' on the target file.
    ''' </summary>
    Private Sub BTN_DeleteTargetItem_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_DeleteTargetItem.Click
        On Error GoTo ERROR_HANDLER

        Dim MessageForm As New InfoForm
        Dim DBFilename As String
        Dim SectNum As Integer
        Dim I As Integer

        If exe_Mode Then
            On Error GoTo ERROR_HANDLER
        End If

        ' This early exit tests SelectedItems, while the confirmation list below is built from
        ' checked items.
        If LST_TargetDBItems.SelectedItems.Count = 0 Then Exit Sub

        With MessageForm
            .HelpTopic = 511
            .Text = "Delete Items"
            .LBL_Question.Text = "Are you sure you want to delete these items?"
            With LST_TargetDBItems
                ' Each AFTList index is tested with GetItemChecked, so only checked entries appear
                ' in the confirmation list, in list order.
                For I = 0 To .AFTList.Count - 1 Step 1
                    If .GetItemChecked(I) Then
                        MessageForm.LST_Info.AFTListAdd(LST_TargetDBItems.AFTList(I).Name, -1)
                    End If
                Next I
            End With

            .ShowOKCancel()
            .ShowDialog(Me)
        End With

        ' Any result other than OK, including closing the window, leaves the file unchanged.
        If MessageForm.DialogResult <> Windows.Forms.DialogResult.OK Then Exit Sub

        DBFilename = LBL_TargetDBFileName.Text
        ' The combo value is passed as stored, without the split of values above 200 that the
        ' SelectedIndexChanged handlers perform.
        SectNum = CMB_TargetSection.AFTListSelectedValue
        ChangeDBSectionItems(dbmChangeMode.dbmDeleteItems, DBFilename, SectNum)

        'Indicate that data has been changed
        DataChangedFlag = True

        ' This exit keeps the normal path from falling into the error handler label.
        Exit Sub

ERROR_HANDLER:
        'statements to handle error
        HandleError(Err, Name & "::" & Reflection.MethodInfo.GetCurrentMethod.Name)
    End Sub  'BTN_DeleteTargetItem_Click

    ''' <summary>
    ''' Chooses the source database in one of two ways set by the option buttons. An available
    ''' database is picked from the library lists and resolved to SourceDBNum. Any other .dat file
    ''' is wrapped in a temporary CDatabaseObject and checked before its sections are shown.
    ''' </summary>
    Private Sub BTN_SelectSourceDB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SelectSourceDB.Click
        Dim WriteFile As String

        Dim SourceDBFilename As String

        Dim DBName As String

        Dim DatabaseSelectiodialog As DatabaseSelectionForm = New DatabaseSelectionForm


        Dim answer As DialogResult
        If OPT_SourceDBType_AvailableExt.Checked Then
            With DatabaseSelectiodialog
                .DBLoadType = CDatabaseObject.dbcategoryEnum.dbcategoryEngineering
                .ShowStaticDBLevel = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeNetwork
                .LoadBDListFromExisting(NumEngDBs, EngDBFilename, EngDBDescription, EngDBSourceType, EngDBIsPipeMatType)
                .ShowDialog(Me)

                ' Cancelling the selection dialog leaves the previous source in place.
                If (.DialogResult <> Windows.Forms.DialogResult.OK) Then
                    Exit Sub
                End If
                SourceDBFilename = .SelectedDBFilename
            End With

            ' An empty selected file name is treated like a cancel.
            If SourceDBFilename = "" Then
                Exit Sub
            End If

            LBL_SourceDBFileName.Text = SourceDBFilename
            DBName = GetDBName(SourceDBFilename, False)
            LBL_SourceDBTitle.Text = DBName
            SourceDBNum = GetAvailableDBIndex(DBName)
            LoadSourceDBInfo()
        ElseIf OPT_SourceDBType_Other.Checked Then
            Dim title As String = "Select External Database"
            Dim filter As String = "Database (*.dat)|*.dat|All (*.*)|*.*"
            Dim defExt As String = ".dat"
            Dim types As String = "*.dat"

            answer = COMMON.DisplayOpenFileDialog(title, filter, defExt, types, Me, Nothing)
            If answer = DialogResult.Cancel Then Exit Sub

            If Err.Number <> 0 Then
                'Error returned from dialog showing file name
                Dim sb As New Text.StringBuilder
                sb.AppendLine("The following error occurred while selecting the database:")
                sb.AppendLine()
                sb.Append(" "c, 6)
                sb.AppendLine(CMDialogErrorCheck(Err.Number))    'returns specific error message to dialog
                COMMON.ShowMessage(sb.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If

            SourceDBFilename = FORMMDI.CMDialogOpen.FileName
            LBL_SourceDBFileName.Text = SourceDBFilename
            DBName = GetDBName(SourceDBFilename, False)
            LBL_SourceDBTitle.Text = DBName

            ' SourceDBNum is set to -1 because an external file has no slot among the available
            ' databases, so later code works only through TempSourceDBObj.
            SourceDBNum = -1
            TempSourceDBObj = Nothing
            TempSourceDBObj = New CDatabaseObject
            ' Builds a comma-separated info line in the order id, name, version, compatibility
            ' version, engineering version. The id is 0 and both version fields come from
            ' ToSTR(1), so ParseDBInfo can treat the file like a listed database.
            WriteFile = "0"     'Id
            WriteFile = WriteFile & "," & DBName 'Name
            WriteFile = WriteFile & "," & ToSTR(1) 'Version
            WriteFile = WriteFile & "," & ToSTR(1) 'Compatibility version
            WriteFile = WriteFile & ",None" 'Engineering Version

            TempSourceDBObj.ParseDBInfo(WriteFile, SourceDBFilename)   'parse database info
            ' A file that fails IsValidDBFile clears the source labels, refreshes the add button
            ' and drops the temporary object, so no invalid source stays selected.
            If Not TempSourceDBObj.IsValidDBFile(False) Then
                WriteFile = "This is not a valid engineering database. It does not contain any database sections."
                COMMON.ShowMessage(WriteFile, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                ClearSourceDBInfo()
                CheckAddEnable()
                TempSourceDBObj = Nothing
                Exit Sub
            End If

            ' SwitchFlag stays True while the combo fills, so each index change raised by the fill
            ' returns at once in CMB_SourceSection_SelectedIndexChanged. The handler is then
            ' called once explicitly after the first entry is selected.
            SwitchFlag = True
            TempSourceDBObj.FillDBSections_Combo(CMB_SourceSection, -1, "", True)  'fill section combo box
            SwitchFlag = False

            ' If the file yields no sections, nothing is selected and the item list is not
            ' refreshed.
            If CMB_SourceSection.AFTList.Count > 0 Then
                CMB_SourceSection.SelectedIndex = 0
                CMB_SourceSection_SelectedIndexChanged(CMB_SourceSection, New System.EventArgs())
            End If
        End If

    End Sub

    ''' <summary>
    ''' Applies all changes and closes, in a fixed order. Temporary fields are transferred, cost
    ''' multipliers are saved, the library is written if it changed, preference sections are
    ''' reloaded and indexes are rebuilt. Outputs are cleared if anything changed, and then the
    ''' sizing panel is reloaded.
    ''' </summary>
    Private Sub BTN_Close_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Close.Click
        On Error GoTo ERROR_HANDLER

        If exe_Mode Then
            On Error GoTo ERROR_HANDLER
        End If

        Dim TestFlag As Boolean
        Dim DBI As Integer

        'Indicate that data has been changed
        For DBI = 1 To NumDatabases Step 1
            TestFlag = DatabaseObj(DBI).TransferTempFields
            DataChangedFlag = DataChangedFlag Or TestFlag
        Next DBI

        'Save user cost multipliers
        SaveUserCostMultipliers(ActiveCostDBIndex)

        ' The database library is rewritten only when AvailableChanged is set, using the current
        ' engineering, cost and energy filename and source-type arrays.
        If AvailableChanged Then
            WriteDatabaseLib(NumEngDBs, EngDBFilename, EngDBSourceType, NumCostDBs, CostDBFilename, CostDBEngLinkFilename, CostDBEngLinkDesc, CostDBSourceType, NumEnergyCostDBs, EnergyDBFilename, EnergyDBSourceType)
        End If

        TransferDB()
        RebuildIndexes()

        If DataChangedFlag Then
            ClearOutputWindows(False, True, False, False, True)
        End If

        ' The model is marked unsaved on every normal close, even when DataChangedFlag is False.
        ModelSavedFlag = ModelSaveFlagEnum.modelNotSavedDoNotEraseOutput

        ' Both temporary database objects are released before the form closes.
        TempSourceDBObj = Nothing
        TempTargetDBObj = Nothing

        Me.DialogResult = DialogResult.OK

        FORMSizingPanel.ReloadActiveSizingPanel(SizingConfigPanelForm.WorkspaceSizingChangeEnum.workspaceCostDBsChanged)

        Me.Close()
        Exit Sub

' The error path also sets DialogResult to OK and closes, so the caller cannot tell it apart from
' a normal close by the dialog result.
ERROR_HANDLER:
        'statements to handle error
        HandleError(Err, Me.Name & "::" & Reflection.MethodInfo.GetCurrentMethod.Name)
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' For each preference section index from 4 to UBound(ReadPref) whose ReadPref flag is set, it
    ''' asks GetDBDefault for the database that supplies that section. If that database's file
    ''' exists, the file is opened and LoadHeadingData positions it at the section header; when the
    ''' section has items, the matching reader is called. Only indexes 4 to 10 and 23 have a reader;
    ''' other flagged indexes open and close the file with no effect.
    ''' </summary>
    Public Sub TransferDB()
        Dim SaveWorkspacePrefData As WorkspaceInfo
        Dim I As Integer
        Dim OldCostDBIndex As Integer
        Dim NewCostDBIndex As Integer
        Dim DBIndex As Integer
        Dim FileName As String
        Dim EngDBIndex As Integer
        Dim SectionHeader As String
        Dim NumSectionItems As Integer
        Dim ControlDataString As String
        Dim KeepBias As GlobalMod.appNumbers
        Dim KeepBiasValue As Single

        ' SaveWorkspacePrefData keeps a copy of WorkspacePref taken before section 5 is read.
        ' UpdateViewSettings then receives both the new and the old workspace settings.
        SaveWorkspacePrefData.Initialize()
        For I = 4 To UBound(ReadPref)
            If ReadPref(I) Then
                GetDBDefault(I, OldCostDBIndex, NewCostDBIndex)
                ' Only the new index is used; a value of zero or less skips the section entirely.
                If NewCostDBIndex > 0 Then
                    FileName = DatabaseObj(NewCostDBIndex).FileName
                    If CommonFiles.FileExists(FileName) Then
                        Cursor.Current = Cursors.WaitCursor
                        ' EngDBIndex holds the VB file number from FreeFile here, not a database
                        ' index. The file is opened shared and read-only.
                        EngDBIndex = FreeFile()
                        FileOpen(EngDBIndex, FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
                        ' The Finally block closes the file number even when a reader raises an
                        ' error inside the Select.
                        Try
                        Select Case I
                            Case 4
                                ' In every case the header text comes from DatabaseObj(1)'s
                                ' section table using the loop index; only the file being read
                                ' differs.
                                SectionHeader = DatabaseObj(1).GetDBSectionHeader(4, False)
                                Call LoadHeadingData(EngDBIndex, SectionHeader, NumSectionItems, False, False)
                                If NumSectionItems > 0 Then
                                    ' Each branch sets DBIndex to 0 before calling its reader.
                                    DBIndex = 0
                                    Call BuildOutputData(-1, OutputData, ControlDataString)
                                End If
                            Case 5
                                SectionHeader = DatabaseObj(1).GetDBSectionHeader(5, False)
                                Call LoadHeadingData(EngDBIndex, SectionHeader, NumSectionItems, False, False)
                                If NumSectionItems > 0 Then
                                    DBIndex = 0
                                    SaveWorkspacePrefData = WorkspacePref
                                    Call WorkspacePrefRead(DBIndex, ControlDataString)
                                    Call WorkspaceFlowSymbolRead(DBIndex, ControlDataString)

                                    UpdateViewSettings(WorkspacePref, FORMWorkspace.DiagramWS, SaveWorkspacePrefData, True)
                                End If
                            Case 6
                                SectionHeader = DatabaseObj(1).GetDBSectionHeader(6, False)
                                Call LoadHeadingData(EngDBIndex, SectionHeader, NumSectionItems, False, False)
                                If NumSectionItems > 0 Then
                                    DBIndex = 0
                                    Call ToolboxPrefRead(DBIndex, ControlDataString)
                                End If
                            Case 23
                                SectionHeader = DatabaseObj(1).GetDBSectionHeader(23, False)
                                Call LoadHeadingData(EngDBIndex, SectionHeader, NumSectionItems, False, False)
                                If NumSectionItems > 0 Then
                                    DBIndex = 0
                                    Call PrintPageConfigRead(ControlDataString)
                                End If
                            Case 7
                                SectionHeader = DatabaseObj(1).GetDBSectionHeader(7, False)
                                Call LoadHeadingData(EngDBIndex, SectionHeader, NumSectionItems, False, False)
                                If NumSectionItems > 0 Then
                                    DBIndex = 0
                                    Call ParamPrefRead(DBIndex, ControlDataString)
                                End If
                            Case 8
                                SectionHeader = DatabaseObj(1).GetDBSectionHeader(8, False)
                                Call LoadHeadingData(EngDBIndex, SectionHeader, NumSectionItems, False, False)
                                If NumSectionItems > 0 Then
                                    DBIndex = 0
                                    Call UnitPrefRead(DBIndex, ControlDataString, False)
                                End If
                            Case 9
                                SectionHeader = DatabaseObj(1).GetDBSectionHeader(9, False)
                                Call LoadHeadingData(EngDBIndex, SectionHeader, NumSectionItems, False, False)
                                If NumSectionItems > 0 Then
                                    DBIndex = 0
                                    ' MDPrefRead is given appNumberCurrent with a bias value of 0
                                    ' each time section 9 is read.
                                    KeepBias = GlobalMod.appNumbers.appNumberCurrent
                                    KeepBiasValue = 0.0#
                                    MDPrefRead(DBIndex, ControlDataString, KeepBias, KeepBiasValue)
                                End If
                            Case 10
                                SectionHeader = DatabaseObj(1).GetDBSectionHeader(10, False)
                                Call LoadHeadingData(EngDBIndex, SectionHeader, NumSectionItems, False, False)
                                If NumSectionItems > 0 Then
                                    DBIndex = 0
                                    Call BuildVRControlData(-1, VisualOutput, "", ControlDataString)
                                End If
                        End Select
                        Finally
                        FileClose(EngDBIndex)
                        End Try
                    End If
                End If
            End If
        Next I

        ' The wait cursor is only set when a file is opened, but it is reset here once after the
        ' whole loop.
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Deletes the target database file from disk with Kill after a Yes/No warning whose default
    ''' button is No. The target labels are then cleared and the change is flagged.
    ''' </summary>
    Private Sub BTN_DeleteDB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_DeleteDB.Click
        Dim MessageString As New System.Text.StringBuilder

        MessageString.AppendLine("Are you sure you want to delete the selected database?")
        MessageString.AppendLine()
        MessageString.AppendLine(LBL_TargetDBTitle.Text)
        MessageString.AppendLine(LBL_TargetDBFileName.Text)
        If COMMON.ShowMessage(MessageString.ToString, MessageBoxButtons.YesNo, MessageBoxIcon.Warning, Me, -1, MessageBoxDefaultButton.Button2, Nothing) = Windows.Forms.DialogResult.Yes Then
            Kill(LBL_TargetDBFileName.Text)
            ClearTargetDBInfo()
            DataChangedFlag = True
        End If

    End Sub

    ''' <summary>
    ''' Removes every item in the selected target section after confirmation, using
    ''' ChangeDBSectionItems in delete-all mode.
    ''' </summary>
    Private Sub BTN_DeleteSection_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_DeleteSection.Click
        On Error GoTo ERROR_HANDLER

        Dim Response As DialogResult
        Dim DBFilename As String
        Dim SectNum As Integer
        Dim MessageString As New System.Text.StringBuilder

        If exe_Mode Then
            On Error GoTo ERROR_HANDLER
        End If

        ' The method needs both a non-empty combo and a selected entry; otherwise it exits without
        ' asking.
        If CMB_TargetSection.AFTList.Count = 0 Or CMB_TargetSection.SelectedIndex = -1 Then Exit Sub

        MessageString.AppendLine("Are you sure you want to delete the following section?")
        MessageString.AppendLine()
        MessageString.AppendLine(CMB_TargetSection.Text)
        Response = COMMON.ShowMessage(MessageString.ToString, MessageBoxButtons.YesNo, MessageBoxIcon.Warning, Me, -1, MessageBoxDefaultButton.Button2, Nothing)
        If Response = DialogResult.No Then
            Exit Sub
        End If

        DBFilename = LBL_TargetDBFileName.Text
        SectNum = CMB_TargetSection.AFTListSelectedValue
        ChangeDBSectionItems(dbmChangeMode.dbmDeleteAllSectionItems, DBFilename, SectNum)

        'Indicate that data has been changed
        DataChangedFlag = True

        Exit Sub

ERROR_HANDLER:
        'statements to handle error
        HandleError(Err, Name & "::" & Reflection.MethodInfo.GetCurrentMethod.Name)
    End Sub

    ''' <summary>
    ''' Disconnects the selected tree node's database together with its cost databases, then
    ''' renumbers every remaining tree node and cost list entry by name. Each node's Tag holds a
    ''' database index, except the pipe material group node, whose Tag is the header text and which
    ''' is ignored here.
    ''' </summary>
    Private Sub BTN_DisconnectDB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_DisconnectDB.Click
        On Error GoTo ERROR_HANDLER

        If exe_Mode Then
            On Error GoTo ERROR_HANDLER
        End If

        If TVW_ConnectedDB.SelectedNode.Tag.ToString = PipeMatDBHeader Then Exit Sub

        Dim answer As Windows.Forms.DialogResult
        Dim DBName As String
        Dim DBIndex As Integer
        Dim CostDBName As String
        Dim CostDBIndex As Integer
        Dim CurrentNode As Windows.Forms.TreeNode
        Dim CostNode As Windows.Forms.TreeNode
        Dim I As Integer
        Dim KeepInternalDB As Boolean
        Dim TempString As String
        Dim NodeIndex As Integer

        ' While KeepInternalDB is True, the selected database node is removed after its cost
        ' children. It becomes False only for internal or customized databases, where just the
        ' cost children are removed.
        KeepInternalDB = True   'default, only delete cost databases
        With TVW_ConnectedDB
            CurrentNode = .SelectedNode
            DBIndex = CInteger(CurrentNode.Tag, False)
            DBName = CurrentNode.Text
            If DatabaseObj(DBIndex).DBSourceType = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeInternal Or DatabaseObj(DBIndex).DBSourceType = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeCustomized Then 'internal datbase, disconnect from cost db's?
                ' An internal or customized database with no cost child nodes has nothing that can
                ' be disconnected.
                If CurrentNode.Nodes.Count = 0 Then
                    TempString = "You cannot disconnect from an internal database."
                    COMMON.ShowMessage(TempString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                    Exit Sub
                End If
                TempString = "You cannot disconnect from an internal database. However, there are cost databases associated with the database. Do you want to disconnect from all the cost databases?"
                answer = COMMON.ShowMessage(TempString, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button2, Nothing)
                If answer = Windows.Forms.DialogResult.No Then
                    Exit Sub
                Else
                    KeepInternalDB = False
                End If
            End If
        End With

        'Remove associated cost database(s)
        With TVW_ConnectedDB
            ' The loop always takes Nodes(0), because Remove shifts the remaining children down.
            ' For example, with children A and B, A goes first, then B becomes index 0, and the
            ' loop ends when the count reaches 0.
            Do Until CurrentNode.Nodes.Count = 0
                CostNode = CurrentNode.Nodes.Item(0)
                CostDBName = CostNode.Text
                ' The cost database's index is read from its tag and used by RemoveCostDBInfoItem.
                ' RemoveDatabaseObject is then called with its name.
                CostDBIndex = CInt(CostNode.Tag)
                Call RemoveCostDBInfoItem(CostDBIndex)
                Call RemoveDatabaseObject(CostDBName)
                CostNode.Remove()
            Loop
        End With

        If KeepInternalDB Then
            'Remove Database from list
            Call RemoveCostDBInfoItem(DBIndex)
            Call RemoveDatabaseObject(DBName)
            CurrentNode.Remove()
        End If

        'Refresh database indexes
        With TVW_ConnectedDB
            ' After the removals, each tag is looked up again by name through CUSTOM.GetDBIndex.
            ' The pipe material group holds databases one level deeper, with their cost databases
            ' below them, so it needs the nested loops.
            For I = 0 To .Nodes.Count - 1
                If .Nodes(I).Tag.ToString = PipeMatDBHeader Then
                    For Each CurrentNode In .Nodes(I).Nodes
                        DBName = CurrentNode.Text
                        DBIndex = CUSTOM.GetDBIndex(DBName)
                        CurrentNode.Tag = DBIndex
                        For Each CostNode In CurrentNode.Nodes
                            DBName = CostNode.Text
                            DBIndex = CUSTOM.GetDBIndex(DBName)
                            CostNode.Tag = DBIndex
                        Next
                    Next
                Else


                    DBName = .Nodes(I).Text
                    DBIndex = CUSTOM.GetDBIndex(DBName)
                    .Nodes(I).Tag = DBIndex
                    For NodeIndex = 0 To .Nodes(I).Nodes.Count - 1
                        DBName = .Nodes(I).Nodes(NodeIndex).Text
                        DBIndex = CUSTOM.GetDBIndex(DBName)
                        .Nodes(I).Nodes(NodeIndex).Tag = DBIndex
                    Next
                End If
            Next
        End With

        'Refresh database indexes
        With LST_CostDatabases
            ' Values in the cost database list are re-resolved by name in the same way, so they
            ' match the tree tags.
            For I = 0 To .AFTList.Count - 1
                DBName = LST_CostDatabases.AFTList(I).Name
                DBIndex = CUSTOM.GetDBIndex(DBName)
                LST_CostDatabases.AFTList(I).Value = DBIndex
            Next I
        End With

        ' Clearing the selection and disabling the info fields prevents edits to a cost database
        ' that may no longer be connected.
        LST_CostDatabases.SelectedIndex = -1
        EnableCostDBInfoFields(False)

        LST_ConnectedDB.BindStart()
        LST_ConnectedDB.BindEnd()

        'Indicate that data has been changed
        DataChangedFlag = True

        Exit Sub

ERROR_HANDLER:
        'statements to handle error
        HandleError(Err, Name & "::" & Reflection.MethodInfo.GetCurrentMethod.Name)
    End Sub

    ''' <summary>
    ''' Opens help topic 511, the same topic set on the delete-items confirmation form.
    ''' </summary>
    Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click
        Get_Help(511)
    End Sub

    ''' <summary>
    ''' Chooses the target database through the selection dialog. It refuses any file listed in the
    ''' library with a network or external source type, then loads it as the target with False.
    ''' </summary>
    Private Sub BTN_SelectTargetDB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SelectTargetDB.Click
        On Error GoTo ERROR_HANDLER

        Dim TargetDBFilename As String

        Dim DBName As String
        Dim I As Integer
        Dim TempString As String

        Dim DatabaseSelectionDialog As DatabaseSelectionForm = New DatabaseSelectionForm

        If exe_Mode Then
            On Error GoTo ERROR_HANDLER
        End If

        With DatabaseSelectionDialog
            .DBLoadType = CDatabaseObject.dbcategoryEnum.dbcategoryEngineering
            .ShowStaticDBLevel = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeLocalUser
            .LoadBDListFromExisting(NumEngDBs, EngDBFilename, EngDBDescription, EngDBSourceType, EngDBIsPipeMatType)
            .ShowDialog(Me)

            ' Only an OK result proceeds; any other result exits without changing the target.
            If (.DialogResult = Windows.Forms.DialogResult.OK) Then
            Else
                Exit Sub
            End If
            TargetDBFilename = .SelectedDBFilename
        End With

        If TargetDBFilename = "" Then
            Exit Sub
        End If

        DBName = GetDBName(TargetDBFilename, False)

        ' Library entries are compared by exact file name string from index 1 to NumEngDBs. A file
        ' not in the list passes this check.
        For I = 1 To NumEngDBs
            If TargetDBFilename = EngDBFilename(I) Then
                If EngDBSourceType(I) = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeNetwork Or EngDBSourceType(I) = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeExternal Then
                    TempString = "You cannot edit an external database listed in the network shared Database.lib file."
                    COMMON.ShowMessage(TempString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                    Exit Sub
                End If
            End If
        Next I

        LBL_TargetDBFileName.Text = TargetDBFilename
        LBL_TargetDBTitle.Text = DBName

        LoadTargetDBObj(False)
        CheckAddEnable()
        Exit Sub

ERROR_HANDLER:
        'statements to handle error
        HandleError(Err, Name & "::" & Reflection.MethodInfo.GetCurrentMethod.Name)
    End Sub

    ''' <summary>
    ''' Refills the source item list for the newly selected section, unless SwitchFlag shows the
    ''' combo is still being filled.
    ''' </summary>
    Private Sub CMB_SourceSection_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_SourceSection.SelectedIndexChanged
        On Error GoTo ERROR_HANDLER

        Dim SectionIDNumber As Integer
        Dim ModelNumber As Integer
        Dim SourceChangedFlag As Integer

        If exe_Mode Then
            On Error GoTo ERROR_HANDLER
        End If

        If SwitchFlag Then Exit Sub

        LST_SourceDBItems.BindStart()
        LST_SourceDBItems.BindEnd()

        SectionIDNumber = CMB_SourceSection.AFTListSelectedValue
        ' Values above 200 carry a model number. For example, 203 becomes ModelNumber 3 under
        ' section 2, while values of 200 or less use model 0.
        If SectionIDNumber > 200 Then
            ModelNumber = SectionIDNumber - 200
            SectionIDNumber = 2
        Else
            ModelNumber = 0
        End If

        Select Case SectionIDNumber
            ' Only sections 1, 2, 3, 19 and 20 are listed item by item from TempSourceDBObj's
            ' file, which also fills the source count, data line and name arrays.
            Case 1, 2, 3, 19, 20
                Call ListDBSectionItems(LST_SourceDBItems, TempSourceDBObj.FileName, 0, SectionIDNumber, ModelNumber, NumSourceDBItems, SourceDBDataLine, SourceDBItemName, SourceChangedFlag, True)
            Case Else
                'Void items, just show "All Data"
                With LST_SourceDBItems
                    ' Other sections get a single checked "All Data" entry with value -1, and a
                    ' count of 0 marks that there are no individual items.
                    .AFTListAdd("All Data", -1)
                    .SetItemChecked(.AFTListGetIndex("All Data"), True)
                    NumSourceDBItems = 0
                End With
        End Select

        Exit Sub

ERROR_HANDLER:
        'statements to handle error
        HandleError(Err, Name & "::" & Reflection.MethodInfo.GetCurrentMethod.Name)
    End Sub

    ''' <summary>
    ''' Mirrors the source handler for the target list and also sets the delete buttons. Delete
    ''' Section is enabled on every section change, and Delete Item only when the listed section has
    ''' at least one item.
    ''' </summary>
    Private Sub CMB_TargetSection_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_TargetSection.SelectedIndexChanged
        On Error GoTo ERROR_HANDLER

        Dim SectionIDNumber As Integer
        Dim ModelNumber As Integer
        Dim TargetChangedFlag As Integer

        If exe_Mode Then
            On Error GoTo ERROR_HANDLER
        End If

        If SwitchFlag Then Exit Sub

        LST_TargetDBItems.BindStart()
        LST_TargetDBItems.BindEnd()

        SectionIDNumber = CMB_TargetSection.AFTListSelectedValue
        If SectionIDNumber > 200 Then
            ModelNumber = SectionIDNumber - 200
            SectionIDNumber = 2
        Else
            ModelNumber = 0
        End If

        BTN_DeleteSection.Enabled = True
        Select Case SectionIDNumber
            Case 1, 2, 3, 19, 20
                Call ListDBSectionItems(LST_TargetDBItems, TempTargetDBObj.FileName, 0, SectionIDNumber, ModelNumber, NumTargetDBItems, TargetDBDataLine, TargetDBItemName, TargetChangedFlag, True)
                ' After ListDBSectionItems, NumTargetDBItems decides whether single items can be
                ' deleted.
                If NumTargetDBItems > 0 Then
                    BTN_DeleteTargetItem.Enabled = True
                Else
                    BTN_DeleteTargetItem.Enabled = False
                End If
            Case Else
                'Void items, just show "All Data"
                With LST_TargetDBItems
                    .AFTListAdd("All Data", -1)
                    .SetItemChecked(.AFTListGetIndex("All Data"), True)
                    NumTargetDBItems = 0
                    BTN_DeleteTargetItem.Enabled = False
                End With
        End Select

        Exit Sub

ERROR_HANDLER:
        'statements to handle error
        HandleError(Err, Name & "::" & Reflection.MethodInfo.GetCurrentMethod.Name)
    End Sub


    ''' <summary>
    ''' Any change in source selection re-evaluates the add button; unlike the target handler, there
    ''' is no SwitchFlag check.
    ''' </summary>
    Private Sub LST_SourceDBItems_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_SourceDBItems.SelectedIndexChanged
        CheckAddEnable()
    End Sub

    Private Sub LST_TargetDBItems_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_TargetDBItems.SelectedIndexChanged
        ' Selection changes raised while a target combo is being filled are ignored.
        If SwitchFlag Then Exit Sub

        CheckAddEnable()
    End Sub

#End Region
End Class
