' Resolves database descriptions to file paths, writes the user database listing file, prompts for
' database files, reads a database's title, builds the pipe material tree from database lines and
' reloads custom component names. GetDBFileName first checks the scenario's DatabaseObj list and
' then scans the network and then the user listing files. Each listing has a category heading, a
' "Number= n" line and n entry lines, which is the layout WriteDatabaseLib produces, so the reader
' and writer must stay in step. GetDBName supplies the title that every listed file is matched on.
' Option Compare Text makes every string "=" comparison here case-insensitive.
Option Compare Text
Option Strict Off
Option Explicit On

Imports System.IO
Imports Microsoft.VisualBasic.FileIO
Imports Microsoft.VisualBasic.Logging
Imports Microsoft.VisualBasic.ApplicationServices
Imports Microsoft.VisualBasic.Interaction
Imports Microsoft.VisualBasic.ControlChars
Imports Microsoft.Win32
Imports ArrowGlobal.Messaging
Imports ArrowGlobal

Partial Module CUSTOM

#Region "DB Subroutines"

    ''' <summary>
    ''' Returns the path of the database whose title equals DBDescr, or "None". It searches in a
    ''' fixed order: databases already in the scenario, then the Kbase cost special case, then the
    ''' network listing and then the user listing. Within each listing it tries the engineering,
    ''' cost and energy-cost sections in turn, and the first match wins.
    ''' </summary>
    Friend Function GetDBFileName(DBDescr As String) As String

        Dim FileNum As Integer
        Dim TempString As String
        Dim TempDriveDir As String
        Dim TotalDBs As Integer
        Dim IsEncryptFile As Boolean
        Dim Idx As Integer
        Dim DataLine As String
        Dim DataLineIndex As Integer
        Dim NumEngDBs As Integer
        Dim NumCostDBs As Integer
        Dim NumEnergyCostDBs As Integer

        Const FirstIdx As Integer = 1

        ' In EXE_Mode a runtime error on a line moves on to the next statement instead of raising,
        ' so a failed read or parse does not abort the search.
        If EXE_Mode Then On Error Resume Next

        ' "None" is the sentinel that callers receive when nothing matches.
        GetDBFileName = "None"

        '--------------------------------------------------------------
        '   Check for DB already in scenario
        '--------------------------------------------------------------
        For Idx = FirstIdx To NumDatabases
            With DatabaseObj(Idx)
                ' The comparison ignores case because of Option Compare Text, and only DBDescr is
                ' trimmed. An entry whose FileName is still "None" is skipped, so the search
                ' continues into the listing files.
                If (.Description = DBDescr.Trim) AndAlso (.FileName <> "None") Then
                    GetDBFileName = .FileName
                    Exit Function
                End If
            End With
        Next Idx

        '----------------------------------------------------------------
        '   Added on 03/21/13. The exception is for the costing results
        '     file
        '----------------------------------------------------------------
        If DBDescr = "Kbase Cost Information" Then
            ' The costing results file is not taken from the listings. It comes from the current
            ' scenario's KBase output name, and if that name is empty the function returns "None"
            ' without searching the libraries.
            With ScenarioMgr.Scenario(ScenarioMgr.CurrentNumber)
                If Not EmptyString(.KBaseOutputFileName) Then
                    GetDBFileName = .KBaseOutputFileNameFullPath
                Else
                    GetDBFileName = "None"
                End If
            End With

            Exit Function
        End If


        '---------------------------------------------------------------
        '   First check network and then user built database libraries
        '---------------------------------------------------------------
        TotalDBs = 1
        ' Pass 1 reads the network listing and pass 2 reads the user listing, so a network entry
        ' wins when both listings hold the same title.
        Do While TotalDBs <= 2

            If TotalDBs = 1 Then
                TempDriveDir = NetworkAvailDBFileName
            End If

            If TotalDBs = 2 Then
                TempDriveDir = UserAvailDBFileName
            End If

            '------------------------------------------------------------
            '   Try to open file
            '------------------------------------------------------------
            FileNum = FreeFile()
            ' When a listing file is absent, the pass goes straight to FileClose and on to the
            ' next listing.
            If FileExists(TempDriveDir) Then
                FileOpen(FileNum, TempDriveDir, OpenMode.Input, , OpenShare.Shared)

                '------------------------------------------------------------
                '   Find Heading: ENG databases
                '------------------------------------------------------------
                With DatabaseObj(1)
                    TempString = .GetCategoryHeader(CDatabaseObject.dbcategoryEnum.dbcategoryEngineering)
                End With
                ' The branch below treats DataLineIndex = 0 as the heading having been found, and
                ' later reads continue from wherever FindHeading left the file.
                FindHeading(FileNum, TempString, DataLineIndex, False, False)
                If DataLineIndex = 0 Then
                    TempString = "Number"
                    ' The count comes from the "Number= n" line, and exactly that many following
                    ' lines are then read as engineering entries.
                    ReadNumberOfItems(FileNum, TempString, NumEngDBs, DataLineIndex, False)
                    For Idx = 1 To NumEngDBs
                        DataLine = LineInput(FileNum)
                        ' An entry that starts with "." is a relative path and is expanded by
                        ' BuildFilePath before GetDBName opens it.
                        If DataLine.Substring(0, 1) = "." Then
                            DataLine = BuildFilePath(DataLine, 1, 0)
                        End If

                        ' GetDBName opens each candidate file and reads its first line, so listed
                        ' files are opened one by one until one matches. A file that cannot be
                        ' read yields "", and one with an empty first line or a first line
                        ' starting "[" yields "UNTITLED DATABASE".
                        If GetDBName(DataLine.Trim) = DBDescr.Trim Then
                            GetDBFileName = DataLine.Trim
                            FileClose(FileNum)
                            Exit Function
                        End If
                    Next Idx
                Else

                    ' When the engineering heading is missing, every remaining line of the listing
                    ' is tried as a file path.
                    Do While Not (EOF(FileNum))
                        DataLine = LineInput(FileNum)

                        If GetDBName(DataLine.Trim) = DBDescr.Trim Then
                            GetDBFileName = DataLine.Trim
                            FileClose(FileNum)
                            Exit Function
                        End If
                    Loop
                End If

                '------------------------------------------------------------
                '   Try Cost
                '------------------------------------------------------------
                With DatabaseObj(1)
                    TempString = .GetCategoryHeader(CDatabaseObject.dbcategoryEnum.dbcategoryCost)
                End With

                'Search for the cost database heading
                FindHeading(FileNum, TempString, DataLineIndex, False, False)
                ' FindHeading is called again on the same open handle, so this heading search
                ' starts from wherever the engineering section left the file.
                If DataLineIndex = 0 Then
                    TempString = "Number"
                    ReadNumberOfItems(FileNum, TempString, NumCostDBs, DataLineIndex, False)
                    For Idx = 1 To NumCostDBs
                        DataLine = LineInput(FileNum)
                        ' Cost lines are written as "file, link file, link description", and only
                        ' the text before the first comma is kept. For example, "a.cst, e.dat,
                        ' Eng" becomes "a.cst". This value is not trimmed.
                        DataLine = DataLine.Substring(0, DataLine.IndexOf(","))
                        If DataLine.Substring(0, 1) = "." Then
                            DataLine = BuildFilePath(DataLine, 1, 0)
                        End If
                        ' ".mcd" files are read through GetEncryptLine instead of LineInput.
                        ' String.IndexOf is case-sensitive whatever Option Compare is set to, so
                        ' ".MCD" does not set the flag.
                        If DataLine.IndexOf(".mcd") >= 0 Then
                            IsEncryptFile = True
                        Else
                            IsEncryptFile = False
                        End If
                        ' IsEncryptFile is passed ByRef, but GetDBName only reads it.
                        If GetDBName(DataLine, IsEncryptFile) = DBDescr.Trim Then
                            GetDBFileName = DataLine
                            FileClose(FileNum)
                            Exit Function
                        End If
                    Next Idx
                End If

                '------------------------------------------------------------
                '   Try Energy Costs
                '------------------------------------------------------------
                With DatabaseObj(1)
                    TempString = .GetCategoryHeader(CDatabaseObject.dbcategoryEnum.dbcategoryEnergyCost)
                End With

                'Search for the energy cost database heading
                FindHeading(FileNum, TempString, DataLineIndex, False, False)
                If DataLineIndex = 0 Then
                    TempString = "Number"
                    ReadNumberOfItems(FileNum, TempString, NumEnergyCostDBs, DataLineIndex, False)

                    ' Energy-cost entries are single paths, as in the engineering section.
                    For Idx = 1 To NumEnergyCostDBs
                        DataLine = LineInput(FileNum)
                        If DataLine.Substring(0, 1) = "." Then
                            DataLine = BuildFilePath(DataLine, 1, 0)
                        End If

                        If GetDBName(DataLine.Trim) = DBDescr.Trim Then
                            GetDBFileName = DataLine.Trim
                            FileClose(FileNum)
                            Exit Function
                        End If
                    Next Idx
                End If
            End If

            ' The handle is closed after each pass so that FreeFile can hand out a number for the
            ' next listing.
            FileClose(FileNum)

            TotalDBs = TotalDBs + 1
        Loop

        ' This point is reached only when neither listing produced a match.
        GetDBFileName = "None"
        FileClose(FileNum)
    End Function

    ''' <summary>
    ''' Rewrites the user listing file from parallel 1-based arrays and keeps only user-level
    ''' entries. The file starts with a title line and a blank line. The engineering section is
    ''' always written, even with a count of 0, while the cost and energy-cost sections are written
    ''' only when they hold at least one user entry.
    ''' </summary>
    Friend Sub WriteDatabaseLib(ByRef NumEngDBs As Integer, _
                            ByRef EngDBFilename() As String, ByRef EngDBSourceType() As CDatabaseObject.dbsourcetypeEnum, _
                            ByRef NumCostDBs As Integer, ByRef CostDBFilename() As String, _
                            ByRef CostDBEngLinkFilename() As String, ByRef CostDBEngLinkDesc() As String, _
                                ByRef CostDBLibFile() As Integer, ByRef NumEnergyCostDBs As Integer, _
                                ByRef EnergyDBFilename() As String, ByRef EnergyDBLibFile() As Integer)

        If EXE_Mode Then On Error Resume Next

        Dim DBFileNum As Integer
        Dim I As Integer
        Dim NumUserData As Integer
        Dim DefDirDB As String
        Dim Delimiter As String

        Delimiter = ", "

        '----------------------------------------------------------------------
        '   AvailDatabases.dat Section
        '----------------------------------------------------------------------
        DBFileNum = FreeFile()
        ' OpenMode.Output truncates the existing user listing, so any user entry not passed in is
        ' dropped. The network listing is not touched.
        DefDirDB = UserAvailDBFileName
        FileOpen(DBFileNum, DefDirDB, OpenMode.Output)
        PrintLine(DBFileNum, "Arrow User Database Directory")
        PrintLine(DBFileNum, "")
        With DatabaseObj(1)
            PrintLine(DBFileNum, .GetCategoryHeader(CDatabaseObject.dbcategoryEnum.dbcategoryEngineering))
        End With
        '--------------------------------------------------------
        '   Determine # of engineering databases
        '--------------------------------------------------------
        NumUserData = 0
        ' The entries are counted before they are written because the "Number=" line must come
        ' first, and readers take exactly that many lines after it.
        For I = 1 To NumEngDBs
            ' Engineering entries are picked by source type dbsourcetypeNetworkUser, whereas cost
            ' and energy-cost entries are picked by a library file code of 4.
            If (EngDBSourceType(I) = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeNetworkUser) Then _
        NumUserData += 1
        Next I
        PrintLine(DBFileNum, "Number= " & ToSTR(NumUserData))

        For I = 1 To NumEngDBs
            If (EngDBSourceType(I) = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeNetworkUser) Then _
        PrintLine(DBFileNum, EngDBFilename(I))
        Next I

        '---------------------------------------------------------
        '   Determine # of cost databases
        '---------------------------------------------------------
        NumUserData = 0
        For I = 1 To NumCostDBs
            ' Only cost entries whose CostDBLibFile value is 4 go into this file.
            If (CostDBLibFile(I) = 4) Then _
            NumUserData += 1
        Next I
        If NumUserData > 0 Then
            PrintLine(DBFileNum, "")
            PrintLine(DBFileNum, DatabaseObj(1).GetCategoryHeader(CDatabaseObject.dbcategoryEnum.dbcategoryCost))
            PrintLine(DBFileNum, "Number= " & ToSTR(NumUserData))

            For I = 1 To NumCostDBs
                If (CostDBLibFile(I) = 4) Then _
                PrintLine(DBFileNum, CostDBFilename(I) & Delimiter & _
                          CostDBEngLinkFilename(I) & Delimiter & CostDBEngLinkDesc(I))
            Next I
        End If

        '-----------------------------------------------------
        '   Count number of user level databases
        '    for energy cost databases
        '-----------------------------------------------------
        NumUserData = 0
        For I = 1 To NumEnergyCostDBs
            ' The same library code 4 selects energy-cost entries, each written as a bare path.
            If EnergyDBLibFile(I) = 4 Then _
            NumUserData += 1
        Next I
        If NumUserData > 0 Then
            PrintLine(DBFileNum, "")
            PrintLine(DBFileNum, DatabaseObj(1).GetCategoryHeader(CDatabaseObject.dbcategoryEnum.dbcategoryEnergyCost))
            PrintLine(DBFileNum, "Number= " & ToSTR(NumUserData))

            For I = 1 To NumEnergyCostDBs
                If EnergyDBLibFile(I) = 4 Then _
                PrintLine(DBFileNum, EnergyDBFilename(I))
            Next I
        End If

        FileClose(DBFileNum)
    End Sub

    ''' <summary>
    ''' Shows an open-file dialog for the database kind given by Flag: 1 is engineering, 2 is cost
    ''' and 5 is energy cost. Any other Flag returns "None" without a dialog. It returns the chosen
    ''' path, or "None" when the user cancels or an error is reported.
    ''' </summary>
    Friend Function PromptForFileName(ByRef Flag As Integer) As String

        Dim FilterType As String, DefExt As String
        Dim DefFileName As String
        Dim Title As String, ErrMsg As String
        Dim Result As DialogResult

        If Flag = 1 Then

            '----------------------------------------------------------
            '   Define engineering database properties
            '----------------------------------------------------------
            Title = "Select Engineering Database"
            FilterType = "Database (*.dat)|*.dat|" & "All (*.*)|*.*"
            DefExt = ".dat"
            DefFileName = "*.dat"

        ElseIf Flag = 2 Then

            '----------------------------------------------------------------
            '   Define cost database properties
            '---------------------------------------------------------------
            Title = "Select Cost Database"
            ' The cost dialog accepts both .cst and .mcd files. GetDBFileName reads .mcd files as
            ' encrypted.
            FilterType = "Cost Database (*.cst;*.mcd)|*.cst;*.mcd|" & _
                            "Means Cost Database (*.mcd)|*.mcd|" & _
                            "All (*.*)|*.*"
            DefExt = ".cst"
            DefFileName = "*.cst"

        ElseIf Flag = 5 Then

            '---------------------------------------------------------------
            '   Define energy cost database properties
            '---------------------------------------------------------------
            Title = "Select Energy Cost Database"
            FilterType = "Database (*.ecd)|*.ecd|" & "All (*.*)|*.*"
            DefExt = ".ecd"
            DefFileName = "*.ecd"

        Else
            PromptForFileName = "None"
            Exit Function
        End If

        '----------------------------------------------------------------
        '   Common dialog stuff
        '---------------------------------------------------------------
        Result = DisplayOpenFileDialog(Title, FilterType, DefExt, DefFileName, Nothing, Nothing)

        ' Cancel is checked before Err, so cancelling returns "None" without showing any message.
        If Result = DialogResult.Cancel Then
            PromptForFileName = "None"
            Exit Function
        End If

        ' A nonzero Err.Number is turned into text by CMDialogErrorCheck and shown to the user,
        ' and the result stays "None".
        If Err.Number Then
            PromptForFileName = "None"

            ErrMsg = "The following error occurred while opening database:" & vbCrLf & vbCrLf
            ErrMsg = ErrMsg & "".PadLeft(6) & CMDialogErrorCheck(Err.Number)
            ShowMessage(ErrMsg, MessageBoxButtons.OK, MessageBoxIcon.Error, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
            Exit Function
        Else
            ' The path is read from the shared FORMMDI.CMDialogOpen dialog, not from the value
            ' returned by DisplayOpenFileDialog.
            PromptForFileName = FORMMDI.CMDialogOpen.FileName
        End If
    End Function

    ''' <summary>
    ''' Returns a database's title, which is its first line trimmed. It returns "UNTITLED DATABASE"
    ''' when that line is empty or starts with "[", and "" when opening or reading throws.
    ''' IsEncryptFile chooses GetEncryptLine over LineInput to read the first line.
    ''' </summary>
    Friend Function GetDBName(ByVal FileName As String, Optional ByRef IsEncryptFile As Boolean = False) As String

        Dim FileNum As Integer
        Dim CharCount As Integer
        Dim DataLine As String

        GetDBName = ""

        FileNum = FreeFile()

        Try
            '---------------------------------------------------------------
            '   Open the file and read the first line
            '---------------------------------------------------------------
            If IsEncryptFile = True Then
                FileOpen(FileNum, FileName, OpenMode.Input, , OpenShare.Shared)
                DataLine = GetEncryptLine(FileNum, 1, CharCount)
            Else
                FileOpen(FileNum, FileName, OpenMode.Input, , OpenShare.Shared)
                DataLine = LineInput(FileNum)
            End If

            ' A first line starting with "[" is treated as a section heading, meaning the file has
            ' no title line.
            If Not (String.IsNullOrEmpty(DataLine)) AndAlso DataLine.Substring(0, 1) <> "[" Then
                GetDBName = DataLine.Trim()
            Else
                GetDBName = "UNTITLED DATABASE"
            End If

            FileClose(FileNum)

        Catch ex As Exception
            ' The Catch block closes the handle as well, so the file is released when the failure
            ' happens after FileOpen.
            GetDBName = ""
            FileClose(FileNum)
        End Try
    End Function

#End Region

#Region "Pipe Material Subroutines"

    ''' <summary>
    ''' Returns the 1-based index of the first pipe material whose name matches MatName regardless
    ''' of case, or 0 if there is none. Both sides go through ToUpperAFT.
    ''' </summary>
    Friend Function GetMatNameIndex(ByVal MatName As String) As Integer

        Dim CtrMat As Integer

        MatName = ToUpperAFT(MatName)

        GetMatNameIndex = 0

        For CtrMat = 1 To NumberOfPipeMaterials
            If MatName = ToUpperAFT(PipeMaterialList(CtrMat).Name) Then
                GetMatNameIndex = CtrMat
                Exit For
            End If
        Next CtrMat
    End Function

    ''' <summary>
    ''' The order of the tests decides the result. For example, a fluid of type 1 with specific heat
    ''' and enthalpy units set but conductivity units "None" gives 1, and the same fluid with
    ''' conductivity units set gives 2.
    ''' </summary>
    Friend Function HTModel(ByRef FluidObj As CFluid) As Integer

        'Purpose:   determine which heat transfer model is appropriate
        '           0 to a maximum of 2 are valid
        '           0 means unable to determine required model

        If FluidObj Is Nothing Then
            HTModel = 0

        ElseIf FluidObj.FluidType >= 2 Then
            ' A FluidType of 2 or more yields model 2 without looking at any unit fields.
            HTModel = 2

        ElseIf FluidObj.SpecificHeatUnits = "None" Or _
               FluidObj.RefEnthalpyUnits = "None" Or _
               String.IsNullOrEmpty(FluidObj.RefEnthalpyUnits) Then
            HTModel = 0

        ElseIf FluidObj.ThermalConductivityUnits = "None" Then
            HTModel = 1

        Else
            HTModel = 2

        End If
    End Function

    ''' <summary>
    ''' Returns 0 when TitleString matches no connected database. Otherwise it returns CInt of the
    ''' Boolean, and in VB CInt(True) is -1, so a connected field gives -1, not 1.
    ''' </summary>
    Friend Function IsDatabaseFieldUsed(ByRef TitleString As String, ByVal DBType As Integer) As Integer

        Dim DBIndex As Integer
        Dim Answer As Boolean

        IsDatabaseFieldUsed = 0

        DBIndex = GetConnectedDBIndex(TitleString)
        If DBIndex = 0 Then Exit Function

        Answer = DatabaseObj(DBIndex).IsDBFieldConnected(DBType)
        IsDatabaseFieldUsed = CInt(Answer)

    End Function

#End Region

#Region "Material/Component Subroutines"

    ''' <summary>
    ''' Counts the non-empty BuildData strings for one source across levels: 0 for materials, 1 for
    ''' sizes and 2 for types. For example, one material with data, two sizes with data and one
    ''' typed entry under each size give 5. Len used as a condition is True for any nonzero length.
    ''' </summary>
    Private Function NumMatEntries(ByRef SourceNumber As Integer) As Integer

        Dim CtrSize As Integer
        Dim CtrType As Integer
        Dim CtrMat As Integer


        NumMatEntries = 0
        For CtrMat = 1 To NumberOfPipeMaterials
            With PipeMaterialList(CtrMat)

                If Len(.BuildData(SourceNumber, 0)) Then
                    NumMatEntries += 1
                End If

                For CtrSize = 1 To .NumSizes
                    With .PipeSize(CtrSize)
                        If Len(.BuildData(SourceNumber, 1)) Then
                            NumMatEntries += 1
                        End If
                        For CtrType = 1 To .NumTypes
                            If Len(.PipeType(CtrType).BuildData(SourceNumber, 2)) Then
                                NumMatEntries += 1
                            End If
                        Next CtrType
                    End With
                Next CtrSize
            End With
        Next CtrMat
    End Function

    ''' <summary>
    ''' Merges one comma-separated database line into PipeMaterialList. The line's fixed fields are
    ''' geometry, material, size and type. A type name makes the line a type entry; otherwise a size
    ''' name makes it a size entry; otherwise it is a material entry. Each Get call advances Pos, so
    ''' the order of the reads must match the field order in the line.
    ''' </summary>
    Friend Sub PutMatInDB(ByRef DataLine As String, ByRef SourceNumber As Integer)

        Dim NonCylShape As Integer
        Dim ErrFlag As Integer
        Dim MatchFound As Boolean
        Dim Pos As Integer = 1
        Dim MatIdx As Integer
        Dim PipeID As Single
        Dim PipeIDUnits As String
        Dim MatName As String
        Dim MatGeometry As Integer
        Dim NonCyl1 As Single
        Dim NonCyl1Units As String
        Dim NonCyl2 As Single
        Dim NonCyl2Units As String
        Dim SizeName As String
        Dim PipeTypeName As String
        Dim WallThick As Single
        Dim WallThickUnits As String
        Dim SizeIdx As Integer
        Dim TypeIdx As Integer
        Dim Sep As GlobalMod.sepTypeEnum = GlobalMod.sepTypeEnum.SepTypeComma

        '---------------------------------------------------------------
        '   Read geometry, material, size and type names
        '---------------------------------------------------------------
        GetIntegerData(DataLine, Pos, Sep, MatGeometry, ErrFlag)
        GetStringData(DataLine, Pos, Sep, MatName, ErrFlag, True)
        GetStringData(DataLine, Pos, Sep, SizeName, ErrFlag, True)
        GetStringData(DataLine, Pos, Sep, PipeTypeName, ErrFlag, True)

        ' A line without a material name is ignored.
        If String.IsNullOrEmpty(MatName) Then Exit Sub

        '---------------------------------------------------------------
        '   Find the material or add it to the list
        '---------------------------------------------------------------
        MatchFound = False
        For MatIdx = 1 To NumberOfPipeMaterials
            ' The match ignores case, and a reused material keeps its existing geometry.
            If MatName = PipeMaterialList(MatIdx).Name Then
                MatchFound = True
                Exit For
            End If
        Next MatIdx

        If Not MatchFound Then
            ' ReDim Preserve grows the list by one. Index 0 is never used, because every loop
            ' starts at 1.
            NumberOfPipeMaterials += 1
            ReDim Preserve PipeMaterialList(NumberOfPipeMaterials)
            PipeMaterialList(NumberOfPipeMaterials) = New CPipeMaterial
            With PipeMaterialList(NumberOfPipeMaterials)
                .Name = MatName
                .Geometry = MatGeometry
                .MSTSourceDBIndex = SourceNumber
            End With
            MatIdx = NumberOfPipeMaterials
        ElseIf DatabaseObj(SourceNumber).DBSourceType = 3 AndAlso _
               DatabaseObj(PipeMaterialList(MatIdx).MSTSourceDBIndex).DBSourceType = 2 Then
            ' When a line comes from a database with DBSourceType 3 and the material's current
            ' source has type 2, the material's source index moves to the new database.
            PipeMaterialList(MatIdx).MSTSourceDBIndex = SourceNumber
        End If

        ' These defaults leave geometry-0 lines with zero values and "None" units, and zero values
        ' never overwrite stored ones below.
        WallThick = 0
        WallThickUnits = "None"
        NonCyl1 = 0
        NonCyl1Units = "None"
        NonCyl2 = 0
        NonCyl2Units = "None"

        If Not String.IsNullOrEmpty(PipeTypeName) Then

            '-----------------------------------------------------------
            '   Pipe type entry
            '-----------------------------------------------------------
            SizeIdx = PipeMaterialList(MatIdx).AddNewSize(SizeName)
            ' A type entry continues with the inside diameter, its units, the wall thickness and
            ' its units.
            GetSingleData(DataLine, Pos, Sep, PipeID, ErrFlag)
            GetStringData(DataLine, Pos, Sep, PipeIDUnits, ErrFlag, True)
            GetSingleData(DataLine, Pos, Sep, WallThick, ErrFlag)
            GetStringData(DataLine, Pos, Sep, WallThickUnits, ErrFlag, True)

            ' Geometry 0 has no non-cylindrical fields. Any other geometry also reads a shape code
            ' and two dimensions with their units.
            Select Case MatGeometry
                Case 0
                Case Else
                    GetIntegerData(DataLine, Pos, Sep, NonCylShape, ErrFlag)
                    GetSingleData(DataLine, Pos, Sep, NonCyl1, ErrFlag)
                    GetStringData(DataLine, Pos, Sep, NonCyl1Units, ErrFlag, True)
                    GetSingleData(DataLine, Pos, Sep, NonCyl2, ErrFlag)
                    GetStringData(DataLine, Pos, Sep, NonCyl2Units, ErrFlag, True)
            End Select

            With PipeMaterialList(MatIdx).PipeSize(SizeIdx)
                TypeIdx = .AddNewType(PipeTypeName)
                ' The code treats a negative MSTSourceDBIndex as unset, so the first database to
                ' add this size keeps ownership of it.
                If .MSTSourceDBIndex < 0 Then
                    .MSTSourceDBIndex = SourceNumber
                End If

                With .PipeType(TypeIdx)
                    ' A dimension is stored only when the line's value is positive and the stored
                    ' one is not positive or has units "None". For example, a stored ID of 2.0
                    ' "in" is kept when a later source supplies 2.1, so the first source to give a
                    ' value wins.
                    If PipeID > 0 And (.ID <= 0 Or .IDUnits = "None") Then
                        .ID = PipeID
                        .IDUnits = PipeIDUnits
                    End If
                    If WallThick > 0 And (.WallThickness <= 0 Or .WallThicknessUnits = "None") Then
                        .WallThickness = WallThick
                        .WallThicknessUnits = WallThickUnits
                    End If
                    If NonCyl1 > 0 And (.NonCylinder1 <= 0 Or .NonCylinder1Units = "None") Then
                        .NonCylinder1 = NonCyl1
                        .NonCylinder1Units = NonCyl1Units
                    End If
                    If NonCyl2 > 0 And (.NonCylinder2 <= 0 Or .NonCylinder2Units = "None") Then
                        .NonCylinder2 = NonCyl2
                        .NonCylinder2Units = NonCyl2Units
                    End If

                    ' The friction and insulation parsers receive the whole line and the source,
                    ' not Pos.
                    .AddFrictionModels(DataLine, SourceNumber)
                    .AddInsulationModels(DataLine, SourceNumber)
                    If .MSTSourceDBIndex < 0 Then
                        .MSTSourceDBIndex = SourceNumber
                    End If
                End With
            End With

        ElseIf Not String.IsNullOrEmpty(SizeName) Then

            '-----------------------------------------------------------
            '   Pipe size entry
            '-----------------------------------------------------------
            SizeIdx = PipeMaterialList(MatIdx).AddNewSize(SizeName)
            With PipeMaterialList(MatIdx).PipeSize(SizeIdx)
                ' Size entries carry only friction and insulation models, with no dimensions.
                .AddFrictionModels(DataLine, SourceNumber)
                .AddInsulationModels(DataLine, SourceNumber)
                If .MSTSourceDBIndex < 0 Then
                    .MSTSourceDBIndex = SourceNumber
                End If
            End With

        Else

            '-----------------------------------------------------------
            '   Material entry
            '-----------------------------------------------------------
            With PipeMaterialList(MatIdx)
                .AddFrictionModels(DataLine, SourceNumber)
                .AddInsulationModels(DataLine, SourceNumber)
                ' Only material-level entries carry physical properties.
                .ParsePhysicalProperties(DataLine, SourceNumber)
                If .MSTSourceDBIndex < 0 Then
                    .MSTSourceDBIndex = SourceNumber
                End If
            End With

        End If
    End Sub
#End Region

#Region "Read Custom Components"

    ''' <summary>
    ''' Rebuilds the custom junction list from scratch. For each scenario database with field 2
    ''' connected, it opens the file and, for junction types 1 to 29 that are valid for the
    ''' application, finds each type's custom heading. ReadCustCompTypeFromFile then appends the
    ''' components it reads to CustomJctObj and NumCustomJcts.
    ''' </summary>
    Private Sub ReadCompNames()

        If EXE_Mode Then On Error Resume Next

        Dim DBFileNum As Integer
        Dim I As Integer
        Dim JctTypeIdx As Integer
        Dim TempString As String
        Dim DataLineIndex As Integer
        Dim MatchFound As Boolean, IsEncryptFile As Boolean

        ' The old objects are released from the highest index down before the count is reset, so
        ' no entries from a previous load remain.
        For I = NumCustomJcts To 1 Step -1
            CustomJctObj(I) = Nothing
        Next I
        NumCustomJcts = 0

        For I = 1 To NumDatabases

            With DatabaseObj(I)

                '-----------------------------------------------------------------
                '   Only read component names if the database has its
                '     component field connected
                '-----------------------------------------------------------------
                If .IsDBFieldConnected(2) Then

                    '-----------------------------------------------------------------
                    '   Open database
                    '-----------------------------------------------------------------
                    DBFileNum = FreeFile()

                    ' The same database file stays open while all junction types are searched, and
                    ' it is closed after the type loop.
                    FileOpen(DBFileNum, DatabaseObj(I).FileName, OpenMode.Input, , OpenShare.Shared)

                    '-----------------------------------------------------------------
                    '   Read components database for each component type
                    '-----------------------------------------------------------------
                    For JctTypeIdx = 1 To 29

                        If IsJctTypeValidForApp(JctTypeIdx) Then
                            TempString = AllJctTypeObj.GetCustomHeader(JctTypeIdx)
                            IsEncryptFile = False
                            MatchFound = False
                            ' IsEncryptFile and MatchFound are reset to False before each heading
                            ' search.
                            FindHeading(DBFileNum, TempString, DataLineIndex, IsEncryptFile, MatchFound)

                            ' As in GetDBFileName, DataLineIndex = 0 is taken to mean the heading
                            ' was found.
                            If DataLineIndex = 0 Then _
                                ReadCustCompTypeFromFile(DBFileNum, I, JctTypeIdx, CustomJctObj, NumCustomJcts)
                        End If
                    Next JctTypeIdx

                    FileClose(DBFileNum)
                End If

            End With
        Next I

        ' Normal completion returns here, so the END1 block below runs only when control jumps to
        ' that label.
        Exit Sub

    END1:

        FileClose(DBFileNum)
    End Sub

#End Region

End Module
