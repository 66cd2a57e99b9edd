''' <summary>
''' Its one member, designAlertUser, takes the default value 0.
''' </summary>
Public Enum designAlertsEnum
    designAlertUser
End Enum
