''' <summary>
''' Conversion kinds by place: roughness multiply 0, unitless factor 1, length multiply 2.
''' </summary>
Public Enum cConvertTypes
    ePipeRoughnessMultiply
    eUnitlessFactor
    ePipeLengthMultiply
End Enum
