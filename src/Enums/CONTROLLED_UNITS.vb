Public NotInheritable Class CONTROLLED_UNITS
    ' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
    Public Enum enumFlowType
        Volume
        Mass
    End Enum
End Class
