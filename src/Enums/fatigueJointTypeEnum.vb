''' <summary>
''' Three fatigue joint kinds, one branch and two tee connections, numbered 0 to 2.
''' </summary>
Public Enum fatigueJointTypeEnum
    fatigueBranchConnection
    fatigueTeeConnectionHotTGuide
    fatigueTeeConnectionRotationAllowed
End Enum
