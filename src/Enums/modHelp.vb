Public NotInheritable Class modHelp
    Public Enum ARROWTOPICS
        RENVEVIA_Arrow_Help_topics
        NoHelp
    End Enum
End Class
