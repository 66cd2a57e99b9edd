' VenturiForm makes its working junction with InitializeJctType(VenturiType),
' so VenturiType is the venturi junction type, 13 (JctType.jctVenturi).
Public Enum eFieldDataType
    VenturiType = 13
End Enum
