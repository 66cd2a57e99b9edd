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
        If EXE_Mode Then On Error Resume Next

        SelectionArraysUpdate(DiagramWS, 0)

        If UpdateStatusBar Then FORMMDI.UpdateStatusBarObjectInfo(True)
        If UpdateMenus Then ChangeMenus(FORMMDI.PrimaryWindowActive)
    End Sub

    ' The view (position and zoom) that View ▸ Last View goes back to.
    Private LastViewPosition As PointF
    Private LastViewScale As Single
    Private LastViewSaved As Boolean

    ''' <summary>
    ''' Keeps the present view of the workspace as the one View ▸ Last View goes back to.
    ''' CheckSaveFlag: only while SaveLastViewFlag is set (scrolling); callers that move the view
    ''' themselves (find, bookmarks, zoom to an object) save it without the check.
    ''' </summary>
    Friend Sub SaveLastWorkspaceView(Optional ByVal CheckSaveFlag As Boolean = False)
        If CheckSaveFlag And Not SaveLastViewFlag Then Exit Sub
        LastViewPosition = DiagramWS.DocPosition
        LastViewScale = DiagramWS.DocScale
        LastViewSaved = True
    End Sub

    ''' <summary>
    ''' View ▸ Last View: goes back to the saved view; the view left becomes the saved one, so the
    ''' command switches between the two.
    ''' </summary>
    Friend Sub RestoreLastWorkspaceView()
        Dim Position As PointF
        Dim Scale As Single

        If Not LastViewSaved Then Exit Sub
        Position = DiagramWS.DocPosition
        Scale = DiagramWS.DocScale
        If LastViewScale > 0 Then DiagramWS.DocScale = LastViewScale
        DiagramWS.DocPosition = LastViewPosition
        LastViewPosition = Position
        LastViewScale = Scale
        DiagramWS.Invalidate()
    End Sub

    ''' <summary>
    ''' Forgets the saved view (a new model or scenario).
    ''' </summary>
    Friend Sub ClearLastView()
        LastViewSaved = False
        LastViewPosition = New PointF(0, 0)
        LastViewScale = 0
    End Sub

    ''' <summary>
    ''' Shows the workspace at the position and zoom a scenario was last viewed with (as
    ''' CScenario saves DocPosition and DocScale). A zoom of 0 (none stored) keeps the present zoom.
    ''' </summary>
    Friend Sub SetLastWorkspaceViewParameters(ByVal XValue As Single, ByVal YValue As Single, ByVal ZoomValue As Single)
        If ZoomValue > 0 Then DiagramWS.DocScale = ZoomValue
        DiagramWS.DocPosition = New PointF(XValue, YValue)
        DiagramWS.Invalidate()
    End Sub

    ''' <summary>
    ''' Takes the selection of Diagram over into the model: each pipe, junction and workspace
    ''' annotation is marked selected when the diagram has it selected, and SelectedObjs is rebuilt
    ''' (SetSelectedArrays). UpdateLevel 0, the only value passed, takes every kind of object over.
    ''' </summary>
    Friend Sub SelectionArraysUpdate(ByVal Diagram As AFTDiagram, Optional ByVal UpdateLevel As Integer = 0)
        Dim Index As Integer

        If EXE_Mode Then On Error Resume Next

        For Index = 1 To MaxPipeIndex
            PipeObj(Index).Selected = Diagram.Selection.Contains(PipeObj(Index).GoPipe)
        Next Index
        For Index = 1 To MaxJctIndex
            JctObj(Index).Selected = Diagram.Selection.Contains(JctObj(Index).GoJunction.Image) OrElse Diagram.Selection.Contains(JctObj(Index).GoJunction)
        Next Index
        For Index = 1 To AnnotationMgr.NumAnnotations
            If AnnotationMgr(Index).IsShownOnWorkspace Then
                AnnotationMgr(Index).Selected = Diagram.Selection.Contains(AnnotationMgr(Index).GoAnnotation)
            End If
        Next Index

        SetSelectedArrays()
    End Sub

    ''' <summary>
    ''' The reverse of SelectionArraysUpdate: Diagram's selection is set from the objects marked
    ''' selected (after a group was selected), and the status bar and menus follow.
    ''' </summary>
    Friend Sub SelectionWorkspaceUpdate(ByVal Diagram As AFTDiagram)
        Dim Index As Integer

        If EXE_Mode Then On Error Resume Next

        Diagram.Selection.Clear()
        For Index = 1 To MaxPipeIndex
            If PipeObj(Index).Selected Then Diagram.Selection.Add(PipeObj(Index).GoPipe)
        Next Index
        For Index = 1 To MaxJctIndex
            If JctObj(Index).Selected Then Diagram.Selection.Add(JctObj(Index).GoJunction.Image)
        Next Index
        For Index = 1 To AnnotationMgr.NumAnnotations
            If AnnotationMgr(Index).Selected Then Diagram.Selection.Add(AnnotationMgr(Index).GoAnnotation)
        Next Index

        FORMMDI.UpdateStatusBarObjectInfo(True)
        ChangeMenus(FORMMDI.PrimaryWindowActive)
    End Sub

    ''' <summary>
    ''' A right click on a junction button of the toolbox: the icon form picks the type's default
    ''' icon, turn and colour (OK), or Reset To Default goes back to the program's defaults (Yes).
    ''' The toolbox and the junctions that use the defaults are redrawn.
    ''' </summary>
    Friend Sub ChangeDefaultIcon(ByVal ToolboxButton As ToolStripButton)
        Dim JctType As Integer
        Dim Frm As IconForm
        Dim Result As DialogResult

        ' The button name carries the junction type, as in IMG_Toolbox_MouseDown.
        JctType = CommonNumbers.CInteger(ToUpperAFT(ToolboxButton.Name).Replace("IMGTOOLBOX", ""), False)
        If JctType < 1 Or JctType > UBound(ToolboxData) Then Exit Sub

        Cursor.Current = Cursors.WaitCursor
        Frm = New IconForm
        Frm.IconJctType = JctType
        Frm.IconIdx = ToolboxData(JctType).UserDefaultIcon
        Frm.IconRotation = CType(ToolboxData(JctType).UserDefaultRotation, RotateFlipType)
        Frm.IconColor = ToolboxData(JctType).UserDefaultColor
        Frm.tbColor.Color = ToolboxData(JctType).UserDefaultColor
        Frm.LoadIcons()
        Cursor.Current = Cursors.Default

        Result = Frm.ShowDialog(Me)
        If Result = DialogResult.OK Then
            ToolboxData(JctType).UserDefaultIcon = Frm.IconIdx
            ToolboxData(JctType).UserDefaultRotation = Frm.IconRotation
            ToolboxData(JctType).UserDefaultColor = Frm.IconColor
        ElseIf Result = DialogResult.Yes Then
            ToolboxData(JctType).UserDefaultIcon = ToolboxData(JctType).AFTDefaultIcon
            ToolboxData(JctType).UserDefaultRotation = ToolboxData(JctType).AFTDefaultRotation
            ToolboxData(JctType).UserDefaultColor = ToolboxData(JctType).AFTDefaultColor
        Else
            Exit Sub
        End If

        ArrangeWorkspaceToolbox()
        UpdateJctImages()
    End Sub

End Class
