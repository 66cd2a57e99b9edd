''' <summary>
''' paramdisplayStaticTemperature is 0 and paramdisplayPartialPressure is 1, numbered implicitly.
''' </summary>
Public Enum ParameterDisplayEnum
    paramdisplayStaticTemperature
    paramdisplayPartialPressure
End Enum
