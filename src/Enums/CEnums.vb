''' <summary>
''' Nests two one-member enums, atJunction and mstOpen, and each is implicitly 0.
''' </summary>
Public NotInheritable Class CEnums
    Public Enum AnchorTypeEnum
        atJunction
    End Enum
    Public Enum ModelStatusEnum
        mstOpen
    End Enum
End Class
