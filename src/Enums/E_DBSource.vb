''' <summary>
''' Chempak is 0 and the default; UserDefinedCustom is 1.
''' </summary>
Public Enum E_DBSource
    Chempak
    UserDefinedCustom
End Enum
