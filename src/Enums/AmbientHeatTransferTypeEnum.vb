' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
Public Enum AmbientHeatTransferTypeEnum
    Horizontal_Cylinder_Churchill
    Vertical_Cylinder_Churchill
    Forced_External_Pipes_ChurchillBerstein
End Enum
