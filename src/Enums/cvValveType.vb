''' <summary>
''' Four valve kinds numbered by place, from SurgeRelief at 0 to 2Flow at 3.
''' </summary>
Public Enum cvValveType
    cvValveTypeSurgeRelief
    cvValveTypePressure
    cvValveType1Flow
    cvValveType2Flow
End Enum
