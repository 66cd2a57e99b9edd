Partial Class GlobalJctForm
    Inherits System.Windows.Forms.Form

    Public WithEvents LBL_List As Label
    Public WithEvents LBL_Parameters As Label
End Class
