''' <summary>
''' The nine members are numbered 0 to 8 in order; roughTypeAbsoluteHW is 0 and roughtype_R is 8.
''' </summary>
Public Enum RoughnessTypes
    roughTypeAbsoluteHW
    roughTypeIncrementalHW
    roughTypeCustomVsCompDataHW
    roughTypeC_HazenW
    roughtype_FF
    roughtype_FL
    roughTypeMultiValueWH
    roughTypeMultiSlopeWH
    roughtype_R
End Enum
