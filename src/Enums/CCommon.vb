''' <summary>
''' Nests LocationEnum, eight positions numbered 0 to 7 that run clockwise from above round to top
''' left.
''' </summary>
Public NotInheritable Class CCommon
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
