''' <summary>
''' Its one member, PressureOmitted, takes the default value 0.
''' </summary>
Public Enum eOpeningType
    PressureOmitted
End Enum
