Imports Microsoft.Office.Interop
Imports System.IO
Imports DevExpress.XtraEditors
Imports GMap.NET.MapProviders
Imports EGIS.ShapeFileLib
Imports Excel = Microsoft.Office.Interop.Excel
Imports DevExpress.XtraPrinting.Native.ExportOptionsPropertiesNames
Imports ArrowGlobal.BasicDBFunctions

Partial Friend Class TransferPipeLayout
    Inherits System.Windows.Forms.Form

#Region " --- Import CNF File --- "
    ''' <summary>
    ''' Builds the component list from a neutral file: every element becomes a pipe, and its bend,
    ''' rigid, reducer and flange indexes add linked components. Intersections become branches. Node
    ''' coordinates are rebuilt by walking element deltas from known points. An empty path returns
    ''' before anything is cleared.
    ''' </summary>
    Public Sub ReadCNFFile(ByVal sFile As String)
        'Read only 3 first sections --- Element --- Intersection ---- Units

        'The CNF file is made of a series of "Line of Data".
        'In each line the data are separated by ";"
        'Depending on the type of data, brackets [] or curly {} may be used to delineate content.
        '   - The square brackets are matched pairs, and the curly braces are matched pairs.

        'if we did not selet a cnf files
        'note normaly the file was already tested to be a cnf true file before
        If sFile = "" Then Exit Sub

        'clear pfc for new print
        PCFObjs.Clear()
        'List with all object to be added to th pcf
        Dim PCFObjets As New List(Of PCFObject)

        CNF = New CaesarNeutralFile(sFile)
        Dim elements As List(Of CaesarNeutralFile.CNFElement) = CNF.Elements

        PCFObjs.CoordUnits = PCFObjects.TranslateUnits(CNF.UnitData.LengthLabel)

        'clear the node points for the new cnf
        NodePoints.Clear()

        nodes = New Dictionary(Of String, Cnode)
        Dim nodesFrom As New Dictionary(Of String, Cnode)

        'Intialize the node point to be a dictionary of interger (nodd number) vs PCFPoint
        For Each element As CaesarNeutralFile.CNFElement In elements
            ' Every From and To node gets a key, with Nothing meaning "no coordinate yet". The
            ' dictionary indexer throws on a missing key, and the loops below index by node number
            ' without checking.
            If NodePoints.ContainsKey(element.FromNode) Then
            Else
                NodePoints.Add(element.FromNode, Nothing)
            End If
            If NodePoints.ContainsKey(element.ToNode) Then
            Else
                NodePoints.Add(element.ToNode, Nothing)
            End If
        Next

        'Create the nodes collection to create the links between the nodes 
        'and with it determine the numbers of cnf nodes
        Dim FirstNode As Boolean = True
        For Each element As CaesarNeutralFile.CNFElement In elements
            'the node
            If nodes.ContainsKey(element.FromNode & "-" & element.ToNode) Then
            Else
                Dim PFCNode As New Cnode
                PFCNode.FromNode = element.FromNode
                PFCNode.ToNode = element.ToNode
                PFCNode.PointDelta = New PCFPoint("END-POINT", CSng(element.DeltaX), CSng(element.DeltaY), CSng(element.DeltaZ), CSng(element.Diameter), CStr(element.ToNode))
                nodes.Add(element.FromNode & "-" & element.ToNode, PFCNode)

                'using delt calculate the pipe from the starting node
                If FirstNode Then
                    Dim nodeCoord As PCFPoint

                    If CNF.Coords.ContainsKey(element.FromNode) Then
                        nodeCoord = New PCFPoint("END-POINT", CSng(CNF.Coords(element.FromNode).X), CSng(CNF.Coords(element.FromNode).Y), CSng(CNF.Coords(element.FromNode).Z), 0, element.FromNode)
                    Else
                        nodeCoord = New PCFPoint("END-POINT", 0, 0, 0, 0, element.FromNode)
                    End If
                    NodePoints(element.FromNode) = nodeCoord
                    FirstNode = False
                End If
            End If
        Next


        'Set the cnf coordinates in the array of nodes
        For Each node In CNF.Coords.Keys
            ' Runs after the seed so that explicit file coordinates win over the origin default.
            NodePoints(node) = New PCFPoint("END-POINT", CSng(CNF.Coords(node).X), CSng(CNF.Coords(node).Y), CSng(CNF.Coords(node).Z), 0, CStr(node))
        Next


        'Determine the first starting node
        'the invalid node = no corrdinated assigned
        Dim wCountInvalidNodes As Integer = -1
        Dim startingInvalidNode As Integer
        Dim previousNumInvalidNodes As Integer = 0
        ' Repeat until every node has a point. A known FromNode gives its ToNode as From + delta.
        ' A known ToNode gives its FromNode as To - delta. For example, node 10 at (0,0,0) with
        ' delta (5,0,0) puts node 20 at (5,0,0). Several passes are needed because elements are
        ' not ordered along the line.
        While (wCountInvalidNodes <> 0)
            wCountInvalidNodes = 0
            For Each Node In nodes.Values
                Dim nodePoint As PCFPoint
                nodePoint = NodePoints(Node.FromNode)
                If nodePoint Is Nothing Then
                    If wCountInvalidNodes = 0 Then
                        startingInvalidNode = Node.FromNode
                    End If
                    wCountInvalidNodes = wCountInvalidNodes + 1
                Else
                    ' The ToNode is recomputed from its FromNode on every pass, so a ToNode
                    ' coordinate set from the file's coordinate list is replaced by the propagated
                    ' value.
                    Dim toNodePoint As New PCFPoint("END-POINT", nodePoint.X + Node.PointDelta.X, nodePoint.Y + Node.PointDelta.Y, nodePoint.Z + Node.PointDelta.Z, 0, CStr(Node.ToNode))
                    NodePoints(Node.ToNode) = toNodePoint
                End If
                nodePoint = NodePoints(Node.ToNode)
                If nodePoint Is Nothing Then
                    If wCountInvalidNodes = 0 Then
                        startingInvalidNode = Node.ToNode
                    End If
                    wCountInvalidNodes = wCountInvalidNodes + 1
                Else
                    Dim fromNodepoint As New PCFPoint("END-POINT", nodePoint.X - Node.PointDelta.X, nodePoint.Y - Node.PointDelta.Y, nodePoint.Z - Node.PointDelta.Z, 0, CStr(Node.FromNode))
                    NodePoints(Node.FromNode) = fromNodepoint
                End If
            Next

            'if there is still nodes invalid then set up the original node position 
            If wCountInvalidNodes > 0 Then
                ' If a pass leaves the same number of unresolved nodes as the last counted pass,
                ' the walk is stuck on a piece that is not connected to any known node. The first
                ' unresolved node is then anchored from its file coordinate, or at the origin, and
                ' the next pass continues from it.
                If previousNumInvalidNodes = wCountInvalidNodes Then
                    If CNF.Coords.ContainsKey(startingInvalidNode) Then
                        NodePoints(startingInvalidNode) = New PCFPoint("END-POINT", CSng(CNF.Coords(startingInvalidNode).X), CSng(CNF.Coords(startingInvalidNode).Y), CSng(CNF.Coords(startingInvalidNode).Z), 0, CStr(startingInvalidNode))
                    Else
                        NodePoints(startingInvalidNode) = New PCFPoint("END-POINT", 0, 0, 0, 0, CStr(startingInvalidNode))
                    End If
                Else
                    ' The previous count changes only when progress was made, so a stuck state is
                    ' detected one pass later.
                    previousNumInvalidNodes = wCountInvalidNodes
                End If
            End If

        End While

        'Create the node with the start point and end points of pipe for each pipe
        'for the PCF creation
        Dim sKey As String = ""

        For Each node In nodes.Values
            sKey = node.FromNode.ToString & "-" & node.ToNode.ToString
            ' The nodesFrom keys use the same "From-To" text format as the lookup below. A change
            ' to either format breaks the lookup at the Try.
            If nodesFrom.ContainsKey(sKey) Then
            Else
                node.PointStart = NodePoints(node.FromNode)
                node.PointEnd = NodePoints(node.ToNode)
                ' Elevation is taken from Y, the vertical axis of these coordinates.
                node.PointStart.Elevation = node.PointStart.Y
                node.PointEnd.Elevation = node.PointEnd.Y
                nodesFrom.Add(sKey, node)
            End If
            For Each toNode As Cnode In node.ToNodes
                sKey = node.FromNode.ToString & "-" & toNode.FromNode.ToString
                If nodesFrom.ContainsKey(sKey) Then
                Else
                    Dim linkNode As New Cnode
                    linkNode.PointStart = node.PointEnd
                    linkNode.PointEnd = toNode.PointEnd
                    node.PointStart.Elevation = node.PointStart.Y
                    node.PointEnd.Elevation = node.PointEnd.Y
                    nodesFrom.Add(sKey, toNode)
                End If
            Next
        Next


        '<---------------------------------------- This sub is used to gather information about the nodes form here and the Cnf elemnets passed over
        Dim cntr As Integer = 1
        For Each element As CaesarNeutralFile.CNFElement In elements
            Dim pipe As New PCFObject(PCFObjectTypeEnum.Pipe)
            pipe.PCFOriginalType = "Element"
            pipe.PCFFromNode = element.FromNode
            pipe.PCFToNode = element.ToNode
            pipe.PCFTypeIndex = cntr
            cntr += 1
            pipe.PCFMisc = element.ToString
            ' Bore is outside diameter minus both walls, for example 168.3 - 2 × 7.11 = 154.08.
            pipe.PropDiameter = CSng(element.Diameter - 2 * element.WallThickness)
            pipe.PropDiameterUnits = PCFObjects.TranslateUnits(CNF.UnitData.DiameterLabel)
            PCFObjs.BoreUnits = PCFObjects.TranslateUnits(CNF.UnitData.DiameterLabel)
            pipe.PropLengthUnits = PCFObjects.TranslateUnits(CNF.UnitData.LengthLabel)
            PCFObjs.Add(pipe)

            Dim pipePoint As PCFPoint

            ' A missing From-To key throws. Stop then halts under a debugger, and the pipe is left
            ' with no points.
            Try
                pipePoint = nodesFrom.Item(pipe.PCFFromNode & "-" & pipe.PCFToNode).PointStart
                pipe.PCFPoints.Add(New PCFPoint("END-POINT", pipePoint.X, pipePoint.Y, pipePoint.Z, pipe.PropDiameter, pipePoint.DisplayInfo))
                pipePoint = nodesFrom.Item(pipe.PCFFromNode & "-" & pipe.PCFToNode).PointEnd
                pipe.PCFPoints.Add(New PCFPoint("END-POINT", pipePoint.X, pipePoint.Y, pipePoint.Z, pipe.PropDiameter, pipePoint.DisplayInfo))
            Catch ex As Exception
                Stop
            End Try

            'bend
            If element.BendIndex > 0 Then
                Dim bend As PCFObject
                bend = New PCFObject(PCFObjectTypeEnum.Bend)
                ' For application number 9, bends are emitted as branch components.
                If CurrentAppNumber = 9 Then
                    bend.PCFObjectType = PCFObjectTypeEnum.Branch
                End If
                bend.PCFOriginalType = "Bend"
                ' This centre point is built from the deltas in Z, X, Y order. For any component
                ' linked to its pipe it is replaced by the pipe's end point in the final loop.
                bend.PCFPoints.Add(New PCFPoint("CENTRE-POINT", CSng(element.DeltaZ), CSng(element.DeltaX), CSng(element.DeltaY), CSng(element.Diameter), CStr(element.FromNode)))
                bend.PCFTypeIndex = element.BendIndex
                ' Component indexes in the file are 1-based, so index N reads item N-1. An index
                ' past the list records a note in PCFMisc and leaves PCFFromNode unset, which also
                ' skips the elevation lookup later.
                If CNF.Bends.Count >= element.BendIndex Then
                    bend.PCFMisc = CNF.Bends(element.BendIndex - 1).ToString
                    bend.PCFFromNode = element.ToNode
                Else
                    bend.PCFMisc = pipe.PCFMisc & "Index Object not found: BendIndex" & vbCrLf
                End If
                ' The link is what lets the final loop move the centre point to this pipe's end
                ' point.
                bend.PCFObjectLink = pipe
                PCFObjets.Add(bend)
            End If

            'rigid
            If element.RigidIndex > 0 Then
                Dim rigid As New PCFObject(PCFObjectTypeEnum.Valve)
                rigid.PCFOriginalType = "Rigid"
                rigid.PCFPoints.Add(New PCFPoint("CENTRE-POINT", CSng(element.DeltaZ), CSng(element.DeltaX), CSng(element.DeltaY), CSng(element.Diameter), CStr(element.FromNode)))
                rigid.PCFTypeIndex = element.RigidIndex
                If CNF.Rigids.Count >= element.RigidIndex Then
                    rigid.PCFMisc = CNF.Rigids(element.RigidIndex - 1).ToString
                    rigid.PCFFromNode = element.ToNode
                Else
                    rigid.PCFMisc = pipe.PCFMisc & "Index Object not found: RigidIndex" & vbCrLf
                End If
                rigid.PCFObjectLink = pipe
                PCFObjets.Add(rigid)
            End If

            'reducer
            If element.ReducerIndex > 0 Then
                Dim redu As New PCFObject(PCFObjectTypeEnum.Reducer)
                redu.PCFOriginalType = "Reducer"
                'is that the real center point for the reducer
                redu.PCFPoints.Add(New PCFPoint("CENTRE-POINT", CSng(element.DeltaZ), CSng(element.DeltaX), CSng(element.DeltaY), CSng(element.Diameter), CStr(element.FromNode)))
                redu.PCFTypeIndex = element.ReducerIndex
                If CNF.Reducers.Count >= element.ReducerIndex Then
                    redu.PCFMisc = CNF.Reducers(element.ReducerIndex - 1).ToString
                    redu.PCFFromNode = element.ToNode
                Else
                    redu.PCFMisc = pipe.PCFMisc & "Index Object not found: ReducerIndex" & vbCrLf
                End If
                redu.PCFObjectLink = pipe
                PCFObjets.Add(redu)
            End If

            'flange
            If element.FlangeIndex > 0 Then
                ' Flanges get no pipe link, so they keep the delta-based centre point and no
                ' elevation is set for them.
                Dim flange As New PCFObject(PCFObjectTypeEnum.None)
                flange.PCFOriginalType = "Flange"
                flange.PCFPoints.Add(New PCFPoint("CENTRE-POINT", CSng(element.DeltaZ), CSng(element.DeltaX), CSng(element.DeltaY), CSng(element.Diameter), CStr(element.FromNode)))
                flange.PCFTypeIndex = element.FlangeIndex
                If CNF.Flanges.Count >= element.FlangeIndex Then
                    flange.PCFMisc = CNF.Flanges(element.FlangeIndex - 1).ToString
                    flange.PCFFromNode = element.ToNode
                Else
                    flange.PCFMisc = pipe.PCFMisc & "Index Object not found: FlangeIndex" & vbCrLf
                End If
                PCFObjets.Add(flange)
            End If


            ' Expansion joints and the load and property data below are not separate components.
            ' Their text is appended to the pipe's PCFMisc.
            If element.ExpansionJointIndex > 0 Then
                pipe.PCFMisc &= vbCrLf
                pipe.PCFMisc &= "Expansion Joint -----------------------------------------" & vbCrLf
                If CNF.ExpansionJoints.Count >= element.ExpansionJointIndex Then
                    pipe.PCFMisc &= CNF.ExpansionJoints(element.ExpansionJointIndex - 1).ToString & vbCrLf
                    ' Only an expansion joint re-points the pipe's PCFFromNode to its ToNode. This
                    ' changes which pipe an intersection search matches below.
                    pipe.PCFFromNode = element.ToNode
                Else
                    pipe.PCFMisc &= "Index Object not found: ExpansionJointIndex" & vbCrLf
                End If
            End If

            If element.DisplacementIndex > 0 Then
                pipe.PCFMisc &= vbCrLf
                pipe.PCFMisc &= "Displacement -----------------------------------------" & vbCrLf
                If CNF.Displacements.Count >= element.DisplacementIndex Then
                    pipe.PCFMisc &= CNF.Displacements(element.DisplacementIndex - 1).ToString & vbCrLf
                Else
                    pipe.PCFMisc &= "Index Object not found: DisplacementIndex" & vbCrLf
                End If
            End If

            If element.ForceIndex > 0 Then
                pipe.PCFMisc &= vbCrLf
                pipe.PCFMisc &= "Force -----------------------------------------" & vbCrLf
                If CNF.ForceMoments.Count >= element.ForceIndex Then
                    pipe.PCFMisc &= CNF.ForceMoments(element.ForceIndex - 1).ToString & vbCrLf
                Else
                    pipe.PCFMisc &= "Index Object not found: ForceIndex" & vbCrLf
                End If
            End If

            If element.UniformLoadIndex > 0 Then
                pipe.PCFMisc &= vbCrLf
                pipe.PCFMisc &= "Uniform Load -----------------------------------------" & vbCrLf
                If CNF.UniformLoads.Count >= element.UniformLoadIndex Then
                    pipe.PCFMisc &= CNF.UniformLoads(element.UniformLoadIndex - 1).ToString & vbCrLf
                Else
                    pipe.PCFMisc &= "Index Object not found: UniformLoadIndex" & vbCrLf
                End If
            End If

            If element.WindLoadIndex > 0 Then
                pipe.PCFMisc &= vbCrLf
                pipe.PCFMisc &= "Wind Load -----------------------------------------" & vbCrLf
                If CNF.WindLoads.Count >= element.WindLoadIndex Then
                    pipe.PCFMisc &= CNF.WindLoads(element.WindLoadIndex - 1).ToString & vbCrLf
                Else
                    pipe.PCFMisc &= "Index Object not found: WindLoadIndex" & vbCrLf
                End If
            End If

            If element.ElementOffsetIndex > 0 Then
                pipe.PCFMisc &= vbCrLf
                pipe.PCFMisc &= "Element Offset -----------------------------------------" & vbCrLf
                If CNF.ElementOffsets.Count >= element.ElementOffsetIndex Then
                    pipe.PCFMisc &= CNF.ElementOffsets(element.ElementOffsetIndex - 1).ToString & vbCrLf
                Else
                    pipe.PCFMisc &= "Index Object not found: ElementOffsetIndex" & vbCrLf
                End If
            End If

            If element.AllowableStressIndex > 0 Then
                pipe.PCFMisc &= vbCrLf
                pipe.PCFMisc &= "Allowable Stress -----------------------------------------" & vbCrLf
                If CNF.AllowableStresses.Count >= element.AllowableStressIndex Then
                    pipe.PCFMisc &= CNF.AllowableStresses(element.AllowableStressIndex - 1).ToString & vbCrLf
                Else
                    pipe.PCFMisc &= "Index Object not found: AllowableStressIndex" & vbCrLf
                End If
            End If

            If element.NodeNameIndex > 0 Then
                pipe.PCFMisc &= vbCrLf
                pipe.PCFMisc &= "Node Name -----------------------------------------" & vbCrLf
                If CNF.NodeNames.Count >= element.NodeNameIndex Then
                    pipe.PCFMisc &= CNF.NodeNames(element.NodeNameIndex - 1).ToString & vbCrLf
                Else
                    pipe.PCFMisc &= "Index Object not found: NodeNameIndex" & vbCrLf
                End If
            End If

        Next


        '<---- This portion gets the information from the intersections
        Dim intersections As List(Of CaesarNeutralFile.CNFIntersection) = CNF.Intersections

        Dim counter As Integer = 1
        For Each intersection As CaesarNeutralFile.CNFIntersection In intersections
            Dim ilockId As Integer = 0
            ' Val reads a leading number and gives 0 for non-numeric text, so such intersections
            ' are skipped and do not advance the counter.
            If CInt(Val(intersection.Node)) > 0 Then
                ilockId = Val(intersection.Node)
            End If
            If ilockId > 0 Then
                Dim currentReducer As New PCFObject(PCFObjectTypeEnum.Branch)
                currentReducer.PCFOriginalType = "Intersection"
                currentReducer.PCFTypeIndex = counter
                Dim NodeReducer As PCFObject = Nothing
                'get the cross object
                For Each ipcfobj As PCFObject In PCFObjs
                    If ipcfobj.PCFFromNode = ilockId AndAlso ipcfobj.PCFToNode <> ilockId Then
                        NodeReducer = ipcfobj
                        currentReducer.PCFPoints.Add(New PCFPoint("CENTRE-POINT", CSng(NodeReducer.PCFPoints.Item(0).X),
                                                                 CSng(NodeReducer.PCFPoints.Item(0).Y),
                                                                 CSng(NodeReducer.PCFPoints.Item(0).Z),
                                                                 0, CStr(NodeReducer.PCFFromNode)))
                        currentReducer.PCFMisc = intersection.ToString
                        currentReducer.PCFFromNode = NodeReducer.PCFFromNode
                        PCFObjets.Add(currentReducer)
                        Exit For
                    End If
                Next
                ' If no pipe starts at the node, the first pipe ending there supplies its end
                ' point. If neither matches, no branch is added, but the counter still advances.
                If NodeReducer Is Nothing Then
                    For Each ipcfobj As PCFObject In PCFObjs
                        If ipcfobj.PCFToNode = ilockId Then
                            NodeReducer = ipcfobj
                            currentReducer.PCFPoints.Add(New PCFPoint("CENTRE-POINT", CSng(NodeReducer.PCFPoints.Item(1).X),
                                                                     CSng(NodeReducer.PCFPoints.Item(1).Y),
                                                                     CSng(NodeReducer.PCFPoints.Item(1).Z),
                                                                     0, CStr(NodeReducer.PCFFromNode)))
                            currentReducer.PCFMisc = intersection.ToString
                            currentReducer.PCFFromNode = NodeReducer.PCFToNode
                            PCFObjets.Add(currentReducer)
                            Exit For
                        End If
                    Next
                End If

                'add 1 to counter
                counter = counter + 1
            End If

        Next

        'get level
        For Each pco As PCFObject In PCFObjets
            If pco.PCFObjectLink IsNot Nothing Then
                pco.PCFPoints(0) = New PCFPoint("CENTRE-POINT",
                CSng(pco.PCFObjectLink.PCFPoints.Item(1).X),
                                                CSng(pco.PCFObjectLink.PCFPoints.Item(1).Y),
                                                CSng(pco.PCFObjectLink.PCFPoints.Item(1).Z),
                                                CSng(pco.PCFObjectLink.PCFPoints.Item(1).NominalDiameter),
                                                CStr(pco.PCFObjectLink.PCFPoints.Item(1).DisplayInfo))
                'if from node there is no elevation from the calculation create a new pcfpoint
                Try
                    ' A missing or empty node point leaves the default elevation rather than
                    ' failing the import.
                    pco.PCFPoints(0).Elevation = NodePoints(pco.PCFFromNode).Elevation
                Catch ex As Exception
                End Try
            End If
            PCFObjs.Add(pco)


        Next

        ' Must run only after every pipe and component has been added.
        PCFObjs.FinalizePFCProperties()

    End Sub

    'EPA Conversion of EPANET Files


    Function EPA_GetUnitType(ByVal units As String) As EPA_UnitType
        'EPANET units of measure - ref: INP Manual pg 22
        If units = "CFS" Or units = "GPM" Or units = "MGD" Or units = "IMGD" Or units = "AFD" Then
            Return EPA_UnitType.Imperial
        Else
            Return EPA_UnitType.Metric
        End If
    End Function

    ''' <summary>
    ''' A node is a dead end only when exactly one pipe ends at it and no pipe starts at it. Zero
    ''' ends, or two or more, return False.
    ''' </summary>
    Friend Function EPA_IsDeadEnd(ByVal number As Integer, ByVal import As EPANetFile.EPA_Info) As Boolean
        '*******************************************************************
        'FIND DEAD ENDS -  count the number of times the number is assigned 
        'only to downstream node.  If it is to the upstream node then it
        'isn't a dead end.

        'Start count at 0
        Dim countAssigned As Integer = 0
        Dim pipes As EPANetFile.EPA_Pipe() = import.GetPipes
        'Determine if any pipe has the number as the upstream node
        For i As Integer = 1 To pipes.Length - 1
            ' Any pipe starting at the node returns False at once, without counting the rest.
            If pipes(i).UpstreamNumber = number Then
                'Number is used at least once as upstream node - not a dead end
                Return False
            Else
                'Count the number of times the number is used as a downstream node
                If pipes(i).DownstreamNumber = number Then
                    countAssigned = countAssigned + 1
                End If
            End If
        Next
        'If downstream node used once (and not used upstream at all) then it's a dead end
        If (countAssigned = 1) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' This mirrors EPA_IsDeadEnd: True only when exactly one pipe starts at the node and none ends
    ''' there.
    ''' </summary>
    Friend Function EPA_IsAssignedFlow(ByVal number As Integer, ByVal import As EPANetFile.EPA_Info)
        '*******************************************************************
        'FIND Assigned FLOWS -  count the number of times the number is assigned 
        'only to upstream node.  If it is downstream then it
        'is not an assigned flow.

        'Start count at 0
        Dim countAssigned As Integer = 0
        Dim pipes As EPANetFile.EPA_Pipe() = import.GetPipes
        'Determine if  number is downstream 
        For i As Integer = 1 To pipes.Length - 1
            If pipes(i).DownstreamNumber = number Then
                'Number is used at least once as downstream node - not an assigned flow
                Return False
            Else
                'Count the number of times the number is used as an upstream node
                If pipes(i).UpstreamNumber = number Then
                    countAssigned = countAssigned + 1
                End If
            End If
        Next
        'If upstream node used once (and not used downstream at all) then it's an assigned flow
        If (countAssigned = 1) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Returns the first curve whose ID matches, starting from index 1. Returns Nothing when none
    ''' matches, so callers must check the result.
    ''' </summary>
    Friend Function GetCurveFromNumber(ByVal CurveIDToFind As String, ByVal curves() As EPANetFile.EPA_Curve) As EPANetFile.EPA_Curve

        For i As Integer = 1 To curves.Length - 1
            If curves(i).CurveID = CurveIDToFind Then
                Return curves(i)
            End If
        Next
        Return Nothing  'nothing found - maybe exception
    End Function
#End Region

End Class
