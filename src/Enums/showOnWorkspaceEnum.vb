''' <summary>
''' Show-on-workspace choice: No is 0 and yes is 1 by declared order.
''' </summary>
Public Enum showOnWorkspaceEnum
    No
    yes
End Enum
