''' <summary>
''' Holds three unit code integers valued 0 to 2, plus UNITSTYPEENUM, nine quantity kinds numbered 0
''' to 8 in declaration order.
''' </summary>
Public NotInheritable Class CommonConstants
    Public Const UNITPercent As Integer = 0
    Public Const MOTKWEFFICIENCY As Integer = 1
    Public Const UNITNone As Integer = 2
    Public Enum UNITSTYPEENUM
        utTime
        utPressure
        utMassFlow
        utVolumeFlow
        utLength
        utSpeed
        utPressureDrop
        utVelocity
        utVolume
    End Enum
End Class
