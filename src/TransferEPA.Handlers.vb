Option Strict Off
Option Explicit On

' The EPANET transfer window's browse and Export buttons for the export file, its Cancel, Help and
' troubleshooting buttons, as the import browse button and the other transfer windows have them.
Partial Friend Class TransferEPA

    Private Sub BTN_BrowseExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_BrowseExport.Click
        'Browse for the EPANET file to write
        Dim DiagResult As DialogResult = COMMON.DisplaySaveFileDialog("Select an EPANET Input File to Export To", _
                                                                 "EPANET input files (*.inp)|*.inp", ".inp", "*.inp", Me, Nothing, True)
        If DiagResult = Windows.Forms.DialogResult.OK Then 'user clicked OK
            ' The path is read from FORMMDI.CMDialogSave, the dialog DisplaySaveFileDialog shows.
            TXT_Path.Text = FORMMDI.CMDialogSave.FileName  'record file name
            BTN_Export.Enabled = True
        End If
    End Sub

    Private Sub BTN_Export_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Export.Click
        'Open the file selected to EXPORT to, as the import opens the file it reads.
        Dim FileID As Integer
        FileID = FreeFile()
        Try
            FileOpen(FileID, TXT_Path.Text, OpenMode.Output)
        Catch ex As Exception
            COMMON.ShowMessage(ex, Me, "Export Error  - The chosen file cannot be written.")
            Exit Sub
        End Try

        BTN_BrowseExport.Enabled = False
        BTN_Export.Enabled = False
        Me.Cursor = Cursors.WaitCursor

        ' EPANetFile writes the model's junctions and pipes to the open file and reports the result.
        Dim EPA As New EPANetFile()
        EPA.Export(FileID)

        FileClose(FileID)

        Me.Cursor = Cursors.Default
        ' The dialog handles a single export and then closes.
        Me.Close()
    End Sub

    Private Sub btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Cancel.Click
        Me.Close()
    End Sub

    Private Sub btn_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Help.Click
        ' The EPANET topic, as the pipe layout transfer window opens it for EPANET files.
        Get_Help(10736)
    End Sub

    Private Sub btn_TroubleShooting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_TroubleShooting.Click
        ' Opens the EPANET troubleshooting page in the default browser, as the pipe layout transfer
        ' window does for EPANET files.
        System.Diagnostics.Process.Start("https://www.vendor.example/learning-center/EPA")
    End Sub

End Class
