Partial Friend Class CScenario

    Friend Parent As String  'the full path to the parent of this scenario
    Friend FullPath As String 'the full path of this scenario

#Region "Scenario-level Private Private Data"

    'Scenario preference info - same as element in PublicData common block
    Private mvarParentSysProps As SystemProperties

    Private mvarParentSolutionCtrl As SolutionInfo
    Private mvarScenarioSolutionCtrl As SolutionInfo

    Private mvarParentOutputData As OutputStyle
    Private ScenarioOutputData As OutputStyle

    Private mvarParentTransientControlData As TransientControlStyle
    Private ScenarioTransientControlData As TransientControlStyle

    'Cost calc data needs to be iin a structure to allow
    'calculation of costs before and after a run. The one type
    'is used to calculate both
    Private mvarParentCostSettings As Optimization.CostInfoType
    Private ScenarioCostSettings As Optimization.CostInfoType

    'Optimization info  
    Private mvarParentOptCtrl As Optimization.OptimizationInfo
    Private ScenarioOptCtrl As Optimization.OptimizationInfo

    'Global Steady Criteria Data
    Private mvarParentGSCCtrl As Optimization.OptimizationInfo
    Private ScenarioGSCCtrl As Optimization.OptimizationInfo
    Private mvarParentGSCVariables As CDynArray 'of type GSCVariableType
    Private mvarParentGSCGoals As CDynArray 'of type GSCGoalType

    'Excel export apply info
    Private mvarParentExcelExportApply As List(Of Integer)
    Private mvarScenarioExcelExportApply As List(Of Integer)

    Private NumParentJctDeltas As Integer
    Private ParentJctDeltas() As JctDeltaType
    Private NumScenarioJctDeltas As Integer
    Private ScenarioJctDeltas() As JctDeltaType

    'Visual Settings Info
    Private mvarParentVRData As VisualPrefInfo
    Private ScenarioVRData As VisualPrefInfo

    Private mvarNumParentDBConnects As Integer
    Private mvarParentDBObjs() As CDatabaseObject
    Private mvarNumScenarioDBConnects As Integer
    Private ScenarioDBObjs() As CDatabaseObject


    Private ScenarioBackgroundPicturePath As String 'scenario background picture
    Private mvarParentBackgroundPicturePath As String

    Private ScenarioSizingAccess As Integer  'new for v8.0 can be Arrow, GSC, or Optimization
    Private ScenarioCostCalcMode As Integer 'new for v8.0 determines the type of costs that are calculated; this can be after sizing, 2 weighted with GSC, or costs depending on the type of optimization

#End Region
#Region "Build Scenario UDTs Routine"

    ''' <summary>
    ''' Reads output settings and junction deltas for one scenario into the structures passed in.
    ''' Values already in them are kept for any key the scenario does not specify.
    ''' </summary>
    Private Sub BuildOutputDataAndJctDeltas(ByRef ScenarioIndex As Integer, ByRef LocalOutputUDT As OutputStyle, ByRef NumDeltas As Integer, ByRef DeltaArray() As JctDeltaType, ByRef ErrLocation As String)
        'Purpose: This sub builds OutputUDT for the current scenario
        'Called by that scenarios BuildScenarioUDTs sub and the procedure that copies the parent scenario info

        If EXE_Mode Then
            ' In EXE mode a failing statement is skipped, and the build continues with whatever
            ' values had been set so far.
            On Error Resume Next
        End If

        Dim InputDone As Integer = 0
        Dim InputString As String = vbNullString
        Dim InputError As Integer
        Dim NumJctDeltas As Integer = 0

        Dim k As Integer
        Dim I As Integer
        Dim JctDeltaTypeArray() As Integer
        Dim JctDeltaUnitsArray() As String

        ErrLocation = ""

        ' Index 0 means this instance's own data. Any other index loads the named scenario's data
        ' into the read module. This has to happen before the GetInputLine calls below.
        If ScenarioIndex = 0 Then
            SendDataToReadMod(1)
        Else
            Dim scn As CScenario
            scn = ScenarioMgr.Scenario(ScenarioIndex)
            scn.SendDataToReadMod(1)
        End If

        'Output file info

        BuildOutputData(ScenarioIndex, LocalOutputUDT, ErrLocation)

        'Jct Deltas
        NumJctDeltas = 0

        GetInputLine("Num Jct Deltas", NumJctDeltas, InputString, ErrLocation)
        If NumJctDeltas = 0 And InputDone Then Exit Sub

        If NumJctDeltas > 0 Then
            ' NumJctDeltas only reports whether the key line was found. The delta count itself is
            ' parsed from InputString.
            NumDeltas = CInteger(InputString, False)

            ' A zero or negative count leaves DeltaArray as it was, but NumDeltas is then no
            ' longer positive, so callers that loop 1 To NumDeltas see no deltas.
            If NumDeltas > 0 Then

                'Redim to the number of deltas - note that UBounds are off by one relatitive to DeltaArray and DeltaUnitsArray
                ReDim DeltaArray(NumDeltas)

                ReDim JctDeltaTypeArray(NumDeltas)
                ReDim JctDeltaUnitsArray(NumDeltas)

                GetInputLine("Jct Delta Type", NumJctDeltas, InputString, ErrLocation)
                If NumJctDeltas = 0 And InputDone Then Exit Sub
                If NumJctDeltas > 0 Then
                    k = NumDeltas
                    ErrLocation = "Jct Delta Type"
                    GetIntArray(InputString, 1, k, JctDeltaTypeArray, InputError, ErrLocation, False)
                    ' An error here leaves DeltaArray already resized but only partly filled, and
                    ' the later keys are not read.
                    If InputError > 0 Then Exit Sub
                    For I = 1 To NumDeltas
                        DeltaArray(I).DeltaType = JctDeltaTypeArray(I)
                    Next
                End If 'numjctdeltas > 0

                GetInputLine("Jct Delta Units", NumJctDeltas, InputString, ErrLocation)
                If NumJctDeltas = 0 And InputDone Then Exit Sub
                If NumJctDeltas > 0 Then
                    k = NumDeltas
                    ErrLocation = "Jct Delta Units"
                    GetStringArray(InputString, 1, k, JctDeltaUnitsArray, InputError, ErrLocation)
                    If InputError > 0 Then Exit Sub
                    For I = 1 To NumDeltas
                        DeltaArray(I).JctDeltaUnits = JctDeltaUnitsArray(I)
                    Next
                End If 'numjctdeltas > 0

                GetInputLine("Jct Delta Upstream", NumJctDeltas, InputString, ErrLocation)
                If NumJctDeltas = 0 And InputDone Then Exit Sub
                If NumJctDeltas > 0 Then
                    k = NumDeltas
                    ErrLocation = "Jct Delta Upstream"
                    ' JctDeltaTypeArray is reused as an integer buffer for the upstream and
                    ' downstream junction numbers.
                    GetIntArray(InputString, 1, k, JctDeltaTypeArray, InputError, ErrLocation, False)
                    If InputError > 0 Then Exit Sub
                    For I = 1 To NumDeltas
                        DeltaArray(I).UpJct = JctDeltaTypeArray(I)
                    Next
                End If 'numjctdeltas > 0

                GetInputLine("Jct Delta Downstream", NumJctDeltas, InputString, ErrLocation)
                If NumJctDeltas = 0 And InputDone Then Exit Sub
                If NumJctDeltas > 0 Then
                    k = NumDeltas
                    ErrLocation = "Jct Delta Downstream"
                    GetIntArray(InputString, 1, k, JctDeltaTypeArray, InputError, ErrLocation, False)
                    If InputError > 0 Then Exit Sub
                    For I = 1 To NumDeltas
                        DeltaArray(I).DownJct = JctDeltaTypeArray(I)
                    Next
                End If 'numjctdeltas > 0

            End If 'numdeltas > 0

        End If 'numjctdeltas > 0

    End Sub
    ''' <summary>
    ''' Settings are layered in order: built-in defaults, then INI preferences, then each ancestor
    ''' from the root down, then this scenario when IncludeCurrentScenario is set. Later layers
    ''' override earlier ones.
    ''' </summary>
    Friend Sub BuildScenarioUDTs(ByRef IncludeCurrentScenario As Boolean)
        'Purpose: This sub builds all UDTs in the current scenario

        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim ScenarioIndex As Integer
        Dim InputError As Integer
        Dim I As Integer
        Dim ErrLocation As String
        Dim StartPos As Integer = 1
        Dim ReadMod_Scenario As String
        Dim tmpString As String = vbNullString
        Dim ParentScnStringSep As Integer = sepTypeEnum.DollarSep
        'Purpose: This sub loads the UDTs associated with the current scenario

        '******Set Scenario Preferences******
        '**System Properties
        LoadSysDataDefaults(mvarParentSysProps)
        '**Solution Preferences
        LoadSolutionCtrlPrefDefaults(mvarParentSolutionCtrl)
        '**Transient Control Preferences
        LoadTransientControlDefaults(mvarParentTransientControlData)
        '**Output File Preferences
        Read_INI_OutputPref(0, mvarParentOutputData)
        '**Junction Delta Preferences
        SetJctDeltaDefaults()
        '**Visual Preferences
        mvarParentVRData.Initialize()
        ResetVRSettings(mvarParentVRData)
        Read_INI_VisualPref(0, mvarParentVRData)
        '**arrow Optimization Settings Preferences
        mvarParentOptCtrl.Initialize()
        LoadOptControlDefaults(mvarParentOptCtrl, False, False, False, True)
        '**GSC Optimization Settings Preferences
        mvarParentGSCCtrl.Initialize()
        LoadOptControlDefaults(mvarParentGSCCtrl, True, False, True, True)
        '**Cost Settings Preferences
        mvarParentCostSettings.Initialize()
        LoadCostSettingsDefaults(mvarParentCostSettings)

        '******Read INI information to preserve preferences******
        '**Solution Preferences
        Read_INI_SolutionPreferences(mvarParentSolutionCtrl)
        '**Transient Control Preferences
        Read_INI_TransientControlPreferences(mvarParentTransientControlData)

        '**GSC preferences
        Read_INI_GSCPreferences(mvarParentGSCCtrl)

        ' A fresh list is created so that entries from an earlier build do not pile up with the
        ' ancestors' entries.
        mvarParentExcelExportApply = New List(Of Integer)


        'Iterate through scenario tree building.
        'Note that all analysis is done from parent to current
        'Current scenario is done in a separate routine
        'so that parent child relationships can be maintained.
        GetStringData(Parent, StartPos, ParentScnStringSep, tmpString, InputError, True)
        ReadMod_Scenario = tmpString
        ' Parent is split on the dollar separator, and the path is built up one name at a time.
        ' For example, "Base$A" looks up "Base" and then "Base" & ScenarioPathSeparator & "A". The
        ' loop stops when the tokens run out or a lookup returns index 0.
        Do Until InputError <> 0
            'Scenario name
            ScenarioIndex = ScenarioMgr.GetScenarioIndex(ReadMod_Scenario)
            'get out of do structure when the current scenario is
            If ScenarioIndex = 0 Then Exit Do
            '**Scenario Preferences
            BuildSysProps_Arrow(ScenarioIndex, mvarParentSysProps, ErrLocation)

            BuildSettings(ScenarioIndex, mvarParentSolutionCtrl, ErrLocation)

            BuildTransientControlData(ScenarioIndex, mvarParentTransientControlData, ErrLocation)

            BuildGSCCtrl(ScenarioIndex, mvarParentGSCCtrl, mvarParentGSCVariables, mvarParentGSCGoals, ErrLocation)

            BuildOptCtrl(ScenarioIndex, mvarParentOptCtrl, ErrLocation)

            BuildCostSettings(ScenarioIndex, mvarParentCostSettings, ErrLocation)

            ' The choice uses this scenario's own ScenarioSizingAccess and ScenarioCostCalcMode,
            ' even while an ancestor's settings are being applied. For any access other than
            ' arrow-only or not-applicable, the optimization objective drives the cost report.
            If ScenarioSizingAccess = SizingAccessType.arrOnly Or ScenarioSizingAccess = SizingAccessType.notApplicable Then
                SetCostReportParamAvailibility(ScenarioCostCalcMode, CInteger(mvarParentCostSettings.CostDataType, False), mvarParentCostSettings.CostType(1))
            Else
                SetCostReportParamAvailibility(SizingAccessType.optFreq, mvarParentOptCtrl.ObjectiveCategory, mvarParentOptCtrl.ObjectiveCostType(1))
            End If
            BuildExcelExportApplyInfo(ScenarioIndex, mvarParentExcelExportApply, ErrLocation)

            BuildOutputDataAndJctDeltas(ScenarioIndex, mvarParentOutputData, NumParentJctDeltas, ParentJctDeltas, ErrLocation)

            BuildVRControl(ScenarioIndex, mvarParentVRData, ErrLocation)

            BuildDBConnects(ScenarioIndex, mvarNumParentDBConnects, mvarParentDBObjs, ErrLocation)

            'Get next scenario pathname
            GetStringData(Parent, StartPos, ParentScnStringSep, tmpString, InputError, True)
            ReadMod_Scenario = ReadMod_Scenario & ScenarioMgr.ScenarioPathSeparator & tmpString
        Loop

        '******Build current scenario data*************

        If IncludeCurrentScenario Then

            'SYSPROPS
            ScenarioIndex = ScenarioMgr.GetScenarioIndex(FullPath)
            ' The parent values act as defaults. Index 0 then applies only this scenario's own
            ' overrides on top of them.
            ScenarioSysProps.CopyMeFrom(mvarParentSysProps)
            BuildSysProps_Arrow(0, ScenarioSysProps, ErrLocation)
            ScenarioBackgroundPicturePath = mvarParentBackgroundPicturePath 'scenario background picture
            'Copy parent info into scenario solution structure
            mvarScenarioSolutionCtrl = mvarParentSolutionCtrl
            BuildSettings(0, mvarScenarioSolutionCtrl, ErrLocation)

            'Load scenario values into rootGSCCtrl using parent values as defaults
            ScenarioGSCCtrl.CopyMeFrom(mvarParentGSCCtrl)

            BuildGSCCtrl(0, ScenarioGSCCtrl, ScenarioGSCVariables, ScenarioGSCGoals, ErrLocation)

            'Load scenario values into rootOptCtrl using parent values as defaults
            ScenarioOptCtrl.CopyMeFrom(mvarParentOptCtrl)

            BuildOptCtrl(0, ScenarioOptCtrl, ErrLocation)

            'Load scenario values into rootCostSettings using parent values as defaults
            ScenarioCostSettings.CopyMeFrom(mvarParentCostSettings)

            BuildCostSettings(0, ScenarioCostSettings, ErrLocation)
            'this procedure must preceed the building of parent report info and parent and scenario output settings.
            If ScenarioSizingAccess = SizingAccessType.arrOnly Or ScenarioSizingAccess = SizingAccessType.notApplicable Then
                SetCostReportParamAvailibility(ScenarioCostCalcMode, CInteger(ScenarioCostSettings.CostDataType, False), ScenarioCostSettings.CostType(1))
            Else
                SetCostReportParamAvailibility(SizingAccessType.optFreq, ScenarioOptCtrl.ObjectiveCategory, ScenarioOptCtrl.ObjectiveCostType(1))
            End If

            ScenarioTransientControlData = mvarParentTransientControlData
            BuildTransientControlData(0, ScenarioTransientControlData, ErrLocation)


            ScenarioOutputData.CopyMeFrom(mvarParentOutputData)

            NumScenarioJctDeltas = NumParentJctDeltas
            ' With zero parent deltas the array has only the unused index 0, and the copy loop
            ' does not run.
            ReDim ScenarioJctDeltas(NumScenarioJctDeltas)
            For I = 1 To NumScenarioJctDeltas
                ScenarioJctDeltas(I) = ParentJctDeltas(I)
            Next

            ' Unlike the other builders, this call and the Excel export call below get the index
            ' looked up from FullPath rather than 0. A nonzero index makes the data load through
            ' ScenarioMgr.Scenario instead of this instance.
            BuildOutputDataAndJctDeltas(ScenarioIndex, ScenarioOutputData, NumScenarioJctDeltas, ScenarioJctDeltas, ErrLocation)

            ' A new list is filled from the parent's list, so scenario entries are added without
            ' changing the parent list.
            mvarScenarioExcelExportApply = New List(Of Integer)
            CopyListToList(mvarParentExcelExportApply, mvarScenarioExcelExportApply)
            BuildExcelExportApplyInfo(ScenarioIndex, mvarScenarioExcelExportApply, ErrLocation)

            ScenarioVRData.CopyMeFrom(mvarParentVRData)
            'last value is specified only if it is specified in input data
            'VR index data has to be built with a call to buildVRIndex.
            BuildVRControl(0, ScenarioVRData, ErrLocation)

            mvarNumScenarioDBConnects = mvarNumParentDBConnects
            ' Each database object is rebuilt from its BuildDBString into a New CDatabaseObject.
            ' Scenario overrides then change separate instances and leave the parent's objects
            ' alone.
            ReDim ScenarioDBObjs(mvarNumScenarioDBConnects)
            For I = 1 To mvarNumScenarioDBConnects
                Dim tmpbuildString As String = mvarParentDBObjs(I).BuildDBString
                ScenarioDBObjs(I) = New CDatabaseObject
                ScenarioDBObjs(I).ParseDBInfo(tmpbuildString, "")
            Next
            BuildDBConnects(0, mvarNumScenarioDBConnects, ScenarioDBObjs, ErrLocation)
        Else
            'copy current datasets from parent values
            ScenarioGSCVariables.CopyArrayFrom(mvarParentGSCVariables)
            ScenarioGSCGoals.CopyArrayFrom(mvarParentGSCGoals)
            mvarScenarioExcelExportApply = New List(Of Integer)
            CopyListToList(mvarParentExcelExportApply, mvarScenarioExcelExportApply)
        End If

    End Sub

#End Region
#Region "Reset Output Reference Routine"
    Friend Sub ResetOutputReference(ByRef NewReference As String)
        'Purpose: This procedure resets the OutputReference field of the ScenarioOutputData structure

        ScenarioOutputData.OutputReference = NewReference

    End Sub

#End Region

End Class
