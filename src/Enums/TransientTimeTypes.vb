''' <summary>
''' Like TimeSpecialCondition, the four members take 0 to 3; Sequential_Dual_Events is 3.
''' </summary>
Public Enum TransientTimeTypes
    Time_Data
    Single_Event
    Cyclic_Dual_Events
    Sequential_Dual_Events
End Enum
