' Routes ribbon and menu commands from the main MDI form to other forms: global junction editing,
' Excel export, sizing-lock commands delegated to FORMSizingPanel, user-guide PDFs, a product web
' page, diagnostics and magnifier menu state. It also drives a search dropdown. The search box in
' the bar passes its text to ShowSearch, which places SearchUC under the box, filters its grid,
' sizes it to at most 20 rows and shows it. The form-level KeyDown moves the selection with
' SearchGetNext, and the box's own KeyDown handles Enter and Escape. Option Compare Text makes
' string comparisons here case-insensitive, which affects the URL prefix check.
Option Compare Text
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports System.Drawing
Imports DevExpress.XtraPrinting
Imports System.ComponentModel
Imports DevExpress.Skins
Partial Friend Class MDI_Form
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Values are set explicitly from 0, so integers stored or compared for these members stay the
    ''' same if the members are reordered.
    ''' </summary>
    Friend Enum ArrangeWindowsEnum
        Tile4 = 0
        Vertical2 = 1
        Vertical3 = 2
        Horizontal2 = 3
        Horizontal3 = 4
        Reset = 5
    End Enum

    ''' <summary>
    ''' Unknown is 0, which is what an unassigned variable of this type holds.
    ''' </summary>
    Friend Enum DockOptionsEnum
        Unknown = 0
        Float = 1
        DockTopAutoHide = 2
        DockLeftAutoHide = 3
        DockBottomAutoHide = 4
        DockRightAutoHide = 5
        Document = 6
        DockTop = 7
        DockLeft = 8
        DockBottom = 9
        DockRight = 10
        Hidden = 11
    End Enum

    ''' <summary>
    ''' The item's UserData is passed unchanged to GlobalJctForm.ShowForm. With no junctions the
    ''' method shows a warning and returns before any form is created.
    ''' </summary>
    Friend Sub MNU_EditGlobalJunctions(ByVal jct As RENVEVIABarButtonItem)
        'opens form to edit data for all Junctions in transient array
        If MaxJctIndex = 0 Then
            ShowMessage("Cannot open global edit because there are no junctions in the model.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If
        ' Only the workspace and model data windows are handled, so with any other primary window
        ' active the command does nothing.
        Select Case FORMMDI.PrimaryWindowActive
            Case CodeBase.PrimaryWindowEnum.WORKSPACE_WINDOW
                Cursor.Current = Cursors.WaitCursor
                Dim FORMGlobalJct = New GlobalJctForm
                FORMGlobalJct.ShowForm(jct.UserData)
                ' The input form is refilled only when it is not minimized, so a minimized input
                ' form is not refreshed after the global edit.
                If FORMInput.WindowState <> FormWindowState.Minimized Then FormInputFillData()
                ' In the workspace case the undo state is reset to EditNone after the edit, which
                ' the model data case does not do.
                FORMWorkspace.UndoFlag = editEnum.EditNone
            Case CodeBase.PrimaryWindowEnum.MODEL_DATA_WINDOW
                Cursor.Current = Cursors.WaitCursor
                Dim FORMGlobalJct = New GlobalJctForm
                FORMGlobalJct.ShowForm(jct.UserData)
                If FORMInput.WindowState <> FormWindowState.Minimized Then FormInputFillData()
        End Select
    End Sub

    Private Sub BreakToCodeToolStripMenuItem_Click(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BreakToCodeToolStripMenuItem.ItemClick

    End Sub

    ''' <summary>
    ''' Loaded is set on Shown rather than Load, after the form is first displayed. The graph guide
    ''' is created and loaded only once, on the first Shown when the field is still Nothing.
    ''' </summary>
    Private Sub MDI_Form_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Loaded = True

        If FormGraphGuide Is Nothing Then
            FormGraphGuide = New GuideFormGraph
            FormGraphGuide.LoadGuide()
        End If
    End Sub

    Private Sub MDI_Form_Deactivate(sender As Object, e As EventArgs) Handles Me.Deactivate
    End Sub

    Private Sub MDI_Form_LostFocus(sender As Object, e As EventArgs) Handles Me.LostFocus
    End Sub

    Private Sub tb_ExportExcel_Click(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles tb_ExcelForm.ItemClick
    End Sub

    Private Sub tb_File_ExportExcelNow_Click(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles tb_File_ExportExcelNow.ItemClick
        ' Runs the export directly through ExcelExportMgr without opening ExcelExportManagerForm.
        ExcelExportMgr.ExecuteExcelExport(Me, True, True)
    End Sub

    ''' <summary>
    ''' Handles two items, and tb_ExcelForm is also handled by tb_ExportExcel_Click, so clicking it
    ''' runs both handlers. The manager form is modal, and its controls are disposed only after the
    ''' dialog closes.
    ''' </summary>
    Private Sub tb_ExcelExportForm_Click(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles tb_tools_ExcelExportManager.ItemClick, tb_ExcelForm.ItemClick
        Dim ExcelExportManagerFORM As New ExcelExportManagerForm()
        ExcelExportManagerFORM.SetInitialInfo()
        ExcelExportManagerFORM.StartPosition = FormStartPosition.CenterScreen
        ExcelExportManagerFORM.ShowDialog(Me)
        DisposeControls(ExcelExportManagerFORM)
    End Sub

    ''' <summary>
    ''' Down is flipped before the lock handler is called, so the handler runs with the new button
    ''' state. RefreshMenuLockText runs last so the menu text matches the state the handler leaves.
    ''' </summary>
    Private Sub tb_Tools_SizingLockCurrent_Click(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles tb_Tools_SizingLockCurrent.ItemClick
        FORMSizingPanel.BTN_Lock.Down = Not FORMSizingPanel.BTN_Lock.Down
        FORMSizingPanel.BTN_Lock_ItemClick(Nothing, Nothing)
        FORMSizingPanel.RefreshMenuLockText()
    End Sub

    Private Sub tb_Sizing_LockAllSizing_Click(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles tb_Sizing_LockAllSizing.ItemClick
        ' Calls the panel's handler with Nothing for sender and args, the same pattern as the
        ' other sizing commands, then refreshes the menu lock text.
        FORMSizingPanel.BTN_LockAll_ItemClick(Nothing, Nothing)
        FORMSizingPanel.RefreshMenuLockText()
    End Sub

    Private Sub tb_Tools_UnlockSizing_Click(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles tb_Tools_UnlockSizing.ItemClick
        FORMSizingPanel.BTN_UnlockAll_ItemClick(Nothing, Nothing)
        FORMSizingPanel.RefreshMenuLockText()
    End Sub

    Private Sub tb_Tools_UndoSizing_Click(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles tb_Tools_UndoSizing.ItemClick
        ' Unlike the lock commands, undo and show-panel do not refresh the menu lock text.
        FORMSizingPanel.BTN_Undo_ItemClick(Nothing, Nothing)
    End Sub

    Private Sub tb_Tools_ShowSizingStatus_Click(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles tb_Tools_ShowSizingStatus.ItemClick
        FORMSizingPanel.BTN_ShowPanel_ItemClick(Nothing, Nothing)
    End Sub

    Private Sub tb_Tools_ShowSizingSummary_Click(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles tb_Tools_ShowSizingSummary.ItemClick
        FORMSizingPanel.SetPanel(SizingConfigPanelForm.sizingpanelButtonsEnum.sizingpanelSummary)
    End Sub

    Private Sub ts_UserGuides_ANSQuickStart_English_Click(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles ts_UserGuides_ANSQuickStart_English.ItemClick
        ' In EXE_Mode, On Error Resume Next lets a failure in building the path or launching the
        ' PDF pass without an error. Outside that mode, errors propagate. The guide opens only
        ' when DemoType is 0.
        If EXE_Mode Then On Error Resume Next
        If DemoType = 0 Then
            Dim PDFFile As String = AppNameVer & " ANS Quick Start.pdf"
            Dim PDFPath As String = BuildFilePath(PDFFile, 1, 0)
            Dim retval As Boolean = LaunchApp(PDFPath, 0, True, "")
        End If
    End Sub

    Private Sub ts_UserGuides_ANSQuickStart_Metric_Click(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles ts_UserGuides_ANSQuickStart_Metric.ItemClick
        ' Same as the English guide, with the Metric file name.
        If EXE_Mode Then On Error Resume Next
        If DemoType = 0 Then
            Dim PDFFile As String = AppNameVer & " ANS Quick Start Metric.pdf"
            Dim PDFPath As String = BuildFilePath(PDFFile, 1, 0)
            Dim retval As Boolean = LaunchApp(PDFPath, 0, True, "")
        End If
    End Sub
    Private Sub Tb_Help_ANSInfo_Click(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles tb_Help_ANSInfo.ItemClick
        If EXE_Mode Then On Error Resume Next
        ' Default URL, used when the distributor text is empty or does not begin with a web
        ' prefix.
        Dim ANSWebText As String = "https://www.vendor.example/products/network-sizing-module"
        Dim retval As Boolean
        Dim UseURLFlag As Boolean = False
        Dim DistText As String = Get_DistributorText()
        If DistText.Length > 0 Then
            UseURLFlag = True
            If (Strings.Left(DistText, 7) = "http://") Or (Strings.Left(DistText, 8) = "https://") Then ANSWebText = GetStringBeforeDelimiter(DistText, 0)
        End If

        retval = LaunchApp(ANSWebText, 1, False, "")
    End Sub

    Private Sub RepositoryItemSearchControl1_AddingMRUItem(sender As Object, e As DevExpress.XtraEditors.Controls.AddingMRUItemEventArgs) Handles RepositoryItemSearchControl1.AddingMRUItem
        ' Cancelling here means typed searches are never added to the box's most-recently-used
        ' list.
        e.Cancel = True
    End Sub

    Private Sub RepositoryItemSearchControl1_Enter(sender As Object, e As EventArgs) Handles RepositoryItemSearchControl1.Enter

        ' SearchUC is reinitialised with the current text only when it is not already shown on the
        ' form, so an open list keeps its state. ShowSearch then refilters it either way.
        If SearchUC.Visible And Me.Controls.Contains(SearchUC) Then
        Else
            SearchUC.Init(Search.EditValue)
        End If
        SearchEntered = True
        ShowSearch(Search.EditValue)

    End Sub

    Private Sub RepositoryItemSearchControl1_Lostfocus(sender As Object, e As EventArgs) Handles RepositoryItemSearchControl1.Leave
        ' The list stays open if the mouse is over it when the box loses focus, so a click on a
        ' row is not lost by hiding the list first.
        If SearchUC.Visible And SearchUC.MouseOver Then
        Else
            SearchUC.Visible = False
        End If
    End Sub

    Sub checkActiveSearchControl()

    End Sub

    Private Sub RepositoryItemSearchControl1_EditValueChanging(sender As Object, e As DevExpress.XtraEditors.Controls.ChangingEventArgs) Handles RepositoryItemSearchControl1.EditValueChanging
        ' Uses e.NewValue because Search.EditValue still holds the old text while the value is
        ' changing.
        ShowSearch(e.NewValue)
    End Sub

    Sub ShowSearch(ByVal txt As String)

        RepositoryItemSearchControl1.EndUpdate()

        ' Position comes from the screen bounds of the search item's first link. The list is
        ' placed 48 pixels right of its left edge and directly below it, then converted to form
        ' client coordinates.
        Dim loc As Point = Search.Links(0).ScreenBounds.Location
        Dim hgt As Integer = Search.Links(0).ScreenBounds.Height

        Dim frmloc As Point = New Point(loc.X + 48, loc.Y + hgt)
        SearchUC.Location = Me.PointToClient(frmloc)
        SearchUC.Width = 148
        ' SearchUC is added to the form's controls only once, so repeated calls just move and
        ' refilter it.
        If Me.Controls.Contains(SearchUC) Then
        Else
            Me.Controls.Add(SearchUC)
        End If

        ' A Nothing value becomes an empty string so Trim cannot fail.
        If txt Is Nothing Then txt = ""
        SearchUC.FilterList(txt.Trim)
        ' Height covers Rows - 1 grid rows plus 2 pixels, capped at 20 rows. For example, Rows = 6
        ' with RowHeightMax = 20 gives 5 * 20 + 2 = 102, and Rows = 30 gives 20 * 20 + 2 = 402.
        If SearchUC.GRD_Search.Rows < 21 Then
            SearchUC.Height = (SearchUC.GRD_Search.Rows - 1) * SearchUC.GRD_Search.RowHeightMax + 2
        Else
            SearchUC.Height = (20 * SearchUC.GRD_Search.RowHeightMax) + 2
        End If

        ' The list is shown only when it has at least one row past the first. Otherwise it is not
        ' shown here, but it is not hidden either.
        If SearchUC.GRD_Search.Rows > 1 Then
            SearchUC.Show()
            SearchUC.BringToFront()
        End If

    End Sub

    Private Sub RepositoryItemSearchControl1_MouseWheel(sender As Object, e As MouseEventArgs) Handles RepositoryItemSearchControl1.MouseWheel

    End Sub

    Private Sub RepositoryItemSearchControl1_Click(sender As Object, e As EventArgs) Handles RepositoryItemSearchControl1.Click
        ' A click in the box shows the list for the text already there, as entering the box does.
        RepositoryItemSearchControl1_Enter(sender, e)
    End Sub

    Private Sub RepositoryItemSearchControl1_KeyDown(sender As Object, e As KeyEventArgs) Handles RepositoryItemSearchControl1.KeyDown
        ' Up and Down reach MDI_Form_KeyDown through the form's key preview. Enter picks the
        ' selected row of the list and Escape closes the list.
        If SearchUC.Visible = False Then Exit Sub
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            SearchUC.SelectItem()
        ElseIf e.KeyCode = Keys.Escape Then
            SearchUC.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' A negative direction moves the selection down, stopping at the last row. Any other value
    ''' moves it up, stopping at row 1, so row 0 is never selected. For example, with Rows = 5 and
    ''' Row = 4, direction -1 leaves Row at 4. The tooltip is refreshed for the resulting row even
    ''' when it did not move.
    ''' </summary>
    Sub SearchGetNext(direction As Integer)

        If direction < 0 Then
            If SearchUC.GRD_Search.Row < SearchUC.GRD_Search.Rows - 1 Then
                SearchUC.GRD_Search.Row += 1
            End If
        Else
            If SearchUC.GRD_Search.Row > 1 Then
                SearchUC.GRD_Search.Row -= 1
            End If
        End If
        SearchUC.GetTooltip()

    End Sub

    Private Sub MDI_Form_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If SearchUC.Visible = True Then
            ' Up maps to direction 1 and Down to -1, matching SearchGetNext's convention.
            If e.KeyCode = Keys.Up Then
                SearchGetNext(1)
            ElseIf e.KeyCode = Keys.Down Then
                SearchGetNext(-1)
            End If
        End If

        ' Escape hides the workspace magnifier if it is visible, and always resets the workspace
        ' mode to none, even when no magnifier form exists.
        If e.KeyCode = Keys.Escape Then
            If FormMagnifier Is Nothing Then

            Else
                If FormMagnifier.MagnifierVisible Then
                    FORMWorkspace.MagnifierShowOrHide()
                End If
            End If
            FORMWorkspace.setWorkspaceMode(workspaceModeEnum.workspaceModeNone)

        End If

        ' The same Escape press also hides the visual report magnifier, so both magnifiers can
        ' close together.
        If e.KeyCode = Keys.Escape Then
            If FormMagnifierVR Is Nothing Then

            Else
                If FormMagnifierVR.MagnifierVisible Then
                    FORMVisual.MagnifierShowOrHide()
                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' Passing True leaves the graph guide active. Every graph's control form is hidden either way.
    ''' </summary>
    Friend Sub DeactivateHelperForms(excludeGraphGuide As Boolean)

        If excludeGraphGuide = False Then
            If Not FormGraphGuide Is Nothing Then
                FormGraphGuide.DeactivateGuide()
            End If
        End If

        For Each G As GraphForm In FORMGraph.GetGraphs
            G.ControlForm.Visible = False
        Next

    End Sub

    Private Sub tb_developer_theme_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles tb_developer_theme_DEAD.ItemClick
        ' Sets the application-wide default DevExpress skin.
        DevExpress.LookAndFeel.UserLookAndFeel.Default.SetSkinStyle("The Bezier")
        Dim st As String = ""
        For Each dx As SkinContainer In DevExpress.Skins.SkinManager.Default.Skins
            st &= dx.SkinName & vbCrLf
        Next
    End Sub

    Private Sub tb_developer_Skyfall_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles tb_developer_Skyfall.ItemClick

        ' Pipe indices run from 1 to MaxPipeIndex. All segments are removed from each pipe and its
        ' label updated, and grid snapping is turned off before SkyfallPhysics is constructed.
        For Idx As Integer = 1 To MaxPipeIndex
            PipeObj(Idx).GoPipe.RemoveSegmentsAll(FORMWorkspace.DiagramWS)
            PipeObj(Idx).UpdateLabel(True)
        Next
        FORMWorkspace.DiagramWS.AFTSnaptoGrid = False
        Dim sky As New SkyfallPhysics(True)

    End Sub

    Private Sub tb_NoteTest_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles tb_NoteTest.ItemClick

        Dim test As New OutputNotes
        test.Show()

    End Sub

    Friend Sub ScenarioCompareCurrentWithSibling(o As Object, e As DevExpress.XtraBars.ItemClickEventArgs)

        ' Option Strict is off, so this conversion fails at run time if the handler is attached to
        ' an item that is not an RENVEVIABarButtonItem. The item's UserData selects the sibling
        ' scenario.
        Dim bbiHolder As RENVEVIABarButtonItem = e.Item
        Dim Siblings As Dictionary(Of Integer, String) = ScenarioMgr.GetScenarioSiblingsDictionary(False)

        Dim compScenario As New AncestralData
        ' The sibling is selected by the item's UserData in sibling compare mode. The dialog is
        ' shown modally and disposed after it closes.
        compScenario.AncestralDataSelect.SetupSelectionFor(AncestralDataSelect_UC.ScenarioCompareMode.compareModeSibling, bbiHolder.UserData)

        compScenario.ShowDialog()
        compScenario.Dispose()

    End Sub

    Private Sub MNU_Developer_DiagnosticWindow_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles MNU_Developer_DiagnosticWindow.ItemClick
        ' The diagnostics dialog is modal with this form as owner and is disposed after it closes.
        Dim frm As New ModelDiagnostics()
        frm.ShowDialog(Me)
        frm.Dispose()

    End Sub
    Private Sub MNU_Tools_ModelDiagnostics_Click()
        ' Same as the developer menu item: modal diagnostics dialog, disposed after it closes.
        Dim frm As New ModelDiagnostics()
        frm.ShowDialog(Me)
        frm.Dispose()

    End Sub

    Friend Function CMDialogOpen_FileOK(Sender As Object, EventArgs As System.EventArgs) Handles CMDialogOpen.FileOk
        ' Sets the process's current directory to the folder of the chosen file, so relative paths
        ' used later resolve there.
        System.IO.Directory.SetCurrentDirectory(System.IO.Path.GetDirectoryName(FORMMDI.CMDialogOpen.FileName))
    End Function

    Friend Function CMDialogSave_FileOK(Sender As Object, EventArgs As System.EventArgs) Handles CMDialogSave.FileOk
        ' Same as the open dialog, for the save dialog's chosen file.
        System.IO.Directory.SetCurrentDirectory(System.IO.Path.GetDirectoryName(FORMMDI.CMDialogSave.FileName))
    End Function

    Private Sub ts_WorkspaceMagnifier_BeforePopup(sender As Object, e As CancelEventArgs) Handles ts_WorkspaceMagnifier.BeforePopup
        ' All six checks are cleared first so that at most one zoom and one size end up checked. A
        ' magnifier value outside the three listed cases leaves none checked in that group.
        tb_Workspace_Magnifier_ZoomSize100.Checked = False
        tb_Workspace_Magnifier_ZoomSize200.Checked = False
        tb_Workspace_Magnifier_ZoomSize50.Checked = False
        tb_Workspace_Magnifier_EyeSizeLarge.Checked = False
        tb_Workspace_Magnifier_EyeSizeMedium.Checked = False
        tb_Workspace_Magnifier_EyeSizeSmall.Checked = False
        ' Reads the visual report magnifier when that window is active, otherwise the workspace
        ' magnifier.
        If PrimaryWindowActive = PrimaryWindowEnum.VISUAL_REPORT_WINDOW Then
            Select Case FormMagnifierVR.MagnifierZoom
                Case WrkspaceMagnifier.MagnifierZoomEnum.Zoom100
                    tb_Workspace_Magnifier_ZoomSize100.Checked = True
                Case WrkspaceMagnifier.MagnifierZoomEnum.Zoom200
                    tb_Workspace_Magnifier_ZoomSize200.Checked = True
                Case WrkspaceMagnifier.MagnifierZoomEnum.Zoom50
                    tb_Workspace_Magnifier_ZoomSize50.Checked = True
            End Select
            Select Case FormMagnifierVR.MagnifierSize
                Case WrkspaceMagnifier.MagnifierSizeEnum.Large
                    tb_Workspace_Magnifier_EyeSizeLarge.Checked = True
                Case WrkspaceMagnifier.MagnifierSizeEnum.Medium
                    tb_Workspace_Magnifier_EyeSizeMedium.Checked = True
                Case WrkspaceMagnifier.MagnifierSizeEnum.Small
                    tb_Workspace_Magnifier_EyeSizeSmall.Checked = True
            End Select
        Else
            Select Case FormMagnifier.MagnifierZoom
                Case WrkspaceMagnifier.MagnifierZoomEnum.Zoom100
                    tb_Workspace_Magnifier_ZoomSize100.Checked = True
                Case WrkspaceMagnifier.MagnifierZoomEnum.Zoom200
                    tb_Workspace_Magnifier_ZoomSize200.Checked = True
                Case WrkspaceMagnifier.MagnifierZoomEnum.Zoom50
                    tb_Workspace_Magnifier_ZoomSize50.Checked = True
            End Select
            Select Case FormMagnifier.MagnifierSize
                Case WrkspaceMagnifier.MagnifierSizeEnum.Large
                    tb_Workspace_Magnifier_EyeSizeLarge.Checked = True
                Case WrkspaceMagnifier.MagnifierSizeEnum.Medium
                    tb_Workspace_Magnifier_EyeSizeMedium.Checked = True
                Case WrkspaceMagnifier.MagnifierSizeEnum.Small
                    tb_Workspace_Magnifier_EyeSizeSmall.Checked = True
            End Select


        End If

    End Sub

    Private Sub BarManager1_ShortcutItemClick(sender As Object, e As DevExpress.XtraBars.ShortcutItemClickEventArgs) Handles BarManager1.ShortcutItemClick
        ' The Help Contents shortcut is cancelled while the output form's general warnings list is
        ' its active control.
        If e.Item Is tb_Help_Contents Then
            If FORMOutput.ActiveControl Is FORMOutput.LST_GeneralWarnings Then
                e.Cancel = True
            End If
        End If
    End Sub
End Class
