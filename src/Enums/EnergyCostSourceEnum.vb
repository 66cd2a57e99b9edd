''' <summary>
''' UseprogramDefaults is 0 and the default; DefinedbyUser is 1.
''' </summary>
Public Enum EnergyCostSourceEnum
    UseprogramDefaults
    DefinedbyUser
End Enum
