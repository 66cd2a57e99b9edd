''' <summary>
''' The seven members take 0 to 6 in order; PipeOutletPr is 0 and PipeDensityOutput is 6.
''' </summary>
Public Enum PipeParams
    PipeOutletPr
    PipeInletPr
    PipeUStreamPStatic
    PipeDStreamPStatic
    PipeUStreamPTotal
    PipeDStreamPTotal
    PipeDensityOutput
End Enum
