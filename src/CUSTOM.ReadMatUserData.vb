Option Compare Text

Partial Module CUSTOM

#Region "   READ AND SETUP USER DATA INCLUDING MATERIALS, FLUIDS, and LOSSES  "
#Region "      READ AND PARSE USER DATA INFO "
    Private Sub ReadFluidNames()    ' read all custom fluid names from
        'all databases that contain them and set up the custom fluid list
        ' UPDATED 3/2010 AFTPR11027-41

        If EXE_Mode Then On Error Resume Next

        Dim SourceFile As Integer
        Dim i As Integer
        Dim FluidCount As Integer
        Dim TempString As String
        Dim DumInt As Integer
        Dim TypeNum As Integer
        Dim StartRow As Integer
        Dim Msg As String
        Dim CErr As Boolean
        Dim n As Integer, j As Integer

        ' Objects are released from the highest index down and the count is reset. The array
        ' itself is resized only as new fluids are read.
        For j = NumCustomFluids To 1 Step -1
            CustomFluidObj(j) = Nothing
        Next j
        NumCustomFluids = 0

        ' --- Loop Through Each Database and get the fluid names
        For DBNum As Integer = 1 To NumDatabases

            With DatabaseObj(DBNum)
                If .IsDBFieldConnected(CDatabaseObject.DBFields.DB_Fluid) Then
                    SourceFile = FreeFile()
                    FileOpen(SourceFile, DatabaseObj(DBNum).FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
                    ' The section header text always comes from database 1, which
                    ' SetStaticDatabases always creates. That same text is searched for in every
                    ' database.
                    Msg = DatabaseObj(1).GetDBSectionHeader(CDatabaseObject.DBFields.DB_Fluid, False)
                    FindHeading(SourceFile, Msg, StartRow, False, False)
                    ' FindHeading leaves StartRow at 0 when the heading was found. Any other value
                    ' skips this database.
                    If StartRow = 0 Then
                        TempString = "Number" : CErr = False
                        ReadNumberOfItems(SourceFile, TempString, FluidCount, StartRow, CErr)
                        ' ReadNumberOfItems also sets StartRow to 0 on success, and sets
                        ' FluidCount to the number of entries.
                        If StartRow = 0 Then

                            For i = 1 To FluidCount
                                ' Each entry is a name and a type number on one line. The
                                ' LineInput below discards the rest of that line, so the next
                                ' Input starts on the next entry.
                                Input(SourceFile, TempString)       'Read name
                                Input(SourceFile, TypeNum)          'Read Type Number
                                NumCustomFluids += 1
                                ' The array grows by one slot per fluid. On the first fluid this
                                ' also cuts the array down from its old length, and slot 0 is
                                ' never used.
                                ReDim Preserve CustomFluidObj(NumCustomFluids)
                                CustomFluidObj(NumCustomFluids) = New CFluid
                                With CustomFluidObj(NumCustomFluids)
                                    .FluidName = TempString
                                    .FluidType = TypeNum
                                    .DBSourceNum = DBNum
                                    ' Fluids from internal or external read-only databases cannot
                                    ' be edited. Only the user database type gives editable
                                    ' fluids.
                                    If DatabaseObj(DBNum).DBSourceType = CDatabaseObject.DBTypes.DBTypeInternal Or _
                                       DatabaseObj(DBNum).DBSourceType = CDatabaseObject.DBTypes.DBTypeExternalReadOnly Then
                                        .FluidReadOnly = True
                                    Else
                                        .FluidReadOnly = False
                                    End If
                                End With
                                TempString = LineInput(SourceFile)
                            Next i
                        End If
                    End If
                    'Close Temp file
                    FileClose(SourceFile)
                End If
            End With
        Next DBNum 'loop to get more databases
    End Sub

    Friend Sub ReadMaterialList()
        ' UPDATED 3/2010 AFTPR11027-41

        Dim SourceFile As Integer
        Dim CErr As Boolean
        Dim IntermediateError As Integer
        Dim MsgString As String
        Dim r As Integer, FileNum As Integer
        Dim Pass As Integer, Search As Boolean

        Call RemoveAllMaterials()
        NumberOfPipeMaterials = 0
        ' Pass 1 reads every non-user database and pass 2 reads the user database. User materials
        ' therefore always follow the others in PipeMaterialList, whatever the database order.
        For Pass = 1 To 2
            For r = 1 To NumDatabases

                If DatabaseObj(r).DBSourceType = CDatabaseObject.DBTypes.DBTypeUser Then
                    If Pass = 1 Then
                        Search = False
                    Else
                        Search = True
                    End If
                Else
                    If Pass = 1 Then
                        Search = True
                    Else
                        Search = False
                    End If
                End If
                'Process the user database in pass 2, all other databases in pass 1
                If DatabaseObj(r).IsDBFieldConnected(CDatabaseObject.DBFields.DB_Material) And Search Then
                    FileNum = FreeFile()
                    FileOpen(FileNum, DatabaseObj(r).FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
                    If Err.Number = 0 Then  'Open file

                        MsgString = DatabaseObj(r).GetDBSectionHeader(CDatabaseObject.DBFields.DB_Material, False)
                        CErr = False
                        FindHeading(FileNum, MsgString, IntermediateError, CErr, False)
                        ' IntermediateError 0 means the material heading was found.
                        If IntermediateError = 0 Then
                            Call ReadMatFile(FileNum, r)
                        End If
                    End If
                    'Close Temp file
                    FileClose(FileNum)
                End If
            Next r
        Next Pass

    End Sub
    Private Sub ReadMatFile(ByRef FileNumber As Integer, ByRef SourceNumber As Integer)
        ' UPDATED 3/2010 AFTPR11027-41

        'reads the section labeled [material] to read in
        '  material tables to the code.
        Dim xt As String 'Mat String
        Dim Temp As Integer
        Dim n As Integer
        Dim i As Integer, ReadErr As Exception
        'Read Number
        Dim IError As Boolean

        Dim CErr As Boolean = False
        ' This runs after FindHeading has found the material heading in this file.
        ReadNumberOfItems(FileNumber, "Number", n, Temp, CErr)
        ' A zero count means this database adds no materials.
        If n = 0 Then
            Exit Sub
        End If
        ' Each material takes one line. A read failure ends the loop without a message, and
        ' materials already added stay in the list.
        Try
            For i = 1 To n
                xt = LineInput(FileNumber)
                'Now Put it in the database
                Call PutMatInDB(xt, SourceNumber)
            Next i
        Catch ReadErr
        End Try

    End Sub

    Friend Sub ReadUserDataFile()
        ' ReadUserDataFile- read all user data

        If EXE_Mode Then On Error Resume Next

        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then _
            WriteDebugLineToFile("Calling ReadFluidNames", 0, "", 1, 0, False)
        Call ReadFluidNames()

        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then _
            WriteDebugLineToFile("Calling ReadCompNames", 0, "", 1, 0, False)
        Call ReadCompNames()

        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then _
            WriteDebugLineToFile("Calling ReadMaterialList", 0, "", 1, 0, False)
        Call ReadMaterialList()

        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then _
            WriteDebugLineToFile("Calling ReadInsulationNames", 0, "", 1, 0, False)
        Call ReadInsulationNames()

        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then _
            WriteDebugLineToFile("Calling ReadAddLosses", 0, "", 1, 0, False)
        Call ReadAddLosses()

        Read_INI_FittingAndLossesFavorites(1)

        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then _
            WriteDebugLineToFile("Calling ReadEnergyCosts", 0, "", 1, 0, False)
        Call ReadEnergyCosts()

        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then _
            WriteDebugLineToFile("Calling ReadPipeMaterialCosts", 0, "", 1, 0, False)
        Call ReadPipeMaterialCosts()

        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then _
            WriteDebugLineToFile("Calling ReadComponentCosts", 0, "", 1, 0, False)
        Call ReadComponentCosts()

        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then _
            WriteDebugLineToFile("Calling ReadAddLossCosts", 0, "", 1, 0, False)
        Call ReadAddLossCosts()

        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then _
            WriteDebugLineToFile("Calling ReadCostScaleTablesAndMultipliers", 0, "", 1, 0, False)
        Call ReadCostScaleTablesAndMultipliers()

        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then _
            WriteDebugLineToFile("Calling RemoveAllDBDups", 0, "", 1, 0, False)

        ' Duplicate removal runs last so that it sees the fluids and components from every
        ' database.
        RemoveAllDBDups()

    End Sub

    Friend Sub RebuildIndexes()
        ' Read all the user data info again so that new indexes can be set up.

        If EXE_Mode Then On Error Resume Next

        Dim SaveCursor As Cursor

        SaveCursor = Cursor.Current
        Cursor.Current = Cursors.WaitCursor
        '1. First read all of the AFT DB info again

        ReadUserDataFile()

        '2. Custom Pressure Losses from User Data File
        Call AddLossMgr.RestoreUserLosses()

        ' Because errors are skipped in EXE mode, the saved cursor is still restored after a
        ' failed read.
        Cursor.Current = SaveCursor

    End Sub

    Private Sub RemoveAllDBDups()
        Dim DupItems() As String, FileNames() As String
        Dim i As Integer
        Dim DupCount As Integer
        Dim NumDups As Integer
        Dim Msg As String

        DupCount = 0
        RemoveCustFluidDups(DupCount, DupItems, FileNames)
        RemoveCustJctDups(DupCount, DupItems, FileNames)
        ' Display duplicate message now
        If DupCount > 0 Then
            NumDups = DupCount
            For i = 1 To NumDups
                ' Both Remove calls fill DupItems and FileNames from index 1, and DupCount is the
                ' total across both.
                DupItems(i) = DupItems(i) & ", File: " & FileNames(i)
            Next
            ' The normal cursor is restored so the dialog does not appear under the wait cursor
            ' that RebuildIndexes sets.
            Cursor.Current = System.Windows.Forms.Cursors.Default
            Dim INFOObj As New InfoForm          ' create an instance of the form
            With INFOObj
                .Text = "Duplicate Database Items Found"
                .LBL_Header.Text = "The following duplicates were not included in the data for this model:"
                .HelpTopic = 511
                With .LST_Info
                    .BindStart()
                    .BindEnd()
                    Msg = "Duplicate custom data names were found for "
                    If DupCount = 1 Then
                        Msg &= "1 item."
                    Else
                        Msg &= ToSTR(DupCount) & " items."
                    End If
                    .AFTListAdd(Msg)
                    .AFTListAdd("")
                End With

                .ShowDataWithArray(0, 0, DupItems, DupCount, False, True)
            End With
            INFOObj.ShowDialog()
        End If
    End Sub
    Friend Sub SetCustomCombo(ByRef LocalForm As Object)
        ' set the custom list for the junction component
        ' on a form and to set the junction object custom name when it is changed.
        ' UPDATED 3/2010 AFTPR11027-41

        If EXE_Mode Then On Error Resume Next

        Dim CustNameIndex As Integer
        Dim Msg1 As String
        ' LocalForm is late-bound and must expose cFormJctObj, CMB_CustomList and cCMB_CustomList.
        ' Option Compare Text makes the "None" test ignore case. A name that is neither found nor
        ' "None" is reported and reset to "None".
        With LocalForm
            If GetCustomCompIndex(CStr(.cFormJctObj.CustomName)) > 0 Then
                .CMB_CustomList.AFTListSetSelectedItem(.cFormJctObj.CustomName)
            ElseIf .cFormJctObj.CustomName <> "None" Then
                Cursor.Current = Cursors.Default
                Msg1 = "Error reading in custom junction component '" & .cFormJctObj.CustomName & "'."
                Msg1 &= " This component is no longer in your user data file."
                Call ShowMessage(Msg1, MessageBoxButtons.OK, MessageBoxIcon.Warning, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
                .cFormJctObj.CustomName = "None"
                .cFormJctObj.CustomName = "None"
                .cCMB_CustomList.SelectedIndex = -1
            End If
        End With
    End Sub

    Friend Sub SetUpCustomFluidData(ByRef FluidName As String, ByRef FluidObj As CFluid, ByVal FluidIndex As Integer, ByRef ErrFlag As Integer)
    ' Reads in information on custom fluid NAME from file
    ' and sets up FLUIDOBJ to be ready to perform the calculations
    ' for the fluid
    ' FluidIndex is the index # for the fluid to use - 0=use fluidname to find the type #
    ' Errflag is an integer returned to the calling routine to indicate what type of
    ' error was encountered - see below.
    ' To get the data for the node, look it up using the
    ' CustomFluidObj(FluidIndex) object
    ' The calling function tests for settings on the ERRFLAG return value.
    
    ' UPDATED 3/2010 AFTPR11027-41

        If EXE_Mode Then On Error Resume Next

        ' FluidIndex 0 means the fluid is looked up by name, and a name that is not found gives
        ' ErrFlag 2. A negative index or one above NumCustomFluids gives ErrFlag 1; for example, 6
        ' when five custom fluids are loaded. This routine sets ErrFlag only on these two
        ' failures; otherwise ErrFlag is passed on to SetUpCustomData.
        If FluidIndex = 0 Then       'zero passed in if type number not known
            FluidIndex = GetCustomFluidIndex(FluidName)
            If FluidIndex = 0 Then
                'Error reading fluid - ERRFLAG indicates by a value of 2
                ' and that the calling function should notify the user
                ErrFlag = 2
                Exit Sub
            End If
        ElseIf FluidIndex < 0 Or FluidIndex > NumCustomFluids Then
            'error reading fluid - ERRFLAG indicates by a value of 1
            ' that calling function should handle this conditions
            ErrFlag = 1
            Exit Sub
        End If
        ' Now we know what type it is so 
        ' Set up the FLUID OBJECT based on the type we found.
        ' to the fluid found at the Fluid setting
        FluidObj.CopyMeFrom(CustomFluidObj(FluidIndex))
        ' can set this up from
        'information held in the CustomFluidObj object.
        FluidObj.SetUpCustomData(ErrFlag)
    End Sub

    Friend Sub UpdateCstmMatList()
        Dim MatFile As Integer, UserFile As Integer
        Dim TemFlnm As String, NumMat As Integer, i As Integer
        Dim ExitFlag As Integer = 2
        Dim sPriorLine As String, RecordType As String, DBOpt As CPathObj.pathtypeEnum

        ' Create a temporary file to write the new Materials to
        TemFlnm = GetTempFileName(CPathObj.pathtypeEnum.pathtypeUserData)
        MatFile = FreeFile()
        FileOpen(MatFile, TemFlnm, OpenMode.Output, OpenAccess.Default)
        ' An empty user data file is created when it is missing, so the Input open below has a
        ' file to open.
        If Not FileExists(UserData_FileName) Then
            UserFile = FreeFile()
            FileOpen(UserFile, UserData_FileName, OpenMode.Output, OpenAccess.Default)
            FileClose(UserFile)
        End If
        ' Open the user data file to read info from it
        UserFile = FreeFile()
        FileOpen(UserFile, UserData_FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
        'Find the material list in the user database
        NumMat = NumMatEntries(ExitFlag)
        'Copy Lines UP to material list
        sPriorLine = ""
        RecordType = DatabaseObj(1).GetDBSectionHeader(CDatabaseObject.DBFields.DB_Material, False)
        ' Option Compare Text makes this comparison ignore letter case, so the header matches in
        ' any case. Every line copied here is written trimmed, and that includes the header
        ' itself.
        Do While (sPriorLine <> RecordType) And (Not EOF(UserFile))
            sPriorLine = LineInput(UserFile)
            sPriorLine = sPriorLine.Trim
            PrintLine(MatFile, sPriorLine)
        Loop
        ' When the material header was not met, it is added here.
        ' A blank line goes first when the last copied line was not empty, so the new section
        ' starts apart from the one before it.
        If sPriorLine <> RecordType Then
            If Not String.IsNullOrEmpty(sPriorLine) Then PrintLine(MatFile, " ")
            PrintLine(MatFile, RecordType)
        End If

        ' Print New Materials Section
        PrintLine(MatFile, "Number= " & ToSTR(NumMat))
        If NumMat > 0 Then
            For i = 1 To NumberOfPipeMaterials

                ' When the count is above zero, every material in the list is written.
                ' NumMatEntries and PrintAllElements both receive ExitFlag 2.
                Call PipeMaterialList(i).PrintAllElements(MatFile, ExitFlag)

            Next i
        End If
        ' print a space
        PrintLine(MatFile, " ")
        ' Skip other Material locations in FILE1 to [ starts a new section
        sPriorLine = ""
        ' Old material lines are skipped, not copied, until a line whose first character is "["
        ' starts the next section. The line is not trimmed here, so an indented bracket does not
        ' count. AndAlso keeps Substring from running on an empty line.
        Do Until (Not String.IsNullOrEmpty(sPriorLine) AndAlso sPriorLine.Substring(0, 1) = "[") Or EOF(UserFile)
            sPriorLine = LineInput(UserFile)
        Loop
        ' copy rest of file to temp file
        If Not String.IsNullOrEmpty(sPriorLine) AndAlso sPriorLine.Substring(0, 1) = "[" Then
            ' The section header that ended the skip loop has already been read, so it is written
            ' here before the remaining lines.
            PrintLine(MatFile, sPriorLine)
            sPriorLine = ""
            Do While Not EOF(UserFile)
                sPriorLine = LineInput(UserFile)
                sPriorLine = sPriorLine.Trim
                PrintLine(MatFile, sPriorLine)
            Loop
        End If
        ' Close the files before the copy, 
        FileClose(MatFile)
        FileClose(UserFile)
        ' replace the vb user data file
        FileCopy(TemFlnm, UserData_FileName)
        Kill(TemFlnm)

        ' Write out Backup Files in APPDATA Folders After VBUSERDAT File is updated
        DBOpt = CPathObj.pathtypeEnum.pathtypeUserData
        ' The backup is taken only after the user data file has been replaced, so it holds the new
        ' material list.
        BackupFile(DBOpt)
    End Sub
    Friend Function GetMaterialID_Feet(ByRef Material As String, ByRef MSize As String, ByRef MType As String) As Single
        ' Purpose:  routine returns inside diameter of fitting material in feet
        'UPDATED 3/2010  AFTPR11027-41

        If EXE_Mode Then On Error Resume Next

        Dim mat_num As Integer
        Dim size_num As Integer, type_num As Integer
        Dim PTyp1 As CPipeType

        'FIND MATERIAL
        Call GetPipeMST(Material, MSize, MType, mat_num, size_num, type_num)
        ' Get values for type num if type num is used
        If mat_num = 0 Or size_num = 0 Or type_num = 0 Then
            Return 0
        Else
            ' --- Get pipe type data
            PTyp1 = PipeMaterialList(mat_num).PipeSize(size_num).PipeType(type_num)
            'return ID in feet
            With PTyp1
                ' The ID is scaled by the factor for its units; for example, 6 with a factor of
                ' 1/12 gives 0.5 ft. A material that is not found returns 0.
                GetMaterialID_Feet = .ID * CONVERT_To_Feet(.IDUnits)
            End With
            PTyp1 = Nothing
        End If

    End Function
    Friend Function GetMaterialWallThickness_Inch(ByRef Material As String, ByRef MSize As String, ByRef MType As String) As Single
        'PURPOSE: routine returns wall thickness of material in inches
        'UPDATED 3/2010  AFTPR11027-41

        If EXE_Mode Then On Error Resume Next

        Dim mat_num As Integer
        Dim size_num As Integer, type_num As Integer, N As Integer
        Dim Ptyp1 As CPipeType

        Call GetPipeMST(Material, MSize, MType, mat_num, size_num, type_num)
        ' Get values for type num if type num is used
        If mat_num = 0 Or size_num = 0 Or type_num = 0 Then Return 0
        With PipeMaterialList(mat_num).PipeSize(size_num).PipeType(type_num)
            ' The thickness is stored in feet, so 0.025 ft gives 0.3 in.
            GetMaterialWallThickness_Inch = .WallThicknessFeet * 12
        End With
        Ptyp1 = Nothing
    End Function

    Friend Sub RemoveAllMaterials()
        'Sub to remove all custom defined materials from the Pipe Material
        '   Data. Must do this and reset counts before adding new materials
        '   by re-reading the data
        ' UPDATED 3/2010 AFTPR11027-41

        If EXE_Mode Then On Error Resume Next

        Dim i As Integer
        For i = 1 To NumberOfPipeMaterials
            PipeMaterialList(i) = Nothing
        Next i

        ' This leaves a two-slot array with the count at 0, and entries are used from index 1.
        ReDim PipeMaterialList(1)
        NumberOfPipeMaterials = 0


    End Sub
    Friend Function GetConnectedDBIndex(ByVal TitleString As String) As Integer
        ' Routine will return the index # of the connected database
        ' based on the database title, not the DBfilename
        ' returns 0 if not found.
        ' UPDATED 3/2010 AFTPR11027-41

        If EXE_Mode Then On Error Resume Next

        Dim i As Integer
        'Initialize DB Index
        GetConnectedDBIndex = 0
        'Convert string to upper letters
        TitleString = ToUpperAFT(TitleString)
        'Run loop to compare the description
        For i = 1 To NumDatabases
            With DatabaseObj(i)
                ' Matching is on Description, not file name, without regard to case. The first
                ' match wins, and 0 means no match.
                If ToUpperAFT(.Description) = TitleString Then
                    GetConnectedDBIndex = i
                    Exit Function
                End If
            End With
        Next i
        ' If no match is found then return 0
    End Function
    Friend Function GetConnectedDBDesc(ByVal DBFilename As String) As String
        ' Routine will return the DB description # of the connected database
        ' based on the database FILENAME.
        ' returns an empty string if not found.
        ' UPDATED 3/2010 AFTPR11027-41

        If EXE_Mode Then On Error Resume Next

        Dim i As Integer
        'Initialize DB Index
        GetConnectedDBDesc = ""
        'Convert string to upper letters
        DBFilename = ToUpperAFT(DBFilename)
        'Run loop to compare the description
        For i = 1 To NumDatabases
            With DatabaseObj(i)
                ' Matching is on file name without regard to case. The first match wins, and an
                ' empty string means no match.
                If ToUpperAFT(.FileName) = DBFilename Then
                    GetConnectedDBDesc = DatabaseObj(i).Description
                    Exit Function
                End If
            End With
        Next i
        ' If no match is found then return an empty string
    End Function
    Friend Function GetDBIndex(ByVal DBDescription As String) As Integer
        ' Routine will return the index # of the database that has been found 
        ' based on the database description
        ' returns 0 if not found.
        ' UPDATED 3/2010 AFTPR11027-41

        If EXE_Mode Then On Error Resume Next

        Dim i As Integer
        DBDescription = ToUpperAFT(DBDescription)
        For i = 1 To NumDatabases
            With DatabaseObj(i)
                ' This is the same Description match as GetConnectedDBIndex, and it returns 0 when
                ' no database matches.
                If ToUpperAFT(.Description) = DBDescription Then
                    GetDBIndex = i
                    Exit Function
                End If
            End With
        Next i
        'return not found in DB array
        Return 0

    End Function
    Friend Sub SetStaticDatabases()
        ' setup internal and user databases
        ' if a database file is not found, create it
        ' UPDATED 3/2010 AFTPR11027-41

        If EXE_Mode Then On Error Resume Next

        Dim i As Integer, SourceFile As Integer
        Dim tstr As String

        ' Remove any connected databases from the list
        For i = NumDatabases To 1 Step -1
            DatabaseObj(i) = Nothing
        Next i
        ' The list is reset to exactly two databases: index 1 is the internal database and index 2
        ' the user database. NumStaticDatabases records how many of the leading entries are these
        ' fixed ones.
        NumDatabases = 2
        ReDim DatabaseObj(NumDatabases)
        ' Create instances of the internal and user database objects
        DatabaseObj(1) = New CDatabaseObject
        DatabaseObj(2) = New CDatabaseObject
        NumStaticDatabases = NumDatabases
        ' A missing file is created with one title line so that later Input opens find a file.
        If Not FileExists(DefInternalDBFile) Then
            'Create a fluid file if it doesn't exist else this may bomb later.
            SourceFile = FreeFile()
            FileOpen(SourceFile, DefInternalDBFile, OpenMode.Output, OpenAccess.Default)
            PrintLine(SourceFile, "AFT DEFAULT INTERNAL DATABASE")
            FileClose(SourceFile)
        End If

        ' The leading 5 is the number of field,flag pairs that follow. The name, state, type and
        ' "None" come after those pairs.
        tstr = "5," & ToSTR(CDatabaseObject.DBFields.DB_Comp) & ",1," & ToSTR(CDatabaseObject.DBFields.DB_Fluid) & ",1," & _
            ToSTR(CDatabaseObject.DBFields.DB_Material) & ",1," & ToSTR(CDatabaseObject.DBFields.DB_Insulation) & ",1," & _
            ToSTR(CDatabaseObject.DB_LOSSFIELD) & ",1"
        tstr = tstr & "," & GetDBName(DefInternalDBFile, False)
        tstr = tstr & "," & ToSTR(CDatabaseObject.DBStates.DBStateOK)
        tstr = tstr & "," & ToSTR(CDatabaseObject.DBTypes.DBTypeInternal)
        tstr = tstr & ",None"
        DatabaseObj(1).ParseDBInfo(tstr, DefInternalDBFile)

        ' --------------------- Create the User File if it is not found
        If Not FileExists(UserData_FileName) Then
            'Create a fluid file if it doesn't exist else this may bomb later.
            SourceFile = FreeFile()
            FileOpen(SourceFile, UserData_FileName, OpenMode.Output, OpenAccess.Default)
            PrintLine(SourceFile, ToUpperAFT(AFTAppName) & " LOCAL USER DATABASE")
            FileClose(SourceFile)
        End If

        tstr = "5," & ToSTR(CDatabaseObject.DBFields.DB_Comp) & ",1," & ToSTR(CDatabaseObject.DBFields.DB_Fluid) & ",1," & _
            ToSTR(CDatabaseObject.DBFields.DB_Material) & ",1," & ToSTR(CDatabaseObject.DBFields.DB_Insulation) & ",1," & _
            ToSTR(CDatabaseObject.DB_LOSSFIELD) & ",1"
        tstr = tstr & "," & GetDBName(UserData_FileName, False)
        tstr = tstr & "," & ToSTR(CDatabaseObject.DBStates.DBStateOK)
        tstr = tstr & "," & ToSTR(CDatabaseObject.DBTypes.DBTypeUser)
        tstr = tstr & ",None"
        DatabaseObj(2).ParseDBInfo(tstr, UserData_FileName)

    End Sub
#End Region       '   AND PARSE USER DATA INFO

#End Region       '  TO SET UP USER DATA (MATERIALS, FLUIDS, LOSSES)

End Module
