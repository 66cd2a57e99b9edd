' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
Public Enum ShowNameNumumEnum
    eShowNameNum_Number
    eShowNameNum_Name
    eShowNameNum_Size
    eShowNameNum_Series
End Enum
