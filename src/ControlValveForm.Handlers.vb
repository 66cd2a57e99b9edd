Option Strict Off
Option Explicit On

' Handlers of the control valve window's OK and Jump buttons, its "same as" list and the form's
' double-click.
Partial Friend Class ControlValveForm

    Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click

        If EXE_Mode Then On Error Resume Next

        ' The form closes only when the data unloads successfully.
        If Not UnloadJctData() Then Exit Sub
        MyBase.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub BTN_Jump_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Jump.Click

        Dim SourceJctIndex As Integer
        Dim AnotherFrm As New FindFrm

        If EXE_Mode Then On Error Resume Next

        ' Data must unload before leaving. On failure, any preset target is cleared so the next
        ' jump opens the search form.
        If Not UnloadJctData() Then
            JumpToJctIndex = 0
            JumpToPipeIndex = 0
            AnotherFrm.Dispose()
            Exit Sub
        End If

        SourceJctIndex = CurrentJctIndex

        ' Both zero means the user picks the target; otherwise F5 or a connected pipe label has
        ' already set one.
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

        If AnotherFrm.JumpToJctIndex > 0 Then
            ' A junction of the same type reloads into this form. Any other target closes with OK
            ' and leaves the JumpTo values for the caller.
            If JctObj(AnotherFrm.JumpToJctIndex).JctType = JctObj(SourceJctIndex).JctType Then
                SetFormObj()
                CurrentJctIndex = AnotherFrm.JumpToJctIndex
                FORMInput.JumpToJctIndex = CurrentJctIndex
                SelectObjectGraphics(CurrentJctIndex, False)
                New_JctLoad()
                JumpToPipeIndex = 0
                JumpToJctIndex = 0
            Else
                JumpToJctIndex = AnotherFrm.JumpToJctIndex
                JumpToPipeIndex = AnotherFrm.JumpToPipeIndex
                FORMInput.JumpToJctIndex = JumpToJctIndex
                SelectObjectGraphics(JumpToJctIndex, False)
                MyBase.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            End If
        Else
            JumpToJctIndex = AnotherFrm.JumpToJctIndex
            JumpToPipeIndex = AnotherFrm.JumpToPipeIndex
            FORMInput.JumpToPipeIndex = JumpToPipeIndex
            ' Pipe indexes go to SelectObjectGraphics negated, junction indexes positive.
            SelectObjectGraphics(-JumpToPipeIndex, False)
            MyBase.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
        AnotherFrm.Dispose()
    End Sub

    Private Sub CMB_SameAs_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CMB_SameAs.KeyPress
        ' Typing is swallowed, so entries come only from the list.
        e.Handled = True
    End Sub

    Private Sub ControlValveForm_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.DoubleClick
        ' A double-click toggles highlighting, the same as F2.
        ControlValveForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.F2))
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
            JctObj(0).InitializeJctType(9)
        End If
        ' The controls' values go into FormJctObj first, so the scratch copy holds unsaved edits.
        Transfer_ControlValve_Data(False)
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
        Load_ControlValveData()
        LoadFlag = False

        ' Slot 0 is released only when it was scratch.
        If CurrentJctIndex > 0 Then JctObj(0) = Nothing

        If HighlightOn = True Then ToggleHighlightTwice()
    End Sub

End Class
