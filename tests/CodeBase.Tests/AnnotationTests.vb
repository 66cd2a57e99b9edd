Imports System.Reflection

' The workspace's annotation tool: the tool is picked as from the toolbox and a box is dragged on the
' diagram with the mouse; on mouse-up the annotation window opens for the box, its text is typed and
' OK pressed (from a timer, as the user does), and the annotation is in the manager and on the workspace.
Public Class AnnotationTests

    <Fact>
    Public Sub DraggedBoxBecomesAnAnnotation()
        TestProgram.SetUpProgram()
        Dim before As Integer = COMPDATA.AnnotationMgr.NumAnnotations
        Dim shown As Form = Nothing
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
                                   f.txtLabel.Text = "Annotation Test"
                                   f.BTN_OK.PerformClick()
                                   ' A window left open (OK refused) is cancelled, so the test never hangs.
                                   If f.Visible Then f.DialogResult = DialogResult.Cancel
                               End Sub

        FORMWorkspace.ToolboxAnnotation.PerformClick()
        Mouse("OnMouseDown", 100, 100)
        Mouse("OnMouseMove", 300, 200)
        timer.Start()
        Mouse("OnMouseUp", 300, 200)
        timer.Stop()
        timer.Dispose()

        Dim count As Integer = COMPDATA.AnnotationMgr.NumAnnotations
        Dim added As CAnnotation = COMPDATA.AnnotationMgr.Annotation(count)
        Dim onWorkspace As Boolean = added IsNot Nothing AndAlso FORMWorkspace.DiagramWS.Document.Contains(added.GoAnnotation)
        Dim text As String = If(added Is Nothing, "", added.Text)
        SolverTests.NewModel()
        ' The tool is put down again, as the user does, when File > New left it picked.
        If FORMWorkspace.ToolboxAnnotation.Checked Then FORMWorkspace.ToolboxAnnotation.PerformClick()

        Assert.Equal(before + 1, count)
        Assert.Equal("Annotation Test", text)
        Assert.True(onWorkspace)
    End Sub

    ' A left-button mouse event on the workspace diagram, raised as the window raises it.
    Friend Shared Sub Mouse(ByVal Name As String, ByVal X As Integer, ByVal Y As Integer)
        GetType(Control).GetMethod(Name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(FORMWorkspace.DiagramWS,
            New Object() {New MouseEventArgs(MouseButtons.Left, 1, X, Y, 0)})
    End Sub

End Class
