''' <summary>
''' pressureReducingValve is 0 and pressureReliefValve is 1, numbered implicitly.
''' </summary>
Public Enum PRVStyleEnum
    pressureReducingValve
    pressureReliefValve
End Enum
