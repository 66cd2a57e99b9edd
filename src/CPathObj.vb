''' <summary>
''' Locates one data file along the comma-separated folder list in FullPathString, with DefaultPath
''' as fallback. A PathIndex above 0 is the list position where the file was found, 0 means
''' DefaultPath, and -1 means not located.
''' </summary>
Friend Class CPathObj

    Friend FileKeyWord As String 'Key word in tokens file header
    Friend FileName As String 'Actual file name, file.xxx
    Friend DefaultPath As String 'Default path to the file.

    Friend FullPathString As String 'A comma delimited string containing one or more PublicPaths

    Private mvarCurrentPath As String 'The current available path to the file

    Private mvarPathIndex As Integer 'The index of the current file path in the FullPathString

    Friend DebugFileNum As Integer 'File number for debug printing

    Friend ReadOnly Property CurrentPath() As String
        'The path avialable to read or write to the specified file

        Get
            CurrentPath = mvarCurrentPath.Trim

        End Get
    End Property

    ''' <summary>
    ''' An empty current path yields the bare file name. A backslash is inserted only when the path
    ''' does not already end in one.
    ''' </summary>
    Friend ReadOnly Property FileNameAndPath() As String
        Get
            If String.IsNullOrEmpty(mvarCurrentPath) Then
                FileNameAndPath = FileName
            ElseIf mvarCurrentPath.Substring(mvarCurrentPath.Length - 1) = "\" Then
                FileNameAndPath = mvarCurrentPath & FileName.Trim
            Else
                FileNameAndPath = mvarCurrentPath & "\" & FileName.Trim
            End If

        End Get
    End Property

    ''' <summary>
    ''' Counts commas plus one, e.g. "C:\A,C:\B" gives 2. An empty string gives 0, and a trailing
    ''' comma adds no path.
    ''' </summary>
    Friend ReadOnly Property NumPaths() As Integer
        Get
            If EXE_Mode Then On Error Resume Next

            'Returns the number of paths contained in the full path string
            Dim TempPos As Integer

            'Find the number of paths in the full path string
            NumPaths = 0
            TempPos = 0
            Do While TempPos < FullPathString.Length
                TempPos = FullPathString.IndexOf(",", TempPos)
                NumPaths = NumPaths + 1
                If TempPos = -1 Then
                    TempPos = FullPathString.Length
                Else
                    TempPos = TempPos + 1
                End If
            Loop

        End Get
    End Property

    Friend ReadOnly Property PathIndex() As Integer
        Get
            PathIndex = mvarPathIndex

        End Get

    End Property

    ''' <summary>
    ''' Returns the same code as PathIndex. To continue past an earlier hit, pass that index plus 1
    ''' as StartingIndex. With AllowNonExistentFile, a listed folder is accepted if it exists even
    ''' when the file does not, but the default path is accepted only if the file exists.
    ''' </summary>
    Friend Function FindPathToFile(Optional ByRef StartingIndex As Integer = 1, Optional ByRef AllowNonExistentFile As Boolean = False) As Integer

        'Determines if the file specified by a pathobj is contained in the paths
        'contained in that pathobj.  If the file is contined in the paths, then the
        'currentpath and pathnum are set to continue in the search from that point.
        'Returns the index of the path the file was found in.
        'If the file is not found in the pathobj paths, then the defaultpath is checked.
        'If the file is found there, then pathnum is set to 0 to flag it as a 'default path'
        'CurrentPath is set to DefaultPath as well.
        'Returns -1 if the file is not found.

        'Steps to traverse all paths avialable to pathobj

        'In local loop
        '    1. Get next path to check
        '    2. if path is empty exit local loop
        '    3. file name in right format, then check if it's there
        '        a. If file is found then exit local loop
        '        b. return true
        '    4. if no file name in right format, then check if path is peresent
        '        a. if path present exit local loop
        '        b. return false if it traverst all the paths.
        'Out of local loop
        '    5. check default path
        'Return value

        'Option for file existing or non-existing

        Dim PhysError As Exception

        Dim TestFullPath As String

        Dim POTempIndex As Integer

        Dim CheckPath, OrigPath As String

        If FullPathString = "" Then
            'If there are no paths in the pathobj, then just look in default
            POTempIndex = -1

            If DebugTokens And DebugFileNum > 0 Then
                PrintLine(DebugFileNum, "  No path specified, using default")
            End If
        Else

            'Otherwise, try to find the file in one of the pathobj paths
            POTempIndex = StartingIndex - 1

            ' GetPath returns "" past the last path, which sets the index to -1 and drops through
            ' to the default path check.
            Do
                'Increment the current path index
                POTempIndex = POTempIndex + 1

                'Get the path from the pathobj
                CheckPath = GetPath(POTempIndex)

                If CheckPath = "" Then
                    POTempIndex = -1

                    If DebugTokens And DebugFileNum > 0 Then
                        PrintLine(DebugFileNum, "  POTempIndex = " & POTempIndex)
                        PrintLine(DebugFileNum, "  No more paths specified")
                    End If
                Else

                    If Not EmptyString(FileName) Then
                        'Check if a path with a filename is present
                        If CheckPath.Substring(CheckPath.Length - 1) = "\" Then
                            TestFullPath = CheckPath & FileName
                        Else
                            TestFullPath = CheckPath & "\" & FileName
                        End If
                    End If

                    If FileExists(TestFullPath) Then
                        'If path with fileneame is present then set up with the file name to get
                        ' a readable output

                        If DebugTokens And DebugFileNum > 0 Then
                            PrintLine(DebugFileNum, "  POTempIndex = " & POTempIndex)
                            PrintLine(DebugFileNum, "  POCheckPath = " & CheckPath)
                            PrintLine(DebugFileNum, "  Path OK     = " & TestFullPath)
                        End If

                        Exit Do

                    ElseIf AllowNonExistentFile Then
                        'If file does not exist but status is changed to accept it, then uses the path to set it up and create a file
                        OrigPath = CurDir()
                        ' The folder's existence is tested by switching the current directory to
                        ' it and back. An exception means it is missing, and the next path is
                        ' tried.
                        Try
                            Environment.CurrentDirectory = CheckPath

                            Environment.CurrentDirectory = OrigPath

                            If DebugTokens And DebugFileNum > 0 Then
                                PrintLine(DebugFileNum, "  POTempIndex = " & POTempIndex)

                                PrintLine(DebugFileNum, "  POCheckPath exists, file will be created as needed.")
                                PrintLine(DebugFileNum, "  POCheckPath = " & CheckPath)
                                PrintLine(DebugFileNum, "  Path OK     = " & TestFullPath)
                            End If

                            Exit Do

                        Catch PhysError

                            If DebugTokens And DebugFileNum > 0 Then
                                PrintLine(DebugFileNum, "  POTempIndex = " & POTempIndex)
                                PrintLine(DebugFileNum, "  POCheckPath does not exist to allow non-existent file creation.")
                                PrintLine(DebugFileNum, "  POCheckPath = " & CheckPath)
                                PrintLine(DebugFileNum, "  Path not found: " & TestFullPath)
                            End If

                        End Try

                    ElseIf DebugTokens And DebugFileNum > 0 Then
                        'Otherwise have a path but no file yet
                        'Reaches end of file path in case no file name associated is given

                        PrintLine(DebugFileNum, "  POTempIndex = " & POTempIndex)
                        PrintLine(DebugFileNum, "  POCheckPath = " & CheckPath)
                        PrintLine(DebugFileNum, "  Path not found: " & TestFullPath)
                        PrintLine(DebugFileNum, "  File Found  = No")
                    End If
                End If
            Loop While POTempIndex > 0
        End If

        ' Reached only when the list is empty or exhausted without a hit.
        If POTempIndex < 0 Then
            'If the file is not found in the pathobj, try it in the default path
            'This needs to test for the existence of the file including
            'the full default path.  It it is not found, than a -1 should end up being returned.
            If DefaultPath.Substring(DefaultPath.Length - 1) = "\" Then
                TestFullPath = DefaultPath & FileName
            Else
                TestFullPath = DefaultPath & "\" & FileName
            End If
            If FileExists(TestFullPath) Then
                'End of file path but default file exists
                CheckPath = DefaultPath
                POTempIndex = 0


                If DebugTokens And DebugFileNum > 0 Then
                    PrintLine(DebugFileNum, "  POTempIndex = " & POTempIndex)
                    PrintLine(DebugFileNum, "  POCheckPath = " & CheckPath)
                    PrintLine(DebugFileNum, "  Def Path OK = " & TestFullPath)
                End If

            ElseIf DebugTokens And DebugFileNum > 0 Then
                'End of file and no default file available to create one

                PrintLine(DebugFileNum, "  POTempIndex = " & POTempIndex)
                PrintLine(DebugFileNum, "  POCheckPath = " & CheckPath)
                PrintLine(DebugFileNum, "  Def Path not found: " & TestFullPath)
            End If
        End If

        'Set the current path to the correct path if a valid path index is remaining
        If POTempIndex >= 0 Then
            mvarCurrentPath = CheckPath
            mvarPathIndex = POTempIndex
        ElseIf POTempIndex = -1 Then 'THis indicates that no path to the file could be found.

            mvarPathIndex = POTempIndex

        End If

        FindPathToFile = POTempIndex

    End Function

    ''' <summary>
    ''' PathNum is 1-based. A number of 0 or less returns Nothing, which = treats as "", and so does
    ''' a number beyond the last path. For "C:\A,.\B", path 1 is "C:\A" and path 2 is ".\B" with the
    ''' application folder prefixed.
    ''' </summary>
    Private Function GetPath(ByRef PathNum As Integer) As String
        'this function returns the actual path name specified by the pathnum
        'it returns the path in the publicpaths, it doesn't know about
        'the default path:  that is stored in the pathobj itself.

        If EXE_Mode Then On Error Resume Next

        'Get the PublicPaths value to search against.

        If FullPathString = "" Then
            GetPath = ""
            Exit Function
        End If

        Dim Index As Integer
        Dim CommaIndex As Integer
        Dim StartIndex As Integer
        Dim EndIndex As Integer
        Dim ReturnPath As String

        If PathNum > 0 Then
            'Start by finding the path number in the string

            'Determine the starting point for the path
            CommaIndex = -2
            For Index = 1 To PathNum - 1
                If CommaIndex >= FullPathString.Length Or CommaIndex = -1 Then
                    GetPath = ""
                    Exit Function
                End If
                StartIndex = StartIndex + 1
                If CommaIndex = -2 Then
                    CommaIndex = 0
                Else
                    CommaIndex = CommaIndex + 1
                End If
                CommaIndex = FullPathString.IndexOf(",", CommaIndex)
            Next Index

            If CommaIndex = -1 Then
                GetPath = ""
                Exit Function
            End If

            If CommaIndex = -2 Then
                CommaIndex = 0
            Else
                CommaIndex = CommaIndex + 1
            End If
            If CommaIndex >= FullPathString.Length Then
                GetPath = ""
                Exit Function
            End If

            'Determine where the path ends
            EndIndex = FullPathString.IndexOf(",", CommaIndex + 1)

            If EndIndex <= 0 Then
                'This is the last path
                EndIndex = FullPathString.Length
            End If

            ReturnPath = FullPathString.Substring(CommaIndex, EndIndex - CommaIndex).Trim

            ' A path starting with "." is taken relative to the application folder, e.g. ".\Data"
            ' becomes that folder & "\.\Data".
            If ReturnPath.Substring(0, 1) = "." Then
                ReturnPath = My.Application.Info.DirectoryPath & "\" & ReturnPath
            End If

            GetPath = ReturnPath

        End If
    End Function

    ''' <summary>
    ''' Points the object at the default path with index 0, the same state a default-path hit
    ''' leaves.
    ''' </summary>
    Friend Sub SetUpPathObj(ByRef FileKey As String, ByRef FileNm As String, ByRef DefPath As String)

        FileKeyWord = FileKey
        FileName = FileNm
        DefaultPath = DefPath
        mvarCurrentPath = DefaultPath
        mvarPathIndex = 0

    End Sub

    Private Sub Class_Initialize_Renamed()
        mvarCurrentPath = ""
        ' The index stays -1 until a path has been set or found.
        mvarPathIndex = -1
        DebugFileNum = 0
    End Sub

    Friend Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub

    Friend Enum pathtypeEnum As Integer

        pathtypeToken
        pathtypeUserData
        pathtypeDBLib
        pathtypeLocalDBConnect
        pathtypeInternalDB
        pathtypeINIFile
        pathtypeCustomTB
        pathtypeAppNetKey
        pathtypeChemPakNetKey
        pathtypeChemPakData
        pathtypeChemPak
        pathtypeOldINIFile
        pathtypeInternalTB
        pathtypeEXE
        pathtypeCrypKey
        pathtypeUsageLog
        pathtypeOldUserDB
        pathtypeJalbeliaDLL
        pathtypeRefpropData
        ''' <summary>
        ''' pathtypeMax aliases the last member, so a member added after pathtypeRefpropData must
        ''' move pathtypeMax too. Members count from 0.
        ''' </summary>
        pathtypeMax = pathtypeRefpropData

    End Enum
End Class
