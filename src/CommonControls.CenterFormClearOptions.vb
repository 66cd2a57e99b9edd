' Shared Windows Forms helpers for grids, forms, tree views, list boxes and radio buttons.
' GridSelect sets checkbox cells from a fixed setting or from the Selected flags in PipeObj and
' JctObj, using each row's RowData as the index. ShowDataChangesOnGrid marks cells whose text
' differs from the cell above, in the style MDPref.DataChangeType picks. Several routines place
' forms relative to an owner form, FORMMDI, the primary screen or a diagram object. SaveTreeToFile
' flattens a TreeView into a temporary AFTListBox through FillBranch-style recursion and writes
' one line per entry to the file named in FORMMDI.CMDialogSave.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports C = System.Drawing.Color
Imports C1.Win.C1FlexGrid.Classic
Imports System.Text

Partial Module CommonControls
    ''' <summary>
    ''' Checkbox cells get a new state, and every row visited is expanded along the way, so the
    ''' grid's whole outline ends up open. Settings -1, 0 and 1 scan every row and column, including
    ''' row 0 and column 0; settings 2 and 3 start at 1.
    ''' </summary>
    Friend Sub GridSelect(ByVal Setting As Integer, ByRef Grid1 As C1FlexGridClassic, Optional ByRef ItemDataIsObjIndex As Boolean = True)
        '-1 = set all to checked, 0 = set all to unchecked
        '1 = toggle
        '2 = use pipe selection status, 3 = use junction selection status
        Dim I, J, ObjNum As Integer
        With Grid1
            ' The grid stays hidden while cells change and is refreshed and shown again at the
            ' end. Any other Setting value changes no cell but still runs that hide, refresh and
            ' show cycle.
            .Visible = False
            Select Case Setting
                Case -1
                    For I = 0 To .Cols - 1
                        For J = 0 To .Rows - 1
                            If .IsCollapsed(J) Then .IsCollapsed(J) = False
                            ' Cells with no checkbox are skipped, so plain text cells are never
                            ' given a check state.
                            If .Cell(CellPropertySettings.flexcpChecked, J, I) <> CellCheckedSettings.flexNoCheckbox Then
                                If .IsSubtotal(J) Then
                                    .Cell(CellPropertySettings.flexcpChecked, J, I) = CellCheckedSettings.flexChecked
                                Else
                                    .Cell(CellPropertySettings.flexcpChecked, J, I) = CellCheckedSettings.flexChecked
                                End If
                            End If
                        Next J
                    Next I
                Case 0
                    For I = 0 To .Cols - 1
                        For J = 0 To .Rows - 1
                            If .IsCollapsed(J) Then .IsCollapsed(J) = False
                            If .Cell(CellPropertySettings.flexcpChecked, J, I) <> CellCheckedSettings.flexNoCheckbox Then
                                If .IsSubtotal(J) Then
                                    .Cell(CellPropertySettings.flexcpChecked, J, I) = CellCheckedSettings.flexUnchecked
                                Else
                                    .Cell(CellPropertySettings.flexcpChecked, J, I) = CellCheckedSettings.flexUnchecked
                                End If
                            End If
                        Next J
                    Next I
                Case 1
                    For I = 0 To .Cols - 1
                        For J = 0 To .Rows - 1
                            If .IsCollapsed(J) Then .IsCollapsed(J) = False
                            ' Two-state boxes flip. Tri-state boxes cycle between unchecked and
                            ' grayed, and flexTSChecked keeps its state: a flexTSUnchecked cell
                            ' becomes flexTSGrayed, and a second call returns it to
                            ' flexTSUnchecked.
                            If .Cell(CellPropertySettings.flexcpChecked, J, I) = CellCheckedSettings.flexUnchecked Then
                                .Cell(CellPropertySettings.flexcpChecked, J, I) = CellCheckedSettings.flexChecked
                            ElseIf .Cell(CellPropertySettings.flexcpChecked, J, I) = CellCheckedSettings.flexChecked Then
                                .Cell(CellPropertySettings.flexcpChecked, J, I) = CellCheckedSettings.flexUnchecked
                            ElseIf .Cell(CellPropertySettings.flexcpChecked, J, I) = CellCheckedSettings.flexTSChecked Then
                                .Cell(CellPropertySettings.flexcpChecked, J, I) = CellCheckedSettings.flexTSChecked
                            ElseIf .Cell(CellPropertySettings.flexcpChecked, J, I) = CellCheckedSettings.flexTSUnchecked Then
                                .Cell(CellPropertySettings.flexcpChecked, J, I) = CellCheckedSettings.flexTSGrayed
                            ElseIf .Cell(CellPropertySettings.flexcpChecked, J, I) = CellCheckedSettings.flexTSGrayed Then
                                .Cell(CellPropertySettings.flexcpChecked, J, I) = CellCheckedSettings.flexTSUnchecked
                            End If
                        Next J
                    Next I
                Case 2
                    For I = 1 To .Cols - 1
                        For J = 1 To .Rows - 1
                            If .IsCollapsed(J) Then .IsCollapsed(J) = False
                            If .Cell(CellPropertySettings.flexcpChecked, J, I) <> CellCheckedSettings.flexNoCheckbox Then
                                ' RowData must hold an integer index into PipeObj. Every checkbox
                                ' in the row gets the same state from that one object.
                                ObjNum = CInt(.RowData(J))
                                If PipeObj(ObjNum).Selected Then
                                    .Cell(CellPropertySettings.flexcpChecked, J, I) = CellCheckedSettings.flexChecked
                                Else
                                    .Cell(CellPropertySettings.flexcpChecked, J, I) = CellCheckedSettings.flexUnchecked
                                End If
                            End If
                        Next J
                    Next I
                Case 3
                    For I = 1 To .Cols - 1
                        For J = 1 To .Rows - 1
                            If .IsCollapsed(J) Then .IsCollapsed(J) = False
                            If .Cell(CellPropertySettings.flexcpChecked, J, I) <> CellCheckedSettings.flexNoCheckbox Then
                                ' RowData is used the same way here, as an index into JctObj.
                                ObjNum = CInt(.RowData(J))
                                If JctObj(ObjNum).Selected Then
                                    .Cell(CellPropertySettings.flexcpChecked, J, I) = CellCheckedSettings.flexChecked
                                Else
                                    .Cell(CellPropertySettings.flexcpChecked, J, I) = CellCheckedSettings.flexUnchecked
                                End If
                            End If
                        Next J
                    Next I
            End Select
            .Refresh()
            .Visible = True
        End With
    End Sub
    ''' <summary>
    ''' Compares each cell with the cell above it in the same column and marks it when the text
    ''' changes. MDPref.DataChangeType picks the marking: 1 sets a cell color, 2 draws borders and 3
    ''' does both. Rows with a positive RowData end a group, so the row after them starts a new
    ''' comparison.
    ''' </summary>
    Friend Sub ShowDataChangesOnGrid(ByRef LocalGrid As RENVEVIAGrid, Optional ByRef CheckOnlyRow As Integer = 0, Optional ByRef NormalRowColor As Color = Nothing)
        Dim OnTopRow As Integer
        Dim DataItem As String
        Dim EndRow As Integer
        Dim FlagGridColor As Boolean
        Dim R, C As Integer
        Dim OldDataItem As String
        Dim StartRow As Integer
        ' This stays White when the whole grid is scanned. Only single-row mode copies
        ' NormalRowColor into it, and only that mode reaches the erase branch.
        Dim ZZNormalRowColor As Color = Color.White

        'fix data change shows on grid
        If NormalRowColor = Nothing Then NormalRowColor = Color.White
        ' CheckOnlyRow 0 scans rows 1 to the last row. Any other value rechecks only that row
        ' against the row above it. It exits when there is no row above to compare with, or when
        ' the row above has a positive RowData and so starts no comparison.
        If CheckOnlyRow = 0 Then
            StartRow = 1
            EndRow = LocalGrid.Rows - 1
        ElseIf CheckOnlyRow = 1 Then
            Exit Sub
        ElseIf LocalGrid.RowData(CheckOnlyRow - 1) > 0 Then
            Exit Sub
        Else
            ' For example, with CheckOnlyRow 5 the pass covers rows 4 and 5. Row 4 only sets the
            ' baseline text, and row 5 is marked if its text differs, or reset to the normal color
            ' and borders if it matches.
            StartRow = CheckOnlyRow - 1
            EndRow = CheckOnlyRow
            ZZNormalRowColor = NormalRowColor
        End If
        With LocalGrid
            For C = 1 To .Cols - 1
                OldDataItem = ""
                FlagGridColor = True
                For R = StartRow To EndRow
                    DataItem = .TextMatrix(R, C)
                    ' The first row of a column, and the first row after a group row, only records
                    ' the baseline text and is never marked.
                    If DataItem <> OldDataItem And Not FlagGridColor Then
                        ' draw line(s) above this row if in a different group
                        Select Case MDPref.DataChangeType
                            Case 1
                                SetGridCellColor(LocalGrid, MDPref.DataChangeColor, R, C)
                            Case 2
                                ' The border calls work on the grid's current cell, so Row and Col
                                ' are moved to this cell first.
                                .Row = R
                                .Col = C
                                If .RowData(R) > 0 And R < .Rows - 1 Then
                                    OnTopRow = 1
                                Else
                                    OnTopRow = 1
                                End If
                                .DrawOutlineBorder(.Row, .Col, 1)
                                .DrawBottomBorder(.Row, .Col, OnTopRow)
                            Case 3
                                SetGridCellColor(LocalGrid, MDPref.DataChangeColor, R, C)
                                .Row = R
                                .Col = C
                                If .RowData(R) > 0 And R < .Rows - 1 Then
                                    OnTopRow = 1
                                Else
                                    OnTopRow = 1
                                End If
                                .DrawOutlineBorder(.Row, .Col, 1)
                                .DrawBottomBorder(.Row, .Col, OnTopRow)
                        End Select
                    ElseIf CheckOnlyRow = R Then 'erase color on the next row down
                        Select Case MDPref.DataChangeType
                            Case 1
                                SetGridCellColor(LocalGrid, ZZNormalRowColor, R, C)
                            Case 2
                                .Row = R
                                .Col = C
                                ' When erasing, OnTopRow is 1 only for a group row that is not the
                                ' last row; otherwise it is 0.
                                If .RowData(R) > 0 And R < .Rows - 1 Then
                                    OnTopRow = 1
                                Else
                                    OnTopRow = 0
                                End If
                                .DrawOutlineBorder(.Row, .Col, 1)
                                .DrawBottomBorder(.Row, .Col, OnTopRow)
                            Case 3
                                SetGridCellColor(LocalGrid, ZZNormalRowColor, R, C)
                                .Row = R
                                .Col = C
                                If .RowData(R) > 0 And R < .Rows - 1 Then
                                    OnTopRow = 1
                                Else
                                    OnTopRow = 0
                                End If
                                .DrawOutlineBorder(.Row, .Col, 1)
                                .DrawBottomBorder(.Row, .Col, OnTopRow)
                        End Select
                    End If
                    OldDataItem = DataItem
                    FlagGridColor = False
                    ' Clearing the baseline here stops the row after a group row from being
                    ' compared across it. For example, with rows "A", "A" (RowData 3) and "B", the
                    ' "B" row is left unmarked.
                    If .RowData(R) > 0 Then
                        OldDataItem = ""
                        FlagGridColor = True
                    End If
                Next R
            Next C
            ' Resets the current cell that the drawing branches moved.
            .Row = -1
            .Col = -1
        End With
    End Sub
    ''' <summary>
    ''' Centers ThisForm on OwnerForm's center point and changes only its location, so the zero
    ''' width and height are ignored. For example, owner Left 100 and Width 800 give W = 500; a form
    ''' 200 wide gets Left 400. Unlike CenterFormMDI, the result is not kept on the screen.
    ''' </summary>
    Friend Sub ShowFormCenterOwner(ByRef OwnerForm As System.Windows.Forms.Form, ByRef ThisForm As System.Windows.Forms.Form)

        Dim W, H As Single
        With OwnerForm
            W = .Left + .Width / 2.0#
            H = .Top + .Height / 2.0#
        End With

        With ThisForm
            .SetBounds(W - .Width / 2.0#, H - .Height / 2.0#, 0, 0, System.Windows.Forms.BoundsSpecified.Location)
        End With

    End Sub
    ''' <summary>
    ''' Turns the row into an outline node at level lvl by marking it as a subtotal row.
    ''' </summary>
    Friend Sub SetGridOutlineLevel(ByRef LocalGrid As C1FlexGridClassic, ByRef Row As Integer, ByRef Col As Integer, ByRef lvl As Integer)
        'marks a row as a group/outline node at the given level

        With LocalGrid
            .IsSubtotal(Row) = True
            .RowOutlineLevel(Row) = lvl
            If lvl = 0 Then
            End If
        End With
    End Sub
    ''' <summary>
    ''' Adds each child node depth-first, each one before its own children, to the list box. Each
    ''' line is indented by NumLeadingSpaces times the depth. For example, with 2 spaces and a start
    ''' level of 0, children get 2 spaces and grandchildren get 4. When EXE_Mode is set, errors are
    ''' skipped.
    ''' </summary>
    Private Sub FillBranch(ByRef LocalTreeNode As System.Windows.Forms.TreeNode, ByRef LocalListBox As AFTListBox, ByVal TreeLevel As Integer, ByVal NumLeadingSpaces As Integer, ByVal ShowFullPath As Boolean)
        Dim TNode As New System.Windows.Forms.TreeNode

        If EXE_Mode Then On Error Resume Next

        TreeLevel = TreeLevel + 1
        ' TreeLevel is passed ByVal, so each recursion level gets its own depth count and the
        ' indentation grows by one step per level.
        Dim LeadingSpaces As String = "".PadLeft((NumLeadingSpaces * TreeLevel))
        With LocalTreeNode
            If .Nodes.Count > 0 Then
                For I As Integer = 0 To LocalTreeNode.Nodes.Count - 1
                    TNode = .Nodes.Item(I)
                    If ShowFullPath = True Then
                        LocalListBox.AFTListAdd(LeadingSpaces & LocalTreeNode.Nodes.Item(I).FullPath, -1)
                    Else
                        LocalListBox.AFTListAdd(LeadingSpaces & LocalTreeNode.Nodes.Item(I).Text, -1)
                    End If
                    FillBranch(TNode, LocalListBox, TreeLevel, NumLeadingSpaces, ShowFullPath)
                Next
            End If
        End With
    End Sub
    Friend Sub SaveTreeToFile(ByRef LocalTVW As System.Windows.Forms.TreeView, ByVal NumLeadingSpaces As Integer, ByVal ShowFullPath As Boolean, ByVal SaveTitle As String)
        Dim LocalListBox As AFTListBox
        Dim tempstr As String
        Dim I, x As Integer
        Dim resp As DialogResult
        Dim strMessage As StringBuilder

        ' Cancel ends silently. A nonzero Err.Number after the dialog is reported through
        ' CMDialogErrorCheck, indented by six spaces, and nothing is written.
        resp = DisplaySaveFileDialog(SaveTitle, "Text (*.txt)|*.txt|Data (*.dat)|*.dat", ".txt", "*.txt", Nothing, Nothing, True)
        If resp = DialogResult.Cancel Then
            Exit Sub
        ElseIf Err.Number <> 0 Then
            strMessage = New StringBuilder
            strMessage.AppendLine("The following error occurred while saving to file:")
            strMessage.AppendLine()
            strMessage.Append(" "c, 6).AppendLine(CMDialogErrorCheck(Err.Number))
            tempstr = strMessage.ToString()
            ShowMessage(tempstr, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        LocalListBox = New AFTListBox
        ' The tree is first flattened into a list box that is never shown, and its entries are
        ' then written out in order.
        TransferTreeViewToListBox(LocalTVW, LocalListBox, NumLeadingSpaces, ShowFullPath)

        I = FreeFile()

        ' The file name comes from FORMMDI.CMDialogSave once the dialog returns. Output mode
        ' replaces any existing file, and each list entry's Name becomes one line.
        FileOpen(I, FORMMDI.CMDialogSave.FileName, OpenMode.Output)
        With LocalListBox
            For x = 0 To .AFTList.Count - 1
                PrintLine(I, LocalListBox.AFTList.Item(x).Name)
            Next x
        End With
        FileClose(I)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
    Public Sub CenterForm(ByRef ThisForm As System.Windows.Forms.Form)
    End Sub
    ''' <summary>
    ''' Centers the form over FORMMDI and then pulls it back onto the primary screen. Left and top
    ''' are clamped first, then right and bottom. A form wider or taller than the screen therefore
    ''' ends up with a negative left or top.
    ''' </summary>
    Public Sub CenterFormMDI(ByRef ThisForm As System.Windows.Forms.Form)
        With ThisForm
            .SetBounds(FORMMDI.Left + (FORMMDI.Width - .Width) / 2, FORMMDI.Top + (FORMMDI.Height - .Height) / 2, 0, 0, System.Windows.Forms.BoundsSpecified.Location)
            If .Left < 0 Then .Left = 0
            If .Top < 0 Then .Top = 0
            If .Left + .Width > Screen.PrimaryScreen.Bounds.Width Then .Left = Screen.PrimaryScreen.Bounds.Width - .Width
            If .Top + .Height > Screen.PrimaryScreen.Bounds.Height Then .Top = Screen.PrimaryScreen.Bounds.Height - .Height
        End With
    End Sub
    ''' <summary>
    ''' Places frm beside a diagram object, using the object's top-left corner converted from view
    ''' to screen coordinates. Location only applies because StartPosition is set to Manual;
    ''' otherwise the form is centered on the screen.
    ''' </summary>
    Public Sub AlignForm(ByVal frm As System.Windows.Forms.Form, ByVal obj As Northwoods.Go.GoObject, ByVal vw As Northwoods.Go.GoView)
        Dim p As Point
        ' These margins keep the form clear of screen edges: 64 pixels vertically and 32
        ' horizontally.
        Dim nTaskBarHeight As Integer = 64
        Dim nTaskBarWidth As Integer = 32

        With vw
            p = .PointToScreen(New Point(CInt(obj.Left), CInt(obj.Top)))
        End With

        ' An object point outside the primary screen bounds cannot anchor the form, so it falls
        ' back to screen centering.
        If p.X < 0 Or p.X > Screen.PrimaryScreen.Bounds.Width Or p.Y < 0 Or p.Y > Screen.PrimaryScreen.Bounds.Height Then
            'obj is not on a visible screen! Center this form.
            frm.StartPosition = FormStartPosition.CenterScreen
        Else
            frm.StartPosition = FormStartPosition.Manual
            ' A point in the right half puts the form to its left, and one in the left half puts
            ' it to the right with an extra 32-pixel gap. The form is centered vertically on the
            ' point unless it would cross the top or bottom edge, in which case it is pinned near
            ' that edge. For example, on a 1920x1080 screen with p = (1500, 300) and a 400x300
            ' form, the location is (1068, 150). If p.Y is exactly half the screen height, or the
            ' chosen side is too narrow, the form is centered on the screen.
            If p.X > Screen.PrimaryScreen.Bounds.Width / 2 Then
                'right side
                If p.Y > Screen.PrimaryScreen.Bounds.Height / 2 And p.X > frm.Width + nTaskBarWidth Then
                    'bottom right; form on top left side
                    If p.Y - frm.Height / 2 + frm.Height > Screen.PrimaryScreen.Bounds.Height Then
                        'Bottom of the form is live on screen
                        frm.Location = New Point(p.X - frm.Width - nTaskBarWidth, Screen.PrimaryScreen.Bounds.Height - frm.Height - nTaskBarHeight)

                    Else
                        'centered on object
                        frm.Location = New Point(p.X - frm.Width - nTaskBarWidth, p.Y - frm.Height / 2)
                    End If
                ElseIf p.Y < Screen.PrimaryScreen.Bounds.Height / 2 And p.X > frm.Width + +nTaskBarWidth Then
                    'top right; form on bottom left
                    If p.Y - frm.Height / 2 < 0 Then
                        'top of the form is live on screen
                        frm.Location = New Point(p.X - frm.Width - nTaskBarWidth, nTaskBarHeight)
                    Else
                        'centered on object
                        frm.Location = New Point(p.X - frm.Width - nTaskBarWidth, p.Y - frm.Height / 2)
                    End If
                Else
                    'No side big enough (Yes, probably an extremely stupid original resolution
                    frm.StartPosition = FormStartPosition.CenterScreen
                End If
            Else
                'left side
                If p.Y > Screen.PrimaryScreen.Bounds.Height / 2 And Screen.PrimaryScreen.Bounds.Width - p.X > frm.Width + 32 + nTaskBarWidth Then
                    'bottom left; form on top right side
                    If p.Y - frm.Height / 2 + frm.Height > Screen.PrimaryScreen.Bounds.Height Then
                        'Bottom of the form is live on screen
                        frm.Location = New Point(p.X + 32 + nTaskBarWidth, Screen.PrimaryScreen.Bounds.Height - frm.Height - nTaskBarHeight)
                    Else
                        'centered on object
                        frm.Location = New Point(p.X + 32 + nTaskBarWidth, p.Y - frm.Height / 2)
                    End If
                ElseIf p.Y < Screen.PrimaryScreen.Bounds.Height / 2 And Screen.PrimaryScreen.Bounds.Width - p.X > frm.Width + 32 + nTaskBarWidth Then
                    'top left; form on bottom right
                    If p.Y - frm.Height / 2 < 0 Then
                        'top of the form is live on screen
                        frm.Location = New Point(p.X + 32 + nTaskBarWidth, nTaskBarHeight)
                    Else
                        'centered on object
                        frm.Location = New Point(p.X + 32 + nTaskBarWidth, p.Y - frm.Height / 2)
                    End If
                Else
                    'No side big enough (Yes, probably an extremely stupid original resolution
                    frm.StartPosition = FormStartPosition.CenterScreen
                End If

            End If
        End If

    End Sub

    ''' <summary>
    ''' Only direct children of opts are visited, so radio buttons inside nested panels or group
    ''' boxes keep their state. Checked is set through a late-bound call on the Object.
    ''' </summary>
    Friend Sub ClearOptions(ByRef opts As System.Windows.Forms.Control)
        Dim FN As System.Windows.Forms.Control

        'this function resets all checks (radio buttons) in the controls container

        For Each FN In opts.Controls
            If TypeOf FN Is System.Windows.Forms.RadioButton Then
                CObj(FN).Checked = False
            End If
        Next

    End Sub
    Friend Sub ClearOptionsOnForm(ByRef SourceForm As System.Windows.Forms.Form)
        Dim Index As Integer
        ' Like ClearOptions, this covers only the form's top-level controls and does not reach
        ' radio buttons inside containers.
        For Index = 0 To SourceForm.Controls.Count - 1
            Err.Clear()
            If TypeOf SourceForm.Controls(Index) Is System.Windows.Forms.RadioButton Then
                CObj(SourceForm.Controls(Index)).Checked = False
            End If
        Next
        Err.Clear()
    End Sub
    ''' <summary>
    ''' A true Flag makes the box editable, and false makes it read-only.
    ''' </summary>
    Public Sub ChangeTextBoxEditing(ByVal Flag As Boolean, ByRef Text1 As System.Windows.Forms.TextBox)
        If Not Flag Then
            Text1.ReadOnly = True
        Else
            Text1.ReadOnly = False
        End If

    End Sub
    Friend Sub DeleteColumn(ByRef Grid1 As C1FlexGridClassic, ByRef Col As Integer)
        With Grid1
            ' Moves the given column to the end, then drops the last column.
            .ColPosition(Col) = .Cols - 1
            ' Shrinking Cols drops the last column, which now holds the moved one. Columns that
            ' were after Col each shift left by one position.
            .Cols = .Cols - 1
        End With
    End Sub
    ''' <summary>
    ''' Returns -1 when no item is selected, which includes an empty list. It returns 0 as soon as
    ''' the first selected item is found.
    ''' </summary>
    Public Function IsEmptyListBox(ByRef List1 As AFTListBox) As Integer
        Dim x As Integer
        If EXE_Mode Then On Error Resume Next
        IsEmptyListBox = -1
        With List1
            For x = 0 To .Items.Count - 1
                If .GetSelected(x) Then
                    IsEmptyListBox = 0
                    Exit Function
                End If
            Next x
        End With
    End Function
End Module
