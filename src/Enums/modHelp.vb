Public NotInheritable Class modHelp
    ' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
    Public Enum ARROWTOPICS
        RENVEVIA_Arrow_Help_topics
        NoHelp
        Optimizer_constraint_window
    End Enum
End Class
