''' <summary>
''' The four display choices take 0 to 3; eShowNameNum_Number is 0 and eShowNameNum_Series is 3.
''' </summary>
Public Enum ShowNameNumumEnum
    eShowNameNum_Number
    eShowNameNum_Name
    eShowNameNum_Size
    eShowNameNum_Series
End Enum
