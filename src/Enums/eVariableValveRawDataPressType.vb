''' <summary>
''' Raw data kinds by place: rawdataFluidPressure 0 and rawdataPressDiff 1.
''' </summary>
Public Enum eVariableValveRawDataPressType
    rawdataFluidPressure
    rawdataPressDiff
End Enum
