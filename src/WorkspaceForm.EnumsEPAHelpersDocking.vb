Option Compare Text

Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports DevExpress.Utils
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Docking
Imports Northwoods.Go

Partial Friend Class WorkspaceForm
    Inherits System.Windows.Forms.Form

    Friend Enum CtrlKeyDownEnum
        None
        Shift
        Ctrl
        Both
    End Enum
    Friend Enum EPA_UnitType
        Imperial
        Metric
    End Enum
    Public Enum ShowLockStateEnum
        None
        All
        Selected
    End Enum

#Region " Designer Declarations "
#End Region

    'get curve from array based on 'CurveID'
    Public Function GetCurveFromNumber(CurveIDToFind As String, curves() As EPANetFile.EPA_Curve) As EPANetFile.EPA_Curve
        Dim idx As Integer
        For idx = 1 To curves.Length - 1
            'legend element # matches 
            If curves(idx).CurveID = CurveIDToFind Then
                Return curves(idx)
            End If
        Next
        Return Nothing
    End Function

    'dead end if the number only has one link (not incl. pump) attached to it (considering if the junction is the downstream link)
    Public Function EPA_IsDeadEnd(number As Integer, [import] As TransferEPA.EPA_Info) As Boolean
        Dim count As Integer = 0
        Dim pipes() As EPANetFile.EPA_Pipe = [import].GetPipes
        For i As Integer = 1 To pipes.Length - 1
            If pipes(i).UpstreamNumber = number Then Return False
            If pipes(i).DownstreamNumber = number Then count += 1
        Next
        If count = 1 Then Return True
        Return False
    End Function

    'the number only has links attached to it as an upstream number (except for pumps) i.e. flow assigned node. All links recieve some assigned flow from this node.
    Public Function EPA_IsAssignedFlow(number As Integer, [import] As TransferEPA.EPA_Info)
        Dim count As Integer = 0
        Dim pipes() As EPANetFile.EPA_Pipe = [import].GetPipes
        For i As Integer = 1 To pipes.Length - 1
            If pipes(i).DownstreamNumber = number Then Return False
            If pipes(i).UpstreamNumber = number Then count += 1
        Next
        If count = 1 Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Returns the first match from index 1 up, or 0 when none matches, since the result is never
    ''' assigned. Index 0 is never searched, so 0 means not found. With lookingForFormerLink, only
    ''' junctions that carry a valve, pump, control valve, relief valve or check valve count.
    ''' </summary>
    Public Function GetJunctionIndexFromJunctionNumber(number As Integer, lookingForFormerLink As Boolean) As Integer
        For i As Integer = 1 To JctObj.Length - 1
            If lookingForFormerLink Then
                If JctObj(i).Number = number And (Not JctObj(i).JValve Is Nothing Or Not JctObj(i).JPump Is Nothing Or
                                                  Not JctObj(i).JControlValve Is Nothing Or Not JctObj(i).JReliefValve Is Nothing Or
                                                  Not JctObj(i).JCheckValve Is Nothing) Then
                    Return CInt(i)
                End If
            Else
                If JctObj(i).Number = number Then
                    Return CInt(i)
                End If
            End If
        Next
    End Function

    ''' <summary>
    ''' Maps map scale to a drawing shrink factor, smaller as the scale grows. Every integer falls
    ''' in exactly one band: up to 30 gives 1.0, 31-248 gives 0.5, 249-498 gives 0.35, 499-1499
    ''' gives 0.25, 1500-2999 gives 0.1, 3000 and above gives 0.05. For example, scale 500 gives
    ''' 0.25.
    ''' </summary>
    Public Function GetShrinkCoefficent(scale As Integer) As Double
        If scale < 31 Then
            Return 1.0
        ElseIf scale > 30 And scale < 249 Then
            Return 0.5
        ElseIf scale > 248 And scale < 499 Then
            Return 0.35
        ElseIf scale > 498 And scale < 1500 Then
            Return 0.25
        ElseIf scale > 1499 And scale < 3000 Then
            Return 0.1
        ElseIf scale > 2999 Then
            Return 0.05
        End If
    End Function

#Region " Build Objects from Charts Import "

    Friend Sub BuildDDCSystem()

    End Sub

#End Region

#Region "Functions, Etc. called from MDI"

    ''' <summary>
    ''' Index 0 and Nothing entries are skipped. For junctions, the diagram image is what is added
    ''' to the diagram selection. Any exception is discarded, so items handled before a failure stay
    ''' selected.
    ''' </summary>
    Public Sub SelectAll()
        Try
            If Not JctObj Is Nothing Then
                For count As Integer = 1 To JctObj.Length - 1
                    If Not JctObj(count) Is Nothing Then
                        JctObj(count).Selected = True
                        Me.DiagramWS.Selection.Add(JctObj(count).GoJunction.Image)
                    End If
                Next
            End If
            If Not PipeObj Is Nothing Then
                For count As Integer = 1 To PipeObj.Length - 1
                    If Not PipeObj(count) Is Nothing Then
                        PipeObj(count).Selected = True
                        Me.DiagramWS.Selection.Add(PipeObj(count).GoPipe)
                    End If
                Next
            End If
            ' Runs after every Selected flag is set, so the arrays see the full selection.
            SetSelectedArrays()
            UpdateSelectionCount(True, True)
        Catch ex As Exception
        End Try
    End Sub

    Friend Sub Import_Cancel()
        ' The message form is shown before the clear and closed only after the zoom calls, so it
        ' stays up for the whole operation.
        Dim CancelCheck As New CancelForm
        CancelCheck.Show()
        CancelCheck.ShowGenericMessage(AFTAppName, "Clearing import components from file. Please wait...", False)
        ' Everything is selected just before the menu delete call.
        SelectAll()
        FORMMDI.MNU_EditDelete()
        FORMMenus.DoZoom("Fit", Me.DiagramWS)
        FORMMenus.DoZoom("100", Me.DiagramWS)
        CancelCheck.Close()
    End Sub

    'Launch PSIM webpage
    Private Sub AftLabelPoweredBy1_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles AftLabelPoweredBy1.ItemClick
        System.Diagnostics.Process.Start("https://www.vendor.example/PSIM")
    End Sub

    Private Sub BTN_AlertText_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BTN_AlertText.ItemClick
        FORMMDI.BTN_AlertText_Click(sender, e)
    End Sub

#End Region

#Region " Workspace Diagram Events "

    Private Sub DiagramWS_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles DiagramWS.MouseLeave
        If FormMagnifier Is Nothing Then Exit Sub
        If Not FormMagnifier.Visible Then Exit Sub
        FormMagnifier.MagnifierHide()
    End Sub

#End Region

#Region " Splitter Events "

    Private Sub Splitter_Undefined_Paint(sender As Object, e As PaintEventArgs) Handles Splitter_Undefined.Paint
        Dim G As System.Drawing.Graphics = e.Graphics
        Dim PD As Pen = New Pen(ControlPaint.Dark(Splitter_Undefined.BackColor))

        G.DrawLine(PD, New Point(e.ClipRectangle.Location), New Point(e.ClipRectangle.Left, e.ClipRectangle.Bottom))
        PD.Dispose()
        G = e.Graphics
        PD = New Pen(ControlPaint.Dark(Splitter_Undefined.BackColor))

        ' Width - 1 keeps the right-hand line inside the clip area. Together with the left line,
        ' this draws a dark edge on both sides of the region being painted.
        G.DrawLine(PD, New Point(e.ClipRectangle.Left + e.ClipRectangle.Width - 1, e.ClipRectangle.Top), New Point(e.ClipRectangle.Left + e.ClipRectangle.Width - 1, e.ClipRectangle.Bottom))
        PD.Dispose()
    End Sub


#End Region

    Private Sub ToolboxPipe_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles ToolboxPipe.MouseLeave
        Me.TooltipTools.HideToolTipHTML()
    End Sub

    Private Sub ToolboxAnnotation_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles ToolboxAnnotation.MouseMove
        Me.TooltipTools.HideToolTipHTML()
    End Sub

#Region "---< Docking window>---"
    Private Sub DockPanel1_Click(sender As Object, e As EventArgs) Handles DockPanel1.Click

    End Sub
    Private Sub DockPanel1_ClosingPanel(sender As Object, e As DockPanelCancelEventArgs) Handles DockPanel1.ClosingPanel
        ' Closing is refused and the panel goes back to the left edge, so the tools panel can
        ' never be closed, only re-docked.
        e.Cancel = True
        DockPanel1.Dock = DockingStyle.Left
    End Sub

    Private Sub DockPanel1_DockChanged(sender As Object, e As EventArgs) Handles DockPanel1.DockChanged
        ' The close button is shown only while floating. Pressing it runs ClosingPanel, which
        ' docks the panel back on the left.
        If DockPanel1.Dock = DockingStyle.Float Then
            DockPanel1.Options.ShowCloseButton = True
            DockPanel1.FloatForm.Name = "Tools"
        Else
            DockPanel1.Options.ShowCloseButton = False
        End If
    End Sub

    ''' <summary>
    ''' Set size to current border point.
    ''' </summary>
    Private Function ToolbarSize(TestWidth As Integer) As Drawing.Size
        Dim min As Integer = 600
        ' Base widths 72, 108 and 144 each get the toolstrip's left and right padding plus 4. With
        ' zero padding they are 76, 112 and 148.
        Dim divider As Integer = 72 + ToolStrip1.Padding.Left + ToolStrip1.Padding.Right + 4
        Dim min1 As Integer = 108 + ToolStrip1.Padding.Left + ToolStrip1.Padding.Right + 4
        Dim min2 As Integer = 144 + ToolStrip1.Padding.Left + ToolStrip1.Padding.Right + 4
        ' The toolstrip limits are reset on every call, so the bounds follow any change to its
        ' padding.
        Me.ToolStrip1.MinimumSize = New Drawing.Size(divider, 0)
        Me.ToolStrip1.MaximumSize = New Drawing.Size(min2, 0)
        ' The width snaps to one of three steps, and the height (held in min) goes down as the
        ' width goes up. With zero padding, 60 gives 76x540, 130 gives 112x400 and 200 gives
        ' 148x300. Any width inside the range takes the middle step, not the width asked for.
        If TestWidth < divider Then
            TestWidth = divider
            min = 540
        ElseIf TestWidth > min2 Then
            TestWidth = min2
            min = 300
        Else 'TestWidth >= divider And TestWidth <= min2
            TestWidth = min1
            min = 400
        End If
        Dim vv As Drawing.Size = New Drawing.Size(TestWidth, min)
        ToolbarSize = vv
    End Function

    'All sizing restrictions are handled here.
    Private Sub DockManager1_EndSizing(sender As Object, e As EndSizingEventArgs) Handles DockManager1.EndSizing
        If e.Panel Is DockPanel1 Then
            Dim Sz As Drawing.Size = ToolbarSize(e.Panel.Width)
            ' Four more pixels go on top of the snapped width. The floating window's client area
            ' gets the same size, so it matches the panel whether docked or floating.
            Sz.Width = Sz.Width + 4
            e.Panel.Size = Sz
            If Not e.Panel.FloatForm Is Nothing Then
                e.Panel.FloatForm.ClientSize = Sz
            End If
        End If
    End Sub

    'do not allow Tools Toolbar to dock as a tabbed document, at the top, at the bottom or as fill.
    Private Sub DockManager1_StartDocking(ByVal sender As Object, ByVal e As Docking.DockPanelCancelEventArgs) Handles DockManager1.StartDocking
        ' These options are set on whichever panel starts docking, not only DockPanel1. They are
        ' set again each time docking starts.
        e.Panel.Options.AllowDockAsTabbedDocument = False
        e.Panel.Options.AllowDockTop = False
        e.Panel.Options.AllowDockBottom = False
        e.Panel.Options.AllowDockFill = False
    End Sub
#End Region

    Private Sub LoopThroughWorkspacePipes()
        Dim Items As GoLayerCollectionObjectEnumerator = DiagramWS.Document.GetEnumerator()
        Dim PipeCpy As AFTDiagramPipe

        Dim WksPLinkClr As Color
        While Items.MoveNext
            ' Colors are written to each pipe item in the document.
            If TypeOf Items.Current Is AFTDiagramPipe Then
                PipeCpy = CType(Items.Current, AFTDiagramPipe)
                WksPLinkClr = CType(Items.Current, AFTDiagramPipe).AFTPipe.WkspLinkPipeColor

                ' A non-empty workspace link color wins. Otherwise the pipe's pen color is kept as
                ' the color-map color.
                If CommonNumbers.GetBit(1, VisualOutput.VRColorMapOptions) = 0 Or VisualOutput.VRColorMaps(VisualOutput.CurrentVRImage) = False Then
                    If PipeCpy.PenColor <> WorkspacePref.PipeColor Then
                        PipeCpy.ColorMapColor = PipeCpy.PenColor
                    Else
                        PipeCpy.ColorMapColor = WorkspacePref.PipeColor
                    End If
                    If Not WksPLinkClr.IsEmpty Then
                        PipeCpy.ColorMapColor = WksPLinkClr
                    End If

                End If

            End If

        End While
    End Sub

    Private Sub WorkspaceForm_PreviewKeyDown(sender As Object, e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles Me.PreviewKeyDown

    End Sub

    Private Sub BarManager1_EditorKeyPress(sender As Object, e As KeyPressEventArgs) Handles BarManager1.EditorKeyPress
    End Sub

    Private Sub BarManager1_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarManager1.ItemClick

    End Sub

    Private Sub BarManager1_ItemPress(sender As Object, e As ItemClickEventArgs) Handles BarManager1.ItemPress

    End Sub

    ''' <summary>
    ''' A cursor from a bitmap, made from the bitmap's icon written to a stream: under Mono a cursor
    ''' made from the GetHicon handle is no X cursor, and setting it ends the program (BadCursor).
    ''' </summary>
    Private Shared Function IconCursor(ByVal Img As Bitmap) As Cursor
        Dim ms As New IO.MemoryStream
        System.Drawing.Icon.FromHandle(Img.GetHicon).Save(ms)
        ms.Position = 0
        Return New Cursor(ms)
    End Function

#Region " Workspace diagram, toolbox and zoom panel events "

    Private Sub DiagramWS_KeyDown(sender As Object, e As KeyEventArgs) Handles DiagramWS.KeyDown
        ' Keys typed in the diagram reach the form's shortcuts once: through the key preview when
        ' the form has it, otherwise from here.
        If Not Me.KeyPreview Then Form_KeyDown(sender, e)
    End Sub

    Private Sub DiagramWS_MouseUp(sender As Object, e As MouseEventArgs) Handles DiagramWS.MouseUp
        ' The press is over: no delayed properties tip, and the wheel zooms again.
        TimerRightMouseDown.Stop()
        FirstDrag = False

        ' Ends the pan that a middle-button press started in vw_MouseDown.
        If e.Button = MouseButtons.Middle AndAlso WorkspaceMode = workspaceModeEnum.workspaceModePan Then
            setWorkspaceMode(workspaceModeEnum.workspaceModeNone)
        End If

        ' Clears any highlight on temporary junctions.
        For Each JCT As AFTDiagramJunction In TempJunctions
            JCT.AFTPaintSelected = False
        Next

        ' The box dragged with the annotation tool becomes a new annotation through the edit form,
        ' as on the visual report; its OK adds it to the manager and the workspace (owner 1).
        If e.Button = MouseButtons.Left AndAlso WorkspaceMode = workspaceModeEnum.workspaceModeAnnotate AndAlso GoCurrentAnnotation IsNot Nothing Then
            With New AnnotationForm
                .ParentFormType = 1
                DiagramWS.Document.Remove(GoCurrentAnnotation)
                .ShowAnnotation(DiagramWS, GoCurrentAnnotation)
                .ShowDialog()
            End With
            AnnotationMgr.SetZorders()
            DiagramWS.AllowSelect = True
        End If

        ' A pipe drawn with the pipe tool ends where the button is let go: the junctions under its
        ' ends take it in as the model load joins them (SetConnectedPipes, which also sets the
        ' pipe's junction tags), it gets its label and one undo step, the counts, lists, menus and
        ' Model Data follow it as the selection, and the single-pipe tool goes off.
        If e.Button = MouseButtons.Left AndAlso GoCurrentPipe IsNot Nothing AndAlso (WorkspaceMode = workspaceModeEnum.workspaceModeDrawSinglePipe OrElse WorkspaceMode = workspaceModeEnum.workspaceModeDrawMultiplePipe) Then
            Dim NewPipe As CPipe = GoCurrentPipe.AFTPipe
            GoCurrentPipe = Nothing
            For j As Integer = 1 To MaxJctIndex
                Dim JctBounds As RectangleF = CType(JctObj(j).GoJunction.Image, Northwoods.Go.GoObject).Bounds
                If JctBounds.Contains(NewPipe.PointStart) OrElse JctBounds.Contains(NewPipe.PointEnd) Then JctObj(j).SetConnectedPipes(False)
            Next
            NewPipe.UpdateLabel(True)
            UndoRedoManager.AddAction_WorkspaceAdd(UndoRedoMgr.actionObjTypeEnum.actionObjTypePipe, NewPipe.Number, UndoRedoMgr.ActionSetTypeEnum.actionSetWkspcAdd)
            UndoRedoManager.FinalizeUndoSet(False)
            PipeChangeEffect(NewPipe.PipeIndex, True)
            ModelSavedFlag = ModelSaveFlagEnum.modelNotSavedEraseOutputRequired
            DiagramWS.AllowSelect = True
            If Not HoldWorkspaceState Then setWorkspaceMode(workspaceModeEnum.workspaceModeNone)
            UpdateSelectionCount(True, True)
            Call UndefinedObjectsForm1.LoadListBoxes()
            If FORMInput.WindowState <> FormWindowState.Minimized Then FormInputFillData()
        End If
    End Sub

    Private Sub DiagramWS_ObjectSingleClicked(sender As Object, e As GoObjectEventArgs) Handles DiagramWS.ObjectSingleClicked
        ' The click changed the selection: the selected lists and the menus follow it.
        SetSelectedArrays()
        ChangeMenus(PrimaryWindowEnum.WORKSPACE_WINDOW)
    End Sub

    Private Sub DiagramWS_SelectionFinished(sender As Object, e As EventArgs) Handles DiagramWS.SelectionFinished
        ' A rubber band changed the selection: the objects' flags and selected lists (SetSelectedArrays), the status bar and the menus follow it.
        UpdateSelectionCount(True, False)
        ChangeMenus(PrimaryWindowEnum.WORKSPACE_WINDOW)
    End Sub

    Private Sub DiagramWS_SelectionMoved(sender As Object, e As EventArgs) Handles DiagramWS.SelectionMoved
        ' The drag is one undo step (the selection's before places against its new ones), as a rotation records its move.
        SelectedObjs.SelectionMoved()
        WORKMOD.SelectionMoved(DiagramWS)
    End Sub

    Private Sub ToolStrip1_DragOver(sender As Object, e As DragEventArgs) Handles ToolStrip1.DragOver
        ' A toolbox button dragged over the strip between buttons reports Copy, as over a button.
        e.Effect = DragDropEffects.Copy
    End Sub

    Private Sub ToolStrip1_MouseDown(sender As Object, e As MouseEventArgs) Handles ToolStrip1.MouseDown
        FORMMDI.SetActiveForm(Me)
        TooltipTools.HideToolTipHTML()
    End Sub

    Private Sub SetAsDefaultToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SetAsDefaultToolStripMenuItem.Click
        ' The current toolbox layout and colours become the user's defaults.
        Write_INI_ToolboxPreferences()
    End Sub

    Private Sub UserDefaultsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UserDefaultsToolStripMenuItem.Click
        Read_INI_ToolboxPref(0)
        ArrangeWorkspaceToolbox()
        UpdateWorkspaceJunctionIcons()
        UpdateJctImages()
    End Sub

    Private Sub FathomDefaultsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FathomDefaultsToolStripMenuItem.Click
        LoadToolboxPrefDefaults(Color.Empty)
        ArrangeWorkspaceToolbox()
        UpdateWorkspaceJunctionIcons()
        UpdateJctImages()
    End Sub

    Private Sub tbZoom_Scroll(sender As Object, e As EventArgs) Handles tbZoom.Scroll
        ' The box shows the percentage while the slider moves; it is applied when the slider is let go.
        txtZoom.Text = CStr(tbZoom.Value)
    End Sub

    Private Sub tbZoom_MouseUp(sender As Object, e As MouseEventArgs) Handles tbZoom.MouseUp
        FORMMenus.DoZoom(CStr(tbZoom.Value), DiagramWS)
    End Sub

    Private Sub tbZoom_LostFocus(sender As Object, e As EventArgs) Handles tbZoom.LostFocus
        ' A value set with the keyboard is applied when the slider loses the focus.
        If tbZoom.Value <> CInt(DiagramWS.DocScale * 100) Then
            FORMMenus.DoZoom(CStr(tbZoom.Value), DiagramWS)
        End If
    End Sub

    Private Sub txtZoom_KeyDown(sender As Object, e As KeyEventArgs) Handles txtZoom.KeyDown
        ' Enter applies the typed percentage; DoZoom moves the slider to it.
        If e.KeyCode <> Keys.Enter Then Exit Sub
        e.SuppressKeyPress = True
        FORMMenus.DoZoom(txtZoom.Text.Trim, DiagramWS)
    End Sub

#End Region
End Class
