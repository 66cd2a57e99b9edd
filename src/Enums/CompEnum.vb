''' <summary>
''' CompHeatExchanger is the only member. It is numbered 0, which is also the value an unset
''' variable holds.
''' </summary>
Public Enum CompEnum
    CompHeatExchanger
End Enum
