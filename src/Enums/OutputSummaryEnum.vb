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
