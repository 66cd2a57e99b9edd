Public NotInheritable Class CCommon
    ' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
    Public Enum LocationEnum
        LocationEnumabove
        LocationEnumtopright
        LocationEnumright
        LocationEnumbottomright
        LocationEnumbelow
        LocationEnumbottomleft
        LocationEnumleft
        LocationEnumtopleft
    End Enum
End Class
