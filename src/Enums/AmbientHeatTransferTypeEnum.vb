''' <summary>
''' Three ambient heat transfer correlations numbered 0, 1 and 2 in declaration order.
''' </summary>
Public Enum AmbientHeatTransferTypeEnum
    Horizontal_Cylinder_Churchill
    Vertical_Cylinder_Churchill
    Forced_External_Pipes_ChurchillBerstein
End Enum
