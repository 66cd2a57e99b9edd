Option Strict Off
Option Explicit On

' The elbow window's notes box and its clear button, the cost, design requirement and sizing
' summary buttons, the design requirement list, the icon size check box, the Help button, the
' "same as" list, the user base area units and the window's closing, as the other junction windows
' have them.
Partial Friend Class ElbowForm

    Private Sub TXT_Notes_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_Notes.Leave
        CheckNotesOnTab(TAB_Notes, TXT_Notes.Text)
    End Sub

    Private Sub BTN_ClearText_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ClearText.Click
        TXT_Notes.Text = ""
        ' Clearing the notes also refreshes the notes tab indicator, as leaving the box does.
        CheckNotesOnTab(TAB_Notes, TXT_Notes.Text)
    End Sub

    Private Sub BTN_SetJctCost_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SetJctCost.Click

        Dim SaveCostInfo As Boolean
        Dim JctTypeValue As Integer

        ' Slot 0 serves as a scratch junction for the cost dialog. When a real junction is being
        ' edited, slot 0 is rebuilt from the form object so an earlier template is not modified.
        ' Costs return to the form object only on OK.
        If CurrentJctIndex > 0 Then
            JctObj(0) = Nothing
            JctObj(0) = New CJctCommon
            JctTypeValue = FormJctObj.JctType
            Call JctObj(0).InitializeJctType(JctTypeValue)
            JctObj(0).CopyMeFrom(FormJctObj, 9)
        End If

        With New CostApplyMgrForm
            .SetupForm(objtypesEnum.objtypeJct, 0)
            SaveCostInfo = .ShowDialog(Me) = System.Windows.Forms.DialogResult.OK
            If SaveCostInfo Then
                FormJctObj.CopyMeFrom(JctObj(0), 9)
                Call FillJctCostInfo(LST_CostsInfo, FormJctObj)
            End If
            .Dispose()
        End With

    End Sub

    Private Sub BTN_Constraints_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Constraints.Click
        Dim i As Integer
        Dim SavedItems As New List(Of String)
        Dim dum1 As Integer = 0
        Dim dum2 As Integer = 0

        If EXE_Mode = True Then On Error Resume Next

        Dim myfrm As New GeneralJunctionOptimizationForm
        myfrm.ShowDialog(Me)

        ' The checked names are read before the list is refilled, because refilling drops the
        ' checks; they are checked again afterwards.
        With LST_Constraints
            For i = 0 To .AFTList.Count - 1
                If .GetItemChecked(i) = True Then SavedItems.Add(.AFTList(i).Name)
            Next i
        End With

        Call JctConstraints.LoadConstraintList(LST_Constraints, FormJctObj.JctType)

        BTN_SelectConstraint_All.Enabled = LST_Constraints.AFTList.Count > 0
        BTN_SelectConstraint_None.Enabled = BTN_SelectConstraint_All.Enabled
        BTN_SelectConstraint_Invert.Enabled = BTN_SelectConstraint_All.Enabled

        ' A name that is no longer in the refilled list is skipped.
        For Each ItemName As String In SavedItems
            If CommonControls.ItemIsInList(LST_Constraints, ItemName) = True Then
                Call CommonControls.SelectItemInList(LST_Constraints, ItemName, dum1, dum2)
            End If
        Next
    End Sub

    Private Sub BTN_SizingSummary_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SizingSummary.Click
        Dim newform As New OptSummaryForm
        newform.ShowDialog(Me)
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

    Private Sub CMB_SameAs_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CMB_SameAs.KeyPress
        ' Typing is swallowed, so entries come only from the list.
        e.Handled = True
    End Sub

    Private Sub CMB_UserBaseAreaUnits_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_UserBaseAreaUnits.SelectedIndexChanged
        ' The loss follows the user base area, which these units measure.
        UpdateLossValue()
    End Sub

    Private Sub FrmClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            Call DisposeControls(Me)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub BTN_ChangeIcon_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ChangeIcon.Click
        ChangeJctIcon(IMG_Icon, FormJctObj)
    End Sub

    Private Sub CHK_ElevationSame_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_ElevationSame.CheckStateChanged
        Select Case CHK_ElevationSame.CheckState
            Case System.Windows.Forms.CheckState.Checked
                ' While checked, the outlet box takes the form's cursor and colour so it reads as
                ' inactive, and its text is cleared.
                TXT_ElevationOut.Enabled = False
                TXT_ElevationOut.Cursor = Cursor
                TXT_ElevationOut.BackColor = BackColor
                TXT_ElevationOut.Text = ""
            Case System.Windows.Forms.CheckState.Unchecked
                TXT_ElevationOut.Enabled = True
                TXT_ElevationOut.Cursor = System.Windows.Forms.Cursors.IBeam
                TXT_ElevationOut.BackColor = TXT_Elevation.BackColor
                ' Unchecking seeds the outlet elevation with the inlet value as a starting point.
                TXT_ElevationOut.Text = TXT_Elevation.Text
                With TXT_ElevationOut
                    If .Enabled And .Visible Then .Focus()
                End With
        End Select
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

    Private Sub ElbowForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim TextBoxBackColour As System.Drawing.Color
        Dim LabelBackColour As System.Drawing.Color

        If EXE_Mode Then On Error Resume Next
        ' F2 toggles the highlight of the fields the elbow needs.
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
            ' A loss box that is not in use keeps the grey of a disabled field.
            If TXT_Loss.Enabled Then TXT_Loss.BackColor = TextBoxBackColour
            TXT_Elevation.BackColor = TextBoxBackColour
            LBL_ConnectedPipe_Upstream.BackColor = LabelBackColour
            LBL_ConnectedPipe_Downstream.BackColor = LabelBackColour
        End If
    End Sub

    Private Sub ElbowForm_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.DoubleClick
        ' A double-click toggles highlighting, the same as F2.
        ElbowForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.F2))
    End Sub

    Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click

        If EXE_Mode Then On Error Resume Next

        ' The form closes only when the data unloads successfully.
        If Not UnloadJctData() Then Exit Sub
        MyBase.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    ''' <summary>
    ''' Stores the elbow's data and closes with the jump target set (JumpToJctIndex or
    ''' JumpToPipeIndex), which the window's caller opens next. A target preset by a connected pipe
    ''' label is used as it is; otherwise the user picks one in the search window.
    ''' </summary>
    Private Sub BTN_Jump_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Jump.Click

        Dim SourceJctIndex As Integer
        Dim AnotherFrm As New FindFrm

        If EXE_Mode Then On Error Resume Next

        ' Data must unload before leaving. On failure, any preset target is cleared.
        If Not UnloadJctData() Then
            JumpToJctIndex = 0
            JumpToPipeIndex = 0
            AnotherFrm.Dispose()
            Exit Sub
        End If

        SourceJctIndex = CurrentJctIndex

        If JumpToPipeIndex = 0 And JumpToJctIndex = 0 Then
            AnotherFrm.ShowJump(Me)
            AnotherFrm.ShowDialog(Me)
        ElseIf JumpToPipeIndex > 0 Then
            AnotherFrm.JumpToPipeIndex = JumpToPipeIndex
            AnotherFrm.JumpToJctIndex = 0
        ElseIf JumpToJctIndex > 0 Then
            AnotherFrm.JumpToPipeIndex = 0
            AnotherFrm.JumpToJctIndex = JumpToJctIndex
        End If

        ' Choosing the current junction is treated as a cancel.
        If AnotherFrm.DialogResult = System.Windows.Forms.DialogResult.Cancel Or (AnotherFrm.JumpToJctIndex = SourceJctIndex) Then
            BTN_Cancel.Enabled = False
            JumpToPipeIndex = 0
            JumpToJctIndex = 0
            AnotherFrm.Dispose()
            Exit Sub
        End If

        JumpToJctIndex = AnotherFrm.JumpToJctIndex
        JumpToPipeIndex = AnotherFrm.JumpToPipeIndex
        If JumpToJctIndex > 0 Then
            FORMInput.JumpToJctIndex = JumpToJctIndex
            SelectObjectGraphics(JumpToJctIndex, False)
        Else
            FORMInput.JumpToPipeIndex = JumpToPipeIndex
            ' Pipe indexes go to SelectObjectGraphics negated, junction indexes positive.
            SelectObjectGraphics(-JumpToPipeIndex, False)
        End If
        MyBase.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
        AnotherFrm.Dispose()
    End Sub

    Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click
        ' No line of the code gives this window's own help topic number; 0 opens the help at its start, as ControlValveForm does.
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
            JctObj(0).InitializeJctType(6)
        End If
        ' The controls' values go into FormJctObj first, so the scratch copy holds unsaved edits.
        Transfer_Elbow_Data(False)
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
        Load_ElbowData()
        LoadFlag = False

        ' Slot 0 is released only when it was scratch.
        If CurrentJctIndex > 0 Then JctObj(0) = Nothing

        If HighlightOn = True Then ToggleHighlightTwice()
    End Sub

End Class
