' Helpers that keep the workspace diagram in step with the global pipe and junction arrays PipeObj
' and JctObj, which are indexed from 1 up to MaxPipeIndex and MaxJctIndex. They cover label text
' and placement, adding objects to and removing them from the selection, limit checks before new
' pipes or junctions, grid spacing and background colour, and switching between line, orthogonal
' and isometric drawing. Several routines share one index convention: a positive value names a
' junction and a negative value names a pipe by its absolute value. The snapping and conversion
' routines move geometry first and then call UpdateWorkspaceLabels, so labels follow the new
' positions. They also keep WorkspacePref and the FORMMenus toolbar buttons in agreement with the
' diagram's draw style.
Option Compare Text

Imports System.Math
Imports C1.Win.C1FlexGrid
Imports DevExpress.XtraCharts
Imports DevExpress.XtraCharts.Designer
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraPrinting
Imports System
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Management
Imports System.Windows.Forms

Partial Module WORKMOD

    ''' <summary>
    ''' Only pipe objects get any work here; the annotation and junction cases do nothing. Any
    ''' exception is swallowed, so a failed update leaves the label as it was without notice.
    ''' </summary>
    Friend Sub SetupObjectLabel(ByVal obj As AFTDiagramObject)
        Try
            Select Case obj.AFTType
                Case AFTDiagramObjectType.Annotation
                Case AFTDiagramObjectType.Junction
                Case AFTDiagramObjectType.Pipe
                    Dim renveviaPipe As CPipe = obj.AFTPipe
                    renveviaPipe.UpdateLabel(True)
            End Select
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Reads the diagram font's name, size and style flags into locals. CInt of a Boolean gives -1
    ''' for True and 0 for False.
    ''' </summary>
    Friend Sub UpdateWorkspaceLabelFonts()
        Dim diagram As AFTDiagram = FORMWorkspace.DiagramWS
        Dim fontname As String = diagram.Font.Name
        Dim fontsize As Single = diagram.Font.Size
        Dim fontbold As Integer = CInt(diagram.Font.Bold)
        Dim fontitalic As Integer = CInt(diagram.Font.Italic)
    End Sub

    ''' <summary>
    ''' ObjI selects the scope. 0 refreshes every junction and then every pipe, invalidating each
    ''' object's views. A negative value refreshes one pipe, so -3 updates PipeObj(3), and a
    ''' positive value refreshes one junction. The whole diagram is invalidated in every case. An
    ''' exception stops the loop part way, and the remaining objects keep their old labels.
    ''' </summary>
    Friend Sub UpdateWorkspaceLabels(Optional ByRef ObjI As Integer = 0)
        Try
            If ObjI = 0 Then
                ' When MaxJctIndex is 0 the loop body never runs, so an empty workspace still
                ' reaches the final Invalidate.
                For i As Integer = 1 To MaxJctIndex
                    JctObj(i).UpdateJctLabel(True)
                    JctObj(i).GoJunction.InvalidateViews()
                Next i
                For i As Integer = 1 To MaxPipeIndex
                    PipeObj(i).UpdateLabel(True)
                    PipeObj(i).GoPipe.InvalidateViews()
                Next i
            Else
                If ObjI < 0 Then
                    PipeObj(Abs(ObjI)).UpdateLabel(True)
                Else
                    JctObj(ObjI).UpdateJctLabel(True)
                End If
            End If
            ' The single-object branches skip the per-object InvalidateViews, so this repaint is
            ' the only one they get.
            FORMWorkspace.DiagramWS.Invalidate()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Copies the trimmed label text from the junction or pipe model into the diagram label. Only a
    ''' junction whose label is in its default location is also repositioned from
    ''' WorkspacePref.JctLabelLoc; a pipe gets its text only.
    ''' </summary>
    Friend Sub UpdateObjectLabel(ByVal Obj As AFTDiagramObject)
        Dim LabelText As String
        Try
            'this sub updates pipe & junction labels in the workspace
            Select Case Obj.AFTType
                Case AFTDiagramObjectType.Annotation
                Case AFTDiagramObjectType.Junction
                    ' With no model object behind the diagram object, the sub leaves before
                    ' touching the label.
                    If Obj.AFTJunction Is Nothing Then Exit Sub

                    LabelText = Obj.AFTJunction.LabelText.Trim
                    With Obj.AFTLabel
                        .Text = LabelText
                    End With
                    If Obj.AFTJunction.WSLabelDefaultLocation Then
                        ' Positions 0 to 7 go clockwise around the junction in eighth turns: 0 top
                        ' centre, 2 right, 4 bottom centre, 6 left. Any other value leaves the
                        ' current alignment unchanged.
                        Select Case WorkspacePref.JctLabelLoc
                            Case 0
                                Obj.AFTAlignLabel(AFTDiagramAlign.TopCenter)
                            Case 1
                                Obj.AFTAlignLabel(AFTDiagramAlign.TopRight)
                            Case 2
                                Obj.AFTAlignLabel(AFTDiagramAlign.Right)
                            Case 3
                                Obj.AFTAlignLabel(AFTDiagramAlign.BottomRight)
                            Case 4
                                Obj.AFTAlignLabel(AFTDiagramAlign.BottomCenter)
                            Case 5
                                Obj.AFTAlignLabel(AFTDiagramAlign.BottomLeft)
                            Case 6
                                Obj.AFTAlignLabel(AFTDiagramAlign.Left)
                            Case 7
                                Obj.AFTAlignLabel(AFTDiagramAlign.TopLeft)
                        End Select
                    End If
                Case AFTDiagramObjectType.Pipe
                    If Obj.AFTPipe Is Nothing Then Exit Sub

                    LabelText = Obj.AFTPipe.LabelText.Trim
                    With Obj.AFTLabel
                        .Text = LabelText
                    End With
            End Select
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' A positive ObjIndex names a junction; zero or negative is treated as a pipe with index
    ''' Abs(ObjIndex). The object's WSLabelIndex is cleared to 0. MaxWSLabelIndex drops only if the
    ''' old index was above 0, so a second call on the same object finds 0 and leaves the count
    ''' alone. For example, junction 5 holding label index 3 is cleared and the count falls by one.
    ''' </summary>
    Friend Sub SwitchAndDeleteLabel(ByRef ObjIndex As Integer)
        Dim CurrentIndex As Integer
        Dim OldIndex As Integer
        'this sub resets the WSLabelIndex value in the Pipe or Junction object
        If ObjIndex > 0 Then
            CurrentIndex = ObjIndex
            OldIndex = JctObj(CurrentIndex).WSLabelIndex
            JctObj(CurrentIndex).WSLabelIndex = 0
        Else
            Dim PipeIndex As Integer = Abs(ObjIndex)
            OldIndex = PipeObj(PipeIndex).WSLabelIndex
            PipeObj(PipeIndex).WSLabelIndex = 0
        End If

        If OldIndex > 0 Then
            MaxWSLabelIndex -= 1
        End If
    End Sub

    ''' <summary>
    ''' Returns True unless one more pipe would pass MaxAllowedPipes. With a limit of 50 and
    ''' MaxPipeIndex at 50, 51 &gt; 50 gives False and a warning box. An empty ErrMsg means no limit
    ''' was reached, and DemoType 1 only changes the wording.
    ''' </summary>
    Friend Function OKToAddNewPipe() As Boolean
        'check to see if we can add a new pipe to the workspace
        Dim ErrMsg As String
        OKToAddNewPipe = True
        ErrMsg = ""
        If MaxPipeIndex + 1 > MaxAllowedPipes Then
            If DemoType = 1 Then
                ErrMsg = "Cannot add new pipe. Maximum number of pipes allowed in Demo Option 1 is " & CStr(MaxAllowedPipes) & "."
            Else
                ErrMsg = "Cannot add new pipe. Maximum number of pipes allowed is " & CStr(MaxAllowedPipes) & "."
            End If
        End If

        If Not String.IsNullOrEmpty(ErrMsg) Then
            'some type of limit reached...update user and return false
            OKToAddNewPipe = False
            ShowMessage(ErrMsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
        End If

    End Function

    ''' <summary>
    ''' Uses the same one-more test against MaxAllowedJcts. When the limit is hit, a DemoType below
    ''' 3 gets the count message and any other DemoType gets the Demo Option 3 message.
    ''' </summary>
    Friend Function OKToAddNewJunction() As Boolean
        'check to see if we can add a new junction to the workspace
        Dim ErrMsg As String
        OKToAddNewJunction = True
        ErrMsg = ""
        If MaxJctIndex + 1 > MaxAllowedJcts And DemoType < 3 Then
            ErrMsg = "Cannot add new junction. Maximum number of junctions allowed is " & ToSTR(MaxAllowedJcts) & "."
        ElseIf MaxJctIndex + 1 > MaxAllowedJcts Then
            ErrMsg = "Cannot add pipes or junctions in Demo Option 3. You may only open one of the eight provided Sample files."
        End If
        If Not String.IsNullOrEmpty(ErrMsg) Then
            'some type of limit reached...update user and return false
            OKToAddNewJunction = False
            ShowMessage(ErrMsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
        End If
    End Function

    ''' <summary>
    ''' Sets the model's Selected flag and registers the index with SelectedObjs;
    ''' RemovePipeFromSelectedGroup undoes both in the same order.
    ''' </summary>
    Friend Sub AddPipeToSelectedGroup(ByRef PipeIndex As Integer)
        PipeObj(PipeIndex).Selected = True
        SelectedObjs.AddSelectedPipe(PipeIndex)
    End Sub

    Friend Sub AddAnnotationToSelectedGroup(ByRef AnnotationIndex As Integer)
        ' In EXE_Mode, errors in the two calls below are skipped; otherwise they propagate to the
        ' caller.
        If EXE_Mode = True Then On Error Resume Next
        ' Unlike pipes and junctions, no Selected flag is set here; the annotation manager is told
        ' directly through SelectAnnotation with a first argument of 1.
        SelectedObjs.AddSelectedAnnotation(AnnotationIndex)
        AnnotationMgr.SelectAnnotation(1, AnnotationIndex)
    End Sub

    Friend Sub AddJctToSelectedGroup(ByRef JctIndex As Integer)
        JctObj(JctIndex).Selected = True
        SelectedObjs.AddSelectedJct(JctIndex)
    End Sub

    Friend Sub RemovePipeFromSelectedGroup(ByRef PipeIndex As Integer)
        PipeObj(PipeIndex).Selected = False
        SelectedObjs.RemoveSelectedPipe(PipeIndex)
    End Sub

    Friend Sub RemoveJctFromSelectedGroup(ByRef JctIndex As Integer)
        JctObj(JctIndex).Selected = False
        SelectedObjs.RemoveSelectedJct(JctIndex)
    End Sub

    Friend Sub RemoveAnnotationFromSelectedGroup(ByRef AnnotationIndex As Integer)
        ' Clears the annotation's flag and then calls SetSelectedArrays instead of a per-index
        ' removal on SelectedObjs.
        AnnotationMgr.Annotation(AnnotationIndex).Selected = False
        SetSelectedArrays()
    End Sub
    ''' <summary>
    ''' Maps the preference index to spacing from a base of 32. Index 1 gives 32 / 4 = 8, index 3
    ''' gives 64, and 0 and 2 both give 32. Any other index leaves GridSize at 0.
    ''' </summary>
    Friend Function GetGridSize() As Integer
        Dim GridSize As Integer
        Dim GridWidth As Integer = 32
        Select Case WorkspacePref.GridSizeIndex
            Case 0
                GridSize = GridWidth
            Case 1
                GridSize = GridWidth / 4
            Case 2
                GridSize = GridWidth
            Case 3
                GridSize = GridWidth * 2
        End Select
        Return GridSize
    End Function
    ''' <summary>
    ''' The base colour is used when there is no scenario manager or the current number is 0 or
    ''' beyond NumScenarios. A disconnected scenario takes the optimized colour before the
    ''' generation is looked at. Otherwise generations 0 to 3 each have a colour, and every other
    ''' generation value falls to the Gen4 colour.
    ''' </summary>
    Friend Function GetWorkspaceColor() As Color
        'this function returns the primary color for the intended workspace
        'generation
        If ScenarioMgr Is Nothing Then
            Return WorkspacePref.WorkspaceBaseColor
        ElseIf ScenarioMgr.CurrentNumber > ScenarioMgr.NumScenarios Or ScenarioMgr.CurrentNumber = 0 Then
            Return WorkspacePref.WorkspaceBaseColor
        ElseIf ScenarioMgr.Scenario(ScenarioMgr.CurrentNumber).DisconnectedFlag Then
            Return WorkspacePref.WorkspaceOptimizedColor
        Else
            Select Case ScenarioMgr.Generation
                Case 0
                    Return WorkspacePref.WorkspaceBaseColor
                Case 1
                    Return WorkspacePref.WorkspaceChildColor
                Case 2
                    Return WorkspacePref.WorkspaceGrandChildColor
                Case 3
                    Return WorkspacePref.WorkspaceGen3Color
                Case Else
                    Return WorkspacePref.WorkspaceGen4Color
            End Select
        End If
    End Function
    ''' <summary>
    ''' Only -1, VB's True as an integer, turns snapping on; any other value turns drag snapping
    ''' off. The raw value is stored in WorkspacePref.SnapToGrid, and the toolbar button is checked
    ''' only for -1.
    ''' </summary>
    Friend Sub SetSnapToState(ByVal State As Integer)
        'this sub takes the boolean state value and sets the workspace properties
        'to reflect the setting.
        If State = -1 Then
            FORMWorkspace.DiagramWS.GridSnapDrag = Northwoods.Go.GoViewSnapStyle.After
        Else
            FORMWorkspace.DiagramWS.GridSnapDrag = Northwoods.Go.GoViewSnapStyle.None
        End If
        WorkspacePref.SnapToGrid = State
        FORMMenus.tb_Arrange_SnaptoGrid.Checked = (State = -1)
    End Sub
    ''' <summary>
    ''' State is ByRef, so a declined dialog sets it to False and the caller sees that. With
    ''' SuppressQuestion the dialog is skipped and the state is applied directly.
    ''' </summary>
    Friend Sub SetOrthogonalState(ByRef State As Boolean, Optional ByRef SuppressQuestion As Boolean = False)
        'this sub takes the boolean state value and sets the workspace properties
        'to reflect the setting.
        If SuppressQuestion Then GoTo SetOrthoProperty
        With New GeneralOptionsForm
            Dim optResponse As DialogResult
            Dim msg As String
            Dim oldCursor As Cursor = System.Windows.Forms.Cursor.Current
            ' The default cursor is shown while the dialog is up, and the saved cursor is restored
            ' after it whether or not the dialog appeared.
            System.Windows.Forms.Cursor.Current = Cursors.Default

            ' The prompt appears only when turning the mode on and the tip is still enabled. The
            ' same ShowOrthoTips flag governs the isometric prompt, so ticking Remember here also
            ' silences that one.
            If GeneralPref.ShowOrthoTips And State = True Then
                .ShowHelp = True
                .HelpContextID = 606
                .ShowRemember = True
                .NumOptions = 0
                msg = "The orthogonal feature will convert all non-orthogonal pipes to orthogonal."
                msg = msg & " Would you like to continue?"
                .LBL_GeneralOptions.Text = msg
                .Text = "Convert to Orthogonal Drawing"
                .ArrangeForm(False)
                'go to the General Options Form and ask if they want to continue
                optResponse = .ShowDialog
                If optResponse <> DialogResult.OK Then
                    'did not answer yes
                    State = False
                Else
                    If IsCheckBoxChecked(.CHK_RememberSelection) Then
                        'do not want to see this tooltip again
                        GeneralPref.ShowOrthoTips = False
                    End If
                    'user wants to see orthogonal drawing
                    WorkspacePref.PipeDrawMode = PipeDrawModeEnum.Orthogonal
                End If
            End If
            System.Windows.Forms.Cursor.Current = oldCursor
            .Dispose()
        End With

' Reached after the dialog or straight from SuppressQuestion. State is applied to the preference,
' the diagram draw style and the toolbar. Afterwards exactly one of the Orthogonal and 2D buttons
' is checked, and Isometric is always cleared.
SetOrthoProperty:
        'set the Isometric tabbutton to false
        FORMMenus.tb_Arrange_Isometric.Checked = False
        If State Then
            WorkspacePref.PipeDrawMode = PipeDrawModeEnum.Orthogonal
            FORMWorkspace.DiagramWS.AFTPipeDrawStyle = AFTDiagram.AFTPipeDrawStyleEnum.Orthogonal
        Else
            WorkspacePref.PipeDrawMode = PipeDrawModeEnum.Line
            FORMWorkspace.DiagramWS.AFTPipeDrawStyle = AFTDiagram.AFTPipeDrawStyleEnum.line
        End If
        FORMMenus.tb_Arrange_Orthogonal.Checked = State
        If FORMMenus.tb_Arrange_Orthogonal.Checked Then
            FORMMenus.tb_Arrange_2D.Checked = False
            FORMMenus.tb_Arrange_Isometric.Checked = False
        Else
            FORMMenus.tb_Arrange_2D.Checked = True
            FORMMenus.tb_Arrange_Isometric.Checked = False
        End If
    End Sub
    ''' <summary>
    ''' Mirrors SetOrthogonalState. The prompt here also needs at least one pipe or junction, so an
    ''' empty workspace switches to isometric without asking.
    ''' </summary>
    Friend Sub SetIsometricState(ByRef State As Boolean, Optional ByRef SuppressQuestion As Boolean = False)
        'this sub takes the boolean state value and sets the workspace properties
        'to reflect the setting.
        If SuppressQuestion Then GoTo SetIsoProperty
        With New GeneralOptionsForm
            Dim optResponse As DialogResult
            Dim msg As String
            Dim oldCursor As Cursor = System.Windows.Forms.Cursor.Current
            System.Windows.Forms.Cursor.Current = Cursors.Default

            If GeneralPref.ShowOrthoTips And State = True And (MaxPipeIndex + MaxJctIndex) > 0 Then
                .ShowHelp = True
                .HelpContextID = 606
                .ShowRemember = True
                .NumOptions = 0
                msg = "The isometric feature will convert all non-isometric pipes to isometric."
                msg = msg & " Would you like to continue?"
                .LBL_GeneralOptions.Text = msg
                .Text = "Convert to Isometric Drawing"
                .ArrangeForm(False)
                'go to the General Options Form and ask if they want to continue
                optResponse = .ShowDialog
                If optResponse <> Windows.Forms.DialogResult.OK Then
                    'did not answer yes
                    State = False
                Else
                    If IsCheckBoxChecked(.CHK_RememberSelection) Then
                        'do not want to see this tooltip again
                        GeneralPref.ShowOrthoTips = False
                    End If
                    'user wants to see isometric drawing
                    WorkspacePref.PipeDrawMode = PipeDrawModeEnum.Isometric
                End If
            End If
            System.Windows.Forms.Cursor.Current = oldCursor
            .Dispose()
        End With

' Turning isometric off falls back to the plain line style and the 2D button. Orthogonal is
' cleared either way.
SetIsoProperty:
        'set the Orthogonal tabbutton to false
        FORMMenus.tb_Arrange_Orthogonal.Checked = False
        If State Then
            FORMWorkspace.DiagramWS.AFTPipeDrawStyle = AFTDiagram.AFTPipeDrawStyleEnum.Isometric
            WorkspacePref.PipeDrawMode = PipeDrawModeEnum.Isometric
        Else
            FORMWorkspace.DiagramWS.AFTPipeDrawStyle = AFTDiagram.AFTPipeDrawStyleEnum.line
            WorkspacePref.PipeDrawMode = PipeDrawModeEnum.Line
        End If

        FORMMenus.tb_Arrange_Isometric.Checked = State
        If FORMMenus.tb_Arrange_Isometric.Checked Then
            FORMMenus.tb_Arrange_2D.Checked = False
            FORMMenus.tb_Arrange_Orthogonal.Checked = False
        Else
            FORMMenus.tb_Arrange_2D.Checked = True
            FORMMenus.tb_Arrange_Orthogonal.Checked = False
        End If
    End Sub
    ''' <summary>
    ''' Does nothing while SnapToGrid is 0. Everything is selected first, each junction is snapped
    ''' and pushed clear of overlapping junctions, and then pipes are snapped. The closing
    ''' SelectionMoved call reports the whole selection with the workspace-movement action type,
    ''' while the individual snaps pass the undefined type.
    ''' </summary>
    Friend Sub SnapAllPipeAndJunctions(Optional ByRef UpdateWorkspaceFlag As Boolean = True, Optional ByRef OverRideLock As Boolean = False)
        'this snaps all pipes and junctions in the workspace to the grid size...
        If WorkspacePref.SnapToGrid = 0 Then Exit Sub
        Dim J As Integer
        Dim i As Integer
        Dim ClearFlag As Boolean = False
        'select all objects in the diagram
        SelectedObjs.SelectAllObjects()
        For J = 1 To MaxJctIndex
            With JctObj(J)
                .GoJunction.AFTSnaptoGrid(FORMWorkspace.DiagramWS, UndoRedoMgr.ActionSetTypeEnum.actionSetUndefined)
                MoveJunctionOffAJunction(.GoJunction, FORMWorkspace.DiagramWS)
            End With
        Next J
        For i = 1 To MaxPipeIndex
            With PipeObj(i)
                .GoPipe.AFTSnaptoGrid(FORMWorkspace.DiagramWS, UndoRedoMgr.ActionSetTypeEnum.actionSetUndefined)
            End With
        Next i
        SelectedObjs.SelectionMoved(UndoRedoMgr.ActionSetTypeEnum.actionSetWkspcMovement, True)
    End Sub
    ''' <summary>
    ''' FirstStart starts at Single.MaxValue and is handed to every pipe and junction snap.
    ''' Junctions also get their labels reset to the default location before snapping. The final
    ''' label refresh covers every object.
    ''' </summary>
    Friend Sub SnapAllPipeAndJunctionsToISOFrom2D(Optional ByRef UpdateWorkspaceFlag As Boolean = True, Optional ByRef OverRideLock As Boolean = False)
        FORMWorkspace.DiagramWS.AFTBoundsCompute(False)
        Dim FirstStart As New PointF(Single.MaxValue, Single.MaxValue)
        Dim J As Integer
        Dim NewLoc As PointF
        Dim i As Integer
        For i = 1 To MaxPipeIndex
            PipeObj(i).GoPipe.AFTSnapToGridISOFrom2d(FORMWorkspace.DiagramWS, FirstStart)
        Next i
        For J = 1 To MaxJctIndex
            With JctObj(J)
                .WSLabelDefaultLocation = True
                .UpdateJctLabel(True)
                .GoJunction.AFTSnapToGridISOFrom2d(FORMWorkspace.DiagramWS, FirstStart)
            End With
        Next J
        ' Rounds each coordinate down to a multiple of the isometric cell, 64 across and 32 down,
        ' then steps back one more cell. X = 150 gives 150 - 22 - 64 = 64, and Y = 70 gives 70 - 6
        ' - 32 = 32. VB's Mod keeps the dividend's sign, so X = -10 gives -10 + 10 - 64 = -64.
        FirstStart.X = FirstStart.X - (FirstStart.X Mod 64) - 64
        FirstStart.Y = FirstStart.Y - (FirstStart.Y Mod 32) - 32

        ' Every pipe and then every junction is shifted by subtracting FirstStart from its
        ' location through DoMove.
        For i = 1 To MaxPipeIndex
            NewLoc = PipeObj(i).GoPipe.Location
            NewLoc = New PointF(CType((NewLoc.X - FirstStart.X), Single), CType((NewLoc.Y - FirstStart.Y), Single))
            PipeObj(i).GoPipe.DoMove(FORMWorkspace.DiagramWS, PipeObj(i).GoPipe.Location, NewLoc)
        Next i
        For J = 1 To MaxJctIndex
            NewLoc = JctObj(J).GoJunction.Location
            NewLoc = New PointF(CType((NewLoc.X - FirstStart.X), Single), CType((NewLoc.Y - FirstStart.Y), Single))
            JctObj(J).GoJunction.DoMove(FORMWorkspace.DiagramWS, JctObj(J).GoJunction.Location, NewLoc)
        Next J

        UpdateWorkspaceLabels()
    End Sub
    ''' <summary>
    ''' Does nothing while SnapToGrid is 0. Before snapping, everything is moved by the bottom and
    ''' right bounds rounded down to multiples of 64. For example, Top 10 with Height 200 gives 210
    ''' - 18 = 192 as the first offset, and Left 5 with Width 300 gives 305 - 49 = 256 as the
    ''' second.
    ''' </summary>
    Friend Sub SnapAllPipeAndJunctionsTo2DFromISO(Optional ByRef UpdateWorkspaceFlag As Boolean = True, Optional ByRef OverRideLock As Boolean = False)
        If WorkspacePref.SnapToGrid = 0 Then Exit Sub
        Dim i As Integer
        Dim J As Integer
        Dim AB As RENVEVIABounds
        Dim MinX As Single
        Dim MinY As Single
        Dim ClearFlag As Boolean = False
        FORMWorkspace.DiagramWS.AFTBoundsCompute(False)
        Dim B As RectangleF = FORMWorkspace.DiagramWS.AFTBoundsAll
        MinX = B.Top + B.Height - ((B.Top + B.Height) Mod 64)
        MinY = B.Left + B.Width - ((B.Left + B.Width) Mod 64)
        FORMWorkspace.DiagramWS.AFTMoveAll(MinX, MinY)

        ' move to nearest "even" grid point
        'we have to move all pipes, then all junctions, otherwise the pipes don't
        'remember where the upstream and downstream vertex is located...it get's off.
        For i = 1 To MaxPipeIndex
            With PipeObj(i)
                .GoPipe.AFTSnapToGrid2DFromISO(FORMWorkspace.DiagramWS)
            End With
        Next i

        For J = 1 To MaxJctIndex
            With JctObj(J)
                .GoJunction.AFTSnapToGrid2DFromISO(FORMWorkspace.DiagramWS)
            End With
        Next J


        ' Switches the draw style back to line without a prompt, because SuppressQuestion is True.
        SetIsometricState(False, True)

        ' The bounds are taken again after snapping, from a select-all, because the snaps change
        ' the extents.
        FORMWorkspace.DiagramWS.AFTBoundsCompute(False)
        FORMWorkspace.DiagramWS.SelectAll()
        'get new bounds
        AB = FORMWorkspace.DiagramWS.AFTBoundsSelectedAll

        'move back to original bounds/location
        MinX = B.Left
        MinY = B.Top
        ' Moves everything so the new left and top edges land at 64. With AB.Left 300 and AB.Top
        ' 120 the shift is -236 across and -56 down.
        FORMWorkspace.DiagramWS.AFTMoveAll(-1.0F * AB.Left + 64, -1.0F * (AB.Top) + 64)

        UpdateWorkspaceLabels()

    End Sub
    ''' <summary>
    ''' Only interior vertices, from NumVerticies - 1 down to 2, are tested as candidates. Each is
    ''' compared with every other vertex by exact workspace X and Y equality. The result is True if
    ''' any duplicate is seen and stays False otherwise.
    ''' </summary>
    Friend Function DuplicatePipeVertices(ByRef PipeIndex As Integer, Optional ByRef RemoveVertices As Boolean = False) As Boolean
        With PipeObj(PipeIndex)
            ' Walking downward means removing vertex i cannot shift the indices of lower vertices
            ' that are still to be visited. For example, (0,0),(10,0),(10,0),(20,0) loses vertex
            ' 3, and vertex 2 then finds no match.
            For i As Integer = .NumVerticies - 1 To 2 Step -1
                For J As Integer = 1 To .NumVerticies
                    If J <> i Then
                        If .Xwksp(i) = .Xwksp(J) And .Ywksp(i) = .Ywksp(J) Then
                            DuplicatePipeVertices = True
                            If RemoveVertices Then
                                .RemoveVertex(i)
                                ' Leaves only the inner loop once vertex i is gone, so no further
                                ' comparisons are made against the removed index.
                                Exit For
                            End If
                        End If
                    End If
                Next J
            Next i
        End With
    End Function
    ''' <summary>
    ''' Always returns 8.0 and depends on no state.
    ''' </summary>
    Friend Function MinPipeLength() As Single
        Dim Len As Single = 8.0F
        MinPipeLength = Len
    End Function
    ''' <summary>
    ''' The status refresh runs only while the show-status toolbar button is pressed.
    ''' </summary>
    Friend Sub RefreshObjectStatus()
        'refreshes object status for pipes and junctions
        If FORMMenus.tb_View_ShowObjectStatus.Pressed Then
            COMPDATA.SetModelDefinedStatus(0, True)
        End If
    End Sub
    ''' <summary>
    ''' Junctions overlapping jct are picked from its image bounds, with up to 100 objects per pick.
    ''' If another junction's image intersects, jct is shifted right by one grid step and the pick
    ''' is repeated from the new position. With a 32-wide cell, a junction at X 100 overlapping one
    ''' at 100 moves to 132, and to 164 if a third junction sits at 132. JunctionWasMoved becomes
    ''' True after any shift.
    ''' </summary>
    Friend Sub MoveJunctionOffAJunction(jct As AFTDiagramJunction, diagram As AFTDiagram, Optional ByRef JunctionWasMoved As Boolean = False)
        Dim objs As Northwoods.Go.GoCollection
        Dim Junc As AFTDiagramJunction
        Dim done As Boolean = False
        Dim goObj As Northwoods.Go.GoObject

        Do Until done
            objs = CType(diagram.PickObjectsInRectangle(True, True, jct.Image.Bounds, Northwoods.Go.GoPickInRectangleStyle.AnyIntersectsBounds, Nothing, 100), Northwoods.Go.GoCollection)
            done = True
            For Each goObj In objs
                If TypeOf goObj Is AFTDiagramJunction Then
                    If goObj Is jct Then
                        done = True
                    Else
                        Junc = CType(goObj, AFTDiagramJunction)
                        If Junc.Image.Bounds.IntersectsWith(jct.Image.Bounds) Then
                            'May be a junction intersecting
                            If diagram.AFTPipeDrawStyle = AFTDiagram.AFTPipeDrawStyleEnum.Isometric Then
                                ' In isometric mode the step is the grid's isometric snap-right
                                ' distance instead of the plain cell width.
                                jct.DoMove(diagram, jct.Location, New PointF(jct.Location.X + CType(diagram.Grid, RENVEVIAViewGrid).RENVEVIAIsometricSnapRightDistance, jct.Location.Y))
                            Else
                                jct.DoMove(diagram, jct.Location, New PointF(jct.Location.X + diagram.GridCellSize.Width, jct.Location.Y))
                            End If
                            JunctionWasMoved = True
                            ' MoveCounter rises only when the shifted junction differs from the
                            ' last one shifted, so repeated shifts of the same junction count
                            ' once.
                            If LastJunctionIndex = jct.AFTJunction.JctIndex Then
                            Else
                                MoveCounter += 1
                            End If
                            LastJunctionIndex = jct.AFTJunction.JctIndex
                            ' Pipes leaving the junction have their first point, and pipes
                            ' arriving have their last point, moved to the new image centre so the
                            ' ends stay attached.
                            If jct.Port.LinksCount > 0 Then
                                For Each Link As AFTDiagramPipe In CType(jct, Northwoods.Go.GoNode).DestinationLinks
                                    Link.RealLink.SetPoint(0, jct.Image.Center)
                                Next
                                For Each Link As AFTDiagramPipe In CType(jct, Northwoods.Go.GoNode).SourceLinks
                                    Link.RealLink.SetPoint((Link.RealLink.PointsCount - 1), jct.Image.Center)
                                Next
                            End If
                            ' After a move the pick is redone from the new position; a pass that
                            ' moves nothing (or picks nothing) ends the loop.
                            done = False
                            Exit For
                        End If
                        done = True
                    End If
                Else
                    done = True
                End If
            Next
        Loop

    End Sub

    ''' <summary>
    ''' Widens the caller's four extremes to take in a background picture anchored at the origin.
    ''' This happens only when background printing is on and the chosen view shows a picture: the
    ''' report view needs a nonzero ShowBackgroundPicture, and the workspace view needs an existing
    ''' picture. Any other PrimaryWindow leaves all four values untouched.
    ''' </summary>
    Friend Sub FindBackgroundPicExtremeLocations(ByRef PrimaryWindow As Integer, _
                                                 ByRef FarthestOnLeft As Single, _
                                                 ByRef FarthestOnRight As Single, _
                                                 ByRef FarthestOnTop As Single, _
                                                 ByRef FarthestOnBottom As Single)
        Dim PLeft As Single
        Dim PRight As Single = -1.0
        Dim PTop As Single
        Dim PBottom As Single
        Dim SearchBackgroundSize As Boolean = False
        If PrinterForm.PrintBackgroundPicture Then
            Select Case PrimaryWindow
                Case Exporting.ViewType.Report
                    If VisualOutput.ShowBackgroundPicture = 0 Then
                        'do nothing
                    Else
                        SearchBackgroundSize = True
                        PLeft = 0.0F
                        PTop = 0.0F
                    End If
                Case Exporting.ViewType.Workspace
                    If FORMWorkspace.BackgroundPictureExists Then
                        SearchBackgroundSize = True
                        PLeft = 0.0F
                        PTop = 0.0F
                    End If
            End Select
        End If
        ' Left and top can only fall to 0, so FarthestOnLeft 25 becomes 0. Right starts at -1 and
        ' bottom at 0, so those extremes change only when the caller's values are below them.
        If SearchBackgroundSize Then
            If PLeft < FarthestOnLeft Then
                FarthestOnLeft = PLeft
            End If
            If PTop < FarthestOnTop Then
                FarthestOnTop = PTop
            End If
            If PRight > FarthestOnRight Then
                FarthestOnRight = PRight
            End If
            If PBottom > FarthestOnBottom Then
                FarthestOnBottom = PBottom
            End If
        End If
    End Sub

End Module
