Option Strict Off
Option Explicit On

Partial Class SprayForm

    ''' <summary>Set once the form has been disposed (Dispose sets it; nothing else reads it).</summary>
    Private dq As Boolean

End Class
