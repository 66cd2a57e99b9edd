''' <summary>
''' Eight pump control members numbered 0 to 7, so pumpcontrolifnotexceeded is 7.
''' </summary>
Public Enum pumpControlEnum
    pumpCntrlSpeed
    pumpCntrlDischPressure
    pumpCntrlDiffPressure
    pumpCntrlInchSpeed
    pumpCntrlFlow
    pumpCntrlSuctionPressure
    pumpcontrolifspecified
    pumpcontrolifnotexceeded
End Enum
