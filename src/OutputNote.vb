' Shows a single note as a small form tied to a grid row, and saves every change to it at once
' through OutputNotesMgr. A stored note is opened by its ID, or a default note is built from the
' grid's current row and added. Text, size, back color, font and alignment changes each call
' NoteUpdate on the shared Note object. The loading flag stops text set by code from being saved,
' and the Formatting flag keeps the form visible while a color or font dialog has focus.
Partial Public Class OutputNote
    Friend Property Editing As Boolean
    Friend Property Note As COutputNote
    ''' <summary>
    ''' While True, TextChanged skips the save, so text set by LoadNote is not written back.
    ''' </summary>
    Dim loading As Boolean
    ''' <summary>
    ''' Set only while a modal dialog is open, so that Deactivate does not hide the form.
    ''' </summary>
    Dim Formatting As Boolean

    ''' <summary>
    ''' If NoteSelect returns Nothing, a new note carrying only the given ID is kept, and the
    ''' controls keep their current look and text.
    ''' </summary>
    Friend Sub LoadNote(ByVal NoteId As Integer)
        ' This must be set before txtNote.Text is assigned, or TextChanged would call NoteUpdate
        ' with the loaded note.
        loading = True
        Note = OutputNotesMgr.NoteSelect(NoteId)
        If Note Is Nothing Then
            Note = New COutputNote
            Note.NoteUniqueID = NoteId
        Else
            txtNote.Text = Note.NoteText
            Me.BackColor = Note.NoteBackColor
            txtNote.BackColor = Note.NoteBackColor
            ' The text and button colors are recomputed from the back color, so the text stays
            ' readable on any saved color.
            txtNote.ForeColor = JunctionImages.IdealTextColor(Me.BackColor)
            btnHide.ForeColor = JunctionImages.IdealTextColor(Me.BackColor)
            txtNote.Font = Note.NoteFont
            txtNote.TextAlign = Note.NoteAlignment
        End If
        txtNote.SelectionStart = 0
        loading = False
    End Sub

    ''' <summary>
    ''' Builds the note from the grid's current row and returns whatever NoteAdd returns. This
    ''' method does not copy that value into Note.
    ''' </summary>
    Friend Function LoadNote(ByVal grd As RENVEVIAGrid) As Integer
        ' Create default note
        loading = True
        Dim objType As COMPDATA.objtypesEnum
        OutputNotesMgr.GetObjectTypeFromGridClick(grd, objType)
        Dim parmID As Integer
        OutputNotesMgr.GetParameterIDFromGridClick(grd, objType, parmID)
        Note = New COutputNote
        Note.NoteObjectType = objType
        Note.NoteGridTag = grd.Tag.ToString
        ' The row's first cell must be an integer once every "x" is removed. For example, "x12"
        ' gives 12, while other non-digit text makes CInt throw.
        Note.NoteTag = CInt(grd.Cell(0, grd.Row, 0).ToString.Replace("x", ""))
        Note.NoteParameterID = parmID
        Note.NoteParameterIDInstance = 0
        Note.NoteScenario = CStr(COMPDATA.ScenarioMgr.CurrentNumber)
        Note.NoteText = ""
        Note.NoteWidth = 200
        Note.NoteHeight = 200
        Note.NoteUniqueID = -1
        Note.NoteBackColor = System.Drawing.SystemColors.Info
        Note.NoteFont = FORMMDI.Font
        Note.NoteAlignment = HorizontalAlignment.Left

        Me.BackColor = System.Drawing.SystemColors.Info
        txtNote.BackColor = System.Drawing.SystemColors.Info
        txtNote.ForeColor = JunctionImages.IdealTextColor(Me.BackColor)
        btnHide.ForeColor = JunctionImages.IdealTextColor(Me.BackColor)
        txtNote.Font = FORMMDI.Font
        txtNote.TextAlign = HorizontalAlignment.Left
        txtNote.Text = ""
        txtNote.SelectionStart = 0
        ' The flag is cleared before NoteAdd, and the text was already set to empty, so no
        ' TextChanged save runs during creation.
        loading = False

        ' Add to database
        LoadNote = OutputNotesMgr.NoteAdd(Note)
    End Function

    ''' <summary>
    ''' Text is saved here only after a mouse press in the text box. Typed changes are also saved by
    ''' TextChanged.
    ''' </summary>
    Private Sub btnHide_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHide.Click
        If Editing Then
            Note.NoteText = Me.txtNote.Text
            OutputNotesMgr.NoteUpdate(Note)
        End If
        Editing = False
        Me.TopMost = False
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Losing focus hides the note without an explicit save, because TextChanged has already stored
    ''' each edit.
    ''' </summary>
    Private Sub OutputNote_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate
        If Formatting Then Return
        Editing = False
        Me.TopMost = False
        Me.Hide()
    End Sub

    Private Sub txtNote_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtNote.MouseDown
        Editing = True
    End Sub

    ''' <summary>
    ''' Saves on every change, including single keystrokes, unless the text is being loaded.
    ''' </summary>
    Private Sub rtbNote_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNote.TextChanged
        If Not loading Then
            Note.NoteText = txtNote.Text
            OutputNotesMgr.NoteUpdate(Note)
        End If
        CheckScroll()
    End Sub

    Private Sub txtNote_ClientSizeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNote.ClientSizeChanged
        CheckScroll()
    End Sub

    ' SHOW SCROLLBARS AUTOMATICALLY


    Dim cc As Boolean ' ClientSizeChanged has to be done most of the time, but that's ok
    Friend Sub CheckScroll()
        If cc Then Return
        cc = True
        With txtNote
            Dim tff As TextFormatFlags
            tff = TextFormatFlags.TextBoxControl Or TextFormatFlags.WordBreak
            ' The text is measured with word wrapping inside the current client area. For example,
            ' a 200x100 client with text measuring 180x140 gives needV True and needH False, so
            ' only the vertical bar is shown.
            Dim sz As Size = TextRenderer.MeasureText(.Text, .Font, txtNote.ClientSize, tff)
            Dim needV As Boolean = .ClientSize.Height < sz.Height
            Dim needH As Boolean = .ClientSize.Width < sz.Width
            ' The first true case wins, so Case Else is reached only when the text is too wide but
            ' not too tall.
            Select Case True
                Case needV And needH
                    .ScrollBars = ScrollBars.Both
                Case Not needV And Not needH
                    .ScrollBars = ScrollBars.None
                Case needV And Not needH
                    .ScrollBars = ScrollBars.Vertical
                Case Else
                    .ScrollBars = ScrollBars.Horizontal
            End Select
        End With
        cc = False
    End Sub

    ' RESIZE NOTES
    Private Sub pnlNote_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlNote.MouseHover

    End Sub

    ''' <summary>
    ''' The last mouse position, relative to the control under the mouse. It is the anchor for each
    ''' drag step.
    ''' </summary>
    Dim bz As System.Drawing.Point
    Private Sub pnlNote_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlNote.MouseMove, txtNote.MouseMove
        ' The resize zone is the bottom-right 20 pixels of whichever control raised the event, the
        ' panel or the text box.
        If e.X > CType(sender, Control).Width - 20 And e.Y > CType(sender, Control).Height - 20 Then
            pnlNote.Cursor = Cursors.SizeNWSE
            If e.Button = Windows.Forms.MouseButtons.Left Then
                ' The growth equals the mouse movement since the previous event. For example,
                ' width 200, bz.X 190 and e.X 195 give 205. bz is then moved, so the next event
                ' adds only new movement.
                Dim dx As Integer = Me.Width + (e.X - bz.X)
                Dim dy As Integer = Me.Height + (e.Y - bz.Y)
                bz = e.Location
                Me.Size = New Size(dx, dy)
                Me.pnlNote.Invalidate()
                Note.NoteWidth = dx
                Note.NoteHeight = dy
                ' Writes the new size to storage on every move event while dragging.
                GlobalMod.OutputNotesMgr.NoteUpdate(Note)
            Else
                bz = e.Location
            End If
        Else
            pnlNote.Cursor = Cursors.Default
        End If
    End Sub

    Private Sub pnlNote_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlNote.Paint
        ' The grip is drawn 16 pixels in from the clip rectangle's right and bottom edges.
        ' MouseMove invalidates the whole panel, so after a drag the clip rectangle covers the
        ' full panel.
        e.Graphics.DrawImage(My.Resources.AFT16_SizingGrip, New System.Drawing.Point(e.ClipRectangle.Width - 16, e.ClipRectangle.Height - 16))
    End Sub

    ' FORMAT NOTES

    Private Sub mBackColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mBackColor.Click
        Dim cd As New ColorDialog
        cd.Color = Me.BackColor
        ' The dialog takes focus and raises Deactivate, so the flag must be set before ShowDialog.
        Formatting = True
        If cd.ShowDialog = Windows.Forms.DialogResult.OK Then
            Me.BackColor = cd.Color
            Note.NoteBackColor = Me.BackColor
            txtNote.BackColor = Note.NoteBackColor
            txtNote.ForeColor = JunctionImages.IdealTextColor(Me.BackColor)
            btnHide.ForeColor = JunctionImages.IdealTextColor(Me.BackColor)
            GlobalMod.OutputNotesMgr.NoteUpdate(Note)
        End If
        Formatting = False
    End Sub

    Private Sub mFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mFont.Click
        Dim cd As New FontDialog
        cd.Font = txtNote.Font
        ' This works as in the back color handler: without the flag, opening the dialog would hide
        ' the note.
        Formatting = True
        If cd.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtNote.Font = cd.Font
            Note.NoteFont = txtNote.Font
            GlobalMod.OutputNotesMgr.NoteUpdate(Note)
        End If
        Formatting = False
    End Sub

    Private Sub mUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mUndo.Click
        txtNote.Undo()
    End Sub

    Private Sub mCut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mCut.Click
        txtNote.Cut()
    End Sub

    Private Sub mCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mCopy.Click
        txtNote.Copy()
    End Sub

    Private Sub mPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mPaste.Click
        txtNote.Paste()
    End Sub

    Private Sub mDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mDelete.Click
        ' Removes the selection without placing it on the clipboard. The resulting TextChanged
        ' saves the note.
        txtNote.SelectedText = ""
    End Sub

    Private Sub mSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mSelectAll.Click
        txtNote.SelectAll()
    End Sub

    Private Sub mAlignLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mAlignLeft.Click
        txtNote.TextAlign = HorizontalAlignment.Left
        Note.NoteAlignment = txtNote.TextAlign
        OutputNotesMgr.NoteUpdate(Note)
    End Sub

    Private Sub mAlignRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mAlignRight.Click
        txtNote.TextAlign = HorizontalAlignment.Right
        Note.NoteAlignment = txtNote.TextAlign
        OutputNotesMgr.NoteUpdate(Note)
    End Sub

    Private Sub mAlignCenter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mAlignCenter.Click
        txtNote.TextAlign = HorizontalAlignment.Center
        Note.NoteAlignment = txtNote.TextAlign
        OutputNotesMgr.NoteUpdate(Note)
    End Sub

    ''' <summary>
    ''' Resets the look and size to the same values a new note gets. Unlike elsewhere, the text
    ''' color here is fixed to black rather than derived from the back color.
    ''' </summary>
    Private Sub mDefaults_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mDefaults.Click
        Me.BackColor = System.Drawing.SystemColors.Info
        txtNote.BackColor = System.Drawing.SystemColors.Info
        txtNote.ForeColor = System.Drawing.Color.Black
        btnHide.ForeColor = System.Drawing.Color.Black
        txtNote.TextAlign = HorizontalAlignment.Left
        txtNote.Font = FORMMDI.Font
        Me.Size = New Size(200, 200)
        Note.NoteBackColor = Me.BackColor
        Note.NoteAlignment = System.Windows.Forms.HorizontalAlignment.Left
        Note.NoteFont = FORMMDI.Font
        Note.NoteWidth = 200
        Note.NoteHeight = 200
        GlobalMod.OutputNotesMgr.NoteUpdate(Note)
    End Sub

    Private Sub OutputNote_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CommonControls.SetFonts(Me)
    End Sub
End Class
