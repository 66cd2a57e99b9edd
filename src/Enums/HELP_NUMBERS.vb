''' <summary>
''' The nested SOLVER_MESSAGES holds UNDEFINED_NO_FLOW 0 and NA_FOR_MODIFIED_LOSSES 1.
''' </summary>
Public NotInheritable Class HELP_NUMBERS
    Public Enum SOLVER_MESSAGES
        UNDEFINED_NO_FLOW
        NA_FOR_MODIFIED_LOSSES
    End Enum
End Class
