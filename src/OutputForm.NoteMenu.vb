' Drives the note context menu on the output form's grids. SetNoteMenu decides which note options
' show for the active cell and stores the grid in each option's Tag. The four click handlers read
' that grid back from Tag to add, edit, copy or delete the note whose id sits in the cell's data.
' A NoteId below 1 means the cell has no note: Add writes the new id into the cell and Delete
' resets it to 0. SetNoteMenu must run before a click, since each handler does nothing unless Tag
' holds a grid.
Imports C1.Win.C1FlexGrid.Classic

Partial Class OutputForm
    Inherits System.Windows.Forms.Form

    Public Sub SetNoteMenu(ByVal grd As RENVEVIAGrid, ByVal MouseLocation As Point)
        'Function to set the visible or invisible status of the note
        'context menu options depending on the active cell
        'of the active grid. Checks for content and character.
        Dim bl_CrStaNumeric As Boolean = IsNumeric(grd.Cell(CellPropertySettings.flexcpText, grd.Row, 0).ToString.Replace("x", ""))
        Dim Cell As RENVEVIAGrid.RENVEVIACellDataStruct
        ' Column 0 of the current row must be numeric once every "x" is removed, so "12x" passes
        ' as "12" while text fails. Such rows, and the two transient pipe grids, hide all four
        ' options and return before any Tag is set.
        If grd.Name = GRD_TransientPipeMaxMin.Name Or
            grd.Name = GRD_TransientPipeOutput.Name Or
            bl_CrStaNumeric = False Then
            mNoteAdd.Visible = False
            mNoteEdit.Visible = False
            mNoteCopy.Visible = False
            mNoteDelete.Visible = False
            Exit Sub
        End If
        Cell = grd.Cell(CellPropertySettings.flexcpData, grd.Row, grd.Col)
        mNoteAdd.Tag = grd
        mNoteEdit.Tag = grd
        mNoteCopy.Tag = grd
        mNoteDelete.Tag = grd
        mNoteSep.Visible = True
        ' A NoteId of 0 or less, including the 0 written by Delete, shows only Add; a positive id
        ' shows Edit, Copy and Delete instead.
        If Cell.NoteId < 1 Then
            mNoteAdd.Visible = True
            mNoteEdit.Visible = False
            mNoteCopy.Visible = False
            mNoteDelete.Visible = False
        Else
            mNoteAdd.Visible = False
            mNoteEdit.Visible = True
            mNoteCopy.Visible = True
            mNoteDelete.Visible = True
        End If

    End Sub

    'Context menu for Notes
    Private Sub mAddNote_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mNoteAdd.Click
        If TypeOf sender.tag Is RENVEVIAGrid Then
            Dim grd As RENVEVIAGrid = sender.tag
            Dim Cell As RENVEVIAGrid.RENVEVIACellDataStruct = grd.Cell(CellPropertySettings.flexcpData, grd.Row, grd.Col)
            ' Add passes the grid to LoadNote, while Edit and Copy pass the existing id; the new
            ' note's id is then read from NoteForm.Note.
            NoteForm.LoadNote(grd)
            NoteForm.ActiveControl = NoteForm.txtNote
            Cell.NoteId = NoteForm.Note.NoteUniqueID
            ' Cell is assigned back to the grid so the cell's data carries the new NoteId.
            grd.Cell(CellPropertySettings.flexcpData, grd.Row, grd.Col) = Cell
            grd.Invalidate()
            ' These hold the cell's left and top despite their names. The form is placed at left
            ' plus width, just right of the cell, in screen coordinates: left 100, width 60 and
            ' top 40 give grid point (160, 40).
            Dim CellRight As Single = grd.Cell(CellPropertySettings.flexcpLeft, grd.Row, grd.Col)
            Dim CellHeight As Single = grd.Cell(CellPropertySettings.flexcpTop, grd.Row, grd.Col)
            Dim CellWidth As Single = grd.Cell(CellPropertySettings.flexcpWidth, grd.Row, grd.Col)
            NoteForm.Editing = True
            NoteForm.TopMost = True
            NoteForm.Size = New Size(200, 200)
            NoteForm.Show()
            NoteForm.Location = grd.PointToScreen(New Point(CellRight + CellWidth, CellHeight))
        End If
    End Sub

    Private Sub mNoteCopy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mNoteCopy.Click
        If TypeOf sender.tag Is RENVEVIAGrid Then
            Dim grd As RENVEVIAGrid = sender.tag
            Dim Cell As RENVEVIAGrid.RENVEVIACellDataStruct = grd.Cell(CellPropertySettings.flexcpData, grd.Row, grd.Col)
            NoteForm.LoadNote(Cell.NoteId)
            ' The text comes from OutputNotesMgr, looked up by the cell's NoteId.
            Clipboard.SetText(OutputNotesMgr.NoteSelect(Cell.NoteId).NoteText)
        End If
    End Sub

    Private Sub mNoteEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mNoteEdit.Click
        If TypeOf sender.tag Is RENVEVIAGrid Then
            Dim grd As RENVEVIAGrid = sender.tag
            Dim Cell As RENVEVIAGrid.RENVEVIACellDataStruct = grd.Cell(CellPropertySettings.flexcpData, grd.Row, grd.Col)
            NoteForm.LoadNote(Cell.NoteId)
            grd.Invalidate()
            Dim CellRight As Single = grd.Cell(CellPropertySettings.flexcpLeft, grd.Row, grd.Col)
            Dim CellHeight As Single = grd.Cell(CellPropertySettings.flexcpTop, grd.Row, grd.Col)
            Dim CellWidth As Single = grd.Cell(CellPropertySettings.flexcpWidth, grd.Row, grd.Col)
            NoteForm.Editing = True
            NoteForm.TopMost = True
            ' A saved size is used only when both dimensions are positive; otherwise the 200 by
            ' 200 default for a new note applies.
            If NoteForm.Note.NoteWidth > 0 And NoteForm.Note.NoteHeight > 0 Then
                NoteForm.Size = New Size(NoteForm.Note.NoteWidth, NoteForm.Note.NoteHeight)
            Else
                NoteForm.Size = New Size(200, 200)
            End If

            NoteForm.Show()
            NoteForm.Location = grd.PointToScreen(New Point(CellRight + CellWidth, CellHeight))
        End If
    End Sub

    Private Sub mNoteDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mNoteDelete.Click
        'Remove the cell.Note = nothing so that we can add a note to this same cell again
        If TypeOf sender.tag Is RENVEVIAGrid Then
            Dim grd As RENVEVIAGrid = sender.tag
            Dim Cell As RENVEVIAGrid.RENVEVIACellDataStruct = grd.Cell(CellPropertySettings.flexcpData, grd.Row, grd.Col)

            ' The note is removed from the manager first, then the cell's id is cleared so
            ' SetNoteMenu offers Add again.
            OutputNotesMgr.NoteDelete(Cell.NoteId)

            Cell.NoteId = 0
            grd.Cell(CellPropertySettings.flexcpData, grd.Row, grd.Col) = Cell
            ' Invalidate makes the grid repaint with the cleared cell data.
            grd.Invalidate()
        End If
    End Sub

End Class
