Option Compare Text
Option Strict Off
Option Explicit On

Partial Module CUSTOM
    Friend Sub FindMaterialDBs(ByRef NumEngDBs As Integer, ByRef EngDBFilename() As String, ByRef EngDBDescription() As String, ByRef EngDBSourceType() As CDatabaseObject.dbsourcetypeEnum, ByRef EngDBIsPipeMatType() As Boolean)

        '----------------------------------------------------------------------------
        '	Done		- 	finds all pipe material databases in the RENVEVIA Pipe Material
        '				folder
        '
        '	Called by: READMOD	-	StartProgram
        '		   TBMSETUP	-	OpenDBSetup
        '		   UNITS	-	DatabaseSetupUnits
        '----------------------------------------------------------------------------

        Dim FileName As String
        Dim FileNames() As String
        Dim DatabaseString As System.Text.StringBuilder
        Dim TempStr As String
        Dim Temp As Integer
        Dim PipeMaterialDBFolder As String
        Dim FileIndex As Integer

        PipeMaterialDBFolder = CommonFiles.BuildFilePath("Pipe Material Databases", 1, 0) & "\"

        ' Only .dat files directly in the folder are checked. GetFiles does not guarantee any
        ' order, so the database numbering follows whatever order it returns.
        FileNames = IO.Directory.GetFiles(PipeMaterialDBFolder, "*.dat", IO.SearchOption.TopDirectoryOnly)

        FileIndex = 0

        For Each FileName In FileNames

            ' A fresh 128-character buffer is used for each file, and longer values are cut to fit
            ' it.
            DatabaseString = New System.Text.StringBuilder(128)

            TempStr = FileName
            Temp = COMMON.GetPrivateProfileString("Pipe Material List", "Number", "", DatabaseString, DatabaseString.Capacity, TempStr)

            If DatabaseString.Length > 0 Then
                ' A file counts only if its "Pipe Material List" section has a positive "Number".
                ' A missing key returns the empty default and the file is skipped. A value that is
                ' not an integer makes CInt throw, and this routine sets no error handler.
                If CInt(DatabaseString.ToString) > 0 Then
                    ' Results are added after the caller's NumEngDBs, and slot 0 of each array is
                    ' not filled here.
                    NumEngDBs = NumEngDBs + 1
                    ReDim Preserve EngDBFilename(NumEngDBs)
                    ReDim Preserve EngDBDescription(NumEngDBs)
                    ReDim Preserve EngDBSourceType(NumEngDBs)
                    ReDim Preserve EngDBIsPipeMatType(NumEngDBs)
                    EngDBFilename(NumEngDBs) = TempStr
                    EngDBDescription(NumEngDBs) = GetDBName(TempStr, False)
                    EngDBSourceType(NumEngDBs) = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeAFTPipeMat
                    EngDBIsPipeMatType(NumEngDBs) = True

                End If
            End If

        Next 'FileName

    End Sub
    Private Sub ReadAddLosses()

        '---------------------------------------------------------------------------------
        '		Done		-- Reads in additional loss data from database file, sets
        '				multiple parameters when found.
        '---------------------------------------------------------------------------------

        Dim LineInputTxt As String
        Dim i As Integer
        Dim j As Integer
        Dim AddLossNum As Integer
        Dim LossItemNum As Integer
        Dim DatabaseFile As Integer
        Dim Equipheading As String
        Dim IsFirstInstance As Boolean
        Dim NumAddLosses As Integer
        Dim RetVar As Boolean


        ' In EXE_Mode errors are skipped statement by statement, so a failed open or read moves on
        ' to the next statement rather than stopping the load.
        If EXE_Mode Then On Error Resume Next
        If AddLossMgr Is Nothing Then
            AddLossMgr = New CAddLossMgr
        Else
            ' An existing manager is kept, and only its database items are cleared before every
            ' database is read again.
            AddLossMgr.ClearDBLossItems
        End If

        AddLossMgr.SetCategoryParentMrg(AddLossMgr)

        For i = 1 To NumDatabases

            If DatabaseObj(i).IsDBFieldConnected(20) Then

                DatabaseFile = FreeFile()
                FileOpen(DatabaseFile, DatabaseObj(i).FileName, OpenMode.Input) 'file open for input

                Equipheading = DatabaseObj(1).GetDBSectionHeader(20, False)

                IsFirstInstance = False
                RetVar = False
                FindHeading(DatabaseFile, Equipheading, AddLossNum, IsFirstInstance, RetVar)
                ' Reading goes on only while the returned number is zero; any other value leaves
                ' this file with no items.
                If AddLossNum = 0 Then
                    Equipheading = "Number"
                    RetVar = False
                    ' After the "Number" count, exactly that many lines are read, one loss item
                    ' per line.
                    ReadNumberOfItems(DatabaseFile, Equipheading, NumAddLosses, AddLossNum, RetVar)
                    If AddLossNum = 0 Then
                        For j = 1 To NumAddLosses
                            LineInputTxt = LineInput(DatabaseFile)
                            LossItemNum = AddLossMgr.ParseDatabaseLineAndAdd(LineInputTxt, 1)
                            ' A return of zero or less means the line was not added, so no source
                            ' or read-only mark is set.
                            If LossItemNum > 0 Then

                                With AddLossMgr.AddLossItem(LossItemNum)
                                    ' This records the item's database as its index into
                                    ' DatabaseObj.
                                    .DBSourceNum = i
                                    'Let the AddLossItem know that the database is an Engineering Database
                                    If ((DatabaseObj(i).DBSourceType = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeArrowCustomMaterial) _
                                         Or (DatabaseObj(i).DBSourceType = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeRENVEVIAArrowEngineering)) Then
                                        .ReadOnly_AddLoss = True
                                    Else
                                        .ReadOnly_AddLoss = False
                                    End If
                                End With

                            End If
                        Next    'j - number of add losses
                    End If
                End If

                FileClose(DatabaseFile)
            End If
        Next 'i

        Exit Sub

ERR_MESG:
        FileClose(DatabaseFile)

    End Sub
    Private Sub ReadPipeMaterialCosts()

        Dim Filenum As Integer
        Dim DatabaseNum As Integer
        Dim RetVar1 As Boolean

        If EXE_Mode Then On Error Resume Next
        ' A new manager on every call drops pipe costs from any earlier load.
        PipeCostDatabase = Nothing
        PipeCostDatabase = New CCostManager
        'Read through pipe material databases, source database for pipe costs
        For DatabaseNum = 1 To NumDatabases
            If DatabaseObj(DatabaseNum).IsDBFieldConnected(12) = True Then
                FileNum = FreeFile()
                Err.Clear()
                FileOpen(FileNum, DatabaseObj(DatabaseNum).FileName, OpenMode.Input) 'file open for input
                If Err.Number = 0 Then
                    'success

                    RetVar1 = True

                    ' Pipe costs are read against the pipe material list as it stands at this
                    ' call.
                    PipeCostDatabase.ReadAllPipeMaterialCosts(PipeMaterialList, NumberOfPipeMaterials, DatabaseObj(DatabaseNum).FileName, FileNum, RetVar1, DatabaseObj(DatabaseNum).DBCategory)

                End If
                FileClose(FileNum)
            End If
        Next 'DatabaseNum

    End Sub
    Private Sub ReadAddLossCosts()

        Dim RetVar1 As Boolean
        Dim RetVar2 As Boolean
        Dim Filenum As Integer
        Dim DatabaseNum As Integer

        If EXE_Mode Then On Error Resume Next
        AddLossCostDatabase = Nothing
        AddLossCostDatabase = New CCostManager

        'Read through pipe material databases, source database for pipe costs
        For DatabaseNum = 1 To NumDatabases
            If DatabaseObj(DatabaseNum).IsDBFieldConnected(13) = True Then
                Filenum = FreeFile()
                Err.Clear()
                ' Even with field 13 connected, only add-loss and engineering databases are read.
                ' The engineering case passes True for both flags.
                If DatabaseObj(DatabaseNum).DBCategory = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeArrowAddLoss Then
                    FileOpen(Filenum, DatabaseObj(DatabaseNum).FileName, OpenMode.Input) 'file open for input

                    RetVar1 = True
                    RetVar2 = False

                    If Err.Number = 0 Then
                        'success
                        AddLossCostDatabase.ReadAllAddLossCosts(DatabaseObj(DatabaseNum).FileName, Filenum, RetVar1, RetVar2)
                    End If
                ElseIf DatabaseObj(DatabaseNum).DBCategory = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeRENVEVIAArrowEngineering Then
                    FileOpen(Filenum, DatabaseObj(DatabaseNum).FileName, OpenMode.Input) 'file open for input

                    RetVar1 = True : RetVar2 = True
                    If Err.Number = 0 Then
                        'success
                        'Remember 5th parameter in these two tables is Read/Write Only variable
                        '   ReadALL is WRITE Table so variable set to true in this case
                        AddLossCostDatabase.ReadAllAddLossCosts(DatabaseObj(DatabaseNum).FileName, Filenum, RetVar2, RetVar1)
                    End If 'err = then success
                End If
                FileClose(Filenum)
            End If
        Next 'DatabaseNum

    End Sub

    Private Sub ReadEnergyCosts()

        Dim RetVar1 As Boolean
        Dim RetVar2 As Boolean
        Dim Filenum As Integer
        Dim DatabaseNum As Integer

        If EXE_Mode Then On Error Resume Next
        EnergyCostDatabase = Nothing
        EnergyCostDatabase = New CCostManager

        'Read through pipe material databases, source database for pipe costs
        For DatabaseNum = 1 To NumDatabases
            If DatabaseObj(DatabaseNum).IsDBFieldConnected(15) = True Then
                Filenum = FreeFile()
                Err.Clear()
                ' Only energy-cost databases are read, even when field 15 is connected.
                If DatabaseObj(DatabaseNum).DBCategory = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeArrowEnergyCost Then
                    FileOpen(Filenum, DatabaseObj(DatabaseNum).FileName, OpenMode.Input) 'file open for input

                    RetVar1 = True
                    RetVar2 = False
                    If Err.Number = 0 Then
                        'success
                        EnergyCostDatabase.ReadAllEnergyCosts(DatabaseObj(DatabaseNum).FileName, Filenum, RetVar1, RetVar2)
                    End If 'err = then success
                End If
                FileClose(Filenum)
            End If
        Next 'DatabaseNum

    End Sub
    Friend Sub ReadComponentCosts()
        Dim RetVar1 As Boolean
        Dim Filenum As Integer
        Dim DatabaseNum As Integer
        If EXE_Mode Then On Error Resume Next
        JctCostDatabase = Nothing
        JctCostDatabase = New CCostManager
        'Read through pipe material databases, source database for pipe costs
        For DatabaseNum = 1 To NumDatabases
            If DatabaseObj(DatabaseNum).IsDBFieldConnected(11) = True Then
                Filenum = FreeFile()
                Err.Clear()
                FileOpen(Filenum, DatabaseObj(DatabaseNum).FileName, OpenMode.Input) 'file open for input
                If Err.Number = 0 Then

                    RetVar1 = True

                    ' Component costs are read against the custom component list as it stands at
                    ' this call.
                    JctCostDatabase.ReadAllJctCosts(CustomJctObj, NumCustomJcts, DatabaseObj(DatabaseNum).FileName, Filenum, RetVar1, DatabaseObj(DatabaseNum).DBCategory)

                End If
                FileClose(Filenum)
            End If
        Next 'DatabaseNum

    End Sub
    Private Sub ReadCostScaleTablesAndMultipliers()
        Dim Filenum As Integer
        Dim RetVar1 As Boolean
        Dim DatabaseNum As Integer

        If EXE_Mode Then On Error Resume Next
        CostScaleDatabase = Nothing
        CostScaleDatabase = New CCostManager
        'Read through pipe material databases, source database for scale tables
        For DatabaseNum = 1 To NumDatabases
            ' Scale tables are chosen by category alone and IsDBFieldConnected is not checked.
            ' Only engineering databases pass True.
            If DatabaseObj(DatabaseNum).DBCategory = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeArrowAddLoss Then
                Filenum = FreeFile()
                Err.Clear()
                FileOpen(Filenum, DatabaseObj(DatabaseNum).FileName, OpenMode.Input) 'file open for input

                RetVar1 = False
                If Err.Number = 0 Then
                    'success
                    CostScaleDatabase.ReadAllScaleTables(DatabaseObj(DatabaseNum).FileName, Filenum, RetVar1, DatabaseNum)
                End If 'err = then success
                FileClose(Filenum)
            ElseIf DatabaseObj(DatabaseNum).DBCategory = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeRENVEVIAArrowEngineering Then
                Filenum = FreeFile()
                Err.Clear()
                FileOpen(Filenum, DatabaseObj(DatabaseNum).FileName, OpenMode.Input) 'file open for input

                RetVar1 = True
                If Err.Number = 0 Then
                    'success
                    CostScaleDatabase.ReadAllScaleTables(DatabaseObj(DatabaseNum).FileName, Filenum, RetVar1, DatabaseNum)
                End If 'err = then success
                FileClose(Filenum)
            ElseIf DatabaseObj(DatabaseNum).DBCategory = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeArrowEnergyCost Then
                Filenum = FreeFile()
                Err.Clear()
                FileOpen(Filenum, DatabaseObj(DatabaseNum).FileName, OpenMode.Input) 'file open for input

                RetVar1 = False
                If Err.Number = 0 Then
                    'success
                    CostScaleDatabase.ReadAllScaleTables(DatabaseObj(DatabaseNum).FileName, Filenum, RetVar1, DatabaseNum)
                End If 'err = then success
                FileClose(Filenum)
            End If
        Next 'DatabaseNum

        'And Multipliers
        For DatabaseNum = 1 To NumDatabases
            ' Multipliers are read in a second pass, after every scale table has loaded. They come
            ' only from add-loss databases, which are opened again for this.
            If DatabaseObj(DatabaseNum).DBCategory = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeArrowAddLoss Then
                Filenum = FreeFile()
                Err.Clear()
                FileOpen(Filenum, DatabaseObj(DatabaseNum).FileName, OpenMode.Input) 'file open for input
                If Err.Number = 0 Then
                    CostScaleDatabase.ReadDBGlobalMultipliers(DatabaseObj(DatabaseNum).FileName, Filenum)
                End If 'err = then success
                FileClose(Filenum)
            End If
        Next 'DatabaseNum

    End Sub
    Friend Function GetCustomCompIndex(ByVal CompName As String) As Integer

        'Uppercase strings are used to avoid "Case" sensitivity issues.  I.E. could not find custom jct
        'that was stored in the arrow material database as type "Temperature" input as "TEMPERATURE"
        If EXE_Mode Then On Error Resume Next
        CompName = ToUpperAFT(CompName)

        ' Under Option Compare Text this test ignores case, so "None" in any case returns 0
        ' without searching.
        If CompName <> "None" Then
            ' Returns the first match by position (1-based); 0 means nothing matched.
            For CompIndex As Integer = 1 To NumCustomJcts
                If ToUpperAFT(CustomJctObj(CompIndex).CustomName) = CompName Then
                    GetCustomCompIndex = CompIndex
                    Exit Function
                End If
            Next
        End If
        GetCustomCompIndex = 0

    End Function

    Friend Function GetCustomFluidIndex(ByVal FluidName As String) As Integer

        'Uppercase strings are used to avoid "Case" sensitivity issues.  I.E. could not find custom jct
        'that was stored in the arrow material database as type "Temperature" input as "TEMPERATURE"

        If EXE_Mode Then On Error Resume Next

        FluidName = ToUpperAFT(FluidName)

        ' Returns the first match by position (1-based); 0 means nothing matched, including when
        ' NumCustomFluids is 0.
        For FluidIndex As Integer = 1 To NumCustomFluids
            If ToUpperAFT(CustomFluidObj(FluidIndex).FluidName) = FluidName Then
                GetCustomFluidIndex = FluidIndex
                Exit Function
            End If
        Next

        GetCustomFluidIndex = 0

    End Function
    Friend Sub ReadCustCompTypeFromFile(ByRef FileNum As Integer, ByRef DBNum As Integer, ByRef JctType As Integer, ByRef TempCustomJct() As CCustomJct, ByRef NumTempCustomJcts As Integer)

        Dim Temp As Integer
        Dim j As Integer
        Dim NumJctTypes As Integer
        Dim TempString As String
        Dim MiscStr As String

        'Read list of junction data
        ReadNumberOfItems(FileNum, "Number", NumJctTypes, Temp, False)

        ' Entries are added after the caller's NumTempCustomJcts, so repeated calls for different
        ' JctType values build one 1-based list.
        For j = 1 To NumJctTypes

            'Read junction name
            Input(FileNum, TempString)

            'Increment number of junctions
            NumTempCustomJcts = NumTempCustomJcts + 1

            'Create new arrays
            ReDim Preserve TempCustomJct(NumTempCustomJcts)

            'Initialize
            TempCustomJct(NumTempCustomJcts) = New CCustomJct
            With TempCustomJct(NumTempCustomJcts)
                .CustomName = TempString
                .JctType = JctType
                .DBSourceNum = DBNum
                ' Input reads only the first comma-separated field as the name, and LineInput then
                ' takes the rest of that same line.
                MiscStr = LineInput(FileNum)
                ' The line text is kept only when DBNum is 0. It is rebuilt from the parsed name,
                ' so any quotes that Input removed are not restored.
                If DBNum = 0 Then
                    .DataLine = TempString & "," & MiscStr
                End If
            End With

        Next 'j - number of components of this type

    End Sub
    Friend Sub RemoveCustJctDups(ByRef NumDups As Integer, ByRef DupNames() As String, ByRef DupSourceFile() As String)

        '-------------------------------------------------------------------------------------
        '
        '	Called by: COMPDATA	-	ReadCustomComponents
        '-------------------------------------------------------------------------------------

        Dim i As Integer
        Dim j As Integer
        Dim DupFound As Boolean
        Dim DupJctNum As Integer    'Num of dups removed
        Dim JctName As String
        If EXE_Mode Then On Error Resume Next

        DupFound = False
        DupJctNum = 0
        ' Flags are cleared first so marks left by an earlier call cannot remove entries.
        For i = 1 To NumCustomJcts
            CustomJctObj(i).Duplicate = False
        Next 'i

        'Loop through all junctions and look for multiple entries with same name
        For i = 1 To NumCustomJcts

            JctName = CustomJctObj(i).CustomName

            'Look for other junctions with same name
            For j = i + 1 To NumCustomJcts

                'We check for duplicate junctions before we have found out the junction type
                '   the type is set to 0 (Not Specified)
                '   We want to remove duplicate junctions from the database regardless of type
                '   if the community has created the same junction for two different types we will
                '   trust them to make the correct selection
                If (JctName = CustomJctObj(j).CustomName) Then
                    DupFound = True

                    'Now we take the last one that has been read in the database
                    '   This allows to override any previous
                    If CustomJctObj(i).DBSourceNum < CustomJctObj(j).DBSourceNum Then
                        CustomJctObj(j).Duplicate = True
                    Else
                        CustomJctObj(i).Duplicate = True
                        ' Once entry i is flagged it is dropped, so its remaining matches are
                        ' settled on the pass where the surviving entry is i.
                        Exit For
                    End If

                End If

            Next 'j

        Next 'i

        ' With no duplicate found, the list, its count and the caller's arrays are left untouched.
        If DupFound Then

            'Remove junctions with duplicate flag
            For i = 1 To NumCustomJcts
                If CustomJctObj(i).Duplicate Then
                    DupJctNum = DupJctNum + 1
                    ' NumDups and both name arrays are added to, not reset, so the caller can
                    ' gather junction and fluid duplicates in one 1-based list.
                    NumDups = NumDups + 1
                    ReDim Preserve DupNames(NumDups)
                    ReDim Preserve DupSourceFile(NumDups)
                    DupNames(NumDups) = CustomJctObj(i).CustomName & " (" & JunctionTypeText(CustomJctObj(i).JctType) & ")"
                    DupSourceFile(NumDups) = DatabaseObj(CustomJctObj(i).DBSourceNum).FileName
                    CustomJctObj(i) = Nothing
                ElseIf DupJctNum > 0 Then
                    ' Survivors move down by the number removed so far and keep their order. For
                    ' example, with 5 entries and 2 and 4 flagged, entry 3 moves to 2 and entry 5
                    ' moves to 3, and the count becomes 3.
                    CustomJctObj(i - DupJctNum) = CustomJctObj(i)
                    CustomJctObj(i) = Nothing
                End If

            Next 'i

            'Reduce number of custom junctions
            NumCustomJcts = NumCustomJcts - DupJctNum

            'Resize junction array
            ReDim Preserve CustomJctObj(NumCustomJcts)

        End If

    End Sub

    Friend Sub RemoveCustFluidDups(ByRef NumDups As Integer, ByRef DupNames() As String, ByRef DupSourceFile() As String)

        '-------------------------------------------------------------------------------------
        '
        '	Called by:	COMPDATA	-	ReadCustomComponents
        '-------------------------------------------------------------------------------------

        Dim i As Integer
        Dim j As Integer
        Dim DupFound As Boolean
        Dim DupJctNum As Integer    'Num of dups removed
        Dim JctName As String

        If EXE_Mode Then On Error Resume Next

        DupFound = False
        DupJctNum = 0
        For i = 1 To NumCustomFluids
            CustomFluidObj(i).Duplicate = False
        Next 'i

        'Loop through all fluids and look for multiple entries with same name
        For i = 1 To NumCustomFluids

            JctName = CustomFluidObj(i).FluidName

            'Look for other fluids with same name
            For j = i + 1 To NumCustomFluids

                ' The same rules as for junctions apply: names match regardless of case, the
                ' higher DBSourceNum wins, and ties go to the later entry.
                If (JctName = CustomFluidObj(j).FluidName) Then
                    DupFound = True

                    'Now we take the last one that has been read in the database
                    '   This allows to override any previous
                    If CustomFluidObj(i).DBSourceNum < CustomFluidObj(j).DBSourceNum Then
                        CustomFluidObj(j).Duplicate = True
                    Else
                        CustomFluidObj(i).Duplicate = True
                        Exit For
                    End If

                End If

            Next 'j

        Next 'i

        If DupFound Then

            'Remove fluids with duplicate flag
            For i = 1 To NumCustomFluids
                If CustomFluidObj(i).Duplicate Then
                    DupJctNum = DupJctNum + 1
                    NumDups = NumDups + 1
                    ReDim Preserve DupNames(NumDups)
                    ReDim Preserve DupSourceFile(NumDups)
                    ' Fluid duplicates are listed by name only, with no type suffix.
                    DupNames(NumDups) = CustomFluidObj(i).FluidName
                    DupSourceFile(NumDups) = DatabaseObj(CustomFluidObj(i).DBSourceNum).FileName
                    CustomFluidObj(i) = Nothing
                ElseIf DupJctNum > 0 Then
                    ' Survivors move down the same way as in the junction list.
                    CustomFluidObj(i - DupJctNum) = CustomFluidObj(i)
                    CustomFluidObj(i) = Nothing
                End If

            Next 'i

            'Reduce number of custom fluids
            NumCustomFluids = NumCustomFluids - DupJctNum

            'Resize fluid array
            ReDim Preserve CustomFluidObj(NumCustomFluids)

        End If

    End Sub

End Module
