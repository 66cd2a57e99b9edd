Option Compare Text

Imports Arro
Imports DevExpress.XtraPrinting.Native.Extenders
Imports Microsoft.VisualBasic.FileIO

Partial Module IOFILES

#Region "SetPath"
    ''' <summary>
    ''' Set Up Paths to Files after App loads Bug 2403
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub SetupGlobalPaths()
        Dim Path As String
        Dim LineData As String
        Dim LineKeyword As String
        Dim EXEFileName As String
        Dim FileNum As Integer
        Dim LineLen As Integer
        Dim HeadingFound As Integer
        Dim LocalPath As String
        Dim NumLinesMatch As Integer

        ' The upper bound 18 must match the "For x = 0 To 18" loop below; a slot index above 18
        ' would never be read from the [SEARCH PATHS] section.
        ReDim PathObj(18)

        'Default values for Install dir File path objects
        PathObj(0) = New CPathObj
        ' Slots 0 and 7 are created but never set up, so the search-path loop looks them up with
        ' whatever keyword a new CPathObj holds by default.
        PathObj(7) = New CPathObj

        'these values are the same no matter which OS
        LocalPath = GetFolderPathOnly(My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData)
        LocalPath = LocalPath & "\7"

        'Defaults for Platform specific pathobjects----------------------------
        PathObj(1) = New CPathObj
        PathObj(1).SetUpPathObj("LocalUserDataPath",
                                            "Aro_User8.DAT",
                                            BuildFilePath("", FilePathType.LocalData))

        PathObj(16) = New CPathObj
        PathObj(16).SetUpPathObj("LocalUserDBOPathOld",
                                            "Aro_User7.DAT",
                                            LocalPath)

        PathObj(2) = New CPathObj
        PathObj(2).SetUpPathObj("DatabaseLibPath", "DATABASE.LIB",
                                My.Application.Info.DirectoryPath)

        PathObj(3) = New CPathObj
        PathObj(3).SetUpPathObj("LocalDBConnectPath", "ARO_DBUSER.LIB",
                                                 BuildFilePath("", FilePathType.LocalData))
        PathObj(4) = New CPathObj
        PathObj(4).SetUpPathObj("InternalDBPath", "Arrow8.dat",
                                  My.Application.Info.DirectoryPath)

        PathObj(5) = New CPathObj
        PathObj(5).SetUpPathObj("INIFilePath", "Arrow8.ini",
                                  BuildFilePath("", FilePathType.LocalData))

        PathObj(11) = New CPathObj
        PathObj(11).SetUpPathObj("INIFilePathOld", "Arrow7.ini",
                                  LocalPath)


        PathObj(6) = New CPathObj
        PathObj(6).SetUpPathObj("CustomTBPath", "AroUser8.tb",
                                BuildFilePath("", FilePathType.LocalData))

        PathObj(12) = New CPathObj
        PathObj(12).SetUpPathObj("InternalTBPath", "Arrow8.tb",
                                BuildFilePath("", FilePathType.CompiledCode))

        PathObj(13) = New CPathObj
        'conditional to aro or flo ops will be handeled in DIALOGMODCLASS
        If EXE_Mode = True Then
            EXEFileName = My.Application.Info.AssemblyName & ".exe"
        Else
            EXEFileName = AppName & ".exe"
        End If
        PathObj(13).SetUpPathObj("None", EXEFileName, BuildFilePath("", FilePathType.CompiledCode))
        ' GeneralDebugFlag is not yet read from Control.aft at this point, so this check uses the
        ' value the flag held before this call.
        If GeneralDebugFlag = CodeBase.gendebugEnum.gendebugMatLib Then
            WriteDebugLineToFile("EXEFileName = " & EXEFileName)
        End If

        '20110914
        If DemoType = DemoTypeEnum.democonfignone And ViewerVersion = False Then
            PathObj(9) = New CPathObj
            PathObj(9).SetUpPathObj("ChempakDataPath", "CP0.DTR",
                                             My.Application.Info.DirectoryPath & "\..\Chempak Data")
            PathObj(10) = New CPathObj
            PathObj(10).SetUpPathObj("ChempakTokenPath", "ccpk.dll",
                                             My.Application.Info.DirectoryPath & "\..\Chempak Data")
            PathObj(8) = New CPathObj
            PathObj(8).SetUpPathObj("ChempakNetKeyPath", "dcpk.dll",
                                              My.Application.Info.DirectoryPath & "\..\Chempak Data")
        Else
            PathObj(9) = New CPathObj
            PathObj(9).SetUpPathObj("ChempakDataPath", "CP0.DTR",
                                             My.Application.Info.DirectoryPath & "\cp data files")
            PathObj(10) = New CPathObj
            PathObj(10).SetUpPathObj("ChempakTokenPath", "ccpk.dll",
                                             My.Application.Info.DirectoryPath & "\cp data files")
            PathObj(8) = New CPathObj
            PathObj(8).SetUpPathObj("ChempakNetKeyPath", "dcpk.dll",
                                              My.Application.Info.DirectoryPath & "\cp data files")
        End If
        PathObj(18) = New CPathObj
        PathObj(18).SetUpPathObj("RefpropDataPath", "WATER.FLD",
                                             My.Application.Info.DirectoryPath & "\RefProp Fluids")

        PathObj(14) = New CPathObj
        PathObj(14).SetUpPathObj("CrypKeyPath", "aft_ck.lic",
                                              My.Application.Info.DirectoryPath & "\..\CrypKey")
        PathObj(15) = New CPathObj
        PathObj(15).SetUpPathObj("UsageLogPath", "None",
                                          My.Application.Info.DirectoryPath & "\Logs")

        PathObj(17) = New CPathObj
        PathObj(17).SetUpPathObj("JalbeliaDLLPath", "AHEAProps.dll",
                                        "C:\Users\ModelUser\Models\AWAProps")

        'Search for key tokens defining other search paths for file data path objects
        'Assume Control.aft resides in Install Config Dir (Can always override in additional profiles)
        FileNum = FreeFile()
        ' Control.aft is looked for in LocalData, then ProgramData, then CompiledCode, and the
        ' first file found wins.
        Path = BuildFilePath("Control.aft", FilePathType.LocalData)
        If Not FileExists(Path) Then
            Path = BuildFilePath("Control.aft", FilePathType.ProgramData)
        End If
        If Not FileExists(Path) Then
            Path = BuildFilePath("Control.aft", FilePathType.CompiledCode)
        End If
        If Not FileExists(Path) Then
            ' With no Control.aft, every flag below keeps its earlier value and every path object
            ' keeps the default set above.
            Exit Sub
        End If

        FileOpen(FileNum, Path, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)

        ' If [CONTROL FLAGS] is missing, none of the flags below is reset, not even to the
        ' defaults in the Else branches.
        LoadHeadingData(FileNum, "[CONTROL FLAGS]", HeadingFound, False, False)
        If HeadingFound > 0 Then
            'Protection:
            GetInputLine("ProtectionType", LineLen, LineData, LineKeyword)
            If LineLen > 0 Then
                ProtectionCheckType = CInteger(LineData)
            Else
                ProtectionCheckType = protectmodeEnum.protectmodeNoProtection
            End If
            GetInputLine("ChempakProtectionType", LineLen, LineData, LineKeyword)
            If LineLen > 0 Then
                ChempakProtectionCheckType = CInteger(LineData)
            Else
                ' Without its own entry, Chempak protection takes the main protection type, so
                ' ProtectionType must be read first.
                ChempakProtectionCheckType = ProtectionCheckType
            End If
            'DebugTokens:
            GetInputLine("DebugTokens", LineLen, LineData, LineKeyword)
            If LineLen > 0 Then
                DebugTokens = CBoolean(LineData)
            Else
                DebugTokens = False
            End If
            'USBIdleTime
            GetInputLine("USBIdleTime", LineLen, LineData, LineKeyword)
            If LineLen > 0 Then
                USBNetworkIdleTimeMin = CInteger(LineData)
            Else
                ' The default is 12 * 60 = 720, which is 12 hours if the value is in minutes as
                ' the name says.
                USBNetworkIdleTimeMin = 12 * 60
            End If
            'DebugCheckTime:
            GetInputLine("DebugCheckTime", LineLen, LineData, LineKeyword)
            If LineLen > 0 Then
                DebugCheckTime = CBoolean(LineData)
            Else
                DebugCheckTime = False
            End If
            'GeneralDebugFlag
            GetInputLine("GeneralDebugFlag", LineLen, LineData, LineKeyword)
            If LineLen > 0 Then
                GeneralDebugFlag = CInteger(LineData)
            Else
                GeneralDebugFlag = gendebugEnum.gendebugNone
            End If

            'GeneralDebugValue
            GetInputLine("GeneralDebugValue", LineLen, LineData, LineKeyword)
            If LineLen > 0 Then
                GeneralDebugValue = CSingle(LineData)
            Else
                GeneralDebugValue = 0.0 'this is intentional!!!! for Forcing check values!
            End If

            'CheckTokenOnlyAtStart
            GetInputLine("CheckTokenOnlyAtStart", LineLen, LineData, LineKeyword)
            If LineLen > 0 Then
                CheckTokenOnlyAtStart = CBoolean(LineData)
            Else
                CheckTokenOnlyAtStart = False
            End If
            ' These are reset before the lookup so that a missing or rejected SeminarCode leaves a
            ' non-seminar install.
            SeminarInstall = False
            SemRD = "00000000"
            GetInputLine("SeminarCode", LineLen, LineData, LineKeyword)
            If LineLen > 0 Then
                SemRD = Crypt("D", "SEMRD1", LineData)
                ' The length test runs first, and AndAlso skips Substring on a shorter result;
                ' only an 8-character result starting with "202" sets SeminarInstall.
                If SemRD.Length = 8 AndAlso SemRD.Substring(0, 3) = "202" Then
                    SeminarInstall = True
                End If
            End If

        End If

        ' From here on GeneralDebugFlag holds the value read from Control.aft, if the file had
        ' one.
        If GeneralDebugFlag = CodeBase.gendebugEnum.gendebugFileRedirect Then
            WriteDebugLineToFile("Using" & Path)
        End If

        LoadHeadingData(FileNum, "[SEARCH PATHS]", HeadingFound)
        If HeadingFound > 0 Then
            For x = 0 To 18
                If Not PathObj(x) Is Nothing Then
                    GetInputLine(PathObj(x).FileKeyWord, LineLen, LineData, LineKeyword)
                    If GeneralDebugFlag = CodeBase.gendebugEnum.gendebugFileRedirect Then
                        If LineLen > 0 Then
                            WriteDebugLineToFile("Found Key: " & PathObj(x).FileKeyWord)
                        Else
                            WriteDebugLineToFile("Key Not Found: " & PathObj(x).FileKeyWord)
                        End If
                    End If
                    If LineLen > 0 Then
                        With PathObj(x)
                            .FullPathString = LineData.Trim
                            Select Case x
                                ' Indices 1, 2, 3, 5, 6, 14 and 15 pass True to FindPathToFile and
                                ' all others pass False, so update this list if a slot is
                                ' renumbered.
                                Case 1, 2, 3, 5, 6, 14, 15
                                    NumLinesMatch = .FindPathToFile(1, True)
                                Case Else
                                    NumLinesMatch = .FindPathToFile(1, False)
                            End Select
                            If GeneralDebugFlag = CodeBase.gendebugEnum.gendebugFileRedirect Then
                                WriteDebugLineToFile("Full Path: " & .FullPathString)
                                WriteDebugLineToFile("Obj Path Index: " & .PathIndex)
                                WriteDebugLineToFile("Local Path Index: " & NumLinesMatch)
                            End If
                        End With
                    End If
                End If
            Next x
        End If
        ' The file is closed only on this path; the early Exit Sub above returns before it is
        ' opened.
        FileClose(FileNum)
    End Sub

#End Region


#Region "INIFILE"
    ''' <summary>
    ''' Outputs a toolbox INI file for the user.  This file is used to customize the 
    ''' appearance and funtionality of the toolbox buttons.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Write_INI_ToolboxPreferences()
        Dim TempFileNum As Integer
        Dim INIFileNum As Integer
        Dim TempLine As String
        Dim TempFileName As String

        ' All output goes to a temporary file first, so the INI file is overwritten only once the
        ' whole new content is written.
        TempFileName = GetTempFileName(CPathObj.pathtypeEnum.pathtypeINIFile)
        TempFileNum = FreeFile()
        FileOpen(TempFileNum, TempFileName, OpenMode.Output)

        'Skip to [SETTINGS] part of INI file and assign file as the NewFileNum
        'Notice that [Settings] is the first heading that is listed with this
        'load heading data so this file is now correctly posistioned to start 
        'reading the keyword entries for this section of data.
        INIFileNum = FreeFile()
        FileOpen(INIFileNum, INI_FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
        TempLine = ""
        ' Under Option Compare Text this header match ignores case; lines are copied trimmed, up
        ' to and including the toolbox section header.
        Do Until TempLine = DatabaseObj(6).GetDBSectionHeader(6) Or EOF(INIFileNum)
            TempLine = LineInput(INIFileNum)
            TempLine = TempLine.Trim
            PrintLine(TempFileNum, TempLine)
        Loop

        'Add the current settings escept for Toolbox
        If TempLine <> DatabaseObj(6).GetDBSectionHeader(6) Then
            ' If the toolbox header was never found, the whole INI has been copied and a new
            ' toolbox section is appended at the end.
            PrintLine(TempFileNum, " ")
            PrintLine(TempFileNum, DatabaseObj(6).GetDBSectionHeader(6))
        End If

        'Write out Toolbox setings.
        Dialog.SaveToolboxPref(TempFileNum)

        'Write out settings sections that occur after the toolbox Preference.
        PrintLine(TempFileNum, " ")
        TempLine = ""
        ' Old toolbox lines are skipped until the next line whose first character is "["; these
        ' lines are not trimmed, so a heading must begin in column one to be seen.
        Do Until (Not String.IsNullOrEmpty(TempLine) AndAlso TempLine.Substring(0, 1) = "[") Or EOF(INIFileNum)
            TempLine = LineInput(INIFileNum)
        Loop
        If Not String.IsNullOrEmpty(TempLine) AndAlso TempLine.Substring(0, 1) = "[" Then
            ' The heading that ended the skip has already been read, so it is written here before
            ' the rest of the file.
            PrintLine(TempFileNum, TempLine)
            TempLine = ""
            Do While EOF(INIFileNum) = False
                TempLine = LineInput(INIFileNum)
                TempLine = TempLine.Trim
                PrintLine(TempFileNum, TempLine)
            Loop
        End If

        'Close files and Rename INI file.
        FileClose(TempFileNum)
        FileClose(INIFileNum)
        ' Both files are closed first, because the INI file cannot be overwritten while it is
        ' still open for input.
        FileCopy(TempFileName, INI_FileName)
        Kill(TempFileName)
        Call BackupFile(CPathObj.pathtypeEnum.pathtypeINIFile)
    End Sub

#End Region

#Region "DBOMANAGEMENT"

    ''' <summary>
    ''' Connects to Pipe database connect DBO files. 
    ''' Used when running 3 types of pipe equations.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub SetPipeMaterialDBConnect(ByRef NumPipeMatDBsConnected As Integer)
        Dim DBString As String
        Dim GenMaxesLen As Integer
        Dim tempdblibform() As String
        Dim tempdbpname() As String
        Dim tempdbsourcetype() As CDatabaseObject.dbsourcetypeEnum
        Dim tempdbreadonly() As Boolean

        'initilize function return value
        NumPipeMatDBsConnected = 0
        'Get LIB FileNames
        FindMaterialDBs(GenMaxesLen, tempdblibform, tempdbpname, tempdbsourcetype, tempdbreadonly)
        ' NumPipeMatDBsConnected was set to 0 above, so this early exit reports that no databases
        ' were connected.
        If GenMaxesLen = 0 Then Exit Sub

        'Redimension DatabaseObj()
        ReDim Preserve DatabaseObj(GenMaxesLen + NumDatabases)

        For x = 1 To GenMaxesLen
            NumPipeMatDBsConnected += 1
            'keep track of total number of calculation classes
            NumDatabases = NumDatabases + 1

            'Create Database Object
            DatabaseObj(NumDatabases) = New CDatabaseObject

            'load data
            DBString = "1," & 3 & ",1"
            ' tempdblibform is read from index 1 to GenMaxesLen, so FindMaterialDBs must fill it
            ' starting at index 1.
            DBString = DBString & "," & GetDBName(tempdblibform(x)) 'Note this loads the DBOName to the PNAME
            DBString = DBString & "," & ToSTR(1) 'Add on priority
            DBString = DBString & "," & ToSTR(7) 'Add on viewer priority
            DBString &= ",None"                  'Add on Password
            ' The parsed string has the fields "1,3,1,<name>,<priority 1>,<viewer priority
            ' 7>,None".
            Call DatabaseObj(NumDatabases).ParseDBInfo(DBString, tempdblibform(x))
            DatabaseObj(NumDatabases).DBReadOnly = CheckDatbaseReadOnly(tempdblibform(x))
        Next x
        'Adjust dim of DatabaseObj if needed.  (IE a database connection fail)
        If GenMaxesLen <> NumPipeMatDBsConnected Then
            'Redimension DatabaseObj()
            ReDim Preserve DatabaseObj(NumDatabases)
        End If
    End Sub

    ''' <summary>
    ''' Returns whether a Database is ReadOnly or not (so basically whether an editor is nessesary?)...
    ''' </summary>
    ''' <param name="FilePathName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Function CheckDatbaseReadOnly(ByRef FilePathName As String) As Boolean
        Dim InfoSize As Integer
        Dim DataBuff As System.Text.StringBuilder

        DataBuff = New System.Text.StringBuilder(128)
        Try
            If FileExists(FilePathName) Then
                ' A missing key gives "FALSE", and values longer than the 128-character buffer are
                ' truncated.
                InfoSize = GetPrivateProfileString("Reference Info", "Read Only", "FALSE", DataBuff, DataBuff.Capacity, FilePathName)
                If CommonStrings.ToUpperAFT(DataBuff.ToString) = "TRUE" Then
                    CheckDatbaseReadOnly = True
                Else
                    CheckDatbaseReadOnly = False
                End If
            Else
                ' A missing file or any exception counts as not read-only, so the database stays
                ' editable.
                CheckDatbaseReadOnly = False
            End If
            Exit Function
        Catch ex As Exception
            CheckDatbaseReadOnly = False
            Exit Function
        End Try

    End Function

    ''' <summary>
    ''' Returns whether a Database is checked to AutoConnect. DO NOT USE
    ''' </summary>
    ''' <param name="FilePathName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Function CheckDatbaseAutoConnect_KEEP(ByRef FilePathName As String) As Boolean
        '20112212 Does not work, problem with the INI file section data as it appears CUSTOM code that reads and writes the section data is not done corrrectly
        'Also after the initial read of the last entry auto connect to database files, the files are read and written back incorrectly.  Namely when more than
        'more LIB file than preferences need to be connected to.
        'Too complicated, so have made startup constant.

    End Function

#End Region


End Module
