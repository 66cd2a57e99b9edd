Option Strict Off
Option Explicit On

Partial Class FlowJctForm

    ''' <summary>Set once the form has been disposed (Dispose sets it; nothing else reads it).</summary>
    Private ba As Boolean

End Class
