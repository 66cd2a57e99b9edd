''' <summary>
''' Keeps the current selection of pipes, junctions and annotations as lists of indices into the
''' global object tables, and records where each selected object was and where it ends up so that a
''' move can be undone. Every add, remove or clear on a selection list is mirrored in the private
''' ObjMovementsClass instance, which takes a position snapshot when an object is added. The usual
''' order is: select objects, call FinishSelection so that pipes attached to selected junctions are
''' also recorded, let the user drag, then call SelectionMoved. SelectionMoved fills in the end
''' positions, pushes one undo action per object and re-snapshots the current positions as the start
''' of the next drag. Vertex drags, annotation resizes and label drags each use their own Begin/End
''' pair, and each End finalizes its own undo set.
''' </summary>
Class SelectedObjsCls
    Private SelectedPipeIndices As New List(Of Integer)             'Pipes in COMPDATA that are selected
    Private SelectedJctIndices As New List(Of Integer)              'Junctions in COMPDATA that are selected
    Private SelectedAnnotationIndices As New List(Of Integer)       'Annotations in COMPDATA that are selected
    Friend Pasting As Boolean = False
    ''' <summary>
    ''' Single movement recorder for this selection. SelectionMoved looks up a record for every
    ''' selected index, so each index in the selection lists must have been added through the Add
    ''' methods, which also create its record; an index with no record raises KeyNotFoundException
    ''' there.
    ''' </summary>
    Private ObjectMovements As New ObjMovementsClass

#Region "Selected Pipes"
    Friend Function GetSelectedPipe(iList As Integer) As Integer

        ' Takes a 1-based list position. For example, with three pipes selected,
        ' GetSelectedPipe(1) returns the first stored pipe index, while 0 or 4 returns -1.
        If iList >= 1 And iList <= NumSelectedPipes() Then
            GetSelectedPipe = SelectedPipeIndices(iList - 1)
        Else
            GetSelectedPipe = -1
        End If

    End Function

    ''' <summary>
    ''' Overwrites the index at a 1-based list position and does nothing if the position is out of
    ''' range. It checks for no duplicate and leaves movement records untouched, so the new index
    ''' keeps no position snapshot.
    ''' </summary>
    Friend Sub SetSelectedPipe(iList As Integer, iPipe As Integer)
        If iList >= 1 And iList <= NumSelectedPipes() Then
            SelectedPipeIndices(iList - 1) = iPipe
        End If
    End Sub

    Friend Function NumSelectedPipes() As Integer
        NumSelectedPipes = SelectedPipeIndices.Count
    End Function

    Friend Function ContainsPipe(iPipe As Integer) As Boolean
        Return SelectedPipeIndices.Contains(iPipe)
    End Function

    Friend Sub AddSelectedPipe(iPipe As Integer)

        ' Pipe indices start at 1, so 0 and negative values are ignored without creating a
        ' selection entry or a record.
        If iPipe < 1 Then Exit Sub

        If Not SelectedPipeIndices.Contains(iPipe) Then SelectedPipeIndices.Add(iPipe)

        ' Runs even when the pipe is already selected. AddPipeMovementRecord ignores a key it
        ' already holds, so selecting a pipe again keeps the points captured the first time.
        ObjectMovements.AddPipeMovementRecord(iPipe)

    End Sub

    ''' <summary>
    ''' Drops both the list entry and the snapshot. Selecting the pipe again later therefore
    ''' captures fresh points.
    ''' </summary>
    Friend Sub RemoveSelectedPipe(iPipe As Integer)

        If SelectedPipeIndices.Contains(iPipe) Then SelectedPipeIndices.Remove(iPipe)

        ObjectMovements.RemovePipeMovementRecord(iPipe)

    End Sub

    Friend Sub ClearSelectedPipes()
        SelectedPipeIndices.Clear()
        ObjectMovements.ClearPipeMovementRecords()
    End Sub

    ''' <summary>
    ''' Returns the live internal list rather than a copy. Adding to it directly skips the movement
    ''' record that SelectionMoved will look up.
    ''' </summary>
    Friend ReadOnly Property GetSelectedPipes() As List(Of Integer)
        Get
            Return SelectedPipeIndices
        End Get
    End Property

    ''' <summary>
    ''' Translates each selected index into that pipe's Number, in selection order, building a new
    ''' list on every read.
    ''' </summary>
    Friend ReadOnly Property GetSelectedPipeTags() As List(Of Integer)
        Get
            Dim iPipe As Integer
            Dim PipeTags As New List(Of Integer)

            For Each iPipe In SelectedPipeIndices
                PipeTags.Add(GlobalMod.PipeObj(iPipe).Number)
            Next

            Return PipeTags
        End Get
    End Property

    ''' <summary>
    ''' Only reorders the indices; movement records are keyed by index, so they are unaffected.
    ''' </summary>
    Friend Sub SortSelectedPipes()
        SelectedPipeIndices.Sort()
    End Sub

    ''' <summary>
    ''' Snapshots the points of the selected pipes into a store kept apart from the whole-selection
    ''' records, so a vertex drag does not disturb them. PipeVertexEndMove must follow.
    ''' </summary>
    Friend Sub PipeVertexBeginMove()
        ObjectMovements.PipeVertexBeginMove(SelectedPipeIndices)
    End Sub

    Friend Sub PipeVertexEndMove()
        ObjectMovements.PipeVertexEndMove(SelectedPipeIndices)
    End Sub

    Friend Sub PipeBeginMove(iPipe As Integer)
        'This resets the original set of movement points for a given pipe just before the pipe is about to be moved.
        'This use case occurs when dragging a pipe, either pipe end or within body and while dragging, we change the 
        'position of the pipe, then deselect it, then select it again, and continue to drag it to final endpoint.
        ObjectMovements.PipeBeginMove(iPipe)
    End Sub

#End Region

#Region "Selected Junctions"
    ''' <summary>
    ''' Same 1-based lookup as GetSelectedJct's pipe counterpart: out-of-range positions return -1.
    ''' </summary>
    Friend Function GetSelectedJct(iList As Integer) As Integer

        If iList >= 1 And iList <= NumSelectedJcts() Then
            GetSelectedJct = SelectedJctIndices(iList - 1)
        Else
            GetSelectedJct = -1
        End If

    End Function

    ''' <summary>
    ''' Replaces the junction index at a list position without creating or moving any movement
    ''' record.
    ''' </summary>
    Friend Sub SetSelectedJct(iList As Integer, iJct As Integer)
        If iList >= 1 And iList <= NumSelectedJcts() Then
            SelectedJctIndices(iList - 1) = iJct
        End If
    End Sub

    Friend Function NumSelectedJcts() As Integer
        NumSelectedJcts = SelectedJctIndices.Count
    End Function

    Friend Function ContainsJct(iJct As Integer) As Boolean
        Return SelectedJctIndices.Contains(iJct)
    End Function

    Friend Sub AddSelectedJct(iJct As Integer)

        ' Junction indices start at 1; lower values are ignored.
        If iJct < 1 Then Exit Sub

        If Not SelectedJctIndices.Contains(iJct) Then SelectedJctIndices.Add(iJct)

        ' An existing record is kept, so the stored start location stays the one captured at first
        ' selection.
        ObjectMovements.AddJctMovementRecord(iJct)

    End Sub

    Friend Sub RemoveSelectedJct(iJct As Integer)

        If SelectedJctIndices.Contains(iJct) Then SelectedJctIndices.Remove(iJct)

        ObjectMovements.RemoveJctMovementRecord(iJct)

    End Sub

    Friend Sub ClearSelectedJcts()
        SelectedJctIndices.Clear()
        ObjectMovements.ClearJctMovementRecords()
    End Sub

    ''' <summary>
    ''' Live list, not a copy; changes made through it bypass the movement records.
    ''' </summary>
    Friend ReadOnly Property GetSelectedJcts() As List(Of Integer)
        Get
            Return SelectedJctIndices
        End Get
    End Property

    ''' <summary>
    ''' Maps each selected junction index to its Number, in selection order.
    ''' </summary>
    Friend ReadOnly Property GetSelectedJctTags() As List(Of Integer)
        Get

            Dim iJct As Integer
            Dim JctTags As New List(Of Integer)

            For Each iJct In SelectedJctIndices
                JctTags.Add(GlobalMod.JctObj(iJct).Number)
            Next

            Return JctTags
        End Get
    End Property

    Friend Sub SortSelectedJcts()
        SelectedJctIndices.Sort()
    End Sub

    ''' <summary>
    ''' Re-captures the start location of one selected junction. It has no effect if the junction
    ''' has no record.
    ''' </summary>
    Friend Sub JctBeginMove(iJct As Integer)
        ObjectMovements.JctBeginMove(iJct)
    End Sub
#End Region

#Region "Selected Annotations"
    Friend Function GetSelectedAnnotation(iList As Integer) As Integer

        If iList >= 1 And iList <= NumSelectedAnnotations() Then
            GetSelectedAnnotation = SelectedAnnotationIndices(iList - 1)
        Else
            GetSelectedAnnotation = -1
        End If

    End Function

    Friend Sub SetSelectedAnnotation(iList As Integer, iAnnot As Integer)
        If iList >= 1 And iList <= NumSelectedAnnotations() Then
            SelectedAnnotationIndices(iList - 1) = iAnnot
        End If
    End Sub

    Friend Function NumSelectedAnnotations() As Integer
        NumSelectedAnnotations = SelectedAnnotationIndices.Count
    End Function

    Friend Function ContainsAnnotation(iAnnot As Integer) As Boolean
        Return SelectedAnnotationIndices.Contains(iAnnot)
    End Function

    ''' <summary>
    ''' Unlike pipes and junctions, there is no lower-bound check here; the index is passed as given
    ''' to COMPDATA.AnnotationMgr when the record is built.
    ''' </summary>
    Friend Sub AddSelectedAnnotation(iAnnot As Integer)
        If Not SelectedAnnotationIndices.Contains(iAnnot) Then SelectedAnnotationIndices.Add(iAnnot)

        ' An existing record is kept, so the original location and size survive a repeated
        ' selection.
        ObjectMovements.AddAnnotationMovementRecord(iAnnot)
    End Sub

    Friend Sub RemoveSelectedAnnotation(iAnnot As Integer)
        If SelectedAnnotationIndices.Contains(iAnnot) Then SelectedAnnotationIndices.Remove(iAnnot)

        ObjectMovements.RemoveAnnotationMovementRecord(iAnnot)
    End Sub

    Friend Sub ClearSelectedAnnotations()
        SelectedAnnotationIndices.Clear()
        ObjectMovements.ClearAnnotationMovementRecords()
    End Sub

    Friend ReadOnly Property GetSelectedAnnotations() As List(Of Integer)
        Get
            Return SelectedAnnotationIndices
        End Get
    End Property

    Friend Sub SortSelectedAnnotations()
        SelectedAnnotationIndices.Sort()
    End Sub

    Friend Sub AnnotationBeginMove(iAnnot As Integer)
        ObjectMovements.AnnotationBeginMove(iAnnot)
    End Sub

    ''' <summary>
    ''' Snapshots location and size for every selected annotation. AnnotationEndResize must run
    ''' before this is called again, because it is what empties the resize store that these Adds
    ''' fill.
    ''' </summary>
    Friend Sub AnnotationBeginResize()
        Dim iAnnot As Integer

        For Each iAnnot In SelectedAnnotationIndices
            ObjectMovements.AnnotationBeginResize(iAnnot)
        Next

    End Sub

    ''' <summary>
    ''' Captures the new location and size of each annotation snapshotted by AnnotationBeginResize,
    ''' pushes them as one resize undo set and empties the store.
    ''' </summary>
    Friend Sub AnnotationEndResize()
        ObjectMovements.AnnotationEndResize()
    End Sub

#End Region

#Region "All Selected Objects"
    ''' <summary>
    ''' Stores the label owner's type, tag and start location. EndLabelMovement reads this, so a
    ''' Begin must come first.
    ''' </summary>
    Friend Sub BeginLabelMovement(origObjType As UndoRedoMgr.actionObjTypeEnum, OrigTag As Integer, Location As PointF)

        ObjectMovements.BeginLabelMovement(origObjType, OrigTag, Location)

    End Sub

    Friend Sub EndLabelMovement(EndLocation As PointF)

        ObjectMovements.EndLabelMovement(EndLocation)

    End Sub

    ''' <summary>
    ''' Also drops the records of pipes attached to selected junctions, which the per-type clear
    ''' methods leave in place.
    ''' </summary>
    Friend Sub ClearAllSelections()

        Call SelectedPipeIndices.Clear()
        Call SelectedJctIndices.Clear()
        Call SelectedAnnotationIndices.Clear()
        ObjectMovements.ClearAllMovementRecords()

    End Sub

    ''' <summary>
    ''' Selects every pipe from 1 to MaxPipeIndex and every junction from 1 to MaxJctIndex. Each add
    ''' captures a position snapshot, so a later SelectionMoved can record a move of the whole
    ''' model.
    ''' </summary>
    Friend Function SelectAllObjects()

        For iPipe As Integer = 1 To GlobalMod.MaxPipeIndex
            Call AddSelectedPipe(iPipe)
        Next

        For iJct As Integer = 1 To GlobalMod.MaxJctIndex
            Call AddSelectedJct(iJct)
        Next

        If Not COMPDATA.AnnotationMgr Is Nothing Then
            ' this section code is used in case of movement of only annotations and store the original position
            ' when moved only annotations and not pressed save then it is causing problem when undo is pressed
            ' to read the original postion from the dictionary list.
            For iAnnot As Integer = 1 To COMPDATA.AnnotationMgr.NumAnnotations
                Call AddSelectedAnnotation(iAnnot)
            Next
        End If

    End Function

    Friend Function AnySelected() As Boolean
        Return SelectedPipeIndices.Count > 0 Or SelectedJctIndices.Count > 0 Or SelectedAnnotationIndices.Count > 0
    End Function

    Friend Function NumTotalSelected() As Integer
        Return SelectedPipeIndices.Count + SelectedJctIndices.Count + SelectedAnnotationIndices.Count
    End Function

    ''' <summary>
    ''' Finalize = False adds the actions without finalizing the undo set, letting the caller add
    ''' more actions to the same set before finalizing it itself.
    ''' </summary>
    Friend Sub SelectionMoved(Optional ActionSetType As UndoRedoMgr.ActionSetTypeEnum = UndoRedoMgr.ActionSetTypeEnum.actionSetWkspcMovement, Optional Finalize As Boolean = True)
        ObjectMovements.SelectionMoved(SelectedPipeIndices, SelectedJctIndices, SelectedAnnotationIndices, ActionSetType, Finalize)
    End Sub

    ''' <summary>
    ''' For each selected junction, walks its connected pipes by 1-based PipeIndex and records the
    ''' pipes that are not themselves selected. Their endpoints move with the junction, so their
    ''' points must be captured too. Call this after the selection is complete and before the drag.
    ''' </summary>
    Friend Sub FinishSelection()
        For Each iJct As Integer In SelectedJctIndices
            For iPipe As Integer = 1 To GlobalMod.JctObj(iJct).NumberOfPipes
                If Not SelectedPipeIndices.Contains(GlobalMod.JctObj(iJct).PipeIndex(iPipe)) Then
                    ObjectMovements.AddUnselectedPipeMovementRecord(GlobalMod.JctObj(iJct).PipeIndex(iPipe))
                End If
            Next
        Next

    End Sub

#End Region

    ''' <summary>
    ''' Holds before/after geometry for each moving object. In each tuple, Item1 is the start value
    ''' and Item2 the end value, which stays an empty PointF until the matching *Moved step fills it
    ''' in. Annotation tuples add the start size as Item3 and the end size as Item4.
    ''' </summary>
    Private Class ObjMovementsClass
        ''' <summary>
        ''' For each pipe index, holds one tuple per point of its Go stroke, in stroke order.
        ''' </summary>
        Private PipeMovements As New Dictionary(Of Integer, List(Of Tuple(Of PointF, PointF)))
        Private JctMovements As New Dictionary(Of Integer, Tuple(Of PointF, PointF))
        Private AnnotationMovements As New Dictionary(Of Integer, Tuple(Of PointF, PointF, SizeF, SizeF))
        ''' <summary>
        ''' Nested as ((object type, tag), (start location, end location)).
        ''' </summary>
        Private LabelMovement As Tuple(Of Tuple(Of UndoRedoMgr.actionObjTypeEnum, Integer), Tuple(Of PointF, PointF))

        ''' <summary>
        ''' Separate from PipeMovements so that dragging a single vertex records only the affected
        ''' pipes. The index list alongside keeps their order.
        ''' </summary>
        Private PipeVertexMovements As New Dictionary(Of Integer, List(Of Tuple(Of PointF, PointF)))
        Private PipeVertexMovementIndices As New List(Of Integer)

        ''' <summary>
        ''' Pipes connected to a selected junction but not selected themselves, filled in by
        ''' FinishSelection.
        ''' </summary>
        Private PipeAdjacentUnselectedMovements As New Dictionary(Of Integer, List(Of Tuple(Of PointF, PointF)))
        Private PipeAdjacentUnselectedIndices As New List(Of Integer)

        Private AnnotationResize As New Dictionary(Of Integer, Tuple(Of PointF, PointF, SizeF, SizeF))

        ''' <summary>
        ''' Overwritten on every SelectionMoved call and read only by AddSelectionsToUndoMgr.
        ''' </summary>
        Private FinalizeUndoSet As Boolean = True

#Region " Pipe Movement "
        ''' <summary>
        ''' Captures the stroke points as they are at selection time, which is the start of the
        ''' first drag.
        ''' </summary>
        Friend Sub AddPipeMovementRecord(iPipe As Integer)
            If Not PipeMovements.ContainsKey(iPipe) Then
                PipeMovements.Add(iPipe, GetAllBeforeMovementPipePoints(iPipe))
            End If
        End Sub

        Friend Sub RemovePipeMovementRecord(iPipe As Integer)
            If PipeMovements.ContainsKey(iPipe) Then
                PipeMovements.Remove(iPipe)
            End If
        End Sub

        Friend Sub ClearPipeMovementRecords()
            PipeMovements.Clear()
        End Sub

        Private Sub PipesMoved(SelectedPipeIndices As List(Of Integer))
            ' when unselected pipes move, this function is being called twice, once when move point record is added to undorecordmanager
            ' again at the time of undo/redo. However, in both the cases it is passing the collection of dictionary list.
            For Each iPipe As Integer In SelectedPipeIndices
                ' The after pass reads the stored before list at the same point positions as the
                ' current stroke. The stroke must therefore still have as many points as when it
                ' was snapshotted: three stored points against a four-point stroke would index
                ' past the stored list.
                PipeMovements(iPipe) = GetAllAfterMovementPipePoints(iPipe)
            Next

            For Each iPipe As Integer In PipeAdjacentUnselectedIndices
                PipeAdjacentUnselectedMovements(iPipe) = GetAllAfterMovementUnselectedPipePoints(iPipe)
            Next

        End Sub

        Private Sub ResetPipeMovements(SelectedPipeIndices As List(Of Integer))
            For Each iPipe As Integer In SelectedPipeIndices
                PipeBeginMove(iPipe)
            Next
        End Sub

        ''' <summary>
        ''' Refreshes the start points of a pipe that already has a record and never creates one.
        ''' This is what lets a pipe dragged, deselected and reselected start its next move from its
        ''' current shape.
        ''' </summary>
        Friend Sub PipeBeginMove(iPipe As Integer)
            If PipeMovements.ContainsKey(iPipe) Then
                PipeMovements(iPipe) = GetAllBeforeMovementPipePoints(iPipe)
            End If
        End Sub

        ''' <summary>
        ''' A positive iPipe overrides the list and records only that pipe. Otherwise every selected
        ''' pipe is recorded, and the one-item branch gives the same result as the loop. An empty
        ''' selection records nothing, and EndMove then pushes nothing.
        ''' </summary>
        Friend Sub PipeVertexBeginMove(SelectedPipeIndices As List(Of Integer), Optional iPipe As Integer = 0)
            PipeVertexMovements.Clear()
            PipeVertexMovementIndices.Clear()

            If iPipe > 0 Then
                PipeVertexMovements.Add(iPipe, GetAllBeforeMovementPipePoints(iPipe))
                PipeVertexMovementIndices.Add(iPipe)
            Else
                If SelectedPipeIndices.Count = 1 Then
                    PipeVertexMovements.Add(SelectedPipeIndices(0), GetAllBeforeMovementPipePoints(SelectedPipeIndices(0)))
                    PipeVertexMovementIndices.Add(SelectedPipeIndices(0))
                Else
                    For Each index As Integer In SelectedPipeIndices
                        PipeVertexMovements.Add(index, GetAllBeforeMovementPipePoints(index))
                        PipeVertexMovementIndices.Add(index)
                    Next
                End If
            End If


        End Sub

        Private Sub ResetVerticesForNextMove()
            Dim loTempPipeIndices As List(Of Integer) = PipeVertexMovementIndices

            PipeVertexMovements.Clear()
            PipeVertexMovementIndices.Clear()

            For Each index As Integer In loTempPipeIndices
                PipeVertexMovements.Add(index, GetAllBeforeMovementPipePoints(index))
                PipeVertexMovementIndices.Add(index)
            Next
        End Sub

        ''' <summary>
        ''' After points use the vertex store's before points (VertexMovement = True). Actions come
        ''' from the indices recorded at begin time. The store is emptied at the end, so each vertex
        ''' drag needs its own Begin.
        ''' </summary>
        Friend Sub PipeVertexEndMove(SelectedPipeIndices As List(Of Integer))

            For Each iPipe As Integer In PipeVertexMovementIndices
                ' Skips placeholder index 0, which has no pipe object.
                If iPipe > 0 Then
                    PipeVertexMovements(iPipe) = GetAllAfterMovementPipePoints(iPipe, True)
                End If
            Next

            AddPipeVertexMovementsToUndoMgr(SelectedPipeIndices)

            PipeVertexMovements.Clear()
            PipeVertexMovementIndices.Clear()
        End Sub

        Private Sub AddPipeVertexMovementsToUndoMgr(SelectedPipeIndices As List(Of Integer))
            For Each iPipe As Integer In PipeVertexMovementIndices
                ' Pipes are identified to the undo manager by their Number, not by their table
                ' index.
                GlobalMod.UndoRedoManager.AddAction_PipeMovement(GlobalMod.PipeObj(iPipe).Number, PipeVertexMovements(iPipe), UndoRedoMgr.ActionSetTypeEnum.actionSetWkspcMovement)
            Next
            GlobalMod.UndoRedoManager.FinalizeUndoSet(False)

            ResetVerticesForNextMove()
        End Sub

        ''' <summary>
        ''' Adjacent unselected pipes are pushed with the same action set type as the selected ones,
        ''' so both end up in the same undo set before AddSelectionsToUndoMgr decides whether to
        ''' finalize.
        ''' </summary>
        Private Sub AddPipeMovementsToUndoMgr(SelectedPipeIndices As List(Of Integer), Optional ActionSetType As UndoRedoMgr.ActionSetTypeEnum = UndoRedoMgr.ActionSetTypeEnum.actionSetWkspcMovement)

            For Each iPipe As Integer In SelectedPipeIndices
                GlobalMod.UndoRedoManager.AddAction_PipeMovement(GlobalMod.PipeObj(iPipe).Number, PipeMovements(iPipe), ActionSetType)
            Next

            For Each iPipe As Integer In PipeAdjacentUnselectedIndices
                GlobalMod.UndoRedoManager.AddAction_PipeMovement(GlobalMod.PipeObj(iPipe).Number, PipeAdjacentUnselectedMovements(iPipe), ActionSetType)
            Next
        End Sub

        Public Sub AddUnselectedPipeMovementRecord(iPipe As Integer)
            ' Index 0 and below come from junction pipe slots with no pipe and are skipped.
            If iPipe <= 0 Then
                Exit Sub
            End If

            ' The dictionary and the index list are added to together. Since the dictionary check
            ' filters duplicates, the list stays free of repeated indices when several selected
            ' junctions share a pipe.
            If Not PipeAdjacentUnselectedMovements.ContainsKey(iPipe) Then
                PipeAdjacentUnselectedMovements.Add(iPipe, GetAllBeforeMovementPipePoints(iPipe))
                PipeAdjacentUnselectedIndices.Add(iPipe)
            End If
        End Sub

        Friend Sub RemoveUnselectedPipeMovementRecord(iPipe As Integer)
            If PipeAdjacentUnselectedMovements.ContainsKey(iPipe) Then
                PipeAdjacentUnselectedMovements.Remove(iPipe)
            End If

            If PipeAdjacentUnselectedIndices.Contains(iPipe) Then
                PipeAdjacentUnselectedIndices.Remove(iPipe)
            End If
        End Sub

        Friend Sub ClearUnselectedPipeMovementRecords()
            PipeAdjacentUnselectedMovements.Clear()
            PipeAdjacentUnselectedIndices.Clear()
        End Sub

        ''' <summary>
        ''' Pairs each adjacent pipe's stored start points with its current stroke points.
        ''' </summary>
        Private Sub UnselectedPipesMoved()
            For Each iPipe As Integer In PipeAdjacentUnselectedIndices
                PipeAdjacentUnselectedMovements(iPipe) = GetAllAfterMovementUnselectedPipePoints(iPipe)
            Next
        End Sub

        Private Sub ResetUnselectedPipeMovements()
            For Each iPipe As Integer In PipeAdjacentUnselectedIndices
                UnselectedPipeBeginMove(iPipe)
            Next
        End Sub

        ''' <summary>
        ''' Only refreshes an existing entry; pipes that FinishSelection did not record get no
        ''' entry.
        ''' </summary>
        Private Sub UnselectedPipeBeginMove(iPipe As Integer)
            If PipeAdjacentUnselectedMovements.ContainsKey(iPipe) Then
                PipeAdjacentUnselectedMovements(iPipe) = GetAllBeforeMovementPipePoints(iPipe)
            End If
        End Sub
#End Region
        ''' <summary>
        ''' Reads every point of the pipe's RealLink after casting it to GoStroke; the cast raises
        ''' InvalidCastException if the link is some other type. Item2 of each tuple is left as an
        ''' empty PointF.
        ''' </summary>
        Private Function GetAllBeforeMovementPipePoints(iPipe As Integer) As List(Of Tuple(Of PointF, PointF))
            Dim BeforeMovementPoints As New List(Of Tuple(Of PointF, PointF))

            With GlobalMod.PipeObj(iPipe).GoPipe

                For iPoint As Integer = 0 To CType(.RealLink, Northwoods.Go.GoStroke).PointsCount - 1
                    BeforeMovementPoints.Add(Tuple.Create(Of PointF, PointF)(CType(.RealLink, Northwoods.Go.GoStroke).GetPoint(iPoint), Nothing))
                Next

            End With

            Return BeforeMovementPoints

        End Function

        ''' <summary>
        ''' Example: snapshot [(10,10),(50,10)] with the pipe dragged by (5,0) gives
        ''' [((10,10),(15,10)),((50,10),(55,10))]. VertexMovement picks whether the start points
        ''' come from the vertex store or from the selection store.
        ''' </summary>
        Private Function GetAllAfterMovementPipePoints(iPipe As Integer, Optional VertexMovement As Boolean = False) As List(Of Tuple(Of PointF, PointF))
            Dim AfterMovementPoints As New List(Of Tuple(Of PointF, PointF))

            With GlobalMod.PipeObj(iPipe).GoPipe

                For iPoint As Integer = 0 To CType(.RealLink, Northwoods.Go.GoStroke).PointsCount - 1
                    AfterMovementPoints.Add(Tuple.Create(Of PointF, PointF)(If(VertexMovement, PipeVertexMovements(iPipe)(iPoint).Item1, PipeMovements(iPipe)(iPoint).Item1), CType(.RealLink, Northwoods.Go.GoStroke).GetPoint(iPoint)))
                Next

            End With

            Return AfterMovementPoints

        End Function

        ''' <summary>
        ''' Same pairing as above, but the start points come from the adjacent-unselected store.
        ''' </summary>
        Private Function GetAllAfterMovementUnselectedPipePoints(iPipe As Integer) As List(Of Tuple(Of PointF, PointF))
            Dim AfterMovementPoints As New List(Of Tuple(Of PointF, PointF))

            With GlobalMod.PipeObj(iPipe).GoPipe

                For iPoint As Integer = 0 To CType(.RealLink, Northwoods.Go.GoStroke).PointsCount - 1
                    AfterMovementPoints.Add(Tuple.Create(Of PointF, PointF)(PipeAdjacentUnselectedMovements(iPipe)(iPoint).Item1, CType(.RealLink, Northwoods.Go.GoStroke).GetPoint(iPoint)))
                Next

            End With

            Return AfterMovementPoints

        End Function

#Region " Junction Movement"

        Friend Sub AddJctMovementRecord(iJct As Integer)
            If Not JctMovements.ContainsKey(iJct) Then
                ' Only the junction's location is recorded; its size is not tracked.
                JctMovements.Add(iJct, Tuple.Create(Of PointF, PointF)(GlobalMod.JctObj(iJct).GoJunction.Location, Nothing))
            End If
        End Sub

        Friend Sub RemoveJctMovementRecord(iJct As Integer)
            If JctMovements.ContainsKey(iJct) Then
                JctMovements.Remove(iJct)
            End If
        End Sub

        Friend Sub ClearJctMovementRecords()
            JctMovements.Clear()
        End Sub

        Private Sub JctsMoved(SelectedJctIndices As List(Of Integer))
            For Each iJct As Integer In SelectedJctIndices
                ' Keeps Item1 from the snapshot and replaces Item2 with the junction's current
                ' location.
                JctMovements(iJct) = Tuple.Create(Of PointF, PointF)(JctMovements(iJct).Item1, GlobalMod.JctObj(iJct).GoJunction.Location)
            Next
        End Sub

        Private Sub AddJctMovementsToUndoMgr(SelectedJctIndices As List(Of Integer), Optional ActionSetType As UndoRedoMgr.ActionSetTypeEnum = UndoRedoMgr.ActionSetTypeEnum.actionSetWkspcMovement)

            For Each iJct As Integer In SelectedJctIndices
                ' Junctions are identified by Number, with start and end locations passed as
                ' separate arguments.
                GlobalMod.UndoRedoManager.AddAction_JunctionMovement(GlobalMod.JctObj(iJct).Number, JctMovements(iJct).Item1, JctMovements(iJct).Item2, ActionSetType)
            Next

        End Sub

        Private Sub ResetJctMovements(SelectedJctIndices As List(Of Integer))
            For Each iJct As Integer In SelectedJctIndices
                JctBeginMove(iJct)
            Next
        End Sub

        ''' <summary>
        ''' Updates only junctions that already have a record and never creates one for an
        ''' unselected junction.
        ''' </summary>
        Friend Sub JctBeginMove(iJct As Integer)
            If JctMovements.ContainsKey(iJct) Then
                JctMovements(iJct) = Tuple.Create(Of PointF, PointF)(GlobalMod.JctObj(iJct).GoJunction.Location, Nothing)
            End If

        End Sub
#End Region

#Region "Annotations"
        Friend Sub AddAnnotationMovementRecord(iAnnot As Integer)
            If Not AnnotationMovements.ContainsKey(iAnnot) Then
                ' Size is read through the GoObject cast, so one tuple holds both a move and a
                ' resize.
                AnnotationMovements.Add(iAnnot, Tuple.Create(Of PointF, PointF, SizeF, SizeF)(COMPDATA.AnnotationMgr(iAnnot).GoAnnotation.Location, Nothing, CType(COMPDATA.AnnotationMgr(iAnnot).GoAnnotation, Northwoods.Go.GoObject).Size, Nothing))
            End If
        End Sub

        Friend Sub RemoveAnnotationMovementRecord(iAnnot As Integer)
            If AnnotationMovements.ContainsKey(iAnnot) Then
                AnnotationMovements.Remove(iAnnot)
            End If
        End Sub

        Friend Sub ClearAnnotationMovementRecords()
            AnnotationMovements.Clear()
        End Sub

        Friend Sub AnnotationsMoved(SelectedAnnotationIndices As List(Of Integer))
            For Each iAnnot As Integer In SelectedAnnotationIndices
                ' Keeps the start location and size (Item1, Item3) and writes the current location
                ' and size into Item2 and Item4.
                AnnotationMovements(iAnnot) = Tuple.Create(Of PointF, PointF, SizeF, SizeF)(AnnotationMovements(iAnnot).Item1, COMPDATA.AnnotationMgr(iAnnot).GoAnnotation.Location, AnnotationMovements(iAnnot).Item3, CType(COMPDATA.AnnotationMgr(iAnnot).GoAnnotation, Northwoods.Go.GoObject).Size)
            Next
        End Sub

        Private Sub AddAnnotationMovementsToUndoMgr(SelectedAnnotationIndices As List(Of Integer), Optional ActionSetType As UndoRedoMgr.ActionSetTypeEnum = UndoRedoMgr.ActionSetTypeEnum.actionSetWkspcMovement)

            For Each iAnnot As Integer In SelectedAnnotationIndices
                ' Unlike pipes and junctions, annotations are passed to the undo manager by their
                ' index, not by a Number.
                GlobalMod.UndoRedoManager.AddAction_AnnotationMovement(iAnnot, AnnotationMovements(iAnnot).Item1, AnnotationMovements(iAnnot).Item2, AnnotationMovements(iAnnot).Item3, AnnotationMovements(iAnnot).Item4, ActionSetType)
            Next

        End Sub

        Friend Sub ResetAnnotationMovements(SelectedAnnotationIndices As List(Of Integer))
            For Each iAnnot As Integer In SelectedAnnotationIndices
                AnnotationBeginMove(iAnnot)
            Next
        End Sub

        Friend Sub AnnotationBeginMove(iAnnot As Integer)
            If AnnotationMovements.ContainsKey(iAnnot) Then   '9/14/09 Was false getting set when adding an annotation and clicking elsewhere in the empty workspace
                ' Starts a new move from the current location and size, clearing the end values
                ' back to empty.
                AnnotationMovements(iAnnot) = Tuple.Create(Of PointF, PointF, SizeF, SizeF)(COMPDATA.AnnotationMgr(iAnnot).GoAnnotation.Location, Nothing, CType(COMPDATA.AnnotationMgr(iAnnot).GoAnnotation, Northwoods.Go.GoObject).Size, Nothing)
            End If

        End Sub

        Friend Sub AnnotationBeginResize(iAnnot As Integer)
            ' Dictionary.Add raises ArgumentException if this annotation is already in the resize
            ' store, meaning Begin was called twice without an End.
            AnnotationResize.Add(iAnnot, Tuple.Create(Of PointF, PointF, SizeF, SizeF)(COMPDATA.AnnotationMgr(iAnnot).GoAnnotation.Location, Nothing, CType(COMPDATA.AnnotationMgr(iAnnot).GoAnnotation, Northwoods.Go.GoObject).Size, Nothing))

        End Sub

        Friend Sub AnnotationEndResize()
            Dim ResizeOffsets As New List(Of Tuple(Of PointF, PointF, SizeF, SizeF))

            ' The keys are copied into a new list so the loop does not enumerate the live key
            ' collection of the dictionary whose entries it overwrites.
            For Each iAnnot As Integer In New List(Of Integer)(AnnotationResize.Keys)
                AnnotationResize(iAnnot) = Tuple.Create(Of PointF, PointF, SizeF, SizeF)(
                               AnnotationResize(iAnnot).Item1,           ' OrigLocation
                               COMPDATA.AnnotationMgr(iAnnot).GoAnnotation.Location,    ' NewLocation
                               AnnotationResize(iAnnot).Item3,           ' OrigSize
                               CType(COMPDATA.AnnotationMgr(iAnnot).GoAnnotation, Northwoods.Go.GoObject).Size)       ' NewSize
            Next

            AddAnnotationResizeToUndoMgr()

            ' Emptying the store is what allows the next AnnotationBeginResize to Add the same
            ' annotations again.
            AnnotationResize.Clear()
        End Sub


        Private Sub AddAnnotationResizeToUndoMgr()
            For Each iAnnot As Integer In AnnotationResize.Keys
                ' Uses the annotation-resize action set type rather than the movement type, so a
                ' resize forms its own undo set.
                GlobalMod.UndoRedoManager.AddAction_AnnotationMovement(iAnnot, AnnotationResize(iAnnot).Item1, AnnotationResize(iAnnot).Item2, AnnotationResize(iAnnot).Item3, AnnotationResize(iAnnot).Item4, UndoRedoMgr.ActionSetTypeEnum.actionSetWkspcAnnotResize)
            Next
            GlobalMod.UndoRedoManager.FinalizeUndoSet(False)
        End Sub
#End Region

        Friend Sub BeginLabelMovement(origObjType As UndoRedoMgr.actionObjTypeEnum, OrigTag As Integer, Location As PointF)
            ' PointF.Empty holds the end slot until EndLabelMovement supplies the real end point.
            LabelMovement = Tuple.Create(Of Tuple(Of UndoRedoMgr.actionObjTypeEnum, Integer), Tuple(Of PointF, PointF))(
                               Tuple.Create(origObjType, OrigTag),       ' Object type to be moved
                               Tuple.Create(Location, PointF.Empty))
        End Sub

        Friend Sub EndLabelMovement(EndLocation As PointF)
            ' Rebuilds the tuple because Tuple items are read-only. It keeps the type, tag and
            ' start location, and raises NullReferenceException if BeginLabelMovement never ran.
            LabelMovement = Tuple.Create(Of Tuple(Of UndoRedoMgr.actionObjTypeEnum, Integer), Tuple(Of PointF, PointF))(
                        LabelMovement.Item1,      ' Object Type to be moved
                        Tuple.Create(LabelMovement.Item2.Item1,      ' OrigLocation
                                     EndLocation))                 ' NewLocation
            GlobalMod.UndoRedoManager.AddAction_LabelMovement(LabelMovement.Item1.Item1, LabelMovement.Item1.Item2, LabelMovement.Item2.Item1, LabelMovement.Item2.Item2, UndoRedoMgr.ActionSetTypeEnum.actionSetWkspcMovement)
            GlobalMod.UndoRedoManager.FinalizeUndoSet(False)
        End Sub


        ''' <summary>
        ''' The order matters: every end position is captured first, then all actions are pushed,
        ''' then every start value is reset to the current position. Example: a junction snapshotted
        ''' at (100,100) and dragged to (120,100) is pushed as ((100,100),(120,100)) and then reset
        ''' to ((120,100),empty).
        ''' </summary>
        Friend Sub SelectionMoved(SelectedPipeIndices As List(Of Integer), SelectedJctIndices As List(Of Integer), SelectedAnnotationIndices As List(Of Integer), Optional ActionSetType As UndoRedoMgr.ActionSetTypeEnum = UndoRedoMgr.ActionSetTypeEnum.actionSetWkspcMovement, Optional Finalize As Boolean = True)
            FinalizeUndoSet = Finalize
            PipesMoved(SelectedPipeIndices)
            JctsMoved(SelectedJctIndices)
            AnnotationsMoved(SelectedAnnotationIndices)
            UnselectedPipesMoved()

            AddSelectionsToUndoMgr(SelectedPipeIndices, SelectedJctIndices, SelectedAnnotationIndices, ActionSetType)
            ResetObjMovements(SelectedPipeIndices, SelectedJctIndices, SelectedAnnotationIndices)

        End Sub

        ''' <summary>
        ''' Because of this reset, each consecutive drag of the same selection is recorded from
        ''' where the previous drag ended, not from where the object was when it was selected.
        ''' </summary>
        Private Sub ResetObjMovements(SelectedPipeIndices As List(Of Integer), SelectedJctIndices As List(Of Integer), SelectedAnnotationIndices As List(Of Integer))
            ResetPipeMovements(SelectedPipeIndices)
            ResetJctMovements(SelectedJctIndices)
            ResetAnnotationMovements(SelectedAnnotationIndices)
            ResetUnselectedPipeMovements()
        End Sub

        Private Sub AddSelectionsToUndoMgr(SelectedPipeIndices As List(Of Integer), SelectedJctIndices As List(Of Integer), SelectedAnnotationIndices As List(Of Integer), Optional ActionSetType As UndoRedoMgr.ActionSetTypeEnum = UndoRedoMgr.ActionSetTypeEnum.actionSetWkspcMovement)
            AddPipeMovementsToUndoMgr(SelectedPipeIndices, ActionSetType)
            AddJctMovementsToUndoMgr(SelectedJctIndices, ActionSetType)
            AddAnnotationMovementsToUndoMgr(SelectedAnnotationIndices, ActionSetType)

            ' When Finalize was False, the undo set is left open for the caller to add to.
            If FinalizeUndoSet Then
                GlobalMod.UndoRedoManager.FinalizeUndoSet(False)
            End If

        End Sub

        ''' <summary>
        ''' The vertex, resize and label stores are left as they are; their own End methods clear
        ''' them.
        ''' </summary>
        Friend Sub ClearAllMovementRecords()
            PipeMovements.Clear()
            JctMovements.Clear()
            AnnotationMovements.Clear()
            PipeAdjacentUnselectedMovements.Clear()
            PipeAdjacentUnselectedIndices.Clear()
        End Sub

    End Class
End Class
