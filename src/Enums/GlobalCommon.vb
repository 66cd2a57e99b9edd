''' <summary>
''' In the nested CrackPressureTypeEnum, HeadType is 0 and the default, and PressureType is 1.
''' </summary>
Public NotInheritable Class GlobalCommon
    Public Enum CrackPressureTypeEnum
        HeadType
        PressureType
    End Enum
End Class
