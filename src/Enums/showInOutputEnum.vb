''' <summary>
''' Show-in-output choice: No is 0 and All is 1 by declared order.
''' </summary>
Public Enum showInOutputEnum
    No
    All
End Enum
