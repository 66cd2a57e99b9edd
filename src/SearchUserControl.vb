' Builds a searchable, sorted list of every pipe and junction whose index is not 0, filters it by
' typed text, and on a click takes the user to the chosen item in whichever main window is active.
' Init creates the backing table once and calls RefreshData to reload it from PipeObj and JctObj.
' FilterList must then run to bind a filtered DataView to GRD_Search, whose columns sit one
' position to the right of the table's (Icon at grid column 1, TypeIndex at 7). Hovering or
' wheeling moves the current row and shows an HTML tooltip for it, with prevttext suppressing
' repeats. SelectItem hides the control and writes the chosen number and name back to
' FORMMDI.Search.
Imports System.Text.RegularExpressions
Imports Northwoods.Go
Partial Friend Class SearchUserControl
    Inherits System.Windows.Forms.UserControl
#Region "Global declarations"
#End Region
    ''' <summary>
    ''' Created together with SearchTable on the first Init call; until then RefreshData and
    ''' FilterList have no table to work on.
    ''' </summary>
    Private SearchDataset As DataSet
    Private SearchTable As DataTable
    Private tooltip As New AFTTooltipHTML2
    ''' <summary>
    ''' Rebuilt on every FilterList call; the grid binds to this view, not to SearchTable directly.
    ''' </summary>
    Private SearchView As DataView
    ''' <summary>
    ''' Last tooltip text shown. GetTooltip redraws only when the new text differs, and Nothing
    ''' forces the next tooltip to show.
    ''' </summary>
    Private prevttext As String

    Public Sub New()
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' Empties SearchTable and refills it with one row per non-null pipe and junction whose index
    ''' is not 0. Needs Init to have created SearchTable first.
    ''' </summary>
    Public Sub RefreshData()
        SearchTable.Rows.Clear()
        Try
            For Each Pipe As CPipe In PipeObj
                If Pipe IsNot Nothing Then
                    If Not Pipe.PipeIndex = 0 Then
                        Dim dr As DataRow = SearchTable.NewRow()
                        'Iicon, index, number, name, numberName
                        dr(0) = 0 'convert to integer for sorting
                        dr(1) = Pipe.PipeIndex
                        dr(2) = "P" & Pipe.Number.ToString
                        dr(3) = Pipe.Name
                        ' Pipe 12 named Main gives "P12      Main": the number is padded to eight
                        ' characters so the names line up.
                        dr(4) = "P" & Pipe.Number.ToString.PadRight(8) & " " & Pipe.Name
                        ' Notes are stored in upper case, and FilterList upper-cases the search
                        ' term for this column to match.
                        dr(5) = Pipe.Notes.ToString.ToUpper
                        ' Sort key: "0 " marks pipes and "1 " junctions, and zero padding makes
                        ' string order numeric up to eight digits. Pipe 12 gives "0 00000012" and
                        ' sorts before pipe 100. GetTooltip splits this value at the space.
                        dr(6) = "0 " & Format(Pipe.Number, "00000000")
                        SearchTable.Rows.Add(dr)
                    End If
                End If
            Next Pipe
            For Each Jct As CJctCommon In JctObj
                If Jct IsNot Nothing Then
                    If Not Jct.JctIndex = 0 Then
                        Dim dr As DataRow = SearchTable.NewRow()
                        'Iicon, index, number, name, numberName
                        dr(0) = Jct.JctType 'convert to integer for sorting
                        dr(1) = Jct.JctIndex
                        dr(2) = "J" & Jct.Number.ToString
                        dr(3) = Jct.Name
                        dr(4) = "J" & Jct.Number.ToString.PadRight(8) & " " & Jct.Name
                        dr(5) = Jct.Notes.ToString.ToUpper
                        dr(6) = "1 " & Format(Jct.Number, "00000000")
                        SearchTable.Rows.Add(dr)
                    End If
                End If
            Next Jct
        Catch ex As Exception
            ' On any error the table keeps the rows added so far and no message is shown.
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' True only for a non-empty string made up solely of ASCII letters and digits; spaces,
    ''' punctuation and "" give False.
    ''' </summary>
    Private Function IsAlphaNum(ByVal strInputText As String) As Boolean
        Dim isOk As Boolean = False
        '  match letters and numbers only, no spces
        If Regex.IsMatch(strInputText, "^[a-zA-Z0-9]+$") Then
            isOk = True
        Else
            isOk = False
        End If

        Return isOk
    End Function
    ''' <summary>
    ''' Builds the seven string columns on the first call only, so later calls just reload the rows.
    ''' The grid is unbound first, and FilterList must run afterwards to bind a view again.
    ''' </summary>
    Friend Sub Init(ByRef SavedText As String)
        Dim TEXT As String

        If SearchDataset Is Nothing Then
            SearchDataset = New DataSet()
            SearchTable = New DataTable("Search")

            Dim IconColumn As New DataColumn("Icon", GetType(String))
            Dim IndexColumn As New DataColumn("Index", GetType(String))
            Dim NumberColumn As New DataColumn("Number", GetType(String))
            Dim NameColumn As New DataColumn("Name", GetType(String))
            Dim NumberNameColumn As New DataColumn("NumberName", GetType(String))
            Dim NotesColumn As New DataColumn("Text", GetType(String))
            Dim TypeIndex As New DataColumn("TypeIndex", GetType(String))

            SearchTable.Columns.Add(IconColumn)
            SearchTable.Columns.Add(IndexColumn)
            SearchTable.Columns.Add(NumberColumn)
            SearchTable.Columns.Add(NameColumn)
            SearchTable.Columns.Add(NumberNameColumn)
            SearchTable.Columns.Add(NotesColumn)
            SearchTable.Columns.Add(TypeIndex)
            SearchDataset.Tables.Add(SearchTable)


        End If

        TEXT = SavedText

        GRD_Search.DataSource = Nothing

        Me.Cursor = Cursors.WaitCursor
        RefreshData()  'reload data in SearchTable
        Me.Cursor = Cursors.Default

    End Sub
    ''' <summary>
    ''' Escapes a term for a DataView LIKE filter. Wildcard and bracket characters are wrapped in
    ''' brackets so they match literally, and a single quote is doubled so it cannot end the quoted
    ''' literal. "50%" becomes "50[%]" and "O'Neil" becomes "O''Neil".
    ''' </summary>
    Private Shared Function EscapeLikeValue(ByVal value As String) As String
        Dim sb As New System.Text.StringBuilder()
        For Each ch As Char In value
            Select Case ch
                Case "["c, "]"c, "%"c, "*"c
                    sb.Append("[").Append(ch).Append("]")
                Case "'"c
                    sb.Append("''")
                Case Else
                    sb.Append(ch)
            End Select
        Next
        Return sb.ToString()
    End Function
    ''' <summary>
    ''' Binds GRD_Search to the rows whose NumberName or Text contains txt, sorted by TypeIndex,
    ''' then sets the browse-mode grid options. Nothing or "" gives the pattern '%%', which keeps
    ''' every row.
    ''' </summary>
    Friend Sub FilterList(ByVal txt As String)
        Dim srchText As String
        Try
            srchText = txt
            If srchText Is Nothing Then srchText = "" 'so we list everything
            Dim safeText As String = EscapeLikeValue(srchText)
            ' Only the Text side gets the upper-cased term, since notes were stored upper-cased.
            ' The TypeIndex sort lists all pipes first, each group in number order.
            SearchView = New DataView(SearchTable, "NumberName like '%" & safeText & "%'  or Text like '%" & safeText.ToUpper & "%'", " Typeindex ", DataViewRowState.CurrentRows)

            Me.GRD_Search.DataSource = SearchView

            'Globally,  when in browse mode, all of the following MUST BE SET
            Me.GRD_Search.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDNone
            Me.GRD_Search.SelectionMode = C1.Win.C1FlexGrid.Classic.SelModeSettings.flexSelectionListBox

            Me.GRD_Search.ExtendLastCol = True
            Me.GRD_Search.DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
            Try
                ' Grid columns 0, 1 (Icon) and 2 (Index) are hidden. Columns 3 and 4 (Number,
                ' Name) are shown. Columns 5 to 7 (NumberName, Text, TypeIndex) are hidden, and so
                ' is row 0. Errors here, for example from too few columns, are ignored.
                Me.GRD_Search.ColumnCollection(0).Visible = False
                Me.GRD_Search.ColumnCollection(1).Visible = False
                Me.GRD_Search.ColumnCollection(2).Visible = False
                Me.GRD_Search.ColumnCollection(3).Width = 40
                Me.GRD_Search.ColumnCollection(4).Width = 40
                Me.GRD_Search.ColumnCollection(5).Visible = False
                Me.GRD_Search.ColumnCollection(6).Visible = False
                Me.GRD_Search.ColumnCollection(7).Visible = False
                Me.GRD_Search.RowHidden(0) = True

            Catch ex As Exception

            End Try

        Catch ex As Exception
            ShowMessage(ex, Me, "")
        End Try
        Me.Width = 140


    End Sub
    Friend Sub GRD_Search_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_Search.MouseClick

        SelectItem()

    End Sub
    ''' <summary>
    ''' Acts on the grid's current row. It jumps to that pipe or junction in the active primary
    ''' window, then hides the control and puts the row's number and name, such as "P12 Main", into
    ''' FORMMDI.Search. A row below 1 (the hidden row 0, or no row) does nothing and leaves the
    ''' control open. The graph results and visual report windows get only the hide and the text
    ''' update.
    ''' </summary>
    Friend Sub SelectItem()

        tooltip.Hide(Me)
        ' Cleared so the next hover shows its tooltip even when the text is unchanged.
        prevttext = Nothing
        Dim row As Integer = GRD_Search.Row
        If row < 1 Then
            Exit Sub
        End If
        Dim DataX As String
        Dim ItemType As Integer
        Dim Index As Integer
        ' Cell text is converted implicitly to Integer. Column 1 is Icon (0 for pipes), and column
        ' 2 holds the stored PipeIndex or JctIndex, used to index PipeObj or JctObj.
        ItemType = GRD_Search.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, GRD_Search.Row, 1)
        Index = GRD_Search.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, GRD_Search.Row, 2)
        DataX = GRD_Search.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, GRD_Search.Row, 3) &
            " " & GRD_Search.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, GRD_Search.Row, 4)

        Select Case FORMMDI.PrimaryWindowActive
            Case PrimaryWindowEnum.GRAPH_RESULTS_WINDOW
                'ok for now 
            Case PrimaryWindowEnum.MODEL_DATA_WINDOW
                If ItemType = 0 Then
                    FindGridObject(PrimaryWindowEnum.MODEL_DATA_WINDOW, objtypesEnum.objtypePipe, PipeObj(Index).Number)
                Else
                    FindGridObject(PrimaryWindowEnum.MODEL_DATA_WINDOW, objtypesEnum.objtypeJct, JctObj(Index).Number)
                End If
            Case PrimaryWindowEnum.OUTPUT_WINDOW
                If ItemType = 0 Then
                    FindGridObject(PrimaryWindowEnum.OUTPUT_WINDOW, objtypesEnum.objtypePipe, PipeObj(Index).Number)
                Else
                    FindGridObject(PrimaryWindowEnum.OUTPUT_WINDOW, objtypesEnum.objtypeJct, JctObj(Index).Number)
                End If
            Case PrimaryWindowEnum.VISUAL_REPORT_WINDOW
                ' ok for now
            Case PrimaryWindowEnum.WORKSPACE_WINDOW
                If ItemType = 0 Then
                    FindWorkspaceObject(PipeObj(Index))
                Else
                    FindWorkspaceObject(JctObj(Index))
                End If
        End Select

        Me.Hide()
        FORMMDI.Search.EditValue = DataX
    End Sub
    ''' <summary>
    ''' Only the output and model data windows are searched. Every tab page of the pipe or junction
    ''' tab control is passed to FindInGrid with the object's number, so every page that holds a
    ''' match is scrolled to it.
    ''' </summary>
    Private Sub FindGridObject(ByVal window As PrimaryWindowEnum, ByVal obj As objtypesEnum, ByVal Tag As Integer)
        Select Case window
            Case PrimaryWindowEnum.OUTPUT_WINDOW
                Select Case obj
                    Case objtypesEnum.objtypePipe
                        Dim tp As RENVEVIATabPage
                        For Each tp In FORMOutput.TAB_PipeOutput.TabPages
                            FindInGrid(tp, Tag)
                        Next
                    Case objtypesEnum.objtypeJct
                        Dim tp As RENVEVIATabPage
                        For Each tp In FORMOutput.TAB_JunctionOutput.TabPages
                            FindInGrid(tp, Tag)
                        Next
                End Select
            Case PrimaryWindowEnum.MODEL_DATA_WINDOW
                Select Case obj
                    Case objtypesEnum.objtypePipe
                        Dim tp As RENVEVIATabPage
                        For Each tp In FORMInput.TAB_MDPipes.TabPages
                            FindInGrid(tp, Tag)
                        Next
                    Case objtypesEnum.objtypeJct
                        Dim tp As RENVEVIATabPage
                        For Each tp In FORMInput.TAB_MDJunctions.TabPages
                            FindInGrid(tp, Tag)
                        Next
                End Select
        End Select


    End Sub
    ''' <summary>
    ''' Looks in column 0 of every grid on the tab for the number, then for the number with an "X"
    ''' prefix, then for the number followed by " - " (the rows of the ancestors display). Each grid
    ''' that matches is scrolled to that row and the whole row is selected.
    ''' </summary>
    Sub FindInGrid(ByVal tab As RENVEVIATabPage, ByVal findInt As Integer)
        For Each ctrl As Control In tab.Controls
            If TypeOf ctrl Is C1.Win.C1FlexGrid.Classic.C1FlexGridClassic Then
                Dim grid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic = ctrl
                ' FindRow's last two arguments are case sensitivity and full-cell match. For
                ' number 12, the first two tries need the whole cell to equal "12" or "X12", while
                ' the last accepts a partial match on "12 - ".
                Dim row As Integer = grid.FindRow(findInt.ToString, 0, 0, False, True)
                If row = -1 Then row = grid.FindRow("X" & findInt.ToString, 0, 0, False, True)
                If row = -1 Then row = grid.FindRow(findInt.ToString & " - ", 0, 0, False, False)
                If row > -1 Then
                    grid.TopRow = row
                    grid.Select(row, 0, row, grid.Cols - 1, True)
                End If

            End If
        Next
    End Sub
    ''' <summary>
    ''' Replaces the workspace diagram selection with the junction's diagram object and then centres
    ''' on it.
    ''' </summary>
    Private Sub FindWorkspaceObject(ByVal obj As CJctCommon)
        FORMWorkspace.DiagramWS.Selection.Clear()
        FORMWorkspace.DiagramWS.Selection.Add(obj.GoJunction)
        FindWorkspaceObject()

    End Sub
    ''' <summary>
    ''' Same as the junction overload, using the pipe's GoPipe.
    ''' </summary>
    Private Sub FindWorkspaceObject(ByVal obj As CPipe)
        FORMWorkspace.DiagramWS.Selection.Clear()
        FORMWorkspace.DiagramWS.Selection.Add(obj.GoPipe)
        FindWorkspaceObject()
    End Sub
    ''' <summary>
    ''' Centres the diagram on the selected object's Location when exactly one object is selected.
    ''' Otherwise it falls back to the Center mode with point (0, 0).
    ''' </summary>
    Private Sub FindWorkspaceObject()
        If FORMWorkspace.DiagramWS.Selection.Count = 1 Then
            Dim enu As GoCollectionEnumerator = FORMWorkspace.DiagramWS.Selection.GetEnumerator
            enu.MoveNext()
            FORMWorkspace.DiagramWS.AFTSetCenter(AFTDiagram.AFTSetCenterEnum.Point, enu.Current.Location)
        Else
            FORMWorkspace.DiagramWS.AFTSetCenter(AFTDiagram.AFTSetCenterEnum.Center, New Point(0, 0))
        End If

    End Sub


    ''' <summary>
    ''' True between the grid's MouseEnter and MouseLeave events.
    ''' </summary>
    Friend Property MouseOver As Boolean = False
    ''' <summary>
    ''' Set on MouseEnter and cleared by the mouse wheel. While it is False, mouse moves do not
    ''' change the current row, so a wheel step is not undone by a small pointer movement until the
    ''' pointer enters the grid again.
    ''' </summary>
    Private MouseEnter As Boolean

    Private Sub GRD_Search_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles GRD_Search.MouseEnter
        MouseEnter = True
        MouseOver = True
    End Sub

    Private Sub GRD_Search_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles GRD_Search.MouseLeave
        MouseOver = False
    End Sub

    ''' <summary>
    ''' Makes the row under the pointer current and shows its tooltip. Moves with the middle button
    ''' held are ignored, and hit-test or tooltip errors are swallowed.
    ''' </summary>
    Private Sub GRD_Search_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_Search.MouseMove
        If MouseEnter Then

            If e.Button = Windows.Forms.MouseButtons.Middle Then
                Exit Sub
            End If

            Try

                Dim ht As C1.Win.C1FlexGrid.HitTestInfo = GRD_Search.HitTest(e.Location)
                GRD_Search.Row = ht.Row


                GetTooltip()
            Catch ex As Exception

            End Try
        End If
    End Sub


    ''' <summary>
    ''' Shows an HTML tooltip with all data for the current row's pipe or junction, placed just
    ''' right of the grid at the row's top. The TypeIndex cell is split at the space: "1 00000042"
    ''' gives type "1" (junction) and tag "00000042" for JctIndexFromTag. Text containing "OUTPUT"
    ''' gets a width of 600 instead of 300.
    ''' </summary>
    Sub GetTooltip()

        tooltip.BackColor = Color.AliceBlue
        If GRD_Search.Row > 0 AndAlso (GRD_Search.Rows > 0 And GRD_Search.Cols > 6) Then
            Dim info() As String = GRD_Search.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, GRD_Search.Row, 7).Split(" ")
            Dim ttext As String

            If info(0) = "0" Then
                ttext = globalToolTipText(PipeObj(PipeIndexFromTag(info(1))), PopUpConstants.popupAllData, True)
            Else
                ttext = globalToolTipText(JctObj(JctIndexFromTag(info(1))), PopUpConstants.popupAllData, True)
            End If

            Dim dWidth As Integer = 300
            If ttext.Contains("OUTPUT") Then dWidth = 600

            ' Showing the tooltip only when the text changes stops it being redrawn on every mouse
            ' move within one row.
            If Not prevttext = ttext Then
                tooltip.ShowToolTipHTML(ttext, Me, New Point(Me.GRD_Search.Width, GRD_Search.GetCellRect(GRD_Search.Row, 0).Y), dWidth)
                prevttext = ttext
            End If

        End If
    End Sub
    ''' <summary>
    ''' Sets SuppressKeyPress for Enter, which also marks the key handled, so no KeyPress follows
    ''' it; other keys pass through unchanged.
    ''' </summary>
    Private Sub C1Combo1_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
        End If

    End Sub
    ''' <summary>
    ''' Each wheel event moves the current row by one. A negative delta moves down, stopping at the
    ''' last row, and a positive delta moves up but not above row 1, since row 0 is hidden.
    ''' MouseEnter is cleared so the next mouse move does not snap back to the row under the
    ''' pointer.
    ''' </summary>
    Private Sub GRD_Search_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_Search.MouseWheel
        MouseEnter = False
        If e.Delta < 0 Then
            If GRD_Search.Row < GRD_Search.Rows - 1 Then
                GRD_Search.Row += 1
            End If
        Else
            If GRD_Search.Row > 1 Then
                GRD_Search.Row -= 1
            End If
        End If
        GetTooltip()
    End Sub

    ''' <summary>
    ''' Cells inside the grid selection keep the default drawing. The current cell is painted in the
    ''' selection colours. Other cells get a light blue background for pipes (Icon "0") or light
    ''' yellow otherwise, and only their content is drawn on top.
    ''' </summary>
    Private Sub GRD_Search_OwnerDrawCell(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.OwnerDrawCellEventArgs) Handles GRD_Search.OwnerDrawCell
        If GRD_Search.Selection.ContainsRow(e.Row) Then Exit Sub
        If GRD_Search.Row = e.Row And GRD_Search.Col = e.Col Then
            Using selBack As New SolidBrush(GRD_Search.BackColorSel), selFore As New SolidBrush(GRD_Search.ForeColorSel)
                e.Graphics.FillRectangle(selBack, e.Bounds)
                e.Graphics.DrawString(e.Text, Me.GRD_Search.Font, selFore, e.Bounds.Location)
            End Using
        Else
            If GRD_Search.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, e.Row, 1).ToString = "0" Then
                e.Graphics.FillRectangle(Brushes.LightBlue, e.Bounds)
            Else
                e.Graphics.FillRectangle(Brushes.LightYellow, e.Bounds)

            End If
            e.DrawCell(C1.Win.C1FlexGrid.DrawCellFlags.Content)
        End If
    End Sub

    ''' <summary>
    ''' Hiding or showing the control removes any open tooltip and clears prevttext so the next
    ''' hover shows its tooltip again.
    ''' </summary>
    Private Sub SearchUserControl_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        tooltip.Hide(Me)
        prevttext = Nothing
    End Sub
End Class
