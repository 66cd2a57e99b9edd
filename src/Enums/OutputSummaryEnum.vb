' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
Public Enum OutputSummaryEnum
    Pipe_Table
    Jct_Table
    Compressor_Summary
    Valve_Summary
    HeatExchanger_Summary
    Tank
    Cost
    Heat_Transfer
    PipeTransient
    JctTransient
    CompressorTransient
    ValveTransient
    HeatExchangerTransient
    TankTransient
    Slurry
    SlurryTransient
    SearchAndScreenNodes
End Enum
