Option Compare Text

Partial Module WORKMOD

    ''' <summary>
    ''' Duplicate Special: the selection on Diagram is copied and pasted into free space, and the
    ''' copies are selected. With a DupIncrement other than 0 (already checked by the caller not to
    ''' clash with other numbers) each copied pipe and junction takes the number of its original
    ''' plus DupIncrement, recorded as one renumber undo step; with 0 the copies keep the next free
    ''' numbers, and DefaultIncrement comes back True so that the caller leaves out the options
    ''' that need the increment. DupSpecial: the copy serves Duplicate Special.
    ''' </summary>
    Friend Sub WorkspaceDup(ByVal Diagram As AFTDiagram, ByVal DupSpecial As Boolean, ByVal DupIncrement As Integer, ByRef DefaultIncrement As Boolean)
        Dim OrigPipes As New List(Of Integer)
        Dim OrigJcts As New List(Of Integer)
        Dim PreviousMaxPipeIndex As Integer
        Dim PreviousMaxJctIndex As Integer
        Dim Index As Integer
        Dim Position As Integer
        Dim UndoRedoList As New List(Of Tuple(Of UndoRedoMgr.actionObjTypeEnum, Integer, Integer))

        If EXE_Mode Then On Error Resume Next

        DefaultIncrement = (DupIncrement = 0)

        OrigPipes.AddRange(SelectedObjs.GetSelectedPipes)
        OrigPipes.Sort()
        OrigJcts.AddRange(SelectedObjs.GetSelectedJcts)
        OrigJcts.Sort()
        PreviousMaxPipeIndex = MaxPipeIndex
        PreviousMaxJctIndex = MaxJctIndex

        Diagram.AFTBoundsCompute(True)
        WorkspaceCopy()
        WorkspacePasteCopy(Diagram, ProcessClipStrOffsetEnum.AvailableSpace, DupIncrement)

        If DefaultIncrement Then Exit Sub

        ' The copies are appended in the order of their originals.
        Position = 0
        For Index = PreviousMaxPipeIndex + 1 To MaxPipeIndex
            If Position >= OrigPipes.Count Then Exit For
            UndoRedoList.Add(Tuple.Create(Of UndoRedoMgr.actionObjTypeEnum, Integer, Integer)(UndoRedoMgr.actionObjTypeEnum.actionObjTypePipe, PipeObj(Index).Number, PipeObj(OrigPipes(Position)).Number + DupIncrement))
            PipeObj(Index).Number = PipeObj(OrigPipes(Position)).Number + DupIncrement
            Position = Position + 1
        Next Index
        Position = 0
        For Index = PreviousMaxJctIndex + 1 To MaxJctIndex
            If Position >= OrigJcts.Count Then Exit For
            UndoRedoList.Add(Tuple.Create(Of UndoRedoMgr.actionObjTypeEnum, Integer, Integer)(UndoRedoMgr.actionObjTypeEnum.actionObjTypeJct, JctObj(Index).Number, JctObj(OrigJcts(Position)).Number + DupIncrement))
            JctObj(Index).Number = JctObj(OrigJcts(Position)).Number + DupIncrement
            Position = Position + 1
        Next Index

        If UndoRedoList.Count > 0 Then
            UndoRedoManager.AddAction_Renumber(UndoRedoList, UndoRedoMgr.ActionSetTypeEnum.actionSetRenumber)
            UndoRedoManager.FinalizeUndoSet(False)
        End If
        Diagram.Invalidate()
    End Sub

End Module
