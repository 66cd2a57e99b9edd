''' <summary>
''' In the nested FourQuadRatedConditionsEnum, Use_SSOP is 0 and the default, and Use_BEP_Transform
''' is 1.
''' </summary>
Public NotInheritable Class JPump
    Public Enum FourQuadRatedConditionsEnum
        Use_SSOP
        Use_BEP_Transform
    End Enum
End Class
