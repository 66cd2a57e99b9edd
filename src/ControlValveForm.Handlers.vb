Option Strict Off
Option Explicit On

' Handlers of the control valve window's OK and Jump buttons, its "same as" list and the form's
' double-click, written as the other junction windows have them.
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
    End Sub

    Private Sub CMB_SameAs_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CMB_SameAs.KeyPress
        ' Typing is swallowed, so entries come only from the list.
        e.Handled = True
    End Sub

    Private Sub ControlValveForm_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.DoubleClick
        ' A double-click toggles highlighting, the same as F2.
        ControlValveForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.F2))
    End Sub

End Class
