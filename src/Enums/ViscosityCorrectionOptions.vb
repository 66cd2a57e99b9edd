''' <summary>
''' Its one member, NoCorrection, takes the default value 0.
''' </summary>
Public Enum ViscosityCorrectionOptions
    NoCorrection
End Enum
