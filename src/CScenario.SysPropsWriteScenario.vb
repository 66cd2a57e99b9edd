' Compares a scenario's system properties with its parent's and saves the entries that differ as
' key/value pairs in mvarSysPropData. The methods here then write that cache and the other
' per-scenario caches and lists as text sections to a file already opened under FileNum. Scenario
' 1 gets plain section headers, and any other scenario's header carries its number and Name.
' UpdateCurrentScenarioSysProps must run before WriteScenarioFluids, because the writer prints
' only what the update last stored. Class_Initialize_Renamed and its two private helpers load the
' defaults and empty the caches that these writers read.
Partial Friend Class CScenario

    Friend Sub UpdateCurrentScenarioSysProps(Optional ByRef ForceFullBuild As Boolean = False)

        Dim SysPropWriteAll As Boolean
        Dim ScenFluidPropsDiffer As Boolean
        Dim i As Integer

        ' In EXE_Mode, a failing statement is skipped and the method goes on, so a bad property
        ' only drops its own entry and the rest are still collected.
        If EXE_Mode Then On Error Resume Next

        ' The cache is rebuilt from scratch on each call, so entries from an earlier comparison
        ' never linger.
        mvarSysPropData.Clear()

        ' A full write is forced for the scenario at index 1 in the scenario manager, when the
        ' caller passes ForceFullBuild, or when the scenario is disconnected; otherwise only
        ' differences from the parent are stored.
        SysPropWriteAll = False
        If COMPDATA.ScenarioMgr.GetScenarioIndex(FullPath) = 1 Then
            SysPropWriteAll = True
        ElseIf ForceFullBuild = True Then
            SysPropWriteAll = True
        ElseIf DisconnectedFlag = True Then
            SysPropWriteAll = True
        Else
        End If

        'database for project fluids.
        If ScenarioSysProps.DatabaseSource = mvarParentSysProps.DatabaseSource = False Or SysPropWriteAll = True Then
            mvarSysPropData.Add("Fluid Database Source", ToSTR(ScenarioSysProps.DatabaseSource))
        End If

        'compare fluid data...if project fluids are any different then export them all. Scenario can't differ.
        ScenFluidPropsDiffer = False
        If ScenarioSysProps.NumberOfProjectFluids <> mvarParentSysProps.NumberOfProjectFluids Then
            ScenFluidPropsDiffer = True
        Else
            ' Runs only when the counts match; if the parent has 2 fluids and the scenario 3, the
            ' flag is already set and no pairwise check is needed.
            For i = 1 To ScenarioSysProps.NumberOfProjectFluids
                If ScenarioSysProps.ProjectFluid(i).FluidName <> mvarParentSysProps.ProjectFluid(i).FluidName Then
                    ScenFluidPropsDiffer = True
                ElseIf ScenarioSysProps.ProjectFluid(i).FluidType <> mvarParentSysProps.ProjectFluid(i).FluidType Then
                    ScenFluidPropsDiffer = True
                Else
                End If
                ' Stops at the first mismatch, e.g. when fluid 2's type differs the loop ends at i
                ' = 2.
                If ScenFluidPropsDiffer = True Then Exit For
            Next i
        End If
        If ScenFluidPropsDiffer = True Or SysPropWriteAll = True Then
            ' The count is stored before the numbered "Fluid n" entries, so the written file gives
            ' how many entries follow.
            mvarSysPropData.Add("Number of Fluids", ToSTR(ScenarioSysProps.NumberOfProjectFluids))
            For i = 1 To ScenarioSysProps.NumberOfProjectFluids
                mvarSysPropData.Add("Fluid " & ToSTR(i), ScenarioSysProps.ProjectFluid(i).BuildData(False, False))
            Next i
        End If

        'interpolation option.
        If ScenarioSysProps.InterpolationAccuracy = mvarParentSysProps.InterpolationAccuracy = False Or SysPropWriteAll = True Then
            mvarSysPropData.Add("Interpolation Type", ToSTR(ScenarioSysProps.InterpolationAccuracy))
        End If

        'ambient pressure.
        If ScenarioSysProps.AmbientPressure = mvarParentSysProps.AmbientPressure = False Or ScenarioSysProps.AmbientPressureUnits <> mvarParentSysProps.AmbientPressureUnits Or SysPropWriteAll = True Then
            mvarSysPropData.Add("Ambient Pressure", CDecimalWrite(ToSTR(ScenarioSysProps.AmbientPressure)) & "," & ScenarioSysProps.AmbientPressureUnits)
        End If

        'ambient pressure variation.
        If ScenarioSysProps.AmbientPressureVariation = mvarParentSysProps.AmbientPressureVariation = False Or SysPropWriteAll = True Then
            mvarSysPropData.Add("Ambient Pressure Variation", CDecimalWrite(ToSTR(ScenarioSysProps.AmbientPressureVariation)))
        End If

        'sub-zero density
        If ScenarioSysProps.AmbientPressSubZeroDensity = mvarParentSysProps.AmbientPressSubZeroDensity = False Or ScenarioSysProps.AmbientPressSubZeroDensityUnits <> mvarParentSysProps.AmbientPressSubZeroDensityUnits Or SysPropWriteAll = True Then
            mvarSysPropData.Add("Sub-zero Density", CDecimalWrite(ToSTR(ScenarioSysProps.AmbientPressSubZeroDensity)) & "," & ScenarioSysProps.AmbientPressSubZeroDensityUnits)
        End If

        'ambient pressure table
        If ScenarioSysProps.AmbientPressureTable.BuildDataSetData(True) = mvarParentSysProps.AmbientPressureTable.BuildDataSetData(True) = False Or SysPropWriteAll = True Then
            mvarSysPropData.Add("Ambient Pressure Table", ScenarioSysProps.AmbientPressureTable.BuildDataSetData(True))
        End If

        'state model.
        If ScenarioSysProps.StateModel = mvarParentSysProps.StateModel = False Or SysPropWriteAll = True Then
            mvarSysPropData.Add("StateModel", ToSTR(ScenarioSysProps.StateModel))
        End If

        'enthalpy model.
        If ScenarioSysProps.EnthalpyModel = mvarParentSysProps.EnthalpyModel = False Or SysPropWriteAll = True Then
            mvarSysPropData.Add("EnthalpyModel", ToSTR(ScenarioSysProps.EnthalpyModel))
        End If

        'gamma accuracy.
        If ScenarioSysProps.GammaAccuracy = mvarParentSysProps.GammaAccuracy = False Or SysPropWriteAll = True Then
            mvarSysPropData.Add("Gamma Accuracy", ToSTR(ScenarioSysProps.GammaAccuracy))
        End If

        'gamma source.
        If ScenarioSysProps.GammaSource = mvarParentSysProps.GammaSource = False Or SysPropWriteAll = True Then
            mvarSysPropData.Add("Gamma Source", ToSTR(ScenarioSysProps.GammaSource))
        End If

        'gamma user.
        If ScenarioSysProps.GammaUser = mvarParentSysProps.GammaUser = False Or SysPropWriteAll = True Then
            mvarSysPropData.Add("Gamma User", ToSTR(ScenarioSysProps.GammaUser))
        End If

        'Z user.
        If ScenarioSysProps.CompressibilityFactorUser = mvarParentSysProps.CompressibilityFactorUser = False Or SysPropWriteAll = True Then
            mvarSysPropData.Add("Z User", ToSTR(ScenarioSysProps.CompressibilityFactorUser))
        End If

        'sonic speed accuracy.
        If ScenarioSysProps.SonicSpeedAccuracy = mvarParentSysProps.SonicSpeedAccuracy = False Or SysPropWriteAll = True Then
            mvarSysPropData.Add("Sonic Accuracy", ToSTR(ScenarioSysProps.SonicSpeedAccuracy))
        End If

        'fraction units type.
        If ScenarioSysProps.FractionUnitsType = mvarParentSysProps.FractionUnitsType = False Or SysPropWriteAll = True Then
            mvarSysPropData.Add("Fraction Units Type", ToSTR(ScenarioSysProps.FractionUnitsType))
        End If

        'acceleration source.
        If ScenarioSysProps.AccelerationSource = mvarParentSysProps.AccelerationSource = False Or SysPropWriteAll = True Then
            mvarSysPropData.Add("Acceleration Source", ToSTR(ScenarioSysProps.AccelerationSource))
        End If

        'gravitational constant.
        If ScenarioSysProps.Gravity = mvarParentSysProps.Gravity = False Or SysPropWriteAll = True Then
            mvarSysPropData.Add("Gravity", CDecimalWrite(ToSTR(ScenarioSysProps.Gravity)))
        End If

        ' Slurry keys are only considered when a slurry mode is active, so even a full write
        ' leaves them out otherwise.
        If SlurryMode() <> GlobalMod.slurrymodeEnum.slurrymodeNone Then

            'slurry type.
            If ScenarioSysProps.SlurryType = mvarParentSysProps.SlurryType = False Or SysPropWriteAll = True Then
                mvarSysPropData.Add("Slurry Type", CDecimalWrite(ToSTR(ScenarioSysProps.SlurryType)))
            End If

            'slurry calculation method.
            If ScenarioSysProps.SlurryCalcMethod = mvarParentSysProps.SlurryCalcMethod = False Or SysPropWriteAll = True Then
                mvarSysPropData.Add("Slurry Calc Method", CDecimalWrite(ToSTR(ScenarioSysProps.SlurryCalcMethod)))
            End If

        End If

        'ReTransLam
        If ScenarioSysProps.ReTransLam = mvarParentSysProps.ReTransLam = False Or SysPropWriteAll = True Then
            mvarSysPropData.Add("ReTransLam", CDecimalWrite(ToSTR(ScenarioSysProps.ReTransLam)))
        End If

        'ReTransTurb
        If ScenarioSysProps.ReTransTurb = mvarParentSysProps.ReTransTurb = False Or SysPropWriteAll = True Then
            mvarSysPropData.Add("ReTransTurb", CDecimalWrite(ToSTR(ScenarioSysProps.ReTransTurb)))
        End If

        'stp pressure.
        If ScenarioSysProps.STPPressure = mvarParentSysProps.STPPressure = False Or ScenarioSysProps.STPPressureUnits <> mvarParentSysProps.STPPressureUnits Or SysPropWriteAll = True Then
            mvarSysPropData.Add("STP Pressure", CDecimalWrite(ToSTR(ScenarioSysProps.STPPressure)) & "," & ScenarioSysProps.STPPressureUnits)
        End If

        'stp temperature.
        If ScenarioSysProps.STPTemperature = mvarParentSysProps.STPTemperature = False Or ScenarioSysProps.STPTemperatureUnits <> mvarParentSysProps.STPTemperatureUnits Or SysPropWriteAll = True Then
            mvarSysPropData.Add("STP Temperature", CDecimalWrite(ToSTR(ScenarioSysProps.STPTemperature)) & "," & ScenarioSysProps.STPTemperatureUnits)
        End If

    End Sub
    Friend Sub WriteScenarioFluids(ByRef FileNum As Integer, ByRef ScenarioNum As Integer)
        Dim SectionHeader As String
        Dim kvPair As KeyValuePair(Of String, String)

        If EXE_Mode Then On Error Resume Next

        ' A zero NumSysPropLines means no section is written, not even its header.
        If NumSysPropLines = 0 Then Exit Sub

        ' Scenario 3 named "Case B" would get the header "[FLUID DATA -- SCENARIO #3 -- Case B]".
        If ScenarioNum = 1 Then
            SectionHeader = "[FLUID DATA]"
        Else
            SectionHeader = "[FLUID DATA -- SCENARIO #" & ToSTR(ScenarioNum) & " -- " & Name & "]"
        End If

        ' A blank line separates this section from the previous one.
        PrintLine(FileNum, "")
        PrintLine(FileNum, SectionHeader)

        For Each kvPair In mvarSysPropData
            ' Lines take the form "Key= Value", with a space after the equals sign only.
            PrintLine(FileNum, kvPair.Key & "= " & kvPair.Value)
        Next kvPair

    End Sub
    Friend Sub WriteScenarioJctData(ByRef FileNum As Integer)
        Dim i As Integer
        If EXE_Mode Then On Error Resume Next

        ' The count line is written even when the list is empty, so the section always starts with
        ' a count.
        PrintLine(FileNum, "NumberOfJunctions= " & ToSTR(mvarScenarioJctDataList.Count))
        For i = 1 To mvarScenarioJctDataList.Count
            ' The list is zero-based while the loop counts from 1, hence the i - 1 index.
            PrintLine(FileNum, mvarScenarioJctDataList(i - 1))
        Next i

    End Sub
    Friend Sub WriteScenarioArchiveMessage(ByRef FileNum As Integer)
        Dim i As Integer
        If EXE_Mode Then On Error Resume Next

        ' Messages come only from the last archive set, indexed by mvarNumArchiveSets, and only in
        ' transient XTS analysis; in every other case a zero count is written so the line is still
        ' present.
        If mvarNumArchiveSets >= 1 And FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS Then
            PrintLine(FileNum, "NumberOfMessages= " & ToSTR(mvarTransientMessageArchiveNumber(mvarNumArchiveSets)))
            For i = 1 To mvarTransientMessageArchiveNumber(mvarNumArchiveSets)
                ' Each message line is "junction tag,message text".
                PrintLine(FileNum, ToSTR(mvarTransientMessageArchiveJctTag(mvarNumArchiveSets, i)) & "," & mvarTransientMessageArchive(mvarNumArchiveSets, i))
            Next i
        Else
            PrintLine(FileNum, "NumberOfMessages= " & "0")
        End If

    End Sub

    Friend Sub WriteScenarioArchiveInfo(ByRef FileNum As Integer)
        Dim i As Integer
        If EXE_Mode Then On Error Resume Next

        ' With no archive sets, only "NumberOfArchiveSets= 0" is written.
        PrintLine(FileNum, "NumberOfArchiveSets= " & ToSTR(mvarNumArchiveSets))
        For i = 1 To mvarNumArchiveSets
            PrintLine(FileNum, "GeneralData " & ToSTR(i) & "= " & mvarGeneralDataArchive(i))
            PrintLine(FileNum, "SpecialValve " & ToSTR(i) & "= " & mvarSpecialValveChange(i))
            ' The extrapolation and optimization-data lines are conditional, so whatever reads
            ' these sets must apply the same analysis-type and automated-sizing conditions to know
            ' which lines are present.
            If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS Then
                PrintLine(FileNum, "TransientJctExtrapolation " & ToSTR(i) & "= " & mvarTransientJctExtrapolation(i))
            End If
            If IsAutomatedSizingUsedAny() = True Then
                PrintLine(FileNum, "GenOptData " & ToSTR(i) & "= " & mvarGenOptDataArchive(i))
            End If
        Next i

    End Sub
    Friend Sub WriteScenarioArchivePipeData(ByRef FileNum As Integer)
        Dim i As Integer, j As Integer
        If EXE_Mode Then On Error Resume Next

        ' The pipe count is written before the data, even when there are no archive sets.
        PrintLine(FileNum, "NumberOfArchivePipes= " & ToSTR(mvarNumArchivePipes))
        ' Data is written set by set; with 2 sets and 3 pipes the order is
        ' (1,1),(2,1),(3,1),(1,2),(2,2),(3,2).
        For j = 1 To mvarNumArchiveSets
            For i = 1 To mvarNumArchivePipes
                PrintLine(FileNum, mvarPipeArchiveData(i, j))
            Next i
        Next j

    End Sub
    Friend Sub WriteScenarioArchiveJctData(ByRef FileNum As Integer)
        Dim i As Integer, j As Integer

        If EXE_Mode Then On Error Resume Next

        PrintLine(FileNum, "NumberOfArchiveJcts= " & ToSTR(mvarNumArchiveJcts))
        ' Same set-major order as the pipe archive: every junction of set 1, then every junction
        ' of set 2.
        For j = 1 To mvarNumArchiveSets
            For i = 1 To mvarNumArchiveJcts
                PrintLine(FileNum, mvarJctArchiveData(i, j))
            Next i
        Next j

    End Sub
    Friend Sub WriteScenarioOutput(ByRef FileNum As Integer, ByRef ScenarioNum As Integer)
        Dim SectionHeader As String
        Dim kvPair As KeyValuePair(Of String, String)

        If EXE_Mode Then On Error Resume Next

        ' A zero NumOutputLines skips the whole section.
        If NumOutputLines = 0 Then Exit Sub

        If ScenarioNum = 1 Then
            ' Scenario 1 takes its header from the first database object, while other scenarios
            ' build a literal header.
            SectionHeader = COMPDATA.DatabaseObj(1).GetDBSectionHeader(4, False)
        Else
            SectionHeader = "[OUTPUT -- SCENARIO #" & ToSTR(ScenarioNum) & " -- " & Name & "]"
        End If

        PrintLine(FileNum, "")
        PrintLine(FileNum, SectionHeader)

        For Each kvPair In mvarOutputData
            PrintLine(FileNum, kvPair.Key & "= " & kvPair.Value)
        Next kvPair

    End Sub
    Friend Sub WriteScenarioVRControl(ByRef FileNum As Integer, ByRef ScenarioNum As Integer)
        Dim SectionHeader As String
        Dim TempStr As String

        If EXE_Mode Then On Error Resume Next

        If NumVRLines = 0 Then Exit Sub

        If ScenarioNum = 1 Then
            SectionHeader = COMPDATA.DatabaseObj(1).GetDBSectionHeader(10, False)
        Else
            ' The scenario suffix closes with "]", so the header from GetDBSectionHeader(10, True)
            ' is used as the open start of the header.
            SectionHeader = COMPDATA.DatabaseObj(1).GetDBSectionHeader(10, True) & " -- SCENARIO #" & ToSTR(ScenarioNum) & " -- " & Name & "]"
        End If

        PrintLine(FileNum, "")
        PrintLine(FileNum, SectionHeader)

        For Each TempStr In mvarVRData.Keys
            ' VR lines use " = " with spaces on both sides, unlike the fluid and output sections.
            PrintLine(FileNum, TempStr & " = " & mvarVRData.Item(TempStr))
        Next TempStr

    End Sub
    Friend Sub WriteScenarioDBConnects(ByRef FileNum As Integer, ByRef ScenarioNum As Integer)
        Dim SectionHeader As String
        Dim TempStr As String

        If EXE_Mode Then On Error Resume Next

        ' A zero NumDBConnectionLines skips the section entirely.
        If NumDBConnectionLines = 0 Then Exit Sub

        If ScenarioNum = 1 Then
            SectionHeader = "[DATABASE CONNECTIONS]"
        Else
            SectionHeader = "[DATABASE CONNECTIONS -- SCENARIO #" & ToSTR(ScenarioNum) & " -- " & Name & "]"
        End If

        PrintLine(FileNum, "")
        PrintLine(FileNum, SectionHeader)

        For Each TempStr In mvarDBConnection.Keys
            PrintLine(FileNum, TempStr & " = " & mvarDBConnection.Item(TempStr))
        Next TempStr

    End Sub
    Friend Sub WriteScenarioPipeData(ByRef FileNum As Integer)
        Dim i As Integer

        If EXE_Mode Then On Error Resume Next

        ' The pipe count line comes first, then each stored pipe line in list order.
        PrintLine(FileNum, "NumberOfPipes= " & ToSTR(mvarScenarioPipeDataList.Count))
        For i = 1 To mvarScenarioPipeDataList.Count
            ' The list is zero-based, so i - 1 maps loop index 1 to the first element.
            PrintLine(FileNum, mvarScenarioPipeDataList(i - 1))
        Next i

    End Sub
    Private Sub SetJctDeltaDefaults()
        If EXE_Mode Then On Error Resume Next

        ' Counts are reset and both arrays are reallocated with upper bound 5, which discards any
        ' earlier delta entries.
        NumParentJctDeltas = 0
        ReDim ParentJctDeltas(5)

        NumScenarioJctDeltas = 0
        ReDim ScenarioJctDeltas(5)

    End Sub
    Private Sub SetOtherSettingDefaults()
        If EXE_Mode Then On Error Resume Next

        ' -1 marks a checklist item as on and 0 as off; the indices are set by number, not in
        ' sequence.
        ScenarioChecklist(0) = -1 'summary
        ScenarioChecklist(1) = -1 'overview
        ScenarioChecklist(2) = 0 'overview clones
        ScenarioChecklist(3) = 0 'overview nodes
        ScenarioChecklist(8) = 0 'overview nozzles
        ScenarioChecklist(5) = 0 'overview jct taps
        ScenarioChecklist(4) = -1 'comments
        ScenarioChecklist(6) = -1 'output
        ScenarioChecklist(7) = 0 'output details.

        If XTSEnabled = True Then
            ' The analysis type, GSC access and SSL model each take their higher value only when
            ' the matching feature flag is enabled.
            ScenarioAnalysisType = 2
        Else
            ScenarioAnalysisType = 1
        End If

        If GSCEnabled = True Then
            ScenarioGscAccess = 2
        Else
            ScenarioGscAccess = 0
        End If

        If SSLEnabled = True Then
            ScenarioSSLModel = 2
        Else
            ScenarioSSLModel = 0
        End If


        ' ANSEnabled takes precedence over APSEnabled, so with both enabled the sizing access is
        ' 3.
        If ANSEnabled = True Then
            ScenarioSizingAccess = 3
        ElseIf APSEnabled = True Then
            ScenarioSizingAccess = 2
        Else
            ScenarioSizingAccess = 1
        End If

        ' The cost calculation mode is reset only at the lowest sizing access; at the other levels
        ' it keeps its current value.
        If ScenarioSizingAccess = 1 Then
            ScenarioCostCalcMode = 0
        End If

        'output file name.
        mvarScenarioOutputFileName = ""

        'last coordinates.
        ScenarioLastWorkspaceXValue = 0
        ScenarioLastWorkspaceYValue = 0
        ' The zoom starts at 1 while both workspace coordinates start at 0.
        ScenarioLastZoom = 1

        'background picture.
        ScenarioBackgroundPicturePath = ""
        mvarParentBackgroundPicturePath = ""

    End Sub
    Friend Sub WriteScenarioSettings(ByRef FileNum As Integer, ByRef ScenarioNum As Integer)
        Dim SectionHeader As String
        Dim kvPair As KeyValuePair(Of String, String)

        If EXE_Mode Then On Error Resume Next

        If NumSettingsLines = 0 Then Exit Sub

        If ScenarioNum = 1 Then
            SectionHeader = "[SETTINGS]"
        Else
            SectionHeader = "[SETTINGS -- SCENARIO #" & ToSTR(ScenarioNum) & " -- " & Name & "]"
        End If

        PrintLine(FileNum, "")
        PrintLine(FileNum, SectionHeader)

        For Each kvPair In mvarSettingsData
            PrintLine(FileNum, kvPair.Key & "=" & kvPair.Value)
        Next kvPair

    End Sub
    Private Sub Class_Initialize_Renamed()
        If EXE_Mode Then On Error Resume Next

        ' note...ScenarioNumber property set elsewhere.
        '        FullPath set elsewhere.
        'initialize values.
        DisconnectedFlag = False
        ' ScenarioNumber and FullPath are not set here, so any path-based lookup must wait until
        ' they have been assigned.
        ReadOnlyScenarioFlag = 0
        ScenarioTypeFlag = 0
        OutputDisplayOrder = 0
        OutputDisplayColor = Color.White

        '(CURRENT) SOLUTION CONTROL DEFAULTS
        LoadSolutionCtrlPrefDefaults(mvarScenarioSolutionCtrl)

        '(CURRENT) OTHER MISC SETTINGS
        SetOtherSettingDefaults()
        mvarSettingsData.Clear()

        'global system properties defaults are set elsewhere.

        '(CURRENT) SYS PROPS
        LoadSysDataDefaults(ScenarioSysProps)
        mvarSysPropData.Clear()
        ' The parent and scenario fluid-group lists start as new empty arrays.
        mvarParentFluidGroupApplied = New CDynArray()
        ScenarioFluidGroupApplied = New CDynArray()

        '(CURRENT) PREFERENCE DEFAULTS
        LoadOutputPrefDefaults(ScenarioOutputData, objtypesEnum.objtypeBoth, True)
        ' Called after the output preference defaults so the junction delta arrays restart at zero
        ' entries.
        SetJctDeltaDefaults()
        mvarOutputData.Clear()

        '(CURRENT) TRANSIENT CONTROL
        LoadTransientControlDefaults(ScenarioTransientControlData)
        mvarTransientControlData.Clear()

        '(CURRENT) VR CONTROL
        ResetVRSettings(ScenarioVRData)
        mvarVRData.Clear()

        '(CURRENT) OPT CONTROL
        ScenarioOptCtrl.Initialize()
        LoadOptControlDefaults(ScenarioOptCtrl, False, False, False, True)
        mvarOptCtrlData.Clear()

        '(CURRENT) COST SETTINGS
        LoadCostSettingsDefaults(ScenarioCostSettings)
        mvarCostSettingsData.Clear()

        '(CURRENT) GSC CONTROL
        ScenarioGSCCtrl.Initialize()
        LoadOptControlDefaults(ScenarioGSCCtrl, True, False, True, True)
        mvarGSCCtrlData.Clear()

        ' The GSC goal and variable lists for parent and scenario are replaced with new empty
        ' arrays.
        mvarParentGSCGoals = New CDynArray()
        mvarParentGSCVariables = New CDynArray()
        ScenarioGSCGoals = New CDynArray()
        ScenarioGSCVariables = New CDynArray()

        'scenario jct tag-number totals lists.
        ClearScenarioJctTagLists()
        ClearScenarioPipeTagLists()
        ClearScenarioJctTagTotals()
        ClearScenarioPipeTagTotals()

        Notes = ""

        'archive info.
        mvarNumArchiveSets = 0
        mvarDBConnection.Clear()

        ' A new scenario starts marked as saved and is left out of the batch file until set
        ' otherwise.
        ScenarioDataSavedFlag = True
        IncludeInBatchFile = False

    End Sub
End Class
