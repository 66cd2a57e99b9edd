''' <summary>
''' nuDittusBoelter is the only member, so it has the value 0.
''' </summary>
Public Enum NusseltCorrelationEnum
    nuDittusBoelter
End Enum
