' Declares the handler signatures of AFTToolTip's Popup, Draw and DrawBackground events; the last
' two share DrawEventArgs.
Partial Public Class AFTToolTip
    Public Delegate Sub PopupEventHandler(ByVal sender As Object, ByVal e As PopupEventArgs)
    Public Delegate Sub DrawEventHandler(ByVal sender As Object, ByVal e As DrawEventArgs)
    Public Delegate Sub DrawBackgroundEventHandler(ByVal sender As Object, ByVal e As DrawEventArgs)
End Class
