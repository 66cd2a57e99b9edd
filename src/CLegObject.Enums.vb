' State enums nested in CLegObject; none sets values, so members take 0, 1 in listed order.
Partial Class CLegObject
    Public Enum ChokeStatusEnum
        NotOpen
    End Enum
    Public Enum CriticalPressureStatusEnum
        Monitoring
    End Enum
    Public Enum ChokeEnum
        RateDecrChokedDownStream
        RateDecrChokedBoth
    End Enum
    Public Enum pipeendEnum
        pipeinlet
    End Enum
End Class
