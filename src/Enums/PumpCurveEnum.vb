''' <summary>
''' PUMP_CURVE_FLOW is the only member and has the implicit value 0.
''' </summary>
Public Enum PumpCurveEnum
    PUMP_CURVE_FLOW
End Enum
