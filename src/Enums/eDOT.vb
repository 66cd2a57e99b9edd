''' <summary>
''' Its one member, DOTScalingFactor, takes the default value 0.
''' </summary>
Public Enum eDOT
    DOTScalingFactor
End Enum
