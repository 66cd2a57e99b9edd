''' <summary>
''' BtuPerHrFtDegF_SimpleQuartic is 0 and the default; Custom_Table is 1.
''' </summary>
Public Enum FluidThermalCondType
    BtuPerHrFtDegF_SimpleQuartic
    Custom_Table
End Enum
