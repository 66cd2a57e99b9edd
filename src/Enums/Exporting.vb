Public NotInheritable Class Exporting
    ' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
    Public Enum ViewType
        Report
        Workspace
    End Enum
End Class
