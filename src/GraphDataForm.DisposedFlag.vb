Option Strict Off
Option Explicit On

Partial Class GraphDataForm

    ''' <summary>Set once the form has been disposed (Dispose sets it; nothing else reads it).</summary>
    Private bc As Boolean

End Class
