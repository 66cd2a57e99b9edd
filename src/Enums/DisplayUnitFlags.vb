''' <summary>
''' DisplayEnglish is 0 and DisplaySI is 1, unlike DisplayUnitTypeEnum.DisplaySI, which is 0.
''' </summary>
Public Enum DisplayUnitFlags
    DisplayEnglish
    DisplaySI
End Enum
