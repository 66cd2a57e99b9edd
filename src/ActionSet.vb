' Holds one undo or redo step as a stack of delimited action strings and replays them against the
' workspace. Callers push strings with CreateAction; each string starts with an action type number
' followed by fields separated by single-character tokens. ProcessActions walks the stack from the
' most recently pushed string down and hands each string to the matching UndoAction_ routine. That
' routine parses the fields, restores the recorded state through the pipe, junction, annotation
' and group globals, and records the opposite action through GlobalMod.UndoRedoManager so the step
' can be reversed again. The remaining functions build the menu caption for the set from its type,
' its counters and the stored strings.
#Region " Imports "

Option Explicit On 

Imports System.Windows.Forms
Imports System.Drawing
Imports System.IO.File
Imports Microsoft.VisualBasic
Imports System.Math
Imports System.Collections.Generic
Imports CodeBase.RelEnumClass
Imports CodeBase.CDiagramTic
Imports VB = Microsoft.VisualBasic

#End Region

''' <summary>
''' An instance is one entry in an undo or redo list; ListType says which, and several parsing and
''' caption paths change with it.
''' </summary>
Friend Class ActionSet

#Region " Members and properties "

    ''' <summary>
    ''' Action strings of this set, newest on top. Each starts with an actiontypeEnum number and
    ''' PARAM_SEP_TOKEN. Nothing in this class pops them, so the set keeps its contents after being
    ''' replayed or described.
    ''' </summary>
    Private Actions As New System.Collections.Generic.Stack(Of String)

    ''' <summary>
    ''' Object counts used for captions. This class only reads them, in GetActionObjectCountText and
    ''' in the more-than-six test of GetActionObjectText.
    ''' </summary>
    Friend NumJcts As Integer = 0
    Friend NumPipes As Integer = 0
    Friend NumAnnotations As Integer = 0
    ''' <summary>
    ''' Says whether this set sits on the undo or the redo list. The split-pipe and morph captions
    ''' read the stored strings at different positions for each list. A delete set is named from its
    ''' clip text only on the undo list, and a zero segment count re-adds RubberbandLoc segments
    ''' only on the undo list.
    ''' </summary>
    Friend ListType As UndoRedoMgr.actionListEnum = UndoRedoMgr.actionListEnum.actionListUndo
    ''' <summary>
    ''' The set's kind. It picks the archetype and the caption, and most UndoAction_ routines pass
    ''' it on when recording the opposite action; label movement, reverse flow and lock object pass
    ''' fixed types instead.
    ''' </summary>
    Friend ActionSetType As UndoRedoMgr.ActionSetTypeEnum = UndoRedoMgr.ActionSetTypeEnum.actionSetUndefined

    ''' <summary>
    ''' Field separators. Each split uses CType(..., Char), which takes the first character, so each
    ''' token must stay one character and must never occur inside a field value. PARAM_SEP_TOKEN
    ''' splits the top-level fields, POINTSET_SEP_TOKEN splits a pipe's point pairs, POINT_SEP_TOKEN
    ''' splits a pair into new and old point, and COMPONENT_SEP_TOKEN splits x from y or the parts
    ''' of a renumber or lock entry.
    ''' </summary>
    Private PARAM_SEP_TOKEN As String = "║"
    Private COMPONENT_SEP_TOKEN As String = "┴"
    Private POINT_SEP_TOKEN As String = "╫"
    Private POINTSET_SEP_TOKEN As String = "│"

    ''' <summary>
    ''' Caption words are fetched from the language table once per instance, when its fields are
    ''' initialized; the lowercase forms go into counted phrases such as 2 pipe(s).
    ''' </summary>
    Private PIPE_LOWERCASE As String = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "pipe", "", "", "", "")
    Private JCT_LOWERCASE As String = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "junction", "", "", "", "")
    Private ANNOTATION_LOWERCASE As String = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "annotation", "", "", "", "")
    Private LABEL_LOWERCASE As String = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "label", "", "", "", "")
    Private AND_LOWERCASE As String = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "and", "", "", "", "")

    ''' <summary>
    ''' Capitalized forms go before an object number, as in a caption that names a single pipe or
    ''' junction.
    ''' </summary>
    Private PIPE_UPPERCASE As String = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Pipe", "", "", "", "")
    Private JCT_UPPERCASE As String = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Junction", "", "", "", "")
    Private ANNOTATION_UPPERCASE As String = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Annotation", "", "", "", "")
    Private LABEL_UPPERCASE As String = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Label", "", "", "", "")

#End Region


#Region " Creation and destruction "


#End Region

#Region " Processing actions "

    ''' <summary>
    ''' Pushes one action string. Because the stack is enumerated top first, strings pushed later
    ''' are replayed and described before earlier ones.
    ''' </summary>
    Friend Function CreateAction(ActionString As String) As Boolean
        Actions.Push(ActionString)
    End Function
    Friend Function NumActions() As Integer
        NumActions = Actions.Count

    End Function
    ''' <summary>
    ''' Groups set types for the undo manager: common size group and sizing option sets count as
    ''' sizing changes, and every other type, including undefined, counts as a workspace change.
    ''' </summary>
    Friend Function ActionSetArchetype() As UndoRedoMgr.actionListArchetypeEnum
        Select Case ActionSetType
            Case UndoRedoMgr.ActionSetTypeEnum.actionSetCSGSetting,
                     UndoRedoMgr.ActionSetTypeEnum.actionSetSizeOptions
                Return UndoRedoMgr.actionListArchetypeEnum.listArchetypeSizing

            Case Else
                Return UndoRedoMgr.actionListArchetypeEnum.listArchetypeWorkspace

        End Select
    End Function

    ':::::::::::::::::::::::::::::::::
    Friend Function ProcessActions() As Integer
        ' Ends up holding the SizeCostType returned by the last CSG or size-options string
        ' handled, which is the earliest pushed of those. It stays 0 when the set has none, since
        ' the other routines are Subs.
        Dim RetInt As Integer

        ' Enumerating a Stack runs from the most recently pushed string to the first, so the
        ' recorded steps are replayed in reverse of the order they were pushed. Each routine
        ' records its own opposite action while this loop runs.
        For Each Action As String In Actions
            ' ActionType reads the number before the first PARAM_SEP_TOKEN; a type with no Case
            ' here is passed over without effect.
            Select Case ActionType(Action)

                Case UndoRedoMgr.actiontypeEnum.actiontypeCSGSetting
                    RetInt = UndoAction_CSGSetting(Action)

                Case UndoRedoMgr.actiontypeEnum.actiontypeSizeOptions
                    RetInt = UndoAction_SizeOptions(Action)

                Case UndoRedoMgr.actiontypeEnum.actiontypeWkspcMovement
                    UndoAction_WkspObjMoved(Action)

                Case UndoRedoMgr.actiontypeEnum.actiontypeWkspcAdd
                    UndoAction_WorkspaceAdd(Action)

                Case UndoRedoMgr.actiontypeEnum.actiontypeWkspcDelete
                    UndoAction_WorkspaceDelete(Action)

                Case UndoRedoMgr.actiontypeEnum.actiontypePipeSegmentsChanged
                    UndoAction_PipeSegmentsChanged(Action)

                Case UndoRedoMgr.actiontypeEnum.actiontypeRotateIcon
                    UndoAction_RotateIcons(Action)

                Case UndoRedoMgr.actiontypeEnum.actiontypeRenumber
                    UndoAction_Renumber(Action)

                Case UndoRedoMgr.actiontypeEnum.actiontypeReverseFlow
                    UndoAction_ReverseFlow(Action)

                Case UndoRedoMgr.actiontypeEnum.actiontypeLockObject
                    UndoAction_LockObject(Action)

            End Select
        Next Action

        Return RetInt
    End Function

#Region " Process specific actions "

    ':::::::::::::::::::::::::::::::::
    Friend Function UndoAction_CSGSetting(ByVal RefString As String) As Integer

        ' Fields: 1 is the sizecostTypeEnum, 2 the object tag, 3 the grouptypeEnum, 4 the name of
        ' the group to restore (From) and 5 the name of the group being left (To). The literal
        ' **-1** stands for no group and maps to index -1.
        Dim SplitString() As String = RefString.Split(CType(PARAM_SEP_TOKEN, Char))
        Dim SizeCostType As SizingCostAssignmentsUC.sizecostTypeEnum = CType(SplitString(1), SizingCostAssignmentsUC.sizecostTypeEnum)
        Dim ObjTag As Integer = CInt(SplitString(2))
        Dim GroupType As CGroup.grouptypeEnum = CType(SplitString(3), CGroup.grouptypeEnum)
        Dim FromGroupName As String = SplitString(4)
        Dim ToGroupName As String = SplitString(5)
        Dim FromGroupIndex As Integer
        Dim ToGroupIndex As Integer
        Dim PipeIndex As Integer
        Dim JctIndex As Integer
        Dim JctMaxCostGroup As GlobalMod.optobjCostTypeEnum

        Select Case SizeCostType
            Case SizingCostAssignmentsUC.sizecostTypeEnum.sizecostPipes

                '..Save for redo
                If FromGroupName = "**-1**" Then
                    FromGroupIndex = -1
                Else
                    ' Pipes are always looked up among common size groups, whatever field 3 holds;
                    ' AddFluidComma is applied to the stored name before each lookup.
                    FromGroupIndex = WkspGroups.GetGroupNameIndex(AddFluidComma(FromGroupName, True), CGroup.grouptypeEnum.grouptypeCommonSize)
                End If
                If ToGroupName = "**-1**" Then
                    ToGroupIndex = -1
                Else
                    ToGroupIndex = WkspGroups.GetGroupNameIndex(AddFluidComma(ToGroupName, True), CGroup.grouptypeEnum.grouptypeCommonSize)
                End If

                ' Index -1 means no group and positive values are real groups. If either lookup
                ' gave 0, the object is left as it is, though the opposite action is still
                ' recorded below.
                If FromGroupIndex <> 0 And ToGroupIndex <> 0 Then

                    ' The tag is turned into the current array index; the group calls below work
                    ' with the pipe's Number instead.
                    PipeIndex = PipeIndexFromTag(ObjTag)

                    '..Remove from old group and add to new, if any
                    If ToGroupIndex > 0 Then
                        ' Taking the pipe out of the To group and putting it into the From group
                        ' reverses the original move, and either step is skipped when its side is
                        ' -1. Example: From -1 and To 4 removes the pipe from group 4 and adds it
                        ' nowhere.
                        WkspGroups(ToGroupIndex).RemovePipe(PipeObj(PipeIndex).Number, False)
                    End If
                    If FromGroupIndex > 0 Then
                        WkspGroups(FromGroupIndex).AddPipe(PipeObj(PipeIndex).Number)
                    End If

                    ' Passes the group being left before the group being joined, the same order
                    ' the size-options path uses when it passes -1 as the group left.
                    ResetLinksFromCustomSizeGroups(True, PipeIndex, ToGroupIndex, FromGroupIndex, False)

                    ' Mirrors the same move into child scenario groups, again with the group left
                    ' first.
                    UpdateChildScenarioGroups(CGroup.grouptypeEnum.grouptypeCommonSize, objtypesEnum.objtypePipe, PipeObj(PipeIndex).Number, ToGroupIndex, FromGroupIndex)

                End If

            ' Pumps and control valves are junctions; their groups are looked up with the group
            ' type from field 3 instead of the common size type.
            Case SizingCostAssignmentsUC.sizecostTypeEnum.sizecostPumps,
                        SizingCostAssignmentsUC.sizecostTypeEnum.sizecostCVs

                '..Save for redo
                If FromGroupName = "**-1**" Then
                    FromGroupIndex = -1
                Else
                    FromGroupIndex = WkspGroups.GetGroupNameIndex(AddFluidComma(FromGroupName, True), GroupType)
                End If
                If ToGroupName = "**-1**" Then
                    ToGroupIndex = -1
                Else
                    ToGroupIndex = WkspGroups.GetGroupNameIndex(AddFluidComma(ToGroupName, True), GroupType)
                End If

                If FromGroupIndex <> 0 And ToGroupIndex <> 0 Then

                    JctIndex = JctIndexFromTag(ObjTag)

                    '..Remove from old group and add to new, if any
                    If ToGroupIndex > 0 Then
                        ' Same remove-then-add order as the pipe case, applied to the junction's
                        ' Number.
                        WkspGroups(ToGroupIndex).RemoveJct(JctObj(JctIndex).Number, False)
                    End If
                    If FromGroupIndex > 0 Then
                        WkspGroups(FromGroupIndex).AddJct(JctObj(JctIndex).Number)
                    End If

                    ' Maps the max-cost group type to the junction's cost slot: material,
                    ' installation or maintenance, for pumps and control valves alike. Any other
                    ' group type leaves JctMaxCostGroup at its default value.
                    Select Case GroupType
                        Case CGroup.grouptypeEnum.grouptypeMaxCostPumpMaterial,
                                    CGroup.grouptypeEnum.grouptypeMaxCostCVMaterial
                            JctMaxCostGroup = optobjCostTypeEnum.optobjCostTypeMaterial
                        Case CGroup.grouptypeEnum.grouptypeMaxCostPumpInstall,
                                    CGroup.grouptypeEnum.grouptypeMaxCostCVInstall
                            JctMaxCostGroup = optobjCostTypeEnum.optobjCostTypeInstallation
                        Case CGroup.grouptypeEnum.grouptypeMaxCostPumpMaint,
                                    CGroup.grouptypeEnum.grouptypeMaxCostCVMaint
                            JctMaxCostGroup = optobjCostTypeEnum.optobjCostTypeMaintenance
                    End Select

                    ' The junction keeps the restored group's name in that cost slot, or the text
                    ' None when it was restored to no group.
                    If FromGroupIndex > 0 Then
                        JctObj(JctIndex).SetMaxCostGroup(JctMaxCostGroup, WkspGroups(FromGroupIndex).GroupName)
                    Else
                        JctObj(JctIndex).SetMaxCostGroup(JctMaxCostGroup, "None")
                    End If

                    UpdateChildScenarioGroups(GroupType, objtypesEnum.objtypeJct, JctObj(JctIndex).Number,
                                                    ToGroupIndex, FromGroupIndex)
                End If

        End Select


        ' Passes ToGroupIndex ahead of FromGroupIndex, the reverse of the From, To order in which
        ' this routine reads them. This runs for every string, including ones skipped by the
        ' zero-index test.
        GlobalMod.UndoRedoManager.AddAction_CSGMCGSetting(SizeCostType, ObjTag, GroupType, ToGroupIndex, FromGroupIndex, Me.ActionSetType)

        ' Returned as an Integer so that ProcessActions can hand it back to its caller.
        Return SizeCostType
    End Function
    ':::::::::::::::::::::::::::::::::
    Friend Function UndoAction_SizeOptions(ByVal RefString As String) As Integer

        ' Fields: 1 is the sizecostTypeEnum, 2 the object tag, 3 the option applied now, 4 the
        ' flag shown in the caption, and 5 a common size group name or the literal !!NOCHANGE!! or
        ' **-1**.
        Dim SplitString() As String = RefString.Split(CType(PARAM_SEP_TOKEN, Char))
        Dim SizeCostType As SizingCostAssignmentsUC.sizecostTypeEnum = CType(SplitString(1), SizingCostAssignmentsUC.sizecostTypeEnum)
        Dim ObjTag As Integer = CInt(SplitString(2))
        Dim OptOption As Integer = CInt(SplitString(3))
        Dim OptFlag As Integer = CInt(SplitString(4))
        Dim GroupName As String = SplitString(5)
        Dim Index As Integer

        Select Case SizeCostType
            Case SizingCostAssignmentsUC.sizecostTypeEnum.sizecostPipes
                Index = PipeIndexFromTag(ObjTag)
                ' Only a positive index is acted on; otherwise nothing changes, yet the opposite
                ' action is still recorded.
                If Index > 0 Then
                    ' Options 1 and 2 both switch the pipe to automatic sizing. They differ only
                    ' in ZeroCostIfOptIsInitial, which option 2 sets to -1 and option 1 clears to
                    ' 0.
                    If OptOption = 1 Or OptOption = 2 Then
                        PipeObj(Index).OptimizeFlag = CType(GlobalMod.optlevelEnum.optlevelAutoSize, Byte)
                        If OptOption = 2 Then
                            PipeObj(Index).ZeroCostIfOptIsInitial = -1
                        Else
                            PipeObj(Index).ZeroCostIfOptIsInitial = 0
                        End If

                        ' Only a real group name triggers a group change; !!NOCHANGE!! and **-1**
                        ' leave membership as it is. The name is rewritten by AddFluidComma here,
                        ' and that rewritten name is what gets recorded below.
                        If GroupName <> "!!NOCHANGE!!" And GroupName <> "**-1**" Then
                            '..Change was made to common size group
                            GroupName = AddFluidComma(GroupName, True)
                            Dim GroupIndex As Integer = WkspGroups.GetGroupNameIndex(GroupName, CGroup.grouptypeEnum.grouptypeCommonSize)
                            ' A name that is not found gives no AddPipe call, yet the link reset
                            ' and the child update below still run with that index.
                            If GroupIndex > 0 Then
                                WkspGroups(GroupIndex).AddPipe(PipeObj(Index).Number)
                            End If
                            ' The group left is passed as -1 here and as -2 to
                            ' UpdateChildScenarioGroups, whereas the CSG path passes a real index
                            ' or -1 to both.
                            ResetLinksFromCustomSizeGroups(True, Index, -1, GroupIndex, False)

                            UpdateChildScenarioGroups(CGroup.grouptypeEnum.grouptypeCommonSize, objtypesEnum.objtypePipe, PipeObj(Index).Number,
                                                            -2, GroupIndex)
                        End If

                    ElseIf OptOption = 3 Then
                        ' Option 3 keeps the pipe in cost reports without sizing. It and every
                        ' other option value share the same reset of PipeSizeRangeName and
                        ' LinkData.
                        With PipeObj(Index)
                            .OptimizeFlag = CType(GlobalMod.optlevelEnum.optlevelCostReportOnly, Byte)
                            .PipeSizeRangeName = "None"
                            .LinkData = 0
                        End With
                    Else
                        With PipeObj(Index)
                            .OptimizeFlag = CType(GlobalMod.optlevelEnum.optlevelNone, Byte)
                            .PipeSizeRangeName = "None"
                            .LinkData = 0
                        End With
                    End If
                End If

            Case Else
                ' Every non-pipe cost type lands here as a junction. Junctions have no option 2: 1
                ' puts cost in the objective, 3 is report only, and any other value, 2 included,
                ' gives optlevelNone.
                Index = JctIndexFromTag(ObjTag)
                If Index > 0 Then
                    If OptOption = 1 Then
                        JctObj(Index).SpecificJunctionType.OptimizeFlag = GlobalMod.optlevelEnum.optlevelCostInObjective
                    ElseIf OptOption = 3 Then
                        JctObj(Index).SpecificJunctionType.OptimizeFlag = GlobalMod.optlevelEnum.optlevelCostReportOnly
                    Else
                        JctObj(Index).SpecificJunctionType.OptimizeFlag = GlobalMod.optlevelEnum.optlevelNone
                    End If
                End If

        End Select

        ' OptFlag and OptOption are passed in the reverse order from how they were read out of
        ' fields 3 and 4, along with GroupName as possibly rewritten above.
        GlobalMod.UndoRedoManager.AddAction_SizeOptions(SizeCostType, ObjTag, OptFlag, OptOption, GroupName, Me.ActionSetType)

        Return SizeCostType
    End Function
    ':::::::::::::::::::::::::::::::::
    Friend Sub UndoAction_WkspObjMoved(ByVal RefString As String)

        ' Field 1 is the object type and field 2 its tag, except for labels, where field 2 is the
        ' type of the label's owner; the remaining fields depend on the type.
        Dim SplitString() As String = RefString.Split(CType(PARAM_SEP_TOKEN, Char))
        Dim ObjType As UndoRedoMgr.actionObjTypeEnum = CType(SplitString(1), UndoRedoMgr.actionObjTypeEnum)
        Dim ObjTag As Integer = CInt(SplitString(2))
        Dim NewLocList As New List(Of PointF)
        Dim OldLocList As New List(Of PointF)

        Select Case ObjType
            Case UndoRedoMgr.actionObjTypeEnum.actionObjTypePipe

                ' Field 3 holds one new╫old pair per pipe point, with pairs joined by │ and
                ' coordinates by ┴. Example: 10┴20╫30┴40│50┴60╫70┴80 gives new points
                ' (10,20),(50,60) and old points (30,40),(70,80).
                Dim PointSetSplitString() As String = SplitString(3).Split(CType(POINTSET_SEP_TOKEN, Char))

                '..Build two lists of points
                For SplitIndex As Integer = 0 To PointSetSplitString.Length - 1
                    Dim PointSplitString() As String = PointSetSplitString(SplitIndex).Split(CType(POINT_SEP_TOKEN, Char))
                    NewLocList.Add(New PointF(CSng(PointSplitString(0).Split(CType(COMPONENT_SEP_TOKEN, Char))(0)),
                                                                        CSng(PointSplitString(0).Split(CType(COMPONENT_SEP_TOKEN, Char))(1))))
                    OldLocList.Add(New PointF(CSng(PointSplitString(1).Split(CType(COMPONENT_SEP_TOKEN, Char))(0)),
                                                                        CSng(PointSplitString(1).Split(CType(COMPONENT_SEP_TOKEN, Char))(1))))
                Next SplitIndex

                Dim PipeIndex As Integer = PipeIndexFromTag(ObjTag)

                ' Only a pipe that is still present is moved; the opposite record below is added
                ' either way.
                If PipeIndex > 0 Then
                    '..Update pipe locations
                    For Point As Integer = 0 To ((CType(PipeObj(PipeIndex).GoPipe.RealLink, Northwoods.Go.GoStroke)).
                                                                            PointsCount - 1)
                        ' Stroke points past the end of the stored list keep their current
                        ' position, and stored points past the stroke's end are not applied.
                        If Point <= NewLocList.Count - 1 Then
                            CType(PipeObj(PipeIndex).GoPipe.RealLink, Northwoods.Go.GoStroke).SetPoint(Point,
                                                                                                NewLocList.Item(Point))
                        End If
                    Next Point
                    ' After the points change, a selected pipe goes through
                    ' SelectedObjs.PipeBeginMove, and PipeChangeEffect runs for the pipe whether
                    ' it is selected or not.
                    If PipeObj(PipeIndex).Selected Then
                        SelectedObjs.PipeBeginMove(PipeIndex)
                    End If
                    PipeChangeEffect(PipeIndex, False)
                End If

                'Add undo for objects acting oppositely
                Dim PointLocationList As New List(Of Tuple(Of PointF, PointF))
                For LocIndex As Integer = 0 To NewLocList.Count - 1
                    ' Pairs are stored old first and new second, the reverse of how field 3 lists
                    ' them.
                    PointLocationList.Add(Tuple.Create(OldLocList(LocIndex), NewLocList(LocIndex)))
                Next LocIndex
                GlobalMod.UndoRedoManager.AddAction_PipeMovement(ObjTag, PointLocationList, Me.ActionSetType)

            Case UndoRedoMgr.actionObjTypeEnum.actionObjTypeJct

                ' A junction's field 3 is its new location and field 4 its old one, each written
                ' as x┴y.
                NewLocList.Add(New PointF(CSng(SplitString(3).Split(CType(COMPONENT_SEP_TOKEN, Char))(0)),
                                                            CSng(SplitString(3).Split(CType(COMPONENT_SEP_TOKEN, Char))(1))))
                OldLocList.Add(New PointF(CSng(SplitString(4).Split(CType(COMPONENT_SEP_TOKEN, Char))(0)),
                                                            CSng(SplitString(4).Split(CType(COMPONENT_SEP_TOKEN, Char))(1))))

                Dim JctIndex As Integer = JctIndexFromTag(ObjTag)
                ' As with pipes, only a junction that is still present is moved and passed to
                ' JctChangeEffect, while the opposite movement is recorded in every case.
                If JctIndex > 0 Then
                    '..Update junction location
                    JctObj(JctIndex).GoJunction.Location = NewLocList.Item(0)
                    If JctObj(JctIndex).Selected Then
                        SelectedObjs.JctBeginMove(JctIndex)
                    End If
                    JctChangeEffect(JctIndex, False)

                End If

                'Add undo for objects acting oppositely
                GlobalMod.UndoRedoManager.AddAction_JunctionMovement(ObjTag, OldLocList.Item(0), NewLocList.Item(0),
                                                                                        Me.ActionSetType)


            Case UndoRedoMgr.actionObjTypeEnum.actionObjTypeAnnotation

                ' Annotations also carry a size: field 5 is the new size and field 6 the old one,
                ' each written as width┴height, beside the locations in fields 3 and 4.
                NewLocList.Add(New PointF(CSng(SplitString(3).Split(CType(COMPONENT_SEP_TOKEN, Char))(0)),
                                                            CSng(SplitString(3).Split(CType(COMPONENT_SEP_TOKEN, Char))(1))))
                OldLocList.Add(New PointF(CSng(SplitString(4).Split(CType(COMPONENT_SEP_TOKEN, Char))(0)),
                                                            CSng(SplitString(4).Split(CType(COMPONENT_SEP_TOKEN, Char))(1))))

                Dim NewSize As New SizeF(CSng(SplitString(5).Split(CType(COMPONENT_SEP_TOKEN, Char))(0)),
                                                            CSng(SplitString(5).Split(CType(COMPONENT_SEP_TOKEN, Char))(1)))
                Dim OldSize As New SizeF(CSng(SplitString(6).Split(CType(COMPONENT_SEP_TOKEN, Char))(0)),
                                                            CSng(SplitString(6).Split(CType(COMPONENT_SEP_TOKEN, Char))(1)))

                ' The tag is used directly as the AnnotationMgr index rather than looked up. A tag
                ' above NumAnnotations leaves the annotation untouched, but the opposite move is
                ' still recorded.
                If AnnotationMgr.NumAnnotations >= ObjTag Then

                    '..Update annotation location
                    AnnotationMgr(ObjTag).GoAnnotation.Location = NewLocList.Item(0)
                    ' The size is restored together with the location, so this one string covers
                    ' both a move and a resize.
                    AnnotationMgr(ObjTag).GoAnnotation.Size = New SizeF(NewSize)
                    If AnnotationMgr(ObjTag).Selected Then
                        SelectedObjs.AnnotationBeginMove(ObjTag)
                    End If

                End If

                'Add undo for objects acting oppositely
                GlobalMod.UndoRedoManager.AddAction_AnnotationMovement(ObjTag, OldLocList.Item(0), NewLocList.Item(0),
                                                                                        OldSize, NewSize, Me.ActionSetType)

            Case UndoRedoMgr.actionObjTypeEnum.actionObjTypeLabel

                ' Label strings shift one field along: field 2 is the owner's object type, field 3
                ' the owner's tag, and fields 4 and 5 the new and old label locations.
                Dim LabelObjType As UndoRedoMgr.actionObjTypeEnum = CType(SplitString(2), UndoRedoMgr.actionObjTypeEnum)
                Dim LabelObjTag As Integer = CInt(SplitString(3))

                NewLocList.Add(New PointF(CSng(SplitString(4).Split(CType(COMPONENT_SEP_TOKEN, Char))(0)),
                                                            CSng(SplitString(4).Split(CType(COMPONENT_SEP_TOKEN, Char))(1))))
                OldLocList.Add(New PointF(CSng(SplitString(5).Split(CType(COMPONENT_SEP_TOKEN, Char))(0)),
                                                            CSng(SplitString(5).Split(CType(COMPONENT_SEP_TOKEN, Char))(1))))


                Dim Index As Integer
                Dim DiagramLabel As AFTDiagramLabel = Nothing
                ' Any owner type other than pipe is treated as a junction. If the owner is gone,
                ' DiagramLabel stays Nothing and no label is moved.
                If LabelObjType = UndoRedoMgr.actionObjTypeEnum.actionObjTypePipe Then
                    Index = PipeIndexFromTag(LabelObjTag)
                    If Index > 0 Then
                        DiagramLabel = PipeObj(Index).GoPipe.AFTLabel
                    End If
                Else
                    Index = JctIndexFromTag(LabelObjTag)
                    If Index > 0 Then
                        DiagramLabel = JctObj(Index).GoJunction.AFTLabel
                    End If
                End If

                ' The opposite record is always tagged as a workspace movement set, whatever this
                ' set's own type is.
                If DiagramLabel IsNot Nothing Then
                    '..Update label location
                    DiagramLabel.Location = NewLocList.Item(0)

                End If

                'Add undo for objects acting oppositely
                GlobalMod.UndoRedoManager.AddAction_LabelMovement(LabelObjType, LabelObjTag, OldLocList.Item(0), NewLocList.Item(0),
                                                                                                            UndoRedoMgr.ActionSetTypeEnum.actionSetWkspcMovement)
        End Select

    End Sub
    ':::::::::::::::::::::::::::::::::
    Friend Sub UndoAction_WorkspaceAdd(ByVal RefString As String)
        ' A workspace-add string is reversed by deleting its object: the object becomes the only
        ' selection, and WorkspaceDelete removes it under this set's type. Object types other than
        ' pipe, junction and annotation do nothing.
        Dim SplitString() As String = RefString.Split(CType(PARAM_SEP_TOKEN, Char))
        Dim ObjType As UndoRedoMgr.actionObjTypeEnum = CType(SplitString(1), UndoRedoMgr.actionObjTypeEnum)
        Dim ObjTag As Integer = CInt(SplitString(2))

        Select Case ObjType
            Case UndoRedoMgr.actionObjTypeEnum.actionObjTypePipe

                SelectedObjs.ClearAllSelections()
                SelectedObjs.AddSelectedPipe(PipeIndexFromTag(ObjTag))
                WorkspaceDelete(False, True, Me.ActionSetType, False)

            Case UndoRedoMgr.actionObjTypeEnum.actionObjTypeJct

                SelectedObjs.ClearAllSelections()
                SelectedObjs.AddSelectedJct(JctIndexFromTag(ObjTag))
                WorkspaceDelete(False, True, Me.ActionSetType, False)

            Case UndoRedoMgr.actionObjTypeEnum.actionObjTypeAnnotation

                SelectedObjs.ClearAllSelections()
                ' Annotations are selected by tag directly, with no index lookup.
                SelectedObjs.AddSelectedAnnotation(ObjTag)
                WorkspaceDelete(False, True, Me.ActionSetType, False)

        End Select
    End Sub
    ':::::::::::::::::::::::::::::::::
    Friend Sub UndoAction_WorkspaceDelete(ByVal RefString As String)
        ' Field 1 is the clip text of the deleted objects, and ProcessClipStr pastes it back into
        ' the diagram workspace with no offset, under this set's type. Because the text is taken
        ' from a PARAM_SEP_TOKEN split, it must not contain that token.
        Dim SplitString() As String = RefString.Split(CType(PARAM_SEP_TOKEN, Char))
        Dim ObjTag As Integer

        SelectedObjs.ClearAllSelections()

        ProcessClipStr(SplitString(1), ObjTag, FORMWorkspace.DiagramWS, ProcessClipStrOffsetEnum.none, True, Me.ActionSetType)

        If ObjTag = -1 Then

        End If

    End Sub
    ':::::::::::::::::::::::::::::::::
    Friend Sub UndoAction_PipeSegmentsChanged(ByVal RefString As String)
        ' Fields: 1 is the pipe tag, 2 the number of segments changed, 3 the SegmentCornerEnum and
        ' 4 RubberbandLoc.
        Dim SplitString() As String = RefString.Split(CType(PARAM_SEP_TOKEN, Char))
        Dim PipeObjTag As Integer = CInt(SplitString(1))
        Dim NumberOfSegments As Integer = CInt(SplitString(2))
        Dim SegmentCornerLoc As SegmentCornerEnum = CType(SplitString(3), SegmentCornerEnum)
        Dim RubberbandLoc As Integer = CInt(SplitString(4))
        Dim NumberOfSegmentsToAdd As Integer = 0

        '..Select and segment
        SelectedObjs.ClearAllSelections()
        ' SegmentPipes works on the selection, so the pipe is made the only selected object first,
        ' and the selection is cleared again afterwards.
        SelectedObjs.AddSelectedPipe(PipeIndexFromTag(PipeObjTag))
        Select Case NumberOfSegments
            Case 0
                ' A count of 0 adds RubberbandLoc segments when replayed from the undo list and 0
                ' segments when replayed from the redo list.
                NumberOfSegmentsToAdd = If(Me.ListType = UndoRedoMgr.actionListEnum.actionListUndo,
                                                                                        RubberbandLoc, 0)
                SegmentPipes(NumberOfSegmentsToAdd, FORMWorkspace.DiagramWS, SegmentCornerLoc, True,
                                        UndoRedoMgr.ActionSetTypeEnum.actionSetPipeAddVertex)

            Case Else
                ' Any other count is applied negated, and the record below stores the negated
                ' count too, so the sign flips on each replay. Example: 2 is replayed as
                ' SegmentPipes(-2) and recorded as -2; replaying that gives SegmentPipes(2) and
                ' records 2.
                NumberOfSegmentsToAdd = -NumberOfSegments
                SegmentPipes(NumberOfSegmentsToAdd, FORMWorkspace.DiagramWS, SegmentCornerLoc, True,
                                        UndoRedoMgr.ActionSetTypeEnum.actionSetPipeAddVertex)
        End Select
        SelectedObjs.ClearAllSelections()
        ' The segment calls above always pass actionSetPipeAddVertex, while this record carries
        ' the set's own type.
        GlobalMod.UndoRedoManager.AddAction_PipeSegmentsChanged(PipeObjTag, -NumberOfSegments, SegmentCornerLoc,
                                                                                            RubberbandLoc, Me.ActionSetType, True)
    End Sub
    ':::::::::::::::::::::::::::::::::
    Friend Sub UndoAction_RotateIcons(ByVal RefString As String)
        ' Field 1 is the direction the icons were last rotated; the opposite step records the
        ' direction rotated here, under this set's type. Fields 2 and up are junction tags.
        Dim SplitString() As String = RefString.Split(CType(PARAM_SEP_TOKEN, Char))
        Dim RotateDirection As UndoRedoMgr.actionRotateIconDirectionEnum = CType(SplitString(1), UndoRedoMgr.actionRotateIconDirectionEnum)

        '..Select items
        SelectedObjs.ClearAllSelections()
        ' Tags from field 2 onward select their junctions. A tag with no current junction is
        ' passed over, so it also drops out of the recorded tag list.
        For Index As Integer = 2 To SplitString.Length - 1
            Dim JctObjIndex As Integer = JctIndexFromTag(CInt(SplitString(Index)))
            If JctObjIndex > 0 Then
                SelectedObjs.AddSelectedJct(JctObjIndex)
            End If
        Next Index

        '..Rotate selection and add undo action
        If RotateDirection = UndoRedoMgr.actionRotateIconDirectionEnum.actionRotateIconLeft Then
            ' Rotating the other way reverses the last rotation.
            FORMMDI.MNU_ArrangeRotateRight(True)
            ' The recorded tags are read from the selection after the rotation, so they are only
            ' the junctions that were found.
            GlobalMod.UndoRedoManager.AddAction_RotateIcons(UndoRedoMgr.actionRotateIconDirectionEnum.actionRotateIconRight,
                                                                                    SelectedObjs.GetSelectedJctTags, Me.ActionSetType)
        Else
            FORMMDI.MNU_ArrangeRotateLeft(True)
            GlobalMod.UndoRedoManager.AddAction_RotateIcons(UndoRedoMgr.actionRotateIconDirectionEnum.actionRotateIconLeft,
                                                                                    SelectedObjs.GetSelectedJctTags, Me.ActionSetType)
        End If

    End Sub
    ':::::::::::::::::::::::::::::::::
    Friend Sub UndoAction_Renumber(ByVal RefString As String)
        ' Fields 1 onward each hold type┴number┴tag: the object type, the number to give the
        ' object and its tag.
        Dim SplitString() As String = RefString.Split(CType(PARAM_SEP_TOKEN, Char))
        Dim PriorNumbers As New List(Of Tuple(Of UndoRedoMgr.actionObjTypeEnum, Integer, Integer))
        Dim SplitActionString() As String

        ' RenumberFlag stays True while the numbers are written and is cleared before the opposite
        ' action is recorded.
        GlobalMod.RenumberFlag = True

        ' Entries are applied from the last field back to the first, and PriorNumbers is built in
        ' that same reversed order.
        For ActionIndex As Integer = SplitString.Length - 1 To 1 Step -1
            SplitActionString = SplitString(ActionIndex).Split(CType(COMPONENT_SEP_TOKEN, Char))
            ' Part 0 is compared as a number with the pipe type; any other value is handled as a
            ' junction.
            If CDbl(SplitActionString(0)) = UndoRedoMgr.actionObjTypeEnum.actionObjTypePipe Then
                ' Each tuple holds the object type, its tag and the number applied here, whether
                ' or not the object is found.
                PriorNumbers.Add(Tuple.Create(UndoRedoMgr.actionObjTypeEnum.actionObjTypePipe,
                                                                                        CInt(SplitActionString(2)),
                                                                                        CInt(SplitActionString(1))))
                Dim PipeIndex As Integer = PipeIndexFromTag(CInt(SplitActionString(2)))
                If PipeIndex > 0 Then
                    PipeObj(PipeIndex).Number = CInt(SplitActionString(1))
                End If
            Else
                PriorNumbers.Add(Tuple.Create(UndoRedoMgr.actionObjTypeEnum.actionObjTypeJct,
                                                                                    CInt(SplitActionString(2)),
                                                                                    CInt(SplitActionString(1))))
                Dim JctIndex As Integer = JctIndexFromTag(CInt(SplitActionString(2)))
                If JctIndex > 0 Then
                    JctObj(JctIndex).Number = CInt(SplitActionString(1))
                End If
            End If
        Next ActionIndex
        GlobalMod.RenumberFlag = False
        GlobalMod.UndoRedoManager.AddAction_Renumber(PriorNumbers, Me.ActionSetType)
    End Sub
    ':::::::::::::::::::::::::::::::::
    Friend Sub UndoAction_ReverseFlow(ByVal RefString As String)
        ' Fields 1 onward are pipe tags. The opposite record is the same tag list, tagged as a
        ' reverse-flow set, since reversing the same pipes again undoes the reversal.
        Dim OriginalFromToList As New List(Of Integer)
        Dim SplitString() As String = RefString.Split(CType(PARAM_SEP_TOKEN, Char))

        SelectedObjs.ClearAllSelections()
        For Index As Integer = 1 To SplitString.Length - 1
            ' Every tag is added to OriginalFromToList, whether or not a pipe was found for it.
            SelectedObjs.AddSelectedPipe(PipeIndexFromTag(CInt(SplitString(Index))))
            OriginalFromToList.Add(CInt(SplitString(Index)))
        Next Index
        ' ReverseFlow acts on the pipes just selected.
        ReverseFlow(True)
        GlobalMod.UndoRedoManager.AddAction_ReverseFlow(OriginalFromToList, UndoRedoMgr.ActionSetTypeEnum.actionSetReverseFlow)
    End Sub
    ':::::::::::::::::::::::::::::::::
    Friend Sub UndoAction_LockObject(ByVal RefString As String)
        ' Lock strings: field 1 is the recorded lock state, -1 or 0, followed by one kind┴tag
        ' entry per object, with kind 0 for a pipe, 1 for a junction and 2 for an annotation.
        Dim ActionLockState As Integer
        Dim SplitString() As String = RefString.Split(CType(PARAM_SEP_TOKEN, Char))
        Dim SplitActionString() As String
        Dim ObjIndex As Integer
        Dim PipeList As New List(Of Integer)
        Dim JctList As New List(Of Integer)
        Dim AnnotationList As New List(Of Integer)

        ' The replayed state is the opposite of field 1: -1 gives 0 and 0 gives -1. Any other
        ' value leaves ActionLockState at 0.
        Select Case SplitString(1)
            Case CType(-1, String)
                ActionLockState = 0
            Case CType(0, String)
                ActionLockState = -1
        End Select
        SelectedObjs.ClearAllSelections()
        For ActionIndex As Integer = 2 To SplitString.Length - 1
            SplitActionString = SplitString(ActionIndex).Split(CType(COMPONENT_SEP_TOKEN, Char))
            Select Case SplitActionString(0)
                Case CType(0, String)
                    '..Pipe
                    ObjIndex = PipeIndexFromTag(CInt(SplitActionString(1)))
                    ' Pipes and junctions that are no longer present are neither selected nor
                    ' recorded; annotations are selected and recorded by tag with no lookup.
                    If ObjIndex > 0 Then
                        SelectedObjs.AddSelectedPipe(ObjIndex)
                        PipeList.Add(CInt(SplitActionString(1)))
                    End If
                Case CType(1, String)
                    '..Junction
                    ObjIndex = JctIndexFromTag(CInt(SplitActionString(1)))
                    If ObjIndex > 0 Then
                        SelectedObjs.AddSelectedJct(ObjIndex)
                        JctList.Add(CInt(SplitActionString(1)))
                    End If
                Case CType(2, String)
                    '..Annotation
                    SelectedObjs.AddSelectedAnnotation(CInt(SplitActionString(1)))
                    AnnotationList.Add(CInt(SplitActionString(1)))
            End Select
        Next ActionIndex

        ' State 0 becomes SetLockState(0) and -1 becomes SetLockState(1), applied to the
        ' selection, and then CheckLock(True) runs. Example: a field 1 of -1 calls SetLockState(0)
        ' and records 0, so replaying that record calls SetLockState(1) and records -1.
        SetLockState(If(ActionLockState = 0, 0, 1))
        CheckLock(True)
        ' Recorded under a fixed lock-object set type, with only the objects that were found.
        GlobalMod.UndoRedoManager.AddAction_LockObject(ActionLockState, PipeList, JctList, AnnotationList, UndoRedoMgr.ActionSetTypeEnum.actionSetLockObject)

    End Sub

#End Region ' Process specific actions

    ':::::::::::::::::::::::::::::::::
    Friend Function ActionType(Optional ByVal WorkingAction As String = "") As UndoRedoMgr.actiontypeEnum
        ' Reads the type number that prefixes every action string. With no argument it reads the
        ' top of the stack, so the set must not be empty then. Every string must hold
        ' PARAM_SEP_TOKEN after its type number for this to parse.
        If WorkingAction = "" Then
            Return CType(Actions.Peek.Substring(0, Actions.Peek.IndexOf(PARAM_SEP_TOKEN)), UndoRedoMgr.actiontypeEnum)
        Else
            Return CType(WorkingAction.Substring(0, WorkingAction.IndexOf(PARAM_SEP_TOKEN)), UndoRedoMgr.actiontypeEnum)
        End If

    End Function

#End Region

#Region " Action texts "

    ''' <summary>
    ''' Builds the object part of the caption, which follows the text from GetActionSetTypeText. Set
    ''' types not matched here, and a delete set on neither list, return Nothing.
    ''' </summary>
    Friend Function GetActionObjectText() As String
        Select Case Me.ActionSetType
            Case UndoRedoMgr.ActionSetTypeEnum.actionSetWkspcMovement,
                     UndoRedoMgr.ActionSetTypeEnum.actionSetWkspcAdd,
                     UndoRedoMgr.ActionSetTypeEnum.actionSetWkspcAnnotResize,
                     UndoRedoMgr.ActionSetTypeEnum.actionSetAlignPipesJcts,
                     UndoRedoMgr.ActionSetTypeEnum.actionSetAlignPipes,
                     UndoRedoMgr.ActionSetTypeEnum.actionSetAlignJcts,
                     UndoRedoMgr.ActionSetTypeEnum.actionSetRotateIconLeft,
                     UndoRedoMgr.ActionSetTypeEnum.actionSetRotateIconRight,
                     UndoRedoMgr.ActionSetTypeEnum.actionSetMoveToParent,
                     UndoRedoMgr.ActionSetTypeEnum.actionSetWkspcScaleFlip
                ' More than six objects are summarized as counts, and up to six are named one by
                ' one from the action strings. Example: 3 pipes and 4 junctions make 7, so the
                ' count text is used.
                If NumPipes + NumJcts + NumAnnotations > 6 Then
                    Return GetActionObjectCountText()
                Else
                    Return GetActionObjectSpecificText(False)
                End If

            ' On the undo list, a delete set's top string holds the clip text of what was deleted,
            ' so the names come from that text. On the redo list its strings are described like
            ' those of the other workspace sets.
            Case UndoRedoMgr.ActionSetTypeEnum.actionSetWkspcDelete
                If ListType = UndoRedoMgr.actionListEnum.actionListUndo Then
                    Return GetActionObjectSpecificClipStringText(Actions.Peek)
                ElseIf ListType = UndoRedoMgr.actionListEnum.actionListRedo Then
                    If NumPipes + NumJcts + NumAnnotations > 6 Then
                        Return GetActionObjectCountText()
                    Else
                        Return GetActionObjectSpecificText(False)
                    End If
                End If

            Case UndoRedoMgr.ActionSetTypeEnum.actionSetPipeSplit
                Return GetActionSplitPipeText()

            Case UndoRedoMgr.ActionSetTypeEnum.actionSetJctMorph
                Return GetActionMorphJctText()

            Case UndoRedoMgr.ActionSetTypeEnum.actionSetUndefined,
                     UndoRedoMgr.ActionSetTypeEnum.actionSetRenumber,
                     UndoRedoMgr.ActionSetTypeEnum.actionSetReverseFlow,
                     UndoRedoMgr.ActionSetTypeEnum.actionSetFlipVertex,
                     UndoRedoMgr.ActionSetTypeEnum.actionSetLockObject,
                     UndoRedoMgr.ActionSetTypeEnum.actionSetPipeAddVertex,
                     UndoRedoMgr.ActionSetTypeEnum.actionSetPipeRemoveVertex,
                     UndoRedoMgr.ActionSetTypeEnum.actionSetCut,
                     UndoRedoMgr.ActionSetTypeEnum.actionSetPaste,
                     UndoRedoMgr.ActionSetTypeEnum.actionSetRotateSelLeft,
                     UndoRedoMgr.ActionSetTypeEnum.actionSetRotateSelRight,
                     UndoRedoMgr.ActionSetTypeEnum.actionSetMakeOrthog,
                     UndoRedoMgr.ActionSetTypeEnum.actionSetSplitPipeIntermediateElev,
                     UndoRedoMgr.ActionSetTypeEnum.actionSetJoinPipesJcts,
                     UndoRedoMgr.ActionSetTypeEnum.actionSetSnapToGrid
                ' These set types are always summarized by counts.
                Return GetActionObjectCountText()

            Case UndoRedoMgr.ActionSetTypeEnum.actionSetCSGSetting
                Return GetActionCSGSettingText()

            Case UndoRedoMgr.ActionSetTypeEnum.actionSetSizeOptions
                Return GetActionSizingSettingText()

        End Select
    End Function
    ''' <summary>
    ''' Joins up to three counted phrases, dropping any phrase whose count is zero; all counts at
    ''' zero give an empty string.
    ''' </summary>
    Friend Function GetActionObjectCountText() As String
        Dim PipeText As String
        Dim JctText As String
        Dim AnnotText As String

        ' Example, taking the looked-up words as pipe, junction and and: 2 pipes, 3 junctions and
        ' 0 annotations give 2 pipe(s), and 3 junction(s), while counts of 1, 2 and 3 give 1
        ' pipe(s), 2 junction(s), and 3 annotation(s). The and after pipes appears only when
        ' exactly one of the other two counts is nonzero.
        PipeText = If(NumPipes > 0, NumPipes.ToString() & If(NumJcts > 0 Or NumAnnotations > 0, " " & PIPE_LOWERCASE & "(s), " &
                                            If((NumJcts = 0 Or NumAnnotations = 0), AND_LOWERCASE & " ", ""), " " & PIPE_LOWERCASE & "(s)"), "")
        JctText = If(NumJcts > 0, NumJcts.ToString() & If(NumAnnotations > 0, " " & JCT_LOWERCASE & "(s), " & AND_LOWERCASE, " " & JCT_LOWERCASE & "(s)"), "")
        AnnotText = If(NumAnnotations > 0, " " & NumAnnotations.ToString() & " " & ANNOTATION_LOWERCASE & "(s)", "")

        Return PipeText & JctText & AnnotText
    End Function
    ''' <summary>
    ''' Names each object from the stored strings, either from the top string only or from every
    ''' string, top down. An empty set gives N/A, and any parse failure falls back to the count
    ''' text.
    ''' </summary>
    Friend Function GetActionObjectSpecificText(ByVal TopActionOnly As Boolean) As String
        Dim SplitString() As String

        SplitString = Nothing
        If Actions.Count = 0 Then
            Return "N/A"
        End If
        Try
            Dim ActionTextString As String = ""
            ' Top-only mode reads field 1 as the object type and field 2 as the tag. For a
            ' junction that no longer exists, field 3 supplies the junction type shown in the
            ' name.
            If TopActionOnly Then

                '..Just use top item
                Dim TopAction() As String = Actions.Peek.Split(CType(PARAM_SEP_TOKEN, Char))
                If CDbl(TopAction(1)) = UndoRedoMgr.actionObjTypeEnum.actionObjTypePipe Then
                    '..Pipe
                    ActionTextString = PIPE_UPPERCASE & " " & TopAction(2)
                ElseIf CDbl(TopAction(1)) = UndoRedoMgr.actionObjTypeEnum.actionObjTypeAnnotation Then
                    '..Annotation
                    ActionTextString = ANNOTATION_UPPERCASE
                Else
                    Dim JctIndex As Integer = JctIndexFromTag(CInt(TopAction(2)))
                    If JctIndex > 0 Then
                        ActionTextString = JCT_UPPERCASE & " " & TopAction(2) & "(" & LanguageObj.GetLangString(LangGroupEnum.langgroupJCT_TYPE,
                                                                    JunctionTypeText(JctObj(JctIndex).JctType), "", "", "", "") & ")"
                    Else
                        ActionTextString = JCT_UPPERCASE & " " & TopAction(2) & "(" & LanguageObj.GetLangString(LangGroupEnum.langgroupJCT_TYPE,
                                                                                            JunctionTypeText(CInt(TopAction(3))), "", "", "", "") & ")"
                    End If
                End If
            Else
                '..Process each item (stop if # pipe changes hit)
                Dim FirstAction As Boolean = True
                ' Strings are named newest first and joined with commas. A clip string, recognized
                ' by its NumberOfJunctions text, is expanded into its own list and appended
                ' without a separating comma.
                For Each ActionString As String In Actions
                    If ActionString.Contains("NumberOfJunctions") Then
                        ActionTextString = ActionTextString & GetActionObjectSpecificClipStringText(ActionString)
                        If FirstAction Then
                            FirstAction = False
                        End If
                    Else
                        If Not FirstAction Then
                            ActionTextString = ActionTextString & ", "
                        End If
                        If FirstAction Then
                            FirstAction = False
                        End If

                        '..Strip off leading number & vertical bar signalling action type
                        SplitString = ActionString.Split(CType(PARAM_SEP_TOKEN, Char))
                        ' A label is named by its owner, P or J followed by the owner's tag from
                        ' field 3. Example: a label on pipe tag 12 gives the Label word followed
                        ' by P12.
                        If CDbl(SplitString(1)) = UndoRedoMgr.actionObjTypeEnum.actionObjTypeLabel Then
                            '..Label
                            ActionTextString = ActionTextString & LABEL_UPPERCASE & " " &
                                                            CStr(If(CDbl(SplitString(2)) = UndoRedoMgr.actionObjTypeEnum.actionObjTypePipe, "P", "J")) &
                                                            SplitString(3)

                        ElseIf CDbl(SplitString(1)) = UndoRedoMgr.actionObjTypeEnum.actionObjTypePipe Then
                            '..Pipe
                            ActionTextString = ActionTextString & PIPE_UPPERCASE & " " & SplitString(2)

                        ElseIf CDbl(SplitString(1)) = UndoRedoMgr.actionObjTypeEnum.actionObjTypeAnnotation Then
                            '..Annotation
                            ActionTextString = ActionTextString & ANNOTATION_UPPERCASE & " " & SplitString(2)

                        Else
                            ' JctTag holds an index, not a tag. A junction still present shows its
                            ' current type; a missing one shows the type from field 3 only in an
                            ' add set, and no type otherwise.
                            Dim JctTag As Integer = JctIndexFromTag(CInt(SplitString(2)))
                            If JctTag > 0 Then
                                ActionTextString = ActionTextString & JCT_UPPERCASE & " " & SplitString(2) & " (" & LanguageObj.GetLangString(LangGroupEnum.langgroupJCT_TYPE,
                                                                                    JunctionTypeText(JctObj(JctTag).JctType), "", "", "", "") & ")"
                            Else
                                ActionTextString = ActionTextString & JCT_UPPERCASE & " " & SplitString(2) & If(Me.ActionSetType = UndoRedoMgr.ActionSetTypeEnum.actionSetWkspcAdd, "(" & LanguageObj.GetLangString(LangGroupEnum.langgroupJCT_TYPE,
                                                                                    JunctionTypeText(CInt(SplitString(3))), "", "", "", "") & ")", "")
                            End If
                        End If
                    End If
                Next ActionString
            End If

            Return ActionTextString
        Catch e As Exception
            Return GetActionObjectCountText()
        End Try

    End Function
    ''' <summary>
    ''' Captions a split pipe as the pipe label, the word with, and the junction tag with its type.
    ''' It reads fixed positions in the stack, so the set needs at least four strings, and the
    ''' strings it wants sit at opposite ends for the undo and the redo list.
    ''' </summary>
    Friend Function GetActionSplitPipeText() As String
        Dim SplitPipe_SourcePipeString As String
        Dim SplitPipe_JctString As String
        Dim SplitPipe_Label As String
        Dim SplitPipe_JctTag As Integer
        Dim SplitPipe_JctType As Integer

        If ListType = UndoRedoMgr.actionListEnum.actionListUndo Then
            '..This is the first action, so the other actions can be used to describe what happened
            SplitPipe_JctString = Actions.ToArray()(3)
            SplitPipe_SourcePipeString = Actions.ToArray()(0)
            Try
                ' The label is the first comma-separated value in the third vbCr-separated piece
                ' of the clip text; a missing piece leaves the label empty.
                SplitPipe_Label = SplitPipe_JctString.Split(CType(Me.PARAM_SEP_TOKEN, Char))(1).Split(CType(vbCr, Char))(2).Split(CType(",", Char))(0).Trim
            Catch ex As Exception
                SplitPipe_Label = ""
            End Try
            Try
                SplitPipe_JctTag = Convert.ToInt32(SplitPipe_SourcePipeString.Split(CType(Me.PARAM_SEP_TOKEN, Char))(2))
                SplitPipe_JctType = Convert.ToInt32(SplitPipe_SourcePipeString.Split(CType(Me.PARAM_SEP_TOKEN, Char))(3))
            Catch ex As Exception
                ' A failed parse gives tag 0 and type -1, and a type of 0 or less is left out of
                ' the caption.
                SplitPipe_JctTag = 0
                SplitPipe_JctType = -1
            End Try
        Else
            ' On the redo list the roles swap: index 0 gives the label from field 2, and index 3
            ' is the clip text whose second piece gives the junction tag as comma value 1 and the
            ' type name as value 4.
            SplitPipe_JctString = Actions.ToArray()(0)
            SplitPipe_SourcePipeString = Actions.ToArray()(3)
            Try
                SplitPipe_Label = SplitPipe_JctString.Split(CType(Me.PARAM_SEP_TOKEN, Char))(2)
            Catch ex As Exception
                SplitPipe_Label = ""
            End Try
            Try
                SplitPipe_JctTag = Convert.ToInt32(SplitPipe_SourcePipeString.Split(CType(Me.PARAM_SEP_TOKEN, Char))(1).Split(CType(vbCr, Char))(1).Split(CType(",", Char))(1).Trim)
                ' The type name is turned back into a type number so that the caption can use the
                ' localized junction type text.
                SplitPipe_JctType = COMPDATA.GetJctTypeFromName(SplitPipe_SourcePipeString.Split(CType(Me.PARAM_SEP_TOKEN, Char))(1).Split(CType(vbCr, Char))(1).Split(CType(
                                                ",", Char))(4).Trim)
            Catch ex As Exception
                SplitPipe_JctTag = 0
                SplitPipe_JctType = -1
            End Try
        End If

        ' Example, taking the words as given: label 7, junction tag 15 and a type above 0 give
        ' Pipe 7 with Junction 15, followed by the type in brackets.
        Return PIPE_UPPERCASE & " " & SplitPipe_Label & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "with", "", "", "", "") & " " & JCT_UPPERCASE &
                " " & SplitPipe_JctTag.ToString & If(SplitPipe_JctType > 0, " (" & LanguageObj.GetLangString(LangGroupEnum.langgroupJCT_TYPE, JunctionTypeText(SplitPipe_JctType), "", "", "", "") & ")", "")

    End Function
    ''' <summary>
    ''' Captions a morph as the old junction with its type, the word with, then the new junction
    ''' with its type. It reads the top two strings, so the set needs at least two. One of them is a
    ''' clip text giving the tag and type name in its second piece, and the other gives the tag and
    ''' type in fields 2 and 3.
    ''' </summary>
    Friend Function GetActionMorphJctText() As String
        Dim MorphJctFromText As String
        Dim MorphJctToText As String
        Dim MorphJct_ToJctString As String
        Dim MorphJct_FromJctString As String
        Dim MorphJct_OldJctTag As Integer
        Dim MorphJct_OldJctType As Integer
        Dim MorphJct_NewJctTag As Integer
        Dim MorphJct_NewJctType As Integer

        If ListType = UndoRedoMgr.actionListEnum.actionListUndo Then
            ' On the undo list, index 1, the earlier string, is the clip text of the old junction,
            ' and index 0 describes the new one.
            MorphJct_ToJctString = Actions.ToArray()(1)
            MorphJct_FromJctString = Actions.ToArray()(0)
            Try
                MorphJct_OldJctTag = Convert.ToInt32(MorphJct_ToJctString.Split(CType(Me.PARAM_SEP_TOKEN, Char))(1).Split(CType(vbCr, Char))(1).Split(CType(",", Char))(1).
                                Trim)
                MorphJct_OldJctType = COMPDATA.GetJctTypeFromName(MorphJct_ToJctString.Split(CType(Me.PARAM_SEP_TOKEN, Char))(1).Split(CType(vbCr, Char))(1).Split(CType(",",
                                Char))(4).Trim)
            Catch
                MorphJct_OldJctTag = 0
                MorphJct_OldJctType = -1
            End Try
            Try
                MorphJct_NewJctTag = Convert.ToInt32(MorphJct_FromJctString.Split(CType(Me.PARAM_SEP_TOKEN, Char))(2))
                MorphJct_NewJctType = Convert.ToInt32(MorphJct_FromJctString.Split(CType(Me.PARAM_SEP_TOKEN, Char))(3))
            Catch
                MorphJct_NewJctTag = 0
                MorphJct_NewJctType = -1
            End Try


            ' Failed parses give tag 0 and type -1, and types of 0 or less are dropped from the
            ' text.
            MorphJctFromText = JCT_UPPERCASE & " " & MorphJct_OldJctTag.ToString & If(MorphJct_OldJctType > 0, " (" & LanguageObj.GetLangString(LangGroupEnum.langgroupJCT_TYPE,
                                                                                                                        JunctionTypeText(MorphJct_OldJctType), "", "", "", "") & ")", "") & " " &
                                            LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "with", "", "", "", "") & " " & JCT_UPPERCASE & " " & MorphJct_NewJctTag.ToString
            MorphJctToText = If(MorphJct_NewJctType > 0, " (" &
                        LanguageObj.GetLangString(LangGroupEnum.langgroupJCT_TYPE, JunctionTypeText(MorphJct_NewJctType), "", "", "", "") & ")", "")

        Else
            ' On the redo list the clip text at index 1 is the new junction and index 0 the old
            ' one, so the caption has the same old-then-new order from either list.
            MorphJct_FromJctString = Actions.ToArray()(0)
            MorphJct_ToJctString = Actions.ToArray()(1)
            Try
                MorphJct_NewJctTag = Convert.ToInt32(MorphJct_ToJctString.Split(CType(Me.PARAM_SEP_TOKEN, Char))(1).Split(CType(vbCr, Char))(1).Split(CType(",", Char))(1).
                                                    Trim)
                MorphJct_NewJctType = COMPDATA.GetJctTypeFromName(MorphJct_ToJctString.Split(CType(Me.PARAM_SEP_TOKEN, Char))(1).Split(CType(vbCr, Char))(1).Split(CType(",",
                                                                                Char))(4).Trim)
            Catch
                MorphJct_NewJctTag = 0
                MorphJct_NewJctType = -1
            End Try
            Try
                MorphJct_OldJctTag = Convert.ToInt32(MorphJct_FromJctString.Split(CType(Me.PARAM_SEP_TOKEN, Char))(2))
                MorphJct_OldJctType = Convert.ToInt32(MorphJct_FromJctString.Split(CType(Me.PARAM_SEP_TOKEN, Char))(3))
            Catch
                MorphJct_OldJctTag = 0
                MorphJct_OldJctType = -1
            End Try


            MorphJctFromText = JCT_UPPERCASE & " " & MorphJct_OldJctTag.ToString & If(MorphJct_OldJctType > 0,
                            " (" & LanguageObj.GetLangString(LangGroupEnum.langgroupJCT_TYPE, JunctionTypeText(MorphJct_OldJctType), "", "", "", "") & ")", "") & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "with", "", "", "", "") & " " &
                            JCT_UPPERCASE & " " & MorphJct_NewJctTag.ToString
            MorphJctToText = If(MorphJct_NewJctType > 0, " (" &
                LanguageObj.GetLangString(LangGroupEnum.langgroupJCT_TYPE, JunctionTypeText(MorphJct_NewJctType), "", "", "", "") & ")", "")
        End If

        Return MorphJctFromText & MorphJctToText
    End Function
    ''' <summary>
    ''' Lists the junctions and pipes in a clip text. Field 1 is split into pieces on vbCr, and more
    ''' than 11 pieces are summarized with the count text instead.
    ''' </summary>
    Private Function GetActionObjectSpecificClipStringText(ByVal Action As String) As String
        Dim SplitString() As String
        Dim SplitStringWithLineFeeds() As String
        Dim FirstAction As Boolean = True
        Dim ActionString As String = ""

        SplitString = Action.Split(CType(PARAM_SEP_TOKEN, Char))

        SplitStringWithLineFeeds = SplitString(1).Split(CType(vbCr, Char))
        If SplitStringWithLineFeeds.Length > 11 Then
            Return GetActionObjectCountText()
        Else
            ' The first piece is skipped. Junction lines run up to the NumberOfPipes line, and
            ' pipe lines run from the line after it up to the NumberOfAnnotations line, so both
            ' marker lines must be present; annotations are not named.
            Dim Index As Integer = 1

            Dim FromJct As Integer
            Dim JctTypeName As String
            Dim JctType As Integer
            ' Example: a header, a junction line with 5 as comma value 1, NumberOfPipes, a pipe
            ' line starting with 9, and NumberOfAnnotations give Junction 5 with its type, then
            ' Pipe 9.
            Do Until SplitStringWithLineFeeds(Index).Contains("NumberOfPipes")
                '..Junctions
                FromJct = Convert.ToInt32(SplitStringWithLineFeeds(Index).Split(CType(",", Char))(1).Trim)
                ' A type name that COMPDATA resolves to a positive type is shown in localized
                ' form; otherwise the raw name from comma value 4 is shown.
                JctTypeName = SplitStringWithLineFeeds(Index).Split(CType(",", Char))(4).Trim
                JctType = COMPDATA.GetJctTypeFromName(JctTypeName)
                ActionString = ActionString & If(FirstAction, "", ", ") & JCT_UPPERCASE & " " & FromJct & " (" &
                                    If(JctType > 0, LanguageObj.GetLangString(LangGroupEnum.langgroupJCT_TYPE, JunctionTypeText(JctType), "", "", "", ""), JctTypeName) & ")"
                If FirstAction Then
                    FirstAction = False
                End If
                Index = Index + 1
            Loop
            Index = Index + 1

            Dim FromPipe As Integer
            Do Until SplitStringWithLineFeeds(Index).Contains("NumberOfAnnotations")

                ' In a pipe line, comma value 0 is the number shown.
                FromPipe = Convert.ToInt32(SplitStringWithLineFeeds(Index).Split(CType(",", Char))(0).Trim)
                ActionString = ActionString & If(FirstAction, "", ", ") & PIPE_UPPERCASE & " " & FromPipe
                If FirstAction Then
                    FirstAction = False
                End If
                Index = Index + 1
            Loop

            Return ActionString

        End If

    End Function
    ''' <summary>
    ''' Captions a common size group change from the top string. It shows field 5, the name of the
    ''' group being left, in brackets, then either the count text when the set has more than one
    ''' string or the single object's kind and tag from fields 1 and 2.
    ''' </summary>
    Friend Function GetActionCSGSettingText() As String
        Dim CSGFirstAction() As String = Actions.Peek.Split(CType(PARAM_SEP_TOKEN, Char))
        Dim TopActionText As String
        Dim GroupName As String = CSGFirstAction(5)
        Dim SizeCostType As SizingCostAssignmentsUC.sizecostTypeEnum
        Dim SizeCostTag As Integer

        ' The no-group marker is shown as Not in Group.
        If GroupName = "**-1**" Then
            GroupName = "Not in Group"
        End If

        If Actions.Count > 1 Then
            TopActionText = "(" & GroupName & "): " & GetActionObjectCountText()
        Else
            SizeCostType = CType(CSGFirstAction(1), SizingCostAssignmentsUC.sizecostTypeEnum)
            SizeCostTag = CInt(CSGFirstAction(2))
            ' Example: a top string with Main in field 5 and pipe tag 12 gives (Main): Pipe 12,
            ' taking the Pipe word as given.
            TopActionText = "(" & GroupName & "): " & If(SizeCostType = SizingCostAssignmentsUC.sizecostTypeEnum.sizecostPipes, PIPE_UPPERCASE & " ",
                                        JCT_UPPERCASE & " ") & SizeCostTag.ToString
        End If

        Return TopActionText

    End Function
    ''' <summary>
    ''' Captions a sizing option change from the top string. The flag in field 4, not the option
    ''' applied from field 3, picks the phrase, and pipes and other objects word flags 1, 3 and 4
    ''' differently.
    ''' </summary>
    Friend Function GetActionSizingSettingText() As String
        Dim SizingFirstAction() As String = Actions.Peek.Split(CType(PARAM_SEP_TOKEN, Char))
        Dim TopActionText As String
        Dim SizeCostType As SizingCostAssignmentsUC.sizecostTypeEnum = CType(SizingFirstAction(1),
                                                                                                    SizingCostAssignmentsUC.sizecostTypeEnum)
        Dim SizeCostTag As Integer
        Dim SizingOption As String
        Dim SizingFlag As Integer = CInt(SizingFirstAction(4))

        Select Case SizingFlag
            Case 1
                If SizeCostType = SizingCostAssignmentsUC.sizecostTypeEnum.sizecostPipes Then
                    SizingOption = "Automatically Size - Always Include in " & GetSizingCostString(False)
                Else
                    SizingOption = "Include in " & GetSizingCostString(False) & " Report and Sizing"
                End If
            Case 2
                SizingOption = "Automatically Size - Include in " & GetSizingCostString(False) & " if Size Changes"
            Case 3
                If SizeCostType = SizingCostAssignmentsUC.sizecostTypeEnum.sizecostPipes Then
                    SizingOption = "Do Not Size - Include in " & GetSizingCostString(False)
                Else
                    SizingOption = "Include in " & GetSizingCostString(False) & " Report Only"
                End If
            Case 4
                If SizeCostType = SizingCostAssignmentsUC.sizecostTypeEnum.sizecostPipes Then
                    SizingOption = "Do Not Size - Do Not Include in " & GetSizingCostString(False)
                Else
                    SizingOption = "Do Not Include " & GetSizingCostString(False)
                End If
        End Select

        ' The English phrase is the key into the menus language group for the text that is shown;
        ' a flag outside 1 to 4 reaches this lookup with no phrase set.
        SizingOption = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, SizingOption, "", "", "", "")

        ' More than one string gives the count text; a single string names its object from fields
        ' 1 and 2.
        If Actions.Count > 1 Then
            TopActionText = "(" & SizingOption & "): " & GetActionObjectCountText()
        Else
            SizeCostTag = CInt(SizingFirstAction(2))
            TopActionText = "(" & SizingOption & "): " & If(SizeCostType = SizingCostAssignmentsUC.sizecostTypeEnum.sizecostPipes, PIPE_UPPERCASE & " ",
                                        JCT_UPPERCASE & " ") & SizeCostTag.ToString
        End If

        Return TopActionText

    End Function
    ''' <summary>
    ''' Gives the action name placed before the result of GetActionObjectText. Names for the two
    ''' sizing sets end in a space because their object text starts with a bracket, as in Set Common
    ''' Size Group (Main): Pipe 12; all other names end in a colon and a space.
    ''' </summary>
    Friend Function GetActionSetTypeText() As String
        Dim ActionText As String

        Select Case Me.ActionSetType
            Case UndoRedoMgr.ActionSetTypeEnum.actionSetCSGSetting
                ActionText = LanguageObj.GetLangString(LangGroupEnum.langgroupUNDO, "Set Common Size Group", "", "", "", "") & " "
            Case UndoRedoMgr.ActionSetTypeEnum.actionSetSizeOptions
                ActionText = LanguageObj.GetLangString(LangGroupEnum.langgroupUNDO, "Set Sizing Option", "", "", "", "") & " "
            Case UndoRedoMgr.ActionSetTypeEnum.actionSetWkspcMovement
                ActionText = LanguageObj.GetLangString(LangGroupEnum.langgroupUNDO, "Workspace Movement", "", "", "", "") & ": "
            Case UndoRedoMgr.ActionSetTypeEnum.actionSetWkspcAdd
                ActionText = LanguageObj.GetLangString(LangGroupEnum.langgroupUNDO, "Workspace Add", "", "", "", "") & ": "
            Case UndoRedoMgr.ActionSetTypeEnum.actionSetWkspcDelete
                ActionText = LanguageObj.GetLangString(LangGroupEnum.langgroupUNDO, "Workspace Delete", "", "", "", "") & ": "
            Case UndoRedoMgr.ActionSetTypeEnum.actionSetWkspcAnnotResize
                ActionText = LanguageObj.GetLangString(LangGroupEnum.langgroupUNDO, "Annotation Resized", "", "", "", "") & ": "
            Case UndoRedoMgr.ActionSetTypeEnum.actionSetPipeSplit
                ActionText = LanguageObj.GetLangString(LangGroupEnum.langgroupUNDO, "Split Pipe", "", "", "", "") & ": "
            Case UndoRedoMgr.ActionSetTypeEnum.actionSetJctMorph
                ActionText = LanguageObj.GetLangString(LangGroupEnum.langgroupUNDO, "Morph Junction", "", "", "", "") & ": "
            Case UndoRedoMgr.ActionSetTypeEnum.actionSetPipeAddVertex
                ActionText = LanguageObj.GetLangString(LangGroupEnum.langgroupUNDO, "Add Pipe Segment", "", "", "", "") & ": "
            Case UndoRedoMgr.ActionSetTypeEnum.actionSetPipeRemoveVertex
                ActionText = LanguageObj.GetLangString(LangGroupEnum.langgroupUNDO, "Remove Pipe Segment", "", "", "", "") & ": "
            Case UndoRedoMgr.ActionSetTypeEnum.actionSetCut
                ActionText = LanguageObj.GetLangString(LangGroupEnum.langgroupUNDO, "Cut Selection", "", "", "", "") & ": "
            Case UndoRedoMgr.ActionSetTypeEnum.actionSetPaste
                ActionText = LanguageObj.GetLangString(LangGroupEnum.langgroupUNDO, "Paste Selection", "", "", "", "") & ": "
            Case UndoRedoMgr.ActionSetTypeEnum.actionSetRotateSelLeft
                ActionText = LanguageObj.GetLangString(LangGroupEnum.langgroupUNDO, "Rotate Selection Left", "", "", "", "") & ": "
            Case UndoRedoMgr.ActionSetTypeEnum.actionSetRotateSelRight
                ActionText = LanguageObj.GetLangString(LangGroupEnum.langgroupUNDO, "Rotate Selection Right", "", "", "", "") & ": "
            Case UndoRedoMgr.ActionSetTypeEnum.actionSetAlignPipesJcts
                ActionText = LanguageObj.GetLangString(LangGroupEnum.langgroupUNDO, "Align Pipes and Junctions", "", "", "", "") & ": "
            Case UndoRedoMgr.ActionSetTypeEnum.actionSetAlignPipes
                ActionText = LanguageObj.GetLangString(LangGroupEnum.langgroupUNDO, "Align Pipes", "", "", "", "") & ": "
            Case UndoRedoMgr.ActionSetTypeEnum.actionSetAlignJcts
                ActionText = LanguageObj.GetLangString(LangGroupEnum.langgroupUNDO, "Align Junctions", "", "", "", "") & ": "
            Case UndoRedoMgr.ActionSetTypeEnum.actionSetMakeOrthog
                ActionText = LanguageObj.GetLangString(LangGroupEnum.langgroupUNDO, "Make Orthogonal", "", "", "", "") & ": "
            Case UndoRedoMgr.ActionSetTypeEnum.actionSetRotateIconLeft
                ActionText = LanguageObj.GetLangString(LangGroupEnum.langgroupUNDO, "Rotate Icon Left", "", "", "", "") & ": "
            Case UndoRedoMgr.ActionSetTypeEnum.actionSetRotateIconRight
                ActionText = LanguageObj.GetLangString(LangGroupEnum.langgroupUNDO, "Rotate Icon Right", "", "", "", "") & ": "
            Case UndoRedoMgr.ActionSetTypeEnum.actionSetReverseFlow
                ActionText = LanguageObj.GetLangString(LangGroupEnum.langgroupUNDO, "Reverse Flow Direction", "", "", "", "") & ": "
            Case UndoRedoMgr.ActionSetTypeEnum.actionSetRenumber
                ActionText = LanguageObj.GetLangString(LangGroupEnum.langgroupUNDO, "Renumber", "", "", "", "") & ": "
            Case UndoRedoMgr.ActionSetTypeEnum.actionSetLockObject
                ActionText = LanguageObj.GetLangString(LangGroupEnum.langgroupUNDO, "Lock Object", "", "", "", "") & ": "
            Case UndoRedoMgr.ActionSetTypeEnum.actionSetFlipVertex
                ActionText = LanguageObj.GetLangString(LangGroupEnum.langgroupUNDO, "Flip Vertex", "", "", "", "") & ": "
            Case UndoRedoMgr.ActionSetTypeEnum.actionSetMoveToParent
                ActionText = LanguageObj.GetLangString(LangGroupEnum.langgroupUNDO, "Move to Parent", "", "", "", "") & ": "
            Case UndoRedoMgr.ActionSetTypeEnum.actionSetWkspcScaleFlip
                ActionText = LanguageObj.GetLangString(LangGroupEnum.langgroupUNDO, "Scale/Flip", "", "", "", "") & ": "
            Case UndoRedoMgr.ActionSetTypeEnum.actionSetSplitPipeIntermediateElev
                ActionText = LanguageObj.GetLangString(LangGroupEnum.langgroupUNDO, "Split Pipe Intermediate Elevations", "", "", "", "") & ": "
            Case UndoRedoMgr.ActionSetTypeEnum.actionSetJoinPipesJcts
                ActionText = LanguageObj.GetLangString(LangGroupEnum.langgroupUNDO, "Join Pipes/Jcts", "", "", "", "") & ": "
            Case UndoRedoMgr.ActionSetTypeEnum.actionSetSnapToGrid
                ActionText = LanguageObj.GetLangString(LangGroupEnum.langgroupUNDO, "Snap to Grid", "", "", "", "") & ": "
            Case Else
                ' Undefined and any other unmatched type are named Unknown Action.
                ActionText = LanguageObj.GetLangString(LangGroupEnum.langgroupUNDO, "Unknown Action", "", "", "", "") & ": "
        End Select

        Return ActionText
    End Function
#End Region  ' Action texts

End Class
