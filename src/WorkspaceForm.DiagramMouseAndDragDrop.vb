' Turns mouse presses, moves, double-clicks and toolbox drops on the DiagramWS view into workspace
' actions: selection changes, new pipes and annotations, new junctions, and edits of existing
' objects. vw_MouseDown starts the work for the current WorkspaceMode by opening a fresh
' transaction, recording StartPoint and either creating the pipe or annotation being drawn or
' adjusting the selection. vw_MouseMove continues that work from the same StartPoint, stretching
' the annotation rectangle or moving the last vertex of the pipe being drawn. A right press arms
' TimerRightMouseDown, whose Tick shows a properties tooltip for the junction or pipe that
' MouseDown stored in GoCurrentJunction or GoCurrentPipe. FirstDrag, set on every press outside
' prepaste mode, lets a Ctrl-drag detach the selected junctions from their pipes only on the first
' move of a drag.
Option Compare Text
Option Explicit On

Imports System.Math
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Imports System.Collections.Generic
Imports AFT.GRAPHICS
Imports AFT.DebugModeUtil
Imports AFT

Partial Friend Class WorkspaceForm
    Inherits System.Windows.Forms.Form


    ' holds the anchor location for labels. that way we know which way they are suppossed to be anchored

    'Used to hold temporary tag for new pipe

    'This flag is used to prevent movement of pipe when form closes in certain cases

    ' Used to track pipe while drawing

    ' Used to track Annotation while drawing

    ' Start point of drawing, used for rectangle drawing

    Friend Property FirstDrag() As Boolean
        Get
            Return _FirstDrag
        End Get
        Set(value As Boolean)
            _FirstDrag = value
        End Set
    End Property

    ''' <summary>
    ''' Backing field for ISOPointIndex; vw_MouseDown resets it to -1 at the start of every press.
    ''' </summary>
    Private _ISOPointIndex As Integer
    Friend Property ISOPointIndex() As Integer
        Get
            Return _ISOPointIndex
        End Get
        Set(value As Integer)
            _ISOPointIndex = value
        End Set
    End Property

#Region "Diagram Controls"
#End Region

    ''' <summary>
    ''' Works out which junction, pipe or annotation was double-clicked from the clicked part's
    ''' ParentNode and hands it to the matching editor, but only in None mode; in every mode except
    ''' the renumber wizard the workspace is then put back into None mode.
    ''' </summary>
    Friend Sub vw_ObjectDoubleClicked(sender As Object, e As Northwoods.Go.GoObjectEventArgs) Handles DiagramWS.ObjectDoubleClicked

        Dim lPipeIndex As Integer
        Dim lJctIndex As Integer
        Dim AnnotationObj As RENVEVIADiagramAnnotation = Nothing
        Dim Junction As AFTDiagramJunction
        Dim JunctionLabel As AFTDiagramLabel
        Dim Pipe As AFTDiagramPipe

        ' Select Case True runs the first Case whose TypeOf test holds, so a label is resolved to
        ' the junction it belongs to through ParentObj before any other test is tried.
        Select Case True
            Case TypeOf e.GoObject.ParentNode Is AFTDiagramJunction, TypeOf e.GoObject.ParentNode Is AFTDiagramLabel
                If TypeOf e.GoObject.ParentNode Is AFTDiagramLabel Then
                    JunctionLabel = e.GoObject
                    Junction = JunctionLabel.ParentObj
                    lJctIndex = Junction.AFTJunction.JctIndex
                Else
                    Junction = e.GoObject.ParentNode
                    lJctIndex = Junction.AFTJunction.JctIndex
                End If
            Case TypeOf e.GoObject.ParentNode Is AFTDiagramImage
                Junction = e.GoObject.ParentNode
                lJctIndex = Junction.AFTJunction.JctIndex
            Case TypeOf e.GoObject.ParentNode Is AFTDiagramPipe
                Pipe = e.GoObject.ParentNode
                lPipeIndex = Pipe.AFTPipe.PipeIndex
            Case TypeOf e.GoObject.ParentNode Is RENVEVIADiagramAnnotation
                AnnotationObj = e.GoObject.ParentNode
            Case Else
                Exit Sub
        End Select

        ' Set before the renumber wizard check, so a double-click that the wizard suppresses is
        ' still flagged.
        Me.WorkspaceDoubleClickFlag = True

        'Skip performing the doubleclick operation if the renumber wizard is involved
        If WorkspaceMode = workspaceModeEnum.workspaceModeRenumberWizard Then Exit Sub


        ' lPipeIndex and lJctIndex start at zero, so at most one of them is positive after the
        ' Select above; when neither is positive the annotation branch runs with the annotation
        ' found above.
        Select Case Me.WorkspaceMode
            Case workspaceModeEnum.workspaceModeNone

                If lPipeIndex > 0 Then
                    LIN_Pipe_DblClick(AnchorX, AnchorY, lPipeIndex)
                    ' Set after the pipe's double-click handler returns, so it covers whatever
                    ' that handler did.
                    Me.DoNotMovePipeOnClose = True

                ElseIf lJctIndex > 0 Then
                    ' WorkspaceJctIndex is assigned before the junction handler is called, so it
                    ' already holds this junction when the handler runs.
                    WorkspaceJctIndex = lJctIndex ' Set the Global Junction INdex
                    IMG_Junction_DoubleClick(Junction)
                Else
                    COMPDATA.AnnotationMgr.DoAnnotationDoubleClick(1, AnnotationObj)
                End If

                Me.UndoFlag = editEnum.EditNone

        End Select

        ' Any other mode, for example a drawing mode that was active during the double-click, is
        ' dropped and the status bar is refreshed for the new state.
        Me.WorkspaceMode = workspaceModeEnum.workspaceModeNone
        FORMMDI.UpdateStatusBarObjectInfo(False)
    End Sub

    ''' <summary>
    ''' Reads the modifier keys, clears the output windows, then inserts a junction when a toolbox
    ''' button was dropped; afterwards a single selected label is released from its default location
    ''' and the open transaction is ended.
    ''' </summary>
    Friend Sub vw_DragDrop(ByVal source As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles DiagramWS.DragDrop
        '*********************************************************************
        'Purpose:   This Function Is Executed When Ever An Object is Dropped On Workspace
        '*********************************************************************

        Dim JunctionLocation As PointF
        Dim JunctionPicMenuItem As ToolStripButton   ' Icon dragged to drop
        Dim bad As Boolean
        Dim CtrlKeyDown As CtrlKeyDownEnum
        Dim selEnum As Northwoods.Go.GoCollectionEnumerator
        '------------------------------------------------------------------------------
        ' ENGINEERING NOTES: Condition
        '------------------------------------------------------------------------------
        If My.Computer.Keyboard.ShiftKeyDown And My.Computer.Keyboard.CtrlKeyDown Then
            ' Shift plus Ctrl is tested first so that it wins over the single-key cases below.
            CtrlKeyDown = CtrlKeyDownEnum.Both
        ElseIf My.Computer.Keyboard.ShiftKeyDown Then
            CtrlKeyDown = CtrlKeyDownEnum.Shift
        ElseIf My.Computer.Keyboard.CtrlKeyDown Then
            CtrlKeyDown = CtrlKeyDownEnum.Ctrl
        Else
            CtrlKeyDown = CtrlKeyDownEnum.None
        End If
        'clear output windows if requested at appropriate preferences setting
        ClearOutputWindows(False, True, True, bad, True)
        ' A True value in bad after ClearOutputWindows abandons the drop before any transaction is
        ' opened or any junction is added.
        If (bad = True) Then Exit Sub

        '------------------------------------------------------------------------------
        ' ENGINEERING NOTES: This If Block handles the dropping of an icon from a toolbox
        '------------------------------------------------------------------------------
        If e.Data.GetDataPresent("System.Windows.Forms.ToolStripItem", True) Then
            ' The data is requested with autoConvert True and cast to ToolStripButton, so only
            ' button items from the toolbox fit this cast.
            JunctionPicMenuItem = CType(e.Data.GetData("System.Windows.Forms.ToolStripItem", True), ToolStripButton)

            ' StartTransaction and FinishTransaction bracket the insertion so it is recorded as
            ' one named "Insert Junction" step.
            DiagramWS.StartTransaction()
            ' Get the Drop Location from Workspace coordinates
            JunctionLocation = TranslateDiagramPoint(e.X, e.Y, DiagramWS)

            ' insert the Junction and Translate Client Point to Workspace coordinates
            JunctionDragEnd(CInteger(ToUpperAFT(JunctionPicMenuItem.Name).Replace("IMGTOOLBOX", ""), False),
                            JunctionLocation.X, JunctionLocation.Y, CtrlKeyDown, False, Nothing, "")
            ' The junction kind passed to JunctionDragEnd comes from the button name: once
            ' ToUpperAFT has run, the IMGTOOLBOX prefix is removed and the remainder goes through
            ' CInteger, so a name whose upper form is IMGTOOLBOX12 yields 12.
            DiagramWS.FinishTransaction("Insert Junction")
        End If

        '------------------------------------------------------------------------------
        ' ENGINEERING NOTES: See If Any Icon Is Highlighted And Icon Dropped On Any Thing
        '------------------------------------------------------------------------------
        If DiagramWS.Selection.Count = 1 Then
            ' With exactly one object selected, its enumerator needs one MoveNext before Current
            ' holds that object.
            selEnum = DiagramWS.Selection.GetEnumerator : selEnum.MoveNext()
            If TypeOf selEnum.Current Is AFTDiagramLabel Then
                If (TypeOf CType(selEnum.Current, AFTDiagramLabel).ParentObj Is AFTDiagramJunction) Then
                    ' Clearing WSLabelDefaultLocation on the owning junction or pipe marks its
                    ' label as placed by the user; the selection is then cleared and the view
                    ' redrawn.
                    CType(CType(selEnum.Current, AFTDiagramLabel).ParentObj, AFTDiagramJunction).AFTJunction.WSLabelDefaultLocation = False
                ElseIf (TypeOf CType(selEnum.Current, AFTDiagramLabel).ParentObj Is AFTDiagramPipe) Then
                    CType(CType(selEnum.Current, AFTDiagramLabel).ParentObj, AFTDiagramPipe).AFTPipe.WSLabelDefaultLocation = False
                End If
                DiagramWS.Selection.Clear()
                DiagramWS.Refresh()
            End If
        End If

        Select Case WorkspaceMode
            Case workspaceModeEnum.workspaceModeAnnotate

            Case workspaceModeEnum.workspaceModeDrawSinglePipe

            Case workspaceModeEnum.workspaceModeNone

            Case workspaceModeEnum.workspaceModeRenumberWizard

        End Select

        ' Ends any transaction still open, such as the one vw_MouseDown starts on each press
        ' outside prepaste mode; the junction insertion above has already been finished by then.
        DiagramWS.AbortTransaction()

        Me.UndoFlag = editEnum.EditNone

        PRIMARY.ChangeMenus(1)

    End Sub

    Friend Sub vw_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles DiagramWS.DragOver
        ' Every drag over the view is offered the Copy effect whatever its data, so the drop is
        ' always allowed and vw_DragDrop decides by data format what to do with it.
        e.Effect = DragDropEffects.Copy
    End Sub

    ''' <summary>
    ''' One-shot handler started by a right press: the properties tooltip is shown for
    ''' GoCurrentJunction when set, otherwise for GoCurrentPipe, and the timer stops itself in every
    ''' case.
    ''' </summary>
    Friend Sub TimerRightMouseDown_Tick(sender As Object, e As EventArgs) Handles TimerRightMouseDown.Tick
        If GoCurrentJunction Is Nothing Then
            If GoCurrentPipe Is Nothing Then

            Else
                ' ToolTipPropertiesShown is set only on the two branches that actually show a
                ' tooltip.
                WORKMOD.globalToolTipShow(GoCurrentPipe.AFTPipe, DiagramWS,
                                          PopUpConstants.popupSelectData, True)
                ToolTipPropertiesShown = True
            End If
        Else
            WORKMOD.globalToolTipShow(GoCurrentJunction.AFTJunction, DiagramWS,
                                      PopUpConstants.popupSelectData, True)
            ToolTipPropertiesShown = True
        End If
        TimerRightMouseDown.Stop()
    End Sub

    ''' <summary>
    ''' Prepares the view for the current WorkspaceMode at each press: a new transaction,
    ''' StartPoint, and either a new annotation or pipe, the start of a label, vertex or resize
    ''' move, or a change to the selection; the right button handles the tooltip timer and
    ''' selection.
    ''' </summary>
    Friend Sub vw_MouseDown(eventSender As Object, e As System.Windows.Forms.MouseEventArgs) Handles DiagramWS.MouseDown


        Dim ii As Integer
        Dim gcObjects As Northwoods.Go.GoObject
        Dim vgObjects As Northwoods.Go.GoObject
        Dim PickObjX As Northwoods.Go.GoObject


        ' Reset on every press before any mode or button check, including presses that exit early.
        ISOPointIndex = -1

        '------------------------------------------------------------------------------
        ' ENGINEERING NOTES: Right Mouse button Down is only handled when no
        ' other workspace mode is active
        '------------------------------------------------------------------------------
        If e.Button = Windows.Forms.MouseButtons.Right Then
            ' A right press outside None mode returns here, so the right-button branch further
            ' down only runs in None mode.
            Select Case WorkspaceMode
                Case workspaceModeEnum.workspaceModeNone

                Case Else
                    Exit Sub
            End Select
        End If

        '------------------------------------------------------------------------------
        ' ENGINEERING NOTES:   Check if WorkspaceMode in Prepaste and clear the selection if
        ' the selection is not the prepaste object
        '------------------------------------------------------------------------------
        If WorkspaceMode = workspaceModeEnum.workspaceModePrepaste Then
            ' In prepaste mode the press keeps the selection only while its first item is the
            ' pre-paste object, and no transaction is opened.
            If DiagramWS.Selection.First Is WORKMOD.WorkspacePrePasteObject Then
                'do nothing
            Else
                DiagramWS.Selection.Clear()
            End If
        Else
            'Set the Start Point
            DiagramWS.AbortTransaction()
            ' Aborting first discards anything left open by an earlier press, so each press starts
            ' with exactly one fresh transaction.
            DiagramWS.StartTransaction()
            ' Arms the one-time Ctrl-drag junction detach performed by the first vw_MouseMove of
            ' this drag.
            FirstDrag = True
            '------------------------------------------------------------------------------
            ' ENGINEERING NOTES: Mouse Wheel Pan
            '------------------------------------------------------------------------------
            If e.Button = Windows.Forms.MouseButtons.Middle And WORKMOD.DisableMouseWheel = False Then
                ' A middle press switches to pan mode unless WORKMOD.DisableMouseWheel is set;
                ' when pan is already active it returns at once.
                If WorkspaceMode = workspaceModeEnum.workspaceModePan Then Exit Sub
                setWorkspaceMode(workspaceModeEnum.workspaceModePan)
                'If the Pan tool is active Then don't do anything, drop back to Select mode when the
                'selection tool button is pressed.  Otherwise change to Pan mode.
            ElseIf WorkspaceMode = workspaceModeEnum.workspaceModePan Then
                ' Left and right presses do nothing in pan mode beyond discarding the transaction
                ' just opened.
                DiagramWS.AbortTransaction()
            Else
                '------------------------------------------------------------------------------
                ' ENGINEERING NOTES: Left Mouse Button Action
                '------------------------------------------------------------------------------
                StartPoint = DiagramWS.LastInput.DocPoint
                ' StartPoint, recorded on the line above, is the fixed corner for annotations, the
                ' first vertex for pipes and the reference for the rubber-band direction in
                ' vw_MouseMove.
                Me.ShowLockState = ShowLockStateEnum.Selected
                DiagramWS.Invalidate()
                ' Cleared on each left or right press, so the tooltip timer and the draw modes
                ' only see objects picked by this press.
                GoCurrentPipe = Nothing
                GoCurrentAnnotation = Nothing
                GoCurrentJunction = Nothing


                If e.Button = Windows.Forms.MouseButtons.Left Then
                    'Preserve Links From/To ISO Location
                    If (DiagramWS.AFTPipeDrawStyle = AFTDiagram.AFTPipeDrawStyleEnum.Isometric) Then
                        ' With at most one object selected, every pipe with a vertex in a 32 by 32
                        ' square centred on the click has its real link recorded; a click at
                        ' (100,100) gives a square from (84,84) that holds x and y from 84 up to
                        ' but not including 116, and up to 1000 objects are examined.
                        If DiagramWS.Selection.Count <= 1 Then
                            Dim ClickedRegion As New RectangleF(DiagramWS.LastInput.DocPoint.X - 16,
                                                                DiagramWS.LastInput.DocPoint.Y - 16, 32, 32)
                            Dim pickObjects As Northwoods.Go.GoCollection = CType(DiagramWS.PickObjectsInRectangle(True, True,
                                                     ClickedRegion, Northwoods.Go.GoPickInRectangleStyle.AnyIntersectsBounds, Nothing, 1000),
                                                     Northwoods.Go.GoCollection)
                            For Each gcObjects In pickObjects
                                If TypeOf gcObjects Is AFTDiagramPipe Then
                                    For ii = 0 To CType(CType(gcObjects, AFTDiagramPipe).RealLink, Northwoods.Go.GoStroke).PointsCount - 1
                                        If ClickedRegion.Contains(CType(CType(gcObjects, AFTDiagramPipe).RealLink, Northwoods.Go.GoStroke).GetPoint(ii)) Then
                                            DiagramWS.AFTMouseDownAFTDiagramPipeRealLinks.Add(CType(CType(gcObjects, AFTDiagramPipe).RealLink, RENVEVIADiagramPipeRealLink))
                                        End If
                                    Next ii
                                End If
                            Next
                        End If
                    End If

                    Select Case Me.WorkspaceMode
                        '------------------------------------------------------------------------------
                        ' ENGINEERING NOTES: Annotation Start
                        '------------------------------------------------------------------------------
                        Case workspaceModeEnum.workspaceModeAnnotate
                            ' Selection is switched off while drawing, and the annotation starts
                            ' as a 1 by 1 rectangle at the press point that vw_MouseMove then
                            ' grows.
                            DiagramWS.AllowSelect = False
                            GoCurrentAnnotation = New RENVEVIADiagramAnnotation()
                            GoCurrentAnnotation.Position = DiagramWS.LastInput.DocPoint
                            GoCurrentAnnotation.Size = New SizeF(1, 1)
                            DiagramWS.Document.Add(GoCurrentAnnotation)
                            DiagramWS.Document.LinksLayer.MoveAfter(Nothing, GoCurrentAnnotation)
                            '------------------------------------------------------------------------------
                            ' ENGINEERING NOTES: Single pipe drawing start
                            '------------------------------------------------------------------------------
                        Case workspaceModeEnum.workspaceModeDrawSinglePipe, workspaceModeEnum.workspaceModeDrawMultiplePipe

                            ' When a new pipe may not be added, the pipe toolbox button is
                            ' unchecked and the workspace goes back to None mode before anything
                            ' is created.
                            If WORKMOD.OKToAddNewPipe() = False Then
                                ToolboxPipe.Checked = False
                                WorkspaceMode = workspaceModeEnum.workspaceModeNone : Exit Sub
                            End If
                            ' Set index to indicates that one more is being added
                            NewTag = WORKMOD.FindAvailPipeNum(-1)
                            ' NewTag is the pipe number shown to the user, while MaxPipeIndex is
                            ' the array slot; with MaxPipeIndex at 7 the new pipe gets slot 8, and
                            ' ReDim Preserve PipeObj(8) keeps elements 0 to 7 and adds element 8.
                            MaxPipeIndex = MaxPipeIndex + 1
                            PipeIndex = MaxPipeIndex

                            ReDim Preserve PipeObj(MaxPipeIndex)

                            Dim NewPipe As CPipe
                            NewPipe = New CPipe
                            PipeObj(PipeIndex) = NewPipe
                            PipeObj(PipeIndex).PipeIndex = MaxPipeIndex
                            PipeObj(PipeIndex).ScenarioName = COMPDATA.ScenarioMgr.CurrentPathName
                            'Set the preassigned Pipe Num
                            PipeObj(PipeIndex).Number = NewTag
                            ' This is very important - tie in the current pipe
                            ' with its graphics pipe - note that the GO pipe must
                            ' be hooked into and not the temp
                            PipeObj(PipeIndex).GoPipe.AFTPipe = PipeObj(MaxPipeIndex)

                            ' Selection stays off for the rest of the drawing gesture so the press
                            ' does not select other objects.
                            DiagramWS.AllowSelect = False

                            ' Creating new GO pipe
                            GoCurrentPipe = PipeObj(MaxPipeIndex).GoPipe
                            DiagramWS.Document.Add(GoCurrentPipe)
                            DiagramWS.Document.LinksLayer.MoveBefore(Nothing, GoCurrentPipe)
                            'add points to current pipe
                            Dim NewPoint As PointF
                            Dim NewPointB As PointF
                            Dim NewPointC As PointF

                            ' Three copies of the press point are taken and, when GridSnapDrag is
                            ' After, each is snapped to the grid against the new pipe.
                            NewPoint = DiagramWS.LastInput.DocPoint
                            NewPointB = DiagramWS.LastInput.DocPoint
                            NewPointC = DiagramWS.LastInput.DocPoint

                            If DiagramWS.GridSnapDrag = Northwoods.Go.GoViewSnapStyle.After Then
                                NewPoint = DiagramWS.Grid.SnapPoint(NewPoint, GoCurrentPipe, DiagramWS)
                                NewPointB = DiagramWS.Grid.SnapPoint(NewPointB, GoCurrentPipe, DiagramWS)
                                NewPointC = DiagramWS.Grid.SnapPoint(NewPointC, GoCurrentPipe, DiagramWS)
                            End If

                            ' Selecting start Draw mode
                            CType(GoCurrentPipe.RealLink, Northwoods.Go.GoStroke).AddPoint(NewPoint)       'DRAWING LINE MODE
                            ' The stroke starts with two identical points, plus a third for styles
                            ' that are neither line nor isometric; vw_MouseMove moves only the
                            ' last point, so in arc style the first two stay at the press point
                            ' and index 2 follows the mouse.
                            CType(GoCurrentPipe.RealLink, Northwoods.Go.GoStroke).AddPoint(NewPointB)       'DRAWING LINE MODE

                            If DiagramWS.AFTPipeDrawStyle <> AFTDiagram.AFTPipeDrawStyleEnum.line Then
                                If DiagramWS.AFTPipeDrawStyle = AFTDiagram.AFTPipeDrawStyleEnum.Isometric Then
                                Else
                                    CType(GoCurrentPipe.RealLink, Northwoods.Go.GoStroke).AddPoint(NewPointC)      'DRAWING ARC/S MODE
                                End If
                            End If

                            If (DiagramWS.AFTPipeDrawStyle = AFTDiagram.AFTPipeDrawStyleEnum.Isometric) Then
                                ' In isometric style the new pipe's own real link is recorded like
                                ' the links picked above.
                                DiagramWS.AFTMouseDownAFTDiagramPipeRealLinks.Add(CType(GoCurrentPipe.RealLink, RENVEVIADiagramPipeRealLink))
                            End If

                            ' clear the current selection
                            DiagramWS.Selection.Clear()

                            ' Select the Pipe
                            DiagramWS.Selection.Add(GoCurrentPipe)

                            '------------------------------------------------------------------------------
                            ' ENGINEERING NOTES: Multiple Junction drawing start
                            '------------------------------------------------------------------------------
                        Case workspaceModeEnum.workspaceModeDrawMultipleJunctions
                            ' Reset on each press in multiple-junction mode.
                            Me.SelectionMoved = False
                            '------------------------------------------------------------------------------
                            ' ENGINEERING NOTES: Selection of the object under the cursor
                            '------------------------------------------------------------------------------
                        Case workspaceModeEnum.workspaceModeNone

                            ' Picks the frontmost object under the press point from both the
                            ' document and the view, without restricting the search to selectable
                            ' objects.
                            PickObjX = DiagramWS.PickObject(True, True, DiagramWS.LastInput.DocPoint, False)
                            If PickObjX Is Nothing Then
                                ' A press on empty space keeps the selection when Shift or Ctrl is
                                ' held and clears it otherwise.
                                If My.Computer.Keyboard.ShiftKeyDown Or My.Computer.Keyboard.CtrlKeyDown Then
                                Else
                                    DiagramWS.Selection.Clear()
                                End If
                                Call UpdateSelectionCount(True, True)

                            Else

                                ' Maps the picked part to the object that should be selected:
                                ' labels, pipe real links and annotation lines map to their
                                ' parent, a junction to its image; ports and rectangles, matched
                                ' by type name with Option Compare Text making the test
                                ' case-insensitive, start a vertex move or annotation resize and
                                ' leave vgObjects empty so the selection is not changed.
                                Select Case True

                                    Case TypeOf PickObjX Is AFTDiagramLabel, TypeOf PickObjX Is RENVEVIADiagramPipeRealLink, TypeOf PickObjX Is AFTDiagramAnnotationLine
                                        vgObjects = PickObjX.Parent

                                        If TypeOf PickObjX Is AFTDiagramLabel Then
                                            ' For a label, the owning junction is painted as
                                            ' selected and kept in TempJunctions, then
                                            ' BeginLabelMovement records the owner's type, number
                                            ' and the label's current location; ObjNum stays -1
                                            ' when the owner is neither a junction nor a pipe, and
                                            ' any exception is swallowed so the selection handling
                                            ' below still runs.
                                            Try
                                                If TypeOf CType(PickObjX, AFTDiagramLabel).ParentObj Is AFTDiagramJunction _
                                                Then
                                                    CType(CType(PickObjX, AFTDiagramLabel).ParentObj, _
                                                          AFTDiagramJunction).AFTPaintSelected = True
                                                    TempJunctions.Add(CType(CType(PickObjX, AFTDiagramLabel).ParentObj, _
                                                          AFTDiagramJunction))
                                                End If
                                                Dim Label As AFTDiagramLabel = PickObjX
                                                Dim ObjNum As Integer = -1
                                                Dim ObjType As UndoRedoMgr.actionObjTypeEnum
                                                If TypeOf Label.ParentObj Is AFTDiagramJunction Then
                                                    ObjType = UndoRedoMgr.actionObjTypeEnum.actionObjTypeJct
                                                    ObjNum = CType(Label.ParentObj, AFTDiagramJunction).AFTJunction.Number
                                                ElseIf TypeOf Label.ParentObj Is AFTDiagramPipe Then
                                                    ObjType = UndoRedoMgr.actionObjTypeEnum.actionObjTypePipe
                                                    ObjNum = CType(Label.ParentObj, AFTDiagramPipe).AFTPipe.Number
                                                End If

                                                SelectedObjs.BeginLabelMovement(ObjType, ObjNum, Label.Location)
                                            Catch ex As Exception

                                            End Try
                                        End If

                                    Case TypeOf PickObjX Is AFTDiagramImage, TypeOf PickObjX Is RENVEVIADiagramAnnotation

                                        vgObjects = PickObjX

                                    Case TypeOf PickObjX Is AFTDiagramPipe

                                        vgObjects = PickObjX

                                    Case TypeOf PickObjX Is AFTDiagramJunction

                                        Dim Junction As AFTDiagramJunction = PickObjX
                                        vgObjects = Junction.Image

                                    Case TypeName(PickObjX) = "GoTemporaryPort"
                                        SelectedObjs.PipeVertexBeginMove()

                                    Case TypeName(PickObjX) = "GoRectangle"
                                        ' Annotation
                                        SelectedObjs.AnnotationBeginResize()

                                    Case Else

                                        ' Any other picked part is treated like empty space: the
                                        ' selection is cleared unless Shift or Ctrl is held, and
                                        ' the part is redrawn.
                                        If My.Computer.Keyboard.ShiftKeyDown Or My.Computer.Keyboard.CtrlKeyDown Then
                                        Else
                                            DiagramWS.Selection.Clear()
                                        End If

                                        Call UpdateSelectionCount(True, True)
                                        PickObjX.InvalidateViews()

                                End Select

                                ' An already selected object is removed only when Shift or Ctrl is
                                ' held, so a plain press on it keeps the whole selection for
                                ' dragging.
                                If vgObjects Is Nothing Then
                                ElseIf DiagramWS.Selection.Contains(vgObjects) Then

                                    If My.Computer.Keyboard.ShiftKeyDown Or My.Computer.Keyboard.CtrlKeyDown Then
                                        DiagramWS.Selection.Remove(vgObjects)
                                    End If

                                Else
                                    ' An unselected object replaces the selection on a plain press
                                    ' and is added to it with Shift or Ctrl.
                                    If My.Computer.Keyboard.ShiftKeyDown Or My.Computer.Keyboard.CtrlKeyDown Then
                                    Else
                                        DiagramWS.Selection.Clear()
                                    End If
                                    Me.ShowLockState = ShowLockStateEnum.Selected

                                    DiagramWS.Selection.Add(vgObjects)
                                    Call UpdateSelectionCount(True, True)

                                    Try
                                        If TypeOf PickObjX Is AFTDiagramLabel Then
                                            If TypeOf CType(PickObjX, AFTDiagramLabel).ParentObj Is AFTDiagramJunction Then
                                                ' The label's junction is redrawn so its selected
                                                ' painting appears; failures are ignored.
                                                CType(CType(PickObjX, AFTDiagramLabel).ParentObj, AFTDiagramJunction).InvalidateViews()
                                            End If
                                        End If
                                    Catch ex As Exception

                                    End Try
                                End If

                                ' Recomputed after every selection change so the dragging tool
                                ' only moves selections that AFTSelectionMovable allows.
                                DiagramWS.AllowMove = DiagramWS.AFTSelectionMovable()
                            End If

                        Case workspaceModeEnum.workspaceModeRenumberWizard

                    End Select

                ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
                    ' The timer is started first and stopped again when nothing is under the
                    ' cursor; otherwise a label opens its context menu at once and stops the
                    ' timer, while a junction or pipe is stored for the Tick handler.
                    TimerRightMouseDown.Start()
                    Dim newX As Northwoods.Go.GoObject = DiagramWS.PickObject(True, True, DiagramWS.LastInput.DocPoint, False)
                    If newX Is Nothing Or Me.WorkspaceMode <> workspaceModeEnum.workspaceModeNone Then
                        TimerRightMouseDown.Stop()
                        ToolTipPropertiesShown = True
                    Else
                        If TypeOf newX Is AFTDiagramLabel Then
                            TimerRightMouseDown.Stop()
                            ToolTipPropertiesShown = True
                            newX.GetContextMenuStrip(DiagramWS)
                        ElseIf TypeOf newX.Parent Is AFTDiagramJunction Then
                            GoCurrentJunction = newX.Parent
                        ElseIf TypeOf newX.Parent Is AFTDiagramPipe Then
                            GoCurrentPipe = newX.Parent
                        ElseIf TypeOf newX Is Northwoods.Go.GoEllipse Then
                        End If
                        Dim Prt As Northwoods.Go.GoObject = newX.Parent
                        If Prt IsNot Nothing Then
                            ' The selection is replaced by the picked part's junction or pipe only
                            ' when the picked part itself is not already selected.
                            If (TypeOf Prt Is AFTDiagramPipe Or TypeOf Prt Is AFTDiagramJunction Or TypeOf Prt Is AFTDiagramPipe) Then
                                If DiagramWS.Selection.Contains(newX) Then
                                Else
                                    DiagramWS.Selection.Clear()
                                    DiagramWS.Selection.Add(Prt)
                                    UpdateSelectionCount(True, True)
                                End If
                            End If
                        End If
                    End If

                    ' Snapshot of the selection as left by the right press.
                    selArray = DiagramWS.Selection.CopyArray()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Continues the gesture started in vw_MouseDown on each move: updates the cursor, the
    ''' rubber-band rule and the magnifier, and, with the left button held, detaches junctions on a
    ''' Ctrl-drag, resizes the annotation, moves the pipe's last vertex or gates label dragging.
    ''' </summary>
    Friend Sub vw_MouseMove(eventSender As Object, e As System.Windows.Forms.MouseEventArgs) Handles DiagramWS.MouseMove

        Dim AFTJunction As AFTDiagramJunction
        ' graph object iterator variables
        Dim gcObjects As Northwoods.Go.GoObject

        ' mouse position variables
        Dim PointX As Single, PointY As Single, NewX As PointF
        Dim iLink As Northwoods.Go.GoNodeLinkEnumerator
        Dim pcLink As Northwoods.Go.GoNodeLinkEnumerator
        Dim pcAFTLink As AFTDiagramPipe
        Dim scAFTLink As AFTDiagramPipe


        ' In multiple-junction mode the selection is emptied on every move and nothing else is
        ' done.
        If WorkspaceMode = workspaceModeEnum.workspaceModeDrawMultipleJunctions Then
            DiagramWS.Selection.Clear()
            setcursor(False)
        Else
            ' Set mouse coordinates and get the mouse location (x,y)
            NewX = DiagramWS.LastInput.DocPoint
            PointX = CType(NewX.X, Single)
            PointY = CType(NewX.Y, Single)

            If e.Button = Windows.Forms.MouseButtons.Left Then
                ' setcursor gets True only while the left button is held.
                setcursor(True)
            Else
                setcursor(False)
            End If

            ' Same prepaste rule as in vw_MouseDown: only the pre-paste object may stay selected.
            If WorkspaceMode = workspaceModeEnum.workspaceModePrepaste Then
                If DiagramWS.Selection.First Is WORKMOD.WorkspacePrePasteObject Then
                    'do nothing
                Else
                    DiagramWS.Selection.Clear()
                End If
            Else
                '------------------------------------------------------------------------------
                ' ENGINEERING NOTES: If Mode is pan then return
                '------------------------------------------------------------------------------
                If WorkspaceMode = workspaceModeEnum.workspaceModePan Then

                Else

                    '------------------------------------------------------------------------------
                    ' ENGINEERING NOTES: Left Button Down
                    '------------------------------------------------------------------------------

                    If e.Button = Windows.Forms.MouseButtons.Left Then


                        ' Work depends on the view's active tool: rubber-band selection needs
                        ' nothing here, dragging may detach junctions, and any other tool redraws
                        ' the view.
                        If TypeOf DiagramWS.Tool Is Northwoods.Go.GoToolRubberBanding Then

                        ElseIf TypeOf DiagramWS.Tool Is Northwoods.Go.GoToolDragging Then
                            ' On the first move of a Ctrl-drag each selected junction, or the
                            ' junction owning a selected image, has every link removed from its
                            ' port with the link's matching end set to Nothing, and its pipe list
                            ' emptied; FirstDrag then blocks this until the next press.
                            If My.Computer.Keyboard.CtrlKeyDown And FirstDrag = True Then
                                Dim selEnum As Northwoods.Go.GoCollectionEnumerator = DiagramWS.Selection.GetEnumerator
                                For Each gcObjects In selEnum
                                    If TypeOf gcObjects Is AFTDiagramJunction Or TypeOf gcObjects Is AFTDiagramImage Then
                                        If TypeOf gcObjects Is AFTDiagramImage Then
                                            AFTJunction = CType(CType(gcObjects, AFTDiagramImage).Parent, AFTDiagramJunction)
                                        Else
                                            AFTJunction = gcObjects
                                        End If
                                        '------------------------------------------------------------------------------
                                        ' ENGINEERING NOTES: This If To Find For All The Sorurces Link
                                        ' of Joint and Make Ending Source Port Invalid
                                        '------------------------------------------------------------------------------

                                        iLink = AFTJunction.DestinationLinks
                                        For Each pcAFTLink In iLink
                                            AFTJunction.Port.RemoveLink(pcAFTLink)
                                            pcAFTLink.FromPort = Nothing
                                        Next

                                        '------------------------------------------------------------------------------
                                        ' ENGINEERING NOTES: This If To Find For All The Distination Link
                                        ' of Joint and Make Starting Destination Port Invalid
                                        '------------------------------------------------------------------------------
                                        pcLink = AFTJunction.SourceLinks
                                        For Each scAFTLink In pcLink
                                            AFTJunction.Port.RemoveLink(scAFTLink)
                                            scAFTLink.ToPort = Nothing
                                        Next
                                        AFTJunction.AFTJunction.RemoveAllPipes()
                                    End If
                                Next
                                FirstDrag = False
                            End If
                        Else
                            'To fix the cursor flickering problem
                            DiagramWS.Invalidate()
                        End If

                        ' Rubber-band style follows the drag direction from StartPoint: with
                        ' StartPoint.X at 100, a move to x 150 selects only objects fully inside
                        ' the box without XOR drawing, while x 100 or 80 selects anything the box
                        ' touches and draws in XOR mode.
                        If StartPoint.X < DiagramWS.LastInput.DocPoint.X Then
                            DiagramWS.SelectInRectangleStyle = Northwoods.Go.GoPickInRectangleStyle.SelectableOnlyContained
                            DiagramWS.DrawsXorMode = False
                        Else
                            DiagramWS.SelectInRectangleStyle = Northwoods.Go.GoPickInRectangleStyle.SelectableOnlyIntersectsBounds
                            DiagramWS.DrawsXorMode = True
                        End If

                        Select Case WorkspaceMode

                            '~~~~~~~~~~~~~~~~~~~~ Drawing Annotation ~~~~~~~~~~~~~~~~~~~~

                            Case workspaceModeEnum.workspaceModeAnnotate

                                ' The annotation's location is the smaller x and y of StartPoint
                                ' and the mouse, and its size the absolute differences; from
                                ' (100,100) to (60,140) the second branch gives location (60,100)
                                ' and size (40,40). New Point takes whole numbers, so the location
                                ' is rounded while the size keeps fractions.
                                If PointX < StartPoint.X And PointY < StartPoint.Y Then
                                    GoCurrentAnnotation.Location = New Point(PointX, PointY)
                                ElseIf PointX < StartPoint.X Then
                                    GoCurrentAnnotation.Location = New Point(PointX, StartPoint.Y)
                                ElseIf PointY < StartPoint.Y Then
                                    GoCurrentAnnotation.Location = New Point(StartPoint.X, PointY)
                                Else
                                    GoCurrentAnnotation.Location = New Point(StartPoint.X, StartPoint.Y)
                                End If

                                GoCurrentAnnotation.Size = New SizeF(System.Math.Abs(StartPoint.X - PointX),
                                                                              System.Math.Abs(StartPoint.Y - PointY))

                                '~~~~~~~~~~~~~~~~~~~~ Drawing Pipes ~~~~~~~~~~~~~~~~~~~~

                            Case workspaceModeEnum.workspaceModeDrawSinglePipe, workspaceModeEnum.workspaceModeDrawMultiplePipe
                                Dim MeXMouse_Move As PointF

                                MeXMouse_Move = DiagramWS.LastInput.DocPoint

                                ' Shift in line style, but not in isometric, flattens whichever
                                ' offset from StartPoint is smaller: from (100,100) a mouse at
                                ' (130,110) keeps x 130 and sets y to 100, giving a horizontal
                                ' pipe; other styles ignore Shift.
                                If My.Computer.Keyboard.ShiftKeyDown And
                                    DiagramWS.AFTPipeDrawStyle <> AFTDiagram.AFTPipeDrawStyleEnum.Isometric Then
                                    If DiagramWS.AFTPipeDrawStyle = AFTDiagram.AFTPipeDrawStyleEnum.line Then
                                        If Abs(MeXMouse_Move.X - StartPoint.X) < Abs(MeXMouse_Move.Y - StartPoint.Y) Then
                                            MeXMouse_Move.X = StartPoint.X
                                        Else
                                            MeXMouse_Move.Y = StartPoint.Y
                                        End If
                                    End If
                                End If

                                ' Snapping runs after the Shift constraint, so the constrained
                                ' point is the one snapped to the grid.
                                If DiagramWS.GridSnapDrag = Northwoods.Go.GoViewSnapStyle.After Then
                                    MeXMouse_Move = DiagramWS.Grid.SnapPoint(MeXMouse_Move, GoCurrentPipe, DiagramWS)
                                End If

                                ' Only the last stroke point follows the mouse, leaving the
                                ' earlier points created in vw_MouseDown at the press point.
                                CType(GoCurrentPipe.RealLink, Northwoods.Go.GoStroke).SetPoint(
                                    CType(GoCurrentPipe.RealLink, Northwoods.Go.GoStroke).PointsCount - 1, MeXMouse_Move)
                                ' Recomputes the pipe's route after its end point moved.
                                GoCurrentPipe.UpdateRoute()

                            Case workspaceModeEnum.workspaceModeNone
                                ' A single selected label may be dragged only when ShiftNeeded
                                ' ends up True: always when UseShiftForLabelDrags is not -1, and
                                ' only with Shift held when it is -1; otherwise the selection is
                                ' cleared so the label stays put.
                                ShowLockState = ShowLockStateEnum.Selected
                                '1. Drag a selected label for a selected junction that has just been clicked on.
                                If DiagramWS.Selection.Count = 1 Then
                                    Dim selEnum As Northwoods.Go.GoCollectionEnumerator = DiagramWS.Selection.GetEnumerator
                                    selEnum.MoveNext()
                                    If TypeOf selEnum.Current Is AFTDiagramLabel Then
                                        Dim ShiftNeeded As Boolean = False
                                        If COMPDATA.WorkspacePref.UseShiftForLabelDrags = -1 Then
                                            If My.Computer.Keyboard.ShiftKeyDown Then
                                                ShiftNeeded = True
                                            End If
                                        Else
                                            ShiftNeeded = True
                                        End If
                                        If ShiftNeeded Then
                                            ' Clearing WSLabelDefaultLocation on the owner marks
                                            ' the dragged label as placed by the user.
                                            If TypeOf (CType(selEnum.Current, AFTDiagramLabel)).ParentObj Is AFTDiagramJunction Then
                                                CType(CType(selEnum.Current, AFTDiagramLabel).ParentObj, AFTDiagramJunction).AFTJunction.WSLabelDefaultLocation = False
                                            ElseIf TypeOf (CType(selEnum.Current, AFTDiagramLabel)).ParentObj Is AFTDiagramPipe Then
                                                CType(CType(selEnum.Current, AFTDiagramLabel).ParentObj, AFTDiagramPipe).AFTPipe.WSLabelDefaultLocation = False
                                            End If
                                        Else
                                            DiagramWS.Selection.Clear()
                                        End If
                                    End If
                                End If
                            Case workspaceModeEnum.workspaceModeRenumberWizard


                        End Select

                    End If

                    ' The magnifier is updated on every move outside pan, prepaste and
                    ' multiple-junction modes, whichever button is held, using the document point
                    ' and the client mouse position.
                    If Not (FormMagnifier Is Nothing) Then
                        If FormMagnifier.MagnifierVisible = True Then
                            Call FormMagnifier.MagnifierShow(DiagramWS, NewX, e.Location)
                        End If
                    End If
                End If
            End If
        End If

    End Sub
End Class
