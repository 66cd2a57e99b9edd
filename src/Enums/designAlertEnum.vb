''' <summary>
''' Its one member, designAlertRecommendation, takes the default value 0.
''' </summary>
Public Enum designAlertEnum
    designAlertRecommendation
End Enum
