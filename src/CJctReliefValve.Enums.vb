Partial Class CJctReliefValve
    Public Enum VariableDataTypeEnum
        LinearVarData
        NonlinearVarData
    End Enum
End Class
