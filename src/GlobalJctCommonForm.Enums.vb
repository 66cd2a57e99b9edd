' Enums of GlobalJctCommonForm that the code uses.
Partial Class GlobalJctCommonForm
    ' Help topic of the form (Dialog.Get_Help).
    Private Enum HS
        GlobalJctCommon
    End Enum
End Class
