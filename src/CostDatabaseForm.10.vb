' Opens cost database files into the form, writes the global multiplier grid back to an open
' output file, and drives the expand and collapse buttons of the four tree views. The open handler
' first offers to save pending changes and then lets the user pick a database. It clears the
' trees, grids and scale tables and builds a fresh CostDB. It chooses a read mode from the file
' extension and checks the [GENERAL] section. It then loads general fields, resolves the parent
' engineering database, and sets the read-only state. Pipe materials, junctions, additional losses
' and scale tables are read last, in that order, from the one open file number. CostDBLoaded,
' CostDBSaved and ScaleTableGridChanged carry the loaded and modified state between these handlers
' and the save code.
Partial Class CostDatabaseForm
    Inherits System.Windows.Forms.Form

#Region "Form Module Level Variables"


    'Temp Materials array
    'Number of temp materials (used when adding new materials).
    'Temp custom junction array.
    'Number of temp cust Jcts (used when adding new Jcts).

    'Cost database

    'Scale table grid changed flag 
    'Form loading flag (TRUE prevents change controls actions).
#End Region

#Region "Variables Declarations"



































#End Region

#Region "Form Subroutines"
    ''' <summary>
    ''' Writes one "Header=value" line per global multiplier to a file the caller has already opened
    ''' as FileNum. Grid row 1 holds pipe multipliers, row 2 junction multipliers and row 3
    ''' additional loss multipliers, and each row's columns start at 1. A cell must be numeric and
    ''' greater than zero to be written as entered; otherwise 1 is written. For example "1.25" is
    ''' written through CDecimalWrite, while blank, "0" or "-2" all give "Header=1".
    ''' </summary>
    Private Sub WriteDBGlobalMultipliers(ByRef FileNum As Integer)

        Dim GridObj As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        Dim ColNum As Integer
        Dim RowNum As Integer

        GridObj = GRD_GlobalMultipliers
        RowNum = 1
        ColNum = 0
        Dim LineBuffer As String
        ' The enum range from globalmultPipeMaterial to globalmultRoughness maps member by member
        ' onto columns 1, 2, 3 and so on, so the order of enum members fixes which grid column
        ' feeds which header.
        For GlobalMultNum As GlobalMod.globalmultEnum = GlobalMod.globalmultEnum.globalmultPipeMaterial To GlobalMod.globalmultEnum.globalmultRoughness
            ColNum = ColNum + 1
            LineBuffer = CostDB.GetGlobalMultiplierHeader(CInteger(GlobalMultNum)) & "="
            If IsNumeric(GridObj.TextMatrix(RowNum, ColNum)) And
                    CommonNumbers.cSingle(GridObj.TextMatrix(RowNum, ColNum)) > 0! Then
                PrintLine(FileNum, LineBuffer & CommonNumbers.CDecimalWrite(GridObj.TextMatrix(RowNum, ColNum)))
            Else
                PrintLine(FileNum, LineBuffer & "1")
            End If

        Next GlobalMultNum
        '**** Junction Multipliers *******
        RowNum = 2
        ColNum = 0
        ' Junction multipliers come from row 2, with the column count restarted so that
        ' globalmultJctMaterial reads column 1.
        For JctMultNum As GlobalMod.globalmultEnum = GlobalMod.globalmultEnum.globalmultJctMaterial To GlobalMod.globalmultEnum.globalmultJctRedTo
            ColNum = ColNum + 1
            LineBuffer = CostDB.GetGlobalMultiplierHeader(CInteger(JctMultNum)) & "="
            If IsNumeric(GridObj.TextMatrix(RowNum, ColNum)) And
                    CommonNumbers.cSingle(GridObj.TextMatrix(RowNum, ColNum)) > 0! Then
                PrintLine(FileNum, LineBuffer & CommonNumbers.CDecimalWrite(GridObj.TextMatrix(RowNum, ColNum)))
            Else
                PrintLine(FileNum, LineBuffer & "1")
            End If
        Next JctMultNum

        '**** Additional Loss global multiplier
        RowNum = 3
        ColNum = 0
        ' Additional loss multipliers come from row 3, covering globalmultAddLossMaterial through
        ' globalmultAddLossUnitCost, again starting at column 1.
        For MatlIndex As GlobalMod.globalmultEnum = GlobalMod.globalmultEnum.globalmultAddLossMaterial To GlobalMod.globalmultEnum.globalmultAddLossUnitCost
            ColNum = ColNum + 1
            LineBuffer = CostDB.GetGlobalMultiplierHeader(CInteger(MatlIndex)) & "="
            If IsNumeric(GridObj.TextMatrix(RowNum, ColNum)) And
                    CommonNumbers.cSingle(GridObj.TextMatrix(RowNum, ColNum)) > 0! Then
                PrintLine(FileNum, LineBuffer & CommonNumbers.CDecimalWrite(GridObj.TextMatrix(RowNum, ColNum)))
            Else
                PrintLine(FileNum, LineBuffer & "1")
            End If
        Next MatlIndex


        GridObj = Nothing
    End Sub
    ''' <summary>
    ''' Called after the open handler makes every spec tab page from index 1 on visible, so these
    ''' three tabs stay hidden for non-KBase databases.
    ''' </summary>
    Private Sub HideTabs()
        TAB_Insulation.TabVisible = False
        TAB_Operational.TabVisible = False
        TAB_Flanges.TabVisible = False
    End Sub
    ''' <summary>
    ''' The four collapse handlers pass False to ExpandEntireTree for their own tree, then give
    ''' focus back to that tree only when it is enabled and visible.
    ''' </summary>
    Private Sub BTN_CollapseTree_FittingsLosses_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BTN_CollapseTree_FittingsLosses.Click
        ' When EXE_Mode is set, runtime errors in this handler are skipped; otherwise they
        ' propagate to the caller.
        If EXE_Mode Then On Error Resume Next
        ExpandEntireTree(False, TVW_AddLoss)
        With TVW_AddLoss
            If .Enabled And .Visible Then .Focus()
        End With
    End Sub
    Private Sub BTN_CollapseTree_Junctions_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BTN_CollapseTree_Junctions.Click
        If EXE_Mode Then On Error Resume Next
        ExpandEntireTree(False, TVW_Junctions)
        With TVW_Junctions
            If .Enabled And .Visible Then .Focus()
        End With
    End Sub
    Private Sub BTN_CollapseTree_PipeMaterials_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BTN_CollapseTree_PipeMaterials.Click
        If EXE_Mode Then On Error Resume Next
        ExpandEntireTree(False, TVW_Materials)
        With TVW_Materials
            If .Enabled And .Visible Then .Focus()
        End With
    End Sub
    Private Sub BTN_CollapseTree_Summary_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BTN_CollapseTree_Summary.Click
        If EXE_Mode Then On Error Resume Next
        ExpandEntireTree(False, TVW_Summary)
        With TVW_Summary
            If .Enabled And .Visible Then .Focus()
        End With
    End Sub
    ''' <summary>
    ''' The four expand-all handlers mirror the collapse handlers, passing True to ExpandEntireTree.
    ''' </summary>
    Private Sub BTN_ExpandTree_FittingsLosses_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BTN_ExpandTree_FittingsLosses.Click
        If EXE_Mode Then On Error Resume Next
        ExpandEntireTree(True, TVW_AddLoss)
        With TVW_AddLoss
            If .Enabled And .Visible Then .Focus()
        End With
    End Sub
    Private Sub BTN_ExpandTree_Junctions_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BTN_ExpandTree_Junctions.Click
        If EXE_Mode Then On Error Resume Next
        ExpandEntireTree(True, TVW_Junctions)
        With TVW_Junctions
            If .Enabled And .Visible Then .Focus()
        End With
    End Sub
    Private Sub BTN_ExpandTree_PipeMaterials_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BTN_ExpandTree_PipeMaterials.Click
        If EXE_Mode Then On Error Resume Next
        ExpandEntireTree(True, TVW_Materials)
        With TVW_Materials
            If .Enabled And .Visible Then .Focus()
        End With
    End Sub
    Private Sub BTN_ExpandTree_Summary_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BTN_ExpandTree_Summary.Click
        If EXE_Mode Then On Error Resume Next
        ExpandEntireTree(True, TVW_Summary)
        With TVW_Summary
            If .Enabled And .Visible Then .Focus()
        End With
    End Sub
    ''' <summary>
    ''' The four ExpandNode handlers call ExpandTreeView rather than ExpandEntireTree, with True and
    ''' their own tree, and then restore focus the same way.
    ''' </summary>
    Private Sub BTN_ExpandNode_FittingsLosses_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BTN_ExpandNode_FittingsLosses.Click
        If EXE_Mode Then On Error Resume Next
        ExpandTreeView(True, TVW_AddLoss)
        With TVW_AddLoss
            If .Enabled And .Visible Then .Focus()
        End With
    End Sub
    Private Sub BTN_ExpandNode_Junctions_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BTN_ExpandNode_Junctions.Click
        If EXE_Mode Then On Error Resume Next
        ExpandTreeView(True, TVW_Junctions)
        With TVW_Junctions
            If .Enabled And .Visible Then .Focus()
        End With
    End Sub
    Private Sub BTN_ExpandNode_PipeMaterials_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BTN_ExpandNode_PipeMaterials.Click
        If EXE_Mode Then On Error Resume Next
        ExpandTreeView(True, TVW_Materials)
        With TVW_Materials
            If .Enabled And .Visible Then .Focus()
        End With
    End Sub
    Private Sub BTN_ExpandNode_Summary_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BTN_ExpandNode_Summary.Click
        If EXE_Mode Then On Error Resume Next
        ExpandTreeView(True, TVW_Summary)
        With TVW_Summary
            If .Enabled And .Visible Then .Focus()
        End With
    End Sub

#End Region

    ''' <summary>
    ''' Opens a cost database chosen by the user and fills every part of the form from it. Most
    ''' failure paths show a message, close the file and leave the form cleared.
    ''' </summary>
    Private Sub BTN_Open_Open_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BTN_Open.Click
        If EXE_Mode Then On Error Resume Next
        Dim NumElements, FileNum As Integer
        Dim KeyValue, InpString As String
        Dim IsEncrypted As Boolean
        Dim AuxLine As String
        Dim FoundSI As Boolean
        Dim DBSelectForm As DatabaseSelectionForm
        Dim DatabaseNum, DatabaseType As Integer
        Dim ErrorNum As Integer
        Dim EngDBDesc As String
        Dim UnitType As Integer
        Dim DBVersion As String
        Dim ActionNeeded As DialogResult

        ' The save prompt appears only if a database is loaded, it is modified or its scale table
        ' grid changed, and it is not read-only. Cancel aborts the open. Yes runs the save handler
        ' and aborts if the save did not complete or was cancelled.
        If CostDBLoaded Then
            'Check if database has been saved or deleted.
            If (Not CostDBSaved Or ScaleTableGridChanged) And Not LBL_ReadOnly.Visible Then
                AuxLine = "The Cost database has been modified. Do you want to save it?"
                ActionNeeded = ShowMessage(AuxLine, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation, Me)
                If ActionNeeded = DialogResult.Cancel Then Exit Sub
                If ActionNeeded = DialogResult.Yes Then
                    BTN_Save_Click(BTN_Save, New System.EventArgs())
                    If Not CostDBSaved Then Exit Sub
                    If SaveCanceled Then Exit Sub
                End If
            End If
            ScaleTableGridChanged = False
        End If
        ' A freshly opened database starts unmodified; later steps set this False only when the
        ' engineering database path has to be repaired.
        CostDBSaved = True


        ' The selection dialog is limited to cost databases. Cancelling it returns before anything
        ' is cleared, so the current database stays loaded.
        DBSelectForm = New DatabaseSelectionForm
        With DBSelectForm
            .DBLoadType = CDatabaseObject.dbcategoryEnum.dbcategoryCost
            .ShowStaticDBLevel = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeKBase
            .LoadDBList()
            .DatabasesLoaded = True

            DBSelectForm.ShowDialog(Me)
            If FormWasCancelled(DBSelectForm) Then
                Exit Sub
            End If

            CostDBFilename = .SelectedDBFilename
        End With

        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        'Reset pipe materials, junctions, and fittings and losses.
        ClearPipeMatsAndTree()
        ' Everything from the previous database is cleared before the new file is read, so a later
        ' rejection leaves an empty form rather than stale data.
        ClearCustJctsAndTree()
        ClearAddLossAndTree()
        ClearScaleTableInfo()
        TVW_Summary.Nodes.Clear()
        SetupGridsAndTables()

        'General information
        CostDB = Nothing
        CostDB = New CCostManager
        LoadFlag = False
        ' A single free file number is opened below and handed to LoadHeadingData and to each
        ' CostDB reader in turn.
        FileNum = FreeFile()

        LBL_CostFilename.Text = TrimFileName(CostDBFilename, 100)

        'Determine the type of database
        If CostDBFilename.IndexOf(".mcd") > -1 Then
            ' The extension test is a case-sensitive substring match on the whole path, so
            ' "a.mcd.old" is also treated as encrypted type 3. Without the licence flag, the
            ' handler returns with the filename label blanked.
            If Not MeansCostDataAvailable Then
                Cursor.Current = Cursors.Default
                AuxLine = "You do not have a license to use Means Cost Database files."
                ShowMessage(AuxLine, 0, MessageBoxIcon.Exclamation, Me)
                LBL_CostFilename.Text = ""
                Exit Sub
            End If
            IsEncrypted = True
            DatabaseType = 3
            FileOpen(FileNum, CostDBFilename, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
            ' In encrypted files the first line, like every later line, must be read through
            ' GetEncryptLine.
            DBVersion = GetEncryptLine(FileNum, 1, ErrorNum)
        ElseIf CostDBFilename.IndexOf(".kbc") > -1 Then
            ' The ".kbc" type 4 is read as plain text; any other extension falls through to plain
            ' type 2.
            IsEncrypted = False
            DatabaseType = 4
            FileOpen(FileNum, CostDBFilename, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
            DBVersion = LineInput(FileNum)
        Else
            IsEncrypted = False
            DatabaseType = 2
            FileOpen(FileNum, CostDBFilename, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
            DBVersion = LineInput(FileNum)
        End If

        'Load Database description
        TXT_Description.Text = DBVersion.Trim()
        ' The first line of the file is shown as the description and cannot be edited.
        EnableTextBox(TXT_Description, False)

        ' A file is accepted only if its [GENERAL] section holds a DatabaseType equal to the type
        ' derived from the extension. For example, a ".kbc" file declaring DatabaseType=2 is
        ' rejected. GetInputLine reporting DatabaseNum of 0 is taken to mean the key was absent.
        FoundSI = False
        LoadHeadingData(FileNum, "[GENERAL]", NumElements, , IsEncrypted)
        If NumElements > 0 Then
            GetInputLine("DatabaseType", DatabaseNum, InpString, KeyValue)
            If DatabaseNum > 0 Then
                If CInteger(InpString) = DatabaseType Then FoundSI = True
            End If

        End If
        ' The frames are enabled or disabled to match the validation result before any message is
        ' shown.
        SetFrameEnable(FoundSI)

        If Not FoundSI Then
            AuxLine = "This is not a valid cost database."
            ShowMessage(AuxLine, 0, MessageBoxIcon.Exclamation, Me)
            Cursor.Current = Cursors.Default
            LBL_NoDBMessage.Visible = True
            FileClose(FileNum)
            Exit Sub
        Else
            LBL_NoDBMessage.Visible = False
        End If

        GetInputLine("CostType", DatabaseNum, InpString, KeyValue)
        ' A missing CostType defaults to 10. Only 12 selects non-monetary; any other value,
        ' including the default, selects monetary.
        If DatabaseNum = 0 Then
            'Default value
            InpString = ToSTR(10)
            KeyValue = ""
        End If

        UnitType = CInteger(InpString)
        'Initialize unit control defaults
        ClearOptions(_FRM_TabFolder_0)
        If UnitType = 12 Then
            OPT_CostType_NonMonetary.Checked = True
        Else
            OPT_CostType_Monetary.Checked = True
        End If
        GetInputLine("Association", DatabaseNum, InpString, KeyValue)
        TXT_Association.Text = InpString

        ' The parent engineering database is recorded by both filename and description.
        ' EngDBSourceNum is looked up from the description, not the filename.
        GetInputLine("EngDataFileName", DatabaseNum, InpString, KeyValue)
        EngineeringDBFilename = InpString
        LBL_EngineeringFilename.Text = TrimFileName(EngineeringDBFilename, 100)
        GetInputLine("EngDataDescription", DatabaseNum, EngDBDesc, KeyValue)
        EngDBDescription = EngDBDesc
        LBL_EngineeringDescription.Text = EngDBDesc
        EngDBSourceNum = GetDBIndex(EngDBDescription)

        GetInputLine("MonetaryUnits", DatabaseNum, InpString, KeyValue)
        Change_ComboBox_ListIndex(CMB_MonetaryUnit, InpString, , , False)

        GetInputLine("Notes", DatabaseNum, InpString, KeyValue)
        TXT_Notes.Text = AddNotesCRLF(InpString)

        ' Encrypted databases hide the global multiplier grid. Plain ones read the multipliers by
        ' filename rather than through FileNum and show them in the grid that
        ' WriteDBGlobalMultipliers later writes back.
        If IsEncrypted Then
            LBL_Global.Visible = False
            GRD_GlobalMultipliers.Visible = False
            BTN_NoneGlobal.Visible = False
        Else
            LBL_Global.Visible = True
            GRD_GlobalMultipliers.Visible = True
            BTN_NoneGlobal.Visible = True
            CostDB.ReadDBGlobalMultipliers(CostDBFilename, 0)
            LoadGlobalMultiplierTable()
        End If


        'Check if the parent engineering databases can be found; if not, 
        'prompt user for directory location
        If Not FileExists(EngineeringDBFilename) And DatabaseType <> 4 Then
            ' When the stored engineering file is missing, except for KBase files, the registered
            ' databases 1 to NumDatabases are searched for the first entry with the same
            ' description. A match replaces the path and marks the database unsaved so the
            ' corrected path can be stored.
            FoundSI = False
            For j As Integer = 1 To NumDatabases
                If DatabaseObj(j).Description = EngDBDesc Then
                    EngineeringDBFilename = DatabaseObj(j).FileName
                    LBL_EngineeringFilename.Text = TrimFileName(EngineeringDBFilename, 100)
                    EngDBDescription = GetDBName(EngineeringDBFilename)
                    LBL_EngineeringDescription.Text = EngDBDescription
                    EngDBSourceNum = GetDBIndex(EngDBDescription)
                    CostDBSaved = False
                    FoundSI = True
                    Exit For
                End If
            Next j

            ' The info panel is hidden and saving is enabled whether or not a match was found.
            PNL_Info.Visible = False
            BTN_Save.Enabled = True
            BTN_SaveAs.Enabled = True

            If Not FoundSI Then
                Dim auxMsg As New System.Text.StringBuilder
                auxMsg.AppendLine("The parent engineering database cannot be found.")
                auxMsg.AppendLine("Filename: " & EngineeringDBFilename)
                auxMsg.AppendLine("Description: " & EngDBDesc)
                auxMsg.AppendLine("Please select the engineering database associated with this cost database.")
                AuxLine = auxMsg.ToString
                ShowMessage(AuxLine, 0, MessageBoxIcon.Exclamation, Me)

                ' If no registered database matches, the user must pick one. An error or an empty
                ' filename aborts the open with the file closed.
                PromptForEngDB(EngineeringDBFilename, False, ErrorNum)
                If ErrorNum > 0 Or EmptyString(EngineeringDBFilename) Then
                    Cursor.Current = Cursors.Default
                    FileClose(FileNum)
                    Exit Sub
                Else
                    LBL_EngineeringFilename.Text = TrimFileName(EngineeringDBFilename, 100)
                    EngDBDescription = GetDBName(EngineeringDBFilename)
                    LBL_EngineeringDescription.Text = EngDBDescription
                    EngDBSourceNum = GetDBIndex(EngDBDescription)
                    CostDBSaved = False
                End If
            End If
        End If

        If IsEncrypted Or DatabaseType = 4 Then
            'Disable all controls, the user won't be able to save changes
            BTN_Save.Enabled = False
            BTN_SaveAs.Enabled = False
            LBL_ReadOnly.Visible = True

            BTN_Copy.Enabled = False

            'Disabled unused Versions 7 controls
            BTN_File.Enabled = False
            BTN_EditTableGrid.Enabled = False
            BTN_AddScaleTable.Enabled = False
            BTN_DeleteScaleTable.Enabled = False
            BTN_RenameScaleTable.Enabled = False
        Else
            BTN_Save.Enabled = True
            BTN_SaveAs.Enabled = True
            LBL_ReadOnly.Visible = False

            BTN_Copy.Enabled = True

            BTN_File.Enabled = True
            BTN_EditTableGrid.Enabled = True
            BTN_AddScaleTable.Enabled = True
            BTN_DeleteScaleTable.Enabled = True
            BTN_RenameScaleTable.Enabled = True
        End If

        If DatabaseType = 4 Then
            ' KBase files are read entirely by LoadKBaseFile, which skips the section readers and
            ' the tab setup below.
            LoadKBaseFile(FileNum, DatabaseType)
            FileClose(FileNum)
            CostDBLoaded = True
            Cursor.Current = Cursors.Default
            FileClose(FileNum)
            Exit Sub
        Else
            ' Tab pages from index 1 onward are made visible first, so HideTabs must follow to
            ' re-hide its three tabs.
            For iTab As Integer = 1 To TAB_Specs.TabPages.Count - 1
                TAB_Specs.TabPages(iTab).PageVisible = True
            Next
            HideTabs()
        End If

        ' ViewerVersion only shows the read-only label; the button states set above are left as
        ' they are.
        If ViewerVersion Then LBL_ReadOnly.Visible = True

        'Load & display data
        LoadPipeMaterials()

        ClearOptions(FRM_Sort)
        ' The default sort is set before the material costs are read.
        OPT_Sort_MaterialSizeType.Checked = True
        ' Sections are read in a fixed order: pipe materials, then junctions, then additional
        ' losses, then scale tables. Each tree is loaded and filled before its costs are read.
        CostDB.ReadAllPipeMaterialCosts(TempMaterials, NumTempMaterials, CostDBFilename, FileNum, False, DatabaseType)

        LoadJctsInDB()
        FillJctTree()
        CostDB.ReadAllJctCosts(TempCustomJct, NumTempCustomJcts, CostDBFilename, FileNum, False, DatabaseType)

        LoadAddLosses()
        FillAddLossTree()
        ' The additional loss and scale table readers take the encryption flag, while the material
        ' and junction readers take DatabaseType.
        CostDB.ReadAllAddLossCosts(CostDBFilename, FileNum, False, IsEncrypted)

        CostDB.ReadAllScaleTables(CostDBFilename, FileNum, IsEncrypted)

        LoadScaleTables()


        'Close file
        FileClose(FileNum)

        'Set form variables
        CostDBLoaded = True
        PNL_Info.Visible = False
        ' Save availability is finally set from encryption alone, so it again depends only on
        ' whether the file is encrypted.
        BTN_Save.Enabled = Not IsEncrypted
        BTN_SaveAs.Enabled = Not IsEncrypted
        ' The form always returns to the General tab after a successful load.
        TAB_Specs.SelectedTab = TAB_General
        Cursor.Current = Cursors.Default
    End Sub

End Class
