Option Compare Text

Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic
Imports System.Drawing.Drawing2D
Imports RENVEVIAVariable
Imports System.Runtime.InteropServices

Partial Friend Class VisualOptionsForm
    Inherits System.Windows.Forms.Form

    '************************************************************************************
    'CheckGrdChecks will review the selected rows and adjust the check boxes at the top
    'of of the grd. Think if all rows selected are checked then the top row check box
    'should be checked. It will also handle updating the sellectedcount label at the 
    'grd.
    '************************************************************************************
    Public Sub CheckGrdChecks(grd As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic)

        'Look through the rows and find out what the status is for each column then set 
        'the top row with the total value
        Dim Status(4) As CheckEnum
        Status(0) = CheckEnum.None
        Status(1) = CheckEnum.None
        Status(2) = CheckEnum.None
        Status(3) = CheckEnum.None
        Dim JctType As GlobalMod.JunctionTypeEnum = GlobalMod.JunctionTypeEnum.None

        'In the case of a junction grid we want to know if they have selected all
        'junctions of the same type so that we can show them the correct icon at the top
        Dim AllSameType As Boolean = False

        ' Data rows start at 2. Row 1 holds the header check boxes set below.
        For r As Integer = 2 To grd.Rows - 1
            ' Only rows that are shown and whose column 0 selection box is not unchecked take
            ' part.
            If grd.RowHidden(r) Or grd.GetCellCheck(r, 0) = CheckEnum.Unchecked Then Continue For

            ' Columns 2 to 5 map to Status(0) to Status(3): number, name, data, then icon or line,
            ' matching the boxes set below.
            For c As Integer = 2 To 5
                'Find status of the cell
                Dim State As CheckEnum = grd.GetCellCheck(r, c)

                ' None means no counted row has been seen yet for this column, so the first one
                ' seeds the status.
                If Status(c - 2) = CheckEnum.None Then
                    Status(c - 2) = State
                Else
                    ' Grayed is sticky. Once two counted rows disagree, the header stays grayed.
                    ' For example, Checked, Checked, Unchecked gives Grayed, and a later Checked
                    ' does not undo it.
                    If Status(c - 2) = State Or Status(c - 2) = CheckEnum.Grayed Then
                        'Dont need to check any thing because the top grid box is correctly set I just wanted to add this comment
                        '****************these two lines of comments were added for easier to read code
                    Else
                        Status(c - 2) = CheckEnum.Grayed
                    End If

                End If
            Next

            ' The junction grid is recognised by a "J" in its name and the pipe grid by "PIPE"
            ' below. Renaming either grid must keep this so.
            If grd.Name.ToUpper.Contains("J") Then
                'In the case of a junction grid we want to know if they have selected all
                'junctions of the same type so that we can show them the correct icon at the top
                'to do this we only compare rows that are checked
                If JctType = JunctionTypeEnum.None Then
                    ' RowData holds this row's index into GlobalMod.JctObj. The first counted
                    ' junction sets the type to compare against.
                    JctType = GlobalMod.JctObj(CInt(grd.RowData(r))).JctType
                    AllSameType = True
                Else
                    ' Once a different type has been seen, AllSameType stays False for the rest of
                    ' the loop.
                    If AllSameType = True Then
                        If GlobalMod.JctObj(CInt(grd.RowData(r))).JctType = JctType Then
                            AllSameType = True
                        Else
                            AllSameType = False
                        End If
                    End If
                End If
            End If


        Next

        ' If no row qualified, the column is still None and its header shows unchecked.
        For x As Integer = 0 To 3
            If Status(x) = CheckEnum.None Then
                Status(x) = CheckEnum.Unchecked
            End If
        Next

        grd.SetCellCheck(1, 2, Status(0))
        grd.SetCellCheck(1, 3, Status(1))
        grd.SetCellCheck(1, 4, Status(2))
        grd.SetCellCheck(1, 5, Status(3))

        ' Assigning CheckState below raises CheckedChanged, which would run chkJct_CheckedChanged
        ' and write each box state back onto every selected row. The flag makes that handler
        ' return at once until it is cleared after the boxes are set.
        suppressCheckEvent = True

        If grd.Name.ToUpper.Contains("PIPE") Then
            Select Case Status(3)
                Case CheckEnum.Checked
                    chkPipeLine.CheckState = CheckState.Checked
                Case CheckEnum.Unchecked
                    chkPipeLine.CheckState = CheckState.Unchecked
                Case Else
                    chkPipeLine.CheckState = CheckState.Indeterminate
            End Select

            Select Case Status(0)
                Case CheckEnum.Checked
                    ChkPipeNum.CheckState = CheckState.Checked
                Case CheckEnum.Unchecked
                    ChkPipeNum.CheckState = CheckState.Unchecked
                Case Else
                    ChkPipeNum.CheckState = CheckState.Indeterminate
            End Select

            Select Case Status(1)
                Case CheckEnum.Checked
                    chkPipeName.CheckState = CheckState.Checked
                Case CheckEnum.Unchecked
                    chkPipeName.CheckState = CheckState.Unchecked
                Case Else
                    chkPipeName.CheckState = CheckState.Indeterminate
            End Select

            Select Case Status(2)
                Case CheckEnum.Checked
                    chkPipeData.CheckState = CheckState.Checked
                Case CheckEnum.Unchecked
                    chkPipeData.CheckState = CheckState.Unchecked
                Case Else
                    chkPipeData.CheckState = CheckState.Indeterminate
            End Select
        Else
            Select Case Status(3)
                Case CheckEnum.Checked
                    chkJctIcon.CheckState = CheckState.Checked
                Case CheckEnum.Unchecked
                    chkJctIcon.CheckState = CheckState.Unchecked
                Case Else
                    chkJctIcon.CheckState = CheckState.Indeterminate
            End Select

            Select Case Status(0)
                Case CheckEnum.Checked
                    chkJctNum.CheckState = CheckState.Checked
                Case CheckEnum.Unchecked
                    chkJctNum.CheckState = CheckState.Unchecked
                Case Else
                    chkJctNum.CheckState = CheckState.Indeterminate
            End Select

            Select Case Status(1)
                Case CheckEnum.Checked
                    chkJctName.CheckState = CheckState.Checked
                Case CheckEnum.Unchecked
                    chkJctName.CheckState = CheckState.Unchecked
                Case Else
                    chkJctName.CheckState = CheckState.Indeterminate
            End Select

            Select Case Status(2)
                Case CheckEnum.Checked
                    chkJctData.CheckState = CheckState.Checked
                Case CheckEnum.Unchecked
                    chkJctData.CheckState = CheckState.Unchecked
                Case Else
                    chkJctData.CheckState = CheckState.Indeterminate
            End Select
        End If

        suppressCheckEvent = False

        'Reset icon in the lable
        If grd.Name.ToUpper.Contains("J") Then
            ' Mixed types, or no counted junction at all, fall back to the generic icon.
            If AllSameType = False Or JctType = JunctionTypeEnum.None Then
                'User may have all junctions checked but the they are not all the same type
                jctImage = My.Resources.aft32_GenericJct
            Else
                jctImage = JUNCTION.GetJunctionIcon(JctType, COMPDATA.ToolboxData(JctType).UserDefaultIcon, _
                                            COMPDATA.ToolboxData(JctType).UserDefaultRotation, COMPDATA.ToolboxData(JctType).UserDefaultColor, False)
            End If

            ' Repaint so chkJct_Paint draws the jctImage just chosen.
            chkJctIcon.Refresh()

            lblSelectedJct.Text = CommonControls.BuildSelectedItemCountDescription(grd, 2, "Selected:")
            lblSelectedJct.Refresh()
        Else
            lblSelectedPipes.Text = CommonControls.BuildSelectedItemCountDescription(grd, 2, "Selected:")
            lblSelectedPipes.Refresh()
        End If

    End Sub

    Private Sub GRD_DisplayJunctions_Click(sender As Object, e As EventArgs) Handles GRD_DisplayJunctions.Click
    End Sub

    '******************************************************************************************************
    'chkJct_CheckedChanged handles showing and hiding the numbers, icons and names in the grid. Remember
    'the checkboxes at the top of the grid are not just DevExpress checkboxes they are part of the grid.
    'So we use the gird defualts when making the determination of wheher or not to show data. 
    'We must step through ever line and make sure to change all the 
    '******************************************************************************************************
    Private Sub chkJct_CheckedChanged(sender As Object, e As EventArgs) Handles chkJctData.CheckedChanged, _
        chkJctIcon.CheckedChanged, chkJctName.CheckedChanged, chkJctNum.CheckedChanged, chkPipeData.CheckedChanged, _
        chkPipeLine.CheckedChanged, chkPipeName.CheckedChanged, ChkPipeNum.CheckedChanged

        If suppressCheckEvent = True Then Exit Sub

        Dim SelectedBox As CheckBox = CType(sender, CheckBox)
        Dim Col As VisualOptionsForm.GRDDisplayColumns

        ' The column is chosen from the box name, with ICON/LINE tested first. Every box wired to
        ' this handler must contain one of these words, or Col keeps its default value.
        If SelectedBox.Name.ToUpper.Contains("ICON") Or SelectedBox.Name.ToUpper.Contains("LINE") Then
            Col = VisualOptionsForm.GRDDisplayColumns.CheckIcon
        ElseIf SelectedBox.Name.ToUpper.Contains("NAME") Then
            Col = VisualOptionsForm.GRDDisplayColumns.CheckName
        ElseIf SelectedBox.Name.ToUpper.Contains("NUM") Then
            Col = VisualOptionsForm.GRDDisplayColumns.CheckNumber
        ElseIf SelectedBox.Name.ToUpper.Contains("DATA") Then
            Col = VisualOptionsForm.GRDDisplayColumns.CheckData
        End If

        Dim GRD As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        ' Boxes with "JCT" in the name drive the junction grid. All others drive the pipe grid.
        If SelectedBox.Name.ToUpper.Contains("JCT") Then
            GRD = GRD_DisplayJunctions
        Else
            GRD = GRD_DisplayPipes
        End If

        Dim State As CheckEnum
        ' Checked is also True when the box is Indeterminate, so that state applies Checked to the
        ' rows.
        If SelectedBox.Checked = True Then
            State = CheckEnum.Checked
        Else
            State = CheckEnum.Unchecked
        End If

        'Change all column values to be the same as the changed box, only change selected
        For x As Integer = 2 To GRD.Rows - 1
            ' Only rows selected in column 0 and currently shown are changed. Hidden rows keep
            ' their values.
            If GRD.GetCellCheck(x, 0) = CheckEnum.Checked And GRD.RowHidden(x) = False Then
                GRD.SetCellCheck(x, Col, State)
            End If
        Next

        ' Recompute the header checks and box states. The suppress flag set there stops this
        ' handler running again.
        Call CheckGrdChecks(GRD)

    End Sub

    Private Sub txtSearchJ_SelectedIndexChanged(sender As Object, e As EventArgs)
    End Sub

    '***************************************************************************************************
    'chkJct_Paint will add the string "name" to the checkbox so that the checkbox doesnt take up much
    'room in the window. Adding the word name next to each check box helps the user know what the each
    'check box represnt. That way they know without going down to the name row the see what each item is.
    '***************************************************************************************************
    Private Sub chkJct_Paint(sender As Object, e As PaintEventArgs) Handles chkJctData.Paint, chkJctNum.Paint, _
        chkJctIcon.Paint, chkJctName.Paint

        e.Graphics.SmoothingMode = SmoothingMode.HighQuality

        Dim SelectedBox As CheckBox = CType(sender, CheckBox)

        Dim SelectedBoxName As String = SelectedBox.Name
        Dim boxLeft As Integer = 0
        Dim yPlacementAdjust As Integer = -10

        Dim strFormat As New StringFormat
        strFormat.FormatFlags = StringFormatFlags.DirectionVertical

        If SelectedBoxName.ToUpper.Contains("DATA") Then
            ' The Data sample sits at chkwidth - 10, Name at 2 x chkwidth - 10 and Number at 3 x
            ' chkwidth - 10. With chkwidth = 30 they start at x 20, 50 and 80.
            boxLeft = chkwidth + yPlacementAdjust
            SelectedBoxName = "Data"
            e.Graphics.DrawString("9.9 psi", Me.Font, Brushes.Black, New Point(boxLeft, 0))
            Dim dataWidth As SizeF = TextRenderer.MeasureText(SelectedBoxName, Me.Font)
            ' Vertical text runs down the box, so its measured width is its height here. Height -
            ' width - 14 ends the label 14 px above the bottom, so Height 100 and width 30 start
            ' it at y 56.
            e.Graphics.DrawString(SelectedBoxName, Me.Font, Brushes.DimGray, New Point(0, SelectedBox.Height - dataWidth.Width - 14), strFormat)
        ElseIf SelectedBoxName.ToUpper.Contains("ICON") Then
            boxLeft = 0
            SelectedBoxName = "Icon"
            e.Graphics.DrawString("Icon", Me.Font, Brushes.DimGray, New Point(14, 34))
            ' jctImage must be set before this box first paints, since Graphics.DrawImage throws
            ' on Nothing.
            e.Graphics.DrawImage(jctImage, New Point(boxLeft, 0))
        ElseIf SelectedBoxName.ToUpper.Contains("NUM") Then
            boxLeft = (chkwidth * 3) + yPlacementAdjust
            SelectedBoxName = "Number"
            e.Graphics.DrawString("J9999", Me.Font, Brushes.Black, New Point(boxLeft, 0))
            Dim numWidth As SizeF = TextRenderer.MeasureText(SelectedBoxName, Me.Font)
            ' Same placement as the Data label, but 16 px from the bottom.
            e.Graphics.DrawString(SelectedBoxName, Me.Font, Brushes.DimGray, New Point(0, SelectedBox.Height - numWidth.Width - 16), strFormat)
        ElseIf SelectedBoxName.ToUpper.Contains("NAME") Then
            boxLeft = (chkwidth * 2) + yPlacementAdjust
            SelectedBoxName = "Name"
            e.Graphics.DrawString("Junction", Me.Font, Brushes.Black, New Point(boxLeft, 0))
            Dim nameWidth As SizeF = TextRenderer.MeasureText(SelectedBoxName, Me.Font)
            e.Graphics.DrawString(SelectedBoxName, Me.Font, Brushes.DimGray, New Point(0, SelectedBox.Height - nameWidth.Width - 16), strFormat)
        End If

    End Sub

    '***************************************************************************************************
    'chkPipe_Paint will add the string "name" to the checkbox so that the checkbox doesnt take up much
    'room in the window. Adding the word name next to each check box helps the user know what the each
    'check box represnt. That way they know without going down to the name row the see what each item is.
    '***************************************************************************************************
    Private Sub chkPipe_Paint(sender As Object, e As PaintEventArgs) Handles chkPipeData.Paint, chkPipeLine.Paint, _
        chkPipeName.Paint, ChkPipeNum.Paint

        e.Graphics.SmoothingMode = SmoothingMode.HighQuality

        Dim SelectedBox As CheckBox = CType(sender, CheckBox)

        Dim SelectedBoxName As String = SelectedBox.Name
        Dim boxLeft As Integer = 0
        Dim yPlacementAdjust As Integer = -10

        Dim strFormat As New StringFormat
        strFormat.FormatFlags = StringFormatFlags.DirectionVertical

        If SelectedBoxName.ToUpper.Contains("DATA") Then
            ' Same x layout as chkJct_Paint, with pipe sample text.
            boxLeft = chkwidth + yPlacementAdjust
            SelectedBoxName = "Data"
            e.Graphics.DrawString("9.9 gpm", Me.Font, Brushes.Black, New Point(boxLeft, 0))
            Dim dataWidth As SizeF = TextRenderer.MeasureText(SelectedBoxName, Me.Font)
            e.Graphics.DrawString(SelectedBoxName, Me.Font, Brushes.DimGray, New Point(0, SelectedBox.Height - dataWidth.Width - 14), strFormat)
        ElseIf SelectedBoxName.ToUpper.Contains("LINE") Then
            boxLeft = 0
            ' The line box shows the pipe image and a fixed "Line" caption, so no vertical label
            ' is measured.
            SelectedBoxName = ""
            e.Graphics.DrawImage(My.Resources.aft32_GenericPipe, New Point(boxLeft, 0))
            e.Graphics.DrawString("Line", Me.Font, Brushes.DimGray, New Point(14, 34))
        ElseIf SelectedBoxName.ToUpper.Contains("NUM") Then
            boxLeft = (chkwidth * 3) + yPlacementAdjust
            SelectedBoxName = "Number"
            e.Graphics.DrawString("P9999", Me.Font, Brushes.Black, New Point(boxLeft, 0))
            Dim numWidth As SizeF = TextRenderer.MeasureText(SelectedBoxName, Me.Font)
            e.Graphics.DrawString(SelectedBoxName, Me.Font, Brushes.DimGray, New Point(0, SelectedBox.Height - numWidth.Width - 16), strFormat)
        ElseIf SelectedBoxName.ToUpper.Contains("NAME") Then
            boxLeft = (chkwidth * 2) + yPlacementAdjust
            SelectedBoxName = "Name"
            e.Graphics.DrawString("Pipe", Me.Font, Brushes.Black, New Point(boxLeft, 0))
            Dim nameWidth As SizeF = TextRenderer.MeasureText(SelectedBoxName, Me.Font)
            e.Graphics.DrawString(SelectedBoxName, Me.Font, Brushes.DimGray, New Point(0, SelectedBox.Height - nameWidth.Width - 16), strFormat)
        End If

    End Sub

    '****************************************************************************************************
    'If the user chooses Pipes Checked then all pipes selected will be shown the user doesnt have to look
    'for each pipe that is checked it will All be visible.
    '****************************************************************************************************
    Private Sub OPT_DisplayPipes_All_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_DisplayPipes_All.CheckedChanged, _
        OPT_DisplayJcts_All.CheckedChanged

        Dim BtnSelected As RadioButton = DirectCast(sender, RadioButton)

        Dim GRD As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        ' "PIPE" in the button name picks the pipe grid. Any other name picks the junction grid.
        If BtnSelected.Name.ToUpper.Contains("PIPE") Then
            GRD = GRD_DisplayPipes
        Else
            GRD = GRD_DisplayJunctions
        End If

        For r As Integer = 2 To GRD.Rows - 1
            If (GRD.GetCellCheck(r, 0) = CheckEnum.Checked) Then
                GRD.RowHidden(r) = False
            Else
                ' CheckedChanged fires both for the button turning on and the one turning off.
                ' When the All button turns off, unselected rows are hidden and selected rows stay
                ' shown.
                If BtnSelected.Checked = True Then
                    GRD.RowHidden(r) = False
                Else
                    GRD.RowHidden(r) = True
                End If
            End If
        Next

    End Sub

    '********************************************************************************************
    'Shows a selection highlight in the middle of the junction grid so that the user know when the
    'cell is in the selection region.
    '********************************************************************************************
    Private Sub GRD_DisplayJunctions_Paint(sender As Object, e As PaintEventArgs) Handles GRD_DisplayJunctions.Paint, GRD_DisplayPipes.Paint
        ' This handles both display grids, so sender decides which one is painted.
        Dim GRD As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        GRD = DirectCast(sender, C1FlexGridClassic)

        Dim TheRow As Integer = 0
        ' Row 0's height is the row unit. If it is 0, the first shown data row's height is used.
        Dim CellHeight As Integer = GRD.Cell(CellPropertySettings.flexcpHeight, 0, 0)

        For x As Integer = 2 To GRD.Rows - 1
            If GRD.RowHidden(x) = True Then Continue For

            TheRow += 1
            If CellHeight = 0 Then
                CellHeight = GRD.Cell(CellPropertySettings.flexcpHeight, x, 0)
            End If
            ' Counting stops past 13 shown rows, and then no strip is drawn.
            If TheRow > 13 Then Exit For
        Next

        If TheRow > 13 Then Exit Sub

        ' The strip starts at visible rows times CellHeight, so 5 rows of 20 px give y 100. It is
        ' 18 px wide, and Me.Height is the form's height, so the paint clip ends it at the grid
        ' edge.
        e.Graphics.FillRectangle(brSelect, 0, (TheRow * CellHeight), 18, Me.Height)
    End Sub

    Public Sub LoadPipeTransientGraphComboBox(ByRef Combo As AFTComboBox, Index As Integer, UnitsString As String)

        Try
            ' A UnitType of -1 returns before loading, leaving the combo untouched.
            If COMPDATA.PipeTransOutputParams(Index).UnitType = -1 Then Exit Sub


            UNITS.LoadUnitsInCombo(Combo, COMPDATA.PipeTransOutputParams(Index).UnitType)

            ' The saved units are selected only if they exist. Otherwise the combo keeps the
            ' selection loading gave it.
            If CommonStrings.UnitsExist(UnitsString) = True Then
                CommonControls.Change_ComboBox_ListIndex(Combo, UnitsString, False, False, False)
            End If

        Catch Ex As Exception
            ' Exceptions are logged only when EXE_Mode is True and are otherwise swallowed.
            If EXE_Mode = True Then WriteLog(Ex)
        End Try

    End Sub

    Private Sub BTN_BackColor_Click(sender As Object, e As EventArgs) Handles BTN_BackColor.Click
        Dim ColorChooser As New ColorDialog()
        ColorChooser.Color = LBL_BackColor.BackColor

        If ColorChooser.ShowDialog() = DialogResult.OK Then
            ' Picking exactly the workspace colour stores Color.Empty rather than the colour, the
            ' same value the reset button stores. Color.Equals also compares the colour's name, so
            ' an equal ARGB value that differs in naming counts as custom.
            If ColorChooser.Color.Equals(FORMWorkspace.DiagramWS.BackColor) Then
                VisualOutput.VRBackColor = Color.Empty
                LBL_BackColor.Text = "Same as Workspace"
            Else
                VisualOutput.VRBackColor = ColorChooser.Color
                LBL_BackColor.Text = "Custom Color"
            End If

            ' The label shows the picked colour either way, with its text colour recomputed from
            ' it.
            LBL_BackColor.BackColor = ColorChooser.Color
            LBL_BackColor.ForeColor = JunctionImages.IdealTextColor(LBL_BackColor.BackColor)
        End If

    End Sub

    Private Sub BTN_ResetBackColor_Click(sender As Object, e As EventArgs) Handles BTN_ResetBackColor.Click
        VisualOutput.VRBackColor = Color.Empty
        LBL_BackColor.Text = "Same as Workspace"
        ' The label previews the workspace colour while VRBackColor itself stays Empty.
        LBL_BackColor.BackColor = FORMWorkspace.DiagramWS.BackColor
        LBL_BackColor.ForeColor = JunctionImages.IdealTextColor(LBL_BackColor.BackColor)
    End Sub

#Region "Results Grid Events"

    Private Sub GRD_PipeResults_MouseEnter(sender As Object, e As EventArgs) Handles GRD_PipeResults.MouseEnter
        GRD_PipeResults.Focus()
    End Sub

    Private Sub GRD_PipeResults_BeforeMouseDown(sender As Object, e As BeforeMouseDownEventArgs) Handles GRD_PipeResults.BeforeMouseDown

        ' MouseRow_PipeResults is the last cell entered, as set by MouseEnterCell. Its collapsed
        ' state is saved before the mouse down can toggle it, so Click can tell an expand or
        ' collapse from a plain click.
        Collapsed_PipeResults = GRD_PipeResults.IsCollapsed(MouseRow_PipeResults)

        MouseX_PipeResults = e.X
        MouseY_PipeResults = e.Y

    End Sub

    Private Sub GRD_PipeResults_MouseEnterCell(sender As Object, e As RowColEventArgs) Handles GRD_PipeResults.MouseEnterCell
        MouseCol_PipeResults = e.Col
        MouseRow_PipeResults = e.Row
    End Sub

    Private Sub GRD_PipeResults_Click(sender As Object, e As EventArgs) Handles GRD_PipeResults.Click
        ' Click carries no position, so the coordinates saved in BeforeMouseDown are tested.
        If GridClickedInValidRegion(GRD_PipeResults, MouseX_PipeResults, MouseY_PipeResults) = False Then Exit Sub

        ' A "0" row whose collapsed state changed since mouse down was just expanded or collapsed,
        ' so the click is not treated as picking a result.
        If (GRD_PipeResults.RowData(MouseRow_PipeResults) = "0" AndAlso Collapsed_PipeResults <> GRD_PipeResults.IsCollapsed(MouseRow_PipeResults)) Then Exit Sub

        Grid_Results_Clicked(GRD_PipeResults, MouseRow_PipeResults, MouseCol_PipeResults)

    End Sub

    Private Sub GRD_PipeResults_SelChange(sender As Object, e As EventArgs) Handles GRD_PipeResults.SelChange

        ' LoadFlag suppresses selection handling while the grid is being filled.
        If LoadFlag = True Then Exit Sub

        ' A Selection r1 or c1 below 0 keeps the last row or column.
        If GRD_PipeResults.Selection.r1 >= 0 Then MouseRow_PipeResults = GRD_PipeResults.Selection.r1
        If GRD_PipeResults.Selection.c1 >= 0 Then MouseCol_PipeResults = GRD_PipeResults.Selection.c1

        ' Rows with RowData "0" carry no result, so the description list is emptied.
        If GRD_PipeResults.RowData(MouseRow_PipeResults) = "0" Then
            LVW_OutParamDescription.Items.Clear()
            Exit Sub
        End If

        ' Only a selection landing in column 1, such as from keyboard moves, shows the result.
        If MouseCol_PipeResults = 1 Then
            Grid_Results_Clicked(GRD_PipeResults, MouseRow_PipeResults, MouseCol_PipeResults)
        End If

    End Sub

    Private Sub GRD_JctResults_MouseEnter(sender As Object, e As EventArgs) Handles GRD_JctResults.MouseEnter
        GRD_JctResults.Focus()
    End Sub

    Private Sub GRD_JctResults_BeforeMouseDown(sender As Object, e As BeforeMouseDownEventArgs) Handles GRD_JctResults.BeforeMouseDown

        ' Unlike the pipe grid, the collapsed state is saved only for "0" rows, so for other rows
        ' Collapsed_JctResults keeps its earlier value. Click only compares it for "0" rows.
        If (GRD_JctResults.RowData(MouseRow_JctResults) = "0") Then
            Collapsed_JctResults = GRD_JctResults.IsCollapsed(MouseRow_JctResults)
        End If

        MouseX_JctResults = e.X
        MouseY_JctResults = e.Y

    End Sub

    Private Sub GRD_JctResults_MouseEnterCell(sender As Object, e As RowColEventArgs) Handles GRD_JctResults.MouseEnterCell
        MouseCol_JctResults = e.Col
        MouseRow_JctResults = e.Row
    End Sub

    Private Sub GRD_JctResults_Click(sender As Object, e As EventArgs) Handles GRD_JctResults.Click
        If GridClickedInValidRegion(GRD_JctResults, MouseX_JctResults, MouseY_JctResults) = False Then Exit Sub

        ' Same rule as the pipe grid: a "0" row just expanded or collapsed is not a result pick.
        If (GRD_JctResults.RowData(MouseRow_JctResults) = "0" AndAlso Collapsed_JctResults <> GRD_JctResults.IsCollapsed(MouseRow_JctResults)) Then Exit Sub

        Grid_Results_Clicked(GRD_JctResults, MouseRow_JctResults, MouseCol_JctResults)

    End Sub

    Private Sub GRD_JctResults_SelChange(sender As Object, e As EventArgs) Handles GRD_JctResults.SelChange

        If LoadFlag = True Then Exit Sub

        ' Same rules as the pipe grid's selection handler.
        If GRD_JctResults.Selection.r1 >= 0 Then MouseRow_JctResults = GRD_JctResults.Selection.r1
        If GRD_JctResults.Selection.c1 >= 0 Then MouseCol_JctResults = GRD_JctResults.Selection.c1

        If GRD_JctResults.RowData(MouseRow_JctResults) = "0" Then
            LVW_OutParamDescription.Items.Clear()
            Exit Sub
        End If

        If MouseCol_JctResults = 1 Then
            Grid_Results_Clicked(GRD_JctResults, MouseRow_JctResults, MouseCol_JctResults)
        End If

    End Sub

#End Region


End Class
