''' <summary>
''' DPDLflag is the only member and has the implicit value 0.
''' </summary>
Public Enum TDATA
    DPDLflag
End Enum
