' Keeps a pipe's geometry, cost, link, heat-transfer and label state consistent: many setters
' store a value and, when it changes, call the matching recalculation (CalcPipeArea,
' DuctSizeChange, UpdateWavespeed, CalcSinePipe, SetPipeElevs, UpdateAdditionalLossK). Indexed
' properties check the index against a stored count, so out-of-range reads give the type's default
' and out-of-range writes are dropped. SetPipeOrientation classifies the pipe from the junction
' elevations read through JctObj and from the per-segment end elevations and lengths in feet. Link
' resolution walks LinkData tags through PipeIndexFromTag and PipeObj. When EXE_Mode is set, many
' members resume after runtime errors instead of raising them.
Partial Friend Class CPipe

    ''' <summary>
    ''' Writes PipeOrientation, and for a single segment also PipeAngle, PipeSineValue and
    ''' PipeCosineValue. With several segments only PipeOrientation is written, so angle values from
    ''' an earlier call stay as they were. Elevations and lengths are read in feet, so the
    ''' per-segment feet arrays and the junction elevations must be current before this runs.
    ''' </summary>
    Friend Sub SetPipeOrientation()
        'This routine sets the local variable "PipeOrientation" to follow
        'the rules below.

        'Rules:

        '   If there is more than one length segment:
        '       If every segment is horizontal then: HorizontalPipe
        '       If every segment is vertical then: VerticalPipe
        '   If there is only one length segment:
        '       If end elevs are horizontal : HorizontalPipe
        '       If end elevs are vertical   : VerticalPipe
        '       If Length equals difference in end elevs: VerticalPipe
        '           otherwise: AngledPipe
        If EXE_Mode Then On Error Resume Next

        Dim TempCurElev As Single
        Dim TempPriorElev As Single
        Dim i As Integer

        ' A pipe without both end junctions assigned returns at once and leaves the previous
        ' classification untouched, so JctObj(0) is never read.
        If UpstreamJctIndex = 0 Or DownstreamJctIndex = 0 Then GoTo ExitSub
        If mvarNumLengthSegments = 1 Then
            ' Each end elevation is looked up on its junction, keyed by this pipe's number.
            TempPriorElev = JctObj(UpstreamJctIndex).PipeElevationFeet(mvarNumber)
            TempCurElev = JctObj(DownstreamJctIndex).PipeElevationFeet(mvarNumber)


            ' Ends count as horizontal when NearRealNumbers judges them close with the 0.99999
            ' factor, not only when they are exactly equal.
            If NearRealNumbers(TempPriorElev, TempCurElev, 0.99999) Then
                'Horizontal
                PipeOrientation = pipeorientationEnum.pipeorientationHorizontal
                PipeAngle = 0
                PipeSineValue = 0
                PipeCosineValue = 1
            ElseIf NearRealNumbers(Math.Abs(TempPriorElev - TempCurElev), mvarLengthSegmentLengthFeet(1), 0.99999) Then
                'Vertical
                PipeOrientation = pipeorientationEnum.pipeorientationVertical
                ' The sign of the rise gives the direction. Upstream at 10 ft, downstream at 0 ft
                ' and a 10 ft segment give a drop of 10 that matches the length, so PipeAngle is
                ' -90 and PipeSineValue is -1.
                PipeAngle = 90 * Math.Sign(TempCurElev - TempPriorElev)
                PipeSineValue = 1 * Math.Sign(TempCurElev - TempPriorElev)
                PipeCosineValue = 0
            Else
                'Angled
                PipeOrientation = pipeorientationEnum.pipeorientationAngled
                'set the Pipe Angle,Sine value & Cosine value
                Call GetPipeAngleValues(1, PipeAngle, PipeSineValue, PipeCosineValue)
                ' An angled result whose sine works out to exactly plus or minus one is
                ' reclassified as vertical, while the angle, sine and cosine keep the values just
                ' computed.
                If Math.Abs(PipeSineValue) = 1 Then
                    PipeOrientation = pipeorientationEnum.pipeorientationVertical
                End If
            End If
        Else
            ' Each segment starts at the previous segment's end elevation. The first segment
            ' starts at the upstream junction, and the last ends at the downstream junction
            ' instead of at a stored end elevation.
            For i = 1 To mvarNumLengthSegments
                'set the additional elevation values
                If i = 1 Then
                    TempPriorElev = JctObj(UpstreamJctIndex).PipeElevationFeet(mvarNumber)
                    TempCurElev = mvarLengthSegmentEndElevFeet(i)
                ElseIf i = mvarNumLengthSegments Then
                    TempPriorElev = mvarLengthSegmentEndElevFeet(i - 1)
                    TempCurElev = JctObj(DownstreamJctIndex).PipeElevationFeet(mvarNumber)
                Else
                    TempPriorElev = mvarLengthSegmentEndElevFeet(i - 1)
                    TempCurElev = mvarLengthSegmentEndElevFeet(i)
                End If

                ' The first segment sets the class, and each later segment keeps it only while it
                ' matches. A horizontal or vertical run that meets a different kind becomes Mixed,
                ' but an Angled class absorbs later horizontal or vertical segments. Example:
                ' horizontal, horizontal, vertical gives Horizontal, Horizontal, then Mixed, while
                ' angled then horizontal stays Angled.
                If NearRealNumbers(TempPriorElev, TempCurElev, 0.99999) And (PipeOrientation = pipeorientationEnum.pipeorientationHorizontal Or i = 1) Then
                    'Horizontal
                    PipeOrientation = pipeorientationEnum.pipeorientationHorizontal
                ElseIf NearRealNumbers(Math.Abs(TempPriorElev - TempCurElev), mvarLengthSegmentLengthFeet(i), 0.99999) And (PipeOrientation = pipeorientationEnum.pipeorientationVertical Or i = 1) Then
                    'Vertical
                    PipeOrientation = pipeorientationEnum.pipeorientationVertical
                ElseIf PipeOrientation = pipeorientationEnum.pipeorientationAngled Or i = 1 Then
                    'Angled
                    PipeOrientation = pipeorientationEnum.pipeorientationAngled
                Else
                    'Mixed
                    PipeOrientation = pipeorientationEnum.pipeorientationMixed
                    ' Mixed is final, so the loop stops at the first mismatch and later segments
                    ' are not examined.
                    GoTo ExitSub
                End If
            Next i
        End If

ExitSub:
        Exit Sub

    End Sub

    ''' <summary>
    ''' Location 1 returns the inlet temperature; any other value, not just 2, returns the outlet
    ''' temperature.
    ''' </summary>
    Friend ReadOnly Property OutputPipeTemperature(ByVal Location As Integer) As Double
        Get
            If EXE_Mode Then On Error Resume Next

            If Location = 1 Then
                OutputPipeTemperature = mvarPipeTempInlet
            Else
                OutputPipeTemperature = mvarPipeTempOutlet
            End If

ExitProperty:
            Exit Property

        End Get
    End Property

    ''' <summary>
    ''' Only slots 1 through 6 are reachable. An index outside that range reads as 0, and a write to
    ''' it is ignored.
    ''' </summary>
    Friend Property HTResistanceOrder(ByVal Index As Integer) As Integer
        Get
            If EXE_Mode Then On Error Resume Next

            If Index >= 1 And Index <= 6 Then
                HTResistanceOrder = mvarHTResistanceOrder(Index)
            End If
        End Get
        Set(ByVal Value As Integer)
            If EXE_Mode Then On Error Resume Next

            If Index >= 1 And Index <= 6 Then
                mvarHTResistanceOrder(Index) = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Both indices are checked against the current constraint count and parameter count, so a
    ''' status outside that grid reads as 0 and a write to it is ignored.
    ''' </summary>
    Friend Property ContinousConstraintStatus(ByVal nConst As Integer, ByVal nParam As Integer) As Integer
        Get

            If EXE_Mode Then On Error Resume Next

            If nConst > 0 And nConst <= mvarNumConstraints And nParam > 0 And nParam <= mvarMaxNumConstParams Then
                ContinousConstraintStatus = mvarContinousConstraintStatus(nConst, nParam)
            Else
                ContinousConstraintStatus = 0
            End If
        End Get
        Set(ByVal Value As Integer)

            If EXE_Mode Then On Error Resume Next

            If nConst > 0 And nConst <= mvarNumConstraints And nParam > 0 And nParam <= mvarMaxNumConstParams Then
                mvarContinousConstraintStatus(nConst, nParam) = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' An index equal to the upstream end yields the downstream junction. Any other value,
    ''' including an index at neither end, yields the upstream junction.
    ''' </summary>
    Friend ReadOnly Property GetOtherJctIndex(ByVal CurrentJctIndex As Integer) As Integer
        Get
            'get the other junction index for a pipe

            If UpstreamJctIndex = CurrentJctIndex Then
                GetOtherJctIndex = DownstreamJctIndex
            Else
                GetOtherJctIndex = UpstreamJctIndex
            End If
        End Get
    End Property

    ''' <summary>
    ''' EndPoint 1 maps to the upstream junction and 2 to the downstream junction; any other value
    ''' falls back to upstream.
    ''' </summary>
    Friend ReadOnly Property JctIndexAtPipeEnd(ByVal EndPoint As Integer) As Integer
        Get
            'get the junction index for a given pipe end

            Select Case EndPoint
                Case 1
                    JctIndexAtPipeEnd = UpstreamJctIndex
                Case 2
                    JctIndexAtPipeEnd = DownstreamJctIndex
                Case Else
                    JctIndexAtPipeEnd = UpstreamJctIndex
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Resolves the index of the pipe this pipe follows, based on mvarOptimizeFlag and LinkData,
    ''' and returns -1 when no linked pipe is found.
    ''' </summary>
    Friend ReadOnly Property GetUltimateLinkPipeIndex(Optional ByVal AllowLinkBasis As Boolean = False) As Integer
        Get
            'gets the UltimateLink pipe index
            If EXE_Mode Then On Error Resume Next

            Dim LinkPipeIndex As Integer
            Dim LinkPipeNumber As Integer

            Select Case mvarOptimizeFlag
                ' Flag 5 takes LinkData directly as the tag of the pipe to return.
                Case 5 'exit the function returning this pipe index
                    LinkPipeIndex = -1
                    LinkPipeNumber = LinkData
                ' Flag 1 follows the link one step further. If the linked pipe has a positive
                ' LinkData, that tag is used; otherwise the linked pipe's own number is used.
                ' Example: this pipe links to tag 7 and pipe 7 links to tag 3, so tag 3 is
                ' resolved.
                Case 1 'exiting the function returning the Discrete Look-Up pipe
                    LinkPipeIndex = -1
                    LinkPipeNumber = LinkData
                    LinkPipeNumber = PipeIndexFromTag(LinkPipeNumber)
                    If LinkPipeNumber > 0 Then
                        If PipeObj(LinkPipeNumber).LinkData > 0 Then
                            LinkPipeNumber = PipeObj(LinkPipeNumber).LinkData
                        ElseIf PipeObj(LinkPipeNumber).LinkData = -1 Then
                            LinkPipeNumber = PipeObj(LinkPipeNumber).Number
                        Else
                            'non-optimized pipe
                            LinkPipeNumber = PipeObj(LinkPipeNumber).Number
                        End If
                    Else
                        ' A tag with no matching pipe ends with -1, which skips the index lookup
                        ' below.
                        LinkPipeNumber = -1
                    End If
                ' Flags 2 and 4, and any unlisted flag, never resolve to another pipe; only the
                ' AllowLinkBasis branch below can still return an index for them.
                Case 2, 4 'exit the function and return the global link pipe
                    LinkPipeIndex = -1
                    LinkPipeNumber = -1
                Case Else
                    LinkPipeIndex = -1
                    LinkPipeNumber = -1
            End Select

            ' The resolved tag is turned into an index once more, and a tag with no matching pipe
            ' gives -1.
            If LinkPipeNumber > 0 Then
                LinkPipeIndex = PipeIndexFromTag(LinkPipeNumber)
                If LinkPipeIndex > 0 Then
                    GetUltimateLinkPipeIndex = LinkPipeIndex
                Else
                    GetUltimateLinkPipeIndex = -1
                End If
            ElseIf AllowLinkBasis And LinkData = -1 Then
                ' With AllowLinkBasis set, a pipe whose LinkData is -1 returns its own index,
                ' found from its number.
                GetUltimateLinkPipeIndex = PipeIndexFromTag(mvarNumber)
            Else
                GetUltimateLinkPipeIndex = -1
            End If
ExitProperty:
            Exit Property
        End Get
    End Property

    ''' <summary>
    ''' Flags 1 and 5 give True. Flags 2 and 4 give False, and so does every other flag, through the
    ''' Boolean default.
    ''' </summary>
    Friend ReadOnly Property IsPipeDiscreteOrDependent() As Boolean
        Get
            Select Case mvarOptimizeFlag
                Case 1, 5
                    IsPipeDiscreteOrDependent = True
                Case 2, 4
                    IsPipeDiscreteOrDependent = False
            End Select
        End Get
    End Property

    Friend Property LinkData() As Integer
        Get
            LinkData = mvarLinkData
        End Get

        Set(ByVal Value As Integer)
            Dim LinkPipeIndex As Integer
            If EXE_Mode Then On Error Resume Next

            ' Work is done only on an actual change. The range adjustment below runs only when
            ' automated sizing is in use and this is not a temporary object.
            If mvarLinkData <> Value Then
                mvarLinkData = Value
                If IsAutomatedSizingUsedAny() Then
                    If ThisIsATempObj Then GoTo ExitProperty
                    ' A positive value is the tag of another pipe. That pipe's size range name is
                    ' copied, and if this pipe's current material, size and material type are not
                    ' in that range set, all three are taken from the linked pipe.
                    If mvarLinkData > 0 Then
                        'This pipe is a discrete link
                        LinkPipeIndex = PipeIndexFromTag(mvarLinkData)
                        If LinkPipeIndex > 0 Then
                            'adjust the pipe sizing range set for this pipe
                            If mvarPipeSizeRangeName <> PipeObj(LinkPipeIndex).PipeSizeRangeName Then
                                With PipeObj(LinkPipeIndex)
                                    mvarPipeSizeRangeName = .PipeSizeRangeName
                                    ' The membership check uses the range name just copied, so it
                                    ' tests against the linked pipe's range set.
                                    If Not Optimization.MSTInRangeSet(Material, Size, MaterialType, mvarPipeSizeRangeName) Then
                                        Material = .Material
                                        Size = .Size
                                        MaterialType = .MaterialType
                                    End If
                                End With
                            End If
                        End If
                    End If
                End If
            End If

ExitProperty:
            Exit Property

        End Set
    End Property

    ''' <summary>
    ''' Descriptions are stored per cost-type slot as one tab-separated string, and reading replaces
    ''' each tab with a comma and a space, so entries A and B read as "A, B". An index outside 1 to
    ''' the cost-type count returns Nothing.
    ''' </summary>
    Friend Property CostTypeDBDesc(ByVal Index As Integer) As String
        Get
            'this routine adds extra commas when it reads out the DB Desc.  This is
            'This is so that in PipeNetwork, the cost type combo box does not inadvertently
            'truncate the desc.

            Dim mvarTempPipeDBDesc As String

            If EXE_Mode Then On Error Resume Next

            If Index > 0 And Index <= mvarNumCostTypeAmounts Then
                mvarTempPipeDBDesc = ReplaceStringWithString(mvarCostTypeDBDesc(Index), vbTab, ", ", False) 'add a space
                CostTypeDBDesc = mvarTempPipeDBDesc
            End If
        End Get

        Set(ByVal Value As String)
            Dim mvarTemp2 As String
            Dim mvarStoredLength As Integer
            Dim mvarSearchStr As String
            Dim mvarFoundInDB As Boolean
            Dim TempInteger As Integer
            Dim TempCount As Integer

            If EXE_Mode Then On Error Resume Next

            ' The setter appends rather than replaces: Value is added only if it is not already
            ' one of the tab-separated entries.
            If Index > 0 And Index <= mvarNumCostTypeAmounts Then
                mvarSearchStr = Value
                TempInteger = 0
                mvarStoredLength = mvarCostTypeDBDesc(Index).Length

                'is this amount already stored in the string.  If so then don't add it
                '    but read the extra data in this routine
                mvarFoundInDB = False
                ' GetStringData reads the next tab-separated field into mvarTemp2 from cursor
                ' TempInteger. The loop relies on it moving that cursor forward and stops at a
                ' match or at the end of the stored text. An empty stored string skips the loop,
                ' because the cursor 0 already equals the length 0.
                Do Until mvarFoundInDB Or TempInteger >= mvarStoredLength
                    'store
                    Call GetStringData(mvarCostTypeDBDesc(Index), TempInteger, sepTypeEnum.sepTab, mvarTemp2, TempCount, True)
                    If mvarTemp2 = mvarSearchStr Then mvarFoundInDB = True
                Loop
                If Not mvarFoundInDB Then
                    ' Example: with "A" and "B" stored tab-separated, setting "B" changes nothing
                    ' and setting "C" appends it after a tab. Setting "A" on an empty slot stores
                    ' just "A" with no leading tab.
                    If mvarStoredLength = 0 Then
                        mvarCostTypeDBDesc(Index) = Value
                    Else
                        mvarCostTypeDBDesc(Index) = mvarCostTypeDBDesc(Index) & vbTab & Value
                    End If
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Uses the same tab-separated storage and read-out as CostTypeDBDesc, but for the
    ''' additional-loss cost-type slots, bounded by their own count.
    ''' </summary>
    Friend Property AddLossCostTypeDBDesc(ByVal Index As Integer) As String
        Get
            'this routine adds extra commas when it reads out the DB Desc.  This is
            'This is so that in PipeNetwork, the cost type combo box does not inadvertently
            'truncate the desc.

            Dim mvarTempPipeDBDesc As String

            If EXE_Mode Then On Error Resume Next

            If Index > 0 And Index <= mvarNumAddLossCostTypeAmounts Then
                mvarTempPipeDBDesc = ReplaceStringWithString(mvarAddLossCostTypeDBDesc(Index), vbTab, ", ", False) 'add a space
                AddLossCostTypeDBDesc = mvarTempPipeDBDesc
            End If
ExitProperty:
            Exit Property
        End Get
        Set(ByVal Value As String)
            Dim mvarTemp2 As String
            Dim mvarStoredLength As Integer
            Dim mvarSearchStr As String
            Dim mvarFoundInDB As Boolean
            Dim TempInteger As Integer
            Dim TempCount As Integer

            If EXE_Mode Then On Error Resume Next

            ' Applies the same append-if-absent rule as the pipe cost-type description setter.
            If Index > 0 And Index <= mvarNumAddLossCostTypeAmounts Then
                mvarSearchStr = Value
                TempInteger = 0
                mvarStoredLength = mvarAddLossCostTypeDBDesc(Index).Length

                'is this amount already stored in the string.  If so then don't add it
                '    but read the extra data in this routine
                mvarFoundInDB = False
                Do Until mvarFoundInDB Or TempInteger >= mvarStoredLength
                    'store
                    Call GetStringData(mvarAddLossCostTypeDBDesc(Index), TempInteger, sepTypeEnum.sepTab, mvarTemp2, TempCount, True)
                    If mvarTemp2 = mvarSearchStr Then mvarFoundInDB = True
                Loop
                If Not mvarFoundInDB Then
                    If mvarStoredLength = 0 Then
                        mvarAddLossCostTypeDBDesc(Index) = Value
                    Else
                        mvarAddLossCostTypeDBDesc(Index) = mvarAddLossCostTypeDBDesc(Index) & vbTab & Value
                    End If
                End If
            End If
ExitProperty:
            Exit Property
        End Set
    End Property

    ''' <summary>
    ''' Returns the pipe count or the additional-loss count of cost types; any other object type
    ''' returns 0.
    ''' </summary>
    Friend ReadOnly Property NumCostTypeAmounts(Optional ByVal LocalPipeCostType As objtypesEnum = objtypesEnum.objtypePipe) As Integer
        Get
            Select Case LocalPipeCostType
                Case objtypesEnum.objtypePipe
                    NumCostTypeAmounts = mvarNumCostTypeAmounts
                Case objtypesEnum.objtypeAddLoss
                    NumCostTypeAmounts = mvarNumAddLossCostTypeAmounts
            End Select
        End Get
    End Property

    Friend ReadOnly Property NumCostDBsUsed() As Integer
        Get
            NumCostDBsUsed = mvarNumCostDBsUsed
        End Get
    End Property

    Friend ReadOnly Property NumCostMults() As Integer
        Get
            NumCostMults = mvarNumCostMults
        End Get
    End Property

    Friend Property Losses() As Single
        Get
            Losses = mvarLosses
        End Get

        Set(ByVal Value As Single)
            mvarLosses = Value
        End Set

    End Property

    ''' <summary>
    ''' Out-of-range indices read as 0 and writes to them are ignored. The bound is the
    ''' additional-loss count, not the pipe count.
    ''' </summary>
    Friend Property AddLossCostType(ByVal Index As Integer) As Integer
        Get
            If EXE_Mode Then On Error Resume Next

            If Index > 0 And Index <= mvarNumAddLossCostTypeAmounts Then
                AddLossCostType = mvarAddLossCostType(Index)
            End If
ExitProperty:
            Exit Property
        End Get
        Set(ByVal Value As Integer)
            If EXE_Mode Then On Error Resume Next
            If Index > 0 And Index <= mvarNumAddLossCostTypeAmounts Then
                mvarAddLossCostType(Index) = Value
            End If
ExitProperty:
            Exit Property
        End Set
    End Property
    ''' <summary>
    ''' Only indices 1 through the pipe cost-type count are reachable, so slot 0 cannot be read or
    ''' written here.
    ''' </summary>
    Friend Property CostType(ByVal Index As Integer) As Integer
        Get
            If EXE_Mode Then On Error Resume Next

            If Index > 0 And Index <= mvarNumCostTypeAmounts Then
                CostType = mvarCostType(Index)
            End If
ExitProperty:
            Exit Property
        End Get
        Set(ByVal Value As Integer)
            If EXE_Mode Then On Error Resume Next
            If Index > 0 And Index <= mvarNumCostTypeAmounts Then
                mvarCostType(Index) = Value
            End If
ExitProperty:
            Exit Property
        End Set
    End Property

    ''' <summary>
    ''' Returns the amount stored beside the first slot whose cost type equals LocalCostType,
    ''' searching the pipe list or the additional-loss list. No match, or another object type, gives
    ''' 0.
    ''' </summary>
    Friend ReadOnly Property GetCostForType(ByVal LocalCostType As optobjCostTypeEnum, Optional ByVal LocalPipeCostType As objtypesEnum = objtypesEnum.objtypePipe) As Single
        Get
            If EXE_Mode Then On Error Resume Next
            Dim i As Integer
            Dim CurrentCostValue As Single = 0
            Select Case LocalPipeCostType
                Case objtypesEnum.objtypePipe
                    For i = 1 To mvarNumCostTypeAmounts
                        If mvarCostType(i) = LocalCostType Then
                            CurrentCostValue = mvarCostTypeAmount(i)
                            Exit For
                        End If
                    Next i
                Case objtypesEnum.objtypeAddLoss
                    For i = 1 To mvarNumAddLossCostTypeAmounts
                        If mvarAddLossCostType(i) = LocalCostType Then
                            CurrentCostValue = mvarAddLossCostTypeAmount(i)
                            Exit For
                        End If
                    Next i
            End Select

            If CurrentCostValue > GetSpecialOutputFlags(0, True) Then
                GetCostForType = CurrentCostValue
            Else
                GetCostForType = CurrentCostValue
            End If
ExitProperty:
            Exit Property
        End Get
    End Property


    Friend Property PipeLossString() As String
        Get
            'store the loss string in this class
            '   and calculate the pipe's additional losses - there is a separate class for this
            PipeLossString = mvarPipeLossString
ExitProperty:
            Exit Property
        End Get
        Set(ByVal Value As String)
            mvarPipeLossString = Value
            ' The string is parsed by mvarAddLossObj before UpdateAdditionalLossK is called, so
            ' that call runs after the add-loss object holds the new parse.
            Call mvarAddLossObj.ParseLossString(mvarPipeLossString, False)
            Call UpdateAdditionalLossK(diaChangeEnum.diaInput)
        End Set
    End Property

    ''' <summary>
    ''' A negative percentage marks the pipe as not supporting partially full flow; zero or more
    ''' marks support.
    ''' </summary>
    Friend Property PartialFullPct() As Single
        Get
            PartialFullPct = mvarPartialFullPct
        End Get
        Set(ByVal Value As Single)
            mvarPartialFullPct = Value
            'set the supports flag
            If mvarPartialFullPct >= 0 Then
                SupportsPartiallyFull = True
            Else
                SupportsPartiallyFull = False
            End If
            'now set the global level flag
            If SupportsPartiallyFull = PipesSupportPartiallyFull Then
                'no need to check all
            Else
                ' CheckPipesSupportPartiallyFull is called only when this pipe's flag differs from
                ' the global PipesSupportPartiallyFull.
                CheckPipesSupportPartiallyFull()
            End If
        End Set
    End Property

    Friend ReadOnly Property AddLossObj() As CPipeAddLoss
        Get
            AddLossObj = mvarAddLossObj
        End Get
    End Property

    Friend Property PipeSizeRangeName() As String
        Get
            PipeSizeRangeName = mvarPipeSizeRangeName
        End Get

        Set(ByVal Value As String)
            If mvarPipeSizeRangeName = Value Then
                'done
            Else
                mvarPipeSizeRangeName = Value
            End If
        End Set

    End Property

    ''' <summary>
    ''' Slot 0 holds a running total, so the getter accepts Index 0 to read it; entries 1 through
    ''' the count are the individual amounts. A missing array returns 0.
    ''' </summary>
    Friend Property CostTypeAmount(ByVal Index As Integer) As Double
        Get
            If EXE_Mode Then On Error Resume Next

            If mvarCostTypeAmount Is Nothing Then Exit Property
            If Index >= 0 And Index <= mvarNumCostTypeAmounts Then
                CostTypeAmount = mvarCostTypeAmount(Index)
            End If
ExitProperty:
            Exit Property
        End Get
        Set(ByVal Value As Double)
            Dim i As Integer
            If EXE_Mode Then On Error Resume Next

            If Index > 0 And Index <= mvarNumCostTypeAmounts Then mvarCostTypeAmount(Index) = Value
            ' After any write, even one with an out-of-range index, slot 0 is rebuilt from slots 1
            ' to the count, adding only amounts above GetSpecialOutputFlags(0, True). Example:
            ' amounts 100, 50 and one at or below that threshold give a total of 150.
            mvarCostTypeAmount(0) = 0
            For i = 1 To mvarNumCostTypeAmounts
                If mvarCostTypeAmount(i) > GetSpecialOutputFlags(0, True) Then
                    mvarCostTypeAmount(0) = mvarCostTypeAmount(0) + mvarCostTypeAmount(i)
                End If
            Next i
ExitProperty:
            Exit Property
        End Set
    End Property

    ''' <summary>
    ''' Unlike CostTypeAmount, the getter rejects Index 0, so the total kept in slot 0 cannot be
    ''' read through this property.
    ''' </summary>
    Friend Property AddLossCostTypeAmount(ByVal Index As Integer) As Double
        Get
            If EXE_Mode Then On Error Resume Next

            If Index > 0 And Index <= mvarNumAddLossCostTypeAmounts Then
                AddLossCostTypeAmount = mvarAddLossCostTypeAmount(Index)
            End If
ExitProperty:
            Exit Property
        End Get
        Set(ByVal Value As Double)
            Dim i As Integer
            If EXE_Mode Then On Error Resume Next
            If Index > 0 And Index <= mvarNumAddLossCostTypeAmounts Then mvarAddLossCostTypeAmount(Index) = Value
            ' Slot 0 is rebuilt the same way as for the pipe cost amounts, as the sum of the
            ' entries above GetSpecialOutputFlags(0, True).
            mvarAddLossCostTypeAmount(0) = 0
            For i = 1 To mvarNumAddLossCostTypeAmounts
                If mvarAddLossCostTypeAmount(i) > GetSpecialOutputFlags(0, True) Then
                    mvarAddLossCostTypeAmount(0) = mvarAddLossCostTypeAmount(0) + mvarAddLossCostTypeAmount(i)
                End If
            Next i
ExitProperty:
            Exit Property
        End Set
    End Property

    ''' <summary>
    ''' Returns the position of the first constraint whose name equals ConstraintName. It returns 0
    ''' when none matches or there are no constraints, and ContinousConstraintStatus rejects 0.
    ''' </summary>
    Friend ReadOnly Property GetConstraintIndexForPipe(ByVal ConstraintName As String) As Integer
        Get
            Dim i As Integer

            If EXE_Mode Then On Error Resume Next
            GetConstraintIndexForPipe = 0
            For i = 1 To mvarNumConstraints
                If mvarConstraintName(i) = ConstraintName Then
                    GetConstraintIndexForPipe = i
                    Exit For
                End If
            Next i
ExitProperty:
            Exit Property
        End Get
    End Property

    ''' <summary>
    ''' Unlike AbsoluteLabelX, the vertical label value is already an absolute position and is used
    ''' as it is, not added to the centre.
    ''' </summary>
    Friend ReadOnly Property AbsoluteLabelX_VR() As Single
        Get
            'vertical
            Dim TempLabelX As Single
            'vertical
            If VRLabelX > -999990 Then
                TempLabelX = VRLabelX
            Else
                ' Values at or below -999990 mean no label position is set, so the label sits on
                ' the centre.
                TempLabelX = XCenter
            End If
            AbsoluteLabelX_VR = TempLabelX
        End Get
    End Property

    Friend ReadOnly Property AbsoluteLabelY_VR() As Single
        Get
            'vertical
            Dim TempLabelY As Single

            ' Values at or below -999990 mean no label position is set, so the label sits on the
            ' centre.
            If VRLabelY > -999990 Then
                TempLabelY = VRLabelY
            Else
                TempLabelY = YCenter
            End If

            AbsoluteLabelY_VR = TempLabelY
        End Get
    End Property

    ''' <summary>
    ''' LabelX is an offset from the pipe's centre, so the absolute position is their sum; for
    ''' example, offset 5 at centre 100 gives 105.
    ''' </summary>
    Friend ReadOnly Property AbsoluteLabelX() As Single
        Get
            Dim TempLabelX As Single

            TempLabelX = LabelX + XCenter

            AbsoluteLabelX = TempLabelX
        End Get
    End Property

    Friend ReadOnly Property AbsoluteLabelY() As Single
        Get
            Dim TempLabelY As Single

            TempLabelY = LabelY + YCenter

            AbsoluteLabelY = TempLabelY
        End Get
    End Property

    ''' <summary>
    ''' Wave speed is recomputed only when the bulk modulus actually changes.
    ''' </summary>
    Friend Property bulkMod() As Single
        Get
            bulkMod = mvarbulkMod
        End Get

        Set(ByVal Value As Single)
            If mvarbulkMod = Value Then
                'no change
            Else
                mvarbulkMod = Value
                UpdateWavespeed()
            End If
        End Set
    End Property

    ''' <summary>
    ''' The area is recomputed only when the geometry code changes.
    ''' </summary>
    Friend Property Geometry() As Integer
        Get
            Geometry = mvarGeometry
        End Get
        Set(ByVal Value As Integer)
            If EXE_Mode Then On Error Resume Next

            If mvarGeometry = Value Then
                'do nothing
            Else
                mvarGeometry = Value
                Call CalcPipeArea(diaChangeEnum.diaInput, False)
            End If
ExitProperty:
            Exit Property
        End Set
    End Property

    ''' <summary>
    ''' Read-only; indices outside 1 to the parameter count return 0.
    ''' </summary>
    Friend ReadOnly Property MDParam(ByVal Index As Integer) As Integer
        Get
            If EXE_Mode Then On Error Resume Next
            If Index > 0 And Index <= mvarNumMDParameters Then
                MDParam = mvarMDParameters(Index)
            End If
ExitProperty:
            Exit Property
        End Get
    End Property

    ''' <summary>
    ''' Non-positive values are stored as 0, so setting -3 stores 0. Recalculation runs only when
    ''' the value changes and its units pass UnitsExist: geometry 4 calls DuctSizeChange, and every
    ''' other geometry calls CalcPipeArea.
    ''' </summary>
    Friend Property NonCylinderDimension1() As Single
        Get
            'sets or returns the dimension 1 value for non-cylindrical pipe

            NonCylinderDimension1 = mvarNonCylinderDimension1

        End Get

        Set(ByVal Value As Single)
            If mvarNonCylinderDimension1 = Value Then
                'do nothing
            Else
                If Value > 0 Then
                    mvarNonCylinderDimension1 = Value
                Else
                    mvarNonCylinderDimension1 = 0
                End If

                If UnitsExist(mvarNonCylinderDimension1Units) Then
                    Select Case Geometry
                        Case 4
                            Call DuctSizeChange()
                        Case Else
                            Call CalcPipeArea(diaChangeEnum.diaInput, False)
                    End Select
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Uses the same clamping and recalculation as NonCylinderDimension1, gated on this dimension's
    ''' own units.
    ''' </summary>
    Friend Property NonCylinderDimension2() As Single
        Get
            'sets or returns the dimension 2 value for non-cylindrical pipe

            NonCylinderDimension2 = mvarNonCylinderDimension2

        End Get

        Set(ByVal Value As Single)
            If mvarNonCylinderDimension2 = Value Then
                'do nothing
            Else
                If Value > 0 Then
                    mvarNonCylinderDimension2 = Value
                Else
                    mvarNonCylinderDimension2 = 0
                End If

                If UnitsExist(mvarNonCylinderDimension2Units) Then
                    Select Case Geometry
                        Case 4
                            Call DuctSizeChange()
                        Case Else
                            Call CalcPipeArea(diaChangeEnum.diaInput, False)
                    End Select
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Changing the units triggers the same recalculation as changing the dimension, but only when
    ''' UnitsExist recognises the new units. Unrecognised units are stored without recalculating.
    ''' </summary>
    Friend Property NonCylinderDimension1Units() As String
        Get
            'sets or returns the Dimension 1 Units value for non-cylindrical pipe

            NonCylinderDimension1Units = mvarNonCylinderDimension1Units
        End Get

        Set(ByVal Value As String)
            If mvarNonCylinderDimension1Units = Value Then GoTo ExitProperty
            mvarNonCylinderDimension1Units = Value

            If UnitsExist(mvarNonCylinderDimension1Units) Then
                Select Case Geometry
                    Case 4
                        Call DuctSizeChange()
                    Case Else
                        Call CalcPipeArea(diaChangeEnum.diaInput, False)
                End Select
            End If
ExitProperty:
            Exit Property
        End Set
    End Property

    ''' <summary>
    ''' Does for the second dimension's units what NonCylinderDimension1Units does for the first.
    ''' </summary>
    Friend Property NonCylinderDimension2Units() As String
        Get
            'sets or returns the Dimension 2 Units value for non-cylindrical pipe

            NonCylinderDimension2Units = mvarNonCylinderDimension2Units

        End Get

        Set(ByVal Value As String)
            If mvarNonCylinderDimension2Units = Value Then GoTo ExitProperty
            mvarNonCylinderDimension2Units = Value

            If UnitsExist(mvarNonCylinderDimension2Units) Then
                Select Case Geometry
                    Case 4
                        Call DuctSizeChange()
                    Case Else
                        Call CalcPipeArea(diaChangeEnum.diaInput, False)
                End Select
            End If
ExitProperty:
            Exit Property
        End Set
    End Property

    Friend ReadOnly Property NumMDParams() As Integer
        Get
            NumMDParams = mvarNumMDParameters
        End Get
    End Property

    Friend Property PipeHeatFlux() As Single
        Get
            PipeHeatFlux = mvarPipeHeatFlux
        End Get
        Set(ByVal Value As Single)
            mvarPipeHeatFlux = Value
        End Set
    End Property

    Friend ReadOnly Property PipeHeatFluxWithConvection() As Single
        Get
            PipeHeatFluxWithConvection = mvarPipeHeatFluxWithConvection
        End Get
    End Property

    Friend Property PipeHeatRate() As Single
        Get
            PipeHeatRate = mvarPipeHeatRate
        End Get
        Set(ByVal Value As Single)
            mvarPipeHeatRate = Value
        End Set
    End Property

    Friend Property PipeWallHT() As CPipeWallHT
        Get
            If EXE_Mode Then On Error Resume Next

            PipeWallHT = mvarPipeWallHT
ExitProperty:
            Exit Property
        End Get
        Set(ByVal Value As CPipeWallHT)
            If EXE_Mode Then On Error Resume Next
            mvarPipeWallHT = Value
ExitProperty:
            Exit Property
        End Set
    End Property

    ''' <summary>
    ''' Every write is also copied to SpecialConditionSolver, so the two stay equal when set through
    ''' this property.
    ''' </summary>
    Friend Property SpecialCondition() As Integer
        Get
            SpecialCondition = mvarSpecialCondition
        End Get
        Set(ByVal Value As Integer)
            mvarSpecialCondition = Value

            SpecialConditionSolver = mvarSpecialCondition
        End Set
    End Property

    ''' <summary>
    ''' The units are pushed to heat-transfer resistance entries 2 through 5 on every write, changed
    ''' or not.
    ''' </summary>
    Friend Property ThicknessUnits() As String
        Get
            'returns the Thickness units for the pipe
            ThicknessUnits = mvarThicknessUnits

        End Get

        Set(ByVal Value As String)

            mvarThicknessUnits = Value
            Dim i As Integer
            For i = 2 To 5
                mvarHTResistance(i).ThicknessUnits = mvarThicknessUnits
            Next i

        End Set
    End Property

    ''' <summary>
    ''' A user value larger than NSections() is replaced by -1, so 25 with 20 sections stores -1.
    ''' The Index itself is not range-checked.
    ''' </summary>
    Friend Property TransientOutputSectionsUser(ByVal Index As Integer) As Integer
        Get
            TransientOutputSectionsUser = mvarTransientOutputSectionsUser(Index)
        End Get

        Set(ByVal Value As Integer)
            mvarTransientOutputSectionsUser(Index) = Value

            If mvarTransientOutputSectionsUser(Index) > NSections() Then
                mvarTransientOutputSectionsUser(Index) = -1
            End If

        End Set
    End Property

    ''' <summary>
    ''' The feet value and the pipe sine are refreshed only when the elevation changes and the
    ''' elevation units are known. With unknown units, the feet value keeps its earlier value.
    ''' </summary>
    Friend Property BeginElevation() As Single
        Get
            BeginElevation = mvarBeginElevation
        End Get
        Set(ByVal Value As Single)
            If Not Value = mvarBeginElevation Then
                mvarBeginElevation = Value
                'convert it to feet based on the elevation units
                If UnitsExist(mvarElevationUnits) Then
                    mvarBeginElevationFeet = Convert_To_Feet(mvarElevationUnits) * mvarBeginElevation
                    'reset the sine value
                    Call CalcSinePipe()
                End If
            End If
        End Set
    End Property

    Friend ReadOnly Property BeginElevFeet() As Single
        Get
            BeginElevFeet = mvarBeginElevationFeet
        End Get
    End Property

    Friend ReadOnly Property GetNumErrorArray() As Integer
        Get
            GetNumErrorArray = mvarNumErrorArray
        End Get
    End Property

    ''' <summary>
    ''' Indices outside 1 to the error count return Nothing.
    ''' </summary>
    Friend ReadOnly Property GetErrorArray(ByVal Index As Integer) As String
        Get
            'return a specific error
            If Index > 0 And Index <= mvarNumErrorArray Then
                GetErrorArray = mvarErrorArray(Index)
            End If
        End Get
    End Property

    ''' <summary>
    ''' The comparison goes through the getter, and an empty string is stored as "None".
    ''' SetPipeElevs runs after every accepted change, so the pipe elevations follow the new units.
    ''' </summary>
    Friend Property ElevationUnits() As String
        Get
            ElevationUnits = mvarElevationUnits
        End Get
        Set(ByVal Value As String)
            If ElevationUnits = Value Then GoTo ExitProperty

            If Not Value = "" Then
                mvarElevationUnits = Value
            Else
                mvarElevationUnits = "None"
            End If
            'set the pipe elevations
            Call SetPipeElevs()
ExitProperty:
            Exit Property
        End Set
    End Property

    Friend ReadOnly Property NumLengthSegments() As Integer
        Get
            NumLengthSegments = mvarNumLengthSegments
        End Get
    End Property

    ''' <summary>
    ''' Returns the unconverted segment length, while LengthSegmentLengthFeet returns the feet
    ''' value. Out-of-range indices return 0.
    ''' </summary>
    Friend ReadOnly Property LengthSegmentLength(ByVal Index As Integer) As Single
        Get
            If EXE_Mode Then On Error Resume Next
            If Index > 0 And Index <= mvarNumLengthSegments Then
                LengthSegmentLength = mvarLengthSegmentLength(Index)
            End If
ExitProperty:
            Exit Property
        End Get
    End Property

    Friend ReadOnly Property LengthSegmentEndElev(ByVal Index As Integer) As Single
        Get
            If EXE_Mode Then On Error Resume Next
            If Index > 0 And Index <= mvarNumLengthSegments Then
                LengthSegmentEndElev = mvarLengthSegmentEndElev(Index)
            End If
ExitProperty:
            Exit Property
        End Get
    End Property

    ''' <summary>
    ''' Index 0 returns the beginning elevation in feet, so a caller can read segment start and end
    ''' elevations with one loop from 0 to the segment count. Other out-of-range indices return 0.
    ''' </summary>
    Friend ReadOnly Property LengthSegmentEndElevFeet(ByVal Index As Integer) As Single
        Get
            If EXE_Mode Then On Error Resume Next
            If Index > 0 And Index <= mvarNumLengthSegments Then
                LengthSegmentEndElevFeet = mvarLengthSegmentEndElevFeet(Index)
            ElseIf Index = 0 Then
                'this is the beginning elevation
                LengthSegmentEndElevFeet = BeginElevFeet
            End If
ExitProperty:
            Exit Property
        End Get
    End Property

    Friend ReadOnly Property LengthSegmentLengthFeet(ByVal Index As Integer) As Single
        Get
            If EXE_Mode Then On Error Resume Next
            If Index > 0 And Index <= mvarNumLengthSegments Then
                LengthSegmentLengthFeet = mvarLengthSegmentLengthFeet(Index)
            End If
ExitProperty:
            Exit Property
        End Get
    End Property
    ''' <summary>
    ''' Converts the total stored in feet into the pipe's length units; units that UnitsExist does
    ''' not recognise give 0.
    ''' </summary>
    Friend ReadOnly Property LengthTotal() As Single
        Get
            If EXE_Mode Then On Error Resume Next
            If UnitsExist(mvarLengthUnits) Then
                LengthTotal = mvarLengthTotalFeet * Convert_From_Feet(mvarLengthUnits)
            End If

ExitProperty:
            Exit Property
        End Get
    End Property

    ''' <summary>
    ''' Reads the same inlet and outlet fields as OutputPipeTemperature, with Location 1 giving the
    ''' inlet and any other value the outlet. The setter writes to those same fields.
    ''' </summary>
    Friend Property OutputTemperatureStag(ByVal Location As Integer) As Double
        Get
            If EXE_Mode Then On Error Resume Next
            If Location = 1 Then
                OutputTemperatureStag = mvarPipeTempInlet
            Else
                OutputTemperatureStag = mvarPipeTempOutlet
            End If
ExitProperty:
            Exit Property
        End Get
        Set(ByVal Value As Double)
            'DO NOT USE - SET PROPERTY TO CONSTRAIN IN HTGP

            If EXE_Mode Then On Error Resume Next

            If Location = 1 Then
                mvarPipeTempInlet = Value
            Else
                mvarPipeTempOutlet = Value
            End If

        End Set
    End Property
End Class
