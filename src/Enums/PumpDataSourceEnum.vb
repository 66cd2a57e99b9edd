''' <summary>
''' USeParameters is 0 and UseDataOnly is 1, numbered implicitly.
''' </summary>
Public Enum PumpDataSourceEnum
    USeParameters
    UseDataOnly
End Enum
