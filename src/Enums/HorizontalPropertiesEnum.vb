''' <summary>
''' Temperature is 0 and the default; Enthalpy is 1.
''' </summary>
Public Enum HorizontalPropertiesEnum
    Temperature
    Enthalpy
End Enum
