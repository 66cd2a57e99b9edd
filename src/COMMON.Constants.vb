Partial Module COMMON
    Private Const DAYS_PER_YEAR As Integer = 365
    Private Const SECONDS_PER_DAY As Integer = 86400
    Private Const SECONDS_PER_HOUR As Integer = 3600
    Private Const SECONDS_PER_MIN As Integer = 60
End Module
