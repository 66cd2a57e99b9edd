''' <summary>
''' NoInitialFlow is the only member, so its value is 0.
''' </summary>
Public Enum ModelStatusMsgs
    NoInitialFlow
End Enum
