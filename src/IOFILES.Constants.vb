' Constants that the code of IOFILES uses.
Partial Module IOFILES
    ' Sizes of the output parameter tables (OutputMain.SetUpOutputParamObjects ReDims).
    Private Const numPipeOutputParams As Integer = 172
    Private Const numJctOutputParams As Integer = 66
    Private Const numPumpSumOutputParams As Integer = 47
    Private Const numValveSumOutputParams As Integer = 24
    Private Const numHexSumOutputParams As Integer = 22
    Private Const numTankSumOutputParams As Integer = 14
    Private Const numPipeOptOutParams As Integer = 19
    Private Const numPipeHTOutputParams As Integer = 30
    Private Const numCostReportOutputParams As Integer = 23
    Private Const MaxGraphVarColor As Integer = 0
End Module
