' Opens and saves cost database files for this form, keeping the form's controls, the CostDB store
' and shared flags in step. Opening first offers to save pending edits by calling the save
' handler, then reads it. It reads the chosen file's first line as the description and checks the
' [GENERAL] section's DatabaseType against the file's extension. It then fills the form and reads
' pipe materials, junctions, additional losses and scale tables, all through one file number held
' open throughout. Saving pushes changed grids into CostDB, writes the same header layout back and
' may register the file in the in-memory database list. CostDBLoaded, CostDBSaved, SaveCanceled,
' CostDBFilename and EngineeringDBFilename carry state between the two handlers.
Option Strict Off
Option Explicit On

Partial Friend Class CostDatabaseForm
	Inherits System.Windows.Forms.Form
	'=========================================================================================================
	'This form will allow the user access to the cost databases.
	'=========================================================================================================

	'Flags to indicate if the cost database has been saved or loaded

    Private Sub BTN_OpenAny_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_OpenAny.Click
        ' When EXE_Mode is True, a runtime error anywhere in this handler is skipped and execution
        ' continues with the next statement, so a failed read leaves the affected values as they
        ' were instead of stopping the load.
        If EXE_Mode = True Then
            On Error Resume Next
        End If
        Dim ItemFound As Integer
        Dim LineNum As Integer
        Dim LongText As String
        Dim iFileNum As Integer
        Dim ErrCode As Integer
        Dim DataHeading As String
        Dim TempString As String
        Dim i As Integer
        Dim DidRead As Boolean
        Dim CostType As Integer
        Dim GlobalOnly As Boolean
        Dim DatabaseType As Integer
        Dim ItemAnswer As System.Windows.Forms.DialogResult
        Dim buttons As Integer
        Dim icon As Integer
        Dim MessageString As String
        Dim firstLine As String
        Dim Message As System.Text.StringBuilder


        ' The save prompt appears only when a database is already loaded, has unsaved or
        ' scale-table edits, and is editable (read-only label hidden); Cancel aborts the open and
        ' nothing has been cleared yet.
        If CostDBLoaded Then
            If (CostDBSaved = False Or ScaleTableGridChanged) And Me.LBL_ReadOnly.Visible = False Then
                MessageString = "The Cost database has been modified. Do you want to save it?"
                buttons = MsgBoxStyle.YesNoCancel
                icon = MsgBoxStyle.Exclamation
                ItemAnswer = ShowMessage(MessageString, buttons, icon, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                If ItemAnswer = System.Windows.Forms.DialogResult.Cancel Then
                    Exit Sub
                ElseIf ItemAnswer = System.Windows.Forms.DialogResult.Yes Then
                    ' The save handler sets SaveCanceled and CostDBSaved, and both are checked
                    ' afterwards so the open stops if the user backed out of the save, keeping the
                    ' unsaved edits on screen.
                    Me.BTN_Save_Click(Me.BTN_Save, New System.EventArgs())

                    If CostDBSaved = False Then
                        Exit Sub
                    Else
                        If SaveCanceled Then
                            Exit Sub
                        End If
                    End If
                End If
            End If
            ' Reached after No, after a completed save, or when nothing needed saving; clearing
            ' the flag keeps old scale-table edits from prompting again later.
            ScaleTableGridChanged = False
        End If

        ' An empty name is taken as the user backing out, and the current database is left
        ' untouched because clearing starts only after this check.
        LongText = CUSTOM.PromptForFileName(2)

        If EmptyString(LongText) Then
            Exit Sub
        End If

        ' From here on the previous database is discarded; the filename is replaced before the
        ' file is validated, so a rejected file still leaves this name set.
        CostDBFilename = LongText

        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor

        'Clear the pipematerials grid and the JctGrid
        Call ClearPipeMatsAndTree()
        Call ClearCustJctsAndTree()
        Call ClearAddLossAndTree()
        Call ClearScaleTableInfo()
        TVW_Summary.Nodes.Clear()

        Call SetupGridsAndTables()

        ' A fresh CCostManager replaces the previous one so the readers below fill an empty store.
        CostDB = Nothing
        CostDB = New CCostManager
        LoadFlag = False   'flag that tells whether or not to reset networktreeview (used in grid change subs)

        ' The same file number is passed to every reader below; each continues sequentially from
        ' where the previous one stopped, so their order must follow the file's section order.
        iFileNum = FreeFile()

        'Display the name of the cost database being opened
        Me.LBL_CostFilename.Text = TrimFileName(CostDBFilename, 100)

        'See if the database is a licensed Means Database
        If CostDBFilename.IndexOf(".mcd") > -1 Then

            If Not MeansCostDataAvailable Then
                System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
                MessageString = "You do not have a license to use Means Cost Database files."
                buttons = MsgBoxStyle.OKOnly
                icon = MsgBoxStyle.Exclamation
                ShowMessage(MessageString, buttons, icon, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                Me.LBL_CostFilename.Text = ""
                Exit Sub
            Else

                ' GlobalOnly hides the global multiplier grid, makes the form read-only further
                ' down, and is passed to the additional-loss and scale-table readers.
                GlobalOnly = True

                ' DatabaseType is the value the file's DatabaseType entry must match: 3 for names
                ' containing .mcd, 4 for .kbc, and 2 for anything else.
                DatabaseType = 3

                FileOpen(iFileNum, CostDBFilename, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)

                ' This file type's first line is read through GetEncryptLine instead of LineInput,
                ' with ErrCode receiving any error it reports.
                firstLine = GetEncryptLine(iFileNum, 1, ErrCode)
            End If

        ElseIf CostDBFilename.IndexOf(".kbc") > -1 Then

            GlobalOnly = False

            DatabaseType = 4

            FileOpen(iFileNum, CostDBFilename, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)

            firstLine = LineInput(iFileNum)

        Else

            GlobalOnly = False

            DatabaseType = 2

            FileOpen(iFileNum, CostDBFilename, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)

            'Read the old header
            firstLine = LineInput(iFileNum)

        End If

        'Put the file's first line (the description) into the textbox
        Me.TXT_Description.Text = firstLine.Trim

        'Disable the description textbox from being editted
        CommonControls.EnableTextBox(Me.TXT_Description, False, False, False)

        'Make sure the heading is right and that this is the right type of database
        DidRead = False
        ' LoadHeadingData loads the entries under [GENERAL]; a LineNum above zero is taken to mean
        ' the heading was found, and GetInputLine then looks keys up in what was loaded.
        DataHeading = "[GENERAL]"
        Call LoadHeadingData(iFileNum, DataHeading, LineNum, False, GlobalOnly)

        If LineNum > 0 Then
            'Make sure that this is a cost DB file
            Call GetInputLine("DatabaseType", ItemFound, LongText, TempString)
            If ItemFound > 0 Then
                ' Example: a .kbc file whose header has DatabaseType=2 fails because 2 is not 4,
                ' so it is rejected as not a valid cost database.
                If CInteger(LongText, False) = DatabaseType Then
                    DidRead = True
                End If
            End If
        End If

        ' Frames are enabled or disabled from the check result before the failure branch, so a
        ' rejected file leaves them disabled.
        Call SetFrameEnable(DidRead)

        If Not DidRead Then
            MessageString = "This is not a valid cost database."
            buttons = MsgBoxStyle.OKOnly
            icon = MsgBoxStyle.Exclamation
            ShowMessage(MessageString, buttons, icon, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
            Me.LBL_NoDBMessage.Visible = True
            ' The file is closed here because the early exit skips the closing calls at the end.
            FileClose(iFileNum)
            Exit Sub
        Else
            Me.LBL_NoDBMessage.Visible = False
        End If

        'Get the database cost type
        Call GetInputLine("CostType", ItemFound, LongText, TempString)

        ' A missing CostType entry defaults to 10; only 12 selects non-monetary, so any other
        ' stored value shows as monetary, matching the 10/12 codes the save handler writes.
        If ItemFound = 0 Then
            LongText = ToSTR(10)
            TempString = ""
        End If

        CostType = CInteger(LongText, False)
        Call ClearOptions(Me._FRM_TabFolder_0)

        If CostType = 12 Then
            Me.OPT_CostType_NonMonetary.Checked = True
        Else
            Me.OPT_CostType_Monetary.Checked = True
        End If

        'Get the database association info
        Call GetInputLine("Association", ItemFound, LongText, TempString)
        Me.TXT_Association.Text = LongText

        'get the engineering database that initially generated this database
        Call GetInputLine("EngDataFileName", ItemFound, LongText, TempString)
        EngineeringDBFilename = LongText
        Me.LBL_EngineeringFilename.Text = TrimFileName(EngineeringDBFilename, 100)

        ' The description goes straight into EngDBDescription, which drives both the source index
        ' and the substitute search below.
        Call GetInputLine("EngDataDescription", ItemFound, EngDBDescription, TempString)
        Me.LBL_EngineeringDescription.Text = EngDBDescription

        'use the DBDescription to set the EngDBSource number
        EngDBSourceNum = GetDBIndex(EngDBDescription)

        Call GetInputLine("MonetaryUnits", ItemFound, LongText, TempString)
        Call Change_ComboBox_ListIndex(CMB_MonetaryUnit, LongText, False, False, False)

        Call GetInputLine("Notes", ItemFound, LongText, TempString)
        Me.TXT_Notes.Text = AddNotesCRLF(LongText, "", True)

        'Get the Global multipliers

        If GlobalOnly Then
            Me.LBL_Global.Visible = False
            Me.GRD_GlobalMultipliers.Visible = False
            Me.BTN_NoneGlobal.Visible = False
        Else
            Me.LBL_Global.Visible = True
            Me.GRD_GlobalMultipliers.Visible = True
            Me.BTN_NoneGlobal.Visible = True
            ' Global multipliers are read by filename and index 0 rather than through the open
            ' file number.
            CostDB.ReadDBGlobalMultipliers(CostDBFilename, 0)
            Call LoadGlobalMultiplierTable()
        End If
        ' For all but .kbc files, when the stored parent path is missing, the first entry in
        ' DatabaseObj (1 to NumDatabases) with the same description is used instead, and
        ' CostDBSaved is cleared so the new path gets written out.
        If Not FileExists(EngineeringDBFilename) And DatabaseType <> 4 Then
            'If the parent database does not exist at the location
            'look for a suitable substitute.
            'If not found Then
            'prompt the user.
            DidRead = False
            Dim i2 As Integer
            For i2 = 1 To NumDatabases
                If DatabaseObj(i2).Description = EngDBDescription Then

                    EngineeringDBFilename = DatabaseObj(i2).FileName
                    Me.LBL_EngineeringFilename.Text = TrimFileName(EngineeringDBFilename, 100)
                    EngDBDescription = GetDBName(EngineeringDBFilename, False)

                    Me.LBL_EngineeringDescription.Text = EngDBDescription
                    EngDBSourceNum = GetDBIndex(EngDBDescription)

                    CostDBSaved = False '<-- to force save.

                    DidRead = True

                    Exit For
                End If
            Next i2
            ' Both save buttons are enabled here even for .mcd files; the read-only block below
            ' disables them again.
            Me.PNL_Info.Visible = False
            Me.BTN_Save.Enabled = True
            Me.BTN_SaveAs.Enabled = True
            ' With no matching description, the user is told and must pick the engineering
            ' database through PromptForEngDB.
            If Not DidRead Then
                '' this is a problem
                Message = New System.Text.StringBuilder
                Message.AppendLine("The parent engineering database cannot be found.")
                Message.AppendLine("Filename: " + EngineeringDBFilename)
                Message.AppendLine("Description: " + EngDBDescription)
                Message.AppendLine("Please select the engineering database associated with this cost database.")
                MessageString = Message.ToString
                buttons = MsgBoxStyle.OKOnly
                icon = MsgBoxStyle.Exclamation
                ShowMessage(MessageString, buttons, icon, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                Me.PromptForEngDB(EngineeringDBFilename, False, ErrCode)
                ' A reported error or an empty choice abandons the load with the file closed;
                ' CostDBLoaded is not set on this path.
                If ErrCode > 0 Or EmptyString(EngineeringDBFilename) Then
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                    FileClose(iFileNum)
                    Exit Sub
                Else
                    'I changed it here using the filename
                    Me.LBL_EngineeringFilename.Text = TrimFileName(EngineeringDBFilename, 100)
                    ' The description is re-read from the chosen file and the cost file is marked
                    ' unsaved so the new parent is stored on the next save.
                    EngDBDescription = GetDBName(EngineeringDBFilename, False)
                    Me.LBL_EngineeringDescription.Text = EngDBDescription
                    EngDBSourceNum = GetDBIndex(EngDBDescription)
                    CostDBSaved = False
                End If

            End If
        End If


        'Make sure that the database is not a read-only demo copy
        If GlobalOnly Or DatabaseType = 4 Then
            Me.BTN_Save.Enabled = False
            Me.BTN_SaveAs.Enabled = False
            Me.LBL_ReadOnly.Visible = True
            Me.BTN_Copy.Enabled = False
            Me.BTN_File.Enabled = False

            'HARDWARE
            Me.BTN_EditTableGrid.Enabled = False
            Me.BTN_AddScaleTable.Enabled = False
            Me.BTN_DeleteScaleTable.Enabled = False
            Me.BTN_RenameScaleTable.Enabled = False

        Else
            Me.BTN_Save.Enabled = True
            Me.BTN_SaveAs.Enabled = True
            Me.LBL_ReadOnly.Visible = False
            Me.BTN_Copy.Enabled = True
            Me.BTN_File.Enabled = True

            'HARDWARE
            Me.BTN_EditTableGrid.Enabled = True
            Me.BTN_AddScaleTable.Enabled = True
            Me.BTN_DeleteScaleTable.Enabled = True
            Me.BTN_RenameScaleTable.Enabled = True

        End If

        ' .kbc files take a separate path where LoadKBaseFile reads the rest of the open file; the
        ' tab, junction, loss and scale-table steps below never run for them.
        If DatabaseType = 4 Then
            'kbcoster read pipe data from file into the waterbase
            'see AFTEngine module for info on adjustments, firstline etc.
            'the load kbase file then calls the load pipematerials
            Call LoadKBaseFile(iFileNum, DatabaseType)

            'Close the input file and flag that the database is loaded
            FileClose(iFileNum)
            CostDBLoaded = True
            System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
            Exit Sub
        End If
        'DEPENDENT ON DROP DOWN ITEMS SEE LoadPipeMaterials

        'Make sure that the other tabs for specifying data are visible
        For i = 1 To Me.TAB_Specs.TabPages.Count - 1
            ' The loop starts at 1, so the first tab page is left as it is; HideTabs then hides
            ' whichever pages it chooses.
            Me.TAB_Specs.TabPages(i).PageVisible = True
        Next i

        Call HideTabs()

        If ViewerVersion = True Then
            LBL_ReadOnly.Visible = True
        End If


        'Read all the pipe material costs from the database file
        Call LoadPipeMaterials()    'Initialize the pipematerials grid
        ' Clearing the sort options first ensures only the material-size-type option ends up
        ' checked.
        Call ClearOptions(Me.FRM_Sort)

        Me.OPT_Sort_MaterialSizeType.Checked = True

        ' The grid is set up first, then costs are read; readers run in the order pipe materials,
        ' junctions, additional losses, scale tables, matching the order in which the save handler
        ' prints costs and then scale tables.
        CostDB.ReadAllPipeMaterialCosts(TempMaterials, NumTempMaterials, CostDBFilename, iFileNum, False, DatabaseType)


        Call LoadJctsInDB()
        ' The junction list and tree are built before ReadAllJctCosts fills costs into
        ' TempCustomJct.
        Call FillJctTree()  'this tree is filled but perhaps not as efficiently as possible
        CostDB.ReadAllJctCosts(TempCustomJct, NumTempCustomJcts, CostDBFilename, iFileNum, False, DatabaseType)


        Call LoadAddLosses()
        Call FillAddLossTree()
        ' Additional losses take GlobalOnly where the junction and material readers take
        ' DatabaseType.
        CostDB.ReadAllAddLossCosts(CostDBFilename, iFileNum, False, GlobalOnly)

        CostDB.ReadAllScaleTables(CostDBFilename, iFileNum, GlobalOnly, 0)
        Call LoadScaleTables()

        'Close the input file and flag that the database is loaded
        FileClose(iFileNum)
        ' CostDBLoaded is set only after every section was read and the file closed; the save
        ' prompt in this handler depends on it.
        CostDBLoaded = True

        Me.PNL_Info.Visible = False
        ' Save is re-enabled for every file that reaches this point except .mcd files.
        Me.BTN_Save.Enabled = Not GlobalOnly
        Me.BTN_SaveAs.Enabled = Not GlobalOnly

        Me.TAB_Specs.SelectedTab = Me.TAB_General

        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Also called directly by BTN_OpenAny_Click, which inspects SaveCanceled and CostDBSaved
    ''' afterwards to decide whether to go on.
    ''' </summary>
    Private Sub BTN_Save_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Save.Click
        Dim iFileNum As Integer
        Dim DatabaseName As String
        Dim Answer As System.Windows.Forms.DialogResult
        Dim MessageString As String
        Dim Caption As String
        Dim buttons As Integer
        Dim icon As Integer
        Dim DBCategories() As CDatabaseObject.dbcategoryEnum
        Dim Filenames() As String
        Dim Descriptions() As String
        Dim ParentFilenames() As String
        Dim ParentDescriptions() As String
        Dim NumDBsToAdd As Integer
        Dim newDBInfoString As String
        Dim myCostType As Integer
        Dim isCanceled As Boolean '' not showing dependent data nodes
        Dim ErrMessage As System.Text.StringBuilder

        '' Reset for this "instance" of calling BTN_Save_Click()
        SaveCanceled = False


        ' When DataChangedFlag is False, ClearOutputWindows is given the chance to cancel; a
        ' cancel there aborts the save with SaveCanceled set.
        If DataChangedFlag = False Then
            Call ClearOutputWindows(False, True, True, isCanceled, False)
            If isCanceled = True Then
                SaveCanceled = True
                Exit Sub
            End If
        End If

        ' Pending grid edits are copied into CostDB first, since the print calls below write from
        ' CostDB, not from the grids.
        If Me.MaterialGridChanged Then

            Call UpdatePipeMaterialCosts()
        End If

        If Me.JctGridChanged Then
            Call UpdateJunctionCosts()

        End If

        If Me.AddLossGridChanged Then
            Call UpdateAddLossCosts()
        End If
        If Me.ScaleTableGridChanged Then
            Call UpdateScaleTable()
        End If

        With Me.TXT_Description
            ' Clean_String's result becomes the file's first line; an empty result aborts the
            ' save, shows the General tab and focuses the description box when it can take focus.
            DatabaseName = Clean_String(.Text)

            If String.IsNullOrEmpty(DatabaseName) Then
                Me.TAB_Specs.SelectedIndex = 0
                MessageString = "Please enter a description for the database."
                buttons = MsgBoxStyle.OKOnly
                icon = MsgBoxStyle.Exclamation
                ShowMessage(MessageString, buttons, icon, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                If .Visible And .Enabled Then .Focus()
                SaveCanceled = True
                Exit Sub
            End If
        End With

        'Get the file to save in
        If EmptyString(CostDBFilename) Then
            Caption = "Save Cost Database As"
            Dim filter As String = "Database (*.cst)|*.cst|All Files (*.*)|*.*"
            Dim extension As String = ".cst"
            Dim initialDir As String = "*.cst"
            Answer = DisplaySaveFileDialog(Caption, filter, extension, initialDir, Me, Nothing, True)

            If Answer = System.Windows.Forms.DialogResult.Cancel Then
                'Cancel presed.
                SaveCanceled = True
                Exit Sub
            ElseIf Err.Number <> 0 Then
                ErrMessage = New System.Text.StringBuilder
                ErrMessage.AppendLine("The following error occurred while creating database:")
                ErrMessage.AppendLine()
                ErrMessage.Append(" "c, 6)
                ErrMessage.AppendLine(CMDialogErrorCheck(Err.Number))
                MessageString = ErrMessage.ToString
                buttons = MsgBoxStyle.OKOnly
                icon = MsgBoxStyle.Critical
                ShowMessage(MessageString, buttons, icon, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                SaveCanceled = True
                Exit Sub
            Else
                ' The chosen path is read from FORMMDI.CMDialogSave rather than from the dialog's
                ' return value.
                CostDBFilename = FORMMDI.CMDialogSave.FileName
            End If
        End If

        ' 10 marks monetary and 12 non-monetary; with neither option checked it falls back to 10,
        ' the same default the loader uses.
        If Me.OPT_CostType_Monetary.Checked Then
            myCostType = 10
        ElseIf Me.OPT_CostType_NonMonetary.Checked Then
            myCostType = 12
        Else
            myCostType = 10
        End If

        iFileNum = FreeFile()
        ' OpenMode.Output replaces any existing content of the file.
        FileOpen(iFileNum, CostDBFilename, OpenMode.Output, OpenAccess.Default, OpenShare.Default)

        'Print the database description
        PrintLine(iFileNum, DatabaseName)
        PrintLine(iFileNum, "")
        PrintLine(iFileNum, "[GENERAL]")
        PrintLine(iFileNum, "DatabaseType=" & ToSTR(2))
        PrintLine(iFileNum, "CostType=" & ToSTR(myCostType))
        PrintLine(iFileNum, "Association=" & Me.TXT_Association.Text)

        PrintLine(iFileNum, "EngDataFileName=" & EngineeringDBFilename)
        PrintLine(iFileNum, "EngDataDescription=" & EngDBDescription)

        PrintLine(iFileNum, "MonetaryUnits=" & Me.CMB_MonetaryUnit.Text)

        ' Notes are flattened to one line by RemoveNotesCRLF, and the loader reverses this with
        ' AddNotesCRLF.
        PrintLine(iFileNum, "Notes=" & RemoveNotesCRLF(Me.TXT_Notes.Text, "", True))

        'Print the global multipliers
        Call WriteDBGlobalMultipliers(iFileNum)

        ' Cost and scale-table sections are written only when CostDB holds items of that kind.
        If CostDB.NumberOfCostItems > 0 Then
            Call CostDB.PrintAllCosts(iFileNum)
        End If

        If CostDB.NumberOfScaleTables > 0 Then
            Call CostDB.PrintAllScaleTables(iFileNum)
        End If

        Me.LBL_CostFilename.Text = CostDBFilename

        'Close file and flag that cost DB has been saved
        FileClose(iFileNum)
        ' CostDBSaved is set only after the file is closed, so the open handler sees True only
        ' after a full write.
        CostDBSaved = True

        ' The offer to register appears only when no database with this description exists yet and
        ' the parent engineering description is known.
        If Not (DBExists(DatabaseName)) And DBExists(EngDBDescription) Then

            Dim msg As String = "Do you want to make this cost database available and connected? (This can also be done using the Database Manager)"
            '''' ---- Ask User to Initialize?
            Dim ans As System.Windows.Forms.DialogResult
            ans = ShowMessage(msg, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            If ans = System.Windows.Forms.DialogResult.Yes Then

                '''' ---- Set up what will be called to add to db manager
                NumDBsToAdd = 1
                ' Arrays are sized to NumDBsToAdd and filled at index 1, leaving index 0 unused,
                ' following the 1-based layout used for DatabaseObj.
                ReDim ParentFilenames(NumDBsToAdd)
                ReDim Descriptions(NumDBsToAdd)
                ReDim DBCategories(NumDBsToAdd)
                ReDim Filenames(NumDBsToAdd)
                ReDim ParentDescriptions(NumDBsToAdd)

                ParentFilenames(NumDBsToAdd) = CostDBFilename
                Descriptions(NumDBsToAdd) = DatabaseName
                DBCategories(NumDBsToAdd) = CDatabaseObject.dbcategoryEnum.dbcategoryCost
                Filenames(NumDBsToAdd) = EngineeringDBFilename
                ParentDescriptions(NumDBsToAdd) = EngDBDescription
                Call AddFilesToDatabaseLib(NumDBsToAdd, ParentFilenames, Descriptions, DBCategories, Filenames, ParentDescriptions)

                'Increment the number of databases in memory
                NumDatabases = NumDatabases + 1
                ' ReDim Preserve grows DatabaseObj by one entry while keeping existing ones, so
                ' the new object sits at NumDatabases where the 1-based search in the open handler
                ' can reach it.
                ReDim Preserve DatabaseObj(NumDatabases)
                DatabaseObj(NumDatabases) = New CDatabaseObject

                ' The comma-separated info string is a fixed numeric prefix followed by the name,
                ' two codes, parent description, cost path and engineering path, which ParseDBInfo
                ' reads to fill the new entry.
                newDBInfoString = "4," + ToSTR(11) + "," + ToSTR(1) + "," + ToSTR(12) + "," + ToSTR(1) + "," + ToSTR(13) + "," + ToSTR(1) + "," + ToSTR(14) + "," + ToSTR(1)

                newDBInfoString = newDBInfoString & "," & DatabaseName
                newDBInfoString = newDBInfoString & "," & ToSTR(2)
                newDBInfoString = newDBInfoString & "," & ToSTR(4)
                newDBInfoString = newDBInfoString & "," & EngDBDescription
                newDBInfoString = newDBInfoString & "," & CostDBFilename
                newDBInfoString = newDBInfoString & "," & EngineeringDBFilename
                DatabaseObj(NumDatabases).ParseDBInfo(newDBInfoString, CostDBFilename)

            End If

        End If
        ' Setting DataChangedFlag means later saves skip the ClearOutputWindows prompt at the top
        ' of this handler.
        DataChangedFlag = True
    End Sub

End Class
