''' <summary>
''' Class holding only the nested ARROWTOPICS enum, whose three members are numbered 0 to 2.
''' </summary>
Public NotInheritable Class modHelp
    Public Enum ARROWTOPICS
        RENVEVIA_Arrow_Help_topics
        NoHelp
        Optimizer_constraint_window
    End Enum
End Class
