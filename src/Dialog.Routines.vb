Option Compare Text

Imports System.Drawing.Imaging

Partial Module Dialog

    ''' <summary>
    ''' File ▸ Save Graph As: writes the image of the graph window (all stacked graphs) to a
    ''' picture file of the type the user picks.
    ''' </summary>
    Friend Sub SaveGraphDialog()
        Dim Format As ImageFormat
        Dim GraphImage As Image

        If DisplaySaveFileDialog("Save Graph As", "Bitmap (*.bmp)|*.bmp|JPEG (*.jpg)|*.jpg|PNG (*.png)|*.png|GIF (*.gif)|*.gif", "bmp", "*.bmp", FORMMDI) <> DialogResult.OK Then Exit Sub

        Select Case FORMMDI.CMDialogSave.FilterIndex
            Case 2
                Format = ImageFormat.Jpeg
            Case 3
                Format = ImageFormat.Png
            Case 4
                Format = ImageFormat.Gif
            Case Else
                Format = ImageFormat.Bmp
        End Select

        Cursor.Current = Cursors.WaitCursor
        Try
            GraphImage = FORMGraph.GraphGetImage(Format)
            GraphImage.Save(FORMMDI.CMDialogSave.FileName, Format)
        Catch ex As Exception
            ShowMessage("The graph could not be saved:" & vbCrLf & ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Error, FORMMDI, -1, MessageBoxDefaultButton.Button1, Nothing)
        End Try
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' File ▸ Save Graph Data: writes the points of the graphs as text, the columns separated by
    ''' Separator (a tab for a text file, a comma for a CSV file).
    ''' </summary>
    Friend Sub SaveGraphDataDialog(ByVal Separator As String)
        Dim Filter As String
        Dim DefaultExt As String

        If Separator = "," Then
            Filter = "CSV (*.csv)|*.csv|All (*.*)|*.*"
            DefaultExt = "csv"
        Else
            Filter = "Text (*.txt)|*.txt|Data (*.dat)|*.dat|All (*.*)|*.*"
            DefaultExt = "txt"
        End If

        If DisplaySaveFileDialog("Save Graph Data", Filter, DefaultExt, "*." & DefaultExt, FORMMDI) <> DialogResult.OK Then Exit Sub

        Cursor.Current = Cursors.WaitCursor
        Try
            My.Computer.FileSystem.WriteAllText(FORMMDI.CMDialogSave.FileName, CStr(CopyGraphDataToStr(Nothing, Nothing, Separator)), False)
        Catch ex As Exception
            ShowMessage("The graph data could not be saved:" & vbCrLf & ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Error, FORMMDI, -1, MessageBoxDefaultButton.Button1, Nothing)
        End Try
        Cursor.Current = Cursors.Default

    End Sub

End Module
