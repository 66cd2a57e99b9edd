''' <summary>
''' Cannot be inherited; it only hosts a nested enum whose one member is 0.
''' </summary>
Public NotInheritable Class VISCOUS
    Public Enum viscosityModelTypeEnum
        _viscosityModelTypeConstant
    End Enum
End Class
