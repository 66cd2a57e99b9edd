''' <summary>
''' Two filter choices: ParamFilterOutputControl is 0 and ParamFilterAllAvailable is 1, numbered in
''' declaration order.
''' </summary>
Public Enum CommonParamFilterEnum
    ParamFilterOutputControl
    ParamFilterAllAvailable
End Enum
