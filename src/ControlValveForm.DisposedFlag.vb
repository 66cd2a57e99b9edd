Option Strict Off
Option Explicit On

Partial Friend Class ControlValveForm

    ''' <summary>Set once the form has been disposed (Dispose sets it; nothing else reads it).</summary>
    Private au As Boolean

End Class
