''' <summary>
''' pthydraulicgrade is the only member. It is numbered 0, the default.
''' </summary>
Public Enum EPressureType
    pthydraulicgrade
End Enum
