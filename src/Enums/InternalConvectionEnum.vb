''' <summary>
''' IntConvectionDittusBoelter is 0 and the default; IntConvectionGnielinski is 1.
''' </summary>
Public Enum InternalConvectionEnum
    IntConvectionDittusBoelter
    IntConvectionGnielinski
End Enum
