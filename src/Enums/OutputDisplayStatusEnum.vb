' COutputParam.DisplayStatus: a negative status hides the column (IOFILES.BuildOutputData.vb, Optimization.SetOptControlStatus.vb), 0 shows it
' when chosen.
Public Enum OutputDisplayStatusEnum
    dsNeverDisplay = -1
    dsDisplaySometimes = 0
End Enum
