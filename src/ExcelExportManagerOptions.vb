' Edits the export manager's settings through a dialog. On load, the form copies ExcelExportMgr's
' open-when-adding flag, existing-item choice and guide flag into its controls. OK writes the
' controls back through Accept, while Cancel calls Revert, which restores the values captured in
' PreviousUserOptions when the form was constructed. Both buttons then close the form, and its
' closing handler disposes the controls.
Option Explicit On

Partial Friend Class ExcelExportManagerOptions
    ''' <summary>
    ''' Built during form construction, so it snapshots the manager's settings before Load runs or
    ''' any change is accepted.
    ''' </summary>
    Private PreviousUserOptions As New PreviousOptions

    Private Sub ExcelOptions_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetFormStyles(Me, StyleSheets.FormStyles.Setup)
        SetFonts(Me)
        CHK_OpenWhenAdding.Checked = ExcelExportMgr.OpenWhenAdding
        ' A value outside the three listed members leaves every radio button unchecked.
        Select Case ExcelExportMgr.ForExistingItems
            Case CExcelExportManager.ExcelExportExistingItemEnum.AddNewItem
                OPT_ExistingAdd.Checked = True
            Case CExcelExportManager.ExcelExportExistingItemEnum.SelectExisting
                OPT_ExistingSelect.Checked = True
            Case CExcelExportManager.ExcelExportExistingItemEnum.Ask
                OPT_ExistingAsk.Checked = True
        End Select
        CHK_ExportGuide.Checked = ExcelExportMgr.ExportGuide
    End Sub

    Private Sub BTN_OK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BTN_OK.Click
        Accept()
        Me.Close()
    End Sub

    Private Sub BTN_Cancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BTN_Cancel.Click
        Revert()
        Me.Close()
    End Sub

    Friend Sub Accept()
        ExcelExportMgr.OpenWhenAdding = CHK_OpenWhenAdding.Checked

        ' The first checked option wins, and if none is checked, ForExistingItems keeps its
        ' current value.
        Select Case True
            Case OPT_ExistingAdd.Checked
                ExcelExportMgr.ForExistingItems = CExcelExportManager.ExcelExportExistingItemEnum.AddNewItem
            Case OPT_ExistingSelect.Checked
                ExcelExportMgr.ForExistingItems = CExcelExportManager.ExcelExportExistingItemEnum.SelectExisting
            Case OPT_ExistingAsk.Checked
                ExcelExportMgr.ForExistingItems = CExcelExportManager.ExcelExportExistingItemEnum.Ask
        End Select

        ExcelExportMgr.ExportGuide = CHK_ExportGuide.Checked
    End Sub

    Friend Sub Revert()
        ExcelExportMgr.OpenWhenAdding = PreviousUserOptions.OpenWhenAdding
        ExcelExportMgr.ForExistingItems = PreviousUserOptions.ForExistingItems
        ExcelExportMgr.ExportGuide = PreviousUserOptions.ExportGuide
    End Sub

    Private Sub FrmClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Any exception from DisposeControls is discarded so that closing goes on.
        Try
            DisposeControls(Me)
        Catch ex As Exception
        End Try
    End Sub
End Class
