' Drives application startup from a splash form whose Load handler runs every initialization step
' in a fixed order, updating a status label and pumping messages between steps so the splash
' repaints. It checks that the application's version matches the material library, reads any
' project path from the command line, prepares the log, INI and database files, and builds the
' global objects and the main MDI window. SetInitialFileNames creates the CRC object that
' InitialInfo later uses, and InitialInfo writes to FORMMDI and FORMMenus, so the MDI form must be
' created first. At the end the splash closes itself and the main window is re-enabled.
Imports AFT.Common

Partial Friend Class StartForm
    ''' <summary>
    ''' Builds the splash form's designer controls, which StartForm_Load then repositions, relabels
    ''' and shows before the slow startup work begins.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Runs whenever the splash closes, including the Me.Close at the end of loading, and releases
    ''' the form's controls; any exception is discarded so that a disposal failure cannot stop the
    ''' form from closing.
    ''' </summary>
    Private Sub FrmClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            CommonControls.DisposeControls(Me)
        Catch ex As System.Exception
        End Try
    End Sub


    ''' <summary>
    ''' Performs the whole startup sequence on the UI thread, so Application.DoEvents is called
    ''' after each status label change to let the splash repaint. Any exception from a step is shown
    ''' by the outer Catch and skips every remaining step, but the closing line still re-enables the
    ''' main form if it was created.
    ''' </summary>
    Private Sub StartForm_Load(eventSender As Object, eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            SetFonts(Me)
            ' Changes the near row indent of one tab skin before any main window exists, so tab
            ' controls built later take the adjusted indent.
            Dim skin As DevExpress.Skins.Skin = DevExpress.Skins.SkinManager.Default.GetSkin(DevExpress.Skins.SkinProductId.Tab, "Office 2019 Colorful")
            skin.Properties(DevExpress.Skins.TabSkinProperties.RowIndentNear) = 25

            ' Sets the default appearance font for the UI library before the MDI form and its
            ' child windows are created, so their controls inherit it.
            DevExpress.Utils.AppearanceObject.DefaultFont = New Font("Microsoft Sans Serif", 8.25!)

            Dim LocalFluid As New CFluid
            Dim DebugFileName As String

            ' The startup trace lines below write to the debug file only when GeneralDebugFlag
            ' equals gendebugStatup, so with this value each of those blocks is passed over.
            GeneralDebugFlag = gendebugEnum.gendebugNone

            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
                DebugFileName = "Very first statement"
                WriteDebugLineToFile(DebugFileName, 0, "", 1, 0, False)
            End If

            ' EXE_Mode controls behaviour across this file: a version mismatch ends the program,
            ' SetInitialFileNames and CheckNetworkInstallation resume past run-time errors, and
            ' one File toolbar button is hidden.
            If Debugger.IsAttached = True Then
                EXE_Mode = False
            Else
                EXE_Mode = True
            End If
            EXE_Mode = True

            SetFonts(Me)    'Sets the correct fonts for the form

            ' The background image and color are applied before the first Show so the splash is
            ' drawn in its final look.
            FRM_Outline.BackgroundImage = My.Resources.RENVEVIA_Arrow_SplashScreen  'Add logo to form and transparency

            Me.BackColor = System.Drawing.Color.LightSteelBlue

            'Initialize the screens with product neuteral messages
            LBL_Version.Visible = False
            ' The release date label is hidden and cleared here and given a fixed position and
            ' size, so later text appears in a known place.
            LBL_ReleaseDate.Visible = False
            LBL_ReleaseDate.Text = ""
            LBL_ReleaseDate.Left = 77
            LBL_ReleaseDate.Top = 193
            LBL_ReleaseDate.Width = 287
            LBL_ReleaseDate.Height = 18

            ' This label is the progress line for the splash; each later step replaces its text
            ' with a "> " message before calling DoEvents.
            LBL_RightMgmtInfo.Text = "> Starting AFT Application"
            LBL_RightMgmtInfo.Left = 19
            LBL_RightMgmtInfo.Top = 221

            LBL_License.Visible = False

            ' The splash is shown now, before file and version work starts, so the user sees
            ' progress during the slow steps that follow.
            Me.Show()            'Show the splash screen
            Me.Visible = True

            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
                DebugFileName = "Setting log folder"
                WriteDebugLineToFile(DebugFileName, 0, "", 1, 0, False)
            End If

            ' *** Set up the logging for errors
            System.IO.Directory.SetCurrentDirectory(My.Application.Info.DirectoryPath)
            ' Creates a logs folder beside the executable if needed and sends the application log
            ' there. The current directory is also set to the executable's folder, and InitialInfo
            ' later copies CurDir() into ProjectDir.
            If System.IO.Directory.Exists(My.Application.Info.DirectoryPath & "\logs") = False Then
                System.IO.Directory.CreateDirectory(My.Application.Info.DirectoryPath & "\logs")
            End If
            My.Application.Log.DefaultFileLogWriter.CustomLocation = My.Application.Info.DirectoryPath & "\logs"
            ' The log base name is the product name with the "AFT " prefix removed, followed by
            ' "Error." and a timestamp in yyyy.MM.dd_hh.mm.ss form. Because hh is a 12-hour field,
            ' two runs twelve hours apart can produce the same name.
            My.Application.Log.DefaultFileLogWriter.BaseFileName = My.Application.Info.ProductName.Replace("AFT ", "") & "Error." & Format(Now, "yyyy.MM.dd_hh.mm.ss")

            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
                DebugFileName = "Calling SetVersionInfo"
                WriteDebugLineToFile(DebugFileName, 0, "", 1, 0, False)
            End If

            Call SetVersionInfo()

            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
                DebugFileName = "Checking on Matlib, DemoType = " & ToSTR(DemoType)
                WriteDebugLineToFile(DebugFileName, 0, "", 1, 0, False)
            End If

            'Check DLL versions
            Dim VersionErr As Integer = 0
            Try
                ' Major, minor and build of this application must each equal the matching VerInfo
                ' entry (indexes 1 to 3). For example, version 10.2.5 against entries 10, 2, 6
                ' sets VersionErr to 1 because of the build.
                If My.Application.Info.Version.Major <> MatLibTest.VerInfo(1) Then
                    VersionErr = 1
                End If
                If My.Application.Info.Version.Minor <> MatLibTest.VerInfo(2) Then
                    VersionErr = 1
                End If
                If My.Application.Info.Version.Build <> MatLibTest.VerInfo(3) Then
                    VersionErr = 1
                End If
                ' A mismatch only stops the program in EXE mode. End terminates the process at
                ' once, without closing forms or running further startup code.
                If (VersionErr <> 0) And EXE_Mode = True Then
                    DebugFileName = "One or more application files are corrupted. Please rerun setup."
                    ShowMessage(DebugFileName, MessageBoxButtons.OK, MessageBoxIcon.Stop, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                    End
                End If
            Catch Ex1 As Exception
                If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
                    DebugFileName = "In MatLib catch"
                    WriteDebugLineToFile(DebugFileName, 0, "", 1, 0, False)
                End If
                ' Any exception while reading VerInfo is treated as missing or damaged files, and
                ' the program ends whatever the EXE mode.
                ShowMessage(Ex1, Me, "One or more application files are corrupted or are not found. Please rerun setup.")
                End
            End Try

            Dim CommandLine As String
            ' Environment.CommandLine includes the executable path, so quotes are removed and only
            ' the text after ".EXE " is kept as the project path. For example, a quoted exe path
            ' followed by a quoted D:\m.mdl becomes "...\App.exe D:\m.mdl", and the substring
            ' after ".EXE " is "D:\m.mdl".
            CommandLine = Environment.CommandLine.Trim().Replace(Convert.ToChar(34), "")

            ' When nothing follows the executable name the trimmed line ends in .EXE, and an empty
            ' CommandLine later means no project is opened.
            If ToUpperAFT(CommandLine.Trim).EndsWith(".EXE") Then
                CommandLine = ""
            Else
                CommandLine = CommandLine.Substring(ToUpperAFT(CommandLine).IndexOf(".EXE ") + 5)
            End If

            ' The wait cursor stays on until loading finishes, when it is set back to Default just
            ' before the splash closes.
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            LBL_Version.Visible = True
            LBL_ReleaseDate.Visible = True


            LBL_RightMgmtInfo.Text = "> Checking For License"
            LBL_License.Visible = True
            LBL_Copyright.Visible = True
            ' The splash always shows the viewer labeling, and AppLicenseNum is cleared, whatever
            ' license state earlier steps set.
            LBL_Version.Text = "VIEWER ONLY - Release " & GetAppVersionString(9) & " - Build " & GetAppVersionString(8)

            LBL_ReleaseDate.Visible = False
            AppLicenseNum = ""

            LBL_License.Text = "Viewer User"

            LBL_Copyright.Text = GetCopyrightInfo(False)

            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
                DebugFileName = "Starting to show splash and moving icon"
                WriteDebugLineToFile(DebugFileName, 0, "", 1, 0, False)
            End If

            Me.Show()            'Show the splash screen
            Me.Visible = True

            AFTtoDevExprThemeNames = New SortedDictionary(Of String, String)

            ' Builds the theme-name map from only the skins actually registered, so a skin that is
            ' absent gets no entry. Three prefixed skins are keyed by the name with the common
            ' prefix removed, leaving just the color word. Add would throw if two skins produced
            ' the same key.
            For Each skinName As DevExpress.Skins.SkinContainer In DevExpress.Skins.SkinManager.Default.Skins
                Select Case skinName.SkinName
                    Case "AFT"
                        AFTtoDevExprThemeNames.Add("Default", skinName.SkinName)
                    Case "The Bezier"
                        AFTtoDevExprThemeNames.Add("Gray", skinName.SkinName)
                    Case "Office 2013"
                        AFTtoDevExprThemeNames.Add("White", skinName.SkinName)
                    Case "Office 2010 Blue", "Office 2010 Black", "Office 2010 Silver"
                        AFTtoDevExprThemeNames.Add(skinName.SkinName.Replace("Office 2010 ", ""), skinName.SkinName)
                End Select
            Next

            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
                DebugFileName = "Calling SetRegionalSettings"
                WriteDebugLineToFile(DebugFileName, 0, "", 1, 0, False)
            End If

            ' Order matters here: SetInitialFileNames sets INI_FileName and creates the INI if it
            ' is missing, and CheckNetworkInstallation then opens that file, so these calls must
            ' keep this sequence.
            Call SetRegionalSettings()

            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
                DebugFileName = "Calling SetupGlobalPaths"
                WriteDebugLineToFile(DebugFileName, 0, "", 1, 0, False)
            End If

            Call SetupGlobalPaths()

            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
                DebugFileName = "Calling SetInitialFileNames"
                WriteDebugLineToFile(DebugFileName, 0, "", 1, 0, False)
            End If

            Call SetInitialFileNames()

            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
                DebugFileName = "Calling Read_INI_INIControls"
                WriteDebugLineToFile(DebugFileName, 0, "", 1, 0, False)
            End If
            Call Read_INI_INIControls()

            ' When EnableHPTFeatures is set, the release date label gets two version strings,
            ' although the label was hidden above.
            If EnableHPTFeatures Then
                LBL_ReleaseDate.Text = GetAppVersionString(8) & " " & GetAppVersionString(4)
            End If

            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
                DebugFileName = "Calling CheckNetworkInstallation"
                WriteDebugLineToFile(DebugFileName, 0, "", 1, 0, False)
            End If
            Call CheckNetworkInstallation()

            ' ***************** Set Parameters ************
            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
                DebugFileName = "Setting parameters"
                WriteDebugLineToFile(DebugFileName, 0, "", 1, 0, False)
            End If
            ' These flags and limits are reset to their off state before the user preferences and
            ' project objects are loaded.
            LimitRuns = 0

            'Global Flags to be used in the code ------------------------
            MeansCostDataAvailable = False
            KBaseEnabled = False
            ' A single CancelForm is created and kept in FormGlobalMesssage so other code can
            ' reuse it for global messages.
            FormGlobalMesssage = New CancelForm
            SetupMillerElbowKFactors(MillerElbowKFactorStructs)
            GSCEnabled = False
            XTSEnabled = False
            APSEnabled = False
            ANSEnabled = False
            SSLEnabled = False

            LoadModuleStartDefaults()
            ModelSavedFlag = ModelSaveFlagEnum.modelIsSaved
            ' Only a full, non-demo, non-viewer run shows the copy protection text on the splash.
            ' The matching block further down only writes a trace line.
            If ViewerVersion = False And DemoType = DemoEnum.nodemo Then
                If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
                    DebugFileName = "Loading the startup message form"
                    WriteDebugLineToFile(DebugFileName, 0, "", 1, 0, False)
                End If

                LBL_RightMgmtInfo.Text = "> " & GetCopyProtectionText(ModuleEnum.ModuleNone)
                LBL_RightMgmtInfo.Visible = True
                System.Windows.Forms.Application.DoEvents()
            End If

            AutoSaveObj = Nothing
            ' The auto-save and undo/redo managers are created new for each startup, before any
            ' project is loaded.
            AutoSaveObj = New CAutoSave
            UndoRedoManager = New UndoRedoMgr

            If ViewerVersion = False And DemoType = DemoEnum.nodemo Then
                If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
                    DebugFileName = "Unloading the startup message form"
                    WriteDebugLineToFile(DebugFileName, 0, "", 1, 0, False)
                End If
            End If
            LBL_RightMgmtInfo.Text = "> Loading user preferences."
            LBL_RightMgmtInfo.Visible = True

            System.Windows.Forms.Application.DoEvents()

            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
                DebugFileName = "Starting to read the INI file General Preferences"
                WriteDebugLineToFile(DebugFileName, 0, "", 1, 0, False)
            End If

            ' General preferences are read only after INI_FileName has been set and the INI file
            ' has been made to exist.
            Read_INI_GeneralPref(1)

            LBL_RightMgmtInfo.Text = "> Initializing application objects."
            System.Windows.Forms.Application.DoEvents()

            ' Component data and the unit array are set up before the output parameter objects and
            ' the MDI form, which are built on them.
            Call COMPDATA.Initialize()

            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
                DebugFileName = "Setting up units"
                WriteDebugLineToFile(DebugFileName, 0, "", 1, 0, False)
            End If

            SetUpUnitArray()

            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
                DebugFileName = "Setting up output parameter objects"
                WriteDebugLineToFile(DebugFileName, 0, "", 1, 0, False)
            End If

            'Set up a dummy output parameter object so that we aren't forced in to the central location When InitialInfo is called
            Call SetUpOutputParamObjects()

            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
                DebugFileName = "Setting up global objects"
                WriteDebugLineToFile(DebugFileName, 0, "", 1, 0, False)
            End If
            ' AllJctTypeObj and GeneralPipeDataObj are flagged as temporary so they hold shared
            ' defaults and are not counted as real model items.
            AllJctTypeObj = New CJctCommon
            Call AllJctTypeObj.SetObjWithAllJctTypes()
            AllJctTypeObj.ThisIsATempObj = True   'This object is only used as a place holder with common info

            GeneralPipeDataObj = New CPipe
            GeneralPipeDataObj.ThisIsATempObj = True  'This object is used as a placeholder for common data

            ' PipeObj starts as a one-element array (index 0 only) and gets one blank pipe, so
            ' index 0 always exists before any project is loaded.
            PipeObj = New CPipe(0) {}   'Initial pipe array

            PipeObj(0) = New CPipe

            ' The language object is built for English here, before the main windows are created.
            LanguageObj = New CLanguage(languageNames.English, True, "")

            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
                DebugFileName = "Loading MDI_Form"
                WriteDebugLineToFile(DebugFileName, 0, "", 1, 0, False)

                DebugFileName = "Error = " & ToSTR(Err.Number) & " (" & Err.Description & ")"
                WriteDebugLineToFile(DebugFileName, 0, "", 1, 0, False)
            End If

            LBL_RightMgmtInfo.Text = "> Setting up the five primary windows."
            System.Windows.Forms.Application.DoEvents()

            ' FORMMenus points to the same object as FORMMDI, so menu and toolbar changes made
            ' through either name affect the one main window.
            FORMMDI = New MDI_Form
            FORMMenus = FORMMDI

            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
                DebugFileName = "Calling InitialInfo"
                WriteDebugLineToFile(DebugFileName, 0, "", 1, 0, False)
            End If

            ' InitialInfo writes FORMMDI and FORMMenus captions and uses CrcTest, so it must run
            ' after the MDI form is created and after SetInitialFileNames.
            Call InitialInfo()

            FORMMDI.Initiialize()  'Set the screens to their defaults

            ' The main window stays disabled while the rest of startup runs, and is re-enabled
            ' only after the outer Try, even if a step failed.
            FORMMDI.SetAppEnabled(False)

            ' *** Load pictures and icons ***
            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
                DebugFileName = "Loading app icons"
                WriteDebugLineToFile(DebugFileName, 0, "", 1, 0, False)
            End If

            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
                DebugFileName = "Set FormMDI.Icon"
                WriteDebugLineToFile(DebugFileName, 0, "", 1, 0, False)
            End If
            FORMMDI.Icon = My.Resources.RENVEVIA_Arrow_64x64_ico

            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
                DebugFileName = "Starting to show splash and moving icon"
                WriteDebugLineToFile(DebugFileName, 0, "", 1, 0, False)
            End If

            LBL_RightMgmtInfo.Text = "> Setting up a new project."
            System.Windows.Forms.Application.DoEvents()

            Call InitializeCallTree() 'set up call tree

            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
                DebugFileName = "Resetting toolbars"
                WriteDebugLineToFile(DebugFileName, 0, "", 1, 0, False)
            End If

            ' *** Initialize new toolbars ***
            If EXE_Mode = True Then
                FORMMenus.tb_File_SmartPlant.Visible = False
            End If
            FORMMenus.tb_Analysis_OptimizationControl.Visible = False
            FORMMenus.tb_Analysis_CostSettings.Visible = True

            FORMMDI.ShowMainForms()

            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
                DebugFileName = "Setting up constraints"
                WriteDebugLineToFile(DebugFileName, 0, "", 1, 0, False)
            End If

            ' Each constraint manager is started with its own type code. Pipes, pumps, control
            ' valves and junctions are kept in separate managers.
            PipeConstraints = New CConstraintManager
            PipeConstraints.InitializeConstraintTypes(-1)
            PumpConstraints = New CConstraintManager
            PumpConstraints.InitializeConstraintTypes(17)
            CVConstraints = New CConstraintManager
            CVConstraints.InitializeConstraintTypes(9)
            JctConstraints = New CConstraintManager
            JctConstraints.InitializeConstraintTypes(0)

            TransOutFile = New CTransientOutput

            ' SetDemoColors runs first, then three CheckAndSetIconColors results are stored as the
            ' shared junction's initial pressure, temperature and cost, with arguments 3, 2 and 1
            ' respectively.
            With AllJctTypeObj
                SetDemoColors()
                AllJctTypeObj.InitialPressure = .CheckAndSetIconColors(CShort(3))
                AllJctTypeObj.InitialTemperature = .CheckAndSetIconColors(CShort(2))
                AllJctTypeObj.InitialCost = .CheckAndSetIconColors(CShort(1))

                If GeneralDebugFlag = gendebugEnum.gendebugMatLib Then
                    DebugFileName = "AllJctTypeObj.InitialPressure = " & AllJctTypeObj.InitialPressure.ToString
                    WriteDebugLineToFile(DebugFileName, 0, "", 1, 0, False)
                End If
                If GeneralDebugFlag = gendebugEnum.gendebugMatLib Then
                    DebugFileName = "AllJctTypeObj.InitialTemperature = " & AllJctTypeObj.InitialTemperature.ToString
                    WriteDebugLineToFile(DebugFileName, 0, "", 1, 0, False)
                End If
                If GeneralDebugFlag = gendebugEnum.gendebugMatLib Then
                    DebugFileName = "AllJctTypeObj.InitialCost = " & AllJctTypeObj.InitialCost.ToString
                    WriteDebugLineToFile(DebugFileName, 0, "", 1, 0, False)
                End If
            End With

            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
                DebugFileName = "Calling ReadApplicationInitializationFile"
                WriteDebugLineToFile(DebugFileName, 0, "", 1, 0, False)
            End If

            ' The application initialization file is read after the windows and global objects
            ' exist, and before the project objects are created and a new project is set up.
            Call ReadApplicationInitializationFile()

            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
                DebugFileName = "Done Calling ReadApplicationInitializationFile"
                WriteDebugLineToFile(DebugFileName, 0, "", 1, 0, False)
            End If

            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
                DebugFileName = "Calling InitializeProjectObjects"
                WriteDebugLineToFile(DebugFileName, 0, "", 1, 0, False)
            End If
            Call InitializeProjectObjects()

            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
                DebugFileName = "Calling SetupNewProject"
                WriteDebugLineToFile(DebugFileName, 0, "", 1, 0, False)
            End If
            Call SetupNewProject()

            ' All module token states start as unknown, so no module is treated as checked out
            ' when loading finishes.
            XTSTotkenState = copyproStateEnum.copyproStateUnknown
            GSCTotkenState = copyproStateEnum.copyproStateUnknown
            SSLTotkenState = copyproStateEnum.copyproStateUnknown
            PFATotkenState = copyproStateEnum.copyproStateUnknown
            APSTotkenState = copyproStateEnum.copyproStateUnknown
            ANSTotkenState = copyproStateEnum.copyproStateUnknown

            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
                DebugFileName = "Showing MDI form"
                WriteDebugLineToFile(DebugFileName, 0, "", 1, 0, False)
            End If

            ' If the MDI form fails to show, the error is reported but startup continues. The
            ' scenario manager is initialized only after the form has been shown.
            Try
                FORMMDI.Show()
            Catch ex As Exception
                ShowMessage(ex, Me, "")
            End Try

            FORMMDI.ScenarioMgrControl1.initialize()

            FORMMDI.Visible = True
            ' The workspace window is made the active child before any command-line project is
            ' opened.
            FORMMDI.SetActiveForm(FORMWorkspace)
            System.Windows.Forms.Application.DoEvents()
            ' A project given on the command line is opened with the current directory set to its
            ' folder. ChangeMenus(1) is then called to update the menus for the opened project.
            If CommandLine.Length > 0 Then
                'Attempt to open the project
                If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
                    DebugFileName = "Loading Command Line Project: " & CommandLine
                    WriteDebugLineToFile(DebugFileName, 0, "", 1, 0, False)
                End If
                ProjectPathName = CommandLine
                ProjectName = ProjectPathName.Trim
                System.IO.Directory.SetCurrentDirectory(GetFolderPathOnly(ProjectPathName))

                Call OldProject()
                Call ChangeMenus(1)
            End If

            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
                DebugFileName = "Calling Read_INI_Layout"
                WriteDebugLineToFile(DebugFileName, 0, "", 1, 0, False)
            End If

            ' When Read_INI_Layout leaves LayoutRead False, no saved window layout was applied, so
            ' the workspace window is shown by default.
            Read_INI_Layout()
            If LayoutRead = False Then
                If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
                    DebugFileName = "Showing Workspace Form"
                    WriteDebugLineToFile(DebugFileName, 0, "", 1, 0, False)
                End If
                FORMWorkspace.Show()
            End If

            Call SetupDemo()


            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
                DebugFileName = "Unloading Start Form"
                WriteDebugLineToFile(DebugFileName, 0, "", 1, 0, False)
            End If

            ' The cursor is restored before the splash closes. Closing fires FrmClosing, which
            ' disposes the splash's controls, and the main window stays open.
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

            Me.Close()

            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
                DbgWriteGlobalMemoryStatus(False)
            End If

            Me.Refresh()
            System.Windows.Forms.Application.DoEvents()

        Catch ex As Exception
            ShowMessage(ex, Me, "")
        End Try

        ' The MDI form is re-enabled here, outside the Try, so the user regains control even after
        ' a startup exception, as long as the form was created.
        If FORMMDI Is Nothing = False Then FORMMDI.SetAppEnabled(True)

    End Sub

    ''' <summary>
    ''' Sets the global file names from PathObj entries and makes sure the INI, internal database
    ''' and user data files exist, creating or seeding any that are missing. In EXE mode run-time
    ''' errors are skipped so that a file problem does not stop startup; otherwise they surface as
    ''' usual.
    ''' </summary>
    Private Sub SetInitialFileNames()

        ' *****************************************************************************************************
        '   This routine sets the initial file names and removes out of date INI info
        ' *****************************************************************************************************


        If EXE_Mode = True Then On Error Resume Next

        ' *** Set File Names and check for existence of files ***

        Dim TempStr As String

        '' *** Help file ***
        HelpFilePath = BuildFilePath("ARROW.CHM", 1, 0)

        ' *** Set Up File Names ***
        UserData_FileName = PathObj(1).FileNameAndPath 'Add file name and path to user data file name
        ' PathObj entries 1 to 6 each supply one full path, and later routines use these global
        ' names rather than PathObj.
        NetworkAvailDBFileName = PathObj(2).FileNameAndPath 'Add file name and path to Network available DB file name
        UserAvailDBFileName = PathObj(3).FileNameAndPath 'Add file name and path to User available DB file name
        DefInternalDBFile = PathObj(4).FileNameAndPath 'Add file name and path to the internal database
        INI_FileName = PathObj(5).FileNameAndPath 'Add file name and path to the INI
        CustomToolbarFileName = PathObj(6).FileNameAndPath 'Add file name and path of the Custom Toolbar INI

        If GeneralDebugFlag = gendebugEnum.gendebugFileRedirect Then
            WriteDebugLineToFile("     *****     ", 0, "", 1, 0, False)
            WriteDebugLineToFile("Setting Up File Names", 0, "", 1, 0, False)
            WriteDebugLineToFile("UserData: " & UserData_FileName, 0, "", 1, 0, False)
            WriteDebugLineToFile("NetworkAvailDB: " & NetworkAvailDBFileName, 0, "", 1, 0, False)
            WriteDebugLineToFile("UserAvailDB: " & UserAvailDBFileName, 0, "", 1, 0, False)
            WriteDebugLineToFile("DefInternalDB: " & DefInternalDBFile, 0, "", 1, 0, False)
            WriteDebugLineToFile("INI_File: " & INI_FileName, 0, "", 1, 0, False)
            WriteDebugLineToFile("CustomToolbar: " & CustomToolbarFileName, 0, "", 1, 0, False)
            WriteDebugLineToFile("     *****     ", 0, "", 1, 0, False)
        End If

        ' A missing INI is recreated with a header line naming the application. INIFileNotFound
        ' records this so later code can tell a fresh INI from an existing one.
        If FileExists(INI_FileName) = False Then
            INIFileNotFound = True

            If GeneralDebugFlag = gendebugEnum.gendebugFileRedirect Then
                WriteDebugLineToFile("INI does not exist: " & INI_FileName, 0, "", 1, 0, False)
            End If
            Dim INIFileNum As Integer = FreeFile()   'Get the number of the next available file
            FileOpen(INIFileNum, INI_FileName, OpenMode.Output, OpenAccess.Default, OpenShare.Default, -1) 'Create the empty INI file
            PrintLine(INIFileNum, ToUpperAFT(AFTAppNameVer) & " INI FILE")

            'Check for an available primary.ini and copy its contents
            Dim PrimaryINIFileName As String = PathObj(11).FileNameAndPath
            ' When a primary INI is available, its contents are copied into the new INI. Its first
            ' line is read and dropped so the new header is not followed by a second one.
            If FileExists(PrimaryINIFileName) Then
                Dim PrimaryINIFileNum As Integer = FreeFile()   'Get the number of the next available file
                FileOpen(PrimaryINIFileNum, PrimaryINIFileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared, -1)
                Dim InLine As String
                If EOF(PrimaryINIFileNum) = False Then InLine = LineInput(PrimaryINIFileNum)
                Dim SkipSection As Boolean = False

                While EOF(PrimaryINIFileNum) = False
                    InLine = LineInput(PrimaryINIFileNum)

                    ' Any line containing "Elevation Specified" is replaced by a fixed setting
                    ' rather than copied.
                    If InLine.IndexOf("Elevation Specified") >= 0 Then
                        PrintLine(INIFileNum, "Elevation Specified=  2")

                    ElseIf InLine.IndexOf("[Additional Loss Defaults]") >= 0 Then
                        'set a flag so that the entire section is skipped
                        SkipSection = True
                    ElseIf SkipSection Then
                        ' A skipped section runs through its first blank line, and that blank line
                        ' is also dropped. For example, the heading, two entries and the blank
                        ' after them are all left out, and the next line is copied.
                        If String.IsNullOrWhiteSpace(InLine) Then
                            SkipSection = False
                        End If
                    Else
                        PrintLine(INIFileNum, InLine)
                    End If

                End While

                'Close the files
                FileClose(PrimaryINIFileNum)
                FileClose(INIFileNum)

                ' Both files are closed before the [Primary] section is removed from the new INI.
                Delete_INI_Section("Primary")  'Delete the [Primary] section

            Else
                'close the file
                FileClose(INIFileNum)
            End If


        End If

        'Check for the existence of an internal Default database
        If FileExists(DefInternalDBFile) = False Then
            'This is a serious problem!
            Dim InternalDBFileNum As Integer = FreeFile
            ' A missing internal database is replaced by a file holding only a header line, so
            ' later code finds a file at that path.
            FileOpen(InternalDBFileNum, DefInternalDBFile, OpenMode.Output)
            PrintLine(InternalDBFileNum, "AFT DEFAULT INTERNAL DATABASE")
            FileClose(InternalDBFileNum)
        End If

        If FileExists(UserData_FileName) = False Then

            If GeneralDebugFlag = gendebugEnum.gendebugFileRedirect Then
                WriteDebugLineToFile("UserData does not exist: " & UserData_FileName, 0, "", 1, 0, False)
            End If

            ' A missing user data file is copied from the PathObj(16) file if that exists;
            ' otherwise a new file is written with just a header line.
            TempStr = PathObj(16).FileNameAndPath

            If FileExists(TempStr) = True Then
                System.IO.File.Copy(TempStr, UserData_FileName)
            Else
                Dim UserDataFileNum As Integer = FreeFile
                FileOpen(UserDataFileNum, UserData_FileName, OpenMode.Output)
                PrintLine(UserDataFileNum, ToUpperAFT(AFTAppName) & " LOCAL USER DATABASE")
                FileClose(UserDataFileNum)
            End If

        End If

        'Move the old user data file if it exists
        Dim old As String = BuildFilePath("ADB_user.dat", 3, 0)
        ' An old user data file is moved to the user database path only when that path has no file
        ' yet, so an existing file is never overwritten.
        If FileExists(old) Then
            If FileExists(UserAvailDBFileName) = False Then
                Rename(old, UserAvailDBFileName)
            End If
        End If

        ' CrcTest must exist before InitialInfo computes the material library checksum.
        CrcTest = New clsCrc

    End Sub

    ''' <summary>
    ''' Shown only when Install.dat exists, meaning a network installation. Client setup counts as
    ''' done if the registry ClientSetup key reads "Done" or the INI [Network] section gives
    ''' SysFilesInstalled as LOCAL or NETWORK, compared without case. If neither holds, the user is
    ''' asked whether to stop or continue.
    ''' </summary>
    Private Sub CheckNetworkInstallation()

        ' Check if this is a network installation and if the client_setup has not been followed yet

        If EXE_Mode = True Then On Error Resume Next

        Dim ReturnValue As Integer
        Dim SysFilesValue As String
        Dim Response As System.Windows.Forms.DialogResult  'Used in message displays
        Dim InputRemainder As String
        Dim NetworkFileName As String
        Dim KeyFound As Boolean
        Dim SysFilesInstalled As Integer
        Dim PromptStr As String
        Dim LClientSetup As Boolean
        Dim Count As Integer
        Dim DummyString As String

        NetworkFileName = BuildFilePath("Install.dat", 1, 0)

        If FileExists(NetworkFileName) = False Then Exit Sub
        LClientSetup = True   ' Assume that ClientSetup has not been run on the machine.

        'Check the registry to determine if ClientSetup has been run.
        GetKeyInfoFromRegistry("ClientSetup", KeyFound, DummyString)

        If KeyFound Then
            If DummyString = "Done" Then LClientSetup = False
        End If

        If LClientSetup = True Then
            Dim INIFileNum As Integer = FreeFile   'Get the number of the next available file
            ' The INI is opened shared for reading only when the registry did not show client
            ' setup as done. It is closed again whatever the [Network] section contains.
            FileOpen(INIFileNum, INI_FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared, -1)    'Open the file in read mode

            LClientSetup = True  'Assume that ClientSetup has not been run on the machine.

            LoadHeadingData(INIFileNum, "[Network]", Count, False, False)

            If Count > 0 Then
                ' SysFilesInstalled is looked up only if LoadHeadingData returned a positive Count
                ' for [Network]. Both the key being found and its value matter.
                GetInputLine("SysFilesInstalled", SysFilesInstalled, SysFilesValue, InputRemainder)
                If SysFilesInstalled > 0 Then
                    If ToUpperAFT(SysFilesValue) = "LOCAL" Or ToUpperAFT(SysFilesValue) = "NETWORK" Then
                        LClientSetup = False
                    End If
                End If
            End If

            'Close the file
            FileClose(INIFileNum)
        End If

        If LClientSetup = False Then Exit Sub  'ClientSetup has been run hence no need to display the message

        Dim LGeneral As GeneralOptionsForm = New GeneralOptionsForm()
        With LGeneral

            .Text = "Network Installation"

            .ShowCancel = False
            .ShowRemember = False
            .HelpID = 566

            PromptStr = "This appears to be the first time " & AFTAppName & " has been run on this client."
            PromptStr = PromptStr & " The system files need to be registered locally in order for " & AFTAppName & " to run properly."
            PromptStr = PromptStr & " This is done by running the ClientSetup located on the network."
            PromptStr = PromptStr & vbCrLf & vbCrLf & "What would you like to do?"

            .LBL_GeneralOptions.Text = PromptStr

            .NumOptions = 2
            .OPT_GeneralOptions_Option1.Text = "Stop loading " & AFTAppName & "."
            .OPT_GeneralOptions_Option2.Text = "Continue loading " & AFTAppName & "."

            ' Stopping is checked by default, so accepting the dialog without changing the choice
            ' ends the program.
            .OPT_GeneralOptions_Option1.Checked = True

            .ArrangeForm(False)

            Response = .ShowDialog()
            ' Only an OK result with OptChosen equal to 1 sets ReturnValue to 1. Any other result
            ' leaves it 0, and End then stops the process.
            If Response <> System.Windows.Forms.DialogResult.OK Or .OptChosen = 0 Then
                ReturnValue = 0
            ElseIf .OptChosen = 1 Then
                ReturnValue = 1
            End If
        End With


        If ReturnValue = 0 Then End

    End Sub

    ''' <summary>
    ''' Sets the main window's captions and project defaults, fills WorkspacePref.ColorArray with
    ''' random values, and stores a CRC32 of the material library file at ColorKey. Neighbouring
    ''' values are placed at two slots on each side of ColorKey.
    ''' </summary>
    Private Sub InitialInfo()

        '
        ' This subroutine sets up the various labels with correct info like version number, etc.
        '
        Dim TempStr As String

        ' FORMMDI and FORMMenus must already be assigned, because their Text properties are
        ' written here.
        FORMMDI.Text = AFTAppName

        FORMMenus.tb_Help_About.Text = "&About " & AFTAppName & "..."
        FORMMenus.tb_Help_HowtoOrder.Text = "&How to Order AFT " & AppName & "..."
        FORMMenus.tb_Help_WebLatest_Release.Text = "&Latest Release..."

        If EXE_Mode = False Then
            FORMMenus.TB_DEVELOPER_SOLVERERRORTRAPPING.Checked = True
        End If

        ProjectName = "Untitled"
        SettingOptimizationList = False

        'Set the default maximum number of pipes
        If MaxAllowedPipes = 0 Then MaxAllowedPipes = 99999

        'Set the default maximum number of joins
        MaxAllowedJcts = 99999

        'Set the maxmum number of VR images
        VisualOutput.MaxVRImages = 99999

        ' ProjectDir takes whatever the current directory is now, which startup set to the
        ' executable's folder unless a later call changed it.
        ProjectDir = CurDir()

        OptAFTFileName = "opt_aft.txt"
        OptVRDFileName = "opt_vrd.txt"

        ' NumberOfComponentTypes gets 30 elements, indexes 0 through 29.
        ReDim NumberOfComponentTypes(29)

        ChempakStatus = 2   '2 = UNKNOWN

        ObjectBackup = New CBackup

        ' *** Set up random array of colors ***

        Dim LInt As Integer
        Randomize()
        For LInt = 1 To 100
            ' Slots 1 to 100 each get a positive pseudo-random integer, re-seeded from the timer
            ' by Randomize, so the values differ from run to run.
            WorkspacePref.ColorArray(LInt) = CInt(Int(CSng(2 ^ 31 - 1) * Rnd() + 1))
        Next LInt

        Dim LFileNum, CRCVRA As Integer
        Dim MatLibraryBytes() As Byte

        LFileNum = FreeFile()
        Dim MatLibraryPath As String = BuildFilePath(PathObj(13).FileName, 99, 13)
        If GeneralDebugFlag = gendebugEnum.gendebugMatLib Then
            WriteDebugLineToFile("Trying to open " & MatLibraryPath.ToString, 0, "", 1, 0, False)
        End If

        If FileExists(MatLibraryPath) Then
            Try
                FileOpen(LFileNum, MatLibraryPath, OpenMode.Binary, OpenAccess.Read, OpenShare.Shared)

                ' The byte array is sized to the file length. For example, a 1000-byte file gives
                ' indexes 0 to 999, and UBound, passed to CRC32, is 999. An empty file gives an
                ' empty array with UBound -1.
                ReDim MatLibraryBytes(CInt(LOF(LFileNum) - 1))
                FileGet(LFileNum, MatLibraryBytes)
                FileClose(LFileNum)

                CRCVRA = UBound(MatLibraryBytes)
                If GeneralDebugFlag = gendebugEnum.gendebugMatLib Then
                    WriteDebugLineToFile("lcrc = " & CRCVRA, 0, "", 1, 0, False)
                End If
                ' The checksum goes at ColorKey, with derived values at the two slots on each
                ' side. ColorKey must therefore leave two slots on each side inside the array.
                WorkspacePref.ColorArray(WorkspacePref.ColorKey - 2) = Integer.MaxValue - System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.White) * 10

                WorkspacePref.ColorArray(WorkspacePref.ColorKey - 1) = (Integer.MaxValue - System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Yellow) * 100) * -1

                WorkspacePref.ColorArray(WorkspacePref.ColorKey) = CrcTest.CRC32(MatLibraryBytes, CRCVRA, 0)

                WorkspacePref.ColorArray(WorkspacePref.ColorKey + 1) = Integer.MaxValue - System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Magenta) * 100
                WorkspacePref.ColorArray(WorkspacePref.ColorKey + 2) = (Integer.MaxValue - System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Cyan) * 10) * -1

                If GeneralDebugFlag = gendebugEnum.gendebugMatLib Then

                    WriteDebugLineToFile(" WorkspacePref.ColorArray(" & ToSTR(WorkspacePref.ColorKey - 2) & ") = " & CStr(WorkspacePref.ColorArray(WorkspacePref.ColorKey - 2)), 0, "", 1, 0, False)
                    WriteDebugLineToFile(" WorkspacePref.ColorArray(" & ToSTR(WorkspacePref.ColorKey - 1) & ") = " & CStr(WorkspacePref.ColorArray(WorkspacePref.ColorKey - 1)), 0, "", 1, 0, False)
                    WriteDebugLineToFile(" WorkspacePref.ColorArray(" & ToSTR(WorkspacePref.ColorKey) & ") = " & CStr(WorkspacePref.ColorArray(WorkspacePref.ColorKey)), 0, "", 1, 0, False)
                    WriteDebugLineToFile(" WorkspacePref.ColorArray(" & ToSTR(WorkspacePref.ColorKey + 1) & ") = " & CStr(WorkspacePref.ColorArray(WorkspacePref.ColorKey + 1)), 0, "", 1, 0, False)
                    WriteDebugLineToFile(" WorkspacePref.ColorArray(" & ToSTR(WorkspacePref.ColorKey + 2) & ") = " & CStr(WorkspacePref.ColorArray(WorkspacePref.ColorKey + 2)), 0, "", 1, 0, False)

                End If

            Catch ex As Exception
                ' If the library cannot be read, the failure is only traced, and ColorArray keeps
                ' its random values at the checksum slots.
                If GeneralDebugFlag = gendebugEnum.gendebugMatLib Then
                    WriteDebugLineToFile("Open Failed ", 0, "", 1, 0, False)
                End If

                TempStr = ex.Message
                If GeneralDebugFlag = gendebugEnum.gendebugMatLib Then
                    WriteDebugLineToFile("Err.Description = " & TempStr, 0, "", 1, 0, False)
                End If

            End Try
        End If

    End Sub

    Private Sub CheckOutRequestedModules()
        ' *****************************************************************************************************
        '   This routine takes in to consideration any modules that were purchased but need to be checked out on startup
        ' *****************************************************************************************************

    End Sub

    ''' <summary>
    ''' Closing the splash from here also runs FrmClosing, which disposes the form's controls.
    ''' </summary>
    Private Sub lblProductName_Click(sender As Object, e As EventArgs)

        Me.Close()

    End Sub
End Class
