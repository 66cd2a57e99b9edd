''' <summary>
''' DoNotInclude is 0 and the default; IncludeErrorReport is 1 and IncludeAll is 2.
''' </summary>
Public Enum CostReportOptionEnum
    DoNotInclude
    IncludeErrorReport
    IncludeAll
End Enum
