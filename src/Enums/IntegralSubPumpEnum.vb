''' <summary>
''' SubmergedElevation is the only member and is numbered 0, the default.
''' </summary>
Public Enum IntegralSubPumpEnum
    SubmergedElevation
End Enum
