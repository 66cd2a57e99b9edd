' Builds and drives outlined checkbox grids in which bold header rows group the child rows below
' them. Checking a header pushes its state down to its children, and changing a child recomputes
' the header's tri-state (checked, unchecked or grayed) from all of its siblings. Grid-building
' and click routines work on the classic FlexGrid with child checks in column 1 and header checks
' in column 0. The CheckboxGrid_* routines work on RENVEVIAGrid with every check in column 0, and
' find headers by matching RowData to RowHeaderValue. One routine also copies a grid to the
' clipboard as tab-separated text.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid.Classic
Imports VB = Microsoft.VisualBasic
Imports C1.Win.C1FlexGrid

Partial Module CommonControls


    ''' <summary>
    ''' Forwards everything to ProcessGridOutlineLevel, fixing the outline level at 1 and the flag
    ''' argument at False.
    ''' </summary>
    Friend Sub CollapseGridToUsed(ByRef LocalGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByRef CheckType As Integer, ByRef CheckColumn As Integer, ByRef CheckString As String, ByRef CheckLong As Integer, Optional ByRef FavoriteCol As Integer = -1)
        ProcessGridOutlineLevel(LocalGrid, CheckType, CheckColumn, 1, CheckString, CheckLong, False, FavoriteCol)
    End Sub

    ''' <summary>
    ''' Builds one string with a tab between cells and vbCr after each row's last cell, so a 2x2
    ''' grid of A,B / C,D becomes "A\tB\rC\tD\r". Only row 0 cells pass through RemoveNotesCRLF
    ''' before being appended; data rows are copied as their raw TextMatrix text.
    ''' </summary>
    Friend Sub CopyGridToClipboard(ByRef Grid1 As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic)

        Dim i As Integer
        Dim j As Integer
        Dim s As String = ""

        With Grid1
            For i = 0 To .Rows - 1
                For j = 0 To .Cols - 1
                    If i = 0 Then
                        s += CommonStrings.RemoveNotesCRLF(.TextMatrix(i, j), " ", True)
                    Else
                        s += .TextMatrix(i, j)
                    End If
                    If j < .Cols - 1 Then
                        s += vbTab
                    Else
                        s += vbCr
                    End If
                Next
            Next
        End With

        With My.Computer.Clipboard
            ' Clears the clipboard first so that only the new text is left on it.
            .Clear()
            .SetText(s)
        End With

    End Sub

    ''' <summary>
    ''' Acts only when the current cell is in column 1. A row whose RowData is 0 is treated as a
    ''' header: its column-0 state is toggled and pushed down to its children. Any other row makes
    ''' the routine recompute its header from the siblings.
    ''' </summary>
    Public Sub GridClickCheck(ByVal grd As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic)
        Dim row As Integer, col As Integer
        row = grd.Row
        col = grd.Col
        If col = 1 Then

            ' See if this is a header row
            If grd.RowData(row) = 0 Then
                ' header row selected
                If grd.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, row, 0) = CellCheckedSettings.flexTSUnchecked Then
                    ' A header that is checked or grayed goes to unchecked on click; only an
                    ' unchecked header becomes checked.
                    grd.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, row, 0) = CellCheckedSettings.flexTSChecked
                    SetCheckedRows(grd, row, CellCheckedSettings.flexChecked)
                Else
                    grd.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, row, 0) = CellCheckedSettings.flexTSUnchecked
                    SetCheckedRows(grd, row, CellCheckedSettings.flexUnchecked)
                End If
            Else
                ' Regular row, need to set the header
                SetHeaderRow(grd, row)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Walks forward from the row after r and stops at the first subtotal row, which
    ''' AddCheckBoxGridHeaderSection sets on every header, or at the grid's end. This limits the
    ''' change to r's own section.
    ''' </summary>
    Public Sub SetCheckedRows(ByVal grd As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByVal r As Integer, ByVal checked As C1.Win.C1FlexGrid.Classic.CellCheckedSettings, Optional ByVal c As Integer = 1)
        Dim i As Integer
        For i = r + 1 To grd.Rows - 1
            If grd.IsSubtotal(i) Then Exit For
            grd.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, i, c) = checked
        Next
    End Sub

    ''' <summary>
    ''' Takes row r's column-1 state as the reference. Any child of the same header that differs
    ''' from it makes the header grayed; otherwise the header copies the reference state. For
    ''' example, children checked, checked, unchecked give flexGrayed. Only flexChecked counts as
    ''' checked here, and any other state counts as unchecked.
    ''' </summary>
    Public Sub SetHeaderRow(ByVal grd As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByVal r As Integer)
        Dim checked As Boolean = True
        Dim startChecked As Boolean
        If grd.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, r, 1) = CellCheckedSettings.flexChecked Then
            startChecked = True
        Else
            startChecked = False
        End If

        ' Find the header row
        Dim i, h As Integer
        ' Searches upward from r itself, so when r is already a header it is used as its own
        ' header. When no row above has RowData 0, i is left at 0.
        For h = r To 0 Step -1
            i = h
            If (grd.RowData(h) = 0) Then Exit For
        Next

        ' Scans every child of the header until the next RowData 0 row or the grid's end, leaving
        ' the loop at the first mismatch.
        For j As Integer = i + 1 To grd.Rows - 1
            If (grd.RowData(j) = 0) Then Exit For 'next header
            Dim iChecked As Boolean
            If (grd.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, j, 1) = CellCheckedSettings.flexChecked) Then
                iChecked = True
            Else
                iChecked = False
            End If

            'if there is a change in checked state for this child
            If startChecked <> iChecked Then
                ' we know we will not be all-checked or all-unchecked
                checked = False
                Exit For
            End If
        Next

        If checked Then
            If startChecked Then
                grd.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, i, 0) = CellCheckedSettings.flexTSChecked
            Else
                grd.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, i, 0) = CellCheckedSettings.flexTSUnchecked
            End If
        Else
            grd.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, i, 0) = CellCheckedSettings.flexGrayed
        End If

    End Sub

    ''' <summary>
    ''' Works like SetHeaderRow but on any column c. It also removes row r's checkbox when r has
    ''' nothing to summarise: r is the last row, or the next row is a header (RowData 0) or has
    ''' negative RowData.
    ''' </summary>
    Public Sub SetHeaderRowByColumn(ByVal grd As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByVal r As Integer, ByVal c As Integer)

        ' assume we will be checked unless a child is unchecked
        Dim checked As Boolean = True
        Dim startChecked As Boolean
        If r = grd.Rows - 1 Then
            ' last row
            grd.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, r, c) = CellCheckedSettings.flexNoCheckbox
            Exit Sub
        Else
            If grd.RowData(r + 1) = 0 Then
                ' no children
                grd.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, r, c) = CellCheckedSettings.flexNoCheckbox
                Exit Sub
            ElseIf grd.RowData(r + 1) < 0 Then
                ' last child - no header
                grd.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, r, c) = CellCheckedSettings.flexNoCheckbox
                Exit Sub
            End If
        End If

        ' Now check the state of the first child
        Dim h As Integer, i As Integer
        ' Unlike SetHeaderRow, the reference state comes from the first row below r, not from r.
        h = r + 1
        If grd.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, h, c) = CellCheckedSettings.flexChecked Then
            startChecked = True
        Else
            startChecked = False
        End If

        ' Find the header row
        For i = r To 0 Step -1
            h = i
            If (grd.RowData(i) = 0) Then Exit For
        Next

        ' Step thru the children and see if they are all checked/unchecked
        For j As Integer = h + 1 To grd.Rows - 1
            If (grd.RowData(j) = 0) Then Exit For 'next header
            ' Rows with RowData -1 are skipped, so they neither break the run of children nor make
            ' the header grayed.
            If grd.RowData(j) = -1 Then Continue For 'subtotal row
            Dim iChecked As Boolean
            If (grd.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, j, c) = CellCheckedSettings.flexChecked) Then
                iChecked = True
            Else
                iChecked = False
            End If

            'if there is a change in checked state for this child
            If startChecked <> iChecked Then
                ' we know we will not be all-checked or all-unchecked
                checked = False
                Exit For
            End If
        Next

        If checked Then
            If startChecked Then
                grd.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, h, c) = CellCheckedSettings.flexTSChecked
            Else
                grd.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, h, c) = CellCheckedSettings.flexTSUnchecked
            End If
        Else
            grd.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, h, c) = CellCheckedSettings.flexGrayed
        End If
    End Sub

    ''' <summary>
    ''' Appends a five-cell row with the label in column 0. It is marked as a subtotal at outline
    ''' level -1, which is what SetCheckedRows stops at. The label is bold and left-aligned, column
    ''' 0 gets a tri-state unchecked box, and the whole row is shaded LightSteelBlue.
    ''' </summary>
    Friend Function AddCheckBoxGridHeaderSection(ByRef LocalGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByRef SectionLabel As String, Optional ByRef ComboBoxType As Integer = 0, Optional ByRef GEDataType As Integer = 0, Optional ByVal TwoColGrid As Boolean = False) As Boolean

        With LocalGrid
            .AddItem(SectionLabel & vbTab & vbTab & vbTab & vbTab)
            .IsSubtotal(.Rows - 1) = True
            .RowOutlineLevel(.Rows - 1) = -1
            .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpAlignment, .Rows - 1, 0) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignLeftCenter
            .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpFontBold, .Rows - 1, 0) = True
            If Not TwoColGrid Then
                ' In two-column mode, column 2 gets no combo type data.
                .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, .Rows - 1, 2) = ComboBoxType
            End If
            .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, .Rows - 1, 0) = CellCheckedSettings.flexTSUnchecked
            .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpBackColor, .Rows - 1, 0, .Rows - 1, .Cols - 1) = Drawing.Color.LightSteelBlue

            'Store data type in the row data
            .RowData(.Rows - 1) = IIf(TwoColGrid = True, "0", GEDataType)
        End With

    End Function

    Friend Function AddCheckBoxGridRow(ByRef LocalGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByRef DataLabel As String, ByRef DataValue As Object, Optional ByRef ComboBoxType As Integer = 0, Optional ByRef GEDataType As Integer = 0, Optional ByRef ComboText As String = "", Optional ByVal TwoColGrid As Boolean = False, Optional ByVal TwoColGridRowData As String = "") As Object
        With LocalGrid
            ' In two-column mode the label lands in column 1. Otherwise the label goes in column 3
            ' and the value in column 4, with columns 1 and 2 left empty for the checkbox and
            ' combo type.
            .AddItem(IIf(TwoColGrid = True, vbTab & DataLabel, vbTab & vbTab & vbTab & DataLabel & vbTab & DataValue))
            .IsSubtotal(.Rows - 1) = False
            .RowOutlineLevel(.Rows - 1) = 1

            ' Two-column rows carry their checkbox in column 0 and take RowData from the caller's
            ' string instead of a data type.
            If TwoColGrid = True Then
                .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpPictureAlignment, .Rows - 1, 0) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterCenter
                .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, .Rows - 1, 0) = CellCheckedSettings.flexUnchecked
                .RowData(.Rows - 1) = TwoColGridRowData
            Else
                .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpPictureAlignment, .Rows - 1, 1) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignRightCenter
                .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, .Rows - 1, 1) = CellCheckedSettings.flexUnchecked
                .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, .Rows - 1, 2) = ComboBoxType
                ' If column 4's background is not blue, the value is drawn in blue; if it is, the
                ' window text colour is used, so the text never matches its background.
                If CType(.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpBackColor, .Rows - 1, 4), Drawing.Color) <> Drawing.Color.Blue Then
                    .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpForeColor, .Rows - 1, 4) = Drawing.Color.Blue
                Else
                    .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpForeColor, .Rows - 1, 4) = SystemColors.WindowText
                End If

                'Store data type in the row data
                .RowData(.Rows - 1) = GEDataType

                ' A non-empty ComboText replaces column 2's text, while the numeric ComboBoxType
                ' stays in the cell data.
                If ComboText <> "" Then
                    'For older preferences can pass through the name of the data type - happens widely in the preferences file but rarely if ever in File properties
                    .TextMatrix(.Rows - 1, 2) = ComboText
                End If
            End If
        End With

    End Function

    ''' <summary>
    ''' Checks every child row, then recomputes each header once its section is finished. A header
    ''' is stored when reached and evaluated at the next header, and the final header after the
    ''' loop, because its children come after it in row order.
    ''' </summary>
    Friend Sub CheckboxGrid_SelectAll(GRD As RENVEVIAGrid, Optional RowHeaderValue As Integer = 0)
        GRD.Visible = False

        Dim LastHeaderRow As Integer = -1

        For I As Integer = 0 To GRD.Rows - 1
            'If not a header row then update the check box state
            If Not (GRD.RowData(I) = RowHeaderValue) Then
                GRD.SetCellCheck(I, 0, C1.Win.C1FlexGrid.CheckEnum.Checked)
            Else
                'If a header row
                If LastHeaderRow > -1 Then
                    CheckboxGrid_SetHeaderCheckState(GRD, LastHeaderRow)
                End If
                LastHeaderRow = I
            End If
        Next
        If LastHeaderRow > -1 Then
            CheckboxGrid_SetHeaderCheckState(GRD, LastHeaderRow)
        End If
        GRD.Visible = True
    End Sub

    ''' <summary>
    ''' No recomputation is needed here: with every child unchecked, each header must end as
    ''' tri-state unchecked, so it is set directly.
    ''' </summary>
    Friend Sub CheckboxGrid_SelectNone(GRD As RENVEVIAGrid, Optional RowHeaderValue As Integer = 0)
        GRD.Visible = False

        For I As Integer = 0 To GRD.Rows - 1
            'If not a header row then update the check box state
            If Not (GRD.RowData(I) = RowHeaderValue) Then
                GRD.SetCellCheck(I, 0, C1.Win.C1FlexGrid.CheckEnum.Unchecked)
            Else
                'If a header row
                GRD.SetCellCheck(I, 0, C1.Win.C1FlexGrid.CheckEnum.TSUnchecked)
            End If
        Next
        GRD.Visible = True
    End Sub

    ''' <summary>
    ''' Checked children become Unchecked, and every other state, including grayed or none, becomes
    ''' Checked. Headers are then recomputed section by section, as in CheckboxGrid_SelectAll.
    ''' </summary>
    Friend Sub CheckboxGrid_SelectInvert(GRD As RENVEVIAGrid, Optional RowHeaderValue As Integer = 0)
        GRD.Visible = False

        Dim LastHeaderRow As Integer = -1

        For I As Integer = 0 To GRD.Rows - 1
            'If not a header row then update the check box state
            If Not (GRD.RowData(I) = RowHeaderValue) Then
                If GRD.GetCellCheck(I, 0) = C1.Win.C1FlexGrid.CheckEnum.Checked Then
                    GRD.SetCellCheck(I, 0, C1.Win.C1FlexGrid.CheckEnum.Unchecked)
                Else
                    GRD.SetCellCheck(I, 0, C1.Win.C1FlexGrid.CheckEnum.Checked)
                End If
            Else
                'If a header row
                If LastHeaderRow > -1 Then
                    CheckboxGrid_SetHeaderCheckState(GRD, LastHeaderRow)
                End If
                LastHeaderRow = I
            End If
        Next
        If LastHeaderRow > -1 Then
            CheckboxGrid_SetHeaderCheckState(GRD, LastHeaderRow)
        End If
        GRD.Visible = True
    End Sub

    ''' <summary>
    ''' Besides collapsing each header, clears RowHidden on every child, so rows hidden by
    ''' CheckboxGrid_ExpandSelected reappear when a section is expanded later.
    ''' </summary>
    Friend Sub CheckboxGrid_CollapseAll(GRD As RENVEVIAGrid, Optional RowHeaderValue As Integer = 0)
        GRD.Visible = False

        For I As Integer = 0 To GRD.Rows - 1
            If (GRD.RowData(I) = RowHeaderValue) Then
                GRD.IsCollapsed(I) = True
            Else
                GRD.RowHidden(I) = False
            End If
        Next
        GRD.Visible = True
    End Sub

    Friend Sub CheckboxGrid_ExpandAll(GRD As RENVEVIAGrid, Optional RowHeaderValue As Integer = 0)
        GRD.Visible = True

        For I As Integer = 0 To GRD.Rows - 1
            If (GRD.RowData(I) = RowHeaderValue) Then
                GRD.IsCollapsed(I) = False
            Else
                GRD.RowHidden(I) = False
            End If
        Next
        GRD.Visible = True
    End Sub

    ''' <summary>
    ''' Only children whose state is exactly Unchecked are hidden. Checked, grayed and checkbox-less
    ''' rows stay visible.
    ''' </summary>
    Friend Sub CheckboxGrid_ExpandSelected(GRD As RENVEVIAGrid, Optional RowHeaderValue As Integer = 0)
        GRD.Visible = False
        'Expand everything first, then hide the unchecked rows
        CheckboxGrid_ExpandAll(GRD)

        For I As Integer = 0 To GRD.Rows - 1
            If Not (GRD.RowData(I) = RowHeaderValue) Then
                If GRD.GetCellCheck(I, 0) = C1.Win.C1FlexGrid.CheckEnum.Unchecked Then
                    GRD.RowHidden(I) = True
                End If
            End If
        Next
        GRD.Visible = True
    End Sub

    ''' <summary>
    ''' Walks upward from the row above iChildRow until RowData equals RowHeaderValue and returns
    ''' that index boxed as Object. A header row must exist above iChildRow.
    ''' </summary>
    Friend Function CheckboxGrid_GetGridHeaderRowFromChildRow(GRD As RENVEVIAGrid, iChildRow As Integer, Optional RowHeaderValue As Integer = 0) As Object
        GRD.Visible = False

        Dim I As Integer = iChildRow - 1

        Do While (GRD.RowData(I) <> RowHeaderValue)
            I -= 1
        Loop

        GRD.Visible = True
        Return I
    End Function

    ''' <summary>
    ''' Does nothing when the grid has fewer than two rows or the header is the last row. Otherwise
    ''' it counts the states of the rows up to the next header or the end of the grid.
    ''' </summary>
    Friend Sub CheckboxGrid_SetHeaderCheckState(GRD As RENVEVIAGrid, iHeaderRow As Integer, Optional RowHeaderValue As Integer = 0)
        GRD.Visible = False

        Dim AllChecked As Boolean = True
        Dim I As Integer
        Dim SomeChecked As Boolean = False

        If GRD.Rows < 2 OrElse iHeaderRow = (GRD.Rows - 1) Then
            'ignore for now
        Else
            I = iHeaderRow + 1
            ' The Do…Loop While form always examines the row right after the header, even when
            ' that row is itself a header.
            Do
                ' Only Checked sets SomeChecked and only Unchecked clears AllChecked; other states
                ' affect neither flag.
                If GRD.GetCellCheck(I, 0) = C1.Win.C1FlexGrid.CheckEnum.Checked Then
                    SomeChecked = True
                ElseIf GRD.GetCellCheck(I, 0) = C1.Win.C1FlexGrid.CheckEnum.Unchecked Then
                    AllChecked = False
                End If
                I += 1
            Loop While I <= GRD.Rows - 1 AndAlso GRD.RowData(I) <> RowHeaderValue

            ' Children Checked, Checked give TSChecked. Checked, Unchecked give TSGrayed.
            ' Unchecked, Unchecked give TSUnchecked. A section whose children hold neither state
            ' keeps AllChecked true and gives TSChecked.
            If AllChecked Then
                GRD.SetCellCheck(iHeaderRow, 0, C1.Win.C1FlexGrid.CheckEnum.TSChecked)
            ElseIf SomeChecked Then
                GRD.SetCellCheck(iHeaderRow, 0, C1.Win.C1FlexGrid.CheckEnum.TSGrayed)
            Else
                GRD.SetCellCheck(iHeaderRow, 0, C1.Win.C1FlexGrid.CheckEnum.TSUnchecked)
            End If
        End If
        GRD.Visible = True
    End Sub


End Module
