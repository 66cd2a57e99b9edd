''' <summary>
''' The nested public_GSCGoalTypes holds only -1 and -2, so its default value of 0 names no member.
''' </summary>
Public NotInheritable Class GSC_CLASSES
    Public Enum public_GSCGoalTypes
        objtypeGroupofJcts = -1
        objtypeGroupofPipesMAX_MIN = -2
    End Enum
End Class
