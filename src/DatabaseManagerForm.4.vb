Imports System.Text

Partial Friend Class DatabaseManagerForm
    Inherits System.Windows.Forms.Form

    Private Sub SetupGridsAndTables()

        Dim row As Integer

        ' The multiplier grid is set up only when full cost information is shown. Otherwise
        ' ActiveCostDBIndex is left unchanged.
        If Optimization.ShowFullCostInfo() Then
            With GRD_GlobalMultipliers
                ' Row 0 and column 0 are headings. Rows 1 to 3 are pipe materials, junctions and
                ' fittings, and columns 1 to 3 the material, installation and maintenance
                ' multipliers.
                .Cols = 4
                .Rows = 4
                .FixedAlignment(0) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterCenter 'Center/Center
                .ColAlignment(0) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignLeftCenter 'Left/Center
                ' Despite its name, row counts over columns 1 to 3 here.
                For row = 1 To .Cols - 1
                    .FixedAlignment(row) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterCenter 'Center/Center
                    .ColAlignment(row) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterCenter 'Center/Center
                Next
                .TextMatrix(0, 0) = "Cost Items"
                .TextMatrix(1, 0) = "Pipe Materials"
                .TextMatrix(2, 0) = "Junctions"
                .TextMatrix(3, 0) = "Fittings/Losses"
                .TextMatrix(0, 1) = Optimization.GetObjectiveCostTypeName(GlobalMod.optobjCostTypeEnum.optobjCostTypeMaterial, False) & vbCrLf & "Multiplier"
                .TextMatrix(0, 2) = Optimization.GetObjectiveCostTypeName(GlobalMod.optobjCostTypeEnum.optobjCostTypeInstallation, False) & vbCrLf & "Multiplier"
                .TextMatrix(0, 3) = Optimization.GetObjectiveCostTypeName(GlobalMod.optobjCostTypeEnum.optobjCostTypeMaintenance, False) & vbCrLf & "Multiplier"
            End With

            CommonControls.SizeGridGeneric(GRD_GlobalMultipliers, 10, 0, False, False)

            ActiveCostDBIndex = 0
        End If

    End Sub

    ''' <summary>
    ''' Sets every multiplier cell to "1" except those reading "NA". The heading row and column are
    ''' skipped.
    ''' </summary>
    Private Function SetUserCostMultipliersToUnity(Optional ByRef ChangeDBSaveFlag As Boolean = True) As Object

        Dim i As Integer
        Dim j As Integer

        With GRD_GlobalMultipliers
            For i = 1 To .Rows - 1
                For j = 1 To .Cols - 1
                    If .TextMatrix(i, j) <> "NA" Then
                        .TextMatrix(i, j) = "1"
                    End If
                Next
            Next
        End With
    End Function

    Private Sub BTN_SameAsParent_Click(ByVal Sender As Object, ByVal eventArgs As EventArgs) Handles BTN_SameAsParent.Click
        ' Opens the menu at the button's lower-left corner, one button height below its top.
        cmSameAsParent.Show(CType(Sender, Control), 0, CType(Sender, Button).Height)
    End Sub

    ''' <summary>
    ''' Rewrites one section of a database file through a temporary copy. Lines before the section
    ''' header are copied, the section is rebuilt for Mode, and the rest of the file is copied. The
    ''' temporary file then replaces TargetFileName.
    ''' </summary>
    Private Sub ChangeDBSectionItems(ByRef Mode As dbmChangeMode, ByRef TargetFileName As String, ByRef SectionID As Integer)

        Dim SectionNum As Integer
        Dim NumDeletedItems As Integer
        Dim NumOrigTargetItems As Integer
        Dim TempHeading As String
        Dim ErrNum As Integer
        Dim HeadingFlag As Boolean
        Dim SourceDBSectionHeader As String
        Dim SourceDBItemType As Integer
        Dim ItemFound As Boolean
        Dim TempDBFileNum As Integer
        Dim TempDBFileName As String
        Dim tmpFileNum As Integer
        Dim InFileLine As String
        Dim i As Integer
        Dim SourceDBFileName As String
        Dim SourceDBFileNum2 As Integer
        Dim EmptyFileFlag As Boolean

        ' In EXE_Mode a runtime error skips to the next statement instead of stopping the routine.
        If EXE_Mode Then On Error Resume Next

        'open the target file
        TempDBFileNum = FreeFile()
        FileOpen(TempDBFileNum, TargetFileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)

        'create a new temporary file
        TempDBFileName = GetTempFileName(CPathObj.pathtypeEnum.pathtypeLocalDBConnect)
        tmpFileNum = FreeFile()
        FileOpen(tmpFileNum, TempDBFileName, OpenMode.Output)

        'find the section and the line right after the section. This is to help us insert the new items later
        If SectionID > 200 Then
            SectionNum = SectionID - 200
            SourceDBItemType = CDatabaseObject.dbitemtypeEnum.dbitemJunctionCustomPipeType
            SourceDBSectionHeader = AllJctTypeObj.GetCustomHeader(SectionNum)
        Else
            SourceDBItemType = SectionID
            SectionNum = 0
            ' Other section headers come from the first connected database's header text for this
            ' item type.
            SourceDBSectionHeader = DatabaseObj(1).GetDBSectionHeader(SourceDBItemType, False)
        End If

        ItemFound = False
        ' Every line before the header is copied unchanged. The header line itself is read but not
        ' copied, so it comes back only if the section is written again. If the header is absent,
        ' the whole file is copied and ItemFound stays False.
        Do While Not EOF(TempDBFileNum)
            InFileLine = LineInput(TempDBFileNum)
            ' The match ignores surrounding blanks and letter case on both sides.
            If ToUpperAFT(InFileLine.Trim) = ToUpperAFT(SourceDBSectionHeader) Then
                ItemFound = True
                Exit Do
            Else
                PrintLine(tmpFileNum, InFileLine)
            End If
        Loop

        Select Case SourceDBItemType
            Case dbitemsectionEnum.dbitemPipeMaterial, _
                 dbitemsectionEnum.dbitemFittingLoss, _
                 dbitemsectionEnum.dbitemJunctionExclusivePipeType, _
                 dbitemsectionEnum.dbitemJunctionInclusivePipeType, _
                 dbitemsectionEnum.dbitemJunctionCustomPipeType

                Select Case Mode
                    Case dbmChangeMode.dbmCopyItems
                        If ItemFound Then
                            ' Reads the section's items from the target file, starting just after
                            ' its header.
                            Call ListDBSectionItems(LST_TargetDBItems, TargetFileName, TempDBFileNum, SourceDBItemType, SectionNum, _
                                                    NumTargetDBItems, TargetDBDataLine, TargetDBItemName, ErrNum, True)
                        Else
                            ' With no such section in the target, every checked source item counts
                            ' as new.
                            NumTargetDBItems = 0
                        End If

                    Case dbmChangeMode.dbmEraseMovedItems, _
                         dbmChangeMode.dbmDeleteItems, _
                         dbmChangeMode.dbmDeleteAllSectionItems

                        If ItemFound Then
                            Call ListDBSectionItems(LST_TargetDBItems, TargetFileName, TempDBFileNum, SourceDBItemType, SectionNum, _
                                                    NumTargetDBItems, TargetDBDataLine, TargetDBItemName, ErrNum, False)
                        End If

                End Select

                Select Case Mode
                    Case dbmChangeMode.dbmCopyItems
                        'we want to add the newly checked items to the list without unchecking old ones
                        NumOrigTargetItems = NumTargetDBItems

                        For i = 1 To NumSourceDBItems
                            ' Checked-list row i-1 corresponds to array entry i, since the item
                            ' arrays start at 1.
                            If LST_SourceDBItems.GetItemChecked(i - 1) = True Then
                                ItemFound = False
                                ' From here on SectionNum is a loop counter and no longer holds
                                ' the custom section number. Only the original target items are
                                ' searched. A name already in the target keeps the target's line,
                                ' and the source copy is dropped.
                                For SectionNum = 1 To NumOrigTargetItems
                                    If TargetDBItemName(SectionNum) = SourceDBItemName(i) Then
                                        ItemFound = True
                                        Exit For
                                    End If
                                Next

                                If ItemFound = False Then
                                    NumTargetDBItems = NumTargetDBItems + 1
                                    ReDim Preserve TargetDBDataLine(NumTargetDBItems)
                                    ReDim Preserve TargetDBItemName(NumTargetDBItems)
                                    TargetDBDataLine(NumTargetDBItems) = SourceDBDataLine(i)
                                    TargetDBItemName(NumTargetDBItems) = SourceDBItemName(i)
                                End If
                            End If
                        Next

                    Case dbmChangeMode.dbmEraseMovedItems
                        NumTargetDBItems = 0

                        ' Unchecked source items are written back, which drops the moved, checked
                        ' ones. The arrays are sized to the full source count, so 5 source items
                        ' with 2 checked give NumTargetDBItems = 3 and two unused slots.
                        ReDim TargetDBDataLine(NumSourceDBItems)
                        ReDim TargetDBItemName(NumSourceDBItems)

                        'copy all the items in the source objects that are unchecked
                        For i = 1 To NumSourceDBItems
                            If LST_SourceDBItems.GetItemChecked(i - 1) = False Then
                                NumTargetDBItems = NumTargetDBItems + 1
                                TargetDBDataLine(NumTargetDBItems) = SourceDBDataLine(i)
                                TargetDBItemName(NumTargetDBItems) = SourceDBItemName(i)
                            End If
                        Next

                    Case dbmChangeMode.dbmDeleteItems
                        'there is no way to transfer the deleted items, so we just transferred the unchecked items
                        'now we will just keep them in our lists, so we don't get rid of them
                        NumDeletedItems = 0
                        NumOrigTargetItems = NumTargetDBItems
                        ' Kept items are shifted up in place over the checked ones. With items 1
                        ' to 5 and items 2 and 4 checked, 1, 3 and 5 end in slots 1 to 3 and the
                        ' count becomes 3.
                        For i = 1 To NumOrigTargetItems
                            If LST_TargetDBItems.GetItemChecked(i - 1) = True Then
                                'item is deleted so just don't add it to the list
                                NumDeletedItems = NumDeletedItems + 1

                            Else
                                If NumDeletedItems > 0 Then
                                    'this item was moved one position up since items were deleted above it
                                    TargetDBDataLine(i - NumDeletedItems) = TargetDBDataLine(i)
                                    TargetDBItemName(i - NumDeletedItems) = TargetDBItemName(i)
                                End If
                            End If
                        Next

                        If NumDeletedItems > 0 Then
                            NumTargetDBItems = NumTargetDBItems - NumDeletedItems
                            ReDim Preserve TargetDBDataLine(NumTargetDBItems)
                            ReDim Preserve TargetDBItemName(NumTargetDBItems)
                        End If

                    Case dbmChangeMode.dbmDeleteAllSectionItems
                        ' With a count of zero, no header, count line or items are written, so the
                        ' section disappears from the file.
                        NumTargetDBItems = 0
                End Select

                'write out all the items in the temporary target file
                If NumTargetDBItems > 0 Then
                    'write the heading
                    PrintLine(tmpFileNum, SourceDBSectionHeader)

                    'write the # of items
                    TempHeading = "Number = " & ToSTR(NumTargetDBItems)
                    ' The count line sits between the header and the item lines, for example
                    ' "Number = 3" for three items.
                    PrintLine(tmpFileNum, TempHeading)

                    'write the section items
                    For SectionNum = 1 To NumTargetDBItems
                        PrintLine(tmpFileNum, TargetDBDataLine(SectionNum))
                    Next
                End If

            Case Else

                Select Case Mode
                    Case dbmChangeMode.dbmCopyItems
                        ' Sections outside the item types are copied as one text block from the
                        ' source file. The checked items are not consulted here, and the target's
                        ' old block for this section is skipped below.
                        SourceDBFileName = TempSourceDBObj.FileName
                        'open the source database cost items file
                        SourceDBFileNum2 = FreeFile()
                        FileOpen(SourceDBFileNum2, SourceDBFileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)

                        'find the CostDB section in the source database cost items file
                        HeadingFlag = True
                        EmptyFileFlag = False
                        FindHeading(SourceDBFileNum2, SourceDBSectionHeader, ErrNum, HeadingFlag, EmptyFileFlag)
                        ' A nonzero ErrNum abandons the change. All three files are closed and the
                        ' temporary file is deleted before anything is copied over the target, so
                        ' the target stays as it was.
                        If ErrNum <> 0 Then
                            'there is an error so close the files and exit immediately
                            FileClose(SourceDBFileNum2)
                            FileClose(TempDBFileNum)
                            FileClose(tmpFileNum)
                            Kill(TempDBFileName)
                            Exit Sub
                        End If

                        'write the Cost DB Heading to the temp DB file
                        PrintLine(tmpFileNum, SourceDBSectionHeader)

                        Do While Not EOF(SourceDBFileNum2)
                            'write the source file info into the temp file
                            InFileLine = LineInput(SourceDBFileNum2)
                            ' The empty check must come before Substring, which would fail on a
                            ' zero-length line. The block ends at the first empty line or the next
                            ' "[" heading, and that line is not copied.
                            If String.IsNullOrEmpty(InFileLine) Then
                                Exit Do
                            End If
                            If InFileLine.Substring(0, 1) = "[" Then
                                Exit Do
                            End If
                            PrintLine(tmpFileNum, InFileLine)
                        Loop
                        'put in a blank line after the data
                        PrintLine(tmpFileNum, "")
                        FileClose(SourceDBFileNum2)

                        If ItemFound Then
                            ' Skips the old body of this section in the target. A "[" line starts
                            ' the next section and has already been read, so it is written before
                            ' leaving. A blank or whitespace-only line ends the body and is
                            ' dropped.
                            Do While Not EOF(TempDBFileNum)
                                InFileLine = LineInput(TempDBFileNum)
                                If Not String.IsNullOrEmpty(InFileLine) Then
                                    If InFileLine.Substring(0, 1) = "[" Then
                                        PrintLine(tmpFileNum, InFileLine)
                                        Exit Do
                                    End If
                                End If
                                If String.IsNullOrWhiteSpace(InFileLine) Then
                                    'end and don't copy anymore.. we are lucky another section is next
                                    Exit Do
                                End If
                            Loop
                        End If

                    Case dbmChangeMode.dbmEraseMovedItems, _
                         dbmChangeMode.dbmDeleteAllSectionItems

                        ' The old body is skipped and nothing replaces it, which removes the
                        ' section.
                        If ItemFound Then
                            '1. read the target db file until a new section is detetected
                            Do While Not EOF(TempDBFileNum)
                                InFileLine = LineInput(TempDBFileNum)
                                If Not String.IsNullOrEmpty(InFileLine) Then
                                    If InFileLine.Substring(0, 1) = "[" Then
                                        PrintLine(tmpFileNum, InFileLine)
                                        Exit Do
                                    End If
                                End If
                                If String.IsNullOrWhiteSpace(InFileLine) Then
                                    'end and don't copy anymore.. we are lucky another section is next
                                    Exit Do
                                End If
                            Loop
                        End If

                End Select

        End Select

        'write the rest of the temp file
        Do While Not EOF(TempDBFileNum)
            ' Everything after the rebuilt section is copied unchanged.
            InFileLine = LineInput(TempDBFileNum)
            PrintLine(tmpFileNum, InFileLine)
        Loop

        'close the temp and target files
        FileClose(TempDBFileNum)
        ' Both files are closed before the copy, because the target is still open for input and
        ' the temporary file's output is only complete once closed.
        FileClose(tmpFileNum)

        'copy the temp file to the target file
        FileCopy(TempDBFileName, TargetFileName)

        'erase the temp file
        Kill(TempDBFileName)

        'reload the target db from the target file
        If Mode <> dbmChangeMode.dbmEraseMovedItems Then
            ' Erase mode writes the source lists back, so the target panel is not reloaded for it.
            LoadTargetDBObj(False)

            'select the changed section in the CMB_TargetSection list, or else the first item
            i = CMB_TargetSection.AFTListGetIndex(SectionID)
            ' A negative index means the section is no longer listed, for example after it was
            ' deleted. The first section is chosen instead, or none when the list is empty.
            If i >= 0 Then
                CMB_TargetSection.SelectedIndex = i
            Else
                If CMB_TargetSection.AFTList.Count > 0 Then
                    CMB_TargetSection.SelectedIndex = 0
                End If
            End If
        End If

    End Sub

    Private Sub ClearSourceDBInfo()

        LBL_SourceDBFileName.Text = ""
        LBL_SourceDBTitle.Text = ""

        CMB_SourceSection.BindStart()
        CMB_SourceSection.BindEnd()

        LST_SourceDBItems.BindStart()
        LST_SourceDBItems.BindEnd()

        ' Zero matches the case in LoadSourceDBInfo that does nothing.
        SourceDBNum = 0

    End Sub

    Private Sub ClearTargetDBInfo()

        LBL_TargetDBFileName.Text = ""
        LBL_TargetDBTitle.Text = ""

        CMB_TargetSection.BindStart()
        CMB_TargetSection.BindEnd()

        LST_TargetDBItems.BindStart()
        LST_TargetDBItems.BindEnd()

        BTN_DeleteDB.Enabled = False
        BTN_DeleteSection.Enabled = False
        BTN_DeleteTargetItem.Enabled = False

        ' The target file label is already empty here, so this turns both transfer buttons off.
        CheckAddEnable()

    End Sub

    Private Function GetAvailableDBIndex(ByRef DBDescription As String) As Integer

        Dim i As Integer

        If EXE_Mode Then On Error Resume Next

        ' Exact, case-sensitive match on the description. The first match wins, and 0 means none
        ' was found.
        For i = 1 To NumEngDBs
            If EngDBDescription(i) = DBDescription Then
                GetAvailableDBIndex = i
                Exit Function
            End If
        Next

        GetAvailableDBIndex = 0

    End Function

    Private Sub LoadSourceDBInfo()

        Dim TempStr As String

        If EXE_Mode Then On Error Resume Next

        ' -2 is the current model, -1 a spacer entry, 0 no engineering source, and a positive
        ' value a 1-based index into the EngDB arrays.
        Select Case SourceDBNum

            Case -2
                TempSourceDBObj = Nothing
                TempSourceDBObj = New CDatabaseObject

                ' Database info is one comma-separated string: a leading 0, the description, the
                ' category, the source type and the linked engineering database, here "None".
                TempStr = "0"
                TempStr = TempStr & ",Current Model"
                TempStr = TempStr & "," & ToSTR(CDatabaseObject.dbcategoryEnum.dbcategoryEngineering)
                TempStr = TempStr & "," & ToSTR(CDatabaseObject.dbsourcetypeEnum.dbsourceCurrentModel)
                TempStr = TempStr & ",None"

                ' The current model is read from the project file itself.
                TempSourceDBObj.ParseDBInfo(TempStr, ProjectPathName)

                SwitchFlag = True

                Call TempSourceDBObj.FillDBSections_Combo(CMB_SourceSection, -1, "", False)

                SwitchFlag = False

                'select the first item in the CmB_SourceSectionList
                If CMB_SourceSection.AFTList.Count > 0 Then
                    CMB_SourceSection.SelectedIndex = 0
                    ' Called directly after SwitchFlag is cleared, so the handler runs with the
                    ' flag False.
                    CMB_SourceSection_SelectedIndexChanged(CMB_SourceSection, New System.EventArgs())
                End If

            Case -1
                'this is a spacer... do nothing
            Case 0
                'do nothing since cost DB is on its own
            Case Is > 0
                TempSourceDBObj = Nothing
                TempSourceDBObj = New CDatabaseObject

                TempStr = "0"
                TempStr = TempStr & "," & EngDBDescription(SourceDBNum)
                TempStr = TempStr & "," & ToSTR(CDatabaseObject.dbcategoryEnum.dbcategoryEngineering)
                TempStr = TempStr & "," & ToSTR(EngDBSourceType(SourceDBNum))
                TempStr = TempStr & ",None"

                TempSourceDBObj.ParseDBInfo(TempStr, EngDBFilename(SourceDBNum))

                SwitchFlag = True

                Call TempSourceDBObj.FillDBSections_Combo(CMB_SourceSection, -1, "", True)

                SwitchFlag = False

                'select the first item in the CmB_SourceSectionList
                If CMB_SourceSection.AFTList.Count > 0 Then
                    CMB_SourceSection.SelectedIndex = 0
                    CMB_SourceSection_SelectedIndexChanged(CMB_SourceSection, New System.EventArgs())
                End If

        End Select

    End Sub

    Private Sub CheckAddEnable()

        ' Copy and Move need both a source and a target file and at least one checked source item.
        If String.IsNullOrEmpty(LBL_SourceDBFileName.Text) Or String.IsNullOrEmpty(LBL_TargetDBFileName.Text) Then
            BTN_TransferItems_Copy.Enabled = False
            BTN_TransferItems_Move.Enabled = False
            Exit Sub
        End If

        If IsAtleastOneItemChecked(LST_SourceDBItems) = False Then
            BTN_TransferItems_Copy.Enabled = False
            BTN_TransferItems_Move.Enabled = False
            Exit Sub
        End If

        ' Move is not offered when the source is the current model; only Copy is.
        If OPT_SourceDBType_CurrentModel.Checked = True Then
            BTN_TransferItems_Copy.Enabled = True
            BTN_TransferItems_Move.Enabled = False
        Else
            BTN_TransferItems_Copy.Enabled = True
            BTN_TransferItems_Move.Enabled = True
        End If

    End Sub

    Private Sub LoadTargetDBObj(ByRef LoadNewDB As Boolean)

        Dim TempItemStr As String
        Dim TempStr As String

        If EXE_Mode Then On Error Resume Next

        TempTargetDBObj = Nothing
        TempTargetDBObj = New CDatabaseObject

        TempItemStr = "0"

        TempItemStr = TempItemStr & "," & LBL_TargetDBTitle.Text.Trim
        TempItemStr = TempItemStr & "," & ToSTR(CDatabaseObject.dbcategoryEnum.dbcategoryEngineering)
        TempItemStr = TempItemStr & "," & ToSTR(CDatabaseObject.dbsourcetypeEnum.dbsourceUserDefined)
        TempItemStr = TempItemStr & ",None"

        ' The parentheses pass the label text as an expression, so a ByRef parameter cannot write
        ' back into the label.
        TempTargetDBObj.ParseDBInfo(TempItemStr, (LBL_TargetDBFileName.Text))

        ' A new database skips validation and section filling; only the delete button is enabled.
        If LoadNewDB = False Then

            ' A file with no database sections is rejected and the target panel is cleared.
            If TempTargetDBObj.IsValidDBFile(True) = False Then

                TempStr = "This is not a valid engineering database. It does not contain any database sections."
                ShowMessage(TempStr, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                Call ClearTargetDBInfo()
                Call CheckAddEnable()
                TempTargetDBObj = Nothing
                Exit Sub

            End If

            SwitchFlag = True

            Call TempTargetDBObj.FillDBSections_Combo(CMB_TargetSection, -1, "", True)

            SwitchFlag = False

            'select the first item in the CmB_TargetSectionList
            If CMB_TargetSection.AFTList.Count > 0 Then
                CMB_TargetSection.SelectedIndex = 0
                CMB_TargetSection_SelectedIndexChanged(CMB_TargetSection, New System.EventArgs())
            End If

        End If

        'enable delete DB buttons
        BTN_DeleteDB.Enabled = True

    End Sub

    Private Sub BTN_AddConnection_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_AddConnection.Click

        Dim DBDescription As String

        Dim i As Integer
        Dim NewDBIndex As Integer
        Dim TempItemString As String
        Dim NewEngDBFilename As String
        Dim ErrMsg As String
        Dim MsgObj As StringBuilder
        Dim DBType As Integer
        Dim tmpIsPipeMatType As Boolean = False
        Dim tmpScenario As CScenario
        Dim EngDBConnected As Boolean

        If EXE_Mode Then On Error Resume Next

        ' Lookup order is engineering, then cost, then energy cost databases, then the Kbase
        ' entry. The first description match decides the type.
        If TVW_AvailableDB.SelectedNode Is Nothing Then Exit Sub

        'get the Db description
        DBDescription = TVW_AvailableDB.SelectedNode.Text

        ' The pipe-material grouping node is not a database.
        If TVW_AvailableDB.SelectedNode.Tag.ToString = PipeMatDBHeader Then Exit Sub

        'first make sure we aren't trying to connect a database that is already connected
        For i = 1 To NumDatabases
            If DBDescription = DatabaseObj(i).Description Then
                ErrMsg = "That database is already connected."
                ShowMessage(ErrMsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
        Next i
        NewDBIndex = 0

        'find out if a  DB of this description was already connected
        For i = 1 To NumEngDBs
            If DBDescription = EngDBDescription(i) Then

                'set the db type to engineering
                DBType = CDatabaseObject.dbcategoryEnum.dbcategoryEngineering

                'set new DB index
                NewDBIndex = i

                'set up the Engineering Data src type(column2) string...this can be used to set up a new db object
                TempItemString = "0"
                TempItemString = TempItemString & "," & EngDBDescription(i)
                TempItemString = TempItemString & "," & ToSTR(DBType)
                TempItemString = TempItemString & "," & ToSTR(EngDBSourceType(i))
                TempItemString = TempItemString & ",None"

                'set up the Engineering Data filename
                NewEngDBFilename = EngDBFilename(i)

                'return true id we are making a pipe mat type db
                tmpIsPipeMatType = EngDBIsPipeMatType(NewDBIndex)

                'get out of here
                Exit For
            End If
        Next i

        'if it is not an Engineering DB then let's look if it is a cost DB
        If NewDBIndex = 0 Then
            For i = 1 To NumCostDBs
                If DBDescription = CostDBDescription(i) Then

                    'set the db type to the appropriate cost db type
                    DBType = CostDBType(i)

                    'set new DB index
                    NewDBIndex = i

                    'set up the Cost Data src type(column2) string...this can be used to set up a new db object
                    TempItemString = "0"
                    TempItemString = TempItemString & "," & CostDBDescription(i)
                    TempItemString = TempItemString & "," & ToSTR(DBType)
                    TempItemString = TempItemString & "," & ToSTR(CostDBSourceType(i))
                    TempItemString = TempItemString & "," & CostDBEngLinkDesc(i).Trim

                    'set up the Cost Data filename
                    NewEngDBFilename = CostDBFilename(i)

                    Exit For
                End If
            Next i

            'if we selected Means then we must make sure it has been licensed
            If DBType = CDatabaseObject.dbcategoryEnum.dbcategoryMeansCost And MeansCostDataAvailable = False Then
                ErrMsg = "You cannot connect to a Means Cost Database beacuse you do not have a valid license for it."
                ShowMessage(ErrMsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                NewDBIndex = 0
            End If

            If NewDBIndex > 0 Then

                'now check that the linked Engineering DB is connected because it's CostingComponents and ItemLinkTables
                '  are needed for things like joint length data

                EngDBConnected = False
                ' A cost database is connected only if the engineering database named in its link
                ' is already connected, matched by exact description.
                For i = 1 To NumDatabases
                    If CostDBEngLinkDesc(NewDBIndex) = DatabaseObj(i).Description Then
                        EngDBConnected = True
                        Exit For
                    End If
                Next i

                If EngDBConnected = False Then
                    MsgObj = New StringBuilder
                    MsgObj.AppendLine("This cost database is linked to the following engineering database which is not yet loaded:")
                    MsgObj.AppendLine()
                    MsgObj.AppendLine(CostDBEngLinkDesc(NewDBIndex))
                    MsgObj.AppendLine()
                    MsgObj.AppendLine("Please load the engineering database first.")
                    ShowMessage(MsgObj, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                    Exit Sub
                End If

            End If
        End If

        'additionally if it is not a cost database then let's look if it is an energy cost database
        If NewDBIndex = 0 Then
            For i = 1 To NumEnergyCostDBs
                If DBDescription = EnergyDBDescription(i) Then

                    'set the db type to Energy cost
                    DBType = CDatabaseObject.dbcategoryEnum.dbcategoryEnvironmentalCost

                    'set new DB index
                    NewDBIndex = i

                    'set up the Cost Data src type(column2) string...this can be used to set up a new db object
                    TempItemString = "0"
                    TempItemString = TempItemString & "," & EnergyDBDescription(i)
                    TempItemString = TempItemString & "," & ToSTR(CDatabaseObject.dbcategoryEnum.dbcategoryEnvironmentalCost)
                    TempItemString = TempItemString & "," & ToSTR(EnergyDBSourceType(i))
                    TempItemString = TempItemString & ",None"

                    'set up the Cost Data filename
                    NewEngDBFilename = EnergyDBFilename(i)

                    Exit For
                End If
            Next i
        End If

        'Calculation Results sentence
        If NewDBIndex = 0 Then
            If DBDescription = "Kbase Cost Information" Then

                'set the db type to result
                DBType = CDatabaseObject.dbcategoryEnum.dbcategoryKInformation

                'set new DB index
                NewDBIndex = -1

                'set up the Cost Data src type(column2) string...this can be used to set up a new db object
                TempItemString = "0"
                TempItemString = TempItemString & "," & "Kbase Cost Information"
                TempItemString = TempItemString & "," & ToSTR(CDatabaseObject.dbcategoryEnum.dbcategoryKInformation)
                TempItemString = TempItemString & "," & ToSTR(CDatabaseObject.dbsourcetypeEnum.dbsourceFile)
                TempItemString = TempItemString & ",None"

                'set up the Cost Data filename
                tmpScenario = ScenarioMgr.Scenario(ScenarioMgr.CurrentNumber)
                ' The Kbase entry points at the current scenario's full KBase output path, or
                ' "None" when that scenario has no output file name.
                If Not EmptyString(tmpScenario.KBaseOutputFileName) Then
                    NewEngDBFilename = tmpScenario.KBaseOutputFileNameFullPath
                Else
                    NewEngDBFilename = "None"
                End If
                tmpScenario = Nothing
            End If
        End If

        ' A nonzero index, from the database lists or the Kbase entry, leads to a connection.
        If NewDBIndex <> 0 Then 'add the new found database

            Call SetNewConnectedDB(TempItemString, NewEngDBFilename)

        End If

        'ckear the listbox selection to avoid unwanted delete
        LST_CostDatabases.SelectedIndex = -1
        EnableCostDBInfoFields(False)

    End Sub
End Class
