Option Strict Off
Option Explicit On

' The combo boxes that edit the goal and variable grid cells: they take entries from their lists
' only, and closing the list ends the cell's edit so the grid's AfterEdit stores the choice.
Partial Friend Class GSCForm

    Private Sub CMB_GoalEditor_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMB_GoalEditor.DropDownClosed
        GRD_Goals.FinishEditing(True)
    End Sub

    Private Sub CMB_GoalEditor_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CMB_GoalEditor.KeyPress
        ' Typing is swallowed, so entries come only from the list.
        e.Handled = True
    End Sub

    Private Sub CMB_VariableEditor_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMB_VariableEditor.DropDownClosed
        GRD_Variables.FinishEditing(True)
    End Sub

    Private Sub CMB_VariableEditor_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CMB_VariableEditor.KeyPress
        ' Typing is swallowed, so entries come only from the list.
        e.Handled = True
    End Sub

End Class
