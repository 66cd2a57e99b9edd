' Reads, rebuilds, copies and converts the per-scenario sizing and optimization settings, and
' writes the scenario's archived optimization results. ReadScenarioOptControl loads a scenario's
' control lines from file into the key/value store mvarOptCtrlData. UpdateCurrentScenarioOptCtrl
' later rebuilds that store from ScenarioOptCtrl, keeping mostly the values that differ from the
' parent. The SetXSameAsParent subs copy chosen groups of settings from the parent objects
' (mvarParentOptCtrl, mvarParentCostSettings, mvarParentSysProps) into the scenario's own objects,
' and ConvertJctsInScenario converts each stored junction data line. Every sub ignores runtime
' errors when EXE_Mode is True and raises them otherwise.
Option Strict Off
Option Explicit On

Imports System.Runtime.CompilerServices

Partial Friend Class CScenario

    '*** 04/14/2020: Recall that mvarParentSysProps is a pointer
    '          to COMPDATA.SystemData and SystemData is only set at the start of
    '          executing code.  That is where unique particular system properties
    '          is located at any particular time so that it is accessible without
    '          passing the entire SysProps between functions
    '          
    '          ScenarioSysProps is encapsulating data for saving and archiving.
    '
    '          This is initialized in sub InitializeMe()  

#Region "OptControlMembers"

    ''' <summary>
    ''' Builds a section heading, asks NEWLoadHeadingData to load the lines under it and report
    ''' their count in NumInputLines, then moves those lines into mvarOptCtrlData. ErrLocation names
    ''' the section while reading and is cleared only at the end, so it stays set if an error leaves
    ''' the sub early.
    ''' </summary>
    Friend Sub ReadScenarioOptControl(ByRef FileNum As Int32, ByRef ScenarioNum As Int32, ByRef OrigFileAppNum As appNumbers, ByRef OrigFileVer As Single, ByRef ErrLocation As String)

        ' With On Error Resume Next, a failing statement is skipped and execution continues;
        ' outside EXE mode errors go back to the caller.
        If EXE_Mode = True Then On Error Resume Next

        ErrLocation = "Scenario Sizing Control"

        Dim ComeBackToCostSettings As Boolean
        Dim FoundCostSettings As Boolean

        Dim NumInputLines As Int32 = 0
        Dim LineIndex As Int32
        Dim Ind As Int32
        Dim CostSettingsKey As String
        Dim RestOfLine As String
        Dim LineKey As String
        Dim DataArr() As String
        Dim WantUnitLines As Boolean
        ' Scenario 1 first tries the plain heading and only then the numbered form; every other
        ' scenario tries only the numbered form. Mercury and Titan files use OPTIMIZATION CONTROL
        ' headings, all other files use SIZING CONTROL.
        If ScenarioNum = 1 Then
            If OrigFileAppNum = appNumbers.appNumberMercury Or OrigFileAppNum = appNumbers.appNumberTitan Then
                CostSettingsKey = "[OPTIMIZATION CONTROL]"
            Else
                CostSettingsKey = "[SIZING CONTROL]"
            End If
            Call NEWLoadHeadingData(FileNum, CostSettingsKey, NumInputLines, False, False, True)

            If NumInputLines = 0 Then
                'try other
                If OrigFileAppNum = appNumbers.appNumberMercury Or OrigFileAppNum = appNumbers.appNumberTitan Then
                    ' For scenario 2 named Alt in a Titan file, and if ToSTR(2) gives "2", the
                    ' heading becomes "[OPTIMIZATION CONTROL -- SCENARIO #2 -- Alt]".
                    CostSettingsKey = "[OPTIMIZATION CONTROL -- SCENARIO #" & ToSTR(ScenarioNum) & " -- " & Name & "]"
                Else
                    CostSettingsKey = "[SIZING CONTROL -- SCENARIO #" & ToSTR(ScenarioNum) & " -- " & Name & "]"
                End If
                Call NEWLoadHeadingData(FileNum, CostSettingsKey, NumInputLines, False, False, True)
            End If
        Else
            If OrigFileAppNum = appNumbers.appNumberMercury Or OrigFileAppNum = appNumbers.appNumberTitan Then
                CostSettingsKey = "[OPTIMIZATION CONTROL -- SCENARIO #" & ToSTR(ScenarioNum) & " -- " & Name & "]"
            Else
                CostSettingsKey = "[SIZING CONTROL -- SCENARIO #" & ToSTR(ScenarioNum) & " -- " & Name & "]"
            End If
            Call NEWLoadHeadingData(FileNum, CostSettingsKey, NumInputLines, False, False, True)
        End If

        ' If no lines were found, mvarOptCtrlData is not touched here and keeps whatever it held
        ' before.
        If NumInputLines > 0 Then
            Call ReturnLinesStoredAsDictionary(mvarOptCtrlData)
        End If

        ' Only Mercury version 5 and Titan version 3 files take this path, where the cost settings
        ' are copied out of the control entries into mvarCostSettingsData, which is cleared first.
        If (OrigFileAppNum = appNumbers.appNumberMercury And OrigFileVer = 5) Or (OrigFileAppNum = appNumbers.appNumberTitan And OrigFileVer = 3) Then
            'this is an older file with cost or optimization settings built into the optimization control records.

            mvarCostSettingsData.Clear()

            If Me.NumOptCtrlLines > 0 Then
                LineIndex = Ind0
                LineKey = ""
                ' The loop enumerates a copy of the keys because it may remove entries from
                ' mvarOptCtrlData while it runs.
                For Each Key As String In New List(Of String)(mvarOptCtrlData.Keys)
                    FoundCostSettings = False
                    WantUnitLines = False
                    LineKey = ""
                    ' Matching is on upper-cased keys, so key case in the file does not matter.
                    ' Four keys are stored under new names, for example OptimizationLevel becomes
                    ' CostLevel, and five keys keep their own names.
                    Select Case ToUpperAFT(Key)
                        Case ToUpperAFT("OptimizationLevel")
                            FoundCostSettings = True
                            WantUnitLines = True
                            LineKey = Key
                            CostSettingsKey = "CostLevel"
                        Case ToUpperAFT("ObjectiveCategory")
                            FoundCostSettings = True
                            WantUnitLines = True
                            LineKey = Key
                            CostSettingsKey = "CostDataType"
                        Case ToUpperAFT("NumberOfObjectiveCostTypes")
                            FoundCostSettings = True
                            WantUnitLines = True
                            LineKey = Key
                            CostSettingsKey = "NumberOfCostTypes"
                        Case ToUpperAFT("ObjectiveCostTypes")
                            FoundCostSettings = True
                            WantUnitLines = True
                            LineKey = Key
                            CostSettingsKey = "CostTypes"
                        ' These five keys also advance LineIndex, which starts at Ind0 and is
                        ' checked in the removal test below.
                        Case ToUpperAFT("SystemLife"), ToUpperAFT("WarnPipeSubCosts"), ToUpperAFT("InterestRate"), ToUpperAFT("InflationRate"), ToUpperAFT("MaxInitialCost")
                            FoundCostSettings = True
                            WantUnitLines = False
                            LineKey = Key
                            LineIndex = LineIndex + Ind1
                            CostSettingsKey = Key
                    End Select
                    ' LineKey stays empty for any key not listed above, so only matched keys are
                    ' copied, each with the value it had in mvarOptCtrlData.
                    If LineKey <> "" Then
                        mvarCostSettingsData.Add(CostSettingsKey, mvarOptCtrlData(Key))
                    End If
                    If LineIndex > Ind0 And (LineKey = "" Or WantUnitLines) Then
                        mvarOptCtrlData.Remove(LineKey)
                    End If
                Next Key
            End If

        End If

        ErrLocation = ""

    End Sub


    ''' <summary>
    ''' Gives the text of ScenarioSysProps.EnthalpyModel when the first project fluid exists, and
    ''' "None" when it does not.
    ''' </summary>
    Friend Property ScenarioEnthalpyModel() As String
        Get
            If EXE_Mode = True Then On Error Resume Next

            If Not ScenarioSysProps.ProjectFluid(1) Is Nothing Then
                ScenarioEnthalpyModel = GetEnthalpyModelText(ScenarioSysProps.EnthalpyModel)
            Else
                ScenarioEnthalpyModel = "None"
            End If
        End Get
        Set(ByVal value As String)

        End Set

    End Property

    ''' <summary>
    ''' CopyLevel picks which group of optimization settings is copied from the parent. Ind0 copies
    ''' every group, Ind1 copies the optimize level, Ind2 the strategy, method and DOT/GA
    ''' parameters, Ind3 the objective and cost-type settings, and Ind9 the common size group type.
    ''' DependentDesignCase is copied only at Ind0. The same level is then passed to
    ''' SetCostSettingsSameAsParent, so the matching cost settings follow.
    ''' </summary>
    Friend Sub SetOptControlSameAsParent(ByRef CopyLevel As Int32)

        If EXE_Mode = True Then On Error Resume Next

        Dim Ind As Int32

        If CopyLevel = Ind1 Or CopyLevel = Ind0 Then
            OptimizationData.OptimizeLevel = mvarParentOptCtrl.OptimizeLevel
        End If

        If CopyLevel = Ind2 Or CopyLevel = Ind0 Then
            OptimizationData.GeneralStrategy = mvarParentOptCtrl.GeneralStrategy
            OptimizationData.Method = mvarParentOptCtrl.Method
            OptimizationData.NumDOTCtrlData = mvarParentOptCtrl.NumDOTCtrlData
            ' The count is copied before the loop so the loop runs over the parent's count. Only
            ' each element's ParamVal is assigned, so the scenario's DOTCtrlData and GACtrlData
            ' elements must already exist up to that count.
            For Ind = 1 To OptimizationData.NumDOTCtrlData
                OptimizationData.DOTCtrlData(Ind).ParamVal = mvarParentOptCtrl.DOTCtrlData(Ind).ParamVal
            Next Ind
            OptimizationData.NumGACtrlData = mvarParentOptCtrl.NumGACtrlData
            For Ind = 1 To OptimizationData.NumGACtrlData
                OptimizationData.GACtrlData(Ind).ParamVal = mvarParentOptCtrl.GACtrlData(Ind).ParamVal
            Next
        End If

        If CopyLevel = Ind3 Or CopyLevel = Ind0 Then
            OptimizationData.ObjectiveCategory = mvarParentOptCtrl.ObjectiveCategory
            OptimizationData.MinMaxFlag = mvarParentOptCtrl.MinMaxFlag
            OptimizationData.NumObjectiveCostTypes = mvarParentOptCtrl.NumObjectiveCostTypes

            For Ind = 1 To OptimizationData.NumObjectiveCostTypes
                OptimizationData.ObjectiveCostType(Ind) = mvarParentOptCtrl.ObjectiveCostType(Ind)
            Next Ind
            ' The list is cleared before refilling, so afterwards it holds exactly the parent's
            ' entries in the parent's order and nothing is left over from before.
            OptimizationData.InfoOnlyCostTypes.Clear()
            For Ind = 0 To mvarParentOptCtrl.InfoOnlyCostTypes.Count - 1
                OptimizationData.InfoOnlyCostTypes.Add(mvarParentOptCtrl.InfoOnlyCostTypes(Ind))
            Next
            OptimizationData.MaterialOptLevel = mvarParentOptCtrl.MaterialOptLevel
            OptimizationData.InstallOptLevel = mvarParentOptCtrl.InstallOptLevel
            OptimizationData.EnergyOptLevel = mvarParentOptCtrl.EnergyOptLevel
            OptimizationData.MaintOptLevel = mvarParentOptCtrl.MaintOptLevel
            OptimizationData.CostSettingType = mvarParentOptCtrl.CostSettingType
        End If

        If CopyLevel = Ind0 Then
            OptimizationData.DependentDesignCase = mvarParentOptCtrl.DependentDesignCase
        End If

        If CopyLevel = Ind9 Or CopyLevel = Ind0 Then
            OptimizationData.CommonSizeGroupType = mvarParentOptCtrl.CommonSizeGroupType
            ' Resetting the custom size group links comes after the new CommonSizeGroupType is in
            ' place, so the reset works with the copied type.
            ResetLinksFromCustomSizeGroups(False, -1, -1, -1, False)

        End If

        Call SetCostSettingsSameAsParent(CopyLevel)

    End Sub

    ''' <summary>
    ''' Copies cost-setting groups from mvarParentCostSettings by level: Ind1 cost level, Ind3 data
    ''' type and cost types, Ind4 system life, Ind5 interest, inflation and rate per period, Ind6
    ''' maximum initial cost, Ind8 energy cost. Ind0 copies all of these and also
    ''' WarnForNoPipeSubCosts. A level that matches none of these tests, such as Ind2 or Ind9 passed
    ''' on from SetOptControlSameAsParent, copies nothing here.
    ''' </summary>
    Friend Sub SetCostSettingsSameAsParent(ByRef CopyLevel As Int32)

        If EXE_Mode = True Then On Error Resume Next

        Dim Ind As Int32

        If CopyLevel = Ind1 Or CopyLevel = Ind0 Then
            CostSettings.CostLevel = mvarParentCostSettings.CostLevel
        End If

        If CopyLevel = Ind3 Or CopyLevel = Ind0 Then
            CostSettings.CostDataType = mvarParentCostSettings.CostDataType
            CostSettings.NumCostTypes = mvarParentCostSettings.NumCostTypes
            ' As with the optimization cost types, the count is copied first and sets the loop
            ' bound, and the CostType array is expected to already hold that many entries.
            For Ind = 1 To CostSettings.NumCostTypes
                CostSettings.CostType(Ind) = mvarParentCostSettings.CostType(Ind)
            Next Ind
        End If

        If CopyLevel = Ind4 Or CopyLevel = Ind0 Then
            CostSettings.SystemLife = mvarParentCostSettings.SystemLife
            CostSettings.SystemLifeUnits = mvarParentCostSettings.SystemLifeUnits
        End If

        If CopyLevel = Ind5 Or CopyLevel = Ind0 Then
            CostSettings.InterestRate = mvarParentCostSettings.InterestRate
            CostSettings.InflationRate = mvarParentCostSettings.InflationRate
            CostSettings.RatePerPeriod = mvarParentCostSettings.RatePerPeriod
        End If

        If CopyLevel = Ind6 Or CopyLevel = Ind0 Then
            CostSettings.MaxInitialCost = mvarParentCostSettings.MaxInitialCost
            CostSettings.MaxInitialCostUnits = mvarParentCostSettings.MaxInitialCostUnits
        End If

        If CopyLevel = Ind8 Or CopyLevel = Ind0 Then
            CostSettings.EnergyCostSource = mvarParentCostSettings.EnergyCostSource
            CostSettings.EnergyCostValue = mvarParentCostSettings.EnergyCostValue
            CostSettings.EnergyCostUnits = mvarParentCostSettings.EnergyCostUnits
            CostSettings.EnergyCostPerUnits = mvarParentCostSettings.EnergyCostPerUnits
        End If

        If CopyLevel = Ind0 Then
            CostSettings.WarnForNoPipeSubCosts = mvarParentCostSettings.WarnForNoPipeSubCosts
        End If

    End Sub

    ''' <summary>
    ''' Copies system property groups from mvarParentSysProps into SystemData, not into
    ''' ScenarioSysProps. Ind1 or Ind0 copies the fluid list and property-model settings, and Ind3
    ''' or Ind0 copies ambient pressure, gravity, transition Reynolds numbers and STP conditions.
    ''' </summary>
    Friend Sub SetSysPropsSameAsParent_Arrow(ByVal CopyLevel As Int32)

        If EXE_Mode = True Then On Error Resume Next

        Dim Ind As Int32

        If CopyLevel = Ind1 Or CopyLevel = Ind0 Then
            SystemData.DatabaseSource = mvarParentSysProps.DatabaseSource
            ' Old fluids are released using the old count, before that count is replaced by the
            ' parent's count.
            For Ind = 1 To SystemData.NumberOfProjectFluids
                SystemData.ProjectFluid(Ind) = Nothing
            Next Ind
            SystemData.NumberOfProjectFluids = mvarParentSysProps.NumberOfProjectFluids

            If SystemData.NumberOfProjectFluids > 0 Then
                ' The array is recreated at the new size, and each slot gets a new CFluid filled
                ' from the parent's fluid, so SystemData holds its own fluid objects and not the
                ' parent's.
                ReDim SystemData.ProjectFluid(SystemData.NumberOfProjectFluids)
                For Ind = 1 To SystemData.NumberOfProjectFluids
                    SystemData.ProjectFluid(Ind) = New CFluid
                    SystemData.ProjectFluid(Ind).CopyMeFromFluidData(mvarParentSysProps.ProjectFluid(Ind), False, False)
                Next Ind
            Else
                ' With no fluids, one empty CFluid is still placed at index 1, so ProjectFluid(1)
                ' is never left Nothing after this copy.
                ReDim SystemData.ProjectFluid(1)
                SystemData.ProjectFluid(1) = New CFluid
            End If

            SystemData.FractionUnitsType = mvarParentSysProps.FractionUnitsType
            SystemData.InterpolationAccuracy = mvarParentSysProps.InterpolationAccuracy
            SystemData.StateModel = mvarParentSysProps.StateModel
            SystemData.EnthalpyModel = mvarParentSysProps.EnthalpyModel
            SystemData.GammaAccuracy = mvarParentSysProps.GammaAccuracy
            SystemData.SonicSpeedAccuracy = mvarParentSysProps.SonicSpeedAccuracy
            SystemData.HeatXferAvailable = mvarParentSysProps.HeatXferAvailable
            SystemData.GammaSource = mvarParentSysProps.GammaSource
            SystemData.GammaUser = mvarParentSysProps.GammaUser
            SystemData.CompressibilityFactorUser = mvarParentSysProps.CompressibilityFactorUser
        End If

        If CopyLevel = Ind3 Or CopyLevel = Ind0 Then
            SystemData.AmbientPressure = mvarParentSysProps.AmbientPressure
            SystemData.AmbientPressureUnits = mvarParentSysProps.AmbientPressureUnits    ' Moved from FluidData to SysProps
            SystemData.PAmbientPSIA = mvarParentSysProps.PAmbientPSIA
            SystemData.Gravity = mvarParentSysProps.Gravity
            SystemData.ReTransLam = mvarParentSysProps.ReTransLam
            SystemData.ReTransTurb = mvarParentSysProps.ReTransTurb
            SystemData.AccelerationSource = mvarParentSysProps.AccelerationSource ' contained in SysProps.mvarGravity
            SystemData.STPTemperature = mvarParentSysProps.STPTemperature
            SystemData.STPTemperatureUnits = mvarParentSysProps.STPTemperatureUnits ' contained in SysProps.mvarSTPTemperature
            SystemData.STPPressure = mvarParentSysProps.STPPressure
            SystemData.STPPressureUnits = mvarParentSysProps.STPPressureUnits ' contained in SysProps.mvarSTPPressure

        End If

    End Sub

    ''' <summary>
    ''' Converts every stored scenario junction line through ScenarioMgr.ConvertJctDataLine in two
    ''' passes. The first pass follows the parent junction order and marks each scenario entry it
    ''' handles. The second pass converts the entries that pass missed, with an empty key.
    ''' </summary>
    Friend Sub ConvertJctsInScenario()

        If EXE_Mode = True Then On Error Resume Next

        Dim driverData As String
        Dim nextBit As Boolean
        Dim ParentJctIndex As Int32
        Dim JctID As Int32
        Dim ScenJctIndex As Int32
        Dim JctType As Int32

        Dim ScenJctDone As New List(Of Int32)
        ' ScenJctDone holds one flag per scenario junction, indexed from Ind0 to NumScenarioJcts -
        ' 1 as in the second loop, and entries handled in the first pass are set to Ind_1.
        Call ResetDoneFlag(ScenJctDone, NumScenarioJcts)

        Dim key As String

        'code is duplicated as a temporary replacement for items missed when the parent list is out of order.
        'this can happen when elements are disconnected in parent but not scenario or vice versa
        'or if the scenario order has been changed.  Calculating once alleviates some of this, but
        'there are some cases when the parent network has not been calculated and then the scenario is.
        For ParentJctIndex = 1 To ScenarioMgr.NumParentJcts
            ScenarioMgr.GetParentJctInfo(ParentJctIndex, JctID, key)

            ' A result greater than Ind_1 means the parent's junction ID was found in the scenario
            ' list, and the result is its position there.
            ScenJctIndex = FindObjIndexInScenarioList(1, JctID, 0)
            If ScenJctIndex > Ind_1 Then
                driverData = mvarScenarioJctDataList(ScenJctIndex)
                ' A DELETED line is converted and stored back as returned. It is not parsed or
                ' rebuilt, and it is not wrapped with BuildJctScenarioData.
                If driverData.StartsWith("DELETED") Then
                    Call ScenarioMgr.ConvertJctDataLine(key, driverData, nextBit)
                    If nextBit = True Then
                        mvarScenarioJctDataList(ScenJctIndex) = driverData
                    End If
                Else
                    ' When ConvertJctDataLine sets nextBit, the line goes through the scratch
                    ' junction JctObj(Ind0): its type is set from the line, the line is parsed and
                    ' rebuilt, and the result is wrapped with the parent key. JctObj(Ind0) is
                    ' overwritten on each iteration.
                    Call ScenarioMgr.ConvertJctDataLine(key, driverData, nextBit)
                    If nextBit = True Then
                        Call JctObj(Ind0).InitializeJctType(GetObjJctType(driverData))
                        Call JctObj(Ind0).ParseData(driverData, False, appNumbers.appNumberCurrent, 0, Ind_1)
                        driverData = JctObj(Ind0).BuildData(False, False)
                        mvarScenarioJctDataList(ScenJctIndex) = ScenarioMgr.BuildJctScenarioData(Ind2, key, driverData, "")
                    End If
                End If
                ' Marking the entry here keeps the second loop from converting the same line
                ' again.
                ScenJctDone(ScenJctIndex) = Ind_1
            End If

        Next ParentJctIndex
        ' Entries that no parent junction matched are converted with an empty key, and the rebuilt
        ' line is stored without the BuildJctScenarioData wrapper.
        For ScenJctIndex = Ind0 To NumScenarioJcts - 1
            If ScenJctDone(ScenJctIndex) = Ind0 Then
                key = ""
                driverData = mvarScenarioJctDataList(ScenJctIndex)
                Call ScenarioMgr.ConvertJctDataLine(key, driverData, nextBit)
                If nextBit = True Then
                    Call JctObj(Ind0).InitializeJctType(GetObjJctType(driverData))
                    Call JctObj(Ind0).ParseData(driverData, False, appNumbers.appNumberCurrent, 0, Ind_1)
                    driverData = JctObj(Ind0).BuildData(False, False)
                    mvarScenarioJctDataList(ScenJctIndex) = driverData
                End If
            End If
        Next ScenJctIndex

    End Sub

#Region "ArchiveData"

    '*** 06/29/2020:  This writes option archive data for this one scenario.  Data is being copied from the 
    '     main data holds so these need to be populated before another scenario is selected
    '     in order to avoid - overwritting already stored data
    '
    '     This is recorded for each scenario as it is being saved.  It is only used by applications
    '     that show results in the viewer and can go back to saved data to look at previously computed results
    '
    '     This is not saved/retrieved by the solving proprams.  Especially, it is not recorded for Mercury
    <MethodImpl(MethodImplOptions.NoInlining Or MethodImplOptions.NoOptimization)> _
    Friend Sub WriteScenarioArchiveOptPipeData(ByRef FileNum As Int32)
        ' Writes one count line and then every stored pipe line in set-major order. With 2 sets of
        ' 3 pipes the order is pipes 1 to 3 of set 1, then pipes 1 to 3 of set 2. The number of
        ' sets is not written, so a reader must get mvarNumArchiveSets from elsewhere.
        If EXE_Mode = True Then On Error Resume Next

        Dim PipeInd As Int32
        Dim SetInd As Int32

        PrintLine(FileNum, "NumberOfArchiveOptPipes= " & ToSTR(mvarNumArchiveOptPipes))
        For SetInd = 1 To mvarNumArchiveSets
            For PipeInd = 1 To mvarNumArchiveOptPipes
                PrintLine(FileNum, mvarOptPipeArchiveData(PipeInd, SetInd))
            Next PipeInd
        Next SetInd

    End Sub

    <MethodImpl(MethodImplOptions.NoInlining Or MethodImplOptions.NoOptimization)> _
    Friend Sub WriteScenarioArchiveOptJctData(ByRef FileNum As Int32)
        ' Uses the same layout as the pipe archive: a junction count line, then every junction
        ' line set by set.
        If EXE_Mode = True Then On Error Resume Next

        Dim JctInd As Int32
        Dim SetInd As Int32

        PrintLine(FileNum, "NumberOfArchiveOptJcts= " & ToSTR(mvarNumArchiveOptJcts))
        For SetInd = 1 To mvarNumArchiveSets
            For JctInd = 1 To mvarNumArchiveOptJcts
                PrintLine(FileNum, mvarOptJctArchiveData(JctInd, SetInd))
            Next JctInd
        Next SetInd

    End Sub

#End Region

    ''' <summary>
    ''' Rebuilds mvarOptCtrlData from ScenarioOptCtrl, mainly writing values that differ from
    ''' mvarParentOptCtrl. The store is cleared first, so when no automated sizing is used it ends
    ''' up empty. A full build writes every compared value, and it happens when
    ''' GetScenarioIndex(FullPath) returns Ind1, when ForceFullBuild is set, or when
    ''' DisconnectedFlag is True.
    ''' </summary>
    Friend Sub UpdateCurrentScenarioOptCtrl(Optional ByRef ForceFullBuild As Boolean = False)

        If EXE_Mode = True Then On Error Resume Next

        Dim Ind As Int32
        Dim DataStr As String
        Dim FullBuild As Boolean

        mvarOptCtrlData.Clear()

        FullBuild = False
        If Not IsAutomatedSizingUsedAny() Then
            Exit Sub
        ElseIf ScenarioMgr.GetScenarioIndex(FullPath) = Ind1 Then
            FullBuild = True
        ElseIf ForceFullBuild Then
            FullBuild = True
        ElseIf DisconnectedFlag = True Then
            FullBuild = True
        End If

        '*** 12/01/2021: This needs to always be recorded for all apps.  It might make a difference
        '      when different solving programs are run. if this value is 0 which is the default setting
        '      for scenario optimization level for GRE and FLO
        If ScenarioOptCtrl.OptimizeLevel <> mvarParentOptCtrl.OptimizeLevel Or FullBuild Then
            ' Writing OptimizationLevel also turns on FullBuild, so a different optimize level
            ' causes every later compared value to be written as well.
            mvarOptCtrlData.Add("OptimizationLevel", ToSTR(ScenarioOptCtrl.OptimizeLevel))
            FullBuild = True
        End If

        If IsAutomatedSizingUsedAny() Then
            If ScenarioOptCtrl.GeneralStrategy <> mvarParentOptCtrl.GeneralStrategy Or FullBuild Then
                mvarOptCtrlData.Add("GeneralStrategy", ToSTR(ScenarioOptCtrl.GeneralStrategy))
            End If

            If ScenarioOptCtrl.Method <> mvarParentOptCtrl.Method Or FullBuild Then
                mvarOptCtrlData.Add("Method", ToSTR(ScenarioOptCtrl.Method))
            End If

            If ScenarioOptCtrl.MinMaxFlag <> mvarParentOptCtrl.MinMaxFlag Or FullBuild Then
                mvarOptCtrlData.Add("MinMaxFlag", ToSTR(ScenarioOptCtrl.MinMaxFlag))
            End If

            If ScenarioOptCtrl.ObjectiveCategory <> mvarParentOptCtrl.ObjectiveCategory Or FullBuild Then
                mvarOptCtrlData.Add("ObjectiveCategory", ToSTR(ScenarioOptCtrl.ObjectiveCategory))
            End If

            Dim IsDiff As Boolean
            ' A different count writes both the count and the full list. With equal counts, the
            ' elements are compared one by one and the search stops at the first difference.
            If ScenarioOptCtrl.NumObjectiveCostTypes <> mvarParentOptCtrl.NumObjectiveCostTypes Or FullBuild Then
                mvarOptCtrlData.Add("NumberOfObjectiveCostTypes", ToSTR(ScenarioOptCtrl.NumObjectiveCostTypes))
                IsDiff = True
            Else
                IsDiff = False
            End If

            If Not IsDiff Then
                For Ind = 1 To ScenarioOptCtrl.NumObjectiveCostTypes
                    If ScenarioOptCtrl.ObjectiveCostType(Ind) <> mvarParentOptCtrl.ObjectiveCostType(Ind) Then
                        IsDiff = True
                        Exit For
                    End If
                Next Ind
            End If
            If IsDiff Then
                DataStr = ""
                ' Three cost types 4, 7 and 9 produce "4, 7, 9"; a separator is added before every
                ' item except the first.
                For Ind = 1 To ScenarioOptCtrl.NumObjectiveCostTypes
                    If Ind > Ind1 Then DataStr = DataStr & ", "
                    DataStr = DataStr & CStr(ScenarioOptCtrl.ObjectiveCostType(Ind))
                Next Ind
                mvarOptCtrlData.Add("ObjectiveCostTypes", DataStr)
            End If

            ' This call comes before the four monetary levels are compared, so the comparisons see
            ' the values it leaves in ScenarioOptCtrl.
            Call UpdateMonetaryOptLevelVariables()

            If ScenarioOptCtrl.MaterialOptLevel <> mvarParentOptCtrl.MaterialOptLevel Or FullBuild Then
                mvarOptCtrlData.Add("MaterialOptLevel", ToSTR(ScenarioOptCtrl.MaterialOptLevel))
            End If
            If ScenarioOptCtrl.InstallOptLevel <> mvarParentOptCtrl.InstallOptLevel Or FullBuild Then
                mvarOptCtrlData.Add("InstallOptLevel", ToSTR(ScenarioOptCtrl.InstallOptLevel))
            End If
            If ScenarioOptCtrl.EnergyOptLevel <> mvarParentOptCtrl.EnergyOptLevel Or FullBuild Then
                mvarOptCtrlData.Add("EnergyOptLevel", ToSTR(ScenarioOptCtrl.EnergyOptLevel))
            End If
            If ScenarioOptCtrl.MaintOptLevel <> mvarParentOptCtrl.MaintOptLevel Or FullBuild Then
                mvarOptCtrlData.Add("MaintOptLevel", ToSTR(ScenarioOptCtrl.MaintOptLevel))
            End If
            If ScenarioOptCtrl.CostSettingType <> mvarParentOptCtrl.CostSettingType Or FullBuild Then
                mvarOptCtrlData.Add("CostSettingType", ToSTR(ScenarioOptCtrl.CostSettingType))
            End If

            If ScenarioOptCtrl.DependentDesignCase <> mvarParentOptCtrl.DependentDesignCase Or FullBuild Then
                mvarOptCtrlData.Add("DependentDesign", ToSTR(ScenarioOptCtrl.DependentDesignCase))
            End If

            ' The DOT and GA lists follow the same rule as the cost types: a different count, or
            ' any different ParamVal, writes the whole list. Each value is formatted through ToSTR
            ' and then CDecimalWrite.
            If ScenarioOptCtrl.NumDOTCtrlData <> mvarParentOptCtrl.NumDOTCtrlData Or FullBuild Then
                mvarOptCtrlData.Add("NumGradientInfo", ToSTR(ScenarioOptCtrl.NumDOTCtrlData))
                IsDiff = True
            Else
                IsDiff = False
            End If

            If Not IsDiff Then
                For Ind = 1 To ScenarioOptCtrl.NumDOTCtrlData
                    If ScenarioOptCtrl.DOTCtrlData(Ind).ParamVal <> mvarParentOptCtrl.DOTCtrlData(Ind).ParamVal Then
                        IsDiff = True
                        Exit For
                    End If
                Next Ind
            End If
            If IsDiff Then
                DataStr = ""
                For Ind = 1 To ScenarioOptCtrl.NumDOTCtrlData
                    If Ind > Ind1 Then DataStr = DataStr & ", "
                    DataStr = DataStr & CDecimalWrite(ToSTR(ScenarioOptCtrl.DOTCtrlData(Ind).ParamVal))
                Next Ind
                mvarOptCtrlData.Add("GradientInfo", DataStr)
            End If

            If ScenarioOptCtrl.NumGACtrlData <> mvarParentOptCtrl.NumGACtrlData Or FullBuild Then
                mvarOptCtrlData.Add("NumGeneticInfo", ToSTR(ScenarioOptCtrl.NumGACtrlData))
                IsDiff = True
            Else
                IsDiff = False
            End If

            If Not IsDiff Then
                For Ind = 1 To ScenarioOptCtrl.NumGACtrlData
                    If ScenarioOptCtrl.GACtrlData(Ind).ParamVal <> mvarParentOptCtrl.GACtrlData(Ind).ParamVal Then
                        IsDiff = True
                        Exit For
                    End If
                Next Ind
            End If
            If IsDiff Then
                DataStr = ""
                For Ind = 1 To ScenarioOptCtrl.NumGACtrlData
                    If Ind > Ind1 Then DataStr = DataStr & ", "
                    DataStr = DataStr & CDecimalWrite(ToSTR(ScenarioOptCtrl.GACtrlData(Ind).ParamVal))
                Next Ind
                mvarOptCtrlData.Add("GeneticInfo", DataStr)
            End If

            If ScenarioOptCtrl.CommonSizeGroupType <> mvarParentOptCtrl.CommonSizeGroupType Or FullBuild Then
                mvarOptCtrlData.Add("CommonSizeGroupType", ToSTR(ScenarioOptCtrl.CommonSizeGroupType))
            End If

            ' The lock and display settings from here to the end are written every time, with no
            ' comparison against the parent.
            mvarOptCtrlData.Add("LockAfterRun", ToSTR(ScenarioOptCtrl.LockAfterRun))

            DataStr = ""
            ' Indices 0 to 6 produce seven Boolean entries joined by ", ", in index order.
            For Ind = 0 To 6
                If Ind > Ind0 Then DataStr = DataStr & ", "
                DataStr = DataStr & CBooleanWrite(ScenarioOptCtrl.PanelLockStatus(Ind))
            Next Ind
            mvarOptCtrlData.Add("PanelLockStatus", DataStr)

            mvarOptCtrlData.Add("OptLevelIsDiscrete", ToSTR(ScenarioOptCtrl.OptLevelIsDiscrete))

            mvarOptCtrlData.Add("ShowOnlyCommonSizingMethods", ToSTR(ScenarioOptCtrl.ShowOnlyCommonSizingMethods))

        End If

    End Sub

#End Region

End Class
