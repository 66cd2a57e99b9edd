''' <summary>
''' Its one member, GSCNewton, takes the default value 0.
''' </summary>
Public Enum eGoalSeekMethod
    GSCNewton
End Enum
