Public Enum WorkspaceLockStateEnum
    WorkspaceLocked
End Enum
