' Builds and edits the in-memory network model: it looks items up by name, appends pipes,
' vertices, coordinates, pumps, valves, tanks, reservoirs, emitters, labels and curves, and merges
' or removes nodes. Every array is treated as starting at index 1, so slot 0 is a placeholder that
' every scan skips and every count must allow for. Lookups feed the editing routines.
' CombineOverlaidJcts and AdjustPumps/AdjustValves find nodes by name, repoint pipe ends, then
' shrink the jcts, allJcts and coord arrays through the Remove helpers. Adds grow arrays with
' ReDim Preserve, so arrays handed out by the Get properties go stale after any add or removal.
Partial Friend Class EPANetFile
    Partial Friend Class EPA_Info
        '========================================================================================================================
        '                                   '>>>>Options will go below here (Not EPA format read directly from INP file)
        '========================================================================================================================

        Friend Function FindJctFromNameInFile(ByVal JctName As String) As EPA_Jct
            Dim i As Integer
            Dim ret As EPA_Jct
            ' The scan starts at 1, so slot 0 is never matched. The first junction whose
            ' NameInFile equals JctName is returned, or Nothing if none does. AdjustPumps and
            ' AdjustValves test for Nothing, but CombineOverlaidJcts reads .Number straight off
            ' the result.
            For i = 1 To jcts.Length - 1
                If jcts(i).NameInFile = JctName Then
                    ret = jcts(i)
                    Return ret
                End If
            Next i
            ret = Nothing
            Return ret
        End Function

        ''' <summary>
        ''' This is the same first-match scan over pipes. EPA_Pipe is created with New, so it is a
        ''' class, and the object returned is the array element itself. AdjustPumps and AdjustValves
        ''' therefore change the stored pipe when they edit the result.
        ''' </summary>
        Friend Function FindPipeFromNameInFile(ByVal PipeName As String) As EPA_Pipe
            Dim i As Integer
            Dim ret As EPA_Pipe
            For i = 1 To pipes.Length - 1
                If pipes(i).NameInFile = PipeName Then
                    ret = pipes(i)
                    Return ret
                End If
            Next i
            ret = Nothing
            Return ret
        End Function
        ''' <summary>
        ''' This matches the coordinate's Name, which callers compare against a junction's
        ''' NameInFile. It returns the first match, or Nothing.
        ''' </summary>
        Friend Function FindCoordFromJctName(ByVal Name As String) As EPA_Coordinate
            Dim i As Integer
            Dim ret As EPA_Coordinate
            For i = 1 To coord.Length - 1
                If coord(i).Name = Name Then
                    ret = coord(i)
                    Return ret
                End If
            Next i
            ret = Nothing
            Return ret
        End Function
        ''' <summary>returns index of pipe in array if the start jct (upstream) is the given name</summary>
        Friend Function FindPipeFromUpstreamName(ByVal Name As String) As Integer
            Dim i As Integer
            Dim ret As Integer
            ' If no pipe matches, ret keeps the Integer default of 0, which is the unused
            ' placeholder slot. AddVertexToPipe, CorrectUpstreamNode and CorrectDownstreamNode
            ' treat 0 as "not found" and return. Exit For makes the lowest matching index win, so
            ' a junction that starts two pipes yields only the first.
            For i = 1 To pipes.Length - 1
                If pipes(i).UpstreamName = Name Then
                    ret = i
                    Exit For
                End If
            Next i
            Return ret
        End Function
        ''' <summary>returns index of pipe in array if the end jct (downstream) is the given name</summary>
        Friend Function FindPipeFromDownstreamName(ByVal Name As String) As Integer
            Dim i As Integer
            Dim ret As Integer
            ' This mirrors FindPipeFromUpstreamName, testing DownstreamName instead. It also
            ' returns 0 when nothing matches.
            For i = 1 To pipes.Length - 1
                If pipes(i).DownstreamName = Name Then
                    ret = i
                    Exit For
                End If
            Next i
            Return ret
        End Function

        ''' <summary>
        ''' Merges coordinates that share exactly the same X and Y. Each later coordinate in such a
        ''' pair is folded into the earlier one: pipe ends naming it take the earlier junction's
        ''' Number, and then its allJcts "Branch" entry and its coordinate are removed.
        ''' </summary>
        Friend Sub CombineOverlaidJcts()
            Dim keptName As String
            Dim q As New Queue
            Dim qFirst As New Queue
            Dim j As Integer
            Dim i As Integer
            Dim coordElement As EPA_Coordinate
            Dim coordPipeIndex As Integer
            ' All coincident pairs are collected before anything is removed, because removal
            ' shifts coord and would break the indices. For example, if coord(1) and coord(3) are
            ' both at (5,5), q gets coord(3) and qFirst gets coord(1).Name. With three coincident
            ' entries 1, 2 and 3, coord(3) is queued twice, once for each earlier match.
            For i = 1 To coord.Length - 1
                For j = i + 1 To coord.Length - 1
                    If (coord(j).X = coord(i).X And coord(j).Y = coord(i).Y) And j <> i Then
                        q.Enqueue(coord(j))
                        qFirst.Enqueue(coord(i).Name)
                    End If
                Next j
            Next i
            ' q and qFirst are filled in lockstep, so each Dequeue returns the kept name that
            ' belongs with the current coordElement.
            For Each coordElement In q
                keptName = CStr(qFirst.Dequeue)
                ' Every pipe end that names the later element is pointed at the earlier one, whose
                ' name must belong to a junction in jcts, or there is no Number to read.
                For coordPipeIndex = 1 To pipes.Length - 1
                    If pipes(coordPipeIndex).UpstreamName = coordElement.Name Then
                        pipes(coordPipeIndex).UpstreamNumber = FindJctFromNameInFile(keptName).Number
                    End If
                    If pipes(coordPipeIndex).DownstreamName = coordElement.Name Then
                        pipes(coordPipeIndex).DownstreamNumber = FindJctFromNameInFile(keptName).Number
                    End If
                Next
                ' Only pipe numbers were changed above; UpstreamName and DownstreamName still hold
                ' the removed name. The allJcts entry searched for is the text "Branch " followed
                ' by that name.
                RemoveCommonJctUsingName(coordElement.Name)
                RemoveCoordUsingName(coordElement.Name)
            Next coordElement
        End Sub

        ''' <summary>if the allJct array exists and you know that one of the overlapping jcts was AR generated (eliminate "branch name" element</summary>
        Private Sub RemoveCommonJctUsingName(ByVal JctName As String)
            Dim i As Integer
            Dim shiftFlag As Integer
            shiftFlag = -1
            ' On a match at index k, each later entry is copied one slot down and the array then
            ' shrinks by one. For example, removing B from [0, A, B, C] gives flag 2, copies C
            ' into slot 2, and ReDims to [0, A, C]. If no entry matches, shiftFlag stays -1 and
            ' the array is left untouched.
            For i = 1 To allJcts.Length - 1
                If allJcts(i).Name = "Branch " & JctName Then
                    shiftFlag = i
                Else
                    If shiftFlag >= 0 Then
                        allJcts(i - 1) = allJcts(i)
                    End If
                End If
            Next i
            If shiftFlag >= 0 Then
                ReDim Preserve allJcts(allJcts.Length - 2)
            End If
        End Sub

        Private Sub RemoveJctUsingName(ByVal JctName As String)
            Dim i As Integer
            Dim shiftFlag As Integer
            shiftFlag = -1
            ' This uses the same shift-and-shrink pattern on jcts, matching on NameInFile. Slot 0
            ' is never tested or overwritten.
            For i = 1 To jcts.Length - 1
                If jcts(i).NameInFile = JctName Then
                    shiftFlag = i
                Else
                    If shiftFlag >= 0 Then
                        jcts(i - 1) = jcts(i)
                    End If
                End If
            Next i
            If shiftFlag >= 0 Then
                ReDim Preserve jcts(jcts.Length - 2)
            End If
        End Sub

        Private Sub RemoveCoordUsingName(ByVal Name As String)
            Dim i As Integer
            Dim shiftFlag As Integer
            shiftFlag = -1
            ' This uses the same shift-and-shrink pattern on coord, matching on Name. It is called
            ' for both coordinates in AdjustPumps and AdjustValves.
            For i = 1 To coord.Length - 1
                If coord(i).Name = Name Then
                    shiftFlag = i
                Else
                    If shiftFlag >= 0 Then
                        coord(i - 1) = coord(i)
                    End If
                End If
            Next i
            If shiftFlag >= 0 Then
                ReDim Preserve coord(coord.Length - 2)
            End If
        End Sub

        Public Sub AddPipe(ByVal NumberIn As Integer, ByVal upIn As Integer, ByVal downIn As Integer, ByVal LengthIn As Double, ByVal DiamIn As Double, ByVal RoughnessIn As Double, ByVal LossIn As Double, Optional ByVal StatusIn As EPA_PipeStatus = EPA_PipeStatus.OPEN, Optional ByVal isUpFormerLink As Boolean = False, Optional ByVal isDownFormerLink As Boolean = False, Optional ByVal NameIn As String = "", Optional ByVal NameInFileIn As String = "", Optional ByVal upJctNameIn As String = "", Optional ByVal downJctNameIn As String = "")
            ' ReDim Preserve with the old Length as the new upper bound adds exactly one slot. For
            ' example, pipes of length 4 (slots 0–3) becomes 0–4, and the new pipe goes into slot
            ' 4. pipes must already exist, because its Length is read.
            ReDim Preserve pipes(pipes.Length)
            pipes(pipes.Length - 1) = New EPA_Pipe
            pipes(pipes.Length - 1).setPipe(NumberIn, upIn, downIn, LengthIn, DiamIn, RoughnessIn, LossIn, StatusIn, isUpFormerLink, isDownFormerLink, NameIn, NameInFileIn, upJctNameIn, downJctNameIn)
        End Sub
        Public Function EPA_GetAvailablePipeNum() As Integer
            ' Returns one more than the highest Number among real pipes; for pipe numbers 3, 7 and
            ' 5 it returns 8. With only the placeholder slot present it returns 1. Gaps left by
            ' lower numbers are never reused.
            If pipes.Length > 1 Then
                Dim i As Integer
                Dim n As Integer = pipes(1).Number
                For i = 2 To pipes.Length - 1
                    If pipes(i).Number > n Then
                        n = pipes(i).Number
                    End If
                Next i
                EPA_GetAvailablePipeNum = n + 1
            Else
                EPA_GetAvailablePipeNum = 0 + 1
            End If
        End Function
        Public Sub AddVertexToPipe(ByVal i As Integer, ByVal vertex As EPA_Vertex)
            ' Index 0 is the "not found" result of
            ' FindPipeFromUpstreamName/FindPipeFromDownstreamName, so the call is ignored rather
            ' than writing into the placeholder.
            If i = 0 Then Exit Sub
            pipes(i).setVertex(vertex)
        End Sub
        Public Sub CorrectUpstreamNode(ByVal index As Integer)
            If index = 0 Then Exit Sub
            ' The pipe is pointed at whichever junction is last in jcts. This is only meaningful
            ' when it is called right after a junction has been appended.
            pipes(index).UpstreamNumber = jcts(jcts.Length - 1).Number
        End Sub

        Public Sub CorrectDownstreamNode(ByVal index As Integer)
            If index = 0 Then Exit Sub
            pipes(index).DownstreamNumber = jcts(jcts.Length - 1).Number
        End Sub
        Public Sub AddVertex(ByVal NumberIn As Integer, ByVal XIn As Double, ByVal YIn As Double)
            ' Appends one vertex using the same grow-by-one pattern as AddPipe. The vertex is
            ' stored in the model's vertex list and is not attached to any pipe.
            ReDim Preserve vertices(vertices.Length)
            vertices(vertices.Length - 1) = New EPA_Vertex
            vertices(vertices.Length - 1).setVertex(NumberIn, XIn, YIn)
        End Sub
        Public Sub SetVertexNumberOnly(ByVal i As Integer, ByVal newNumber As Integer)
            ' Writes straight to vertices(i) with no check. An index outside the array raises
            ' IndexOutOfRangeException, and index 0 reaches the placeholder.
            vertices(i).Number = newNumber
        End Sub
        Public Sub SetVertex(ByVal i As Integer, ByVal XIn As Double, ByVal YIn As Double)
            ' Keeps the vertex's current Number and replaces only its X and Y.
            vertices(i).setVertex(vertices(i).Number, XIn, YIn)
        End Sub
        Public Sub UpdateVertices(ByVal oldNumber As Integer, ByVal newNumber As Integer)
            ' For Each also visits slot 0, which may be Nothing, hence the skip. Every vertex
            ' carrying oldNumber is renumbered, not just the first.
            For Each v As EPA_Vertex In vertices
                If v Is Nothing Then Continue For
                If v.Number = oldNumber Then v.Number = newNumber
            Next
        End Sub
        Public Sub AddCoord(ByVal Number As Integer, ByVal xIn As Double, ByVal yIn As Double, Optional ByVal NameIn As String = "")
            ReDim Preserve coord(coord.Length)
            coord(coord.Length - 1) = New EPA_Coordinate

            Dim i As Integer
            ' The scan covers the existing entries 1 to Length-2 and leaves out the new empty
            ' slot. Each exact match adds 4.0 to X, and the shifted X is compared only against the
            ' entries after it. For example, with (10,5) at slot 1 and (14,5) at slot 2, a new
            ' (10,5) becomes (14,5) and then (18,5).
            For i = 1 To coord.Length - 2
                If xIn = coord(i).X And yIn = coord(i).Y Then xIn += 4.0
            Next i
            coord(coord.Length - 1).setCoord(Number, xIn, yIn, NameIn)
        End Sub
        Public Sub AddPump(ByVal Number As Integer, ByVal startNode As Integer, ByVal endNode As Integer, Optional ByVal CurveID As String = "", Optional ByVal NameIn As String = "", Optional ByVal StartNodeNameIn As String = "", Optional ByVal EndNodeNameIn As String = "")
            ' Appends one pump using the grow-by-one pattern. The start and end node names stored
            ' here are what AdjustPumps later looks up.
            ReDim Preserve pumps(pumps.Length)
            pumps(pumps.Length - 1) = New EPA_Pump
            pumps(pumps.Length - 1).setPump(Number, startNode, endNode, CurveID, NameIn, StartNodeNameIn, EndNodeNameIn)
        End Sub
        Public Sub AddReservoir(ByVal NumberIn As Integer, ByVal HeadIn As Double, Optional ByVal HeadPatternIn As Integer = 0)
            ' Appends one reservoir using the grow-by-one pattern; its slots count in
            ' GetTotalNumJcts.
            ReDim Preserve reservoirs(reservoirs.Length)
            reservoirs(reservoirs.Length - 1) = New EPA_Reservoir
            reservoirs(reservoirs.Length - 1).setReservoir(NumberIn, HeadIn, HeadPatternIn)
        End Sub
        Public Sub AddTank(ByVal NumberIn As Integer, ByVal BottomIn As Double, ByVal InitIn As Double, ByVal MinWIn As Double, ByVal MaxWIn As Double, ByVal DiameterIn As Double, ByVal MinVolIn As Double, Optional ByVal CurveID As String = "")
            ' Appends one tank using the grow-by-one pattern.
            ReDim Preserve tanks(tanks.Length)
            tanks(tanks.Length - 1) = New EPA_Tank
            tanks(tanks.Length - 1).setTank(NumberIn, BottomIn, InitIn, MinWIn, MaxWIn, DiameterIn, MinVolIn, CurveID)
        End Sub
        Public Sub AddValve(ByVal NumberIn As Integer, ByVal StartIn As Integer, ByVal EndIn As Integer, ByVal DiameterIn As Double, ByVal ValveSettingIn As Double, Optional ByVal ValveTypeIn As EPA_ValveTypes = EPA_ValveTypes.FCV, Optional ByVal NameIn As String = "", Optional ByVal StartNodeNameIn As String = "", Optional ByVal EndNodeNameIn As String = "")
            ' Appends one valve, with FCV as the default type. Its start and end node names are
            ' what AdjustValves later looks up.
            ReDim Preserve valves(valves.Length)
            valves(valves.Length - 1) = New EPA_Valve
            valves(valves.Length - 1).setValve(NumberIn, StartIn, EndIn, DiameterIn, ValveSettingIn, ValveTypeIn, NameIn, StartNodeNameIn, EndNodeNameIn)
        End Sub
        Public Sub AddEmitter(ByVal NumberIn As Integer, ByVal FlowIn As Double)
            ' Appends one emitter using the grow-by-one pattern.
            ReDim Preserve emitters(emitters.Length)
            emitters(emitters.Length - 1) = New EPA_Emitter
            emitters(emitters.Length - 1).setEmitter(NumberIn, FlowIn)
        End Sub
        Public Sub AddLabel(ByVal XIn As Double, ByVal YIn As Double, ByVal TextIn As String)
            ' Appends one label using the grow-by-one pattern.
            ReDim Preserve labels(labels.Length)
            labels(labels.Length - 1) = New EPA_Label
            labels(labels.Length - 1).setLabel(XIn, YIn, TextIn)
        End Sub
        Public Sub SetTimeInfo(ByVal DurationIn As String, ByVal HydroStepIn As String, ByVal QualStepIn As String, ByVal PattStepIn As String, ByVal PattStartIn As String, ByVal ReportStepIn As String, ByVal ReportStartIn As String, ByVal ClockStartIn As String, Optional ByVal StatisticIn As String = "None")
            ' Passes every value through unchanged to the single timeInfo object; nothing is
            ' parsed here.
            timeInfo.setTime(DurationIn, HydroStepIn, QualStepIn, PattStepIn, PattStartIn, ReportStepIn, ReportStartIn, ClockStartIn, StatisticIn)
        End Sub
        Public Sub SetOptions(ByVal UnitsIn As String, ByVal HeadLossModelIn As String, ByVal SysSpecGravIn As Single, ByVal SysViscosityIn As Single, ByVal TrialsIn As Integer, ByVal AccuracyIn As Double, ByVal CheckFrequencyIn As Integer, ByVal MaxCheckIn As Integer, ByVal DampLimitIn As Integer, ByVal ActionIfUnbalancedIn As String, ByVal PatternIn As Integer, ByVal DemandMultIn As Single, ByVal EmitterExpIn As Single, ByVal QualityIn As String, ByVal DiffusivityIn As Single, ByVal ToleranceIn As Double)
            ' Passes every value through unchanged to the single options object.
            options.setOptions(UnitsIn, HeadLossModelIn, SysSpecGravIn, SysViscosityIn, TrialsIn, AccuracyIn, CheckFrequencyIn, MaxCheckIn, DampLimitIn, ActionIfUnbalancedIn, PatternIn, DemandMultIn, EmitterExpIn, QualityIn, DiffusivityIn, ToleranceIn)
        End Sub
        Public Sub SetCoord(ByVal index As Integer, ByVal XIn As Double, ByVal YIn As Double)
            ' Overwrites the position directly, without the overlap nudge that AddCoord applies.
            coord(index).X = XIn
            coord(index).Y = YIn
        End Sub
        Public Sub AddPumpCurveExport(ByVal datasetIndex As Integer, ByVal curveID As String)
            Dim j As Integer
            Dim i As Integer
            ReDim Preserve curves(curves.Length)
            curves(curves.Length - 1) = New EPA_Curve
            curves(curves.Length - 1).CurveID = curveID
            curves(curves.Length - 1).Type = "PUMP"
            curves(curves.Length - 1).XType = "FLOW"
            curves(curves.Length - 1).YType = "HEAD"
            Dim xVal As Double
            Dim hasXVal As Boolean = False
            Dim yVal As Double
            Dim curveYUnits As String
            Dim hasYVal As Boolean = False
            Dim xValue As Double
            Dim yValue As Double
            ' The pump curve is read from the raw dataset at datasetIndex. Only the first Y series
            ' (index 1) is used.
            curveYUnits = COMPDATA.RawDataManager(datasetIndex).get_YUnits(1)
            j = 1
            For i = 1 To COMPDATA.RawDataManager(datasetIndex).NumDataPoints - 0
                xVal = COMPDATA.RawDataManager(datasetIndex).get_XValue(i)
                yVal = COMPDATA.RawDataManager(datasetIndex).get_YValue(i, 1)
                ' A point is kept only when both X and Y are strictly greater than the value from
                ' COMMON.GetSpecialOutputFlags(0, True). Points that fail either test are dropped,
                ' and no gap is left in the curve.
                hasXVal = xVal > COMMON.GetSpecialOutputFlags(0, True)
                hasYVal = yVal > COMMON.GetSpecialOutputFlags(0, True)
                If hasXVal And hasYVal Then
                    ' The first kept point goes into slot 0 without calling addPair, so a new
                    ' EPA_Curve is assumed to have room for one pair. Each later point grows the
                    ' curve by one first. For example, the third kept point has j = 3, so it calls
                    ' addPair and then setPair(2).
                    If j - 1 <> 0 Then
                        curves(curves.Length - 1).addPair()
                    End If
                    xValue = xVal
                    yValue = yVal


                    curves(curves.Length - 1).setPair(j - 1, xValue, yValue)
                    j = j + 1
                End If
            Next i
        End Sub

        Friend Sub AddVolCurveExport(ByVal volumeCurve As CRawDataSet, ByVal curveID As String)
            Dim i As Integer
            ReDim Preserve curves(curves.Length)
            curves(curves.Length - 1) = New EPA_Curve
            curves(curves.Length - 1).CurveID = curveID
            curves(curves.Length - 1).Type = "VOLUME"
            curves(curves.Length - 1).XType = "DEPTH"
            curves(curves.Length - 1).YType = "VOLUME"
            Dim xVal As Double
            Dim hasXVal As Boolean = False
            Dim yVal As Double
            Dim curveXUnits As String
            Dim curveYUnits As String
            Dim hasYVal As Boolean = False
            Dim xValue As Double
            Dim yValue As Double
            curveXUnits = volumeCurve.XUnits
            curveYUnits = volumeCurve.get_YUnits(1)
            Dim j As Integer = 1
            ' This uses the same filtering and packing as AddPumpCurveExport, but reads the passed
            ' data set directly.
            For i = 1 To volumeCurve.NumDataPoints - 0
                xVal = volumeCurve.get_XValue(i)
                yVal = volumeCurve.get_YValue(i, 1)
                hasXVal = xVal > COMMON.GetSpecialOutputFlags(0, True)
                hasYVal = yVal > COMMON.GetSpecialOutputFlags(0, True)
                If hasXVal And hasYVal Then
                    If j - 1 <> 0 Then
                        curves(curves.Length - 1).addPair()
                    End If
                    ' Depth and volume are scaled into feet and cubic feet using the data set's
                    ' own X and first-Y units. The pump curve above stores its values unscaled.
                    xValue = xVal * UNITS.Convert_To_Feet(curveXUnits)
                    yValue = yVal * UNITS.Convert_To_Feet_Cubed(curveYUnits)

                    curves(curves.Length - 1).setPair(j - 1, xValue, yValue)
                    j = j + 1
                End If
            Next i
        End Sub

        Public Sub CorrectSinglePointCurves()
            Dim i As Integer
            For i = 1 To curves.Length - 1
                ' For a curve holding exactly one point, AddCurvePair finds that same CurveID and
                ' appends a copy of the point. The curve then has two identical points.
                If (curves(i).XValues.Length = 1 And curves(i).YValues.Length = 1) Then
                    AddCurvePair(curves(i).CurveID, curves(i).Type, curves(i).XType, curves(i).YType, curves(i).XValues(0), curves(i).YValues(0))
                End If
            Next i
        End Sub

        Public Sub AddCurvePair(ByVal curveID As String, ByVal curveType As String, ByVal curveXtype As String, ByVal curveYtype As String, ByVal xIn As Double, ByVal yIn As Double)
            'Note - The XType and YType are normally defined in the [curves] section before the curve contents
            '       which provide sufficient information to add the pair.  However, this routine expects full
            '       additional information for clearity rather than following the arrangement of options in
            '       the [curves] section.  Therefore, if the curve already exists, the XType and YType
            '       parameters are ignored and the existing plocation is used for the new ordered pair. 

            Dim exist As Boolean
            Dim index As Integer
            Dim i As Integer

            exist = False
            index = 1
            ' The loop does not stop early, so if the same CurveID appears more than once, the
            ' last one wins. The starting value of 1 for index is only used when a match sets
            ' exist.
            For i = 1 To curves.Length - 1
                If curves(i).CurveID = curveID Then
                    exist = True
                    index = i
                End If
            Next i
            If exist = True Then
                curves(index).addPair()                                         'expand the array
                curves(index).setPair(curves(index).XValues.Length - 1, xIn, yIn)
            Else
                ' A new curve is created only when no CurveID matched. Its first point goes into
                ' slot 0 without addPair, as in the export routines.
                ReDim Preserve curves(curves.Length)                  'create a new curve and add the point
                curves(curves.Length - 1) = New EPA_Curve
                curves(curves.Length - 1).CurveID = curveID
                curves(curves.Length - 1).Type = curveType
                curves(curves.Length - 1).XType = curveXtype
                curves(curves.Length - 1).YType = curveYtype
                curves(curves.Length - 1).setPair(0, xIn, yIn)
            End If
        End Sub

        Friend Sub AdjustPumps()
            Dim upCoord As EPA_Coordinate
            Dim upJct As EPA_Jct
            Dim pipe As EPA_Pipe
            Dim downCoord As EPA_Coordinate
            Dim downJct As EPA_Jct
            Dim i As Integer
            Dim k As Integer
            Dim downName As String
            Dim upName As String
            For i = 1 To pumps.Length - 1
                ' The pump's start node is held in downName and its end node in upName. The code
                ' goes on to treat both the same way.
                downName = pumps(i).StartNodeName
                upName = pumps(i).EndNodeName
                downJct = FindJctFromNameInFile(downName)
                upJct = FindJctFromNameInFile(upName)
                ' A pump is collapsed only when both of its nodes are junctions with coordinates.
                ' Otherwise it is left untouched.
                If downJct Is Nothing = False And upJct Is Nothing = False Then
                    downCoord = FindCoordFromJctName(downJct.NameInFile)
                    upCoord = FindCoordFromJctName(upJct.NameInFile)
                    If downCoord Is Nothing = False And upCoord Is Nothing = False Then
                        ' Both axes are compared with CommonNumbers.NearRealNumbers using 0.99999,
                        ' so the test is not an exact match as in CombineOverlaidJcts.
                        Dim isEqualX As Boolean = CommonNumbers.NearRealNumbers(downCoord.X, upCoord.X, 0.99999)
                        Dim isEqualY As Boolean = CommonNumbers.NearRealNumbers(downCoord.Y, upCoord.Y, 0.99999)
                        If isEqualX = True And isEqualY = True Then
                            ' The pump takes the start junction's position and elevation. These
                            ' values have to be copied before the junctions and coordinates are
                            ' removed below.
                            pumps(i).PumpCoordinatesSet = True
                            pumps(i).XCoord = downCoord.X
                            pumps(i).YCoord = downCoord.Y
                            pumps(i).Elevation = downJct.Elevation
                            ' Each pipe at the start junction has its matching end renamed and
                            ' renumbered to the pump. The edit lands in pipes directly, because
                            ' FindPipeFromNameInFile returns the stored object.
                            For k = 1 To downJct.NumPipes
                                pipe = FindPipeFromNameInFile(downJct.GetPipeName(k))
                                If pipe Is Nothing = False Then
                                    ' Because this is ElseIf, a pipe whose two ends both name this
                                    ' junction gets only its downstream end repointed.
                                    If pipe.DownstreamName = downJct.NameInFile Then
                                        pipe.DownstreamName = pumps(i).Name
                                        pipe.DownstreamNumber = pumps(i).Number
                                    ElseIf pipe.UpstreamName = downJct.NameInFile Then
                                        pipe.UpstreamName = pumps(i).Name
                                        pipe.UpstreamNumber = pumps(i).Number
                                    End If
                                End If
                            Next k
                            ' The same repointing is done for pipes at the end junction.
                            For k = 1 To upJct.NumPipes
                                pipe = FindPipeFromNameInFile(upJct.GetPipeName(k))
                                If pipe Is Nothing = False Then
                                    If pipe.DownstreamName = upJct.NameInFile Then
                                        pipe.DownstreamName = pumps(i).Name
                                        pipe.DownstreamNumber = pumps(i).Number
                                    ElseIf pipe.UpstreamName = upJct.NameInFile Then
                                        pipe.UpstreamName = pumps(i).Name
                                        pipe.UpstreamNumber = pumps(i).Number
                                    End If
                                End If
                            Next k
                            ' Removal comes after all lookups and rewiring for this pump, because
                            ' the Find calls above need these entries still present.
                            RemoveCoordUsingName(downCoord.Name)
                            RemoveCoordUsingName(upCoord.Name)
                            RemoveJctUsingName(downJct.NameInFile)
                            RemoveJctUsingName(upJct.NameInFile)
                        End If
                    End If
                End If
            Next i
        End Sub

        Friend Sub AdjustValves()
            Dim upCoord As EPA_Coordinate
            Dim upJct As EPA_Jct
            Dim pipe As EPA_Pipe
            Dim downCoord As EPA_Coordinate
            Dim downJct As EPA_Jct
            Dim i As Integer
            Dim k As Integer
            Dim downName As String
            Dim upName As String
            ' Works exactly like AdjustPumps, with a valve taking the place of the two coincident
            ' junctions. It sets the valve's coordinates, elevation and flag and repoints the
            ' attached pipes.
            For i = 1 To valves.Length - 1
                downName = valves(i).StartNodeName
                upName = valves(i).EndNodeName
                downJct = FindJctFromNameInFile(downName)
                upJct = FindJctFromNameInFile(upName)
                If downJct Is Nothing = False And upJct Is Nothing = False Then
                    downCoord = FindCoordFromJctName(downJct.NameInFile)
                    upCoord = FindCoordFromJctName(upJct.NameInFile)
                    If downCoord Is Nothing = False And upCoord Is Nothing = False Then
                        Dim isEqualX As Boolean = CommonNumbers.NearRealNumbers(downCoord.X, upCoord.X, 0.99999)
                        Dim isEqualY As Boolean = CommonNumbers.NearRealNumbers(downCoord.Y, upCoord.Y, 0.99999)
                        If isEqualX = True And isEqualY = True Then
                            valves(i).ValveCoordinatesSet = True
                            valves(i).XCoord = downCoord.X
                            valves(i).YCoord = downCoord.Y
                            valves(i).Elevation = downJct.Elevation
                            For k = 1 To downJct.NumPipes
                                pipe = FindPipeFromNameInFile(downJct.GetPipeName(k))
                                If pipe Is Nothing = False Then
                                    If pipe.DownstreamName = downJct.NameInFile Then
                                        pipe.DownstreamName = valves(i).Name
                                        pipe.DownstreamNumber = valves(i).Number
                                    ElseIf pipe.UpstreamName = downJct.NameInFile Then
                                        pipe.UpstreamName = valves(i).Name
                                        pipe.UpstreamNumber = valves(i).Number
                                    End If
                                End If
                            Next k
                            For k = 1 To upJct.NumPipes
                                pipe = FindPipeFromNameInFile(upJct.GetPipeName(k))
                                If pipe Is Nothing = False Then
                                    If pipe.DownstreamName = upJct.NameInFile Then
                                        pipe.DownstreamName = valves(i).Name
                                        pipe.DownstreamNumber = valves(i).Number
                                    ElseIf pipe.UpstreamName = upJct.NameInFile Then
                                        pipe.UpstreamName = valves(i).Name
                                        pipe.UpstreamNumber = valves(i).Number
                                    End If
                                End If
                            Next k
                            RemoveCoordUsingName(downCoord.Name)
                            RemoveCoordUsingName(upCoord.Name)
                            RemoveJctUsingName(downJct.NameInFile)
                            RemoveJctUsingName(upJct.NameInFile)
                        End If
                    End If
                End If
            Next i
        End Sub

        Friend ReadOnly Property GetTotalNumJcts() As Integer
            Get
                ' Adds the five array lengths and subtracts 5, one for each placeholder slot.
                ' Pumps and valves are counted here alongside junctions. For example, lengths 4,
                ' 2, 1, 1 and 1 give 4.
                GetTotalNumJcts = jcts.Length + pumps.Length + reservoirs.Length + tanks.Length + valves.Length - 5
            End Get
        End Property

        Public ReadOnly Property GetCommonJcts() As EPA_CommonJct()
            Get
                ' Returns the array itself, not a copy. A later ReDim Preserve replaces the array,
                ' so a reference held before then no longer reflects adds or removals.
                GetCommonJcts = allJcts
            End Get
        End Property

        Friend ReadOnly Property GetJcts() As EPA_Jct()
            Get
                GetJcts = jcts
            End Get
        End Property

        Friend ReadOnly Property GetNumJcts() As Integer
            Get
                ' This is the raw Length, which includes slot 0, so it is one more than the number
                ' of junctions.
                GetNumJcts = jcts.Length
            End Get
        End Property

        Public ReadOnly Property GetPipes() As EPA_Pipe()
            Get
                ' Returns the live pipes array. Edits to its elements reach the model, but the
                ' reference goes stale after AddPipe.
                GetPipes = pipes
            End Get
        End Property

        Friend ReadOnly Property GetNumPipes() As Integer
            Get
                ' This is the raw Length, including slot 0, so real pipes occupy 1 to this value
                ' minus 1.
                GetNumPipes = pipes.Length
            End Get
        End Property

        Friend ReadOnly Property GetCoords() As EPA_Coordinate()
            Get
                ' Returns the live coord array, which CombineOverlaidJcts, AdjustPumps and
                ' AdjustValves shrink.
                GetCoords = coord
            End Get
        End Property

        Friend ReadOnly Property GetPumps() As EPA_Pump()
            Get
                ' Returns the live pumps array; its element 0 is the placeholder.
                GetPumps = pumps
            End Get
        End Property

        Friend ReadOnly Property GetResvrs() As EPA_Reservoir()
            Get
                GetResvrs = reservoirs
            End Get
        End Property

        Friend ReadOnly Property GetTanks() As EPA_Tank()
            Get
                GetTanks = tanks
            End Get
        End Property
    End Class
End Class
