' Sized-pipe output parameter IDs (index into the pipe sizing output table), in the order of
' OutputMain.SetUpOutputParamObjects.
Public Enum OP_PIPEOPT
    MateAuto = 1
    SizeNumAuto = 2
    SchedNumAuto = 3
    HydDiamAuto = 4
    AflowAuto = 5
    CostAuto = 6
    SizeGrpAuto = 7
    pipeNameIn = 8
    SizeWAuto = 9
    SizeHAuto = 10
    HydDiamContinuousAuto = 11
    SizeWContinuousAuto = 12
    SizeHContinuousAuto = 13
    SizeDiscreteNumAuto = 14
    SizeWDiscreteDiffAuto = 15
    SizeHDiscreteDiffAuto = 16
    SizenoINPUTSizeOriginal = 17
    SchnoINPUTSizeOriginal = 18
    CostNoOutOriginal = 19
End Enum
