''' <summary>
''' JunctionImplicit is the only member. It is numbered 0, which is also the default.
''' </summary>
Public Enum ComponentIndexEnumJunctionObjectTypes
    JunctionImplicit
End Enum
