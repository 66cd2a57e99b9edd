''' <summary>
''' Nests DataSelectEnum: cvOutPres is 0 and cvOutPresRatio is 1.
''' </summary>
Public NotInheritable Class CModelLibrary
    Public Enum DataSelectEnum
        cvOutPres
        cvOutPresRatio
    End Enum
End Class
