''' <summary>
''' Nests LossTypeEnum, where lt_CV is 0 and lt_KVComputed is 1.
''' </summary>
Public NotInheritable Class Arrow
    Public Enum LossTypeEnum
        lt_CV
        lt_KVComputed
    End Enum
End Class
