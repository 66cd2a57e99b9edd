''' <summary>
''' GaugePressureDischarge is the only member and has the implicit value 0.
''' </summary>
Public Enum PumpDischargePressureOptions
    GaugePressureDischarge
End Enum
