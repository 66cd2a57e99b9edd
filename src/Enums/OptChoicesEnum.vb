''' <summary>
''' The four choices are numbered 0 to 3, and optnotspecified comes first as 0.
''' </summary>
Public Enum OptChoicesEnum
    optnotspecified
    optcreatedataset
    optoverwritedataset
    optsaveasdataset
End Enum
