Option Compare Text

#Region " Imports "

Imports System.IO
Imports ArrowGlobal
Imports OS = CodeBase.OuterScope
Imports ArrowGlobal.GlobalConstants
Imports ArrowGlobal.CommonStrings
Imports ArrowGlobal.CommonNumbers
Imports ArrowGlobal.GlobalMod
Imports CodeBase.IOFILES
Imports CodeBase.COMPRESS
Imports ArrowGlobal.CommonMath

#End Region    ' Imports

Partial Module CUSTOM

#Region " Methods "


    ' ^^^^^^^^^^^^^^^^^^^^^^
    ' ************************************************************
    ' * ChngCstmCompName -
    ' *
    ' * Inputs: DBIndex - index of database to change
    ' *         OldComponentName - existing name of the custom geometry
    ' *         NewComponentName - desired name
    ' *         JctType
    ' * Outputs: ErrorCode
    ' ************************************************************
    Friend Sub ChngCstmCompName(ByVal DBIndex As Integer, ByVal OldComponentName As String, ByVal NewComponentName As String,
                                  ByVal JctType As Integer, ByRef ErrorCode As Integer)

        Dim ItemCount, SectionsRead, CustomNumberIndex As Integer
        Dim Count, TempCount As Integer
        Dim DataBuf As String
        Dim SepType As Integer = 0
        Dim TempFile As String
        Dim TempFileNum As Integer
        Dim CustomNumber As String
        Dim CustomFileNum As Integer
        Dim CustomLine As String

        ' Open a temporary file. The file name "CustomNumber" will differ.
        TempFile = GetTempFileName(CPathObj.pathtypeEnum.pathtypeUserData)
        TempFileNum = FreeFile()
        FileOpen(TempFileNum, TempFile, OpenMode.Output)

        ' Opens custom number file to read and open.
        CustomFileNum = FreeFile()
        FileOpen(CustomFileNum, DatabaseObj(DBIndex).FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)

        ' Skip down to the custom section
        CustomLine = ""
        ' Lines are trimmed before comparison and writing, so the rewritten file loses leading and
        ' trailing spaces on every line. The header match is case-insensitive.
        While (CustomLine <> AllJctTypeObj.GetCustomHeader(JctType)) And (Not EOF(CustomFileNum))
            CustomLine = LineInput(CustomFileNum)
            CustomLine = CustomLine.Trim
            PrintLine(TempFileNum, CustomLine)
        End While
        ' Reaching end of file here counts as a missing section, even when the header is the last
        ' line, and the database is left unchanged.
        If (EOF(CustomFileNum)) Then GoTo ExitSection   'bad database, old version, use old way
        ' Assume top of custom section
        CustomNumber = "Number"
        ReadNumberOfItems(CustomFileNum, CustomNumber, ItemCount, ErrorCode, False)
        If ErrorCode <> 0 Then GoTo ExitSection
        PrintLine(TempFileNum, "Number= " & ToSTR(ItemCount))


        For CustomNumberIndex = 1 To ItemCount
            CustomLine = LineInput(CustomFileNum)
            TempCount = 1
            GetStringData(CustomLine, TempCount, SepType, DataBuf, Count, True)
            ' Option Compare Text makes this match case-insensitive, so "pipe1" also matches
            ' "Pipe1". Every matching entry is renamed, not only the first.
            If DataBuf <> OldComponentName Then
                PrintLine(TempFileNum, CustomLine.Trim) ' data buf is part of the line read.
            Else
                ' Everything after the old name's length is kept untrimmed, so the name must start
                ' the line. Example: old "Pipe1", new "Valve7", line "Pipe1, 2, 3" becomes
                ' "Valve7, 2, 3".
                PrintLine(TempFileNum, NewComponentName & CustomLine.Substring(If(String.IsNullOrEmpty(OldComponentName), 0, OldComponentName.Length)))
            End If
        Next CustomNumberIndex

        ' Finish looping through the file until the end is reached after renaming the component
        While Not EOF(CustomFileNum)
            CustomLine = LineInput(CustomFileNum)
            PrintLine(TempFileNum, CustomLine.Trim)
        End While

        ' The end.close files and copy new database in to the old one.
        ' Finally, delete the temp file
        FileClose(TempFileNum)
        FileClose(CustomFileNum)
        ' Both files are closed first, and the database is then overwritten from the temp copy.
        FileCopy(TempFile, DatabaseObj(DBIndex).FileName)
        Kill(TempFile)

        ' The in-memory object is renamed only after the file was rewritten. A lookup result of 0
        ' means no loaded object has that name.
        Dim CustomObjIndex As Integer = GetCustomCompIndex(OldComponentName)
        If CustomObjIndex > 0 Then
            CustomJctObj(CustomObjIndex).CustomName = NewComponentName
        End If
        ' ErrorCode is set to 0 only on this path; the error path sets -1.
        ErrorCode = 0
        Exit Sub

ExitSection:
        FileClose(TempFileNum)
        FileClose(CustomFileNum)
        Kill(TempFile)
        ' Stops in the debugger only outside EXE mode; callers see ErrorCode -1 either way.
        If Not EXE_Mode Then Debugger.Break()
        ErrorCode = -1
    End Sub
    ' vvvvvvvvvvvvvvvvvvvvvvv END SUB ChngCstmCompName vvvvvvvvvvvvvvvvvvvvvvvvv

    ' ^^^^^^^^^^^^^^^^^^^^^^^
    ' ************************************************************
    ' * CopyDBSect - Copy a database section from one database file to another.
    ' *
    ' * Inputs: SourceFile - Path and File name of source database
    ' *         TargetFile - Path and File name of target database
    ' *         Section - Section to copy
    ' *         Flag - 0 - read and write when headers match
    ' *                     be flexible with number of records.
    ' *                1 - copy only non matching sections. Be flexible
    ' *                    with number of records in written file.
    ' *                2 - delete matching sections from existing file.
    ' *                    write flexible number of records
    ' * Outputs: None
    ' ************************************************************
    Friend Sub CopyDBSect(ByVal SourceFile As String, ByVal TargetFile As String, ByRef Section As Integer, ByVal Flag As Integer)                                     'CopyDBSect
        Dim JctType As Integer
        Dim SourceNum As Integer
        Dim TargetNum As Integer
        Dim TargetCount As Integer
        Dim SectionIndex As Integer
        Dim SourceCount As Integer
        Dim TempNum As Integer
        Dim TempFile As String
        Dim Section_title As String
        Dim Str As String
        Dim TestStr As String
        Dim StartJct As Integer
        Dim EndJct As Integer

        ' Compare the first section only.
        Section_title = DatabaseObj(1).GetDBSectionHeader(Section, False)

        ' Sections 1 to 3 carry a "Number=" line giving the record count. Later sections have no
        ' count and end at a blank line or end of file.
        If Section <= 3 Then                    ' a required section
            StartJct = 1
            ' Section 2 is repeated for each junction type 1 to 29, each with its own custom
            ' header. Sections 1 and 3 take a single pass using the header read above.
            If Section = 2 Then                                  ' custom
                EndJct = 29
            Else                                                    ' column or defaults
                EndJct = 1
            End If
            For JctType = StartJct To EndJct
                If IsJctTypeValidForApp(JctType) Then
                    If Section = 2 Then
                        Section_title = AllJctTypeObj.GetCustomHeader(JctType)
                    End If
                    If Len(Section_title) = 0 Then GoTo NextSect
                    TempFile = GetTempFileName(CPathObj.pathtypeEnum.pathtypeLocalDBConnect)
                    If Flag = 0 Then    ' Not delete
                        SourceNum = FreeFile()
                        FileOpen(SourceNum, SourceFile, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
                    End If
                    TargetNum = FreeFile()
                    FileOpen(TargetNum, TargetFile, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
                    TempNum = FreeFile()
                    ' With Flag 2, passes after the first junction type append to the temp file,
                    ' so matching sections from all types collect in it.
                    If Flag = 2 And JctType > StartJct Then  ' not first time through rewrite of the file
                        FileOpen(TempNum, TempFile, OpenMode.Append, OpenAccess.Default, OpenShare.Default)
                    Else                                                        ' start a new file
                        FileOpen(TempNum, TempFile, OpenMode.Output, OpenAccess.Default, OpenShare.Default)
                    End If
                    SourceCount = 0
                    If Flag = 0 Then    ' not to delete
                        TestStr = "Number"
                        'Skip down to the appropriate section. Get number of objects
                        While Not EOF(SourceNum)        'Look for the desired section in the source database
                            Str = LineInput(SourceNum)
                            If (Str.Trim = Section_title) Then  ' the sections match
                                Str = LineInput(SourceNum)
                                ' The line after a matching header must contain "=", since the
                                ' text before it is compared with "Number".
                                If (Str.Substring(0, Str.IndexOf("=")).Trim = TestStr) Then  'The "number=" line was found
                                    Str = Str.Substring(Str.IndexOf("=") + 1)
                                    SourceCount = CInteger(Str, False)
                                    Exit While                          'Found the specified section
                                End If
                            End If  ' If (Str.Trim...
                        End While    'can't find the section. So it doesn't exist in the source database
                    End If  ' If Flag = 0

                    ' Nothing is written when the source lacks this section or its count is 0.
                    If SourceCount = 0 And Flag = 0 Then GoTo NextSect   ' leave if no input needed

                    TestStr = "Number" ' look for number
                    TargetCount = 0
                    While Not EOF(TargetNum)
                        Str = LineInput(TargetNum)
                        ' For Flag 0, every target line up to and including the header is copied.
                        ' The old "Number=" line is not copied, since a combined count replaces it
                        ' below.
                        If Flag = 0 Then ' not deleting
                            PrintLine(TempNum, Str)  ' write what was read from the target file..there are no collisions
                        End If
                        If (Str.Trim = Section_title) Then
                            If Flag = 2 Then  ' deleting
                                PrintLine(TempNum, Str)
                            End If
                            ' the sections match
                            Str = LineInput(TargetNum)
                            If (Str.Substring(0, Str.IndexOf("=")).Trim = TestStr) Then
                                Str = Str.Substring(Str.IndexOf("=") + 1)
                                TargetCount = CInteger(Str, False)
                                Exit While
                            End If
                        End If  ' If Str = Section_title Then 
                        ' For Flag 1, lines before the matching section are kept, while its
                        ' header, count and records are left out, so the target loses that
                        ' section.
                        If Flag = 1 Then    ' copy only non matching sections
                            PrintLine(TempNum, Str) 'this will cause the EOF line to be written.
                        End If
                    End While

                    If TargetCount = 0 And Flag = 1 Then GoTo NextSect ' for non matching selections case, leave if no input from the target exist.

                    ' A section missing from the target is appended after a blank line.
                    If TargetCount = 0 And Flag <> 2 Then   'string was not found...need to add section header
                        PrintLine(TempNum, " ")
                        PrintLine(TempNum, Section_title)
                    End If
                    If Flag = 0 Or Flag = 2 Then
                        ' The new count is target records plus source records. For example, 3 in
                        ' the target and 2 in the source give "Number=5". No names are compared,
                        ' so a record present in both files appears twice.
                        If (TargetCount + SourceCount) > 0 Then 'No data found in the file, but we still must write this many more objects anyway
                            PrintLine(TempNum, "Number=" & ToSTR(TargetCount + SourceCount))
                        End If
                    End If

                    ' Write the data objects into the file
                    If TargetCount > 0 Then
                        For TargetIndex As Integer = 1 To TargetCount
                            Str = LineInput(TargetNum)
                            If Flag = 0 Then   ' create a new file without a name change
                                PrintLine(TempNum, Str)
                            ElseIf Flag = 2 Then
                                'need to remove Name from Arrow file for non matching objects(names don't match on import
                                If (Section <> 3) AndAlso (Str.IndexOf(",") >= 0) Then Str = Str.Substring(0, Str.IndexOf(","))
                                PrintLine(TempNum, Str)
                            End If
                        Next
                        If Flag = 2 Then PrintLine(TempNum, "")
                    End If

                    If Flag = 0 Then
                        ' Source records go after the target's own records, within the count
                        ' written above.
                        For SectionIndex = 1 To SourceCount
                            Str = LineInput(SourceNum)
                            PrintLine(TempNum, Str)
                        Next
                    End If

                    If Flag = 0 Or Flag = 1 Then
                        While Not EOF(TargetNum)
                            Str = LineInput(TargetNum)
                            PrintLine(TempNum, Str)
                        End While
                    End If

NextSect:
                    If Flag = 0 Then
                        FileClose(CType(SourceNum, Integer))
                    End If
                    FileClose(CType(TargetNum, Integer))
                    FileClose(CType(TempNum, Integer))
                    ' And binds tighter than Or, so this reads (SourceCount > 0 And Flag = 0) Or
                    ' Flag = 1. A Flag 2 pass never copies the temp file over the target.
                    If SourceCount > 0 And Flag = 0 Or Flag = 1 Then
                        FileCopy(TempFile, TargetFile)
                        Kill(TempFile)
                    End If
                End If  ' If IsJctTypeValidForApp(JctType) Then
            Next JctType
        Else
            TempFile = GetTempFileName(CPathObj.pathtypeEnum.pathtypeLocalDBConnect)
            If Flag = 0 Then    ' Not delete
                SourceNum = FreeFile()
                FileOpen(SourceNum, SourceFile, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
            End If
            TargetNum = FreeFile()
            FileOpen(TargetNum, TargetFile, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
            TempNum = FreeFile()
            FileOpen(TempNum, TempFile, OpenMode.Output, OpenAccess.Default, OpenShare.Default)
            SourceCount = 0
            If Flag = 0 Then
                While Not EOF(SourceNum)
                    Str = LineInput(SourceNum)
                    If (Str.Trim = Section_title) Then
                        SourceCount = -1 'sections match
                        Exit While
                    End If
                End While
            End If
            If SourceCount = 0 And Flag = 0 Then GoTo skipsect
            SourceCount = 0
            While Not EOF(TargetNum)
                Str = LineInput(TargetNum)
                If Flag = 0 Then
                    PrintLine(TempNum, Str)
                End If
                If (Str.Trim = Section_title) Then
                    SourceCount = -1 'sections match
                    Exit While
                End If
                If Flag = 1 Then
                    PrintLine(TempNum, Str)
                End If
            End While
            If SourceCount = 0 Then
                If Flag = 1 Or Flag = 2 Then GoTo skipsect
                If Flag = 0 Then
                    PrintLine(TempNum, " ")
                    PrintLine(TempNum, Section_title)
                End If
            End If
            If SourceCount = -1 Then
                If Flag = 2 Then  ' deleting
                    PrintLine(TempNum, Str)
                End If
                ' Reads the target's existing block up to its blank line. Only Flag 2 keeps it, so
                ' Flag 0 replaces it with the source block and Flag 1 drops it.
                While 1
                    Str = LineInput(TargetNum)
                    If Flag = 2 Then
                        PrintLine(TempNum, Str)
                    End If
                    If (String.IsNullOrWhiteSpace(Str) Or EOF(TargetNum)) Then Exit While
                End While
            End If
            '
            ' Write the data objects or shapes into the file
            If Flag = 0 Then
                ' The source block is copied including the blank line that ends it.
                While 1
                    Str = LineInput(SourceNum)
                    PrintLine(TempNum, Str)
                    If (String.IsNullOrWhiteSpace(Str) Or EOF(SourceNum)) Then Exit While
                End While
            End If
            If Flag = 0 Or Flag = 1 Then
                While Not EOF(TargetNum)
                    Str = LineInput(TargetNum)
                    PrintLine(TempNum, Str)
                End While
            End If
            '
            If Flag = 0 Then
                FileClose(CType(SourceNum, Integer))
            End If
            FileClose(CType(TargetNum, Integer))
            FileClose(CType(TempNum, Integer))
            If Flag = 0 Or Flag = 1 Then
                FileCopy(TempFile, TargetFile)
                Kill(TempFile)
            End If
        End If
        Exit Sub

skipsect:
        If Flag = 0 Then
            FileClose(CType(SourceNum, Integer))
        End If
        FileClose(CType(TargetNum, Integer))
        FileClose(CType(TempNum, Integer))
        Exit Sub
    End Sub
    ''' <summary>
    ''' Determines if a database exists.
    ''' </summary>
    ''' <param name="DBName">Database name.</param>
    ''' <returns></returns>
    ''' <remarks>Return 0 if database does NOT exist.</remarks>
    Friend Function DBExists(ByVal DBName As String) As Integer
        Dim DBFileName As String = GetDBFileName(DBName)
        ' CInt(True) is -1, so an existing database gives -1 and a missing one gives 0. Test for
        ' nonzero, not for 1.
        Return CInt(Not EmptyString(DBFileName))
    End Function
    '^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^
    ' *
    ' * DelCstmCompData - Remove Custom Pipe Data from the custom pipes section in the database.
    ' *
    ' * Inputs: DBIndex - index of database to delete from
    ' *         Component Name - Name of the Custom Component to delete
    ' *         JctType - Custom Type not used
    ' *         DeleteCustomObj - If true, removes the component from the list of components in the custom pipe object list array
    ' *                           if the component is not in use by the model.
    ' * Outputs: ErrorCode
    ' ************************************************************
    Friend Sub DelCstmCompData(ByVal DBIndex As Integer, ByVal ComponentName As String, ByVal JctType As Integer, ByRef ErrorCode As Integer, ByRef DeleteCustomObj As Boolean)
        Dim ItemCount, SectionsRead, CustomNumberIndex As Integer
        Dim Count, TempCount As Integer
        Dim DataBuf As String
        Dim SepType As Integer = 0
        Dim TempFile As String
        Dim TempFileNum As Integer
        Dim CustomNumber As String
        Dim CustomFileNum As Integer
        Dim CustomLine As String

        ' Open a temporary file. The file name "CustomNumber" will differ.
        TempFile = GetTempFileName(CPathObj.pathtypeEnum.pathtypeUserData)
        TempFileNum = FreeFile()
        FileOpen(TempFileNum, TempFile, OpenMode.Output)

        ' Opens custom number file to read and open.
        CustomFileNum = FreeFile()
        FileOpen(CustomFileNum, DatabaseObj(DBIndex).FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)

        ' Skip down to the custom section
        CustomLine = ""
        ' Same header search as for renaming. Lines are trimmed, and end of file means the section
        ' is missing.
        While (CustomLine <> AllJctTypeObj.GetCustomHeader(JctType)) And (Not EOF(CustomFileNum))
            CustomLine = LineInput(CustomFileNum)
            CustomLine = CustomLine.Trim
            PrintLine(TempFileNum, CustomLine)
        End While
        If (EOF(CustomFileNum)) Then GoTo ExitSection   'bad database, old version, use old way
        ' Assume top of custom section
        CustomNumber = "Number"
        ReadNumberOfItems(CustomFileNum, CustomNumber, ItemCount, ErrorCode, False)
        If ErrorCode <> 0 Then GoTo ExitSection
        ' The count written is the number of entries kept. With Option Compare Text, every
        ' case-insensitive match is dropped.
        Dim KeptLines As New System.Collections.Generic.List(Of String)


        For CustomNumberIndex = 1 To ItemCount
            CustomLine = LineInput(CustomFileNum)
            TempCount = 1
            GetStringData(CustomLine, TempCount, SepType, DataBuf, Count, True)
            If DataBuf <> ComponentName Then
                KeptLines.Add(CustomLine.Trim) ' data buf is part of the line read.
            End If
        Next CustomNumberIndex
        PrintLine(TempFileNum, "Number= " & ToSTR(KeptLines.Count))
        For Each KeptLine As String In KeptLines
            PrintLine(TempFileNum, KeptLine)
        Next

        ' Finish looping through the file until the end is reached after deleting the component
        While Not EOF(CustomFileNum)
            CustomLine = LineInput(CustomFileNum)
            PrintLine(TempFileNum, CustomLine.Trim)
        End While

        ' The end.close files and copy new database in to the old one.
        ' Finally, delete the temp file
        FileClose(TempFileNum)
        FileClose(CustomFileNum)
        FileCopy(TempFile, DatabaseObj(DBIndex).FileName)
        Kill(TempFile)

        If DeleteCustomObj Then
            Dim CustomObjIndex As Integer = GetCustomCompIndex(ComponentName)
            ' Removal moves the last object into the freed slot, so the order of CustomJctObj is
            ' not kept and the former last entry now sits at CustomObjIndex.
            If CustomObjIndex > 0 Then
                CustomJctObj(CustomObjIndex) = CustomJctObj(NumCustomJcts)
                CustomJctObj(NumCustomJcts) = Nothing
                NumCustomJcts = NumCustomJcts - 1
                ReDim Preserve CustomJctObj(NumCustomJcts)
            End If
        End If
        ' ErrorCode stays as ReadNumberOfItems left it, which is 0 on reaching here.
        Exit Sub

ExitSection:
        FileClose(TempFileNum)
        FileClose(CustomFileNum)
        ErrorCode = -1
        If Not EXE_Mode Then Debugger.Break()
    End Sub

    '******************************************************************************
    Friend Sub DelCstmFluid(ByRef DBIndex As Integer, ByVal FluidName As String)
        Dim Index, Count, ItemCount As Integer
        Dim ErrorCode, sectionscount, Flag, TempCount As Integer
        Dim DataBuf, FileName, Keyword, Str3, TempFile As String
        Dim C As String
        Dim Notfound As Boolean
        Dim TempFileNum, CustomFileNum As Integer
        Dim Source_File As String
        Dim SepType As Integer = 0


        Dim custfluidindex As Integer = GetCustomFluidIndex(FluidName)
        ' A fluid that is not loaded leaves the database file untouched.
        If custfluidindex = 0 Then GoTo whackit
        TempFile = GetTempFileName(CPathObj.pathtypeEnum.pathtypeUserData)
        FileName = DatabaseObj(DBIndex).FileName
        TempFileNum = FreeFile()
        FileOpen(TempFileNum, TempFile, OpenMode.Output)

        ' Opens custom number file to read and open.
        CustomFileNum = FreeFile()
        FileOpen(CustomFileNum, FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)

        ' Skip down to the custom section
        C = ""

        ' The fluid section header is always taken from database 1, section 1, whatever DBIndex
        ' is.
        While Not ((C = DatabaseObj(1).GetDBSectionHeader(1, False)) Or EOF(CustomFileNum))
            C = LineInput(CustomFileNum)
            C = C.Trim
            PrintLine(TempFileNum, C)
        End While

        ' File newly added to project may temporarily have only column headings
        If (EOF(CustomFileNum)) Then GoTo ExitSection

        ' Assume top of custom section
        Keyword = "Number"
        ReadNumberOfItems(CustomFileNum, Keyword, ItemCount, ErrorCode, False)
        If ErrorCode <> 0 Then GoTo ExitSection
        ' As for components, the written count is the number of lines kept.
        Dim KeptLines As New System.Collections.Generic.List(Of String)


        For Index = 1 To ItemCount
            C = LineInput(CustomFileNum)
            TempCount = 1
            GetStringData(C, TempCount, SepType, DataBuf, Count, True)
            If DataBuf <> FluidName Then
                KeptLines.Add(C.Trim) ' data buf is part of the line read.
            End If
        Next Index
        PrintLine(TempFileNum, "Number= " & ToSTR(KeptLines.Count))
        For Each KeptLine As String In KeptLines
            PrintLine(TempFileNum, KeptLine)
        Next

        ' Finish looping through the file until the end is reached after deleting the line
        While Not EOF(CustomFileNum)
            C = LineInput(CustomFileNum)
            PrintLine(TempFileNum, C.Trim)
        End While

        ' The end.close files and copy new database in to the old one.
        ' Finally, delete the temp file

        FileClose(CType(TempFileNum, Integer))
        FileClose(CType(CustomFileNum, Integer))
        FileCopy(TempFile, FileName)
        Kill(TempFile)

        ' if a compressed file, backup to the local folder
        If DatabaseObj(DBIndex).DBSourceType = 2 Then
            BackupFile(CPathObj.pathtypeEnum.pathtypeUserData)
        End If

        custfluidindex = GetCustomFluidIndex(FluidName)
        ' The index is looked up again after the file rewrite. The same swap-with-last removal
        ' puts the former last fluid in this slot.
        CustomFluidObj(custfluidindex) = CustomFluidObj(NumCustomFluids)
        CustomFluidObj(NumCustomFluids) = Nothing
        NumCustomFluids = NumCustomFluids - 1
        ReDim Preserve CustomFluidObj(NumCustomFluids)

        Exit Sub

ExitSection:
        FileClose(CType(TempFileNum, Integer))
        FileClose(CType(CustomFileNum, Integer))
        If Not EXE_Mode Then Debugger.Break()
        Exit Sub
whackit:
    End Sub

    '******************************************************************************
    Friend Function GetCstmFluidProp(ByRef curvetype As Integer, ByRef Temperature As Single, ByRef LocalConstants() As Single, ByRef Equation As String) As Single
        ' In EXE mode a failing term, such as a missing constant, is skipped and the remaining sum
        ' is returned. Otherwise the error is raised to the caller.
        If EXE_Mode Then On Error Resume Next

        Dim J As Integer
        GetCstmFluidProp = 0.0!

        ' Only curve types -3 and 1 are evaluated; any other type returns 0.
        Select Case curvetype
            Case -3, 1
                For J = 0 To 4
                    ' Fourth-order polynomial in temperature: C0 + C1*T + C2*T^2 + C3*T^3 +
                    ' C4*T^4, so LocalConstants needs indexes 0 to 4. Example: constants 1, 2, 0,
                    ' 0, 0 at T = 10 give 21. Each partial sum is narrowed back to Single.
                    GetCstmFluidProp = GetCstmFluidProp + LocalConstants(J) * Temperature ^ J
                Next J
        End Select
    End Function ' GetCstmFluidProp

#End Region    ' Methods

End Module ' Custom
