' Runs, inside the test host, the set-up steps the program's start form runs after its version
' check, leaving the shared global state and a shown main window with a new model for the tests.
' SetUpProgram builds the globals in a fixed order, since later steps use objects made earlier.
' Two of those steps are private methods of StartForm, which CallStart reaches by reflection on a
' StartForm instance that is never shown.
Imports System.IO
Imports System.Reflection

' The set-up that the tests of a job share: what StartForm_Load runs after its version check (the test
' host is not the program, so the check itself cannot pass there).
Friend Module TestProgram

    ' The set-up StartForm_Load runs after its version check.
    Friend Sub SetUpProgram()
        ' Relative paths in the later steps then resolve against the folder holding the program's
        ' assembly.
        Directory.SetCurrentDirectory(Path.GetDirectoryName(GetType(StartForm).Assembly.Location))
        EXE_Mode = True
        Dim start As New StartForm
        Call SetVersionInfo()
        Call SetRegionalSettings()
        Call SetupGlobalPaths()
        CallStart(start, "SetInitialFileNames")
        Call Read_INI_INIControls()
        FormGlobalMesssage = New CancelForm
        SetupMillerElbowKFactors(MillerElbowKFactorStructs)
        LoadModuleStartDefaults()
        ModelSavedFlag = ModelSaveFlagEnum.modelIsSaved
        AutoSaveObj = New CAutoSave
        UndoRedoManager = New UndoRedoMgr
        Read_INI_GeneralPref(1)
        Call COMPDATA.Initialize()
        SetUpUnitArray()
        Call SetUpOutputParamObjects()
        AllJctTypeObj = New CJctCommon
        Call AllJctTypeObj.SetObjWithAllJctTypes()
        AllJctTypeObj.ThisIsATempObj = True
        GeneralPipeDataObj = New CPipe
        GeneralPipeDataObj.ThisIsATempObj = True
        PipeObj = New CPipe(0) {}
        PipeObj(0) = New CPipe
        LanguageObj = New CLanguage(languageNames.English, True, "")
        FORMMDI = New MDI_Form
        ' FORMMenus and FORMMDI refer to the same MDI_Form object.
        FORMMenus = FORMMDI
        CallStart(start, "InitialInfo")
        FORMMDI.Initiialize()
        Call InitializeCallTree()
        FORMMDI.ShowMainForms()
        PipeConstraints = New CConstraintManager
        PipeConstraints.InitializeConstraintTypes(-1)
        PumpConstraints = New CConstraintManager
        PumpConstraints.InitializeConstraintTypes(17)
        CVConstraints = New CConstraintManager
        CVConstraints.InitializeConstraintTypes(9)
        JctConstraints = New CConstraintManager
        JctConstraints.InitializeConstraintTypes(0)
        TransOutFile = New CTransientOutput
        Call ReadApplicationInitializationFile()
        Call InitializeProjectObjects()
        Call SetupNewProject()
        FORMMDI.Show()
        FORMMDI.ScenarioMgrControl1.initialize()
        FORMMDI.SetActiveForm(FORMWorkspace)
        FORMWorkspace.Show()
        FORMMDI.SetAppEnabled(True)
        ' Lets the messages queued by the Show calls run before a test touches the forms.
        Application.DoEvents()
    End Sub

    Friend Sub CallStart(ByVal start As StartForm, ByVal Name As String)
        ' The lookup searches only non-public instance methods by exact name and invokes with no
        ' arguments. An unknown name leaves GetMethod returning Nothing, so the call fails. An
        ' exception inside the method arrives wrapped in a TargetInvocationException.
        GetType(StartForm).GetMethod(Name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(start, Nothing)
    End Sub

End Module
