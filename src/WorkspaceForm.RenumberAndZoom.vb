' Handles the workspace form's drawing-tool buttons, wheel and slider zoom, junction icon style
' and colors, and click-to-renumber on the renumber diagram. Toolbox clicks and setWorkspaceMode
' set the shared WorkspaceMode field and swap the active diagram tool, while button and slider
' zoom requests go through FORMMenus.DoZoom and wheel zoom rescales DiagramWS around the cursor. A
' click on DiagramRenumber finds the hit pipe, junction or label, then RenumberPipe or RenumberJct
' gives that object the number in the renumber window's next-number box, swapping or skipping
' numbers already in use and logging each change through AddTagChange. RenumberPipe can chain into
' RenumberJct for an end junction, and the following number is written back to the box so repeated
' clicks number objects in sequence.
Option Compare Text
Imports DevExpress.XtraBars
Imports Northwoods.Go
Partial Friend Class WorkspaceForm
    Inherits System.Windows.Forms.Form

    Private Sub ToolboxPipe_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ToolboxPipe.MouseDown
        FORMMDI.SetActiveForm(Me)

        ' The checks run in priority order: a refused add or demo option 3 forces the mode off
        ' before click count or Ctrl are looked at.
        If Not WORKMOD.OKToAddNewPipe Then
            WorkspaceMode = workspaceModeEnum.workspaceModeNone
        ElseIf DemoType = 3 Then
            msg = "Cannot add pipes or junctions in Demo Option 3. You may only open one of the 81 Example and Verification files provided."
            ShowMessage(msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            WorkspaceMode = workspaceModeEnum.workspaceModeNone
            'Add new pipe
        ElseIf (e.Clicks = 1) Then
            ' A single click on an already checked pipe button turns drawing off; otherwise Ctrl
            ' held picks multi-pipe drawing. A double click always picks multi-pipe drawing.
            If ToolboxPipe.Checked Then
                WorkspaceMode = workspaceModeEnum.workspaceModeNone
            Else
                If My.Computer.Keyboard.CtrlKeyDown Then
                    WorkspaceMode = workspaceModeEnum.workspaceModeDrawMultiplePipe
                Else
                    WorkspaceMode = workspaceModeEnum.workspaceModeDrawSinglePipe
                End If
            End If
        Else
            WorkspaceMode = workspaceModeEnum.workspaceModeDrawMultiplePipe
        End If

    End Sub

    ''' <summary>
    ''' Unchecks every junction button so a following setJctCheck leaves exactly one checked.
    ''' </summary>
    Private Sub clearJctCheck()
        IMGToolbox01.Checked = False
        IMGToolbox02.Checked = False
        IMGToolbox03.Checked = False
        IMGToolbox04.Checked = False
        IMGToolbox05.Checked = False
        IMGToolbox06.Checked = False
        IMGToolbox07.Checked = False
        IMGToolbox08.Checked = False
        IMGToolbox09.Checked = False
        IMGToolbox10.Checked = False
        IMGToolbox11.Checked = False
        IMGToolbox12.Checked = False
        IMGToolbox13.Checked = False
        IMGToolbox14.Checked = False
        IMGToolbox15.Checked = False
        IMGToolbox16.Checked = False
        IMGToolbox17.Checked = False
        IMGToolbox18.Checked = False
        IMGToolbox19.Checked = False
        IMGToolbox20.Checked = False
        IMGToolbox21.Checked = False
        IMGToolbox22.Checked = False
        IMGToolbox23.Checked = False
        IMGToolbox24.Checked = False
        IMGToolbox25.Checked = False
        IMGToolbox26.Checked = False
        IMGToolbox27.Checked = False
        IMGToolbox28.Checked = False
        IMGToolbox29.Checked = False
    End Sub

    ''' <summary>
    ''' Checks the toolbox button that matches the junction type; it never unchecks the others, so
    ''' clearJctCheck has to run first for a single selection. A type with no case leaves every
    ''' button unchanged.
    ''' </summary>
    Private Sub setJctCheck(ByVal jctType As JunctionTypeEnum)
        Select Case jctType
            Case JunctionTypeEnum.BRANCH
                IMGToolbox01.Checked = True
            Case JunctionTypeEnum.TANK
                IMGToolbox02.Checked = True
            Case JunctionTypeEnum.FLOW_KNOWN
                IMGToolbox03.Checked = True
            Case JunctionTypeEnum.PRESSURE_KNOWN
                IMGToolbox04.Checked = True
            Case JunctionTypeEnum.AREA_CHANGE
                IMGToolbox05.Checked = True
            Case JunctionTypeEnum.ELBOW
                IMGToolbox06.Checked = True
            Case JunctionTypeEnum.TEE_AND_WYE
                IMGToolbox07.Checked = True
            Case JunctionTypeEnum.VALVE
                IMGToolbox08.Checked = True
            Case JunctionTypeEnum.CONTROL_VALVE
                IMGToolbox09.Checked = True
            Case JunctionTypeEnum.CHECK_VALVE
                IMGToolbox10.Checked = True
            Case JunctionTypeEnum.DEAD_END
                IMGToolbox11.Checked = True
            Case JunctionTypeEnum.ORIFICE
                IMGToolbox12.Checked = True
            Case JunctionTypeEnum.VENTURI
                IMGToolbox13.Checked = True
            Case JunctionTypeEnum.SCREEN_LOSS
                IMGToolbox14.Checked = True
            Case JunctionTypeEnum.HEAT_EXCH
                IMGToolbox15.Checked = True
            Case JunctionTypeEnum.SPRAY
                IMGToolbox16.Checked = True
            Case JunctionTypeEnum.PUMP
                IMGToolbox17.Checked = True
            Case JunctionTypeEnum.JET_PUMP
                IMGToolbox18.Checked = True
            Case JunctionTypeEnum.VOLUME_BALANCE
                IMGToolbox19.Checked = True
            Case JunctionTypeEnum.GENCOMP
                IMGToolbox20.Checked = True
            Case JunctionTypeEnum.RELIEF_VALVE
                IMGToolbox21.Checked = True
            Case JunctionTypeEnum.GAS_ACCUMULATOR
                IMGToolbox22.Checked = True
            Case JunctionTypeEnum.LIQUID_ACCUMULATOR
                IMGToolbox23.Checked = True
            Case JunctionTypeEnum.SURGE_TANK
                IMGToolbox24.Checked = True
            Case JunctionTypeEnum.VACUUM_VALVE
                IMGToolbox25.Checked = True
            Case JunctionTypeEnum.SEPARATOR_JCT
                IMGToolbox26.Checked = True
            Case JunctionTypeEnum.THREE_WAY_VALVE
                IMGToolbox27.Checked = True
            Case JunctionTypeEnum.WEIR
                IMGToolbox28.Checked = True
            Case JunctionTypeEnum.TURBINE
                IMGToolbox29.Checked = True
        End Select
    End Sub

    Private Sub ToolboxAnnotation_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolboxAnnotation.Click
        FORMMDI.SetActiveForm(Me)
        ' Toggles annotation: clicking while checked returns to no mode.
        If ToolboxAnnotation.Checked Then
            WorkspaceMode = workspaceModeEnum.workspaceModeNone
        Else
            WorkspaceMode = workspaceModeEnum.workspaceModeAnnotate
        End If

    End Sub

Public Sub SetToolstripStyle()

End Sub

''' <summary>
''' Switches the diagram's active tool and the toolbar's pan and point buttons. Pan toggles on and
''' off; prepaste restores the default tool but keeps the toolbar buttons as they are; every other
''' mode falls back to point mode.
''' </summary>
Public Sub setWorkspaceMode(ByVal mode As workspaceModeEnum)
    Select Case mode
        Case workspaceModeEnum.workspaceModePan
            If WorkspaceMode = workspaceModeEnum.workspaceModePan Then
                'Toggle Pan Mode Off and set to point mode.
                DiagramWS.Tool.Stop()
                ' The old tool is stopped before the default tool is assigned and started, so only
                ' one tool handles input at a time.
                DiagramWS.Tool = DiagramWS.DefaultTool
                DiagramWS.Tool.Start()
                FORMMenus.tsbPan.Checked = False
                FORMMenus.tsbPoint.Checked = True
                WorkspaceMode = workspaceModeEnum.workspaceModeNone

            Else
                'Toggle Pan Mode On.
                DiagramWS.Tool = New AFTPan(DiagramWS)
                DiagramWS.Tool.Start()
                FORMMenus.tsbPan.Checked = True
                FORMMenus.tsbPoint.Checked = False

                WorkspaceMode = workspaceModeEnum.workspaceModePan
            End If

        Case workspaceModeEnum.workspaceModePrepaste
            DiagramWS.Tool.Stop()
            DiagramWS.Tool = DiagramWS.DefaultTool
            DiagramWS.Tool.Start()
            WorkspaceMode = workspaceModeEnum.workspaceModePrepaste

        Case Else
            'point mode with false pan toggle and false zoom toggle
            DiagramWS.Tool.Stop()
            DiagramWS.Tool = DiagramWS.DefaultTool
            DiagramWS.Tool.Start()
            FORMMenus.tsbPan.Checked = False
            FORMMenus.tsbPoint.Checked = True

            WorkspaceMode = workspaceModeEnum.workspaceModeNone
    End Select

End Sub

''' <summary>
''' A value of -1 is not stepped; it is replaced by the fixed start value &amp;H40000000, so the
''' first wheel notch in either direction lands there and later notches add or subtract one.
''' </summary>
Public Sub ChangeISOPointIndex(ByVal direction As Integer)

    If ISOPointIndex = -1 Then
        ISOPointIndex = &H40000000
    Else
        ISOPointIndex += direction
    End If
End Sub
Private Sub DiagramWS_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DiagramWS.MouseWheel

    If DisableMouseWheel Then Exit Sub

    ' While FirstDrag is set the wheel only steps ISOPointIndex and repaints; no zoom happens.
    If FirstDrag Then
        If e.Delta > 0 Then
            ChangeISOPointIndex(1)
        Else
            ChangeISOPointIndex(-1)
        End If
        DiagramWS.Invalidate()
        Exit Sub
    End If

    ' A wheel turn with any mouse button held is ignored.
    If e.Button <> MouseButtons.None Then
        Exit Sub
    End If

    Dim inp As Northwoods.Go.GoInputEventArgs = DiagramWS.LastInput
    Dim vp As PointF

    Dim oldPos As PointF = DiagramWS.DocPosition
    Dim newScale As Single
    ' Each wheel delta unit scales by 1/2400, so a standard 120 notch multiplies the scale by 1.05
    ' and -120 by 0.95; for example 1.0 becomes 1.05. The result is then clamped to the range
    ' 0.00000001 to 2.
    newScale = DiagramWS.DocScale * (1.0F + inp.Delta / 2400.0F)
    If newScale > 2 Then
        newScale = 2
    End If
    If newScale < 0.00000001 Then
        newScale = 0.00000001
    End If

    DiagramWS.DocScale = newScale

    ' The cursor's view point is converted with the new scale; the old document point under the
    ' cursor minus this new one is how far the document has to move.
    vp = DiagramWS.ConvertViewToDoc(inp.ViewPoint)

    ' Shifting DocPosition by that difference keeps the document point that was under the cursor
    ' still under it after the zoom.
    DiagramWS.DocPosition = New PointF(oldPos.X + inp.DocPoint.X - vp.X, oldPos.Y + inp.DocPoint.Y - vp.Y)

End Sub

Private Sub SetAllJunctionColorsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SetAllJunctionColorsToolStripMenuItem.Click
    Dim dlgJctColor As New ColorDialog

    ' FullOpen shows the custom color section; a cancelled dialog changes nothing.
    dlgJctColor.FullOpen = True

    If dlgJctColor.ShowDialog() = Windows.Forms.DialogResult.OK Then
        ' The new color is loaded into the toolbox first, then the toolbox, workspace icons and
        ' junction images are redrawn with it.
        LoadToolboxColors(dlgJctColor.Color)
        ArrangeWorkspaceToolbox()
        UpdateWorkspaceJunctionIcons()
        UpdateJctImages()
    End If
End Sub

Private Sub cmToolbar_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmToolbar.Opening
    'if the icon style is classic, hide all the color stuff
    If WorkspacePref.JctIconStyle = JctIconStyleEnum.jcticonstyleClassic Then
        SetAllJunctionColorsToolStripMenuItem.Visible = False
        tbsepColor.Visible = False
    Else
        SetAllJunctionColorsToolStripMenuItem.Visible = True
        tbsepColor.Visible = True
    End If

End Sub

''' <summary>
''' Switches the junction icons between the classic and the transparent style; the main toolbar's
''' Alternate Icons item calls it too. The toolbox and the workspace icons are redrawn in the new
''' style.
''' </summary>
Friend Sub mnu_AlternateIconsToolStripMenuItem() Handles AlternateIconsToolStripMenuItem.Click
    If WorkspacePref.JctIconStyle = JctIconStyleEnum.jcticonstyleClassic Then
        WorkspacePref.JctIconStyle = JctIconStyleEnum.jcticonstyleTransparent
    Else
        WorkspacePref.JctIconStyle = JctIconStyleEnum.jcticonstyleClassic
    End If
    ' The style is flipped before UpdateJctImages so the redraw uses the new value.
    UpdateJctImages()
End Sub

    Friend Sub IconRotations(Old As Boolean)
        ' ShowDialog does not dispose the form when it closes, so it is disposed here after the
        ' modal dialog returns.
        Dim frm As New IconRotateSet()
        frm.StartPosition = FormStartPosition.CenterScreen
        frm.LoadOld = Old
        frm.ShowDialog()
        frm.Dispose()

    End Sub

    ''' <summary>
    ''' Handles item click of Fit button in new Zoom group. Sets the zoom on workspace to reflect all elements.
    ''' </summary>
    Private Sub tb_ZoomFit_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tb_ZoomFit.ItemClick
        FORMMenus.DoZoom("Fit", DiagramWS)
    End Sub

    ''' <summary>
    ''' Gates the slider's zoom: while False, changes to tb_ZoomGlobalTrack do not call DoZoom, so
    ''' the slider value can be set without zooming the workspace.
    ''' </summary>
    Friend Property tb_ZoomGlobalTrackEnable As Boolean
        Get
            Return _tb_ZoomGlobalTrackEnable
        End Get
        Set(value As Boolean)
            _tb_ZoomGlobalTrackEnable = value
        End Set
    End Property
    Dim _tb_ZoomGlobalTrackEnable As Boolean

    Private Sub tb_ZoomGlobalTrack_ValueChanged1(sender As Object, e As EventArgs) Handles tb_ZoomGlobalTrack.EditValueChanged
        If tb_ZoomGlobalTrackEnable Then
            ' The slider value is passed to DoZoom as text, the same string argument that takes
            ' "Fit" and "100" elsewhere.
            FORMMenus.DoZoom(tb_ZoomGlobalTrack.EditValue.ToString, DiagramWS)
        End If

        ' Above 20 the slider steps by 10; at 20 and below it steps by 1.
        If tb_ZoomGlobalTrack.EditValue > 20 Then
            RepositoryItemZoomTrackBar1.SmallChange = 10
        Else
            If tb_ZoomGlobalTrack.EditValue <= 20 And tb_ZoomGlobalTrack.EditValue >= 10 Then
                RepositoryItemZoomTrackBar1.SmallChange = 1
            Else
                If tb_ZoomGlobalTrack.EditValue < 10 Then
                    RepositoryItemZoomTrackBar1.SmallChange = 1
                End If


            End If


        End If

    End Sub

    Private Sub RepositoryItemZoomTrackBar1_ButtonPressed(sender As Object, e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles RepositoryItemZoomTrackBar1.ButtonPressed
        ' Snaps the slider value down to a multiple of SmallChange: 57 with a step of 10 becomes
        ' 50, while at 20 or below the step is 1 and the value stays as it is.
        tb_ZoomGlobalTrack.EditValue = tb_ZoomGlobalTrack.EditValue - (tb_ZoomGlobalTrack.EditValue Mod RepositoryItemZoomTrackBar1.SmallChange)
    End Sub

    Private Sub tb_Zoom100_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles tb_Zoom100.ItemClick
        FORMMenus.DoZoom("100", DiagramWS)
    End Sub

    Private Sub DiagramRenumber_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DiagramRenumber.MouseUp
        'destroy overview rectangle
        DiagramRenumber.OverviewRect.Size = New Size(0, 0)
    End Sub
    ''' <summary>
    ''' Finds what the click hit and renumbers it if it matches the object kind chosen in the
    ''' renumber window.
    ''' </summary>
    Private Sub DiagramRenumber_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DiagramRenumber.Click
        Dim Label As GoObject
        Dim AFTJct As AFTDiagramJunction
        Dim AFTPipe As AFTDiagramPipe
        Dim IntersectingObjects As GoCollection
        Dim Junction As GoObject
        Dim Pipe As GoObject
        Dim DoRenumberJct As Boolean
        Dim DoRenumberPipe As Boolean
        Dim RtPipe As RENVEVIADiagramPipeRealLink
        Dim Tmp As GoObject
        Dim ClickRectF As RectangleF
        Dim JctOBJ1 As CJctCommon
        Dim JctOBJ2 As CJctCommon
        Dim JctOBJ3 As CJctCommon
        Dim JctOBJ4 As CJctCommon
        Dim PipeOBJ1 As CPipe
        Dim PipeOBJ2 As CPipe
        Dim PipeOBJ3 As CPipe
        Dim PipeOBJ4 As CPipe
        Dim PipeTmp As CPipe

        Dim JctNum As Integer
        ' The hit rectangle is 6 by 6 document units with its corner 4 units up and left of the
        ' click point.
        ClickRectF = New RectangleF(DiagramRenumber.LastInput.DocPoint.X - 4, DiagramRenumber.LastInput.DocPoint.Y - 4, 6, 6)

        ' Returns at most 10 objects whose bounds intersect the rectangle.
        IntersectingObjects = DiagramRenumber.Observed.PickObjectsInRectangle(True, True, ClickRectF, GoPickInRectangleStyle.AnyIntersectsBounds, Nothing, 10)

        ' Later hits of the same kind overwrite earlier ones, so the last matching object in the
        ' collection is used.
        For Each Tmp In IntersectingObjects
            If TypeOf Tmp Is AFTDiagramPipe Then
                AFTPipe = CType(Tmp, AFTDiagramPipe)
                ' A pipe counts only when PipeIntersectsRectangle confirms it, because the pick
                ' accepted any bounds intersection.
                If AFTPipe.PipeIntersectsRectangle(ClickRectF) Then
                    Pipe = Tmp
                End If
            ElseIf TypeOf Tmp Is AFTDiagramJunction Or TypeOf Tmp Is AFTDiagramImage Then
                Junction = Tmp
            ElseIf TypeOf Tmp Is AFTDiagramLabel Then
                Label = Tmp
            End If
        Next

        ' A junction or image wins over a pipe, and a pipe wins over a label. If none of them
        ' was hit, Tmp is Nothing and nothing is renumbered.
        If Junction Is Nothing Then
            If Pipe Is Nothing Then
                Tmp = Label
            Else
                Tmp = Pipe
            End If
        Else
            Tmp = Junction
        End If

        DoRenumberJct = False
        DoRenumberPipe = False
        ' RenumberFlag stays True for the whole renumbering and is cleared at the end of the
        ' method.
        RenumberFlag = True
        Select Case True
            Case TypeOf Tmp Is AFTDiagramPipe
                PipeOBJ1 = CType(Tmp, AFTDiagramPipe).AFTPipe
                PipeIndex = PipeOBJ1.PipeIndex

                DoRenumberPipe = True

            Case TypeOf Tmp Is RENVEVIADiagramPipeRealLink
                PipeOBJ4 = CType(Tmp.Parent, AFTDiagramPipe).AFTPipe
                PipeIndex = PipeOBJ4.PipeIndex
                DoRenumberPipe = True

            Case TypeOf Tmp Is AFTDiagramJunction
                JctOBJ1 = CType(Tmp, AFTDiagramJunction).AFTJunction
                JctIndex = JctOBJ1.JctIndex
                DoRenumberJct = True

            Case TypeOf Tmp Is AFTDiagramImage
                ' An image hit is renumbered through the junction that is its parent.
                JctOBJ4 = CType(Tmp.Parent, AFTDiagramJunction).AFTJunction
                JctIndex = JctOBJ4.JctIndex
                DoRenumberJct = True

            Case TypeOf Tmp Is AFTDiagramLabel 'Check if parent is a junction or pipe
                ' A label renumbers its owner; a label whose ParentObj is neither a junction nor a
                ' pipe sets neither flag.
                If TypeOf CType(Tmp, AFTDiagramLabel).ParentObj Is AFTDiagramJunction Then
                    JctOBJ3 = (CType(CType(Tmp, AFTDiagramLabel).ParentObj, AFTDiagramJunction)).AFTJunction
                    JctIndex = JctOBJ3.JctIndex
                    DoRenumberJct = True
                ElseIf TypeOf CType(Tmp, AFTDiagramLabel).ParentObj Is AFTDiagramPipe Then
                    PipeOBJ3 = (CType(CType(Tmp, AFTDiagramLabel).ParentObj, AFTDiagramPipe)).AFTPipe
                    PipeIndex = PipeOBJ3.PipeIndex
                    DoRenumberPipe = True
                End If
        End Select

        ' Renumber mode 0 acts only on junctions and any higher mode only on pipes; a hit of the
        ' other kind is ignored.
        If DoRenumberJct Then
            If GetOption(FORMMDI.Renumberer.FRM_ObjectRenumber, -1) = 0 Then
                ClearOutputWindows(False, True, False, False, False)
                RenumberJct(JctIndex)
            End If
        ElseIf DoRenumberPipe Then
            If GetOption(FORMMDI.Renumberer.FRM_ObjectRenumber, -1) > 0 Then
                ClearOutputWindows(False, False, False, True, False)
                RenumberPipe(PipeIndex)
            End If
        End If
        RenumberFlag = False

    End Sub

    ''' <summary>
    ''' Gives the pipe the next free number from the renumber window, handling conflicts, then
    ''' chains to an end junction in modes 2 and 3 and advances the next-number box.
    ''' </summary>
    Private Sub RenumberPipe(ByRef PipeIndex As Integer)
        Dim ConflictingPipeIndex As Integer
        Dim TmpOldPipeNumber As Integer
        Dim UpdateNumber As Boolean
        Dim DeactivateContest As Boolean
        Dim StartNumber As Integer
        Dim NewNumber As Integer
        Dim Index As Integer
        Dim ConnectResult As Integer
        Dim NotUsed As Boolean

        NotUsed = False

        NewNumber = CLong(FORMMDI.Renumberer.TXT_NextNumber.Text, False)

        ' An index of zero or below leaves everything unchanged, including the next-number box.
        If PipeIndex <= 0 Then Exit Sub

        ' When the pipe already has the number: in modes 2 and 3 NotUsed is set so the search
        ' below is skipped and the end junction is still renumbered; otherwise the box just
        ' advances, for example from 5 to 6 with an increment of 1.
        If PipeObj(PipeIndex).Number = NewNumber Then
            If GetOption(FORMMDI.Renumberer.FRM_ObjectRenumber, -1) >= 2 Then
                NotUsed = True
            Else
                NewNumber = NewNumber + CLong(FORMMDI.Renumberer.TXT_RenumberIncrement.Text, False)
                If NewNumber > 99999 Then NewNumber = 1
                If NewNumber <= 0 Then NewNumber = 99999
                FORMMDI.Renumberer.TXT_NextNumber.Text = ToSTR(NewNumber)
                Exit Sub
            End If
        End If

        ' Conflict option 0 allows taking a number from another pipe by swapping numbers.
        If GetOption(FORMMDI.Renumberer.FRM_NumberConflicts, -1) = 0 Then
            UpdateNumber = True
        Else
            UpdateNumber = False
        End If

        ' Do While tests first, so a pipe that already holds the number skips the search entirely.
        Do While NotUsed = False
            'Find if another pipe is currently using the new number
            ConflictingPipeIndex = PipeIndexFromTag(NewNumber)

            If ConflictingPipeIndex > (0) Then   'Another pipe found. 
                ' The other pipe is parked on 100000, which is above the 1 to 99999 range used
                ' here, so the target can take NewNumber without two pipes sharing it. For
                ' example, if pipe A has 7 and pipe B holds 4, B goes to 100000, A to 4, then B to
                ' 7.
                If (UpdateNumber) And (Not PipeTagRegister.IsTagUsedInAParentScenario(NewNumber)) Then
                    'A pipe is currently using the new number and we are allowing conflicts. 
                    TmpOldPipeNumber = PipeObj(PipeIndex).Number
                    FORMMDI.Renumberer.AddTagChange(UndoRedoMgr.actionObjTypeEnum.actionObjTypePipe, PipeObj(ConflictingPipeIndex).Number, 100000)
                    PipeObj(ConflictingPipeIndex).Number = 100000
                    ConnectResult = PipeObj(ConflictingPipeIndex).SetConnectedJcts(True)
                    NotUsed = True
                Else
                    'Conflicting pipe found but we cant change its number. If the conflicting pipe is in another scence we can ignore it.
                    NotUsed = False
                End If
            Else
                ' A number no pipe uses can still be held in the tag register, and is then skipped
                ' as well.
                If PipeTagRegister.GetTagRegIndex(NewNumber) >= 0 Then
                    'Conflicting pipe not found but tag found in tag register. 
                    NotUsed = False
                Else
                    'Conflicting pipe not found and the tag is not in the tag register
                    NotUsed = True
                End If
            End If

            If NotUsed Then 'The number is available and doesn't conflict with a tag in a parent scenario
                FORMMDI.Renumberer.AddTagChange(UndoRedoMgr.actionObjTypeEnum.actionObjTypePipe, PipeObj(PipeIndex).Number, NewNumber)
                PipeObj(PipeIndex).Number = NewNumber
                ConnectResult = PipeObj(PipeIndex).SetConnectedJcts(True)
                PipeObj(PipeIndex).UpdateLabel(True)

                ' Finishes the swap: the parked pipe receives the target's previous number, logged
                ' as a change from 100000.
                If ConflictingPipeIndex > 0 Then
                    FORMMDI.Renumberer.AddTagChange(UndoRedoMgr.actionObjTypeEnum.actionObjTypePipe, 100000, TmpOldPipeNumber)
                    PipeObj(ConflictingPipeIndex).Number = TmpOldPipeNumber
                    ConnectResult = PipeObj(ConflictingPipeIndex).SetConnectedJcts(True)
                    PipeObj(ConflictingPipeIndex).UpdateLabel(True)
                End If
            End If

            If NotUsed = False Then
                ' Steps to the next candidate and wraps: 99999 plus 1 becomes 1, and 1 minus 1
                ' with a negative increment becomes 99999.
                NewNumber = NewNumber + CLong(FORMMDI.Renumberer.TXT_RenumberIncrement.Text, False)
                If NewNumber > 99999 Then NewNumber = 1
                If NewNumber <= 0 Then NewNumber = 99999
            End If
        Loop

        ' In modes 2 and 3 the box is set to the pipe's new number first, so RenumberJct starts
        ' the end junction from that same number.
        If GetOption(FORMMDI.Renumberer.FRM_ObjectRenumber, -1) >= 2 Then
            FORMMDI.Renumberer.TXT_NextNumber.Text = ToSTR(NewNumber)
            If GetOption(FORMMDI.Renumberer.FRM_ObjectRenumber, -1) = 2 Then
                RenumberJct(PipeObj(PipeIndex).UpstreamJctIndex)
            ElseIf GetOption(FORMMDI.Renumberer.FRM_ObjectRenumber, -1) = 3 Then
                RenumberJct(PipeObj(PipeIndex).DownstreamJctIndex)
            End If
        End If

        ' The box advances from the pipe's number, not the junction's, so with next 10 and
        ' increment 10 the pipe and its junction both try 10 and the box then shows 20.
        NewNumber = NewNumber + CLong(FORMMDI.Renumberer.TXT_RenumberIncrement.Text, False)
        If NewNumber > 99999 Then NewNumber = 1
        If NewNumber <= 0 Then NewNumber = 99999
        FORMMDI.Renumberer.TXT_NextNumber.Text = ToSTR(NewNumber)

    End Sub


    ''' <summary>
    ''' Junction counterpart of RenumberPipe, using the junction tag register and SetConnectedPipes,
    ''' and also relabelling the junction on the diagram.
    ''' </summary>
    Private Sub RenumberJct(ByRef JctIndex As Integer)
        Dim ConflictingJctIndex As Integer
        Dim Index As Integer
        Dim TmpPipeNumber As Integer
        Dim JctPipeIndex As Integer
        Dim DeactivateContest As Boolean
        Dim ImageIndex As Integer
        Dim TmpOldJctNumber As Integer
        Dim UpdateNumber As Boolean
        Dim StartNumber As Integer
        Dim NewNumber As Integer
        Dim ConnectResult As Integer
        Dim NotUsed As Boolean

        NotUsed = False
        NewNumber = CLong(FORMMDI.Renumberer.TXT_NextNumber.Text, False)

        If JctIndex <= 0 Then Exit Sub

        ' Only mode 0 treats an already held number as done and just advances the box; when called
        ' from RenumberPipe the search below still runs.
        If JctObj(JctIndex).Number = NewNumber Then
            If GetOption(FORMMDI.Renumberer.FRM_ObjectRenumber, -1) = 0 Then
                NewNumber = NewNumber + CLong(FORMMDI.Renumberer.TXT_RenumberIncrement.Text, False)
                If NewNumber > 99999 Then NewNumber = 1
                If NewNumber <= 0 Then NewNumber = 99999
                FORMMDI.Renumberer.TXT_NextNumber.Text = ToSTR(NewNumber)
                Exit Sub
            End If
        End If

        If GetOption(FORMMDI.Renumberer.FRM_NumberConflicts, -1) = 0 Then
            UpdateNumber = True
        Else
            UpdateNumber = False
        End If

        ' Do...Loop While runs the body at least once, unlike the pipe search.
        Do
            ConflictingJctIndex = JctIndexFromTag(NewNumber)

            If ConflictingJctIndex > (0) Then
                ' Same swap through 100000 as for pipes: the conflicting junction is parked, the
                ' target takes NewNumber, then the parked junction gets the target's old number.
                If (UpdateNumber) And (Not JctTagRegister.IsTagUsedInAParentScenario(NewNumber)) Then
                    TmpOldJctNumber = JctObj(JctIndex).Number
                    FORMMDI.Renumberer.AddTagChange(UndoRedoMgr.actionObjTypeEnum.actionObjTypeJct, JctObj(ConflictingJctIndex).Number, 100000)
                    JctObj(ConflictingJctIndex).Number = 100000
                    ConnectResult = JctObj(ConflictingJctIndex).SetConnectedPipes(True)
                    NotUsed = True
                Else
                    NotUsed = False
                End If
            Else
                If JctTagRegister.GetTagRegIndex(NewNumber) >= 0 Then
                    NotUsed = False
                Else
                    NotUsed = True
                End If
            End If

            If NotUsed Then

                FORMMDI.Renumberer.AddTagChange(UndoRedoMgr.actionObjTypeEnum.actionObjTypeJct, JctObj(JctIndex).Number, NewNumber)
                JctObj(JctIndex).Number = NewNumber
                ImageIndex = JctObj(JctIndex).ImageIndex
                ConnectResult = JctObj(JctIndex).SetConnectedPipes(True)
                ' For junction types 7 and 27, each of the three connected pipe numbers is
                ' checked: a positive one sets that pipe's DownstreamJctLabel, a negative one its
                ' UpstreamJctLabel, and zero is skipped.
                If (JctObj(JctIndex).JctType = 7) Or (JctObj(JctIndex).JctType = 27) Then    'For the land area, need to set labels for branch
                    For Index = 1 To 3
                        TmpPipeNumber = JctObj(JctIndex).PipeNumber(Index)
                        If Not TmpPipeNumber = 0 Then
                            JctPipeIndex = PipeIndexFromTag(TmpPipeNumber)
                            If TmpPipeNumber > 0 Then
                                PipeObj(JctPipeIndex).DownstreamJctLabel = NewNumber
                            Else
                                PipeObj(JctPipeIndex).UpstreamJctLabel = NewNumber
                            End If
                        End If
                    Next
                End If
                JctObj(JctIndex).UpdateJctLabel(True)
                ' UpdateJctLabel and UpdateObjectLabel refresh the junction's text and its diagram
                ' label.
                UpdateObjectLabel(JctObj(JctIndex).GoJunction)

                If ConflictingJctIndex > 0 Then
                    FORMMDI.Renumberer.AddTagChange(UndoRedoMgr.actionObjTypeEnum.actionObjTypeJct, 100000, TmpOldJctNumber)
                    JctObj(ConflictingJctIndex).Number = TmpOldJctNumber
                    ImageIndex = JctObj(ConflictingJctIndex).ImageIndex
                    ConnectResult = JctObj(ConflictingJctIndex).SetConnectedPipes(True)
                    JctObj(ConflictingJctIndex).UpdateJctLabel(True)
                    UpdateObjectLabel(JctObj(ConflictingJctIndex).GoJunction)
                End If
            End If

            If NotUsed = False Then
                NewNumber = NewNumber + CLong(FORMMDI.Renumberer.TXT_RenumberIncrement.Text, False)
                If NewNumber > 99999 Then NewNumber = 1
                If NewNumber <= 0 Then NewNumber = 99999
            End If
        Loop While NotUsed = False

        ' The box is advanced here only in mode 0; in modes 2 and 3 RenumberPipe advances it after
        ' this returns.
        If GetOption(FORMMDI.Renumberer.FRM_ObjectRenumber, -1) = 0 Then
            NewNumber = NewNumber + CLong(FORMMDI.Renumberer.TXT_RenumberIncrement.Text, False)
            If NewNumber > 99999 Then NewNumber = 1
            If NewNumber <= 0 Then NewNumber = 99999
            FORMMDI.Renumberer.TXT_NextNumber.Text = ToSTR(NewNumber)
        End If
    End Sub

    ''' <summary>
    ''' The renumber cursor is set again on enter, hover and every move, so it shows whenever the
    ''' pointer is over the diagram.
    ''' </summary>
    Private Sub DiagramRenumber_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles DiagramRenumber.MouseEnter
        SetRenumberCursor(False)
    End Sub
    Private Sub DiagramRenumber_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles DiagramRenumber.MouseHover
        SetRenumberCursor(False)
    End Sub
    Private Sub DiagramRenumber_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DiagramRenumber.MouseMove
        SetRenumberCursor(False)
    End Sub

    Private Sub pnlDiagram_Resize(sender As Object, e As EventArgs) Handles pnlDiagram.Resize
        ' Runs the diagram's bounds check after every resize of the panel.
        DiagramWS.AFTCheckBounds()

    End Sub


End Class
