''' <summary>
''' Nests ComponentConfigEnum: CompConfig_Pump is 0 and CompConfig_CustomJunc is 1.
''' </summary>
Public NotInheritable Class CComponent
    Public Enum ComponentConfigEnum
        CompConfig_Pump
        CompConfig_CustomJunc
    End Enum
End Class
