' Supplies toolbox drag feedback, toolbox shortcut tooltips, double-click handling for pipes and
' labels, and the mouse cursors of the workspace and renumbering diagrams. During a toolbox drag,
' DragOver always reports a Copy effect, which sends GiveFeedback into building a cursor from the
' dragged button's image. That bitmap, icon and cursor sit in the shared fields bmpDrag, icoDrag
' and crDrag, which setcursor also uses, so both release the previous set before making another.
' Tooltip handlers build rows of localized text into an HTML table and pass it to ttShow only when
' the shortcut label option is on. Double-click handlers set WorkspacePipeIndex or
' WorkspaceJctIndex before calling OpenSpecWindow. setcursor picks the workspace cursor from
' WorkspaceMode, the active tool and whether the object under the pointer is selected, while
' SetRenumberCursor selects the pipe or junction under the pointer in the renumbering view.
Imports AFTLibNet8
Imports System.Runtime.InteropServices
Imports System.Security.Permissions
Imports ArrowGlobal
Imports ArrowGlobal.ArrowEnumerators
Imports DevExpress.XtraNavBar
Imports DevExpress.XtraBars
Imports System.Math
Imports Arrow.PresContour
Imports Northwoods.Go

Partial Friend Class WorkspaceForm
    Inherits Form

#Region "Shared (or Global) Region:"

#End Region

#Region "Drag Icon Stuff"

    ''' <summary>
    ''' Runs repeatedly during a toolbox drag. Each Copy pass rebuilds the cursor from the sender
    ''' button's image, so the previous bitmap, cursor and icon handle are released first to keep
    ''' native handles from piling up across calls. The sender must be a ToolStripButton with an
    ''' Image; any exception is logged and the drag continues with whatever cursor was current.
    ''' </summary>
    Friend Sub IMG_Toolbox_GiveFeedback(sender As Object, e As GiveFeedbackEventArgs)
        Try
            If e.Effect = DragDropEffects.Copy Then
                ' Clean up resources
                If Not bmpDrag Is Nothing Then
                    bmpDrag.Dispose()
                End If

                If Not crDrag Is Nothing Then
                    crDrag.Dispose()
                End If

                If Not icoDrag Is Nothing Then
                    ' GetHicon creates a native icon that Icon.FromHandle does not own, so the
                    ' handle is destroyed explicitly rather than through Dispose.
                    DestroyIcon(icoDrag.Handle)
                End If

                ' Create new icon and assign it to the cursor.
                Dim ToolboxButton As ToolStripButton = DirectCast(sender, ToolStripButton)
                ' Make image from the toolstripbutton
                bmpDrag = New Bitmap(ToolboxButton.Image)
                ' Create icon from the bitmap image
                icoDrag = System.Drawing.Icon.FromHandle(bmpDrag.GetHicon)
                ' Create cursor from the icon (adapted from: http://support.microsoft.com/kb/841057)
                ' Under Mono a cursor from an icon handle is no X cursor; the icon's stream is.
                crDrag = IconCursor(bmpDrag)
                ' Specify that the cursor is from icon, not button. We're giving feedback.
                e.UseDefaultCursors = False
                Cursor.Current = crDrag
            Else
                ' Specify that the cursor isn't our drag cursor.
                e.UseDefaultCursors = True
                Cursor.Current = Cursors.Default
            End If
        Catch ex As Exception
            WriteLog(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Custom painting for a checked toolbox button: it fills the whole button with the highlight
    ''' colour and redraws its image centered, assuming a 32-pixel image, so for a 48 by 40 button
    ''' the image lands at (8, 4). Unchecked buttons only get a transparent background and keep the
    ''' default rendering.
    ''' </summary>
    Private Sub IMG_Toolbox_Paint(sender As Object, e As PaintEventArgs)
        'This code paints a button to look like it is pressed when it's selected.
        Dim PushButton As ToolStripButton = sender
        If PushButton.Checked = True Then
            e.Graphics.Clear(SystemColors.Highlight)
            ' The divisions yield Double and are converted to Integer for Point with halves
            ' rounded to even, so a 41-pixel width gives 4.5 and then x = 4.
            e.Graphics.DrawImage(PushButton.Image, New Point((PushButton.Width - 32) / 2, (PushButton.Height - 32) / 2))
        Else
            PushButton.BackColor = Color.Transparent
        End If
    End Sub

#End Region

#Region "Diagram Form"

#End Region

#Region "Plan View Renumbering"

#End Region

#Region "Workspace Tooltips"

    ''' <summary>
    ''' Accepting Copy on every DragOver is what keeps GiveFeedback in its custom-cursor branch for
    ''' the whole drag.
    ''' </summary>
    Friend Sub IMG_Toolbox_DragOver(sender As Object, e As DragEventArgs)
        e.Effect = DragDropEffects.Copy
    End Sub

    ''' <summary>
    ''' Hides any tooltip still showing, then builds the toolbox shortcut rows as (label, key) pairs
    ''' in localized text. The table is shown only when the first ToolboxData entry has
    ''' ShowShortcutLabel on, so with the option off the tooltip stays hidden.
    ''' </summary>
    Friend Sub IMG_Toolbox_MouseMove(ByVal o As Object, ByVal e As EventArgs)

        TooltipTools.HideToolTipHTML()

        Dim PushButton As ToolStripButton = o
        Dim rowData As New List(Of String())
        rowData.Add({LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Stay Active:", "", "", "", ""), LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Mouse Double-click", "", "", "", "")})
        rowData.Add({LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Morph:", "", "", "", ""), LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "CTRL", "", "", "", "")})
        rowData.Add({LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Split Pipe:", "", "", "", ""), LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "SHIFT", "", "", "", "")})

        If ToolboxData(1).ShowShortcutLabel = True Then
            ' The second argument is passed to ttShow as the tooltip width.
            ttShow(ToHTMLTable(rowData, "1", "Cellpadding=""2""", ""), 215)
        End If

    End Sub

    ''' <summary>
    ''' Shows the HTML tooltip over ToolStrip1 at TooltipLabel's location with the given width.
    ''' Exceptions are swallowed, so a failed display leaves no tooltip and nothing logged.
    ''' </summary>
    Sub ttShow(ByVal tip As String, ByVal wdth As Integer)
        Try
            TooltipTools.ShowToolTipHTML(tip, ToolStrip1, TooltipLabel.Bounds.Location, wdth)
        Catch ex As Exception
            'Sometimes, you get an error when trying to update the tooltip
            'Like when you click away
        End Try
    End Sub

    Friend Sub IMG_Toolbox_MouseUp(ByVal o As Object, ByVal e As MouseEventArgs)

        Dim PushButton As ToolStripButton = o

    End Sub

    ''' <summary>
    ''' Rows depend on the pipe drawing mode: Line mode adds the SHIFT right-angle shortcut, while
    ''' every other mode adds the two vertex rows instead, the flip row having an empty key cell.
    ''' Unlike the toolbox mouse-move handler, it does not hide an existing tooltip first.
    ''' </summary>
    Friend Sub ToolboxPipe_MouseEnter(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles ToolboxPipe.MouseEnter

        Dim padding As String = "".PadLeft(5)
        Dim rowData As New List(Of String())
        rowData.Add({LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Stay Active:", "", "", "", ""), LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Mouse Double-click", "", "", "", "")})

        If WorkspacePref.PipeDrawMode = PipeDrawModeEnum.Line Then
            rowData.Add({LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Right Angles:", "", "", "", ""), LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "SHIFT", "", "", "", "")})
        Else
            rowData.Add({LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Vertex Flip (if not at endpoint)", "", "", "", ""), ""})
            rowData.Add({LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "New Vertex (if at endpoint)", "", "", "", ""), LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "SHIFT", "", "", "", "")})
        End If

        If ToolboxData(1).ShowShortcutLabel = True Then
            ttShow(ToHTMLTable(rowData, "1", "Cellpadding=""2""", ""), 220)
        End If
    End Sub

    ''' <summary>
    ''' Lists the selection tool shortcuts. The two drag-direction rows for inside versus partial
    ''' box selection appear only when ReverseSelectBehavior is -1, so with any other value the
    ''' tooltip has three rows.
    ''' </summary>
    Friend Sub ToolboxSelection_MouseEnter(ByVal eventSender As Object, ByVal eventArgs As EventArgs)
        Dim padding As String = "".PadLeft(5)
        Dim padding2 As String = "".PadLeft(3)
        Dim rowData As New List(Of String())
        rowData.Add({LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Stay Active:", "", "", "", ""), LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "CTRL", "", "", "", "")})
        rowData.Add({LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Deselect:", "", "", "", ""), LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "SHIFT", "", "", "", "")})
        rowData.Add({LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Toggle Selection:", "", "", "", ""), LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "ALT", "", "", "", "")})

        If WorkspacePref.ReverseSelectBehavior = -1 Then
            rowData.Add({LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Select Completely Inside Box:", "", "", "", ""), LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Drag Right", "", "", "", "")})

            rowData.Add({LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Select Partially Inside Box:", "", "", "", ""), LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Drag Left", "", "", "", "")})
        End If

        If ToolboxData(1).ShowShortcutLabel = True Then
            ttShow(ToHTMLTable(rowData, "1", "Cellpadding=""2""", ""), 200)
        End If
    End Sub

    ''' <summary>
    ''' Opens the specification window for a double-clicked pipe. When the caller passes CurrentPipe
    ''' as 0 it is looked up from X and Y, and because it is ByRef the caller's variable may receive
    ''' the found index. Nothing opens while PopupFlag is set, when no pipe is found, or when the
    ''' selection holds more than one pipe or any junction or annotation.
    ''' </summary>
    Friend Sub LIN_Pipe_DblClick(ByRef X As Single, ByRef Y As Single, ByRef CurrentPipe As Integer)

        If EXE_Mode = True Then
            ' In EXE_Mode every later error is skipped and execution continues with the next
            ' statement.
            On Error Resume Next
        End If

        If PopupFlag = True Then Exit Sub

        Dim Xcoord As Single
        Dim Ycoord As Single
        Dim lngX As POINTAPI
        Dim lngY As POINTAPI

        Dim WindowHeight As Single
        Dim WindowWidth As Single
        Dim WindowTop As Single
        Dim WindowLeft As Single
        Dim WindowOption As Integer

        PipeWindowSize(WindowWidth, WindowHeight)

        ' The lookup is skipped when MaxPipeIndex is 0, leaving CurrentPipe at 0 so the check
        ' below exits.
        If CurrentPipe = 0 And MaxPipeIndex > 0 Then
            FindPipeNumber(CurrentPipe, X, Y, 0)
        End If

        'Check if unable to find pipe
        If CurrentPipe = 0 Then
            Exit Sub
        End If
        If SelectedObjs.NumSelectedPipes() > 1 Or SelectedObjs.NumSelectedJcts() > 0 Or SelectedObjs.NumSelectedAnnotations() > 0 Then
            Exit Sub
        End If

        ' Clearing the junction index marks the target as a pipe for the specification window.
        WorkspaceJctIndex = 0   'We are working with a pipe object
        WorkspacePipeIndex = CurrentPipe

        lngX.X = (Xcoord)
        lngY.Y = (Ycoord)

        WindowOption = 0
        ' With WindowOption 0 the window is centered on FORMMDI: for Left 100, Width 1000 and a
        ' 400-wide window, WindowLeft = 100 + 500 - 200 = 400.
        If WindowOption = 0 Then
            With FORMMDI
                WindowTop = .Top + (.Height / 2) - (WindowHeight / 2)
                WindowLeft = .Left + (.Width / 2) - (WindowWidth / 2)
            End With
        Else
            'Scroll the form so it is in a good position
            Xcoord = lngX.X
            Ycoord = lngY.Y
            ' This branch centers the window horizontally on the point, then clamps it to the
            ' primary screen's width and keeps its bottom at or above 95% of the screen height.
            WindowLeft = Xcoord - (WindowWidth / 2)
            If WindowLeft < 0 Then WindowLeft = 0
            If WindowLeft + WindowWidth > Screen.PrimaryScreen.Bounds.Width Then WindowLeft = Screen.PrimaryScreen.Bounds.Width - WindowWidth
            If WindowTop < 0 Then WindowTop = 0
            If WindowTop + WindowHeight > 0.95 * Screen.PrimaryScreen.Bounds.Height Then
                WindowTop = 0.95 * Screen.PrimaryScreen.Bounds.Height - WindowHeight
            End If
        End If

        ' ViewerVersion opens the window in data-review usage instead of normal usage.
        If Not ViewerVersion Then
            OpenSpecWindow(WindowLeft, WindowTop, specwinUsageEnum.specwinUsageNormal)
        Else
            OpenSpecWindow(WindowLeft, WindowTop, specwinUsageEnum.specwinUsageDataReview)
        End If

    End Sub


    ''' <summary>
    ''' Handles a double-click on a workspace label. ActiveLabelObjectTag encodes the owner by sign:
    ''' negative for a pipe, whose absolute value maps to a pipe index, positive for a junction. A
    ''' label still in its default location just opens the properties window as a plain double-click
    ''' would; a moved label instead asks whether to open properties or move the label back.
    ''' </summary>
    Friend Sub LBL_Objects_DoubleClick(ByVal eventSender As Object, ByVal eventArgs As EventArgs)
        Dim JctIndex As Integer
        Dim ObjTypeName As String
        Dim PipeIndex As Integer

        If PopupFlag = True Then Exit Sub

        ''Indicates the double-click is on the workspace
        WorkspaceDoubleClickFlag = True

        Dim ResetLabel As Boolean = False
        If ActiveLabelObjectTag < 0 Then 'Pipe label
            PipeIndex = PipeIndexFromTag(Math.Abs(ActiveLabelObjectTag))
            ' A tag that maps to no pipe (index 0) ends the handler without action.
            If PipeIndex = 0 Then Exit Sub
            If PipeObj(PipeIndex).WSLabelDefaultLocation = True Then
                ''If you double click a label that is in the default location, open the
                ''Properties window like normal.
                ActiveLabelObjectTag = 0
                ResetLabel = True
            End If
            ObjTypeName = "Pipe"
        ElseIf ActiveLabelObjectTag > 0 Then 'Jct label
            JctIndex = JctIndexFromTag(ActiveLabelObjectTag)
            If JctIndex = 0 Then Exit Sub
            If JctObj(JctIndex).WSLabelDefaultLocation = True Then
                ActiveLabelObjectTag = 0
                ResetLabel = True
            End If
            ObjTypeName = "Junction"
        End If

        If ResetLabel Then
            'Just open the Properties window like you would normally
            If SelectedObjs.AnySelected = False Then
                ' Reached only when nothing is selected; with a selection present, double-clicking
                ' a default-location label does nothing.
                If PipeIndex > 0 Then
                    WorkspacePipeIndex = PipeIndex
                    If Not ViewerVersion Then
                        OpenSpecWindow(-1, -1, specwinUsageEnum.specwinUsageNormal)
                    Else
                        OpenSpecWindow(-1, -1, specwinUsageEnum.specwinUsageDataReview)
                    End If
                ElseIf JctIndex > 0 Then
                    WorkspaceJctIndex = JctIndex
                    If Not ViewerVersion Then
                        OpenSpecWindow(-1, -1, specwinUsageEnum.specwinUsageNormal)
                    Else
                        OpenSpecWindow(-1, -1, specwinUsageEnum.specwinUsageDataReview)
                    End If
                End If
            End If
        Else
            'Reset the label position or open the specification window?
            If (ActiveLabelObjectTag > 0) Then
                ' Junctions are selected by positive index and pipes by negated index, so the
                ' object whose label was clicked is highlighted while the dialog is open.
                SelectObjectGraphics(JctIndex, False)
            Else
                SelectObjectGraphics(-PipeIndex, False)
            End If

            Dim GEN_ResetLabel As New GeneralOptionsForm
            With GEN_ResetLabel
                .Text = "Action"
                .NumOptions = 2
                .OPT_GeneralOptions_Option1.Text = "Open " & ObjTypeName & " Properties Window"
                .OPT_GeneralOptions_Option2.Text = "Move " & ObjTypeName & " Label to Default Location"
                ' Option 1 is preselected, so accepting the default choice opens the properties
                ' window.
                .OPT_GeneralOptions_Option1.Checked = True
                .ArrangeForm(False)
                .ShowExplanationLabel = False
                .ShowRemember = False

                .HelpID = 564
                .ShowDialog()

                ' OptChosen 0 is the first option and 1 the second; any other value leaves the
                ' object and its label unchanged.
                Select Case .OptChosen
                    Case 0 'Open the specification window
                        If PipeIndex > 0 Then
                            WorkspacePipeIndex = PipeIndex
                            If Not ViewerVersion Then
                                OpenSpecWindow(-1, -1, specwinUsageEnum.specwinUsageNormal)
                            Else
                                OpenSpecWindow(-1, -1, specwinUsageEnum.specwinUsageDataReview)
                            End If
                        ElseIf JctIndex > 0 Then
                            WorkspaceJctIndex = JctIndex
                            If Not ViewerVersion Then
                                OpenSpecWindow(-1, -1, specwinUsageEnum.specwinUsageNormal)
                            Else
                                OpenSpecWindow(-1, -1, specwinUsageEnum.specwinUsageDataReview)
                            End If
                        End If
                    Case 1 'Move the label back to default position
                        If PipeIndex > 0 Then
                            With PipeObj(PipeIndex)
                                .WSLabelDefaultLocation = True

                                .UpdateLabel(True)
                            End With
                        ElseIf JctIndex > 0 Then
                            With JctObj(JctIndex)
                                .WSLabelDefaultLocation = True

                                .UpdateJctLabel(True)
                                ' Junctions also refresh the label on their GoJunction diagram
                                ' object, which the pipe branch does not do.
                                UpdateObjectLabel(JctObj(JctIndex).GoJunction)
                            End With
                        End If

                        ' Clearing the active tag after the move means a later double-click no
                        ' longer refers to this label.
                        ActiveLabelObjectTag = 0

                    Case Else
                        'No Action
                End Select
            End With
            ' The dialog is disposed after its choice is read, since closing a form shown with
            ' ShowDialog does not dispose it.
            GEN_ResetLabel.Dispose()

            NoItemsSelected(False)
        End If

    End Sub

    ''' <summary>
    ''' Clearing the flag on every mouse-down on a label means WorkspaceDoubleClickFlag is true only
    ''' after a label double-click with no press since.
    ''' </summary>
    Friend Sub LBL_Objects_MouseDown(ByVal eventSender As Object, ByVal eventArgs As MouseEventArgs)
        WorkspaceDoubleClickFlag = False
    End Sub

#End Region

#Region "Workspace Cursor"

    ' shows proper mouse cursor based on current workspace mode
    Friend Sub vw_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles DiagramWS.MouseEnter
        setcursor()
    End Sub

    ''' <summary>
    ''' Chooses the workspace cursor. It first releases the bitmap, cursor and icon shared with the
    ''' toolbox drag feedback, then looks at the topmost object at the last input point. A GoHandle
    ''' under the pointer leaves the cursor untouched. With mousedown True it applies temporary
    ''' cursors driven by the active tool; otherwise it applies the mode's standing cursor. Each
    ''' branch sets Cursor and DefaultCursor together.
    ''' </summary>
    Public Sub setcursor(Optional ByVal mousedown As Boolean = False)
        ' clean up
        If Not Me.bmpDrag Is Nothing Then
            Me.bmpDrag.Dispose()
        End If

        If Not Me.crDrag Is Nothing Then
            Me.crDrag.Dispose()
        End If

        If Not Me.icoDrag Is Nothing Then
            DestroyIcon(Me.icoDrag.Handle)
        End If

        ' see if there's an object under the cursor
        Dim obj As GoObject = DiagramWS.PickObject(True, True, DiagramWS.LastInput.DocPoint, True)
        ' WorkspacePrePaste objects count as selected so the move cursor shows over them.
        Dim objselect As Boolean = False
        If Not obj Is Nothing Then
            ' ignore handles
            If TypeOf obj Is GoHandle Then Return

            ' see if object is selected (so you can drag it)
            If TypeOf obj Is WorkspacePrePaste Then
                ' pre-pasted objects aren't technically selected, but let them be draggable
                objselect = True
            ElseIf DiagramWS.Selection.Contains(obj) Then
                objselect = True
            End If
        End If

        If mousedown Then
            ' temporary cursors (for mouse down events)
            If TypeOf DiagramWS.Tool Is GoToolRelinking Or TypeOf DiagramWS.Tool Is GoToolResizing Or TypeOf DiagramWS.Tool Is AFTRubberBandingTool Then
                ' Relinking, resizing and rubber-band tools override the mode and always show a
                ' cross while the button is down.
                DiagramWS.Cursor = Cursors.Cross
                DiagramWS.DefaultCursor = Cursors.Cross
            Else
                Select Case WorkspaceMode
                    Case workspaceModeEnum.workspaceModeDrawSinglePipe, workspaceModeEnum.workspaceModeDrawMultiplePipe, workspaceModeEnum.workspaceModeAnnotate
                        DiagramWS.Cursor = Cursors.Cross
                        DiagramWS.DefaultCursor = Cursors.Cross
                        Return
                    Case workspaceModeEnum.workspaceModePan
                        ' Pan uses the grab hand while pressed and the open hand otherwise.
                        ' Multi-junction mode has no mouse-down case of its own and falls to the
                        ' move or default choice here.
                        DiagramWS.Cursor = CursorHandGrab
                        DiagramWS.DefaultCursor = CursorHandGrab
                        Return
                    Case Else
                        ' show move icon if mouse hovers over a selected object
                        If objselect = True Then
                            DiagramWS.Cursor = CursorMove
                            DiagramWS.DefaultCursor = CursorMove
                        Else
                            DiagramWS.Cursor = Cursors.Default
                            DiagramWS.DefaultCursor = Cursors.Default
                        End If
                End Select
            End If
            Return
        End If

        ' permanent cursors
        Select Case WorkspaceMode
            Case workspaceModeEnum.workspaceModeDrawSinglePipe, workspaceModeEnum.workspaceModeDrawMultiplePipe, workspaceModeEnum.workspaceModeAnnotate
                DiagramWS.Cursor = Cursors.Cross
                DiagramWS.DefaultCursor = Cursors.Cross
            Case workspaceModeEnum.workspaceModePan
                DiagramWS.Cursor = CursorHandOpen
                DiagramWS.DefaultCursor = CursorHandOpen
            Case workspaceModeEnum.workspaceModeDrawMultipleJunctions
                ' Multi-junction placement shows the current junction button's image as the
                ' cursor, built as in the drag feedback and kept in the same fields, which the
                ' next call to this method or to GiveFeedback releases.
                With currentMultiJctButton
                    ' Make image from the toolstripbutton
                    Me.bmpDrag = New Bitmap(.Image)
                    ' Create icon from the bitmap image
                    Me.icoDrag = System.Drawing.Icon.FromHandle(Me.bmpDrag.GetHicon)
                    ' Create cursor from the icon (adapted from: http://support.microsoft.com/kb/841057)
                    Me.crDrag = IconCursor(Me.bmpDrag)
                    DiagramWS.Cursor = crDrag
                    DiagramWS.DefaultCursor = crDrag
                End With
            Case Else
                ' show move icon if mouse hovers over a selected object
                If objselect = True Then
                    DiagramWS.Cursor = CursorMove
                    DiagramWS.DefaultCursor = CursorMove
                Else
                    DiagramWS.Cursor = Cursors.Default
                    DiagramWS.DefaultCursor = Cursors.Default
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Finds the object under the pointer in DiagramRenumber, makes it the only selection and sets
    ''' the renumber cursor. The pointer's screen position is converted to view and then document
    ''' coordinates. When the renumber option reads 0, RenumberChoosePipe is True and only a
    ''' junction target can be selected; otherwise only a pipe can be.
    ''' </summary>
    Public Sub SetRenumberCursor(Optional ByVal mousedown As Boolean = False)
        ' Unless the mouse in the DiagramRenumber is completely dragged into a pipe or label,
        'the pipe cursor is on by default, meaning all objects (junction, pipe, etc...) are
        'treated like a pipe.
        Dim Xp As Integer
        Dim Yp As Integer
        Dim Renumbermouseposition As System.Drawing.Point = DiagramRenumber.PointToClient(Cursor.Position)
        Dim PointDocLoc As PointF = DiagramRenumber.ConvertViewToDoc(Renumbermouseposition)
        Xp = PointDocLoc.X
        Yp = PointDocLoc.Y

        Dim RenumberObject As GoObject
        Dim RenumberActivePipeObject As AFTDiagramPipe
        ' The 6 by 6 box starts 4 units left of and above the point, so for a pointer at (100, 50)
        ' it spans 96 to 102 in x and 46 to 52 in y.
        Dim RenumberActivePipeObjRect As New RectangleF(New PointF((PointDocLoc.X - 4), (PointDocLoc.Y - 4)), New SizeF(6, 6))
        Dim RenumberActiveObjects As GoCollection
        Dim RenumberChoosePipe As Boolean

        Dim RenumberActiveJunction As GoObject
        Dim RenumberActiveLabel As GoObject
        Dim RenumberUndoIndex As Integer

        Dim RenumberSelPipeCGObject As GoObject
        Dim RenumberSelPipePenWidth As Single

        ' Objects whose bounds touch the small box are picked, and the pick stops at 1000 objects.
        RenumberActiveObjects = DiagramRenumber.Observed.PickObjectsInRectangle(True, True, RenumberActivePipeObjRect, GoPickInRectangleStyle.AnyIntersectsBounds, Nothing, 1000)

        If GetOption(FORMMDI.Renumberer.FRM_ObjectRenumber, -1) = 0 Then
            RenumberChoosePipe = True
        End If

        ' if a pipe, junction (or image) or label sits right on top of the pipe

        DiagramRenumber.Focus()

        ' Within each kind the last object picked wins. A pipe counts only when its line itself
        ' crosses the box, not just its bounds, and a label stands in for its parent object.
        For Each RenumberActiveObj In RenumberActiveObjects
            If TypeOf (RenumberActiveObj) Is AFTDiagramPipe Then
                RenumberActivePipeObject = RenumberActiveObj
                If RenumberActivePipeObject.PipeIntersectsRectangle(RenumberActivePipeObjRect) = True Then
                    RenumberSelPipeCGObject = RenumberActiveObj
                End If
            ElseIf TypeOf (RenumberActiveObj) Is AFTDiagramJunction Or TypeOf (RenumberActiveObj) Is AFTDiagramImage Then
                RenumberActiveJunction = RenumberActiveObj
            ElseIf TypeOf (RenumberActiveObj) Is AFTDiagramLabel Then
                RenumberActiveLabel = CType(RenumberActiveObj, AFTDiagramLabel).ParentObj
            End If
        Next

        ' In junction mode a junction or image under the pointer replaces any label parent as the
        ' target.
        If RenumberActiveJunction Is Nothing Then
        ElseIf RenumberChoosePipe = True Then
            RenumberActiveLabel = RenumberActiveJunction
            RenumberUndoIndex = JctIndexFromTag(RenumberActiveLabel.Tag)
        End If

        ' In pipe mode a pipe crossing the box replaces any label parent as the target.
        If RenumberSelPipeCGObject Is Nothing Then
        ElseIf RenumberChoosePipe = False Then
            RenumberActiveLabel = RenumberSelPipeCGObject
            RenumberUndoIndex = PipeIndexFromTag(RenumberActiveLabel.Tag)
        End If

        DiagramRenumber.Selection.Clear()
        ' A junction target is selected only in junction mode; in pipe mode a non-junction target
        ' is cast to AFTDiagramPipe and selected. Any other combination leaves the selection
        ' empty.
        If RenumberActiveLabel Is Nothing Then
        ElseIf TypeOf (RenumberActiveLabel) Is AFTDiagramJunction Then
            If RenumberChoosePipe = True Then
                DiagramRenumber.Selection.Add(RenumberActiveLabel)
            End If
        ElseIf RenumberChoosePipe = False Then
            RenumberSelPipePenWidth = CType(RenumberActiveLabel, AFTDiagramPipe).Pen.Width
            CType(RenumberActiveLabel, AFTDiagramPipe).PenWidth = RenumberSelPipePenWidth
            DiagramRenumber.Selection.Add(RenumberActiveLabel)
        End If

        ' The cursor follows the same option that chose the mode, so it is set even when nothing
        ' was found under the pointer.
        If GetOption(FORMMDI.Renumberer.FRM_ObjectRenumber, -1) = 0 Then
            DiagramRenumber.Cursor = CursorRenumberJct
            DiagramRenumber.DefaultCursor = CursorRenumberJct
        Else
            DiagramRenumber.Cursor = CursorRenumberPipe
            DiagramRenumber.DefaultCursor = CursorRenumberPipe
        End If

        ' Repaints the view so the cleared or new selection shows at once.
        DiagramRenumber.Invalidate()

    End Sub
    ''' <summary>
    ''' Hover re-runs setcursor so the move or default cursor follows whether the object now under
    ''' the pointer is selected.
    ''' </summary>
    Friend Sub vw_MouseHover(ByVal sender As Object, ByVal e As EventArgs) Handles DiagramWS.MouseHover
        setcursor()
    End Sub

#End Region

End Class
