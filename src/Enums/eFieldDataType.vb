Public Enum eFieldDataType
    VenturiType
End Enum
