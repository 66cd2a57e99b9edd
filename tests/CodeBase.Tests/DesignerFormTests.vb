Imports System.Reflection

' Windows built by their designer code, opened from where the program opens them: the main
' menu items are clicked as the menu bar clicks them, the check valve window as the workspace
' double-click opens it. Each must show as its own type with its key controls created and visible; a
' modal window is read and closed from a timer, as the user closes it.
Public Class DesignerFormTests

    <Fact>
    Public Sub MenuWindowsShowTheirControls()
        TestProgram.SetUpProgram()
        Dim faults As New List(Of String)

        ' Window > Graph Results brings up the graph window that the start made.
        Click(FORMMDI.tb_Window_GraphResults)
        Check(FORMGraph, "GraphForm", {"pnlMultiGraph"}, faults)

        Dim solution As SolutionControlForm = CheckModal(FORMMDI.tb_Analysis_SolutionControl, "SolutionControlForm", {"SSTab", "BTN_Cancel"}, faults)
        ' The enthalpy tolerance lists enthalpy units.
        Assert.Contains("Btu/lbm", solution.CMB_Enthalpy_AbsToleranceUnits.Items.Cast(Of Object)().Select(Function(i) i.ToString()))
        CheckModal(FORMMDI.tb_Database_MaterialEdit, "MaterialEditForm", {"TVW_Materials", "TAB_Specs", "BTN_OK"}, faults)
        CheckModal(FORMMDI.tb_Database_DatabaseManager, "DatabaseManagerForm", {"TAB_Databases", "BTN_Close"}, faults)
        CheckModal(FORMMDI.tb_Database_CreatedCostDB, "CostDatabaseForm", {"TAB_Specs", "BTN_Close"}, faults)
        CheckModal(FORMMDI.tb_tools_ExcelExportManager, "ExcelExportManagerForm", {"FRM_SpreadSheetControl", "FRM_BottomButtons"}, faults)

        ' The check valve window of a check valve placed on the workspace.
        FORMWorkspace.JunctionDragEnd(JunctionTypeEnum.CHECK_VALVE, 100, 100, WorkspaceForm.CtrlKeyDownEnum.None, False, "", "")
        FORMWorkspace.WorkspaceJctIndex = MaxJctIndex
        FORMWorkspace.WorkspacePipeIndex = 0
        CheckModal(Sub() OpenSpecWindow(0.0!, 0.0!, specwinUsageEnum.specwinUsageDataReview), "CheckValveForm", {"TXT_JctNumber", "TAB_Specs", "BTN_Cancel"}, faults)
        ModelSavedFlag = ModelSaveFlagEnum.modelIsSaved
        FORMMDI.MNU_FileNew()

        Assert.True(faults.Count = 0, String.Join(vbLf, faults))
    End Sub

    ' A click on a main menu item, as the menu bar's item hands it on (ItemClick, Command_Click).
    Private Shared Sub Click(ByVal Item As DevExpress.XtraBars.BarItem)
        Dim onClick As MethodInfo = GetType(DevExpress.XtraBars.BarItem).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance)
        Try
            onClick.Invoke(Item, New Object() {Item.Links(0)})
        Catch ex As TargetInvocationException
            Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(ex.InnerException).Throw()
        End Try
        Application.DoEvents()
    End Sub

    Private Shared Function CheckModal(ByVal Item As DevExpress.XtraBars.BarItem, ByVal FormName As String, ByVal Keys As String(), ByVal faults As List(Of String)) As Form
        Return CheckModal(Sub() Click(Item), FormName, Keys, faults)
    End Function

    ' Runs Open, which shows a modal window; the window is checked and closed from a timer.
    Private Shared Function CheckModal(ByVal Open As Action, ByVal FormName As String, ByVal Keys As String(), ByVal faults As List(Of String)) As Form
        Dim shown As Form = Nothing
        Dim seen As Boolean = False
        Dim timer As New Timer()
        timer.Interval = 500
        AddHandler timer.Tick, Sub()
                                   Dim f As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(o) o.Modal)
                                   If f Is Nothing Then Return
                                   ' A window is read and closed on the tick after it is seen, when its load is over.
                                   If shown IsNot f Then
                                       shown = f
                                       Return
                                   End If
                                   If Not seen Then
                                       seen = True
                                       Check(f, FormName, Keys, faults)
                                   End If
                                   f.DialogResult = DialogResult.Cancel
                               End Sub
        timer.Start()
        Try
            Open()
        Catch ex As Exception
            faults.Add(FormName & ": " & ex.ToString())
        End Try
        timer.Stop()
        timer.Dispose()
        If Not seen Then faults.Add(FormName & ": not shown")
        Return shown
    End Function

    ' The window is of its type and shows, with each key control created and visible (a tab control
    ' with its page headers).
    Private Shared Sub Check(ByVal f As Control, ByVal FormName As String, ByVal Keys As String(), ByVal faults As List(Of String))
        If f.GetType().Name <> FormName OrElse Not f.Visible Then
            faults.Add(FormName & ": shown is " & f.GetType().Name & " visible=" & f.Visible)
            Return
        End If
        Dim n As Integer = CountVisible(f)
        If n < 5 Then faults.Add(FormName & ": " & n & " visible controls")
        For Each key In Keys
            Dim found As Control() = f.Controls.Find(key, True)
            If found.Length = 0 OrElse Not found(0).Visible Then
                faults.Add(FormName & ": " & key & " missing or hidden")
            ElseIf TypeOf found(0) Is TabControl AndAlso CType(found(0), TabControl).GetTabRect(0).Height <= 0 Then
                faults.Add(FormName & ": " & key & " shows no page headers")
            End If
        Next
    End Sub

    Private Shared Function CountVisible(ByVal c As Control) As Integer
        Dim n As Integer = 0
        For Each child As Control In c.Controls
            If child.Visible Then n += 1 + CountVisible(child)
        Next
        Return n
    End Function

End Class
