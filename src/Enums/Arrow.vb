Public NotInheritable Class Arrow
    ' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
    Public Enum LossTypeEnum
        lt_CV
        lt_KVComputed
    End Enum
End Class
