''' <summary>
''' Opt is the only member and has the implicit value 0.
''' </summary>
Public Enum ProjFolders
    Opt
End Enum
