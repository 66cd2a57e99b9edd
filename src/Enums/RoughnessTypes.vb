' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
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
