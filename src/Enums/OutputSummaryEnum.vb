' The Output Control's pages: each value is the object type (COMPDATA.objtypesEnum) whose parameters the
' page lists, as GetOutputType reads it back from the page's key.
Public Enum OutputSummaryEnum
    Pipe_Table = 2
    Jct_Table = 1
    Compressor_Summary = 21
    Valve_Summary = 23
    HeatExchanger_Summary = 22
    Tank = 26
    Cost = 24
    Heat_Transfer = 30
    PipeTransient = 31
    JctTransient = 32
    CompressorTransient = 33
    ValveTransient = 35
    HeatExchangerTransient = 34
    TankTransient = 36
    Slurry = 27
    SlurryTransient = 38
    SearchAndScreenNodes = 12
End Enum
