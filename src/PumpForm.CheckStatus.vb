Option Strict Off
Option Explicit On

' Change handler of the pump form that its own code attaches (impeller and speed selection,
' impeller ratio and trim), like the form's tab handler and the sibling forms' change
' handlers.
Partial Friend Class PumpForm

    ''' <summary>
    ''' Refreshes the status shown for a change of the impeller or speed: the undefined-items list
    ''' when the Status tab is shown, and the highlight of required fields, as the sibling forms'
    ''' change handlers do. Nothing runs while the form is loading.
    ''' </summary>
    Private Sub CheckStatus(ByVal sender As Object, ByVal e As System.EventArgs)
        If LoadFlag Then Exit Sub
        If TAB_Status.IsSelected Then
            UpdateStatusList()
        End If
        If HighlightOn Then Call ToggleHighlightTwice()
    End Sub

End Class
