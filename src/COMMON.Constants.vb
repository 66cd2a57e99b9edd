' Constants that the code of COMMON uses and no file declares. A value the code shows (a comment, the junction
' type table of GlobalMod.JunctionTypeEnum, the unit family table of UNITS.7.vb, a table size) is given with its
' reason; the others are numbered in order of first use within their family (the routine they are passed to,
' or their common prefix).
Partial Module COMMON
    Private Const DAYS_PER_YEAR As Integer = 365
    Private Const SECONDS_PER_DAY As Integer = 86400
    Private Const SECONDS_PER_HOUR As Integer = 3600
    Private Const SECONDS_PER_MIN As Integer = 60
End Module
