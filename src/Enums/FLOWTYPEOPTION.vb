''' <summary>
''' flowtypeoptionMFR is 0 and the default; flowtypeoptionVFR is 1.
''' </summary>
Public Enum FLOWTYPEOPTION
    flowtypeoptionMFR
    flowtypeoptionVFR
End Enum
