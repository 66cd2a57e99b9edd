Friend Class cFlowPath
    Friend Selected As Boolean ' -- used by flow set tree
    Friend GroupName As String ' -- used by flow set tree

    ''' <summary>
    ''' Each entry pairs a pipe tag (Item1) with the index that PipeIndexFromTag returned for it
    ''' when AddPipe ran (Item2). List order is path order, which ReverseObjects flips.
    ''' </summary>
    Private Pipes As List(Of Tuple(Of Integer, Integer))
    ''' <summary>
    ''' Junctions use the same tag/index pairing, with the index resolved through JctIndexFromTag in
    ''' AddJct.
    ''' </summary>
    Private Junctions As List(Of Tuple(Of Integer, Integer))

    ''' <summary>
    ''' AddPipe adds to this running total. Only construction and Clear reset it, so ReverseObjects
    ''' leaves it unchanged.
    ''' </summary>
    Private mvarPathLengthFeet As Single
    Friend FlowPathLengthFeetOffSet As Single ' -- used to back up to the first junction 
    Private mvarPipeTagCommon As Integer
    Private mvarPipeIndexCommon As Integer

    ''' <summary>
    ''' This must run after New has created both lists, because it calls Clear on them. It leaves
    ''' FlowPathLengthFeetOffSet and GroupName as they are.
    ''' </summary>
    Private Sub Class_Initialize_Renamed()
        Pipes.Clear()
        Junctions.Clear()
        mvarPipeTagCommon = 0
        mvarPipeIndexCommon = 0
        mvarPathLengthFeet = 0
        Selected = False
    End Sub
    Friend Sub New()
        Pipes = New List(Of Tuple(Of Integer, Integer))
        Junctions = New List(Of Tuple(Of Integer, Integer))
        Call Class_Initialize_Renamed()
    End Sub
    Friend ReadOnly Property NumPipes() As Integer
        Get
            Dim N As Integer = Pipes.Count
            NumPipes = N
        End Get
    End Property
    ''' <summary>
    ''' Positions are 1-based. Any index outside 1..NumPipes gives 0 rather than throwing, and so
    ''' does every index on an empty path. For example, with three pipes PipeTag(3) reads list item
    ''' 2, while PipeTag(4) returns 0.
    ''' </summary>
    Default Friend ReadOnly Property PipeTag(Index As Integer) As Integer
        Get

            If Index >= 1 And Index <= NumPipes Then
                PipeTag = Pipes.Item(Index - 1).Item1
            Else
                PipeTag = 0
            End If
        End Get
    End Property
    Friend ReadOnly Property PipeIndex(Index As Integer) As Integer
        Get
            If Index >= 1 And Index <= NumPipes Then
                PipeIndex = Pipes.Item(Index - 1).Item2
            Else
                PipeIndex = 0
            End If
        End Get
    End Property
    ''' <summary>
    ''' Guards on NumPipes so an empty path yields 0. This matches what PipeTag itself would return.
    ''' </summary>
    Friend ReadOnly Property PipeTagFirst() As Integer
        Get
            If NumPipes >= 1 Then
                PipeTagFirst = Me.PipeTag(1)
            Else
                PipeTagFirst = 0
            End If
        End Get
    End Property
    Friend ReadOnly Property PipeIndexFirst() As Integer
        Get
            If NumPipes >= 1 Then
                PipeIndexFirst = Me.PipeIndex(1)
            Else
                PipeIndexFirst = 0
            End If
        End Get
    End Property
    ''' <summary>
    ''' The last pipe is read at position NumPipes, because the accessors are 1-based.
    ''' </summary>
    Friend ReadOnly Property PipeTagLast() As Integer
        Get
            If NumPipes >= 1 Then
                PipeTagLast = Me.PipeTag(NumPipes)
            Else
                PipeTagLast = 0
            End If
        End Get
    End Property
    Friend ReadOnly Property PipeIndexLast() As Integer
        Get
            If NumPipes >= 1 Then
                PipeIndexLast = PipeIndex(NumPipes)
            Else
                PipeIndexLast = 0
            End If
        End Get
    End Property
    ''' <summary>
    ''' The index is resolved once here and stored with the tag. Length is added only when that
    ''' index is positive, so a pipe whose index is 0 still takes a place in the list but adds no
    ''' feet.
    ''' </summary>
    Friend Sub AddPipe(ByRef PipeTag As Integer)
        Dim lPipeIndex As Integer
        lPipeIndex = PipeIndexFromTag(PipeTag)
        Pipes.Add(Tuple.Create(PipeTag, lPipeIndex))

        If lPipeIndex > 0 Then
            With PipeObj(lPipeIndex)
                mvarPathLengthFeet = mvarPathLengthFeet + .LengthTotalFeet
            End With
        End If
    End Sub
    Friend ReadOnly Property NumJcts() As Integer

        Get
            Dim N As Integer

            N = Junctions.Count
            NumJcts = N
        End Get
    End Property
    ''' <summary>
    ''' This follows the same 1-based rule as PipeTag: it returns 0 outside 1..NumJcts.
    ''' </summary>
    Friend ReadOnly Property JctTag(Index As Integer) As Integer

        Get
            If Index >= 1 And Index <= NumJcts Then
                JctTag = Junctions.Item(Index - 1).Item1
            Else
                JctTag = 0
            End If
        End Get
    End Property
    Friend ReadOnly Property JctIndex(Index As Integer) As Integer

        Get
            If Index >= 1 And Index <= NumJcts Then
                JctIndex = Junctions.Item(Index - 1).Item2
            Else
                JctIndex = 0
            End If
        End Get
    End Property

    ''' <summary>
    ''' Unlike AddPipe, this adds nothing to the path length.
    ''' </summary>
    Friend Sub AddJct(ByRef JctTag As Integer)
        Dim JctIndex As Integer

        JctIndex = JctIndexFromTag(JctTag)
        Junctions.Add(Tuple.Create(JctTag, JctIndex))
    End Sub
    ''' <summary>
    ''' This also zeroes FlowPathLengthFeetOffSet, but Selected and GroupName keep their values.
    ''' </summary>
    Friend Sub Clear()
        Pipes.Clear()
        Junctions.Clear()
        mvarPathLengthFeet = 0
        FlowPathLengthFeetOffSet = 0
        mvarPipeTagCommon = 0
        mvarPipeIndexCommon = 0
    End Sub

    Friend ReadOnly Property PathLengthFeet() As Single
        Get
            PathLengthFeet = mvarPathLengthFeet
        End Get
    End Property
    ''' <summary>
    ''' Setting the tag recomputes the stored index, so PipeIndexCommon always matches the last tag
    ''' assigned. The index has no setter of its own.
    ''' </summary>
    Friend Property PipeTagCommon() As Integer
        Get
            PipeTagCommon = mvarPipeTagCommon
        End Get
        Set(Value As Integer)
            mvarPipeTagCommon = Value
            mvarPipeIndexCommon = PipeIndexFromTag(mvarPipeTagCommon)
        End Set
    End Property
    Friend ReadOnly Property PipeIndexCommon() As Integer
        Get
            PipeIndexCommon = mvarPipeIndexCommon
        End Get
    End Property
    Friend Sub ReverseObjects()

        Dim I, J As Integer
        Dim tmparrpipes As List(Of Tuple(Of Integer, Integer))
        ' With no pipes, this returns before the junctions are touched, so in that case the
        ' junctions keep their order.
        If NumPipes = 0 Then
            Exit Sub
        End If
        tmparrpipes = New List(Of Tuple(Of Integer, Integer))
        For I = 0 To NumPipes - 1
            tmparrpipes.Add(Tuple.Create(Pipes.Item(I).Item1, Pipes.Item(I).Item2))
        Next
        J = NumPipes - 1
        For I = 0 To NumPipes - 1
            Pipes(J) = Tuple.Create(tmparrpipes.Item(I).Item1, tmparrpipes.Item(I).Item2)
            J = J - 1
        Next
        ' The same temporary list is emptied and reused for the junction copy.
        tmparrpipes.Clear()
        For I = 0 To NumJcts - 1
            tmparrpipes.Add(Tuple.Create(Junctions.Item(I).Item1, Junctions.Item(I).Item2))
        Next
        J = NumJcts - 1
        For I = 0 To NumJcts - 1
            Junctions(J) = Tuple.Create(tmparrpipes.Item(I).Item1, tmparrpipes.Item(I).Item2)
            J = J - 1
        Next

    End Sub
End Class
