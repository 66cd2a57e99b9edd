''' <summary>
''' The nested FlowVarType holds Vol_Flow_Rate 0, Mass_Flow_Rate 1 and Velocity 2.
''' </summary>
Public NotInheritable Class IEComponentClass
    Public Enum FlowVarType
        Vol_Flow_Rate
        Mass_Flow_Rate
        Velocity
    End Enum
End Class
