Option Strict Off
Option Explicit On

' The screen window's constants button flash (the timer, the button leaving focus and the
' ButtonFlash helper the window's code calls), its Help button, "same as" list, icon size check
' box, design requirement list and flow area box, as the other junction windows have them.
Partial Friend Class ScreenForm

    Private Sub TIM_ButtonFlash_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TIM_ButtonFlash.Tick
        With BTN_Constants
            If .Visible And .Enabled Then
                ' While LoadFlag is set, ticks change nothing, but the timer keeps running.
                If Not LoadFlag Then
                    If ButtonFlashCount < GeneralPref.NumFlashes Then
                        ' The count rises only when switching to the flash colour, so NumFlashes
                        ' counts whole flashes.
                        If .BackColor = System.Drawing.SystemColors.Control Then
                            ButtonFlashCount = ButtonFlashCount + 1
                            .BackColor = FlashColor
                        Else
                            .BackColor = System.Drawing.SystemColors.Control
                        End If
                    Else
                        ButtonFlashCount = 0
                        TIM_ButtonFlash.Enabled = False
                        .BackColor = System.Drawing.SystemColors.Control
                    End If
                End If
            End If
        End With
    End Sub

    Private Sub ButtonFlash(ByRef State As Boolean)
        ' With NumFlashes at 0 the button never flashes, so there is no colour to restore.
        If GeneralPref.NumFlashes = 0 Then Exit Sub

        ButtonFlashCount = 0
        With TIM_ButtonFlash
            ' Any call other than starting an idle timer stops it and restores the normal colour.
            If State And Not .Enabled Then
                .Interval = 250
                .Enabled = True
            Else
                .Enabled = False
                BTN_Constants.BackColor = System.Drawing.SystemColors.Control
            End If
        End With
    End Sub

    Private Sub BTN_Constants_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Constants.Leave
        ButtonFlash(False)
    End Sub

    Private Sub CMB_SameAs_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CMB_SameAs.KeyPress
        ' Typing is swallowed, so entries come only from the list.
        e.Handled = True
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

    Private Sub LST_Constraints_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_Constraints.SelectedIndexChanged
        ' The sizing tab's mark follows the cost option and the number of design requirements
        ' chosen.
        If OPT_IncludeCost_DoNotInclude.Checked Then
            CheckOptimizationOnTab(TAB_Sizing, -1, 0, LST_Constraints.SelectedItems.Count)
        ElseIf OPT_IncludeCost_CostReportOnly.Checked Then
            CheckOptimizationOnTab(TAB_Sizing, 0, 1, LST_Constraints.SelectedItems.Count)
        ElseIf OPT_IncludeCost_All.Checked Then
            CheckOptimizationOnTab(TAB_Sizing, 1, 2, LST_Constraints.SelectedItems.Count)
        End If
    End Sub

    Private Sub TXT_FlowArea_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_FlowArea.Leave
        Dim FlowAreaValue As Single

        ' A blank area is left for the status list to report.
        If Len(TXT_FlowArea.Text) = 0 Then Exit Sub

        If Not Single.TryParse(TXT_FlowArea.Text, FlowAreaValue) Then
            TXT_FlowArea_Leave_Error("Only real numbers are allowed for screen flow areas. Please enter a new flow area.")
        ElseIf FlowAreaValue <= 0 Then
            TXT_FlowArea_Leave_Error("Negative or zero screen flow areas are not physically meaningful. Please enter a flow area that has a positive value.")
        Else
            ' The accepted area is shown in the standard number format; the loss follows it
            ' (UpdateLossValue checks the area against the connected pipes).
            TXT_FlowArea.Text = ToSTR(FlowAreaValue)
            UpdateLossValue()
        End If
    End Sub

    Private Sub BTN_ChangeIcon_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ChangeIcon.Click
        ChangeJctIcon(IMG_Icon, FormJctObj)
    End Sub

    Private Sub CMB_CustomList_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_CustomList.SelectedIndexChanged
        Try
            Dim CustomCompIndex As Integer
            Dim Msg As String

            If CMB_CustomList.Text = "(None)" Or CMB_CustomList.SelectedIndex < 0 Then Exit Sub
            ' Reselecting the type already applied does nothing.
            If FormJctObj.CustomName = CMB_CustomList.Text Then Exit Sub
            If LoadFlag Then Exit Sub

            ' LoadFlag is raised before loading, so change events raised while controls are
            ' refilled return early. Only the failure path lowers it again here.
            LoadFlag = True
            CustomCompIndex = GetCustomCompIndex(CMB_CustomList.Text)
            ' Zero or less means the name was not found in the user database.
            If CustomCompIndex <= 0 Then
                Msg = "Could not find specified custom junction type in user database."
                COMMON.ShowMessage(Msg, 0, 48, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                LoadFlag = False
                Exit Sub
            End If

            LoadDataFromCustomObj(CustomCompIndex)
        Catch ex As Exception
            COMMON.ShowMessage(ex, Me, "")
        End Try
    End Sub

    Private Sub CMB_FlowAreaUnits_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_FlowAreaUnits.SelectedIndexChanged
        ' A change the user makes marks a custom type as changed; the loss follows the area in the
        ' new units (UpdateLossValue checks it against the connected pipes).
        If Not LoadFlag Then ChkCustomVal(CMB_CustomList)
        If CMB_FlowAreaUnits.SelectedItem Is Nothing Then Exit Sub
        UpdateLossValue()
    End Sub

    Private Sub CMB_StandardTypeScreens_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_StandardTypeScreens.SelectedIndexChanged
        ' The loss of a standard screen depends on its type.
        If Not LoadFlag Then ChkCustomVal(CMB_CustomList)
        UpdateLossValue()
    End Sub

    Private Sub ScreenForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim TextBoxBackColour As System.Drawing.Color
        Dim LabelBackColour As System.Drawing.Color

        If EXE_Mode Then On Error Resume Next
        ' F2 toggles the highlight of the fields the screen needs.
        If eventArgs.KeyCode = System.Windows.Forms.Keys.F2 Then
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
            ' A box that is not in use keeps the grey of a disabled field.
            If TXT_Loss.Enabled Then TXT_Loss.BackColor = TextBoxBackColour
            If TXT_FlowArea.Enabled Then TXT_FlowArea.BackColor = TextBoxBackColour
            TXT_Elevation.BackColor = TextBoxBackColour
            LBL_ConnectedPipe_Upstream.BackColor = LabelBackColour
            LBL_ConnectedPipe_Downstream.BackColor = LabelBackColour
        End If
    End Sub

    Private Sub ScreenForm_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.DoubleClick
        ' A double-click toggles highlighting, the same as F2.
        ScreenForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.F2))
    End Sub

    Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click
        ' The window has no help topic of its own; 0 opens the help at its start, as ControlValveForm does.
        Call Get_Help(0)
    End Sub

    Private Sub CMB_SameAs_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_SameAs.SelectedIndexChanged
        Dim Msg As String
        Dim InputIndex, InputTag As Integer
        If EXE_Mode Then On Error Resume Next
        If LoadFlag Then Exit Sub
        Msg = CMB_SameAs.Text
        If String.IsNullOrEmpty(Msg) Then Exit Sub

        ' The first entry means the parent junction; it is copied with tag 0.
        If Msg = "Parent Junction Data" And CMB_SameAs.SelectedIndex = 0 Then
            InputIndex = CMB_SameAs.AFTListSelectedValue()
            CopyOtherJct(InputIndex, 0, True)
        Else
            InputIndex = CMB_SameAs.AFTListSelectedValue()
            InputTag = JctObj(InputIndex).Number

            ' Copying a junction onto itself is skipped.
            If InputIndex = CurrentJctIndex Then Exit Sub

            CopyOtherJct(InputIndex, InputTag, False)
        End If

        ' The selection is cleared so the list acts as a command and the same junction can be
        ' picked again.
        CMB_SameAs.SelectedIndex = -1

        If HighlightOn = True Then ToggleHighlightTwice()
    End Sub

    ''' <summary>
    ''' Copies the data the user picks in the "same as" window from another junction (or the parent
    ''' scenario's junction) into the form junction and reloads the controls. Slot 0 of JctObj is
    ''' the scratch junction the "same as" window works on.
    ''' </summary>
    Private Sub CopyOtherJct(ByRef OtherJctIndex As Integer, ByRef OtherJctTag As Integer, ByRef CopyParentData As Boolean)
        Dim f As PipeSameAsForm
        If EXE_Mode Then On Error Resume Next

        If OtherJctIndex = 0 Then Exit Sub
        ' Copying from the parent needs a real junction, so slot 0 itself is refused.
        If CopyParentData = True And CurrentJctIndex = 0 Then Exit Sub

        If CurrentJctIndex > 0 Or JctObj(0) Is Nothing Then
            JctObj(0) = Nothing
            JctObj(0) = New CJctCommon
            JctObj(0).InitializeJctType(14)
        End If
        ' The controls' values go into FormJctObj first, so the scratch copy holds unsaved edits.
        Transfer_Screen_Data(False)
        JctObj(0).CopyMeFrom(FormJctObj, 5)

        f = New PipeSameAsForm
        With f
            .OtherObjTag = OtherJctTag
            .OtherObjIndex = OtherJctIndex
            If CopyParentData Then
                .OtherJctType = FormJctObj.JctType
                .ShowJctSameAsParent(Me)
            Else
                .ShowJctSameAs(Me)
            End If
            ' Cancelling leaves FormJctObj as it was.
            If .Cancelled Then
                If CurrentJctIndex > 0 Then JctObj(0) = Nothing
                f = Nothing
                Exit Sub
            End If
        End With
        f = Nothing

        FormJctObj.CopyMeFrom(JctObj(0), 5)
        ' LoadFlag keeps the change handlers from reacting while the controls are refilled.
        LoadFlag = True
        Load_ScreenData()
        LoadFlag = False

        ' Slot 0 is released only when it was scratch.
        If CurrentJctIndex > 0 Then JctObj(0) = Nothing

        If HighlightOn = True Then ToggleHighlightTwice()
    End Sub

End Class
