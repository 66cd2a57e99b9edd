Partial Class CJctReliefValve
    ' Values of ValveType as FillJctTypeMDGrid names them: 1 internal, 2 at exit, 3 inline.
    Public Enum ReliefValveType
        rvValveType2 = 2
    End Enum
    Public Enum VariableDataTypeEnum
        LinearVarData
        NonlinearVarData
    End Enum
End Class
