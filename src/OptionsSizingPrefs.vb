' Edits the sizing display preferences: the SNaP position, the candidate-set continuity column
' option and five status colors shown in a two-column grid. On load the position combo is filled,
' SelectedColors is given five placeholder entries, the grid labels are built, and the stored
' values from COMPDATA.SizingPrefs are copied in, in that order. Grid rows 1 to 5 match
' SelectedColors indexes 0 to 4. A color is changed through the cell button or BTN_SetColors, both
' of which open the shared color dialog and write the result to the cell and the list together.
' The defaults button replaces the stored dictionary and then reloads the grid from it.
Option Explicit On

Imports C1.Win.C1FlexGrid.Classic
Imports C1.Win.C1FlexGrid

Partial Friend Class OptionsSizingPrefs
    ''' <summary>
    ''' Holds the chosen colors in grid row order, at index grid row minus one; for example, row 3
    ''' "Do Not Size" is index 2.
    ''' </summary>
    Friend SelectedColors As List(Of Color)

    Private Sub OptionsSizingPrefs_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The combo list is rebuilt between BindStart and BindEnd, and the item values 0 and 1 are
        ' what Load_Sizing_Prefs matches against the stored SNPOrientation.
        With Me.CMB_SNaP_Pos
            .BindStart()
            .AFTList.Clear()
            .AFTList.Add(New AFTListItem("Bottom", 0))
            .AFTList.Add(New AFTListItem("Top", 1))
            .BindEnd()
        End With

        ' The five White entries only give the list its length, because the later code assigns by
        ' index instead of adding; without them SelectedColors(0) would be out of range.
        Me.SelectedColors = New List(Of Color)
        For r = 0 To 4
            Me.SelectedColors.Add(Color.White)
        Next

        ' The grid must already have six rows and two columns before Load_Sizing_Prefs writes
        ' colors into column 1, rows 1 to 5.
        Call Setup_Sizing_Colors_Grid()
        Call Load_Sizing_Prefs()
    End Sub

    Private Sub Load_Sizing_Prefs()
        Call LoadColorsFromPrefs()
        With Me
            ' Selects the combo item whose value equals the stored orientation, 0 for Bottom and 1
            ' for Top.
            .CMB_SNaP_Pos.AFTListSetSelectedItem(COMPDATA.SizingPrefs.SNPOrientation, True)
            .CHK_CandSetContinuityCol.Checked = COMPDATA.SizingPrefs.ShowCandSetContDiscCol
        End With
    End Sub
    Private Sub Setup_Sizing_Colors_Grid()
        With Me.GRD_SizingColors
            ' One header row plus five parameter rows; column 0 holds fixed labels and column 1
            ' shows each color as its cell background.
            .Rows = 6
            .FixedRows = 1
            .Cols = 2
            .FixedCols = 1
            .Row = 0 : .Col = 0 : .Text = "Parameter"
            .Col = 1 : .Text = "Color"

            .Col = 0
            .Row = 1 : .Text = "Sizing Option - Size"
            .Row = 2 : .Text = "Sizing Option - Cost Report Only"
            .Row = 3 : .Text = "Sizing Option - Do Not Size"
            .Row = 4 : .Text = "Common Size Group - Grouped"
            .Row = 5 : .Text = "Common Size Group - Not in Group"
        End With
        Call SizeGridGeneric(Me.GRD_SizingColors, 5, 0, False, False)
    End Sub
    Private Sub LoadColorsFromPrefs()
        With Me.GRD_SizingColors '// this selects the background Color by default
            ' Each row takes its cell color and its SelectedColors entry from the same dictionary
            ' key, so the two stay in step; a key missing from the dictionary makes Item throw.
            .Col = 1

            .Row = 1
            .CellBackColor = COMPDATA.SizingPrefs.SizingColors.Item(sizingColorsEnum.sizingColorSized)
            Me.SelectedColors(0) = COMPDATA.SizingPrefs.SizingColors.Item(sizingColorsEnum.sizingColorSized)

            .Row = 2
            .CellBackColor = COMPDATA.SizingPrefs.SizingColors.Item(sizingColorsEnum.sizingColorCostOnly)
            Me.SelectedColors(1) = COMPDATA.SizingPrefs.SizingColors.Item(sizingColorsEnum.sizingColorCostOnly)

            .Row = 3
            .CellBackColor = COMPDATA.SizingPrefs.SizingColors.Item(sizingColorsEnum.sizingColorNotSized)
            Me.SelectedColors(2) = COMPDATA.SizingPrefs.SizingColors.Item(sizingColorsEnum.sizingColorNotSized)

            .Row = 4
            .CellBackColor = COMPDATA.SizingPrefs.SizingColors.Item(sizingColorsEnum.sizingColorCSG)
            Me.SelectedColors(3) = COMPDATA.SizingPrefs.SizingColors.Item(sizingColorsEnum.sizingColorCSG)

            .Row = 5
            .CellBackColor = COMPDATA.SizingPrefs.SizingColors.Item(sizingColorsEnum.sizingColorNotInGroup)
            Me.SelectedColors(4) = COMPDATA.SizingPrefs.SizingColors.Item(sizingColorsEnum.sizingColorNotInGroup)

            ' Writing the colors moves the current cell, so it is reset to the header and the view
            ' is scrolled back to the top-left.
            .Col = 0
            .Row = 0
            .TopRow = 0
            .LeftCol = 0
        End With

    End Sub
    ''' <summary>
    ''' Row must be a data row from 1 to 5; for example, row 5 stores into SelectedColors(4).
    ''' </summary>
    Private Sub UpdateColor(ByVal Row As Integer, ByVal NewColor As Color)
        With Me.GRD_SizingColors
            .Col = 1
            .Row = Row
            .CellBackColor = NewColor
            Me.SelectedColors(Row - 1) = NewColor

            .Col = 0
            .Row = 0
            .TopRow = 0
            .LeftCol = 0
        End With
    End Sub
    Private Sub GRD_SizingColors_BeforeEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_SizingColors.BeforeEdit
        ' Only color cells in data rows can be edited; ComboList "..." gives them an ellipsis
        ' button that raises CellButtonClick, and all other edits are cancelled.
        If e.Col = 1 And e.Row > 0 Then
            Me.GRD_SizingColors.ComboList = "..."
        Else
            Me.GRD_SizingColors.ComboList = ""
            e.Cancel = True
        End If
    End Sub

    Private Sub GRD_SizingColors_BeforeMouseDown(sender As Object, e As BeforeMouseDownEventArgs) Handles GRD_SizingColors.BeforeMouseDown
        With Me.GRD_SizingColors
            ' A click left of column 0's right edge lands on a label, so the focus rectangle is
            ' drawn light; elsewhere it is drawn heavy.
            If e.X < .ColWidth(0) Then
                .HighLight = HighLightEnum.WithFocus
                .FocusRect = FocusRectEnum.Light
            Else
                .HighLight = HighLightEnum.WithFocus
                .FocusRect = FocusRectEnum.Heavy
            End If
        End With
    End Sub

    Private Sub GRD_SizingColors_CellButtonClick(sender As Object, e As RowColEventArgs) Handles GRD_SizingColors.CellButtonClick
        ' The ellipsis button goes through the same handler as BTN_SetColors, so both paths share
        ' the row check and the dialog.
        If e.Col = 1 Then Call BTN_SetColors_Click(Me.BTN_SetColors, New System.EventArgs())
    End Sub

    Private Sub BTN_SetColors_Click(sender As Object, e As System.EventArgs) Handles BTN_SetColors.Click
        Dim DialogResult As System.Windows.Forms.DialogResult
        Dim NoDisplayForm As Boolean
        Dim ObjectSelection As Integer

        NoDisplayForm = True '// this says for this form commit directly into grid attribute arrays

        On Error GoTo Err_Proc

        With Me.GRD_SizingColors
            ' Row 0 is the header, so there is no color to edit.
            If .Row <= 0 Then GoTo Exit_Proc

            If .Col = 0 Then
                '// if in the read only column (column 0)
                '// jump to the write/editable column (column 1)
                .Col = 1
                '// this selects the background Color by default
                .Select(.Row, .Col)
            End If

            .HighLight = HighLightEnum.WithFocus
            .FocusRect = FocusRectEnum.Light

            ObjectSelection = .RowData(.Row)

        End With

        If NoDisplayForm Then
            With FORMMDI.CMDialogColor
                ' The dialog starts from the current column 1 cell's color, and a cancel leaves
                ' both the cell and SelectedColors unchanged.
                .Color = Me.GRD_SizingColors.CellBackColor
                .FullOpen = True

                DialogResult = .ShowDialog

                If DialogResult = System.Windows.Forms.DialogResult.Cancel Then
                    '// we canceld, so bail
                    GoTo Exit_Proc
                End If
            End With
        End If

        ' The current grid row is the row whose color seeded the dialog, so the chosen color goes
        ' back to that same row.
        Call UpdateColor(Me.GRD_SizingColors.Row, FORMMDI.CMDialogColor.Color)

        GoTo Exit_Proc

Err_Proc:
Exit_Proc:
        Exit Sub
    End Sub

    ''' <summary>
    ''' Unlike a dialog edit, which only changes the grid and SelectedColors, this writes directly
    ''' to the shared preferences and then reloads the five grid rows from them.
    ''' </summary>
    Private Sub BTN_ColorDefaults_Click(sender As Object, e As EventArgs) Handles BTN_ColorDefaults.Click
        'Color Level 1 Sizing Levels

        COMPDATA.SizingPrefs.SizingColors = New Dictionary(Of sizingColorsEnum, Color)
        COMPDATA.SizingPrefs.SizingColors.Add(sizingColorsEnum.sizingColorSized, Color.PaleGoldenrod)
        ' ControlPaint.Light makes Cost Report Only a paler shade of the Do Not Size color.
        COMPDATA.SizingPrefs.SizingColors.Add(sizingColorsEnum.sizingColorCostOnly, ControlPaint.Light(Color.BurlyWood))
        COMPDATA.SizingPrefs.SizingColors.Add(sizingColorsEnum.sizingColorNotSized, Color.BurlyWood)
        COMPDATA.SizingPrefs.SizingColors.Add(sizingColorsEnum.sizingColorCSG, Color.LightSteelBlue)
        COMPDATA.SizingPrefs.SizingColors.Add(sizingColorsEnum.sizingColorNotInGroup, Color.LightBlue)
        ' This sixth key has no grid row, so LoadColorsFromPrefs never shows it.
        COMPDATA.SizingPrefs.SizingColors.Add(sizingColorsEnum.sizingColorOutputColorCustom, Color.PaleGoldenrod)

        Call LoadColorsFromPrefs()
    End Sub

    Private Sub GRD_SizingColors_MouseWheel(sender As Object, e As MouseEventArgs) Handles GRD_SizingColors.MouseWheel
        With Me.GRD_SizingColors
            ' A positive Delta scrolls up three rows, but only when the top row is past the
            ' header; a negative Delta scrolls down only while the last row is not yet visible.
            If e.Delta > 0 And .TopRow >= 1 Then '//Up
                .TopRow -= 3
            ElseIf e.Delta < 0 And .BottomRow < .Rows - 1 Then '//Down
                .TopRow += 3
            End If
        End With
    End Sub
End Class
