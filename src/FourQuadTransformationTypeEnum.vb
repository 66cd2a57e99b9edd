''' <summary>
''' Three transformation kinds, implicitly numbered 0 to 2, with fqtCustom last.
''' </summary>
Public Enum FourQuadTransformationTypeEnum
    fqtBEP
    fqtSSOP
    fqtCustom
End Enum
