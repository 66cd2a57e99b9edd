''' <summary>
''' The nested cvlossEnum holds cvlossNone 0 and cvlossK 1, and failureactionEnum holds only
''' failureactionClose 0.
''' </summary>
Public NotInheritable Class GlobalSpecWin
    Public Enum cvlossEnum
        cvlossNone
        cvlossK
    End Enum
    Public Enum failureactionEnum
        failureactionClose
    End Enum
End Class
