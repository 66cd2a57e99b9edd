' Stand-in for DevExpress.Utils.Animation.WaitingAnimatorType, the kinds of "please wait"
' animation a progress panel can show.

Namespace DevExpress.Utils.Animation

    Public Enum WaitingAnimatorType
        [Default] = 0
        Line = 1
        Ring = 2
        Bar = 3
    End Enum

End Namespace
