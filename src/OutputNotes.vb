' Shows the notes held by OutputNotesMgr in a FlexGrid and provides test handlers that add,
' update, delete, display and save notes through that manager. On load, the grid is bound to the
' manager's table, then captioned and sized. The edit handlers act on the note whose id is in
' currentId.
Imports C1.Win.C1FlexGrid

Partial Public Class OutputNotes

    ''' <summary>
    ''' Starts at 1 and grows after each add, so the first test note gets parameter id 8, instance
    ''' 1, tag 6 and text "This is a test 1".
    ''' </summary>
    Dim inc As Integer = 1
    ''' <summary>
    ''' A value of -1 means no note is chosen, and the delete and show handlers skip it.
    ''' </summary>
    Dim currentId As Integer = -1

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Load the grid
        LoadNotesGrid()

        'Fonts
        SetFonts(Me)

    End Sub

    Friend Sub LoadNotesGrid()

        ' The captions below assume the bound table supplies columns 1 to 13 in this order.
        GRD_Notes.DataSource = OutputNotesMgr.OutputNotesTable
        GRD_Notes.ColumnCollection(1).Caption = "ID"
        GRD_Notes.ColumnCollection(2).Caption = "Scenario"
        GRD_Notes.ColumnCollection(3).Caption = "Type"
        GRD_Notes.ColumnCollection(4).Caption = "Grid"
        GRD_Notes.ColumnCollection(5).Caption = "Number"
        GRD_Notes.ColumnCollection(6).Caption = "Parameter "
        GRD_Notes.ColumnCollection(7).Caption = ""
        GRD_Notes.ColumnCollection(8).Caption = "Text"
        GRD_Notes.ColumnCollection(9).Caption = "BackColor"
        GRD_Notes.ColumnCollection(10).Caption = "Width"
        GRD_Notes.ColumnCollection(11).Caption = "Height"
        GRD_Notes.ColumnCollection(12).Caption = "Font"
        GRD_Notes.ColumnCollection(13).Caption = "Align"

        ' Rows auto-size to their content but never grow past a height of 21.
        GRD_Notes.RowHeightMax = 21
        GRD_Notes.AutoSizeMode = C1.Win.C1FlexGrid.Classic.AutoSizeSettings.flexAutoSizeRowHeight

        SizeGridGeneric(GRD_Notes, 10, -1, False, False)

        ' These widths are set after SizeGridGeneric, so they override its sizing for the Text and
        ' Font columns.
        GRD_Notes.ColumnCollection(8).Width = 100
        GRD_Notes.ColumnCollection(12).Width = 50

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim O As New COutputNote()

        O.NoteBackColor = Color.Red
        O.NoteParameterID = 7 + inc
        O.NoteParameterIDInstance = 0 + inc
        O.NoteTag = 5 + inc
        O.NoteText = "This is a test " & inc
        O.NoteUniqueID = -1

        OutputNotesMgr.NoteAdd(O)

        inc = inc + 1

    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If currentId > -1 Then
            OutputNotesMgr.NoteDelete(currentId)
        End If

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' If NoteSelect returns Nothing, no update is made.
        Dim O As COutputNote = OutputNotesMgr.NoteSelect(currentId)

        If Not O Is Nothing Then

            O.NoteBackColor = Color.Orange
            O.NoteText = "This is an updated note " & inc

            OutputNotesMgr.NoteUpdate(O)

        End If

    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If currentId > -1 Then
            Dim x As Object = Nothing
            ShowMessage(OutputNotesMgr.NoteSelect(currentId).ToString, MessageBoxButtons.OK, MessageBoxIcon.Information, x, -1, MessageBoxDefaultButton.Button1, Nothing)
        End If

    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim i As Integer

        ' FreeFile supplies an unused file number, which SaveAllOutputNoteData writes to before
        ' FileClose releases it.
        i = FreeFile()
        FileOpen(i, "C:\Users\jdoe\Desktop\table.txt", OpenMode.Output)

        OutputNotesMgr.SaveAllOutputNoteData(i)

        FileClose(i)

    End Sub

    Private Sub GRD_Notes_MouseWheel(sender As Object, e As MouseEventArgs) Handles GRD_Notes.MouseWheel

        With GRD_Notes

            ' A positive Delta scrolls up five rows, but only when TopRow is at least 1. A
            ' negative Delta scrolls down five rows, but only while the last row is not yet
            ' visible.
            If e.Delta > 0 And .TopRow >= 1 Then
                .TopRow = .TopRow - 5
            ElseIf e.Delta < 0 And .BottomRow < .Rows - 1 Then
                .TopRow = .TopRow + 5
            End If

        End With

    End Sub

End Class
