''' <summary>
''' GoalSeekMethodEnumSecant is 0 and the default; GoalSeekMethodEnumBeta is 1.
''' </summary>
Public Enum GoalSeekMethodEnum
    GoalSeekMethodEnumSecant
    GoalSeekMethodEnumBeta
End Enum
