' Defines a diagram node for a junction, drawn as a centred icon image with a separate text label,
' a hidden 1x1 port and an optional link to a paired heat exchanger. When the node moves,
' OnBoundsChanged shifts the label, an anchored annotation and the stored VR label coordinates by
' the same offset. Paint picks greeked, selected, animated or normal drawing from the view's name
' and scale, and also creates, moves or hides the heat exchanger link on each pass. The snap and
' move methods work on the image centre and turn the result into a shift of the node's Location.
' The angle methods find pipes whose end points sit exactly on the node centre and report their
' directions.
Option Explicit On

Imports Northwoods.Go

<Serializable()> Friend Class AFTDiagramJunction
    Inherits GoBasicNode
    Implements AFTDiagramObject

#Region " Private Data Members "
    Private mAFTLabel As AFTDiagramLabel
    ''' <summary>
    ''' Starting alignment for the label; AFTAlignLabel can place the label at other positions but
    ''' does not write back to this field.
    ''' </summary>
    Private mAFTLabelAlign As AFTDiagramAlign = AFTDiagramAlign.TopCenter
    ''' <summary>
    ''' Gap, in diagram units, that AFTAlignLabel leaves between the image edge and the nearest
    ''' label edge.
    ''' </summary>
    Private mAFTLabelPadding As Integer = 4
    Private mAFTJunctionType As GlobalMod.JunctionTypeEnum
    Private mAFTJunction As CJctCommon
    ''' <summary>
    ''' Two-point link drawn toward a linked heat exchanger; created on first need by Paint and
    ''' afterwards only repositioned or hidden.
    ''' </summary>
    Private mHexLink As AFTDiagramHexLink

    ''' <summary>
    ''' Image centre stored by AFTSnapToGridISOFrom2d and read back by AFTSnapToGrid2DFromISO; a
    ''' value of (0,0) counts as empty and means nothing is stored.
    ''' </summary>
    Friend Property Point2DOriginal As New PointF(0, 0)
    Friend Property DiagramVRLabel As AFTDiagramLabel
    Private mAFTImage As AFTDiagramImage
    ''' <summary>
    ''' Set from outside; Paint reads it to draw the selection border in the workspace and map
    ''' views.
    ''' </summary>
    Private _AFTPaintSelected As Boolean
    ''' <summary>
    ''' Annotation that follows this junction in OnBoundsChanged, but only while its anchor data
    ''' still resolves to this node.
    ''' </summary>
    Friend AFTAnchoredAnnotation As RENVEVIADiagramAnnotation
#End Region

#Region " Public Properties "
    Friend ReadOnly Property AFTType() As AFTDiagramObjectType Implements AFTDiagramObject.AFTType
        Get
            Return AFTDiagramObjectType.Junction
        End Get
    End Property
    Public Overrides Sub DoMove(ByVal view As GoView, ByVal origLoc As PointF, ByVal newLoc As PointF)

        MyBase.DoMove(view, origLoc, newLoc)
    End Sub
    Public Overrides Property Location As PointF
        Get
            Return MyBase.Location
        End Get
        Set
            MyBase.Location = Value
        End Set
    End Property

    Friend Property AFTJunction() As CJctCommon Implements AFTDiagramObject.AFTJunction
        Get
            Return mAFTJunction
        End Get
        Set(ByVal value As CJctCommon)
            mAFTJunction = value
        End Set
    End Property
    Friend Property AFTPipe As CPipe Implements AFTDiagramObject.AFTPipe
        Get
            Return New CPipe()
        End Get
        Set
        End Set
    End Property
    Friend Property AFTJunctionType() As GlobalMod.JunctionTypeEnum Implements AFTDiagramObject.AFTJunctionType
        Get
            Return mAFTJunctionType
        End Get
        Set(ByVal value As GlobalMod.JunctionTypeEnum)
            mAFTJunctionType = value
        End Set
    End Property

    Friend Property AFTLabel() As AFTDiagramLabel Implements AFTDiagramObject.AFTLabel
        Get
            Return mAFTLabel
        End Get
        Set(ByVal value As AFTDiagramLabel)
            mAFTLabel = value
        End Set
    End Property

    Friend Property Image() As AFTDiagramImage
        Get
            Return mAFTImage
        End Get
        Set(ByVal value As AFTDiagramImage)
            mAFTImage = value
        End Set
    End Property

    Friend Property AFTLabelAlign() As AFTDiagramAlign Implements AFTDiagramObject.AFTLabelAlign
        Get
            Return mAFTLabelAlign
        End Get
        Set(ByVal value As AFTDiagramAlign)
            mAFTLabelAlign = value
        End Set
    End Property

    Friend Property AFTLabelPadding() As Integer
        Get
            Return mAFTLabelPadding
        End Get
        Set(ByVal value As Integer)
            mAFTLabelPadding = value
        End Set
    End Property

    Friend Property AFTPaintSelected() As Boolean
        Get
            Return _AFTPaintSelected
        End Get
        Set(ByVal value As Boolean)
            _AFTPaintSelected = value
        End Set
    End Property

#End Region

#Region " Public Methods "
    Public Sub New()
        MyBase.New()

        ' Icon size is a percentage of 32 units, so a JunctionIconSize of 50 gives a 16 by 16
        ' image.
        Dim JunctionSize As Single = CSng(COMPDATA.WorkspacePref.JunctionIconSize / 100 * 32)

        mAFTImage = New AFTDiagramImage(Me)
        mAFTImage.Image = My.Resources.z1010
        mAFTImage.Size = New SizeF(JunctionSize, JunctionSize)
        mAFTImage.ResizesRealtime = False
        mAFTImage.AutoResizes = False
        mAFTImage.AutoRescales = False
        mAFTImage.Shadowed = False
        mAFTImage.Resizable = False
        mAFTImage.Movable = True
        mAFTImage.Selectable = True
        mAFTImage.DragsNode = True
        ' Negative half-size offsets centre the image on the node's origin, which is where the 1x1
        ' node and port sit.
        mAFTImage.Top = -JunctionSize / 2
        mAFTImage.Left = -JunctionSize / 2


        ' AFT Junction Label -----------------------------------------------------------------
        mAFTLabel = New AFTDiagramLabel(Me)
        mAFTLabel.Height = 16
        mAFTLabel.Width = 5
        mAFTLabel.AutoRescales = False
        mAFTLabel.AutoResizes = True
        mAFTLabel.Bordered = False
        mAFTLabel.Editable = False
        mAFTLabel.Movable = True
        mAFTLabel.Multiline = True
        mAFTLabel.Resizable = True
        mAFTLabel.Text = "Junction"
        mAFTLabel.Alignment = GoObject.TopLeft
        mAFTLabel.Top = 0
        mAFTLabel.Left = 0
        mAFTLabel.TransparentBackground = True
        mAFTLabel.Wrapping = True
        mAFTLabel.ViewName = "DiagramWS"

        Pen = Pens.Orange
        Brush = Brushes.Orange


        AutoRescales = False
        AutoResizes = False

        Selectable = False
        Shadowed = False
        Movable = True
        Resizable = False
        Reshapable = False
        PickableBackground = False
        Editable = False

        Width = 1
        Height = 1
        Left = 0
        Top = 0

        ' Port is kept invisible and 1x1 at the node origin, and it cannot link a node to itself.
        Port.Style = GoPortStyle.Rectangle
        Port.PenColor = Color.Red
        Port.BrushColor = Color.Lime
        Port.AutoRescales = False
        Port.Width = 1
        Port.Height = 1
        Port.Visible = False
        Port.IsValidSelfNode = False
        Port.PenWidth = 1
        Port.Selectable = False
        Port.Movable = False
        Port.DragsNode = True

        ' The image is the only child added, so it is what the user sees and drags.
        Me.Add(mAFTImage)

    End Sub

    Public Overrides Sub Changing(ByVal subhint As Integer)

        MyBase.Changing(subhint)

    End Sub
    Public Overrides Sub ChangeValue(ByVal e As GoChangedEventArgs, ByVal undo As Boolean)
        MyBase.ChangeValue(e, undo)
    End Sub
    ''' <summary>
    ''' Runs after any bounds change; a change with the same location is only a resize, and nothing
    ''' else needs to follow it.
    ''' </summary>
    Protected Overrides Sub OnBoundsChanged(ByVal old As RectangleF)
        MyBase.OnBoundsChanged(old)
        If old.Location = Bounds.Location Then Exit Sub

        Try

            ' A label that is itself in the workspace selection is not shifted here. Example:
            ' moving from (100,50) to (130,40) adds 30 to the label's Left and -10 to its Top.
            If (FORMWorkspace.DiagramWS.Selection.Contains(AFTLabel) = False) Then
                AFTLabel.Top += Top - old.Top
                AFTLabel.Left += Left - old.Left
            End If

            If AFTAnchoredAnnotation IsNot Nothing Then
                ' The annotation follows only if it is anchored to a junction and its anchor tag
                ' resolves to a junction whose diagram node is this one; its leader line gets the
                ' same shift.
                If AFTAnchoredAnnotation.RENVEVIAAnnotation.AnchorObjTag > 0 And AFTAnchoredAnnotation.RENVEVIAAnnotation.AnchorType = CEnums.AnchorTypeEnum.atJunction Then
                    If JctObj(WORKMOD.JctIndexFromTag(AFTAnchoredAnnotation.RENVEVIAAnnotation.AnchorObjTag)).GoJunction Is Me Then
                        If (FORMWorkspace.DiagramWS.Selection.Contains(AFTAnchoredAnnotation) = False) Then    ' Skip if Annotation is selected 
                            AFTAnchoredAnnotation.Top += Top - old.Top
                            AFTAnchoredAnnotation.Left += Left - old.Left
                            AFTAnchoredAnnotation.Line.Top += Top - old.Top
                            AFTAnchoredAnnotation.Line.Left += Left - old.Left
                        End If
                    End If
                End If
            End If
            If AFTJunction Is Nothing Then Exit Sub

            ' A stored coordinate equal to -999999 is left as it is; any other value shifts by the
            ' same delta as the node.
            If Not (AFTJunction.VRLabelX = -999999) Then AFTJunction.VRLabelX += Left - old.Left
            If Not (AFTJunction.VRLabelY = -999999) Then AFTJunction.VRLabelY += Top - old.Top

        Catch ex As System.Exception
        End Try
    End Sub
    Public Overrides Sub Changed(ByVal subhint As Integer, ByVal oldI As Integer, ByVal oldVal As Object, ByVal oldRect As RectangleF, ByVal newI As Integer, ByVal newVal As Object, ByVal newRect As RectangleF)
        MyBase.Changed(subhint, oldI, oldVal, oldRect, newI, newVal, newRect)

    End Sub


    Public Sub SetProperties(ByVal g As System.Drawing.Graphics, ByVal view As GoView)

    End Sub
    Public Overrides Sub Paint(ByVal g As System.Drawing.Graphics, ByVal view As GoView)
#If Not DebugFPCT Then
        Try
#End If
        Dim PipeSelected As Boolean = False
        ' Below the view's greek scale, and not when printing, only a light gray box at the image
        ' bounds is drawn. None of the selection, lock or border drawing that follows is done
        ' then.
        If (view.DocScale < view.PaintGreekScale) And Not view.IsPrinting Then
            g.FillRectangle(Brushes.LightGray, Image.Left, Image.Top, Image.Width, Image.Height)
        Else
            SetProperties(g, view)

            ' Holding Ctrl+Alt overlays the node bounds and a 4x4 mark at its centre.
            If My.Computer.Keyboard.CtrlKeyDown And My.Computer.Keyboard.AltKeyDown Then
                g.DrawRectangle(Pens.Green, Left, Top, Width, Height)
                g.FillRectangle(Brushes.Green, Center.X - 2, Center.Y - 2, 4, 4)
            End If

            If view.Name = FORMWorkspace.DiagramWS.Name Or view.Name = "DiagramMap" Then
                ' PipeSelected records that the border was drawn, so the lock icon below is also
                ' shown for this node.
                If Me.AFTPaintSelected Then
                    Dim SelectionPen As New Pen(view.PrimarySelectionColor, 2)
                    g.DrawRectangle(SelectionPen, Image.Left - 1, Image.Top - 1, Image.Width + 2, Image.Height + 2)
                    SelectionPen.Dispose()
                    PipeSelected = True
                End If
            ElseIf view.Name = FORMVisual.DiagramVR.Name Then

                ' In the VR view there is nothing to compare against without a VR label, so the
                ' red border check is skipped.
                If DiagramVRLabel Is Nothing Then
                    GoTo SkipRedSelection
                End If

                ' Red border appears only when the junction's VR label is the single selected
                ' object.
                If view.Selection.Count = 1 And view.Selection.Contains(DiagramVRLabel) Then
                    Dim SelectionPen As New Pen(Color.Red, 2)
                    g.DrawRectangle(SelectionPen, Image.Left - 1, Image.Top - 1, Image.Width + 2, Image.Height + 2)
                    SelectionPen.Dispose()
                End If
            End If
SkipRedSelection:
            ' Animated drawing applies only in the VR view, with animation on and a transient
            ' analysis. In that case the normal base paint is replaced.
            If view.Name = FORMVisual.DiagramVR.Name And VisualOutput.AnimateOn And FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientWH Then

                If VisualOutput.AnimateJunctionLines Then
                    JctObj(AFTJunction.JctIndex).VRObject.DiagramVRLabel.Paint(g, FORMVisual.DiagramVR)
                Else

                    ' Animation size is scaled from tenths of 32 units: a size of 5 draws the icon
                    ' in a 16x16 square centred on Location. The VR label is painted only when
                    ' that size is above zero.
                    Dim Size As Single = CSng(VisualOutput.AnimateJunctionSize / 10 * 32)
                    Dim pnt As New PointF(Location.X - Size / 2, Location.Y - Size / 2)
                    Dim NewSize As New SizeF(Size, Size)
                    Dim Rect As New RectangleF(pnt, NewSize)

                    g.DrawImage(mAFTImage.Image, Rect)
                    If VisualOutput.AnimateJunctionSize > 0 Then
                        JctObj(AFTJunction.JctIndex).VRObject.DiagramVRLabel.Paint(g, FORMVisual.DiagramVR)
                    End If
                End If

            Else
                MyBase.Paint(g, view)
            End If
            ' The lock icon is drawn only for an image that cannot be moved, placed to the left of
            ' the label. The workspace lock setting decides whether it shows for all junctions,
            ' only selected ones, or this one when selected.
            If mAFTImage.Movable Then
            Else
                If FORMWorkspace.ShowLockState = WorkspaceForm.ShowLockStateEnum.All Or _
                   (FORMWorkspace.ShowLockState = WorkspaceForm.ShowLockStateEnum.Selected And AFTJunction.Selected) Or _
                   (PipeSelected) Then

                    g.DrawImageUnscaled(FORMWorkspace.LockImage, CInt(AFTLabel.Location.X - FORMWorkspace.LockImage.Width - 8), CInt(AFTLabel.Location.Y - 4))
                End If
            End If

            If AFTJunction.SpecialCondition > 0 Then

                Try
                    If COMPDATA.WorkspacePref.ShowClosedJctBorder And AFTJunction.ModelStatus = CEnums.ModelStatusEnum.mstOpen <> 0 Then
                        ' The white rectangle is drawn first and the dashed border over it, so
                        ' gaps in the dash pattern show white rather than the icon.
                        Dim JctBorderPenExtend As New Pen(COMPDATA.WorkspacePref.ClosedJctColor, 2)
                        Dim JctBorderPenClear As New Pen(Color.White, 2)
                        JctBorderPenExtend.DashStyle = COMPDATA.WorkspacePref.ClosedPipeStyle
                        g.DrawRectangle(JctBorderPenClear, mAFTImage.Left + 1, mAFTImage.Top + 1, mAFTImage.Width - 2, mAFTImage.Height - 2)
                        g.DrawRectangle(JctBorderPenExtend, mAFTImage.Left + 1, mAFTImage.Top + 1, mAFTImage.Width - 2, mAFTImage.Height - 2)
                        JctBorderPenExtend.Dispose()
                        JctBorderPenClear.Dispose()
                    End If
                Catch ex As Exception
                End Try

            End If
        End If

        ' This runs on every paint outside the greek-scale branch, and it rewrites
        ' LinkThermalToHexIndex from the stored number each time. If the junction is not a heat
        ' exchanger with heat transfer modeled, or no linked index resolves, the link is hidden.
        If Me.AFTJunction.JctType = GlobalMod.JunctionTypeEnum.jctHeatExch And IsHeatTransferModeled() Then

            If Me.AFTJunction.JHeatExch.LinkThermalToHexNumber > 0 Then
                Me.AFTJunction.JHeatExch.LinkThermalToHexIndex = WORKMOD.JctIndexFromTag(Me.AFTJunction.JHeatExch.LinkThermalToHexNumber)

                If Me.AFTJunction.JHeatExch.LinkThermalToHexIndex > 0 Then
                    Dim Pt1 As PointF = Image.Center
                    ' Second end point is the image centre of the linked junction's diagram node.
                    Dim pt2 As PointF = JctObj(Me.AFTJunction.JHeatExch.LinkThermalToHexIndex).GoJunction.Image.Center

                    If mHexLink Is Nothing Then
                        mHexLink = New AFTDiagramHexLink()
                        mHexLink.AddPoint(Pt1)
                        mHexLink.AddPoint(pt2)
                        ' Created lazily, added to the document and repositioned in the default
                        ' layer with MoveBefore and a Nothing reference.
                        Document.Add(mHexLink)
                        Document.DefaultLayer.MoveBefore(Nothing, mHexLink)

                    Else
                        If Not mHexLink.Visible Then mHexLink.Visible = True
                        ' Later paints reuse the existing link and just move its two points,
                        ' re-showing it if it was hidden.
                        mHexLink.SetPoint(0, Pt1)
                        mHexLink.SetPoint(1, pt2)
                    End If
                Else
                    RemoveHexLink()
                End If
            Else
                RemoveHexLink()
            End If
        Else
            RemoveHexLink()
        End If
#If Not DebugFPCT Then
        Catch ex As Exception
        End Try
#End If
    End Sub
    ''' <summary>
    ''' The link is only hidden, never removed from the document, so Paint can show it again.
    ''' </summary>
    Public Sub RemoveHexLink()
        If mHexLink Is Nothing Then Exit Sub

        Try
            mHexLink.Visible = False

        Catch ex As System.Exception

        End Try

    End Sub

    ''' <summary>
    ''' Menu handler that maps the clicked item's text to an alignment. Text that matches no case
    ''' leaves the label where it is, but the default-location flag is still cleared.
    ''' </summary>
    Friend Sub AlignAFTLabel(ByVal sender As Object, ByVal e As EventArgs)
        Dim TSMI As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        If TSMI Is Nothing Then Exit Sub
        Select Case TSMI.Text
            Case "Bottom Center" : AFTAlignLabel(AFTDiagramAlign.BottomCenter)
            Case "Bottom Left" : AFTAlignLabel(AFTDiagramAlign.BottomLeft)
            Case "Bottom Right" : AFTAlignLabel(AFTDiagramAlign.BottomRight)
            Case "Middle Left" : AFTAlignLabel(AFTDiagramAlign.Left)
            Case "Middle Right" : AFTAlignLabel(AFTDiagramAlign.Right)
            Case "Top Center" : AFTAlignLabel(AFTDiagramAlign.TopCenter)
            Case "Top Left" : AFTAlignLabel(AFTDiagramAlign.TopLeft)
            Case "Top Right" : AFTAlignLabel(AFTDiagramAlign.TopRight)
        End Select
        AFTJunction.WSLabelDefaultLocation = False
    End Sub
    ''' <summary>
    ''' Label centre positions are found from the image bounds, half the label size and the padding.
    ''' Example: an image with Left -16 and Width 32, a label of width 40 and padding 4 give a left
    ''' centre of -40, a right centre of 40 and a middle of 0. CInt rounds each value to a whole
    ''' number.
    ''' </summary>
    Friend Sub AFTAlignLabel(ByVal alignment As AFTDiagramAlign) Implements AFTDiagramObject.AFTAlignLabel

        Dim LeftOfShape As Integer = CInt(mAFTImage.Left - mAFTLabel.Width / 2 - mAFTLabelPadding)
        Dim RightOfShape As Integer = CInt(mAFTImage.Left + mAFTImage.Width + mAFTLabel.Width / 2 + mAFTLabelPadding)
        Dim CenterOfShape As Integer = CInt(mAFTImage.Left + mAFTImage.Width / 2)
        Dim TopOfShape As Integer = CInt(mAFTImage.Top - mAFTLabel.Height / 2 - mAFTLabelPadding)
        Dim MiddleOfShape As Integer = CInt(mAFTImage.Top + mAFTImage.Height / 2)
        Dim BottomOfShape As Integer = CInt(mAFTImage.Top + mAFTImage.Height + mAFTLabel.Height / 2 + mAFTLabelPadding)

        Try

            Select Case alignment
                Case AFTDiagramAlign.TopLeft
                    mAFTLabel.Center = New PointF(LeftOfShape, TopOfShape)
                Case AFTDiagramAlign.TopCenter
                    mAFTLabel.Center = New PointF(CenterOfShape, TopOfShape)
                Case AFTDiagramAlign.TopRight
                    mAFTLabel.Center = New PointF(RightOfShape, TopOfShape)
                Case AFTDiagramAlign.Left
                    mAFTLabel.Center = New PointF(LeftOfShape, MiddleOfShape)
                Case AFTDiagramAlign.Right
                    mAFTLabel.Center = New PointF(RightOfShape, MiddleOfShape)
                Case AFTDiagramAlign.BottomLeft
                    mAFTLabel.Center = New PointF(LeftOfShape, BottomOfShape)
                Case AFTDiagramAlign.BottomCenter
                    mAFTLabel.Center = New PointF(CenterOfShape, BottomOfShape)
                Case AFTDiagramAlign.BottomRight
                    mAFTLabel.Center = New PointF(RightOfShape, BottomOfShape)
            End Select

            ' Both the node's own views and every view of the document are repainted so the moved
            ' label shows at once.
            InvalidateViews()
            If IsInDocument Then Document.InvalidateViews()

        Catch ex As System.Exception

        End Try

    End Sub
    ''' <summary>
    ''' Selection handles and the selection object are the image rather than the node, so the
    ''' handles fit the icon rather than the 1x1 node bounds.
    ''' </summary>
    Public Overrides Sub AddSelectionHandles(ByVal sel As GoSelection, ByVal selectedObj As GoObject)
        mAFTImage.AddSelectionHandles(sel, mAFTImage)
    End Sub
    Public Overrides ReadOnly Property SelectionObject() As GoObject
        Get
            Return mAFTImage
        End Get
    End Property
    ''' <summary>
    ''' Snaps the image centre and moves the whole node by the same offset. Example: a centre at
    ''' (103,47) snapping to (100,50) gives dx 3 and dy -3, so Location moves left 3 and down 3.
    ''' </summary>
    Friend Sub AFTSnapToGrid(ByVal View As AFTDiagram, Optional ByVal OriginalActionType As UndoRedoMgr.ActionSetTypeEnum = UndoRedoMgr.ActionSetTypeEnum.actionSetUndefined) Implements AFTDiagramObject.AFTSnapToGrid
        Dim pt As PointF = View.Grid.SnapPoint(Image.Center, Image, View)

        Dim dx As Single = Image.Center.X - pt.X
        Dim dy As Single = Image.Center.Y - pt.Y

        Location = New PointF(Location.X - dx, Location.Y - dy)

    End Sub
    Friend Sub AFTSnapToGrid2DFromISO(ByVal View As AFTDiagram)

        Dim pt3d As PointF
        Dim point3dorigin As PointF = Point2DOriginal

        ' With no stored original, the target is found by getting iso grid indices for the centre
        ' and turning them into the matching 2D grid point. Otherwise the centre returns to the
        ' point saved by AFTSnapToGridISOFrom2d.
        If point3dorigin.IsEmpty Then
            Dim iGridX, iGridY As Integer
            pt3d = DirectCast(View.Grid, RENVEVIAViewGrid).GetIsoGridPoint(Image.Center, iGridX, iGridY)
            pt3d = DirectCast(View.Grid, RENVEVIAViewGrid).Get2DGridPoint(iGridX, iGridY)
        Else
            pt3d = Point2DOriginal
        End If

        Dim dx As Single = Image.Center.X - pt3d.X
        Dim dy As Single = Image.Center.Y - pt3d.Y

        Location = New PointF(Location.X - dx, Location.Y - dy)

    End Sub
    Friend Sub AFTSnapToGridISOFrom2d(ByVal View As AFTDiagram, ByRef DeltaPoint As PointF)

        ' current X, Y point save to 2D point origin

        Point2DOriginal = Image.Center

        Dim pt3d, pt As PointF

        pt = View.SnapPoint(Image.Center, Nothing)

        Dim ptg As New Point
        ' Grid indices come from the snapped point divided by the cell width, and the cell width
        ' is used for Y as well. Y is taken relative to ISOStartLine. Example: cell width 20,
        ' point (60,100) and ISOStartLine 10 give indices (3, |5-10| = 5).
        ptg.X = CInt((pt.X - pt.X Mod View.GridCellSize.Width) / View.GridCellSize.Width)
        ptg.Y = CInt(Math.Abs((pt.Y - pt.Y Mod View.GridCellSize.Width) / View.GridCellSize.Width - DirectCast(View.Grid, RENVEVIAViewGrid).ISOStartLine))
        pt3d = DirectCast(View.Grid, RENVEVIAViewGrid).GetIsoGridPoint(ptg.X, ptg.Y)

        Dim dx As Single = Image.Center.X - pt3d.X
        Dim dy As Single = Image.Center.Y - pt3d.Y

        Location = New PointF(Location.X - dx, Location.Y - dy)

        ' DeltaPoint is ByRef and keeps the smallest X and Y Location seen, so a caller can track
        ' the minimum over several junctions.
        If Location.X < DeltaPoint.X Then DeltaPoint.X = Location.X
        If Location.Y < DeltaPoint.Y Then DeltaPoint.Y = Location.Y

    End Sub
    ''' <summary>
    ''' Moves the node so its image centre lands on the target point, which is first snapped when
    ''' grid snapping on drag is enabled.
    ''' </summary>
    Friend Sub MoveJunction(ByVal NewImageLocation As PointF, ByVal view As GoView)

        If view.GridSnapDrag = GoViewSnapStyle.None Then
        Else

            NewImageLocation = view.Grid.SnapPoint(NewImageLocation, Me, view)

        End If

        Dim dx As Single = NewImageLocation.X - Image.Center.X
        Dim dy As Single = NewImageLocation.Y - Image.Center.Y

        Center = New PointF(Center.X + dx, Center.Y + dy)

        ' prevent jct from moving off screen to the top
        If Image.Center.X < 0 Then Image.Center = New PointF(0, Image.Center.Y)
        ' Clamping moves only the image centre to zero on an axis that went negative; the node
        ' centre set above is not adjusted again.
        If Image.Center.Y < 0 Then Image.Center = New PointF(Image.Center.X, 0)


    End Sub

    ''' <summary>
    ''' Builds a string of the junction type value followed by ":angle" for each distinct pipe angle
    ''' in ascending order, such as the type then ":0:90:270".
    ''' </summary>
    Friend Function AFTPipeAnglesString() As String

        Dim JctString As String = CStr(AFTJunction.JctType)

        For Each pipeangle As Integer In AFTPipeAngles.Keys
            JctString &= ":" & CStr(pipeangle)
        Next

        Return JctString

    End Function
    ''' <summary>
    ''' Picks up to 10 objects fully inside a 4x4 square around the centre. It keeps only pipes
    ''' whose first or last link point equals the centre exactly, then takes the neighbouring point
    ''' on that link for the direction.
    ''' </summary>
    Friend Function AFTPipeAngles() As SortedList(Of Integer, Integer)

        Dim pipeAngleSortedList As New SortedList(Of Integer, Integer)

        Dim gocol As GoCollection
        Dim pt1, pt2 As PointF
        Dim rectF As RectangleF
        Dim pickedObj As GoObject
        Dim radang As Object

        rectF = New RectangleF(Me.Center.X - 2, Me.Center.Y - 2, 4, 4)
        gocol = Me.Document.PickObjectsInRectangle(rectF, GoPickInRectangleStyle.AnyContained, Nothing, 10)

        For Each pickedObj In gocol
            If TypeOf pickedObj Is AFTDiagramPipe Then

                Dim AFTP As AFTDiagramPipe = TryCast(pickedObj, AFTDiagramPipe)
                pt1 = AFTP.RealLink.GetPoint(0)
                If pt1.Equals(Me.Center) Then
                    pt2 = AFTP.RealLink.GetPoint(1)
                Else
                    pt1 = AFTP.RealLink.GetPoint(AFTP.RealLink.PointsCount - 1)
                    If pt1.Equals(Me.Center) Then
                        pt2 = AFTP.RealLink.GetPoint(AFTP.RealLink.PointsCount - 2)
                    Else
                        Continue For
                    End If
                End If

                Dim dxsquared = Math.Pow(pt2.X - pt1.X, 2)
                Dim dysquared = Math.Pow(pt2.Y - pt1.Y, 2)
                'angles
                radang = Math.Atan2(pt2.Y - pt1.Y, pt2.X - pt1.X)
                Dim DegAng As Object = (((radang * (180 / Math.PI)) + 360) Mod 360)

                ' The Object angle becomes an Integer key, and angles that round to the same whole
                ' degree are stored once.
                If Not pipeAngleSortedList.ContainsKey(DegAng) Then pipeAngleSortedList.Add(DegAng, DegAng)
            End If
        Next

        Return pipeAngleSortedList

    End Function
    ''' <summary>
    ''' Like AFTPipeAnglesString, but each entry is ":pipeNumber;angle", in ascending order of pipe
    ''' number.
    ''' </summary>
    Friend Function AFTPipeAnglesStringWithPipeTags() As String

        Dim JctString As String = CStr(AFTJunction.JctType)

        Dim pipeAngleSortedList As SortedList(Of Integer, Integer) = AFTPipeAnglesWithPipeTags()
        For Each pipeangle As Integer In pipeAngleSortedList.Keys
            JctString &= ":" & CStr(pipeangle) & ";" & CStr(pipeAngleSortedList.Item(pipeangle))
        Next

        Return JctString

    End Function
    ''' <summary>
    ''' Same pipe and angle search as AFTPipeAngles, but keyed by pipe number. Two pipes with the
    ''' same angle are both kept, and a repeated pipe number keeps its first angle.
    ''' </summary>
    Friend Function AFTPipeAnglesWithPipeTags() As SortedList(Of Integer, Integer)

        Dim pipeAngleSortedList As New SortedList(Of Integer, Integer)

        Dim gocol As GoCollection
        Dim pt1, pt2 As PointF
        Dim rectF As RectangleF
        Dim pickedObj As GoObject
        Dim radang As Object

        rectF = New RectangleF(Me.Center.X - 2, Me.Center.Y - 2, 4, 4)
        gocol = Me.Document.PickObjectsInRectangle(rectF, GoPickInRectangleStyle.AnyContained, Nothing, 10)

        For Each pickedObj In gocol
            If TypeOf pickedObj Is AFTDiagramPipe Then

                Dim AFTP As AFTDiagramPipe = TryCast(pickedObj, AFTDiagramPipe)
                Dim PipeTag As Integer = AFTP.AFTPipe.Number
                pt1 = AFTP.RealLink.GetPoint(0)
                If pt1.Equals(Me.Center) Then
                    pt2 = AFTP.RealLink.GetPoint(1)
                Else
                    pt1 = AFTP.RealLink.GetPoint(AFTP.RealLink.PointsCount - 1)
                    If pt1.Equals(Me.Center) Then
                        pt2 = AFTP.RealLink.GetPoint(AFTP.RealLink.PointsCount - 2)
                    Else
                        Continue For
                    End If
                End If

                Dim dxsquared = Math.Pow(pt2.X - pt1.X, 2)
                Dim dysquared = Math.Pow(pt2.Y - pt1.Y, 2)
                'angles
                radang = Math.Atan2(pt2.Y - pt1.Y, pt2.X - pt1.X)
                Dim DegAng As Object = (((radang * (180 / Math.PI)) + 360) Mod 360)

                If Not pipeAngleSortedList.ContainsKey(PipeTag) Then pipeAngleSortedList.Add(PipeTag, DegAng)
            End If
        Next

        Return pipeAngleSortedList

    End Function

#End Region
End Class
