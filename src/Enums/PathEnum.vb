''' <summary>
''' Data_Path is 0 and Project_Path is 1; these are unrelated to PathTypeEnum's values.
''' </summary>
Public Enum PathEnum
    Data_Path
    Project_Path
End Enum
