' Holds the network model being gathered for an EPANET export in parallel arrays of junctions,
' pipes, coordinates, pumps, valves, tanks, reservoirs, emitters, curves, vertices and labels,
' each with an unused slot 0. Add methods append elements one slot at a time, and the Find methods
' look them up by name with linear scans that start at index 1. The cleanup passes
' CombineOverlaidJcts, AdjustPumps and AdjustValves use those lookups to re-point pipe ends and
' then delete junctions and coordinates that are no longer needed, so they should run after the
' network has been filled. The getters then hand the arrays and the time and option settings to
' the writer.
Partial Friend Class TransferEPA
    Inherits Form

#Region "EPA_Info"

    Partial Friend Class EPA_Info

#Region "Const Declarations and variable definitions"
#End Region

#Region "Methods to Find Objects after they have been created"
        ''' <summary>
        ''' Linear scan from index 1 that returns the first junction whose NameInFile matches
        ''' exactly (case-sensitive), or Nothing when none does. The cleanup passes use it to get
        ''' from a name to a junction's Number and pipe list.
        ''' </summary>
        Friend Function FindJctFromNameInFile(ByVal JctName As String) As EPANetFile.EPA_Jct
            Dim i As Integer

            For i = 1 To jcts.Length - 1
                If jcts(i).NameInFile = JctName Then
                    Return jcts(i)
                End If
            Next i

            Return Nothing
        End Function
        ''' <summary>
        ''' Same first-match scan as FindJctFromNameInFile, over pipes by NameInFile. EPA_Pipe is a
        ''' reference type, so AdjustPumps and AdjustValves change the stored pipe by editing the
        ''' object this returns.
        ''' </summary>
        Friend Function FindPipeFromNameInFile(ByVal PipeName As String) As EPANetFile.EPA_Pipe
            Dim i As Integer

            For i = 1 To pipes.Length - 1
                If pipes(i).NameInFile = PipeName Then
                    Return pipes(i)
                End If
            Next i

            Return Nothing
        End Function
        ''' <summary>
        ''' Coordinates are keyed by the junction's NameInFile, so the cleanup passes pass a
        ''' junction's file name here to find where that junction sits.
        ''' </summary>
        Friend Function FindCoordFromJctName(ByVal Name As String) As EPANetFile.EPA_Coordinate
            Dim i As Integer

            For i = 1 To coord.Length - 1
                If coord(i).Name = Name Then
                    Return coord(i)
                End If
            Next i

            Return Nothing
        End Function
        ''' <summary>
        ''' Returns the array index rather than the pipe. When no pipe matches, the loop ends
        ''' without a Return, so the function gives the Integer default 0, which is the unused slot;
        ''' AddVertexToPipe and CorrectUpstreamNode treat index 0 as "no pipe" and do nothing.
        ''' </summary>
        Friend Function FindPipeFromUpstreamName(ByVal Name As String) As Integer
            Dim i As Integer

            For i = 1 To pipes.Length - 1
                If pipes(i).UpstreamName = Name Then
                    Return i
                End If
            Next i

        End Function
        ''' <summary>
        ''' Mirror of FindPipeFromUpstreamName for downstream ends, and also yields 0 when nothing
        ''' matches; that 0 is what CorrectDownstreamNode checks for.
        ''' </summary>
        Friend Function FindPipeFromDownstreamName(ByVal Name As String) As Integer
            Dim i As Integer

            For i = 1 To pipes.Length - 1
                If pipes(i).DownstreamName = Name Then
                    Return i
                End If
            Next i
        End Function
#End Region

#Region "Methods to add objects to various arrays"
        ''' <summary>
        ''' Merges junctions that sit on exactly the same X and Y. For each later duplicate, every
        ''' pipe end that named it is pointed at the earlier junction's number, and the duplicate's
        ''' common junction and coordinate are dropped.
        ''' </summary>
        Friend Sub CombineOverlaidJcts()

            ' Both queues are filled in step during a full scan before anything is removed, so
            ' deleting coordinates cannot shift indices while the nested loops run; each dequeued
            ' kept name belongs to the duplicate enqueued at the same position.
            Dim CoordsToRemove As Queue = New Queue
            Dim CoordsNewJct As Queue = New Queue


            Dim CurrentCoord As EPANetFile.EPA_Coordinate
            Dim pipeIndex As Integer
            Dim i, j As Integer

            Dim NewJctName As String
            For i = 1 To coord.Length - 1
                For j = i + 1 To coord.Length - 1
                    ' Match needs exact equality of X and Y, with no tolerance, unlike the
                    ' near-equality test in AdjustPumps.
                    If coord(j).X = coord(i).X And coord(j).Y = coord(i).Y And Not j = i Then
                        CoordsToRemove.Enqueue(coord(j))
                        CoordsNewJct.Enqueue(coord(i).Name)
                    End If
                Next
            Next
            For Each CurrentCoord In CoordsToRemove
                ' Dequeuing here keeps the kept-junction name aligned with the duplicate
                ' coordinate the For Each is visiting.
                NewJctName = CStr(CoordsNewJct.Dequeue)
                ' Every pipe end that names the duplicate is pointed at the kept junction. Slot 0
                ' is the unused slot, so the scan starts at 1.
                For pipeIndex = 1 To pipes.Length - 1
                    If pipes(pipeIndex).UpstreamName = CurrentCoord.Name Then
                        ' Coordinate names equal junction NameInFile values, so the kept
                        ' coordinate's name finds the junction whose Number the pipe end now
                        ' takes; only the Number changes and the pipe keeps the duplicate's name.
                        pipes(pipeIndex).UpstreamNumber = FindJctFromNameInFile(NewJctName).Number
                    End If
                    If pipes(pipeIndex).DownstreamName = CurrentCoord.Name Then
                        pipes(pipeIndex).DownstreamNumber = FindJctFromNameInFile(NewJctName).Number
                    End If
                Next
                ' The common junction list stores names as "Branch " plus the file name, which is
                ' why the removal helper adds that prefix before matching.
                RemoveCommonJctUsingName(CurrentCoord.Name)


                RemoveCoordUsingName(CurrentCoord.Name)
            Next

        End Sub
        ''' <summary>
        ''' Removes the first allJcts entry named "Branch " &amp; JctName by shifting each later
        ''' entry down one slot and then trimming the last slot. Example: entries at 1..4 with a
        ''' match at 2 means 3 moves to 2, 4 moves to 3, and the array shrinks from length 5 to 4.
        ''' With no match the array is left as it was.
        ''' </summary>
        Private Sub RemoveCommonJctUsingName(ByVal JctName As String)
            Dim i As Integer
            Dim IndexOfJctToRemove As Integer = -1

            For i = 1 To allJcts.Length - 1
                If allJcts(i).Name = "Branch " & JctName Then
                    IndexOfJctToRemove = i
                ElseIf IndexOfJctToRemove >= 0 Then
                    allJcts(i - 1) = allJcts(i)
                End If
            Next i
            If IndexOfJctToRemove >= 0 Then
                ReDim Preserve allJcts(allJcts.Length - 2)
            End If
        End Sub
        ''' <summary>
        ''' Same shift-and-trim removal as RemoveCommonJctUsingName, applied to jcts and matched on
        ''' NameInFile with no prefix.
        ''' </summary>
        Private Sub RemoveJctUsingName(ByVal JctName As String)
            Dim i As Integer
            Dim IndexOfJctToRemove As Integer = -1

            For i = 1 To jcts.Length - 1
                If jcts(i).NameInFile = JctName Then
                    IndexOfJctToRemove = i
                ElseIf IndexOfJctToRemove >= 0 Then
                    jcts(i - 1) = jcts(i)
                End If
            Next i
            If IndexOfJctToRemove >= 0 Then
                ReDim Preserve jcts(jcts.Length - 2)
            End If
        End Sub
        ''' <summary>
        ''' Same shift-and-trim removal applied to coord, matched on Name; slot 0 is never examined
        ''' or moved.
        ''' </summary>
        Private Sub RemoveCoordUsingName(ByVal Name As String)
            Dim i As Integer
            Dim IndexOfCoordToRemove As Integer = -1

            For i = 1 To coord.Length - 1
                If coord(i).Name = Name Then
                    IndexOfCoordToRemove = i
                ElseIf IndexOfCoordToRemove >= 0 Then
                    coord(i - 1) = coord(i)
                End If
            Next i
            If IndexOfCoordToRemove >= 0 Then
                ReDim Preserve coord(coord.Length - 2)
            End If
        End Sub
        Public Sub AddPipe(ByVal NumberIn As Integer, ByVal upIn As Integer, ByVal downIn As Integer, _
            ByVal LengthIn As Double, ByVal DiamIn As Double, ByVal RoughnessIn As Double, ByVal LossIn As Double, Optional ByVal StatusIn As EPA_PipeStatus = EPA_PipeStatus.OPEN, Optional ByVal isUpFormerLink As Boolean = False, Optional ByVal isDownFormerLink As Boolean = False, Optional ByVal NameIn As String = "", Optional ByVal NameInFileIn As String = "", Optional ByVal upJctNameIn As String = "", Optional ByVal downJctNameIn As String = "")
            ' ReDim to the old Length raises the upper bound by one, so the new pipe lands in the
            ' new last slot. Example: length 3 (slots 0..2) grows to 4 with the pipe at 3. Each
            ' Add method below grows its array the same way.
            ReDim Preserve pipes(pipes.Length)
            pipes(pipes.Length - 1) = New EPANetFile.EPA_Pipe
            pipes(pipes.Length - 1).setPipe(NumberIn, upIn, downIn, LengthIn, DiamIn, RoughnessIn, LossIn, StatusIn, isUpFormerLink, isDownFormerLink, NameIn, NameInFileIn, upJctNameIn, downJctNameIn)
        End Sub
        ''' <summary>
        ''' Returns one more than the largest pipe Number found in slots 1 and up, so gaps in
        ''' numbering are never reused. Example: numbers 3, 7, 5 give 8. With only slot 0 present it
        ''' returns 1.
        ''' </summary>
        Public Function EPA_GetAvailablePipeNum() As Integer

            Dim i, maxNum As Integer
            If pipes.Length > 1 Then
                maxNum = pipes(1).Number

                For i = 2 To pipes.Length - 1
                    If pipes(i).Number > maxNum Then
                        maxNum = pipes(i).Number
                    End If
                Next
            Else
                maxNum = 0
            End If
            ' The value is assigned to the function name and then returned, so both forms give the
            ' same result.
            EPA_GetAvailablePipeNum = maxNum + 1
            Return EPA_GetAvailablePipeNum
        End Function
        Public Sub AddVertexToPipe(ByVal i As Integer, ByVal vertex As EPANetFile.EPA_Vertex)
            ' Index 0 is the unused slot and the result FindPipeFromUpstreamName and
            ' FindPipeFromDownstreamName give when no pipe matched, so it is skipped.
            If i = 0 Then
                Exit Sub
            End If
            pipes(i).setVertex(vertex)
        End Sub
        ''' <summary>
        ''' Points the pipe's upstream end at the last junction in jcts, so it only gives the right
        ''' node when called right after that junction has been appended. Index 0 means no pipe was
        ''' found and is ignored.
        ''' </summary>
        Public Sub CorrectUpstreamNode(ByVal index As Integer)
            If index = 0 Then
                Exit Sub
            End If
            pipes(index).UpstreamNumber = jcts(jcts.Length - 1).Number
        End Sub
        ''' <summary>
        ''' Downstream counterpart of CorrectUpstreamNode, with the same rule that the target
        ''' junction must be the most recently appended one.
        ''' </summary>
        Public Sub CorrectDownstreamNode(ByVal index As Integer)
            If index = 0 Then
                Exit Sub
            End If
            pipes(index).DownstreamNumber = jcts(jcts.Length - 1).Number
        End Sub

        ''' <summary>
        ''' Appends a vertex with the same grow-by-one pattern. Vertices are stored in their own
        ''' array here, apart from the vertices attached to pipes through AddVertexToPipe.
        ''' </summary>
        Public Sub AddVertex(ByVal NumberIn As Integer, ByVal XIn As Double, ByVal YIn As Double)
            ReDim Preserve vertices(vertices.Length)
            vertices(vertices.Length - 1) = New EPANetFile.EPA_Vertex
            vertices(vertices.Length - 1).setVertex(NumberIn, XIn, YIn)
        End Sub
        ''' <summary>
        ''' Changes only the Number of the vertex at index i and leaves its position alone; no
        ''' bounds check is made.
        ''' </summary>
        Public Sub SetVertexNumberOnly(ByVal i As Integer, ByVal newNumber As Integer)
            vertices(i).Number = newNumber
        End Sub
        ''' <summary>
        ''' Moves the vertex at index i and passes its current Number back to setVertex so the
        ''' number is kept.
        ''' </summary>
        Public Sub SetVertex(ByVal i As Integer, ByVal XIn As Double, ByVal YIn As Double)
            vertices(i).setVertex(vertices(i).Number, XIn, YIn)
        End Sub
        ''' <summary>
        ''' Renumbers every vertex carrying oldNumber. Nothing entries, such as an unfilled slot 0,
        ''' are skipped, so this is safe to run over the whole array including index 0.
        ''' </summary>
        Public Sub UpdateVertices(ByVal oldNumber As Integer, ByVal newNumber As Integer)
            For Each v As EPANetFile.EPA_Vertex In vertices
                If v IsNot Nothing Then
                    If v.Number = oldNumber Then
                        v.Number = newNumber
                    End If
                End If
            Next
        End Sub
        ''' <summary>
        ''' Appends a coordinate; NameIn is the key FindCoordFromJctName and the remove and merge
        ''' methods match on, so it should equal the junction's NameInFile.
        ''' </summary>
        Public Sub AddCoord(ByVal Number As Integer, ByVal xIn As Double, ByVal yIn As Double, Optional ByVal NameIn As String = "")
            ReDim Preserve coord(coord.Length)
            coord(coord.Length - 1) = New EPANetFile.EPA_Coordinate
            coord(coord.Length - 1).setCoord(Number, xIn, yIn, NameIn)
        End Sub
        ''' <summary>
        ''' The start and end node names stored here are what AdjustPumps looks up as junction names
        ''' when it folds the pump into the network.
        ''' </summary>
        Public Sub AddPump(ByVal Number As Integer, ByVal startNode As Integer, _
            ByVal endNode As Integer, Optional ByVal CurveID As String = "", Optional ByVal NameIn As String = "", Optional ByVal StartNodeNameIn As String = "", Optional ByVal EndNodeNameIn As String = "")
            ReDim Preserve pumps(pumps.Length)
            pumps(pumps.Length - 1) = New EPANetFile.EPA_Pump
            pumps(pumps.Length - 1).setPump(Number, startNode, endNode, CurveID, NameIn, StartNodeNameIn, EndNodeNameIn)
        End Sub
        ''' <summary>
        ''' An omitted HeadPatternIn is Nothing converted to Integer, which is 0.
        ''' </summary>
        Public Sub AddReservoir(ByVal NumberIn As Integer, ByVal HeadIn As Double, _
            Optional ByVal HeadPatternIn As Integer = Nothing)

            ReDim Preserve reservoirs(reservoirs.Length)
            reservoirs(reservoirs.Length - 1) = New EPANetFile.EPA_Reservoir
            reservoirs(reservoirs.Length - 1).setReservoir(NumberIn, HeadIn, HeadPatternIn)
        End Sub
        Public Sub AddTank(ByVal NumberIn As Integer, ByVal BottomIn As Double, _
            ByVal InitIn As Double, ByVal MinWIn As Double, ByVal MaxWIn As Double, ByVal DiameterIn As Double, ByVal MinVolIn As Double, Optional ByVal CurveID As String = "")

            ReDim Preserve tanks(tanks.Length)

            tanks(tanks.Length - 1) = New EPANetFile.EPA_Tank
            tanks(tanks.Length - 1).setTank(NumberIn, BottomIn, InitIn, MinWIn, MaxWIn, DiameterIn, MinVolIn, CurveID)
        End Sub
        ''' <summary>
        ''' As with pumps, the start and end node names kept here drive the junction lookups in
        ''' AdjustValves.
        ''' </summary>
        Public Sub AddValve(ByVal NumberIn As Integer, ByVal StartIn As Integer, _
            ByVal EndIn As Integer, ByVal DiameterIn As Double, ByVal ValveSettingIn As Double, Optional ByVal ValveTypeIn As EPA_ValveTypes = EPA_ValveTypes.FCV, Optional ByVal NameIn As String = "", Optional ByVal StartNodeNameIn As String = "", Optional ByVal EndNodeNameIn As String = "")

            ReDim Preserve valves(valves.Length)
            valves(valves.Length - 1) = New EPANetFile.EPA_Valve
            valves(valves.Length - 1).setValve(NumberIn, StartIn, EndIn, DiameterIn, ValveSettingIn, ValveTypeIn, NameIn, StartNodeNameIn, EndNodeNameIn)
        End Sub
        Public Sub AddEmitter(ByVal NumberIn As Integer, ByVal FlowIn As Double)

            ReDim Preserve emitters(emitters.Length)
            emitters(emitters.Length - 1) = New EPANetFile.EPA_Emitter
            emitters(emitters.Length - 1).setEmitter(NumberIn, FlowIn)
        End Sub
        Public Sub AddLabel(ByVal XIn As Double, ByVal YIn As Double, ByVal TextIn As String)
            ReDim Preserve labels(labels.Length)
            labels(labels.Length - 1) = New EPANetFile.EPA_Label
            labels(labels.Length - 1).setLabel(XIn, YIn, TextIn)
        End Sub
        ''' <summary>
        ''' Passes the time settings straight through to the single timeInfo object, replacing
        ''' whatever it held; StatisticIn defaults to "None".
        ''' </summary>
        Public Sub SetTimeInfo(ByVal DurationIn As String, ByVal HydroStepIn As String, _
            ByVal QualStepIn As String, ByVal PattStepIn As String, ByVal PattStartIn As String, _
            ByVal ReportStepIn As String, ByVal ReportStartIn As String, _
            ByVal ClockStartIn As String, Optional StatisticIn As String = "None")

            timeInfo.setTime(DurationIn, HydroStepIn, QualStepIn, PattStepIn, PattStartIn, ReportStepIn, ReportStartIn, ClockStartIn, StatisticIn)
        End Sub

        ''' <summary>
        ''' Forwards every hydraulic and quality option to the single options object in the same
        ''' order as received.
        ''' </summary>
        Public Sub SetOptions(ByVal UnitsIn As String, ByVal HeadLossModelIn As String, _
            ByVal SysSpecGravIn As Single, ByVal SysViscosityIn As Single, ByVal TrialsIn As Integer, _
            ByVal AccuracyIn As Double, ByVal CheckFrequencyIn As Integer, ByVal MaxCheckIn As Integer, _
            ByVal DampLimitIn As Integer, ByVal ActionIfUnbalancedIn As String, _
            ByVal PatternIn As Integer, ByVal DemandMultIn As Single, ByVal EmitterExpIn As Single, _
            ByVal QualityIn As String, ByVal DiffusivityIn As Single, ByVal ToleranceIn As Double)
            options.setOptions(UnitsIn, HeadLossModelIn, SysSpecGravIn, SysViscosityIn, TrialsIn, AccuracyIn, CheckFrequencyIn, MaxCheckIn, DampLimitIn, ActionIfUnbalancedIn, PatternIn, DemandMultIn, EmitterExpIn, QualityIn, DiffusivityIn, ToleranceIn)
        End Sub

        ''' <summary>
        ''' Moves an existing coordinate in place; index is an array slot, not a coordinate Number.
        ''' </summary>
        Public Sub SetCoord(ByVal index As Integer, ByVal XIn As Double, ByVal YIn As Double)
            coord(index).X = XIn
            coord(index).Y = YIn
        End Sub

        ''' <summary>
        ''' Builds a FLOW/HEAD pump curve from the raw dataset at datasetIndex, using its X values
        ''' and first Y series. A point is kept only when both values exceed
        ''' GetSpecialOutputFlags(0, True). Values are copied as they are, with no unit conversion,
        ''' unlike AddVolCurveExport.
        ''' </summary>
        Public Sub AddPumpCurveExport(ByVal datasetIndex As Integer, ByVal curveID As String)
            Dim i, pointIndex As Integer
            ' pointIndex starts at 1, so pointIndex - 1 is the number of points accepted so far
            ' and also the pair slot for the next accepted point.
            pointIndex = 1


            Dim currentXPoint As Double
            Dim currentYPoint As Double
            Dim isGoodX As Boolean = False
            Dim yUnits As String
            Dim isGoodY As Boolean = False
            yUnits = RawDataManager(datasetIndex).YUnits(1)


            ' A fresh curve is appended for every call even if curveID already exists, so several
            ' curves can share an ID.
            ReDim Preserve curves(curves.Length)
            curves(curves.Length - 1) = New EPANetFile.EPA_Curve
            curves(curves.Length - 1).CurveID = curveID
            curves(curves.Length - 1).Type = "PUMP"
            curves(curves.Length - 1).XType = "FLOW"
            curves(curves.Length - 1).YType = "HEAD"
            For i = 1 To RawDataManager(datasetIndex).NumDataPoints
                currentXPoint = RawDataManager(datasetIndex).XValue(i)
                currentYPoint = RawDataManager(datasetIndex).YValue(i, 1)

                isGoodX = currentXPoint > GetSpecialOutputFlags(0, True)
                isGoodY = currentYPoint > GetSpecialOutputFlags(0, True)


                If (isGoodX And isGoodY) Then
                    ' The first accepted point goes into slot 0 without addPair, and each later
                    ' one adds a slot first. Example: points A (kept), B (rejected), C (kept) put
                    ' A in slot 0 and, after one addPair, C in slot 1.
                    If pointIndex - 1 <> 0 Then
                        curves(curves.Length - 1).addPair()
                    End If
                    curves(curves.Length - 1).setPair(pointIndex - 1, currentXPoint, currentYPoint)
                    pointIndex += 1
                End If
            Next
        End Sub
        ''' <summary>
        ''' Builds a DEPTH/VOLUME tank curve from a dataset passed in directly, keeping only points
        ''' whose X and Y both exceed GetSpecialOutputFlags(0, True), the same filter as the pump
        ''' curve.
        ''' </summary>
        Friend Sub AddVolCurveExport(ByVal volumeCurve As CRawDataSet, ByVal curveID As String)
            Dim i As Integer
            Dim currentXPoint As Double
            Dim currentYPoint As Double
            Dim isGoodX As Boolean = False
            Dim isGoodY As Boolean = False
            Dim pointIndex As Integer = 1
            Dim xUnits As String = volumeCurve.XUnits
            Dim yUnits As String = volumeCurve.YUnits(1)
            ReDim Preserve curves(curves.Length)
            curves(curves.Length - 1) = New EPANetFile.EPA_Curve
            curves(curves.Length - 1).CurveID = curveID
            curves(curves.Length - 1).Type = "VOLUME"
            curves(curves.Length - 1).XType = "DEPTH"
            curves(curves.Length - 1).YType = "VOLUME"

            For i = 1 To volumeCurve.NumDataPoints
                currentXPoint = volumeCurve.XValue(i)
                currentYPoint = volumeCurve.YValue(i, 1)

                isGoodX = currentXPoint > GetSpecialOutputFlags(0, True)
                isGoodY = currentYPoint > GetSpecialOutputFlags(0, True)

                If (isGoodX And isGoodY) Then
                    ' Pair positions follow the accepted point count pointIndex - 1, and a new slot
                    ' is added for every accepted point after the first.
                    If pointIndex - 1 <> 0 Then
                        curves(curves.Length - 1).addPair()
                    End If
                    'convert to feet units
                    currentXPoint = currentXPoint * Convert_To_Feet(xUnits)
                    currentYPoint = currentYPoint * Convert_To_Feet_Cubed(yUnits)
                    curves(curves.Length - 1).setPair(pointIndex - 1, currentXPoint, currentYPoint)
                    pointIndex += 1
                End If
            Next
        End Sub

        ''' <summary>
        ''' For each curve holding exactly one point, AddCurvePair is called with that curve's own
        ''' ID and values; since the ID already exists it appends a copy of the point, so the curve
        ''' ends with two identical points. The loop bound is read once, and no new curves are added
        ''' during it.
        ''' </summary>
        Public Sub CorrectSinglePointCurves()
            Dim i As Integer
            For i = 1 To curves.Length - 1
                If curves(i).XValues.Length = 1 And curves(i).YValues.Length = 1 Then
                    AddCurvePair(curves(i).CurveID, curves(i).Type, curves(i).XType, curves(i).YType, curves(i).XValues(0), curves(i).YValues(0))
                End If
            Next
        End Sub

        ''' <summary>
        ''' Appends a point to the curve with this ID, or creates a new curve when none has it. When
        ''' several curves share the ID, the loop keeps overwriting curveIndex, so the last match
        ''' gets the point.
        ''' </summary>
        Public Sub AddCurvePair(ByVal curveID As String, ByVal curveType As String, ByVal curveXtype As String, ByVal curveYtype As String, ByVal xIn As Double, ByVal yIn As Double)
            Dim i As Integer
            Dim curveIsInGroup As Boolean = False
            Dim curveIndex As Integer = 1
            For i = 1 To curves.Length - 1
                If curves(i).CurveID = curveID Then
                    curveIsInGroup = True
                    curveIndex = i
                End If
            Next
            If curveIsInGroup = True Then
                curves(curveIndex).addPair()
                ' After addPair the new last slot is XValues.Length - 1, which is where the point
                ' is written.
                curves(curveIndex).setPair(curves(curveIndex).XValues.Length - 1, xIn, yIn)
            Else
                ReDim Preserve curves(curves.Length)
                curves(curves.Length - 1) = New EPANetFile.EPA_Curve
                curves(curves.Length - 1).CurveID = curveID
                curves(curves.Length - 1).Type = curveType
                curves(curves.Length - 1).XType = curveXtype
                curves(curves.Length - 1).YType = curveYtype
                ' As in the export methods, the first pair of a new curve is written to slot 0
                ' without calling addPair.
                curves(curves.Length - 1).setPair(0, xIn, yIn)
            End If
        End Sub

        ''' <summary>
        ''' Folds each pump whose start and end junctions sit at nearly the same place into a single
        ''' node: the pump takes that position and the start junction's elevation, every pipe end
        ''' naming either junction is renamed and renumbered to the pump, and both junctions and
        ''' their coordinates are deleted. Pumps whose nodes are not junctions, lack coordinates or
        ''' lie apart are left unchanged.
        ''' </summary>
        Friend Sub AdjustPumps()


            'if this pump is connected to a jct
            Dim i As Integer
            Dim startCoord, endCoord As EPANetFile.EPA_Coordinate
            Dim ConnectedNodeOnStart, ConnectedPipeNext As EPANetFile.EPA_Pipe
            Dim startJct, endJct As EPANetFile.EPA_Jct
            Dim startNodeName, endNodeName As String

            For i = 1 To pumps.Length - 1
                startNodeName = pumps(i).StartNodeName
                endNodeName = pumps(i).EndNodeName

                ' Either lookup returns Nothing when the node is not a junction, such as a tank or
                ' reservoir, and then the pump is skipped.
                startJct = FindJctFromNameInFile(startNodeName)
                endJct = FindJctFromNameInFile(endNodeName)

                If (startJct IsNot Nothing) And (endJct IsNot Nothing) Then
                    startCoord = FindCoordFromJctName(startJct.NameInFile)
                    endCoord = FindCoordFromJctName(endJct.NameInFile)

                    If (startCoord IsNot Nothing) And (endCoord IsNot Nothing) Then
                        Dim xEqual, yEqual As Boolean
                        ' Positions count as the same when CommonNumbers.NearRealNumbers accepts
                        ' them with 0.99999, separately for X and for Y, and both must pass.
                        xEqual = CommonNumbers.NearRealNumbers(startCoord.X, endCoord.X, 0.99999)
                        yEqual = CommonNumbers.NearRealNumbers(startCoord.Y, endCoord.Y, 0.99999)

                        If xEqual And yEqual Then


                            'update the pumps node list; 
                            pumps(i).PumpCoordinatesSet = True
                            pumps(i).XCoord = startCoord.X
                            pumps(i).YCoord = startCoord.Y
                            pumps(i).Elevation = startJct.Elevation

                            Dim j As Integer

                            'delete the node and update pipes and valves connected to it.
                            For j = 1 To startJct.NumPipes
                                ConnectedNodeOnStart = FindPipeFromNameInFile(startJct.GetPipeName(j))
                                If ConnectedNodeOnStart IsNot Nothing Then
                                    'update connected pipe
                                    If ConnectedNodeOnStart.DownstreamName = startJct.NameInFile Then
                                        ConnectedNodeOnStart.DownstreamName = pumps(i).Name
                                        ConnectedNodeOnStart.DownstreamNumber = pumps(i).Number
                                    ElseIf ConnectedNodeOnStart.UpstreamName = startJct.NameInFile Then
                                        ConnectedNodeOnStart.UpstreamName = pumps(i).Name
                                        ConnectedNodeOnStart.UpstreamNumber = pumps(i).Number
                                    End If
                                End If
                            Next

                            'searching for pipes that are connected to node on end of pump
                            For j = 1 To endJct.NumPipes
                                ConnectedPipeNext = FindPipeFromNameInFile(endJct.GetPipeName(j))
                                If ConnectedPipeNext IsNot Nothing Then
                                    'update connected pipe
                                    If ConnectedPipeNext.DownstreamName = endJct.NameInFile Then
                                        ConnectedPipeNext.DownstreamName = pumps(i).Name
                                        ConnectedPipeNext.DownstreamNumber = pumps(i).Number
                                    ElseIf ConnectedPipeNext.UpstreamName = endJct.NameInFile Then
                                        ConnectedPipeNext.UpstreamName = pumps(i).Name
                                        ConnectedPipeNext.UpstreamNumber = pumps(i).Number
                                    End If
                                End If
                            Next
                            ' Removal comes after both rewiring loops; the junction objects are
                            ' still held in startJct and endJct, so their pipe lists stay usable
                            ' even though the arrays shrink.
                            RemoveCoordUsingName(startCoord.Name)

                            RemoveCoordUsingName(endCoord.Name)

                            RemoveJctUsingName(startJct.NameInFile)
                            RemoveJctUsingName(endJct.NameInFile)
                        End If
                    End If
                End If
            Next
        End Sub

        ''' <summary>
        ''' Same node-folding pass as AdjustPumps, applied to valves: a valve whose start and end
        ''' junctions nearly coincide takes their position and the start elevation, attached pipe
        ''' ends are pointed at the valve's name and number, and both junctions and coordinates are
        ''' removed.
        ''' </summary>
        Friend Sub AdjustValves()


            'if this valve is connected to a jct
            Dim i As Integer
            Dim startCoord, endCoord As EPANetFile.EPA_Coordinate
            Dim ConnectedNodeOnStart, ConnectedPipeNext As EPANetFile.EPA_Pipe
            Dim startJct, endJct As EPANetFile.EPA_Jct
            Dim startNodeName, endNodeName As String

            For i = 1 To valves.Length - 1
                startNodeName = valves(i).StartNodeName
                endNodeName = valves(i).EndNodeName

                startJct = FindJctFromNameInFile(startNodeName)
                endJct = FindJctFromNameInFile(endNodeName)

                If (startJct IsNot Nothing) And (endJct IsNot Nothing) Then
                    startCoord = FindCoordFromJctName(startJct.NameInFile)
                    endCoord = FindCoordFromJctName(endJct.NameInFile)

                    If (startCoord IsNot Nothing) And (endCoord IsNot Nothing) Then
                        Dim xEqual, yEqual As Boolean
                        ' The same 0.99999 argument to NearRealNumbers as in AdjustPumps decides
                        ' whether the two positions coincide.
                        xEqual = CommonNumbers.NearRealNumbers(startCoord.X, endCoord.X, 0.99999)
                        yEqual = CommonNumbers.NearRealNumbers(startCoord.Y, endCoord.Y, 0.99999)

                        If xEqual And yEqual Then


                            'update the valves node list; 
                            valves(i).ValveCoordinatesSet = True
                            valves(i).XCoord = startCoord.X
                            valves(i).YCoord = startCoord.Y
                            valves(i).Elevation = startJct.Elevation

                            Dim j As Integer

                            'delete the node and update pipes and valves connected to it.
                            For j = 1 To startJct.NumPipes
                                ConnectedNodeOnStart = FindPipeFromNameInFile(startJct.GetPipeName(j))
                                If ConnectedNodeOnStart IsNot Nothing Then
                                    'update connected pipe
                                    If ConnectedNodeOnStart.DownstreamName = startJct.NameInFile Then
                                        ConnectedNodeOnStart.DownstreamName = valves(i).Name
                                        ConnectedNodeOnStart.DownstreamNumber = valves(i).Number
                                    ElseIf ConnectedNodeOnStart.UpstreamName = startJct.NameInFile Then
                                        ConnectedNodeOnStart.UpstreamName = valves(i).Name
                                        ConnectedNodeOnStart.UpstreamNumber = valves(i).Number
                                    End If
                                End If
                            Next

                            'searching for pipes that are connected to node on end of valve
                            For j = 1 To endJct.NumPipes
                                ConnectedPipeNext = FindPipeFromNameInFile(endJct.GetPipeName(j))
                                If ConnectedPipeNext IsNot Nothing Then
                                    'update connected pipe
                                    If ConnectedPipeNext.DownstreamName = endJct.NameInFile Then
                                        ConnectedPipeNext.DownstreamName = valves(i).Name
                                        ConnectedPipeNext.DownstreamNumber = valves(i).Number
                                    ElseIf ConnectedPipeNext.UpstreamName = endJct.NameInFile Then
                                        ConnectedPipeNext.UpstreamName = valves(i).Name
                                        ConnectedPipeNext.UpstreamNumber = valves(i).Number
                                    End If
                                End If
                            Next
                            ' As in AdjustPumps, coordinates are removed by their own names and
                            ' junctions by NameInFile, after the pipes have been rewired.
                            RemoveCoordUsingName(startCoord.Name)

                            RemoveCoordUsingName(endCoord.Name)

                            RemoveJctUsingName(startJct.NameInFile)
                            RemoveJctUsingName(endJct.NameInFile)
                        End If
                    End If
                End If
            Next
        End Sub
#End Region

#Region "Getters for all arrays to allow access to elements"

        ''' <summary>
        ''' Each of the five arrays has an unused slot 0, so 5 is taken off the summed lengths.
        ''' Example: jcts 4, pumps 1, reservoirs 2, tanks 1, valves 1 sum to 9, giving 4 nodes.
        ''' </summary>
        Friend ReadOnly Property GetTotalNumJcts() As Object
            Get
                Return jcts.Length + pumps.Length + reservoirs.Length + tanks.Length + valves.Length - 5
            End Get
        End Property
        ''' <summary>
        ''' The getters return the array references themselves. ReDim Preserve creates a new array,
        ''' so a reference taken before a later Add or Remove does not see that change.
        ''' </summary>
        Public ReadOnly Property GetCommonJcts() As Object
            Get
                Return allJcts
            End Get
        End Property
        Friend ReadOnly Property GetJcts() As Object
            Get
                Return jcts
            End Get
        End Property
        ''' <summary>
        ''' Returns the array Length, which counts slot 0, so it is one more than the number of
        ''' junctions; GetNumPipes behaves the same way.
        ''' </summary>
        Friend ReadOnly Property GetNumJcts() As Object
            Get
                Return jcts.Length
            End Get
        End Property
        Public ReadOnly Property GetPipes() As Object
            Get
                Return pipes
            End Get
        End Property
        Friend ReadOnly Property GetNumPipes() As Object
            Get
                Return pipes.Length
            End Get
        End Property
        Friend ReadOnly Property GetCoords() As Object
            Get
                Return coord
            End Get
        End Property
        Friend ReadOnly Property GetPumps() As Object
            Get
                Return pumps
            End Get
        End Property
        Friend ReadOnly Property GetResvrs() As Object
            Get
                Return reservoirs
            End Get
        End Property
        Friend ReadOnly Property GetTanks() As Object
            Get
                Return tanks
            End Get
        End Property
        Friend ReadOnly Property GetValves() As Object
            Get
                Return valves
            End Get
        End Property
        Friend ReadOnly Property GetEmitters() As Object
            Get
                Return emitters
            End Get
        End Property
        Friend ReadOnly Property GetCurves() As Object
            Get
                Return curves
            End Get
        End Property
        Public ReadOnly Property GetVertices() As Object
            Get
                Return vertices
            End Get
        End Property
        Friend ReadOnly Property GetLabels() As Object
            Get
                Return labels
            End Get
        End Property
        ''' <summary>
        ''' Returns the single time settings object filled by SetTimeInfo.
        ''' </summary>
        Friend ReadOnly Property GetTimes() As Object
            Get
                Return timeInfo

            End Get
        End Property
        ''' <summary>
        ''' Returns the single options object filled by SetOptions.
        ''' </summary>
        Friend ReadOnly Property GetOptions() As Object
            Get
                Return options
            End Get
        End Property
#End Region

    End Class
#End Region

End Class
