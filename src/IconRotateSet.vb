' Builds a scrolling list of IconRotations rows, one per junction image whose key starts with the
' chosen prefix. Each row shows the eight rotated or flipped versions of the image, with the
' stored rotations checked and any stored text, position and font filled in. While the list is
' built, Panel1 stays hidden and the title shows progress. The toolbar buttons can then export the
' checked rotations as text, toggle a button state, or copy generated IconAutoRotations.Add lines
' for the current junctions to the clipboard.
Partial Friend Class IconRotateSet
    Friend Property LoadOld As Boolean
    Private Sub IconRotateSet_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CommonControls.SetFonts(Me)

        Try
            ' The key prefix is "z" by default and "x" when LoadOld is set, so only one group of
            ' images is listed per load.
            Dim z As String = "z"
            If LoadOld Then z = "x"
            Dim cc As Integer
            Cursor = Cursors.WaitCursor
            Dim oImages As SortedList = WORKMOD.JunctionImages.GetAllImages
            ' Panel1 stays hidden while rows are added and is shown again after the loop.
            Me.Panel1.Visible = False
            Show()


            For Each Key As String In oImages.Keys
                If Key.StartsWith(z) Then
                    cc = cc + 1
                    Dim rot As New IconRotations
                    rot.Label1.Text = Key
                    rot.IconKey = Key
                    rot.Show()
                    Dim i As Integer
                    ' Casting 0 to 7 to RotateFlipType covers every combination: 0 to 3 rotate by
                    ' 0, 90, 180 and 270 degrees, and 4 to 7 do the same with an X flip. Each
                    ' value fills the button T00 to T07 with the matching index.
                    For i = 0 To 7
                        ' A failure on one orientation only skips that orientation, and the next
                        ' one is still drawn.
                        Try
                            ' A new Bitmap is copied from the stored image for each orientation,
                            ' so RotateFlip and MakeTransparent never change the image held in
                            ' oImages.
                            Dim img1 As New Bitmap(CType(oImages(Key), Bitmap))
                            img1.RotateFlip(CType(i, System.Drawing.RotateFlipType))
                            img1.MakeTransparent(Color.FromArgb(255, 174, 201))
                            Select Case i
                                Case 0
                                    rot.ToolStrip1.Items(rot.T00.Name).Image = img1
                                Case 1
                                    rot.ToolStrip1.Items(rot.T01.Name).Image = img1
                                Case 2
                                    rot.ToolStrip1.Items(rot.T02.Name).Image = img1
                                Case 3
                                    rot.ToolStrip1.Items(rot.T03.Name).Image = img1
                                Case 4
                                    rot.ToolStrip1.Items(rot.T04.Name).Image = img1
                                Case 5
                                    rot.ToolStrip1.Items(rot.T05.Name).Image = img1
                                Case 6
                                    rot.ToolStrip1.Items(rot.T06.Name).Image = img1
                                Case 7
                                    rot.ToolStrip1.Items(rot.T07.Name).Image = img1
                            End Select

                            ' Buttons are checked by index for each rotation that GetRotations
                            ' returns for this key, so they show the saved choices.
                            For Each r As Integer In WORKMOD.JunctionImages.GetRotations(Key)
                                Select Case r
                                    Case 0
                                        CType(rot.ToolStrip1.Items(rot.T00.Name), ToolStripButton).Checked = True
                                    Case 1
                                        CType(rot.ToolStrip1.Items(rot.T01.Name), ToolStripButton).Checked = True
                                    Case 2
                                        CType(rot.ToolStrip1.Items(rot.T02.Name), ToolStripButton).Checked = True
                                    Case 3
                                        CType(rot.ToolStrip1.Items(rot.T03.Name), ToolStripButton).Checked = True
                                    Case 4
                                        CType(rot.ToolStrip1.Items(rot.T04.Name), ToolStripButton).Checked = True
                                    Case 5
                                        CType(rot.ToolStrip1.Items(rot.T05.Name), ToolStripButton).Checked = True
                                    Case 6
                                        CType(rot.ToolStrip1.Items(rot.T06.Name), ToolStripButton).Checked = True
                                    Case 7
                                        CType(rot.ToolStrip1.Items(rot.T07.Name), ToolStripButton).Checked = True

                                End Select
                            Next
                        Catch ex As Exception
                            'keep going
                        End Try
                    Next

                    Dim s As String
                    Dim f As Font
                    Dim p As PointF
                    s = WORKMOD.JunctionImages.GetText(Key, p, f)
                    ' p and f are only used when GetText returns non-empty text; with no text, the
                    ' text, position and font fields stay untouched.
                    If s = "" Then
                    Else
                        rot.tText.Text = s
                        rot.tx.Text = p.X
                        rot.ty.Text = p.Y
                        rot.bFont.Font = f
                    End If


                    rot.Dock = DockStyle.Top
                    Me.Panel1.Controls.Add(rot)
                    ' Top-docked controls at the back of the z-order are docked first, so sending
                    ' each new row to the back keeps the rows in key order from top to bottom.
                    rot.SendToBack()
                    ' The title counts eight images per row, so while the third matching key loads
                    ' it reads "key - 24".
                    Me.Text = Key & " - " & cc * 8
                    Me.Invalidate()
                    ' DoEvents lets the form repaint and stay responsive during a long load.
                    My.Application.DoEvents()
                End If
            Next
            Panel1.Visible = True
            Me.Text = "Icon Rotations (" & cc * 8 & ")"
            Cursor = Cursors.Default
        Catch ex As Exception
            Cursor = Cursors.Default
            ShowMessage(ex, Me, "")
        End Try
    End Sub

    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click
        Dim ss As String = ""

        ' Rows are read in Panel1.Controls order, and each row's GetChecked text goes on its own
        ' line.
        For Each c As Control In Me.Panel1.Controls
            If TypeOf c Is IconRotations Then
                ss = ss & CType(c, IconRotations).GetChecked() & vbCrLf
            End If
        Next
        Dim f As New Form
        Dim t As New TextBox
        t.Text = ss
        t.Multiline = True
        t.ScrollBars = ScrollBars.Vertical
        t.Dock = DockStyle.Fill
        f.Controls.Add(t)
        f.StartPosition = FormStartPosition.CenterScreen
        ' The text is shown in a modal dialog, and the form is disposed once it closes.
        f.ShowDialog()
        f.Dispose()
    End Sub

    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        ToolStripButton1.Checked = Not ToolStripButton1.Checked
        Me.Invalidate()
        ' Refresh forces the repaint now instead of waiting for the queued Invalidate.
        Me.Refresh()
    End Sub
    Private Sub ToolStripButton3_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButton3.Click
        Dim ss As String = ""
        ' Index 0 of JctObj is skipped. Each later junction yields one line, for example
        ' IconAutoRotations.Add("T:0:90", New IconAutoRotation(3, 2)) for type T with angle keys 0
        ' and 90.
        For i As Integer = 1 To GlobalMod.JctObj.Length - 1
            Dim s As String = "IconAutoRotations.Add(""" & GlobalMod.JctObj(i).JctType
            For Each k As Integer In GlobalMod.JctObj(i).GoJunction.AFTPipeAngles().Keys
                s = s & ":" & k
            Next
            s = s & """, New IconAutoRotation(" & GlobalMod.JctObj(i).IconIndex & ", " & GlobalMod.JctObj(i).IconRotation & "))" & vbCrLf
            ss = ss & s
        Next
        Clipboard.SetText(ss)
        ShowMessage(ss, MessageBoxButtons.OK, MessageBoxIcon.Information, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
    End Sub
End Class
