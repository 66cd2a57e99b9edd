Option Strict Off
Option Explicit On

' The heat exchanger window's key handler (F2 and a double-click toggle the highlight of the
' fields the junction needs, F5 jumps to the next junction, F1 opens help), the connected pipe
' labels that jump to their pipe, the icon size check box and the cost options, as the
' other junction windows have them.
Partial Friend Class HexForm

    Private Sub HexForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim KeyCode As Integer = eventArgs.KeyCode
        Dim TextBoxBackColour As System.Drawing.Color
        Dim LabelBackColour As System.Drawing.Color

        If EXE_Mode Then On Error Resume Next
        If KeyCode = System.Windows.Forms.Keys.F2 Then
            HighlightOn = Not HighlightOn
            ' The main window's highlight option follows this window's toggle.
            If HighlightOn <> ParameterData.Highlight Then FORMMDI.MNU_OptionsHighlight(True)
            If HighlightOn = -1 Then
                TextBoxBackColour = JUNCTION.GetHighlightColor
                LabelBackColour = TextBoxBackColour
            Else
                TextBoxBackColour = System.Drawing.SystemColors.Window
                LabelBackColour = System.Drawing.SystemColors.Control
            End If
            ' A loss box that is not in use keeps the grey of a disabled field.
            If TXT_Loss.Enabled Then TXT_Loss.BackColor = TextBoxBackColour
            TXT_Elevation.BackColor = TextBoxBackColour
            LBL_ConnectedPipe_Upstream.BackColor = LabelBackColour
            LBL_ConnectedPipe_Downstream.BackColor = LabelBackColour
        ElseIf KeyCode = System.Windows.Forms.Keys.F5 And MaxJctIndex > 1 And FormUsage <> GlobalMod.specwinUsageEnum.specwinUsageNormalNoJump Then
            ' The modifiers pick the direction and the flag passed to FindNextJct.
            Select Case eventArgs.Modifiers
                Case Keys.Control
                    JumpToJctIndex = JUNCTION.FindNextJct(-CurrentJctIndex, False)
                Case Keys.Shift
                    JumpToJctIndex = JUNCTION.FindNextJct(CurrentJctIndex, True)
                Case Keys.Shift Or Keys.Control
                    JumpToJctIndex = JUNCTION.FindNextJct(-CurrentJctIndex, True)
                Case Else
                    JumpToJctIndex = JUNCTION.FindNextJct(CurrentJctIndex, False)
            End Select
            BTN_Jump_Click(BTN_Jump, New System.EventArgs())
        ElseIf KeyCode = System.Windows.Forms.Keys.F1 Then
            BTN_Help_Click(BTN_Help, New System.EventArgs())
        End If
    End Sub

    Private Sub HexForm_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.DoubleClick
        ' A double-click toggles highlighting, the same as F2.
        HexForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.F2))
    End Sub

    Private Sub LBL_ConnectedPipe_Downstream_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LBL_ConnectedPipe_Downstream.DoubleClick
        ' "None" means no pipe is attached on this side; otherwise the label holds the pipe number.
        If LBL_ConnectedPipe_Downstream.Text = "None" Then Exit Sub
        JumpToPipeIndex = PipeIndexFromTag(CInteger(LBL_ConnectedPipe_Downstream.Text, False))
        BTN_Jump_Click(BTN_Jump, New System.EventArgs())
    End Sub

    Private Sub LBL_ConnectedPipe_Upstream_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LBL_ConnectedPipe_Upstream.DoubleClick
        If LBL_ConnectedPipe_Upstream.Text = "None" Then Exit Sub
        JumpToPipeIndex = PipeIndexFromTag(CInteger(LBL_ConnectedPipe_Upstream.Text, False))
        BTN_Jump_Click(BTN_Jump, New System.EventArgs())
    End Sub

    Private Sub CHK_DefaultIconSize_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_DefaultIconSize.CheckStateChanged
        ' The size list is used only when the default size is not.
        LBL_IconSize.Enabled = Not CBoolean(ToSTR(CHK_DefaultIconSize.CheckState))
        CMB_IconSize.Enabled = LBL_IconSize.Enabled
        If CHK_DefaultIconSize.CheckState = System.Windows.Forms.CheckState.Unchecked Then
            Try
                CMB_IconSize.SelectedIndex = GetWSJctIconSizeIndex(WorkspacePref.JunctionIconSize)
            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub OPT_IncludeCost_All_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_IncludeCost_All.CheckedChanged
        SetCostControls(CostSettings.CostDataType = optobjCategoryEnum.optobjCatMonetary)
    End Sub

    Private Sub OPT_IncludeCost_CostReportOnly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_IncludeCost_CostReportOnly.CheckedChanged
        SetCostControls(CostSettings.CostDataType = optobjCategoryEnum.optobjCatMonetary)
    End Sub

    Private Sub OPT_IncludeCost_DoNotInclude_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_IncludeCost_DoNotInclude.CheckedChanged
        SetCostControls(False)
    End Sub

    ''' <summary>
    ''' The cost database controls are enabled only when costs are included and the cost data is
    ''' monetary. CheckedChanged fires on the option losing the check as well as on the one gaining
    ''' it, so the sizing tab's mark follows whichever option is checked now.
    ''' </summary>
    Private Sub SetCostControls(ByVal CostDatabaseUsed As Boolean)
        LBL_CostDBDesc.Enabled = CostDatabaseUsed
        LST_CostsInfo.Enabled = CostDatabaseUsed
        BTN_SetJctCost.Enabled = CostDatabaseUsed
        If OPT_IncludeCost_DoNotInclude.Checked Then
            CheckOptimizationOnTab(TAB_Sizing, -1, 0)
        ElseIf OPT_IncludeCost_CostReportOnly.Checked Then
            CheckOptimizationOnTab(TAB_Sizing, 0, 1)
        ElseIf OPT_IncludeCost_All.Checked Then
            CheckOptimizationOnTab(TAB_Sizing, 1, 2)
        End If
    End Sub

    Private Sub OPT_FrictionDatabase_Unspecified_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_FrictionDatabase_Unspecified.CheckedChanged
        ' Friction typed in by hand: the value and its units are open, the database list locked.
        EnableTextBox(TXT_Friction, True, False, False)
        CMB_FrictionUnits.Enabled = True
        CMB_FrictionDatabase.Enabled = False
    End Sub

    Private Sub OPT_FrictionDatabase_Database_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_FrictionDatabase_Database.CheckedChanged
        ' The database list opens; the roughness of its entry is loaded only when this option
        ' becomes checked.
        CMB_FrictionDatabase.Enabled = True
        If OPT_FrictionDatabase_Database.Checked Then CMB_FrictionDatabase_SelectedIndexChanged(CMB_FrictionDatabase, New System.EventArgs())
    End Sub

End Class
