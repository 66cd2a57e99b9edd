' Provides workspace editing helpers that work on the global pipe and junction tables and on the
' selection of a diagram. The zoom routines read the current zoom of the workspace or the visual
' report and set the caption of the shared custom-zoom menu item. AdjustSinglePipe moves a pipe's
' end vertices onto the icons of the junctions it connects to, and AlignObjects moves selected
' junctions and unconnected pipes against a common selection bounds through doMove. FillPipeArray
' builds 1-based lists of pipe indices from PipeObj, MaxPipeIndex, SelectedObjs or WkspGroups for
' callers that loop from 1 to NumPipes.
Option Compare Text
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.Drawing.Design
Imports System.Management
Imports System.Web.HttpUtility
Imports System.Math
Imports System.String
Imports DevExpress.Utils.Taskbar
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraCharts
Imports DevExpress.Utils.Win

Partial Module WORKMOD
#Region "Objects"


#Region "TOOL_Properties"

    ''' <summary>
    ''' Sorts the workspace zoom into one of the preset levels (100%, 75%, 50%, 25%) or a custom
    ''' level marked by 5. Only a custom zoom puts its percentage into the menu caption. For
    ''' example, a zoom of 0.6 gives idx 5 and a caption built from "Zoom Custom", the AddParen text
    ''' of "60%" and "...".
    ''' </summary>
    Friend Sub UpdateWorkspaceZoomMenu()

        Dim idx As Integer
        Dim zoom As Single


        zoom = FORMWorkspace.Zoom

        ' Each preset is matched within ±0.001 because the zoom is a Single and may not hold
        ' exactly 1, 0.75, 0.5 or 0.25.
        If zoom >= 0.999 AndAlso zoom <= 1.001 Then

            idx = 0

        ElseIf zoom >= 0.749 AndAlso zoom <= 0.751 Then

            idx = 1

        ElseIf zoom >= 0.499 AndAlso zoom <= 0.501 Then

            idx = 2

        ElseIf zoom >= 0.249 AndAlso zoom <= 0.251 Then

            idx = 3

        Else

            idx = 5


        End If


        If idx = 5 Then

            ' CShort rounds 100 * zoom to a whole percent using banker's rounding, so 0.625 shows
            ' as 62. The Exit Sub skips the preset branch below.
            FORMMenus.tb_View_ZoomCustom.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Zoom Custom", "", "", "", "") & " " & AddParen(ToSTR(CShort(100 * FORMWorkspace.Zoom)) & "%", False) & "..."
            Exit Sub

        Else

            ' For a preset zoom the caption is reset to the plain text, which removes any
            ' percentage left by an earlier custom zoom.
            FORMMenus.tb_View_ZoomCustom.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Zoom Custom", "", "", "", "") & "..."

        End If

        Exit Sub


    End Sub

    ''' <summary>
    ''' Does the same as UpdateWorkspaceZoomMenu but reads FORMVisual.Zoom. It writes to the same
    ''' tb_View_ZoomCustom menu item, so whichever routine runs last sets the caption.
    ''' </summary>
    Friend Sub UpdateVisualReportZoomMenu()

        Dim idx As Integer
        Dim zoom As Single


        zoom = FORMVisual.Zoom

        If zoom >= 0.999 AndAlso zoom <= 1.001 Then

            idx = 0

        ElseIf zoom >= 0.749 AndAlso zoom <= 0.751 Then

            idx = 1

        ElseIf zoom >= 0.499 AndAlso zoom <= 0.501 Then

            idx = 2

        ElseIf zoom >= 0.249 AndAlso zoom <= 0.251 Then

            idx = 3

        Else

            idx = 5


        End If


        If idx = 5 Then

            FORMMenus.tb_View_ZoomCustom.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Zoom Custom", "", "", "", "") & " " & AddParen(ToSTR(CShort(100 * FORMVisual.Zoom)) & "%", False) & "..."
            Exit Sub

        Else

            FORMMenus.tb_View_ZoomCustom.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Zoom Custom", "", "", "", "") & "..."

        End If

        Exit Sub


    End Sub

#End Region

#End Region

#Region "Common"


    ''' <summary>
    ''' Snaps a pipe's first and last vertices onto the icons of its upstream and downstream
    ''' junctions when those vertices fall inside the icons. Nothing happens when auto-adjust is off
    ''' or the pipe is locked. Each icon is treated as a 32-unit square whose corner is (CenterX,
    ''' CenterY), and a snapped vertex moves to the middle of that square. For example, with
    ''' CenterX=100 and CenterY=200 the square is 100..132 by 200..232, and an end at (110,225)
    ''' moves to (116,216).
    ''' </summary>
    Friend Sub AdjustSinglePipe(ByRef PipeIndex As Integer)

        Dim JctIndex As Integer
        Dim BoundsDiff As Integer
        Dim Xhi As Single
        Dim Xlo As Single
        Dim Yhi As Single
        Dim Ylo As Single
        Dim OldX As Single
        Dim OldY As Single

        ' Runtime errors in this routine are skipped only when EXE_Mode is set. In other modes
        ' they are raised normally.
        If EXE_Mode Then
            On Error Resume Next
        End If

        If WorkspacePref.AutoAdjust = False Then Exit Sub
        With PipeObj(PipeIndex)

            ' A locked pipe keeps its geometry even when its junctions have moved.
            If .Locked Then Exit Sub

            ' A label of 0 means no upstream junction is connected, so the first vertex is left as
            ' it is.
            If .UpstreamJctLabel > 0 Then

                'get upstream junction index; get 4 corners of junction icon

                JctIndex = JctIndexFromTag(.UpstreamJctLabel)
                BoundsDiff = 32
                With JctObj(JctIndex)

                    Xlo = .CenterX
                    Ylo = .CenterY
                    Xhi = Xlo + BoundsDiff
                    Yhi = Ylo + BoundsDiff

                End With

                'if pipe endpoints are in icon bounds then adjust pipe vertexes

                If (.Xwksp(1) >= Xlo And .Xwksp(1) <= Xhi And .Ywksp(1) >= Ylo And .Ywksp(1) <= Yhi) Then

                    ' The old end position is kept so the orthogonal step below can find the
                    ' neighbouring vertex that lined up with it.
                    OldX = .Xwksp(1)
                    OldY = .Ywksp(1)
                    .Xwksp(1) = CSng(Xlo + (BoundsDiff / 2))
                    .Ywksp(1) = CSng(Ylo + (BoundsDiff / 2))
                    If WorkspacePref.PipeDrawMode = PipeDrawModeEnum.Orthogonal Then

                        'make sure that pipe is not already orthogonal
                        'do not repin pipes that have already been adjusted (for some reason the AdjustSinglePipe
                        'routines get called twice when pipes are cut/pasted.

                        If .IsPipeOrthogonal = False Then
                            ' When the second vertex shared the old X, the first segment was
                            ' vertical, so copying the new X keeps it vertical. Otherwise, when it
                            ' shared the old Y, copying the new Y keeps the segment horizontal. If
                            ' it shared neither, it is left unchanged.
                            If .Xwksp(2) = OldX Then
                                .Xwksp(2) = .Xwksp(1)
                            ElseIf .Ywksp(2) = OldY Then
                                .Ywksp(2) = .Ywksp(1)
                            End If
                        End If

                    End If

                    ' Called after the vertex has moved so the pipe label is redrawn for the new
                    ' geometry.
                    .UpdateLabel(True)

                End If

            End If

            ' The downstream end is handled the same way, except that the containment test reads
            ' PointEnd while the vertex written is Xwksp/Ywksp(NumVerticies).
            If .DownstreamJctLabel > 0 Then

                'get downstream junction index; get 4 corners of junction icon

                JctIndex = JctIndexFromTag(.DownstreamJctLabel)
                BoundsDiff = 32
                With JctObj(JctIndex)

                    Xlo = .CenterX
                    Ylo = .CenterY
                    Xhi = Xlo + BoundsDiff
                    Yhi = Ylo + BoundsDiff

                End With

                'if pipe endpoints are in icon bounds then adjust pipe vertexes

                If (.PointEnd.X >= Xlo And .PointEnd.X <= Xhi And .PointEnd.Y >= Ylo And .PointEnd.Y <= Yhi) Then

                    ' Old coordinates of the last vertex, used to realign the second-to-last
                    ' vertex.
                    OldX = .Xwksp(.NumVerticies)
                    OldY = .Ywksp(.NumVerticies)
                    .Xwksp(.NumVerticies) = CSng(Xlo + (BoundsDiff / 2))
                    .Ywksp(.NumVerticies) = CSng(Ylo + (BoundsDiff / 2))
                    If WorkspacePref.PipeDrawMode = PipeDrawModeEnum.Orthogonal Then

                        'make sure that pipe is not already orthogonal
                        'do not repin pipes that have already been adjusted (for some reason the AdjustSinglePipe
                        'routines get called twice when pipes are cut/pasted.

                        If .IsPipeOrthogonal = False Then
                            ' On a two-vertex pipe the second-to-last vertex is vertex 1, which
                            ' the upstream step may already have moved.
                            If .Xwksp((.NumVerticies - 1)) = OldX Then
                                .Xwksp((.NumVerticies - 1)) = .Xwksp(.NumVerticies)
                            ElseIf .Ywksp((.NumVerticies - 1)) = OldY Then
                                .Ywksp((.NumVerticies - 1)) = .Ywksp(.NumVerticies)
                            End If
                        End If

                    End If

                    .UpdateLabel(True)

                End If

            End If

        End With

    End Sub

    ''' <summary>
    ''' Moves a diagram object from its current Location to p through GoObject.DoMove. Pipes are
    ''' then snapped to the grid with an undefined undo action set, while other objects are only
    ''' moved. No value is assigned, so the function returns Nothing.
    ''' </summary>
    Public Function doMove(v As AFTDiagram, o As Northwoods.Go.GoObject, p As PointF)
        If TypeOf o Is AFTDiagramPipe Then
            o.DoMove(v, o.Location, p)
            CType(o, AFTDiagramPipe).AFTSnapToGrid(v, UndoRedoMgr.ActionSetTypeEnum.actionSetUndefined)
        Else
            o.DoMove(v, o.Location, p)
        End If
    End Function

    ''' <summary>
    ''' Aligns the selected objects to one edge or centre line of a bounds taken from the selection.
    ''' Junctions are placed by their image centre, and pipes by the bounding rectangle of RealLink.
    ''' Pipes attached to any junction are skipped because they follow their junctions. A Nothing
    ''' diagram falls back to the workspace diagram.
    ''' </summary>
    Public Sub AlignObjects(ByVal Objs As COMPDATA.objtypesEnum, ByVal align As AlignObjectsEnum, ByVal Diagram As AFTDiagram)
        Dim bounds As RENVEVIABounds
        Dim o As Northwoods.Go.GoObject
        Dim j As AFTDiagramJunction
        Dim pl As AFTDiagramPipe
        Dim Y As Single
        Dim X As Single
        Dim jj As AFTDiagramJunction
        Dim ptx As Single
        Dim pty As Single
        Dim pp As AFTDiagramPipe

        If Diagram Is Nothing Then Diagram = FORMWorkspace.DiagramWS

        ' The bounds are recomputed before any move so that the AFTBoundsSelected values below
        ' match current positions rather than stale ones.
        Diagram.AFTBoundsCompute(True)

        'make sure that we aren't trying to align objects that are locked
        If Diagram.Selection.Count = 0 Then
        Else


            ' The first locked junction image or pipe found shows one prompt. Yes stops checking
            ' and goes on aligning everything, including locked objects, and No cancels the whole
            ' operation before anything moves.
            For Each o In Diagram.Selection

                If TypeOf o Is AFTDiagramImage Then
                    j = o.Parent
                    If j.AFTJunction.Locked = True Then
                        If ShowMessage("Some of the objects you are trying to rotate are locked.  Do you still want to align the objects?", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing) = DialogResult.Yes Then Exit For
                        Exit Sub
                    End If
                ElseIf TypeOf o Is AFTDiagramPipe Then
                    pl = o
                    If pl.AFTPipe.Locked = True Then
                        If ShowMessage("Some of the objects you are trying to rotate are locked.  Do you still want to align the objects?", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing) = DialogResult.Yes Then Exit For
                        Exit Sub
                    End If
                End If

            Next

            ' The Objs value decides which selection bounds is used. A value outside these three
            ' cases leaves bounds at its default.
            Select Case Objs
                Case COMPDATA.objtypesEnum.objtypeBoth
                    bounds = Diagram.AFTBoundsSelectedAllAlign
                Case COMPDATA.objtypesEnum.objtypePipe
                    bounds = Diagram.AFTBoundsSelectedPipes
                Case COMPDATA.objtypesEnum.objtypeJct
                    bounds = Diagram.AFTBoundsSelectedJunctionsAlign
            End Select

            If Objs = COMPDATA.objtypesEnum.objtypeBoth Or Objs = COMPDATA.objtypesEnum.objtypeJct Then
                For Each jj In Diagram.AFTListJunctionsSelected
                    Select Case align
                        Case AlignObjectsEnum.Bottoms
                            ' Bottoms moves the junction by the gap between the bounds bottom and
                            ' its image centre. For example, a centre Y of 180 with a bottom of
                            ' 240 moves the junction down 60.
                            Y = bounds.bottom - jj.Image.Center.Y
                            doMove(Diagram, jj, New PointF(jj.Location.X, jj.Location.Y + Y))
                        Case AlignObjectsEnum.Centers
                            ' The target X is the horizontal midpoint of the bounds. With snapping
                            ' on it is rounded down to a grid multiple; for example, Left 100,
                            ' Right 250 and a 20-unit grid give 175, then 160.
                            X = ((bounds.Right - bounds.Left) / 2) + bounds.Left
                            If Diagram.AFTSnaptoGrid Then X -= (X Mod Diagram.GridCellSize.Width)
                            ' Both branches shift Location.X by X minus the image centre X, so the
                            ' test against Image.Left does not change where the junction ends up.
                            If X > jj.Image.Left Then
                                X = X - jj.Image.Center.X
                                doMove(Diagram, jj, New PointF(jj.Location.X + X, jj.Location.Y))
                            Else
                                X = jj.Image.Center.X - X
                                doMove(Diagram, jj, New PointF(jj.Location.X - X, jj.Location.Y))
                            End If
                        Case AlignObjectsEnum.Lefts
                            ' The image centre, not the image edge, is moved onto the left bound.
                            ' A centre of 150 against a Left of 100 moves the junction 50 to the
                            ' left.
                            X = jj.Image.Center.X - bounds.Left
                            doMove(Diagram, jj, New PointF(jj.Location.X - X, jj.Location.Y))
                        Case AlignObjectsEnum.Middles
                            Y = ((bounds.bottom - bounds.Top) / 2) + bounds.Top
                            ' The vertical midpoint is snapped using the grid cell width, not its
                            ' height.
                            If Diagram.AFTSnaptoGrid Then Y -= (Y Mod Diagram.GridCellSize.Width)
                            If Y > jj.Image.Center.Y Then
                                Y = Y - jj.Image.Center.Y
                                doMove(Diagram, jj, New PointF(jj.Location.X, jj.Location.Y + Y))
                            Else
                                Y = jj.Image.Center.Y - Y
                                doMove(Diagram, jj, New PointF(jj.Location.X, jj.Location.Y - Y))
                            End If
                        Case AlignObjectsEnum.Rights
                            ' A positive gap moves the junction right and a negative gap moves it
                            ' left, so centres beyond the bound are pulled back onto it.
                            X = bounds.Right - jj.Image.Center.X
                            doMove(Diagram, jj, New PointF(jj.Location.X + X, jj.Location.Y))
                        Case AlignObjectsEnum.Tops
                            ' Tops subtracts the gap, which moves the junction up until its centre
                            ' sits on the top bound.
                            Y = jj.Image.Center.Y - bounds.Top
                            doMove(Diagram, jj, New PointF(jj.Location.X, jj.Location.Y - Y))
                    End Select
                Next
            End If

            If Objs = COMPDATA.objtypesEnum.objtypeBoth Or Objs = COMPDATA.objtypesEnum.objtypePipe Then
                For Each pp In Diagram.AFTListPipesSelected
                    ' A pipe with either end on a junction is never moved here.
                    If pp.AFTPipe.UpstreamJctIndex > 0 Or pp.AFTPipe.DownstreamJctIndex > 0 Then Continue For
                    Select Case align
                        Case AlignObjectsEnum.Bottoms
                            ' The shift is chosen so that the pipe's bottom edge (Top + Height)
                            ' lands on the bounds bottom.
                            ptx = bounds.bottom - pp.RealLink.Top - pp.RealLink.Height
                            doMove(Diagram, pp, New PointF(pp.RealLink.Left, pp.RealLink.Top + ptx))
                        Case AlignObjectsEnum.Centers
                            ' The right edge is read from the pipe-only bounds whatever Objs is,
                            ' while the left edge comes from the chosen bounds. The link is then
                            ' placed so that its midpoint sits on this X.
                            pty = ((Diagram.AFTBoundsSelectedPipes.Right - bounds.Left) / 2) + bounds.Left
                            If Diagram.AFTSnaptoGrid Then pty -= (pty Mod Diagram.GridCellSize.Width)
                            doMove(Diagram, pp, New PointF(pty - (pp.RealLink.Width / 2), pp.RealLink.Top))
                        Case AlignObjectsEnum.Lefts
                            pty = pp.RealLink.Left - bounds.Left
                            doMove(Diagram, pp, New PointF(pp.RealLink.Left - pty, pp.RealLink.Top))
                        Case AlignObjectsEnum.Middles
                            ' Middles works like Centers on the vertical axis, also reading the
                            ' bottom from the pipe-only bounds and snapping with the grid cell
                            ' width.
                            ptx = ((Diagram.AFTBoundsSelectedPipes.bottom - bounds.Top) / 2) + bounds.Top
                            If Diagram.AFTSnaptoGrid Then ptx -= (ptx Mod Diagram.GridCellSize.Width)
                            doMove(Diagram, pp, New PointF(pp.RealLink.Left, ptx - (pp.RealLink.Height / 2)))
                        Case AlignObjectsEnum.Rights
                            ' Places the pipe so its right edge (Left + Width) lands on the bounds
                            ' right edge.
                            pty = bounds.Right - pp.RealLink.Left - pp.RealLink.Width
                            doMove(Diagram, pp, New PointF(pp.RealLink.Left + pty, pp.RealLink.Top))
                        Case AlignObjectsEnum.Tops
                            ptx = pp.RealLink.Top - bounds.Top
                            doMove(Diagram, pp, New PointF(pp.RealLink.Left, pp.RealLink.Top - ptx))
                    End Select

                Next
            End If

        End If

    End Sub


    ''' <summary>
    ''' Fills PipeArray with 1-based PipeObj indices chosen by TypeFlag and sets NumPipes to their
    ''' count. Element 0 is unused, and PipeArray becomes Nothing when no pipe matches. PipeVal is
    ''' compared late-bound: it is the Kbase type for the Kbase cases, the drawing ID for
    ''' ObjSelectSPDrawing and the group name for ObjSelectGroup. A TypeFlag with no case leaves
    ''' NumPipes at 0.
    ''' </summary>
    Friend Sub FillPipeArray(ByRef TypeFlag As ObjSelectEnum, ByRef PipeArray() As Integer, ByRef NumPipes As Integer, Optional ByRef SortByTag As Boolean = False, Optional ByRef PipeVal As Object = -1)

        Dim i As Integer
        Dim j As Integer
        Dim PipeCount As Integer
        Dim GroupIdx As Integer
        Dim pipetag() As Integer

        ' NumPipes is cleared first, so every early exit reports zero pipes.
        NumPipes = 0

        ' With no pipes the routine returns before touching PipeArray, so the caller's old array
        ' stays in place even though NumPipes is 0.
        If MaxPipeIndex = 0 Then Exit Sub

        Select Case TypeFlag

            Case ObjSelectEnum.ObjSelectAll

                ' The whole table in index order; for example, MaxPipeIndex=3 gives elements 1..3
                ' holding 1, 2 and 3.
                NumPipes = MaxPipeIndex

                If NumPipes > 0 Then

                    ReDim PipeArray(NumPipes)
                    For i = 1 To NumPipes
                        PipeArray(i) = i
                    Next i

                Else

                    PipeArray = Nothing

                End If

            Case ObjSelectEnum.ObjSelectWorkspaceSelected

                NumPipes = SelectedObjs.NumSelectedPipes

                If NumPipes > 0 Then

                    ReDim PipeArray(NumPipes)
                    For j = 1 To NumPipes
                        ' Takes the selection order given by SelectedObjs, not the index order.
                        PipeArray(j) = SelectedObjs.GetSelectedPipe(j)
                    Next j

                Else

                    PipeArray = Nothing

                End If

            Case ObjSelectEnum.ObjSelectWorkspaceVisible

                PipeCount = 0
                If MaxPipeIndex > 0 Then
                    ' The filter cases size the array for the worst case and fill it from 1
                    ' upward. The ReDim Preserve below then trims it. For example, with five pipes
                    ' of which 2 and 4 are shown, PipeArray(1)=2 and PipeArray(2)=4 with an upper
                    ' bound of 2.
                    ReDim PipeArray(MaxPipeIndex)
                    For i = 1 To MaxPipeIndex
                        If PipeObj(i).ShowOnWorkspace > 0 Then
                            PipeCount = PipeCount + 1
                            PipeArray(PipeCount) = i
                        End If
                    Next i
                Else
                    PipeArray = Nothing
                End If
                NumPipes = PipeCount
                If NumPipes > 0 Then
                    ReDim Preserve PipeArray(NumPipes)
                Else
                    PipeArray = Nothing
                End If

            Case ObjSelectEnum.ObjSelectVisualReportVisible

                PipeCount = 0
                If MaxPipeIndex > 0 Then
                    ReDim PipeArray(MaxPipeIndex)
                    For i = 1 To MaxPipeIndex
                        If PipeObj(i).ShowOnVR > 0 Then
                            PipeCount = PipeCount + 1
                            PipeArray(PipeCount) = i
                        End If
                    Next i
                Else
                    PipeArray = Nothing
                End If
                NumPipes = PipeCount
                If NumPipes > 0 Then
                    ReDim Preserve PipeArray(NumPipes)
                Else
                    PipeArray = Nothing
                End If

            Case ObjSelectEnum.ObjSelectCost

                PipeCount = 0
                If MaxPipeIndex > 0 Then
                    ReDim PipeArray(MaxPipeIndex)
                    For i = 1 To MaxPipeIndex
                        If PipeObj(i).OptimizeFlag > 0 Then
                            PipeCount = PipeCount + 1
                            PipeArray(PipeCount) = i
                        End If
                    Next i
                Else
                    PipeArray = Nothing
                End If
                NumPipes = PipeCount
                If NumPipes > 0 Then
                    ReDim Preserve PipeArray(NumPipes)
                Else
                    PipeArray = Nothing
                End If

            Case ObjSelectEnum.ObjSelectKbase, ObjSelectEnum.ObjSelectKbaseRange

                PipeCount = 0
                If MaxPipeIndex > 0 Then
                    ReDim PipeArray(MaxPipeIndex)
                    For i = 1 To MaxPipeIndex
                        ' ObjSelectKbase keeps pipes whose type equals PipeVal, while
                        ' ObjSelectKbaseRange keeps those whose type is at least PipeVal.
                        If (PipeObj(i).KbaseComponentType = PipeVal And TypeFlag = ObjSelectEnum.ObjSelectKbase) Or (PipeObj(i).KbaseComponentType >= PipeVal And TypeFlag = ObjSelectEnum.ObjSelectKbaseRange) Then
                            PipeCount = PipeCount + 1
                            PipeArray(PipeCount) = i
                        End If
                    Next i
                Else
                    PipeArray = Nothing
                End If
                NumPipes = PipeCount
                If NumPipes > 0 Then
                    ReDim Preserve PipeArray(NumPipes)
                Else
                    PipeArray = Nothing
                End If

            Case ObjSelectEnum.ObjSelectSPDrawing

                PipeCount = 0
                If MaxPipeIndex > 0 Then
                    ReDim PipeArray(MaxPipeIndex)
                    For i = 1 To MaxPipeIndex
                        If PipeObj(i).SPDrawingID = PipeVal Then
                            PipeCount = PipeCount + 1
                            PipeArray(PipeCount) = i
                        End If
                    Next i
                Else
                    PipeArray = Nothing
                End If
                NumPipes = PipeCount
                If NumPipes > 0 Then
                    ReDim Preserve PipeArray(NumPipes)
                Else
                    PipeArray = Nothing
                End If

            Case ObjSelectEnum.ObjSelectGroup

                ' The group is looked up by name among general groups only. Index 0 means no such
                ' group, so NumPipes stays 0.
                GroupIdx = WkspGroups.GetGroupNameIndex(ToSTR(PipeVal), CGroup.grouptypeEnum.grouptypeGeneral)
                If GroupIdx = 0 Then PipeArray = Nothing : Exit Sub

                With WkspGroups(GroupIdx)

                    NumPipes = .NumPipes
                    If NumPipes = 0 Then
                        PipeArray = Nothing
                        Exit Sub
                    End If
                    ReDim PipeArray(NumPipes)
                    For i = 1 To .NumPipes
                        ' Group members are copied in the group's own order.
                        PipeArray(i) = .PipeIndex(i)
                    Next i

                End With


        End Select

        ' Sorting needs at least two pipes. The pipe Number values are gathered into a parallel
        ' array, and the sort routine is given both arrays so that PipeArray can be reordered by
        ' those numbers. The group exits above skip this step, but they only occur with a count of
        ' 0.
        If SortByTag = True And NumPipes > 1 Then
            ReDim pipetag(NumPipes)
            For i = 1 To NumPipes
                pipetag(i) = PipeObj(PipeArray(i)).Number
            Next

            Sort_Integer_Array_With_IntegerData(pipetag, PipeArray, NumPipes, False)
        End If

    End Sub

#End Region

End Module
