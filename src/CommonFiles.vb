Module CommonFiles
  Friend Sub DeleteFile(ByRef FileName As String)
    Try
      ' An empty name is skipped, and any delete error is swallowed.
      If String.IsNullOrEmpty(FileName) Then Exit Sub
      If FileExists(FileName) = True Then Kill(FileName)
    Catch ex As System.Exception
    End Try
  End Sub
  Friend Sub WriteTextToFile(ByRef TextToFile As String, ByRef FilePathName As String, Optional ByRef Overwrite As Boolean = False)
    Dim FileNum As Integer

    FileNum = FreeFile()
    ' Without Overwrite the text is appended to any existing file.
    If Overwrite = True Then
      FileOpen(FileNum, FilePathName, OpenMode.Output)
    Else
      FileOpen(FileNum, FilePathName, OpenMode.Append)
    End If
    PrintLine(FileNum, TextToFile)
    FileClose(FileNum)
  End Sub

  Friend Sub WriteListToFile(ByRef List1 As AFTListBox, ByRef FilePathName As String, Optional ByRef Overwrite As Boolean = False)
    Dim FileNum As Integer
    Dim Idx As Integer

    FileNum = FreeFile()
    If Overwrite = True Then
      FileOpen(FileNum, FilePathName, OpenMode.Output)
    Else
      FileOpen(FileNum, FilePathName, OpenMode.Append)
    End If
    For Idx = 0 To List1.AFTList.Count - 1
      PrintLine(FileNum, List1.AFTList.Item(Idx).Name)
    Next
    ' A blank line follows each list, so appended lists stay separated.
    PrintLine(FileNum, "")
    FileClose(FileNum)
  End Sub

  Friend Sub WriteFileToText(ByRef TextArray As String, ByRef FilePathName As String)
    Dim CurLine As String

    If FileExists(FilePathName) = False Then Exit Sub

    Dim File_Num As Integer
    File_Num = FreeFile()
    FileOpen(File_Num, FilePathName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)

    ' Every line goes to the batch error array, and nothing is written to TextArray. A missing
    ' file adds nothing.
    Do Until EOF(File_Num) = True
      CurLine = LineInput(File_Num)
      Solver3.AddStringToBatchErrorArray(CurLine)
    Loop
    FileClose(File_Num)

  End Sub

  Friend Function FileExists(ByVal FileName As String) As Boolean
    Dim SearchResult As Boolean

    ' File.Exists returns False instead of throwing for an empty, invalid or inaccessible path.
    SearchResult = System.IO.File.Exists(FileName)
    FileExists = SearchResult
    Exit Function
  End Function

  Friend Function FileOpen_Renamed(ByVal FileName As String) As Boolean
    '' ---------------------------------------------------------
    '' Function checks if a file is locked or in use.

    Dim FileNum As Integer
    '' ---------------------------------------------------------
    On Error Resume Next
    Err.Clear()
    FileName = FileName.Trim()
    FileNum = FreeFile()
    FileOpen(FileNum, FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
    If Err.Number = 55 Then
      FileOpen_Renamed = True
    Else
      FileOpen_Renamed = False
      ' The probe handle is closed only when the open did not fail with error 55.
      FileClose(FileNum)
      Err.Clear()
    End If
  End Function

  Friend Sub CopyFile(ByRef SourceNum As Integer, ByRef SourceFileName As String, ByRef TargetFileNum As Integer, ByRef EndString As String)
    '' ---------------------------------------------------------
    '' Sub copies part of a file from source to a different target file.
    '' Incoming SourceNum if greater than zero is an actively open file handle that is
    '' counting down thru the file through a series of calls.  Passing a zero will
    '' open the file assuming this is the first time and calling with an string mark
    '' will close the file handle.
    Dim FileNum As Integer
    Dim InputLine As String
    Dim EndStringLen As Integer
    '' ---------------------------------------------------------
    If EXE_Mode Then On Error GoTo CatchErrFileWrite

    '' Determine the needed file number
    If SourceNum > 0 Then
      FileNum = SourceNum
    Else
      FileNum = FreeFile()
      FileOpen(FileNum, SourceFileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
    End If

    EndStringLen = EndString.Length()

    '' Read to the end of the file
    Do Until EOF(FileNum) = True
      InputLine = LineInput(FileNum)
      '' Check if this record is the end string to go up to.
      If EndStringLen > 0 Then
        If InputLine.StartsWith(EndString, StringComparison.Ordinal) Then
          '' Line is the end string
          Exit Do
        Else
          '' Line is data so write it out
          PrintLine(TargetFileNum, InputLine)
        End If
      Else
        '' Line is data so write it out
        PrintLine(TargetFileNum, InputLine)
      End If
    Loop

    ' Only a handle opened by this call is closed here.
    If SourceNum = 0 Then
      FileClose(FileNum)
    End If
    Exit Sub
CatchErrFileWrite:
    FileClose(FileNum)
    Exit Sub
  End Sub

  Friend Function GetDir(ByVal Path1 As String, Optional ByRef StripDrive As Boolean = True) As String
    '' ---------------------------------------------------------
    '' Function returns the directory part to just before the last "\".
    '' Default is to strip the drive and is based on the assumption
    '' that the path is local or a relative path type.

    Dim SlashPos As Integer
    Dim FromNum As Integer

    '' ---------------------------------------------------------

    If StripDrive = True Then
      If Path1.IndexOf(":", 1) > 0 Then
        FromNum = 2
      Else
        If Path1.Substring(0, 2) = "\\" Then
          '' UNC path type
          SlashPos = Path1.IndexOf("\", 2)
          If SlashPos = -1 Then
            FromNum = 0
          Else
            '' UNC path so find the first "\" after the slash name
            FromNum = Path1.IndexOf("\", SlashPos + 1)
            If FromNum = -1 Then FromNum = SlashPos
          End If
        ElseIf Path1.Substring(0, 2) = ".\" Or Path1.Substring(0, 2) = ".." Or Path1.Substring(0, 1) = "\" Then
          '' Relative path
          FromNum = 0
        Else
          FromNum = 0
        End If
      End If
      Path1 = RightX(Path1, FromNum)
    End If

    If Path1.Substring(Path1.Length - 1, 1) = "\" Then Path1 = Path1.Substring(0, Path1.Length - 1)
    SlashPos = Path1.Length() - 1
    ' Scans back from the end for the last "\" (or "/", the separator under Mono). If the scan reaches index 0, the result is "\".
    ' Example with StripDrive False: "C:\A\B\file.txt" gives "C:\A\B", and "C:\A\B\" gives "C:\A"
    ' because the trailing "\" was removed first.
    Do Until Path1.Substring(SlashPos, 1) = "\" Or Path1.Substring(SlashPos, 1) = "/"
      SlashPos = SlashPos - 1
      If SlashPos = 0 Then Exit Do
    Loop
    If SlashPos = 0 Then
      Path1 = "\"
    Else
      Path1 = Path1.Substring(0, SlashPos)
    End If
    GetDir = Path1

  End Function

  Friend Function GetDrive2(ByRef LocalPath As String) As String
    '' ---------------------------------------------------------------------------------------------------
    Dim SlashPos As Integer
    '' ---------------------------------------------------------------------------------------------------
    If EXE_Mode Then On Error Resume Next

    ' Any ":" from index 1 on is taken as a drive, and the first two characters are returned.
    If LocalPath.IndexOf(":", 1) >= 0 Then
      GetDrive2 = LocalPath.Substring(0, 2)
    ElseIf LocalPath.Substring(0, 2) = "\\" Then
      '' UNC path type
      SlashPos = LocalPath.IndexOf("\", 2)
      If SlashPos = -1 Then
        GetDrive2 = ""
      Else
        '' UNC path so find the first "\" after the slash name
        SlashPos = LocalPath.IndexOf("\", SlashPos + 1)
        If SlashPos = -1 Then SlashPos = LocalPath.Length()
        GetDrive2 = LocalPath.Substring(0, SlashPos)
      End If
    ElseIf LocalPath.Substring(0, 2) = ".\" Or LocalPath.Substring(0, 2) = ".." Or LocalPath.Substring(0, 1) = "\" Then
      '' Relative path
      GetDrive2 = GetDrive2(CurDir())
    Else
      GetDrive2 = ""
    End If

  End Function

  Friend Function TrimFileName(ByRef FullPathName As String, Optional ByRef NumChar As Integer = 40) As String
    '' ------------------------------------------------------------------------------------------------
    '' Function to parse out the containing folder name and the file name to strings where the total
    '' is 40 characters or less.  This handles a full path name and a incomplete name of just the file name.
    Dim ReturnValue As String
    Dim CurString As String
    Dim DriveString As String
    Dim FirstString As String
    Dim NextSlashPos As Integer
    '' ------------------------------------------------------------------------------------------------

    DriveString = FullPathName
    FirstString = "\"
    CurString = "\\"
    ReturnValue = FullPathName

    '' Check the string length restriction
    If FullPathName.Length() > NumChar Then

      '' Check if its a full path with a drive
      If DriveString.Substring(1, 1) = ":" Then
        '' Its a full path
        CurString = DriveString.Substring(0, 3)
        DriveString = DriveString.Substring(3)
        NextSlashPos = DriveString.IndexOf(FirstString)

        '' Check if its a unc path
      ElseIf DriveString.Substring(0, 2) = CurString Then
        '' If its a UNC file name then deal with this.
        DriveString = DriveString.Substring(2)
        NextSlashPos = DriveString.IndexOf(FirstString)
        ' For a UNC name the kept prefix is "\\server\", so the share name is the first folder
        ' that may be replaced by "...".
        CurString &= DriveString.Substring(0, NextSlashPos + 1)
        DriveString = DriveString.Substring(NextSlashPos + 1)
        NextSlashPos = DriveString.IndexOf(FirstString)

      Else
        '' Its a relative path or file name only
        Return FullPathName
      End If

      '' Check for string length and correct accordingly
      If NextSlashPos = -1 Then Return FullPathName

      ' Each pass drops the leading folder until "drive + ...\ + rest" fits NumChar or only the
      ' file name is left, so the file name is never cut and the result can still exceed NumChar.
      ' Example with NumChar 25: "C:\Projects\Models\Pipes\Run1\model.fth" becomes
      ' "C:\...\Run1\model.fth" (21 characters).
      Do Until CurString.Length + "...\".Length + DriveString.Length <= NumChar Or NextSlashPos = -1
        DriveString = DriveString.Substring(NextSlashPos + 1)
        NextSlashPos = DriveString.IndexOf("\")
      Loop
      ReturnValue = CurString & "...\" & DriveString

    End If
    Return ReturnValue

  End Function
  Friend Function TrimFileName_DEAD(ByRef FullPathNameString As String, Optional ByRef NumChar As Integer = 40) As String
  End Function

  Friend Function BuildFilePath(ByRef FileName As String, ByVal RootPathType As Integer, Optional ByRef PathType As Integer = 0) As String
    '' ------------------------------------------------------------------------------------------------
    '' PathTypeEnum is overloaded use because the Vista PathObj object was reused versus adding
    '' a SpecialFolder type thru the parameters of this function.

    Dim NewPath As String
    '' ------------------------------------------------------------------------------------------------
    Select Case RootPathType
      Case PathTypeEnum.App_Path
        '' If no path given then assume its in the app path
        NewPath = My.Application.Info.DirectoryPath()
      Case PathTypeEnum.Startup_Path
        NewPath = CurDir()
      Case PathTypeEnum.SystemType
        '' Its in the C:\Windows or 'C:\Winnt defined path
        NewPath = Environment.GetFolderPath(Environment.SpecialFolder.System)
      ' Windows gives the Windows folder and SystemType gives the System folder.
      Case PathTypeEnum.Windows
        NewPath = Environment.GetFolderPath(Environment.SpecialFolder.Windows)
      Case PathTypeEnum.DataFolder
        NewPath = PathObj(PathEnum.Data_Path).CurrentPath
      Case PathTypeEnum.Logs
        NewPath = PathObj(PathEnum.Project_Path).CurrentPath & "\" & "Logs"
      Case PathTypeEnum.Batch_Path
        ' An unsaved project, empty or "Untitled", uses the current directory.
        If ProjectPathName.Length = 0 Or ProjectPathName = "Untitled" Then
          NewPath = CurDir()
        Else
          NewPath = GetDir(ProjectPathName, False)
        End If
      Case PathTypeEnum.Application_Data
        NewPath = GetSpecialFolder(CSIDL.APPDATA)
      Case PathTypeEnum.LocalApplicationFolder
        NewPath = GetSpecialFolder(CSIDL.LOCAL_APPDATA)
      Case PathTypeEnum.Startup
        NewPath = GetSpecialFolder(CSIDL.STARTUP)
      Case PathTypeEnum.CommonApplicationData
        NewPath = GetSpecialFolder(CSIDL.COMMON_APPDATA)
      Case PathTypeEnum.Generic
        NewPath = PathObj(PathType).CurrentPath
    End Select
    ' Adds a "\" only when the folder does not already end with one, so the name is joined with
    ' exactly one separator.
    If Not NewPath.EndsWith("\") Then NewPath &= "\"
    NewPath &= FileName.Trim()
    Return NewPath

  End Function
  Private Function GetSpecialFolder(ByRef LocalCSIDL As Integer) As String
    Dim ReturnSpecialDirectory As String
    Err.Clear()
    Select Case LocalCSIDL
      ' STARTUP, APPDATA and LOCAL_APPDATA all resolve to the current user's application data
      ' folder.
      Case CSIDL.STARTUP, CSIDL.APPDATA, CSIDL.LOCAL_APPDATA
        ReturnSpecialDirectory = My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData()
      Case CSIDL.COMMON_APPDATA
        ReturnSpecialDirectory = My.Computer.FileSystem.SpecialDirectories.AllUsersApplicationData()
      Case Else
        Return ""
    End Select
    If ReturnSpecialDirectory.Length = 0 Then Return ""
    Try
      If System.IO.Directory.Exists(ReturnSpecialDirectory) = True Then
      Else
        System.IO.Directory.CreateDirectory(ReturnSpecialDirectory)
      End If
    Catch ex As Exception
      '' Write the special CommonApplicationData file to the local version if it doesn't
      '' exist either.  This should happen only once.
      Dim DirName As String
      Dim SubName As String

      ' Falls back to the all-users data folder and builds the versioned subfolder one level at a
      ' time. Nothing is created when the deepest folder already exists.
      DirName = My.Computer.FileSystem.SpecialDirectories.AllUsersApplicationData()
      SubName = "BrimeRia\" & AFTAppName & "\" & GetAppVersionString(7)
      ReturnSpecialDirectory = DirName & "\" & SubName

      If Dir(ReturnSpecialDirectory, FileAttribute.Directory) = "" Then
        ReturnSpecialDirectory = DirName & "\BrimeRia"
        If Dir(ReturnSpecialDirectory, FileAttribute.Directory) = "" Then
          MkDir(ReturnSpecialDirectory)
        End If

        ReturnSpecialDirectory = DirName & "\BrimeRia\" & AFTAppName
        If Dir(ReturnSpecialDirectory, FileAttribute.Directory) = "" Then
          MkDir(ReturnSpecialDirectory)
        End If

        ReturnSpecialDirectory = DirName & "\" & SubName
        If Dir(ReturnSpecialDirectory, FileAttribute.Directory) = "" Then
          MkDir(ReturnSpecialDirectory)
        End If
      End If
    End Try

    Return ReturnSpecialDirectory

  End Function

  Friend Function GetFileNameOnly(ByRef FullPath As String) As String
    '' -------------------------------------------------------------------
    Dim PathLen As Integer
    Dim IdxPos As Integer
    Dim SlashPos As Integer
    '' -------------------------------------------------------------------
    PathLen = If(String.IsNullOrEmpty(FullPath), 0, FullPath.Length)
    ' Nothing, an empty string and single-character strings are returned unchanged.
    If PathLen <= 1 Then
      Return FullPath
    End If
    SlashPos = -1 '' Initialize to an invalid position.
    ' The scan starts one character before the end, so a trailing "\" or ":" is not treated as a
    ' separator. "C:\A\" gives "A\", "C:\A\b.txt" gives "b.txt", "C:b.txt" gives "b.txt", and a
    ' name with no separator comes back whole.
    For IdxPos = PathLen - 2 To 0 Step -1
      If FullPath.Substring(IdxPos, 1) = "\" Or FullPath.Substring(IdxPos, 1) = ":" Or FullPath.Substring(IdxPos, 1) = "/" Then
        SlashPos = IdxPos
        Exit For
      End If
    Next IdxPos
    Return FullPath.Substring(SlashPos + 1)

  End Function

  Friend Function GetFolderPathOnly(ByRef FullPath As String) As String
    Dim FileName As String
    Dim FolderPath As String

    FileName = GetFileNameOnly(FullPath)
    ' Removes the file name and then at most one trailing "\" (or "/" under Mono). "C:\A\b.txt"
    ' gives "C:\A", and "C:\b.txt" gives "C:".
    FolderPath = FullPath.Substring(0, FullPath.Length - FileName.Length)
    If FolderPath = "" Then
      Return FolderPath
    End If
    If FolderPath.Substring(FolderPath.Length - 1) = "\" Or FolderPath.Substring(FolderPath.Length - 1) = "/" Then
      FolderPath = FolderPath.Substring(0, FolderPath.Length - 1)
    End If
    Return FolderPath


  End Function

  Friend Function MakeRelativePath(ByVal TargetPath As String, ByVal RootPath As String) As String
    '' ---------------------------------------------------------
    '' Function takes a full path name and the base path and then returns
    '' the relative path equivelent from the base path.
    '' Indicates whether or not the end of the directory entries has
    '' been seen.
    Dim EndDir As Boolean
    Dim TargetDir As String
    Dim RootDir As String
    Dim RelPath As String
    Dim RemainTarget As String

    Dim TargetPos As Integer
    Dim RootPos As Integer
    Dim TargetEnd As Integer
    Dim RootEnd As Integer
    Dim TargetDriveLen As Integer
    Dim RootDriveLen As Integer
    Dim TargetDrive As String
    Dim RootDrive As String
    Dim TargetLenDiff As Integer
    Dim RootLenDiff As Integer
    '' ---------------------------------------------------------
    If EXE_Mode Then On Error Resume Next

    TargetPath = ToUpperAFT(TargetPath)
    RootPath = ToUpperAFT(RootPath)

    ' Both paths are compared and returned in their ToUpperAFT form, including the differing-drive
    ' case below.
    If TargetPath = RootPath Then Return "."

    '' Make sure both are files on the same drives
    TargetDrive = GetDrive2(TargetPath)

    RootDrive = GetDrive2(RootPath)
    If TargetDrive <> RootDrive Then
      MakeRelativePath = TargetPath
      Exit Function
    End If

    '' Get the start of the path on the target and root and skip the drive because they
    '' are equal from the above test.
    TargetDriveLen = TargetDrive.Length
    If TargetDriveLen < TargetPath.Length Then
      If TargetPath.Substring(TargetDriveLen, 1) = "\" Then TargetDriveLen += 1
    End If
    If TargetDriveLen >= TargetPath.Length Then
      '' If the Len() = Path() {Drive letters A:\}  or InStrRev(Path, "\") <> Len(Path)
    End If

    RootDriveLen = RootDrive.Length
    If RootDriveLen < RootPath.Length Then
      If RootPath.Substring(RootDriveLen, 1) = "\" Then RootDriveLen += 1
    End If
    If RootDriveLen >= RootPath.Length Then
      '' If the Len() = Path() {Drive letters A:\}  or InStrRev(Path, "\") <> Len(Path)
    End If

    ' Parsing of each path starts just past its drive and the "\" after it.
    TargetPos = TargetDriveLen + 1
    RootPos = RootDriveLen + 1

    Do
      '' Get the next section of each path to compare until
      TargetEnd = TargetPos
      RootEnd = RootPos
      '' If one length is zero then the other can't be compared to so match is the end directory and skip comparison
      '' Return the path parts and the new position in the path.
      EndDir = False
      GetStringData(TargetPath, TargetPos, sepTypeEnum.DirName, TargetDir, TargetLenDiff, True)
      GetStringData(RootPath, RootPos, sepTypeEnum.DirName, RootDir, RootLenDiff, True)

      ' A LenDiff of 1 from GetStringData is treated here as that path having no more folders.
      If TargetLenDiff = 1 And RootLenDiff = 1 Then
        MakeRelativePath = "."
        Exit Function
      End If
      If TargetLenDiff = 1 Then
        EndDir = True
        RemainTarget = ""
        ' Rewinds the root to the folder that did not match, so the loop below counts it as one
        ' "..\" level.
        RootPos = RootEnd
      ElseIf RootLenDiff = 1 Then
        EndDir = True
        '' The target has more folders so append them to the end.
        RemainTarget = RightX(TargetPath, TargetEnd - 1)
      ElseIf TargetDir <> RootDir Then
        EndDir = True
        '' Root and Target folders don't match so end of relative path is detected.
        RemainTarget = RightX(TargetPath, TargetEnd - 1)
        RootPos = RootEnd
      End If

      '' DO NOTHING IF THEY ARE EQUAL!! Loop back around to increment to the next folder names...
      '' ...Looking for the next inequality condition and break from the Do loop 
      '' with either: 1) one folder is shorter so only adding extra folder names from longer path, or
      '' 2) folder names don't match and the remaining from both are folder names are appended.

    Loop Until EndDir = True

    RelPath = ""
    ' Adds one "..\" for each root folder left after the common part.
    Do While RootPos < RootPath.Length()

      '' Generate the "..\...\" list
      GetStringData(RootPath, RootPos, sepTypeEnum.DirName, RootDir, RootLenDiff, True)
      If RootLenDiff = 0 Then RelPath &= "..\"

    Loop

    ' When the target lies below the root, the result starts with ".\" instead of "..\".
    If RelPath = "" Then RelPath = ".\"
    RelPath &= RemainTarget
    Return RelPath


  End Function

  Friend Sub WriteDebugLineToFile(ByRef DebugLine As String, Optional ByVal FileNum As Integer = 0, Optional ByRef FileName As String = "", Optional ByRef PathType As Integer = PathTypeEnum.App_Path, Optional ByVal WriteToLogFile As Integer = 0, Optional ByVal DoNotWriteTime As Boolean = False)
    '' Note: Expect a call from a sub without a open debug file so we'll assume and open
    '' that needs closing when done in the case of being called from an inactive subroutine.
    Dim CloseFileAtEnd As Boolean
    Dim NewFileName As String
    Dim TempFileName As String

    If EXE_Mode Then On Error Resume Next

    CloseFileAtEnd = False

    ' Only WriteToLogFile values 0 and 2 write anything. Other values do nothing.
    If WriteToLogFile = 0 Or WriteToLogFile = 2 Then
      ' With FileNum 0 this opens its own handle in append mode and closes it at the end. A
      ' caller's handle is left open.
      If FileNum = 0 Then
        FileNum = FreeFile()
        If FileName = "" Then
          TempFileName = "GeneralDebugFile.txt"
          NewFileName = BuildFilePath(TempFileName, PathType)
        Else
          NewFileName = BuildFilePath(FileName, PathType)
        End If
        FileOpen(FileNum, NewFileName, OpenMode.Append)
        CloseFileAtEnd = True
      End If
      If DoNotWriteTime Then
        PrintLine(FileNum, DebugLine)
      Else
        PrintLine(FileNum, Now & " <-> " & DebugLine)
      End If

      If CloseFileAtEnd Then FileClose(FileNum)
    End If

  End Sub

  Private _LogErrorWarning As Boolean
  ''' <summary>
  '''   Gets or sets a value indicating whether an error/warning message should be shown when log writing fails.
  ''' </summary>
  Friend Property LogErrorWarning() As Boolean
    Get
      LogErrorWarning = _LogErrorWarning
    End Get
    Set(value As Boolean)
      _LogErrorWarning = value
    End Set
  End Property
  ''' <summary>
  '''   Writes an exception to a log file in the application's local My.User.LocalAppDataPath directory.
  ''' </summary>
  ''' <param name="ex">
  '''   Exception to be written to a log file.
  ''' </param>
  Public Sub WriteLog(ex As Exception)

    Dim ExceptionString As New Text.StringBuilder()

    ExceptionString.AppendLine()
    ExceptionString.Append("="c, 80).AppendLine()
    ExceptionString.AppendLine(Now.ToString())
    ExceptionString.Append(AFTAppName).Append(" ").Append(GetAppVersionString(8)).Append(" ").AppendLine(GetAppVersionString(2))
    ExceptionString.AppendLine(ex.Message.ToString())
    ExceptionString.Append("-"c, 80).AppendLine()
    ExceptionString.AppendLine()
    ExceptionString.AppendLine(ex.ToString())
    ExceptionString.Append("-"c, 80).AppendLine()

    Try

      My.Application.Log.WriteEntry(ExceptionString.ToString(), TraceEventType.Information)
    Catch inex As Exception
      ' The permission message is shown only while the flag is False. Setting it afterwards limits
      ' the message to the first failure.
      If Not LogErrorWarning Then
        Dim errMessage As New Text.StringBuilder()

        errMessage.AppendLine("There was an error while attempting to write to the error log file: ")
        errMessage.AppendLine()
        errMessage.AppendLine(inex.Message)
        errMessage.AppendLine()
        errMessage.Append("Make sure you have permission to write to folder: '").Append(My.Application.Info.DirectoryPath).AppendLine("\logs'")

        COMMON.ShowMessage(errMessage, MessageBoxButtons.OK, MessageBoxIcon.Error, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)

        ' make sure to not give a warning each and every time an exception I thrown
        LogErrorWarning = True
      End If
    End Try

  End Sub

  Public Sub WriteLog()

    Dim DebugLog As String

    ' Logs the current call stack, which helps trace code paths that raise no exception.
    DebugLog = System.Environment.StackTrace.ToString() & vbCrLf
    DebugLog &= String.Empty.PadLeft(80, "-"c) & vbCrLf
    Try

      My.Application.Log.WriteEntry(DebugLog, TraceEventType.Information)
    Catch inex As Exception
      If Not LogErrorWarning Then
        Dim errMessage As New Text.StringBuilder()

        errMessage.AppendLine("There was an error while attempting to write to the error log file: ")
        errMessage.AppendLine()
        errMessage.AppendLine(inex.Message)
        errMessage.AppendLine()
        errMessage.Append("Make sure you have permission to write to folder: '").Append(My.Application.Info.DirectoryPath).AppendLine("\logs'")

        COMMON.ShowMessage(errMessage, MessageBoxButtons.OK, MessageBoxIcon.Error, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)

        ' make sure to not give a warning each and every time an exception I thrown
        LogErrorWarning = True
      End If
    End Try

  End Sub

  ' Reports a run-time error that an On Error handler caught (Err), with the routine it happened in, and
  ' clears it.
  Friend Sub HandleError(ByVal ErrObj As ErrObject, ByVal Source As String)
    Dim ex As Exception = ErrObj.GetException()
    If ex Is Nothing Then ex = New Exception(ErrObj.Description)
    ErrObj.Clear()
    COMMON.ShowMessage(ex, Nothing, Source)
  End Sub

  Friend Sub HandleRoutineError(ByVal RoutineName As String, ByVal ClassName As String)
    HandleError(Err, ClassName & "::" & RoutineName)
  End Sub

  Friend Sub LocalErrorHandler(ByVal Source As String)
    HandleError(Err, Source)
  End Sub

  Friend Sub ResumeSafely(ByVal Source As String)
    HandleError(Err, Source)
  End Sub

  Friend Function ReturnValid(ByVal sText As String) As String
    'Purpose : Replace the 1st character if not valid with a C and all other invalid characters with an _ .
    Dim nValid As Boolean
    Dim i As Integer
    Dim sChr As String

    sChr = ""
    For i = 0 To If(String.IsNullOrEmpty(sText), -1, sText.Length - 1)

      sChr = sText.Substring(i, 1)

      ' The output keeps the input length: an invalid first character becomes "C" and any later
      ' invalid one becomes "_". Example: "@x?" gives "Cx_". Nothing or empty input returns
      ' Nothing.
      If i = 0 Then
        If FirstValid(sChr) = True Then
          ReturnValid = ReturnValid & sChr
        Else
          ReturnValid = ReturnValid & "C"
        End If
      Else
        If IsValid(sChr) = True Then
          ReturnValid = ReturnValid & sChr
        Else
          ReturnValid = ReturnValid & "_"
        End If
      End If

    Next


  End Function

  Private Function IsValid(ByVal sChr As String) As Boolean
    'Purpose : Test for invalid characters.
    Dim nResult As Boolean
    ' "-" is accepted here before the pattern test. FirstValid has no such check, so a leading "-"
    ' depends on the pattern alone.
    If sChr = "-" Then
      nResult = True
    Else
      nResult = sChr Like "[A-Za-z0-9( ),-,#,!,%,*+,=]"
    End If
    Return nResult
  End Function


  Private Function FirstValid(ByVal sChr As String) As Boolean
    'Purpose : Test for invalid Character as first character.
    Dim nResult As Boolean
    nResult = sChr Like "[A-Za-z0-9( ),-,#,!,%,*+,=]"
    Return nResult
  End Function

End Module
