Option Strict Off
Option Explicit On

Partial Friend Class GlobalJctForm

    ''' <summary>
    ''' Which branch ChangeJctData uses: 0 common data, 1 a specific type, 2 copied from an existing
    ''' junction; the form's junction type options set it.
    ''' </summary>
    Private jcttypeUsage As Integer

End Class
