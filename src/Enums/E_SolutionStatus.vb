''' <summary>
''' AvailablePipingDataOnly is the only member. It is 0, the default.
''' </summary>
Public Enum E_SolutionStatus
    AvailablePipingDataOnly
End Enum
