Partial Class CLegObject
    ' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
    Public Enum ChokeStatusEnum
        NotOpen
    End Enum
    ' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
    Public Enum CriticalPressureStatusEnum
        Monitoring
    End Enum
    ' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
    Public Enum ChokeEnum
        RateDecrChokedDownStream
        RateDecrChokedBoth
    End Enum
    ' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
    Public Enum pipeendEnum
        pipeinlet
    End Enum
End Class
