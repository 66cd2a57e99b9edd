Imports System.Drawing

' A workspace annotation is drawn: a box is dragged with the annotation tool, its text typed and OK
' pressed (as in AnnotationTests), and the workspace rendered into a bitmap shows dark pixels (text
' and border) inside the annotation's box where the empty workspace had none.
Public Class AnnotationDrawTests

    <Fact>
    Public Sub NewAnnotationIsDrawnOnTheWorkspace()
        TestProgram.SetUpProgram()
        Dim view As AFTDiagram = FORMWorkspace.DiagramWS
        Dim shown As Form = Nothing
        Dim timer As New Timer()
        timer.Interval = 500
        AddHandler timer.Tick, Sub()
                                   Dim f As AnnotationForm = Application.OpenForms.OfType(Of AnnotationForm)().FirstOrDefault()
                                   If f Is Nothing Then Return
                                   If shown IsNot f Then
                                       shown = f
                                       Return
                                   End If
                                   f.txtLabel.Text = "Annotation Drawn"
                                   f.BTN_OK.PerformClick()
                                   If f.Visible Then f.DialogResult = DialogResult.Cancel
                               End Sub

        Dim before As Integer = DarkPixels(view, New Rectangle(100, 100, 200, 100))
        FORMWorkspace.ToolboxAnnotation.PerformClick()
        AnnotationTests.Mouse("OnMouseDown", 100, 100)
        AnnotationTests.Mouse("OnMouseMove", 300, 200)
        timer.Start()
        AnnotationTests.Mouse("OnMouseUp", 300, 200)
        timer.Stop()
        timer.Dispose()

        Dim added As CAnnotation = COMPDATA.AnnotationMgr.Annotation(COMPDATA.AnnotationMgr.NumAnnotations)
        Dim after As Integer = -1
        If added IsNot Nothing Then
            ' Handles are left out: only what the annotation paints is counted.
            view.Selection.Clear()
            Dim b As RectangleF = added.GoAnnotation.Bounds
            after = DarkPixels(view, New Rectangle(view.ConvertDocToView(b.Location), Size.Round(b.Size)))
        End If
        SolverTests.NewModel()
        If FORMWorkspace.ToolboxAnnotation.Checked Then FORMWorkspace.ToolboxAnnotation.PerformClick()

        Assert.Equal(0, before)
        Assert.True(after > 0, "no dark pixel inside the annotation's box")
    End Sub

    ' Dark pixels (text or border) of the diagram, drawn as the window draws it, inside box (grown by one pixel for the border).
    Private Shared Function DarkPixels(ByVal view As Control, ByVal box As Rectangle) As Integer
        Dim count As Integer = 0
        Using bmp As New Bitmap(view.Width, view.Height)
            view.DrawToBitmap(bmp, New Rectangle(0, 0, view.Width, view.Height))
            box.Inflate(1, 1)
            box.Intersect(New Rectangle(0, 0, bmp.Width, bmp.Height))
            For x As Integer = box.Left To box.Right - 1
                For y As Integer = box.Top To box.Bottom - 1
                    Dim c As Color = bmp.GetPixel(x, y)
                    If CInt(c.R) + c.G + c.B < 300 Then count += 1
                Next
            Next
        End Using
        Return count
    End Function

End Class
