' Constants that the code of SizingDesignRequirementsUC uses.
Partial Class SizingDesignRequirementsUC
    Private Const pnlDesignReqObj As Integer = 0
End Class
