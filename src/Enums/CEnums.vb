Public NotInheritable Class CEnums
    ' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
    Public Enum AnchorTypeEnum
        atJunction
    End Enum
    ' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
    Public Enum ModelStatusEnum
        mstOpen
    End Enum
End Class
