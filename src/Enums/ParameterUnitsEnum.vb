''' <summary>
''' suelapsedtime is 0 and suepressure is 1, in declaration order.
''' </summary>
Public Enum ParameterUnitsEnum
    suelapsedtime
    suepressure
End Enum
