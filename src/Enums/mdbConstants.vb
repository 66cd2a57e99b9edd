''' <summary>
''' Class holding only the nested DBSource enum, whose three members are numbered 0 to 2.
''' </summary>
Public NotInheritable Class mdbConstants
    Public Enum DBSource
        DBCoolProp
        DBREFPROP
        DBPETROX
    End Enum
End Class
