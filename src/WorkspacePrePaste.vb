' Builds a movable preview node for a pending paste: a gray silhouette of the selection, captured
' as a bitmap, with Paste and Cancel buttons. The constructor sets up a grid-aligned capture
' rectangle, hidden boxes over each image and a 500 ms timer. Each tick runs CheckIntersections
' and flips the switch flag; Paint uses that flag to alternate dash and hatch patterns and to draw
' the preview green or red. SetPosition places the node, and TryPaste either pastes at once or
' shows the preview. Paste or Cancel then ends pre-paste mode and stops the timer.
Imports System.Drawing
Imports Northwoods.Go

Class WorkspacePrePaste
    Inherits GoNode
    ''' <summary>
    ''' Drives the blink and the junction check. The constructor and TryPaste start it; Paste and
    ''' Cancel stop it.
    ''' </summary>
    Dim timer As New Timer
    Dim ColorOK As Color = Color.LightGreen
    Dim ColorBad As Color = Color.OrangeRed
    ''' <summary>
    ''' Outline and hatch color, chosen by CheckIntersections and read by Paint.
    ''' </summary>
    Dim ColorCurrent As Color = Color.LightGreen
    ''' <summary>
    ''' Invisible rectangles matching each image in the selection; CheckIntersections tests these
    ''' against junctions.
    ''' </summary>
    Dim Boxes As New List(Of GoRectangle)
    Dim RENVEVIAView As AFTDiagram
    Friend DeltaX As Single
    Friend DeltaY As Single
    ''' <summary>
    ''' One sixteenth of the grid cell width; the silhouette and the image boxes are both raised by
    ''' this amount.
    ''' </summary>
    Friend adjust As Single
    Dim WithEvents btnOK As GoButton
    Dim WithEvents btnCancel As GoButton

    ''' <summary>
    ''' Chooses in SetPosition between the last mouse point and OriginalLocation.
    ''' </summary>
    Friend Property Offset As ProcessClipStrOffsetEnum
    Friend Property OriginalLocation As PointF
    ''' <summary>
    ''' Clipboard text this preview was built for; SetPosition hides the node once the clipboard
    ''' holds different text.
    ''' </summary>
    Friend Property clipstring As String
    Friend Property DupSpecial As Boolean
    Friend Property DupIncrement As Integer
    Friend Property DupFailed As Boolean = False
    Public Sub New(ByVal Selection As GoSelection)
        Dim MyGoImage As New GoImage

        Me.Selectable = True
        Me.Movable = True
        Me.Resizable = False
        Me.PickableBackground = True
        ' The node bypasses the undo manager and is not printed, so moving the preview leaves no
        ' undo history.
        Me.SkipsUndoManager = True
        Me.Printable = False
        RENVEVIAView = Selection.View

        ' Selection bounds are recomputed first so the capture rectangle below uses current
        ' extents.
        RENVEVIAView.AFTBoundsCompute(True)
        Dim Bounds = RENVEVIAView.AFTBoundsSelectedAll

        adjust = Selection.View.GridCellSize.Width / 16

        ' In isometric mode, the margins are chosen so that a reference point lands on the grid
        ' relative to the capture rectangle's corner. That point is the first pipe start, image
        ' center or annotation center met in the selection, or (0,0) if none is found.
        If WorkspacePref.PipeDrawMode = PipeDrawModeEnum.Isometric Then
            Dim bFirstObj As PointF
            Dim AnObject As GoObject
            Dim firstpipesimple As Boolean = False
            For Each AnObject In Selection
                If TypeOf AnObject Is AFTDiagramPipe Then
                    bFirstObj = CType(CType(AnObject, AFTDiagramPipe).RealLink, GoStroke).GetPoint(0)
                    firstpipesimple = True
                    Exit For
                ElseIf TypeOf AnObject Is AFTDiagramImage Then
                    bFirstObj = CType(AnObject, AFTDiagramImage).Center
                    Exit For
                ElseIf TypeOf AnObject Is RENVEVIADiagramAnnotation Then
                    bFirstObj = CType(AnObject, RENVEVIADiagramAnnotation).Center
                    Exit For
                Else
                End If
            Next

            Dim ptSnappedUL = RENVEVIAView.Grid.SnapPoint(New PointF(Bounds.Left, Bounds.Top), Nothing, RENVEVIAView) 'base off of the upper left corner
            ' Each margin is the distance from the upper-left corner to its snapped position,
            ' reduced modulo one cell width. One cell width is then added in X and one and a half
            ' cell widths in Y.
            DeltaX = (Math.Abs(ptSnappedUL.X - Bounds.Left)) Mod Selection.View.GridCellSize.Width + Selection.View.GridCellSize.Width
            DeltaY = (Math.Abs(ptSnappedUL.Y - Bounds.Top)) Mod Selection.View.GridCellSize.Width + Selection.View.GridCellSize.Width / 2 * 3
            Dim bRefPointPre As New PointF(Bounds.Left - DeltaX, Bounds.Top - DeltaY)
            Dim bObjToMovePre As New PointF(bFirstObj.X - bRefPointPre.X, bFirstObj.Y - bRefPointPre.Y)
            Dim SnappedPoint As PointF = RENVEVIAView.Grid.SnapPoint(bObjToMovePre, Nothing, RENVEVIAView)
            ' If the reference point's offset from the margin corner is off the grid, both margins
            ' grow by the remainder so that offset snaps exactly.
            If SnappedPoint.Equals(bObjToMovePre) Then
            Else
                DeltaX += bObjToMovePre.X - SnappedPoint.X
                DeltaY += bObjToMovePre.Y - SnappedPoint.Y
            End If

        Else
            ' The margin puts the capture rectangle's left edge on a cell boundary before the
            ' selection; e.g. Left 130, cell width 20: 130 mod 20 = 10, plus 20 gives 30, so r1
            ' starts at 100.
            DeltaX = Bounds.Left Mod Selection.View.GridCellSize.Width + Selection.View.GridCellSize.Width
            DeltaY = Bounds.Top Mod Selection.View.GridCellSize.Height + Selection.View.GridCellSize.Width
        End If

        ' Kept so SetPosition can return the node to the selection's own corner.
        OriginalLocation = New PointF(Bounds.Left, Bounds.Top)

        'go down to base rectangle and add red or green 
        Dim r1 As New RectangleF(Bounds.Left - DeltaX, Bounds.Top - DeltaY, (Bounds.Right - (Bounds.Left - DeltaX)) + Selection.View.GridCellSize.Width, (Bounds.bottom - (Bounds.Top - DeltaY)) + Selection.View.GridCellSize.Height)
        Dim o As GoObject
        For Each o In Selection

            ' Pipe labels are hidden only while the bitmap is taken and are shown again
            ' afterwards, so they stay out of the silhouette.
            If TypeOf o Is AFTDiagramPipe Then
                CType(o, AFTDiagramPipe).AFTLabel.Visible = False
            End If
            ' Each image gets an invisible box of its own size. The box is placed at the image
            ' center's offset from r1's corner, less adjust, which matches where the image sits in
            ' the silhouette.
            If TypeOf o Is AFTDiagramImage Then
                Dim md As New GoRectangle
                Dim Img = CType(o, AFTDiagramImage)

                Dim cp1 As PointF = Img.Center

                md.BrushColor = Color.Olive
                md.AutoRescales = False
                md.Size = Img.Size
                cp1.X = cp1.X - r1.Left
                cp1.Y = cp1.Y - r1.Top - adjust

                md.Center = cp1
                md.Visible = False
                Me.Add(md)
                Boxes.Add(md)
            End If
        Next

        Dim b As Bitmap = Selection.View.GetBitmapFromCollection(Selection, r1, True)
        For Each o In Selection
            If TypeOf o Is AFTDiagramPipe Then
                CType(o, AFTDiagramPipe).AFTLabel.Visible = True
            End If

        Next
        ' The color of the top-left pixel is treated as background and made transparent before the
        ' silhouette is painted.
        b.MakeTransparent(b.GetPixel(0, 0))
        b = Me.MakeSilhouette(b, Color.Gray)
        MyGoImage.Image = b
        MyGoImage.Width = r1.Width
        MyGoImage.Height = r1.Height
        MyGoImage.Reshapable = False
        MyGoImage.Resizable = False
        MyGoImage.Selectable = False
        Me.Width = r1.Width
        Me.Height = r1.Height
        Me.Add(MyGoImage)
        ' Raised by adjust, like the image boxes, so the two stay aligned.
        MyGoImage.Top = -adjust
        MyGoImage.Left = 0

        btnOK = New GoButton
        btnCancel = New GoButton
        btnOK.AutoRescales = True
        btnCancel.AutoRescales = True
        btnOK.ResizesRealtime = True
        btnCancel.ResizesRealtime = True
        btnOK.Text = " Paste "
        btnCancel.Text = " Cancel "
        btnOK.Label.FontSize = 8
        btnCancel.Label.FontSize = 8
        btnOK.Left = 0
        ' Cancel sits 4 units to the right of OK; Paint restores this gap if the OK width changes.
        btnCancel.Left = btnOK.Width + 4
        AddHandler btnOK.Action, AddressOf btnOKAction
        AddHandler btnCancel.Action, AddressOf btnCancelAction

        Me.Add(btnOK)
        Me.Add(btnCancel)

        timer.Interval = 500
        timer.Start()
        AddHandler timer.Tick, AddressOf timerTick
        ' The node starts hidden; TryPaste shows it when the paste does not happen at once.
        Me.Visible = False
    End Sub

    ''' <summary>
    ''' Picks objects within the node's bounds, up to 10000. Exactly one result pastes straight away
    ''' and returns True. Any other count shows the preview, restarts the timer and returns False.
    ''' </summary>
    Public Function TryPaste() As Boolean
        Dim objs As GoCollection = RENVEVIAView.PickObjectsInRectangle(True, False, Me.Bounds, CType(2, GoPickInRectangleStyle), Nothing, 10000)
        If objs.Count = 1 Then
            Paste()
            Return True
        Else
            Me.Visible = True
            timer.Start()
            Return False
        End If
    End Function
    Friend Sub SetPosition()
        ' A preview built for other clipboard text is hidden instead of moved.
        If clipstring <> Clipboard.GetText() Then
            Me.Visible = False
            Exit Sub
        End If
        Select Case Offset
            Case ProcessClipStrOffsetEnum.MousePosition
                Dim lp = RENVEVIAView.LastInput.DocPoint
                Me.DoMove(RENVEVIAView, Me.Location, lp)
            Case Else
                Me.DoMove(RENVEVIAView, Me.Location, OriginalLocation)
        End Select
        ' If the chosen location lies outside the visible document area, the node moves to the
        ' view's top-left corner. Snapping comes last so that, when it is on, the final position
        ' is on the grid.
        Dim viewr As RectangleF = RENVEVIAView.ConvertViewToDoc(RENVEVIAView.Bounds)
        If viewr.Contains(Me.Location) Then
        Else
            Me.DoMove(RENVEVIAView, Me.Location, viewr.Location)
        End If
        If RENVEVIAView.AFTSnaptoGrid Then
            Me.DoMove(RENVEVIAView, Me.Location, RENVEVIAView.Grid.SnapPoint(Me.Location, Me, RENVEVIAView))
        End If
    End Sub

    Public Sub btnOKAction(ByVal o As Object, ByVal e As GoInputEventArgs)
        Paste()
    End Sub
    ''' <summary>
    ''' Pre-paste mode is cleared first. The paste then goes through WorkspacePasteCopy with the
    ''' PrePasteLocation offset, after which the preview is hidden and the timer stopped.
    ''' </summary>
    Public Sub Paste()
        FORMMDI.SetForPrePaste(False)
        WorkspacePasteCopy(RENVEVIAView, ProcessClipStrOffsetEnum.PrePasteLocation, 0)
        Me.Visible = False
        timer.Stop()
    End Sub
    Public Sub btnCancelAction(ByVal o As Object, ByVal e As GoInputEventArgs)
        FORMMDI.SetForPrePaste(False)
        Me.Visible = False
        timer.Stop()
    End Sub


    ''' <summary>
    ''' Left empty so no selection handles are drawn around the preview.
    ''' </summary>
    Public Overrides Sub AddSelectionHandles(ByVal sel As GoSelection, ByVal selectedObj As GoObject)
    End Sub

    ''' <summary>
    ''' Runs on each timer tick. If any picked junction's image overlaps one of the image boxes, the
    ''' preview turns red and the OK button is disabled and grayed. Otherwise the preview is green
    ''' and OK is enabled.
    ''' </summary>
    Public Sub CheckIntersections()
        Dim JunctionPresent As Boolean
        Dim IntRectF As RectangleF
        Dim Objs As GoCollection = RENVEVIAView.PickObjectsInRectangle(True, True, Me.Bounds, CType(2, GoPickInRectangleStyle), Nothing, 10000)
        For Each o As GoObject In Objs
            If TypeOf o Is AFTDiagramJunction Then
                For Each r As GoRectangle In Boxes
                    IntRectF = New RectangleF(r.Bounds.X + Left, r.Bounds.Y + Top, r.Bounds.Width, r.Bounds.Height)
                    IntRectF = r.Bounds
                    If IntRectF.IntersectsWith(CType(o, AFTDiagramJunction).Image.Bounds) Then
                        JunctionPresent = True
                        Exit For
                    End If
                Next
            End If
        Next
        If JunctionPresent = True Then
            ColorCurrent = ColorBad
            btnOK.ActionEnabled = False
            btnOK.Label.TextColor = Color.Gray
        Else
            ColorCurrent = ColorOK
            btnOK.ActionEnabled = True
            btnOK.Label.TextColor = Color.Black
        End If
    End Sub
    ''' <summary>
    ''' Font size 8 divided by DocScale keeps the button text the same on-screen size at any zoom;
    ''' e.g. at scale 2 it becomes 4.
    ''' </summary>
    Public Overrides Sub Paint(ByVal g As System.Drawing.Graphics, ByVal view As GoView)
        If Me.Document IsNot Nothing Then
            If btnOK.Label.FontSize <> 8 / view.DocScale Then
                btnOK.Label.FontSize = 8 / view.DocScale
            End If
            If btnCancel.Label.FontSize <> 8 / view.DocScale Then
                btnCancel.Label.FontSize = 8 / view.DocScale
            End If
            If btnCancel.Left <> btnOK.Left + btnOK.Width + 4 Then
                btnCancel.Left = btnOK.Left + btnOK.Width + 4
            End If
        End If

        ' The switch flag alternates the dash pattern and hatch density, giving the blink. The
        ' outline and hatch are drawn before MyBase.Paint so the silhouette and buttons appear on
        ' top of them.
        Dim p1 As New Pen(ColorCurrent)
        p1.DashStyle = Drawing2D.DashStyle.Custom
        If switch = True Then
            p1.DashPattern = New Single() {4, 2}
        Else
            p1.DashPattern = New Single() {2, 2}
        End If
        p1.Width = 2
        g.DrawRectangle(p1, Me.Bounds.X, Me.Bounds.Y, Me.Bounds.Width, Me.Bounds.Height)
        p1.Dispose()
        Dim hb1 As New Drawing2D.HatchBrush(Drawing2D.HatchStyle.Percent20, ColorCurrent, Color.Transparent)
        Dim hb2 As New Drawing2D.HatchBrush(Drawing2D.HatchStyle.Percent25, ColorCurrent, Color.Transparent)

        If switch = True Then
            g.FillRectangle(hb1, Me.Bounds.X, Me.Bounds.Y, Me.Bounds.Width, Me.Bounds.Height)
        Else
            g.FillRectangle(hb2, Me.Bounds.X, Me.Bounds.Y, Me.Bounds.Width, Me.Bounds.Height)
        End If
        hb1.Dispose()
        hb2.Dispose()
        MyBase.Paint(g, view)
    End Sub
    ''' <summary>
    ''' Blink phase, flipped in timerTick and read by Paint.
    ''' </summary>
    Dim switch As Boolean

    ''' <summary>
    ''' Every 500 ms this rechecks junction overlap, flips the blink phase and forces a repaint.
    ''' </summary>
    Public Sub timerTick(ByVal o As Object, ByVal e As System.EventArgs)
        CheckIntersections()
        If switch = True Then
            switch = False
        Else
            switch = True
        End If
        Me.InvalidateViews()
    End Sub

    ''' <summary>
    ''' Works in place and returns the same bitmap. Every pixel whose ARGB value is not exactly 0
    ''' becomes the given color; only fully zero pixels are left untouched.
    ''' </summary>
    Public Function MakeSilhouette(ByVal bmp As Bitmap, ByVal color As Color) As Bitmap
        Dim x As Integer
        Dim y As Integer
        Dim pt As Color
        For x = 0 To bmp.Width - 1
            For y = 0 To bmp.Height - 1
                pt = bmp.GetPixel(x, y)
                If pt.ToArgb = 0 Then
                Else
                    bmp.SetPixel(x, y, color)
                End If
            Next
        Next
        Return bmp
    End Function
End Class
