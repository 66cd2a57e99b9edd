Option Strict Off
Option Explicit On

Partial Class HexForm

    ''' <summary>Set once the form has been disposed (Dispose sets it; nothing else reads it).</summary>
    Private bm As Boolean

End Class
