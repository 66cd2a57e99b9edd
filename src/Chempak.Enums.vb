' Declares a property flag enumeration whose only member is MOLECULAR_WEIGHT.
Partial Module Chempak
    Public Enum PROPFLAG
        MOLECULAR_WEIGHT
    End Enum
End Module
