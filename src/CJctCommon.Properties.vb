' Holds the junction's stored properties and keeps values that depend on them up to date. It
' converts elevations to feet, looks up connected pipes, and hands out the sub-object for the
' junction's specific kind. Connected pipes are kept as signed tags in mvarPipeNumber, with
' resolved indices cached lazily in mvarPipeIndex. Positive tags are treated as upstream and
' negative ones as downstream. Changing Number pushes the old-to-new tag change into registers,
' scenarios, pipes, events and optimization data, and only then stores the new tag.
' RemoveDisconnectedDBs prunes the cost database lists. SaveRecentOutputToTempVars and
' LoadRecentOutputFromTempVars work as a snapshot/restore pair.
Option Strict Off
Option Explicit On

Imports Northwoods.Go

Partial Friend Class CJctCommon

    ''' <summary>
    ''' Example: if VRLabelY is -999999, CenterY is returned; if VRLabelY is 12.5, 12.5 is returned
    ''' as is.
    ''' </summary>
    Public ReadOnly Property AbsoluteLabelY_VR() As Single
        Get
            ' Values at or below -999990 mean the position is unset, so the label sits at CenterY.
            If VRLabelY > -999990 Then
                AbsoluteLabelY_VR = VRLabelY
            Else
                AbsoluteLabelY_VR = CenterY 'All Pipes bend up or down at Center of Jct.
            End If
        End Get
    End Property

    ''' <summary>
    ''' Walks the pipe slots in order and skips slots whose tag is zero or negative. It returns the
    ''' index of the first upstream pipe that is not closed. If none is open, it falls back to slot
    ''' 1. It returns 0 when the junction has no pipes.
    ''' </summary>
    Public ReadOnly Property GetFirstOpenUpstreamPipeIndex(Optional ByVal ReturnSigned As Boolean = False) As Integer
        Get
            ' In EXE mode a runtime error here does not propagate; execution resumes at the next
            ' statement.
            If EXE_Mode Then On Error Resume Next
            Dim i As Integer
            Dim Result As Integer = 0

            For i = 1 To mvarNumberOfPipes
                If mvarPipeNumber(i) > 0 Then
                    ' An index of 0 means the slot's tag has not been resolved yet, so it is
                    ' looked up once and cached for later calls.
                    If mvarPipeIndex(i) = 0 Then mvarPipeIndex(i) = PipeIndexFromTag(mvarPipeNumber(i))
                    ' An empty PipeClosedBy string is what marks the pipe as open.
                    If PipeObj(mvarPipeIndex(i)).PipeClosedBy.Length = 0 Then
                        Result = mvarPipeIndex(i)
                        Exit For
                    End If
                End If
            Next i

            ' Example: slots hold tags 5 and -8 and pipe 5 is closed. The loop finds nothing, so
            ' slot 1 (tag 5) is returned. Slot 1 is used whatever its sign.
            If Result = 0 And mvarNumberOfPipes > 0 Then 'No open Pipes. Return FIRST Upstream/S Pipe if exists.
                If ReturnSigned Then
                    Result = Me.PipeIndexSigned(1)
                Else
                    Result = mvarPipeIndex(1)
                    ' The cache may still be empty if slot 1 was skipped by the loop, so the tag
                    ' is resolved directly here.
                    If Result = 0 Then Result = PipeIndexFromTag(mvarPipeNumber(1))
                End If
            End If

            Return Result
        End Get
    End Property

    Public ReadOnly Property GetUpstreamPipeIndex() As Integer
        Get
            If EXE_Mode Then On Error Resume Next

            ' A junction with more than two connections has no single upstream pipe, so 0 is
            ' returned. Callers must treat 0 as "none".
            If mvarNumberOfPipes > 2 Then Return 0

            Dim J As Integer
            Dim Result As Integer = 0

            ' Takes the first positive tag and resolves it on every call, without using the
            ' mvarPipeIndex cache.
            For J = 1 To mvarNumberOfPipes
                If mvarPipeNumber(J) > 0 Then
                    Result = PipeIndexFromTag(mvarPipeNumber(J))
                    Exit For
                End If
            Next J

            Return Result
        End Get
    End Property

    Public ReadOnly Property GetDownstreamPipeIndex() As Integer
        Get
            If EXE_Mode Then On Error Resume Next

            ' Same two-connection limit as GetUpstreamPipeIndex; 0 means no single downstream
            ' pipe.
            If mvarNumberOfPipes > 2 Then Return 0

            Dim Result As Integer = 0

            For J As Integer = 1 To mvarNumberOfPipes
                ' A negative tag marks the downstream side; the first such slot wins.
                If mvarPipeNumber(J) < 0 Then
                    Result = PipeIndexFromTag(mvarPipeNumber(J))
                    Exit For
                End If
            Next J

            Return Result
        End Get
    End Property

    Public Property ImageSize() As Single
        Get
            Return mvarImageSize
        End Get
        Set(ByVal Value As Single)
            ' Every assignment, including one with an unchanged value, resizes the drawn junction
            ' image at once.
            mvarImageSize = Value
            UpdateJctImageSize()
        End Set
    End Property



    ''' <summary>
    ''' Returns Nothing when no specific-type object exists. Typed as Object, so callers bind to its
    ''' members late, as the Number setter does when scanning events.
    ''' </summary>
    Public ReadOnly Property SpecificJunctionType() As Object
        Get
            If mvarInternalType IsNot Nothing Then SpecificJunctionType = mvarInternalType
        End Get
    End Property

    Public ReadOnly Property ModifiedDescendantsExist() As Boolean 'To warn of descendant specific rows if
        Get                                                 'deleting a row for a junction object (say) of this type.
            Dim Result As Boolean = False
            ModifiedDescendantsExist = Result
        End Get
    End Property

    ''' <summary>
    ''' Read live from the diagram label's current position, unlike AbsoluteLabelY_VR, which uses a
    ''' stored value.
    ''' </summary>
    Public ReadOnly Property AbsoluteLabelX() As Single
        Get
            Return GoJunction.AFTLabel.Left
        End Get
    End Property

    Public ReadOnly Property AbsoluteLabelY() As Single
        Get
            Return GoJunction.AFTLabel.Top
        End Get
    End Property

    ''' <summary>
    ''' Link data is returned only when automated sizing is in use and this junction's level is
    ''' discrete; every other case yields 0.
    ''' </summary>
    Public ReadOnly Property OptLinking() As Object
        Get
            If EXE_Mode Then On Error Resume Next
            If IsAutomatedSizingUsedAny() Then
                If JctOptimizationLevel = optlevelEnum.optlevelDiscrete Then
                    OptLinking = mvarInternalType.LinkData
                Else
                    OptLinking = 0
                End If
            Else
                OptLinking = 0
            End If
        End Get
    End Property

    Public Property JctIndex() As Integer 'RENVEVIA Junction Index used to find specific pipe type.
        Get
            Return mvarJctIndex
        End Get
        Set(ByVal Value As Integer)
            If EXE_Mode Then On Error Resume Next

            ' Only a real change is stored and pushed to the specific-type object, so its
            ' ParentJctIndex stays equal to this index.
            If Me.JctIndex <> Value Then
                mvarJctIndex = Value
                If mvarInternalType IsNot Nothing Then
                    mvarInternalType.ParentJctIndex = mvarJctIndex
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Like the other J-prefixed accessors, this returns the sub-object for one junction kind, or
    ''' Nothing when this junction does not hold that kind. Callers must test for Nothing before
    ''' using it.
    ''' </summary>
    Public ReadOnly Property JOrifice() As CJctOrifice
        Get
            JOrifice = Nothing
            If mvarOrifice IsNot Nothing Then JOrifice = mvarOrifice
        End Get
    End Property

    Public ReadOnly Property JPresKnown() As CJctPressureKnown
        Get
            JPresKnown = Nothing
            If mvarPressureKnown IsNot Nothing Then JPresKnown = mvarPressureKnown
        End Get
    End Property

    Public ReadOnly Property JPump() As CJctPump
        Get
            JPump = Nothing
            If mvarPump IsNot Nothing Then JPump = mvarPump
        End Get
    End Property

    Public ReadOnly Property JTank() As CJctTank
        Get
            JTank = Nothing
            If mvarTank IsNot Nothing Then JTank = mvarTank
        End Get
    End Property

    Public ReadOnly Property JScreen() As CJctScreen
        Get
            JScreen = Nothing
            If mvarScreen IsNot Nothing Then JScreen = mvarScreen
        End Get
    End Property

    Public ReadOnly Property JSpray() As CJctSpray
        Get
            JSpray = Nothing
            If mvarSpray IsNot Nothing Then JSpray = mvarSpray
        End Get
    End Property

    Public ReadOnly Property JTeeWye() As CJctTeeWye
        Get
            JTeeWye = Nothing
            If mvarTeeWye IsNot Nothing Then JTeeWye = mvarTeeWye
        End Get
    End Property

    Public Property Notes() As String
        Get
            Return mvarNotes
        End Get
        Set(ByVal Value As String)
            mvarNotes = Value
        End Set
    End Property

    Public Property SolutionStatus() As Integer
        Get
            Return mvarSolutionStatus
        End Get
        Set(ByVal Value As Integer)
            mvarSolutionStatus = Value
        End Set
    End Property

    Public Property ModelStatus() As Integer
        Get
            Return mvarModelStatus
        End Get
        Set(ByVal Value As Integer)
            mvarModelStatus = Value
        End Set
    End Property

    Public Property SpecialCondition() As Integer
        Get
            Return mvarSpecialCondition
        End Get
        Set(ByVal Value As Integer)
            mvarSpecialCondition = Value
            ' Every assignment is mirrored into SpecialConditionSolver, so the two never differ
            ' after a set.
            SpecialConditionSolver = mvarSpecialCondition
        End Set
    End Property

    Public Property InitialTemperatureUnits() As String
        Get
            Return mvarInitialTemperatureUnits
        End Get
        Set(ByVal Value As String)
            mvarInitialTemperatureUnits = Value
        End Set
    End Property
    Public Property InitialTemperature() As Double
        Get
            Return mvarInitialTemperature
        End Get
        Set(ByVal Value As Double)
            mvarInitialTemperature = Value
        End Set
    End Property

    Public Property InitialPressureUnits() As String
        Get
            Return mvarInitialPressureUnits
        End Get
        Set(ByVal Value As String)
            mvarInitialPressureUnits = Value
        End Set
    End Property
    Public Property InitialPressure() As Double
        Get
            Return mvarInitialPressure
        End Get
        Set(ByVal Value As Double)
            mvarInitialPressure = Value
        End Set
    End Property

    Public Property InitialPressureType() As Integer
        Get
            Return mvarInitialPressureType
        End Get
        Set(ByVal Value As Integer)
            mvarInitialPressureType = Value
        End Set
    End Property

    ''' <summary>
    ''' Location is not used. The result is always the inlet elevation already converted to feet,
    ''' not the value in user units held by Elevation.
    ''' </summary>
    Public ReadOnly Property JctElevation(Optional ByVal Location As Integer = 1) As Single 'eg.g =JctObj(LinkTo3WayIndex3).JctElevation.
        Get
            JctElevation = mvarJctElevation
        End Get
    End Property

    Public Property ElevationUnits() As String 'JUST Store and Retrieve ELEVATION UNITS.
        Get
            Return mvarElevationUnits
        End Get
        Set(ByVal Value As String) 'NEED TO SET ELLEVATIONS H1 AND H1JCT due to CHANCE THAT BASE UNITS CHANGED.
            ' Whenever units are assigned, both derived elevations in feet are recomputed from the
            ' stored raw values.
            If EXE_Mode Then On Error Resume Next 'BASED ON UNITS CHANGE.
            If UnitsExist(Value) Then
                mvarElevationUnits = Value.Trim
                ' Example: if Convert_To_Feet returns 3 for the new units and Elevation is 10, the
                ' inlet elevation in feet becomes 30.
                mvarJctElevation = Convert_To_Feet(mvarElevationUnits) * mvarElevation
                If SecondElevationUsed Then
                    mvarJctElevationOut = Convert_To_Feet(mvarElevationUnits) * mvarElevationOut
                Else
                    ' Without a second elevation, the outlet simply mirrors the inlet value in
                    ' feet.
                    mvarJctElevationOut = mvarJctElevation
                End If
            Else
                ' Unknown units reset the units to "None" and zero both values in feet. The raw
                ' Elevation and ElevationOut are kept, so a later valid units assignment rebuilds
                ' them.
                mvarElevationUnits = "None"
                mvarJctElevation = 0
                mvarJctElevationOut = 0
            End If
        End Set
    End Property

    Public Property Elevation() As Single 'Elevation INLET.
        Get
            Return mvarElevation
        End Get
        Set(value As Single)
            If EXE_Mode Then On Error Resume Next

            ' Recomputes only on a real change and only with valid units. With invalid units, the
            ' values in feet stay as ElevationUnits left them (zero).
            If mvarElevation <> value Then
                mvarElevation = value
                If UnitsExist(mvarElevationUnits) Then
                    mvarJctElevation = Convert_To_Feet(mvarElevationUnits) * mvarElevation
                    ' While no second elevation is used, the outlet value in feet follows the
                    ' inlet.
                    If Not SecondElevationUsed Then mvarJctElevationOut = mvarJctElevation
                End If
            End If
        End Set
    End Property

    Public ReadOnly Property PipeNumber(ByVal Index As Integer) As Integer
        Get
            If EXE_Mode Then On Error Resume Next
            ' Types 7 and 27 accept slots 1 to 3 regardless of mvarNumberOfPipes; other types are
            ' bounded by the pipe count. Example: type 7 with two pipes and Index 3 returns
            ' mvarPipeNumber(3), while any other type returns 0 for that index.
            If JctType = 7 Or
               JctType = 27 Then
                If Index <= 0 Or Index > 3 Then
                    PipeNumber = 0
                Else
                    PipeNumber = mvarPipeNumber(Index)
                End If
            Else
                If Index <= 0 Or Index > mvarNumberOfPipes Then
                    PipeNumber = 0
                Else
                    PipeNumber = mvarPipeNumber(Index)
                End If
            End If
        End Get
    End Property

    Public ReadOnly Property NumberOfPipes() As Integer
        Get
            NumberOfPipes = mvarNumberOfPipes
        End Get
    End Property

    Public Property Name() As String
        Get
            Return mvarName
        End Get
        Set(ByVal Value As String)
            If EXE_Mode Then On Error Resume Next
            ' The name is cleaned before the comparison, so an input that only differs in what
            ' Clean_String removes counts as no change.
            Value = Clean_String(Value)
            If mvarName <> Value Then
                ' Temporary objects never raise the graphics-changed flag.
                If Not ThisIsATempObj Then GraphicsChange = True
                mvarName = Value
                ' The label is not refreshed while loading.
                If Not LoadFlag Then UpdateJctLabel(True)
            End If
        End Set
    End Property

    Public ReadOnly Property NumCostDBsUsed() As Integer
        Get
            NumCostDBsUsed = mvarNumCostDBsUsed
        End Get
    End Property

    Public ReadOnly Property NumCostItems() As Integer
        Get
            NumCostItems = mvarNumCostItems
        End Get
    End Property
    Public ReadOnly Property NumCostMults() As Integer
        Get
            NumCostMults = mvarNumCostMults
        End Get
    End Property

    Public Property Number() As Integer
        Get
            Return mvarNumber
        End Get
        Set(ByVal Value As Integer)
            If EXE_Mode Then On Error Resume Next
            Dim J As Integer, K As Integer, I As Integer, ObjIndex As Integer

            If Value <> mvarNumber Then 'Busines runs Pipe Tags which might equal Jct Tag Values .EG 105.
                ' Registers, scenarios, bookmarks, groups and raw data are re-keyed only outside
                ' loading. The steps after this block run in both cases. Every lookup uses the old
                ' tag in mvarNumber, which is why mvarNumber is assigned last.
                If Not LoadFlag Then
                    With JctTagRegister
                        .ChangeTag(mvarNumber, Value, ScenarioMgr.CurrentPathName, JctIndex, JctType)
                    End With

                    ScenarioMgr.Scenario(ScenarioMgr.CurrentNumber).ChangeScenarioJctPipe(objtypesEnum.objtypeJct, mvarNumber, Value, mvarName, JctType)
                    'Now do for all child scenarios of this one
                    ScenarioMgr.ChangeChildrenTags(1, ScenarioMgr.CurrentPathName, mvarNumber, Value, mvarName, JctType)
                    GraphItemsUpdateJctTags(mvarNumber, Value)

                    Bookmarks.ChangeBookmarkTag(mvarNumber, Value, 1)
                    WkspGroups.ChangeObjTag(objtypesEnum.objtypeJct, mvarNumber, Value)
                    If JctTagRegister.IsTagUsedInAParentScenario(mvarNumber) Then
                        'Environmental tags can not change in parent do nothing
                    Else
                        GSCManager.ChangeObjTag(1, mvarNumber, Value)
                    End If


                    ' The raw data reference is moved by removing the entry under the old tag and
                    ' then adding one under the new tag for the current scenario.
                    If Not EmptyString(RawDataFileName) Then
                        RawDataManager.RemoveRawDataReference(RawDataFileName, mvarNumber, ScenarioMgr.CurrentNumber)
                        I = RawDataManager.AddRawDataReference(RawDataFileName, Value, ScenarioMgr.CurrentNumber, 1)
                    End If

                    If JctType = 17 Then
                        mvarInternalType.UpdateRawDataLink(mvarNumber, Value) 'Change Raw Data file structure.
                    End If

                    ' The linked heat exchanger's index is re-resolved and cached here. The
                    ' partner's link number is then pointed at the new tag, so the two-way thermal
                    ' link survives the rename.
                    If JctType = 15 And IsHeatTransferModeled() Then
                        If JHeatExch.LinkThermalToHexNumber > 0 Then
                            JHeatExch.LinkThermalToHexIndex = JctIndexFromTag(JHeatExch.LinkThermalToHexNumber)
                            If JHeatExch.LinkThermalToHexIndex > 0 Then
                                JctObj(JHeatExch.LinkThermalToHexIndex).JHeatExch.LinkThermalToHexNumber = Value
                            End If
                        End If
                    End If
                    ' AndAlso keeps JPump from being read for other types. Only one partner
                    ' back-reference is rewritten: the upstream one if it is set, otherwise the
                    ' downstream one.
                    If JctType = 17 AndAlso JPump.PumpCategory = 2 Then
                        If JPump.UpstreamJctForTakeoffCalcs > 0 Then
                            JctObj(JctIndexFromTag(JPump.UpstreamJctForTakeoffCalcs)).JPump.DownstreamJctForTakeoffCalcs = Value
                        ElseIf JPump.DownstreamJctForTakeoffCalcs > 0 Then
                            JctObj(JctIndexFromTag(JPump.DownstreamJctForTakeoffCalcs)).JPump.UpstreamJctForTakeoffCalcs = Value
                        End If
                    End If
                End If

                ' Design alerts are remapped whenever any exist, so their stored tags follow the
                ' change.
                If NumDesignAlerts > 0 Then 'Must update Tag.
                    DesignAlertMgr.ReMapAllObjectsAndSets()
                End If

                If Not ThisIsATempObj Then GraphicsChange = True
                ' Pipe tags are stored signed, so the absolute value is used to find each pipe.
                ' The sign tells the pipe which of its ends attaches here.
                For J = 1 To mvarNumberOfPipes
                    K = PipeIndexFromTag(Math.Abs(mvarPipeNumber(J)))
                    If PipeObj(K) IsNot Nothing Then
                        PipeObj(K).UpdateJctTag(Math.Sign(mvarPipeNumber(J)), Value, JctIndex, True)
                    End If
                Next J

                ' ObjIndex keeps the old tag. Every junction's two event slots (0 and 1) are
                ' scanned, and any event whose first object equals the old tag is moved to the new
                ' one.
                ObjIndex = mvarNumber
                For J = 1 To MaxJctIndex
                    With JctObj(J).SpecificJunctionType
                        If .JctHasEvents Then
                            If .AbsoluteTime >= TransientTypeEnum.TransientTypeSingleEvent Then
                                For I = 0 To 1
                                    ' Only event parameters of a pipe/junction kind, and only a
                                    ' positive old tag, lead to a rewrite.
                                    If EventParameterType(.EventParameter(I)) >= 1 And ObjIndex > 0 Then 'Pipe Jct designator.
                                        If .EventFirstObject(I) = ObjIndex Then 'Object Tag.
                                            .EventFirstObject(I) = Value
                                        End If
                                    End If
                                Next I
                            End If
                        End If
                    End With
                Next J
                ' The pulse location is followed only when that feature's access level is Use.
                If FORMMDI.pfaAccess = pfaAccessEnum.pfaAccessUse Then
                    If PFAParameters.PFAPulseLocationTag = mvarNumber Then
                        PFAParameters.PFAPulseLocationTag = Value
                    End If
                End If
                If IsAutomatedSizingUsedAny() Then
                    ' The dependent design manager is re-keyed only if it holds a record under the
                    ' old tag.
                    If Optimization.OptimizationData.DependentDesignJctMgr.BaseJctRecordExists(mvarNumber) Then
                        Optimization.OptimizationData.DependentDesignJctMgr.BaseJctTagChanged(mvarNumber, Value)
                    End If
                End If
                ' Committed only after all the re-keying above, which looks things up by the old
                ' value.
                mvarNumber = Value
                If Not LoadFlag Then UpdateJctLabel(True)
            End If
        End Set
    End Property

    Public ReadOnly Property MaxNumPipes() As Integer
        Get
            MaxNumPipes = mvarMaxNumPipes
        End Get
    End Property

    Public ReadOnly Property JValve() As CJctValve
        Get
            JValve = Nothing
            If mvarValve IsNot Nothing Then JValve = mvarValve
        End Get
    End Property

    Public ReadOnly Property JBranch() As CJctBranch
        Get
            JBranch = Nothing
            If mvarBranch IsNot Nothing Then JBranch = mvarBranch
        End Get
    End Property


    Public ReadOnly Property JControlValve() As CJctControlValve
        Get
            JControlValve = Nothing
            If mvarControlValve IsNot Nothing Then JControlValve = mvarControlValve
        End Get
    End Property

    Public ReadOnly Property JDeadEnd() As CJctDeadEnd
        Get
            JDeadEnd = Nothing
            If mvarDeadEnd IsNot Nothing Then JDeadEnd = mvarDeadEnd
        End Get
    End Property

    Public ReadOnly Property JVenturi() As CJctVenturi
        Get
            JVenturi = Nothing
            If mvarVenturi IsNot Nothing Then JVenturi = mvarVenturi
        End Get
    End Property
    Public ReadOnly Property JElbow() As CJctElbow
        Get
            JElbow = Nothing
            If mvarElbow IsNot Nothing Then JElbow = mvarElbow
        End Get
    End Property

    Public ReadOnly Property JHeatExch() As CJctHeatExch
        Get
            JHeatExch = Nothing
            If mvarHeatExch IsNot Nothing Then JHeatExch = mvarHeatExch
        End Get
    End Property

    Public ReadOnly Property JFlowKnown() As CJctFlowKnown
        Get
            JFlowKnown = Nothing
            If mvarFlowKnown IsNot Nothing Then JFlowKnown = mvarFlowKnown
        End Get
    End Property

    Public ReadOnly Property JGenComp() As CJctGenComp
        Get
            JGenComp = Nothing
            If mvarGenComp IsNot Nothing Then JGenComp = mvarGenComp
        End Get
    End Property

    Public ReadOnly Property JCheckValve() As CJctCheckValve
        Get
            JCheckValve = Nothing
            If mvarCheckValve IsNot Nothing Then JCheckValve = mvarCheckValve
        End Get
    End Property

    Public ReadOnly Property JReliefValve() As CJctReliefValve
        Get
            JReliefValve = Nothing
            If mvarReliefValve IsNot Nothing Then JReliefValve = mvarReliefValve
        End Get
    End Property

    Public ReadOnly Property JThreeWayValve() As CJctThreeWayValve
        Get
            JThreeWayValve = Nothing
            If mvarThreeWayValve IsNot Nothing Then JThreeWayValve = mvarThreeWayValve
        End Get
    End Property

    Public ReadOnly Property JAreaChange() As CJctAreaChange
        Get
            JAreaChange = Nothing
            If mvarAreaChange IsNot Nothing Then JAreaChange = mvarAreaChange
        End Get
    End Property

    Public ReadOnly Property JctSupportsTransientData() As Boolean
        Get
            JctSupportsTransientData = mvarInternalType.JctSupportsTransientData
        End Get
    End Property

    Public ReadOnly Property JctIconSize_DEAD() As Single 'Distance between Ajoining Pipes.
        Get
            JctIconSize_DEAD = 0
        End Get
    End Property
    ''' <summary>
    ''' This is a private property, not a field. Reads return mvarTempNumPipes, and a changed count
    ''' is copied to the specific-type object so both see the same number of pipes.
    ''' </summary>
    Private Property mvarNumberOfPipes() As Integer
        Get
            Return mvarTempNumPipes
        End Get
        Set(ByVal Value As Integer)
            If mvarTempNumPipes <> Value Then
                mvarTempNumPipes = Value
                If mvarInternalType IsNot Nothing Then
                    mvarInternalType.NumJctTypePipes = Value
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' The level comes from the specific-type object's OptimizeFlag; in EXE mode an error there
    ''' does not propagate.
    ''' </summary>
    Public ReadOnly Property JctOptimizationLevel() As optlevelEnum
        'OINJ Junction Types have Discrete and Pattern Optimization Flags.
        Get
            If EXE_Mode Then On Error Resume Next
            JctOptimizationLevel = mvarInternalType.OptimizeFlag
        End Get
    End Property
    Public ReadOnly Property KBaseCostIndex(ByVal Index As Integer) As Integer
        Get
            ' Valid indices are 1 to mvarNumKBaseCosts. Outside that range the function's default
            ' value of 0 is returned.
            If Index > 0 And Index <= mvarNumKBaseCosts Then
                KBaseCostIndex = mvarKBaseCostIndex(Index)
            End If
        End Get
    End Property

    Public ReadOnly Property NumCostTypeAmounts() As Integer
        Get
            NumCostTypeAmounts = mvarNumCostTypeAmounts
        End Get
    End Property

    Public ReadOnly Property NumEnergyCostDBsUsed() As Integer
        Get
            NumEnergyCostDBsUsed = mvarNumEnergyCostDBsUsed
        End Get
    End Property
    Public ReadOnly Property NumKBaseCosts() As Integer
        Get
            NumKBaseCosts = mvarNumKBaseCosts
        End Get
    End Property
    Public ReadOnly Property NumMaxCostGroups() As Integer
        Get
            NumMaxCostGroups = mvarNumMaxCostGps
        End Get
    End Property
    Public Property ElevationOut() As Single
        Get
            Return mvarElevationOut
        End Get
        Set(ByVal Value As Single)
            If EXE_Mode Then On Error Resume Next
            ' When units are valid, a real change is converted to feet whether or not
            ' SecondElevationUsed is set. A later Elevation or ElevationUnits set puts the mirror
            ' back while that flag is off.
            If mvarElevationOut <> Value Then
                mvarElevationOut = Value
                If UnitsExist(mvarElevationUnits) Then
                    mvarJctElevationOut = Convert_To_Feet(mvarElevationUnits) * mvarElevationOut
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Returns True if any listed database is invalid, disabled or not connected. CheckOnly is
    ''' passed ByRef but is only read here.
    ''' </summary>
    Public Function RemoveDisconnectedDBs(Optional ByRef CheckOnly As Boolean = False) As Boolean 'Remove Cost DBs which have no connected cost fields, and return True if so.
        If EXE_Mode Then On Error Resume Next
        Dim J As Integer
        RemoveDisconnectedDBs = False

        Dim Stop1 As Boolean = False 'Watch for DBs with no connected cost fields.
        Dim CostDBDesc As String
        Dim DBObj As Integer

        ' RemoveCostDB changes the list and its count, so the scan starts over after each removal
        ' and repeats until a pass removes nothing. With CheckOnly set, Stop1 stays False, so one
        ' hit ends the loop.
        Stop1 = True
        Do While Stop1
            Stop1 = False
            For J = 1 To mvarNumCostDBsUsed
                ' The "%ALL%" entry ends the scan; entries after it are not checked.
                If mvarCostDBDesc(J) = "%ALL%" Then Exit For

                CostDBDesc = mvarCostDBDesc(J)
                DBObj = GetDBIndex(CostDBDesc)

                If DBObj = 0 Then 'Invalid DBDesc or Disabled DB.
                    If Not CheckOnly Then
                        RemoveCostDB(CostDBDesc, False)
                        Stop1 = True
                    End If
                    RemoveDisconnectedDBs = True
                    Exit For

                ElseIf Not DatabaseObj(DBObj).IsDBFieldConnected(11) Then
                    If Not CheckOnly Then
                        RemoveCostDB(CostDBDesc, False)
                        Stop1 = True
                    End If
                    RemoveDisconnectedDBs = True
                    Exit For
                End If
            Next J
        Loop

        ' An emptied list gets "%ALL%" back, and this refill runs even when CheckOnly is True.
        If mvarNumCostDBsUsed = 0 Then
            AddCostDB("%ALL%", False)
        End If

        ' Type 17 also keeps a separate energy cost list. It is pruned the same way, but checks
        ' field 15 and passes True to RemoveCostDB and AddCostDB to select that list.
        If JctType = 17 Then
            Stop1 = True
            Do While Stop1
                Stop1 = False
                For J = 1 To mvarNumEnergyCostDBsUsed
                    If mvarEnergyCostDBDesc(J) = "%ALL%" Then Exit For

                    CostDBDesc = mvarEnergyCostDBDesc(J)
                    DBObj = GetDBIndex(CostDBDesc)

                    If DBObj = 0 Then 'Invalid DBDesc or Disabled DB.
                        If Not CheckOnly Then
                            RemoveCostDB(CostDBDesc, True)
                            Stop1 = True
                        End If
                        RemoveDisconnectedDBs = True
                        Exit For

                    ElseIf Not DatabaseObj(DBObj).IsDBFieldConnected(15) Then
                        If Not CheckOnly Then
                            RemoveCostDB(CostDBDesc, True)
                            Stop1 = True
                        End If
                        RemoveDisconnectedDBs = True
                        Exit For
                    End If
                Next J
            Loop

            If mvarNumEnergyCostDBsUsed = 0 Then
                AddCostDB("%ALL%", True)
            End If
        End If

    End Function

    ''' <summary>
    ''' Captures the current stagnation temperature and pressure outputs, so that
    ''' LoadRecentOutputFromTempVars can later restore exactly these values.
    ''' </summary>
    Public Sub SaveRecentOutputToTempVars()

        mvarRecentOutputTemperatureStag = OutputTemperatureStag
        mvarRecentOutputPressureStag = OutputPressureStag

    End Sub
    ''' <summary>
    ''' Restores whatever the last SaveRecentOutputToTempVars captured, overwriting the current
    ''' stagnation outputs.
    ''' </summary>
    Public Sub LoadRecentOutputFromTempVars()

        OutputTemperatureStag = mvarRecentOutputTemperatureStag
        OutputPressureStag = mvarRecentOutputPressureStag

    End Sub
End Class
