''' <summary>
''' ManualIDBased is the only member and has the implicit value 0.
''' </summary>
Public Enum RoughnessTypeListEnum
    ManualIDBased
End Enum
