Option Strict Off
Option Explicit On

''' <summary>
''' Hosts the model checklist in the main window's Checklist tab.
''' </summary>
Partial Friend Class CheckListForm
    Inherits System.Windows.Forms.Form

    Private Sub CheckListForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetFonts(Me)
        CheckListUC_OnForm.SetupUCBeforeLoad()
    End Sub

End Class
