Option Strict Off
Option Explicit On

Partial Friend Class EPANetFile

    ''' <summary>
    ''' Adds a drawable point for every junction, reservoir and tank with a coordinate, and for
    ''' pumps, valves and check valves. Joining pipes are added for links that lack coordinates of
    ''' their own. All source arrays are read from index 1.
    ''' </summary>
    Friend Sub MakeAllJunctionList(ByRef import As EPA_Info, ByVal jctcorrections As Dictionary(Of String, Integer))
        Dim c As EPA_Coordinate
        Dim downpipe As EPA_Pipe
        Dim e As Integer
        Dim embed As EPA_Emitter()
        Dim f As EPA_Coordinate
        Dim g As Integer
        Dim gtype As EPA_JunctionTypes
        Dim j As Integer
        Dim jcts As EPA_Jct() = import.GetJcts
        Dim joinpipe As EPA_Pipe
        Dim k As Integer
        Dim pipes As EPA_Pipe()
        Dim pntx As PointF
        Dim pumps As EPA_Pump() = import.GetPumps
        Dim resvrs As EPA_Reservoir() = import.GetResvrs
        Dim t As EPA_Coordinate
        Dim vtype As EPA_JunctionTypes
        Dim tanks As EPA_Tank() = import.GetTanks
        Dim uppipe As EPA_Pipe
        Dim valves As EPA_Valve() = import.GetValves

        'not valid to set D, k, L for an emitter
        embed = import.GetEmitters
        pipes = import.GetPipes
        ' k is the first free pipe number. Every pipe added below takes k and then advances it, so
        ' new pipe numbers stay distinct.
        k = import.EPA_GetAvailablePipeNum()

        ' add junctions
        For j = 1 To (jcts.Length - 1)
            ' Entries without a coordinate are not placed at all.
            c = FindCoord(jcts(j).Number, import)
            'ensure valid junction
            If c Is Nothing = False Then

                ''find out of sample locations have emitter coefficients
                '  might be emittered junction
                e = FindEmitterIndex(jcts(j).Number, import)

                If jcts(j) Is Nothing Then Continue For

                ' An emitter index of 0 means no emitter. Otherwise the emitter index is stored
                ' with the junction.
                If e = 0 Then
                    ' j is the index into the source array for that kind, so each point can be
                    ' traced back by its type and index.
                    import.AddCommonJct((jcts(j).Name), jcts(j).Number, c.X, c.Y, EPA_JunctionTypes.Jct, j, 0, False)
                Else
                    import.AddCommonJct((jcts(j).Name), jcts(j).Number, c.X, c.Y, EPA_JunctionTypes.Emitter, j, e, False)
                End If
            End If
        Next

        ' add reservoirs
        For j = 1 To (resvrs.Length - 1)
            c = FindCoord(resvrs(j).Number, import)
            'ensure valid junction
            If c Is Nothing = False Then
                ' Reservoirs and tanks are named by their kind, not by their own Name.
                import.AddCommonJct("Reservoir", resvrs(j).Number, c.X, c.Y, EPA_JunctionTypes.Reservoir, j, 0, False)
            End If
        Next

        ' add tanks
        For j = 1 To (tanks.Length - 1)
            c = FindCoord(tanks(j).Number, import)
            'ensure valid junction
            If c Is Nothing = False Then
                import.AddCommonJct("Tank", tanks(j).Number, c.X, c.Y, EPA_JunctionTypes.Tank, j, 0, False)
            End If
        Next

        ' add joining pipe for Pump at middle of pipe
        For j = 1 To (pumps.Length - 1)
            ' add piece as a Pump junction, connect with two pipes
            '  (it will not be added as a valve or links to graphics)
            ' and common junction figure will be elliptical to represent the Pump
            ' each pipe end will have a bookmark of the junction number
            '   so they can be removed later
            ' however Pump may have two elbows inside pipes due to rotation, which must be
            '   handled correctly
            ' see the ascii files for correct rotation

            ' first get the stored x, ycoord values of the Pump.  If the x,ycoord are included, then
            ' just add the pump as a commonjct.  If not, then need to get coordinates.
            If pumps(j).PumpCoordinatesSet Then
                ' A pump with its own coordinates is placed there directly, and no joining pipes
                ' are added.
                import.AddCommonJct("Pump", pumps(j).Number, pumps(j).XCoord, pumps(j).YCoord, EPA_JunctionTypes.Pump, j, 0, False)
            Else
                ' placeholder when we get the graphics back, start/end pipe 
                '	will be deleted and Pump will deal with itself.
                ' so the start and end coordinates of the Pump will be the index (x) and
                ' Pump number (y), and the name will be the SCADA Pump ID
                ' also connecting pipes will be added using these coordinates,
                ' but will need to be deleted after create shape file, since
                '  Pump object will deal with that.
                ' if start and end junctions exist, make the Pump and start/end
                '  pieces in the middle of the Pump.
                ' if either is missing, the pump is not placed, as with valves.
                g = FindJunctionIndexFromNumber(pumps(j).StartNode, jcts, resvrs, tanks, gtype)
                If g = 0 Then Continue For
                'NOTE
                'SHOULD CALCULATE BASED ON VERTEX COORDINATES AND DISTANCE
                Select Case gtype
                    Case EPA_JunctionTypes.Jct
                        f = FindCoord(jcts(g).Number, import)
                        uppipe = FindUpPipe(jcts(g).Number, import.GetPipes)

                    Case EPA_JunctionTypes.Reservoir
                        f = FindCoord(resvrs(g).Number, import)
                        uppipe = FindUpPipe(resvrs(g).Number, import.GetPipes)

                    Case EPA_JunctionTypes.Tank
                        f = FindCoord(tanks(g).Number, import)
                        uppipe = FindUpPipe(tanks(g).Number, import.GetPipes)
                End Select

                ' the pump start node allows us to find the previous junction's coordinates
                '   so we can place the seat on the line connecting us to the next junction
                e = FindJunctionIndexFromNumber(pumps(j).EndNode, jcts, resvrs, tanks, vtype)
                If e = 0 Then Continue For
                Select Case vtype
                    Case EPA_JunctionTypes.Jct
                        t = FindCoord(jcts(e).Number, import)
                        downpipe = FindDownPipe(jcts(e).Number, import.GetPipes)

                    Case EPA_JunctionTypes.Reservoir
                        t = FindCoord(resvrs(e).Number, import)
                        downpipe = FindDownPipe(resvrs(e).Number, import.GetPipes)

                    Case EPA_JunctionTypes.Tank
                        t = FindCoord(tanks(e).Number, import)
                        downpipe = FindDownPipe(tanks(e).Number, import.GetPipes)
                    Case Else
                        'Do Nothing
                End Select

                ' in cases where the Pump or valve has been renumbered when the file was read, the starting number 
                ' of the valve or pump is not correct
                ' need to convert back to the original number and get the last vertex before the flow continues downstream
                ' to the downstream node
                Dim LastVertexCode As Integer
                ' jctcorrections maps each original number, as text, to the number it was changed
                ' to, as FixSpecialJunctionNumbers fills it. A renumbered pump is looked up by its
                ' original number, which is found by a reverse search on the new one.
                If jctcorrections.ContainsValue(pumps(j).Number) Then
                    ' A key holding letters would not convert to the Integer parameter, so that
                    ' case looks up the correction by the pump's Name instead. Plain numeric keys
                    ' convert implicitly under Option Strict Off.
                    If HasAlphaCharacters(GetKeyFromValue(jctcorrections, pumps(j).Number)) Then 'EGRDT 3.2.2
                        LastVertexCode = GetLastVertexForPump_or_ValveFromID(import, jctcorrections(pumps(j).Name)) 'EGRDT 3.2.1
                    Else
                        LastVertexCode = GetLastVertexForPump_or_ValveFromID(import, GetKeyFromValue(jctcorrections, pumps(j).Number))
                    End If
                Else
                    LastVertexCode = GetLastVertexForPump_or_ValveFromID(import, pumps(j).Number)
                End If

                ' Without a vertex the pump sits midway between its end nodes: from (0,0) to
                ' (100,0) it goes at (50,0). With a vertex it sits midway between the link's last
                ' vertex and the downstream node, so a vertex at (80,0) puts it at (90,0), on the
                ' final stretch.
                If LastVertexCode = -1 Then
                    ' no vertex exsists for that pump
                    ' midway between adjacent junctions
                    pntx = New PointF((t.X + f.X) / 2, (t.Y + f.Y) / 2)
                Else
                    ' vertex exists, we can use it
                    pntx = New PointF(((import.GetVertices(LastVertexCode)).X + t.X) / 2, ((import.GetVertices(LastVertexCode)).Y + t.Y) / 2)
                End If

                ' The pump point carries the pump's number, and the joining pipes below use that
                ' number as their end.
                import.AddCommonJct("Pump", pumps(j).Number, pntx.X, pntx.Y, EPA_JunctionTypes.Pump, j, 0, False)

                ' currently using 8 inch 3 fps friction for all hydraulic properties
                ' these will be replaced by the numbers derived from the 
                ' existing pipes

                If uppipe IsNot Nothing Then
                    ' Hydraulic properties come from the pipe feeding the start node, otherwise
                    ' from the pipe leaving the end node. The defaults apply only when neither
                    ' pipe exists.
                    joinpipe = uppipe
                Else
                    joinpipe = downpipe
                End If

                Dim dia, rough As Double
                Dim ml As Double
                If joinpipe IsNot Nothing Then
                    dia = joinpipe.Diameter
                    rough = joinpipe.Roughness
                    ml = joinpipe.MinorLoss
                Else
                    dia = 2.067 ' 8 inch
                    rough = 0.0018 ' indicates 8 inch pipe, 3 fps friction for darw/weisbach, hazen/visc independent
                    ml = 0.0
                End If

                Select Case gtype
                    Case EPA_JunctionTypes.Jct
                        ' A bookend junction already has a pipe ending at it. That pipe is
                        ' rerouted to end at the pump and flagged, instead of adding a new pipe.
                        ' This relies on FindUpPipe having found such a pipe, since uppipe is used
                        ' here without a check.
                        If jcts(g).Name = "Pump Bookend (upstream)" Then
                            uppipe.DownstreamNumber = pumps(j).Number
                            uppipe.isDownstreamFormerLink = True
                        Else
                            ' Adds a pipe of length 1.0 from the start node into the pump. The
                            ' downstream pipe below reverses the pair of flags.
                            import.AddPipe(k, jcts(g).Number, pumps(j).Number, 1.0, dia, rough, ml, EPA_PipeStatus.OPEN, False, True, "", "", "", "")
                            import.UpdateVertices(pumps(j).Number, k)
                            k = k + 1
                        End If
                    Case EPA_JunctionTypes.Reservoir
                        import.AddPipe(k, resvrs(g).Number, pumps(j).Number, 1.0, dia, rough, ml, EPA_PipeStatus.OPEN, False, True, "", "", "", "")
                        import.UpdateVertices(pumps(j).Number, k)
                        k = k + 1

                    Case EPA_JunctionTypes.Tank
                        import.AddPipe(k, tanks(g).Number, pumps(j).Number, 1.0, dia, rough, ml, EPA_PipeStatus.OPEN, False, True, "", "", "", "")
                        import.UpdateVertices(pumps(j).Number, k)
                        k = k + 1
                End Select

                Select Case vtype
                    Case EPA_JunctionTypes.Jct
                        ' The downstream bookend works the same way: its first outgoing pipe is
                        ' made to start at the pump. This relies on downpipe being set.
                        If jcts(e).Name = "Pump Bookend (downstream)" Then
                            downpipe.UpstreamNumber = pumps(j).Number
                            downpipe.isUpstreamFormerLink = True
                        Else
                            import.AddPipe(k, pumps(j).Number, jcts(e).Number, 1.0, dia, rough, ml, EPA_PipeStatus.OPEN, True, False, "", "", "", "")
                            import.UpdateVertices(pumps(j).Number, k)
                            k = k + 1
                        End If
                    Case EPA_JunctionTypes.Reservoir
                        import.AddPipe(k, pumps(j).Number, resvrs(e).Number, 1.0, dia, rough, ml, EPA_PipeStatus.OPEN, True, False, "", "", "", "")
                        import.UpdateVertices(pumps(j).Number, k)
                        k = k + 1
                    Case EPA_JunctionTypes.Tank
                        import.AddPipe(k, pumps(j).Number, tanks(e).Number, 1.0, dia, rough, ml, EPA_PipeStatus.OPEN, True, False, "", "", "", "")
                        import.UpdateVertices(pumps(j).Number, k)
                        k = k + 1
                End Select
            End If
        Next

        ' handle case of Valve in middle of pipe
        For j = 1 To (valves.Length - 1)
            If valves(j).ValveCoordinatesSet Then
                import.AddCommonJct("Valve", valves(j).Number, valves(j).XCoord, valves(j).YCoord, EPA_JunctionTypes.Valve, j, 0, False)

            Else
                ' handle the use of bookend placeholders for valves in the middle 
                ' of the pipe
                g = FindJunctionIndexFromNumber(valves(j).StartNode, jcts, resvrs, tanks, gtype)
                e = FindJunctionIndexFromNumber(valves(j).EndNode, jcts, resvrs, tanks, vtype)

                ' Valves are placed only when both end nodes are found. A valve with an unmatched
                ' end gets no point and no pipes.
                If g > 0 And e > 0 Then

                    'NOTE
                    'SHOULD CALCULATE BASED ON VERTEX COORDINATES AND DISTANCE
                    Select Case gtype
                        Case EPA_JunctionTypes.Jct
                            f = FindCoord(jcts(g).Number, import)
                            uppipe = FindUpPipe(jcts(g).Number, import.GetPipes)
                        Case EPA_JunctionTypes.Reservoir
                            f = FindCoord(resvrs(g).Number, import)
                            uppipe = FindUpPipe(resvrs(g).Number, import.GetPipes)
                        Case EPA_JunctionTypes.Tank
                            f = FindCoord(tanks(g).Number, import)
                            uppipe = FindUpPipe(tanks(g).Number, import.GetPipes)
                    End Select

                    Select Case vtype
                        Case EPA_JunctionTypes.Jct
                            t = FindCoord(jcts(e).Number, import)
                            downpipe = FindDownPipe(jcts(e).Number, import.GetPipes)
                        Case EPA_JunctionTypes.Reservoir
                            t = FindCoord(resvrs(e).Number, import)
                            downpipe = FindDownPipe(resvrs(e).Number, import.GetPipes)
                        Case EPA_JunctionTypes.Tank
                            t = FindCoord(tanks(e).Number, import)
                            downpipe = FindDownPipe(tanks(e).Number, import.GetPipes)
                    End Select

                    Dim LastVertexCode As Integer
                    If jctcorrections.ContainsValue(valves(j).Number) Then
                        If HasAlphaCharacters(GetKeyFromValue(jctcorrections, valves(j).Number)) Then 'EGRDT 3.2.2
                            LastVertexCode = GetLastVertexForPump_or_ValveFromID(import, jctcorrections(valves(j).Name)) 'EGRDT 3.2.1
                        Else
                            LastVertexCode = GetLastVertexForPump_or_ValveFromID(import, GetKeyFromValue(jctcorrections, valves(j).Number))
                        End If
                    Else
                        LastVertexCode = GetLastVertexForPump_or_ValveFromID(import, valves(j).Number)
                    End If
                    If LastVertexCode = -1 Then
                        ' no vertex exsists for that valve
                        ' midway between adjacent junctions
                        pntx = New PointF((t.X + f.X) / 2, (t.Y + f.Y) / 2)
                    Else
                        ' vertex exists, we can use it
                        pntx = New PointF(((import.GetVertices(LastVertexCode)).X + t.X) / 2, ((import.GetVertices(LastVertexCode)).Y + t.Y) / 2)
                    End If

                    import.AddCommonJct("Valve", valves(j).Number, pntx.X, pntx.Y, EPA_JunctionTypes.Valve, j, 0, False)

                    ' currently using 8 inch 3 fps friction for all hydraulic properties
                    ' these will be replaced by the numbers derived from the 
                    ' existing pipes

                    If uppipe IsNot Nothing Then
                        joinpipe = uppipe
                    Else
                        joinpipe = downpipe
                    End If

                    Dim dia, rough As Double
                    Dim ml As Double
                    If joinpipe IsNot Nothing Then
                        dia = joinpipe.Diameter
                        rough = joinpipe.Roughness
                        ml = joinpipe.MinorLoss
                    Else
                        dia = 2.067 ' 8 inch
                        rough = 0.0018 ' indicates 8 inch pipe, 3 fps friction 'EGRDT 3.2.0 or it may be more for a CV
                        ml = 0.0
                    End If

                    Select Case gtype
                        Case EPA_JunctionTypes.Jct
                            If jcts(g).Name = "Valve Bookend (upstream)" Then
                                uppipe.DownstreamNumber = valves(j).Number
                                uppipe.isDownstreamFormerLink = True
                            Else
                                import.AddPipe(k, jcts(g).Number, valves(j).Number, 1.0, dia, rough, ml, EPA_PipeStatus.OPEN, False, True, "", "", "", "")
                                import.UpdateVertices(valves(j).Number, k)
                                k = k + 1
                            End If
                        Case EPA_JunctionTypes.Reservoir
                            import.AddPipe(k, resvrs(g).Number, valves(j).Number, 1.0, dia, rough, ml, EPA_PipeStatus.OPEN, False, True, "", "", "", "")
                            import.UpdateVertices(valves(j).Number, k)
                            k = k + 1
                        Case EPA_JunctionTypes.Tank
                            import.AddPipe(k, tanks(g).Number, valves(j).Number, 1.0, dia, rough, ml, EPA_PipeStatus.OPEN, False, True, "", "", "", "")
                            import.UpdateVertices(valves(j).Number, k)
                            k = k + 1
                    End Select

                    Select Case vtype
                        Case EPA_JunctionTypes.Jct
                            If jcts(e).Name = "Valve Bookend (downstream)" Then
                                downpipe.UpstreamNumber = valves(j).Number
                                downpipe.isUpstreamFormerLink = True
                            Else
                                import.AddPipe(k, valves(j).Number, jcts(e).Number, 1.0, dia, rough, ml, EPA_PipeStatus.OPEN, True, False, "", "", "", "")
                                import.UpdateVertices(valves(j).Number, k)
                                k = k + 1
                            End If
                        Case EPA_JunctionTypes.Reservoir
                            import.AddPipe(k, valves(j).Number, resvrs(e).Number, 1.0, dia, rough, ml, EPA_PipeStatus.OPEN, True, False, "", "", "", "")
                            import.UpdateVertices(valves(j).Number, k)
                            k = k + 1
                        Case EPA_JunctionTypes.Tank
                            import.AddPipe(k, valves(j).Number, tanks(e).Number, 1.0, dia, rough, ml, EPA_PipeStatus.OPEN, True, False, "", "", "", "")
                            import.UpdateVertices(valves(j).Number, k)
                            k = k + 1
                    End Select
                End If
            End If
        Next

        'Handle check valves
        For j = 1 To (pipes.Length - 1)
            'If CheckValve then add a dummy junction in the center of the pipe
            If pipes(j).Status = EPA_PipeStatus.CV Then
                'NOTE
                'SHOULD CALCULATE BASED ON VERTEX COORDINATES AND DISTANCE
                g = FindJunctionIndexFromNumber(pipes(j).UpstreamNumber, jcts, resvrs, tanks, gtype)
                e = FindJunctionIndexFromNumber(pipes(j).DownstreamNumber, jcts, resvrs, tanks, vtype)

                If g > 0 And e > 0 Then
                    Select Case gtype
                        Case EPA_JunctionTypes.Jct
                            f = FindCoord(jcts(g).Number, import)
                            uppipe = FindUpPipe(jcts(g).Number, import.GetPipes)
                        Case EPA_JunctionTypes.Reservoir
                            f = FindCoord(resvrs(g).Number, import)
                            uppipe = FindUpPipe(resvrs(g).Number, import.GetPipes)
                        Case EPA_JunctionTypes.Tank
                            f = FindCoord(tanks(g).Number, import)
                            uppipe = FindUpPipe(tanks(g).Number, import.GetPipes)
                    End Select

                    Select Case vtype
                        Case EPA_JunctionTypes.Jct
                            t = FindCoord(jcts(e).Number, import)
                            downpipe = FindDownPipe(jcts(e).Number, import.GetPipes)
                        Case EPA_JunctionTypes.Reservoir
                            t = FindCoord(resvrs(e).Number, import)
                            downpipe = FindDownPipe(resvrs(e).Number, import.GetPipes)
                        Case EPA_JunctionTypes.Tank
                            t = FindCoord(tanks(e).Number, import)
                            downpipe = FindDownPipe(tanks(e).Number, import.GetPipes)
                    End Select

                    ' Check valves always use the plain midpoint of their end nodes; the pipe's
                    ' vertices are not consulted.
                    pntx = New PointF((f.X + t.X) / 2, (f.Y + t.Y) / 2)

                    ' The check valve point takes the pipe's own number, and j here indexes pipes,
                    ' not valves. This is the only call that passes True as the last argument.
                    import.AddCommonJct("Valve", pipes(j).Number, pntx.X, pntx.Y, EPA_JunctionTypes.Valve, j, 0, True)

                    ' currently using 8 inch 3 fps friction for all hydraulic properties
                    ' these will be replaced by the numbers derived from the 
                    ' existing pipes

                    If uppipe IsNot Nothing Then
                        joinpipe = uppipe
                    Else
                        joinpipe = downpipe
                    End If

                    Dim dia, rough As Double
                    Dim ml As Double
                    If joinpipe IsNot Nothing Then
                        dia = joinpipe.Diameter
                        rough = joinpipe.Roughness
                        ml = joinpipe.MinorLoss
                    Else
                        dia = 2.067 ' 8 inch
                        rough = 0.0018 ' indicates 8 inch pipe, 3 fps friction 'EGRDT 3.2.0 or it may be more for a CV
                        ml = 0.0
                    End If

                    Select Case gtype
                        Case EPA_JunctionTypes.Jct
                            If jcts(g).Name = "Valve Bookend (upstream)" Then
                                uppipe.DownstreamNumber = pipes(j).Number
                                uppipe.isDownstreamFormerLink = True
                            Else
                                ' Unlike pumps and valves, the pipes added for check valves do not
                                ' call UpdateVertices.
                                import.AddPipe(k, jcts(g).Number, pipes(j).Number, 1.0, dia, rough, ml, EPA_PipeStatus.OPEN, False, True, "", "", "", "")
                                k = k + 1
                            End If
                        Case EPA_JunctionTypes.Reservoir
                            import.AddPipe(k, resvrs(g).Number, pipes(j).Number, 1.0, dia, rough, ml, EPA_PipeStatus.OPEN, False, True, "", "", "", "")
                            k = k + 1
                        Case EPA_JunctionTypes.Tank
                            import.AddPipe(k, tanks(g).Number, pipes(j).Number, 1.0, dia, rough, ml, EPA_PipeStatus.OPEN, False, True, "", "", "", "")
                            k = k + 1
                    End Select

                    Select Case vtype
                        Case EPA_JunctionTypes.Jct
                            If jcts(e).Name = "Valve Bookend (downstream)" Then
                                downpipe.UpstreamNumber = pipes(j).Number
                                downpipe.isUpstreamFormerLink = True
                            Else
                                import.AddPipe(k, pipes(j).Number, jcts(e).Number, 1.0, dia, rough, ml, EPA_PipeStatus.OPEN, True, False, "", "", "", "")
                                k = k + 1
                            End If
                        Case EPA_JunctionTypes.Reservoir
                            import.AddPipe(k, pipes(j).Number, resvrs(e).Number, 1.0, dia, rough, ml, EPA_PipeStatus.OPEN, True, False, "", "", "", "")
                            k = k + 1
                        Case EPA_JunctionTypes.Tank
                            import.AddPipe(k, pipes(j).Number, tanks(e).Number, 1.0, dia, rough, ml, EPA_PipeStatus.OPEN, True, False, "", "", "", "")
                            k = k + 1
                    End Select
                End If
            End If
        Next

        ' remove overlaid junctions (Jcts, Reservoirs, Tanks)
        import.CombineOverlaidJcts()
        import.CorrectSinglePointCurves()

    End Sub
    ''' <summary>
    ''' Returns the index of the last vertex whose Number is ID, or -1 if there is none. All
    ''' vertices are scanned, so later matches win.
    ''' </summary>
    Private Function GetLastVertexForPump_or_ValveFromID(ByRef import As EPA_Info, ByVal ID As Integer) As Integer

        Dim v() As EPA_Vertex
        Dim i As Integer
        Dim LastIndex As Integer = -1

        ' returns -1 if there is no vertex for that Pump or valve
        v = import.GetVertices
        For i = 1 To v.Length - 1
            If v(i).Number = ID Then
                LastIndex = i
            End If
        Next
        GetLastVertexForPump_or_ValveFromID = LastIndex

    End Function
    ''' <summary>
    ''' Returns True as soon as any vertex carries ID.
    ''' </summary>
    Private Function VertExistsForPump_or_Valve(ByRef import As EPA_Info, ByVal ID As Integer) As Boolean
        Dim v() As EPA_Vertex
        Dim i As Integer

        v = import.GetVertices
        For i = 1 To v.Length - 1
            If v(i).Number = ID Then VertExistsForPump_or_Valve = True : Exit Function
        Next
        VertExistsForPump_or_Valve = False

    End Function

    ''' <summary>
    ''' A linear search that returns the first key with that value, or Nothing. Values added by
    ''' FixSpecialJunctionNumbers are each distinct, so at most one key matches them.
    ''' </summary>
    Public Function GetKeyFromValue(ByVal corrections As Dictionary(Of String, Integer), ByVal value As Integer) As String
        For Each entry As String In corrections.Keys
            If corrections(entry) = value Then Return entry
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Moves every valve, then every pump, whose number is below the running start value to fresh
    ''' numbers above the highest junction, reservoir or tank number. Each change is recorded in
    ''' corrections, keyed by the original number as text, so renumbered links no longer share a
    ''' number with a node.
    ''' </summary>
    Friend Sub FixSpecialJunctionNumbers(ByVal jcts() As EPA_Jct, ByVal resvrs() As EPA_Reservoir, ByVal tanks() As EPA_Tank, ByVal valves() As EPA_Valve, ByVal pumps() As EPA_Pump, ByRef corrections As Dictionary(Of String, Integer), ByRef import As EPA_Info)

        Dim i As Integer
        Dim oldnum As Integer = 0

        ' find the highest number for an existing junction in the EPANet file
        For i = 1 To jcts.Length - 1
            ' The four bookend junction names do not count toward the highest number.
            If jcts(i).Number > oldnum AndAlso (jcts(i).Name <> "Pump Bookend (upstream)" And jcts(i).Name <> "Pump Bookend (downstream)" And jcts(i).Name <> "Valve Bookend (upstream)" And jcts(i).Name <> "Valve Bookend (downstream)") Then oldnum = jcts(i).Number
        Next
        For i = 1 To resvrs.Length - 1
            If resvrs(i).Number > oldnum Then oldnum = resvrs(i).Number
        Next
        For i = 1 To tanks.Length - 1
            If tanks(i).Number > oldnum Then oldnum = tanks(i).Number
        Next
        ' add one to give us our starting number to use in renumbering the pumps/valves
        oldnum = oldnum + 1

        ' change any valves with an ID Number < oldnum to a new number starting at oldnum
        For i = 1 To valves.Length - 1
            If valves(i).Number < oldnum Then
                Do While TransferEPA.IsValveOrPumpNumber(oldnum, valves, pumps)
                    oldnum += 1
                Loop
                ' Dictionary.Add throws ArgumentException if the same original number is corrected
                ' twice, such as a valve and a pump sharing it.
                corrections.Add(CStr(valves(i).Number), oldnum)
                valves(i).Number = oldnum
                oldnum = oldnum + 1
            End If
        Next

        For i = 1 To pumps.Length - 1
            ' This compares with the advanced oldnum, so numbers already handed to valves count
            ' too, and a number a valve or pump holds is passed over. For example, a highest node number
            ' of 40 gives 41. With a pump numbered 41, valves 5 and 50 become 42 and 50 (kept), and the
            ' pump is then below 43 and becomes 43.
            If pumps(i).Number < oldnum Then
                Do While TransferEPA.IsValveOrPumpNumber(oldnum, valves, pumps)
                    oldnum += 1
                Loop
                corrections.Add(CStr(pumps(i).Number), oldnum)
                pumps(i).Number = oldnum
                oldnum = oldnum + 1
            End If
        Next

    End Sub

    Public Sub ShowMsg(ByVal txt As String)
        ' Messages accumulate in Errortext, one per line.
        Errortext = Errortext & txt & vbCrLf
    End Sub

    ''' <summary>
    ''' Scales the layout so the closest pipe-end pairs under 32 units apart become 32 apart, flips
    ''' it vertically, then shifts it so its minimum corner sits at 500, 500. import is this
    ''' class's EPA_Info or TransferEPA's, which has the same members; they are read late-bound, so
    ''' the ones used here are Public.
    ''' </summary>
    Friend Shared Sub CorrectNodeSpacing(ByVal import As Object)
        Dim xDist, yDist As Double
        Dim j As EPA_CommonJct
        Dim allJcts As EPA_CommonJct()
        Dim downjct As EPA_CommonJct
        Dim i As Integer
        Dim pipes As EPA_Pipe() = import.GetPipes
        ' 32 is the target spacing. The proximity test and the scale formula use the same literal,
        ' so change all three together.
        Dim minxdif As Double = 32 ' for jcts in meters this is 32 m as a good distance
        Dim mindy As Double = 32

        Dim upjct As EPA_CommonJct
        Dim ys As Double
        Dim ymax As Double = Double.MinValue
        Dim ymin As Double = Double.MaxValue

        Dim ymax2 As Double = Double.MinValue
        Dim ymin2 As Double = Double.MaxValue

        ' so long as matches in arrow, leave 500, 500 as location of upper left corner
        Dim offsetx As Double = 500
        Dim offsety As Double = 500

        Dim vert() As EPA_Vertex
        Dim xmin As Double

        Dim flipupsidedown As Boolean = True

        ' find horizontal adjacent nodes to shift junctions and nodes (shift only)
        ' algorithm for junctions and start nodes, must also deal with end node of links that feed into nodes
        '  get nearest x coordinate to the right, or if none, then the nearest y coordinate down
        '  then consider that horizontal distance from the current node to the nearest x coordinate
        '  to the right is scale factor time change in x
        '  and the vertical distance is scale factor times change in y
        ' continue to search for a minimum value 

        ' note that common junctions here includes unmapped PUMPS and VALVES
        For Each j In import.GetCommonJcts
            If j IsNot Nothing Then
                upjct = Nothing
                downjct = Nothing

                ' This loop starts at 0 and skips Nothing, unlike the other scans here.
                For i = 0 To pipes.Length - 1
                    If pipes(i) IsNot Nothing Then
                        If pipes(i).UpstreamNumber = j.Number Then
                            ' Only the first pipe leaving j is examined. upjct is j itself, found
                            ' again in the common list.
                            upjct = FindCommonJunctionFromNumber(pipes(i).UpstreamNumber, import.GetCommonJcts)
                            downjct = FindCommonJunctionFromNumber(pipes(i).DownstreamNumber, import.GetCommonJcts)
                            Exit For
                        End If
                    End If
                Next

                ' ymin2 and ymax2 cover the pipe endpoints and, further down, every vertex; ymax2
                ' sets the flip axis.
                If upjct Is Nothing Then
                Else
                    ymax2 = Math.Max(ymax2, upjct.Y)
                    ymin2 = Math.Min(ymin2, upjct.Y)
                End If

                If downjct Is Nothing Then
                Else
                    ymax2 = Math.Max(ymax2, downjct.Y)
                    ymin2 = Math.Min(ymin2, downjct.Y)
                End If

                If upjct Is Nothing = False And downjct Is Nothing = False Then
                    ' only over here if there is a change in x and y
                    xDist = Math.Abs(downjct.X - upjct.X)
                    yDist = Math.Abs(downjct.Y - upjct.Y)
                    ' proximity test ( i.e. separated by two nodes less than proximity distance or if hor or vert, a node and a vertex less than proximity distance)
                    If xDist < 32 And yDist < 32 Then
                        ' Offsets between 0 and 0.0001 on either axis are treated as overlaid
                        ' points and ignored. An offset of exactly zero passes, and then only the
                        ' nonzero axis counts.
                        If (xDist > 0 And xDist < 0.0001) Or (yDist > 0 And yDist < 0.0001) Then
                            ' do nothing - these are either overlaid junctions or very nearly
                        Else
                            ' Only the larger of the two offsets counts toward its axis minimum.
                            If xDist > yDist And xDist > 0 Then
                                minxdif = Math.Min(xDist, minxdif)
                            ElseIf yDist > 0 Then
                                mindy = Math.Min(yDist, mindy)
                            End If
                        End If
                    End If
                End If
            End If
        Next
        ' The scale brings the closest pair up to 32 units apart: a smallest offset of 8 gives 32
        ' / 8 = 4. If no pair is closer than 32, the layout keeps a scale of 1.
        If minxdif >= 32 And mindy >= 32 Then
            import.ScalingFactor = 1
        ElseIf minxdif > 0 And minxdif < mindy Then
            import.ScalingFactor = 32 / minxdif
        ElseIf mindy > 0 Then
            import.ScalingFactor = 32 / mindy
        Else
            import.ScalingFactor = 1 ' probably two overlaid junctions one pipe
        End If

        vert = import.GetVertices
        For i = 1 To vert.Length - 1
            ymax2 = Math.Max(ymax2, vert(i).Y)
            ymin2 = Math.Min(ymin2, vert(i).Y)
        Next

        allJcts = import.GetCommonJcts
        For i = 1 To allJcts.Length - 1
            If flipupsidedown Then
                ' Mirrors Y about ymax2 so that larger model Y is drawn higher, since screen Y
                ' grows downward. With ymax2 = 1000, Y = 1000 maps to 500 and Y = 200 maps to
                ' 1300, before scaling.
                ys = ymax2 + offsety - allJcts(i).Y
                import.SetCommonCoords(i, allJcts(i).X * import.ScalingFactor, ys * import.ScalingFactor)
            Else
                import.SetCommonCoords(i, allJcts(i).X * import.ScalingFactor, allJcts(i).Y * import.ScalingFactor)
            End If
        Next

        ' now relocate the vertices
        For i = 1 To vert.Length - 1
            If flipupsidedown Then
                ys = ymax2 + offsety - vert(i).Y
                import.SetVertex(i, vert(i).X * import.ScalingFactor, ys * import.ScalingFactor)
            Else
                import.SetVertex(i, vert(i).X * import.ScalingFactor, vert(i).Y * import.ScalingFactor)
            End If
        Next

        ' translate all the common jcts and vertices so that lower left corner at 500, 500
        ' find minimum x and y coordinates
        xmin = Double.MaxValue
        ' The shift reads back allJcts and vert, so it relies on SetCommonCoords and SetVertex
        ' updating those same objects with the scaled values.
        ymin = Double.MaxValue
        offsetx = 0.0
        offsety = 0.0

        For i = 1 To allJcts.Length - 1
            xmin = Math.Min(xmin, allJcts(i).X)
            ymin = Math.Min(ymin, allJcts(i).Y)
        Next
        For i = 1 To vert.Length - 1
            xmin = Math.Min(xmin, vert(i).X)
            ymin = Math.Min(ymin, vert(i).Y)
        Next

        ' shift so new minimum is at 500, 500
        offsetx = 500 - xmin
        offsety = 500 - ymin

        For i = 1 To allJcts.Length - 1
            import.SetCommonCoords(i, allJcts(i).X + offsetx, allJcts(i).Y + offsety)
        Next

        For i = 1 To vert.Length - 1
            import.SetVertex(i, vert(i).X + offsetx, vert(i).Y + offsety)
        Next
    End Sub
    ''' <summary>
    ''' Returns the first pipe ending at number, or Nothing.
    ''' </summary>
    Friend Shared Function FindUpPipe(ByVal number As Integer, ByVal pipes() As EPA_Pipe) As EPA_Pipe
        Dim k As Integer

        For k = 1 To pipes.Length - 1
            If pipes(k).DownstreamNumber = number Then
                FindUpPipe = pipes(k)
                Exit For
            End If
        Next k

    End Function

    ''' <summary>
    ''' Returns the first pipe starting at number, or Nothing.
    ''' </summary>
    Friend Shared Function FindDownPipe(ByVal number As Integer, ByVal pipes() As EPA_Pipe) As EPA_Pipe
        Dim k As Integer

        For k = 1 To pipes.Length - 1
            If pipes(k).UpstreamNumber = number Then
                FindDownPipe = pipes(k)
                Exit For
            End If
        Next k
    End Function
    ''' <summary>
    ''' Returns Object, or Nothing when not found. Callers assign the result to EPA_CommonJct
    ''' through implicit conversion under Option Strict Off.
    ''' </summary>
    Friend Shared Function FindCommonJunctionFromNumber(ByVal number As Integer, ByVal allJcts() As EPA_CommonJct) As Object
        Dim i As Integer

        For i = 1 To allJcts.Length - 1
            If allJcts(i).Number = number Then
                FindCommonJunctionFromNumber = allJcts(i)
                Exit For
            End If
        Next
    End Function


    ''' <summary>
    ''' Returns 0 when no pipe has that number.
    ''' </summary>
    Friend Shared Function FindPipeIndexFromNumber(ByVal number As Integer, ByVal pipes() As EPA_Pipe) As Integer
        Dim k As Integer

        For k = 1 To pipes.Length - 1
            If pipes(k).Number = number Then
                FindPipeIndexFromNumber = k
                Exit For
            End If
        Next
    End Function

    ''' <summary>
    ''' Searches junctions, then reservoirs, then tanks, and the first match wins, so a number
    ''' shared across kinds resolves to the junction. Returns 0 when nothing matches, and type then
    ''' keeps whatever value the caller passed in.
    ''' </summary>
    Friend Shared Function FindJunctionIndexFromNumber(ByVal number As Integer, ByVal jcts() As EPA_Jct, ByVal resvrs() As EPA_Reservoir, ByVal tanks() As EPA_Tank, ByRef type As EPA_JunctionTypes) As Integer
        Dim k As Integer

        ' type is an output variable - hence the byref
        For k = 1 To jcts.Length - 1
            If jcts(k).Number = number Then
                type = EPA_JunctionTypes.Jct
                FindJunctionIndexFromNumber = k
                Exit Function
            End If
        Next

        For k = 1 To resvrs.Length - 1
            If resvrs(k).Number = number Then
                type = EPA_JunctionTypes.Reservoir
                FindJunctionIndexFromNumber = k
                Exit Function
            End If
        Next

        For k = 1 To tanks.Length - 1
            If tanks(k).Number = number Then
                type = EPA_JunctionTypes.Tank
                FindJunctionIndexFromNumber = k
                Exit For
            End If
        Next

    End Function
End Class
