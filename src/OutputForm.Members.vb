Option Strict Off
Option Explicit On

Partial Friend Class OutputForm

    ''' <summary>
    ''' The use of the last junction window opened from a junction output table (data review).
    ''' </summary>
    Friend SpecWinSwitchCode As specwinUsageEnum

End Class
