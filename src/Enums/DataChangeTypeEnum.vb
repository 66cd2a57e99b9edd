''' <summary>
''' The values run from 0 to 3, so CELLCOLORS (1) Or BORDERS (2) gives the 3 of
''' CELLCOLORSANDBORDERS.
''' </summary>
Public Enum DataChangeTypeEnum
    datachangetypeNONE
    datachangetypeCELLCOLORS
    datachangetypeBORDERS
    datachangetypeCELLCOLORSANDBORDERS
End Enum
