Public Enum MyObjectType
    OBJJuntion
    OBJPipe
End Enum
