' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
Public Enum TransientTimeTypes
    Time_Data
    Single_Event
    Cyclic_Dual_Events
    Sequential_Dual_Events
End Enum
