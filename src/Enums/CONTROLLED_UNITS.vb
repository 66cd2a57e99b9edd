''' <summary>
''' Nests enumFlowType, with Volume as 0 and Mass as 1.
''' </summary>
Public NotInheritable Class CONTROLLED_UNITS
    Public Enum enumFlowType
        Volume
        Mass
    End Enum
End Class
