''' <summary>
''' Its one member, hxIsothermal, takes the default value 0.
''' </summary>
Public Enum ePipeHeatTransferModel
    hxIsothermal
End Enum
