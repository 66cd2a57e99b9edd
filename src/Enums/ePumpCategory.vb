''' <summary>
''' Its one member, SteadyFlowMoment, takes the default value 0.
''' </summary>
Public Enum ePumpCategory
    SteadyFlowMoment
End Enum
