' Reads sections of the application's INI file into global settings: general preferences, guide
' colours and the recent-files list. The two keyed readers share one pattern. Each resets its
' values to defaults, opens the file shared for input and finds the section heading with
' LoadHeadingData. It then looks up each key with GetInputLine, overwriting a value only when the
' key returned data. On failure each falls back to defaults and either warns the user or rewrites
' the section. Option Compare Text makes the string comparisons here case-insensitive, including
' the heading and digit tests in the recent-files reader.
Option Compare Text
Option Strict Off
Option Explicit On
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.Utils
Imports DevExpress.Data
Imports ArrowGlobal.Reflection
Imports Arrow.AdminMod
Imports Arrow.DirectionsGuideMod
Imports Arrow.FormsMod
Imports Arrow.GuideMod
Imports Arrow.CommandGuideMod
Imports Arrow.EconomicsGuideMod
Imports Arrow.ArrowGlobal

Partial Module IOFILES


  ''' <summary>
  ''' Fills GeneralPref, plus the global GraphMaxTotalPoints, from the [General Preferences]
  ''' section. LoadSpecifiedItems 0 is a full load that also starts or stops autosave; 1 is a
  ''' partial reload whose defaults come from LoadGeneralPrefDefaults(1).
  ''' </summary>
  Public Sub Read_INI_GeneralPref(Optional ByRef LoadSpecifiedItems As Integer = 0)
    Dim InputLine As String, TempSTR As String
    Dim NumData As Integer
    Dim FNum, Res As Integer
    Dim ErrorNum As Integer
    Dim ErrorMessage, TempStr2 As String
    Dim I, J, CurrentLine, StartLine As Integer

    ' Defaults are applied before reading, so any key absent from the file keeps its default. A
    ' LoadSpecifiedItems value other than 0 or 1 loads no defaults, leaving current values in
    ' place unless the file overwrites them.
    Select Case LoadSpecifiedItems
      Case 0
        LoadGeneralPrefDefaults(0)
      Case 1
        LoadGeneralPrefDefaults(1)
    End Select

    Select Case LoadSpecifiedItems
      Case 0
        LoadGeneralPrefDefaults(0)
      Case 1
        LoadGeneralPrefDefaults(1)
    End Select


    ' This text is what the error dialog shows if the heading lookup fails before anything
    ' replaces it.
    ErrorMessage = "Opening " & INI_FileName

    FNum = FreeFile()
    ' Shared mode lets other code open the same INI file while it is being read here.
    FileOpen(FNum, INI_FileName, OpenMode.Input, , OpenShare.Shared)


    InputLine = "[General Preferences]"

    ' StartLine comes back as 0 when the heading is not found, which is the check just below.
    Call LoadHeadingData(FNum, InputLine, StartLine, False, False)

    If StartLine = 0 Then
      ErrorMessage = "Can't find [General Preferences] heading"
      GoTo LoadError
    End If
    ErrorNum = 0

    InputLine = "AutoSave"
    ' GetInputLine is called with only the key name, and NumData reports whether a value came
    ' back. NumData greater than 0 means TempSTR holds the value for that key.
    Call GetInputLine(InputLine, NumData, TempSTR, ErrorMessage)
    If ErrorNum And NumData = 0 Then GoTo LoadError
    If NumData > 0 Then GeneralPref.AutoSave = CInteger(TempSTR, False)

    InputLine = "AutoSaveTime"
    Call GetInputLine(InputLine, NumData, TempSTR, ErrorMessage)
    If ErrorNum And NumData = 0 Then GoTo LoadError
    If NumData > 0 Then GeneralPref.AutoSaveMinutes = CInteger(TempSTR, False)

    ' Only a full load touches the running autosave timer, so a partial reload leaves autosave as
    ' it was.
    If LoadSpecifiedItems = 0 Then
      If GeneralPref.AutoSave Then
        ' The interval is set before StartAutoSave so the timer starts with the value just read.
        AutoSaveObj.NumMinuesToAutoSave = GeneralPref.AutoSaveMinutes
        AutoSaveObj.StartAutoSave()
      Else
        AutoSaveObj.StopAutoSave()
      End If
    End If


    InputLine = "NumberOfBackups"
    Call GetInputLine(InputLine, NumData, TempSTR, ErrorMessage)
    If ErrorNum And NumData = 0 Then GoTo LoadError
    If NumData > 0 Then GeneralPref.NumBackups = CInteger(TempSTR, False)


    InputLine = "DefaultFolder"
    Call GetInputLine(InputLine, NumData, TempSTR, ErrorMessage)
    If ErrorNum And NumData = 0 Then GoTo LoadError
    If NumData > 0 Then GeneralPref.DefaultFolder = TempSTR.Trim
    ' An empty folder, or one that no longer exists, leaves the process working directory
    ' unchanged.
    If Not EmptyString(GeneralPref.DefaultFolder) Then
      Res = 0
      If System.IO.Directory.Exists(GeneralPref.DefaultFolder) Then
        System.Environment.CurrentDirectory = GeneralPref.DefaultFolder
      End If
    End If


    'Load Files and Directories Last Accessed
    InputLine = "NumDefaultFolders"
    Call GetInputLine(InputLine, NumData, TempSTR, ErrorMessage)
    If ErrorNum And NumData = 0 Then GoTo LoadError
    If NumData > 0 Then GeneralPref.NumDefaultFolders = CInteger(TempSTR, False)
    If GeneralPref.NumDefaultFolders > 0 Then
      ' ReDim to the count gives slots 0..count and only 1..count are filled. For example, a count
      ' of 3 allocates 4 slots and reads DefaultFolders1 to DefaultFolders3. Without Preserve the
      ' array starts empty, so an entry whose key is missing stays Nothing.
      ReDim GeneralPref.DefaultFolders(GeneralPref.NumDefaultFolders)
    Else
      GeneralPref.DefaultFolders = Nothing
    End If

    ' With a count of 0 or less the array is Nothing and this loop does not run.
    For I = 1 To GeneralPref.NumDefaultFolders
      InputLine = "DefaultFolders" & ToSTR(I)
      Call GetInputLine(InputLine, NumData, TempSTR, ErrorMessage)
      If ErrorNum And NumData = 0 Then GoTo LoadError
      If NumData > 0 Then GeneralPref.DefaultFolders(I) = TempSTR
    Next I


    InputLine = "SaveLastScenario"
    Call GetInputLine(InputLine, NumData, TempSTR, ErrorMessage)
    If ErrorNum And NumData = 0 Then GoTo LoadError
    If NumData > 0 Then GeneralPref.SaveLastScenario = CInteger(TempSTR, False)
    ' At ComplexityLevel 100 or above, both scenario-opening options are forced off whatever the
    ' file says.
    If ComplexityLevel >= 100 Then
      GeneralPref.SaveLastScenario = 0
    End If

    InputLine = "PromptForScenario"
    Call GetInputLine(InputLine, NumData, TempSTR, ErrorMessage)
    If ErrorNum And NumData = 0 Then GoTo LoadError
    If NumData > 0 Then GeneralPref.PromptWhenOpening = CInteger(TempSTR, False)
    If ComplexityLevel >= 100 Then
      GeneralPref.PromptWhenOpening = 0
    End If

    InputLine = "NumDatabases"
    Call GetInputLine(InputLine, NumData, TempSTR, ErrorMessage)
    If ErrorNum And NumData = 0 Then GoTo LoadError
    If NumData > 0 Then GeneralPref.NumDatabaseLocations = CInteger(TempSTR, False)
    If GeneralPref.NumDatabaseLocations > 0 Then
      ReDim GeneralPref.DatabaseLocations(GeneralPref.NumDatabaseLocations)
    Else
      GeneralPref.DatabaseLocations = Nothing
    End If

    ' The array is indexed the same way as DefaultFolders: the Database1..DatabaseN keys fill
    ' slots 1..N, and slot 0 is unused.
    For I = 1 To GeneralPref.NumDatabaseLocations
      InputLine = "Database" & ToSTR(I)
      Call GetInputLine(InputLine, NumData, TempSTR, ErrorMessage)
      If ErrorNum And NumData = 0 Then GoTo LoadError
      If NumData > 0 Then GeneralPref.DatabaseLocations(I) = TempSTR
    Next I


    InputLine = "NumBackupLocations"
    Call GetInputLine(InputLine, NumData, TempSTR, ErrorMessage)
    If ErrorNum And NumData = 0 Then GoTo LoadError
    If NumData > 0 Then GeneralPref.NumBackupLocations = CInteger(TempSTR, False)
    If GeneralPref.NumBackupLocations > 0 Then
      ReDim GeneralPref.BackupLocations(GeneralPref.NumBackupLocations)
    Else
      GeneralPref.BackupLocations = Nothing
    End If
    For I = 1 To GeneralPref.NumBackupLocations
      InputLine = "BackupLocation" & ToSTR(I)
      Call GetInputLine(InputLine, NumData, TempSTR, ErrorMessage)
      If ErrorNum And NumData = 0 Then GoTo LoadError
      If NumData > 0 Then GeneralPref.BackupLocations(I) = TempSTR
    Next I

    InputLine = "TipAtStartUp"
    Call GetInputLine(InputLine, NumData, TempSTR, ErrorMessage)
    If ErrorNum And NumData = 0 Then GoTo LoadError
    If NumData > 0 Then GeneralPref.ShowTipAtStartup = CInteger(TempSTR, False)

    InputLine = "NextTip"
    Call GetInputLine(InputLine, NumData, TempSTR, ErrorMessage)
    If ErrorNum And NumData = 0 Then GoTo LoadError
    If NumData > 0 Then GeneralPref.NextTip = CInteger(TempSTR, False)


    InputLine = "MaxDataPointsInTables"
    Call GetInputLine(InputLine, NumData, TempSTR, ErrorMessage)
    If ErrorNum And NumData = 0 Then GoTo LoadError
    If NumData > 0 Then GeneralPref.MaxDataPointsInTables = CInteger(TempSTR, False)
    ' A missing, zero or negative value falls back to 50 so tables always have a positive limit.
    If GeneralPref.MaxDataPointsInTables <= 0 Then
      GeneralPref.MaxDataPointsInTables = 50
    End If

    InputLine = "ConfirmClear"
    Call GetInputLine(InputLine, NumData, TempSTR, ErrorMessage)
    If ErrorNum And NumData = 0 Then GoTo LoadError
    If NumData > 0 Then GeneralPref.ConfirmClearOutput = CInteger(TempSTR, False)

    InputLine = "Highlight"
    Call GetInputLine(InputLine, NumData, TempSTR, ErrorMessage)
    If ErrorNum And NumData = 0 Then GoTo LoadError
    If NumData > 0 Then GeneralPref.HighlightRequired = CBoolean(TempSTR)


    InputLine = "HighlightColor"
    Call GetInputLine(InputLine, NumData, TempSTR, ErrorMessage)
    If ErrorNum And NumData = 0 Then GoTo LoadError
    ' The stored integer is an OLE colour, which FromOle reads in blue-green-red order, so 255
    ' gives pure red.
    If NumData > 0 Then GeneralPref.HighlightColor = ColorTranslator.FromOle(CInteger(TempSTR, False))


    InputLine = "Extrapolate"
    Call GetInputLine(InputLine, NumData, TempSTR, ErrorMessage)
    If ErrorNum And NumData = 0 Then GoTo LoadError
    If NumData > 0 Then GeneralPref.ExtrapolateData = CInteger(TempSTR, False)

    InputLine = "NumFlashes"
    Call GetInputLine(InputLine, NumData, TempSTR, ErrorMessage)
    If ErrorNum And NumData = 0 Then GoTo LoadError
    If NumData > 0 Then GeneralPref.NumFlashes = CInteger(TempSTR, False)

    InputLine = "ShowStartupWindow"
    Call GetInputLine(InputLine, NumData, TempSTR, ErrorMessage)
    If ErrorNum And NumData = 0 Then GoTo LoadError
    If NumData > 0 Then GeneralPref.ShowStartUpWindow = CBoolean(TempSTR)

    InputLine = "ActivateModulesStartup"
    Call GetInputLine(InputLine, NumData, TempSTR, ErrorMessage)
    If ErrorNum And NumData = 0 Then GoTo LoadError
    If NumData > 0 Then GeneralPref.ShowActivateModulesStartup = CBoolean(TempSTR)

    InputLine = "ShowOrthoTips"
    Call GetInputLine(InputLine, NumData, TempSTR, ErrorMessage)
    If ErrorNum And NumData = 0 Then GoTo LoadError
    If NumData > 0 Then GeneralPref.ShowOrthoTips = CBoolean(TempSTR)

    InputLine = "GraphAnimationFilePreference"
    Call GetInputLine(InputLine, NumData, TempSTR, ErrorMessage)
    If ErrorNum And NumData = 0 Then GoTo LoadError
    If NumData > 0 Then GeneralPref.GraphAnimationFilePreference = TempSTR

    InputLine = "LockAfterRun"
    Call GetInputLine(InputLine, NumData, TempSTR, ErrorMessage)
    If ErrorNum And NumData = 0 Then GoTo LoadError
    If NumData > 0 Then GeneralPref.LockAfterRun = CBoolean(TempSTR)

    InputLine = "ScenarioCompareShowAllObjs"
    Call GetInputLine(InputLine, NumData, TempSTR, ErrorMessage)
    If ErrorNum And NumData = 0 Then GoTo LoadError
    If NumData > 0 Then GeneralPref.ScenCompareShowAllObjs = CBoolean(TempSTR)

    InputLine = "ScenarioCompareShowAllParams"
    Call GetInputLine(InputLine, NumData, TempSTR, ErrorMessage)
    If ErrorNum And NumData = 0 Then GoTo LoadError
    If NumData > 0 Then GeneralPref.ScenCompareShowAllParams = CBoolean(TempSTR)

    InputLine = "ScenarioCompareColorDifferences"
    Call GetInputLine(InputLine, NumData, TempSTR, ErrorMessage)
    If ErrorNum And NumData = 0 Then GoTo LoadError
    If NumData > 0 Then GeneralPref.ScenCompareColorDifferences = CBoolean(TempSTR)

    InputLine = "GraphMaxTotalPoints"
    Call GetInputLine(InputLine, NumData, TempSTR, ErrorMessage)
    If ErrorNum And NumData = 0 Then GoTo LoadError
    If NumData > 0 Then
      ' Convert.ToInt32 throws on non-numeric text, and this method has no handler to catch it.
      J = System.Convert.ToInt32(TempSTR)
      ' Values below 10000 are replaced by 500000, not raised to 10000, and values above 1000000
      ' are capped. So 5000 becomes 500000, 2000000 becomes 1000000 and 250000 is kept.
      If J < 10000 Then
        GraphMaxTotalPoints = 500000
      ElseIf J > 1000000 Then
        GraphMaxTotalPoints = 1000000
      Else
        GraphMaxTotalPoints = J
      End If
    End If

    ' On success the file is closed here and the error block below is skipped.
    FileClose(FNum)
    Exit Sub

' Reached when the section heading is missing.
LoadError:
    'Data in INI file is incomplete or changed
    If Not EOF(FNum) Then
      ' If the file was not read to its end, defaults are applied as a full load whatever
      ' LoadSpecifiedItems was, and the user is told. ErrorMessage is appended to the dialog text.
      Call LoadGeneralPrefDefaults(0)
      TempStr2 = "Error reading " & INI_FileName & " General Preferences. "
      TempStr2 = TempStr2 & AppName & " default preferences were used."
      If Not String.IsNullOrEmpty(ErrorMessage) Then TempStr2 =
        TempStr2 & vbNewLine & ErrorMessage
      Call ShowMessage(TempStr2, MessageBoxButtons.OK, MessageBoxIcon.Error, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
      FileClose(FNum)
    Else
      ' At end of file, defaults for the requested mode are applied without a message and the
      ' section is written back out.
      Select Case LoadSpecifiedItems
        Case 0
          LoadGeneralPrefDefaults(0)
        Case 1
          LoadGeneralPrefDefaults(1)
      End Select
      ' The input handle is closed before Write_INI_GeneralPref, so the file is no longer held
      ' open for reading when it is rewritten.
      FileClose(FNum)
      Write_INI_GeneralPref()
    End If

  End Sub

  ''' <summary>
  ''' Fills GuideSettings from the [Guide Settings] section. Only LoadSpecifiedItems 0 resets to
  ''' defaults first; any other value keeps current settings for keys the file lacks.
  ''' </summary>
  Public Sub Read_INI_GuideSettings(Optional ByRef LoadSpecifiedItems As Integer = 0)
    Dim InputLine As String, TempSTR As String
    Dim NumData As Integer
    Dim FNum, Res As Integer
    Dim ErrorNum As Integer
    Dim ErrorMessage, TempStr2 As String
    Dim I As Integer, StartLine As Integer
    Select Case LoadSpecifiedItems
      Case 0
        LoadGuideSettingsDefaults(0)
    End Select

    ErrorMessage = "Opening " & INI_FileName

    FNum = FreeFile()
    FileOpen(FNum, INI_FileName, OpenMode.Input, , OpenShare.Shared)


    InputLine = "[Guide Settings]"

    Call LoadHeadingData(FNum, InputLine, StartLine, False, False)

    ' A missing heading sends control to the same fallback used by the general-preferences reader.
    If StartLine = 0 Then
      ErrorMessage = "Can't find [Guide Settings] heading"
      GoTo LoadError
    End If
    ErrorNum = 0
    InputLine = "AutoShowGraphGuide"
    Call GetInputLine(InputLine, NumData, TempSTR, ErrorMessage)
    If ErrorNum And NumData = 0 Then GoTo LoadError
    If NumData > 0 Then GuideSettings.AutoShowGraphGuide = CBoolean(TempSTR)

    InputLine = "DirectionBubbleBackColor"
    Call GetInputLine(InputLine, NumData, TempSTR, ErrorMessage)
    If ErrorNum And NumData = 0 Then GoTo LoadError
    ' Each guide colour is stored as an OLE colour integer and converted with FromOle, in the same
    ' way as HighlightColor.
    If NumData > 0 Then GuideSettings.DirectionBubbleBackColor = ColorTranslator.FromOle(CInteger(TempSTR, False))

    InputLine = "DirectionBubbleTextColor"
    Call GetInputLine(InputLine, NumData, TempSTR, ErrorMessage)
    If ErrorNum And NumData = 0 Then GoTo LoadError
    If NumData > 0 Then GuideSettings.DirectionBubbleTextColor = ColorTranslator.FromOle(CInteger(TempSTR, False))

    InputLine = "DirectionBubbleArrowColor"
    Call GetInputLine(InputLine, NumData, TempSTR, ErrorMessage)
    If ErrorNum And NumData = 0 Then GoTo LoadError
    If NumData > 0 Then GuideSettings.DirectionBubbleArrowColor = ColorTranslator.FromOle(CInteger(TempSTR, False))

    InputLine = "GuideFirstLevelTileBackColor"
    Call GetInputLine(InputLine, NumData, TempSTR, ErrorMessage)
    If ErrorNum And NumData = 0 Then GoTo LoadError
    If NumData > 0 Then GuideSettings.GuideFirstLevelTileBackColor = ColorTranslator.FromOle(CInteger(TempSTR, False))

    InputLine = "GuideSecondLevelTileBackColor"
    Call GetInputLine(InputLine, NumData, TempSTR, ErrorMessage)
    If ErrorNum And NumData = 0 Then GoTo LoadError
    If NumData > 0 Then GuideSettings.GuideSecondLevelTileBackColor = ColorTranslator.FromOle(CInteger(TempSTR, False))

    InputLine = "GuideThridLevelTileBackColor"
    Call GetInputLine(InputLine, NumData, TempSTR, ErrorMessage)
    If ErrorNum And NumData = 0 Then GoTo LoadError
    If NumData > 0 Then GuideSettings.GuideThridLevelTileBackColor = ColorTranslator.FromOle(CInteger(TempSTR, False))

    FileClose(FNum)
    Exit Sub

LoadError:
    'Data in INI file is incomplete or changed
    If Not EOF(FNum) Then
      ' Unlike the initial reset, both fallback branches apply the full defaults regardless of
      ' LoadSpecifiedItems.
      Call LoadGuideSettingsDefaults(0)
      TempStr2 = "Error reading " & INI_FileName & " Guide Settings. "
      TempStr2 = TempStr2 & AppName & " default preferences were used."
      If Not String.IsNullOrEmpty(ErrorMessage) Then TempStr2 =
        TempStr2 & vbNewLine & ErrorMessage
      Call ShowMessage(TempStr2, MessageBoxButtons.OK, MessageBoxIcon.Error, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
      FileClose(FNum)
    Else
      ' At end of file no message is shown. The file is closed, then the guide section is written
      ' with the default values.
      Call LoadGuideSettingsDefaults(0)
      FileClose(FNum)
      Call Write_INI_GuideSettings()
    End If

  End Sub
  Friend Sub Read_INI_ForceSets()

  End Sub

  ''' <summary>
  ''' Reads up to four recent-file paths from the [Last Files] section into LastFile(1..4), then
  ''' refreshes the menus.
  ''' </summary>
  Public Sub Read_INI_LastFiles()

    Dim FNum As Integer
    Dim Res As Integer
    Dim Line As String
    FNum = FreeFile()
    'LAST FILES
    FileOpen(FNum, INI_FileName, OpenMode.Input, , OpenShare.Shared)
    Line = ""
    ' The heading line is compared untrimmed, so surrounding spaces prevent a match. Letter case
    ' does not matter because of Option Compare Text.
    Do While (Line <> "[Last Files]") And Not EOF(FNum)
      Line = LineInput(FNum)
    Loop
    ' If the heading is missing, or is the last line of the file, EOF is true and no entries are
    ' read.
    If Not EOF(FNum) Then
      Line = LineInput(FNum)
      Line = Line.Trim
      ' Entries look like "1=path". The first character must be the slot digit and Substring(2)
      ' drops the digit and the separator, so "1=C:\a.dat" stores "C:\a.dat". Each match reads the
      ' next line for the following test.
      If Line.Length >= 2 AndAlso Line.Substring(0, 1) = "1" Then
        Line = Line.Substring(2)
        LastFile(1) = Line
        Line = LineInput(FNum)
        Line = Line.Trim
      End If
      ' Entries must appear in ascending order. If the line after the heading is "2=...", slot 1
      ' is skipped and slot 2 still matches. A "1" line that comes after "2" is never tested
      ' against slot 1.
      If Line.Length >= 2 AndAlso Line.Substring(0, 1) = "2" Then
        Line = Line.Substring(2)
        LastFile(2) = Line
        Line = LineInput(FNum)
        Line = Line.Trim
      End If
      If Line.Length >= 2 AndAlso Line.Substring(0, 1) = "3" Then
        Line = Line.Substring(2)
        LastFile(3) = Line
        Line = LineInput(FNum)
        Line = Line.Trim
      End If
      If Line.Length >= 2 AndAlso Line.Substring(0, 1) = "4" Then
        Line = Line.Substring(2)
        LastFile(4) = Line
        Line = LineInput(FNum)
        Line = Line.Trim
      End If
    End If
    FileClose(FNum)
    ' The menus are refreshed even when no entries were found, so they show whatever LastFile
    ' already held.
    Update_LastFileOnMenus()
  End Sub


End Module
