''' <summary>
''' Its one member, comp_dp, takes the default value 0.
''' </summary>
Public Enum enumPumpType
    comp_dp
End Enum
