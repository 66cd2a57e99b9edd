#Region " Imports "

Imports System.Text
Imports Microsoft.Win32

#End Region

Module UserLog

#Region " Variables "

    ''' <summary>
    ''' Filled by AddCurrentUser from SYSGetUserName and SYSGetComputerName. Every record this
    ''' module builds starts with these two values, and LogUserUsage compares them with parsed
    ''' records to find this user's earlier sessions.
    ''' </summary>
    Private UserName As String
    Private UserComputer As String
    ''' <summary>
    ''' Log-on stamps for the main application log, formatted MM-dd-yyyy and HH:mm:ss by
    ''' AddCurrentUser. Each log type below keeps its own pair, so sessions of different modules in
    ''' one process keep separate stamps.
    ''' </summary>
    Private LogOnDate As String
    Private LogOnTime As String
    Private CPLogOnDate As String
    Private CPLogOnTime As String
    ''' <summary>
    ''' Contact details shared by every log type. AddCurrentUser reloads them from INI_FileName on
    ''' each log-on, and they form fields five to seven of each record.
    ''' </summary>
    Private ContactName As String
    Private ContactPhone As String
    Private ContactLoc As String
    ''' <summary>
    ''' Number N of the USAGE LOG key UserN that LogUserUsage wrote for this session in the monthly
    ''' file; LogOffUser reads it back to find the record to close. It is 0 if LogUserUsage has not
    ''' run for this type in this process, so LogOffUser would then look up User0.
    ''' </summary>
    Private AppUsageLogNumber As Integer
    Private CPUsageLogNumber As Integer

    ''' <summary>
    ''' Log-on stamps and usage record number for the GSC log; the XTS, APS, ANS, SSL and PFA groups
    ''' below follow the same pattern for their own log types.
    ''' </summary>
    Private GSCLogOnDate As String
    Private GSCLogOnTime As String
    Private GSCUsageLogNumber As Integer

    Private XTSLogOnDate As String
    Private XTSLogOnTime As String
    Private XTSUsageLogNumber As Integer

    Private APSLogOnDate As String
    Private APSLogOnTime As String
    Private APSUsageLogNumber As Integer

    Private ANSLogOnDate As String
    Private ANSLogOnTime As String
    Private ANSUsageLogNumber As Integer

    Private SSLLogOnDate As String
    Private SSLLogOnTime As String
    Private SSLUsageLogNumber As Integer

    Private PFALogOnDate As String
    Private PFALogOnTime As String
    Private PFAUsageLogNumber As Integer

#End Region

#Region " Private WinAPI functions "

    ''' <summary>
    ''' ANSI entry points. lpBuffer is a preallocated string the API fills, and nSize passes in its
    ''' length.
    ''' </summary>
    ' advapi32's GetUserNameA and kernel32's GetComputerNameA, done here: the name and a null go into
    ' the buffer when it holds that many characters (nSize then gives the length written), else the
    ' call fails with 0 and nSize gives the size needed. The buffer is passed ByRef so the caller
    ' sees it filled, as it did through the Declare.
    Private Function GetUserName(
         ByRef lpBuffer As String,
         ByRef nSize As Integer
    ) As Integer
        Return FillNameBuffer(Environment.UserName, lpBuffer, nSize, True)
    End Function

    ''' <summary>
    ''' Passes CountNull False, so on success nSize is the name length alone, one less than
    ''' GetUserName reports for a name of the same length.
    ''' </summary>
    Private Function GetComputerName(
         ByRef lpBuffer As String,
         ByRef nSize As Integer
    ) As Integer
        Return FillNameBuffer(Environment.MachineName, lpBuffer, nSize, False)
    End Function

    ''' <summary>
    ''' Fits Name plus a null into a buffer the caller has sized. Example with the 80-space buffer
    ''' used by SYSGetUserName: a 6-character name passes the check because 7 is not above 80. The
    ''' buffer becomes the name, a null and 73 spaces, still 80 long, and nSize becomes 7 (6 when
    ''' CountNull is False). A name of 80 characters needs 81, so the buffer is left as spaces,
    ''' nSize becomes 81 and 0 is returned.
    ''' </summary>
    Private Function FillNameBuffer(ByVal Name As String, ByRef lpBuffer As String, ByRef nSize As Integer, ByVal CountNull As Boolean) As Integer
        If Name.Length + 1 > nSize Then
            nSize = Name.Length + 1
            Return 0
        End If
        ' PadRight keeps the buffer at its original length, so callers find the end of the name by
        ' searching for the null rather than by using the length.
        lpBuffer = (Name & Convert.ToChar(0)).PadRight(lpBuffer.Length)
        nSize = Name.Length + If(CountNull, 1, 0)
        Return 1
    End Function

#End Region

#Region " CreateLogFile function "

    ''' <summary>
    ''' Creates the current-user file. It opens the file for output, which empties any existing
    ''' file, writes a title line and a blank line, then adds the FILE CONTROL, protection and
    ''' CURRENT USER INFO keys through profile writes. It returns 0 when the file can't be opened,
    ''' its folder can't be made, or the first key can't be written (after showing a message). On
    ''' success it returns True, which is -1 as an Integer; GetLogFilePathName compares the result
    ''' with True.
    ''' </summary>
    Private Function CreateLogFile(
                         ByRef LogFileType As logfileTypeEnum,
                         ByRef LogFilePath As String,
                         ByRef LogFileName As String,
                         ByRef LogTypeProtection As protectmodeEnum
    ) As Integer

        'Creates a new @@@User.Log file in INIT directory
        'Returns 0 upon error, -1 if OK

        On Error Resume Next

        Dim TempFilePath As String
        Dim DirLength As Integer
        Dim DirPath As String
        Dim ReturnCode As DialogResult
        Dim FreeFileNum As Integer
        Dim MessageString As String

        ' With On Error Resume Next in force, failures don't throw; each step checks Err.Number
        ' instead, so Err is cleared first to keep a stale error from looking like an open
        ' failure.
        Err.Clear()
        FreeFileNum = FreeFile()
        FileOpen(FreeFileNum, LogFilePath, OpenMode.Output, OpenAccess.Default, OpenShare.Default)

        ' 76 is the Visual Basic runtime's Path not found error, raised when the folder is
        ' missing; any other error ends the function with 0 in the ElseIf branch.
        If Err.Number = 76 Then

            'Directory path not found - //create dir, //try again.
            Err.Clear()
            ' The folder is the path minus the file name and its separator. Example: a
            ' 30-character path ending in a 10-character name gives DirLength 19, so the folder is
            ' the first 19 characters. This assumes LogFilePath ends with LogFileName and one
            ' separator.
            DirLength = LogFilePath.Length - LogFileName.Length - 1
            DirPath = LogFilePath.Substring(0, DirLength)
            ' Only one attempt is made: if MkDir fails, or the reopen after it fails, the function
            ' returns 0.
            MkDir(DirPath)

            If Err.Number <> 0 Then
                CreateLogFile = 0
                Exit Function

            Else
                FileOpen(FreeFileNum, LogFilePath, OpenMode.Output, OpenAccess.Default, OpenShare.Default)

                If Err.Number <> 0 Then
                    CreateLogFile = 0
                    Exit Function
                End If
            End If

        ElseIf Err.Number <> 0 Then
            CreateLogFile = 0
            Exit Function

        Else
            'logfile opened OK - continue
        End If

        ' The title line names the log, and the Chempak title doesn't include AFTAppName. A
        ' LogFileType outside these cases gets no title, only the blank line.
        Select Case LogFileType

            Case logfileTypeEnum.logfileApp : PrintLine(FreeFileNum, AFTAppName & " Current User Log")

            Case logfileTypeEnum.logfileChempak : PrintLine(FreeFileNum, "Chempak Data Current User Log")
            Case logfileTypeEnum.logfileGSC : PrintLine(FreeFileNum, AFTAppName & " GSC Module Current User Log")
            Case logfileTypeEnum.logfileXTS : PrintLine(FreeFileNum, AFTAppName & " XTS Module Current User Log")
            Case logfileTypeEnum.logfileAPS : PrintLine(FreeFileNum, AFTAppName & " APS Module Current User Log")
            Case logfileTypeEnum.logfileANS : PrintLine(FreeFileNum, AFTAppName & " ANS Module Current User Log")
            Case logfileTypeEnum.logfileSSL : PrintLine(FreeFileNum, AFTAppName & " SSL Module Current User Log")
            Case logfileTypeEnum.logfilePFA : PrintLine(FreeFileNum, AFTAppName & " PFA Module Current User Log")

        End Select

        ' The blank line separates the title from the sections that the profile writes add below;
        ' the file is closed before those writes touch it.
        PrintLine(FreeFileNum, "")
        FileClose(FreeFileNum)

        ' Only this first write is checked. A 0 result means the file couldn't be written, and the
        ' function stops with 0 before any further keys are added; the later writes' results are
        ' not examined.
        ReturnCode = WritePrivateProfileString("FILE CONTROL", "Created On",
                                               ToSTR(Now), LogFilePath)

        If ReturnCode = 0 Then
            MessageString = "Creating user log file failed - this is typically caused by " _
                            & "a write protected file."
            ShowMessage(MessageString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
            Return 0
        End If

        ' Enable Log True turns on current-user tracking in AddCurrentUser and RemoveCurrentUser;
        ' Require Contact Info False means AddCurrentUser won't prompt for contact details.
        ReturnCode = WritePrivateProfileString("FILE CONTROL", "Updated On",
                                               ToSTR(Now), LogFilePath)
        ReturnCode = WritePrivateProfileString("FILE CONTROL", "Enable Log", "True",
                                               LogFilePath)
        ReturnCode = WritePrivateProfileString("FILE CONTROL", "Require Contact Info",
                                                "False", LogFilePath)

        MessageString = "A User Log file is being setup for the first time. This will " _
                      & "track the person(s) that are currently using " & AFTAppName _
                      & "."

        MessageString &= vbNewLine & vbNewLine _
                  & "Do you want to also enable the Usage Log that tracks the overall usage by " _
                  & "recording each user's log-on and log-off date and time?"

        ' ReturnCode is set to No just before the test, so the False branch is the one taken. A
        ' new current-user file therefore starts with Log All Usage False, and AddCurrentUser and
        ' RemoveCurrentUser skip the monthly usage file until that key reads True.
        ReturnCode = Windows.Forms.DialogResult.No

        If ReturnCode = Windows.Forms.DialogResult.No Then
            ReturnCode = WritePrivateProfileString("FILE CONTROL", "Log All Usage",
                                                   "False", LogFilePath)
        Else
            ReturnCode = WritePrivateProfileString("FILE CONTROL", "Log All Usage",
                                                   "True", LogFilePath)
        End If

        ' Writes 0 placeholders in the license section that matches the protection mode.
        ' AddCurrentUser overwrites them with the real serial number and user limit when it is
        ' given a serial number above 0. The hardware-key mode writes no section.
        Select Case LogTypeProtection

            Case protectmodeEnum.protectmodeToken
                ReturnCode = WritePrivateProfileString("TOKEN INFO", "Token Serial Number",
                                                       ToSTR(0), LogFilePath)
                ReturnCode = WritePrivateProfileString("TOKEN INFO", "Max Num Users",
                                                       ToSTR(0), LogFilePath)

            Case protectmodeEnum.protectmodeHardwareKey

            Case protectmodeEnum.protectmodeNetworkKey
                ReturnCode = WritePrivateProfileString("NETKEY INFO", "NetKey Serial Number",
                                                       ToSTR(0), LogFilePath)
                ReturnCode = WritePrivateProfileString("NETKEY INFO", "Max Num Users",
                                                       ToSTR(0), LogFilePath)

            Case protectmodeEnum.protectmodeUSBKey
                ReturnCode = WritePrivateProfileString("USB KEY INFO", "Key Serial Number",
                                                       ToSTR(0), LogFilePath)
                ReturnCode = WritePrivateProfileString("USB KEY INFO", "Max Num Users",
                                                       ToSTR(0), LogFilePath)

            Case protectmodeEnum.protectmodeCrypKey
                ReturnCode = WritePrivateProfileString("CRYPKEY INFO", "Serial Number",
                                               ToSTR(0), LogFilePath)
                ReturnCode = WritePrivateProfileString("CRYPKEY INFO", "Max Num Users",
                                       ToSTR(0), LogFilePath)

            Case protectmodeEnum.protectmodeELicense
                ReturnCode = WritePrivateProfileString("ELICENSE INFO", "License Code",
                                               ToSTR(0), LogFilePath)
                ReturnCode = WritePrivateProfileString("ELICENSE INFO", "Standalone",
                                       ToSTR(0), LogFilePath)

        End Select

        ' Starts the current-user count at 0; AddCurrentUser and RemoveCurrentUser keep it equal
        ' to the number of filled UserN keys in this section.
        ReturnCode = WritePrivateProfileString("CURRENT USER INFO", "Number of Current Users",
                                               ToSTR(0), LogFilePath)

        ' True converts to -1 in this Integer function, which matches the caller's ReturnCode <>
        ' True test.
        Return True 'TRUE

    End Function

#End Region

#Region " GetLogFilePathName function "

    ''' <summary>
    ''' Picks the file name and protection mode for a log type, asks BuildFilePath for the full
    ''' path, and by default creates the file if it is missing. With YearNumber and MonthNumber both
    ''' above 0 it names the monthly usage file, otherwise the current-user file, and creation goes
    ''' to CreateUserUsageFile or CreateLogFile to match. When creation fails, LogFilePath is set to
    ''' ***error***, which every caller in this module checks before using the path.
    ''' LogTypeProtection is an output, filled from the global protection mode for that type.
    ''' </summary>
    Private Sub GetLogFilePathName(
                         ByRef LogFileType As logfileTypeEnum,
                         ByRef LogFilePath As String,
                         ByRef LogTypeProtection As protectmodeEnum,
                Optional ByRef YearNumber As Integer = -1,
                Optional ByRef MonthNumber As Integer = -1,
                Optional ByRef CreateFileIfNotFound As Boolean = True
               )

        'Returns the full path name of either the Chempak user log (@@@CPUser.Log),
        'or the AFT Viewer usage log (@@@_#_#.Log).
        '11/27/18 - Added YearNumber and MonthNumber parameters
        '            These will never be defaulted when set by this sub, but will
        '            only be provided when called by the IntegratedConsole
        '            Added Chempak protection mode option

        If EXE_Mode Then On Error Resume Next

        Dim MessageString As String
        Dim LogFileName As String
        Dim ModeType As Integer

        Select Case LogFileType

            Case logfileTypeEnum.logfileApp
                ' Both numbers must be positive; either left at its default of -1 selects the
                ' current-user file. The month is formatted with 0#, so month 3 gives 03 and month
                ' 11 stays 11.
                If YearNumber > 0 And MonthNumber > 0 Then
                    LogFileName = AppName & " Usage " & ToSTR(YearNumber) & "-" & Format(MonthNumber, "0#") & ".Log "
                Else
                    LogFileName = AppName & "User.log"
                End If
                ' The protection mode comes from the global setting for this log type and is
                ' returned to the caller, which passes it on when the file is created.
                LogTypeProtection = ProtectionMode
                ' ModeType 5 is used for the application and every module, and only Chempak passes
                ' 6; the number goes to BuildFilePath together with the protection mode.
                ModeType = 5

            Case logfileTypeEnum.logfileChempak
                If YearNumber > 0 And MonthNumber > 0 Then
                    LogFileName = "CP Usage " & ToSTR(YearNumber) & "-" & Format(MonthNumber, "0#") & ".Log "
                Else
                    LogFileName = "CPUser.log"
                End If
                ' Chempak uses its own protection mode, and its file names don't start with
                ' AppName.
                LogTypeProtection = ChempakProtectionMode
                ModeType = 6

            Case logfileTypeEnum.logfileGSC
                If YearNumber > 0 And MonthNumber > 0 Then
                    LogFileName = AppName & " GSC Usage " & ToSTR(YearNumber) & "-" & Format(MonthNumber, "0#") & ".Log "
                Else
                    LogFileName = AppName & "GSCUser.log"
                End If
                LogTypeProtection = ProtectionModeGSC
                ModeType = 5

            Case logfileTypeEnum.logfileXTS
                If YearNumber > 0 And MonthNumber > 0 Then
                    LogFileName = AppName & " XTS Usage " & ToSTR(YearNumber) & "-" & Format(MonthNumber, "0#") & ".Log "
                Else
                    LogFileName = AppName & "XTSUser.log"
                End If
                LogTypeProtection = ProtectionModeXTS
                ModeType = 5

            Case logfileTypeEnum.logfileAPS
                If YearNumber > 0 And MonthNumber > 0 Then
                    LogFileName = AppName & " APS Usage " & ToSTR(YearNumber) & "-" & Format(MonthNumber, "0#") & ".Log "
                Else
                    LogFileName = AppName & "APSUser.log"
                End If
                LogTypeProtection = ProtectionModeAPS
                ModeType = 5

            Case logfileTypeEnum.logfileANS
                If YearNumber > 0 And MonthNumber > 0 Then
                    LogFileName = AppName & " ANS Usage " & ToSTR(YearNumber) & "-" & Format(MonthNumber, "0#") & ".Log "
                Else
                    LogFileName = AppName & "ANSUser.log"
                End If
                LogTypeProtection = ProtectionModeANS
                ModeType = 5

            Case logfileTypeEnum.logfileSSL
                If YearNumber > 0 And MonthNumber > 0 Then
                    LogFileName = AppName & " SSL Usage " & ToSTR(YearNumber) & "-" & Format(MonthNumber, "0#") & ".Log "
                Else
                    LogFileName = AppName & "SSLUser.log"
                End If
                LogTypeProtection = ProtectionModeSSL
                ModeType = 5

            Case logfileTypeEnum.logfilePFA
                If YearNumber > 0 And MonthNumber > 0 Then
                    LogFileName = AppName & " PFA Usage " & ToSTR(YearNumber) & "-" & Format(MonthNumber, "0#") & ".Log "
                Else
                    LogFileName = AppName & "PFAUser.log"
                End If
                LogTypeProtection = ProtectionModePFA
                ModeType = 5

        End Select

        ' If LogFileType matches none of the cases, LogFileName and ModeType keep their defaults,
        ' Nothing and 0, going into this call.
        LogFilePath = BuildFilePath(LogFileName, ModeType, LogTypeProtection)

        If CreateFileIfNotFound Then

            ' Passing CreateFileIfNotFound False, as CreateUserUsageFile does when probing earlier
            ' months, only computes the path, so looking for an old file never creates it.
            If FileExists(LogFilePath) = False Then

                Dim ReturnCode As Integer
                ' The file kind is chosen again from the year and month, so the creator always
                ' matches the name chosen above.
                If YearNumber > 0 And MonthNumber > 0 Then
                    ReturnCode = CreateUserUsageFile(LogFileType, LogFilePath, LogFileName, LogTypeProtection, YearNumber, MonthNumber)
                Else
                    ReturnCode = CreateLogFile(LogFileType, LogFilePath, LogFileName, LogTypeProtection)
                End If

                'flag LogFilePath if creating the new log file failed
                If ReturnCode <> True Then
                    ' CreateLogFile returns True and CreateUserUsageFile returns -1 on success. A
                    ' 0 from either, including CreateUserUsageFile's failed first write, gives
                    ' this sentinel.
                    LogFilePath = "***error***"
                End If

            End If

        End If

    End Sub

#End Region

#Region " LogOffUser function "

    ''' <summary>
    ''' Closes this session's record in the monthly usage file for the current month. It looks up
    ''' USAGE LOG UserN, where N is the usage record number that LogUserUsage stored for the log
    ''' type, and checks that the record still begins with this session's seven fields. On a match
    ''' it appends the log-off date and time and lowers Number of Current Users by one, never below
    ''' 0. Otherwise it counts one log error in both the month's and the overall error totals.
    ''' Either way GENERAL Updated On is stamped; RemoveCurrentUser calls this when Log All Usage is
    ''' True.
    ''' </summary>
    Private Sub LogOffUser(ByRef LogFileType As logfileTypeEnum)

        'Writes log off time to the existing usage log file for this year/month

        'note: Was LogOff - changed to LogOffUser to distinguish from AHK_Lic.LogOff

        Dim Data As String
        Dim ContinueUsageLogIsNeeded As Boolean
        Dim ErrNum As Integer
        Dim ErrLogFilePath As String
        Dim ErrLogTypeProtection As protectmodeEnum
        Dim ReturnCode As Integer
        Dim msg As String
        Dim localUserNum As String
        Dim DLimiter As String
        Dim tempDate As String
        Dim tempTime As String
        Dim TempFileNo As Integer
        Dim DirNumber As Integer
        Dim MonthNum As Integer
        Dim UserInfo As System.Text.StringBuilder
        Dim YearNum As Integer
        Dim ThisUserNumber As Integer
        Dim NewErrNumber As Integer

        ' Capacity, 128, is passed as the size for every read into this one reused buffer.
        UserInfo = New System.Text.StringBuilder(128)
        ' Fields of every record are joined with comma and space, the same separator
        ' AddCurrentUser and LogUserUsage use, so the strings built here match theirs character
        ' for character.
        DLimiter = ", "

        'force LogFilePath to be set to y/m file
        YearNum = Year(Now)
        MonthNum = Month(Now)
        ' Looks in the file for the current year and month, creating it if missing. A session whose
        ' log-on went into an earlier month's file finds either no key or a different record under
        ' its UserN key here, so it is counted as a log error.
        Call GetLogFilePathName(LogFileType, ErrLogFilePath, ErrLogTypeProtection, YearNum, MonthNum)

        ' GetLogFilePathName could not create the monthly file, so nothing is logged.
        If ErrLogFilePath = "***error***" Then
            Exit Sub
        End If

        Select Case LogFileType

            ' Rebuilds the first seven fields exactly as LogUserUsage wrote them for this type.
            ' That record also has the user count as an eighth field, which is why the test below
            ' uses StartsWith and not equality.
            Case logfileTypeEnum.logfileApp
                localUserNum = "User" & ToSTR(AppUsageLogNumber)
                Data = UserName & DLimiter & UserComputer & DLimiter & LogOnDate _
                    & DLimiter & LogOnTime & DLimiter & ContactName & DLimiter & ContactPhone _
                    & DLimiter & ContactLoc

            Case logfileTypeEnum.logfileChempak
                localUserNum = "User" & ToSTR(CPUsageLogNumber)
                Data = UserName & DLimiter & UserComputer & DLimiter & CPLogOnDate _
                    & DLimiter & CPLogOnTime & DLimiter & ContactName & DLimiter & ContactPhone _
                    & DLimiter & ContactLoc

            Case logfileTypeEnum.logfileGSC
                localUserNum = "User" & ToSTR(GSCUsageLogNumber)
                Data = UserName & DLimiter & UserComputer & DLimiter & GSCLogOnDate _
                    & DLimiter & GSCLogOnTime & DLimiter & ContactName & DLimiter & ContactPhone _
                    & DLimiter & ContactLoc

            Case logfileTypeEnum.logfileXTS
                localUserNum = "User" & ToSTR(XTSUsageLogNumber)
                Data = UserName & DLimiter & UserComputer & DLimiter & XTSLogOnDate _
                    & DLimiter & XTSLogOnTime & DLimiter & ContactName & DLimiter & ContactPhone _
                    & DLimiter & ContactLoc

            Case logfileTypeEnum.logfileAPS
                localUserNum = "User" & ToSTR(APSUsageLogNumber)
                Data = UserName & DLimiter & UserComputer & DLimiter & APSLogOnDate _
                    & DLimiter & APSLogOnTime & DLimiter & ContactName & DLimiter & ContactPhone _
                    & DLimiter & ContactLoc

            Case logfileTypeEnum.logfileANS
                localUserNum = "User" & ToSTR(ANSUsageLogNumber)
                Data = UserName & DLimiter & UserComputer & DLimiter & ANSLogOnDate _
                    & DLimiter & ANSLogOnTime & DLimiter & ContactName & DLimiter & ContactPhone _
                    & DLimiter & ContactLoc

            Case logfileTypeEnum.logfileSSL
                localUserNum = "User" & ToSTR(SSLUsageLogNumber)
                Data = UserName & DLimiter & UserComputer & DLimiter & SSLLogOnDate _
                    & DLimiter & SSLLogOnTime & DLimiter & ContactName & DLimiter & ContactPhone _
                    & DLimiter & ContactLoc

            Case logfileTypeEnum.logfilePFA
                localUserNum = "User" & ToSTR(PFAUsageLogNumber)
                Data = UserName & DLimiter & UserComputer & DLimiter & PFALogOnDate _
                    & DLimiter & PFALogOnTime & DLimiter & ContactName & DLimiter & ContactPhone _
                    & DLimiter & ContactLoc

        End Select

        ' A missing key returns the default *Error*, which is then treated as a mismatch.
        ReturnCode = GetPrivateProfileString("USAGE LOG", localUserNum, "*Error*", UserInfo,
                                             UserInfo.Capacity, ErrLogFilePath)

        Dim TempStr As String
        TempStr = UserInfo.ToString
        Dim TempString As String = TrimNulls(TempStr)

        Dim ErrorFound As Boolean = False

        ' Either a missing key or a record from another session under the same number counts as
        ' one log error.
        If TempString = "*Error*" Then
            ErrorFound = True
        Else
            If Not TempString.StartsWith(Data, StringComparison.Ordinal) Then
                ErrorFound = True
            End If
        End If

        ' Both the month's Number of Log Errors and the running Overall Log Errors, which
        ' CreateUserUsageFile carries into each new month, are raised by one.
        If ErrorFound Then

            'this is the first error in the file
            NewErrNumber = 0

            ' Reads the stored count with 0 as the default, so a file without the key starts
            ' counting at 1; setting NewErrNumber to 0 beforehand only supplies that default.
            Call GetPrivateProfileString("GENERAL", "Number of Log Errors", ToSTR(NewErrNumber),
                                         UserInfo, UserInfo.Capacity, ErrLogFilePath)
            TempStr = UserInfo.ToString
            NewErrNumber = CInt(TrimNulls(TempStr))
            NewErrNumber += 1

            Call WritePrivateProfileString("GENERAL", "Number of Log Errors", ToSTR(NewErrNumber),
                                         ErrLogFilePath)

            NewErrNumber = 0

            Call GetPrivateProfileString("GENERAL", "Overall Log Errors", ToSTR(NewErrNumber),
                                         UserInfo, UserInfo.Capacity, ErrLogFilePath)
            TempStr = UserInfo.ToString
            NewErrNumber = CInt(TrimNulls(TempStr))
            NewErrNumber += 1

            Call WritePrivateProfileString("GENERAL", "Overall Log Errors", ToSTR(NewErrNumber),
                                         ErrLogFilePath)

        Else

            'Write log off date/time to UserN entry
            tempDate = Format(Now, "MM-dd-yyyy")
            tempTime = Format(Now, "HH:mm:ss")

            ' The log-off date and time become fields nine and ten, after the log-on fields and
            ' the user count; these are the positions ParseLogOffDate and ParseLogOffTime read.
            Data = TempString & DLimiter & tempDate & DLimiter & tempTime

            ReturnCode = WritePrivateProfileString("USAGE LOG", localUserNum, Data, ErrLogFilePath)

            'decrement number of current users
            Dim TempNumCurrentUsers As Integer = 0

            ' The count is read with default 0 and, after the decrement, floored at 0, so a file
            ' whose count is already 0 stays at 0.
            Call GetPrivateProfileString("CURRENT USER INFO", "Number of Current Users",
                                         ToSTR(0), UserInfo, UserInfo.Capacity, ErrLogFilePath)
            TempStr = UserInfo.ToString
            TempNumCurrentUsers = TrimNulls(TempStr)
            TempNumCurrentUsers -= 1
            'never let the number of current users drop below zero
            If TempNumCurrentUsers < 0 Then TempNumCurrentUsers = 0

            Call WritePrivateProfileString("CURRENT USER INFO", "Number of Current Users",
                                   ToSTR(TempNumCurrentUsers), ErrLogFilePath)

        End If

        'write Updated On data
        Call WritePrivateProfileString("GENERAL", "Updated On",
           Format(Now, "MM-dd-yyyy HH:mm:ss"), ErrLogFilePath)

    End Sub

#End Region

#Region " LogUserUsage function "

    ''' <summary>
    ''' Records a log-on in the monthly usage file for the current month, creating the file if
    ''' needed, and rewrites the license section from ProdSerialNum and NumNetUsers. When
    ''' ErrorInCurrentUserLog is set, it marks this user's earlier records on the same computer that
    ''' have no log-off date and counts a log error. Unless such a record was found, it raises
    ''' Number of Current Users. It then writes the new USAGE LOG UserN record, keeps N for
    ''' LogOffUser, advances Next User Number and updates the month's and overall high-usage
    ''' figures. AddCurrentUser passes its duplicate-entry flag as ErrorInCurrentUserLog.
    ''' </summary>
    Private Sub LogUserUsage( _
                         ByRef LogFileType As logfileTypeEnum,
                         ByRef NumNetUsers As Integer,
                         ByRef ProdSerialNum As Integer,
                         ByRef ErrorInCurrentUserLog As Boolean
             )

        'Writes usage data to the end of the user log file
        'Called by AddCurrentUser() when an EI is opened

        Dim Data As String
        Dim FirstUserNumber As Integer
        Dim NextUserNumber As Integer
        Dim localUserNum As String
        Dim Key As String
        Dim ReturnCode As Integer
        Dim ErrLogFilePath As String
        Dim ErrLogTypeProtection As protectmodeEnum
        Dim OverallHighUsage As Integer
        Dim HighUsageOccurrence As Integer
        Dim OverallHighUsageOccurrence As Integer
        Dim msg As String
        Dim DLimiter As String
        Dim tempDate As String
        Dim tempTime As String
        Dim TempFileNo As Integer
        Dim DirNumber As Integer
        Dim MonthNum As Integer
        Dim CurrentUserInfo As System.Text.StringBuilder
        Dim YearNum As Integer
        Dim TempNumCurrentUsers As Integer
        Dim TempStartingUserNumber As Integer
        Dim TempNextUserNumber As Integer
        Dim ThisUserNumber As Integer
        Dim NewErrNumber As Integer

        CurrentUserInfo = New System.Text.StringBuilder(128)
        DLimiter = ", "

        'force LogFilePath to be set to y/m file
        YearNum = Year(Now)
        MonthNum = Month(Now)
        ' This is always the file for the current year and month, so a log-on and its log-off in
        ' different months use different files.
        Call GetLogFilePathName(LogFileType, ErrLogFilePath, ErrLogTypeProtection, YearNum, MonthNum)

        If ErrLogFilePath = "***error***" Then
            Exit Sub
        End If

        'Get, by file type the current users, starting user number, and next user number
        TempNumCurrentUsers = 0
        ' The current count, this month's first record number and the next record number are read
        ' with default 0; TrimNulls leaves just the digits, which convert to Integer on
        ' assignment.
        Call GetPrivateProfileString("CURRENT USER INFO", "Number of Current Users",
                                        ToSTR(0), CurrentUserInfo, CurrentUserInfo.Capacity, ErrLogFilePath)

        Dim tStr As String
        tStr = CurrentUserInfo.ToString
        TempNumCurrentUsers = TrimNulls(tStr)

        ' Starting User Number is written once by CreateUserUsageFile and bounds the backward scan
        ' for unclosed records below.
        TempStartingUserNumber = 0
        Call GetPrivateProfileString("CURRENT USER INFO", "Starting User Number",
                                     ToSTR(TempStartingUserNumber), CurrentUserInfo, CurrentUserInfo.Capacity, ErrLogFilePath)

        tStr = CurrentUserInfo.ToString
        TempStartingUserNumber = TrimNulls(tStr)

        TempNextUserNumber = 0
        Call GetPrivateProfileString("CURRENT USER INFO", "Next User Number",
                                        ToSTR(TempNextUserNumber), CurrentUserInfo, CurrentUserInfo.Capacity, ErrLogFilePath)

        tStr = CurrentUserInfo.ToString
        TempNextUserNumber = TrimNulls(tStr)

        'TempNextUserNumber should be 1 when created from scratch
        If TempNextUserNumber = 0 Then TempNextUserNumber = 1

        ' Real license values are written here on every log-on, whether or not ProdSerialNum is
        ' above 0. A NumNetUsers of 0 or less is written as 1 stand-alone. The electronic-license
        ' case writes elLicenseCode and instead tests NumNetUsers = -1 to choose Standalone.
        Select Case ErrLogTypeProtection

            Case protectmodeEnum.protectmodeToken
                Call WritePrivateProfileString("TOKEN INFO", "Token Serial Number",
                                                ToSTR(ProdSerialNum), ErrLogFilePath)
                If NumNetUsers > 0 Then
                    Call WritePrivateProfileString("TOKEN INFO", "Max Num Users",
                                              ToSTR(NumNetUsers), ErrLogFilePath)
                Else
                    Call WritePrivateProfileString("TOKEN INFO", "Max Num Users",
                                               "1 stand-alone", ErrLogFilePath)
                End If

            Case protectmodeEnum.protectmodeHardwareKey

            Case protectmodeEnum.protectmodeNetworkKey
                Call WritePrivateProfileString("NETKEY INFO", "NetKey Serial Number",
                                                ToSTR(ProdSerialNum), ErrLogFilePath)
                If NumNetUsers > 0 Then
                    Call WritePrivateProfileString("NETKEY INFO", "Max Num Users",
                                              ToSTR(NumNetUsers), ErrLogFilePath)
                Else
                    Call WritePrivateProfileString("NETKEY INFO", "Max Num Users",
                                               "1 stand-alone", ErrLogFilePath)
                End If

            Case protectmodeEnum.protectmodeUSBKey
                Call WritePrivateProfileString("USB KEY INFO", "Key Serial Number",
                                               ToSTR(ProdSerialNum), ErrLogFilePath)
                If NumNetUsers > 0 Then
                    Call WritePrivateProfileString("USB KEY INFO", "Max Num Users",
                                              ToSTR(NumNetUsers), ErrLogFilePath)

                Else
                    Call WritePrivateProfileString("USB KEY INFO", "Max Num Users",
                                               "1 stand-alone", ErrLogFilePath)
                End If

            Case protectmodeEnum.protectmodeCrypKey
                Call WritePrivateProfileString("CRYPKEY INFO", "Serial Number",
                                             ToSTR(ProdSerialNum), ErrLogFilePath)
                If NumNetUsers > 0 Then
                    Call WritePrivateProfileString("CRYPKEY INFO", "Max Num Users",
                                            ToSTR(NumNetUsers), ErrLogFilePath)
                Else
                    Call WritePrivateProfileString("CRYPKEY INFO", "Max Num Users",
                                             "1 stand-alone", ErrLogFilePath)
                End If

            Case protectmodeEnum.protectmodeELicense
                Call WritePrivateProfileString("ELICENSE INFO", "License Code",
                                               elLicenseCode, ErrLogFilePath)
                If NumNetUsers = -1 Then
                    Call WritePrivateProfileString("ELICENSE INFO", "License Type",
                                                   "Standalone", ErrLogFilePath)
                Else
                    Call WritePrivateProfileString("ELICENSE INFO", "License Type",
                                                   "Network", ErrLogFilePath)
                End If

        End Select

        'If there is an error in the user log, after writing the user usage to the log, 
        'write "*** Log Off Error ***" to the associated line containing the record 
        'for that Admin user because the likely error
        'is that the app crashed without the associated Log Off action being recorded.
        Dim ThisUserLogOffError As Integer
        ' Holds the number of the last record marked below. If it stays 0, no unclosed record was
        ' found, and that decides whether the user count and high-usage figures change.
        ThisUserLogOffError = 0

        If ErrorInCurrentUserLog Then

            ' Scans from the newest record back to this month's first. Example: Starting User
            ' Number 40 and Next User Number 44 check User43, User42, User41 and User40. Every
            ' match of user name and computer without a valid log-off date is marked, not only the
            ' newest. Because the loop runs downward, ThisUserLogOffError ends as the oldest one
            ' marked.
            For i As Integer = (TempNextUserNumber - 1) To TempStartingUserNumber Step -1

                localUserNum = "User" & ToSTR(i)

                Call GetPrivateProfileString("USAGE LOG", localUserNum, "*Error*", CurrentUserInfo,
                                        CurrentUserInfo.Capacity, ErrLogFilePath)

                tStr = CurrentUserInfo.ToString
                Data = TrimNulls(tStr)

                'pull out username, computer, logOn date and log on time
                Dim thisUser As String = ParseUserName(Data)

                If thisUser = UserName Then

                    thisUser = ParseUserComputer(Data)

                    If thisUser = UserComputer Then

                        'Find their Log Off time. If there is none, set it to "*** error ***"
                        tempDate = ParseLogOffDate(Data)

                        ' IsDate on the parsed ninth field tells a closed record, which LogOffUser
                        ' extended with a date, from one left open by a session that ended without
                        ' logging off.
                        If Not IsDate(tempDate) Then

                            'get userNum of this user
                            ThisUserLogOffError = i
                            ' The marker is appended as an extra field; the record's earlier
                            ' fields are kept as they were.
                            Data &= ", *** Log off error ***"

                            Call WritePrivateProfileString("USAGE LOG", localUserNum, Data, ErrLogFilePath)

                        End If

                    End If

                End If

            Next

        End If

        ' Errors are counted once per call when the flag is set, even if the scan marked no
        ' record.
        If ErrorInCurrentUserLog Then

            'increment number of errors
            Dim TempNumLogErrs As Integer = 0

            Call GetPrivateProfileString("GENERAL", "Number of Log Errors",
                                     ToSTR(0), CurrentUserInfo, CurrentUserInfo.Capacity, ErrLogFilePath)
            tStr = CurrentUserInfo.ToString
            TempNumLogErrs = CInt(TrimNulls(tStr))
            TempNumLogErrs += 1

            Call WritePrivateProfileString("GENERAL", "Number of Log Errors",
                                        ToSTR(TempNumLogErrs), ErrLogFilePath)

            'increment overall number of errors
            Dim TempOverallTotalNumLogErrs As Integer = 0

            Call GetPrivateProfileString("GENERAL", "Overall Log Errors",
                                     ToSTR(0), CurrentUserInfo, CurrentUserInfo.Capacity, ErrLogFilePath)
            tStr = CurrentUserInfo.ToString
            TempOverallTotalNumLogErrs = CInt(TrimNulls(tStr))
            TempOverallTotalNumLogErrs += 1

            Call WritePrivateProfileString("GENERAL", "Overall Log Errors",
                                        ToSTR(TempOverallTotalNumLogErrs), ErrLogFilePath)

        End If

        ' When an unclosed record of this user was found, the count isn't raised: the stale
        ' session was never logged off, so it is still counted and the new session takes its
        ' place. Example: a count of 3 with one unclosed record of this user stays 3, and the new
        ' record shows 3.
        If ThisUserLogOffError = 0 Then

            'Increment  number of current users *******************************
            TempNumCurrentUsers = TempNumCurrentUsers + 1
            Call WritePrivateProfileString("CURRENT USER INFO", "Number of Current Users",
                                        ToSTR(TempNumCurrentUsers), ErrLogFilePath)

        End If

        'Write user variables
        localUserNum = "User" & ToSTR(TempNextUserNumber)
        ' Keeps N for the type so LogOffUser can find this record, and builds the seven session
        ' fields plus the current-user count as field eight.
        Select Case LogFileType

            Case logfileTypeEnum.logfileApp
                AppUsageLogNumber = TempNextUserNumber
                Data = UserName & DLimiter & UserComputer & DLimiter & LogOnDate _
                    & DLimiter & LogOnTime & DLimiter & ContactName & DLimiter & ContactPhone _
                    & DLimiter & ContactLoc & DLimiter & ToSTR(TempNumCurrentUsers)

            Case logfileTypeEnum.logfileChempak
                CPUsageLogNumber = TempNextUserNumber
                Data = UserName & DLimiter & UserComputer & DLimiter & CPLogOnDate _
                    & DLimiter & CPLogOnTime & DLimiter & ContactName & DLimiter & ContactPhone _
                    & DLimiter & ContactLoc & DLimiter & ToSTR(TempNumCurrentUsers)

            Case logfileTypeEnum.logfileGSC
                GSCUsageLogNumber = TempNextUserNumber
                Data = UserName & DLimiter & UserComputer & DLimiter & GSCLogOnDate _
                    & DLimiter & GSCLogOnTime & DLimiter & ContactName & DLimiter & ContactPhone _
                    & DLimiter & ContactLoc & DLimiter & ToSTR(TempNumCurrentUsers)

            Case logfileTypeEnum.logfileXTS
                XTSUsageLogNumber = TempNextUserNumber
                Data = UserName & DLimiter & UserComputer & DLimiter & XTSLogOnDate _
                    & DLimiter & XTSLogOnTime & DLimiter & ContactName & DLimiter & ContactPhone _
                    & DLimiter & ContactLoc & DLimiter & ToSTR(TempNumCurrentUsers)

            Case logfileTypeEnum.logfileAPS
                APSUsageLogNumber = TempNextUserNumber
                Data = UserName & DLimiter & UserComputer & DLimiter & APSLogOnDate _
                    & DLimiter & APSLogOnTime & DLimiter & ContactName & DLimiter & ContactPhone _
                    & DLimiter & ContactLoc & DLimiter & ToSTR(TempNumCurrentUsers)

            Case logfileTypeEnum.logfileANS
                ANSUsageLogNumber = TempNextUserNumber
                Data = UserName & DLimiter & UserComputer & DLimiter & ANSLogOnDate _
                    & DLimiter & ANSLogOnTime & DLimiter & ContactName & DLimiter & ContactPhone _
                    & DLimiter & ContactLoc & DLimiter & ToSTR(TempNumCurrentUsers)

            Case logfileTypeEnum.logfileSSL
                SSLUsageLogNumber = TempNextUserNumber
                Data = UserName & DLimiter & UserComputer & DLimiter & SSLLogOnDate _
                    & DLimiter & SSLLogOnTime & DLimiter & ContactName & DLimiter & ContactPhone _
                    & DLimiter & ContactLoc & DLimiter & ToSTR(TempNumCurrentUsers)

            Case logfileTypeEnum.logfilePFA
                PFAUsageLogNumber = TempNextUserNumber
                Data = UserName & DLimiter & UserComputer & DLimiter & PFALogOnDate _
                    & DLimiter & PFALogOnTime & DLimiter & ContactName & DLimiter & ContactPhone _
                    & DLimiter & ContactLoc & DLimiter & ToSTR(TempNumCurrentUsers)

        End Select

        ' The record key is UserN, with N the Next User Number read above. Numbers keep rising
        ' across months because CreateUserUsageFile copies Next User Number into each new file.
        ReturnCode = WritePrivateProfileString("USAGE LOG", localUserNum, Data, ErrLogFilePath)

        'increment Next User Number
        TempNextUserNumber += 1
        Call WritePrivateProfileString("CURRENT USER INFO", "Next User Number",
        ToSTR(TempNextUserNumber), ErrLogFilePath)


        'Increment  High Usage number of current users and Last High & Overall Usage Date/Time
        If ThisUserLogOffError = 0 Then

            ' High-usage figures are skipped when this log-on replaced an unclosed session,
            ' because the count did not rise.
            Dim TempHighUsage As Integer = 0

            Call GetPrivateProfileString("GENERAL", "High Usage",
            ToSTR(TempHighUsage), CurrentUserInfo, CurrentUserInfo.Capacity, ErrLogFilePath)

            tStr = CurrentUserInfo.ToString
            TempHighUsage = TrimNulls(tStr)

            ' A new monthly peak resets its occurrence count to 1 and stamps this log-on's date
            ' and time. Example: High Usage 3 and a count now of 4 write High Usage 4 with
            ' occurrence 1. A later log-on that again reaches 4 takes the equal branch below and
            ' makes the occurrence 2.
            If TempHighUsage < TempNumCurrentUsers Then

                'Write new High Usage values into .@@User.Log file
                'High Usage and Last High Usage Date/Time

                TempHighUsage = TempNumCurrentUsers

                ' Key here holds this session's log-on date and time as written to the Date/Time
                ' entries, not a profile key name.
                Select Case LogFileType
                    Case logfileTypeEnum.logfileApp : Key = LogOnDate & DLimiter & LogOnTime
                    Case logfileTypeEnum.logfileChempak : Key = CPLogOnDate & DLimiter & CPLogOnTime
                    Case logfileTypeEnum.logfileGSC : Key = GSCLogOnDate & DLimiter & GSCLogOnTime
                    Case logfileTypeEnum.logfileXTS : Key = XTSLogOnDate & DLimiter & XTSLogOnTime
                    Case logfileTypeEnum.logfileAPS : Key = APSLogOnDate & DLimiter & APSLogOnTime
                    Case logfileTypeEnum.logfileANS : Key = ANSLogOnDate & DLimiter & ANSLogOnTime
                    Case logfileTypeEnum.logfileSSL : Key = SSLLogOnDate & DLimiter & SSLLogOnTime
                    Case logfileTypeEnum.logfilePFA : Key = PFALogOnDate & DLimiter & PFALogOnTime
                End Select

                Call WritePrivateProfileString("GENERAL", "High Usage",
                                               ToSTR(TempHighUsage), ErrLogFilePath)

                Call WritePrivateProfileString("GENERAL", "High Usage Occurrence",
                                               ToSTR(1), ErrLogFilePath)

                Call WritePrivateProfileString("GENERAL", "Last High Usage Date/Time",
                                               Key, ErrLogFilePath)

                'Overall High Usage, Overall High Usage Occurrence and Last Overall High Usage 
                'Date/Time

                'get Overall values from .@@@_#_#.Log file
                OverallHighUsage = 0

                Call GetPrivateProfileString("GENERAL", "Overall High Usage",
                ToSTR(OverallHighUsage), CurrentUserInfo, CurrentUserInfo.Capacity, ErrLogFilePath)

                tStr = CurrentUserInfo.ToString
                OverallHighUsage = TrimNulls(tStr)

                ' The overall peak is carried forward from month to month and is compared only
                ' when the monthly peak has just been raised or matched. A monthly peak above the
                ' overall one replaces it with occurrence 1; a peak equal to it raises the overall
                ' occurrence by one.
                If OverallHighUsage < TempNumCurrentUsers Then

                    'Overall high usage condition
                    OverallHighUsage = TempNumCurrentUsers

                    Call WritePrivateProfileString("GENERAL", "Overall High Usage",
                                                   ToSTR(OverallHighUsage), ErrLogFilePath)

                    Call WritePrivateProfileString("GENERAL", "Overall High Usage Occurrence",
                                                   ToSTR(1), ErrLogFilePath)

                    Call WritePrivateProfileString("GENERAL", "Last Overall High Usage Date/Time",
                                                   Key, ErrLogFilePath)
                ElseIf OverallHighUsage = TempNumCurrentUsers Then

                    OverallHighUsageOccurrence = 0

                    Call GetPrivateProfileString("GENERAL", "Overall High Usage Occurrence",
                                                 ToSTR(OverallHighUsageOccurrence), CurrentUserInfo, CurrentUserInfo.Capacity,
                                                 ErrLogFilePath)

                    tStr = CurrentUserInfo.ToString
                    OverallHighUsageOccurrence = CShort(TrimNulls(tStr))
                    OverallHighUsageOccurrence += 1

                    Call WritePrivateProfileString("GENERAL", "Overall High Usage Occurrence",
                                               ToSTR(OverallHighUsageOccurrence), ErrLogFilePath)

                    Call WritePrivateProfileString("GENERAL", "Last Overall High Usage Date/Time",
                                           Key, ErrLogFilePath)

                End If

            ElseIf TempHighUsage = TempNumCurrentUsers Then

                HighUsageOccurrence = 0

                Call GetPrivateProfileString("GENERAL", "High Usage Occurrence",
                     ToSTR(HighUsageOccurrence), CurrentUserInfo, CurrentUserInfo.Capacity,
                    ErrLogFilePath)
                tStr = CurrentUserInfo.ToString
                HighUsageOccurrence = CInt(TrimNulls(tStr))

                HighUsageOccurrence += 1

                Select Case LogFileType
                    Case logfileTypeEnum.logfileApp : Key = LogOnDate & DLimiter & LogOnTime
                    Case logfileTypeEnum.logfileChempak : Key = CPLogOnDate & DLimiter & CPLogOnTime
                    Case logfileTypeEnum.logfileGSC : Key = GSCLogOnDate & DLimiter & GSCLogOnTime
                    Case logfileTypeEnum.logfileXTS : Key = XTSLogOnDate & DLimiter & XTSLogOnTime
                    Case logfileTypeEnum.logfileAPS : Key = APSLogOnDate & DLimiter & APSLogOnTime
                    Case logfileTypeEnum.logfileANS : Key = ANSLogOnDate & DLimiter & ANSLogOnTime
                    Case logfileTypeEnum.logfileSSL : Key = SSLLogOnDate & DLimiter & SSLLogOnTime
                    Case logfileTypeEnum.logfilePFA : Key = PFALogOnDate & DLimiter & PFALogOnTime
                End Select

                Call WritePrivateProfileString("GENERAL", "High Usage Occurrence",
                                                ToSTR(HighUsageOccurrence), ErrLogFilePath)
                Call WritePrivateProfileString("GENERAL", "Last High Usage Date/Time",
                                               Key, ErrLogFilePath)

                OverallHighUsage = 0

                Call GetPrivateProfileString("GENERAL", "Overall High Usage",
                ToSTR(OverallHighUsage), CurrentUserInfo, CurrentUserInfo.Capacity,
                 ErrLogFilePath)

                tStr = CurrentUserInfo.ToString
                OverallHighUsage = CInt(TrimNulls(tStr))

                ' Overall High Usage is raised whenever High Usage is raised by this method, so it
                ' is never below the monthly peak. When the count ties the monthly peak, only a
                ' tie with the overall peak needs handling.
                If OverallHighUsage = TempNumCurrentUsers Then

                    OverallHighUsageOccurrence = 0

                    Call GetPrivateProfileString("GENERAL", "Overall High Usage Occurrence",
                                             ToSTR(OverallHighUsageOccurrence), CurrentUserInfo,
                                             CurrentUserInfo.Capacity, ErrLogFilePath)

                    tStr = CurrentUserInfo.ToString
                    OverallHighUsageOccurrence = CInt(TrimNulls(tStr))

                    OverallHighUsageOccurrence += 1

                    Call WritePrivateProfileString("GENERAL", "Overall High Usage Occurrence",
                                               ToSTR(OverallHighUsageOccurrence), ErrLogFilePath)

                    Call WritePrivateProfileString("GENERAL", "Last Overall High Usage Date/Time",
                                               Key, ErrLogFilePath)

                End If

            End If

        End If

        'write Updated On data
        Call WritePrivateProfileString("GENERAL", "Updated On",
            Format(Now, "MM-dd-yyyy HH:mm:ss"), ErrLogFilePath)

    End Sub

#End Region

#Region " CreateUserUsageFile function "

    ''' <summary>
    ''' Creates a monthly usage file: it opens the file for output with a title naming the month,
    ''' then writes the GENERAL, license and CURRENT USER INFO keys. The overall figures, the
    ''' current-user count and the next record number come from the newest monthly file found among
    ''' the three months before LogYearNumber and LogMonthNumber. When none exists they start from
    ''' zero, and the record number from 1. Returns -1 on success, and 0 when the file can't be
    ''' opened, its folder can't be made, or the first key write fails.
    ''' </summary>
    Private Function CreateUserUsageFile( _
                 ByRef LogFileType As logfileTypeEnum,
                 ByRef LogFilePath As String,
                 ByRef LogFileName As String,
                 ByRef LogTypeProtection As protectmodeEnum,
                 LogYearNumber As Integer,
                 LogMonthNumber As Integer
    ) As Integer

        'Initializes a new File with the property that it
        'will contain all of the log-on/-off information for a given month

        Dim MonthNum As Integer
        Dim DirPath As String
        Dim DirLength As Integer
        Dim ReturnCode As Integer
        Dim FreeFileNum As Integer
        Dim ErrMessage As String
        Dim UserInfo As New Text.StringBuilder(128)
        Dim UseLastFile As Boolean
        Dim FileDateNum As Integer
        Dim LastLogFilePath As String
        Dim ErrLogTypeProtection As protectmodeEnum
        Dim OverallHighUsage As Integer
        Dim OverallHighUsageOccurrence As Integer
        Dim LastOverallHighUsageDate As String
        Dim OverallLogCntr As Integer
        Dim NumCurrentUsers As Integer
        Dim NextUserNumber As Integer

        ' As in CreateLogFile, failures are read from Err.Number after each step instead of
        ' raising.
        On Error Resume Next

        Err.Clear()
        FreeFileNum = FreeFile()
        FileOpen(FreeFileNum, LogFilePath, OpenMode.Output, OpenAccess.Default, OpenShare.Default)

        ' Same missing-folder recovery as CreateLogFile, with one MkDir and one retry.
        If Err.Number = 76 Then

            'Directory path not found - //create dir, //try again.
            Err.Clear()
            DirLength = LogFilePath.Length - LogFileName.Length - 1
            DirPath = LogFilePath.Substring(0, DirLength)
            MkDir(DirPath)

            If Err.Number <> 0 Then
                CreateUserUsageFile = 0
                Exit Function

            Else
                FileOpen(FreeFileNum, LogFilePath, OpenMode.Output, OpenAccess.Default, OpenShare.Default)

                If Err.Number <> 0 Then
                    CreateUserUsageFile = 0
                    Exit Function
                End If
            End If

        ElseIf Err.Number <> 0 Then
            CreateUserUsageFile = 0
            Exit Function

        Else
            'logfile opened OK - continue
        End If

        Select Case LogFileType

            ' The title month comes from Now, not from LogMonthNumber; the two agree for the calls
            ' in this module, which pass the current year and month.
            Case logfileTypeEnum.logfileApp : PrintLine(FreeFileNum, AFTAppName & " Usage Log for " & Format(Now, "MMMM yyyy"))

            Case logfileTypeEnum.logfileChempak : PrintLine(FreeFileNum, "Chempak Data Usage Log for " & Format(Now, "MMMM yyyy"))
            Case logfileTypeEnum.logfileGSC : PrintLine(FreeFileNum, AFTAppName & " GSC Module Usage Log for " & Format(Now, "MMMM yyyy"))
            Case logfileTypeEnum.logfileXTS : PrintLine(FreeFileNum, AFTAppName & " XTS Module Usage Log for " & Format(Now, "MMMM yyyy"))
            Case logfileTypeEnum.logfileAPS : PrintLine(FreeFileNum, AFTAppName & " APS Module Usage Log for " & Format(Now, "MMMM yyyy"))
            Case logfileTypeEnum.logfileANS : PrintLine(FreeFileNum, AFTAppName & " ANS Module Usage Log for " & Format(Now, "MMMM yyyy"))
            Case logfileTypeEnum.logfileSSL : PrintLine(FreeFileNum, AFTAppName & " SSL Module Usage Log for " & Format(Now, "MMMM yyyy"))
            Case logfileTypeEnum.logfilePFA : PrintLine(FreeFileNum, AFTAppName & " PFA Module Usage Log for " & Format(Now, "MMMM yyyy"))

        End Select

        PrintLine(FreeFileNum, "")
        FileClose(FreeFileNum)

        'buffer the most recent log files 
        UseLastFile = False

        ' Looks back at most three months and stops at the newest file found. Example: for month 2
        ' the loop tries month 1, then month 12 and month 11 of the previous year. LogMonthNumber
        ' and LogYearNumber are passed ByVal, so the stepping doesn't change the caller's values.
        For FileDateNum = 1 To 3

            LogMonthNumber -= 1

            If LogMonthNumber = 0 Then
                LogMonthNumber = 12
                LogYearNumber -= 1
            End If
            ' CreateFileIfNotFound is False, so the probe only computes an earlier month's path
            ' and never creates that file.
            Call GetLogFilePathName(LogFileType, LastLogFilePath, ErrLogTypeProtection, LogYearNumber, LogMonthNumber, False)

            If FileExists(LastLogFilePath) Then
                UseLastFile = True
                Exit For
            End If
        Next

        ' Carrying these values forward keeps the overall peaks, the error total and the record
        ' numbering continuous from month to month.
        If UseLastFile Then 'get info from the last file to use for this new file

            'Overall High Usage
            OverallHighUsage = 0
            ReturnCode = GetPrivateProfileString("GENERAL", "Overall High Usage", ToSTR(OverallHighUsage),
                                                 UserInfo, UserInfo.Capacity, LastLogFilePath)
            Dim TempStr1 As String
            TempStr1 = UserInfo.ToString
            OverallHighUsage = CInt(TrimNulls(TempStr1))

            'Overall High Usage Occurrence
            OverallHighUsageOccurrence = 0
            ReturnCode = GetPrivateProfileString("GENERAL", "Overall High Usage Occurrence",
                                                 ToSTR(OverallHighUsageOccurrence), UserInfo, UserInfo.Capacity, LastLogFilePath)
            TempStr1 = UserInfo.ToString
            OverallHighUsageOccurrence = CInt(TrimNulls(TempStr1))
            'Last Overall High Usage Date/Time

            LastOverallHighUsageDate = " "
            ' A single space is both the default and the starting value for the last overall date,
            ' the same value a brand-new file gets.
            ReturnCode = GetPrivateProfileString("GENERAL", "Last Overall High Usage Date/Time",
                                                 LastOverallHighUsageDate, UserInfo, UserInfo.Capacity, LastLogFilePath)
            TempStr1 = UserInfo.ToString
            LastOverallHighUsageDate = TrimNulls(TempStr1)

            'Overall Log Errors
            OverallLogCntr = 0
            ReturnCode = GetPrivateProfileString("GENERAL", "Overall Log Errors", ToSTR(OverallLogCntr),
                                                 UserInfo, UserInfo.Capacity, LastLogFilePath)
            TempStr1 = UserInfo.ToString
            OverallLogCntr = CInt(TrimNulls(TempStr1))

            'Number of Current Users
            NumCurrentUsers = 0
            ' Users still open at the end of the previous month stay counted in the new month,
            ' since no log-off lowered the count; LogOffUser lowers the new file's count when they
            ' log off this month.
            ReturnCode = GetPrivateProfileString("CURRENT USER INFO", "Number of Current Users",
                                                 ToSTR(0), UserInfo, UserInfo.Capacity, LastLogFilePath)

            TempStr1 = UserInfo.ToString
            NumCurrentUsers = CInt(TrimNulls(TempStr1))
            If NumCurrentUsers > 0 Then 'some users did not log off at end of last session

            End If

            'Next User Number
            NextUserNumber = 0
            ReturnCode = GetPrivateProfileString("CURRENT USER INFO", "Next User Number",
                                                 ToSTR(NextUserNumber), UserInfo, UserInfo.Capacity, LastLogFilePath)
            TempStr1 = UserInfo.ToString
            NextUserNumber = CInt(TrimNulls(TempStr1))
            ' A missing key reads as 0 and is raised to 1, the first record number.
            If NextUserNumber = 0 Then NextUserNumber = 1

        Else 'ini all values

            'Overall High Usage
            OverallHighUsage = 0

            'Overall High Usage Occurrence
            OverallHighUsageOccurrence = 0

            'Overall Log Errors
            OverallLogCntr = 0

            'Last Overall High Usage Date/Time
            LastOverallHighUsageDate = " "

            'Number of Current Users
            NumCurrentUsers = 0

            'Next User Number
            NextUserNumber = 1

            ' Written as Previous Log File Name, so the file records that no earlier month was
            ' found.
            LastLogFilePath = "None"

        End If

        'INI new log file for this new month

        'Creation Date/Time 
        ReturnCode = WritePrivateProfileString("GENERAL", "Created On",
            Format(Now, "MM-dd-yyyy HH:mm:ss"), LogFilePath)

        ' As in CreateLogFile, only this first write is checked. Exit Function leaves the Integer
        ' result at its default of 0, which GetLogFilePathName turns into ***error***.
        If ReturnCode = 0 Then
            ErrMessage = "Creating user log file failed - this is typically caused by " _
                       & "a write protected file."
            ShowMessage(ErrMessage, Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Error, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
            Exit Function
        End If

        ReturnCode = WritePrivateProfileString("GENERAL", "Updated On", Format(Now, "MM-dd-yyyy HH:mm:ss"), LogFilePath)

        ' The monthly peak and its occurrence start at 0 in each new file, while the overall
        ' figures start from the carried values.
        ReturnCode = WritePrivateProfileString("GENERAL", "High Usage", ToSTR(0), LogFilePath)

        ReturnCode = WritePrivateProfileString("GENERAL", "High Usage Occurrence",
            ToSTR(0), LogFilePath)

        ReturnCode = WritePrivateProfileString("GENERAL", "Last High Usage Date/Time", " ",
            LogFilePath)

        ReturnCode = WritePrivateProfileString("GENERAL", "Overall High Usage",
                                               ToSTR(OverallHighUsage), LogFilePath)

        ReturnCode = WritePrivateProfileString("GENERAL", "Overall High Usage Occurrence",
                                               ToSTR(OverallHighUsageOccurrence), LogFilePath)

        ReturnCode = WritePrivateProfileString("GENERAL", "Last Overall High Usage Date/Time",
                                               LastOverallHighUsageDate, LogFilePath)

        ' Number of Log Errors counts this month only, while Overall Log Errors continues the
        ' carried total.
        ReturnCode = WritePrivateProfileString("GENERAL", "Number of Log Errors",
                                               ToSTR(0), LogFilePath)
        ReturnCode = WritePrivateProfileString("GENERAL", "Overall Log Errors",
                                               ToSTR(OverallLogCntr), LogFilePath)

        ReturnCode = WritePrivateProfileString("GENERAL", "Previous Log File Name",
                                     LastLogFilePath, LogFilePath)

        Select Case LogTypeProtection

            Case protectmodeEnum.protectmodeToken
                ReturnCode = WritePrivateProfileString("TOKEN INFO", "Token Serial Number",
                                                       ToSTR(0), LogFilePath)
                ReturnCode = WritePrivateProfileString("TOKEN INFO", "Max Num Users",
                                                       ToSTR(0), LogFilePath)

            Case protectmodeEnum.protectmodeHardwareKey

            Case protectmodeEnum.protectmodeNetworkKey
                ReturnCode = WritePrivateProfileString("NETKEY INFO", "NetKey Serial Number",
                                                       ToSTR(0), LogFilePath)
                ReturnCode = WritePrivateProfileString("NETKEY INFO", "Max Num Users",
                                                       ToSTR(0), LogFilePath)

            Case protectmodeEnum.protectmodeUSBKey
                ReturnCode = WritePrivateProfileString("USB KEY INFO", "Key Serial Number",
                                                       ToSTR(0), LogFilePath)
                ReturnCode = WritePrivateProfileString("USB KEY INFO", "Max Num Users",
                                                       ToSTR(0), LogFilePath)

            Case protectmodeEnum.protectmodeCrypKey
                ReturnCode = WritePrivateProfileString("CRYPKEY INFO", "Serial Number",
                                           ToSTR(0), LogFilePath)
                ReturnCode = WritePrivateProfileString("CRYPKEY INFO", "Max Num Users",
                               ToSTR(0), LogFilePath)

            Case protectmodeEnum.protectmodeELicense
                ReturnCode = WritePrivateProfileString("ELICENSE INFO", "License Code",
                                           ToSTR(0), LogFilePath)
                ReturnCode = WritePrivateProfileString("ELICENSE INFO", "License Type",
                               ToSTR(0), LogFilePath)

        End Select

        ReturnCode = WritePrivateProfileString("CURRENT USER INFO", "Number of Current Users",
                                               ToSTR(NumCurrentUsers), LogFilePath)

        ' Starting and Next User Number both take the carried number. This month's first record
        ' therefore continues the previous numbering, and LogUserUsage's backward scan stops at
        ' this month's first record. Example: a previous file with Next User Number 57 makes this
        ' month's first record User57.
        ReturnCode = WritePrivateProfileString("CURRENT USER INFO", "Starting User Number",
                                               ToSTR(NextUserNumber), LogFilePath)
        ReturnCode = WritePrivateProfileString("CURRENT USER INFO", "Next User Number",
                                               ToSTR(NextUserNumber), LogFilePath)

        ' -1 equals True as an Integer, the value GetLogFilePathName tests for.
        CreateUserUsageFile = -1

    End Function

#End Region

#Region " ParseUser??? functions "

    ''' <summary>
    ''' Returns the first field of a user record, the user name, from one GetStringData call with
    ''' the comma separator starting at position 1. The Parse functions below reach later fields by
    ''' repeating the same call once more per field. In usage records the fields run in this order:
    ''' name, computer, log-on date, log-on time, contact name, phone, location, user count, log-off
    ''' date, log-off time.
    ''' </summary>
    Private Function ParseUserName(ByRef UserInfo As String) As String
        'Returns UserNum's UserName element

        If EXE_Mode Then On Error Resume Next

        Dim DataLength As Integer
        Dim iPtr As Integer = 1
        Dim Data As String
        Dim IsNewOtherData As Boolean

        Call GetStringData(UserInfo, iPtr, sepTypeEnum.COMMA, Data, DataLength, True)
        Return Data

    End Function

    ''' <summary>
    ''' Two calls with the same position variable reach the second field, the computer name.
    ''' </summary>
    Private Function ParseUserComputer(ByRef UserInfo As String) As String
        'Returns UserNum's Computer element

        If EXE_Mode Then On Error Resume Next

        Dim DataLength As Integer
        Dim iPtr As Integer = 1
        Dim Data As String
        Dim IsNewOtherData As Boolean

        Call GetStringData(UserInfo, iPtr, sepTypeEnum.COMMA, Data, DataLength, True)
        Call GetStringData(UserInfo, iPtr, sepTypeEnum.COMMA, Data, DataLength, True)
        Return Data

    End Function

    ''' <summary>
    ''' Three calls reach the log-on date; ParseLogOnTime makes four to reach the log-on time.
    ''' AddCurrentUser shows both in its duplicate-entry message.
    ''' </summary>
    Private Function ParseLogOnDate(ByRef UserInfo As String) As String
        'Returns UserNum's LogOn Date element

        If EXE_Mode Then On Error Resume Next

        Dim DataLength As Integer
        Dim iPtr As Integer = 1
        Dim Data As String
        Dim IsNewOtherData As Boolean

        Call GetStringData(UserInfo, iPtr, sepTypeEnum.COMMA, Data, DataLength, True)
        Call GetStringData(UserInfo, iPtr, sepTypeEnum.COMMA, Data, DataLength, True)
        Call GetStringData(UserInfo, iPtr, sepTypeEnum.COMMA, Data, DataLength, True)

        Return Data

    End Function

    Private Function ParseLogOnTime(ByRef UserInfo As String) As String
        'Returns UserNum's LogOn Time element

        If EXE_Mode Then On Error Resume Next

        Dim DataLength As Integer
        Dim iPtr As Integer = 1
        Dim Data As String
        Dim IsNewOtherData As Boolean

        Call GetStringData(UserInfo, iPtr, sepTypeEnum.COMMA, Data, DataLength, True)
        Call GetStringData(UserInfo, iPtr, sepTypeEnum.COMMA, Data, DataLength, True)
        Call GetStringData(UserInfo, iPtr, sepTypeEnum.COMMA, Data, DataLength, True)
        Call GetStringData(UserInfo, iPtr, sepTypeEnum.COMMA, Data, DataLength, True)

        Return Data

    End Function

    ''' <summary>
    ''' Ten calls reach the tenth field, the log-off time that LogOffUser appends to a usage record.
    ''' </summary>
    Private Function ParseLogOffTime(ByRef UserInfo As String) As String
        'Returns UserNum's LogOff Time element
        '(Returns "" if there is no LogOff Time in the active part OR 
        'if the UserInfo string has been deactivated

        If EXE_Mode Then On Error Resume Next

        Dim DataLength As Integer
        Dim iPtr As Integer = 1
        Dim Data As String
        Dim IsNewOtherData As Boolean

        Call GetStringData(UserInfo, iPtr, sepTypeEnum.COMMA, Data, DataLength, True)
        Call GetStringData(UserInfo, iPtr, sepTypeEnum.COMMA, Data, DataLength, True)
        Call GetStringData(UserInfo, iPtr, sepTypeEnum.COMMA, Data, DataLength, True)
        Call GetStringData(UserInfo, iPtr, sepTypeEnum.COMMA, Data, DataLength, True)
        Call GetStringData(UserInfo, iPtr, sepTypeEnum.COMMA, Data, DataLength, True)
        Call GetStringData(UserInfo, iPtr, sepTypeEnum.COMMA, Data, DataLength, True)
        Call GetStringData(UserInfo, iPtr, sepTypeEnum.COMMA, Data, DataLength, True)
        Call GetStringData(UserInfo, iPtr, sepTypeEnum.COMMA, Data, DataLength, True)
        Call GetStringData(UserInfo, iPtr, sepTypeEnum.COMMA, Data, DataLength, True)

        Data = ""
        Call GetStringData(UserInfo, iPtr, sepTypeEnum.COMMA, Data, DataLength, True)
        If DataLength <> 0 Then
            Data = ""

        End If

        Return Data

    End Function

    ''' <summary>
    ''' Nine calls reach the ninth field, where LogOffUser puts the log-off date after the eight
    ''' fields that LogUserUsage writes; LogUserUsage tests the result with IsDate.
    ''' </summary>
    Private Function ParseLogOffDate(ByRef UserInfo As String) As String
        'Returns UserNum's LogOff Date element
        '(Returns "" if there is no LogOff Time in the active part OR 
        'if the UserInfo string has been deactivated

        If EXE_Mode Then On Error Resume Next

        Dim DataLength As Integer
        Dim iPtr As Integer = 1
        Dim Data As String
        Dim IsNewOtherData As Boolean

        Call GetStringData(UserInfo, iPtr, sepTypeEnum.COMMA, Data, DataLength, True)
        Call GetStringData(UserInfo, iPtr, sepTypeEnum.COMMA, Data, DataLength, True)
        Call GetStringData(UserInfo, iPtr, sepTypeEnum.COMMA, Data, DataLength, True)
        Call GetStringData(UserInfo, iPtr, sepTypeEnum.COMMA, Data, DataLength, True)
        Call GetStringData(UserInfo, iPtr, sepTypeEnum.COMMA, Data, DataLength, True)
        Call GetStringData(UserInfo, iPtr, sepTypeEnum.COMMA, Data, DataLength, True)
        Call GetStringData(UserInfo, iPtr, sepTypeEnum.COMMA, Data, DataLength, True)
        Call GetStringData(UserInfo, iPtr, sepTypeEnum.COMMA, Data, DataLength, True)

        Data = ""
        Call GetStringData(UserInfo, iPtr, sepTypeEnum.COMMA, Data, DataLength, True)
        If DataLength <> 0 Then
            Data = ""

        End If

        Return Data

    End Function

#End Region

#Region " RemoveCurrentUser function "

    ''' <summary>
    ''' Takes this session's record out of the current-user file and, if Log All Usage is True,
    ''' closes its monthly usage record through LogOffUser. The record is matched by exact string
    ''' equality with the seven fields AddCurrentUser stored, so only an entry written by this
    ''' process for this log type can match. Later entries shift down one number so the keys stay
    ''' User1 to UserN with no gap.
    ''' </summary>
    Friend Sub RemoveCurrentUser( _
                        ByRef LogFileType As logfileTypeEnum
              )

        'Deletes all instances of data from the list of current users in the current users 
        'portion of the appropriate .Log file.

        Dim Data As String
        Dim FirstUserNumber As Integer
        Dim NextUserNumber As Integer
        Dim UsageLogNumber As Integer
        Dim localUserNum As String
        Dim Key As String
        Dim ReturnCode As Integer
        Dim LogFilePath As String
        Dim LogTypeProtection As protectmodeEnum
        Dim UserInfo As Text.StringBuilder
        Dim tID As Integer
        Dim tDate As String
        Dim DLimiter As String
        Dim tStr As String
        Dim TempType As Boolean
        Dim NumCurrentUsers As Integer
        Dim ErrorInCurrentUserLog As Boolean
        Dim tCntr As Integer
        Dim tCntr2 As Integer
        Dim AllUserInfo() As String

        UserInfo = New Text.StringBuilder(128)
        DLimiter = ", "

        ' The default arguments select the current-user file and create it if it is missing.
        Call GetLogFilePathName(LogFileType, LogFilePath, LogTypeProtection)

        If LogFilePath = "***error***" Then
            Exit Sub
        End If

        'Determine if logging is enabled
        Call GetPrivateProfileString("FILE CONTROL", "Enable Log",
                                     "True", UserInfo, UserInfo.Capacity, LogFilePath)
        tStr = UserInfo.ToString
        tStr = TrimNulls(tStr)

        ' Logging counts as enabled only when Enable Log reads True in any letter case, and a
        ' missing key counts too because the default is True; otherwise both the current-user list
        ' and the usage log are left alone.
        If ToUpperAFT(tStr) = "TRUE" Then

        Else

            Exit Sub

        End If

        'Enable Log Is True

        'Starting User number is always 1 for current users

        NumCurrentUsers = 0
        Call GetPrivateProfileString("CURRENT USER INFO", "Number of Current Users",
                              ToSTR(0), UserInfo, UserInfo.Capacity, LogFilePath)

        tStr = UserInfo.ToString
        tStr = TrimNulls(tStr)
        ErrorInCurrentUserLog = False
        NumCurrentUsers = CInteger(tStr, ErrorInCurrentUserLog)
        ' Index 0 is left empty so entries line up with the 1-based UserN keys.
        ReDim AllUserInfo(NumCurrentUsers)

        For tCntr = 1 To NumCurrentUsers

            Key = "User" & ToSTR(tCntr)
            ' A missing key reads as *Error*, which never equals a record built below, so such a
            ' slot is never chosen for removal.
            Call GetPrivateProfileString("CURRENT USER INFO", Key, "*Error*", UserInfo, UserInfo.Capacity, LogFilePath)
            AllUserInfo(tCntr) = TrimNulls(UserInfo.ToString)

        Next

        Select Case LogFileType

            Case logfileTypeEnum.logfileApp
                Data = UserName & DLimiter & UserComputer & DLimiter _
                    & LogOnDate & DLimiter & LogOnTime & DLimiter _
                    & ContactName & DLimiter & ContactPhone _
                    & DLimiter & ContactLoc

            Case logfileTypeEnum.logfileChempak
                Data = UserName & DLimiter & UserComputer & DLimiter _
                    & CPLogOnDate & DLimiter & CPLogOnTime & DLimiter _
                    & ContactName & DLimiter & ContactPhone _
                    & DLimiter & ContactLoc

            Case logfileTypeEnum.logfileGSC
                Data = UserName & DLimiter & UserComputer & DLimiter _
                    & GSCLogOnDate & DLimiter & GSCLogOnTime & DLimiter _
                    & ContactName & DLimiter & ContactPhone _
                    & DLimiter & ContactLoc

            Case logfileTypeEnum.logfileXTS
                Data = UserName & DLimiter & UserComputer & DLimiter _
                    & XTSLogOnDate & DLimiter & XTSLogOnTime & DLimiter _
                    & ContactName & DLimiter & ContactPhone _
                    & DLimiter & ContactLoc

            Case logfileTypeEnum.logfileAPS
                Data = UserName & DLimiter & UserComputer & DLimiter _
                    & APSLogOnDate & DLimiter & APSLogOnTime & DLimiter _
                    & ContactName & DLimiter & ContactPhone _
                    & DLimiter & ContactLoc

            Case logfileTypeEnum.logfileANS
                Data = UserName & DLimiter & UserComputer & DLimiter _
                    & ANSLogOnDate & DLimiter & ANSLogOnTime & DLimiter _
                    & ContactName & DLimiter & ContactPhone _
                    & DLimiter & ContactLoc

            Case logfileTypeEnum.logfileSSL
                Data = UserName & DLimiter & UserComputer & DLimiter _
                    & SSLLogOnDate & DLimiter & SSLLogOnTime & DLimiter _
                    & ContactName & DLimiter & ContactPhone _
                    & DLimiter & ContactLoc

            Case logfileTypeEnum.logfilePFA
                Data = UserName & DLimiter & UserComputer & DLimiter _
                    & PFALogOnDate & DLimiter & PFALogOnTime & DLimiter _
                    & ContactName & DLimiter & ContactPhone _
                    & DLimiter & ContactLoc

        End Select

        'Find the active user that matches
        UsageLogNumber = 0

        ' Only the first exact match is removed.
        For tCntr = 1 To NumCurrentUsers

            If AllUserInfo(tCntr) = Data Then

                UsageLogNumber = tCntr
                Exit For

            End If

        Next

        ' With no match nothing in CURRENT USER INFO changes, but the usage log-off below still
        ' runs.
        If UsageLogNumber > 0 Then

            'Delete all instances of the current record data from the file
            'removes from current user number and renumbers users starting with 1
            'corect for deleting the first user or any user in the middle

            'deleting the first user that is not the only one
            'UserNum = 1, EI removed, NumCurrentUser = 5
            '1,2,3,4,5 -> 2,3,4,5 - > 1,2,3,4

            'delete a user in the middle # 3
            '1,2,3,4,5 -> 1,2,4,5 - > 1,2,3,4

            For tCntr = UsageLogNumber + 1 To NumCurrentUsers

                AllUserInfo(tCntr - 1) = AllUserInfo(tCntr)

            Next

            'reduce the number to indicate the deleted value
            NumCurrentUsers -= 1

            'Write the current users back to file
            'Update the number of current users
            'Write back all current users
            'deletes associated user fields
            Call WritePrivateProfileString("FILE CONTROL", "Updated On",
                                           ToSTR(Now), LogFilePath)

            ' The count is written first, then User1 to UserN are rewritten from the shifted
            ' array.
            Call WritePrivateProfileString("CURRENT USER INFO", "Number of Current Users",
                                            ToSTR(NumCurrentUsers), LogFilePath)

            For tCntr = 1 To NumCurrentUsers

                tStr = "User" & ToSTR(tCntr)
                Call WritePrivateProfileString("CURRENT USER INFO", tStr, AllUserInfo(tCntr), LogFilePath)

            Next

            ' The old last key would otherwise keep a copy of the entry that moved down, so it is
            ' overwritten with an empty value. Example: removing User3 of 5 leaves User1 to User4
            ' filled and User5 empty.
            tStr = "User" & ToSTR(NumCurrentUsers + 1)
            Call WritePrivateProfileString("CURRENT USER INFO", tStr, "", LogFilePath)

        End If

        'determine if the .Log file is enabled for usage logging
        TempType = False

        Call GetPrivateProfileString("FILE CONTROL", "Log All Usage", "False",
                                     UserInfo, UserInfo.Capacity, LogFilePath)

        tStr = UserInfo.ToString
        tStr = TrimNulls(tStr)

        If ToUpperAFT(tStr) = "TRUE" Then
            TempType = True
        End If

        'Write user variables

        If TempType Then

            ' Usage logging is decided by the file's setting at log-off, whatever it was at
            ' log-on.
            LogOffUser(LogFileType) 'Log Off currently logged on user (UserName)

        End If

    End Sub

#End Region

#Region " AddCurrentUser function "

    ''' <summary>
    ''' Registers this session in the current-user file of a log type at log-on and, when Log All
    ''' Usage is True, logs it in the monthly usage file through LogUserUsage. It stamps the log-on
    ''' date and time, looks for an existing entry of the same user and computer and asks whether to
    ''' replace it. It loads contact details from INI_FileName, prompting when they are required and
    ''' still unknown, and writes the license section when a serial number is given.
    ''' RemoveCurrentUser must later run in the same process, since it rebuilds the record from the
    ''' fields set here.
    ''' </summary>
    Friend Sub AddCurrentUser( _
                              ByRef LogFileType As logfileTypeEnum,
                              ByRef NumNetUsers As Integer,
                              ByRef ProdSerialNum As Integer
                   )

        Dim ContactInfoGiven As Boolean
        Dim ErrorInCurrentUserLog As Boolean
        Dim ReturnCode As Integer
        Dim LogFilePath As String
        Dim LogTypeProtection As protectmodeEnum
        Dim UsageLogNumber As Integer
        Dim NextUserNumber As Integer
        Dim FirstUserNumber As Integer
        Dim NumCurrentUsers As Integer
        Dim Data As String
        Dim UserInfo As Text.StringBuilder
        Dim LogAllUsage As Boolean
        Dim TempType As Boolean
        Dim LclUserName As String
        Dim LclUserComputer As String
        Dim Data2 As String
        Dim DLimiter As String
        Dim i As Integer
        Dim tStr As String
        Dim tDataEI As String
        Dim tCntr As Integer
        Dim AllUserInfo() As String
        Dim msgOption As DialogResult
        Dim TempString As String
        Dim tBuilder As System.Text.StringBuilder
        Dim LclLogFilePath As String
        Dim GetLclFilePath As Boolean
        Dim MessageString As String

        Dim GivenInfo As DialogResult

        ' Demo and viewer builds skip all current-user and usage logging.
        If DemoType > 0 Or ViewerVersion Then Exit Sub

        ContactInfoGiven = False

        UserInfo = New Text.StringBuilder(128)
        DLimiter = ", "

        Call GetLogFilePathName(LogFileType, LogFilePath, LogTypeProtection)

        If LogFilePath = "***error***" Then
            Exit Sub
        End If

        ' The identity is set before the Enable Log check, so it is filled even when logging is
        ' off.
        UserName = SYSGetUserName()
        UserComputer = SYSGetComputerName()

        ' Only the stamps for this log type change; the other types keep the values of their own
        ' sessions.
        Select Case LogFileType
            Case logfileTypeEnum.logfileApp
                LogOnDate = Format(Now, "MM-dd-yyyy")
                LogOnTime = Format(Now, "HH:mm:ss")

            Case logfileTypeEnum.logfileChempak
                CPLogOnDate = Format(Now, "MM-dd-yyyy")
                CPLogOnTime = Format(Now, "HH:mm:ss")

            Case logfileTypeEnum.logfileGSC
                GSCLogOnDate = Format(Now, "MM-dd-yyyy")
                GSCLogOnTime = Format(Now, "HH:mm:ss")

            Case logfileTypeEnum.logfileXTS
                XTSLogOnDate = Format(Now, "MM-dd-yyyy")
                XTSLogOnTime = Format(Now, "HH:mm:ss")

            Case logfileTypeEnum.logfileAPS
                APSLogOnDate = Format(Now, "MM-dd-yyyy")
                APSLogOnTime = Format(Now, "HH:mm:ss")

            Case logfileTypeEnum.logfileANS
                ANSLogOnDate = Format(Now, "MM-dd-yyyy")
                ANSLogOnTime = Format(Now, "HH:mm:ss")

            Case logfileTypeEnum.logfileSSL
                SSLLogOnDate = Format(Now, "MM-dd-yyyy")
                SSLLogOnTime = Format(Now, "HH:mm:ss")

            Case logfileTypeEnum.logfilePFA
                PFALogOnDate = Format(Now, "MM-dd-yyyy")
                PFALogOnTime = Format(Now, "HH:mm:ss")

        End Select

        'Determine if logging is enabled
        Call GetPrivateProfileString("FILE CONTROL", "Enable Log",
                                     "True", UserInfo, UserInfo.Capacity, LogFilePath)
        tStr = UserInfo.ToString
        tStr = TrimNulls(tStr)

        ' The exit comes before any record or contact read, so a disabled log is not changed
        ' beyond being created if it was missing.
        If ToUpperAFT(tStr) <> "TRUE" Then

            Exit Sub '//didn't want logging for this .@@@ file

        End If

        'Enable Log Is True

        NumCurrentUsers = 0
        Call GetPrivateProfileString("CURRENT USER INFO", "Number of Current Users",
                              ToSTR(0), UserInfo, UserInfo.Capacity, LogFilePath)

        tStr = UserInfo.ToString
        tStr = TrimNulls(tStr)
        ErrorInCurrentUserLog = False
        NumCurrentUsers = CInteger(tStr, ErrorInCurrentUserLog)
        ReDim AllUserInfo(NumCurrentUsers)

        For tCntr = 1 To NumCurrentUsers

            tStr = "User" & ToSTR(tCntr)
            Call GetPrivateProfileString("CURRENT USER INFO", tStr, "*Error*", UserInfo, UserInfo.Capacity, LogFilePath)
            AllUserInfo(tCntr) = TrimNulls(UserInfo.ToString)

        Next

        'determine if this user is already logged on with this computer (this .Log file
        'try to track each app instance as a unique user

        UsageLogNumber = 0
        ' Only the first entry with the same user and computer is considered; Exit For ends the
        ' scan whatever the answer.
        For tCntr = 1 To NumCurrentUsers

            'try to find the user that matches
            LclUserName = ParseUserName(AllUserInfo(tCntr))

            If LclUserName = UserName Then

                'name matches - try to match computer        
                LclUserName = ParseUserComputer(AllUserInfo(tCntr))

                If LclUserName = UserComputer Then

                    ' This is set for any matching entry, whichever answer is given. It reaches
                    ' LogUserUsage as ErrorInCurrentUserLog and makes it look for unclosed usage
                    ' records of this user.
                    ContactInfoGiven = True

                    'found this user logged on with the same computer - //error
                    tBuilder = New System.Text.StringBuilder()
                    tBuilder.AppendLine("There is an entry in the user log for:")
                    tBuilder.AppendLine()
                    tBuilder.Append(UserName).Append(" on ").Append(UserComputer).Append(" at ").Append(ParseLogOnDate(AllUserInfo(tCntr))).Append(" ").Append(ParseLogOnTime(AllUserInfo(tCntr)))
                    tBuilder.Append(". This may have occurred because you are running ").Append(AFTAppName).Append(" more than once or there was an abnormal termination of ").Append(AFTAppName)
                    tBuilder.AppendLine(". If you are running more than once you should keep the previous entry.")
                    tBuilder.AppendLine()
                    tBuilder.AppendLine("Do you want to delete this previous entry and log a new one with the current information?")
                    msgOption = ShowMessage(tBuilder, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)

                    ' Yes reuses that slot for the new record; No keeps the old entry and appends
                    ' a second entry for the same user and computer.
                    If msgOption = Windows.Forms.DialogResult.Yes Then
                        UsageLogNumber = tCntr
                    End If

                    Exit For

                End If

            End If

        Next

        GetLclFilePath = False
        ' Require Contact Info defaults to False and CreateLogFile writes False, so the prompt
        ' appears only once the key has been set to True.
        Call GetPrivateProfileString("FILE CONTROL", "Require Contact Info",
                                     "False", UserInfo, UserInfo.Capacity, LogFilePath)
        tStr = UserInfo.ToString
        tStr = TrimNulls(tStr)

        If ToUpperAFT(tStr) = "TRUE" Then
            GetLclFilePath = True
        End If

        ' Contact details live in INI_FileName rather than in the log, so answers given once are
        ' reused by every later log-on and log type.
        Call GetPrivateProfileString("CONTACT INFO", "Contact Name",
                                     "Unknown", UserInfo, UserInfo.Capacity, INI_FileName)
        ContactName = TrimNulls(UserInfo.ToString)

        ' Only the name decides whether to prompt; a known name with a missing phone or location
        ' logs those as Unknown.
        If ContactName = "Unknown" And GetLclFilePath Then

            'get the contact info
            UpdateContactInfo()

            're-read file
            Call GetPrivateProfileString("CONTACT INFO", "Contact Name",
                                        "Unknown", UserInfo, UserInfo.Capacity, INI_FileName)
            ContactName = TrimNulls(UserInfo.ToString)

        End If

        Call GetPrivateProfileString("CONTACT INFO", "Contact Phone",
                                "Unknown", UserInfo, UserInfo.Capacity, INI_FileName)
        ContactPhone = TrimNulls(UserInfo.ToString)

        Call GetPrivateProfileString("CONTACT INFO", "Contact Location",
                                "Unknown", UserInfo, UserInfo.Capacity, INI_FileName)
        ContactLoc = TrimNulls(UserInfo.ToString)

        'if there is no current user set of data to replace for this .Log file, append
        'to the end of the list
        If UsageLogNumber = 0 Then

            ' Appending grows the list by one and puts this record last. Example: 2 current users
            ' and no replacement give UsageLogNumber 3.
            NumCurrentUsers += 1
            ReDim Preserve AllUserInfo(NumCurrentUsers)
            UsageLogNumber = NumCurrentUsers

        End If

        Select Case LogFileType

            Case logfileTypeEnum.logfileApp
                AllUserInfo(UsageLogNumber) = UserName & DLimiter & UserComputer & DLimiter _
                    & LogOnDate & DLimiter & LogOnTime & DLimiter _
                    & ContactName & DLimiter & ContactPhone _
                    & DLimiter & ContactLoc

            Case logfileTypeEnum.logfileChempak
                AllUserInfo(UsageLogNumber) = UserName & DLimiter & UserComputer & DLimiter _
                    & CPLogOnDate & DLimiter & CPLogOnTime & DLimiter _
                    & ContactName & DLimiter & ContactPhone _
                    & DLimiter & ContactLoc

            Case logfileTypeEnum.logfileGSC
                AllUserInfo(UsageLogNumber) = UserName & DLimiter & UserComputer & DLimiter _
                    & GSCLogOnDate & DLimiter & GSCLogOnTime & DLimiter _
                    & ContactName & DLimiter & ContactPhone _
                    & DLimiter & ContactLoc

            Case logfileTypeEnum.logfileXTS
                AllUserInfo(UsageLogNumber) = UserName & DLimiter & UserComputer & DLimiter _
                    & XTSLogOnDate & DLimiter & XTSLogOnTime & DLimiter _
                    & ContactName & DLimiter & ContactPhone _
                    & DLimiter & ContactLoc

            Case logfileTypeEnum.logfileAPS
                AllUserInfo(UsageLogNumber) = UserName & DLimiter & UserComputer & DLimiter _
                    & APSLogOnDate & DLimiter & APSLogOnTime & DLimiter _
                    & ContactName & DLimiter & ContactPhone _
                    & DLimiter & ContactLoc

            Case logfileTypeEnum.logfileANS
                AllUserInfo(UsageLogNumber) = UserName & DLimiter & UserComputer & DLimiter _
                    & ANSLogOnDate & DLimiter & ANSLogOnTime & DLimiter _
                    & ContactName & DLimiter & ContactPhone _
                    & DLimiter & ContactLoc

            Case logfileTypeEnum.logfileSSL
                AllUserInfo(UsageLogNumber) = UserName & DLimiter & UserComputer & DLimiter _
                    & SSLLogOnDate & DLimiter & SSLLogOnTime & DLimiter _
                    & ContactName & DLimiter & ContactPhone _
                    & DLimiter & ContactLoc

            Case logfileTypeEnum.logfilePFA
                AllUserInfo(UsageLogNumber) = UserName & DLimiter & UserComputer & DLimiter _
                    & PFALogOnDate & DLimiter & PFALogOnTime & DLimiter _
                    & ContactName & DLimiter & ContactPhone _
                    & DLimiter & ContactLoc

        End Select

        ' License details are written only when a serial number above 0 is given; otherwise the
        ' file keeps its existing values, such as CreateLogFile's placeholders.
        If ProdSerialNum > 0 Then

            Select Case LogTypeProtection
                Case protectmodeEnum.protectmodeToken
                    Call WritePrivateProfileString("TOKEN INFO", "Token Serial Number",
                                                    ToSTR(ProdSerialNum), LogFilePath)
                    If NumNetUsers > 0 Then
                        Call WritePrivateProfileString("TOKEN INFO", "Max Num Users",
                                                  ToSTR(NumNetUsers), LogFilePath)
                    Else
                        Call WritePrivateProfileString("TOKEN INFO", "Max Num Users",
                                                   "1 stand-alone", LogFilePath)
                    End If

                Case protectmodeEnum.protectmodeHardwareKey

                Case protectmodeEnum.protectmodeNetworkKey
                    Call WritePrivateProfileString("NETKEY INFO", "NetKey Serial Number",
                                                    ToSTR(ProdSerialNum), LogFilePath)
                    If NumNetUsers > 0 Then
                        Call WritePrivateProfileString("NETKEY INFO", "Max Num Users",
                                                  ToSTR(NumNetUsers), LogFilePath)
                    Else
                        Call WritePrivateProfileString("NETKEY INFO", "Max Num Users",
                                                   "1 stand-alone", LogFilePath)
                    End If

                Case protectmodeEnum.protectmodeUSBKey
                    Call WritePrivateProfileString("USB KEY INFO", "Key Serial Number",
                                                   ToSTR(ProdSerialNum), LogFilePath)
                    If NumNetUsers > 0 Then
                        Call WritePrivateProfileString("USB KEY INFO", "Max Num Users",
                                                  ToSTR(NumNetUsers), LogFilePath)
                    Else
                        Call WritePrivateProfileString("USB KEY INFO", "Max Num Users",
                                                   "1 stand-alone", LogFilePath)
                    End If

                Case protectmodeEnum.protectmodeCrypKey
                    Call WritePrivateProfileString("CRYPKEY INFO", "Serial Number",
                                                 ToSTR(ProdSerialNum), LogFilePath)
                    If NumNetUsers > 0 Then
                        Call WritePrivateProfileString("CRYPKEY INFO", "Max Num Users",
                                                ToSTR(NumNetUsers), LogFilePath)
                    Else
                        Call WritePrivateProfileString("CRYPKEY INFO", "Max Num Users",
                                                    "1 stand-alone", LogFilePath)
                    End If

                Case protectmodeEnum.protectmodeELicense
                    Call WritePrivateProfileString("ELICENSE INFO", "License Code",
                             elLicenseCode, LogFilePath)

                    If elLicenseStandalone Then
                        Call WritePrivateProfileString("ELICENSE INFO", "License Type",
                               "Standalone", LogFilePath)
                    Else
                        Call WritePrivateProfileString("ELICENSE INFO", "License Type",
                              "Network", LogFilePath)

                    End If

            End Select

        End If

        ' The current-user file's Updated On uses ToSTR(Now), while the monthly file's Updated On
        ' uses the fixed MM-dd-yyyy HH:mm:ss format.
        Call WritePrivateProfileString("FILE CONTROL", "Updated On",
                                   ToSTR(Now), LogFilePath)


        ' Only the count and this one UserN key are written, because no other slot of the array
        ' changed; when an entry was replaced, the count is unchanged.
        Call WritePrivateProfileString("CURRENT USER INFO", "Number of Current Users",
                                        ToSTR(NumCurrentUsers), LogFilePath)

        'write back user variables
        tStr = "User" & ToSTR(UsageLogNumber)
        Call WritePrivateProfileString("CURRENT USER INFO", tStr, AllUserInfo(UsageLogNumber),
                                       LogFilePath)


        'determine if the .Log file is enabled for usage logging
        TempType = False

        Call GetPrivateProfileString("FILE CONTROL", "Log All Usage", "False",
                                     UserInfo, UserInfo.Capacity, LogFilePath)

        tStr = UserInfo.ToString
        tStr = TrimNulls(tStr)

        If ToUpperAFT(tStr) = "TRUE" Then
            TempType = True
        End If

        'Write user variables

        If TempType Then

            ' ContactInfoGiven goes in as ErrorInCurrentUserLog, and the usage log is written only
            ' after the current-user file is complete.
            LogUserUsage(LogFileType, NumNetUsers, ProdSerialNum, ContactInfoGiven)

        End If

    End Sub

#End Region

#Region " SYSGetComputerName function "

    ''' <summary>
    ''' Gets the computer name through GetComputerName into an 80-space buffer and returns the text
    ''' before the first null. If the call fails, as it does for a name of 80 characters or more,
    ''' the buffer has no null and an empty string is returned; the return code itself isn't
    ''' checked.
    ''' </summary>
    Private Function SYSGetComputerName() As String
        'Returns the name of the computer along the network

        Dim LenString As Integer
        Dim BufferStr As String
        Dim ComputerName As String
        Dim RetCode As Integer

        ' The buffer's length is passed as nSize so the fill knows how much room there is.
        BufferStr = "".PadLeft(80)
        LenString = BufferStr.Length

        RetCode = GetComputerName(BufferStr, LenString)

        Dim iChar As Integer = BufferStr.IndexOf(Convert.ToChar(0))

        If iChar >= 0 Then

            ComputerName = BufferStr.Substring(0, iChar)

        Else

            ComputerName = ""

        End If

        Return ComputerName

    End Function

#End Region

#Region " SYSGetUserName Function "
    ''' <summary>
    ''' Uses the same buffer scheme as SYSGetComputerName, with GetUserName; a name that doesn't fit
    ''' in 80 characters including its null gives an empty string.
    ''' </summary>
    Private Function SYSGetUserName() As String
        ' Returns the logon name of the current user.

        Dim lpBuff As String
        Dim nSize As Integer
        Dim CharNum As Integer
        Dim ReturnCode As Integer
        Dim oString As String

        lpBuff = "".PadLeft(80)
        nSize = lpBuff.Length

        ReturnCode = GetUserName(lpBuff, nSize)

        CharNum = lpBuff.IndexOf(Convert.ToChar(0))

        If CharNum >= 0 Then

            lpBuff = lpBuff.Substring(0, CharNum)

        Else

            lpBuff = ""

        End If

        oString = lpBuff

        Return oString

    End Function
#End Region

#Region " TrimNulls Function "

    ''' <summary>
    ''' Examples: the text AB followed by a null and spaces gives AB, and a padded value with no
    ''' null, such as a space, 12 and a space, gives 12. The part before a null is not trimmed, so a
    ''' space and AB followed by a null keeps its leading space. Null or empty input gives an empty
    ''' string.
    ''' </summary>
    Private Function TrimNulls(ByRef InString As String) As String
        'Truncates the first CHR$(0) character that it encounters in the string,
        'does not return characters after the first CHR$(0)
        'if there are characters before the CHR$(0) it returns them
        'if the first character is a CHR$(0) it returns an empty string
        'if there is no CHR$(0) it removes any leading or trailing spaces

        If EXE_Mode Then On Error Resume Next

        If String.IsNullOrEmpty(InString) Then Return ""

        Dim iChar As Integer = InString.IndexOf(Convert.ToChar(0))

        If iChar = -1 Then

            Return InString.Trim()

        ElseIf iChar = 0 Then

            Return ""

        Else
            Return InString.Substring(0, iChar)

        End If

    End Function

#End Region

#Region " UpdateContactInfo function "

    ''' <summary>
    ''' Asks for the contact name, phone and location in NameForm, shown modal over FORMMDI. It sets
    ''' the module contact fields and saves them under CONTACT INFO in INI_FileName, where
    ''' AddCurrentUser reads them back. Cancel, or any blank field, stores N/A. The cursor is
    ''' switched to the default arrow for the dialog and the previous cursor is restored at the end.
    ''' </summary>
    Private Sub UpdateContactInfo()
        'Updates the Contact Info which is stored in the INI file
        'for the current user of Viewer.
        'If cancel is clicked, the "N/A" values are saved to the INI file.

        If EXE_Mode Then On Error Resume Next

        Dim ReturnCode As Windows.Forms.DialogResult
        Dim msg As String
        Dim MainForm As NameForm
        Dim r As Integer
        Dim ProgressCursor As System.Windows.Forms.Cursor

        msg = "Please provide some contact information which will be used in the user log file."
        ShowMessage(msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
        ' The current cursor is saved so it can be put back after the dialog closes.
        ProgressCursor = System.Windows.Forms.Cursor.Current
        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default

        MainForm = New NameForm()

        With MainForm

            'Added contact's phone and location options
            .LBL_Phone.Visible = True
            .TXT_Phone.Visible = True
            .LBL_Location.Visible = True
            .TXT_Location.Visible = True

            'The following options should be invisible because they were formerly
            'set by the .VIR ID Dialog Box
            .chkOption.Visible = False
            .Text = AFTAppName & " User Log Contact Information"
            .LBL_Header.Text = "Contact &Name"

            ' Modal with FORMMDI as owner, so the code below runs only after the dialog closes.
            ReturnCode = .ShowDialog(FORMMDI)

            ' Any result other than OK, including closing the window, is handled like Cancel.
            If ReturnCode <> Windows.Forms.DialogResult.OK Then

                'Save N/A contact info if user hits Cancel
                ContactName = "N/A"
                ContactPhone = "N/A"
                ContactLoc = "N/A"

            Else

                'Update contact information from the dialog
                ContactName = .TXT_Name.Text.Trim
                ContactPhone = .TXT_Phone.Text.Trim
                ContactLoc = .TXT_Location.Text.Trim

                'prevent a #no value error in log file
                If String.IsNullOrEmpty(ContactName) Then ContactName = "N/A"
                If String.IsNullOrEmpty(ContactPhone) Then ContactPhone = "N/A"
                If String.IsNullOrEmpty(ContactLoc) Then ContactLoc = "N/A"

            End If

        End With

        ' The form is disposed here because ShowDialog does not dispose it on close; the values
        ' were already copied out.
        MainForm.Dispose()
        MainForm = Nothing

        'remove fluid commas
        ContactName = RemoveFluidComma(ContactName, "", True)
        ContactPhone = RemoveFluidComma(ContactPhone, "", True)
        ContactLoc = RemoveFluidComma(ContactLoc, "", True)

        'Save contact information when defaults are N/A or otherwise
        r = WritePrivateProfileString("CONTACT INFO", "Contact Name", ContactName,
                                      INI_FileName)
        r = WritePrivateProfileString("CONTACT INFO", "Contact Phone", ContactPhone,
                                      INI_FileName)
        r = WritePrivateProfileString("CONTACT INFO", "Contact Location", ContactLoc,
                                      INI_FileName)

        System.Windows.Forms.Cursor.Current = ProgressCursor

    End Sub

#End Region

End Module
