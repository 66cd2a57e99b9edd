Option Compare Text

Imports System.Text
Imports C1.Win.C1FlexGrid.Classic

Partial Module OUTPUT

    ''' <summary>
    ''' Edit ▸ Copy in the output window: the selected cells of the output table that has the focus
    ''' (tab-separated, one line per row, hidden rows left out), or the selected lines of an output
    ''' list, go to the clipboard, as InputEditCopy does for the model data window.
    ''' </summary>
    Public Sub OutputEditCopy()
        If EXE_Mode Then On Error Resume Next
        Dim Row As Integer
        Dim Col As Integer
        Dim LastRow As Integer
        Dim LastCol As Integer
        Dim r2 As Integer
        Dim c2 As Integer
        Dim Text As New StringBuilder
        Dim ActiveCtrl As Control
        Dim OutputList As ListBox
        Dim TargetGrid As C1FlexGridClassic

        ' The focused control sits inside the tab pages, so the innermost active control is used.
        ActiveCtrl = FORMOutput.ActiveControl
        Do While TypeOf ActiveCtrl Is ContainerControl AndAlso CType(ActiveCtrl, ContainerControl).ActiveControl IsNot Nothing
            ActiveCtrl = CType(ActiveCtrl, ContainerControl).ActiveControl
        Loop

        If TypeOf ActiveCtrl Is C1FlexGridClassic Then
            TargetGrid = CType(ActiveCtrl, C1FlexGridClassic)
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            With TargetGrid
                r2 = .Row
                LastRow = .RowSel
                If r2 > LastRow Then
                    Row = r2 : r2 = LastRow : LastRow = Row
                End If
                ' A selection from the first data row to the last takes in header row 0.
                If r2 = 1 And LastRow = .Rows - 1 Then r2 = 0
                c2 = .Col
                LastCol = .ColSel
                If c2 > LastCol Then
                    Col = c2 : c2 = LastCol : LastCol = Col
                End If
                ' Likewise a selection from column 1 to the last takes in the row-title column 0.
                If c2 = 1 And LastCol = .Cols - 1 Then c2 = 0
                For Row = r2 To LastRow
                    If Not .RowHidden(Row) Then
                        For Col = c2 To LastCol
                            If Row = 0 Then
                                Text.Append(RemoveNotesCRLF(.TextMatrix(Row, Col), " ", True))
                            Else
                                Text.Append(.TextMatrix(Row, Col))
                            End If
                            If Col < LastCol Then
                                Text.Append(vbTab)
                            Else
                                Text.Append(vbCrLf)
                            End If
                        Next Col
                    End If
                Next Row
            End With
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        ElseIf TypeOf ActiveCtrl Is ListBox Then
            OutputList = CType(ActiveCtrl, ListBox)
            With OutputList
                For Row = 0 To .Items.Count - 1
                    If .SelectedIndices.Contains(Row) Then
                        Text.Append(.Items(Row).ToString & vbCrLf)
                    End If
                Next Row
            End With
        End If

        My.Computer.Clipboard.Clear()
        If Text.Length > 0 Then
            My.Computer.Clipboard.SetText(Text.ToString)
        End If
        FORMWorkspace.UndoFlag = editEnum.EditCopy
    End Sub

    ''' <summary>
    ''' Lays out the output window after its tables are built or changed: the general, pipe and
    ''' junction areas are shown when they hold pages, their splitters follow, and the areas share
    ''' the window.
    ''' </summary>
    Friend Sub ArrangeFormOutput()
        If EXE_Mode Then On Error Resume Next

        With FORMOutput
            .P1.Visible = .TAB_GeneralOutput.TabPages.Count > 0
            .TAB_GeneralOutput.Visible = .P1.Visible
            .P2.Visible = .TAB_PipeOutput.TabPages.Count > 0
            .TAB_PipeOutput.Visible = .P2.Visible
            .P3.Visible = .TAB_JunctionOutput.TabPages.Count > 0
            .TAB_JunctionOutput.Visible = .P3.Visible
            .s1.Visible = .P1.Visible
            .s2.Visible = .P2.Visible
            .pnlTabs.Visible = True
            AFTPanelXpand.ExpandAllPanels(.pnlTabs, False)
            .RefreshForm()
        End With
    End Sub

End Module
