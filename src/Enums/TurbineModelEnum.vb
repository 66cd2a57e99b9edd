''' <summary>
''' turbineModelNone is the last member, at 3, so a zeroed value reads as turbineModelShutDown.
''' </summary>
Public Enum TurbineModelEnum
    turbineModelShutDown
    turbineModelStartUp
    turbineModelNormal
    turbineModelNone
End Enum
