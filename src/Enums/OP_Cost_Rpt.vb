' Cost report output parameter IDs; Type and Name take default positions 1 and 2 (OutputMain.vb).
Public Enum OP_Cost_Rpt
    Type = 1
    Name = 2
    MaterialNum = 3
    InstallationNum = 4
    nonRecSubTotalNum = 5
    MaintenanceNum = 6
    DowntimeNum = 7
    OperationNum = 8
    RecSubTotalNum = 9
    TotalNum = 10
    VolumeNum = 11
    SurfaceNum = 12
    WeightNum = 13
    TotalWeightNum = 14
End Enum
