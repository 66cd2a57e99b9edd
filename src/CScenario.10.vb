' Builds and normalizes a scenario's full junction and pipe data string lists from parent strings
' and scenario-specific strings. It also copies chosen groups of solution-control settings from
' the parent and reconciles the scenario's stored database connections with the current ones.
' SetFullDataStrings walks the parent objects first, overlaying any scenario string that has the
' same tag, then appends scenario-only objects. RebuildFullDataStrings rewrites each stored string
' by parsing it into a temporary junction or pipe and building it again. The long loops pump the
' message queue and stop early when FormCancelGlobal reports Cancel. With EXE_Mode set,
' SetFullDataStrings, SetSettingsSameAsParent and SetUpDBConnections continue past runtime errors.
Option Strict Off
Option Explicit On

Partial Friend Class CScenario

    ''' <summary>
    ''' Fills mvarScenarioJctDataTotal and mvarScenarioPipeDataTotal and returns how many entries it
    ''' wrote through tempNumJcts and tempNumPipes. When not converting, the lists are cleared and
    ''' then appended in order. When converting, each string goes to the slot found from its own
    ''' tag, so the lists need one slot for each tag.
    ''' </summary>
    Friend Sub SetFullDataStrings(ByRef tempNumJcts As Integer, ByRef tempNumPipes As Integer, Optional ByRef ConvertingData As Boolean = False,
                                         Optional ByRef OrigFileAppNum As appNumbers = appNumbers.appNumberCurrent, Optional ByRef OrigFileVer As Single = 0)
        Dim ScenarioNum As Integer
        Dim tempData As String
        Dim ParentJctTag As Integer, ParentPipeTag As Integer
        Dim tempParentJctCustomData As String
        Dim JctListIndex As Integer, PipeListIndex As Integer
        Dim ScenarioObjIndex As Integer
        Dim ParentJctListDone As List(Of Integer), ParentPipeListDone As List(Of Integer)

        If EXE_Mode Then
            On Error Resume Next
        End If

        ' The index is used only in the status text shown during the loops.
        ScenarioNum = COMPDATA.ScenarioMgr.GetScenarioIndex(FullPath)

        ' When converting, the parent data is not rebuilt here, so the loops read whatever parent
        ' data ScenarioMgr already holds.
        If ConvertingData = False Then
            COMPDATA.ScenarioMgr.BuildParentData(ScenarioNum, False)
        End If

        'Junctions
        ParentJctListDone = New List(Of Integer)
        ' The second junction loop reads entries 0 to NumScenarioJcts-1 of this list and treats 0
        ' as not yet written; the parent loop sets -1 on each scenario entry it matches.
        ResetDoneFlag(ParentJctListDone, NumScenarioJcts)

        tempNumJcts = 0
        If ConvertingData = True Then
            ' Converting writes by slot, so the data list is sized to match the type list;
            ' otherwise the list is rebuilt from empty by appending.
            EnsureStringListCount(mvarScenarioJctDataTotal, mvarScenarioJctTypeTotal.Count, False)
        Else
            mvarScenarioJctDataTotal.Clear()
        End If
        ' Parent pass: each parent junction yields its parent string, the merged scenario string,
        ' or nothing when the scenario marks it deleted.
        For JctListIndex = 1 To COMPDATA.ScenarioMgr.NumParentJcts
            ' DoEvents lets the cancel dialog and the status bar respond; a cancel jumps to the
            ' end and leaves the counts and lists partly built.
            Application.DoEvents()
            If FormCancelGlobal IsNot Nothing Then If FormCancelGlobal.DialogResult = Windows.Forms.DialogResult.Cancel Then GoTo SetFullDataStrings_Cancel

            FORMMDI.displayStatus("Set Full Data Strings - Scenario: " & ScenarioNum & " of " & COMPDATA.ScenarioMgr.NumScenarios &
                                      " Jct: " & JctListIndex)
            'Find parent info
            COMPDATA.ScenarioMgr.GetParentJctInfo(JctListIndex, ParentJctTag, tempParentJctCustomData)

            'Check if there is scenario data on this object, if there is use it, otherwise use parent data
            'Note that there is no delete structure for loop/stream/junctions, if this type of data is deleted the JctDataStr would be deleted
            ScenarioObjIndex = FindObjIndexInScenarioList(1, ParentJctTag, 0)
            ' A non-negative result is the 0-based position of the scenario's own string for this
            ' parent tag; -1 means the scenario holds nothing for it.
            If ScenarioObjIndex > -1 Then
                tempData = mvarScenarioJctDataList(ScenarioObjIndex)
                ' A deleted marker becomes empty, so the junction is neither counted nor written.
                ' Otherwise the string is merged with the parent string by BuildJctScenarioData.
                ' The exception is a file whose app number and version (4 or below) match the
                ' check; there the raw scenario string is kept.
                If tempData.StartsWith("DELETED") Then
                    tempData = ""
                Else
                    'Version section, required for Impulse
                    If OrigFileAppNum = appNumbers.appNumberImpulse And OrigFileVer <= 4 Then
                    Else
                        'If it is data then build it up with current jct index
                        tempData = COMPDATA.ScenarioMgr.BuildJctScenarioData(1, tempParentJctCustomData, tempData, "")
                    End If
                End If
                ' The flag is set even for a deleted entry, so the scenario-only pass does not add
                ' that entry again.
                ParentJctListDone(ScenarioObjIndex) = -1
            Else
                'If there is no scenario data use the parent data
                tempData = tempParentJctCustomData
            End If
            'If data is blank skip, can happen if the object doesn't have a thermal section in one or more scenarios
            If String.IsNullOrEmpty(tempData) = False Then
                ' In this pass, only non-empty strings are counted.
                tempNumJcts += 1
                If ConvertingData = True Then
                    ' The slot is found from the tag read back out of the built string, and the
                    ' junction type parsed from the same string is stored at that slot.
                    ScenarioObjIndex = FindObjIndexInScenarioList(1, GetObjTag(1, tempData), 1)
                    mvarScenarioJctDataTotal(ScenarioObjIndex) = tempData
                    mvarScenarioJctTypeTotal(ScenarioObjIndex) = GetObjJctType(tempData)
                Else
                    ' Appending keeps the parent order, so parent junctions come first in the
                    ' total list.
                    mvarScenarioJctDataTotal.Add(tempData)
                End If
            End If
        Next JctListIndex

        ' Scenario-only pass: entries never matched to a parent are added after all parent
        ' entries. Example: parents tagged 10, 20 and 30, with scenario strings for tag 20 at
        ' index 0 and tag 40 at index 1. The first pass writes 10, the merged 20 and 30; this pass
        ' adds 40, so tempNumJcts ends at 4.
        For JctListIndex = 1 To NumScenarioJcts
            Application.DoEvents()
            If FormCancelGlobal IsNot Nothing Then If FormCancelGlobal.DialogResult = Windows.Forms.DialogResult.Cancel Then GoTo SetFullDataStrings_Cancel
            FORMMDI.displayStatus("Set Full Data Strings - Scenario: " & ScenarioNum & " of " & COMPDATA.ScenarioMgr.NumScenarios &
                                      " Jct: " & JctListIndex)
            'add scenario jct after parent entries, check if data has already been written via the parent loop or if deleted
            If ParentJctListDone(JctListIndex - 1) = 0 Then
                ' This pass counts every unmatched entry without checking whether its string is
                ' empty.
                tempNumJcts += 1
                If ConvertingData = True Then
                    tempData = mvarScenarioJctDataList(JctListIndex - 1)
                    ' These junctions have no parent, so the merge receives empty parent data and
                    ' a first argument of 4 instead of the 1 used for parent matches.
                    tempParentJctCustomData = ""
                    'Version section, required for Impulse
                    If OrigFileAppNum = appNumbers.appNumberImpulse And OrigFileVer <= 4 Then
                    Else
                        'If it is data then build it up with current jct index
                        tempData = COMPDATA.ScenarioMgr.BuildJctScenarioData(4, tempParentJctCustomData, tempData, "")
                    End If
                    ScenarioObjIndex = FindObjIndexInScenarioList(1, GetObjTag(1, tempData), 1)
                    mvarScenarioJctDataTotal(ScenarioObjIndex) = tempData
                    mvarScenarioJctTypeTotal(ScenarioObjIndex) = GetObjJctType(tempData)
                Else
                    ' When not converting, the scenario string is appended as stored, with no
                    ' BuildJctScenarioData pass.
                    mvarScenarioJctDataTotal.Add(mvarScenarioJctDataList(JctListIndex - 1))
                End If
            End If
        Next JctListIndex

        'Pipes
        ParentPipeListDone = New List(Of Integer)
        ' Pipes use the same done-flag scheme, sized to NumScenarioPipes.
        ResetDoneFlag(ParentPipeListDone, NumScenarioPipes)

        tempNumPipes = 0
        If ConvertingData = True Then
            ' Pipes have no type list, so the data list is sized from the tag list.
            EnsureStringListCount(mvarScenarioPipeDataTotal, mvarScenarioPipeTagsTotal.Count, False)
        Else
            mvarScenarioPipeDataTotal.Clear()
        End If
        ' This parent pass for pipes mirrors the junction pass; tempParentJctCustomData is reused
        ' to hold the parent pipe string.
        For PipeListIndex = 1 To COMPDATA.ScenarioMgr.NumParentPipes
            Application.DoEvents()
            If FormCancelGlobal IsNot Nothing Then If FormCancelGlobal.DialogResult = Windows.Forms.DialogResult.Cancel Then GoTo SetFullDataStrings_Cancel
            FORMMDI.displayStatus("Set Full Data Strings - Scenario: " & ScenarioNum & " of " & COMPDATA.ScenarioMgr.NumScenarios &
                                      " Pipe: " & PipeListIndex)
            'Find parent info
            COMPDATA.ScenarioMgr.GetParentPipeInfo(PipeListIndex, ParentPipeTag, tempParentJctCustomData)

            'Check if there is scenario data on this object, if there is use it, otherwise use parent data
            ScenarioObjIndex = FindObjIndexInScenarioList(2, ParentPipeTag, 0)
            ' Pipe merging also passes ConvertingData and the original app number and version
            ' through to BuildPipeScenarioData.
            If ScenarioObjIndex > -1 Then
                tempData = mvarScenarioPipeDataList(ScenarioObjIndex)
                If tempData.StartsWith("DELETED") Then
                    tempData = ""
                Else
                    'Version section, required for Impulse
                    If OrigFileAppNum = appNumbers.appNumberImpulse And OrigFileVer <= 4 Then
                    Else
                        'If it is data then build it up with current pipe index
                        tempData = COMPDATA.ScenarioMgr.BuildPipeScenarioData(1, tempParentJctCustomData, tempData, "", ConvertingData,
                                                                                  OrigFileAppNum, OrigFileVer)
                    End If
                End If
                ' The flag is set even for a deleted pipe, so the scenario-only pass skips it.
                ParentPipeListDone(ScenarioObjIndex) = -1
            Else
                'If there is no scenario data use the parent data
                tempData = tempParentJctCustomData
            End If
            'If data is blank skip, can happen if the object doesn't have a thermal section in one or more scenarios
            If String.IsNullOrEmpty(tempData) = False Then
                tempNumPipes += 1
                If ConvertingData = True Then
                    ' Only the data string is stored by tag, because there is no pipe type list to
                    ' update.
                    ScenarioObjIndex = FindObjIndexInScenarioList(2, GetObjTag(2, tempData), 1)
                    mvarScenarioPipeDataTotal(ScenarioObjIndex) = tempData
                Else
                    mvarScenarioPipeDataTotal.Add(tempData)
                End If
            End If
        Next PipeListIndex

        ' Scenario-only pipes are added after the parent pipes, in the same way as junctions.
        For PipeListIndex = 1 To NumScenarioPipes
            Application.DoEvents()
            If FormCancelGlobal IsNot Nothing Then If FormCancelGlobal.DialogResult = Windows.Forms.DialogResult.Cancel Then GoTo SetFullDataStrings_Cancel
            FORMMDI.displayStatus("Set Full Data Strings - Scenario: " & ScenarioNum & " of " & COMPDATA.ScenarioMgr.NumScenarios &
                                      " Pipe: " & PipeListIndex)
            'add scenario pipe after parent entries, check if data has already been written via the parent loop or if deleted
            If ParentPipeListDone(PipeListIndex - 1) = 0 Then
                tempNumPipes += 1
                If ConvertingData = True Then
                    tempData = mvarScenarioPipeDataList(PipeListIndex - 1)
                    ' These pipes have no parent, so the merge receives empty parent data and a
                    ' first argument of 4.
                    tempParentJctCustomData = ""
                    'Version section, required for Impulse
                    If OrigFileAppNum = appNumbers.appNumberImpulse And OrigFileVer <= 4 Then
                    Else
                        'If it is data then build it up with current pipe index
                        tempData = COMPDATA.ScenarioMgr.BuildPipeScenarioData(4, tempParentJctCustomData, tempData, "", ConvertingData,
                                                                                  OrigFileAppNum, OrigFileVer)
                    End If
                    ScenarioObjIndex = FindObjIndexInScenarioList(2, GetObjTag(2, tempData), 1)
                    mvarScenarioPipeDataTotal(ScenarioObjIndex) = tempData
                Else
                    ' When not converting, the stored scenario pipe string is appended unchanged.
                    mvarScenarioPipeDataTotal.Add(mvarScenarioPipeDataList(PipeListIndex - 1))
                End If
            End If
        Next PipeListIndex
' Reached after both pipe loops or on cancel. If the cancel came before the pipe section,
' tempNumPipes keeps the caller's value and the pipe total list is left untouched.
SetFullDataStrings_Cancel:
    End Sub

    ''' <summary>
    ''' Converts the stored total strings into the current format. Each junction type is mapped from
    ''' the original app and version. Each string is parsed into a temporary object and built again,
    ''' so BuildData decides which fields survive. NumScenarioJctsTotal and NumScenarioPipesTotal
    ''' must not exceed the lengths of their lists.
    ''' </summary>
    Friend Sub RebuildFullDataStrings(ByRef OrigFileAppNum As appNumbers, ByRef OrigFileVer As Single)
        'Used only by load on earlier versions - sets the full data string list
        Dim tempJctData As String, tempPipeData As String, JctListIndex As Integer, PipeListIndex As Integer
        Dim tempJctType As Integer, NewJctType As Integer
        Dim tempPipeObj As CPipe

        ' JctObj(0) is used as a scratch slot below, so the array needs element 0 even when no
        ' junctions exist.
        If MaxJctIndex = 0 Then ReDim JctObj(0)

        For JctListIndex = 0 To NumScenarioJctsTotal - 1
            Application.DoEvents()
            If FormCancelGlobal IsNot Nothing Then If FormCancelGlobal.DialogResult = Windows.Forms.DialogResult.Cancel Then GoTo RebuildFullDataStrings_Cancel

            tempJctType = mvarScenarioJctTypeTotal(JctListIndex)
            ' The type is mapped before the DELETED check, so deleted entries also get a current
            ' type.
            NewJctType = CInt(GetJctTypeFromOtherApp(OrigFileAppNum, OrigFileVer, tempJctType))
            mvarScenarioJctTypeTotal(JctListIndex) = NewJctType

            tempJctData = mvarScenarioJctDataTotal(JctListIndex)
            ' A deleted entry stays unchanged in the list; only the local copy is cleared.
            If tempJctData.StartsWith("DELETED") Then
                tempJctData = ""
            Else
                'Note this is important to do because the BuildData sub could delete some data if more deletions have occurred
                JctObj(0) = New CJctCommon
                With JctObj(0)
                    ' The object is flagged as temporary and tied to parent index 0, which is the
                    ' scratch slot it occupies.
                    .ThisIsATempObj = True
                    .InitializeJctType(NewJctType)
                    .SpecificJunctionType.ParentJctIndex = 0
                    'Version section, required for Impulse
                    If OrigFileAppNum = appNumbers.appNumberImpulse And OrigFileVer <= 4 Then
                    Else
                        ' The string is parsed with the old type tempJctType, while the object was
                        ' initialized with NewJctType. For a file matching the app number and
                        ' version-4 check nothing is parsed, so the built string comes only from
                        ' the freshly initialized object.
                        .ParseData(tempJctData, False, OrigFileAppNum, OrigFileVer, tempJctType)
                    End If
                    ' The rebuilt string replaces the stored one at the same index, so positions
                    ' in the total list do not change.
                    mvarScenarioJctDataTotal(JctListIndex) = .BuildData(False, False)
                End With
                ' The slot is cleared after each entry so the next entry starts from a new object.
                JctObj(0) = Nothing
            End If
        Next JctListIndex

        ' This leaves a fresh object in the scratch slot after the junction loop, even when that
        ' loop did not run.
        JctObj(0) = New CJctCommon

        For PipeListIndex = 0 To NumScenarioPipesTotal - 1
            Application.DoEvents()
            If FormCancelGlobal IsNot Nothing Then If FormCancelGlobal.DialogResult = Windows.Forms.DialogResult.Cancel Then GoTo RebuildFullDataStrings_Cancel

            tempPipeData = mvarScenarioPipeDataTotal(PipeListIndex)
            If tempPipeData.StartsWith("DELETED") Then
                tempPipeData = ""
            Else
                ' Each entry gets a new CPipe, so no state carries over between strings.
                tempPipeObj = New CPipe
                With tempPipeObj
                    .ThisIsATempObj = True
                    'Version section, required for Impulse
                    If OrigFileAppNum = appNumbers.appNumberImpulse And OrigFileVer <= 4 Then
                    Else
                        ' Unlike junctions, pipes have no type mapping; the parser receives the
                        ' original app number and version directly.
                        .ParseData(tempPipeData, OrigFileAppNum, OrigFileVer)
                    End If
                    'Note this is important to do because the BuildData sub could delete some data if more deletions have occurred
                    mvarScenarioPipeDataTotal(PipeListIndex) = .BuildData(False)
                End With
                tempPipeObj = Nothing
            End If
        Next PipeListIndex

' On cancel, the lists are partly converted and partly in their original form.
RebuildFullDataStrings_Cancel:
    End Sub

    ''' <summary>
    ''' Copies groups of solution settings from mvarParentSolutionCtrl into SolutionData. CopyLevel
    ''' 0 copies levels 1 to 6 but not level 7. Level 7 is copied only when CopyLevel is exactly 7,
    ''' and any other value copies nothing.
    ''' </summary>
    Friend Sub SetSettingsSameAsParent(ByRef CopyLevel As Integer)
        'if copylevel = 0 then do everything, if not then do just what the value of CopyLEvel says

        If EXE_Mode Then
            On Error Resume Next
        End If

        'Level 1 = General
        'Level 2 = Run Control tab in Solution Control
        'Level 3 = Solution Control max iter
        'Level 4 = Solution Control limits tab
        'Level 5 = Solution method
        'Level 6 = the rest of solution control

        'General
        If CopyLevel = 1 Or CopyLevel = 0 Then
            ' Pressure, temperature/enthalpy, flow and concentration each copy their type,
            ' absolute value, units and relative value together, so no group is left half from the
            ' parent.
            SolutionData.PressureType = mvarParentSolutionCtrl.PressureType
            SolutionData.AbsPressureType = mvarParentSolutionCtrl.AbsPressureType
            SolutionData.AbsPressure = mvarParentSolutionCtrl.AbsPressure
            SolutionData.PressureUnits = mvarParentSolutionCtrl.PressureUnits
            SolutionData.RelPressure = mvarParentSolutionCtrl.RelPressure
            SolutionData.UseExhaustivePressureTolerance = mvarParentSolutionCtrl.UseExhaustivePressureTolerance

            SolutionData.TemperatureEnthalpyType = mvarParentSolutionCtrl.TemperatureEnthalpyType
            SolutionData.AbsTemperatureEnthalpy = mvarParentSolutionCtrl.AbsTemperatureEnthalpy
            SolutionData.TemperatureEnthalpyUnits = mvarParentSolutionCtrl.TemperatureEnthalpyUnits
            SolutionData.RelTemperatureEnthalpy = mvarParentSolutionCtrl.RelTemperatureEnthalpy

            SolutionData.FlowType = mvarParentSolutionCtrl.FlowType
            SolutionData.AbsFlowType = mvarParentSolutionCtrl.AbsFlowType
            SolutionData.AbsFlow = mvarParentSolutionCtrl.AbsFlow
            SolutionData.FlowUnits = mvarParentSolutionCtrl.FlowUnits
            SolutionData.RelFlow = mvarParentSolutionCtrl.RelFlow

            SolutionData.ConcentrationType = mvarParentSolutionCtrl.ConcentrationType
            SolutionData.AbsConcentration = mvarParentSolutionCtrl.AbsConcentration
            SolutionData.ConcentrationUnits = mvarParentSolutionCtrl.ConcentrationUnits
            SolutionData.RelConcentration = mvarParentSolutionCtrl.RelConcentration
        End If
        'Run Control
        If CopyLevel = 2 Or CopyLevel = 0 Then
            SolutionData.RelaxationType = mvarParentSolutionCtrl.RelaxationType
            SolutionData.FlowRelaxation = mvarParentSolutionCtrl.FlowRelaxation
            SolutionData.PressureRelaxation = mvarParentSolutionCtrl.PressureRelaxation
            SolutionData.ResistanceRelaxation = mvarParentSolutionCtrl.ResistanceRelaxation
            SolutionData.UseAutoRelaxWhenFixed = mvarParentSolutionCtrl.UseAutoRelaxWhenFixed
        End If
        'Solution Control Max Iter Tab
        If CopyLevel = 3 Or CopyLevel = 0 Then
            ' MaxIterBetweenFlowChangeLowering is also copied by level 6, so CopyLevel 0 sets it
            ' twice to the same value.
            SolutionData.MaxIterations = mvarParentSolutionCtrl.MaxIterations
            SolutionData.Max_Local_Iterations = mvarParentSolutionCtrl.Max_Local_Iterations
            SolutionData.MaxIterBetweenFlowChangeLowering = mvarParentSolutionCtrl.MaxIterBetweenFlowChangeLowering
            SolutionData.SolverNonProgressIterations = mvarParentSolutionCtrl.SolverNonProgressIterations
        End If
        'Solution Control Limits Tab
        If CopyLevel = 4 Or CopyLevel = 0 Then
            SolutionData.MaxTemperatureLimit = mvarParentSolutionCtrl.MaxTemperatureLimit
            SolutionData.MinTemperatureLimit = mvarParentSolutionCtrl.MinTemperatureLimit
            SolutionData.MaxMinTemperatureLimitUnits = mvarParentSolutionCtrl.MaxMinTemperatureLimitUnits
            SolutionData.MaxPressureLimit = mvarParentSolutionCtrl.MaxPressureLimit
            SolutionData.MinPressureLimit = mvarParentSolutionCtrl.MinPressureLimit
            SolutionData.MaxMinPressureLimitUnits = mvarParentSolutionCtrl.MaxMinPressureLimitUnits
        End If
        'Solution Control Method Tab
        If CopyLevel = 5 Or CopyLevel = 0 Then
            SolutionData.SolutionMethod = mvarParentSolutionCtrl.SolutionMethod

            SolutionData.MachSize = mvarParentSolutionCtrl.MachSize
            SolutionData.LengthSegments = mvarParentSolutionCtrl.LengthSegments
            SolutionData.LengthSegmentUnits = mvarParentSolutionCtrl.LengthSegmentUnits
            SolutionData.IsothermalTemperature = mvarParentSolutionCtrl.IsothermalTemperature
            SolutionData.IsothermalTemperatureUnits = mvarParentSolutionCtrl.IsothermalTemperatureUnits
            SolutionData.IsothermalTemperatureDegR = mvarParentSolutionCtrl.IsothermalTemperatureDegR
            SolutionData.NumInternalSectionsForSimpliedMethods = mvarParentSolutionCtrl.NumInternalSectionsForSimpliedMethods
            SolutionData.UsePipeIsothermalWhenAvailable = mvarParentSolutionCtrl.UsePipeIsothermalWhenAvailable
            SolutionData.UseLumpedMethodToInitialize = mvarParentSolutionCtrl.UseLumpedMethodToInitialize
            ' This check runs after the copy, so with SolutionMethod 6 or 7 lumped initialization
            ' stays off even when the parent has it on.
            If SolutionData.SolutionMethod = 6 Or SolutionData.SolutionMethod = 7 Then
                SolutionData.UseLumpedMethodToInitialize = False
            End If
        End If
        'Solution control rest
        If CopyLevel = 6 Or CopyLevel = 0 Then
            ' FlowBalance and EnergyBalance also belong to level 7, so they can be copied through
            ' either level.
            SolutionData.FlowBalance = mvarParentSolutionCtrl.FlowBalance
            SolutionData.EnergyBalance = mvarParentSolutionCtrl.EnergyBalance
            SolutionData.KeepHistory = mvarParentSolutionCtrl.KeepHistory
            SolutionData.MatrixMethod = mvarParentSolutionCtrl.MatrixMethod
            SolutionData.GSRelax = mvarParentSolutionCtrl.GSRelax
            SolutionData.MaxIterBetweenFlowChangeLowering = mvarParentSolutionCtrl.MaxIterBetweenFlowChangeLowering
            SolutionData.ToleranceOnLocalIteration = mvarParentSolutionCtrl.ToleranceOnLocalIteration
            SolutionData.MaxLocalIterationRetries = mvarParentSolutionCtrl.MaxLocalIterationRetries
            SolutionData.VsmMultiplier = mvarParentSolutionCtrl.VsmMultiplier
            SolutionData.NumPipeThermSections = mvarParentSolutionCtrl.NumPipeThermSections
            SolutionData.NumHEXThermSections = mvarParentSolutionCtrl.NumHEXThermSections
        End If
        'Solution control added in 2010 to hold things at a higher toolbar level
        If CopyLevel = 7 Then
            ' Level 7 is never included in CopyLevel 0.
            SolutionData.CheckRelaxResistance = mvarParentSolutionCtrl.CheckRelaxResistance
            SolutionData.ResistanceTol = mvarParentSolutionCtrl.ResistanceTol
            SolutionData.FlowBalance = mvarParentSolutionCtrl.FlowBalance
            SolutionData.EnergyBalance = mvarParentSolutionCtrl.EnergyBalance
            SolutionData.DisableEnthalpyMatchLogic = mvarParentSolutionCtrl.DisableEnthalpyMatchLogic
            SolutionData.UseImprovedStagStaticMethod = mvarParentSolutionCtrl.UseImprovedStagStaticMethod
            SolutionData.PressureMinAllowed = mvarParentSolutionCtrl.PressureMinAllowed
        End If

    End Sub

    ''' <summary>
    ''' Checks that the scenario's stored database connections match the current non-static
    ''' databases. On any mismatch, or when SettingToParent is True, it rewrites the connection
    ''' lines from the scenario's list and reads them again.
    ''' </summary>
    Private Sub SetUpDBConnections(Optional ByRef SettingToParent As Boolean = False)
        Dim ErrString As String, i As Integer, CountErr As Integer, DBhasError As Boolean = False
        Dim tempDBname As String, CurrentIndex As Integer
        Dim DatabaseName() As String, DatabaseDescription() As String
        Dim tempStr As String, TempDBIndex As Integer
        Dim MeansCostLicenseError As Boolean
        Dim ParentDBStr As String, ScenarioDBStr As String

        If EXE_Mode Then
            On Error Resume Next
        End If

        'No DB and no scenarios yet
        If mvarNumScenarioDBConnects = 0 Then GoTo SetUpDBConnection_Exit

        'If different number then the also have to print the connections again and resolve
        'If the number is the same make sure each DB in the parent is in the scenario at the same index
        If NumDatabases - NumStaticDatabases <> mvarNumScenarioDBConnects Then
            ' A count mismatch alone forces the rebuild. Example: 2 non-static databases against 3
            ' stored scenario connections.
            DBhasError = True
        ElseIf SettingToParent = True Then
            ' Setting to the parent always rebuilds, without comparing.
            DBhasError = True
        Else
            ' Each non-static database is matched to a stored scenario connection by Description,
            ' using the first match.
            For i = NumStaticDatabases + 1 To NumDatabases
                With DatabaseObj(i)
                    TempDBIndex = 0
                    For CurrentIndex = 1 To mvarNumScenarioDBConnects
                        If .Description = ScenarioDBObjs(CurrentIndex).Description Then
                            TempDBIndex = CurrentIndex
                            Exit For
                        End If
                    Next CurrentIndex

                    'Xreated a separate Database, so error
                    If TempDBIndex = 0 Then
                        ' A current database with no stored counterpart stops the comparison and
                        ' forces the rebuild.
                        DBhasError = True
                        Exit For
                    End If

                    ' The two connection strings are compared through BuildScenarioData; any field
                    ' left non-null in the result means they differ, which counts as a mismatch.
                    ParentDBStr = ScenarioDBObjs(TempDBIndex).BuildDBString
                    ScenarioDBStr = .BuildDBString
                    tempStr = ScenarioDBObjs(TempDBIndex).BuildScenarioData(2, 1, ParentDBStr, 1, ScenarioDBStr, 0, "")
                    If AreAllFieldsNull(tempStr, 0) = False Then DBhasError = True
                    If DBhasError = True Then Exit For
                End With
            Next i
        End If

        'Can occur if a DB is destroyed in parent, or if the database configuration is different
        If DBhasError = True Then

            ' Slot 0 is unused and slot 1 holds the count line, so the size
            ' mvarNumScenarioDBConnects+1 leaves room for one line per connection.
            ReDim DatabaseName(mvarNumScenarioDBConnects + 1)
            ReDim DatabaseDescription(mvarNumScenarioDBConnects + 1)
            DatabaseName(1) = "Number of Databases"
            ' The count line starts as the full number of stored connections.
            DatabaseDescription(1) = ToSTR(mvarNumScenarioDBConnects)
            CountErr = 1
            For i = 1 To mvarNumScenarioDBConnects
                ' Lines are written in category order: category 1 first, then 2, 3 and 4 in one
                ' pass, then 5. Categories outside 1 to 5 are left out.
                If ScenarioDBObjs(i).DBCategory = 1 Then
                    CountErr += 1
                    DatabaseName(CountErr) = "Database" & ToSTR(CountErr - 1)
                    DatabaseDescription(CountErr) = ScenarioDBObjs(i).BuildDBString()
                End If
            Next i
            MeansCostLicenseError = False
            For i = 1 To mvarNumScenarioDBConnects
                If ScenarioDBObjs(i).DBCategory = 2 Then
                    CountErr += 1
                    DatabaseName(CountErr) = "Database" & ToSTR(CountErr - 1)
                    DatabaseDescription(CountErr) = ScenarioDBObjs(i).BuildDBString()
                ElseIf ScenarioDBObjs(i).DBCategory = 3 And MeansCostDataAvailable = True Then
                    CountErr += 1
                    DatabaseName(CountErr) = "Database" & ToSTR(CountErr - 1)
                    DatabaseDescription(CountErr) = ScenarioDBObjs(i).BuildDBString()
                ElseIf ScenarioDBObjs(i).DBCategory = 3 And MeansCostLicenseError = False Then
                    tempDBname = "You cannot connect to a Means Cost Database beacuse you do not have a valid license for it."
                    ShowMessage(tempDBname, MessageBoxButtons.OK, MessageBoxIcon.Stop, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
                    MeansCostLicenseError = True
                ElseIf ScenarioDBObjs(i).DBCategory = 4 Then
                    CountErr += 1
                    DatabaseName(CountErr) = "Database" & ToSTR(CountErr - 1)
                    DatabaseDescription(CountErr) = ScenarioDBObjs(i).BuildDBString()
                End If
            Next i
            For i = 1 To mvarNumScenarioDBConnects
                If ScenarioDBObjs(i).DBCategory = 5 Then
                    CountErr += 1
                    DatabaseName(CountErr) = "Database" & ToSTR(CountErr - 1)
                    DatabaseDescription(CountErr) = ScenarioDBObjs(i).BuildDBString()
                End If
            Next i
            ' The count line keeps mvarNumScenarioDBConnects unless a category 3 entry was
            ' dropped. Example: three connections of categories 1, 3 and 5 with no license give
            ' CountErr 3, so the count line becomes 2. Entries of categories outside 1 to 5 are
            ' dropped without changing it.
            If MeansCostLicenseError = True Then DatabaseDescription(1) = ToSTR(CountErr - 1)
            ' The stored lines are handed to PutLinesStored, and DBConnectRead is then called with
            ' index 0.
            PutLinesStored(CountErr, DatabaseName, DatabaseDescription)

            ErrString = "Reading Database Connections"
            i = 0
            ' ErrString starts as a context label, and any text it holds after DBConnectRead
            ' returns is shown to the user.
            DBConnectRead(i, ErrString)
            If Len(ErrString) > 0 Then DispErrMsg(ErrString)

            ' Indexes are rebuilt only for the scenario's own setup, not when setting to the
            ' parent.
            If SettingToParent = False Then RebuildIndexes()
        End If

' Reached directly when there are no stored scenario connections, or after the checks and any
' rebuild.
SetUpDBConnection_Exit:

    End Sub

End Class
