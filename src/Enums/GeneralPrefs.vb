''' <summary>
''' The nested ExtrapolateDataEnum has only No, numbered 0, the default.
''' </summary>
Public NotInheritable Class GeneralPrefs
    Public Enum ExtrapolateDataEnum
        No
    End Enum
End Class
