Public NotInheritable Class HELP_NUMBERS
    ' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
    Public Enum SOLVER_MESSAGES
        UNDEFINED_NO_FLOW
        NA_FOR_MODIFIED_LOSSES
    End Enum
End Class
