' Loads a text file into a list box, one item per line, and prints that list over as many pages as
' it needs. LBL_DBFileName holds the path that LoadFile reads. ShowPredefinedFile and Browse set
' the path and then load, and Show reloads it. Printing uses the list contents, not the file.
' PrintLineIndex carries the position between PrintPage calls so that each page continues where
' the previous page stopped.
Option Strict Off
Option Explicit On

Imports System.Drawing.Printing

''' <summary>
''' Shows the text of a database file line by line and prints it. The caller names the file
''' (LBL_DBFileName, LBL_DBName, or ShowPredefinedFile); from the Database menu the user browses
''' for one.
''' </summary>
Partial Friend Class ShowDBForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Index of the next list item to print. It is reset before each Print and advanced by
    ''' PrintPage.
    ''' </summary>
    Private PrintLineIndex As Integer

    ''' <summary>
    ''' Names the database file to show and fills the list from it.
    ''' </summary>
    Friend Sub ShowPredefinedFile(ByVal Owner As Form, ByVal FileName As String, ByVal DBName As String)
        LBL_DBFileName.Text = FileName
        LBL_DBName.Text = DBName
        BTN_Show.Enabled = True
        BTN_Print.Enabled = True
        BTN_Browse.Visible = False
        LoadFile()
    End Sub

    Private Sub ShowDBForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetFonts(Me)
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub LoadFile()
        Dim FileName As String = LBL_DBFileName.Text

        LST_Contents.Items.Clear()
        ' An empty or missing name leaves the list cleared. Print then finds no items and stops.
        If EmptyString(FileName) OrElse Not System.IO.File.Exists(FileName) Then
            ShowMessage("The database file " & FileName & " was not found.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor
        ' BeginUpdate and EndUpdate stop the list repainting after every added line.
        LST_Contents.BeginUpdate()
        For Each Line As String In System.IO.File.ReadAllLines(FileName)
            LST_Contents.Items.Add(Line)
        Next
        LST_Contents.EndUpdate()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub BTN_Browse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Browse.Click
        DLG_Open.Title = "Select Database File"
        DLG_Open.Filter = "Database files (*.dat;*.txt)|*.dat;*.txt|All files (*.*)|*.*"
        If DLG_Open.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        LBL_DBFileName.Text = DLG_Open.FileName
        LBL_DBName.Text = System.IO.Path.GetFileNameWithoutExtension(DLG_Open.FileName)
        BTN_Show.Enabled = True
        BTN_Print.Enabled = True
        LoadFile()
    End Sub

    Private Sub BTN_Show_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Show.Click
        LoadFile()
    End Sub

    Private Sub BTN_Print_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Print.Click
        ' An empty list is loaded once more before printing. If it is still empty, for example
        ' because the file is missing, nothing is printed.
        If LST_Contents.Items.Count = 0 Then LoadFile()
        If LST_Contents.Items.Count = 0 Then Exit Sub

        Using Doc As New PrintDocument
            Doc.DocumentName = LBL_DBName.Text
            AddHandler Doc.PrintPage, AddressOf PrintPage
            Using Dlg As New PrintDialog
                Dlg.Document = Doc
                ' Cancelling returns before PrintLineIndex is reset, and both Using blocks dispose
                ' their objects.
                If Dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            End Using
            ' Without this reset, a second print would start after the last line printed earlier.
            PrintLineIndex = 0
            Doc.Print()
        End Using
    End Sub

    Private Sub PrintPage(ByVal sender As Object, ByVal e As PrintPageEventArgs)
        Dim y As Single = e.MarginBounds.Top
        Dim LineHeight As Single = LST_Contents.Font.GetHeight(e.Graphics)

        ' A line prints only if it fits fully above the bottom margin. For example, top 100,
        ' bottom 1000 and line height 20 give 45 lines per page, the last at y 980.
        While PrintLineIndex < LST_Contents.Items.Count AndAlso y + LineHeight <= e.MarginBounds.Bottom
            e.Graphics.DrawString(CStr(LST_Contents.Items(PrintLineIndex)), LST_Contents.Font, Brushes.Black, e.MarginBounds.Left, y)
            y += LineHeight
            PrintLineIndex += 1
        End While
        ' True makes the document raise PrintPage again for the remaining lines.
        e.HasMorePages = (PrintLineIndex < LST_Contents.Items.Count)
    End Sub

End Class
