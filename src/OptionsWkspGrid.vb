' Shows and edits the workspace grid preferences held in WorkspacePref. Load hides the
' pipe-drawing frame in basic mode, fills the grid-style list, then copies the stored preferences
' into the option buttons, checkboxes and combo. The draw-mode handlers force snap-to-grid on and
' lock it while isometric is chosen, and unlock it for the other modes. The show-grid checkbox
' enables or disables the controls inside the grid-style frame.
Option Strict Off
Option Explicit On

Partial Public Class OptionsWkspGrid

    Dim LoadFlag As Boolean 'used to indicate that this form is being loaded

    Private Sub OptionsWkspGrid_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        CommonControls.SetFonts(Me)
        Dim SaveHeight As Integer

        LoadFlag = True

        If ComplexityLevel >= 100 Then
            'remove the draw pipe option in basic mode
            WorkspacePref.PipeDrawMode = PipeDrawModeEnum.Line
            FRM_PipeDrawingMode.Visible = False
            ' SaveHeight is the gap between the hidden frame and the grid-size frame. Raising the
            ' lower controls by it closes the hole; for example, Tops of 10 and 90 shift
            ' everything up by 80.
            SaveHeight = FRM_GridSize.Top - FRM_PipeDrawingMode.Top
            FRM_GridSize.Top = FRM_GridSize.Top - SaveHeight
            CHK_ShowGrid.Top = CHK_ShowGrid.Top - SaveHeight
            FRM_ShowGrid.Top = FRM_ShowGrid.Top - SaveHeight
            CHK_SnapToGrid.Top = CHK_SnapToGrid.Top - SaveHeight
        End If

        With CMB_GridStyle
            .BindStart()
            ' The numbers 0 to 4 are the item keys. LoadWorkspaceGridOptions later finds
            ' WorkspacePref.GridLineStyle among them with AFTListGetIndex.
            .AFTListAdd("Solid", 0)
            .AFTListAdd("Dash", 1)
            .AFTListAdd("Dot", 2)
            .AFTListAdd("Dash-Dot", 3)
            .AFTListAdd("Dash-Dot-Dot", 4)
            .BindEnd()
        End With

        ' This must follow the list fill, because it selects the grid style by key.
        LoadWorkspaceGridOptions()

        LoadFlag = False
    End Sub

    Private Sub ReloadDefaultGridSettings()
        WorkspacePref.SnapToGrid = True
        WorkspacePref.GridSizeIndex = 2
        WorkspacePref.GridLineStyle = -1
        WorkspacePref.ShowGrid = False
    End Sub

    Private Sub CHK_ShowGrid_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CHK_ShowGrid.CheckedChanged
        Select Case CHK_ShowGrid.CheckState
            Case System.Windows.Forms.CheckState.Checked
                ' Only Checked and Unchecked act, so an Indeterminate state leaves the frame's
                ' controls as they are.
                CommonControls.EnableControlsInContainer(My.Forms.UserOptionsForm, FRM_ShowGrid, True, False, True)
            Case System.Windows.Forms.CheckState.Unchecked
                CommonControls.EnableControlsInContainer(My.Forms.UserOptionsForm, FRM_ShowGrid, False, False, True)
        End Select
    End Sub

    Private Sub LoadWorkspaceGridOptions()

        ' A GridSizeIndex of 0 is treated as never set, and the stored preferences are reset to
        ' medium with the grid and snap off.
        If WorkspacePref.GridSizeIndex = 0 Then
            'Load defaults
            WorkspacePref.GridSizeIndex = 2 '(medium)
            WorkspacePref.ShowGrid = False
            WorkspacePref.SnapToGrid = False
        End If

        Select Case WorkspacePref.PipeDrawMode
            Case PipeDrawModeEnum.Line
                OPT_DrawMode2DFree.Checked = True
            Case PipeDrawModeEnum.Orthogonal
                OPT_DrawMode2DOrtho.Checked = True
            Case PipeDrawModeEnum.Isometric
                OPT_DrawModeIsometric.Checked = True
                ' This matches OPT_GridStyleIso_CheckedChanged, so isometric always starts with
                ' snap on and locked.
                CHK_SnapToGrid.Checked = True
                CHK_SnapToGrid.Enabled = False
        End Select

        Select Case WorkspacePref.GridSizeIndex
            Case 1
                OPT_Grid_Fine.Checked = True
            Case 2
                OPT_Grid_Medium.Checked = True
            Case 3
                OPT_Grid_Coarse.Checked = True
            ' An index outside 1 to 3 displays medium, but the stored value is left unchanged.
            Case Else
                OPT_Grid_Medium.Checked = True
        End Select

        If WorkspacePref.ShowGrid Then
            CHK_ShowGrid.CheckState = System.Windows.Forms.CheckState.Checked
            CMB_GridStyle.SelectedIndex = CMB_GridStyle.AFTListGetIndex(WorkspacePref.GridLineStyle)
        Else
            ' When the grid is hidden, the stored line style is ignored and Solid (key 0) is
            ' shown.
            CMB_GridStyle.SelectedIndex = CMB_GridStyle.AFTListGetIndex(0) '(Solid)
            CHK_ShowGrid.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If

        If WorkspacePref.SnapToGrid Or (WorkspacePref.PipeDrawMode = PipeDrawModeEnum.Isometric) Then
            CHK_SnapToGrid.CheckState = System.Windows.Forms.CheckState.Checked
        Else
            CHK_SnapToGrid.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If

    End Sub

    Private Sub OPT_GridStyle2D_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_DrawMode2DFree.CheckedChanged
        ' CheckedChanged fires on both the button losing its check and the one gaining it, so only
        ' the newly checked button acts.
        If Not OPT_DrawMode2DFree.Checked Then Exit Sub
        CHK_SnapToGrid.Enabled = True
    End Sub

    Private Sub OPT_DrawMode2DOrtho_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_DrawMode2DOrtho.CheckedChanged
        If Not OPT_DrawMode2DOrtho.Checked Then Exit Sub
        CHK_SnapToGrid.Enabled = True
    End Sub

    Private Sub OPT_GridStyleIso_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_DrawModeIsometric.CheckedChanged
        If Not OPT_DrawModeIsometric.Checked Then Exit Sub
        ' With Option Strict Off, 1 converts to True.
        CHK_SnapToGrid.Checked = 1
        CHK_SnapToGrid.Enabled = False
    End Sub
End Class
