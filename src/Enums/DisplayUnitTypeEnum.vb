''' <summary>
''' DisplaySI is the only member and is 0, whereas DisplayUnitFlags.DisplaySI is 1.
''' </summary>
Public Enum DisplayUnitTypeEnum
    DisplaySI
End Enum
