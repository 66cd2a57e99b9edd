Imports System.Drawing
Imports System.Reflection

' Arrange > Primary Windows: the layouts are picked from the menu one after another, as a user
' switches them; Four Panes ends with four windows side by side and one above the other, each its
' own quarter of the main window, and the workspace shown in one of them.
Public Class DockingLayoutTests

    Private Shared Sub ClickMenu(ByVal Item As DevExpress.XtraBars.BarItem)
        GetType(MDI_Form).GetMethod("Command_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(FORMMDI, New Object() {Item, New DevExpress.XtraBars.ItemClickEventArgs(Item, Item.Links(0))})
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub FourPanesShowFourWindowsAndLayoutsSwitch()
        TestProgram.SetUpProgram()
        Dim errors As New List(Of String)
        Dim onError As Threading.ThreadExceptionEventHandler = Sub(s, e) errors.Add(e.Exception.Message)
        AddHandler Application.ThreadException, onError
        Try
            For Each item In {FORMMDI.tb_windowTile4, FORMMDI.TB_WindowVert2, FORMMDI.tb_windowTile4, FORMMDI.tb_WindowHorz2, FORMMDI.tb_windowTile4, FORMMDI.TB_WindowReset, FORMMDI.tb_windowTile4}
                ClickMenu(item)
            Next
        Finally
            RemoveHandler Application.ThreadException, onError
        End Try
        Assert.Empty(errors)
        Assert.False(FORMMDI.IsDisposed)

        Dim view = FORMMDI.DockLayer.TabbedView1
        Assert.Equal(4, view.DocumentGroups.Count)
        Dim panes As List(Of Rectangle) = view.DocumentGroups.Select(Function(g) g.SelectedDocument.Control).Select(Function(c) FORMMDI.RectangleToClient(c.RectangleToScreen(c.ClientRectangle))).ToList()
        Assert.True(panes.All(Function(r) r.Width > 100 AndAlso r.Height > 50), String.Join(" ", panes))
        Assert.Equal(2, panes.Select(Function(r) r.Left \ 20).Distinct().Count())
        Assert.Equal(2, panes.Select(Function(r) r.Top \ 20).Distinct().Count())
        Assert.False(panes.Any(Function(r) panes.Any(Function(o) o <> r AndAlso o.IntersectsWith(r))), String.Join(" ", panes))
        Assert.True(FORMWorkspace.Visible AndAlso FORMWorkspace.Width > 100, "the workspace is not shown")
    End Sub

    ' A tab of the primary windows clicked: its window alone is shown.
    <Fact>
    Public Sub ClickedTabShowsItsWindowAlone()
        TestProgram.SetUpProgram()
        Dim tabs As TabControl = FORMMDI.DockLayer.TabbedView1.DocumentGroups(0).SelectedDocument.Control.Parent.Parent
        For Each page As TabPage In tabs.TabPages
            tabs.SelectedTab = page
            Application.DoEvents()
            Assert.Equal(page.Text, String.Join(",", tabs.TabPages.Cast(Of TabPage)().Where(Function(p) p.Visible).Select(Function(p) p.Text)))
        Next
    End Sub

End Class
