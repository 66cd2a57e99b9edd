''' <summary>
''' ltProjAction_Copy is 0, ltProjAction_Retrieve is 1 and ltProjAction_NewResults is 2, in
''' declaration order.
''' </summary>
Public Enum CopyActionType
    ltProjAction_Copy
    ltProjAction_Retrieve
    ltProjAction_NewResults
End Enum
