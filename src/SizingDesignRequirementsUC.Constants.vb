Partial Class SizingDesignRequirementsUC
    Private Const pnlDesignReqObj As Integer = 0
End Class
