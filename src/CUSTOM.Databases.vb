Option Strict Off
Option Explicit On

Partial Module CUSTOM

    ' True when a connected database has the given description (the same match as GetDBIndex:
    ' case ignored). CHTResistance uses it to check that the database an insulation's
    ' conductivity comes from is still there.
    Friend Function InsulationDatabaseExists(ByVal DBDescription As String) As Boolean
        Return GetDBIndex(DBDescription) > 0
    End Function

End Module
