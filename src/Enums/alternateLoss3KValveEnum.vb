' The user-defined type is 11, its place in the valve 3-K type list
' (JUNCTION.LoadDarby3KLossTypeText_Valves).
Public Enum alternateLoss3KValveEnum
    user3KValve = 11
End Enum
