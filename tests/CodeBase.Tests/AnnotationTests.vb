Imports System.Drawing
Imports System.Reflection

' The workspace's annotation tool: the tool is picked as from the toolbox and a box is dragged on the
' diagram with the mouse; on mouse-up the annotation window opens for the box, its text is typed and
' OK pressed (from a timer, as the user does), and the annotation is in the manager and on the workspace,
' drawn: the workspace rendered into a bitmap shows dark pixels (text and border) inside its box where the
' empty workspace had none. Opened again, the settings it is given on its image tab are the ones it keeps.
Public Class AnnotationTests

    <Fact>
    Public Sub DraggedBoxBecomesAnAnnotation()
        TestProgram.SetUpProgram()
        Dim before As Integer = COMPDATA.AnnotationMgr.NumAnnotations
        Dim shown As Form = Nothing
        Dim fill As Action(Of AnnotationForm) = Sub(f) f.txtLabel.Text = "Annotation Test"
        Dim timer As New Timer()
        timer.Interval = 500
        AddHandler timer.Tick, Sub()
                                   Dim f As AnnotationForm = Application.OpenForms.OfType(Of AnnotationForm)().FirstOrDefault()
                                   If f Is Nothing Then Return
                                   ' Filled and closed on the tick after it is seen, when its load is over.
                                   If shown IsNot f Then
                                       shown = f
                                       Return
                                   End If
                                   fill(f)
                                   f.BTN_OK.PerformClick()
                                   ' A window left open (OK refused) is cancelled, so the test never hangs.
                                   If f.Visible Then f.DialogResult = DialogResult.Cancel
                               End Sub

        Dim view As AFTDiagram = FORMWorkspace.DiagramWS
        Dim darkBefore As Integer = DarkPixels(view, New Rectangle(100, 100, 200, 100))
        FORMWorkspace.ToolboxAnnotation.PerformClick()
        Mouse("OnMouseDown", 100, 100)
        Mouse("OnMouseMove", 300, 200)
        timer.Start()
        Mouse("OnMouseUp", 300, 200)
        timer.Stop()

        Dim count As Integer = COMPDATA.AnnotationMgr.NumAnnotations
        Dim added As CAnnotation = COMPDATA.AnnotationMgr.Annotation(count)
        Dim onWorkspace As Boolean = added IsNot Nothing AndAlso FORMWorkspace.DiagramWS.Document.Contains(added.GoAnnotation)
        Dim text As String = If(added Is Nothing, "", added.Text)
        Dim darkAfter As Integer = -1
        If added IsNot Nothing Then
            ' Handles are left out: only what the annotation paints is counted.
            view.Selection.Clear()
            Dim b As RectangleF = added.GoAnnotation.Bounds
            darkAfter = DarkPixels(view, New Rectangle(view.ConvertDocToView(b.Location), Size.Round(b.Size)))
        End If

        ' Opened again as a double-click opens it: the saved style is loaded with Use Default, the
        ' text shown, keep-aspect and stretch toggled and the image set to the bottom right before OK.
        Dim aspect, stretch As Boolean
        fill = Sub(f)
                   f.CMD_UseDefault.PerformClick()
                   f.CHK_ShowText.Checked = True
                   f.txtLabel.Text = "Annotation Test"
                   aspect = Not f.chkAspect.Checked
                   stretch = Not f.chkStretch.Checked
                   f.chkAspect.Checked = aspect
                   f.chkStretch.Checked = stretch
                   f.chkAlign.Value = CInt(ContentAlignment.BottomRight)
               End Sub
        timer.Start()
        If added IsNot Nothing Then COMPDATA.AnnotationMgr.DoAnnotationDoubleClick(1, added.GoAnnotation)
        timer.Stop()
        timer.Dispose()
        Dim image As String = If(added Is Nothing, "", added.ImageKeepAspect & " " & added.ImageStretch & " " & added.ContentAlignment.ToString())
        SolverTests.NewModel()
        ' The tool is put down again, as the user does, when File > New left it picked.
        If FORMWorkspace.ToolboxAnnotation.Checked Then FORMWorkspace.ToolboxAnnotation.PerformClick()

        Assert.Equal(before + 1, count)
        Assert.Equal("Annotation Test", text)
        Assert.True(onWorkspace)
        Assert.Equal(0, darkBefore)
        Assert.True(darkAfter > 0, "no dark pixel inside the annotation's box")
        Assert.Equal(aspect & " " & stretch & " BottomRight", image)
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

    ' A left-button mouse event on the workspace diagram, raised as the window raises it.
    Private Shared Sub Mouse(ByVal Name As String, ByVal X As Integer, ByVal Y As Integer)
        GetType(Control).GetMethod(Name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(FORMWorkspace.DiagramWS,
            New Object() {New MouseEventArgs(MouseButtons.Left, 1, X, Y, 0)})
    End Sub

End Class
