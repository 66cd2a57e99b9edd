' Enums of GraphDataForm that the code uses.
Partial Class GraphDataForm
    ' Junction output types of SolveMod.GetJctOutputVars for the pump list: 29 mass flow and 30 volume flow
    ' (its Case 29, 30 converts 30 from cfs and 29 from lbm/s), 6 the pressure drop (DP_Jct, converted as a
    ' pressure) and 11 the head; GraphDataForm.MultiplePumps.vb reads the pumps with the same four numbers.
    Private Enum GetVariable
        Q = 29
        Qcfs = 30
        NewP = 6
        NewPHd = 11
    End Enum

    ' Help topic of the form (Dialog.Get_Help).
    Private Enum DialogHelperID
        DataGraphForm
    End Enum
End Class
