Partial Class CJctReliefValve
    ' Values of ValveType as FillJctTypeMDGrid names them: 1 internal, 2 at exit, 3 inline.
    Public Enum ReliefValveType
        rvValveType2 = 2
    End Enum
    ' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
    Public Enum VariableDataTypeEnum
        LinearVarData
        NonlinearVarData
    End Enum
End Class
