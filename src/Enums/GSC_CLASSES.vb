Public NotInheritable Class GSC_CLASSES
    Public Enum public_GSCGoalTypes
        objtypeGroupofJcts
        objtypeGroupofPipesMAX_MIN
    End Enum
End Class
