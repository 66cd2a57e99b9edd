Option Strict Off
Option Explicit On

Partial Friend Class ReliefValveForm

    ''' <summary>Set once the form has been disposed (Dispose sets it; nothing else reads it).</summary>
    Private eb As Boolean

End Class
