Public NotInheritable Class GSC_CLASSES
    ' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
    Public Enum public_GSCGoalTypes
        objtypeGroupofJcts
        objtypeGroupofPipesMAX_MIN
    End Enum
End Class
