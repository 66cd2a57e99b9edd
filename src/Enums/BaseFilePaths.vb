''' <summary>
''' Two base paths: OUTPUT is 0 and SHAREDATA is 1.
''' </summary>
Public Enum BaseFilePaths
    OUTPUT
    SHAREDATA
End Enum
