' Shows an enlarged view of a diagram near the cursor. MagnifierShow points its own diagram at the
' source diagram, copies the selection colours and the selected images, sizes the window from
' MagnifierSize, rescales by MagnifierZoom around the diagram's last input point, and places the
' window beside the cursor in screen coordinates. The paint handler marks the source diagram's
' last input point inside the enlarged view, and Escape asks the owning workspace or visual form
' to toggle the magnifier.
Imports System.Drawing.Drawing2D
Imports Northwoods.Go

Partial Public Class WrkspaceMagnifier

    Friend Enum MagnifierZoomEnum
        Zoom50 = 50
        Zoom100 = 100
        Zoom200 = 200
    End Enum
    Friend Enum MagnifierSizeEnum
        Small
        Medium
        Large
    End Enum

    Friend Property MagnifierVisible As Boolean
    Friend Property MagnifierZoom As MagnifierZoomEnum = MagnifierZoomEnum.Zoom100
    Friend Property MagnifierSize As MagnifierSizeEnum = MagnifierSizeEnum.Medium

    Dim DiaLastInput As PointF
    Dim DiagramCurrent As AFTDiagram
    Dim penOutside As Pen = New Pen(Brushes.Black, 2.0F)

    Friend Sub MagnifierShow(Diagram As AFTDiagram, DiagramLastInput As PointF, CursorLocation As Point)
        DiagramCurrent = Diagram
        DiagramWS.Name = Diagram.Name
        ' The stored point is the cursor location, not the diagram point passed in; the diagram
        ' point is used only as the rescale centre.
        DiaLastInput = CursorLocation

        'Set to main workspace for Now
        DiagramWS.Observed = Diagram

        DiagramWS.Selection.Clear()
        DiagramWS.PrimarySelectionColor = Diagram.PrimarySelectionColor
        DiagramWS.SecondarySelectionColor = Diagram.SecondarySelectionColor
        DiagramWS.NoFocusSelectionColor = Diagram.PrimarySelectionColor

        ' Only diagram images are added to the magnifier's selection; other selected objects are
        ' not.
        For Each untypedItem As GoObject In Diagram.Selection
            If TypeOf (untypedItem) Is AFTDiagramImage Then
                DiagramWS.Selection.Add(untypedItem)
            End If
        Next

        ' Get the requested size from the menu
        Select Case MagnifierSize
            ' The window is resized only when its width differs from the requested size, and Edge
            ' follows the client size, e.g. Large gives 400 by 400.
            Case MagnifierSizeEnum.Large
                If Me.ClientSize.Width <> 400 Then
                    Me.ClientSize = New Drawing.Size(400, 400)
                    DiagramWS.Edge = 400
                End If
            Case MagnifierSizeEnum.Medium
                If Me.ClientSize.Width <> 300 Then
                    Me.ClientSize = New Drawing.Size(300, 300)
                    DiagramWS.Edge = 300
                End If
            Case MagnifierSizeEnum.Small
                If Me.ClientSize.Width <> 200 Then
                    Me.ClientSize = New Drawing.Size(200, 200)
                    DiagramWS.Edge = 200
                End If
        End Select

        'If window is already visible, rescale does not display properly in lower left?
        If Me.Visible Then
        Else
            Me.Visible = True
        End If
        ' The scale is the zoom percent over 100, e.g. Zoom200 gives 2.0, centred on the diagram's
        ' last input point.
        DiagramWS.RescaleWithCenter(MagnifierZoom / 100.0F, DiagramLastInput)

        'Show the magnifier window near the original mouse point
        Dim magLocation As Point = New Point(CursorLocation.X + 10, CursorLocation.Y - Me.Height)
        'Translate coordinates to screen (So if the form moves to other screen, everything still displays properly.)
        magLocation = Diagram.PointToScreen(magLocation)

        ' The window sits 10 pixels right of the cursor with its bottom at the cursor's height;
        ' once converted to screen coordinates, its top is held at 0 or below so it stays on
        ' screen.
        If magLocation.Y < 0 Then magLocation = New Point(magLocation.X, 0)
        Me.Location = magLocation
    End Sub

    Friend Sub MagnifierHide()
        Me.Hide()
    End Sub


    Private Sub WrkspaceMagnifierZoom_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs)
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            Me.Hide()
        End If
    End Sub

    Private Sub DiagramMagnifier_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles DiagramWS.Paint
        Dim ptLoc As Point
        Dim recTemp As Rectangle

        ' The form's cursor is drawn in a 4 by 4 box at the view position of the source diagram's
        ' last input point.
        ptLoc = DiagramWS.ConvertDocToView(DiagramCurrent.LastInput.DocPoint)
        recTemp.X = ptLoc.X
        recTemp.Y = ptLoc.Y
        recTemp.Width = 4
        recTemp.Height = 4
        Me.Cursor.Draw(e.Graphics, recTemp)
    End Sub

    Private Sub DiagramWS_Click(ByVal sender As Object, ByVal e As EventArgs) Handles DiagramWS.Click
    End Sub

    'Escape-Key
    Private Sub WrkspaceMagnifier_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            ' The owner is picked by the magnified diagram's name: the workspace diagram goes to
            ' the workspace form, any other to the visual form.
            If DiagramCurrent.Name = "DiagramWS" Then
                If MagnifierVisible Then FORMWorkspace.MagnifierShowOrHide()
            Else
                If MagnifierVisible Then FORMVisual.MagnifierShowOrHide()
            End If
        End If
    End Sub

    Private Sub WrkspaceMagnifier_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        SetFonts(Me)
    End Sub


End Class
