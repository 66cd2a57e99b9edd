' A user control that lets the user edit the workspace display colors and the workspace font. On
' load it builds a two-column grid and tags each row, as row data, with an index into the
' ColorsDefined array. It then copies the current colors from WorkspacePref into that array and
' paints each row's second cell with its color. Button clicks, grid double-clicks and the cell's
' ellipsis button all lead to BTN_SetColors_Click, which reads the selected row's index, shows the
' shared color dialog and repaints. Color edits stay in the array until TransferColorAndFontData
' writes them back to WorkspacePref, while the font dialog writes WorkspacePref.WkspFont at once.
#Region "Imports"
Imports C1.Win.C1FlexGrid

Imports System.Text
#End Region

''' <summary>Control for specifing colors on the ARROW workspace</summary>
Partial Friend Class OptionsWkspColors
    Inherits System.Windows.Forms.UserControl
#Region "Members"
    ''' <summary>
    ''' Each constant is an index into ColorsDefined and is stored as row data on a grid row, so a
    ''' row maps to its array slot whatever order the rows are shown in.
    ''' </summary>
    Private Const JCT_NUMBER As Integer = 0
    Private Const PIPE_NUMBER As Integer = 1
    Private Const UNDEFINED_NUMBER As Integer = 2
    Private Const SELECTION As Integer = 3
    Private Const PIPE_COLOR As Integer = 4
    Private Const WORKSPACE_BACKGROUND As Integer = 5
    Private Const CLOSED_JCT As Integer = 6
    Private Const GRID As Integer = 7
    Private Const WORKSPACE_BACKGROUND_CHILD As Integer = 8
    Private Const WORKSPACE_BACKGROUND_GRANDCHILD As Integer = 9
    Private Const WORKSPACE_BACKGROUND_GEN3 As Integer = 10
    Private Const WORKSPACE_BACKGROUND_GEN4 As Integer = 11
    Private Const WORKSPACE_BACKGROUND_OPTIMIZED As Integer = 12

    ''' <summary>
    ''' This is the highest index rather than a count: declaring ColorsDefined(NUMCOLORS) gives
    ''' slots 0 through 12, one for each constant above.
    ''' </summary>
    Private Const NUMCOLORS As Integer = 12

    Private ColorsDefined(NUMCOLORS) As Color

    ''' <summary>
    ''' Holds the Y position of the last mouse-down on the grid. The double-click and set-color
    ''' handlers compare it with the header height to ignore clicks on the column header.
    ''' </summary>
    Private TopCoord As Single
#End Region

#Region "Form Routines"
    '=======================================================================
    '   OptionsWkspColors_Load
    '   Jan    11, 2009
    '=======================================================================
    Private Sub OptionsWkspColors_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        SetFonts(Me)

        LoadOptionsWorkspaceColors()

    End Sub


    '=======================================================================
    '   LoadOptionsWorkspaceColors
    '   Jan    11, 2009
    '=======================================================================
    Private Sub LoadOptionsWorkspaceColors()
        With GRD_ColorsDefined
            ' Clearing and setting Rows to 1 leaves only the header row, so the rows added below
            ' start at index 1, which is where the loop in FillGridColors begins.
            .Clear()
            .Rows = 1
            .Cols = 2
            .Row = 0
            .Col = 0
            .Text = "Parameter"
            .set_FixedAlignment(0, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom)
            .Col = 1
            .Text = "Color"
            .set_FixedAlignment(1, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom)

            ' The tab puts the label in column 0 and leaves column 1 empty for the color. Each
            ' RowData call tags the row just appended at Rows - 1, so the first data row carries
            ' CLOSED_JCT (6) even though its grid row is 1.
            .AddItem("Pipe and Junction Symbols" & Chr(9))
            .set_RowData(.Rows - 1, CLOSED_JCT)

            .AddItem("Junction Numbers" & Chr(9))
            .set_RowData(.Rows - 1, JCT_NUMBER)

            .AddItem("Pipe Numbers" & Chr(9))
            .set_RowData(.Rows - 1, PIPE_NUMBER)

            .AddItem("Pipes" & Chr(9))
            .set_RowData(.Rows - 1, PIPE_COLOR)

            .AddItem("Selected Items" & Chr(9))
            .set_RowData(.Rows - 1, SELECTION)

            .AddItem("Undefined Numbers" & Chr(9))
            .set_RowData(.Rows - 1, UNDEFINED_NUMBER)

            ' At complexity 100 or above, only one background row is shown and the set-same button
            ' is hidden. Below 100, five generation rows are listed. The array keeps every slot
            ' either way, so colors with hidden rows are written back unchanged.
            If ComplexityLevel >= 100 Then
                .AddItem("Workspace Background" & Chr(9))
                .set_RowData(.Rows - 1, WORKSPACE_BACKGROUND)
                Me.BTN_SetBackgroundSame.Visible = False
            Else
                .AddItem("Workspace Background Base Scenario" & Chr(9))
                .set_RowData(.Rows - 1, WORKSPACE_BACKGROUND)

                .AddItem("Workspace Background Children" & Chr(9))
                .set_RowData(.Rows - 1, WORKSPACE_BACKGROUND_CHILD)

                .AddItem("Workspace Background Grandchildren" & Chr(9))
                .set_RowData(.Rows - 1, WORKSPACE_BACKGROUND_GRANDCHILD)

                .AddItem("Workspace Background 3rd Generation" & Chr(9))
                .set_RowData(.Rows - 1, WORKSPACE_BACKGROUND_GEN3)

                .AddItem("Workspace Background 4th Generation +" & Chr(9))
                .set_RowData(.Rows - 1, WORKSPACE_BACKGROUND_GEN4)

            End If

            ' The optimized-case row is added only when IsAutomatedSizingUsedAny returns true.
            If IsAutomatedSizingUsedAny() Then
                .AddItem("Workspace Background Optimized Case" & Chr(9))
                .set_RowData(.Rows - 1, WORKSPACE_BACKGROUND_OPTIMIZED)
            End If

            .AddItem("Grid" & Chr(9))
            .set_RowData(.Rows - 1, GRID)


        End With

        ' All thirteen slots are loaded no matter which rows were added, so every slot holds a
        ' real color before the grid is painted or written back.
        With WorkspacePref
            ColorsDefined(JCT_NUMBER) = .JctLabelColor
            ColorsDefined(PIPE_NUMBER) = .PipeLabelColor
            ColorsDefined(UNDEFINED_NUMBER) = .UndefinedColor
            ColorsDefined(SELECTION) = .SelectColor
            ColorsDefined(PIPE_COLOR) = .PipeColor
            ColorsDefined(CLOSED_JCT) = .ClosedJctColor
            ColorsDefined(WORKSPACE_BACKGROUND) = .WorkspaceBaseColor

            ColorsDefined(WORKSPACE_BACKGROUND_CHILD) = .WorkspaceChildColor
            ColorsDefined(WORKSPACE_BACKGROUND_GRANDCHILD) = .WorkspaceGrandChildColor
            ColorsDefined(WORKSPACE_BACKGROUND_GEN3) = .WorkspaceGen3Color
            ColorsDefined(WORKSPACE_BACKGROUND_GEN4) = .WorkspaceGen4Color
            ColorsDefined(WORKSPACE_BACKGROUND_OPTIMIZED) = .WorkspaceOptimizedColor
            ColorsDefined(GRID) = .GridColor
        End With

        FillGridColors()

        SizeGridGeneric(GRD_ColorsDefined, WORKSPACE_BACKGROUND_GEN3, 0, False, False)

        '  Workspace Font 
        Me.LBL_Font.Text = WorkspacePref.WkspFont.Name & " " & ToSTR(WorkspacePref.WkspFont.Size) & " pt."
        ' The label reads as name, size and "pt." with style words added, for example "Arial 10
        ' pt. Bold Italic".
        If WorkspacePref.WkspFont.Bold Then Me.LBL_Font.Text = Me.LBL_Font.Text & " Bold"
        If WorkspacePref.WkspFont.Italic Then Me.LBL_Font.Text = Me.LBL_Font.Text & " Italic"

        Me.LBL_Font.Font = WorkspacePref.WkspFont

    End Sub


    '=======================================================================
    '   FillGridColors
    '   Jan    11, 2009
    '=======================================================================
    Private Sub FillGridColors()
        Dim i As Integer

        With GRD_ColorsDefined
            ' The grid stays hidden while the loop below moves the current cell and changes
            ' colors, and it is shown again at the end.
            .Visible = False

            ' Fixing Col at 1 and then setting Row makes each CellBackColor assignment color the
            ' color cell of that row.
            .Col = 1

            For i = 1 To .Rows - 1
                .Row = i
                ' The lookup goes through the row's data, not its row number. For example, row 1
                ' reads ColorsDefined(6). A white color takes a separate branch using a
                ' ColorTranslator.FromOle value.
                If ColorsDefined(.get_RowData(i)) <> System.Drawing.Color.White Then
                    .CellBackColor = ColorsDefined(.get_RowData(i))
                Else
                    .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFFFF)
                End If
            Next i

            ' The selection is reset to the top-left header cell and the grid is scrolled back to
            ' the top.
            .Col = 0
            .Row = 0
            .TopRow = 0
            .LeftCol = 0
            .Visible = True

        End With

    End Sub


    '=======================================================================
    '   BTN_SetBackgroundSame_Click
    '   Jan    12, 2009
    '=======================================================================
    Private Sub BTN_SetBackgroundSame_Click(sender As System.Object, e As System.EventArgs) Handles BTN_SetBackgroundSame.Click

        ' The base background color is copied to the child, grandchild, third-generation,
        ' fourth-generation and optimized slots. The optimized slot is included even when its row
        ' is not listed. This button is visible only when ComplexityLevel is below 100.
        ColorsDefined(WORKSPACE_BACKGROUND_CHILD) = ColorsDefined(WORKSPACE_BACKGROUND)
        ColorsDefined(WORKSPACE_BACKGROUND_GRANDCHILD) = ColorsDefined(WORKSPACE_BACKGROUND)
        ColorsDefined(WORKSPACE_BACKGROUND_GEN3) = ColorsDefined(WORKSPACE_BACKGROUND)
        ColorsDefined(WORKSPACE_BACKGROUND_GEN4) = ColorsDefined(WORKSPACE_BACKGROUND)
        ColorsDefined(WORKSPACE_BACKGROUND_OPTIMIZED) = ColorsDefined(WORKSPACE_BACKGROUND)

        FillGridColors()

    End Sub


#Region "Form Routines"
    '=======================================================================
    '   GRD_ColorsDefined_BeforeEdit
    '   Jan    11, 2009
    '=======================================================================
    Private Sub GRD_ColorsDefined_BeforeEdit(sender As Object, e As RowColEventArgs) Handles GRD_ColorsDefined.BeforeEdit

        ' Only the color column of data rows can be edited. A ComboList of "..." gives the cell an
        ' ellipsis button that raises CellButtonClick instead of opening a text editor. Every
        ' other edit is cancelled.
        If e.Col = 1 And e.Row > 0 Then
            GRD_ColorsDefined.ComboList = "..."
        Else
            GRD_ColorsDefined.ComboList = ""
            e.Cancel = True
        End If

    End Sub


    '=======================================================================
    '   GRD_ColorsDefined_BeforeMouseDown
    '   Jan    11, 2009
    '=======================================================================
    Private Sub GRD_ColorsDefined_BeforeMouseDown(sender As Object, e As BeforeMouseDownEventArgs) Handles GRD_ColorsDefined.BeforeMouseDown
        ' A click left of column 0's right edge highlights the row with no focus rectangle. A
        ' click in the color column shows a light focus rectangle with no highlight.
        TopCoord = e.Y
        With GRD_ColorsDefined
            If e.X < .ColWidth(0) Then
                .HighLight = HighLightEnum.Always
                .FocusRect = FocusRectEnum.None
            Else
                .HighLight = HighLightEnum.Never
                .FocusRect = FocusRectEnum.Light
            End If
        End With
    End Sub


    '=======================================================================
    '   GRD_ColorsDefined_CellButtonClick
    '   Jan    11, 2009
    '=======================================================================
    Private Sub GRD_ColorsDefined_CellButtonClick(sender As Object, e As RowColEventArgs) Handles GRD_ColorsDefined.CellButtonClick

        ' The cell's ellipsis button goes through the same path as the Set Colors button, so the
        ' header checks and dialog handling live in one place.
        If e.Col = 1 Then BTN_SetColors_Click(Me.BTN_SetColors, New System.EventArgs)

    End Sub


    '=======================================================================
    '   GRD_ColorsDefined_DoubleClick
    '   Jan    11, 2009
    '=======================================================================
    Private Sub GRD_ColorsDefined_DoubleClick(sender As Object, e As System.EventArgs) Handles GRD_ColorsDefined.DoubleClick

        With GRD_ColorsDefined
            ' There are two header checks: the current row being 0, and the last mouse-down
            ' landing above the header height.
            If .Row = 0 Then Exit Sub '  Column Header
            If TopCoord < .RowHeight(0) Then Exit Sub '  Column Header
            ' The selection moves back to the label column so the row shows the same highlighted
            ' look as a click in column 0.
            If .Col = 1 Then
                .Col = 0
                .Select(.Row, .Col)
            End If
            .HighLight = HighLightEnum.Always
            .FocusRect = FocusRectEnum.None
        End With

        BTN_SetColors_Click(Me.BTN_SetColors, New System.EventArgs)

    End Sub


    '=======================================================================
    '   BTN_SetColors_Click
    '   Jan    11, 2009
    '=======================================================================
    Private Sub BTN_SetColors_Click(sender As System.Object, e As System.EventArgs) Handles BTN_SetColors.Click
        Dim i As Integer
        Dim DoChange As Boolean
        Dim myStatus As DialogResult
        Dim cmd As ColorDialog

        Try
            DoChange = True

            With GRD_ColorsDefined
                ' "<= 0" also leaves when there is no current row (-1). Exiting inside Try skips
                ' the repaint.
                If .Row <= 0 Then Exit Sub '  Column Header
                If TopCoord < .RowHeight(0) Then Exit Sub '  Column Header
                If .Col = 1 Then
                    .Col = 0
                    .Select(.Row, .Col)
                End If

                .HighLight = HighLightEnum.Always
                .FocusRect = FocusRectEnum.None

                ' The row data gives the array slot to edit. For example, the "Pipes" row yields
                ' PIPE_COLOR (4).
                i = .get_RowData(.Row)

            End With

            If DoChange Then

                ' The dialog is the shared instance owned by FORMMDI, opened on the slot's current
                ' color and with the custom-color section expanded.
                cmd = FORMMDI.CMDialogColor

                cmd.Color = ColorsDefined(i)
                cmd.FullOpen = True

                myStatus = cmd.ShowDialog()

                ' Cancel leaves before the array is changed, so the stored color and the grid stay
                ' as they were.
                If myStatus = Windows.Forms.DialogResult.Cancel Then Exit Sub

                ColorsDefined(i) = cmd.Color

                ' Only the local reference is dropped; the dialog itself stays with FORMMDI and is
                ' not disposed.
                cmd = Nothing

            End If

            FillGridColors()

        Catch
        End Try

    End Sub


    '=======================================================================
    '   TransferColorAndFontData
    '   Jan    11, 2009
    '=======================================================================
    Friend Sub TransferColorAndFontData(ByRef LocalParamStruct As WorkspaceInfo)

        ' Every slot is copied into the global WorkspacePref, including slots whose rows are
        ' hidden. The font is not handled here because BTN_Fonts_Click stores it directly.
        WorkspacePref.JctLabelColor = ColorsDefined(JCT_NUMBER)
        WorkspacePref.PipeLabelColor = ColorsDefined(PIPE_NUMBER)
        WorkspacePref.UndefinedColor = ColorsDefined(UNDEFINED_NUMBER)
        WorkspacePref.SelectColor = ColorsDefined(SELECTION)
        WorkspacePref.PipeColor = ColorsDefined(PIPE_COLOR)
        WorkspacePref.ClosedJctColor = ColorsDefined(CLOSED_JCT)
        WorkspacePref.WorkspaceBaseColor = ColorsDefined(WORKSPACE_BACKGROUND)
        WorkspacePref.WorkspaceChildColor = ColorsDefined(WORKSPACE_BACKGROUND_CHILD)
        WorkspacePref.WorkspaceGrandChildColor = ColorsDefined(WORKSPACE_BACKGROUND_GRANDCHILD)
        WorkspacePref.WorkspaceGen3Color = ColorsDefined(WORKSPACE_BACKGROUND_GEN3)
        WorkspacePref.WorkspaceGen4Color = ColorsDefined(WORKSPACE_BACKGROUND_GEN4)
        WorkspacePref.WorkspaceOptimizedColor = ColorsDefined(WORKSPACE_BACKGROUND_OPTIMIZED)
        WorkspacePref.GridColor = ColorsDefined(GRID)

    End Sub

    '=======================================================================
    '   BTN_Fonts_Click
    '   Jan    11, 2009
    '=======================================================================
    Private Sub BTN_Fonts_Click(sender As System.Object, e As System.EventArgs) Handles BTN_Fonts.Click

        Dim CMFont As New System.Windows.Forms.FontDialog
        Dim CMStatus As DialogResult
        Dim Msg As StringBuilder

        Try

            With CMFont
                ' The font dialog accepts only existing fonts from 6 to 42 points and opens on the
                ' current workspace font.
                .ScriptsOnly = True
                .FontMustExist = True
                .MinSize = 6
                .MaxSize = 42


                ' Set CMDialogFont.Font to the current font.
                .Font = WorkspacePref.WkspFont
            End With

            CMStatus = CMFont.ShowDialog()
            ' Only OK commits. The chosen font goes into WorkspacePref at once, unlike colors,
            ' which wait for TransferColorAndFontData.
            If CMStatus = Windows.Forms.DialogResult.OK Then

                ' Font information.
                With CMFont
                    WorkspacePref.WkspFont = .Font
                End With

                With Me.LBL_Font
                    ' The size is formatted with "##0.#" here, while the load routine uses ToSTR,
                    ' so the label text can differ between load and after a change.
                    .Text = WorkspacePref.WkspFont.Name & " " & Format(WorkspacePref.WkspFont.Size, "##0.#") & " pt."
                    If WorkspacePref.WkspFont.Bold Then .Text = .Text & " Bold"
                    If WorkspacePref.WkspFont.Italic Then .Text = .Text & " Italic"
                    .Font = WorkspacePref.WkspFont
                End With

            End If

        Catch
            ' On an exception, a Cancel status leaves quietly. Any other nonzero Err.Number is
            ' turned into text by CMDialogErrorCheck, indented six spaces under a heading line,
            ' and shown as an error message owned by this control.
            If CMStatus = Windows.Forms.DialogResult.Cancel Then
                Exit Sub ' change if system has to have actions for Cancel
            ElseIf Err.Number Then ' Handle other situations here...
                Msg = New StringBuilder

                Msg.AppendLine("The following error occurred while selecting fonts:")
                Msg.AppendLine()
                Msg.Append(Chr(32), 6) '  Space characters for indent
                Msg.Append(CMDialogErrorCheck(Err.Number))

                COMMON.ShowMessage(Msg, MessageBoxButtons.OK, MessageBoxIcon.Error, Me, -1, MessageBoxDefaultButton.Button1, Nothing)

            End If
        Finally
            ' The font dialog is created in this method, so it is disposed here whether the user
            ' chose OK, cancelled or an exception occurred.
            CMFont.Dispose()
        End Try

    End Sub


    '=======================================================================
    '   GRD_ColorsDefined_MouseWheel
    '   Jan    11, 2009
    '=======================================================================
    Private Sub GRD_ColorsDefined_MouseWheel(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles GRD_ColorsDefined.MouseWheel

        With GRD_ColorsDefined
            ' Each wheel notch scrolls five rows. Scrolling up happens only while TopRow is at
            ' least 1, and scrolling down only while the last row is not yet visible. For example,
            ' TopRow 7 with a wheel-up notch becomes 2.
            If e.Delta > 0 And .TopRow >= 1 Then
                .TopRow = .TopRow - 5

            ElseIf e.Delta < 0 And .BottomRow < .Rows - 1 Then
                .TopRow = .TopRow + 5

            End If
        End With

    End Sub
#End Region

#End Region

End Class
