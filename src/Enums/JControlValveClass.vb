''' <summary>
''' The nested ControlValveTransientState has only Modulate, numbered 0, the default.
''' </summary>
Public NotInheritable Class JControlValveClass
    Public Enum ControlValveTransientState
        Modulate
    End Enum
End Class
