Option Compare Text

Partial Friend Class MDI_Form
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' View ▸ Show Object Status: State shows (True) or hides the defined/undefined status of the
    ''' pipes and junctions on the workspace; the menu item and the workspace toolbar button are
    ''' kept alike. ShowStatus refreshes the status of every object now.
    ''' </summary>
    Friend Sub ShowObjStatus(ByVal ShowStatus As Boolean, ByVal State As Boolean)
        Dim Index As Integer

        If EXE_Mode Then On Error Resume Next

        tb_View_ShowObjectStatus.Pressed = State
        tb_Workspace_status.Checked = State

        If ShowStatus Then
            Cursor.Current = Cursors.WaitCursor
            COMPDATA.SetModelDefinedStatus(0, True)
            For Index = 1 To MaxJctIndex
                JctObj(Index).UpdateJctLabel(True)
            Next Index
            For Index = 1 To MaxPipeIndex
                PipeObj(Index).UpdateLabel(True)
            Next Index
            ' With the status shown, pipes that touch a junction but are not connected to it are
            ' shown as such.
            If State Then AutoConnectAll(True)
            FORMWorkspace.DiagramWS.Invalidate()
            Cursor.Current = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' View ▸ Checklist: brings up the checklist page of the side panel, refreshed for the model.
    ''' </summary>
    Friend Sub ViewChecklist()
        FormChecklist.CheckListUC_OnForm.SetupUCBeforeLoad()
        FORMMDIControls.tbChecklist.PageVisible = True
        FORMMDIControls.tabTop.SelectedTabPage = FORMMDIControls.tbChecklist
    End Sub

End Class
