Imports System.Reflection

' The main menu bar and the side panel's tabs under Mono, as the program's start sets them up.
Public Class MenuBarTests

    ' The main menu (ts_Main) shows every menu linked to it, in order, on its strip.
    <Fact>
    Public Sub MainMenuShowsItsMenus()
        TestProgram.SetUpProgram()
        Dim strip As ToolStrip = CType(FORMMDI.ts_Main.GetBarControl(), ToolStrip)
        strip.PerformLayout()
        Dim shown As String() = strip.Items.Cast(Of ToolStripItem)().Where(Function(i) i.Available AndAlso i.Placement = ToolStripItemPlacement.Main).Select(Function(i) i.Text.Replace("&", "")).ToArray()
        Assert.Equal({"File", "Edit", "View", "Arrange", "Analysis", "Tools", "Database", "Sizing", "Options", "Window", "Help", "Developer"}, shown)
    End Sub

    ' The Import Piping Layout wizard's Close pressed with the focus inside its side tab: the tab is
    ' hidden and the side tabs, windows and menus are given back.
    <Fact>
    Public Sub WizardClosesWithTheFocusInItsPage()
        TestProgram.SetUpProgram()
        Dim item As DevExpress.XtraBars.BarItem = FORMMDI.tb_File_Import_EPANet
        GetType(MDI_Form).GetMethod("Command_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(FORMMDI, New Object() {item, New DevExpress.XtraBars.ItemClickEventArgs(item, item.Links(0))})
        Application.DoEvents()
        Dim wizard As TransferPipeLayout = FORMMDIControls.tbRenumber.Controls.OfType(Of TransferPipeLayout)().First()
        FORMMDIControls.tabTop.SelectedTabPage = FORMMDIControls.tbRenumber
        FORMMDI.Activate()
        wizard.btn_Cancel.Focus()
        Application.DoEvents()
        Assert.True(wizard.btn_Cancel.Focused, "the focus is not in the wizard")
        ' An error in the window's message handling is collected here (unhandled, Mono shows it in a dialog).
        Dim errors As New List(Of String)
        Dim onError As Threading.ThreadExceptionEventHandler = Sub(s, e) errors.Add(e.Exception.Message)
        AddHandler Application.ThreadException, onError
        Try
            wizard.btn_Cancel.PerformClick()
            Application.DoEvents()
        Finally
            RemoveHandler Application.ThreadException, onError
        End Try
        Assert.Empty(errors)
        Assert.True(wizard.IsDisposed AndAlso FORMMDIControls.tbScenario.PageVisible AndAlso Not FORMMDIControls.tbRenumber.PageVisible AndAlso FORMInput.Enabled, "closing the wizard did not unlock the program")
    End Sub

    ' An entry of a sub-menu in the workspace toolbar's overflow (Global Junction Edit) is clicked:
    ' the overflow closes with the sub-menu.
    <Fact>
    Public Sub OverflowClosesWhenAnEntryOfItsSubMenuIsClicked()
        TestProgram.SetUpProgram()
        Dim strip As ToolStrip = CType(FORMMDI.tsb_Workspace.GetBarControl(), ToolStrip)
        Dim dd As ToolStripDropDownItem = strip.Items.OfType(Of ToolStripDropDownItem)().First(Function(i) i.Text.Replace("&", "") = "Global Junction Edit")
        dd.Overflow = ToolStripItemOverflow.Always
        strip.PerformLayout()
        strip.OverflowButton.ShowDropDown()
        dd.ShowDropDown()
        Application.DoEvents()
        Assert.True(dd.IsOnOverflow AndAlso strip.OverflowButton.DropDown.Visible AndAlso dd.DropDown.Visible)
        dd.DropDown.Close(ToolStripDropDownCloseReason.ItemClicked)
        Application.DoEvents()
        Dim open As Boolean = strip.OverflowButton.DropDown.Visible
        dd.Overflow = ToolStripItemOverflow.AsNeeded
        Assert.False(open, "the overflow stayed open")
    End Sub

End Class
