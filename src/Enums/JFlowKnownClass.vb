''' <summary>
''' The nested FlowKnownPositionType has only Inlet, numbered 0, the default.
''' </summary>
Public NotInheritable Class JFlowKnownClass
    Public Enum FlowKnownPositionType
        Inlet
    End Enum
End Class
