' Enums of GlobalJctCommonForm that the code uses and no file declares.
Partial Class GlobalJctCommonForm
    ' Help topic of the form (Dialog.Get_Help); no line shows its number, so it takes VB's numbering.
    Private Enum HS
        GlobalJctCommon
    End Enum
End Class
