''' <summary>
''' datasourceSteamTables is 0 and datasourceChempak is 1, unlike the 4 and 2 that
''' DatabaseSourceEnum gives steam and Chempak.
''' </summary>
Public Enum DatabaseEnum
    datasourceSteamTables
    datasourceChempak
End Enum
