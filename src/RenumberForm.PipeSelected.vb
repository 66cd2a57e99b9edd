Option Strict Off
Option Explicit On

' The pipe counterpart of IsJctSelected, which this form's own code calls.
Partial Friend Class RenumberForm

    Private Function IsPipeSelected(ByRef PipeIndex As Integer) As Integer

        ' CInt of True gives -1, which is why callers test against -1 or False.
        IsPipeSelected = CInt(SelectedObjs.ContainsPipe(PipeIndex))

    End Function

End Class
