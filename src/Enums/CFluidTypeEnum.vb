''' <summary>
''' Four fluid kinds numbered 0 to 3 in declaration order, with each single-component kind before
''' its multicomponent one.
''' </summary>
Public Enum CFluidTypeEnum
    SingleComponentChempak
    MultiComponentChempak
    SingleComponentRefprop
    MultiComponentRefprop
End Enum
