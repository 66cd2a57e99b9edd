' Maintains user-defined databases kept as sectioned text files. It can insert or remove
' additional-loss records in section 20, register browsed database files in the database library,
' fill combos with user databases, and list the entries of one section. Insert and delete rebuild
' the whole file into a temporary file, copy it over the original and then run a user-data backup.
' Option Compare Text makes every string "=" in this file case-insensitive, including the
' section-header matches. ListDBSectionItems can open the file and find the header itself, or
' continue reading from a file number the caller has already positioned.
Option Compare Text
Imports System.Collections.Generic
Imports DevExpress.XtraBars
Imports System.Windows.Forms
Imports System.IO
Imports System.Math
Imports EGIS.ShapeFileLib
Imports EGIS.Projections
Imports C1.Win.C1FlexGrid
Imports DevExpress.XtraCharts
Imports MatLibArrow8V
Imports ArrowGlobal8V.CooDef8V
Imports Arrow.GlobalMod
Imports Arrow.WeakArrays
Imports AFT
Imports DevExpress.XtraEditors.Controls
Imports Arrow.WeakStrings
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Imports Arrow.TableUtils
Imports System.Globalization.CultureInfo
Imports ArrowGlobal.Methane

Partial Module CUSTOM

    ''' <summary>
    ''' Copies lines up to and including the section 20 header, writes a raised item count, copies
    ''' the existing items, appends AddLossMgr items StartIndex..EndIndex, then copies the rest of
    ''' the file. For example, StartIndex 3 with EndIndex left at -1 becomes the range 3..3, so one
    ''' item is added.
    ''' </summary>
    Friend Sub AddCustomAddLoss(ByRef DBIndex As Integer, ByRef StartIndex As Integer, ByRef ErrorCode As Integer, Optional ByVal EndIndex As Integer = -1)
        ' ********************************************************************************
        '   AddCustomAddLoss
        '       Here the additional fittings will be added from global variables
        '       to the user defined database
        ' ********************************************************************************

        Dim msg As String
        Dim i As Integer
        Dim FromUnit As Integer
        Dim TempFileName As String
        Dim ToUnit As Integer
        Dim Num As Integer
        Dim DataToWrite As String
        Dim AddLoss As CAddLoss

        Try
            ' A StartIndex of -1 means there is nothing to add, so neither file is opened.
            If StartIndex = -1 Then
                Return
            End If

            ' The default EndIndex of -1 reduces the range to the single item at StartIndex.
            If EndIndex = -1 Then EndIndex = StartIndex

            ' All output goes to a temporary file, so the real database file is untouched until
            ' the new copy is complete.
            TempFileName = GetTempFileName(CPathObj.pathtypeEnum.pathtypeUserData)  ' Create temporary file adjust file
            ToUnit = FreeFile()
            FileOpen(ToUnit, TempFileName, OpenMode.Output)
            FromUnit = FreeFile()
            FileOpen(FromUnit, DatabaseObj(DBIndex).FileName, OpenMode.Input, , OpenShare.Shared)
            DataToWrite = ""
            ' Each line is trimmed before it is written, and the header line itself is copied, so
            ' reading continues just after the header. The header text comes from DatabaseObj(1)
            ' whatever DBIndex is.
            Do While Not (DataToWrite.Trim = DatabaseObj(1).GetDBSectionHeader(20, False) Or EOF(FromUnit))
                DataToWrite = LineInput(FromUnit)
                DataToWrite = DataToWrite.Trim
                PrintLine(ToUnit, DataToWrite)  ' Write the file header and data
            Loop

            ' Reaching the end of the file means no section 20 was found, so a new section is
            ' appended. A blank separator line is written first when the last line read was not
            ' empty.
            If EOF(FromUnit) Then
                If Not String.IsNullOrEmpty(DataToWrite) Then
                    PrintLine(ToUnit, " ")
                End If
                PrintLine(ToUnit, DatabaseObj(1).GetDBSectionHeader(20, False))
                ' The new section holds only the inserted range, so a range of 2..4 gives "Number=
                ' 3".
                PrintLine(ToUnit, "Number= " & ToSTR(EndIndex - StartIndex + 1))
            Else
                ' Reads the section's "Number" line. Any failure jumps to Read_Error, and the
                ' original file is not replaced.
                READMOD.ReadNumberOfItems(FromUnit, "Number", Num, ErrorCode, False)     ' Get the number of fitting
                If ErrorCode <> 0 Then GoTo Read_Error

                ' The existing count plus the size of the range, so Num 5 with a range of 3..4
                ' writes "Number= 7".
                PrintLine(ToUnit, "Number= " & ToSTR(Num + (EndIndex - StartIndex) + 1))   ' Write the new number of fittings
                ' Exactly Num item lines are copied, so the new items land right after the old
                ' ones and before whatever follows the section.
                For i = 1 To Num
                    DataToWrite = LineInput(FromUnit)
                    PrintLine(ToUnit, DataToWrite.Trim)  ' Write the original data
                Next

            End If

            For i = StartIndex To EndIndex
                AddLoss = AddLossMgr.AddLossItem(i)
                ' Tags the item with the target database before BuildData turns it into a line.
                AddLoss.DBSourceNum = DBIndex
                PrintLine(ToUnit, AddLoss.BuildData)  ' Write the new data
                AddLoss = Nothing
            Next

            ' Copies the remaining sections unchanged apart from trimming.
            Do While Not EOF(FromUnit)     ' Read all the rest data
                DataToWrite = LineInput(FromUnit)
                PrintLine(ToUnit, DataToWrite.Trim)
            Loop

            FileClose(ToUnit)
            FileClose(FromUnit)
            ' Both handles are closed before the copy, so the temporary file is complete when it
            ' overwrites the database file.
            FileCopy(TempFileName, DatabaseObj(DBIndex).FileName)  ' Copy the new file to old file
            Kill(TempFileName)
            BackupFile(CPathObj.pathtypeEnum.pathtypeUserData)

            Return

' Reached only through the GoTo on a nonzero ErrorCode. It closes both files, leaves the database
' file as it was, rebuilds the indexes and shows a message.
Read_Error:
            FileClose(ToUnit)
            FileClose(FromUnit)

            RebuildIndexes()

            Cursor.Current = Cursors.Default
            msg = "Error adding fitting loss to database:" & vbCrLf & vbCrLf
            msg += ErrorToString(Err.Number)
            ShowMessage(msg, MessageBoxButtons.OK, MessageBoxIcon.Error, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)

        Catch ex As Exception
            ' Each unit is checked before closing, because the exception may come before FreeFile
            ' has assigned it.
            If ToUnit > 0 Then FileClose(ToUnit)
            If FromUnit > 0 Then FileClose(FromUnit)

            Cursor.Current = Cursors.Default
            msg = "Error adding fitting loss to database:" & vbCrLf & vbCrLf
            msg += ex.Message
            ShowMessage(msg, MessageBoxButtons.OK, MessageBoxIcon.Error, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' Loads the current engineering, cost and energy-cost lists, appends each new entry to the
    ''' list for its category, and passes the combined lists to WriteDatabaseLib. The lists are
    ''' 1-based, and each ReDim Preserve grows one by a single slot. Engineering databases are
    ''' loaded with the Internal source type and energy-cost databases with LocalUser.
    ''' </summary>
    Friend Sub AddFilesToDatabaseLib(ByRef NumNewDatabases As Integer, ByRef NewDBFileName() As String,
                                 ByRef NewDBDescription() As String, ByRef NewDBType() As dbcategoryEnum,
                                 ByRef NewDBEngLinkFilename() As String, ByRef NewDBEngLinkDesc() As String)
        ' *********************************************************************************************************
        ' AddFilesToDatabaseLib

        ' This routine takes the list of all the new databases supplied from a browse, and
        ' adds them to the Global Variables. Then calls WriteDatabaseLib to make the change
        ' permanent.
        ' *********************************************************************************************************

        Dim NumCostDB As Integer
        Dim CDBFileName() As String
        Dim CDBDescription() As String
        Dim CDBType() As dbcategoryEnum
        Dim CDBEngLinkFilename() As String
        Dim CDBEngLinkDesc() As String
        Dim CDBSourceType() As CDatabaseObject.dbsourcetypeEnum

        Dim NumEnergyCostDBs As Integer
        Dim ECDBFileName() As String
        Dim ECDBDescription() As String
        Dim ECDBSourceType() As CDatabaseObject.dbsourcetypeEnum

        Dim NumEngDB As Integer
        Dim DBFileName() As String
        Dim DBDescription() As String
        Dim DBSourceType() As CDatabaseObject.dbsourcetypeEnum
        Dim DBUseControlFlag() As Boolean

        Dim i As Integer

        ' load existing databases
        LoadAvailableEngDBs(CDatabaseObject.dbsourcetypeEnum.dbsourcetypeInternal, NumEngDB, DBFileName, DBDescription,
                            DBSourceType, DBUseControlFlag)
        LoadAvailableCostDBs(NumCostDB, CDBFileName, CDBType, CDBDescription, CDBEngLinkFilename,
                         CDBEngLinkDesc, CDBSourceType)
        LoadAvailableEnergyCostDBs(CDatabaseObject.dbsourcetypeEnum.dbsourcetypeLocalUser, NumEnergyCostDBs,
                                   ECDBFileName, ECDBDescription, ECDBSourceType)

        ' add new databases to lists
        For i = 1 To NumNewDatabases
            If NewDBType(i) = dbcategoryEnum.dbcategoryEngineering Then
                ' add it to the available engineering databases
                NumEngDB += 1
                ReDim Preserve DBFileName(NumEngDB) ' Create a new entry
                ReDim Preserve DBDescription(NumEngDB)
                ReDim Preserve DBSourceType(NumEngDB)
                ReDim Preserve DBUseControlFlag(NumEngDB)

                DBFileName(NumEngDB) = NewDBFileName(i) ' Set the new data
                DBDescription(NumEngDB) = NewDBDescription(i)
                ' Every entry added here is marked as a network-user database. New engineering
                ' entries also get a False use-control flag.
                DBSourceType(NumEngDB) = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeNetworkUser
                DBUseControlFlag(NumEngDB) = False
            ElseIf NewDBType(i) = dbcategoryEnum.dbcategoryEnergyCost Then
                ' add it to the available energy cost databases
                NumEnergyCostDBs += 1
                ReDim Preserve ECDBFileName(NumEnergyCostDBs) ' Create a new entry
                ReDim Preserve ECDBDescription(NumEnergyCostDBs)
                ReDim Preserve ECDBSourceType(NumEnergyCostDBs)

                ECDBFileName(NumEnergyCostDBs) = NewDBFileName(i) ' Set the new data
                ECDBDescription(NumEnergyCostDBs) = NewDBDescription(i)
                ECDBSourceType(NumEnergyCostDBs) = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeNetworkUser
            Else
                ' add it to the available cost databases
                NumCostDB += 1
                ReDim Preserve CDBFileName(NumCostDB) ' Create a new entry
                ReDim Preserve CDBType(NumCostDB)
                ReDim Preserve CDBDescription(NumCostDB)
                ReDim Preserve CDBEngLinkFilename(NumCostDB)
                ReDim Preserve CDBEngLinkDesc(NumCostDB)
                ReDim Preserve CDBSourceType(NumCostDB)

                CDBFileName(NumCostDB) = NewDBFileName(i) ' Set the new data
                CDBType(NumCostDB) = NewDBType(i)
                CDBDescription(NumCostDB) = NewDBDescription(i)
                CDBEngLinkFilename(NumCostDB) = NewDBEngLinkFilename(i)
                CDBEngLinkDesc(NumCostDB) = NewDBEngLinkDesc(i)
                CDBSourceType(NumCostDB) = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeNetworkUser
            End If
        Next i

        ' write databases to database.lib
        WriteDatabaseLib(NumEngDB, DBFileName, DBSourceType, NumCostDB, CDBFileName, CDBEngLinkFilename,
                         CDBEngLinkDesc, CDBSourceType, NumEnergyCostDBs, ECDBFileName, ECDBSourceType)

    End Sub

    ''' <summary>
    ''' Copies lines up to the section 20 header, writes the count minus one, and copies each item
    ''' whose second comma-separated field differs from IDToDelete. It then copies the rest of the
    ''' file and replaces the original. For example, "Number= 4" with one matching line leaves three
    ''' lines under "Number= 3".
    ''' </summary>
    Friend Sub DelCstmAddLoss(ByRef DBIndex As Integer, ByRef IDToDelete As Integer)
        ' *************************************************************************************
        '   DelCstmAddLoss
        '   Deletes the additional loss definition from the user defined database
        ' *************************************************************************************

        Dim NumFittings As Integer
        Dim i As Integer
        Dim Index As Integer
        Dim ErrorCode As Integer
        Dim FromUnit As Integer
        Dim TempFileName As String
        Dim ToUnit As Integer
        Dim DataToWrite As String
        Dim FittingID As Integer
        Dim sep As sepTypeEnum = sepTypeEnum.SepTypeComma
        Dim StartPos As Integer

        TempFileName = GetTempFileName(CPathObj.pathtypeEnum.pathtypeUserData)  ' Create temporary file adjust file
        ToUnit = FreeFile()
        FileOpen(ToUnit, TempFileName, OpenMode.Output)
        FromUnit = FreeFile()
        FileOpen(FromUnit, DatabaseObj(DBIndex).FileName, OpenMode.Input, , OpenShare.Shared)

        DataToWrite = ""
        ' The line is trimmed before the comparison, and Option Compare Text makes the match
        ' ignore case.
        Do While Not (DataToWrite = DatabaseObj(1).GetDBSectionHeader(20, False) Or EOF(FromUnit))
            DataToWrite = LineInput(FromUnit)
            DataToWrite = DataToWrite.Trim
            PrintLine(ToUnit, DataToWrite)  ' Write the file header and data
        Loop

        ' A missing section sends control to Read_Error, so the database file is not rewritten.
        If EOF(FromUnit) Then GoTo Read_Error   ' Value not found, the end of file is reached

        ReadNumberOfItems(FromUnit, "Number", NumFittings, ErrorCode, False)
        If ErrorCode <> 0 Then GoTo Read_Error
        ' The count is lowered by exactly one before the items are scanned.
        PrintLine(ToUnit, "Number= " & ToSTR(NumFittings - 1)) ' Write the new number
        For i = 1 To NumFittings       ' Search the item to delete
            DataToWrite = LineInput(FromUnit)
            StartPos = 1
            ' The first field is read only to move StartPos forward. The second field is the
            ' fitting ID that is compared.
            GetIntegerData(DataToWrite, StartPos, sep, Index, ErrorCode)
            GetIntegerData(DataToWrite, StartPos, sep, FittingID, ErrorCode)
            If FittingID <> IDToDelete Then
                PrintLine(ToUnit, DataToWrite.Trim)  ' Write the original data
            End If
        Next

        ' Copy the data file
        Do While Not EOF(FromUnit)
            DataToWrite = LineInput(FromUnit)
            PrintLine(ToUnit, DataToWrite.Trim)
        Loop

        FileClose(ToUnit)
        FileClose(FromUnit)
        FileCopy(TempFileName, DatabaseObj(DBIndex).FileName)  ' Copy the new file to old file
        Kill(TempFileName)
        BackupFile(CPathObj.pathtypeEnum.pathtypeUserData)
        Exit Sub

' Closes both files without replacing the database file. Outside EXE_Mode it halts at Stop; no
' message is shown.
Read_Error:
        FileClose(ToUnit)
        FileClose(FromUnit)

        If EXE_Mode = False Then Stop
    End Sub

    ''' <summary>
    ''' Adds engineering databases whose source is LocalUser or NetworkUser. ItemType 0 adds all of
    ''' them. Any other ItemType adds those connected for that item, plus unconnected LocalUser ones
    ''' when ForceLocalUser is set. Each entry stores DBIndex as its value, so a selection maps back
    ''' to DatabaseObj.
    ''' </summary>
    Friend Sub LoadUserEngDBCombo(ByRef LocalCombo As AFTComboBox, ByRef ItemType As Integer,
                              ByRef ForceLocalUser As Boolean)
        ' Loads a combo
        ' ItemType = 0 or any item type not listed

        Dim DBIndex As Integer

        With LocalCombo
            .BindStart()
            For DBIndex = 1 To NumDatabases
                If (DatabaseObj(DBIndex).DBCategory = dbcategoryEnum.dbcategoryEngineering) _
            And (((DatabaseObj(DBIndex).DBSourceType = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeLocalUser) _
            Or (DatabaseObj(DBIndex).DBSourceType = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeNetworkUser))) Then
                    ' If forcing the list to include local databases
                    If ItemType = 0 Then
                        .AFTListAdd(DatabaseObj(DBIndex).Description, DBIndex)
                    Else
                        ' Is the database software configured for this item
                        If DatabaseObj(DBIndex).IsDBFieldConnected(ItemType) Then
                            .AFTListAdd(DatabaseObj(DBIndex).Description, DBIndex)
                        Else
                            ' An unconnected NetworkUser database is never added, even when
                            ' ForceLocalUser is set.
                            If (ForceLocalUser And (DatabaseObj(DBIndex).DBSourceType = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeLocalUser)) Then
                                .AFTListAdd(DatabaseObj(DBIndex).Description, DBIndex)
                            End If
                        End If
                    End If
                End If
            Next DBIndex
            .BindEnd()
        End With

    End Sub

    ''' <summary>
    ''' Applies the same filtering as LoadUserEngDBCombo, but to energy-cost databases.
    ''' </summary>
    Friend Sub LoadUserEnergyCostDBCombo(ByRef LocalCombo As AFTComboBox, ByRef ItemType As Integer,
                                     ByRef ForceLocalUser As Boolean)
        ' Loads a combo
        ' ItemType = 0 or any item not listed

        Dim DBIndex As Integer

        With LocalCombo
            .BindStart()
            For DBIndex = 1 To NumDatabases
                If (DatabaseObj(DBIndex).DBCategory = dbcategoryEnum.dbcategoryEnergyCost) _
            And (((DatabaseObj(DBIndex).DBSourceType = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeLocalUser) _
            Or (DatabaseObj(DBIndex).DBSourceType = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeNetworkUser))) Then
                    ' If forcing the list to include local databases
                    If ItemType = 0 Then
                        .AFTListAdd(DatabaseObj(DBIndex).Description, DBIndex)

                    Else
                        ' Is the database software configured for this item
                        If DatabaseObj(DBIndex).IsDBFieldConnected(ItemType) Then
                            .AFTListAdd(DatabaseObj(DBIndex).Description, DBIndex)
                        Else
                            If (ForceLocalUser And (DatabaseObj(DBIndex).DBSourceType = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeLocalUser)) Then
                                .AFTListAdd(DatabaseObj(DBIndex).Description, DBIndex)
                            End If
                        End If
                    End If
                End If
            Next DBIndex
            .BindEnd()
        End With

    End Sub

    ''' <summary>
    ''' Reads one section's "Number" count and up to that many item lines into FillDataLine. It
    ''' builds a display name for each line in DataLineName and can add each name to TargetList.
    ''' ListErrFlag is 0 on success and 1 on a read failure.
    ''' </summary>
    Friend Sub ListDBSectionItems(ByRef TargetList As AFTCheckedListBox, ByRef SourceFileName As String, ByVal SourceFileNum As Integer, ByRef SectionType As Integer, ByRef ComponentType As Integer, ByRef NumberOfItems As Integer, ByRef FillDataLine() As String, ByRef DataLineName() As String, ByRef ListErrFlag As Integer, Optional ByRef LoadList As Boolean = True)
        ' *********************************************************************************
        '   ListDBSectionItems

        '   SourceFileName is used when SourceFileNum = 0
        '   If SourceFileNum = 0 then
        '       get file number and open file
        '       Find Header
        '           if not found, exit with no Items in list
        '   Else
        '       use the open file

        ' ComponentType is used to get the custom header when SectionType = 2

        Dim i As Integer
        Dim SrcUnit As Integer
        Dim ErrorCode As Integer
        Dim Index As Integer
        Dim LineItemName As String
        Dim StartPos As Integer
        Dim Custom As CAddLoss
        Dim DBHeader As String

        If LoadList = True Then
            ' Start the list
            With TargetList
                ' BindStart and BindEnd run with nothing between them, and the items are added
                ' later in the loop. When LoadList is True, the final NumberOfItems is read back
                ' from the list's count.
                .BindStart()
                .BindEnd()
            End With
        End If

        NumberOfItems = 0 ' Current number in file

        ' With file number 0, the file is opened here and searched for the header. Otherwise the
        ' caller's open file is read from its current position and is never closed here.
        If SourceFileNum = 0 Then
            SrcUnit = FreeFile()

            FileOpen(SrcUnit, SourceFileName, OpenMode.Input, , OpenShare.Shared)

            If SectionType = 2 Then
                ' Section type 2 takes its header from the junction type's custom header for
                ' ComponentType. Every other type uses the standard section header.
                DBHeader = AllJctTypeObj.GetCustomHeader(ComponentType)
            Else
                DBHeader = DatabaseObj(1).GetDBSectionHeader(SectionType, False)
            End If

            FindHeading(SrcUnit, DBHeader, ErrorCode, False, False)
            If ErrorCode <> 0 Then GoTo Read_Error
        Else
            SrcUnit = SourceFileNum
        End If

        ReadNumberOfItems(SrcUnit, "Number", NumberOfItems, ErrorCode, False)
        If ErrorCode <> 0 Then GoTo Read_Error

        ' Both arrays are sized 0..NumberOfItems with index 0 unused. Slots after an early exit
        ' keep no value.
        ReDim FillDataLine(NumberOfItems)
        ReDim DataLineName(NumberOfItems)

        For i = 1 To NumberOfItems       ' Read the items
            FillDataLine(i) = LineInput(SrcUnit)

            ' An empty or whitespace line, or a line starting with "[" (the next section), ends
            ' reading early. The whitespace test runs first, so Substring never sees an empty
            ' string.
            If String.IsNullOrWhiteSpace(FillDataLine(i)) OrElse FillDataLine(i).Substring(0, 1) = "[" Then
                Exit For    'EOF
            End If

            ' Each section type parses its own line layout. Section types not listed here leave
            ' DataLineName(i) with no value.
            Select Case SectionType
                ' The display name is the first comma-separated field.
                Case 1, 2, 19 'material, fitting or sitingCriteria
                    StartPos = 1
                    GetStringData(FillDataLine(i), StartPos, sepTypeEnum.SepTypeComma, DataLineName(i), ErrorCode, True)

                ' The first field, an index, is skipped. The name is followed by the diameter and
                ' the bend type, and an empty field reads as "All Sizes" or "All Types". For
                ' example, name "Long", no diameter and type "90" give "Long, All Sizes, 90".
                Case 3 'bend
                    StartPos = 1
                    GetIntegerData(FillDataLine(i), StartPos, sepTypeEnum.SepTypeComma, Index, ErrorCode)
                    GetStringData(FillDataLine(i), StartPos, sepTypeEnum.SepTypeComma, DataLineName(i), ErrorCode, True)
                    'diameter
                    GetStringData(FillDataLine(i), StartPos, sepTypeEnum.SepTypeComma, LineItemName, ErrorCode, True)
                    If String.IsNullOrEmpty(LineItemName) Then
                        DataLineName(i) &= ", All Sizes"
                    Else
                        DataLineName(i) &= ", " & LineItemName
                    End If
                    'bendtype
                    GetStringData(FillDataLine(i), StartPos, sepTypeEnum.SepTypeComma, LineItemName, ErrorCode, True)
                    If String.IsNullOrEmpty(LineItemName) Then
                        DataLineName(i) &= ", All Types"
                    Else
                        DataLineName(i) &= ", " & LineItemName
                    End If

                ' Additional-loss lines are parsed by CAddLoss, which supplies the display name.
                Case 20
                    Custom = New CAddLoss()
                    StartPos = 1 'start of line
                    Custom.ParseData(FillDataLine(i), StartPos)
                    DataLineName(i) = Custom.GetDisplayName(1, False)

            End Select

            If LoadList = True Then
                With TargetList
                    ' The item's value is i, the index into FillDataLine and DataLineName.
                    .AFTListAdd(DataLineName(i), i)
                End With
            End If
        Next

        If SourceFileNum = 0 Then
            'close the file
            FileClose(SrcUnit)
        End If

        Custom = Nothing

        'Get number in list
        If LoadList = True Then
            NumberOfItems = TargetList.AFTList.Count
        Else
            NumberOfItems = i - 1
        End If
        ListErrFlag = 0

        Exit Sub

' Closes the file only when it was opened here, then reports zero items with ListErrFlag set to 1.
Read_Error:
        If SourceFileNum = 0 Then
            FileClose(SrcUnit)
        End If
        ListErrFlag = 1
        NumberOfItems = 0
        Custom = Nothing
        Exit Sub

    End Sub

End Module
