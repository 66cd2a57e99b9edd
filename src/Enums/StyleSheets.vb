''' <summary>
''' The nested enum is reached as StyleSheets.FormStyles, and Setup is its only value, 0.
''' </summary>
Public NotInheritable Class StyleSheets
    Public Enum FormStyles
        Setup
    End Enum
End Class
