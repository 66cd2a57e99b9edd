''' <summary>
''' FullPath is 0 and DispNameOnly is 1, numbered implicitly.
''' </summary>
Public Enum TreeToFileType
    FullPath
    DispNameOnly
End Enum
