' Their values are the bookmark object types CBookmark reads and View > Set Bookmark stores (junction 1, pipe 2).
Public Enum MyObjectType
    OBJJuntion = 1
    OBJPipe = 2
End Enum
