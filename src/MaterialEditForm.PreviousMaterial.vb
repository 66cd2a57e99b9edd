Option Strict Off
Option Explicit On

' Members of MaterialEditForm that its pieces use.
Partial Friend Class MaterialEditForm

    ' The material whose physical properties were last shown, so they are shown again only when
    ' another material is picked.
    Private iPreviousMaterial As Integer

End Class
