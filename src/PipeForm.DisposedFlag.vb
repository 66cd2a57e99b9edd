Option Strict Off
Option Explicit On

Partial Friend Class PipeForm

    ''' <summary>Set once the form has been disposed (Dispose sets it; nothing else reads it).</summary>
    Private cd As Boolean

End Class
