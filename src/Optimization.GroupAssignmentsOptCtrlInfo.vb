Option Strict Off
Option Explicit On

Imports Northwoods.Go
Imports System.Collections.Generic
Imports System.Runtime.InteropServices
Imports Arrow.MathSupport

Partial Module Optimization

    'Helper methods originally from ArrowControl but put here to have clarity on what is modifed and what is not.
    'This is so that we could, at a later time, revert to the original configuration if required.

    Friend Sub SetMCGOnSingleJunction(ByVal iJct As Integer, ByVal iOldGrp As Integer, ByVal iNewGrp As Integer, ByVal GroupType As CGroup.grouptypeEnum, ByVal CostType As optobjCostTypeEnum, Optional ByVal DDCRecursion As Boolean = False, Optional ByVal PutDDCsOnUndoStack As Boolean = False)
        ' Moves one junction between workspace groups and the active scenario's matching groups,
        ' then mirrors the move into child scenarios. A group index of zero or less means no group
        ' on that side. With no new group, the junction's max cost group for CostType is set to
        ' "None".
        Dim iSceGroup As Integer
        Dim DDCJcts As List(Of Integer)
        Dim iDDCJct As Integer

        'following block from CJctCommon.vb : NewMCGForSelectedJuncs 
        If iOldGrp > 0 Then
            ' The object is removed before it is added. When iOldGrp equals iNewGrp, the junction
            ' therefore ends up back in the group rather than out of it.
            COMPDATA.WkspGroups(iOldGrp).RemoveJct(JctObj(iJct).Number, False)
            ' Scenario groups are matched to workspace groups by name and type, not by index,
            ' because the two index spaces can differ.
            iSceGroup = COMPDATA.ScenarioMgr.ActiveScenario.GetScenarioGroupIndex(COMPDATA.WkspGroups.Item(iOldGrp).GroupName, COMPDATA.WkspGroups.Item(iOldGrp).GroupType)
            If iSceGroup > 0 Then COMPDATA.ScenarioMgr.ActiveScenario.ScenarioGroup(iSceGroup).RemoveJct(JctObj(iJct).Number, False)
        End If
        If iNewGrp > 0 Then
            ' This check keeps the junction from being listed twice in the workspace group.
            If Not COMPDATA.WkspGroups.Item(iNewGrp).IsJctInGroup(JctObj(iJct).Number) Then COMPDATA.WkspGroups(iNewGrp).AddJct(JctObj(iJct).Number)
            iSceGroup = COMPDATA.ScenarioMgr.ActiveScenario.GetScenarioGroupIndex(COMPDATA.WkspGroups.Item(iNewGrp).GroupName, COMPDATA.WkspGroups.Item(iNewGrp).GroupType)
            If iSceGroup > 0 Then COMPDATA.ScenarioMgr.ActiveScenario.ScenarioGroup(iSceGroup).AddJct(JctObj(iJct).Number)
            JctObj(iJct).SetMaxCostGroup(CostType, COMPDATA.WkspGroups.Item(iNewGrp).GroupName)
        Else
            JctObj(iJct).SetMaxCostGroup(CostType, "None")
        End If
        ' update design case grouping for dependent design cases
        If Not DDCRecursion AndAlso OptimizationData.DependentDesignJctMgr.BaseJctRecordExists(JctObj(iJct).Number) Then
            ' Dependent design case junctions follow their base junction into the same groups. The
            ' recursive call passes DDCRecursion True so that a dependent junction does not fan
            ' out again. It passes False for the undo flag so that only this outer loop records
            ' undo actions.
            DDCJcts = OptimizationData.DependentDesignJctMgr.BaseJct(JctObj(iJct).Number).GetDDCJcts
            For Each iDDCJct In DDCJcts
                SetMCGOnSingleJunction(iDDCJct, iOldGrp, iNewGrp, GroupType, CostType, True, False)
                'If DDC's are to go the undo stack - do it now.
                If PutDDCsOnUndoStack And (Not iOldGrp = iNewGrp) Then
                    ' An undo action is recorded only when the group actually changes. Tanks are
                    ' recorded as max cost price group settings and other junctions as max cost
                    ' group settings.
                    Dim scType As SizingCostAssignmentsUC.sizecostTypeEnum = If(JctObj(iDDCJct).JctType = GlobalMod.jcttypeEnum.jcttypeTank, SizingCostAssignmentsUC.sizecostTypeEnum.sizecostMaxCostPriceGroup, SizingCostAssignmentsUC.sizecostTypeEnum.sizecostMaxCostGroup)
                    UndoRedoManager.AddAction_CSGMCGSetting(scType, JctObj(iDDCJct).Number, GroupType, iOldGrp, iNewGrp, UndoRedoMgr.ActionSetTypeEnum.actionSetCSGSetting)
                End If
            Next
        End If

        ' The recursive call for each dependent junction also reaches this line, so their child
        ' scenarios are updated too.
        UpdateChildScenarioGroups(GroupType, COMPDATA.objtypesEnum.objtypeJct, JctObj(iJct).Number, iOldGrp, iNewGrp)

    End Sub

    ' gets a list of all pipes that depend on the input parent pipe index
    Friend Function GetDependentDesignCasePipeIndicesWithParentPipeTag(ByVal tParentPipe As Integer) As List(Of Integer)
        ' Only pipes with OptimizeFlag 1 are checked, and for them LinkData is compared with the
        ' parent tag. The list holds pipe indices, not tags, and is empty when nothing matches.
        Dim iPipe As Integer
        Dim iDepPipes As New List(Of Integer)
        For iPipe = 1 To MaxPipeIndex
            If PipeObj(iPipe).OptimizeFlag = 1 Then
                ' this could be a dependent design case - check it's parent index
                If PipeObj(iPipe).LinkData = tParentPipe Then
                    iDepPipes.Add(iPipe)
                End If
            End If
        Next
        Return iDepPipes
    End Function

    Friend Sub SetSizingAssignmentOnSinglePipe(ByVal iPipe As Integer, ByVal NewSizingAssignment As optlevelEnum)
        ' Discrete and cost-in-objective both set OptimizeFlag 5 and differ only in
        ' ZeroCostIfOptIsInitial, which is 0 or -1. Report-only sets 2 and none sets 0. Any other
        ' value leaves the pipe unchanged apart from the save flag and recolouring.
        Dim iCurrentLinkColorMode As Integer
        Dim SizingAssignRemoved As Boolean
        Dim iGrp As Integer

        ' This is captured before the change so that pipes are redrawn in the colour mode already
        ' in use.
        iCurrentLinkColorMode = WorkspacePipeLinkColorMode
        SizingAssignRemoved = False
        Select Case NewSizingAssignment
            Case optlevelEnum.optlevelDiscrete
                PipeObj(iPipe).OptimizeFlag = 5
                PipeObj(iPipe).ZeroCostIfOptIsInitial = 0
            Case optlevelEnum.optlevelCostInObjective
                PipeObj(iPipe).OptimizeFlag = 5
                PipeObj(iPipe).ZeroCostIfOptIsInitial = -1
            Case optlevelEnum.optlevelCostReportOnly
                SizingAssignRemoved = True
                PipeObj(iPipe).OptimizeFlag = 2
            Case optlevelEnum.optlevelNone
                SizingAssignRemoved = True
                PipeObj(iPipe).OptimizeFlag = 0
        End Select
        'The following consideration is important.  Optimize flag could be in one of three states: 5, 2, 0
        '2 being the flag for reporting, 5 meaning a sizing assignment and 0 being not designated for sizing or reporting.
        'The status of 5 cannot occur if the pipe is not part of a CSG.  Find out the containing CSG and redo the costs.
        If SizingAssignRemoved Then
            ' A pipe that loses its sizing assignment is taken out of the first common-size group
            ' found to hold it. The value -1 means no such group was found.
            Dim iContainerCSG As Integer = -1
            For iGrp = 1 To COMPDATA.WkspGroups.NumGroups     ' search for my group
                If COMPDATA.WkspGroups.Item(iGrp).GroupType = CGroup.grouptypeEnum.grouptypeCommonSize Then
                    For iPipeInGroup As Integer = 1 To COMPDATA.WkspGroups.Item(iGrp).NumPipes() ' search each pipe in group
                        If COMPDATA.WkspGroups.Item(iGrp).PipeIndex(iPipeInGroup) = iPipe Then
                            iContainerCSG = iGrp
                            Exit For
                        End If
                    Next
                    If iContainerCSG <> -1 Then Exit For
                End If
            Next

            If iContainerCSG <> -1 Then SetCSGOnSinglePipe(iPipe, iContainerCSG, -1, False, False)  'iContainerCsg has a csg to clear
        End If

        FORMSizingPanel.SetModelSaveFlag()
        ' change pipe color to match new assignment
        ShowLinkPipesInColor(iCurrentLinkColorMode, True)


    End Sub

    ' adds (or removes) a design requirement from a single pipe 
    Friend Sub SetDesignRequirementOnSinglePipe(ByVal iPipe As Integer, ByVal reqName As String, ByVal isAddingReq As Boolean)
        ' Adding is idempotent. An existing requirement of the same name exits early, before the
        ' recolour and the save flag.
        Dim iConstr As Integer
        Dim iConstToRemove As Integer

        If isAddingReq Then
            ' find out if already a constraint - if not, add
            For iConstr = 1 To PipeObj(iPipe).NumConstraints
                If PipeObj(iPipe).ConstraintName(iConstr) = reqName Then
                    Exit Sub
                End If
            Next

            PipeObj(iPipe).AddConstraint(reqName)
        Else
            ' remove constraint from pipe
            ' look for constraint number 
            iConstToRemove = -1  ' look for constraint nuber
            ' Only the first matching constraint's position is passed, and it stays -1 when the
            ' pipe has no such requirement.
            For iConstr = 1 To PipeObj(iPipe).NumConstraints
                If PipeObj(iPipe).ConstraintName(iConstr) = reqName Then
                    iConstToRemove = iConstr
                    Exit For
                End If
            Next
            PipeObj(iPipe).RemoveConstraint(reqName, iConstToRemove)

        End If
        ShowPipeDesignReqsInColor(WorkspacePipeDRColorMode, False, True)
        FORMSizingPanel.SetModelSaveFlag()
    End Sub

    ''' <summary>
    ''' iGrp above zero selects that group's pipes, but only if it is a common-size group. The value
    ''' -1 selects every pipe in any common-size group. Any other value just clears the selection.
    ''' Because iGrp is declared As Object, these comparisons are late-bound under Option Strict
    ''' Off.
    ''' </summary>
    Friend Sub SelectCSGOnWorkspace(ByVal iGrp As Object)
        Dim iPipe As Integer
        Dim iPipeInGroup As Integer
        Dim iGrp2 As Integer
        Dim iPipeInGroup2 As Integer

        ' reset everything
        For iPipe = 1 To GlobalMod.MaxPipeIndex
            ' Every pipe is deselected first, so the new selection replaces the previous one
            ' rather than extending it.
            GlobalMod.PipeObj(iPipe).Selected = False
        Next

        If iGrp > 0 Then
            If COMPDATA.WkspGroups.Item(iGrp).GroupType = CGroup.grouptypeEnum.grouptypeCommonSize Then
                For iPipeInGroup = 1 To COMPDATA.WkspGroups.Item(iGrp).NumPipes  ' search each pipe in group
                    GlobalMod.PipeObj(COMPDATA.WkspGroups.Item(iGrp).PipeIndex(iPipeInGroup)).Selected = True
                Next
            End If
        ElseIf iGrp = -1 Then
            ' select all pipes in a CSG
            For iGrp2 = 1 To COMPDATA.WkspGroups.NumGroups     ' search for my group
                If COMPDATA.WkspGroups.Item(iGrp2).GroupType = CGroup.grouptypeEnum.grouptypeCommonSize Then
                    For iPipeInGroup2 = 1 To COMPDATA.WkspGroups.Item(iGrp2).NumPipes()
                        GlobalMod.PipeObj(COMPDATA.WkspGroups.Item(iGrp2).PipeIndex(iPipeInGroup2)).Selected = True
                    Next
                End If
            Next
        End If

        WORKMOD.SetSelectedArraysForDiagram()
        GlobalMod.previousGroupColored = 0

        ' change pipe color to selection/de-selected color for grouped pipes
        WORKMOD.ShowLinkPipesInColor((0), True)
        GlobalMod.previousDRColored = 0
        WORKMOD.ShowPipeDesignReqsInColor(0, True, False)

    End Sub

    ''' <summary>
    ''' Replaces the pipe's cost databases with those of candidate set iCandSet, in the set's order.
    ''' Nothing happens when either index is zero or less, and the pipe then keeps its current list.
    ''' </summary>
    Friend Sub SyncSinglePipeCostDatabasesWithCandSetDBs(ByVal iPipe As Integer, ByVal iCandSet As Integer)
        Dim iCostDB As Integer
        If iCandSet > 0 And iPipe > 0 Then
            With PipeObj(iPipe)
                .ClearAllCostDBs()
                For iCostDB = 1 To PipeSizeRange(iCandSet).NumCostDBsUsed
                    .AddCostDB(PipeSizeRange(iCandSet).CostDBDesc(iCostDB))
                Next
            End With
        End If
    End Sub


    ''' <summary>
    ''' Returns the first common-size group that contains iPipe, or -1 when there are no workspace
    ''' groups or no such group. iPipe is compared with PipeIndex, so it is an index, not a pipe
    ''' number.
    ''' </summary>
    Friend Function GetGroupIndexFromPipeIndex(ByVal iPipe As Integer) As Integer
        Dim iGrp As Integer

        If COMPDATA.WkspGroups IsNot Nothing Then
            For iGrp = 1 To COMPDATA.WkspGroups.NumGroups
                If COMPDATA.WkspGroups.Item(iGrp).GroupType = CGroup.grouptypeEnum.grouptypeCommonSize Then
                    For iPipeInGroup As Integer = 1 To COMPDATA.WkspGroups.Item(iGrp).NumPipes() ' search each pipe in group
                        If COMPDATA.WkspGroups.Item(iGrp).PipeIndex(iPipeInGroup) = iPipe Then
                            Return iGrp
                        End If
                    Next
                End If
            Next
        Else
            Return -1
        End If
        Return -1

    End Function
    '-------------------------------------------------------------------------------
    '   OK
    '   SYNOPSIS:   updates all child scenarios whenever a single group
    '               subscenario is added/removed from a parent scenario
    '
    '   INPUT:  
    '--------------------------------------------------------------------------------
    Friend Sub UpdateChildScenarioGroups(ByVal GroupType As CGroup.grouptypeEnum, ByVal ObjType As COMPDATA.objtypesEnum, ByVal ObjTag As Integer, ByVal OldGroupIndex As Integer, ByVal NewGroupIndex As Integer)
        ' The index arguments have special values. OldGroupIndex -1 means the object comes from no
        ' group. A child that already holds the object in any group of this type is then left
        ' alone. OldGroupIndex -2 skips any removal and only adds. A positive OldGroupIndex
        ' changes only those children where the object is still in the same-named old group, so a
        ' child that has already regrouped it keeps its own setting.
        Dim iChildScenario As Integer
        Dim iChildGroup As Integer, iChildOldGroup As Integer, iNewChildGroup As Integer
        Dim ObjInGroup As Boolean
        Dim strOldGroupName As String
        Dim strNewGroupName As String  ' intentionally not initializing pass the warning
        ObjInGroup = False    'whether obj is currently in group/root
        ' Names are resolved once, outside the loop, because child scenario groups are found by
        ' name and type.
        If OldGroupIndex > 0 Then strOldGroupName = COMPDATA.WkspGroups.Item(OldGroupIndex).GroupName
        If NewGroupIndex > 0 Then strNewGroupName = COMPDATA.WkspGroups.Item(NewGroupIndex).GroupName
        ' Only descendants of the active scenario are updated, and any scenario with
        ' DisconnectedFlag set is skipped.
        For iChildScenario = 1 To COMPDATA.ScenarioMgr.NumScenarios
            'only need to process descendant scenarios for active scenario (which has an undisconnected parent)
            If COMPDATA.ScenarioMgr.IsScenarioADescendantOf(COMPDATA.ScenarioMgr.Scenario(iChildScenario).FullPath, COMPDATA.ScenarioMgr.ActiveScenario.FullPath) And (Not COMPDATA.ScenarioMgr.Scenario(iChildScenario).DisconnectedFlag) Then
                ObjInGroup = False
                'from where is obj moving?
                If OldGroupIndex = -1 Then
                    'check if obj is currently in parent of group
                    For iChildGroup = 1 To COMPDATA.ScenarioMgr.Scenario(iChildScenario).NumScenarioGroups
                        ' Common-size groups are checked for pipes, and every other group type for
                        ' junctions.
                        If COMPDATA.ScenarioMgr.Scenario(iChildScenario).ScenarioGroup(iChildGroup).GroupType = GroupType Then
                            Select Case GroupType
                                Case CGroup.grouptypeEnum.grouptypeCommonSize
                                    If COMPDATA.ScenarioMgr.Scenario(iChildScenario).ScenarioGroup(iChildGroup).IsPipeInGroup(ObjTag) Then
                                        ObjInGroup = True
                                        Exit For
                                    End If
                                Case Else
                                    If COMPDATA.ScenarioMgr.Scenario(iChildScenario).ScenarioGroup(iChildGroup).IsJctInGroup(ObjTag) Then
                                        ObjInGroup = True
                                        Exit For
                                    End If
                            End Select
                        End If
                    Next iChildGroup
                ElseIf OldGroupIndex = -2 Then
                    'from group not found
                    iChildOldGroup = 0
                Else
                    iChildOldGroup = COMPDATA.ScenarioMgr.Scenario(iChildScenario).GetScenarioGroupIndex(strOldGroupName, GroupType)
                    If iChildOldGroup > 0 Then
                        Select Case GroupType
                            Case CGroup.grouptypeEnum.grouptypeCommonSize
                                If COMPDATA.ScenarioMgr.Scenario(iChildScenario).ScenarioGroup(iChildOldGroup).IsPipeInGroup(ObjTag) Then ObjInGroup = True
                            Case Else
                                If COMPDATA.ScenarioMgr.Scenario(iChildScenario).ScenarioGroup(iChildOldGroup).IsJctInGroup(ObjTag) Then ObjInGroup = True
                        End Select
                    End If
                End If
                'if obj is currently ingroup, pipe will be added at loop end
                If OldGroupIndex = -1 And ObjInGroup Then
                    Continue For
                End If

                'if obj is not currently in group, no need to remove
                If OldGroupIndex > 0 And Not ObjInGroup Then
                    ' A child where the object has already left the old group keeps its own
                    ' grouping.
                    Continue For
                End If

                'Remove from parent group if now in same group
                If iChildOldGroup > 0 Then
                    Select Case GroupType
                        Case CGroup.grouptypeEnum.grouptypeCommonSize
                            COMPDATA.ScenarioMgr.Scenario(iChildScenario).ScenarioGroup(iChildOldGroup).RemovePipe(ObjTag, False)
                        Case Else
                            COMPDATA.ScenarioMgr.Scenario(iChildScenario).ScenarioGroup(iChildOldGroup).RemoveJct(ObjTag, False)
                    End Select
                    COMPDATA.ScenarioMgr.Scenario(iChildScenario).ScenarioGroupDataIsDirty = True

                End If

                'add obj in parent group (if child of parent group)
                If NewGroupIndex > 0 Then
                    iNewChildGroup = COMPDATA.ScenarioMgr.Scenario(iChildScenario).GetScenarioGroupIndex(strNewGroupName, GroupType)
                    Select Case GroupType
                        Case CGroup.grouptypeEnum.grouptypeCommonSize
                            COMPDATA.ScenarioMgr.Scenario(iChildScenario).ScenarioGroup(iNewChildGroup).AddPipe(ObjTag)
                        Case Else
                            COMPDATA.ScenarioMgr.Scenario(iChildScenario).ScenarioGroup(iNewChildGroup).AddJct(ObjTag)  '22-aug-08
                    End Select
                    COMPDATA.ScenarioMgr.Scenario(iChildScenario).ScenarioGroupDataIsDirty = True
                End If
            End If
        Next iChildScenario
    End Sub
    '-------------------------------------------------------------------------------
    '   OK
    '   SYNOPSIS: creates a new Costant Size Group/Max Cost Group
    '
    '   INPUT:  NewGroupName  as string
    '           NewGroupType  as CGroup.grouptypeenum
    '
    '   RETURNS TRUE if successfully created
    '--------------------------------------------------------------------------------
    Friend Function MakeCSGorMCG(ByVal NewGroupName As String, ByVal NewGroupType As CGroup.grouptypeEnum) As Boolean
        ' Each scenario group is built from the group just added, relying on AddGroup placing it
        ' at index NumGroups. Pump and CV material groups also get install and maintenance groups
        ' with the same name. The return value reflects only the first AddGroup.
        Dim status As Boolean
        Dim splitGroupType As CGroup.grouptypeEnum

        status = COMPDATA.WkspGroups.AddGroup(NewGroupName, NewGroupType, True)
        If Not status Then Return False

        'create the CSG or MCG subscenario
        COMPDATA.ScenarioMgr.ActiveScenario.CreateNewGroupStartAtThisSceanrio(COMPDATA.WkspGroups(COMPDATA.WkspGroups.NumGroups).BuildData, NewGroupName, NewGroupType, True)

        ' if this is a max cost pump or CV group, add the new maxcost group for Installation or maintenance (or both)
        Select Case NewGroupType
            Case CGroup.grouptypeEnum.grouptypeMaxCostPumpMaterial
                splitGroupType = CGroup.grouptypeEnum.grouptypeMaxCostPumpInstall
                status = COMPDATA.WkspGroups.AddGroup(NewGroupName, splitGroupType, True)
                COMPDATA.ScenarioMgr.ActiveScenario.CreateNewGroupStartAtThisSceanrio(COMPDATA.WkspGroups(COMPDATA.WkspGroups.NumGroups).BuildData, NewGroupName, splitGroupType, True)
                splitGroupType = CGroup.grouptypeEnum.grouptypeMaxCostPumpMaint
                status = COMPDATA.WkspGroups.AddGroup(NewGroupName, splitGroupType, True)
                COMPDATA.ScenarioMgr.ActiveScenario.CreateNewGroupStartAtThisSceanrio(COMPDATA.WkspGroups(COMPDATA.WkspGroups.NumGroups).BuildData, NewGroupName, splitGroupType, True)
            Case CGroup.grouptypeEnum.grouptypeMaxCostCVMaterial
                splitGroupType = CGroup.grouptypeEnum.grouptypeMaxCostCVInstall
                status = COMPDATA.WkspGroups.AddGroup(NewGroupName, splitGroupType, True)
                COMPDATA.ScenarioMgr.ActiveScenario.CreateNewGroupStartAtThisSceanrio(COMPDATA.WkspGroups(COMPDATA.WkspGroups.NumGroups).BuildData, NewGroupName, splitGroupType, True)
                splitGroupType = CGroup.grouptypeEnum.grouptypeMaxCostCVMaint
                status = COMPDATA.WkspGroups.AddGroup(NewGroupName, splitGroupType, True)
                COMPDATA.ScenarioMgr.ActiveScenario.CreateNewGroupStartAtThisSceanrio(COMPDATA.WkspGroups(COMPDATA.WkspGroups.NumGroups).BuildData, NewGroupName, splitGroupType, True)
        End Select

        'if we made it this far we have to set the savedata to TRUE
        FORMSizingPanel.SetModelSaveFlag()
        Return True

    End Function

    ''' <summary>
    ''' ObjectIndex is a pipe index for common-size groups and a junction index for every other
    ''' group type. Nothing is removed from an earlier group. The result is False when no group has
    ''' this name and type.
    ''' </summary>
    Friend Function JustAddObjToCSG(ByVal ObjectIndex As Integer, ByVal GroupName As String, ByVal GroupType As CGroup.grouptypeEnum) As Boolean
        Dim objGroupIndex As Integer
        Dim costtype As optobjCostTypeEnum
        Dim iSceGroup As Integer

        objGroupIndex = COMPDATA.WkspGroups.GetGroupNameIndex(GroupName, GroupType)
        If objGroupIndex = 0 Then
            Return False    'shouldn't ever happen
        End If

        ' costtype is set only for the pump and CV max cost group types. Any other junction group
        ' type keeps the enum's default value.
        Select Case GroupType
            Case CGroup.grouptypeEnum.grouptypeMaxCostPumpMaterial, CGroup.grouptypeEnum.grouptypeMaxCostCVMaterial
                costtype = optobjCostTypeEnum.optobjCostTypeMaterial
            Case CGroup.grouptypeEnum.grouptypeMaxCostPumpInstall, CGroup.grouptypeEnum.grouptypeMaxCostCVInstall
                costtype = optobjCostTypeEnum.optobjCostTypeInstallation
            Case CGroup.grouptypeEnum.grouptypeMaxCostPumpMaint, CGroup.grouptypeEnum.grouptypeMaxCostCVMaint
                costtype = optobjCostTypeEnum.optobjCostTypeMaintenance
        End Select

        Select Case GroupType
            Case CGroup.grouptypeEnum.grouptypeCommonSize
                COMPDATA.WkspGroups.Item(objGroupIndex).AddPipe(PipeObj(ObjectIndex).Number)

                iSceGroup = COMPDATA.ScenarioMgr.ActiveScenario.GetScenarioGroupIndex(GroupName, GroupType)
                If iSceGroup > 0 Then COMPDATA.ScenarioMgr.ActiveScenario.ScenarioGroup(iSceGroup).AddPipe(PipeObj(ObjectIndex).Number)

                ' Passing -2 makes child scenarios add the object to the same-named group without
                ' searching for an old one.
                UpdateChildScenarioGroups(CGroup.grouptypeEnum.grouptypeCommonSize, COMPDATA.objtypesEnum.objtypePipe, PipeObj(ObjectIndex).Number, -2, objGroupIndex)
            Case Else
                ' add to this group 
                If Not COMPDATA.WkspGroups.Item(objGroupIndex).IsJctInGroup(JctObj(ObjectIndex).Number) Then COMPDATA.WkspGroups(objGroupIndex).AddJct(JctObj(ObjectIndex).Number)
                iSceGroup = COMPDATA.ScenarioMgr.ActiveScenario.GetScenarioGroupIndex(GroupName, GroupType)
                If iSceGroup > 0 Then COMPDATA.ScenarioMgr.ActiveScenario.ScenarioGroup(iSceGroup).AddJct(JctObj(ObjectIndex).Number)
                JctObj(ObjectIndex).SetMaxCostGroup(costtype, GroupName)
                UpdateChildScenarioGroups(GroupType, COMPDATA.objtypesEnum.objtypeJct, JctObj(ObjectIndex).Number, -2, objGroupIndex)
        End Select

        FORMSizingPanel.SetModelSaveFlag()
        Return True

    End Function

    ''' <summary>
    ''' Info-only types are applied after objective types. A cost type found in both lists therefore
    ''' ends as report-only, and a type in neither list stays none.
    ''' </summary>
    Friend Sub UpdateMonetaryOptLevelVariables()
        Dim iOptObjCostType As Integer
        Dim iInfoOnlyCostType As optobjCostTypeEnum

        ' reset values to "not assigned" state
        OptimizationData.MaterialOptLevel = optlevelEnum.optlevelNone
        OptimizationData.InstallOptLevel = optlevelEnum.optlevelNone
        OptimizationData.EnergyOptLevel = optlevelEnum.optlevelNone
        OptimizationData.MaintOptLevel = optlevelEnum.optlevelNone

        ' ObjectiveCostType is read from index 1 up to NumObjectiveCostTypes.
        For iOptObjCostType = 1 To OptimizationData.NumObjectiveCostTypes
            If OptimizationData.ObjectiveCostType(iOptObjCostType) = optobjCostTypeEnum.optobjCostTypeMaterial Then
                OptimizationData.MaterialOptLevel = optlevelEnum.optlevelDiscrete
            ElseIf OptimizationData.ObjectiveCostType(iOptObjCostType) = optobjCostTypeEnum.optobjCostTypeInstallation Then
                OptimizationData.InstallOptLevel = optlevelEnum.optlevelDiscrete
            ElseIf OptimizationData.ObjectiveCostType(iOptObjCostType) = optobjCostTypeEnum.optobjCostTypeOperation Then
                OptimizationData.EnergyOptLevel = optlevelEnum.optlevelDiscrete
            ElseIf OptimizationData.ObjectiveCostType(iOptObjCostType) = optobjCostTypeEnum.optobjCostTypeMaintenance Then
                OptimizationData.MaintOptLevel = optlevelEnum.optlevelDiscrete
            End If
        Next
        ' InfoOnlyCostTypes must not be Nothing here, because For Each over Nothing throws
        ' NullReferenceException.
        For Each iInfoOnlyCostType In OptimizationData.InfoOnlyCostTypes
            If iInfoOnlyCostType = optobjCostTypeEnum.optobjCostTypeMaterial Then
                OptimizationData.MaterialOptLevel = optlevelEnum.optlevelCostReportOnly
            ElseIf iInfoOnlyCostType = optobjCostTypeEnum.optobjCostTypeInstallation Then
                OptimizationData.InstallOptLevel = optlevelEnum.optlevelCostReportOnly
            ElseIf iInfoOnlyCostType = optobjCostTypeEnum.optobjCostTypeOperation Then
                OptimizationData.EnergyOptLevel = optlevelEnum.optlevelCostReportOnly
            ElseIf iInfoOnlyCostType = optobjCostTypeEnum.optobjCostTypeMaintenance Then
                OptimizationData.MaintOptLevel = optlevelEnum.optlevelCostReportOnly
            End If
        Next

    End Sub

#Region "OptimizationJob structures"
    ''' <summary>
    ''' Holds one control parameter for a sizing run. The four-argument constructor leaves ParamVal
    ''' at 0, while the copy constructor copies it.
    ''' </summary>
    Friend Class OptCtrlInfo
        Friend Property ParamIndex As Integer
        Friend Property ParamType As ParamTypeEnum
        Friend Property ParamVal As Double
        Friend Property ParamName As String
        Friend Property ParamDescription As String

        Friend Sub New()

        End Sub

        Friend Sub New(ByVal ParamIndex As Integer, ByVal ParamType As ParamTypeEnum, ByVal ParamName As String, ByVal ParamDescription As String)
            Me.ParamIndex = ParamIndex
            Me.ParamType = ParamType
            Me.ParamName = ParamName
            Me.ParamDescription = ParamDescription
        End Sub
        Friend Sub New(ByVal OtherOptCtrlInfo As OptCtrlInfo)
            Me.ParamIndex = OtherOptCtrlInfo.ParamIndex
            Me.ParamType = OtherOptCtrlInfo.ParamType
            Me.ParamVal = OtherOptCtrlInfo.ParamVal
            Me.ParamName = OtherOptCtrlInfo.ParamName
            Me.ParamDescription = OtherOptCtrlInfo.ParamDescription
        End Sub
    End Class

    ''' <summary>
    ''' CostType is used from index 1 up. Initialize gives it indices 0 to 14, which leaves room for
    ''' at most 14 cost types.
    ''' </summary>
    Friend Structure CostInfoType
        Public CostLevel As Integer ' not used - requires consideration
        Public CostDataType As optobjCategoryEnum 'not used - requires consideration
        Public NumCostTypes As Integer
        Public CostType() As optobjCostTypeEnum

        Public SystemLife As Single
        Public SystemLifeUnits As String
        Public InterestRate As Single
        Public InflationRate As Single
        Public RatePerPeriod As String
        Public MaxInitialCost As Single
        Public MaxInitialCostUnits As String
        Public EnergyCostSource As Integer
        Public EnergyCostValue As Single
        Public EnergyCostUnits As String
        Public EnergyCostPerUnits As String
        Public WarnForNoPipeSubCosts As Integer
        Public UserCostUnits As String
        Friend Sub Initialize()
            ReDim Me.CostType(14)
        End Sub
        ''' <summary>
        ''' A plain assignment of this structure would share the CostType array. CopyMeFrom
        ''' reallocates it first so the copy gets its own array. NumCostTypes above 14 throws
        ''' IndexOutOfRangeException.
        ''' </summary>
        Friend Sub CopyMeFrom(ByVal OtherCostInfo As CostInfoType)
            Initialize()
            Me.CostLevel = OtherCostInfo.CostLevel
            Me.CostDataType = OtherCostInfo.CostDataType
            Me.NumCostTypes = OtherCostInfo.NumCostTypes
            For c As Integer = 1 To Me.NumCostTypes
                Me.CostType(c) = OtherCostInfo.CostType(c)
            Next
            Me.SystemLife = OtherCostInfo.SystemLife
            Me.SystemLifeUnits = OtherCostInfo.SystemLifeUnits
            Me.InterestRate = OtherCostInfo.InterestRate
            Me.InflationRate = OtherCostInfo.InflationRate
            Me.RatePerPeriod = OtherCostInfo.RatePerPeriod
            Me.MaxInitialCost = OtherCostInfo.MaxInitialCost
            Me.MaxInitialCostUnits = OtherCostInfo.MaxInitialCostUnits
            Me.EnergyCostSource = OtherCostInfo.EnergyCostSource
            Me.EnergyCostValue = OtherCostInfo.EnergyCostValue
            Me.EnergyCostUnits = OtherCostInfo.EnergyCostUnits
            Me.EnergyCostPerUnits = OtherCostInfo.EnergyCostPerUnits
            Me.WarnForNoPipeSubCosts = OtherCostInfo.WarnForNoPipeSubCosts
            Me.UserCostUnits = OtherCostInfo.UserCostUnits
        End Sub
    End Structure

    Partial Friend Structure OptimizationInfo
        Public GeneralStrategy As Integer  'not used 
        Public OptimizeLevel As Integer    ' defaults to two level - no threepoint critical
        Public Method As Integer           ' not used - superceeded by optobjMethod
        Public MinMaxFlag As Integer       'not used 
        Public ObjectiveCategory As optobjCategoryEnum 'not used 
        Public NumObjectiveCostTypes As Integer ' not used
        Public ObjectiveCostType() As optobjCostTypeEnum  'cost types included in the objective function
        Public CostSettingType As costsettingtypeEnum 'whether MCG, CSG, etc settings are to be used
        Public DependentDesignCase As Integer '0 - not using; 1 - using; 2 - infer from design requirements (not implemented)
        Public DerivativeMethod As Integer   ' not used - superceeded by optobjDeriveMethod
        Public InfoOnlyCostTypes As List(Of optobjCostTypeEnum) ' lists all cost types that have "no cost sub option" 
        'these are used to update the data that is currently in STANDARD:  the property usecsubopt: (false = no cost sub option)
        ' these aren't used to assign cost levels to pipes/Vvalves etc... just used to set the usecsubopt property of the cde object
        Public MaterialOptLevel As optlevelEnum   ' used to optimize pipes etc.  these may be duplicates of optobjCostType but are used in the UI as handy variables
        Public InstallOptLevel As optlevelEnum
        Public EnergyOptLevel As optlevelEnum
        Public MaintOptLevel As optlevelEnum

        ' optimization control data common to ALL optimization methods
        Public NumDOTCtrlData As Integer
        ''' <summary>
        ''' DOTCtrlData and GACtrlData are sized by their Num fields. PSCtrlData is keyed by
        ''' PSCtrlEnum and has no count.
        ''' </summary>
        Public DOTCtrlData() As OptCtrlInfo
        Public NumGACtrlData As Integer
        Public GACtrlData() As OptCtrlInfo
        ''' <summary>
        ''' OptimizationInfo is a structure holding references. Copying it shares the arrays, list,
        ''' dictionary and DependentDesignJctMgr with the original.
        ''' </summary>
        Public PSCtrlData As Dictionary(Of PSCtrlEnum, OptCtrlInfo)
        Public CommonSizeGroupType As comsizegroupEnum
        Public LockAfterRun As Boolean
        Public PanelLockStatus() As Boolean
        Public OptLevelIsDiscrete As Boolean   'true - three level interts, all "no friendly names" allowed
        ' true two value - only uses low/hi end of complist
        ' false three value - uses low/middle/hi end of complist & allows friendly name specs
        Public ShowOnlyCommonSizingMethods As Boolean
        Public DependentDesignJctMgr As DependentDesignJunctionManager
        Public OptIterIsFunctionCall As Boolean
        Public ObjScaleFactor As Single ' used only to scale objective function values

    End Structure


#End Region


End Module
