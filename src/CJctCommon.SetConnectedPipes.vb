' Keeps a junction's list of connected pipes and its type-specific internal object in step with
' the diagram and with custom junction definitions. SetConnectedPipes reads which pipe endpoints
' fall inside the junction's drawn image. It rewrites the stored signed pipe list through
' RemovePipe and AddPipe, then links each pipe to the junction's port. ChangePipeTag renames one
' stored pipe and, where needed, restores ascending order by tag. ReleaseInternalType and
' SetInternalToCustomJct share one mapping from type code to field, and the release must run
' before a new type is assigned. Stored pipe numbers carry a sign: positive when the pipe's end
' point is at the junction, negative when its start point is.
Option Strict Off
Option Explicit On

Imports Northwoods.Go

Partial Class CJctCommon

    ''' <summary>
    ''' Returns the Boolean from the last RemovePipe call as an Integer, so -1 when it was True and
    ''' 0 otherwise. The fast path always returns 0.
    ''' </summary>
    Public Function SetConnectedPipes(Optional ByRef FastCheck As Boolean = True) As Integer
        Dim js(), iPn As Integer
        Dim oColl As GoCollection
        Dim jRad As Single
        Dim ExpandedDefinition As Boolean
        Dim iPipeNumbers() As Integer
        Dim JBase As Integer
        Dim I, J As Integer
        Dim NeedsDelete As Boolean
        Dim m As Integer
        Dim o As Integer
        Dim oItem As GoObject
        Dim pip As AFTDiagramPipe
        Dim iRet As Integer
        Dim Pt As RectangleF
        ' In EXE_Mode a failing step is skipped and execution continues with the next statement,
        ' so one bad pipe index does not stop the later linking.
        If EXE_Mode Then On Error Resume Next
        jRad = CSng(CType(GoJunction.Image, GoObject).Width) / 2!
        ExpandedDefinition = False 'so can remove pipes first and then add other pipes
        ' For tee/wye (7) and three-way valve (27) codes, slots 1 to 3 are always copied even if
        ' fewer pipes are attached. Other codes copy only the current pipe count. The zero check
        ' at the removal step skips slots that hold 0.
        If JctType = 7 Or JctType = 27 Then
            ReDim iPipeNumbers(3)
            For I = 1 To 3
                iPipeNumbers(I) = mvarPipeNumber(I)
            Next I
            iPn = 3
        Else
            ReDim iPipeNumbers(mvarNumberOfPipes)
            For I = 1 To mvarNumberOfPipes
                iPipeNumbers(I) = mvarPipeNumber(I)
            Next I
            iPn = mvarNumberOfPipes
        End If
        JBase = 0

        ' Fast path for two-pipe junctions: only the stored pipes are tested. If exactly two are
        ' found, in the stored order and with the stored signs, the diagram search is skipped.
        ' Example: stored {4, -9}, with pipe 4's end and pipe 9's start inside the image, gives js
        ' = {4, -9} and a jump to Ending.
        If mvarMaxNumPipes = 2 And FastCheck Then
            For I = 1 To iPn
                J = WORKMOD.PipeIndexFromTag(System.Math.Abs(mvarPipeNumber(I)))
                If J > 0 Then
                    Pt = CType(GoJunction.Image, GoObject).Bounds()
                    ' The end point is tested first, so a pipe with both ends inside the image is
                    ' recorded once, with a positive sign.
                    If Pt.Contains(PipeObj(J).PointEnd) Then
                        JBase = JBase + 1
                        ReDim Preserve js(JBase)
                        js(JBase) = PipeObj(J).Number  'pipe attached end
                    Else
                        Pt = CType(GoJunction.Image, GoObject).Bounds()
                        If Pt.Contains(PipeObj(J).PointStart) Then
                            JBase = JBase + 1
                            ReDim Preserve js(JBase)
                            js(JBase) = -PipeObj(J).Number  'pipe attached start
                        End If
                    End If
                End If
            Next I
            If JBase = 2 Then
                If iPipeNumbers(1) = js(1) And iPipeNumbers(2) = js(2) Then
                    iRet = IsJctDefined(False, False)
                    SetConnectedPipes = ExpandedDefinition
                    GoTo Ending
                End If
            End If
        End If

        ' Full path: the count restarts, and every diagram object wholly inside the junction image
        ' is picked, up to 100 objects.
        JBase = 0
        oColl = FORMWorkspace.DiagramWS.PickObjectsInRectangle(True, True, CType(GoJunction.Image, GoObject).Bounds, GoPickInRectangleStyle.AnyContained, Nothing, 100)
        For Each oItem In oColl
            If TypeOf oItem Is AFTDiagramPipe Then
                ' A PipeIndex of 0 falls back to a lookup by the pipe's number. Pipes still
                ' without an index are ignored.
                J = CType(oItem, AFTDiagramPipe).AFTPipe.PipeIndex
                If J = 0 Then
                    J = WORKMOD.PipeIndexFromTag(CType(oItem, AFTDiagramPipe).AFTPipe.Number)
                End If
                If J = 0 Then Continue For
                Pt = CType(GoJunction.Image, GoObject).Bounds()
                If Pt.Contains(PipeObj(J).PointEnd) Then
                    JBase = JBase + 1
                    ReDim Preserve js(JBase)
                    js(JBase) = PipeObj(J).Number  'pipe attached end
                Else
                    Pt = CType(GoJunction.Image, GoObject).Bounds()
                    If Pt.Contains(PipeObj(J).PointStart) Then
                        JBase = JBase + 1
                        ReDim Preserve js(JBase)
                        js(JBase) = -PipeObj(J).Number  'pipe attached start
                    End If
                End If
            End If
        Next

        ' A stored pipe is removed when its exact signed number is not in js. A pipe that now
        ' meets the junction at its other end is therefore removed here and added again below with
        ' the new sign. Zero entries are skipped, and ExpandedDefinition keeps only the last
        ' removal's result.
        For I = 1 To iPn
            NeedsDelete = True
            For J = 1 To JBase
                If iPipeNumbers(I) = js(J) Then
                    NeedsDelete = False
                    Exit For
                End If
            Next J
            If NeedsDelete = True And System.Math.Abs(iPipeNumbers(I)) > 0 Then
                'expand and non expanded have different ways to remove
                ExpandedDefinition = CBool(RemovePipe(iPipeNumbers(I)))
            End If
        Next I

        ' Every found pipe is passed to AddPipe, including ones that were already stored.
        For J = 1 To JBase
            iRet = AddPipe(js(J), -1, False)
        Next J

        ' Both paths call IsJctDefined once the pipe list is settled and before the port links are
        ' rebuilt.
        iRet = IsJctDefined(False, False)
        SetConnectedPipes = ExpandedDefinition

' Both paths arrive here. From this point errors are skipped in every mode, so one missing pipe
' object does not stop the other pipes from being linked.
Ending:
        On Error Resume Next

        ' For each connected pipe, GetNthPipeIndex gives a signed index. Negative pipes become
        ' destination links of the junction port and positive ones source links, added only when
        ' the port does not already hold them. Each linked pipe is then snapped to the grid, and a
        ' zero index matches neither branch.
        For m = 1 To NumberOfPipes
            ' JctIndex is copied into o and passed to the call, and whatever o holds afterwards is
            ' written back to JctIndex.
            o = JctIndex
            iPn = JUNCTION.GetNthPipeIndex(o, m, True)
            JctIndex = o
            pip = PipeObj(System.Math.Abs(iPn)).GoPipe
            'Whether snapped or not, need to re-snap the pipes to their junction so that when we move a union at the very un-snapped location, then the pipes
            '    will appear to move with it
            If iPn < 0 Then 'pipe goes DEST here
                If Me.GoJunction.Port.ContainsLink(pip) Then
                Else
                    Me.GoJunction.Port.AddDestinationLink(pip)
                End If
                pip.AFTSnaptoGrid(FORMWorkspace.DiagramWS, UndoRedoMgr.ActionSetTypeEnum.actionSetUndefined)
            ElseIf iPn > 0 Then 'pipe goes SRC here
                If Me.GoJunction.Port.ContainsLink(pip) Then
                Else
                    Me.GoJunction.Port.AddSourceLink(pip)
                End If
                pip.AFTSnaptoGrid(FORMWorkspace.DiagramWS, UndoRedoMgr.ActionSetTypeEnum.actionSetUndefined)
            End If
        Next m
    End Function

    ''' <summary>
    ''' For the listed codes, turns an upstream- or downstream-reduced base area into an explicit
    ''' user diameter taken from pipe 1 or pipe 2. The type and units change even when the units are
    ''' not recognised, but the value is then left unchanged. Example: a units factor of 12 and a
    ''' reduced ID of 0.5 ft store a value of 6.
    ''' </summary>
    Public Sub ConvertReduceBaseArea()
        Dim iPn As Integer
        Dim dMult As Single
        Select Case JctType
            Case 5, 6, 8, 10, 12, 13, 14, 15, 20, 21 : 'types with optimization
                With mvarInternalType
                    If .BaseAreaType = BaseAreaTypeEnum.baseareaUpstreamReduced Then
                        iPn = WORKMOD.PipeIndexFromTag(PipeNumber(1))
                        .BaseAreaType = BaseAreaTypeEnum.baseareaUserDiameter
                        .BaseAreaUnits = PipeObj(iPn).IDUnits
                        If UnitsExist((.BaseAreaUnits)) Then
                            dMult = Convert_From_Feet((.BaseAreaUnits))
                            .BaseAreaValue = dMult * PipeObj(iPn).IDFeet(diaChangeEnum.diaInputReduced)
                        End If
                    ElseIf .BaseAreaType = BaseAreaTypeEnum.baseareaDownstreamReduced Then
                        iPn = WORKMOD.PipeIndexFromTag(PipeNumber(2))
                        .BaseAreaType = BaseAreaTypeEnum.baseareaUserDiameter
                        .BaseAreaUnits = PipeObj(iPn).IDUnits
                        If UnitsExist((.BaseAreaUnits)) Then
                            dMult = Convert_From_Feet((.BaseAreaUnits))
                            .BaseAreaValue = dMult * PipeObj(iPn).IDFeet(diaChangeEnum.diaInputReduced)
                        End If
                    End If
                End With
        End Select
    End Sub

    ''' <summary>
    ''' Clears the shared internal object and only the type-specific field that matches the current
    ''' code, then sets JctType to 0. Fields for other codes keep their objects, and a code not
    ''' listed clears nothing beyond the shared object.
    ''' </summary>
    Private Sub ReleaseInternalType()
        If EXE_Mode Then On Error Resume Next
        mvarInternalType = Nothing
        Select Case JctType
            Case 5
                mvarAreaChange = Nothing
            Case 1
                mvarBranch = Nothing
            Case 10
                mvarCheckValve = Nothing
            Case 9
                mvarControlValve = Nothing
            Case 11
                mvarDeadEnd = Nothing
            Case 6
                mvarElbow = Nothing
            Case 3
                mvarFlowKnown = Nothing
            Case 20
                mvarGenComp = Nothing
            Case 15
                mvarHeatExch = Nothing
            Case 12
                mvarOrifice = Nothing
            Case 4
                mvarPressureKnown = Nothing
            Case 17
                mvarPump = Nothing
            Case 21
                mvarReliefValve = Nothing
            Case 14
                mvarScreen = Nothing
            Case 26
                mvarSeparator = Nothing
            Case 16
                mvarSpray = Nothing
            Case 2
                mvarTank = Nothing
            Case 7
                mvarTeeWye = Nothing
            Case 27
                mvarThreeWayValve = Nothing
            Case 8
                mvarValve = Nothing
            Case 13
                mvarVenturi = Nothing
        End Select
        JctType = 0
    End Sub

    ''' <summary>
    ''' Replaces a stored pipe tag with a new one and keeps its sign. Returns 0 when neither tag is
    ''' connected. Returns -1 when the old tag was found and replaced, and also when only the new
    ''' tag is already connected.
    ''' </summary>
    Public Function ChangePipeTag(ByRef OldPipeTag As Integer, ByRef NewPipeTag As Integer) As Integer
        Dim iCur As Integer
        Dim iStart As Integer
        Dim iDir As Integer
        Dim I As Integer
        iCur = PipeConnectedAt(OldPipeTag)
        If iCur = 0 Then
            iCur = PipeConnectedAt(NewPipeTag)
            If iCur = 0 Then
                ChangePipeTag = 0 'Error! pipe not yet connected.
            Else
                ChangePipeTag = -1 'Error! pipe already connected.
            End If
        Else 'Found it
            iDir = System.Math.Sign(mvarPipeNumber(iCur))
            ' Tee/wye and three-way valve slots, a full two-pipe junction and a single pipe are
            ' updated in place with no reordering.
            If JctType = 7 Or JctType = 27 Then
                mvarPipeNumber(iCur) = iDir * NewPipeTag
            ElseIf mvarMaxNumPipes = 2 And mvarNumberOfPipes = 2 Then
                mvarPipeNumber(iCur) = iDir * NewPipeTag
            ElseIf mvarNumberOfPipes = 1 Then
                mvarPipeNumber(iCur) = iDir * NewPipeTag
            Else 'Need to update order in MVAR arrays
                ' Other junctions keep their slots in ascending order of absolute tag. The renamed
                ' entry is bubbled forward and then backward, and the pipe index array and any
                ' per-pipe values move with it. Example: {3, 7, 9} with 9 renamed to 1 makes no
                ' forward moves, then two backward swaps give {1, 3, 7}.
                mvarPipeNumber(iCur) = iDir * NewPipeTag
                iStart = iCur 'no need to start before where it was
                For I = iCur To mvarNumberOfPipes - 1
                    ' The pass stops as soon as the next slot holds a larger tag. Equal tags are
                    ' still swapped.
                    If (System.Math.Abs(mvarPipeNumber(I)) < System.Math.Abs(mvarPipeNumber(I + 1))) Then
                        iStart = I
                        Exit For
                    End If
                    SwapIntegers(mvarPipeNumber(I), mvarPipeNumber(I + 1))
                    SwapIntegers(mvarPipeIndex(I), mvarPipeIndex(I + 1))
                    If CBool(mvarInternalType.JctHasPipeValues) Then
                        mvarInternalType.ShiftPipeValues(I + 1, I)
                    End If
                    iStart = I + 1
                Next I
                iCur = iStart
                ' This pass starts where the forward pass left the entry. Example: {3, 7, 9} with
                ' 3 renamed to 8 ends the forward pass at slot 2 as {7, 8, 9}, and this pass stops
                ' at once.
                For I = iCur To 2 Step -1
                    If (System.Math.Abs(mvarPipeNumber(I)) > System.Math.Abs(mvarPipeNumber(I - 1))) Then
                        iStart = I
                        Exit For
                    End If
                    SwapIntegers(mvarPipeNumber(I), mvarPipeNumber(I - 1))
                    SwapIntegers(mvarPipeIndex(I), mvarPipeIndex(I - 1))
                    If CBool(mvarInternalType.JctHasPipeValues) Then
                        mvarInternalType.ShiftPipeValues(I - 1, I)
                    End If
                    iStart = I - 1
                Next I
            End If
            ChangePipeTag = -1
        End If
    End Function

    ''' <summary>
    ''' Switches the junction to a custom junction's type and internal object. When
    ''' JctOptimizationLevel is above -1 and the types match, optimization data is first copied from
    ''' the current internal object into the custom one. That copy must come before
    ''' ReleaseInternalType sets the current object to Nothing. A code not listed leaves the shared
    ''' internal object as Nothing.
    ''' </summary>
    Public Function SetInternalToCustomJct(ByRef CustomJct As CCustomJct) As Integer
        If EXE_Mode Then On Error Resume Next
        If JctOptimizationLevel > -1 And CustomJct.JctType = JctType Then
            'if hit optimization level is different here from the custom jct, want to remember best of levels
            CustomJct.InternalJctObj.CopyOptimizationData(mvarInternalType)  'copying from older to new
        End If

        ReleaseInternalType()
        JctType = CustomJct.JctType
        Select Case JctType
            Case 5
                mvarAreaChange = CType(CustomJct.InternalJctObj, CJctAreaChange)
                mvarInternalType = mvarAreaChange
            Case 1
                mvarBranch = CType(CustomJct.InternalJctObj, CJctBranch)
                mvarInternalType = mvarBranch
            Case 10
                mvarCheckValve = CType(CustomJct.InternalJctObj, CJctCheckValve)
                mvarInternalType = mvarCheckValve
            Case 9
                mvarControlValve = CType(CustomJct.InternalJctObj, CJctControlValve)
                mvarInternalType = mvarControlValve
            Case 11
                mvarDeadEnd = CType(CustomJct.InternalJctObj, CJctDeadEnd)
                mvarInternalType = mvarDeadEnd
            Case 6
                mvarElbow = CType(CustomJct.InternalJctObj, CJctElbow)
                mvarInternalType = mvarElbow
            Case 3
                mvarFlowKnown = CType(CustomJct.InternalJctObj, CJctFlowKnown)
                mvarInternalType = mvarFlowKnown
            Case 20
                mvarGenComp = CType(CustomJct.InternalJctObj, CJctGenComp)
                mvarInternalType = mvarGenComp
            Case 15
                mvarHeatExch = CType(CustomJct.InternalJctObj, CJctHeatExch)
                mvarInternalType = mvarHeatExch
            Case 12
                mvarOrifice = CType(CustomJct.InternalJctObj, CJctOrifice)
                mvarInternalType = mvarOrifice
            Case 4
                mvarPressureKnown = CType(CustomJct.InternalJctObj, CJctPressureKnown)
                mvarInternalType = mvarPressureKnown
            Case 17
                mvarPump = CType(CustomJct.InternalJctObj, CJctPump)
                mvarInternalType = mvarPump
            Case 21
                mvarReliefValve = CType(CustomJct.InternalJctObj, CJctReliefValve)
                mvarInternalType = mvarReliefValve
            Case 14
                mvarScreen = CType(CustomJct.InternalJctObj, CJctScreen)
                mvarInternalType = mvarScreen
            Case 26
                mvarSeparator = CType(CustomJct.InternalJctObj, CJctSeparator)
                mvarInternalType = mvarSeparator
            Case 16
                mvarSpray = CType(CustomJct.InternalJctObj, CJctSpray)
                mvarInternalType = mvarSpray
            Case 2
                mvarTank = CType(CustomJct.InternalJctObj, CJctTank)
                mvarInternalType = mvarTank
            Case 7
                mvarTeeWye = CType(CustomJct.InternalJctObj, CJctTeeWye)
                mvarInternalType = mvarTeeWye
            Case 27
                mvarThreeWayValve = CType(CustomJct.InternalJctObj, CJctThreeWayValve)
                mvarInternalType = mvarThreeWayValve
            Case 8
                mvarValve = CType(CustomJct.InternalJctObj, CJctValve)
                mvarInternalType = mvarValve
            Case 13
                mvarVenturi = CType(CustomJct.InternalJctObj, CJctVenturi)
                mvarInternalType = mvarVenturi
        End Select
    End Function

    ''' <summary>
    ''' Any nonzero value sets the flag to True, and zero sets it to False.
    ''' </summary>
    Public Sub SetLoadFlagForObj(ByRef LoadFlagValue As Integer)
        LoadFlag = CBool(LoadFlagValue)
    End Sub
    ''' <summary>
    ''' Keeps parallel 1-based arrays of cost group types and names, with at most one entry per
    ''' type. An empty name removes that type's entry by shifting later entries down and shrinking
    ''' both arrays. A non-empty name renames an existing entry or appends a new one, and an empty
    ''' name for an absent type does nothing. Example: types {A, B, C} with B cleared become {A, C},
    ''' and the count drops from 3 to 2.
    ''' </summary>
    Public Sub SetMaxCostGroup(ByRef MaxCostGrpType As optobjCostTypeEnum, ByRef GroupName As String)
        Dim iPos As Integer
        Dim I As Integer
        For I = 1 To mvarNumMaxCostGps
            If mvarMaxCostGroupType(I) = MaxCostGrpType Then
                iPos = I
                Exit For
            End If
        Next I
        If iPos > 0 And EmptyString(GroupName) Then
            For I = iPos To mvarNumMaxCostGps - 1
                mvarMaxCostGroupType(I) = mvarMaxCostGroupType(I + 1)
                mvarMaxCostGroupName(I) = mvarMaxCostGroupName(I + 1)
            Next I
            mvarNumMaxCostGps = mvarNumMaxCostGps - 1
            ReDim Preserve mvarMaxCostGroupType(mvarNumMaxCostGps)
            ReDim Preserve mvarMaxCostGroupName(mvarNumMaxCostGps)
        ElseIf Not EmptyString(GroupName) Then
            If iPos > 0 Then
                mvarMaxCostGroupName(iPos) = GroupName
            Else
                mvarNumMaxCostGps = mvarNumMaxCostGps + 1
                ReDim Preserve mvarMaxCostGroupType(mvarNumMaxCostGps)
                ReDim Preserve mvarMaxCostGroupName(mvarNumMaxCostGps)
                mvarMaxCostGroupType(mvarNumMaxCostGps) = MaxCostGrpType
                mvarMaxCostGroupName(mvarNumMaxCostGps) = GroupName
            End If
        End If
    End Sub

    ''' <summary>
    ''' Delegates to the current internal object. If that object is Nothing the call fails, and in
    ''' EXE_Mode the error is skipped.
    ''' </summary>
    Public Sub TransferNonCustomInfo(ByRef CustJct As CCustomJct)
        If EXE_Mode Then On Error Resume Next
        mvarInternalType.TransferNonCustomJctType(CustJct)
    End Sub

    ''' <summary>
    ''' Releases the current type, which leaves JctType at 0 and the shared internal object as
    ''' Nothing. It then gives every type-specific field a new object of its own class.
    ''' </summary>
    Public Sub SetObjWithAllJctTypes()
        If EXE_Mode Then On Error Resume Next
        ReleaseInternalType()
        mvarAreaChange = New CJctAreaChange
        mvarBranch = New CJctBranch
        mvarCheckValve = New CJctCheckValve
        mvarControlValve = New CJctControlValve
        mvarDeadEnd = New CJctDeadEnd
        mvarElbow = New CJctElbow
        mvarFlowKnown = New CJctFlowKnown
        mvarGenComp = New CJctGenComp
        mvarHeatExch = New CJctHeatExch
        mvarOrifice = New CJctOrifice
        mvarPressureKnown = New CJctPressureKnown
        mvarPump = New CJctPump
        mvarReliefValve = New CJctReliefValve
        mvarScreen = New CJctScreen
        mvarSeparator = New CJctSeparator
        mvarSpray = New CJctSpray
        mvarTank = New CJctTank
        mvarTeeWye = New CJctTeeWye
        mvarValve = New CJctValve
        mvarVenturi = New CJctVenturi
        mvarThreeWayValve = New CJctThreeWayValve
    End Sub


End Class
