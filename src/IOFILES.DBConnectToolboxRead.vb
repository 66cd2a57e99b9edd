' Reads sections of the project input into shared program state through GetInputLine, which
' returns a value count and the text for each keyed line. DBConnectRead matches each listed
' database against the ones already loaded and the material databases, searches the configured
' directories for unknown ones, appends results to DatabaseObj, and reports databases it added or
' could not connect. ToolboxPrefRead rebuilds the ToolboxData positions, icons, rotations and
' colors. ArrangeWorkspaceToolbox turns those positions into the order of the workspace tool
' strip, so positions read from the file show on screen only after it runs. AddLossRead does
' nothing.
Option Compare Text
Option Strict Off
Option Explicit On

Partial Module IOFILES


    ''' <summary>
    ''' A missing count line or DatabaseN line ends the routine early only when AllRequired is
    ''' nonzero. An early exit skips everything after the loop: the added-databases report, the
    ''' array trim and the material handling check.
    ''' </summary>
    Public Sub DBConnectRead(ByRef AllRequired As Integer, ByRef ErrLocation As String)
        'This subroutine reads the database connection information for the database objects for the active scenario and checks
        'that it is available.  When it is not available, it tries to connect to it.
        Dim Temp As String
        Dim DBInputName As String
        Dim DBFullName As String = Nothing
        Dim TmpNumber As Integer
        Dim a As Integer
        Dim DatabaseConnected As Boolean
        Dim FoundDatabase As Integer
        Dim DirNum As Integer
        Dim FirstDirNum As Integer
        Dim Index As Integer
        Dim sMsg As New System.Text.StringBuilder

        ' In EXE_Mode a failing statement is skipped instead of raising an error. A failed parse
        ' or a missing array slot then leaves its variables unchanged, and the loop goes on to the
        ' next database.
        If EXE_Mode Then On Error Resume Next

        TmpNumber = 0

        ErrLocation = ""

        Dim AddedDBFileNames() As String = Nothing
        Dim AddedDBDesc() As String = Nothing
        Dim AddedDBCategory() As CDatabaseObject.dbcategoryEnum = Nothing
        Dim AddedDBMCCostParentDBFileName() As String = Nothing
        Dim AddedDBMCCostParentDBDesc() As String = Nothing
        Dim NumDBAdded As Integer = 0

        CUSTOM.SetStaticDatabases()
        ' NumStaticDatabases records how many entries SetStaticDatabases left in DatabaseObj. The
        ' trim after the loop compares against this count plus the listed count.
        NumStaticDatabases = NumDatabases

        Dim NumDBMaterials As Integer
        Dim DBMaterialsDesc() As String = Nothing
        Dim DBMaterialsFileName() As String = Nothing
        Dim DBMaterialsDBSourceType() As CDatabaseObject.dbsourcetypeEnum = Nothing
        Dim AddMaterialDBEnabled() As Boolean = Nothing
        ' The material description and file name arrays filled here are searched from index 1 to
        ' NumDBMaterials by the lookup inside the loop.
        CUSTOM.FindMaterialDBs(NumDBMaterials, DBMaterialsFileName, DBMaterialsDesc, DBMaterialsDBSourceType, AddMaterialDBEnabled)

        Dim ScreenCursor As System.Windows.Forms.Cursor

        ' TmpNumber comes back as the number of values found for the key, so zero means the line
        ' is absent. When the line is present, Temp holds how many databases the project lists.
        GetInputLine("Number of Databases", TmpNumber, Temp, ErrLocation)

        If TmpNumber = 0 And AllRequired Then Exit Sub

        Dim Report As InfoForm
        If TmpNumber > 0 Then
            DirNum = CInteger(Temp)
            ' Grows DatabaseObj so that every listed database can be appended after the existing
            ' entries. Each pass of the loop appends at most one entry. For example, 3 static
            ' entries and 4 listed databases give an upper bound of 7. Preserve keeps the static
            ' entries.
            ReDim Preserve DatabaseObj(DirNum + NumDatabases)
        End If

        Dim ProjectDatabase As CDatabaseObject = Nothing
        ' If the count line was absent, DirNum stays 0 and no database lines are read.
        For a = 1 To DirNum
            ProjectDatabase = Nothing
            DBInputName = "Database" & ToSTR(a)
            GetInputLine(DBInputName, TmpNumber, Temp, ErrLocation)

            If TmpNumber = 0 And AllRequired Then Exit Sub

            If TmpNumber > 0 Then
                ProjectDatabase = New CDatabaseObject
                ' ProjectDatabase is parsed only to read its description, category and file name.
                ' The entry actually stored in DatabaseObj is always a fresh object parsed from
                ' the same text.
                ProjectDatabase.ParseDBInfo(Temp)

                'Checks to see if the same database is listed twice in the project file.  This code replaces the
                'old database with database listed in project file.  If not the same database check to see if
                'a staic database.  If static, get primary filename needed to connect.
                DatabaseConnected = True
                ' After either lookup below, FoundDatabase holds an index into DatabaseObj. A
                ' value of 0 means the description was found neither among the loaded databases
                ' nor among the material databases.
                FoundDatabase = 0

                ' Matching is by description only, and Option Compare Text makes the comparison
                ' case-insensitive.
                For Index = 1 To NumDatabases
                    If ProjectDatabase.Description = DatabaseObj(Index).Description Then
                        FoundDatabase = Index
                        Exit For
                    End If
                Next Index

                If FoundDatabase > 0 Then
                    ' Re-parses the existing entry in place while keeping its current file name,
                    ' so a repeated description does not take a second slot.
                    DatabaseObj(FoundDatabase).ParseDBInfo(Temp, DatabaseObj(FoundDatabase).FileName)
                Else
                    For Index = 1 To NumDBMaterials
                        If ProjectDatabase.Description = DBMaterialsDesc(Index) Then
                            FoundDatabase = Index
                            Exit For
                        End If
                    Next Index

                    If FoundDatabase > 0 Then
                        NumDatabases = NumDatabases + 1

                        DatabaseObj(NumDatabases) = New CDatabaseObject
                        DatabaseObj(NumDatabases).ParseDBInfo(Temp, DBMaterialsFileName(FoundDatabase))
                        ' Pointing FoundDatabase at the new slot makes the unknown-database branch
                        ' below skip this entry.
                        FoundDatabase = NumDatabases

                    End If

                End If

                If FoundDatabase = 0 Then
                    ' Reached only for descriptions that are neither loaded nor material
                    ' databases. An unknown non-KBase database triggers a directory search. KBase
                    ' databases, and databases DBExists already knows, are resolved in the Else
                    ' branch instead.
                    If Not DBExists(ProjectDatabase.Description) And ProjectDatabase.DBCategory <> CDatabaseObject.dbcategoryEnum.dbcategoryKBase Then


                        'Assume the project specific database directory is not used.
                        DatabaseConnected = False
                        ' Slot 0 of DatabaseLocations holds the project's own directory. The
                        ' search includes slot 0 only when a project path is set; otherwise it
                        ' starts at 1.
                        FirstDirNum = 1
                        If Not EmptyString(ProjectPathName) Then
                            ReDim Preserve GeneralPref.DatabaseLocations(GeneralPref.NumDatabaseLocations)
                            GeneralPref.DatabaseLocations(0) = GetDir(ProjectPathName)
                            FirstDirNum = 0
                        End If

                        ' The first directory that holds the file wins. DBFullName keeps the last
                        ' path tried, but it is used only when a file was actually found.
                        For tmpDirNum = FirstDirNum To GeneralPref.NumDatabaseLocations
                            If Not GeneralPref.DatabaseLocations(tmpDirNum) Is Nothing Then
                                DBFullName = GeneralPref.DatabaseLocations(tmpDirNum) & "\" & ProjectDatabase.FileName
                                If FileExists(DBFullName) Then
                                    DatabaseConnected = True
                                    Exit For
                                End If
                            End If
                        Next tmpDirNum

                        ' A found database is both appended to DatabaseObj and recorded in the
                        ' 1-based Added arrays. Those arrays go to AddFilesToDatabaseLib and the
                        ' report after the loop.
                        If DatabaseConnected Then
                            'Add database to added database list.
                            NumDBAdded = NumDBAdded + 1
                            ReDim Preserve AddedDBFileNames(NumDBAdded)
                            ReDim Preserve AddedDBDesc(NumDBAdded)
                            ReDim Preserve AddedDBCategory(NumDBAdded)
                            ReDim Preserve AddedDBMCCostParentDBFileName(NumDBAdded)
                            ReDim Preserve AddedDBMCCostParentDBDesc(NumDBAdded)

                            AddedDBFileNames(NumDBAdded) = DBFullName
                            AddedDBDesc(NumDBAdded) = ProjectDatabase.Description
                            If ProjectDatabase.DBCategory = CDatabaseObject.dbcategoryEnum.dbcategoryEngineering Then
                                AddedDBCategory(NumDBAdded) = CDatabaseObject.dbcategoryEnum.dbcategoryEngineering


                            ElseIf ProjectDatabase.DBCategory = CDatabaseObject.dbcategoryEnum.dbcategoryEnergyCost Then
                                AddedDBCategory(NumDBAdded) = CDatabaseObject.dbcategoryEnum.dbcategoryEnergyCost


                            Else
                                ' For categories other than engineering and energy cost, a path
                                ' containing .mcd marks the database as means cost data, and any
                                ' other path marks it as cost. Only these two categories record
                                ' the parent database file name and description.
                                If DBFullName.IndexOf(".mcd") <> -1 Then
                                    AddedDBCategory(NumDBAdded) = CDatabaseObject.dbcategoryEnum.dbcategoryMeansCostData
                                Else
                                    AddedDBCategory(NumDBAdded) = CDatabaseObject.dbcategoryEnum.dbcategoryCost

                                End If
                                AddedDBMCCostParentDBFileName(NumDBAdded) = ProjectDatabase.DBParentFileName
                                AddedDBMCCostParentDBDesc(NumDBAdded) = ProjectDatabase.DBParentDesc
                            End If


                            NumDatabases = NumDatabases + 1

                            DatabaseObj(NumDatabases) = New CDatabaseObject
                            DatabaseObj(NumDatabases).ParseDBInfo(Temp, DBFullName)

                        Else
                            sMsg.Clear()
                            sMsg.Append(ProjectDatabase.Description)
                            sMsg.Append(" - is not an available database.")
                            sMsg.AppendLine(" Could not connect to database.")
                            ' The hint about setting a user default is added only when the project
                            ' name, upper-cased, equals UNTITLED.
                            If ToUpperAFT((ProjectName)) = "UNTITLED" Then
                                sMsg.AppendLine()
                                sMsg.Append("To eliminate this warning message")
                                sMsg.Append(" set a new User Default on the Available Databases Tab in Database Manager window.")
                            End If

                            ShowMessage(sMsg.ToString, 0, 64)
                        End If


                    Else
                        ' A KBase database takes the active scenario's output file path. When the
                        ' scenario's KBase file name differs from the listed one, that path is
                        ' still used, but it becomes None if no file exists there.
                        If ProjectDatabase.DBCategory = CDatabaseObject.dbcategoryEnum.dbcategoryKBase Then


                            'Get scenario specific KBase file.
                            If ScenarioMgr.Scenario(ScenarioMgr.CurrentNumber).KBaseOutputFileName = ProjectDatabase.FileName Then
                                DBFullName = ScenarioMgr.Scenario(ScenarioMgr.CurrentNumber).KBaseOutputFileNameFullPath
                            Else

                                DBFullName = ScenarioMgr.Scenario(ScenarioMgr.CurrentNumber).KBaseOutputFileNameFullPath

                                If Not FileExists(DBFullName) Then DBFullName = "None"
                            End If

                        Else
                            ' Known non-KBase databases get their file name from their
                            ' description.
                            DBFullName = GetDBFileName(ProjectDatabase.Description)
                        End If

                        NumDatabases = NumDatabases + 1

                        DatabaseObj(NumDatabases) = New CDatabaseObject

                        DatabaseObj(NumDatabases).ParseDBInfo(Temp, DBFullName)

                        'Make sure engineering cost databases are connected to active engineering database.
                        If DatabaseObj(NumDatabases).DBCategory = CDatabaseObject.dbcategoryEnum.dbcategoryCost And DatabaseObj(NumDatabases).DBParentFileName = "None" Then
                            sMsg.Clear()
                            sMsg.AppendLine("Could not connect to database.")
                            sMsg.AppendLine()
                            sMsg.Append(ProjectDatabase.Description).AppendLine(" cost database does not have an available engineering database.")
                            sMsg.AppendLine("It was looking for the following database description.")
                            sMsg.Append(" "c, 10).AppendLine(DatabaseObj(NumDatabases).DBParentDesc)
                            If ToUpperAFT((ProjectName)) = "UNTITLED" Then
                                sMsg.AppendLine()
                                sMsg.Append("To eliminate this warning message")
                                sMsg.Append(" set a new User Default on the Available Databases Tab in Database Manager window.")
                            End If

                            ShowMessage(sMsg.ToString, 0, 64)
                            DatabaseObj(NumDatabases) = Nothing
                            NumDatabases = NumDatabases - 1
                        End If
                    End If

                End If

            End If
        Next a

        ' The library update and the report run only when the directory search added at least one
        ' database.
        If NumDBAdded > 0 Then
            AddFilesToDatabaseLib(NumDBAdded, AddedDBFileNames, AddedDBDesc, AddedDBCategory, AddedDBMCCostParentDBFileName, AddedDBMCCostParentDBDesc)

            'Change cursor to default
            ScreenCursor = System.Windows.Forms.Cursor.Current
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Report = New InfoForm
            With Report
                .Text = "Databases Added"
                .LBL_Header.Text = "The following databases have been added:"
                If .HelpTopic = 0 Then .HelpTopic = 511
                If .LST_Info.Items.Count > 0 Then .LST_Info.AFTListAdd(" ")
                .LST_Info.BindStart()
                .LST_Info.AFTListAdd("These databases were not found in your available database list and were added.")
                .LST_Info.AFTListAdd("Choose Database Manager from the Database menu to add, remove or modify ")
                .LST_Info.AFTListAdd("available or connected databases.")
                .LST_Info.AFTListAdd(" ")
                For a = 1 To NumDBAdded
                    .LST_Info.AFTListAdd(AddedDBDesc(a) & " (" & AddedDBFileNames(a) & ")")
                Next
                .LST_Info.BindEnd()
                .ShowData(0, 0, True)
            End With
            ' In batch mode the report is built but never shown. It is disposed either way.
            If BatchMode = False Then Report.ShowDialog()
            Report.Dispose()

        End If

        ' Shrinks DatabaseObj to the entries actually filled. For example, 2 static plus 3 listed
        ' databases with one duplicate give NumDatabases 4, so the upper bound drops from 5 to 4.
        If NumDatabases < DirNum + NumStaticDatabases Then
            ReDim Preserve DatabaseObj(NumDatabases)
        End If

        FoundDatabase = 0
        For a = 1 To NumDatabases
            If DatabaseObj(a).DBSourceType = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeMaterialHandling Then
                FoundDatabase = a
                Exit For
            End If
        Next a

        ' SetPipeMaterialDBConnect runs only when no connected entry has the material handling
        ' source type.
        If FoundDatabase = 0 Then
            SetPipeMaterialDBConnect(NumDBMaterials)
        End If

        ProjectDatabase = Nothing

    End Sub

    ''' <summary>
    ''' Position encodes each tool's state. A positive value is the tool's slot among used tools, a
    ''' negative value is minus its slot among unused tools, and 0 marks a tool the file never
    ''' places. Every failure jumps to ERRDefaults, which loads defaults and sets ErrLocation;
    ''' success leaves ErrLocation empty.
    ''' </summary>
    Public Sub ToolboxPrefRead(ByRef AllRequired As Integer, ByRef ErrLocation As String)
        'Reads the tools used and not used for the toolbox and toolbox defaults.

        Dim JctCounter As Integer
        Dim Temp As String
        Dim NumIcons As Integer
        Dim TmpNumber As Integer
        Dim TypeArray() As Integer
        Dim JctNumber As Integer
        Dim DoneParsing As Integer
        Dim sepType As Integer
        Dim NumIconsUsed As Integer
        Dim NumNotUsedIcons As Integer
        Dim TempNotUsed(29) As Integer

        sepType = sepTypeEnum.sepspace
        NumIcons = 0

        ErrLocation = ""

        ' When ViewerVersion is set, the toolbox lines are not read and ToolboxData keeps its
        ' current values.
        If ViewerVersion Then Exit Sub

        'Toolbox
        For JctCounter = 1 To 29
            ' Tools with a nonzero AFTPosition get -999 so the final loop can place any tool that
            ' neither list names. Tools with AFTPosition zero get 0, and both list parses skip
            ' them.
            With COMPDATA.ToolboxData(JctCounter)
                If .AFTPosition Then
                    .Position = -999
                Else
                    .Position = 0
                End If
            End With
        Next

        GetInputLine("NumberOfToolsUsed", NumIcons, Temp, ErrLocation)

        ' A missing count line is fatal only with AllRequired. A zero count, or a missing
        ' ToolsUsed line, always falls back to defaults.
        If NumIcons = 0 And AllRequired Then GoTo ERRDefaults

        If NumIcons > 0 Then
            NumIconsUsed = CInteger(Temp)
        End If

        If NumIconsUsed = 0 Then
            GoTo ERRDefaults
        End If
        GetInputLine("ToolsUsed", NumIcons, Temp, ErrLocation)

        If NumIcons = 0 Then
            GoTo ERRDefaults
        End If

        If NumIcons > 0 Then
            ' TypeArray maps each list slot to its tool number. The icon, rotation and color lines
            ' that follow are therefore read in the same order as ToolsUsed.
            ReDim TypeArray(NumIconsUsed)

            DoneParsing = 0
            TmpNumber = 1

            For JctCounter = 1 To NumIconsUsed
                ' TmpNumber and DoneParsing are reset before each line because the same variables
                ' are handed to every GetIntegerData call for that line.
                GetIntegerData(Temp, TmpNumber, sepType, JctNumber, DoneParsing)
                TypeArray(JctCounter) = JctNumber

                ' For example, ToolsUsed "5 2 9" gives tool 5 Position 1, tool 2 Position 2 and
                ' tool 9 Position 3. A tool whose Position is 0 keeps it.
                If JctNumber > 0 And ToolboxData(JctNumber).Position <> 0 Then
                    ToolboxData(JctNumber).Position = JctCounter
                End If
            Next
        End If

        GetInputLine("ToolIcons", NumIcons, Temp, ErrLocation)

        If NumIcons = 0 And AllRequired Then GoTo ERRDefaults

        If NumIcons > 0 Then
            DoneParsing = 0
            TmpNumber = 1
            For JctCounter = 1 To NumIconsUsed
                GetIntegerData(Temp, TmpNumber, sepType, JctNumber, DoneParsing)
                If JctNumber > 0 Then
                    ' A value of 0 or less keeps the tool's current icon. Otherwise the user
                    ' default and the revert default get the same value.
                    ToolboxData(TypeArray(JctCounter)).UserDefaultIcon = JctNumber
                    ToolboxData(TypeArray(JctCounter)).RevertDefaultIcon = JctNumber
                End If
            Next
        End If

        GetInputLine("ToolIconRotation", NumIcons, Temp, ErrLocation)

        If NumIcons = 0 And AllRequired Then GoTo ERRDefaults

        If NumIcons > 0 Then
            DoneParsing = 0
            TmpNumber = 1
            For JctCounter = 1 To NumIconsUsed
                GetIntegerData(Temp, TmpNumber, sepType, JctNumber, DoneParsing)
                If JctNumber > 0 Then
                    ToolboxData(TypeArray(JctCounter)).UserDefaultRotation = JctNumber
                    ToolboxData(TypeArray(JctCounter)).RevertDefaultRotation = JctNumber
                End If
            Next
        End If

        GetInputLine("ToolIconColor", NumIcons, Temp, ErrLocation)

        If NumIcons = 0 And AllRequired Then GoTo ERRDefaults

        If NumIcons > 0 Then
            DoneParsing = 0
            TmpNumber = 1
            For JctCounter = 1 To NumIconsUsed
                GetIntegerData(Temp, TmpNumber, sepType, JctNumber, DoneParsing)
                If JctNumber > 0 Then
                    ' Colors are stored as OLE color integers and converted with
                    ' ColorTranslator.FromOle. As with icons, a value of 0 or less leaves the
                    ' color unchanged.
                    ToolboxData(TypeArray(JctCounter)).UserDefaultColor = System.Drawing.ColorTranslator.FromOle(JctNumber)
                    ToolboxData(TypeArray(JctCounter)).RevertDefaultColor = System.Drawing.ColorTranslator.FromOle(JctNumber)
                End If
            Next
        End If

        GetInputLine("NumberOfToolsNotUsed", NumIcons, Temp, ErrLocation)

        If NumIcons = 0 And AllRequired Then GoTo ERRDefaults

        If NumIcons > 0 Then
            NumNotUsedIcons = CInteger(Temp)
        End If

        ' The not-used lines are read only when the count is positive. Their icons and rotations
        ' set only the user defaults, not the revert defaults, and no color line is read for them.
        If NumNotUsedIcons > 0 Then
            GetInputLine("ToolsNotUsed", NumIcons, Temp, ErrLocation)
            If NumIcons = 0 Then GoTo ERRDefaults

            If NumIcons > 0 Then
                ReDim TypeArray(NumNotUsedIcons)
                DoneParsing = 0
                TmpNumber = 1
                For JctCounter = 1 To NumNotUsedIcons
                    GetIntegerData(Temp, TmpNumber, sepType, JctNumber, DoneParsing)
                    TypeArray(JctCounter) = JctNumber
                    If JctNumber > 0 And ToolboxData(JctNumber).Position <> 0 Then
                        ' Unused tools get negative positions in list order; for example, the
                        ' second tool listed gets -2.
                        ToolboxData(JctNumber).Position = -JctCounter
                    End If
                Next
            End If

            GetInputLine("ToolsNotUsedIcons", NumIcons, Temp, ErrLocation)

            If NumIcons = 0 And AllRequired Then GoTo ERRDefaults
            If NumIcons > 0 Then
                DoneParsing = 0
                TmpNumber = 1
                For JctCounter = 1 To NumNotUsedIcons
                    GetIntegerData(Temp, TmpNumber, sepType, JctNumber, DoneParsing)
                    If JctNumber > 0 Then
                        ToolboxData(TypeArray(JctCounter)).UserDefaultIcon = JctNumber
                    End If
                Next
            End If

            GetInputLine("ToolsNotUsedIconRotation", NumIcons, Temp, ErrLocation)

            If NumIcons = 0 And AllRequired Then GoTo ERRDefaults
            If NumIcons > 0 Then
                DoneParsing = 0
                TmpNumber = 1
                For JctCounter = 1 To NumNotUsedIcons
                    GetIntegerData(Temp, TmpNumber, sepType, JctNumber, DoneParsing)
                    If JctNumber > 0 Then
                        ToolboxData(TypeArray(JctCounter)).UserDefaultRotation = JctNumber
                    End If
                Next
            End If
        End If


        GetInputLine("ShowShortcutButton", NumIcons, Temp, ErrLocation)

        If NumIcons = 0 And AllRequired Then GoTo ERRDefaults

        If NumIcons > 0 Then
            DoneParsing = 0
            TmpNumber = 1
            GetIntegerData(Temp, TmpNumber, sepType, JctNumber, DoneParsing)
            ' Both shortcut flags are stored only on tool 1's entry.
            ToolboxData(1).ShowShortcutButton = JctNumber
        End If


        GetInputLine("ShowShortcutLabel", NumIcons, Temp, ErrLocation)

        If NumIcons = 0 And AllRequired Then GoTo ERRDefaults

        If NumIcons > 0 Then
            DoneParsing = 0
            TmpNumber = 1
            GetIntegerData(Temp, TmpNumber, sepType, JctNumber, DoneParsing)
            ToolboxData(1).ShowShortcutLabel = JctNumber
        End If

        'Fix problem where inactive icons can end up not used and not used.
        For JctNumber = 1 To 29
            ' A tool still at -999 or below was named in neither list. It goes after the last used
            ' slot if AFTPosition is positive, and otherwise after the last unused slot. For
            ' example, with 10 used tools it gets Position 11.
            If ToolboxData(JctNumber).Position <= -990 Then
                If ToolboxData(JctNumber).AFTPosition > 0 Then
                    NumIconsUsed = NumIconsUsed + 1
                    ToolboxData(JctNumber).Position = NumIconsUsed
                Else
                    NumNotUsedIcons = NumNotUsedIcons + 1
                    ToolboxData(JctNumber).Position = -NumNotUsedIcons
                End If
            End If
        Next

        ErrLocation = ""
        Exit Sub

' Reached only through the GoTo jumps above. The defaults replace whatever was partly read, and
' ErrLocation tells the caller which section failed.
ERRDefaults:
        'Cannot fix error load defaults.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        ShowMessage("There was an error reading the Toolbox Preferences.", 0, MsgBoxStyle.Critical)
        LoadToolboxPrefDefaults(Color.Empty)

        ErrLocation = "Reading Toolbox Preferences"

    End Sub

    ''' <summary>
    ''' Arranges the toolbox for the workspace screen according to the users preferences and whether or not ArrowViewer is enabled
    ''' </summary>
    Friend Sub ArrangeWorkspaceToolbox()
        ' Buttons are ordered through a SortedList. Placed tools are keyed by Position and all
        ' others by tool number plus 99, so placed tools come first in their chosen order and the
        ' rest follow by tool number. If building a placed button fails, the error is logged and
        ' that button is left out.
        If Not FORMWorkspace.ToolboxInitialized Then FORMWorkspace.initializeToolbox()

        Dim width As Integer = 32

        Dim minHeight As Integer = 0
        Dim maxHeight As Integer = minHeight + width - 1
        Dim height As Integer = 2 * width + 4

        'check if user has designated layout for the toolbox
        '     - for each icon in the user designated layout, place it in backward order that matchs the users preference in the array
        Dim btns As New SortedList(Of Integer, ToolStripButton)

        For JctCounter = 1 To 29
            If IsJctTypeValidForApp(JctCounter) Then

                ' In the viewer build every placed tool is flipped to a negative Position. It is
                ' then keyed after the placed tools and is not made visible below.
                If ViewerVersion Then
                    'disable this toolbox icon
                    If ToolboxData(JctCounter).Position > 0 Then ToolboxData(JctCounter).Position = -ToolboxData(JctCounter).Position
                End If


                'some icons may be toggle buttons and those are assigned from a the input Toolbox icon files.
                With FORMWorkspace.IMG_Toolbox(JctCounter)
                    If ToolboxData(JctCounter).Position > 0 Then
                        Try
                            .Image = JUNCTION.GetJunctionIcon(CType(JctCounter, JunctionTypeEnum), ToolboxData(JctCounter).UserDefaultIcon, ToolboxData(JctCounter).UserDefaultRotation, ToolboxData(JctCounter).UserDefaultColor, False)
                            ' Pixels of this fixed color are drawn transparent on the button
                            ' image.
                            .ImageTransparentColor = Color.FromArgb(255, 174, 201)
                            .Tag = JctCounter
                            .ToolTipText = LanguageObj.GetLangString(LangGroupEnum.langgroupJCT_TYPE, JunctionTypeText(JctCounter))
                            btns.Add(ToolboxData(JctCounter).Position, FORMWorkspace.IMG_Toolbox(JctCounter))
                        Catch ex As Exception
                            WriteLog(ex)
                        End Try
                    Else
                        ' Tools that are not placed are still added to the strip, keyed by tool
                        ' number plus 99 (tool 4 gets key 103), but their visibility is not
                        ' changed here.
                        btns.Add(JctCounter + 99, FORMWorkspace.IMG_Toolbox(JctCounter))

                    End If
                End With


            Else
                btns.Add(JctCounter + 99, FORMWorkspace.IMG_Toolbox(JctCounter))

            End If

        Next

        'destroy all current buttons to begin
        FORMWorkspace.ToolStrip1.Items.Clear()

        ' The strip is rebuilt in this order: the pipe and annotation buttons, then the sorted
        ' tool buttons, then the tooltip label last.
        FORMWorkspace.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {FORMWorkspace.ToolboxPipe, FORMWorkspace.ToolboxAnnotation})
        For Each btn As ToolStripButton In btns.Values
            FORMWorkspace.ToolStrip1.Items.Add(btn)
        Next
        FORMWorkspace.ToolStrip1.Items.Add(FORMWorkspace.TooltipLabel)

        For JctCounter = 1 To 29
            ' Only placed tools are made visible here; the others keep whatever visibility they
            ' already had.
            If ToolboxData(JctCounter).Position > 0 Then
                FORMWorkspace.IMG_Toolbox(JctCounter).Visible = True
            End If
        Next

        Dim s1 As ToolStripButton = CType(FORMWorkspace.ToolStrip1.Items.Item(23), ToolStripButton)
        Dim s2 As ToolStripButton = CType(FORMWorkspace.ToolStrip1.Items.Item(29), ToolStripButton)
    End Sub


    ''' <summary>
    ''' The body is empty, so the routine reads no input and leaves AllRequired and ErrLocation as
    ''' the caller passed them.
    ''' </summary>
    Public Sub AddLossRead(ByRef AllRequired As Integer, ByRef ErrLocation As String)
        'Reads the AddLosses file to get the parameters for the SBED.
        'AddLosses file is no longer used in ArrowViewer.
    End Sub



End Module
