''' <summary>
''' Single member optobjOptimizeMinFlow, which takes the default value 0 here.
''' </summary>
Public Enum optobjOptimizeEnum
    optobjOptimizeMinFlow
End Enum
