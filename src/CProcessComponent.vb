Option Strict Off
Option Explicit On

''' <summary>
''' Base of the junction types that are process equipment (CJctPump). It adds nothing of its own
''' that the files call.
''' </summary>
Friend MustInherit Class CProcessComponent

    Protected Sub New()
    End Sub

End Class
