' Holds the main form's handlers for the Analysis, Arrange, Database, Developer and Edit menus.
' Handlers that run when a top-level menu opens bring the menu set back in line with
' PrimaryWindowActive and raise the draw tools when the workspace is shown. Dialog handlers show a
' modal form and then usually reset FORMWorkspace.UndoFlag to EditNone. The rotate, snap and lock
' commands change selected workspace objects directly, and the rotate commands also record an undo
' set. Copy, cut and delete branch on which primary window is active, and a few editing commands
' only show a viewer message. Option Compare Text makes string comparisons here case-insensitive,
' including the clipboard check in PrePaste.
Option Compare Text

Partial Friend Class MDI_Form
    Inherits System.Windows.Forms.Form
#Region "Partial Functions"

    ''' <summary>
    ''' Runs when the Analysis menu opens. MNU_Arrange, MNU_Database and MNU_Edit use the same
    ''' resync-and-raise pattern, so a change here usually belongs in all four.
    ''' </summary>
    Friend Sub MNU_Analysis()
        '' Make sure the menu is set up correctly.  This step should not be necessary, but it is possible to get out
        '' of sync in some situations.  For example, if the user aborts the new model when an Arrow session ends.
        If MenuIndex <> PrimaryWindowActive Then ChangeMenus(PrimaryWindowActive)

        '' Set the draw tool to up.
        If PrimaryWindowActive = PrimaryWindowEnum.WORKSPACE_WINDOW Then
            SetDrawToolsToUp()
        End If
    End Sub
    ''' <summary>
    ''' Shows the fluid properties dialog. Only a confirmed dialog refreshes the workspace's
    ''' undefined-objects list boxes and resets UndoFlag.
    ''' </summary>
    Friend Sub MNU_AnalysisFluid()
        ''Prompts the user for a fluid id and property.
        Cursor.Current = Cursors.WaitCursor
        Dim FormToShow As New SystemPropertiesForm_Arrow()
        Call FormToShow.ShowDialog()
        ' A cancelled dialog returns here, so the list boxes are not reloaded and UndoFlag keeps
        ' its value.
        If FormWasCancelled(FormToShow) Then Return
        Call FORMWorkspace.UndefinedObjectsForm1.LoadListBoxes()
        If PrimaryWindowActive = PrimaryWindowEnum.WORKSPACE_WINDOW Then FORMWorkspace.UndoFlag = editEnum.EditNone
    End Sub
    ''' <summary>
    ''' Has no cancel check, so UndoFlag is reset whenever the workspace is primary, however the
    ''' output preferences dialog was closed.
    ''' </summary>
    Friend Sub MNU_AnalysisOutput()
        Cursor.Current = Cursors.WaitCursor
        Dim FormToShow As New OutputPreferenceForm()
        Call FormToShow.ShowDialog()
        If PrimaryWindowActive = PrimaryWindowEnum.WORKSPACE_WINDOW Then FORMWorkspace.UndoFlag = editEnum.EditNone
    End Sub

    Friend Sub MNU_Analysis_AnalysisSetup()
    End Sub
    ''' <summary>
    ''' In this build, running a model only shows a message; nothing is started.
    ''' </summary>
    Friend Sub MNU_AnalysisRun()
        ShowMessage("The Viewer is not able to run model files.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
    End Sub
    ''' <summary>
    ''' CalledFromMenu is set before ShowDialog so the form can tell it was opened from the menu and
    ''' not from elsewhere.
    ''' </summary>
    Friend Sub MNU_AnalysisSolution()
        Dim FormToShow As New SolutionControlForm()
        FormToShow.CalledFromMenu = True
        FormToShow.ShowDialog(Me)
        If PrimaryWindowActive = PrimaryWindowEnum.WORKSPACE_WINDOW Then FORMWorkspace.UndoFlag = editEnum.EditNone
    End Sub
    Friend Sub MNU_AnalysisSectionPipes()
    End Sub

    Friend Sub MNU_Arrange()
        '' Make sure the menu is set up correctly.  This step should not be necessary, but it is possible to get out
        '' of sync in some situations.  For example, if the user aborts the new model when an Arrow session ends.
        If MenuIndex <> PrimaryWindowActive Then ChangeMenus(PrimaryWindowActive)

        '' Set the draw tool to up.
        If PrimaryWindowActive = PrimaryWindowEnum.WORKSPACE_WINDOW Then
            SetDrawToolsToUp()

        End If
    End Sub

    Friend Sub MNU_ArrangeAlignObjectsItem(ByRef Index As Integer)
    End Sub
    Friend Sub MNU_ArrangeJunctionsItem(ByRef Index As Integer)
    End Sub

    Friend Sub MNU_ArrangePipesItem(ByRef Index As Integer)
    End Sub

    ''' <summary>
    ''' Rearranges the six primary documents into tab groups. It first docks every panel as a tabbed
    ''' document. It then lists every primary document except the active one, in a fixed order,
    ''' rebuilds the layout from Resetdocs and splits groups out of that list.
    ''' </summary>
    Friend Sub WindowsSet(ArrangeLayout As ArrangeWindowsEnum)
        DockLayer.DockPanel1.DockedAsTabbedDocument = True
        DockLayer.DockPanel2.DockedAsTabbedDocument = True
        DockLayer.DockPanel3.DockedAsTabbedDocument = True
        DockLayer.DockPanel4.DockedAsTabbedDocument = True
        DockLayer.DockPanel5.DockedAsTabbedDocument = True
        DockLayer.DockPanel6.DockedAsTabbedDocument = True

        Dim prevActiveWindow As New List(Of DevExpress.XtraBars.Docking2010.Views.BaseDocument)

        Dim activeWindow As DevExpress.XtraBars.Docking2010.Views.BaseDocument = DockLayer.TabbedView1.ActiveDocument
        ' Each check skips the document that is currently active. Example: with Output active,
        ' prevActiveWindow becomes workspace, model data, graph results, visual report, sizing.
        ' Because at most one document can match, the list always has at least five entries, which
        ' the indexes 0 to 3 below rely on.
        If activeWindow IsNot DockLayer.GetDocument(PrimaryWindowEnum.WORKSPACE_WINDOW) Then _
            prevActiveWindow.Add(DockLayer.GetDocument(PrimaryWindowEnum.WORKSPACE_WINDOW))
        If activeWindow IsNot DockLayer.GetDocument(PrimaryWindowEnum.MODEL_DATA_WINDOW) Then _
            prevActiveWindow.Add(DockLayer.GetDocument(PrimaryWindowEnum.MODEL_DATA_WINDOW))
        If activeWindow IsNot DockLayer.GetDocument(PrimaryWindowEnum.OUTPUT_WINDOW) Then _
            prevActiveWindow.Add(DockLayer.GetDocument(PrimaryWindowEnum.OUTPUT_WINDOW))
        If activeWindow IsNot DockLayer.GetDocument(PrimaryWindowEnum.GRAPH_RESULTS_WINDOW) Then _
            prevActiveWindow.Add(DockLayer.GetDocument(PrimaryWindowEnum.GRAPH_RESULTS_WINDOW))
        If activeWindow IsNot DockLayer.GetDocument(PrimaryWindowEnum.VISUAL_REPORT_WINDOW) Then _
            prevActiveWindow.Add(DockLayer.GetDocument(PrimaryWindowEnum.VISUAL_REPORT_WINDOW))
        If activeWindow IsNot DockLayer.GetDocument(PrimaryWindowEnum.SIZING_WINDOW) Then _
            prevActiveWindow.Add(DockLayer.GetDocument(PrimaryWindowEnum.SIZING_WINDOW))

        Select Case ArrangeLayout
            ' defined in MDI

            Case ArrangeWindowsEnum.Reset
                ' Reset only restores the default tab order and then activates the first dock
                ' panel.
                Resetdocs()
                DockLayer.TabbedView1.ActivateDocument(DockLayer.DockPanel1)

            Case ArrangeWindowsEnum.Horizontal2

                ' Moves prevActiveWindow(0) into a new group stacked horizontally, then moves
                ' entries 1 to 3 into the next group, the one just created. The active document
                ' and the fifth list entry stay in the original group.
                Resetdocs()
                DockLayer.TabbedView1.Controller.CreateNewDocumentGroup(
                    prevActiveWindow(0), Orientation.Horizontal)
                DockLayer.TabbedView1.Controller.MoveToDocumentGroup(prevActiveWindow(1), True)
                DockLayer.TabbedView1.Controller.MoveToDocumentGroup(prevActiveWindow(2), True)
                DockLayer.TabbedView1.Controller.MoveToDocumentGroup(prevActiveWindow(3), True)

                ' Control.Controls(0).Controls(0) expects each document's control to host a
                ' container whose first child is the form; a different nesting would throw here.
                SetActiveForm(prevActiveWindow(0).Control.Controls(0).Controls(0))

            Case ArrangeWindowsEnum.Vertical2
                Resetdocs()
                ' Same as Horizontal2, except the new group is placed side by side.
                DockLayer.TabbedView1.Controller.CreateNewDocumentGroup(
                    prevActiveWindow(0), Orientation.Vertical)
                DockLayer.TabbedView1.Controller.MoveToDocumentGroup(prevActiveWindow(1), True)
                DockLayer.TabbedView1.Controller.MoveToDocumentGroup(prevActiveWindow(2), True)
                DockLayer.TabbedView1.Controller.MoveToDocumentGroup(prevActiveWindow(3), True)

                SetActiveForm(prevActiveWindow(0).Control.Controls(0).Controls(0))

            Case ArrangeWindowsEnum.Tile4
                ' Builds a tiled layout. prevActiveWindow(0) and (1) first go into a new vertical
                ' group, then (1) and (2) are each split into their own horizontal groups. The
                ' active document and entries 3 and 4 remain in the original group.
                Resetdocs()
                DockLayer.TabbedView1.Controller.CreateNewDocumentGroup(
                    prevActiveWindow(0),
                    Orientation.Vertical)
                DockLayer.TabbedView1.Controller.MoveToDocumentGroup(prevActiveWindow(1), True)
                ' prevActiveWindow(1) is activated before its own group is split off.
                SetActiveForm(prevActiveWindow(1).Control.Controls(0).Controls(0))
                DockLayer.TabbedView1.Controller.CreateNewDocumentGroup(
                    prevActiveWindow(1),
                    Orientation.Horizontal)

                DockLayer.TabbedView1.Controller.CreateNewDocumentGroup(
                    prevActiveWindow(2),
                    Orientation.Horizontal)
                SetActiveForm(prevActiveWindow(0).Control.Controls(0).Controls(0))

        End Select
        ' Runs after every case and makes the originally active document's form active again. An
        ' ArrangeLayout value with no case only converts the panels to tabbed documents.
        SetActiveForm(activeWindow.Control.Controls(0).Controls(0))
    End Sub

    ''' <summary>
    ''' Rebuilds one known layout: a single group with tabs in the order workspace, sizing, model
    ''' data, output, graph results, visual report. This order differs from the one used to build
    ''' prevActiveWindow in WindowsSet, where sizing is last. Every WindowsSet case calls this
    ''' first, so its group moves start from that layout.
    ''' </summary>
    Public Sub Resetdocs()
        DockLayer.TabbedView1.Controller.ResetLayout()
        DockLayer.TabbedView1.Controller.Move(DockLayer.GetDocument(PrimaryWindowEnum.WORKSPACE_WINDOW), 0)
        DockLayer.TabbedView1.Controller.Move(DockLayer.GetDocument(PrimaryWindowEnum.SIZING_WINDOW), 1)
        DockLayer.TabbedView1.Controller.Move(DockLayer.GetDocument(PrimaryWindowEnum.MODEL_DATA_WINDOW), 2)
        DockLayer.TabbedView1.Controller.Move(DockLayer.GetDocument(PrimaryWindowEnum.OUTPUT_WINDOW), 3)
        DockLayer.TabbedView1.Controller.Move(DockLayer.GetDocument(PrimaryWindowEnum.GRAPH_RESULTS_WINDOW), 4)
        DockLayer.TabbedView1.Controller.Move(DockLayer.GetDocument(PrimaryWindowEnum.VISUAL_REPORT_WINDOW), 5)
    End Sub
    ''' <summary>
    ''' Turns each selected junction's icon one step back, using JunctionImages.GetPrevRotation.
    ''' When FromUndoStack is True, as during undo or redo replay, nothing is recorded, so replaying
    ''' does not push a new undo entry.
    ''' </summary>
    Friend Sub MNU_ArrangeRotateLeft(Optional ByVal FromUndoStack As Boolean = False)

        Dim i As Integer
        Dim index As Integer
        Dim iconIndex As Integer
        Dim iconRotation As RotateFlipType
        Dim labelColor As Color
        Dim iconRotate As RotateFlipType

        ''Loops through the selected junctions rotating each icon counter clockwise.
        For Each i In SelectedObjs.GetSelectedJcts
            ' Negative stored rotation or icon index means "use the junction type's toolbox
            ' default". Example: IconRotation -1 with a default of Rotate90FlipNone passes
            ' Rotate90FlipNone to GetPrevRotation. The result is then written back, so afterwards
            ' the junction holds an explicit rotation and no longer follows the default.
            iconRotation = CType(JctObj(i).IconRotation, RotateFlipType)
            If iconRotation < 0 Then _
                iconRotation = CType(ToolboxData(JctObj(i).JctType).UserDefaultRotation, RotateFlipType)

            iconIndex = JctObj(i).IconIndex
            If iconIndex < 0 Then _
                iconIndex = ToolboxData(JctObj(i).JctType).UserDefaultIcon
            JctObj(i).IconRotation = CInt(JunctionImages.GetPrevRotation(JctObj(i).JctType, iconIndex, iconRotation))

            ' An empty label colour falls back to the type's default colour, which is passed on
            ' for drawing only and never written back to the junction.
            labelColor = JctObj(i).WSLabelColor
            If labelColor.IsEmpty Then _
                labelColor = ToolboxData(JctObj(i).JctType).UserDefaultColor
            ' Reads back the rotation just stored; the negative fallback here only applies if
            ' GetPrevRotation itself returned a negative value. The icon index is resolved again
            ' the same way before the image is rebuilt.
            iconRotate = CType(JctObj(i).IconRotation, RotateFlipType)
            If iconRotate < 0 Then iconRotate = ToolboxData(JctObj(i).JctType).UserDefaultRotation
            index = JctObj(i).IconIndex
            If index < 0 Then index = ToolboxData(JctObj(i).JctType).UserDefaultIcon
            JctObj(i).GoJunction.Image.Image = GetJunctionIcon(CType(JctObj(i).JctType, JunctionTypeEnum), index, iconRotate, labelColor, False)
        Next

        'If we are using the undo/redo manager, then we need to put the info
        'in a buffer and then call the buffer add function.
        If Not FromUndoStack Then
            ' Records the selected junctions by tag, together with the rotation direction, then
            ' finalizes the undo set.
            UndoRedoManager.AddAction_RotateIcons(UndoRedoMgr.actionRotateIconDirectionEnum.actionRotateIconLeft, SelectedObjs.GetSelectedJctTags,
                                                  UndoRedoMgr.ActionSetTypeEnum.actionSetRotateIconLeft)
            UndoRedoManager.FinalizeUndoSet(False)
        End If

        ' Marks the model as unsaved without discarding existing output.
        ModelSavedFlag = ModelSaveFlagEnum.modelNotSavedDoNotEraseOutput
    End Sub
    ''' <summary>
    ''' Mirror of MNU_ArrangeRotateLeft that uses GetNextRotation and records a right rotation; keep
    ''' the two in step when changing either.
    ''' </summary>
    Friend Sub MNU_ArrangeRotateRight(Optional ByVal FromUndoStack As Boolean = False)
        Dim i As Integer
        Dim index As Integer
        Dim iconIndex As Integer
        Dim iconRotation As RotateFlipType
        Dim labelColor As Color
        Dim iconRotate As RotateFlipType

        ''Loops through the selected junctions rotating each icon clockwise.
        For Each i In SelectedObjs.GetSelectedJcts
            iconRotation = CType(JctObj(i).IconRotation, RotateFlipType)
            If iconRotation < 0 Then _
                iconRotation = CType(ToolboxData(JctObj(i).JctType).UserDefaultRotation, RotateFlipType)

            iconIndex = JctObj(i).IconIndex
            If iconIndex < 0 Then _
                iconIndex = ToolboxData(JctObj(i).JctType).UserDefaultIcon
            JctObj(i).IconRotation = CInt(JunctionImages.GetNextRotation(JctObj(i).JctType, iconIndex, iconRotation))

            labelColor = JctObj(i).WSLabelColor
            If labelColor.IsEmpty Then _
                labelColor = ToolboxData(JctObj(i).JctType).UserDefaultColor
            iconRotate = CType(JctObj(i).IconRotation, RotateFlipType)
            If iconRotate < 0 Then iconRotate = ToolboxData(JctObj(i).JctType).UserDefaultRotation
            index = JctObj(i).IconIndex
            If index < 0 Then index = ToolboxData(JctObj(i).JctType).UserDefaultIcon
            JctObj(i).GoJunction.Image.Image = GetJunctionIcon(CType(JctObj(i).JctType, JunctionTypeEnum), index, iconRotate, labelColor, False)
        Next

        'If we are using the undo/redo manager, then we need to put the info
        'in a buffer and then call the buffer add function.
        If Not FromUndoStack Then
            UndoRedoManager.AddAction_RotateIcons(UndoRedoMgr.actionRotateIconDirectionEnum.actionRotateIconRight, SelectedObjs.GetSelectedJctTags,
                                                  UndoRedoMgr.ActionSetTypeEnum.actionSetRotateIconRight)
            UndoRedoManager.FinalizeUndoSet(False)
        End If

        ModelSavedFlag = ModelSaveFlagEnum.modelNotSavedDoNotEraseOutput
    End Sub

    Friend Sub MNU_ArrangeScaleFlip()
        Dim reason As Integer
        Dim settings As Boolean
        Dim flag As Boolean

        Dim f As New ScaleWSForm
        f.ShowDialog(Me)
        ' Any result other than OK leaves the model untouched.
        If f.DialogResult <> DialogResult.OK Then Return
        reason = -1
        settings = False
        flag = False
        ' reason -1 with both flags False is passed through local variables, so whatever
        ' ModelChangeEffect writes back to them stays local here.
        ModelChangeEffect(reason, settings, flag)
        ' Unlike the other dialog handlers, this resets UndoFlag without checking which primary
        ' window is active.
        FORMWorkspace.UndoFlag = editEnum.EditNone
    End Sub

    Friend Sub MNU_Database()
        '' Make sure the menu is set up correctly.  This step should not be necessary, but it is possible to get out
        '' of sync in some situations.  For example, if the user aborts the new model when an Arrow session ends.
        If MenuIndex <> PrimaryWindowActive Then ChangeMenus(PrimaryWindowActive)

        ''Set the draw tool to up.
        If PrimaryWindowActive = PrimaryWindowEnum.WORKSPACE_WINDOW Then SetDrawToolsToUp()
    End Sub
    ''' <summary>
    ''' Opens the add-to-database dialog for the first selected junction, after checking that it can
    ''' serve as the reference component.
    ''' </summary>
    Friend Sub MNU_DatabaseAdd()
        Dim j As Integer
        Dim jd As CJctCommon
        Dim message As String
        Dim Form As DataAddForm

        ''Checks that the selected junction is defined.
        j = SelectedObjs.GetSelectedJct(1)
        If Not JctObj(j).Defined Then
            jd = JctObj(j)
            ' A junction not marked Defined is rejected only when IsJctDefined(True, False)
            ' returns 0; any nonzero result lets the dialog open.
            If jd.IsJctDefined(True, False) = 0 Then
                message = "This junction cannot be the reference for a database component because it is lacking required data."
                ShowMessage(message, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
                Return
            End If
        End If

        ''Shows the DataAddForm.
        Cursor.Current = Cursors.WaitCursor
        Form = New DataAddForm()
        Call Form.ShowDialog(Me)
        ' UndoFlag is reset after the dialog whichever primary window is active.
        FORMWorkspace.UndoFlag = editEnum.EditNone
    End Sub

    Friend Sub MNU_DatabaseComponent()
        Cursor.Current = Cursors.WaitCursor
        Dim p As New EditComponentForm()
        Call p.ShowDialog(Me)
        If PrimaryWindowActive = PrimaryWindowEnum.WORKSPACE_WINDOW Then FORMWorkspace.UndoFlag = editEnum.EditNone
    End Sub

    Friend Sub MNU_DatabaseFluid()
        ''Prompts the user for a fluid id and property.
        Cursor.Current = Cursors.WaitCursor
        Dim p As New FluidEditListForm()
        Call p.ShowDialog()
        If PrimaryWindowActive = PrimaryWindowEnum.WORKSPACE_WINDOW Then FORMWorkspace.UndoFlag = editEnum.EditNone

    End Sub

    Friend Sub MNU_DatabaseMaterial()
        ''Shows the material dialog.
        Dim Form As New MaterialEditForm()
        Call Form.ShowDialog(Me)
        If PrimaryWindowActive = PrimaryWindowEnum.WORKSPACE_WINDOW Then FORMWorkspace.UndoFlag = editEnum.EditNone
    End Sub

    Friend Sub MNU_DatabaseReindex()
        ' Delegates entirely to RebuildIndexes, with no confirmation prompt and no change to
        ' UndoFlag.
        Call RebuildIndexes()
    End Sub

    Friend Sub MNU_DatabaseReview()
        DBReview()
        If PrimaryWindowActive = PrimaryWindowEnum.WORKSPACE_WINDOW Then FORMWorkspace.UndoFlag = editEnum.EditNone
    End Sub
    Friend Sub MNU_DevFlowGroup()
    End Sub

    Friend Sub MNU_DevIndex()
        ' Only the toolbar check state is flipped. UpdateWorkspaceLabels(0) then redraws the
        ' workspace labels so the change shows. The two sibling handlers below do the same for
        ' legs and leg types.
        FORMMenus.TB_DEVELOPER_PRINTINDEXES.Checked = Not FORMMenus.TB_DEVELOPER_PRINTINDEXES.Checked
        UpdateWorkspaceLabels(0)
    End Sub
    Friend Sub MNU_DevLegs()
        FORMMenus.TB_DEVELOPER_PRINTLEGS.Checked = Not FORMMenus.TB_DEVELOPER_PRINTLEGS.Checked
        UpdateWorkspaceLabels(0)
    End Sub
    Friend Sub MNU_DevLegType()
        FORMMenus.TB_DEVELOPER_PRINTLEGTYPES.Checked = Not FORMMenus.TB_DEVELOPER_PRINTLEGTYPES.Checked
        UpdateWorkspaceLabels(0)
    End Sub

    Friend Sub MNU_Edit()
        '' Make sure the menu is set up correctly.  This step should not be necessary, but it is possible to get out
        '' of sync in some situations.  For example, if the user aborts the new model when an Arrow session ends.
        If MenuIndex <> PrimaryWindowActive Then ChangeMenus(PrimaryWindowActive)
        ''Set the draw tool to up.
        If PrimaryWindowActive = PrimaryWindowEnum.WORKSPACE_WINDOW Then SetDrawToolsToUp()
    End Sub
    Friend Sub MNU_DevTransientDetail()
    End Sub
    Friend Sub MNU_DevTransientPrint()
    End Sub
    Friend Sub MNU_DevTransientSummary()
    End Sub

    Friend Sub MNU_EditClearInitial()
        Dim Result As DialogResult

        Result = ShowMessage("Are you sure you want to clear all initial guesses?", MessageBoxButtons.YesNo,
                             MessageBoxIcon.Exclamation, Me)
        ' Any answer other than Yes, including closing the message box, leaves the initial guesses
        ' intact.
        If Result <> Windows.Forms.DialogResult.Yes Then Return
        ClearInitial()
    End Sub
    Friend Sub MNU_EditCopy()
        If EXE_Mode Then On Error GoTo 0
        Select Case PrimaryWindowActive

            Case PrimaryWindowEnum.WORKSPACE_WINDOW
                ' Computes the selection bounds and stores a copy in LastCopySelectionBounds
                ' before the copy runs, keeping the last copied region available. Cut does the
                ' same.
                FORMWorkspace.DiagramWS.AFTBoundsCompute(True)
                LastCopySelectionBounds = FORMWorkspace.DiagramWS.AFTBoundsSelectedAll.Copy()
                WorkspaceCopy()
            Case PrimaryWindowEnum.MODEL_DATA_WINDOW
                InputEditCopy()
            Case PrimaryWindowEnum.OUTPUT_WINDOW
                OutputEditCopy()
            Case PrimaryWindowEnum.GRAPH_RESULTS_WINDOW
                ' The graph and visual report windows share one graphics copy routine; other
                ' windows do nothing on copy.
                MNU_EditCopyGraphics()
            Case PrimaryWindowEnum.VISUAL_REPORT_WINDOW
                MNU_EditCopyGraphics()
        End Select
    End Sub
    Friend Sub MNU_EditCut()
        Dim FormActive As Boolean

        FormActive = False
        ' UserCancelCheck returning True aborts the command. Cut, delete, duplicate and paste all
        ' open with this check.
        If UserCancelCheck(FormActive) Then Return
        Select Case PrimaryWindowActive

            Case PrimaryWindowEnum.WORKSPACE_WINDOW
                FORMWorkspace.DiagramWS.AFTBoundsCompute(True)
                LastCopySelectionBounds = FORMWorkspace.DiagramWS.AFTBoundsSelectedAll.Copy()
                ' Cut applies only to the workspace; in other windows the command does nothing
                ' after the cancel check.
                WorkspaceCut(True, False)
        End Select
    End Sub
    Friend Sub MNU_EditDelete()
        Dim FormActive As Boolean

        FormActive = False
        If UserCancelCheck(FormActive) Then Return

        Select Case PrimaryWindowActive

            Case PrimaryWindowEnum.WORKSPACE_WINDOW
                ' In the workspace the delete is recorded under the workspace-delete action set;
                ' in the visual report it removes the selected annotation.
                WorkspaceDelete(True, False, UndoRedoMgr.ActionSetTypeEnum.actionSetWkspcDelete, False)

            Case PrimaryWindowEnum.VISUAL_REPORT_WINDOW
                VRAnnotationDelete()
        End Select
    End Sub

    Friend Sub MNU_EditDuplicate()
        Dim message As String
        Dim FormActive As Boolean

        FormActive = False
        If UserCancelCheck(FormActive) Then Return

        ' Duplicating is blocked in this build. GetAppVersionString(5) supplies the product text
        ' shown in the message.
        message = "Editing the model is not allowed in the viewer version of " + GetAppVersionString(5) + "."
        Call ShowMessage(message, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
    End Sub

    Friend Sub MNU_EditGlobalPipes()
        Dim message As String

        ' A MaxPipeIndex of 0 is treated as a model with no pipes, so the dialog is not opened.
        If MaxPipeIndex = 0 Then
            message = "Cannot open global edit because there are no pipes in the model."
            Call ShowMessage(message, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
            Exit Sub
        End If

        Select Case PrimaryWindowActive

            Case PrimaryWindowEnum.WORKSPACE_WINDOW
                Cursor.Current = Cursors.WaitCursor
                ' Each Case is its own scope, so declaring PipeForm in both branches is legal.
                ' Only the workspace branch resets UndoFlag; the model data branch shows the form
                ' owned by this window.
                Dim PipeForm As New GlobalPipeForm()
                Call PipeForm.ShowDialog()
                FORMWorkspace.UndoFlag = editEnum.EditNone

            Case PrimaryWindowEnum.MODEL_DATA_WINDOW
                Cursor.Current = Cursors.WaitCursor
                Dim PipeForm As New GlobalPipeForm
                Call PipeForm.ShowDialog(Me)
        End Select
    End Sub
    Friend Sub MNU_ArrangeLock()
        ' Toggles the lock: state 0 becomes 1, and any other value becomes 0. CheckLock(False)
        ' then applies the new state.
        If (GetLockState() = 0) Then
            SetLockState(1)
        Else
            SetLockState(0)
        End If
        CheckLock(False)
    End Sub
    Friend Sub MNU_ArrangeNoSnap()
        Dim currentpipe As Integer, endsnaptoggle As Boolean
        Dim ipipe As Integer, pipecopy As List(Of Integer)

        ''Determines the state to set the snap toggle.
        endsnaptoggle = False
        For Each ipipe In SelectedObjs.GetSelectedPipes
            If Not PipeObj(ipipe).NoSnap Then endsnaptoggle = True
        Next ipipe

        ''Toggles the snap state of the selected pipes.
        pipecopy = New List(Of Integer)
        ' Iterates over a copy of the selection, so any change to the selection made while
        ' snapping does not alter which pipes are processed.
        For Each currentpipe In SelectedObjs.GetSelectedPipes
            pipecopy.Add(currentpipe)
        Next currentpipe

        For Each currentpipe In pipecopy
            ''Sets the snap toggle.
            PipeObj(currentpipe).NoSnap = endsnaptoggle

            ''Snaps the points of the pipe to the grid.
            PipeObj(currentpipe).GoPipe.AFTSnapToGrid(FORMWorkspace.DiagramWS, UndoRedoMgr.ActionSetTypeEnum.actionSetSnapToGrid)

        Next currentpipe

    End Sub
    ''' <summary>
    ''' Prepares a paste preview from the clipboard text. WorkspacePrePasteObject is rebuilt when it
    ''' does not exist yet or when the clipboard text no longer matches its clipstring; matching
    ''' text reuses the existing preview.
    ''' </summary>
    Public Sub PrePaste(offset As ProcessClipStrOffsetEnum)
        Dim clpstr As String = My.Computer.Clipboard.GetText()
        If WorkspacePrePasteObject Is Nothing Then
            ' Pastes with no offset, snapshots the bounds of the pasted selection, then cuts it
            ' again without recording it (both flags False). The object is then re-added as the
            ' preview below, so WorkspacePrePasteObject must be set by this point.
            WorkspacePasteCopy(FORMWorkspace.DiagramWS, ProcessClipStrOffsetEnum.none, 0)
            FORMWorkspace.DiagramWS.AFTBoundsCompute(True)
            LastCopySelectionBounds = FORMWorkspace.DiagramWS.AFTBoundsSelectedAll.Copy()
            WorkspaceCut(False, False)


        ElseIf clpstr = WorkspacePrePasteObject.clipstring Then
            ''same
        Else
            WorkspacePasteCopy(FORMWorkspace.DiagramWS, ProcessClipStrOffsetEnum.none, 0)
            FORMWorkspace.DiagramWS.AFTBoundsCompute(True)
            LastCopySelectionBounds = FORMWorkspace.DiagramWS.AFTBoundsSelectedAll.Copy()
            WorkspaceCut(False, False)
        End If

        SetForPrePaste(True)
        ' Removing before adding keeps exactly one copy of the preview in the diagram document,
        ' even when an existing preview is reused.
        If FORMWorkspace.DiagramWS.Document.Contains(WorkspacePrePasteObject) _
        Then FORMWorkspace.DiagramWS.Document.Remove(WorkspacePrePasteObject)
        FORMWorkspace.DiagramWS.Document.Add(WorkspacePrePasteObject)
        ' The caller's offset is applied only to the preview, after positioning; the rebuild above
        ' always pastes with no offset.
        WorkspacePrePasteObject.Offset = offset
        WorkspacePrePasteObject.SetPosition()
        WorkspacePrePasteObject.TryPaste()

    End Sub

    Friend Sub MNU_EditPaste(offset As ProcessClipStrOffsetEnum)
        Dim message As String
        Dim FormActive As Boolean

        FormActive = False
        If UserCancelCheck(FormActive) Then Return
        ' In this build paste only shows the viewer message; the offset argument is not used.
        message = "Editing the model is not allowed in the viewer version of " + GetAppVersionString(5) + "."
        Call ShowMessage(message, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
    End Sub

    Friend Sub MNU_EditRenumber()
        Dim message As String
        Dim Form As RenumberForm

        ''Determines if anything needs to be renumbered.
        If (SelectedObjs.NumSelectedPipes() + SelectedObjs.NumSelectedJcts()) = 0 Then
            message = "No pipes or junctions are selected. Cannot renumber."
            Call ShowMessage(message, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
            Return
        End If

        ''Determines when dragging to a different scenario.
        If ((ScenarioMgr.CurrentNumber > 1) AndAlso (Not RenumberWarning())) Then Return

        ''Shows the dialog box.
        Form = New RenumberForm()
        Call Form.ShowDialog(Me)
    End Sub

#End Region
End Class
