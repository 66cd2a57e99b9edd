''' <summary>
''' The nested ViewType, reached as Exporting.ViewType, holds Report 0 and Workspace 1.
''' </summary>
Public NotInheritable Class Exporting
    Public Enum ViewType
        Report
        Workspace
    End Enum
End Class
