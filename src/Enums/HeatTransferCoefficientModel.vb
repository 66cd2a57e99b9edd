''' <summary>
''' none is 0 and the default, followed by BuriedPipe 1 through InsulatedPipe 6.
''' </summary>
Public Enum HeatTransferCoefficientModel
    none
    BuriedPipe
    InsulatedPipeKnown
    ConvectionComplex
    ConvectionSimple
    InsulatedPipeSimple
    InsulatedPipe
End Enum
