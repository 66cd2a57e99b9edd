' Shared helpers used across the program: an INI reader and writer over plain files, keyboard mask
' tests, message boxes and file dialogs, time and special-value formatting, colour spectra,
' registry lookups and a stack of routine names. GetPrivateProfileString and
' WritePrivateProfileString both find text through FindIniSection and FindIniKey, and both read
' and write in the IniEncoding code page. Messages and dialogs get their owner window from
' SwitchIncomingObjectToForm. When BatchMode is set, ShowMessage sends its text to the batch error
' list instead of showing a box, so callers such as IsPrevAppRunning, LaunchApp and StartSysInfo
' run without user input. GetSpecialOutputText decodes sentinel numbers by comparing them with
' thresholds from GetSpecialOutputFlags, while PushCall, PopCall and GetLastRoutineName share the
' module-level CallTree array and counters that InitializeCallTree sets up.
Option Strict Off
Option Explicit On
Imports System.Drawing.Drawing2D
Imports System.Math
Imports AFTLibrary
Imports System.IO
Imports System.Reflection
Imports System.Globalization

Module COMMON
Friend Enum rootEnum
rootNone = 0
RootError = 1
RootImaginary = 2
RootUniqueUnsatisfactory = 3
RootMultipleUnsatisfactory = 4
RootMultiple = 5
RootUnique = 6
End Enum

#Region "windows structures"

#End Region

#Region "windows const's"
 ''' <summary>
 ''' Well-known shell folder IDs, HRESULT codes and flags of the SHGetFolderPath family;
 ''' CSIDL_FLAG_CREATE is OR-ed onto a folder ID to have the folder created when it is absent.
 ''' </summary>
 Friend Const CSIDL_APPDATA As Integer = &H1A
 Friend Const CSIDL_LOCAL_APPDATA As Integer = &H1C
 Friend Const CSIDL_COMMON_APPDATA As Integer = &H23
 Friend Const CSIDL_PROGRAM_FILES As Integer = &H26
 Friend Const S_OK As Integer = 0
 Friend Const S_FALSE As Integer = 1
 Friend Const E_INVALIDARG As Integer = &H80070057
 Friend Const SHGFP_TYPE_CURRENT As Integer = 0
 Friend Const SHGFP_TYPE_DEFAULT As Integer = 1
 Friend Const CSIDL_FLAG_CREATE As Integer = &H8000
#End Region

#Region "registry const's"
''' <summary>
''' Length of the space-filled buffer that Get_Profile_String hands to GetProfileString.
''' </summary>
Const MAX_STRING_LEN As Integer = 255
  ''' <summary>
  ''' Call stack state shared by InitializeCallTree, PushCall, PopCall and GetLastRoutineName.
  ''' NumCalls is the index of the top entry and MaxCalls the upper bound of CallTree. Slot 0 is
  ''' never filled, so entries run from 1 to NumCalls.
  ''' </summary>
  Private NumCalls As Integer
  Private MaxCalls As Integer
  Private CallTree() As String
  Const READ_CONTROL As Integer = &H20000
  Const KEY_QUERY_VALUE As Integer = &H1
  Const KEY_SET_VALUE As Integer = &H2
  Const KEY_CREATE_SUB_KEY As Integer = &H4
  Const KEY_ENUMERATE_SUB_KEYS As Integer = &H8
  Const KEY_NOTIFY As Integer = &H10
  Const KEY_CREATE_LINK As Integer = &H20

  ''' <summary>
  ''' Each flag is a distinct bit, so adding them gives the same mask as OR-ing them; GetKeyValue
  ''' opens keys with this mask.
  ''' </summary>
  Const KEY_ALL_ACCESS As Double = (KEY_QUERY_VALUE + KEY_SET_VALUE + KEY_CREATE_SUB_KEY + KEY_ENUMERATE_SUB_KEYS + KEY_NOTIFY + KEY_CREATE_LINK + READ_CONTROL)

  ''' <summary>
  ''' Predefined root key handle; GetKeyInfoFromRegistry passes it to GetKeyValue.
  ''' </summary>
  Const HKEY_LOCAL_MACHINE As Integer = &H80000002

  Const ERROR_SUCCESS As Integer = 0
  Const REG_SZ As Integer = 1
  Const REG_DWORD As Integer = 4

  ''' <summary>
  ''' Registry key and value names for the system information tool's location; StartSysInfo reads
  ''' gREGKEYSYSINFO below HKEY_LOCAL_MACHINE.
  ''' </summary>
  Const gREGKEYSYSINFOLOC As String = "SOFTWARE\Microsoft\Shared Tools Location"
  Const gREGVALSYSINFOLOC As String = "MSINFO"

  Const gREGKEYSYSINFO As String = "SOFTWARE\Microsoft\Shared Tools\MSINFO"
  Const gREGVALSYSINFO As String = "PATH"
#End Region

#Region "OS constants"
  ''' <summary>
  ''' Platform IDs reported by the OS version information. ERROR_ALREADY_EXISTS is the Win32 code
  ''' 183, returned for example when a named object such as a mutex already exists.
  ''' </summary>
  Const VER_PLATFORM_WIN32s As Integer = 0
  Const VER_PLATFORM_WIN32_WINDOWS As Integer = 1
  Const VER_PLATFORM_WIN32_NT As Integer = 2
  Const ERROR_ALREADY_EXISTS As Integer = 183

  Friend mlngHMutex As Integer
#End Region


#Region "Window's API calls"

#End Region

#Region "window's API's"

''' <summary>
''' ANSI entry point that sets the directory searched for DLLs loaded after this call.
''' </summary>
Friend Declare Function SetDllDirectoryA _
                Lib "kernel32" _
                (ByVal lpPathName As String) As Long

''' <summary>
''' ANSI kernel32 calls over the system profile (win.ini); Get_Profile_String and Put_Profile_String
''' wrap them.
''' </summary>
Declare Function GetProfileString _
  Lib "kernel32" _
  Alias "GetProfileStringA" _
  (ByVal lpAppName As String _
  , ByVal lpKeyName As String _
  , ByVal lpDefault As String _
  , ByVal lpReturnedString As String _
  , ByVal nSize As Integer) _
  As Integer

Declare Function WriteProfileString _
  Lib "kernel32" _
  Alias "WriteProfileStringA" _
  (ByVal lpszSection As String _
  , ByVal lpszKeyName As String _
  , ByVal lpszString As String) _
  As Integer

' kernel32's WritePrivateProfileStringA, done here over the named file: sets Key=value in [Section]
' (adding the section or key where missing), a Nothing value removes the key and a Nothing key the
' section. Returns 0 when the file cannot be written, else 1.
Function WritePrivateProfileString _
  (ByVal lpApplicationName As String _
  , ByVal lpKeyName As String _
  , ByVal lpString As String _
  , ByVal lpFileName As String) _
  As Integer
    ' Any exception while reading or writing, such as a locked file or a bad path, is caught below
    ' and reported as 0.
    Try
        Dim Lines As New List(Of String)
        ' A missing file starts as an empty list, so the first write creates the file.
        If File.Exists(lpFileName) Then Lines.AddRange(File.ReadAllLines(lpFileName, IniEncoding))
        Dim First As Integer, Last As Integer
        ' A missing section is added only when there is both a key and a value to put in it.
        ' Deleting a key or section that does not exist returns 1 and leaves the file as it was.
        If Not FindIniSection(Lines, lpApplicationName, First, Last) Then
            If lpKeyName Is Nothing OrElse lpString Is Nothing Then Return 1
            Lines.Add("[" & lpApplicationName & "]")
            ' The new header is now the last line, so the empty body runs from Count to Count and
            ' the new key is inserted right after the header.
            First = Lines.Count : Last = Lines.Count
        End If
        If lpKeyName Is Nothing Then
            ' Line First - 1 is the header, so this removes the header together with every line up
            ' to the next header.
            Lines.RemoveRange(First - 1, Last - First + 1)
        Else
            ' Keys match without regard to case, and lines starting with ';' are skipped; only the
            ' first matching line in the section is changed.
            Dim KeyLine As Integer = FindIniKey(Lines, First, Last, lpKeyName, Nothing)
            If KeyLine >= 0 AndAlso lpString Is Nothing Then
                Lines.RemoveAt(KeyLine)
            ElseIf KeyLine >= 0 Then
                ' The key text left of '=' keeps its stored spelling, trimmed, and the new value
                ' is written exactly as given, without quotes.
                Lines(KeyLine) = Lines(KeyLine).Substring(0, Lines(KeyLine).IndexOf("="c)).Trim & "=" & lpString
            ElseIf lpString IsNot Nothing Then
                While Last > First AndAlso Lines(Last - 1).Trim = "" : Last -= 1 : End While
                Lines.Insert(Last, lpKeyName & "=" & lpString)
            End If
        End If
        ' The whole file is rewritten from the list, in the encoding held by IniEncoding.
        File.WriteAllLines(lpFileName, Lines, IniEncoding)
        Return 1
    Catch ex As Exception
        Return 0
    End Try
End Function

' kernel32's GetPrivateProfileStringA, done here over the named file: copies the value of Key in
' [Section] (sections and keys matched without regard to case, value trimmed and unquoted), or
' lpDefault when the file, section or key is missing, into lpReturnedString, cut to nSize - 1
' characters, and returns the number of characters copied.
Function GetPrivateProfileString _
  (ByVal lpAppName As String _
  , ByVal lpKeyName As String _
  , ByVal lpDefault As String _
  , ByVal lpReturnedString As Text.StringBuilder _
  , ByVal nSize As Integer _
  , ByVal lpFileName As String) _
  As Integer
    ' A Nothing default counts as empty and the default's trailing spaces are dropped. This value
    ' is returned whenever the file, section or key is missing or reading fails.
    Dim Value As String = If(lpDefault, "").TrimEnd(" "c)
    Try
        If File.Exists(lpFileName) Then
            Dim Lines As New List(Of String)(File.ReadAllLines(lpFileName, IniEncoding))
            Dim First As Integer, Last As Integer, Found As String = Nothing
            ' FindIniKey runs only when the section exists, and it fills Found with the trimmed,
            ' unquoted value.
            If FindIniSection(Lines, lpAppName, First, Last) AndAlso FindIniKey(Lines, First, Last, lpKeyName, Found) >= 0 Then
                Value = Found
            End If
        End If
    Catch ex As Exception
    End Try
    ' One character of nSize is kept back, matching the API's count that includes the terminator.
    ' E.g. nSize 5 and "abcdefg" give "abcd" and a return of 4; an nSize of 0 or less gives an
    ' empty string.
    If Value.Length > nSize - 1 Then Value = Value.Substring(0, Math.Max(nSize - 1, 0))
    ' The builder is cleared before the copy, so earlier contents never remain in the result.
    lpReturnedString.Length = 0
    lpReturnedString.Append(Value)
    Return Value.Length
End Function

' INI files are ANSI text; Latin-1 keeps every byte as it is.
Private ReadOnly IniEncoding As Text.Encoding = Text.Encoding.GetEncoding(28591)

' Finds "[Section]": First is the line after the header, Last the index of the next header (or the
' line count).
Private Function FindIniSection(ByVal Lines As List(Of String), ByVal Section As String, ByRef First As Integer, ByRef Last As Integer) As Boolean
    ' Lines are scanned in file order, and the first header whose trimmed name matches without
    ' regard to case wins, so a repeated section further down is never seen.
    For i As Integer = 0 To Lines.Count - 1
        Dim Line As String = Lines(i).Trim
        ' A header needs '[' first and a later ']'. Text after the ']' is ignored and the name
        ' between the brackets is trimmed, so "[ Main ] ;x" matches Main. A Nothing Section
        ' matches the empty header "[]".
        If Line.StartsWith("[") AndAlso Line.IndexOf("]"c) > 0 AndAlso
           String.Equals(Line.Substring(1, Line.IndexOf("]"c) - 1).Trim, If(Section, "").Trim, StringComparison.OrdinalIgnoreCase) Then
            First = i + 1
            Last = First
            ' The body ends at the next line that starts with '[' after leading spaces, even one
            ' that would not pass as a header, or else at the end of the file.
            While Last < Lines.Count AndAlso Not Lines(Last).TrimStart.StartsWith("[")
                Last += 1
            End While
            Return True
        End If
    Next
    Return False
End Function

' Finds "Key=value" between lines First and Last - 1 and returns its line index (-1 if absent), with
' the value trimmed and stripped of enclosing quotes.
Private Function FindIniKey(ByVal Lines As List(Of String), ByVal First As Integer, ByVal Last As Integer, ByVal Key As String, ByRef Value As String) As Integer
    ' Only lines First to Last - 1 are searched, so keys in other sections never match; the first
    ' matching line wins.
    For i As Integer = First To Last - 1
        Dim Eq As Integer = Lines(i).IndexOf("="c)
        ' Lines without '=' and comment lines starting with ';' are skipped. The key is the
        ' trimmed text before the first '=', so "a = b=c" has key a and value "b=c".
        If Eq >= 0 AndAlso Not Lines(i).TrimStart.StartsWith(";") AndAlso
           String.Equals(Lines(i).Substring(0, Eq).Trim, If(Key, "").Trim, StringComparison.OrdinalIgnoreCase) Then
            Value = Lines(i).Substring(Eq + 1).Trim
            ' Only a matching pair of the same quote mark is removed: 'x' becomes x, while 'x" or
            ' a lone quote stays as it is.
            If Value.Length >= 2 AndAlso (Value(0) = """"c OrElse Value(0) = "'"c) AndAlso Value(Value.Length - 1) = Value(0) Then
                Value = Value.Substring(1, Value.Length - 2)
            End If
            Return i
        End If
    Next
    Return -1
End Function
#End Region

#Region "Registry API's"
   Public Function RegOpenKeyEx _
        (ByVal hKey As Integer, _
        ByVal lpSubKey As String, _
        ByVal ulOptions As Integer, _
        ByVal samDesired As Integer, _
        ByRef phkResult As Integer) As Integer
   End Function
   Public Function RegQueryValueEx _
        (ByVal hKey As Integer, _
         ByVal lpValueName As String, _
         ByVal lpReserved As Integer, _
         ByRef lpType As Integer, _
         ByVal lpData As String, _
         ByRef lpcbData As Integer) As Integer
   End Function
   Public Function RegCloseKey(ByVal hKey As Integer) As Integer
   End Function

#End Region


''' <summary>
''' Shift is the usual bit mask with Shift 1, Ctrl 2 and Alt 4, so Alt is set exactly for values 4
''' to 7; values above 7 count as not set.
''' </summary>
Friend Function AltMaskSelected(ByRef Shift As Integer) As Boolean
  Select Case Shift
    Case 4 To 7
      AltMaskSelected = True
    Case Else
      AltMaskSelected = False
  End Select
End Function

''' <summary>
''' Ctrl is the 2 bit, set in 2, 3, 6 and 7; e.g. 6 means Ctrl together with Alt.
''' </summary>
Friend Function CtrlMaskSelected(ByRef Shift As Integer) As Boolean
  Select Case Shift
    Case 2 To 3, 6 To 7
      CtrlMaskSelected = True
    Case Else
      CtrlMaskSelected = False
  End Select
End Function

''' <summary>
''' Shift is the 1 bit, so the odd values up to 7 match. ShiftReverse inverts the answer, so 2 with
''' ShiftReverse gives True.
''' </summary>
Friend Function ShiftMaskSelected(ByRef Shift As Integer, Optional ByRef ShiftReverse As Boolean = False) As Boolean
  Select Case Shift
    Case 1, 3, 5, 7
      ShiftMaskSelected = True
    Case Else
      ShiftMaskSelected = False
  End Select
  If (ShiftReverse = True) Then
    ShiftMaskSelected = Not ShiftMaskSelected
  End If
End Function

''' <summary>
''' Each row YIndex is checked separately: every entry from column 2 to NumXItems must be near that
''' row's column-1 value according to CommonNumbers.NearRealNumbers with 0.99999. Indexes are
''' 1-based. When NumXItems is 1 or less, the function returns True at once.
''' </summary>
Friend Function AllArrayValuesSame(ByRef Array1 As Object, ByRef NumXItems As Object, ByRef NumYItems As Object) As Boolean
  Dim TempVal As Object
  Dim XIndex As Integer
  Dim YIndex As Integer
  If NumXItems <= 1 Then
    AllArrayValuesSame = True
    Exit Function
  End If
  Dim TempFunctionValue As Boolean = False
  For YIndex = 1 To NumYItems
    XIndex = 1
    TempVal = Array1(XIndex, YIndex)
    For XIndex = 2 To NumXItems
      TempFunctionValue = CommonNumbers.NearRealNumbers(TempVal, Array1(XIndex, YIndex), 0.99999)
      ' Exit Function here leaves the function's own return value unset, so the result is False on
      ' the first mismatch.
      If TempFunctionValue = False Then
        Exit Function
      End If
    Next XIndex
  Next YIndex
  ' Reached only when every row matched, which includes the case where NumYItems is 0.
  TempFunctionValue = True
  Return TempFunctionValue
End Function


''' <summary>
''' Looks up KeyName through GetKeyValue, under the application's key below HKEY_LOCAL_MACHINE,
''' whose name comes from AFTAppNameVer.
''' </summary>
Friend Sub GetKeyInfoFromRegistry(ByRef KeyName As String, ByRef KeyFound As Boolean, ByRef KeyValue As String)
  ' The error trap is armed only when EXE_Mode is True; otherwise an error passes to the caller.
  If (EXE_Mode = True) Then On Error GoTo ErrHandler
  KeyFound = False
  ' KeyValue must be cleared here because GetKeyValue appends to it for DWORD values.
  KeyValue = ""
  Dim SubKeyRef As String = "SOFTWARE\BrimeRia\" & AFTAppNameVer
  If (GetKeyValue(HKEY_LOCAL_MACHINE, SubKeyRef, KeyName, KeyValue) = True) Then
    KeyFound = True
  End If
  Exit Sub
ErrHandler:
  Exit Sub
End Sub


''' <summary>
''' Writes seven labelled MEMORYSTATUS fields, Msg(1) to Msg(7), to the debug file through
''' CommonFiles.WriteDebugLineToFile; with ToImmediateWindow True nothing is written.
''' </summary>
Friend Sub DbgWriteGlobalMemoryStatus(Optional ByRef ToImmediateWindow As Boolean = False)
  Dim structMemoryStatus As GlobalMod.MEMORYSTATUS
  Dim ActualLineNumber As Integer
  Dim Msg(10) As String

  structMemoryStatus.dwLength = Len(structMemoryStatus)

  Msg(1) = "Total physical memory:       " & structMemoryStatus.dwTotalPhys
  Msg(2) = "Available physical memory:   " & structMemoryStatus.dwAvailPhys
  Msg(3) = "% Used:                      " & structMemoryStatus.dwMemoryLoad
  Msg(4) = "Paging file size:            " & structMemoryStatus.dwTotalPageFile
  Msg(5) = "Available paging file fpace: " & structMemoryStatus.dwAvailPageFile
  Msg(6) = "Total virtual fpace:         " & structMemoryStatus.dwTotalVirtual
  Msg(7) = "Available virtual fpace:     " & structMemoryStatus.dwAvailVirtual

  For ActualLineNumber = 1 To 7
    If (ToImmediateWindow = True) Then
    Else
      CommonFiles.WriteDebugLineToFile(Msg(ActualLineNumber), 0, "", 1, 0, False)

    End If

  Next ActualLineNumber

End Sub

  ''' <summary>
  ''' Counts running processes named after this executable without its extension. The current
  ''' process is one of them, so a count above one means another copy is running; that is reported
  ''' to the user before True is returned. A module name containing VSHOST gives False.
  ''' </summary>
  Public Function IsPrevAppRunning() As Boolean

    ' Get the name of the current app
    Dim currentExeName As String = System.Diagnostics.Process.GetCurrentProcess().MainModule.ModuleName
    Dim currentAppName As String = System.IO.Path.GetFileNameWithoutExtension(currentExeName)
    If (currentExeName.ToUpper.Contains("VSHOST")) Then
      Return False
    End If

    Dim otherInstances() As Process = System.Diagnostics.Process.GetProcessesByName(currentAppName)


    If (otherInstances.Length > 1) Then
      ShowMessage("There is an instance of this application running.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
      Return True
    Else
      Return False
    End If

  End Function

  ''' <summary>
  ''' Returns how many processes share this executable's name, this one included, so 1 means no
  ''' other copy is running. VSHOST names and any exception give 0.
  ''' </summary>
  Public Function IsPrevAppRunningCount() As Integer
    Try
      Dim currentExeName As String = System.Diagnostics.Process.GetCurrentProcess().MainModule.ModuleName
      Dim currentAppName As String = System.IO.Path.GetFileNameWithoutExtension(currentExeName)
      If (currentExeName.ToUpper.Contains("VSHOST")) Then
        Return 0
      End If
      Dim otherInstances() As Process = System.Diagnostics.Process.GetProcessesByName(currentAppName)
      Return otherInstances.Length

    Catch ex As Exception
    End Try
    Return 0

  End Function

  ''' <summary>
  ''' The file existence check runs only when ShowWarnings is True and AppType is 0. Other calls go
  ''' straight to Process.Start, so a missing target is caught there instead.
  ''' </summary>
  Friend Function LaunchApp(ByRef FullPathName As String, Optional ByRef AppType As Integer = 0, Optional ByRef ShowWarnings As Boolean = True, Optional ByRef CmdParams As String = "") As Boolean
    Dim P As System.Diagnostics.Process
    If (ShowWarnings = True) Then
      If (AppType = 0) Then
        If (CommonFiles.FileExists(FullPathName) = False) Then
          ShowMessage("Could not find file: " & FullPathName, MessageBoxButtons.OK, MessageBoxIcon.Error)
          Return False
        End If
      End If
    End If

    Try
      ' Returns True when the launch was handed to a running process, or the started process is still
      ' running or reports exit code 0; any exception becomes False.
      P = System.Diagnostics.Process.Start(FullPathName, CmdParams)
      If P Is Nothing OrElse Not P.HasExited OrElse P.ExitCode = 0 Then
        Return True
      Else
        Return False
      End If

    Catch Ex As Exception

      Return False
    End Try
  End Function


''' <summary>
''' Any nonzero value, including a negative one, reads as "Yes".
''' </summary>
Friend Function GetAppliedYesNo(ByRef Applied As Integer) As String
  If Applied = 0 Then
    GetAppliedYesNo = "No"
  Else
    GetAppliedYesNo = "Yes"
  End If
End Function
''' <summary>
''' With NumIntervals 0, colours follow a fixed cycle: Black, Red, Lime, Yellow, Blue, Magenta,
''' Cyan, White and back to Black. Select Case uses Color equality, which also compares whether a
''' colour is a named known colour. An unnamed colour with Red's ARGB therefore falls to Case Else
''' and gives Black.
''' </summary>
Friend Function GetNextColor(ByRef OriginalColor As System.Drawing.Color, ByRef NumIntervals As Integer) As System.Drawing.Color
  If (NumIntervals = 0) Then
    Select Case OriginalColor
      Case Color.Black
        Return Color.Red
      Case Color.Red
        Return Color.Lime
      Case Color.Lime
        Return Color.Yellow
      Case Color.Yellow
        Return Color.Blue
      Case Color.Blue
        Return Color.Magenta
      Case Color.Magenta
        Return Color.Cyan
      Case Color.Cyan
        Return Color.White
      Case Color.White
        Return Color.Black
      Case Else
        Return Color.Black
    End Select

  End If
  ' For any nonzero NumIntervals, Black maps to one fixed colour built from an OLE value and every
  ' other colour maps to Black.
  If OriginalColor = Color.Black Then
    Return ColorTranslator.FromOle(&H44)
  End If
  Return Color.Black
End Function

''' <summary>
''' Checks TestArray(1) to TestArray(NumInArray). Xor is True where an entry differs from TestType,
''' so the first difference gives False; a NumInArray of 0 or less gives True.
''' </summary>
Friend Function IsBoolArrayAll(ByRef TestType As Boolean, ByRef TestArray() As Boolean, ByRef NumInArray As Integer) As Boolean
  Dim Index As Integer
  If (EXE_Mode = True) Then On Error GoTo ErrHandler
  IsBoolArrayAll = True
  For Index = 1 To NumInArray
    If (TestArray(Index) Xor TestType) Then
      IsBoolArrayAll = False
      Exit For
    End If
  Next Index
  Exit Function
ErrHandler:
  Exit Function
End Function

Friend Sub CopyArrayVariant_DEAD(ByRef SourceArray As Object, ByRef TargetArray As Object, ByRef Size1 As Object, Optional ByRef Size2 As Object = 0, Optional ByRef Size3 As Object = 0)
End Sub


''' <summary>
''' Hit test of point (X, Y) against a segment drawn LineThickness wide. A zero-length segment never
''' hits. A vertical segment uses a plain distance and range check, and a slanted one uses the two
''' band tests explained below.
''' </summary>
Friend Function IsMouseClickOnLine(ByRef X As Single, ByRef Y As Single, ByRef StartX As Single, ByRef StartY As Single, ByRef EndX As Single, ByRef EndY As Single, ByRef LineThickness As Single) As Boolean
  Dim M As Single
  Dim Slope As Single
  Dim TempFunctionValue As Boolean
  Dim Distance As Single

  On Error Resume Next
  TempFunctionValue = False
  ' Distance is the segment length. Dividing |StartX - EndX| by it gives M, the cosine of the
  ' line's angle to the X axis. M turns the half thickness, measured square to the line, into the
  ' vertical half height 0.5 * LineThickness / M.
  Distance = Sqrt((StartX - EndX) ^ 2 + (StartY - EndY) ^ 2)
  If Distance = 0 Then
    IsMouseClickOnLine = False
    Exit Function
  End If
  'The variable M is cos(theta).
  M = Abs(StartX - EndX) / Distance
  'Is the Line other than vertical?
  If (StartX < EndX) Then
    'What is the slope of this line?
    Slope = (EndY - StartY) / (StartX - EndX)
    'Yes, the line should go from bottom left to upper right
    If Y + X * Slope > StartY - 0.5 * LineThickness / M + StartX * Slope And Y + X * Slope < StartY + 0.5 * LineThickness / M + StartX * Slope Then
      'Yes, within the line width on the Y-axis
      If X - Y * Slope > -StartY * Slope + StartX And X < (Y - EndY) * Slope + EndX Then
        ' Slope is (EndY - StartY) / (StartX - EndX), so Y + X * Slope stays constant along the
        ' line, and the first test keeps the point within the vertical half height. X - Y * Slope
        ' measures position along the line, so the second test keeps the point strictly between
        ' the ends. E.g. from (0,0) to (10,10), Slope is -1 and (5,5) gives Y + X * Slope = 0, on
        ' the line.
        TempFunctionValue = True
      End If
    End If
  ElseIf (StartX > EndX) Then
    ' Uses the same two tests with the comparisons reversed, because a line running right to left
    ' swaps which end bounds the position along it.
    Slope = (EndY - StartY) / (StartX - EndX)
    'Yes, the line should go from the bottom right to upper left
    If Y + X * Slope < StartY + 0.5 * LineThickness / M + StartX * Slope And Y + X * Slope > StartY - 0.5 * LineThickness / M + StartX * Slope Then
      'Yes, within the line width on the Y-axis
      If X - Y * Slope < -StartY * Slope + StartX And X > (Y - EndY) * Slope + EndX Then
        TempFunctionValue = True
      End If
    End If
  Else
    'Yes, line is vertical
    If Abs(X - StartX) < LineThickness / 2 Then
      'Yes, the point is within the line thickness
      If (Y >= StartY And Y <= EndY) Then
        'Yes, it is within the line range
        TempFunctionValue = True
      ElseIf (Y <= StartY And Y >= EndY) Then
        ' The Y range is accepted in either direction, so the segment may run up or down; unlike
        ' the slanted cases, points at the ends count as hits.
        TempFunctionValue = True

      End If
    End If
  End If
  IsMouseClickOnLine = TempFunctionValue
End Function

''' <summary>
''' Reads the first two characters of AppVersion, or of CheckString when given, as a number, so text
''' starting "12" gives 12. There is no handler, so a shorter or non-numeric string raises an error.
''' </summary>
Friend Function GetAppNumber(Optional ByRef CheckString As String = "") As Integer
    If (String.IsNullOrEmpty(CheckString) = True) Then
        GetAppNumber = CShort(AppVersion.Substring(0, 2))
    Else
        GetAppNumber = CShort(CheckString.Substring(0, 2))
    End If
End Function
''' <summary>
''' Maps each appNumbers member to its display name; any other value gives "Unknown".
''' </summary>
Friend Function GetAppNameFromNumber(ByRef AppNum As appNumbers) As String

  Select Case AppNum
    Case appNumbers.appNumberFathom
      Return "Fathom"
    Case appNumbers.appNumberArrow
      Return "Arrow"
    Case appNumbers.appNumberEUS
      Return "EUS"
    Case appNumbers.appNumberStmCalc
      Return "SteamCalc"
    Case appNumbers.appNumberImpulse
      Return "Impulse"
    Case appNumbers.appNumberMercury
      Return "Mercury"
    Case appNumbers.appNumberCPViewer
      Return "Chempak Viewer"
    Case appNumbers.appNumberTitan
      Return "Titan"
    Case appNumbers.appNumberPSIM
      Return "PSIM"
    Case appNumbers.appNumberXStream
      Return "XStream"
    Case Else
      Return "Unknown"
  End Select
End Function

''' <summary>
''' Returns negative sentinels that are stored in place of a result. With CheckingValue False it
''' gives the flag for OutputType; with True it gives a threshold 5E28 below that flag, e.g. flag
''' -6E29 and threshold -6.5E29 for type 5. A stored flag is then recognised by being greater than
''' its threshold, even after rounding. Types that are not listed return 0.
''' </summary>
Friend Function GetSpecialOutputFlags(Optional ByRef OutputType As Integer = 0, Optional ByRef CheckingValue As Boolean = False) As Double
  If (EXE_Mode = True) Then On Error GoTo ErrHandler
  GetSpecialOutputFlags = 0
  If Not (CheckingValue) Then
    Select Case OutputType
      Case 0
        GetSpecialOutputFlags = -100000000000000000000000000000.0#  'Error
      Case 1
        GetSpecialOutputFlags = -1.0E+30  'See General
      Case 3
        GetSpecialOutputFlags = -9.0E+29
      Case 4
        GetSpecialOutputFlags = -8.0E+29
      Case 2
        GetSpecialOutputFlags = -7.0E+29
      Case 5
        GetSpecialOutputFlags = -6.0E+29
      Case 6
        GetSpecialOutputFlags = -5.0E+29
    End Select
  Else
    'Finds if greater than the threshold that must be matched or exceeded
    Select Case OutputType
      Case 0
        GetSpecialOutputFlags = -1.5E+29
      Case 1
        GetSpecialOutputFlags = -1.05E+30
      Case 3
        GetSpecialOutputFlags = -0.95E+30
      Case 4
        GetSpecialOutputFlags = -8.5E+29
      Case 2
        GetSpecialOutputFlags = -7.5E+29
      Case 5
        GetSpecialOutputFlags = -6.5E+29
      Case 6
        GetSpecialOutputFlags = -5.5E+29
    End Select
  End If
  Exit Function
ErrHandler:
  Exit Function
End Function

Friend Function GetSpecialOutputText(ByRef OutputValue As Double) As String
  If (EXE_Mode = True) Then On Error GoTo ErrHandler
  GetSpecialOutputText = ""
  ' Thresholds are tried from the highest down, and the first one exceeded picks the text. -5E29
  ' (type 6) and -1E29 (type 0) give Error, -6E29 See Sizing, -7E29 See Mult. Losses, -8E29 No
  ' Solution, -9E29 N/A and -1E30 See General. Any value above -5.5E29 gives the Error text, and
  ' values at or below -1.05E30 give an empty string.
  If OutputValue > GetSpecialOutputFlags(6, True) Then
    GetSpecialOutputText = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Error", "", "", "", "")
  ElseIf OutputValue > GetSpecialOutputFlags(5, True) Then
    GetSpecialOutputText = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "See Sizing", "", "", "", "")
  ElseIf OutputValue > GetSpecialOutputFlags(2, True) Then
    GetSpecialOutputText = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "See Mult. Losses", "", "", "", "")
  ElseIf OutputValue > GetSpecialOutputFlags(4, True) Then
    GetSpecialOutputText = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "No Solution", "", "", "", "")
  ElseIf OutputValue > GetSpecialOutputFlags(3, True) Then
    GetSpecialOutputText = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "N/A", "", "", "", "")
  ElseIf OutputValue > GetSpecialOutputFlags(1, True) Then
    GetSpecialOutputText = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "See General", "", "", "", "")
  End If
  Exit Function
ErrHandler:
  Exit Function
End Function

''' <summary>
''' Returns the same localized N/A text that GetSpecialOutputText uses for type 3 flags.
''' </summary>
Friend Function GetSpecialOutputTextNA() As String
  If (EXE_Mode = True) Then On Error GoTo ErrHandler
  GetSpecialOutputTextNA = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "N/A", "", "", "", "")
  Exit Function
ErrHandler:
  Exit Function
End Function

Friend Sub PrintSolverMatrix(ByRef Mtrx() As Double, ByRef Vctr() As Double, ByRef NEQNS As Integer)

  Dim I As Integer

  For I = 1 To NEQNS
  Next I

End Sub


''' <summary>
''' Copies the decimal and thousands separators from CommonNumbers into the shared globals; those
''' globals follow a change in regional settings only after this runs again.
''' </summary>
Friend Sub SetRegionalSettings()
  DecimalSymbol = CommonNumbers.GetDecimalSymbol
  ThousandSepSymbol = CommonNumbers.GetThousandSepSymbol
End Sub


''' <summary>
''' Reads the tool's path from the Path value under gREGKEYSYSINFO in HKEY_LOCAL_MACHINE, using ""
''' when the value is absent, and starts the tool without waiting. Any exception from Shell shows a
''' warning instead.
''' </summary>
Friend Sub StartSysInfo()
   Dim SysInfoPath As String

   ' Try To Get System Info Program Path\Name From Registry...
   SysInfoPath = _
      My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\" & gREGKEYSYSINFO, _
      "Path", "")

   Try
     Shell(SysInfoPath, AppWinStyle.NormalFocus, False, -1)
   Catch
     ShowMessage("System Information is unavailable.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
   End Try
 End Sub

''' <summary>
''' Reads value SubKeyRef of key KeyName under KeyRoot into KeyVal. A 1024-character buffer of nulls
''' is passed with its size, KeyValSize comes back as the length used, and a trailing null is cut
''' off. REG_SZ text is returned as it is and REG_DWORD data becomes decimal text. Other types leave
''' KeyVal unchanged but still return True.
''' </summary>
Friend Function GetKeyValue(ByRef KeyRoot As Integer, ByRef KeyName As String, ByRef SubKeyRef As String, ByRef KeyVal As String) As Boolean
Dim Keyhand As Integer

    If (RegOpenKeyEx(KeyRoot, KeyName, 0, KEY_ALL_ACCESS, Keyhand) <> ERROR_SUCCESS) Then GoTo GetKeyError
    Dim KeyValType As Integer
    Dim tmpVal As String
    Dim KeyValSize As Integer
    tmpVal = New String(Convert.ToChar(0), 1024) ' allocate some room
    KeyValSize = 1024 ' mark the room you allocated
    ' Get/Create Key Value
    If (RegQueryValueEx(Keyhand, SubKeyRef, 0, KeyValType, tmpVal, KeyValSize) <> ERROR_SUCCESS) Then GoTo GetKeyError
    If (AFTtoAsc(tmpVal.Substring(KeyValSize - 1, 1)) = 0) Then
      tmpVal = tmpVal.Substring(0, KeyValSize - 1)   ' chop off last chr(0)
    Else ' should never happen. Means last char isn't a null
      tmpVal = tmpVal.Substring(0, KeyValSize)
    End If
    Select Case KeyValType ' Search data types...
    Case REG_SZ
      KeyVal = tmpVal
    Case REG_DWORD
      ' Characters are read from last to first because a DWORD's low byte is stored first. Each
      ' code is written in base 16, since KEY_NOTIFY is &H10, and the joined hex text is parsed
      ' into decimal text. KeyVal is appended to, so it must start empty.
      For index As Integer = (tmpVal.Length - 1) To 0 Step -1
        KeyVal = KeyVal & Convert.ToString(AFTtoAsc(tmpVal.Substring(index, 1)), KEY_NOTIFY).ToUpper
      Next
      KeyVal = (Int32.Parse(KeyVal, System.Globalization.NumberStyles.HexNumber)).ToString

    End Select
    GetKeyValue = True ' Return Success
    RegCloseKey(Keyhand) ' Close Registry Key
    Exit Function
' Every failure returns False with KeyVal emptied.
GetKeyError: ' Cleanup After An Error Has Occured...
    KeyVal = "" ' Set Return Val To Empty String
    GetKeyValue = False  'Return Failure
    RegCloseKey(Keyhand) ' Close Registry Key
End Function

''' <summary>
''' Formats TimeSeconds as optional years and days, such as "2y 3d ", followed by a colon-separated
''' clock. When MaxTimeSeconds is above 0, the maximum, not this value, decides which fields appear,
''' so a column of times keeps one layout. E.g. with a maximum that reaches days, one minute still
''' starts "0d 00:01:". ShowDays False also turns ShowYears off.
''' </summary>
Friend Function TimeDisplay(ByRef TimeSeconds As Object, Optional ByRef ShowDays As Boolean = True, Optional ByRef ShowYears As Boolean = True, Optional ByRef ShowDecimal As Integer = -10, Optional ByRef MaxTimeSeconds As Object = -1) As String

  Dim DecimalsString As String
  Dim FullDisplay As String
  Dim MaxRemainingTimeSeconds As Single = CSng(TimeSeconds)
  If ShowDays = False Then
    ShowYears = False
  End If
  Dim MaxYears As Integer
  Dim MaxDays As Integer
  Dim MaxHours As Integer
  Dim MaxMinutes As Integer
  Dim MaxSeconds As Integer
  ' Splits the maximum into MaxYears, MaxDays, MaxHours, MaxMinutes and MaxSeconds by repeated
  ' division and subtraction; these only choose which fields and paddings appear below.
  If MaxTimeSeconds > 0 Then
    Dim MaxTime As Single = CSng(MaxTimeSeconds)
    MaxYears = 0
    If ShowYears Then
      MaxYears = CInt(Int(MaxTime / (DAYS_PER_YEAR * SECONDS_PER_DAY)))
      If (MaxYears > 0) Then
        MaxTime = MaxTime - (MaxYears * SECONDS_PER_DAY * DAYS_PER_YEAR)
      End If
    End If

    MaxDays = 0
    If (ShowDays = True) Then
      MaxDays = CInt(Int(MaxTime / SECONDS_PER_DAY))
      If MaxDays > 0 Then
        MaxTime = MaxTime - (MaxDays * SECONDS_PER_DAY)
      End If
    End If
    MaxHours = CInt(Int(MaxTime / SECONDS_PER_HOUR))
    If MaxHours > 0 Then
      MaxTime = MaxTime - (MaxHours * SECONDS_PER_HOUR)
    End If
    MaxMinutes = CInt(Int(MaxTime / SECONDS_PER_MIN))
    If MaxMinutes > 0 Then
      MaxTime = MaxTime - (MaxMinutes * SECONDS_PER_MIN)
    End If
    MaxSeconds = CInt(MaxTime)

  End If

  Dim TempYears As Integer
  Dim Temp As Integer
  Dim TempHours As Integer
  Dim TempMinutes As Integer
  Dim TempSeconds As Single
  If (ShowYears = True) Then
    TempYears = CInt(Int(MaxRemainingTimeSeconds / (DAYS_PER_YEAR * SECONDS_PER_DAY)))
    If TempYears > 0 Then
      MaxRemainingTimeSeconds = MaxRemainingTimeSeconds - (TempYears * SECONDS_PER_DAY * DAYS_PER_YEAR)
      FullDisplay = ToSTR(TempYears) & "y "
    ElseIf (MaxYears > 0) Then
      FullDisplay = "0y "
    End If
  Else
    TempYears = 0
  End If
  If (ShowDays = True) Then
    Temp = CInt(Int(MaxRemainingTimeSeconds / SECONDS_PER_DAY))
    If Temp > 0 Then
      MaxRemainingTimeSeconds = MaxRemainingTimeSeconds - (Temp * SECONDS_PER_DAY)
      FullDisplay = FullDisplay & Format(Temp, "##0") & "d "
    ElseIf (MaxDays > 0) Then
      FullDisplay = FullDisplay & "0d "
    End If
  Else
    Temp = 0
  End If

  ' Hours are always taken out of the remainder, even when they are not shown, so the minutes
  ' below never exceed an hour.
  TempHours = CInt(Int(MaxRemainingTimeSeconds / SECONDS_PER_HOUR))
  MaxRemainingTimeSeconds = MaxRemainingTimeSeconds - (TempHours * SECONDS_PER_HOUR)
  If MaxTimeSeconds > 0 Then
    If ShowDays Then
      FullDisplay = FullDisplay & Format(TempHours, "00") & ":"
    ElseIf (MaxHours > 0) Then
      FullDisplay = FullDisplay & ToSTR(TempHours) & ":"

    End If
  Else
    ' Without a maximum, the hour field appears only when it or a larger field is nonzero,
    ' zero-padded when days are shown. Taking an hour as 3600 seconds, 3725 gives "01:" here and
    ' then "02:" for the minutes.
    If TempYears + Temp + TempHours > 0 Then
      'Display in mm:ss or hh:mm:ss
      If (ShowDays = True) Then
        FullDisplay = FullDisplay & Format(TempHours, "00") & ":"
      Else
        FullDisplay = FullDisplay & ToSTR(TempHours) & ":"
      End If
    End If
  End If

  TempMinutes = CInt(Int(MaxRemainingTimeSeconds / SECONDS_PER_MIN))
  MaxRemainingTimeSeconds = MaxRemainingTimeSeconds - (TempMinutes * SECONDS_PER_MIN)
  If MaxTimeSeconds > 0 Then
    If (ShowDays Or MaxHours > 0) Then
      FullDisplay = FullDisplay & Format(TempMinutes, "00") & ":"
    ElseIf MaxMinutes > 0 Then
      FullDisplay = FullDisplay & ToSTR(TempMinutes) & ":"
    End If
  Else
    If Temp + TempHours + TempMinutes > 0 Then
      'Display in mm:ss or hh:mm:ss
      If (ShowDays Or TempYears + Temp + TempHours > 0) Then
        FullDisplay = FullDisplay & Format(TempMinutes, "00") & ":"
      Else
        ' Reached only with ShowDays False, minutes above 0 and no larger field, so the leading
        ' minutes are unpadded: 125 seconds gives "2:" and then "05" for the seconds.
        FullDisplay = FullDisplay & Format(TempMinutes, "##") & ":"
      End If
    End If

  End If
  ' ShowDecimal sets the fraction. 0 gives none, and a value above 1 gives that many fixed zeros.
  ' 1 or any negative value gives |ShowDecimal| optional digits, so 1 gives ".#" and the default
  ' -10 allows up to ten.
  If (ShowDecimal = 0) Then
    DecimalsString = ""
  Else
    If (ShowDecimal > 1) Then
      DecimalsString = _
        "." & New String("0", ShowDecimal)
    Else
      DecimalsString = _
        "." & New String("#", Abs(ShowDecimal))
    End If
  End If


  TempSeconds = MaxRemainingTimeSeconds
  If MaxTimeSeconds > 0 Then
    If (ShowDays Or MaxHours + MaxMinutes > 0) Then
      FullDisplay = FullDisplay & Format(TempSeconds, ("00" & DecimalsString))
    ElseIf MaxSeconds > 0 Then
      FullDisplay = FullDisplay & Format(TempSeconds, ("#0" & DecimalsString))
    End If
  Else
    If Temp + TempHours + TempMinutes > 0 Then
      'Display in mm:ss or hh:mm:ss
      FullDisplay = FullDisplay & Format(TempSeconds, "00" & DecimalsString)
    Else
      ' With no field above seconds, "##" drops leading zeros, so a value under one second shows
      ' only its fraction.
      FullDisplay = FullDisplay & Format(TempSeconds, "##" & DecimalsString)
    End If

  End If

  If ShowDecimal <= 0 Then
    FullDisplay = RemoveDecimalZeroes(FullDisplay, True)
  End If
  TimeDisplay = FullDisplay

End Function

''' <summary>
''' Formats an elapsed time as [days:][hours:][minutes:]seconds with two fixed decimals. Leading
''' fields that are zero are left out, and only fields after a shown field are padded to two digits.
''' Taking 3600 seconds per hour and 86400 per day, 3725 gives "1:02:05.00" and 5.5 gives "5.50".
''' </summary>
Friend Function TimeElapsedDisplay(ByRef TimeSeconds As Object) As String

  Dim Temp As Integer
  Dim TempHours As Integer
  Dim TempMinutes As Integer
  Dim TempSeconds As Single
  Dim Remaining_Seconds As Single = CSng(TimeSeconds)
  Dim FullDisplay As String
  Temp = CInt(Int(Remaining_Seconds / SECONDS_PER_DAY))
  If Temp > 0 Then
    Remaining_Seconds = Remaining_Seconds - (Temp * SECONDS_PER_DAY)
    FullDisplay = ToSTR(Temp) & ":"
  End If

  TempHours = CInt(Int(Remaining_Seconds / SECONDS_PER_HOUR))
  Remaining_Seconds = Remaining_Seconds - (TempHours * SECONDS_PER_HOUR)
  If Temp + TempHours > 0 Then
    If Temp > 0 Then
      FullDisplay = FullDisplay & Format(TempHours, "00") & ":"
    Else
      FullDisplay = FullDisplay & Format(TempHours, "##") & ":"
    End If
  End If

  TempMinutes = CInt(Int(Remaining_Seconds / SECONDS_PER_MIN))
  Remaining_Seconds = Remaining_Seconds - (TempMinutes * SECONDS_PER_MIN)
  If Temp + TempHours + TempMinutes > 0 Then
    If Temp + TempHours > 0 Then
      FullDisplay = FullDisplay & Format(TempMinutes, "00") & ":"
    Else
      FullDisplay = FullDisplay & Format(TempMinutes, "##") & ":"
    End If
  End If

  TempSeconds = Remaining_Seconds
  If Temp + TempHours + TempMinutes > 0 Then
    FullDisplay = FullDisplay & Format(TempSeconds, "00.00")
  Else
    FullDisplay = FullDisplay & Format(TempSeconds, "##.00")
  End If
  TimeElapsedDisplay = FullDisplay

End Function

''' <summary>
''' Returns the index of the first "x" among the first four characters, minus one, so an "x" at
''' index 2 gives 1. Strings shorter than 3 give -1, and so do an "x" at index 0 and no "x" at all.
''' </summary>
Public Function CountTabs(ByRef TestString As String) As Integer
  If (String.IsNullOrEmpty(TestString) = True OrElse TestString.Length < 3) Then
    CountTabs = -1
    Exit Function
  End If
  Dim I As Integer
  For I = 0 To 3
    If I >= TestString.Length Then Exit For
    If TestString.Substring(I, 1) = "x" Then
      CountTabs = I - 1
      Exit Function
    End If
  Next I
  CountTabs = -1

End Function


''' <summary>
''' Timer counts seconds since midnight, so a negative difference means midnight has passed and a
''' day is added: a start of 86390 and a current Timer of 5 give 15.
''' </summary>
Public Function CurrentRunTime(ByRef StartTime As Single) As Single
  'Calculate the value of CurrentRunTime
  Dim TempFunctionValue As Single
  TempFunctionValue = CSng(DateAndTime.Timer - StartTime)
  If TempFunctionValue < 0.0# Then TempFunctionValue = TempFunctionValue + 86400
  CurrentRunTime = TempFunctionValue
End Function

''' <summary>
''' Busy-waits while DoEvents processes pending window messages, so other event handlers can run,
''' and can re-enter this code, before it returns.
''' </summary>
Public Sub Delay(ByVal DelayTime As Single)
  'UPGRADE_WARNING: Timer has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
  Dim Start_Time As Single = DateAndTime.Timer
  Do Until DateAndTime.Timer - Start_Time > DelayTime
    System.Windows.Forms.Application.DoEvents()
  Loop

End Sub

''' <summary>
''' KeyValue is preset to MAX_STRING_LEN spaces as the buffer for GetProfileString, and its length
''' is passed as the size. The result is then trimmed and its last character dropped; the API's
''' character count is returned.
''' </summary>
Public Function Get_Profile_String(ByRef AppName As String, ByRef KeyName As String, ByRef KeyDefault As String, ByRef KeyValue As String) As Integer

  'Get the value of Get_Profile_String
  KeyValue = "".PadLeft(MAX_STRING_LEN)
  Get_Profile_String = GetProfileString(AppName, KeyName, KeyDefault, KeyValue, KeyValue.Length)
  KeyValue = KeyValue.Trim()
  KeyValue = KeyValue.Substring(0, KeyValue.Length - 1)

End Function
''' <summary>
''' Returns the routine pushed last by PushCall, or "" when the stack is empty.
''' </summary>
Public Function GetLastRoutineName() As String
  'Retrieve the routine name from the top of the
  'call stack.

  If (NumCalls > 0) Then
    GetLastRoutineName = CallTree(NumCalls)
  Else
    GetLastRoutineName = ""
  End If

End Function

Public Sub HideStartWindow()

End Sub

''' <summary>
''' Resets the stack to empty with room for ten entries; index 0 stays unused.
''' </summary>
Public Sub InitializeCallTree()
  'Initialize the call tree; this routine is used to
  'determine the current execution path of the program at
  'any given time.

  NumCalls = 0
  MaxCalls = 10
  ReDim CallTree(MaxCalls)

End Sub

''' <summary>
''' Builds "NN.N" from characters 2-3 and 4 of AppVersion or CheckString, so text starting "10234"
''' gives "23.4", and converts it through CommonNumbers. Any error, such as a string shorter than
''' five characters, returns 0.
''' </summary>
Friend Function GetAppVersion(Optional ByRef CheckString As String = "") As Single
    Dim TempStr As String
    On Error GoTo ErrHandler
    If (String.IsNullOrEmpty(CheckString) = True) Then
        TempStr = AppVersion.Substring(2, 2) & "." & AppVersion.Substring(4, 1)
        TempStr = CommonNumbers.CDecimalRead(TempStr)
        GetAppVersion = CSng(CommonNumbers.CSingle(TempStr, False, False))
    Else
        TempStr = CheckString.Substring(2, 2) & "." & CheckString.Substring(4, 1)
        TempStr = CommonNumbers.CDecimalRead(TempStr)
        GetAppVersion = CSng(CommonNumbers.CSingle(TempStr, False, False))
    End If
    Exit Function
ErrHandler:
    Exit Function
End Function

''' <summary>
''' Clears the top slot and lowers the count, and popping an empty stack does nothing. RoutineName
''' is not compared with the top entry, so every push must be paired with one pop.
''' </summary>
Public Sub PopCall(ByRef RoutineName As String)
  'Remove a procedure name from the program's call stack.
  'The call stack is a one-dimensional array of routine
  'names that is used to track the execution path of the
  'program
  If NumCalls > 0 Then
    CallTree(NumCalls) = ""
    NumCalls = NumCalls - 1
  End If

End Sub

Public Sub PrintCallTree()
  'Print the call tree in reverse order to look like this
  '
  'Main ->
  '  Frame1
  '   Button1
  '   Button2
  '  Frame2
  '   Button3
  '   Button4
  '

  Dim N As Integer
  If NumCalls <= 0 Then Exit Sub
  For N = NumCalls - 1 To 1 Step -1

  Next N

End Sub

''' <summary>
''' A full array grows by ten slots and keeps its entries. NumCalls and MaxCalls both start at 0, so
''' a push before InitializeCallTree also works, growing the array from nothing.
''' </summary>
Public Sub PushCall(ByRef RoutineName As String)
  'Add a routine name to the call stack.  This is used
  'to keep track of the current execution path of the
  'program at any point in time.

  If NumCalls = MaxCalls Then
    MaxCalls = MaxCalls + 10
    ReDim Preserve CallTree(MaxCalls)
  End If
  NumCalls = NumCalls + 1
  CallTree(NumCalls) = RoutineName


End Sub

''' <summary>
''' Returns True when WriteProfileString reports a nonzero result and False otherwise; the return
''' type is left as Object.
''' </summary>
Public Function Put_Profile_String(ByRef AppName As String, ByRef KeyName As String, ByRef KeyValue As String)
  Dim Temp As Integer

  Temp = WriteProfileString(AppName, KeyName, KeyValue)
  If Temp <> 0 Then
    Put_Profile_String = True
  Else
    Put_Profile_String = False
  End If

End Function
Public Sub ShowFluidProps()

End Sub


    ''' <summary>
    ''' Shows msg in a message box owned by the form that SwitchIncomingObjectToForm picks, titled
    ''' AFTAppName unless TitleText is given, and returns the button pressed. A HelpContextID other
    ''' than -1 adds a Help button that opens that topic in HelpFilePath. In batch mode no box is
    ''' shown: the message goes to the batch error list and the result stays at the default
    ''' DialogResult.None.
    ''' </summary>
    Friend Function ShowMessage(ByRef msg As String, Optional ButtonType As MessageBoxButtons = MessageBoxButtons.OK, Optional IconType As MessageBoxIcon = MessageBoxIcon.None, Optional ByRef Sender As Object = Nothing, Optional HelpContextID As Integer = -1, Optional DefaultButton As MessageBoxDefaultButton = MessageBoxDefaultButton.Button1, Optional TitleText As String = Nothing) As DialogResult

        Dim ResultDialog As DialogResult
        Dim CallingForm As Form = SwitchIncomingObjectToForm(Sender)
        If (BatchMode = False) Then
            If String.IsNullOrEmpty(TitleText) Then TitleText = AFTAppName
            ' Resets a wait cursor so the pointer looks normal while the box waits for input.
            Cursor.Current = Cursors.Default
            If HelpContextID = -1 Then
                ResultDialog = MessageBox.Show(CallingForm, msg, TitleText, ButtonType, IconType, DefaultButton)
            Else
                ResultDialog = MessageBox.Show(CallingForm, msg, TitleText, ButtonType, IconType, DefaultButton, CType(0, MessageBoxOptions), HelpFilePath, HelpNavigator.TopicId, CStr(HelpContextID))
            End If

            ShowMessage = ResultDialog

        Else
            BatchErrorArrayString = "  - " & msg
            AddStringToBatchErrorArray(BatchErrorArrayString)
        End If
    End Function

  Friend Function ShowMessage(ByRef msg As System.Text.StringBuilder, ButtonType As MessageBoxButtons, IconType As MessageBoxIcon, Optional ByRef Sender As Object = Nothing, Optional HelpContextID As Integer = -1, Optional DefaultButton As MessageBoxDefaultButton = MessageBoxDefaultButton.Button1, Optional TitleText As String = Nothing) As DialogResult
    Return ShowMessage(msg.ToString(), ButtonType, IconType, Sender, HelpContextID, DefaultButton, TitleText)
  End Function

  ''' <summary>
  ''' Logs the exception through CommonFiles.WriteLog first. It then shows the exception's type and
  ''' message, support instructions and the Logs folder under the application directory. Answering
  ''' Yes replaces the clipboard text with that folder path. In batch mode the text goes to the
  ''' batch error list and the clipboard is left alone.
  ''' </summary>
  Friend Sub ShowMessage(ByRef ex As Exception, Optional ByRef Sender As Object = Nothing, Optional ByVal AdditionalMessage As String = "")
    CommonFiles.WriteLog(ex)
    Dim sb As New System.Text.StringBuilder
    If Not String.IsNullOrEmpty(AdditionalMessage) Then
      sb.AppendLine(AdditionalMessage)
      sb.AppendLine()
    End If
    sb.Append(ex.GetType.FullName.ToString()).Append(": ").AppendLine(ex.Message)
    sb.AppendLine()
    sb.AppendLine("Please contact Contoso Support and include your model file, error log files, and a description of what you were doing leading up to this error.")
    sb.AppendLine()
    sb.Append("The error log files start with """).Append(AppName).AppendLine("Error.""")
    sb.AppendLine()
    sb.AppendLine("The log files can be found here:")
    sb.AppendLine()
    sb.Append(My.Application.Info.DirectoryPath).AppendLine("\Logs")
    sb.AppendLine()
    sb.AppendLine("Would you like to copy this path to your clipboard?")
    If ShowMessage(sb, MessageBoxButtons.YesNo, MessageBoxIcon.Error, Sender) = DialogResult.Yes Then
      My.Computer.Clipboard.Clear()
      My.Computer.Clipboard.SetText(My.Application.Info.DirectoryPath & "\Logs")
    End If
  End Sub


  ''' <summary>
  ''' Picks the owner window. Nothing gives FORMMDI, or Nothing when FORMMDI is unset. A sender
  ''' whose direct base type is UserControl gives its ParentForm, and one whose direct base is Form
  ''' gives the sender itself. Anything else, including a form derived through an intermediate
  ''' class, gives FORMMDI.
  ''' </summary>
  Private Function SwitchIncomingObjectToForm(ByRef Sender As Object) As Form


        Dim Source As Form = Nothing
        Dim SourceType As Type
        If Sender Is Nothing Then
            If Not FORMMDI Is Nothing Then
                Source = FORMMDI
            Else
                Source = Nothing
            End If
        Else
            SourceType = Sender.GetType().BaseType
            If SourceType Is GetType(System.Windows.Forms.UserControl) Then
                Source = Sender.ParentForm
            ElseIf SourceType Is GetType(System.Windows.Forms.Form) Then
                Source = DirectCast(Sender, Form)
            Else
                Source = FORMMDI
            End If
        End If
        Return Source

    End Function

  ''' <summary>
  ''' Sets up the shared open dialog on FORMMDI and shows it, owned by the sender's form; a blank
  ''' InitialDirectory becomes the current directory. FileName is passed by value, so the chosen
  ''' path is read back from FORMMDI.CMDialogOpen. Each call overwrites the settings left by the
  ''' previous one.
  ''' </summary>
  Friend Function DisplayOpenFileDialog(Title As String, Filter As String, DefaultExt As String, FileName As String, Optional ByRef Sender As Object = Nothing, Optional InitialDirectory As String = Nothing) As DialogResult
    Dim Source As Form = SwitchIncomingObjectToForm(Sender)
    Dim ResultDialog As DialogResult

    FORMMDI.CMDialogOpen.Title = Title
    FORMMDI.CMDialogOpen.Filter = Filter
    FORMMDI.CMDialogOpen.DefaultExt = DefaultExt
    FORMMDI.CMDialogOpen.FileName = FileName
    If (String.IsNullOrWhiteSpace(InitialDirectory) = True) Then
      InitialDirectory = System.Environment.CurrentDirectory
    End If
    FORMMDI.CMDialogOpen.InitialDirectory = InitialDirectory
    FORMMDI.CMDialogOpen.FilterIndex = 1
    FORMMDI.CMDialogOpen.ShowReadOnly = False
    FORMMDI.CMDialogOpen.CheckFileExists = True
    FORMMDI.CMDialogOpen.CheckPathExists = True
    ResultDialog = FORMMDI.CMDialogOpen.ShowDialog(Source)
    Return ResultDialog
  End Function
  ''' <summary>
  ''' Save counterpart working on FORMMDI.CMDialogSave. OverwritePrompt decides whether replacing an
  ''' existing file must be confirmed, and the chosen file need not exist.
  ''' </summary>
  Friend Function DisplaySaveFileDialog(Title As String, Filter As String, DefaultExt As String, FileName As String, Optional ByRef Sender As Object = Nothing, Optional InitialDirectory As String = Nothing, Optional OverwritePrompt As Boolean = True) As DialogResult
    Dim Source As Form = SwitchIncomingObjectToForm(Sender)
    Dim ResultDialog As DialogResult

    FORMMDI.CMDialogSave.Title = Title
    FORMMDI.CMDialogSave.Filter = Filter
    FORMMDI.CMDialogSave.DefaultExt = DefaultExt
    FORMMDI.CMDialogSave.FileName = FileName
    If (String.IsNullOrWhiteSpace(InitialDirectory) = True) Then
      InitialDirectory = System.Environment.CurrentDirectory
    End If
    FORMMDI.CMDialogSave.InitialDirectory = InitialDirectory
    FORMMDI.CMDialogSave.FilterIndex = 1
    FORMMDI.CMDialogSave.OverwritePrompt = OverwritePrompt
    FORMMDI.CMDialogSave.CheckPathExists = True
    ResultDialog = FORMMDI.CMDialogSave.ShowDialog(Source)
    Return ResultDialog
  End Function

  Friend Sub CopyArrayDouble_DEAD(ByRef SourceArray() As Double, ByRef TargetArray() As Double, ByRef Size1 As Object, Optional ByRef Size2 As Object = 0, Optional ByRef Size3 As Object = 0)
  End Sub

  Friend Sub CopyArrayLong_DEAD(ByRef SourceArray() As Integer, ByRef TargetArray() As Integer, ByRef Size1 As Object, Optional ByRef Size2 As Object = 0, Optional ByRef Size3 As Object = 0)
  End Sub
  ''' <summary>
  ''' Rows 0 to Rows - 1 are checked when SingleRow is negative; otherwise only SingleRow is.
  ''' ComboHeight is the combo button image height plus two pixels, converted to twips with
  ''' GRAPHICS.GetTwipsPerPixelY so it can be compared with the grid's row heights.
  ''' </summary>
  Friend Sub SetGridCellHeightForComboBox(ByRef Grid1 As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, Optional ByRef SingleRow As Integer = -1)
    ' This function makes sure that all the cells are tall enough to hold the combo and not have the button squash
    '   into the numbers.

    Dim LowestRow As Integer
    Dim HighestRow As Integer
    Dim TempRow As Integer
    Dim ComboHeight As Single
    If (SingleRow < 0) Then
      LowestRow = 0
      HighestRow = Grid1.Rows - 1
    Else
      LowestRow = SingleRow
      HighestRow = SingleRow
    End If
    ComboHeight = CSng(FORMWorkspace.IMG_ComboUp.Height + 2 * GRAPHICS.GetTwipsPerPixelY)
    With Grid1
      For TempRow = LowestRow To HighestRow
        If (.get_RowHeight(TempRow) < ComboHeight) Then
        End If

      Next TempRow
    End With

  End Sub


  ''' <summary>
  ''' Classifies a workspace group. -5 means it has subgroups and -4 that it is empty. -3 means a
  ''' pipe or junction tag no longer resolves, checked only when AllObjectsMustExist is True. -2
  ''' means pipes and junctions are mixed, and 0 means pipes only. A junction-only group returns the
  ''' type all its junctions share, or -1 when types differ, a tag fails to resolve, or MaxJctIndex
  ''' is 0.
  ''' </summary>
  Friend Function GetGroupType(ByRef GroupIndex As Integer, Optional ByRef AllObjectsMustExist As Boolean = True) As Integer
    Dim I As Integer
    Dim JctIndex As Integer
    Dim FirstJctType As Integer
    Dim PipeIndex As Integer
    Dim FirstJctFound As Boolean
    Dim AllExist As Boolean

    If COMPDATA.WkspGroups.Item(GroupIndex).NumSubGroups > 0 Then
      GetGroupType = -5
      Exit Function
    End If

    If COMPDATA.WkspGroups.Item(GroupIndex).NumPipes = 0 And COMPDATA.WkspGroups.Item(GroupIndex).NumJcts = 0 Then
      GetGroupType = -4
      Exit Function
    End If

    If AllObjectsMustExist = True Then
      AllExist = True
      For I = 1 To COMPDATA.WkspGroups.Item(GroupIndex).NumPipes
        ' A lookup result of 0 counts as a missing object, and the first one ends the scan.
        PipeIndex = PipeIndexFromTag(COMPDATA.WkspGroups.Item(GroupIndex).PipeTag(I))
        If PipeIndex = 0 Then
          AllExist = False
          Exit For
        End If
      Next I

      If AllExist = True Then
        For I = 1 To COMPDATA.WkspGroups.Item(GroupIndex).NumJcts
          JctIndex = JctIndexFromTag(COMPDATA.WkspGroups.Item(GroupIndex).JctTag(I))
          If JctIndex = 0 Then
            AllExist = False
            Exit For
          End If
        Next I
      End If

      If AllExist = False Then
        GetGroupType = -3
        Exit Function
      End If

    End If

    If COMPDATA.WkspGroups.Item(GroupIndex).NumPipes > 0 And _
        COMPDATA.WkspGroups.Item(GroupIndex).NumJcts > 0 Then
      GetGroupType = -2

    ElseIf COMPDATA.WkspGroups.Item(GroupIndex).NumPipes > 0 And _
        COMPDATA.WkspGroups.Item(GroupIndex).NumJcts = 0 Then
      GetGroupType = 0

    ElseIf MaxJctIndex = 0 Then
      'If no junctions, then a pipe group with no junction tags was selected.
      GetGroupType = -1

    Else
      ' Preset to -1 so that the early exits on an unresolved tag return -1.
      GetGroupType = -1
      JctIndex = JctIndexFromTag(COMPDATA.WkspGroups.Item(GroupIndex).JctTag(1))
      If JctIndex = 0 Then
        Exit Function
      End If
      FirstJctType = JctObj(JctIndex).JctType
      FirstJctFound = True

      ' Each junction's type is compared with the first, and one mismatch ends the loop: types 3,
      ' 3, 5 give -1, while 3, 3, 3 give 3.
      For I = 2 To COMPDATA.WkspGroups.Item(GroupIndex).NumJcts
        JctIndex = JctIndexFromTag(COMPDATA.WkspGroups.Item(GroupIndex).JctTag(I))
        If JctIndex = 0 Then
          Exit Function
        End If
        If FirstJctType <> JctObj(JctIndex).JctType Then
          FirstJctFound = False
          Exit For
        End If
      Next I

      If FirstJctFound = True Then
        GetGroupType = FirstJctType
      Else
        GetGroupType = -1
      End If
    End If

  End Function

  ''' <summary>
  ''' Maps 1, 2 and 3 to clock formats with hours, then days, then years; any other index returns
  ''' Nothing.
  ''' </summary>
  Friend Function GetNumberFormatTextFromIndex(ByRef Index As Integer) As String

    Select Case Index

      Case 3
        GetNumberFormatTextFromIndex = "y d hh:mm:ss"

      Case 2
        GetNumberFormatTextFromIndex = "d hh:mm:ss"

      Case 1
        GetNumberFormatTextFromIndex = "hh:mm:ss"

    End Select

  End Function
  ''' <summary>
  ''' Builds one line per index from StartIndex to EndIndex, with NumArrays columns (1 to 4) taken
  ''' from Array1 to Array4 and joined by tabs, then replaces the clipboard text. On Error Resume
  ''' Next lets a missing array or bad index skip that value instead of stopping.
  ''' </summary>
  Friend Sub dbgCopyArraysOfSinglesToClipboard(ByRef NumArrays As Integer, ByRef StartIndex As Integer, ByRef EndIndex As Integer, ByRef Array1() As Single, Optional ByRef Array2() As Single = Nothing, Optional ByRef Array3() As Single = Nothing, Optional ByRef Array4() As Single = Nothing)
    On Error Resume Next
    Dim IndexArray As Integer
    Dim Text As String
    For IndexArray = StartIndex To EndIndex
      Text &= ToSTR(Array1(IndexArray))
      If (NumArrays >= 2) Then
        Text &= vbTab
        Text &= ToSTR(Array2(IndexArray))
      End If
      If (NumArrays >= 3) Then
        Text &= vbTab
        Text &= ToSTR(Array3(IndexArray))
      End If
      If (NumArrays >= 4) Then
        Text &= vbTab
        Text &= ToSTR(Array4(IndexArray))
      End If
      Text &= vbCrLf
    Next IndexArray
    With My.Computer.Clipboard
      .Clear()
      .SetText(Text)
    End With
  End Sub
  ''' <summary>
  ''' Rows run from 1 to NumItems and each line ends in CRLF. There is no error trap here, so an
  ''' array that is missing or too short raises an error when NumArrays calls for it.
  ''' </summary>
  Friend Sub AddArrayToClipboard(ByRef NumArrays As Object, ByRef NumItems As Object, ByRef Array1 As Object, ByRef Array2() As Object, ByRef Array3() As Object, ByRef Array4() As Object)
    'This routne is used in conjunction to the sub CBoardCopy() in gMiscMod.
    ' It takes data values in vectors and places each vector in a complete column, then the values in the next
    ' vector into the next column, and puts that in the ClipBoard.

    'Input: NumArrays is the number of arrays to be added to the clipboard.
    '       NumItems is the number of items in each of the arrays.
    '       Array1 is an array of string numbers in String format
    '       Array2 is an array of string numbers in String format
    '       Array3 is an array of string numbers in String format
    '       Array4 is an array of string numbers in String format

    Dim IndexArray As Object
    Dim Text As String
    For IndexArray = 1 To NumItems
      Text &= ToSTR(Array1(IndexArray))
      If (NumArrays >= 2) Then
        Text &= vbTab
        Text &= ToSTR(Array2(IndexArray))
      End If
      If (NumArrays >= 3) Then
        Text &= vbTab
        Text &= ToSTR(Array3(IndexArray))
      End If
      If (NumArrays >= 4) Then
        Text &= vbTab
        Text &= ToSTR(Array4(IndexArray))
      End If
      Text &= vbCrLf
    Next IndexArray
    With My.Computer.Clipboard
      .Clear()
      .SetText(Text)
    End With

  End Sub

  ''' <summary>
  ''' Swaps entries pairwise from both ends through CommonNumbers.SwapIntegers. With ArraySize 5 it
  ''' swaps (1,5) and (2,4) and leaves entry 3; index 0 is never touched.
  ''' </summary>
  Friend Sub ReverseIntegerArray(ByRef Array1() As Integer, ByRef ArraySize As Integer)
    Dim IndexArray As Integer

    'Reverse an array of integers

    For IndexArray = 1 To ArraySize \ 2
      CommonNumbers.SwapIntegers(Array1(IndexArray), Array1(ArraySize - IndexArray + 1))
    Next IndexArray

  End Sub

  Friend Sub CopyArraySingle_DEAD(ByRef SourceArray() As Single, ByRef TargetArray() As Single, ByRef Size1 As Object, Optional ByRef Size2 As Object = 0, Optional ByRef Size3 As Object = 0)

  End Sub
  ''' <summary>
  ''' Fills colorCount colours at full saturation and value, with hue stepping evenly from 240
  ''' (blue) down to 0 (red). E.g. 5 colours give hues 240, 180, 120, 60 and 0: blue, cyan, green,
  ''' yellow and red.
  ''' </summary>
  Friend Function GenerateColorSpectrum(colorCount As Integer) As Color()
    Dim resultArray(colorCount - 1) As Color
    Dim hue As Double = 240
    Dim saturation As Double = 1.0
    Dim value As Double = 1.0
    ' With colorCount 1 this divides by zero and gives infinity, but only the first hue, 240, is
    ' used.
    Dim hueDecrement As Double = hue / (colorCount - 1)
    For i = 0 To colorCount - 1
      resultArray(i) = HSVtoRGB(hue, saturation, value)
      hue -= hueDecrement
      ' Rounding can leave the last hue slightly below 0, which HSVtoRGB would turn into black, so
      ' it is clamped to 0.
      If hue < 0 Then
        hue = 0
      End If
    Next

    Return resultArray
  End Function
  ''' <summary>
  ''' Hue is in degrees; saturation and value run from 0 to 1. hueSector picks the 60-degree sector
  ''' that decides which channels get chroma and which get x. E.g. hue 60 is sector 1 with x =
  ''' chroma, so red and green are both full, giving yellow.
  ''' </summary>
  Friend Function HSVtoRGB(hue As Double, saturation As Double, value As Double) As Color
    'Standard HSV to RGB conversion.
    Dim chroma As Double = value * saturation
    Dim hueSector As Double = hue / 60
    Dim x As Double = chroma * (1 - Abs((hueSector Mod 2) - 1))
    Dim r As Double
    Dim g As Double
    Dim b As Double
    If hueSector >= 0 AndAlso hueSector <= 1 Then
      r = chroma
      g = x
      b = 0
    ElseIf hueSector > 1 AndAlso hueSector <= 2 Then
      r = x
      g = chroma
      b = 0
    ElseIf hueSector > 2 AndAlso hueSector <= 3 Then
      r = 0
      g = chroma
      b = x
    ElseIf hueSector > 3 AndAlso hueSector <= 4 Then
      r = 0
      g = x
      b = chroma
    ElseIf hueSector > 4 AndAlso hueSector <= 5 Then
      r = x
      g = 0
      b = chroma
    ElseIf hueSector > 5 AndAlso hueSector <= 6 Then
      r = chroma
      g = 0
      b = x
    Else
      ' Hues outside 0 to 360 fall here and give a grey at level value - chroma, which is black at
      ' full saturation.
      r = 0
      g = 0
      b = 0
    End If
    Dim m As Double = value - chroma 'This is basically a lightness adjustment
    r += m
    g += m
    b += m

    ' Channels are scaled to 0..255 and, with Option Strict Off, converted to Integer implicitly,
    ' with rounding.
    Return Color.FromArgb(r * 255, g * 255, b * 255)
  End Function
  ''' <summary>
  ''' Maps value's position in valueMinimum..valueMaximum to an index by rounding the fraction times
  ''' the spectrum length, then clamping to the valid range. With 5 colours on 0..10, value 4 gives
  ''' 2, and value 10 gives 5, clamped to 4. An empty range picks CInt(0.5 * length), which is 2 for
  ''' 5 colours because CInt rounds halves to even.
  ''' </summary>
  Friend Function SelectColorFromSpectrum(colorSpectrum() As Color, value As Double, valueMinimum As Double, valueMaximum As Double) As Color
    Dim valueRange As Double = valueMaximum - valueMinimum
    Dim scaleDivision As Integer
    If valueRange = 0.0 Then
      scaleDivision = CInt(0.5 * colorSpectrum.Length)
    Else
      scaleDivision = CInt(((value - valueMinimum) / valueRange) * colorSpectrum.Length)
    End If
    If scaleDivision < 0 Then
      scaleDivision = 0
    ElseIf scaleDivision >= colorSpectrum.Length Then
      scaleDivision = colorSpectrum.Length - 1
    End If
    Return colorSpectrum(scaleDivision)
  End Function

End Module
