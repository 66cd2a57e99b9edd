''' <summary>
''' Its one member, lossTypeKv, takes the default value 0.
''' </summary>
Public Enum class_JctValveLC
    lossTypeKv
End Enum
