Public Enum dbsourcetypeEnum
    dbsourcetypeInternal
    dbsourcetypeLocalUser
    dbsourcetypeNetworkUser
End Enum
