Public NotInheritable Class IEComponentClass
    ' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
    Public Enum FlowVarType
        Vol_Flow_Rate
        Mass_Flow_Rate
        Velocity
    End Enum
End Class
