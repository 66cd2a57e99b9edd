' Builds the node list for a network held in EPA_Info. Junctions, reservoirs and tanks are added
' at their stored coordinates, and a junction is tagged as an emitter when an emitter shares its
' number. Pumps, valves and check-valve pipes then become nodes of their own, joined to their end
' nodes by new short pipes or by rewired bookend pipes. FixSpecialJunctionNumbers moves valve and
' pump numbers above every other node number and records each old-to-new pair in a string-keyed
' map. MakeAllJunctionList reads a map of that shape as jctcorrections to find vertices still
' filed under an old number. The lookup helpers scan arrays from index 1, leaving slot 0 unused,
' and report a miss as 0, -1, Nothing or False.
Imports DevExpress.XtraEditors
Imports AFTAPI40
Imports Arrow_GlobalDirectives

Partial Friend Class TransferEPA
    Inherits Form

#Region "import classes updated for EPA"

    'Create pipes through valves and pumps
    Friend Sub MakeAllJunctionList(ByRef import As EPA_Info, jctcorrections As Dictionary(Of String, Integer))
        Dim newpt As PointF = Nothing
        ' First free pipe number. Each new connecting pipe takes it and then advances it by one,
        ' so new pipes are numbered one after another across the pump, valve and check-valve
        ' passes.
        Dim nextNum As Integer = import.EPA_GetAvailablePipeNum()
        Dim diam As Double
        Dim length As Double
        Dim loss As Double
        Dim loop1 As Integer
        Dim jctcoord As EPANetFile.EPA_Coordinate
        Dim start, en As EPANetFile.EPA_Coordinate
        Dim upindex, downindex As Integer
        Dim uptype, downtype As EPA_JunctionTypes
        Dim uppipe, downpipe As EPANetFile.EPA_Pipe
        ' Refilled on every pump, valve or check-valve pass from uppipe, else downpipe. When both
        ' are Nothing, the fixed fallback values are used instead of its fields.
        Dim diampipe As EPANetFile.EPA_Pipe = Nothing
        Dim vertInd As Integer

        ' The arrays are fetched once, and their index is the position passed to AddCommonJct. The
        ' neighbour-pipe lookups below fetch GetPipes again on each call.
        Dim jcts() As EPANetFile.EPA_Jct = CType(import.GetJcts, EPANetFile.EPA_Jct())
        Dim pumps() As EPANetFile.EPA_Pump = CType(import.GetPumps, EPANetFile.EPA_Pump())
        Dim resvrs() As EPANetFile.EPA_Reservoir = CType(import.GetResvrs, EPANetFile.EPA_Reservoir())
        Dim tanks() As EPANetFile.EPA_Tank = CType(import.GetTanks, EPANetFile.EPA_Tank())
        Dim valves() As EPANetFile.EPA_Valve = CType(import.GetValves, EPANetFile.EPA_Valve())
        Dim emitters() As EPANetFile.EPA_Emitter = CType(import.GetEmitters, EPANetFile.EPA_Emitter())
        Dim pipes() As EPANetFile.EPA_Pipe = CType(import.GetPipes, EPANetFile.EPA_Pipe())

        Dim tempemit As Integer

        ' A junction with no matching coordinate gets no node at all. A nonzero emitter index
        ' marks it as an Emitter and is stored with the node.
        For loop1 = 1 To jcts.Length - 1
            jctcoord = FindCoord(jcts(loop1).Number, import)
            If jctcoord Is Nothing Then
                Continue For
            End If
            tempemit = FindEmitterIndex(jcts(loop1).Number, import)
            If tempemit = 0 Then
                import.AddCommonJct(jcts(loop1).Name, jcts(loop1).Number, jctcoord.X, jctcoord.Y, EPA_JunctionTypes.Jct, loop1, 0, False)
            Else
                import.AddCommonJct(jcts(loop1).Name, jcts(loop1).Number, jctcoord.X, jctcoord.Y, EPA_JunctionTypes.Emitter, loop1, tempemit, False)
            End If
        Next

        ' Reservoirs and tanks are stored under a fixed name rather than their own, and they never
        ' carry an emitter index.
        For loop1 = 1 To resvrs.Length - 1
            jctcoord = FindCoord(resvrs(loop1).Number, import)
            If jctcoord Is Nothing Then
                Continue For
            End If
            import.AddCommonJct("Reservoir", resvrs(loop1).Number, jctcoord.X, jctcoord.Y, EPA_JunctionTypes.Reservoir, loop1, 0, False)
        Next

        For loop1 = 1 To tanks.Length - 1
            jctcoord = FindCoord(tanks(loop1).Number, import)
            If jctcoord Is Nothing Then
                Continue For
            End If
            import.AddCommonJct("Tank", tanks(loop1).Number, jctcoord.X, jctcoord.Y, EPA_JunctionTypes.Tank, loop1, 0, False)
        Next

        ' A pump with stored coordinates is placed directly and gets no connecting pipes here.
        ' Otherwise its position and links are derived from its start and end nodes.
        For loop1 = 1 To pumps.Length - 1
            If pumps(loop1).PumpCoordinatesSet Then
                import.AddCommonJct("Pump", pumps(loop1).Number, pumps(loop1).XCoord, pumps(loop1).YCoord, EPA_JunctionTypes.Pump, loop1, 0, False)
            Else
                ' Finds which of the three arrays holds the start node, and at what index, with
                ' uptype set to match. An index of 0 is treated as not found, and the pump is
                ' skipped without a node or pipes.
                upindex = EPANetFile.FindJunctionIndexFromNumber(pumps(loop1).StartNode, jcts, resvrs, tanks, uptype)
                If upindex = 0 Then Continue For

                ' Sets the start coordinate and the pipe FindUpPipe picks for that node. Both feed
                ' the placement and the diameter choice below.
                Select Case uptype
                    Case EPA_JunctionTypes.Jct
                        start = FindCoord(jcts(upindex).Number, import)
                        uppipe = EPANetFile.FindUpPipe(jcts(upindex).Number, CType(import.GetPipes, EPANetFile.EPA_Pipe()))
                    Case EPA_JunctionTypes.Reservoir
                        start = FindCoord(resvrs(upindex).Number, import)
                        uppipe = EPANetFile.FindUpPipe(resvrs(upindex).Number, CType(import.GetPipes, EPANetFile.EPA_Pipe()))
                    Case EPA_JunctionTypes.Tank
                        start = FindCoord(tanks(upindex).Number, import)
                        uppipe = EPANetFile.FindUpPipe(tanks(upindex).Number, CType(import.GetPipes, EPANetFile.EPA_Pipe()))

                End Select
                ' Same lookup for the end node. A miss here also skips the pump, even though the
                ' start side was already resolved.
                downindex = EPANetFile.FindJunctionIndexFromNumber(pumps(loop1).EndNode, jcts, resvrs, tanks, downtype)
                If downindex = 0 Then Continue For
                Select Case downtype
                    Case EPA_JunctionTypes.Jct
                        en = FindCoord(jcts(downindex).Number, import)
                        downpipe = EPANetFile.FindDownPipe(jcts(downindex).Number, CType(import.GetPipes, EPANetFile.EPA_Pipe()))
                    Case EPA_JunctionTypes.Reservoir
                        en = FindCoord(resvrs(downindex).Number, import)
                        downpipe = EPANetFile.FindDownPipe(resvrs(downindex).Number, CType(import.GetPipes, EPANetFile.EPA_Pipe()))
                    Case EPA_JunctionTypes.Tank
                        en = FindCoord(tanks(downindex).Number, import)
                        downpipe = EPANetFile.FindDownPipe(tanks(downindex).Number, CType(import.GetPipes, EPANetFile.EPA_Pipe()))

                End Select

                ' jctcorrections holds old number (as a string) to new number. A renumbered pump's
                ' vertices are still stored under its old identity, so the vertex search must use
                ' the key, not the current number.
                If jctcorrections.ContainsValue(pumps(loop1).Number) Then
                    If EPANetFile.HasAlphaCharacters(GetKeyFromValue(jctcorrections, pumps(loop1).Number)) Then   ' pump with no vertices
                        vertInd = GetLastVertexForPump_or_ValveFromID(import, jctcorrections.Item(pumps(loop1).Name))
                    Else  ' pump with vertices
                        ' A numeric key is the pump's original number, so it is converted back to
                        ' Integer for the vertex search.
                        vertInd = GetLastVertexForPump_or_ValveFromID(import, CInt(GetKeyFromValue(jctcorrections, pumps(loop1).Number)))
                    End If

                Else ' pump with no vertices
                    ' The number was never corrected, so the vertices carry the pump's own number.
                    vertInd = GetLastVertexForPump_or_ValveFromID(import, pumps(loop1).Number)
                End If

                ' With no vertex, the pump sits halfway between its end nodes: start (0,0) and end
                ' (10,4) give (5,2). Otherwise it sits halfway between the last vertex and the end
                ' node: vertex (6,0) and end (10,4) give (8,2).
                If vertInd = -1 Then   ' there are no vertices
                    newpt = New PointF((en.X + start.X) / 2, (en.Y + start.Y) / 2)
                Else
                    newpt = New PointF((CType(import.GetVertices, EPANetFile.EPA_Vertex())(vertInd).X + en.X) / 2, (CType(import.GetVertices, EPANetFile.EPA_Vertex())(vertInd).Y + en.Y) / 2)
                End If

                ' The node is added before any pipes, so the new pipes below can name the pump
                ' number as an end.
                import.AddCommonJct("Pump", pumps(loop1).Number, newpt.X, newpt.Y, EPA_JunctionTypes.Pump, loop1, 0, False)

                'get diameters for new pipe
                If Not uppipe Is Nothing Then
                    ' The upstream neighbour takes priority for pipe properties, and the
                    ' downstream one is used only when there is no upstream pipe.
                    diampipe = uppipe
                Else
                    diampipe = downpipe
                End If
                If Not diampipe Is Nothing Then
                    diam = diampipe.Diameter
                    ' The roughness value is held in the variable named length and passed to
                    ' AddPipe in that position.
                    length = diampipe.Roughness
                    loss = diampipe.MinorLoss
                Else
                    ' Fixed fallback properties, used when neither end node has a neighbouring
                    ' pipe.
                    diam = 2.067
                    length = 0.0018
                    loss = 0
                End If

                Select Case uptype
                    Case EPA_JunctionTypes.Jct
                        ' An upstream bookend junction is not joined by a new pipe. Its existing
                        ' pipe is repointed so the pump becomes its downstream end, and the pipe
                        ' is flagged as ending at a former link. This needs uppipe to be set.
                        If jcts(upindex).Name = "Pump Bookend (upstream)" Then
                            uppipe.DownstreamNumber = pumps(loop1).Number
                            uppipe.isDownstreamFormerLink = True
                        Else
                            ' New pipe from the start node to the pump. UpdateVertices is called
                            ' with the pump number and the number just used, before nextNum
                            ' advances.
                            import.AddPipe(nextNum, jcts(upindex).Number, pumps(loop1).Number, 1, diam, length, loss, EPA_PipeStatus.OPEN, False, True, "", "", "", "")
                            import.UpdateVertices(pumps(loop1).Number, nextNum)
                            nextNum += 1
                        End If
                    Case EPA_JunctionTypes.Reservoir
                        import.AddPipe(nextNum, resvrs(upindex).Number, pumps(loop1).Number, 1, diam, length, loss, EPA_PipeStatus.OPEN, False, True, "", "", "", "")
                        import.UpdateVertices(pumps(loop1).Number, nextNum)
                        nextNum += 1
                    Case EPA_JunctionTypes.Tank
                        import.AddPipe(nextNum, tanks(upindex).Number, pumps(loop1).Number, 1, diam, length, loss, EPA_PipeStatus.OPEN, False, True, "", "", "", "")
                        import.UpdateVertices(pumps(loop1).Number, nextNum)
                        nextNum += 1
                End Select

                ' Mirrors the upstream side: a downstream bookend's pipe gets the pump as its
                ' upstream end. Otherwise a new pipe runs from the pump to the end node, with the
                ' two Boolean flags swapped.
                Select Case downtype
                    Case EPA_JunctionTypes.Jct
                        If jcts(downindex).Name = "Pump Bookend (downstream)" Then
                            downpipe.UpstreamNumber = pumps(loop1).Number
                            downpipe.isUpstreamFormerLink = True
                        Else
                            import.AddPipe(nextNum, pumps(loop1).Number, jcts(downindex).Number, 1, diam, length, loss, EPA_PipeStatus.OPEN, True, False, "", "", "", "")
                            import.UpdateVertices(pumps(loop1).Number, nextNum)
                            nextNum += 1
                        End If
                    Case EPA_JunctionTypes.Reservoir
                        import.AddPipe(nextNum, pumps(loop1).Number, resvrs(downindex).Number, 1, diam, length, loss, EPA_PipeStatus.OPEN, True, False, "", "", "", "")
                        import.UpdateVertices(pumps(loop1).Number, nextNum)
                        nextNum += 1
                    Case EPA_JunctionTypes.Tank
                        import.AddPipe(nextNum, pumps(loop1).Number, tanks(downindex).Number, 1, diam, length, loss, EPA_PipeStatus.OPEN, True, False, "", "", "", "")
                        import.UpdateVertices(pumps(loop1).Number, nextNum)
                        nextNum += 1
                End Select
            End If
        Next

        ' Valves follow the same steps as pumps, using the valve bookend names. Unlike the pump
        ' pass, there is no check here for a start or end index of 0.
        For loop1 = 1 To valves.Length - 1
            If valves(loop1).ValveCoordinatesSet Then
                import.AddCommonJct("Valve", valves(loop1).Number, valves(loop1).XCoord, valves(loop1).YCoord, EPA_JunctionTypes.Valve, loop1, 0, False)
            Else
                ' uptype and upindex come from this lookup. When the type matches none of the
                ' cases, start and uppipe keep the values from the previous pass.
                upindex = EPANetFile.FindJunctionIndexFromNumber(valves(loop1).StartNode, jcts, resvrs, tanks, uptype)

                Select Case uptype
                    Case EPA_JunctionTypes.Jct
                        start = FindCoord(jcts(upindex).Number, import)
                        uppipe = EPANetFile.FindUpPipe(jcts(upindex).Number, CType(import.GetPipes, EPANetFile.EPA_Pipe()))
                    Case EPA_JunctionTypes.Reservoir
                        start = FindCoord(resvrs(upindex).Number, import)
                        uppipe = EPANetFile.FindUpPipe(resvrs(upindex).Number, CType(import.GetPipes, EPANetFile.EPA_Pipe()))
                    Case EPA_JunctionTypes.Tank
                        start = FindCoord(tanks(upindex).Number, import)
                        uppipe = EPANetFile.FindUpPipe(tanks(upindex).Number, CType(import.GetPipes, EPANetFile.EPA_Pipe()))

                End Select
                downindex = EPANetFile.FindJunctionIndexFromNumber(valves(loop1).EndNode, jcts, resvrs, tanks, downtype)
                Select Case downtype
                    Case EPA_JunctionTypes.Jct
                        en = FindCoord(jcts(downindex).Number, import)
                        downpipe = EPANetFile.FindDownPipe(jcts(downindex).Number, CType(import.GetPipes, EPANetFile.EPA_Pipe()))
                    Case EPA_JunctionTypes.Reservoir
                        en = FindCoord(resvrs(downindex).Number, import)
                        downpipe = EPANetFile.FindDownPipe(resvrs(downindex).Number, CType(import.GetPipes, EPANetFile.EPA_Pipe()))
                    Case EPA_JunctionTypes.Tank
                        en = FindCoord(tanks(downindex).Number, import)
                        downpipe = EPANetFile.FindDownPipe(tanks(downindex).Number, CType(import.GetPipes, EPANetFile.EPA_Pipe()))

                End Select

                ' The same rule as for pumps maps a corrected valve number back to the number its
                ' vertices are filed under.
                If jctcorrections.ContainsValue(valves(loop1).Number) Then
                    If EPANetFile.HasAlphaCharacters(GetKeyFromValue(jctcorrections, valves(loop1).Number)) Then   ' valve with no vertices
                        vertInd = GetLastVertexForPump_or_ValveFromID(import, jctcorrections.Item(valves(loop1).Name))
                    Else  ' valve with vertices
                        vertInd = GetLastVertexForPump_or_ValveFromID(import, CInt(GetKeyFromValue(jctcorrections, valves(loop1).Number)))
                    End If

                Else ' valve with no vertices
                    vertInd = GetLastVertexForPump_or_ValveFromID(import, valves(loop1).Number)
                End If

                If vertInd = -1 Then   ' there are no vertices
                    newpt = New PointF((en.X + start.X) / 2, (en.Y + start.Y) / 2)
                Else
                    newpt = New PointF((CType(import.GetVertices, EPANetFile.EPA_Vertex())(vertInd).X + en.X) / 2, (CType(import.GetVertices, EPANetFile.EPA_Vertex())(vertInd).Y + en.Y) / 2)

                End If

                ' The valve node is added before any pipes so those pipes can reference its
                ' number.
                import.AddCommonJct("Valve", valves(loop1).Number, newpt.X, newpt.Y, EPA_JunctionTypes.Valve, loop1, 0, False)

                'get diameters for new pipe
                If Not uppipe Is Nothing Then
                    diampipe = uppipe
                Else
                    diampipe = downpipe
                End If
                If Not diampipe Is Nothing Then
                    diam = diampipe.Diameter
                    length = diampipe.Roughness
                    loss = diampipe.MinorLoss
                Else
                    diam = 2.067
                    length = 0.0018
                    loss = 0
                End If

                Select Case uptype
                    Case EPA_JunctionTypes.Jct
                        ' An upstream valve bookend's existing pipe is rewired to end at the valve
                        ' instead of getting a new pipe.
                        If jcts(upindex).Name = "Valve Bookend (upstream)" Then
                            uppipe.DownstreamNumber = valves(loop1).Number
                            uppipe.isDownstreamFormerLink = True
                        Else
                            import.AddPipe(nextNum, jcts(upindex).Number, valves(loop1).Number, 1, diam, length, loss, EPA_PipeStatus.OPEN, False, True, "", "", "", "")
                            import.UpdateVertices(valves(loop1).Number, nextNum)
                            nextNum += 1
                        End If
                    Case EPA_JunctionTypes.Reservoir
                        import.AddPipe(nextNum, resvrs(upindex).Number, valves(loop1).Number, 1, diam, length, loss, EPA_PipeStatus.OPEN, False, True, "", "", "", "")
                        import.UpdateVertices(valves(loop1).Number, nextNum)
                        nextNum += 1
                    Case EPA_JunctionTypes.Tank
                        import.AddPipe(nextNum, tanks(upindex).Number, valves(loop1).Number, 1, diam, length, loss, EPA_PipeStatus.OPEN, False, True, "", "", "", "")
                        import.UpdateVertices(valves(loop1).Number, nextNum)
                        nextNum += 1
                End Select

                Select Case downtype
                    Case EPA_JunctionTypes.Jct
                        If jcts(downindex).Name = "Valve Bookend (downstream)" Then
                            downpipe.UpstreamNumber = valves(loop1).Number
                            downpipe.isUpstreamFormerLink = True
                        Else
                            import.AddPipe(nextNum, valves(loop1).Number, jcts(downindex).Number, 1, diam, length, loss, EPA_PipeStatus.OPEN, True, False, "", "", "", "")
                            import.UpdateVertices(valves(loop1).Number, nextNum)
                            nextNum += 1
                        End If
                    Case EPA_JunctionTypes.Reservoir
                        import.AddPipe(nextNum, valves(loop1).Number, resvrs(downindex).Number, 1, diam, length, loss, EPA_PipeStatus.OPEN, True, False, "", "", "", "")
                        import.UpdateVertices(valves(loop1).Number, nextNum)
                        nextNum += 1
                    Case EPA_JunctionTypes.Tank
                        import.AddPipe(nextNum, valves(loop1).Number, tanks(downindex).Number, 1, diam, length, loss, EPA_PipeStatus.OPEN, True, False, "", "", "", "")
                        import.UpdateVertices(valves(loop1).Number, nextNum)
                        nextNum += 1
                End Select
            End If
        Next


        ' A pipe with CV status is turned into a Valve node carrying the pipe's own number. It is
        ' placed exactly midway between its end nodes, with vertices ignored, and the final True
        ' argument marks it apart from real valves.
        For loop1 = 1 To pipes.Length - 1

            If pipes(loop1).Status = EPA_PipeStatus.CV Then
                ' The pipe's upstream and downstream numbers locate its end nodes. There is no
                ' not-found check, unlike the pump pass.
                upindex = EPANetFile.FindJunctionIndexFromNumber(pipes(loop1).UpstreamNumber, jcts, resvrs, tanks, uptype)

                Select Case uptype
                    Case EPA_JunctionTypes.Jct
                        start = FindCoord(jcts(upindex).Number, import)
                        uppipe = EPANetFile.FindUpPipe(jcts(upindex).Number, CType(import.GetPipes, EPANetFile.EPA_Pipe()))
                    Case EPA_JunctionTypes.Reservoir
                        start = FindCoord(resvrs(upindex).Number, import)
                        uppipe = EPANetFile.FindUpPipe(resvrs(upindex).Number, CType(import.GetPipes, EPANetFile.EPA_Pipe()))
                    Case EPA_JunctionTypes.Tank
                        start = FindCoord(tanks(upindex).Number, import)
                        uppipe = EPANetFile.FindUpPipe(tanks(upindex).Number, CType(import.GetPipes, EPANetFile.EPA_Pipe()))

                End Select
                downindex = EPANetFile.FindJunctionIndexFromNumber(pipes(loop1).DownstreamNumber, jcts, resvrs, tanks, downtype)
                Select Case downtype
                    Case EPA_JunctionTypes.Jct
                        en = FindCoord(jcts(downindex).Number, import)
                        downpipe = EPANetFile.FindDownPipe(jcts(downindex).Number, CType(import.GetPipes, EPANetFile.EPA_Pipe()))
                    Case EPA_JunctionTypes.Reservoir
                        en = FindCoord(resvrs(downindex).Number, import)
                        downpipe = EPANetFile.FindDownPipe(resvrs(downindex).Number, CType(import.GetPipes, EPANetFile.EPA_Pipe()))
                    Case EPA_JunctionTypes.Tank
                        en = FindCoord(tanks(downindex).Number, import)
                        downpipe = EPANetFile.FindDownPipe(tanks(downindex).Number, CType(import.GetPipes, EPANetFile.EPA_Pipe()))

                End Select

                newpt = New PointF((en.X + start.X) / 2, (en.Y + start.Y) / 2)
                ' loop1 here is an index into pipes, not valves, so the stored position refers to
                ' the pipes array.
                import.AddCommonJct("Valve", pipes(loop1).Number, newpt.X, newpt.Y, EPA_JunctionTypes.Valve, loop1, 0, True)

                'get diameters for new pipe
                If Not uppipe Is Nothing Then
                    diampipe = uppipe
                Else
                    diampipe = downpipe
                End If
                If Not diampipe Is Nothing Then
                    diam = diampipe.Diameter
                    length = diampipe.Roughness
                    loss = diampipe.MinorLoss
                Else
                    diam = 2.067
                    length = 0.0018
                    loss = 0
                End If

                ' The connecting pipes follow the valve pattern, including the valve bookend
                ' names, but UpdateVertices is not called for them.
                Select Case uptype
                    Case EPA_JunctionTypes.Jct
                        If jcts(upindex).Name = "Valve Bookend (upstream)" Then
                            uppipe.DownstreamNumber = pipes(loop1).Number
                            uppipe.isDownstreamFormerLink = True
                        Else
                            import.AddPipe(nextNum, jcts(upindex).Number, pipes(loop1).Number, 1, diam, length, loss, EPA_PipeStatus.OPEN, False, True, "", "", "", "")
                            nextNum += 1
                        End If
                    Case EPA_JunctionTypes.Reservoir
                        import.AddPipe(nextNum, resvrs(upindex).Number, pipes(loop1).Number, 1, diam, length, loss, EPA_PipeStatus.OPEN, False, True, "", "", "", "")
                        nextNum += 1
                    Case EPA_JunctionTypes.Tank
                        import.AddPipe(nextNum, tanks(upindex).Number, pipes(loop1).Number, 1, diam, length, loss, EPA_PipeStatus.OPEN, False, True, "", "", "", "")
                        nextNum += 1
                End Select

                Select Case downtype
                    Case EPA_JunctionTypes.Jct
                        If jcts(downindex).Name = "Valve Bookend (downstream)" Then
                            downpipe.UpstreamNumber = pipes(loop1).Number
                            downpipe.isUpstreamFormerLink = True
                        Else
                            import.AddPipe(nextNum, pipes(loop1).Number, jcts(downindex).Number, 1, diam, length, loss, EPA_PipeStatus.OPEN, True, False, "", "", "", "")
                            nextNum += 1
                        End If
                    Case EPA_JunctionTypes.Reservoir
                        import.AddPipe(nextNum, pipes(loop1).Number, resvrs(downindex).Number, 1, diam, length, loss, EPA_PipeStatus.OPEN, True, False, "", "", "", "")
                        nextNum += 1
                    Case EPA_JunctionTypes.Tank
                        import.AddPipe(nextNum, pipes(loop1).Number, tanks(downindex).Number, 1, diam, length, loss, EPA_PipeStatus.OPEN, True, False, "", "", "", "")
                        nextNum += 1
                End Select

            End If

        Next

        ' Runs once, after every node and connecting pipe above exists, so both calls see the
        ' complete set. Merging overlaid nodes comes before the curve correction.
        import.CombineOverlaidJcts()
        import.CorrectSinglePointCurves()

    End Sub

    ''' <summary>
    ''' Returns the index of the last vertex whose number equals ID, or -1 if none does. The scan
    ''' never stops early, so later matches overwrite earlier ones: numbers 7, 7, 9 at indexes 1 to
    ''' 3 give 2 for ID 7.
    ''' </summary>
    Private Function GetLastVertexForPump_or_ValveFromID(ByRef import As EPA_Info, ID As Integer) As Integer
        Dim loop1 As Integer
        Dim vertInd As Integer

        Dim vertices() As EPANetFile.EPA_Vertex = CType(import.GetVertices, EPANetFile.EPA_Vertex())

        vertInd = -1
        For loop1 = 1 To vertices.Length - 1
            If vertices(loop1).Number = ID Then
                vertInd = loop1
            End If
        Next

        Return vertInd

    End Function

    ''' <summary>
    ''' Stops at the first vertex numbered ID and returns True. Slot 0 is never checked.
    ''' </summary>
    Private Function VertExistsForPump_or_Valve(ByRef import As EPA_Info, ID As Integer) As Boolean
        Dim loop1 As Integer
        Dim vertices() As EPANetFile.EPA_Vertex = CType(import.GetVertices, EPANetFile.EPA_Vertex())

        For loop1 = 1 To vertices.Length - 1
            If vertices(loop1).Number = ID Then
                Return True
            End If
        Next

        Return False

    End Function

    ''' <summary>
    ''' Returns the first key met while enumerating the dictionary whose value equals the given
    ''' number, or Nothing if none does. If several old numbers map to one value, only one key is
    ''' found.
    ''' </summary>
    Public Function GetKeyFromValue(corrections As Dictionary(Of String, Integer), value As Integer) As String
        For Each key As String In corrections.Keys
            If corrections(key) = value Then
                Return key
            End If
        Next

        Return Nothing
    End Function
    ''' <summary>
    ''' Finds the highest node number among junctions, reservoirs and tanks, leaving out
    ''' bookends. Every valve, then every pump, numbered below the next free number is moved to
    ''' the following numbers past it that no valve or pump holds. Each move is recorded in
    ''' corrections as old number (converted to a string key) to new number.
    ''' </summary>
    Friend Sub FixSpecialJunctionNumbers(jcts() As EPANetFile.EPA_Jct, resvrs() As EPANetFile.EPA_Reservoir, tanks() As EPANetFile.EPA_Tank, valves() As EPANetFile.EPA_Valve, pumps() As EPANetFile.EPA_Pump, ByRef corrections As Dictionary(Of String, Integer), ByRef import As EPA_Info)
        Dim loop1 As Integer
        ' Starts at 0, so with no nodes at all every positive valve and pump number is moved past
        ' 1.
        Dim maxnum As Integer = 0

        ' Bookend junctions are left out by name, so their numbers do not raise the threshold.
        For loop1 = 1 To jcts.Length - 1
            'Note, jcts will not have the positive numbers for the bookends
            If jcts(loop1).Number > maxnum AndAlso jcts(loop1).Name <> "Pump Bookend (upstream)" And jcts(loop1).Name <> "Pump Bookend (downstream)" And jcts(loop1).Name <> "Valve Bookend (upstream)" And jcts(loop1).Name <> "Valve Bookend (downstream)" Then
                maxnum = jcts(loop1).Number
            End If
        Next
        For loop1 = 1 To resvrs.Length - 1
            If resvrs(loop1).Number > maxnum Then
                maxnum = resvrs(loop1).Number
            End If
        Next
        For loop1 = 1 To tanks.Length - 1
            If tanks(loop1).Number > maxnum Then
                maxnum = tanks(loop1).Number
            End If
        Next

        ' Threshold for renumbering. With a highest junction of 10 and a highest reservoir of 12,
        ' it becomes 13, and any valve or pump numbered below 13 is moved.
        maxnum += 1
        For loop1 = 1 To valves.Length - 1
            If valves(loop1).Number < maxnum Then
                ' Skips numbers already used by a valve or pump. If 13 is a pump number, a valve
                ' numbered 5 becomes 14, "5" maps to 14, and the next candidate is 15.
                Do While IsValveOrPumpNumber(maxnum, valves, pumps)
                    maxnum += 1
                Loop
                ' The Integer old number becomes the string key. A second valve or pump with the
                ' same old number makes Add throw, since the key already exists.
                corrections.Add(valves(loop1).Number, maxnum)
                valves(loop1).Number = maxnum
                maxnum += 1
            End If
        Next
        ' maxnum has grown past the renumbered valves, so a pump numbered between the first
        ' threshold and that higher value is moved too.
        For loop1 = 1 To pumps.Length - 1
            If pumps(loop1).Number < maxnum Then
                Do While IsValveOrPumpNumber(maxnum, valves, pumps)
                    maxnum += 1
                Loop
                corrections.Add(pumps(loop1).Number, maxnum)
                pumps(loop1).Number = maxnum
                maxnum += 1
            End If
        Next
    End Sub

    ''' <summary>
    ''' Linear scans over valves and then pumps, both from index 1. It is called once per candidate
    ''' number, so the cost grows with both list sizes.
    ''' </summary>
    Friend Shared Function IsValveOrPumpNumber(num As Integer, valves() As EPANetFile.EPA_Valve, pumps() As EPANetFile.EPA_Pump) As Boolean
        Dim i As Integer
        For i = 1 To valves.Length - 1
            If valves(i).Number = num Then
                Return True
            End If
        Next
        For i = 1 To pumps.Length - 1
            If pumps(i).Number = num Then
                Return True
            End If
        Next
        Return False
    End Function

    Public Sub ShowMsg(ByVal txt As String)
        ' Appends the text and a line break, so messages pile up in Errortext one per line.
        Errortext += txt + vbNewLine
    End Sub

#End Region

    ' The coordinate (x,y) of the junction with this number in the export, or Nothing.
    Private Function FindCoord(ByVal JunctionNum As Integer, ByVal import As EPA_Info) As EPANetFile.EPA_Coordinate
        ' Fetches and scans every coordinate on each call, returning the first match. Nothing
        ' entries are skipped instead of being dereferenced.
        For Each eJct As EPANetFile.EPA_Coordinate In CType(import.GetCoords, EPANetFile.EPA_Coordinate())
            If eJct IsNot Nothing AndAlso eJct.Number = JunctionNum Then Return eJct
        Next
        Return Nothing
    End Function

    ' The index of the emitter with this number in the export, or 0.
    Private Function FindEmitterIndex(ByVal number As Integer, ByVal import As EPA_Info) As Integer
        Dim emitters() As EPANetFile.EPA_Emitter = CType(import.GetEmitters, EPANetFile.EPA_Emitter())
        ' The scan starts at 1, so index 0 can never be a real match and safely means not found.
        For i As Integer = 1 To emitters.Length - 1
            If emitters(i).Number = number Then Return i
        Next
        Return 0
    End Function

End Class
