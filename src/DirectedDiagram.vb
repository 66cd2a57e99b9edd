Public Class DirectedDiagram

    '  This class is the in-memory representation of the current piping-pumping connections.
    '  It is comprised of a list of each junction tag, and associated elevation.  
    '  If both pipe ends are connected to the same junction the pipe is said to be closed.
    '  It also includes a list of each pipe tag its upstream and downstream end nodes (junction tags).

    Friend Junctions As New Generic.List(Of DiagramJunction)
    Friend Pipes As New Generic.List(Of DiagramPipe)
    Private ShortestPaths As New ShortestPath(Me)

    Public Sub New()
        Call BuildDiagramRepresentation()
    End Sub

    'This identifies all the junctions in the model
    'It Also identifies each pipes upstream and downstream nodes
    Friend Sub BuildDiagramRepresentation(Optional ByVal ExcludeClosedPipes As Boolean = False)
        GetCurrentConnections(Junctions, Pipes, ExcludeClosedPipes)

    End Sub

    Private Sub GetCurrentConnections(ByRef JunctionsIn As Generic.List(Of DiagramJunction), ByRef PipesIn As Generic.List(Of DiagramPipe), Optional ByVal ExcludeClosedPipes As Boolean = False)
        Dim JCount As Integer
        Dim PCount As Integer
        Dim Elevation As Single

        JunctionsIn.Clear()
        PipesIn.Clear()

        'First, get a list of all the junctions and their elevation.
        For JCount = 1 To MaxJctIndex
            'Initialize the Elevation for each junction only (do not initialize for pumps, wellheads, or hydrants.
            'In the future, we may want to modify this code to initialize the elevation for all junction types, including pumps, wellheads, and hydrants.
            If JctObj(JCount).JctType = 2 Then
                Elevation = JctObj(JCount).JTank.LiquidElevationFt(LiqLevelEnum.LiqLevelAll)
            ElseIf UnitsExist(JctObj(JCount).ElevationUnits) Then
                Elevation = (JctObj(JCount).Elevation * CSng(Convert_To_Feet(JctObj(JCount).ElevationUnits)))
            Else
                Elevation = 0
            End If
            JunctionsIn.Add(New DiagramJunction(JctObj(JCount).Number, Elevation))
        Next JCount

        'Now GetPipes
        For PCount = 1 To MaxPipeIndex
            If ExcludeClosedPipes Then
                If String.IsNullOrEmpty(PipeObj(PCount).PipeClosedBy) Then
                    PipesIn.Add(New DiagramPipe(PipeObj(PCount).Number, PipeObj(PCount).LengthTotalFeet,
                                            PipeObj(PCount).UpstreamJctLabel, PipeObj(PCount).DownstreamJctLabel))
                End If
            Else
                PipesIn.Add(New DiagramPipe(PipeObj(PCount).Number, PipeObj(PCount).LengthTotalFeet,
                                            PipeObj(PCount).UpstreamJctLabel, PipeObj(PCount).DownstreamJctLabel))

            End If
        Next PCount
    End Sub

    Private Function AreDiagramsIdentical(ByRef JunctionsIn As Generic.List(Of DiagramJunction), ByRef PipesIn As Generic.List(Of DiagramPipe), Optional CheckLengths As Boolean = False, Optional CheckElevations As Boolean = False) As Boolean
        Dim J As Integer
        Dim P As Integer

        'Determine if the things in the passed lists are identical
        If (JunctionsIn.Count <> Junctions.Count _
                Or PipesIn.Count <> Pipes.Count) Then
            Return True
        End If


        For J = 0 To Junctions.Count - 1
            If Junctions(J).Number <> JunctionsIn(J).Number Or (CheckElevations AndAlso Junctions(J).Elevation <> JunctionsIn(J).Elevation) Then
                Return True
            End If
        Next J
        For P = 0 To Pipes.Count - 1
            If Pipes(P).StartNode <> PipesIn(P).StartNode Or
                Pipes(P).EndNode <> PipesIn(P).EndNode Or
                (CheckLengths AndAlso Pipes(P).Length <> PipesIn(P).Length) Then
                Return True
            End If
        Next P

        Return False

    End Function

    Friend Function DidConnectionsChange(Optional ByVal ExcludeClosedPipes As Boolean = False, Optional CheckLengths As Boolean = False, Optional CheckElevations As Boolean = False) As Boolean
        Dim NewJunctions As New Generic.List(Of DiagramJunction)
        Dim NewPipes As New Generic.List(Of DiagramPipe)

        Call GetCurrentConnections(NewJunctions, NewPipes, ExcludeClosedPipes)

        Return AreDiagramsIdentical(NewJunctions, NewPipes, CheckLengths, CheckElevations)

    End Function

    Friend Function GetShortestPathFromSourceToDestination(SourceJctTag As Integer, DestJctTag As Integer, Optional ExcludeClosedPipes As Boolean = False) As Generic.List(Of Integer)
        'Update diagram to current then Return the New shortest path solve from the source node (individual pipes)

        GetCurrentConnections(Junctions, Pipes, ExcludeClosedPipes)

        ShortestPaths.SetDiagram(Me)
        ShortestPaths.SolveShortestPathsFromSource(SourceJctTag)

        Return ShortestPaths.GetShortestPathFromSourceToDestination(SourceJctTag, DestJctTag)

    End Function

    Friend Function GetShortestPathFromSourceToHighestElevConnectedJct(SourceJctTag As Integer, Optional ExcludeClosedPipes As Boolean = False) As Generic.List(Of Integer)
        'Update diagram to current then Return the New shortest path solve from the source node (individual pipes)

        GetCurrentConnections(Junctions, Pipes, ExcludeClosedPipes)

        ShortestPaths.SetDiagram(Me)
        ShortestPaths.SolveShortestPathsFromSource(SourceJctTag)

        Return ShortestPaths.GetShortestPathFromSourceToHighestElevationConnectedJct(SourceJctTag)

    End Function

#Region " Utility Member functions "

    Friend Function GetPipeNumberFromStartAndEndNodes(StartNode As Integer, EndNode As Integer) As Integer
        'Return the pipe (if any) that has a StartNode and EndNode that match the passed values (if any).  
        'If more than one pipe matches the StartNode/EndNode values, return the shortest pipe.
        'Return -1 if no path is found
        Dim Pipes As New Generic.List(Of Integer)
        Dim P As Integer
        Dim ShortestP As KeyValuePair(Of Integer, Single)
        Dim PCount As Integer

        For Each pipe In Me.Pipes
            If pipe.NodePairRefersToThisPipe(StartNode, EndNode) Then
                Pipes.Add(pipe.Number)
            End If
        Next pipe

        If Pipes.Count > 1 Then
            ShortestP = New KeyValuePair(Of Integer, Single)(0, Single.MaxValue)
            For Each P In Pipes
                PCount = PipeIndexFromTag(P)
                If PCount > 0 Then
                    If ShortestP.Value > PipeObj(PCount).LengthTotalFeet Then
                        ShortestP = New KeyValuePair(Of Integer, Single)(P, PipeObj(PCount).LengthTotalFeet)
                    End If
                End If
            Next P
            If ShortestP.Key > 0 Then
                Return ShortestP.Key
            Else
                Return -1
            End If
        ElseIf Pipes.Count = 1 Then
            Return Pipes(0)
        Else
            Return -1
        End If

    End Function

    Friend Function GetHighestElevationJctTag(Optional JctSubset As Generic.List(Of DiagramJunction) = Nothing) As Integer
        'Return the Junction Tag (if any) that has the highest elevation (if more than one, return the first one encountered by index.)
        Dim Elevation As Single = Single.MinValue
        Dim Tag As Integer = -1

        For Each Jct In If(JctSubset Is Nothing, Junctions, JctSubset)
            If Jct.Elevation > Elevation Then
                Elevation = Jct.Elevation
                Tag = Jct.Number
            End If
        Next Jct

        Return Tag
    End Function

    Friend Sub SelectShortestPathPipesFromSourceToDest(SourceJctTag As Integer, DestinationJctTag As Integer, Optional ExcludeClosedPipes As Boolean = False)
        'Select the shortest path from the source to the destination node
        Dim ShortestPathPipes As Generic.List(Of Integer)

        'Clear all selections
        SelectedObjs.ClearAllSelections()
        FORMWorkspace.DiagramWS.Selection.Clear()

        ShortestPathPipes = GetShortestPathFromSourceToDestination(SourceJctTag, DestinationJctTag, ExcludeClosedPipes)

        Call SelectPipes(ShortestPathPipes)
        Call SelectJunctions(ShortestPathPipes)

    End Sub

    Friend Sub SelectShortestPathFromSourceToHighestElevConnectedJct(SourceJctTag As Integer, Optional ExcludeClosedPipes As Boolean = False)
        'Select the shortest path from the source to the destination node
        Dim ShortestPathPipes As Generic.List(Of Integer)

        'Clear all selections
        SelectedObjs.ClearAllSelections()
        FORMWorkspace.DiagramWS.Selection.Clear()

        ShortestPathPipes = GetShortestPathFromSourceToHighestElevConnectedJct(SourceJctTag, ExcludeClosedPipes)

        Call SelectPipes(ShortestPathPipes)
        Call SelectJunctions(ShortestPathPipes)

    End Sub

    Private Sub SelectPipes(ShortestPathPipes As Generic.List(Of Integer))
        'Select the shortest path from the source to the destination node
        Dim PipeNum As Integer
        Dim PipeTag As Integer

        'Now select the pipes in the diagram
        For Each PipeTag In ShortestPathPipes
            PipeNum = PipeIndexFromTag(PipeTag)

            SelectedObjs.AddSelectedPipe(PipeNum)
            PipeObj(PipeNum).Selected = True
            Call ShowPipeHandles(PipeNum)
            FORMWorkspace.DiagramWS.Selection.Add(PipeObj(PipeNum).GoPipe)
        Next PipeTag
        FORMWorkspace.DiagramWS.Refresh()

    End Sub

    Private Sub SelectJunctions(ShortestPathPipes As Generic.List(Of Integer))
        'Select the shortest path from the source to the destination node
        Dim PipeIndex As Integer
        Dim PipeTag As Integer
        Dim JctIndex As Integer

        'Now select the Junctions in the diagram
        For Each PipeTag In ShortestPathPipes
            PipeIndex = PipeIndexFromTag(PipeTag)

            If PipeObj(PipeIndex).UpstreamJctIndex > 0 Then
                JctIndex = PipeObj(PipeIndex).UpstreamJctIndex
                SelectedObjs.AddSelectedJct(JctIndex)
                JctObj(JctIndex).Selected = True
                FORMWorkspace.DiagramWS.Selection.Add(JctObj(JctIndex).GoJunction)
            End If

            If PipeObj(PipeIndex).DownstreamJctIndex > 0 Then
                JctIndex = PipeObj(PipeIndex).DownstreamJctIndex
                SelectedObjs.AddSelectedJct(JctIndex)
                JctObj(JctIndex).Selected = True
                FORMWorkspace.DiagramWS.Selection.Add(JctObj(JctIndex).GoJunction)
            End If

        Next PipeTag
        FORMWorkspace.DiagramWS.Refresh()

    End Sub

#End Region

#Region " Class Pipe "

    Friend Class DiagramPipe
        Friend Number As Integer
        Friend Length As Single
        Friend StartNode As Integer
        Friend EndNode As Integer

        Friend Sub New(NumberIn As Integer, LengthIn As Single, StartNodeIn As Integer, EndNodeIn As Integer)
            Number = NumberIn
            Length = LengthIn
            StartNode = StartNodeIn
            EndNode = EndNodeIn
        End Sub

        Friend Function NodePairRefersToThisPipe(StartNodeIn As Integer, EndNodeIn As Integer)
            Return (StartNode = StartNodeIn And EndNode = EndNodeIn)
        End Function

    End Class

#End Region

#Region " Class Junction "

    Friend Class DiagramJunction
        Friend Number As Integer
        Friend Elevation As Single
        Friend Visited As Boolean = False

        Friend Sub New(ByVal NumberIn As Integer, ByVal ElevationIn As Single)

            Number = NumberIn
            Elevation = ElevationIn

        End Sub

    End Class

#End Region

End Class

Friend Class ShortestPath

#Region " Dijkstra's shortest path Class "

    'Dijkstra '     For each junction not visited,
    '                  distance(junction) = infinity
    '                  prior(junction) = -1  'I use the convention of -1 = UNDEFINED
    '              For the source junction
    '                  distance(junction) = 0
    '                  junctions = list of all the junctions
    '              While junctions list is nonempty
    '                  next = element of junctions with the smallest value of distance recorded
    '                  remove next from the junctions list

    '                  For each outstanding node pipe into (end node) where start node is 'next'
    '                      If distance(next) + pipe(length) < distance(end node)
    '                          distance(end node) = distance(next) + pipe(length)
    '                          prior(end node) = next
    '              REM The branch with the shortest path has been identified

    Private ShortestPathsFrom As New Generic.Dictionary(Of Integer, Generic.Dictionary(Of Integer, Tuple(Of Single, Integer)))
    Private Diagram As DirectedDiagram
    Friend Sub New(DiagramIn As DirectedDiagram)
        Diagram = DiagramIn
    End Sub

    Friend Sub SetDiagram(DiagramIn As DirectedDiagram)
        Diagram = DiagramIn
        ShortestPathsFrom = New Generic.Dictionary(Of Integer, Generic.Dictionary(Of Integer, Tuple(Of Single, Integer)))
    End Sub

    Friend Function ShortestPathsCalculatedForSource(SourceJctTag As Integer) As Boolean
        Return ShortestPathsFrom.ContainsKey(SourceJctTag)
    End Function

    Friend Sub SolveShortestPathsFromSource(SourceJunctionTag As Integer)
        Dim UnvisitedJunctions As New Generic.List(Of Integer)
        Dim ReadJct As Integer
        Dim Results As New Generic.Dictionary(Of Integer, Tuple(Of Single, Integer))
        Dim ShortestPathJctTag As Integer
        Dim ShortestPathLength As Single
        Dim CurJct As DirectedDiagram.DiagramJunction

        For Each CurJct In Diagram.Junctions
            If CurJct.Number = SourceJunctionTag Then
                Results.Add(CurJct.Number, Tuple.Create(Of Single, Integer)(CSingle(0), -1))
                UnvisitedJunctions.Add(CurJct.Number)
            Else
                Results.Add(CurJct.Number, Tuple.Create(Of Single, Integer)(Single.PositiveInfinity, -1))
                UnvisitedJunctions.Add(CurJct.Number)
            End If
        Next

        ReadJct = SourceJunctionTag
        Dim pd As DirectedDiagram.DiagramPipe, Jct As Integer

        While ReadJct <> -1
            For Each pd In Diagram.Pipes
                If pd.StartNode = ReadJct And UnvisitedJunctions.Contains(pd.EndNode) Then
                    If pd.Length + Results(pd.StartNode).Item1 < Results(pd.EndNode).Item1 Then Results(pd.EndNode) = Tuple.Create(Of Single, Integer)(pd.Length + Results(pd.StartNode).Item1, ReadJct)
                End If
            Next
            UnvisitedJunctions.Remove(ReadJct)

            ShortestPathLength = Single.PositiveInfinity
            ShortestPathJctTag = -1
            For Each Jct In UnvisitedJunctions
                If Results(Jct).Item1 < ShortestPathLength Then
                    ShortestPathLength = Results(Jct).Item1
                    ShortestPathJctTag = Jct
                End If
            Next

            ReadJct = ShortestPathJctTag

        End While

        If ShortestPathsFrom.ContainsKey(SourceJunctionTag) Then ShortestPathsFrom.Remove(SourceJunctionTag)
        ShortestPathsFrom.Add(SourceJunctionTag, Results)

    End Sub

    Friend Function GetShortestPathFromSourceToDestination(SourceJctTag As Integer, DestinationJctTag As Integer) As Generic.List(Of Integer)

        Dim ShortestPathPipes As New Generic.List(Of Integer)

        If ShortestPathsFrom(SourceJctTag)(DestinationJctTag).Item1 <> Single.PositiveInfinity And SourceJctTag <> DestinationJctTag Then
            'Recurse the pipes until the source junction is reached
            ShortestPathPipes = GetShortestPathFromSourceToDestination(SourceJctTag, ShortestPathsFrom(SourceJctTag)(DestinationJctTag).Item2)
            ShortestPathPipes.Add(Diagram.GetPipeNumberFromStartAndEndNodes(ShortestPathsFrom(SourceJctTag)(DestinationJctTag).Item2, DestinationJctTag))

        End If

        Return ShortestPathPipes

    End Function

    Friend Function GetShortestPathFromSourceToHighestElevationConnectedJct(SourceJctTag As Integer) As Generic.List(Of Integer)
        'Returns the shortest path from SourceJctTag to the highest-elevation junction.
        'for some reason, the highest elevation node as defined in the diagram may not be connected electrically to the Source via
        'only pipes that are in the current pipe-pump connection network.  This might happen because trixy issues may prevent the pipes
        'from getting connected.  In this case, we keep trying lower and lower elevation junctions as EndNodes until we get a successful path.

        Dim DestinationJctTag As Integer = Diagram.GetHighestElevationJctTag()
        Dim ShortestPathPipes As Generic.List(Of Integer)

        'Select the shortest path from the source to the destination node
        ShortestPathPipes = GetShortestPathFromSourceToDestination(SourceJctTag, DestinationJctTag)

        If ShortestPathPipes.Count = 0 Then
            'This means that the highest elevation junction is NOT connected to the source and Dijkstra returns null if destination is not reachable. Try again, etc.
            Dim TempList As New Generic.List(Of DirectedDiagram.DiagramJunction)
            For Each Jct In Diagram.Junctions
                If Jct.Number <> DestinationJctTag Then TempList.Add(Jct)
            Next

            While TempList.Count <> 0
                DestinationJctTag = Diagram.GetHighestElevationJctTag(TempList)

                ShortestPathPipes = GetShortestPathFromSourceToDestination(SourceJctTag, DestinationJctTag)

                If ShortestPathPipes.Count = 0 Then
                    Dim HighestJct As DirectedDiagram.DiagramJunction = Nothing
                    For Each Jct In Diagram.Junctions
                        If Jct.Number = DestinationJctTag Then
                            HighestJct = Jct
                            Exit For
                        End If
                    Next

                    TempList.Remove(HighestJct)
                Else
                    Exit While
                End If

            End While
        End If

        Return ShortestPathPipes
    End Function

#End Region

End Class
