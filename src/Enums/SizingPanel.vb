''' <summary>
''' The nested enum is reached as SizingPanel.sizingTypeEnum, and its single member Database is 0.
''' </summary>
Public NotInheritable Class SizingPanel
    Public Enum sizingTypeEnum
        Database
    End Enum
End Class
