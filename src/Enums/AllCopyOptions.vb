''' <summary>
''' One copy option, DontCopyData, which is 0 as the first member.
''' </summary>
Public Enum AllCopyOptions
    DontCopyData
End Enum
