Option Strict Off
Option Explicit On

Partial Class PumpForm

    ''' <summary>Set once the form has been disposed (Dispose sets it; nothing else reads it).</summary>
    Private ch As Boolean

End Class
