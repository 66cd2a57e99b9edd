' COutputParam.DisplayStatus: a negative status hides the column (IOFILES.18.vb, Optimization.3.vb), 0 shows it
' when chosen.
Public Enum OutputDisplayStatusEnum
    dsNeverDisplay = -1
    dsDisplaySometimes = 0
End Enum
