' Reads preference settings from the INI file named by INI_FileName and stores them in shared
' module state such as COMPDATA.ParameterData, the language object, database connections and
' feature flags. Most section readers get a handle from FreeFile, open the file, move to a
' bracketed heading with LoadHeadingData, then fetch keyed values with GetInputLine and convert
' them through CommonNumbers. ParamPrefRead and FittingAndLossesFavoriteRead open no file
' themselves and read only through GetInputLine. Option Compare Text makes every string comparison
' in this file case-insensitive, including the heading and key-prefix tests.
Option Compare Text

Imports System.Data.OleDb
Imports System.IO
Imports EGIS.ShapeFileLib
Imports DevExpress.XtraCharts
Imports DevExpress.Spreadsheet

Partial Module IOFILES

#Region "READING PARAMPREF.INI TO ESTABLISH DEFAULTS FOR NEW PROBLEM INITIALIZATION"

    ''' <summary>
    ''' Each key follows the same pattern: look it up, stop early if it is missing and AllRequired
    ''' is set, otherwise convert and store it. A missing optional key leaves the existing
    ''' ParameterData value unchanged.
    ''' </summary>
    Public Sub ParamPrefRead(ByRef AllRequired As Integer, ByRef ErrLocation As String)
        'Return ErrLocation="" for no errors found while reading PARAMPREF.INI
        Dim KeyName As String
        Dim Found As Integer
        Dim LineValue As String = ""
        ErrLocation = ""

        ' These two are set unconditionally because no key in this routine supplies them.
        COMPDATA.ParameterData.PressureType = 1  'initialize for PressurePref
        COMPDATA.ParameterData.FlowType = 1      'initialize for FlowPref

        'POWER AND EFFICIENCY 
        KeyName = "Power/Efficiency"
        READMOD.GetInputLine(KeyName, Found, LineValue, ErrLocation)
        ' Because = binds tighter than And, this evaluates as AllRequired And (Found = 0). With
        ' AllRequired = 1 and Found = 0 it becomes 1 And -1 = 1, which is true, so the routine
        ' exits. With Found > 0 the comparison is 0 and the test fails. Whatever ErrLocation
        ' GetInputLine produced is left for the caller.
        If AllRequired And Found = 0 Then
            'ERROR attempting to read primary model
            Exit Sub
        ElseIf Found > 0 Then
            COMPDATA.ParameterData.PowerEffType = CommonNumbers.CInteger(LineValue, False)
        End If
        'PUMP LOSS MODEL
        KeyName = "Loss Model"
        READMOD.GetInputLine(KeyName, Found, LineValue, ErrLocation)
        If AllRequired And Found = 0 Then
            Exit Sub
        ElseIf Found > 0 Then
            COMPDATA.ParameterData.LossType = CommonNumbers.CInteger(LineValue, False)
        End If
        'elevation SPECIFIED?
        KeyName = "Elevation Specified"
        READMOD.GetInputLine(KeyName, Found, LineValue, ErrLocation)
        If AllRequired And Found = 0 Then
            Exit Sub
        ElseIf Found > 0 Then
            COMPDATA.ParameterData.ElevationSpecified = CommonNumbers.CInteger(LineValue, False)
        End If
        ' Normalizes a Boolean-style True (-1) to 1, so ElevationSpecified holds 1 rather than -1
        ' when the flag is on.
        If COMPDATA.ParameterData.ElevationSpecified = -1 Then COMPDATA.ParameterData.ElevationSpecified = 1
        'DEFAULT ELEVATION IFF FixMach==0
        KeyName = "Default Elevation"
        READMOD.GetInputLine(KeyName, Found, LineValue, ErrLocation)
        If AllRequired And Found = 0 Then
            Exit Sub
        ElseIf Found > 0 Then
            ' The key name is preset so that a non-empty ErrLocation after the split identifies
            ' this entry. Reading continues only if SplitValueAndUnits leaves ErrLocation empty.
            ErrLocation = "Default Elevation"
            'split default elevation into number and L unit
            READMOD.SplitValueAndUnits(LineValue, COMPDATA.ParameterData.DefaultElevation, COMPDATA.ParameterData.DefaultElevationUnits, ErrLocation)
            If Not String.IsNullOrEmpty(ErrLocation) Then Exit Sub
        End If
        'TANK DEFAULT USE ELEVATION
        KeyName = "TankUseElev"
        READMOD.GetInputLine(KeyName, Found, LineValue, ErrLocation)
        If AllRequired And Found = 0 Then
            Exit Sub
        ElseIf Found > 0 Then
            COMPDATA.ParameterData.TankDefaultUseElevation = CommonNumbers.CBoolean(LineValue)
        End If
        'VALVE DEFAULT ALWAYS CONTROL
        KeyName = "Always Control"
        READMOD.GetInputLine(KeyName, Found, LineValue, ErrLocation)
        If AllRequired And Found = 0 Then
            Exit Sub
        ElseIf Found > 0 Then
            COMPDATA.ParameterData.ControlValveDefaultAlwaysControl = CommonNumbers.CBoolean(LineValue)
        End If
        'PIPE DESIGN FACTOR
        KeyName = "PipeDesign"
        READMOD.GetInputLine(KeyName, Found, LineValue, ErrLocation)
        If AllRequired And Found = 0 Then
            Exit Sub
        ElseIf Found > 0 Then
            ' The four design factors that follow all use the same CSingle conversion.
            COMPDATA.ParameterData.DesignFactorPipe = CommonNumbers.CSingle(LineValue, True, False)
        End If
        'Pipe Losses Design Factor
        KeyName = "PipeDesignLosses"
        READMOD.GetInputLine(KeyName, Found, LineValue, ErrLocation)
        If AllRequired And Found = 0 Then
            Exit Sub
        ElseIf Found > 0 Then
            COMPDATA.ParameterData.DesignFactorPipeLosses = CommonNumbers.CSingle(LineValue, True, False)
        End If
        'Pipe Heat Transfer Design Factor
        KeyName = "PipeDesignHeatTransfer"
        READMOD.GetInputLine(KeyName, Found, LineValue, ErrLocation)
        If AllRequired And Found = 0 Then
            Exit Sub
        ElseIf Found > 0 Then
            COMPDATA.ParameterData.DesignFactorHeatTransfer = CommonNumbers.CSingle(LineValue, True, False)
        End If
        'JUNCTION DESIGN FACTOR
        KeyName = "JctDesign"
        READMOD.GetInputLine(KeyName, Found, LineValue, ErrLocation)
        If AllRequired And Found = 0 Then
            Exit Sub
        ElseIf Found > 0 Then
            COMPDATA.ParameterData.DesignFactorJct = CommonNumbers.CSingle(LineValue, True, False)
        End If
        'PUMP DESIGN FACTOR
        KeyName = "PumpDesign"
        READMOD.GetInputLine(KeyName, Found, LineValue, ErrLocation)
        If AllRequired And Found = 0 Then
            Exit Sub
        ElseIf Found > 0 Then
            COMPDATA.ParameterData.DesignFactorPump = CommonNumbers.CSingle(LineValue, True, False)
        End If
        'default to diameters and k data from last pipe
        KeyName = "UseLastPipe"
        READMOD.GetInputLine(KeyName, Found, LineValue, ErrLocation)
        If AllRequired And Found = 0 Then
            Exit Sub
        ElseIf Found > 0 Then
            COMPDATA.ParameterData.UseLastPipeAsDefault = CommonNumbers.CInteger(LineValue, False)
        End If

        'READ DEFAULT MATERIAL
        KeyName = "DefaultMaterial"
        READMOD.GetInputLine(KeyName, Found, LineValue, ErrLocation)
        If AllRequired And Found = 0 Then
            Exit Sub
        ElseIf Found > 0 Then
            ' The material name is stored as trimmed text without any numeric conversion.
            COMPDATA.ParameterData.DefaultMaterial = LineValue.Trim
        End If
        ' With AllRequired = 0, any message left over from optional lookups is cleared. A missing
        ' key is then not reported as an error.
        If Not AllRequired Then ErrLocation = ""
    End Sub

    ''' <summary>
    ''' Loads the favourite-fitting selections for each additional-loss category. Categories come
    ''' from COMPDATA.AddLossMgr, and each category parses its own favourite string.
    ''' </summary>
    Public Sub FittingAndLossesFavoriteRead(ByRef AllRequired As Integer, ByRef ErrLocation As String)
        'Return ErrLocation="" for no errors found while reading PARAMPREF.INI

        ErrLocation = ""

        ' Iterates the enum by value from addlossCatElbow through addlossCatUserDefined, so every
        ' category in that numeric range is visited. If a required category is missing, the sub
        ' exits and later categories are left untouched.
        For SelElementsByBlocks As CAddLoss.addlossCatEnum = CAddLoss.addlossCatEnum.addlossCatElbow To CAddLoss.addlossCatEnum.addlossCatUserDefined 'loop through each block of fittings
            Dim KeyName As String, LineValue As String
            Dim Found As Integer

            ' The INI key for a category is its text from GetAddLossCatText with index 0.
            KeyName = COMPDATA.AddLossMgr.GetAddLossCatText(SelElementsByBlocks, 0)
            'select elements based on favorites
            READMOD.GetInputLine(KeyName, Found, LineValue, ErrLocation)
            If AllRequired And Found = 0 Then
                Exit Sub
            ElseIf Found > 0 Then
                COMPDATA.AddLossMgr.AddLossCategory(SelElementsByBlocks).ParseFavoriteString(LineValue)
            End If
        Next

        If Not AllRequired Then ErrLocation = ""
    End Sub


#End Region

#Region "READING TclPref.INI TO ESTABLISH DEFAULTS"
    ''' <summary>
    ''' Chooses between database connections read from the file and the built-in static set.
    ''' </summary>
    Public Sub Read_INI_Database()

        Dim Location As String 'msg used for error reporting
        Location = "Opening " & INI_FileName
        Dim INIFile As Integer
        INIFile = FreeFile()
        FileOpen(INIFile, INI_FileName, OpenMode.Input, , OpenShare.Shared)

        'READ IN DATABASE CONNECTIONS
        Location = "Reading Database Connections"
        Dim Found As Integer
        Dim AllRequired1 As Integer
        Dim PipeMat As Integer
        ' A file that has this heading is treated as the INI-configured version. Without the
        ' heading, the static databases are used instead.
        Dim KeyName As String = "[DATABASE CONNECTIONS]"
        Found = 0
        Dim AllRequired As Boolean = False
        Dim CaseSensitive As Boolean = False
        READMOD.LoadHeadingData(INIFile, KeyName, Found, AllRequired, CaseSensitive)
        AllRequired1 = 0 : PipeMat = 0

        If Found > 0 Then 'INI file version
            ' DBConnectRead receives Location by name, and any non-empty text it leaves is shown
            ' through Dialog.DispErrMsg.
            DBConnectRead(AllRequired1, Location)
            If Not String.IsNullOrEmpty(Location) Then Dialog.DispErrMsg(Location)
        Else
            CUSTOM.SetStaticDatabases()
            ' The fallback passes PipeMat = 0 to the pipe-material connection setup.
            SetPipeMaterialDBConnect(PipeMat)
        End If

        FileClose(INIFile)
    End Sub

    ''' <summary>
    ''' Loads the preference sections in sequence. Each Read_INI_* section reader named here handles
    ''' its own section.
    ''' </summary>
    Public Sub Read_INI_File(ByVal SourceType As Integer)

        'Open TCLPrefs
        Dim Location As String 'msg used for error reporting
        Dim INIFile As Integer
        INIFile = FreeFile()
        ' Opening and immediately closing the file makes FileOpen raise an exception here if the
        ' file cannot be opened, before any section reader runs.
        FileOpen(INIFile, INI_FileName, OpenMode.Input, , OpenShare.Shared)
        FileClose(INIFile)

        'READ IN PREFERENCES FROM TclPref.INI if it exists; otherwise use defaults
        Read_INI_UnitPref(SourceType)
        '
        Read_INI_MDPref(SourceType)
        'READ IN TOOLBOX PREFERENCES
        Read_INI_ToolboxPref(SourceType)

        Read_INI_ParameterPref(SourceType)
        Read_INI_WorkspacePref(SourceType)
        Read_INI_GraphPrefences(SourceType)
        '
        Read_INI_PrintPageConfig()
        '
        If EnableHPTFeatures Then
            ' Auto-vary control preferences are loaded only when EnableHPTFeatures is set.
            Read_INI_AutoVaryControls()
        End If
        '
        'SIZING PREFERENCES SECTION
        SizingPrefs.Read_INI()


        'SYNC HIGHLIGHT PREFERENCE WITH VIEW SETTING
        If FORMMenus.tb_Options_Highlight.Checked <> COMPDATA.ParameterData.Highlight Then
            ' Runs only when the toolbar highlight button's checked state differs from the loaded
            ' Highlight preference.
            FORMMDI.MNU_OptionsHighlight(False)
            FORMMDI.MNU_OptionsHighlight(False)
        End If

        FileClose(INIFile)
    End Sub

    ''' <summary>
    ''' Reads the application-level sections (recent files, fluids, language, general, guide,
    ''' advanced and visual style) rather than the per-problem preferences. It uses the same
    ''' open-and-close check first.
    ''' </summary>
    Friend Sub ReadApplicationInitializationFile()
        Dim INIFile As Integer
        INIFile = FreeFile()
        FileOpen(INIFile, INI_FileName, OpenMode.Input, , OpenShare.Shared)
        FileClose(INIFile)

        Read_INI_LastFiles()
        Read_INI_RecentFluids()

        Read_INI_Primary()
        Read_INI_Language()
        Dim AllRequired As Integer = 0
        Read_INI_GeneralPref(AllRequired)
        Read_INI_PrintPageConfig()
        '
        AllRequired = 0
        ' AllRequired is set back to 0 before being handed to the guide-settings reader.
        Read_INI_GuideSettings(AllRequired)

        Read_INI_AdvancedFeatures()

        Read_INI_VisualStyle()

        FileClose(INIFile)

    End Sub

    Public Sub Read_INI_HighlightPref_DEAD()
    End Sub

    ''' <summary>
    ''' Returns the text after the AnnotDef key on the line directly below the [Annotation Defaults]
    ''' heading, or an empty string if the scan reaches end of file.
    ''' </summary>
    Friend Function Read_INI_AnnotDefault() As String
        Dim tempstr As String
        Dim str As String

        Dim INIFile As Integer
        INIFile = FreeFile()
        FileOpen(INIFile, INI_FileName, OpenMode.Input, , OpenShare.Shared)


        tempstr = ""
        ' Lines are compared untrimmed against the heading, so a line with leading or trailing
        ' spaces does not match. If the heading is the last line, EOF is already true and the
        ' function returns "".
        Do Until tempstr = "[Annotation Defaults]" Or EOF(INIFile)
            tempstr = LineInput(INIFile)
        Loop

        If EOF(INIFile) Then
            str = ""
        Else
            ' Only the single line after the heading is examined; later lines in the section are
            ' not searched.
            tempstr = LineInput(INIFile) 'annotdef=xxx
            tempstr = tempstr.Trim
            If Left(tempstr, 8) = "AnnotDef" Then
                'seperate an annotation ID from DEF#SET_DESC
                tempstr = tempstr.Substring(9)
                str = tempstr.Trim
                FileClose(INIFile)
                Return str
            End If

        End If
        FileClose(INIFile)
        Return str
    End Function

    ''' <summary>
    ''' Each flag is reset to its default just before its own lookup, so a key missing from the
    ''' section leaves that default in place.
    ''' </summary>
    Public Sub Read_INI_AdvancedFeatures()
        Dim Location As String 'msg used for error reporting
        Dim Found As Long
        Dim KeyName As String
        Dim INIFile As Integer
        Dim LineValue As String

        ' This flag is reset before the heading search. The other flags are reset only inside the
        ' Found branch, so when the section is absent they keep their current values.
        SpecialValveCurve = False
        Location = "Opening " & INI_FileName
        INIFile = FreeFile()
        FileOpen(INIFile, INI_FileName, OpenMode.Input)

        Dim AllRequired As Boolean = False
        Dim CaseSensitive As Boolean = False
        KeyName = "[Advanced Features]"
        LoadHeadingData(INIFile, KeyName, Found, AllRequired, CaseSensitive)
        If Found > 0 Then
            KeyName = "SpecialValveCurve"
            GetInputLine(KeyName, Found, LineValue, Location)
            If Found > 0 Then SpecialValveCurve = CommonNumbers.CBoolean(LineValue)


            PipeStaticPressureBoundaryAvailable = False
            KeyName = "StaticPressure"
            GetInputLine(KeyName, Found, LineValue, Location)
            If Found > 0 Then PipeStaticPressureBoundaryAvailable = CommonNumbers.CBoolean(LineValue)

            NusseltCorrelation = 0
            KeyName = "NusseltCorrelation"
            GetInputLine(KeyName, Found, LineValue, Location)
            If Found > 0 Then NusseltCorrelation = CommonNumbers.CInteger(LineValue, False)

            UseFilmReynolds = False
            KeyName = "UseFilmReynolds"
            GetInputLine(KeyName, Found, LineValue, Location)
            If Found > 0 Then UseFilmReynolds = CommonNumbers.CBoolean(LineValue)

            UseAlternateSmoothFriction = False
            KeyName = "UseAlternateSmoothFriction"
            GetInputLine(KeyName, Found, LineValue, Location)
            If Found > 0 Then UseAlternateSmoothFriction = CommonNumbers.CBoolean(LineValue)

            UseAltMomentumMixing = False
            KeyName = "UseAlternateMomentumMixing"
            GetInputLine(KeyName, Found, LineValue, Location)
            If Found > 0 Then UseAltMomentumMixing = CommonNumbers.CBoolean(LineValue)


        End If

        FileClose(INIFile)

    End Sub

    ''' <summary>
    ''' Loads INI-control defaults and then overlays any values from the [INI Controls] section.
    ''' </summary>
    Public Sub Read_INI_INIControls()

        Dim Found As Integer
        Dim LineValue As String
        Dim Location As String 'msg used for error reporting
        Location = "Opening " & INI_FileName

        Dim INIFile As Integer
        INIFile = FreeFile()
        FileOpen(INIFile, INI_FileName, OpenMode.Input, , OpenShare.Shared)

        'COLOR KEY PREFERENCE
        WorkspacePref.ColorKey = 32
        Dim KeyName As String = "[INI Controls]"
        Dim AllRequired As Boolean = False
        Dim CaseSensitive As Boolean = False
        LoadHeadingData(INIFile, KeyName, Found, AllRequired, CaseSensitive)
        If Found = 0 Then
            'Error Reading [INI File]
            GoTo NoINIControls
        End If

        Dim AllRequired1 As Integer = 0
        ' Defaults are loaded first so that keys absent from the section keep their default values
        ' after INIControlsRead runs.
        LoadINIControlDefaults()
        INIControlsRead(AllRequired1, Location)

        FileClose(INIFile)
        Exit Sub

NoINIControls:
        LoadINIControlDefaults()
        ' The error message appears only if the heading search stopped before end of file. A
        ' search that ran to the end falls back to defaults silently.
        If EOF(INIFile) = False Then
            Dim msg As String = "Error reading " & INI_FileName & " [INI Controls] section."
            msg &= AppName & " default parameters were used."
            If Not String.IsNullOrEmpty(Location) Then
                msg &= ControlChars.NewLine & Location
            End If
            ShowMessage(msg, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        FileClose(INIFile)
        Exit Sub

    End Sub


    ''' <summary>
    ''' Creates LanguageObj from the Output Language key. Every path through this routine ends with
    ''' LanguageObj set to some CLanguage instance, and it writes the section back when it is
    ''' missing.
    ''' </summary>
    Public Sub Read_INI_Language()
        'READ LANGUAGE PREFERENCES
        'including a user defined language
        Dim msg As String 'used for error dialogs
        Dim Location As String 'msg used for error reporting
        Dim Found As Integer
        Dim KeyName As String
        Dim INIFile As Integer
        Dim LineValue As String
        Location = "Opening " & INI_FileName
        INIFile = FreeFile()
        FileOpen(INIFile, INI_FileName, OpenMode.Input, , OpenShare.Shared)

        ' LanguageObj is cleared first so that no earlier language object survives a failed read.
        LanguageObj = Nothing

        KeyName = "[Language Preferences]"
        Dim AllRequired As Boolean = False
        Dim CaseSensitive As Boolean = False
        LoadHeadingData(INIFile, KeyName, Found, AllRequired, CaseSensitive)
        If Found = 0 Then
            'Error Reading [Language Preferences]
            Location = "Can't find [Language Preferences] heading"
            GoTo ErrRec1
        End If
        Dim AllReadRequired As Integer = 0
        KeyName = "Output Language"
        GetInputLine(KeyName, Found, LineValue, Location)
        ' AllReadRequired is 0, so this test never jumps. A missing Output Language key falls
        ' through to the final Else branch instead.
        If AllReadRequired And Found = 0 Then
            GoTo ErrRec1
        ElseIf Found > 0 Then
            ' The value 99 selects a user-defined language, whose file name comes from the
            ' separate User Language File key. Any other number is passed directly to CLanguage as
            ' the language.
            If CommonNumbers.CInteger(LineValue, False) = 99 Then
                KeyName = "User Language File"
                GetInputLine(KeyName, Found, LineValue, Location)
                If Found = 0 Then
                    GoTo ErrRec1
                ElseIf Found > 0 Then
                    LanguageObj = New CLanguage(languageNames.UserSpecified, False, LineValue)
                Else
                    LanguageObj.UserFileName = ""
                    LanguageObj = New CLanguage(languageNames.English, False, "")
                End If
            Else
                LanguageObj = New CLanguage(CommonNumbers.CInteger(LineValue, False), False, "")
            End If
        Else
            ' The input handle is released before Write_INI_Language runs. English then becomes
            ' the default language.
            FileClose(INIFile)
            Write_INI_Language()
            LanguageObj = New CLanguage(languageNames.English, False, "")
            Exit Sub
        End If
        'Got here, everything worked ok..
        FileClose(INIFile)

        Exit Sub

ErrRec1:  'Error Recovery
        ' Not being at end of file means the section was present but unreadable, so the user is
        ' told about it. Reaching end of file is treated as a first run: English is set and the
        ' section is written out.
        If EOF(INIFile) = False Then
            msg = "Error reading " & INI_FileName & " language preferences. "
            msg &= AppName & " default language preferences were used."
            If Not String.IsNullOrEmpty(Location) Then
                msg &= ControlChars.NewLine & Location
            End If
            ShowMessage(msg, MessageBoxButtons.OK, MessageBoxIcon.Error)
            LanguageObj = New CLanguage(languageNames.English, False, "")
            FileClose(INIFile)
        Else
            'This is the first time reading language - set language file default...
            LanguageObj = New CLanguage(languageNames.English, False, "")
            FileClose(INIFile)
            Write_INI_Language()
        End If
    End Sub

#End Region

End Module
