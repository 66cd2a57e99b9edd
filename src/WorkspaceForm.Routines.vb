Option Compare Text
Option Explicit On

Partial Friend Class WorkspaceForm

    ''' <summary>
    ''' A junction of type JctType dropped at (X, Y) in workspace coordinates (from the toolbox, or
    ''' placed by an import) becomes a junction of the model. It is appended at MaxJctIndex (the
    ''' importers rely on that), takes the next free number and its type's name, gets its icon on
    ''' the workspace and is recorded as one undo step. A junction dropped by hand is selected; an
    ''' imported one (FromImport) gets no messages and leaves the selection alone. CtrlKeyDown is
    ''' the modifier state of the drop (LoadAndSetupJctIcon reads the keys itself when it snaps).
    ''' ImportFilePath and ImportSource name the file or source an import reads; the importers set
    ''' the junction's own data afterwards.
    ''' </summary>
    Friend Sub JunctionDragEnd(ByVal JctType As Integer, ByVal X As Single, ByVal Y As Single, ByVal CtrlKeyDown As CtrlKeyDownEnum, ByVal FromImport As Boolean, ByVal ImportFilePath As String, ByVal ImportSource As String)
        Dim ErrFlag As Integer
        Dim NewIndex As Integer

        If JctType < 1 Or JctType > GlobalMod.JunctionTypeEnum.MaxJctType Then Exit Sub
        If MaxJctIndex + 1 > MaxAllowedJcts Then
            If Not FromImport Then Call OKToAddNewJunction()
            Exit Sub
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        MaxJctIndex = MaxJctIndex + 1
        NewIndex = MaxJctIndex
        CreateJctObject("", NewIndex, JctType, False, ErrFlag)
        If ErrFlag <> 0 Then
            JctObj(NewIndex) = Nothing
            MaxJctIndex = MaxJctIndex - 1
            ReDim Preserve JctObj(Math.Max(MaxJctIndex, 1))
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Exit Sub
        End If

        With JctObj(NewIndex)
            .JctIndex = NewIndex
            .Number = FindAvailJctNum()
            .Name = JunctionTypeText(JctType)
            .CenterX = X
            .CenterY = Y
        End With

        Call LoadAndSetupJctIcon(NewIndex, DiagramWS, Not FromImport, 0)
        JctObj(NewIndex).UpdateJctLabel(True)
        UpdateObjectLabel(JctObj(NewIndex).GoJunction)

        UndoRedoManager.AddAction_WorkspaceAdd(UndoRedoMgr.actionObjTypeEnum.actionObjTypeJct, JctObj(NewIndex).Number, UndoRedoMgr.ActionSetTypeEnum.actionSetWkspcAdd)
        UndoRedoManager.FinalizeUndoSet(False)

        JctChangeEffect(NewIndex, True)
        ModelSavedFlag = ModelSaveFlagEnum.modelNotSavedEraseOutputRequired

        If Not FromImport Then
            ' The new junction is the selection, as after a paste.
            NoItemsSelected(False)
            DiagramWS.Selection.Clear()
            SelectedObjs.AddSelectedJct(NewIndex)
            JctObj(NewIndex).Selected = True
            DiagramWS.Selection.Add(JctObj(NewIndex).GoJunction.Image)
            Call UndefinedObjectsForm1.LoadListBoxes()
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Takes the selection of the workspace diagram over into the model: each pipe, junction and
    ''' workspace annotation is marked selected when the diagram has it selected, and SelectedObjs
    ''' is rebuilt (SetSelectedArrays). UpdateStatusBar also refreshes the status bar and the
    ''' properties pane with the selection, UpdateMenus the menus and toolbars.
    ''' </summary>
    Friend Sub UpdateSelectionCount(Optional ByVal UpdateStatusBar As Boolean = False, Optional ByVal UpdateMenus As Boolean = False)
        Dim Index As Integer

        If EXE_Mode Then On Error Resume Next

        For Index = 1 To MaxPipeIndex
            PipeObj(Index).Selected = DiagramWS.Selection.Contains(PipeObj(Index).GoPipe)
        Next Index
        For Index = 1 To MaxJctIndex
            JctObj(Index).Selected = DiagramWS.Selection.Contains(JctObj(Index).GoJunction.Image) OrElse DiagramWS.Selection.Contains(JctObj(Index).GoJunction)
        Next Index
        For Index = 1 To AnnotationMgr.NumAnnotations
            If AnnotationMgr(Index).IsShownOnWorkspace Then
                AnnotationMgr(Index).Selected = DiagramWS.Selection.Contains(AnnotationMgr(Index).GoAnnotation)
            End If
        Next Index

        SetSelectedArrays()

        If UpdateStatusBar Then FORMMDI.UpdateStatusBarObjectInfo(True)
        If UpdateMenus Then ChangeMenus(FORMMDI.PrimaryWindowActive)
    End Sub

End Class
