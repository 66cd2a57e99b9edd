Public Enum alternateLoss3KValveEnum
    user3KValve
End Enum
