' Keeps a scenario's cost settings, sizing-control settings, junction data and scenario groups as
' difference data against its parent scenario, and writes or reads some of it back. The Update
' methods compare the scenario's live structures with the parent copies. They fill keyed
' dictionaries only with the values that differ, unless the scenario is the root or disconnected,
' or a full build is forced. BuildCostSettings reads the same key names back into a cost
' structure. The group methods keep a 1-based group array, five parallel change-line lists and the
' shared GroupMasterRegistry in step, and they set ScenarioGroupDataIsDirty after changing that
' state. The create, delete and rename paths pass their effect down to descendant scenarios
' through ScenarioMgr.
Option Strict Off
Option Explicit On

Imports ArrowGlobal.Reporting
Imports ArrowGlobal.General
Imports ArrowGlobal.Types_CODE
Imports ArrowGlobal.Structures

Partial Friend Class CScenario



    ''' <summary>
    ''' Rebuilds mvarCostSettingsData from scratch as name/value pairs. Each key is a name that
    ''' BuildCostSettings reads back, and a value is stored only when it differs from
    ''' mvarParentCostSettings or when every value must be written.
    ''' </summary>
    Friend Sub UpdateCurrentScenarioCostSettings(Optional ByRef ForceFullBuild As Boolean = False)

        ' In EXE mode a statement that throws is skipped and execution carries on with the next
        ' one, instead of the rebuild being aborted.
        If EXE_Mode Then On Error Resume Next
        mvarCostSettingsData.Clear()

        Dim Index As Integer
        Dim StringData As String
        Dim BuildingAllData As Boolean

        BuildingAllData = False
        ' Index 1 is the root scenario, which has no parent to diff against; a forced build and a
        ' disconnected scenario are written in full as well.
        If ScenarioMgr.GetScenarioIndex(FullPath) = 1 Then
            'root scenario ... must force build of ALL data
            BuildingAllData = True
        ElseIf ForceFullBuild Then
            BuildingAllData = True
        ElseIf DisconnectedFlag Then
            BuildingAllData = True
        End If

        ' A changed cost level sets BuildingAllData, so every later setting is written too, even
        ' those equal to the parent's.
        If ScenarioCostSettings.CostLevel <> mvarParentCostSettings.CostLevel Or BuildingAllData Then
            'CostLevel [CostLeveL]
            If mvarCostSettingsData.ContainsKey(ToUpperAFT("CostLevel")) Then
                mvarCostSettingsData(ToUpperAFT("CostLevel")) = ToSTR(ScenarioCostSettings.CostLevel)
            Else
                mvarCostSettingsData.Add("CostLevel", ToSTR(ScenarioCostSettings.CostLevel))
            End If
            BuildingAllData = True
        End If

        ' Without automated sizing and with CostLevel 0 or below, nothing past CostLevel is
        ' stored.
        If IsAutomatedSizingUsedAny() Or (ScenarioCostSettings.CostLevel > 0) Then

            'CostDataType [PerLength or PerDiameter]
            If (ScenarioCostSettings.CostDataType <> mvarParentCostSettings.CostDataType) Or BuildingAllData Then
                mvarCostSettingsData.Add("CostDataType", ToSTR(ScenarioCostSettings.CostDataType))
            End If

            'cost types
            Dim OutputSettings As Boolean
            ' A change in the count alone writes the full list; equal counts fall through to the
            ' element comparison below.
            If (ScenarioCostSettings.NumCostTypes <> mvarParentCostSettings.NumCostTypes) Or BuildingAllData Then
                mvarCostSettingsData.Add("NumberOfCostTypes", ToSTR(ScenarioCostSettings.NumCostTypes))
                OutputSettings = True
            Else
                OutputSettings = False
            End If
            If Not OutputSettings Then
                ' Compares element by element up to this scenario's count; e.g. parent types 1,2
                ' and scenario types 1,3 stop at Index 2 and set OutputSettings.
                For Index = 1 To ScenarioCostSettings.NumCostTypes
                    If (ScenarioCostSettings.CostType(Index) <> mvarParentCostSettings.CostType(Index)) Then
                        OutputSettings = True
                        Exit For
                    End If
                Next Index
            End If
            If OutputSettings Then
                ' Joins the types with a comma and space, e.g. "1, 3", which BuildCostSettings
                ' splits on commas.
                StringData = ""
                For Index = 1 To ScenarioCostSettings.NumCostTypes
                    If Index > 1 Then StringData = StringData & ", "
                    StringData = StringData & ScenarioCostSettings.CostType(Index)
                Next Index
                mvarCostSettingsData.Add("CostTypes", StringData)
            End If

            'system life
            If (ScenarioCostSettings.SystemLife <> mvarParentCostSettings.SystemLife) Or (ScenarioCostSettings.SystemLifeUnits <> mvarParentCostSettings.SystemLifeUnits) Or BuildingAllData Then
                ' Value and units share one line, so a change in either one writes both.
                mvarCostSettingsData.Add("SystemLife", CDecimalWrite(ToSTR(ScenarioCostSettings.SystemLife)) & ", " & ScenarioCostSettings.SystemLifeUnits)
            End If

            'warn for no pipe sub costs
            If (ScenarioCostSettings.WarnForNoPipeSubCosts <> mvarParentCostSettings.WarnForNoPipeSubCosts) Or BuildingAllData Then
                mvarCostSettingsData.Add("WarnPipeSubCosts", ToSTR(ScenarioCostSettings.WarnForNoPipeSubCosts))
            End If

            'interest rate
            If (ScenarioCostSettings.InterestRate <> mvarParentCostSettings.InterestRate) Or BuildingAllData Then
                ' InterestRate and InflationRate each carry RatePerPeriod after the comma, though
                ' only the rate itself is compared.
                mvarCostSettingsData.Add("InterestRate", CDecimalWrite(ToSTR(ScenarioCostSettings.InterestRate)) & ", " & ScenarioCostSettings.RatePerPeriod)
            End If

            'inflation rate
            If (ScenarioCostSettings.InflationRate <> mvarParentCostSettings.InflationRate) Or BuildingAllData Then
                mvarCostSettingsData.Add("InflationRate", CDecimalWrite(ToSTR(ScenarioCostSettings.InflationRate)) & ", " & ScenarioCostSettings.RatePerPeriod)
            End If

            'max initial cost
            If (ScenarioCostSettings.MaxInitialCost <> mvarParentCostSettings.MaxInitialCost) Or BuildingAllData Then
                mvarCostSettingsData.Add("MaxInitialCost", CDecimalWrite(ToSTR(ScenarioCostSettings.MaxInitialCost)) & ", " & ScenarioCostSettings.MaxInitialCostUnits)
            End If

            'energy cost
            If (ScenarioCostSettings.EnergyCostSource <> mvarParentCostSettings.EnergyCostSource) Or BuildingAllData Then
                'energy cost source
                mvarCostSettingsData.Add("EnergyCostSource", ToSTR(ScenarioCostSettings.EnergyCostSource))
                ' A new source writes value, units and per-units together; when the source is
                ' unchanged, each changed piece is written on its own below.
                mvarCostSettingsData.Add("EnergyCost", CDecimalWrite(ToSTR(ScenarioCostSettings.EnergyCostValue)) & ", " & ScenarioCostSettings.EnergyCostUnits)
                mvarCostSettingsData.Add("EnergyCostPerUnits", ScenarioCostSettings.EnergyCostPerUnits)
            Else
                ' Value and units are compared as a pair, and per-units separately.
                If (ScenarioCostSettings.EnergyCostValue <> mvarParentCostSettings.EnergyCostValue) Or (ScenarioCostSettings.EnergyCostUnits <> mvarParentCostSettings.EnergyCostUnits) Then
                    mvarCostSettingsData.Add("EnergyCost", CDecimalWrite(ToSTR(ScenarioCostSettings.EnergyCostValue)) & ", " & ScenarioCostSettings.EnergyCostUnits)
                End If
                If (ScenarioCostSettings.EnergyCostPerUnits <> mvarParentCostSettings.EnergyCostPerUnits) Then
                    mvarCostSettingsData.Add("EnergyCostPerUnits", ScenarioCostSettings.EnergyCostPerUnits)
                End If
            End If

        End If

    End Sub
    ''' <summary>
    ''' Applies the same difference rules as the cost settings to the optimization level and the
    ''' gradient (DOT) parameter list. The variables and goals strings are added on every call,
    ''' whatever the parent holds.
    ''' </summary>
    Friend Sub UpdateCurrentScenarioGSCCtrl(Optional ByRef ForceFullBuild As Boolean = False)

        If EXE_Mode Then On Error Resume Next
        mvarGSCCtrlData.Clear()

        Dim Index As Integer
        Dim StringData As String
        Dim BuildingAllData As Boolean

        BuildingAllData = False
        If ScenarioMgr.GetScenarioIndex(FullPath) = 1 Then
            'root scenario ... must force build of ALL data
            BuildingAllData = True
        ElseIf ForceFullBuild Then
            BuildingAllData = True
        ElseIf DisconnectedFlag Then
            BuildingAllData = True
        End If

        ' A changed optimization level forces the gradient count and values to be written as well.
        If ScenarioGSCCtrl.OptimizeLevel <> mvarParentGSCCtrl.OptimizeLevel Or BuildingAllData Then
            mvarGSCCtrlData.Add("OptimizationLevel", ToSTR(ScenarioGSCCtrl.OptimizeLevel))
            BuildingAllData = True
        End If

        'gradient info (DOT resolution data)
        Dim OutputSettings As Boolean
        If (ScenarioGSCCtrl.NumDOTCtrlData <> mvarParentGSCCtrl.NumDOTCtrlData) Or BuildingAllData Then
            mvarGSCCtrlData.Add("NumGradientInfo", ToSTR(ScenarioGSCCtrl.NumDOTCtrlData))
            OutputSettings = True
        Else
            OutputSettings = False
        End If
        If Not OutputSettings Then
            For Index = 1 To ScenarioGSCCtrl.NumDOTCtrlData
                ' Only ParamVal is compared; e.g. with equal counts of 3 and a different second
                ' value, all three values are written.
                If (ScenarioGSCCtrl.DOTCtrlData(Index).ParamVal <> mvarParentGSCCtrl.DOTCtrlData(Index).ParamVal) Then
                    OutputSettings = True
                    Exit For
                End If
            Next Index
        End If
        If OutputSettings Then
            StringData = ""
            For Index = 1 To ScenarioGSCCtrl.NumDOTCtrlData
                If Index > 1 Then StringData = StringData & ", "
                StringData = StringData & CDecimalWrite(ToSTR(ScenarioGSCCtrl.DOTCtrlData(Index).ParamVal))
            Next Index
            mvarGSCCtrlData.Add("GradientInfo", StringData)
        End If

        'now, need to report variables
        StringData = ScenarioGSCVariables.BuildDataString(2, True)
        ' BuildDataString results are stored unconditionally, with no comparison against the
        ' parent.
        mvarGSCCtrlData.Add("VariablesApplied", StringData)

        '4.1.  GOAL CONSTRAINTS
        StringData = ScenarioGSCGoals.BuildDataString(2, True)
        mvarGSCCtrlData.Add("GoalsApplied", StringData)


    End Sub

    ''' <summary>
    ''' Refreshes one junction's entry in the scenario's parallel tag and data lists. When the
    ''' parent has a matching junction and this scenario is connected, the full data is reduced to a
    ''' difference against the parent's data, and the parent slot found is flagged in
    ''' ParentDoneArray.
    ''' </summary>
    Friend Sub UpdateScenarioJct(ByRef JctIndex As Integer, ByRef ParentDoneArray() As Boolean, ByRef ForceBuildingArray As Boolean)

        If EXE_Mode Then On Error Resume Next
        Dim ListIndex As Integer
        Dim JctData As String
        Dim ParentJctData As String
        Dim ParentIndex As Integer

        With JctObj(JctIndex)

            JctData = .BuildData(False, False)

            Call AddJctTagNameToList(.Number, .Name, .JctType)

            ' A ParentIndex of 0 means no parent junction matched, so the full junction data is
            ' kept.
            ParentIndex = ScenarioMgr.FindParentArrayIndex(1, .Number)
            If ParentIndex > 0 Then
                If Not DisconnectedFlag Then
                    ScenarioMgr.GetParentJctInfo(ParentIndex, .Number, ParentJctData)
                    JctData = ScenarioMgr.BuildJctScenarioData(2, ParentJctData, JctData, "")
                End If
                ' Flagged even for a disconnected scenario, where no difference is built.
                ParentDoneArray(ParentIndex) = True
            End If

            ' With ForceBuildingArray the existing list is not searched, so the entry is always
            ' treated as new.
            If ForceBuildingArray Then
                ListIndex = -1
            Else
                ListIndex = FindObjIndexInScenarioList(1, .Number, 0)
            End If
            ' An existing entry is overwritten even when the new data is empty. A new entry is
            ' added only when there is data, so a junction identical to its parent adds nothing.
            If ListIndex > -1 Then
                mvarScenarioJctTagsList(ListIndex) = .Number
                mvarScenarioJctDataList(ListIndex) = JctData
            Else
                If Not String.IsNullOrEmpty(JctData) Then
                    mvarScenarioJctTagsList.Add(.Number)
                    mvarScenarioJctDataList.Add(JctData)
                End If
            End If

        End With

    End Sub

    ''' <summary>
    ''' Writes mvarOptCtrlData as "key = value" lines under a section header. Scenario 1 gets the
    ''' plain header; any other gets e.g. [SIZING CONTROL -- SCENARIO #3 -- followed by the scenario
    ''' Name.
    ''' </summary>
    Friend Sub WriteScenarioOptControl(ByRef FileNum As Integer, ByRef ScenarioNum As Integer)

        'this is basically a deep KLUGE ... it makes the OptCtrl behave
        '   like scenario data ... good idea to move this to scenario maybe???

        If EXE_Mode Then On Error Resume Next

        'do not write if there are NO lines
        If NumOptCtrlLines = 0 Then Exit Sub

        Dim DataTitle As String
        If ScenarioNum = 1 Then
            DataTitle = "[SIZING CONTROL]"
        Else
            DataTitle = "[SIZING CONTROL -- SCENARIO #" & ToSTR(ScenarioNum) & " -- " & Name & "]"
        End If

        ' The blank line separates this section from what was written before it.
        PrintLine(FileNum, "")
        PrintLine(FileNum, DataTitle)

        Dim Lawsuit As String
        ' Lines come out in the dictionary's key enumeration order.
        For Each Lawsuit In mvarOptCtrlData.Keys
            PrintLine(FileNum, Lawsuit & " = " & mvarOptCtrlData(Lawsuit))
        Next

    End Sub

    ''' <summary>
    ''' Writes the archive cost junction count, then every set's lines, set by set. With 2 sets of 3
    ''' junctions that is 1 + 6 lines, with all of set 1 written before set 2.
    ''' </summary>
    Friend Sub WriteScenarioArchiveCostJctData(ByRef FileNum As Integer)

        If EXE_Mode Then On Error Resume Next

        PrintLine(FileNum, "NumberOfArchiveCostJcts= " & ToSTR(mvarNumArchiveCostJcts))

        Dim NumSet As Integer
        Dim NumLine As Integer
        For NumSet = 1 To mvarNumArchiveSets
            For NumLine = 1 To mvarNumArchiveCostJcts
                PrintLine(FileNum, mvarCostJctArchiveData(NumLine, NumSet))
            Next NumLine
        Next NumSet

    End Sub
    ''' <summary>
    ''' Retags junction references in the scenario deltas and keeps the sign of each stored
    ''' reference; e.g. UpJct -7 with old tag 7 and new tag 12 becomes -12.
    ''' </summary>
    Friend Sub ChangeJctDeltaTags(ByRef OldTagValue As Integer, ByRef NewTagValue As Integer)

        If EXE_Mode Then On Error Resume Next

        Dim Index As Integer

        For Index = 1 To NumScenarioJctDeltas
            If Math.Abs(ScenarioJctDeltas(Index).UpJct) = OldTagValue Then
                ScenarioJctDeltas(Index).UpJct = NewTagValue * Math.Sign(ScenarioJctDeltas(Index).UpJct)
            ElseIf Math.Abs(ScenarioJctDeltas(Index).DownJct) = OldTagValue Then
                ScenarioJctDeltas(Index).DownJct = NewTagValue * Math.Sign(ScenarioJctDeltas(Index).DownJct)
            End If
        Next Index

    End Sub

    Friend Sub AddSizingForMercuryImport()

        'this sub changes the normal defaults that get sets when importing from InfoWater into mercury
        '
        'Specifically,
        '   set the Data Access variable in the Global Settings to "Size Only"
        '   set the Pipe Cost Calculation Mode to "Derived"

        Dim KeyValue As String

        'Let's look at [SettingsData]

        KeyValue = ""
        ' Keys are compared through ToUpperAFT against the uppercase name, and the stored key
        ' itself is kept in KeyValue.
        For Each Lawsuit As String In mvarSettingsData.Keys
            If ToUpperAFT(Lawsuit) = "SIZINGACCESS" Then
                KeyValue = Lawsuit
                Exit For
            End If
        Next

        ' An existing SizingAccess value is left untouched; only a missing one is added, with 3.
        If KeyValue = "" Then
            'add the data
            mvarSettingsData.Add("SizingAccess", ToSTR(3))
        End If

        KeyValue = ""
        For Each Lawsuit As String In mvarSettingsData.Keys
            If ToUpperAFT(Lawsuit) = "COSTCALCMODE" Then
                KeyValue = Lawsuit
                Exit For
            End If
        Next

        ' Unlike SizingAccess, CostCalcMode is overwritten with 2 when already present.
        If KeyValue = "" Then
            'add the data
            mvarSettingsData.Add("CostCalcMode", ToSTR(2))
        Else
            'set the data
            mvarSettingsData(KeyValue) = "2"
        End If

    End Sub


    Friend Sub ChangeToStudentJunctionsTypes()

        'this sub ... morphs ANY Junction that is not student attribute data to a valid student object

        Dim JctIndex As Integer
        Dim NewJctIndex As Integer
        Dim NewJctTagIndex As Integer
        Dim ScratchValue As Integer

        ' The For bound MaxJctIndex is read once when the loop starts, so the junctions appended
        ' inside the loop are not visited themselves.
        For JctIndex = 1 To MaxJctIndex
            If Not IsJctTypeValidForApp(JctObj(JctIndex).JctType) Then

                ' FindAvailJctNum(-1) supplies the tag for the replacement junction before
                ' MaxJctIndex is raised to make its slot.
                NewJctTagIndex = FindAvailJctNum(-1)

                MaxJctIndex += 1
                NewJctIndex = MaxJctIndex
                Call CreateJctObject("", NewJctIndex, 1, False, ScratchValue)
                JctObj(NewJctIndex).Number = NewJctTagIndex

                'LoadAndSetupJctIcon is going to chage the JctObj.Number, so we have to save the tagindex
                Call LoadAndSetupJctIcon(NewJctIndex, FORMWorkspace.DiagramWS, True, 0)
                Call SetupObjectLabel(JctObj(NewJctIndex).GoJunction)
                JctObj(NewJctIndex).GoJunction.AFTLabel.Text = JctObj(NewJctIndex).LabelText

                Call JctObj(NewJctIndex).GoJunction.AFTAlignLabel(AFTDiagramAlign.TopCenter)
                Call JctObj(NewJctIndex).UpdateJctLabel(True)

                Call FORMWorkspace.MorphJunction(JctObj(JctIndex), JctObj(NewJctIndex))

                'because JctObj(NewJctIndex).number got changed in LoadAndSetupJctIcon ... REFETCH the index out of laziness
                NewJctIndex = MaxJctIndex

            End If
        Next JctIndex


    End Sub

    ''' <summary>
    ''' Removes the named group from the 1-based mvarScenarioGroup array by shifting later entries
    ''' down one slot. Optionally, it also removes one change line that names the group.
    ''' </summary>
    Friend Sub DeleteScenarioGroup(ByVal DeletedGroupName As String, ByVal DeletedGroupType As CGroup.grouptypeEnum, ByVal DeleteScenarioChangeLines As Boolean)

        Dim Index As Integer

        'delete from list
        Dim LineIndex As Integer = 0
        LineIndex = GetScenarioGroupIndex(DeletedGroupName, DeletedGroupType)
        If LineIndex > 0 Then
            'remove the info
            For Index = LineIndex + 1 To NumScenarioGroups
                ' E.g. with 4 groups and LineIndex 2, slots 3 and 4 move to 2 and 3, then the
                ' array is trimmed to 3.
                mvarScenarioGroup(Index - 1) = mvarScenarioGroup(Index)
            Next Index
            'Remove max line
            NumScenarioGroups = NumScenarioGroups - 1
            ReDim Preserve mvarScenarioGroup(NumScenarioGroups)
        End If

        If DeleteScenarioChangeLines Then
            'need to find and delete any changes data involing the deleted group
            LineIndex = -1
            ' Change lines are 0-based and matched on group name only. The loop does not stop
            ' early, so the last matching line is the one removed, and only that one.
            For Index = 0 To NumScenarioGroupDataLines - 1
                If mvarScenarioGroupDataGroupName(Index) = DeletedGroupName Then
                    LineIndex = Index
                End If
            Next Index

            If LineIndex > -1 Then
                'remove the info
                mvarScenarioGroupDataLineTitle.RemoveAt(LineIndex)
                mvarScenarioGroupDataLine.RemoveAt(LineIndex)
                mvarScenarioGroupDataOperation.RemoveAt(LineIndex)
                mvarScenarioGroupDataGroupName.RemoveAt(LineIndex)
                mvarScenarioGroupDataGroupType.RemoveAt(LineIndex)
            End If
        End If

        ScenarioGroupDataIsDirty = True
    End Sub

    Friend Sub ClearAllScenarioGroups()

        NumScenarioGroups = 0
        ScenarioGroupDataIsDirty = True
        ' Slot 0 survives the ReDim; groups live in slots 1 to NumScenarioGroups.
        ReDim mvarScenarioGroup(NumScenarioGroups)

    End Sub

    Friend Function CreateNewGroupStartAtThisSceanrio(ByVal GroupDataLine As String, ByVal GroupName As String, _
                                                      ByVal GroupType As CGroup.grouptypeEnum, _
                                      ByVal PushGroupAccessToChildren As Boolean) As Boolean

        ' General groups are refused when AllowGeneralScenarioGroups is False, before anything is
        ' added.
        If GroupType = CGroup.grouptypeEnum.grouptypeGeneral And AllowGeneralScenarioGroups = False Then
            Exit Function
        End If

        AddScenarioGroup(GroupDataLine)

        Call GroupMasterRegistry.AddGroup(GroupName, GroupType, False)

        'set flag in the master group ... here in the CScenario Class
        Dim MasterIndex As Integer
        MasterIndex = GroupMasterRegistry.GetGroupNameIndex(GroupName, GroupType)
        If MasterIndex > 0 Then
            Dim ThisScenarioIndex As Integer = ScenarioMgr.GetScenarioIndex(FullPath)

            'kick this flag off ... only in the case of general groups though
            GroupMasterRegistry(MasterIndex).IsUsedInAllScenarios = False
            ' The master entry's scenario list is reset to this scenario alone, so earlier
            ' memberships of a group with the same name and type are dropped.
            GroupMasterRegistry(MasterIndex).ClearAllScenarios()
            GroupMasterRegistry(MasterIndex).AddScenario(ThisScenarioIndex)
        End If

        If PushGroupAccessToChildren Then
            Dim Index As Integer
            For Index = 1 To ScenarioMgr.NumScenarios
                ' Disconnected descendants are skipped and do not receive the group.
                If ScenarioMgr.IsScenarioADescendantOf(ScenarioMgr.Scenario(Index).FullPath, Me.FullPath) And Not ScenarioMgr.Scenario(Index).DisconnectedFlag Then
                    'tag each object to show that it is in the group for this scenario
                    ScenarioMgr.Scenario(Index).AddScenarioGroup(GroupDataLine)
                    GroupMasterRegistry(MasterIndex).AddScenario(Index)
                End If
            Next Index
        End If

    End Function

    Friend Function DeleteGroupStartAtThisSceanrio(ByVal GroupName As String, _
                                                   ByVal GroupType As CGroup.grouptypeEnum, _
                                    ByVal RemoveFromChildren As Boolean, _
                                    ByVal DeleteScenarioChangeLines As Boolean) As Boolean

        ' Removes the group from this scenario and, optionally, from connected descendants,
        ' updating the master registry's scenario list. The master entry itself is deleted once no
        ' scenario uses it and it is not marked as used in all scenarios.
        DeleteScenarioGroup(GroupName, GroupType, DeleteScenarioChangeLines)

        Dim MasterIndex As Integer
        '===========================================================================================
        MasterIndex = GroupMasterRegistry.GetGroupNameIndex(GroupName, GroupType)
        If MasterIndex > 0 Then
            Dim ThisScenarioIndex As Integer = ScenarioMgr.GetScenarioIndex(FullPath)
            GroupMasterRegistry(MasterIndex).RemoveScenario(ThisScenarioIndex)
        End If

        '===========================================================================================
        'Now handle the kids

        If RemoveFromChildren Then
            Dim Index As Integer
            For Index = 1 To ScenarioMgr.NumScenarios
                If ScenarioMgr.IsScenarioADescendantOf(ScenarioMgr.Scenario(Index).FullPath, Me.FullPath) And Not ScenarioMgr.Scenario(Index).DisconnectedFlag Then
                    'tag each object to show that it is in the group for this scenario
                    ScenarioMgr.Scenario(Index).DeleteScenarioGroup(GroupName, GroupType, DeleteScenarioChangeLines)
                    ' Guarded because the group may have no master entry.
                    If MasterIndex > 0 Then GroupMasterRegistry(MasterIndex).RemoveScenario(Index)
                End If
            Next Index
        End If

        '===========================================================================================
        If MasterIndex > 0 AndAlso GroupMasterRegistry(MasterIndex).NumScenarios() = 0 AndAlso _
           GroupMasterRegistry(MasterIndex).IsUsedInAllScenarios = False Then
            ' Runs only after the descendants are removed, so NumScenarios reflects their removal.
            Call GroupMasterRegistry.DeleteGroup(GroupName, GroupType)
        End If


    End Function

    '!!!! This function is also potenitally called from within a foreach loop trying to enumerate scenario change lines - so, it has to behave differently
    '     when called that when called from the scenario manager
    Friend Function RenameScenarioGroup(ByVal OldGroupName As String, ByVal NewGroupName As String, _
                                    ByVal GroupType As CGroup.grouptypeEnum, _
                                    ByVal MasterRegistryAction As Integer) As Boolean


        ' Renames the group in this scenario and in its first matching change line. It then
        ' updates the master registry according to MasterRegistryAction: 0 none, 1 rename the
        ' master entry, 2 move this scenario from the old entry to the new one, 3 register a new
        ' entry and then act as 2. Finally it recurses into every descendant.
        Dim Index As Integer

        'actual group is a scenrio-specific instance
        Dim LineIndex As Integer = 0

        Dim DescendantScenarioIndex As Integer
        Dim ParentScenarioIndex As Integer
        Dim MasterIndex As Integer


        '=========================================================================================
        'actual group
        LineIndex = GetScenarioGroupIndex(OldGroupName, GroupType)
        ' A scenario without the old name returns False at once. This also ends the recursion when
        ' a grandchild, reached both directly and through its parent, is visited a second time.
        If LineIndex > 0 Then
            mvarScenarioGroup(LineIndex).GroupName = NewGroupName
        Else
            'means it looked for an OldGroupName and could not find one ... ERROR
            RenameScenarioGroup = False
            Exit Function
        End If

        '=========================================================================================
        'scenario changes data
        LineIndex = -1
        ' Unlike DeleteScenarioGroup, this stops at the first change line with the old name.
        For Index = 0 To NumScenarioGroupDataLines - 1
            If mvarScenarioGroupDataGroupName(Index) = OldGroupName Then
                LineIndex = Index
                Exit For
            End If
        Next Index

        If LineIndex > -1 Then
            mvarScenarioGroupDataGroupName(LineIndex) = NewGroupName
            'because the scenario changes file parsing ends out calling this method
            'it is potetnailly called from a ienum loop the is enumerating mvarScenarioGroupDataGroupName
            'so, we have to set these flags for "I am dirty"

            If MasterRegistryAction = 3 Then 'copy_from_scenario then force vs defer
                'may 2017 - more robust. push out a NEW line item for ENTIRE group
                mvarScenarioGroupDataLine(LineIndex) = "NEW"
                ' Replaces the whole line with NEW, name, type and the renamed group's own data.
                mvarScenarioGroupDataLine(LineIndex) = mvarScenarioGroupDataLine(LineIndex) & "," & mvarScenarioGroupDataGroupName(LineIndex)
                mvarScenarioGroupDataLine(LineIndex) = mvarScenarioGroupDataLine(LineIndex) & "," & mvarScenarioGroupDataGroupType(LineIndex)
                mvarScenarioGroupDataLine(LineIndex) = mvarScenarioGroupDataLine(LineIndex) & "," & mvarScenarioGroup(GetScenarioGroupIndex(NewGroupName, GroupType)).BuildData()
            Else
                'try to preserve the info and swap out the group name
                Dim SplitTerms() As String
                ' Fields 1 and 3 get the new name; in the NEW layout above, these are the group
                ' name and the first field of the group data. The line must hold at least four
                ' comma-separated fields.
                SplitTerms = mvarScenarioGroupDataLine(LineIndex).Split(","c)
                SplitTerms(1) = NewGroupName
                SplitTerms(3) = NewGroupName
                mvarScenarioGroupDataLine(LineIndex) = String.Join(",", SplitTerms)
            End If

        End If

        '=========================================================================================
        If MasterRegistryAction = 3 Then 'copy_from_scenario

            'need to add a record of the NEW group name to the group master registry
            GroupMasterRegistry.AddGroup(NewGroupName, GroupType, True)

            'register on master group level
            MasterIndex = GroupMasterRegistry.GetGroupNameIndex(NewGroupName, GroupType)

            'can nuke scenarios referencing this thing
            GroupMasterRegistry(MasterIndex).ClearAllScenarios()

            'vs deferring and letting the scenario manager sort it out
            MasterRegistryAction = 2 'set applied flag
        End If

        ' A 3 passed in has already become 2 above, so Case 3 is not reached from it.
        ' MasterRegistryAction is ByVal, so changes made here only affect what descendants
        ' receive.
        Select Case MasterRegistryAction

            Case 0 'none
                'nothing
            Case 1 'rename group
                'register on master group level
                Dim MasterIndexRename As Integer
                MasterIndexRename = GroupMasterRegistry.GetGroupNameIndex(OldGroupName, GroupType)
                If MasterIndexRename > 0 Then
                    ' After the master entry is renamed once, the action becomes 0, so descendants
                    ' do not look for the old master name again.
                    GroupMasterRegistry(MasterIndexRename).GroupName = NewGroupName
                End If
                'register on group object level
                MasterRegistryAction = 0
            Case 2 'set applied flag
                DescendantScenarioIndex = ScenarioMgr.GetScenarioIndex(FullPath)
                ' Both lookups search the master registry: the old entry loses this scenario and
                ' the new entry gains it.
                ParentScenarioIndex = GroupMasterRegistry.GetGroupNameIndex(OldGroupName, GroupType)
                MasterIndex = GroupMasterRegistry.GetGroupNameIndex(NewGroupName, GroupType)
                If ParentScenarioIndex > 0 Then
                    GroupMasterRegistry(ParentScenarioIndex).RemoveScenario(DescendantScenarioIndex)
                End If
                If MasterIndex > 0 Then
                    'tag each object to show that it is in the group for this scenario
                    GroupMasterRegistry(MasterIndex).AddScenario(DescendantScenarioIndex)
                End If
            Case 3 'copy from scenario
                'do nothing ... handled above
        End Select

        '=========================================================================================
        'NOW, call for any descendants
        'call for and descendant scenarios
        For Index = 1 To ScenarioMgr.NumScenarios
            ' Every descendant, connected or not, is called with the possibly adjusted action, and
            ' each call recurses into its own descendants.
            If ScenarioMgr.IsScenarioADescendantOf(ScenarioMgr.Scenario(Index).FullPath, Me.FullPath) Then
                ScenarioMgr.Scenario(Index).RenameScenarioGroup(OldGroupName, NewGroupName, GroupType, MasterRegistryAction)
            End If
        Next Index

        ScenarioGroupDataIsDirty = True

    End Function

    ''' <summary>
    ''' Stores a separate CGroup rebuilt from the passed group's BuildData text rather than the
    ''' passed object.
    ''' </summary>
    Friend Sub AddScenarioGroup(ByRef NewGroup As CGroup)
        'pass a new Group to be added
        ScenarioGroupDataIsDirty = True
        NumScenarioGroups += 1
        ReDim Preserve mvarScenarioGroup(NumScenarioGroups)
        mvarScenarioGroup(NumScenarioGroups) = New CGroup
        mvarScenarioGroup(NumScenarioGroups).ParseData(NewGroup.BuildData())

    End Sub

    ''' <summary>
    ''' Grows the 1-based array by one and parses the line into the new last slot; duplicate names
    ''' are not checked.
    ''' </summary>
    Friend Sub AddScenarioGroup(ByVal GroupDataLine As String)
        ScenarioGroupDataIsDirty = True
        NumScenarioGroups += 1
        ReDim Preserve mvarScenarioGroup(NumScenarioGroups)
        mvarScenarioGroup(NumScenarioGroups) = New CGroup
        mvarScenarioGroup(NumScenarioGroups).ParseData(GroupDataLine)
    End Sub


    ''' <summary>
    ''' Replays this scenario's change lines in list order. NEW and DISCONNECT create the group,
    ''' DELETED removes it here and from descendants, and CHANGED updates the matching local group;
    ''' any other operation is ignored.
    ''' </summary>
    Friend Sub AdjustScenarioGroups()

        Dim Index As Integer
        Dim Pos1 As Integer
        Dim Pos2 As Integer
        Dim ScenarioGroupName As String
        Dim ScratchString As String
        Dim ThisOperation As String


        For Index = 0 To NumScenarioGroupDataLines - 1

            'find out what we have
            Pos1 = FindNthCharacterOccurrence(mvarScenarioGroupDataLine(Index), ",", 1)
            Pos2 = FindNthCharacterOccurrence(mvarScenarioGroupDataLine(Index), ",", 2)
            ' The group name is the second comma field; e.g. for "NEW,Pumps,1,..." the commas at
            ' zero-based 3 and 9 give Substring(4, 5) = "Pumps".
            ScenarioGroupName = mvarScenarioGroupDataLine(Index).Substring(Pos1 + 1, Pos2 - Pos1 - 1)
            ThisOperation = mvarScenarioGroupDataOperation(Index)

            Select Case ThisOperation
                Case "NEW", "DISCONNECT"

                    'nuke everything before the group data
                    Pos1 = FindNthCharacterOccurrence(mvarScenarioGroupDataLine(Index), ",", 3)
                    ScratchString = RightX(mvarScenarioGroupDataLine(Index), Pos1 + 1)
                    ' With PushGroupAccessToChildren False, only this scenario receives the group
                    ' here.
                    Call CreateNewGroupStartAtThisSceanrio(ScratchString, ScenarioGroupName, _
                                                           mvarScenarioGroupDataGroupType(Index), False)

                Case "DELETED"
                    ' The final False keeps change lines in place during this replay.
                    Call DeleteGroupStartAtThisSceanrio(ScenarioGroupName, mvarScenarioGroupDataGroupType(Index), True, False)

                Case "CHANGED"
                    'find scenario group with this name and type
                    Dim Limit As Integer
                    ' Both name and type must match, and only the first such group is updated.
                    For Limit = 1 To NumScenarioGroups
                        If mvarScenarioGroup(Limit).GroupName = ScenarioGroupName Then
                            If mvarScenarioGroup(Limit).GroupType = mvarScenarioGroupDataGroupType(Index) Then
                                'nuke everything before the group data
                                Pos1 = FindNthCharacterOccurrence(mvarScenarioGroupDataLine(Index), ",", 3)
                                ScratchString = RightX(mvarScenarioGroupDataLine(Index), Pos1 + 1)
                                mvarScenarioGroup(Limit).UpdateGroupItemsWithChanges(ScratchString)
                                Exit For
                            End If
                        End If
                    Next Limit
            End Select
        Next Index

    End Sub

    ''' <summary>
    ''' Returns the 1-based slot of the first group matching both name and type, or 0 when none
    ''' does; callers treat values above 0 as found.
    ''' </summary>
    Friend Function GetScenarioGroupIndex(ByVal GroupName As String, _
                                ByVal GroupType As CGroup.grouptypeEnum) As Integer

        Dim LineIndex As Integer = 0
        Dim Index As Integer
        For Index = 1 To NumScenarioGroups
            If mvarScenarioGroup(Index).GroupName = GroupName Then
                If mvarScenarioGroup(Index).GroupType = GroupType Then
                    LineIndex = Index
                    Exit For
                End If
            End If
        Next Index

        GetScenarioGroupIndex = LineIndex

    End Function

    ''' <summary>
    ''' Fills LocalCostSettingsUDT from the named values of the scenario's stored cost settings lines,
    ''' as UpdateCurrentScenarioCostSettings writes them. A name that is absent keeps the current value.
    ''' </summary>
    Private Sub BuildCostSettings(ByRef ScenarioIndex As Integer, ByRef LocalCostSettingsUDT As Optimization.CostInfoType, ByRef ErrLocation As String)

        If EXE_Mode Then On Error Resume Next

        Dim GotLine As String
        Dim CharPos As Integer
        Dim IPos As Integer
        Dim ErrFlag As Integer
        Dim Index As Integer
        Dim TempInt As Integer

        CharPos = 0
        ErrLocation = ""

        ' ScenarioIndex 0 loads this scenario's lines; any other value loads those of that
        ' ScenarioMgr scenario. The GetInputLine lookups below then read from what was loaded.
        If ScenarioIndex = 0 Then
            SendDataToReadMod(-4)
        Else
            ScenarioMgr.Scenario(ScenarioIndex).SendDataToReadMod(-4)
        End If

        GetInputLine("CostLevel", CharPos, GotLine, ErrLocation)
        ' CharPos above 0 means GetInputLine found the name; otherwise the field keeps its current
        ' value.
        If CharPos > 0 Then LocalCostSettingsUDT.CostLevel = CInteger(GotLine, False)

        GetInputLine("CostDataType", CharPos, GotLine, ErrLocation)
        If CharPos > 0 Then LocalCostSettingsUDT.CostDataType = CInteger(GotLine, False)

        GetInputLine("NumberOfCostTypes", CharPos, GotLine, ErrLocation)
        If CharPos > 0 Then LocalCostSettingsUDT.NumCostTypes = CInteger(GotLine, False)

        GetInputLine("CostTypes", CharPos, GotLine, ErrLocation)
        If CharPos > 0 Then
            If LocalCostSettingsUDT.CostType Is Nothing Then LocalCostSettingsUDT.Initialize()
            IPos = 1
            ' The count is NumberOfCostTypes read just above, or the existing count when that line
            ' is absent; a failed integer read leaves that slot unchanged.
            For Index = 1 To LocalCostSettingsUDT.NumCostTypes
                GetIntegerData(GotLine, IPos, sepTypeEnum.SepTypeComma, TempInt, ErrFlag)
                If ErrFlag = 0 Then LocalCostSettingsUDT.CostType(Index) = TempInt
            Next Index
        End If

        GetInputLine("SystemLife", CharPos, GotLine, ErrLocation)
        If CharPos > 0 Then
            IPos = 1
            GetSingleData(GotLine, IPos, sepTypeEnum.SepTypeComma, LocalCostSettingsUDT.SystemLife, ErrFlag)
            GetStringData(GotLine, IPos, sepTypeEnum.SepTypeComma, LocalCostSettingsUDT.SystemLifeUnits, ErrFlag)
        End If

        GetInputLine("WarnPipeSubCosts", CharPos, GotLine, ErrLocation)
        If CharPos > 0 Then LocalCostSettingsUDT.WarnForNoPipeSubCosts = CInteger(GotLine, False)

        GetInputLine("InterestRate", CharPos, GotLine, ErrLocation)
        If CharPos > 0 Then
            IPos = 1
            GetSingleData(GotLine, IPos, sepTypeEnum.SepTypeComma, LocalCostSettingsUDT.InterestRate, ErrFlag)
            GetStringData(GotLine, IPos, sepTypeEnum.SepTypeComma, LocalCostSettingsUDT.RatePerPeriod, ErrFlag)
        End If

        GetInputLine("InflationRate", CharPos, GotLine, ErrLocation)
        If CharPos > 0 Then
            IPos = 1
            GetSingleData(GotLine, IPos, sepTypeEnum.SepTypeComma, LocalCostSettingsUDT.InflationRate, ErrFlag)
            ' InterestRate and InflationRate both set RatePerPeriod, so when both lines exist the
            ' inflation line's value is the one kept.
            GetStringData(GotLine, IPos, sepTypeEnum.SepTypeComma, LocalCostSettingsUDT.RatePerPeriod, ErrFlag)
        End If

        GetInputLine("MaxInitialCost", CharPos, GotLine, ErrLocation)
        If CharPos > 0 Then
            IPos = 1
            GetSingleData(GotLine, IPos, sepTypeEnum.SepTypeComma, LocalCostSettingsUDT.MaxInitialCost, ErrFlag)
            GetStringData(GotLine, IPos, sepTypeEnum.SepTypeComma, LocalCostSettingsUDT.MaxInitialCostUnits, ErrFlag)
        End If

        GetInputLine("EnergyCostSource", CharPos, GotLine, ErrLocation)
        If CharPos > 0 Then LocalCostSettingsUDT.EnergyCostSource = CInteger(GotLine, False)

        GetInputLine("EnergyCost", CharPos, GotLine, ErrLocation)
        If CharPos > 0 Then
            IPos = 1
            GetSingleData(GotLine, IPos, sepTypeEnum.SepTypeComma, LocalCostSettingsUDT.EnergyCostValue, ErrFlag)
            GetStringData(GotLine, IPos, sepTypeEnum.SepTypeComma, LocalCostSettingsUDT.EnergyCostUnits, ErrFlag)
        End If

        GetInputLine("EnergyCostPerUnits", CharPos, GotLine, ErrLocation)
        ' Taken as the whole line text, matching how it is written with no units suffix.
        If CharPos > 0 Then LocalCostSettingsUDT.EnergyCostPerUnits = GotLine

    End Sub

End Class
