''' <summary>
''' Nests ValveTypeEnum, four valve types numbered 0 to 3 by declaration order.
''' </summary>
Public NotInheritable Class CControlValveObject
    Public Enum ValveTypeEnum
        vtypeF
        vtypePup
        vtypeDuo
        vtypeATComp
    End Enum
End Class
