Option Strict Off
Option Explicit On

Partial Friend Class CurveFitConfigurationForm

    ''' <summary>Set once the form has been disposed (Dispose sets it; nothing else reads it).</summary>
    Private m_IsDisposed As Boolean

End Class
