Public NotInheritable Class GlobalSpecWin
    ' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
    Public Enum cvlossEnum
        cvlossNone
        cvlossK
    End Enum
    ' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
    Public Enum failureactionEnum
        failureactionClose
    End Enum
End Class
